''' <summary>
''' Kinds of measurement sheets. The value is the MontageauftragsART under which the sheet is kept
''' (see clsFunctions.bnMOB_FormAuftragStearbeit_MontAuftragSaArt): 4 = the measurement sheets of
''' their own file bnMOBAufmasse.
''' </summary>
Friend Class Enumerations
    Friend Enum enuAufmassTyp
        eExtern = bnMOBBasis.clsFunctions.bnMOB_FormAuftragStearbeit_MontAuftragSaArt.Aufmasse
    End Enum
End Class

''' <summary>
''' How much of a project's positions is read (iModus of clsFunctions.getProjektPositionen):
''' -1 reads every long text.
''' </summary>
Friend Enum eAbrufart
    Alle = -1
End Enum

''' <summary>
''' Processing mark of a wage type (Lohnarten.VerarbMerker): 0 hours recording (see
''' clsFunctions.getLohnartDefault), 1-3 amount-based wage types, 4 extra-pay hours, 5 reduced-pay hours.
''' </summary>
Friend Enum ENUM_VERARBMERKER
    Stundenerfassung = 0
    Mehrlohnstunden = 4
    Minderlohnstunden = 5
End Enum
