''' <summary>
''' Two field containers for staff time bookings, with no methods; callers fill and read the public
''' fields directly. cls_ZeitCache carries a booking with its origin, cache refresh stamps, billing
''' date and computed amounts, while cls_ZeitErfassung holds a narrower set of the same booking
''' fields. Integer keys mostly default to -1, amounts to 0 and strings to empty. Date fields have
''' no initializer and stay at Date.MinValue until set.
''' </summary>
Public Class cls_ZeitCache
    Public ID As Integer = -1
    Public fk_HerkunftArt As Integer = -1
    Public fk_HerkunftID As Integer = -1
    Public fk_HerkunftBeleg As String = ""

    Public PersonalNr As Integer = -1
    Public Name As String = ""
    ''' <summary>
    ''' StdBzwAnzahl is a Double while the money fields below are Decimal, so hours or counts can
    ''' pick up binary rounding that the amounts do not.
    ''' </summary>
    Public StdBzwAnzahl As Double = 0
    Public LohnArt As Integer = -1 'Lohnkonstante zu Lohnart
    Public LohnMerker As String = "" 'Stunden/Anzahl
    Public Datum As Date

    Public VorgangsArt As Integer = -1
    Public VorgangsNr As String = ""
    Public WAnlagenNr As String = ""
    Public KoArt As Integer = 0
    Public KTR As String = ""
    Public KST As String = ""
    Public Bemerkung As String = ""

    Public ZeitVon As Date
    Public ZeitBis As Date

    Public UserErfasst As String = ""
    Public DatumErfasst As Date
    Public UserAenderung As String = ""
    Public DatumAenderung As Date
    Public CacheUserAktualisierung As String = ""
    Public CacheDatumAktualisierung As Date

    Public FixBetrag As Decimal = 0
    Public Lohn As Decimal = 0
    Public BewertLohn As Decimal = 0
    Public ErmBetrag As Decimal = 0

    Public PosKey As String = ""
    Public KM As Decimal = 0
    Public EntfWO As Decimal = 0
    Public AbwWO As Integer = 0

    Public erfasstTyp As Integer = -1

    Public BemerkungIntern As String = ""
    Public fkTaetigkeitenId As Integer = -1

    Public AusZeitApp As Integer = -1
    Public fkMontJournStdVeredlungId As Integer = -1
    Public isGleitzeit As Integer = 0
    Public berTage As Decimal = 0

    Public VerrechnetAm As Date
    ''' <summary>
    ''' Herkunft and fkMontJournMonteureStundenID start at 0, not -1 like the fk_Herkunft fields
    ''' above, so a test for an unset origin has to match the default of the specific field.
    ''' </summary>
    Public Herkunft As Integer = 0
    Public fkMontJournMonteureStundenID As Integer = 0
    Public Minuten As Integer = 0
    Public HerkunftKey As String = ""


End Class

''' <summary>
''' ErfassungArt has no same-named field in cls_ZeitCache. The audit fields are CreateUser,
''' CreateDate, EditUser and EditDate instead of UserErfasst, DatumErfasst, UserAenderung and
''' DatumAenderung. The origin, cache, Minuten and VerrechnetAm fields are absent here.
''' </summary>
Public Class cls_ZeitErfassung

    Public ID As Integer = -1

    Public Datum As Date
    Public PersonalNr As Integer = -1
    Public Name As String = ""
    Public StdBzwAnzahl As Double = 0
    ''' <summary>
    ''' The time range is Von/Bis here but ZeitVon/ZeitBis in cls_ZeitCache.
    ''' </summary>
    Public Von As Date
    Public Bis As Date
    Public Lohnart As Integer = -1
    Public KTR As String = ""
    Public KST As String = ""
    Public Bemerkung As String = ""
    ''' <summary>
    ''' KoArt starts at -1 here but at 0 in cls_ZeitCache, so a fresh instance of each class reports
    ''' a different unset value.
    ''' </summary>
    Public KoArt As Integer = -1
    Public CreateUser As String = ""
    Public CreateDate As Date
    Public EditUser As String = ""
    Public EditDate As Date

    Public ErfassungArt As Integer = -1
    Public VorgangsArt As Integer = -1
    Public VorgangsNr As String = ""
    Public WAnlagenNr As String = ""
    Public KM As Decimal = 0
    Public EntfWO As Decimal = 0
    Public AbwWO As Integer = 0

    Public LohnMerker As String = ""
    Public FixBetrag As Decimal = 0
    Public Lohn As Decimal = 0
    Public BewertLohn As Decimal = 0
    Public ErmBetrag As Decimal = 0

    Public PosKey As String = ""
    Public erfasstTyp As Integer = -1

    Public BemerkungIntern As String = ""
    Public fkTaetigkeitenId As Integer = -1

    Public AusZeitApp As Integer = -1
    Public fkMontJournStdVeredlungId As Integer = -1


End Class
