' Defines two XML-serializable data classes bound to one SOAP type namespace. The first is a small
' record with a numeric id, a numeric category, a label and an integer list. The second is a large
' settings container holding Integer switches, free-text strings, Decimal thresholds, Integer
' lists and seven arrays of MobFormular. Every public property reads or writes exactly one private
' backing field, with no validation, conversion, defaulting or change notification. XmlSerializer
' maps each public read/write property to an element of the same name, so the property names and
' types are the wire shape. Instances share no state, and no call order is needed beyond setting
' values before they are read.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    ''' <summary>
    ''' The XmlType attribute puts this complex type in the service namespace, so an incoming
    ''' element in another namespace does not bind here. Serializable lets runtime serializers copy
    ''' the private fields directly. DebuggerStepThrough makes the debugger step over these trivial
    ''' accessors instead of into them. With no constructor declared, each instance starts with zero
    ''' Integers and Nothing for the string and the array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class Tätigkeit
        
        ''' <summary>
        ''' A plain Integer that starts at 0, so an Id that was never set serializes as 0 and cannot
        ''' be told apart from a real 0.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Any Integer is accepted; nothing here ties the value to a list of known codes.
        ''' </summary>
        Private kostenartField As Integer
        
        ''' <summary>
        ''' Stays Nothing until assigned. XmlSerializer omits a Nothing string from the output but
        ''' writes an empty element for "", so the two round-trip differently.
        ''' </summary>
        Private bezeichnungField As String
        
        ''' <summary>
        ''' Three states are possible: Nothing (no element written), an empty array (an empty
        ''' wrapper element) and a filled array (one int child per entry).
        ''' </summary>
        Private lohnartenField() As Integer
        
        ''' <summary>
        ''' There is no XmlElement attribute, so the element name is the property name "Id", and
        ''' renaming the property changes the XML.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                ' No range check is made, so negative values such as -1 are stored and sent
                ' unchanged.
                Me.idField = value
            End Set
        End Property
        
        Public Property Kostenart() As Integer
            Get
                Return Me.kostenartField
            End Get
            Set
                ' The setter stores whatever Integer it is given. Validating codes would have to
                ' happen in the caller, because the class does not do it.
                Me.kostenartField = value
            End Set
        End Property
        
        Public Property Bezeichnung() As String
            Get
                ' Returns the stored reference as is. It returns Nothing, not "", when no value
                ' was set or the element was missing on read.
                Return Me.bezeichnungField
            End Get
            Set
                Me.bezeichnungField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter hands out the stored array itself, not a copy. Writing Lohnarten(0) = 7
        ''' therefore changes this object's data directly.
        ''' </summary>
        Public Property Lohnarten() As Integer()
            Get
                Return Me.lohnartenField
            End Get
            Set
                ' Keeps the caller's array reference. Later changes the caller makes to that array
                ' show up here, and in the next serialization, without the setter running again.
                Me.lohnartenField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same serialization setup as the record above and the same type namespace. The class only
    ''' holds values; nothing here relates one setting to another, such as a switch to the list it
    ''' enables.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobSettingsAndFormulare

        ''' <summary>
        ''' Raw text kept verbatim; nothing in this class parses, trims or checks its format.
        ''' </summary>
        Private lANConnectionField As String

        ''' <summary>
        ''' Like PrintImage below, this is a String, not binary data, so whatever encoding the text
        ''' carries is left as is.
        ''' </summary>
        Private backgroundImageField As String

        Private printImageField As String

        ''' <summary>
        ''' The Allg group is typed Integer, not Boolean. A value such as 2 or -1 is stored and sent
        ''' unchanged rather than being narrowed to two states.
        ''' </summary>
        Private allgArchivierenFunktionField As Integer

        Private allgParkenFunktionField As Integer

        Private allgAusgefArbErsteTextposField As Integer

        ''' <summary>
        ''' An element missing from incoming XML leaves the field at 0. Absent and explicit 0 look
        ''' the same afterwards.
        ''' </summary>
        Private allgAZtBeiAbschlussInPositionenField As Integer

        Private allgTerminAnpassungDurchAZtAktionField As Integer

        Private allgArbeitErledigtPflichtfeldField As Integer

        Private allgLagerbuchungAktivField As Integer

        Private allgWartMessdatenDruckLetzteField As Integer

        Private allgVorabKundenUnterschriftField As Integer

        Private allgSynchMAErweitertField As Integer

        ''' <summary>
        ''' This string and TxtZugriffsbeschraenkung are kept as single strings, so any list
        ''' structure inside them is not split or checked here.
        ''' </summary>
        Private katZugriffsbeschraenkungField As String

        Private txtZugriffsbeschraenkungField As String

        ''' <summary>
        ''' The ArbZt block mixes Integer settings, one String and two Integer lists. Each is
        ''' independent storage with no cross-checks.
        ''' </summary>
        Private arbZtKoArtAuswahlErlaubenField As Integer

        Private arbZtKoArtDefaultField As Integer

        Private arbZtRundenField As Integer

        Private arbZtRundenAufField As Integer

        Private arbZtGleichVerrechZeitField As Integer

        Private arbZtFehlenVorAbschlussAktionField As Integer

        Private arbZtNurEineLaufendField As Integer

        Private arbZtErfassungNurHeuteField As Integer

        ''' <summary>
        ''' A String, not an Integer array, unlike ArbZtenInAuswahl below. It goes over the wire as
        ''' one text element, not as repeated int children.
        ''' </summary>
        Private arbZtLoAPosListeInaktivField As String

        Private arbZtTätigkeitenVerwendenField As Integer

        Private arbZtAuswahlErlaubenField As Integer

        Private fahZtAuswahlErlaubenField As Integer

        ''' <summary>
        ''' Arrays of Integer serialize as a wrapper element named after the property with one int
        ''' child per entry. Nothing removes duplicates or orders the entries, so [3, 3, 1] is sent
        ''' exactly like that.
        ''' </summary>
        Private arbZtenInAuswahlField() As Integer

        Private fahZtenInAuswahlField() As Integer

        Private arbZtAWAktivField As Integer

        ''' <summary>
        ''' Kept as text, so leading zeros such as "007" survive, which they would not in an Integer
        ''' field.
        ''' </summary>
        Private arbZtAWArtNrField As String

        ''' <summary>
        ''' The factor is an Integer, while the two thresholds below are Decimal. Fractional factors
        ''' cannot be stored here.
        ''' </summary>
        Private arbZtAWFaktorField As Integer

        ''' <summary>
        ''' Decimal keeps base-10 values exactly, so 0.1 is stored as 0.1, not as a binary
        ''' approximation. XmlSerializer writes it culture-invariantly, for example "0.1", never
        ''' "0,1".
        ''' </summary>
        Private arbZtAWAbSchwelleField As Decimal

        ''' <summary>
        ''' Nothing enforces that this value is at least ArbZtAWAbSchwelle. Both thresholds are
        ''' stored as given, even when reversed.
        ''' </summary>
        Private arbZtAWBisSchwelleField As Decimal

        ''' <summary>
        ''' The filter and the exclusion filter are separate strings with no check that they do not
        ''' overlap.
        ''' </summary>
        Private arbZtAWKategorieFilterField As String

        Private arbZtAWKategorieFilterAusschlussField As String

        ''' <summary>
        ''' The Zeit1 block is repeated name for name and type for type by the Zeit2 block. Keeping
        ''' the two parallel means editing both.
        ''' </summary>
        Private zeit1AktivField As Integer

        Private zeit1BezeichnungField As String

        ''' <summary>
        ''' Start, pause and stop are kept as Strings, not DateTime or TimeSpan. Nothing here parses
        ''' them, so malformed text passes through unchanged.
        ''' </summary>
        Private zeit1StartField As String

        Private zeit1PauseField As String

        Private zeit1StopField As String

        Private zeit1ProMonteurField As Integer

        Private zeit1PositionslisteField As Integer

        ''' <summary>
        ''' Text rather than a number, matching ArbZtAWArtNr, so identifiers with letters or leading
        ''' zeros are preserved.
        ''' </summary>
        Private zeit1ArtikelnrField As String

        Private zeit1LohnartField As Integer

        Private zeit1TerminanpassungField As Integer

        Private zeit1RundenField As Integer

        ''' <summary>
        ''' Two separate Integers hold the rounding setting and its target. Either can be set
        ''' without the other, and no combination is rejected.
        ''' </summary>
        Private zeit1RundenAufField As Integer

        Private zeit1GleichVerrechZeitField As Integer

        Private zeit1FehlenVorAbschlussAktionField As Integer

        Private zeit1InAZtKumulierenField As Integer

        Private zeit1KoArtDefaultField As Integer

        ''' <summary>
        ''' Mirrors Zeit1Aktiv. The two blocks share no fields, so enabling one has no effect on the
        ''' other within this class.
        ''' </summary>
        Private zeit2AktivField As Integer

        Private zeit2BezeichnungField As String

        ''' <summary>
        ''' Same String typing as Zeit1Start, with the same lack of parsing.
        ''' </summary>
        Private zeit2StartField As String

        Private zeit2PauseField As String

        Private zeit2StopField As String

        Private zeit2ProMonteurField As Integer

        Private zeit2PositionslisteField As Integer

        Private zeit2ArtikelnrField As String

        Private zeit2LohnartField As Integer

        Private zeit2TerminanpassungField As Integer

        Private zeit2RundenField As Integer

        Private zeit2RundenAufField As Integer

        Private zeit2GleichVerrechZeitField As Integer

        Private zeit2FehlenVorAbschlussAktionField As Integer

        Private zeit2InAZtKumulierenField As Integer

        ''' <summary>
        ''' This is the last field of the Zeit2 mirror; Zeit1KoArtDefault is its counterpart.
        ''' </summary>
        Private zeit2KoArtDefaultField As Integer

        ''' <summary>
        ''' The ZMP pair and the ZMV pair below each combine an Integer selection setting with a
        ''' String restriction. Both halves are stored independently.
        ''' </summary>
        Private zMP_BenutzerauswahlField As Integer

        Private zMP_BenutzereinschraenkungField As String

        Private zMP_EinschraenkungField As Integer

        ''' <summary>
        ''' A day count stored as a plain Integer. Zero and negative values are accepted and sent as
        ''' they are.
        ''' </summary>
        Private zMP_EinschraenkungTageField As Integer

        Private zMV_BenutzerauswahlField As Integer

        Private zMV_BenutzereinschraenkungField As String

        Private zMV_EinschraenkungField As Integer

        ''' <summary>
        ''' Same shape and rules as ZMP_EinschraenkungTage.
        ''' </summary>
        Private zMV_EinschraenkungTageField As Integer

        ''' <summary>
        ''' BM and MA carry only the selection and restriction pair, without the Einschraenkung
        ''' Integer and day count that ZMP and ZMV have.
        ''' </summary>
        Private bM_BenutzerauswahlField As Integer

        Private bM_BenutzereinschraenkungField As String

        Private mA_BenutzerauswahlField As Integer

        Private mA_BenutzereinschraenkungField As String

        Private zMLAAuswahlErlaubenField As Integer

        ''' <summary>
        ''' Same array rules as ArbZtenInAuswahl: Nothing, empty and filled serialize differently,
        ''' and duplicates are kept.
        ''' </summary>
        Private zMLAInAuswahlField() As Integer

        Private autoDruckAuchOhneKdUnterschriftField As Integer

        ''' <summary>
        ''' Each of the seven Formulare arrays holds MobFormular instances. Every element is written
        ''' as a nested complex element using MobFormular's own members, and a Nothing entry inside
        ''' the array is handled by XmlSerializer's rules for null items.
        ''' </summary>
        Private formulare_MontageberichtItemsField() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular

        Private formulare_AufmassItemsField() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular

        Private formulare_TagesberichtItemsField() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular

        Private formulare_ZeitmeldungPersoenlichItemsField() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular

        Private formulare_ZeitmeldungVorgangItemsField() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular

        Private formulare_ZusatzdokumenteItemsField() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular

        ''' <summary>
        ''' This array is declared after Zusatzdokumente, so it is written last among the form
        ''' arrays because XmlSerializer follows member declaration order.
        ''' </summary>
        Private formulare_AufmassTabellarischItemsField() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular

        ''' <summary>
        ''' Like the ZMP and ZMV pairs, each PRO group starts with an Integer selection and a String
        ''' restriction, and each group extends it with its own settings.
        ''' </summary>
        Private pRO_BenutzerauswahlField As Integer

        Private pRO_BenutzereinschraenkungField As String

        Private pROLV_BenutzerauswahlField As Integer

        Private pROLV_BenutzereinschraenkungField As String

        Private pROLV_EPGPField As Integer

        Private pROLV_ZInfoField As Integer

        Private pROLV_AZtField As Integer

        ''' <summary>
        ''' A Decimal correction, unlike the Integer PROLV settings around it, so fractional values
        ''' such as 0.25 are kept exactly.
        ''' </summary>
        Private pROLV_AZTKorrekturField As Decimal

        Private pROTB_BenutzerauswahlField As Integer

        Private pROTB_BenutzereinschraenkungField As String

        ''' <summary>
        ''' Despite the name, this is free text rather than a number, so personnel numbers with
        ''' letters or leading zeros are kept intact.
        ''' </summary>
        Private pROTB_PersonalnummerDiversField As String

        Private pROAUFM_BenutzerauswahlField As Integer

        Private pROAUFM_BenutzereinschraenkungField As String

        Private pROAUFM_ZusatztextAllgemeinField As Integer

        ''' <summary>
        ''' An Integer, so it cannot carry fractional multipliers such as 1.5.
        ''' </summary>
        Private pROAUFM_MultiplikatorAllgemeinField As Integer

        Private pSCPauschalartikellisteField As String

        Private bSTLBenutzerfeldCaptionsField As String

        ''' <summary>
        ''' A String, even though related settings nearby are Integers. Any structure inside it
        ''' stays unparsed here.
        ''' </summary>
        Private arbZtLoArtSplitField As String

        Private arbZtPausenautomatikField As String

        ''' <summary>
        ''' The name is used exactly as it stands. It is a single String, serialized under the
        ''' element name AUFMGRD0001.
        ''' </summary>
        Private aUFMGRD0001Field As String

        ''' <summary>
        ''' WARTBF01 to WARTBF10 are ten separate String fields, not an array. Each has its own
        ''' element name, and adding an eleventh means adding a new field and property pair.
        ''' </summary>
        Private wARTBF01Field As String

        Private wARTBF02Field As String

        Private wARTBF03Field As String

        Private wARTBF04Field As String

        Private wARTBF05Field As String

        Private wARTBF06Field As String

        Private wARTBF07Field As String

        Private wARTBF08Field As String

        Private wARTBF09Field As String

        Private wARTBF10Field As String

        ''' <summary>
        ''' The last field. Whatever settings text it carries is passed through as one opaque
        ''' String.
        ''' </summary>
        Private wW2SettingsField As String

        ''' <summary>
        ''' The element name comes from the property (LANConnection), not from the field's
        ''' lower-cased spelling. Renaming the property changes the XML contract.
        ''' </summary>
        Public Property LANConnection() As String
            Get
                Return Me.lANConnectionField
            End Get
            Set
                Me.lANConnectionField = value
            End Set
        End Property

        Public Property BackgroundImage() As String
            Get
                Return Me.backgroundImageField
            End Get
            Set
                Me.backgroundImageField = value
            End Set
        End Property

        Public Property PrintImage() As String
            Get
                Return Me.printImageField
            End Get
            Set
                Me.printImageField = value
            End Set
        End Property

        Public Property AllgArchivierenFunktion() As Integer
            Get
                ' Returns 0 when the value was never set or the element was absent on read, the
                ' same as an explicit 0.
                Return Me.allgArchivierenFunktionField
            End Get
            Set
                ' No narrowing is applied; any Integer, for example 5, is stored exactly.
                Me.allgArchivierenFunktionField = value
            End Set
        End Property

        Public Property AllgParkenFunktion() As Integer
            Get
                Return Me.allgParkenFunktionField
            End Get
            Set
                Me.allgParkenFunktionField = value
            End Set
        End Property

        Public Property AllgAusgefArbErsteTextpos() As Integer
            Get
                Return Me.allgAusgefArbErsteTextposField
            End Get
            Set
                Me.allgAusgefArbErsteTextposField = value
            End Set
        End Property

        Public Property AllgAZtBeiAbschlussInPositionen() As Integer
            Get
                Return Me.allgAZtBeiAbschlussInPositionenField
            End Get
            Set
                Me.allgAZtBeiAbschlussInPositionenField = value
            End Set
        End Property

        Public Property AllgTerminAnpassungDurchAZtAktion() As Integer
            Get
                Return Me.allgTerminAnpassungDurchAZtAktionField
            End Get
            Set
                Me.allgTerminAnpassungDurchAZtAktionField = value
            End Set
        End Property

        Public Property AllgArbeitErledigtPflichtfeld() As Integer
            Get
                Return Me.allgArbeitErledigtPflichtfeldField
            End Get
            Set
                Me.allgArbeitErledigtPflichtfeldField = value
            End Set
        End Property

        Public Property AllgLagerbuchungAktiv() As Integer
            Get
                Return Me.allgLagerbuchungAktivField
            End Get
            Set
                Me.allgLagerbuchungAktivField = value
            End Set
        End Property

        Public Property AllgWartMessdatenDruckLetzte() As Integer
            Get
                Return Me.allgWartMessdatenDruckLetzteField
            End Get
            Set
                Me.allgWartMessdatenDruckLetzteField = value
            End Set
        End Property

        Public Property AllgVorabKundenUnterschrift() As Integer
            Get
                Return Me.allgVorabKundenUnterschriftField
            End Get
            Set
                Me.allgVorabKundenUnterschriftField = value
            End Set
        End Property

        Public Property AllgSynchMAErweitert() As Integer
            Get
                Return Me.allgSynchMAErweitertField
            End Get
            Set
                Me.allgSynchMAErweitertField = value
            End Set
        End Property

        Public Property KatZugriffsbeschraenkung() As String
            Get
                ' Returns Nothing, not "", when unset. Callers that concatenate or split the value
                ' need to allow for that.
                Return Me.katZugriffsbeschraenkungField
            End Get
            Set
                Me.katZugriffsbeschraenkungField = value
            End Set
        End Property

        Public Property TxtZugriffsbeschraenkung() As String
            Get
                Return Me.txtZugriffsbeschraenkungField
            End Get
            Set
                Me.txtZugriffsbeschraenkungField = value
            End Set
        End Property

        Public Property ArbZtKoArtAuswahlErlauben() As Integer
            Get
                Return Me.arbZtKoArtAuswahlErlaubenField
            End Get
            Set
                Me.arbZtKoArtAuswahlErlaubenField = value
            End Set
        End Property

        Public Property ArbZtKoArtDefault() As Integer
            Get
                Return Me.arbZtKoArtDefaultField
            End Get
            Set
                Me.arbZtKoArtDefaultField = value
            End Set
        End Property

        Public Property ArbZtRunden() As Integer
            Get
                Return Me.arbZtRundenField
            End Get
            Set
                ' The setter does not look at ArbZtRundenAuf. The two rounding values can be
                ' changed separately and may disagree.
                Me.arbZtRundenField = value
            End Set
        End Property

        Public Property ArbZtRundenAuf() As Integer
            Get
                Return Me.arbZtRundenAufField
            End Get
            Set
                Me.arbZtRundenAufField = value
            End Set
        End Property

        Public Property ArbZtGleichVerrechZeit() As Integer
            Get
                Return Me.arbZtGleichVerrechZeitField
            End Get
            Set
                Me.arbZtGleichVerrechZeitField = value
            End Set
        End Property

        Public Property ArbZtFehlenVorAbschlussAktion() As Integer
            Get
                Return Me.arbZtFehlenVorAbschlussAktionField
            End Get
            Set
                Me.arbZtFehlenVorAbschlussAktionField = value
            End Set
        End Property

        Public Property ArbZtNurEineLaufend() As Integer
            Get
                Return Me.arbZtNurEineLaufendField
            End Get
            Set
                Me.arbZtNurEineLaufendField = value
            End Set
        End Property

        Public Property ArbZtErfassungNurHeute() As Integer
            Get
                Return Me.arbZtErfassungNurHeuteField
            End Get
            Set
                Me.arbZtErfassungNurHeuteField = value
            End Set
        End Property

        ''' <summary>
        ''' Exposes the String form of the list; no conversion to numbers happens on get or set.
        ''' </summary>
        Public Property ArbZtLoAPosListeInaktiv() As String
            Get
                Return Me.arbZtLoAPosListeInaktivField
            End Get
            Set
                Me.arbZtLoAPosListeInaktivField = value
            End Set
        End Property

        Public Property ArbZtTätigkeitenVerwenden() As Integer
            Get
                Return Me.arbZtTätigkeitenVerwendenField
            End Get
            Set
                Me.arbZtTätigkeitenVerwendenField = value
            End Set
        End Property

        Public Property ArbZtAuswahlErlauben() As Integer
            Get
                Return Me.arbZtAuswahlErlaubenField
            End Get
            Set
                Me.arbZtAuswahlErlaubenField = value
            End Set
        End Property

        Public Property FahZtAuswahlErlauben() As Integer
            Get
                Return Me.fahZtAuswahlErlaubenField
            End Get
            Set
                Me.fahZtAuswahlErlaubenField = value
            End Set
        End Property

        ''' <summary>
        ''' The getter exposes the stored array itself. Sorting or overwriting entries in the
        ''' returned array changes this object's settings directly.
        ''' </summary>
        Public Property ArbZtenInAuswahl() As Integer()
            Get
                Return Me.arbZtenInAuswahlField
            End Get
            Set
                Me.arbZtenInAuswahlField = value
            End Set
        End Property

        ''' <summary>
        ''' Same reference rules as ArbZtenInAuswahl. Setting this property does not copy the
        ''' incoming array, so the caller and this object share it.
        ''' </summary>
        Public Property FahZtenInAuswahl() As Integer()
            Get
                Return Me.fahZtenInAuswahlField
            End Get
            Set
                Me.fahZtenInAuswahlField = value
            End Set
        End Property

        Public Property ArbZtAWAktiv() As Integer
            Get
                Return Me.arbZtAWAktivField
            End Get
            Set
                Me.arbZtAWAktivField = value
            End Set
        End Property

        Public Property ArbZtAWArtNr() As String
            Get
                Return Me.arbZtAWArtNrField
            End Get
            Set
                Me.arbZtAWArtNrField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given. A factor of 0 is accepted, and any arithmetic with it is left to the
        ''' code that reads the setting.
        ''' </summary>
        Public Property ArbZtAWFaktor() As Integer
            Get
                Return Me.arbZtAWFaktorField
            End Get
            Set
                Me.arbZtAWFaktorField = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the Decimal unchanged. With no element in the input it returns 0D,
        ''' which also covers a threshold that was really meant to be 0.
        ''' </summary>
        Public Property ArbZtAWAbSchwelle() As Decimal
            Get
                Return Me.arbZtAWAbSchwelleField
            End Get
            Set
                Me.arbZtAWAbSchwelleField = value
            End Set
        End Property

        ''' <summary>
        ''' The setter does not compare against ArbZtAWAbSchwelle. Setting Bis to 1 and Ab to 5
        ''' leaves both as given.
        ''' </summary>
        Public Property ArbZtAWBisSchwelle() As Decimal
            Get
                Return Me.arbZtAWBisSchwelleField
            End Get
            Set
                Me.arbZtAWBisSchwelleField = value
            End Set
        End Property

        Public Property ArbZtAWKategorieFilter() As String
            Get
                Return Me.arbZtAWKategorieFilterField
            End Get
            Set
                Me.arbZtAWKategorieFilterField = value
            End Set
        End Property

        Public Property ArbZtAWKategorieFilterAusschluss() As String
            Get
                Return Me.arbZtAWKategorieFilterAusschlussField
            End Get
            Set
                Me.arbZtAWKategorieFilterAusschlussField = value
            End Set
        End Property

        Public Property Zeit1Aktiv() As Integer
            Get
                Return Me.zeit1AktivField
            End Get
            Set
                Me.zeit1AktivField = value
            End Set
        End Property

        Public Property Zeit1Bezeichnung() As String
            Get
                Return Me.zeit1BezeichnungField
            End Get
            Set
                Me.zeit1BezeichnungField = value
            End Set
        End Property

        ''' <summary>
        ''' Text in, text out. A value like "7:5" is kept exactly; it is not normalized to "07:05".
        ''' </summary>
        Public Property Zeit1Start() As String
            Get
                Return Me.zeit1StartField
            End Get
            Set
                Me.zeit1StartField = value
            End Set
        End Property

        Public Property Zeit1Pause() As String
            Get
                Return Me.zeit1PauseField
            End Get
            Set
                Me.zeit1PauseField = value
            End Set
        End Property

        Public Property Zeit1Stop() As String
            Get
                Return Me.zeit1StopField
            End Get
            Set
                Me.zeit1StopField = value
            End Set
        End Property

        ''' <summary>
        ''' The per-fitter setting for block 1. Zeit2ProMonteur is a separate value and is not
        ''' synchronized with it.
        ''' </summary>
        Public Property Zeit1ProMonteur() As Integer
            Get
                Return Me.zeit1ProMonteurField
            End Get
            Set
                Me.zeit1ProMonteurField = value
            End Set
        End Property

        Public Property Zeit1Positionsliste() As Integer
            Get
                Return Me.zeit1PositionslisteField
            End Get
            Set
                Me.zeit1PositionslisteField = value
            End Set
        End Property

        Public Property Zeit1Artikelnr() As String
            Get
                Return Me.zeit1ArtikelnrField
            End Get
            Set
                Me.zeit1ArtikelnrField = value
            End Set
        End Property

        Public Property Zeit1Lohnart() As Integer
            Get
                Return Me.zeit1LohnartField
            End Get
            Set
                Me.zeit1LohnartField = value
            End Set
        End Property

        Public Property Zeit1Terminanpassung() As Integer
            Get
                Return Me.zeit1TerminanpassungField
            End Get
            Set
                Me.zeit1TerminanpassungField = value
            End Set
        End Property

        Public Property Zeit1Runden() As Integer
            Get
                Return Me.zeit1RundenField
            End Get
            Set
                Me.zeit1RundenField = value
            End Set
        End Property

        Public Property Zeit1RundenAuf() As Integer
            Get
                Return Me.zeit1RundenAufField
            End Get
            Set
                Me.zeit1RundenAufField = value
            End Set
        End Property

        Public Property Zeit1GleichVerrechZeit() As Integer
            Get
                Return Me.zeit1GleichVerrechZeitField
            End Get
            Set
                Me.zeit1GleichVerrechZeitField = value
            End Set
        End Property

        Public Property Zeit1FehlenVorAbschlussAktion() As Integer
            Get
                Return Me.zeit1FehlenVorAbschlussAktionField
            End Get
            Set
                Me.zeit1FehlenVorAbschlussAktionField = value
            End Set
        End Property

        Public Property Zeit1InAZtKumulieren() As Integer
            Get
                Return Me.zeit1InAZtKumulierenField
            End Get
            Set
                Me.zeit1InAZtKumulierenField = value
            End Set
        End Property

        ''' <summary>
        ''' Last accessor of the Zeit1 block. Any additions to Zeit1 need matching Zeit2 members to
        ''' keep the two blocks parallel.
        ''' </summary>
        Public Property Zeit1KoArtDefault() As Integer
            Get
                Return Me.zeit1KoArtDefaultField
            End Get
            Set
                Me.zeit1KoArtDefaultField = value
            End Set
        End Property

        Public Property Zeit2Aktiv() As Integer
            Get
                Return Me.zeit2AktivField
            End Get
            Set
                Me.zeit2AktivField = value
            End Set
        End Property

        Public Property Zeit2Bezeichnung() As String
            Get
                Return Me.zeit2BezeichnungField
            End Get
            Set
                Me.zeit2BezeichnungField = value
            End Set
        End Property

        ''' <summary>
        ''' Same behaviour as Zeit1Start: the String is stored and returned unchanged, with no time
        ''' parsing.
        ''' </summary>
        Public Property Zeit2Start() As String
            Get
                Return Me.zeit2StartField
            End Get
            Set
                Me.zeit2StartField = value
            End Set
        End Property

        Public Property Zeit2Pause() As String
            Get
                Return Me.zeit2PauseField
            End Get
            Set
                Me.zeit2PauseField = value
            End Set
        End Property

        Public Property Zeit2Stop() As String
            Get
                Return Me.zeit2StopField
            End Get
            Set
                Me.zeit2StopField = value
            End Set
        End Property

        Public Property Zeit2ProMonteur() As Integer
            Get
                Return Me.zeit2ProMonteurField
            End Get
            Set
                Me.zeit2ProMonteurField = value
            End Set
        End Property

        Public Property Zeit2Positionsliste() As Integer
            Get
                Return Me.zeit2PositionslisteField
            End Get
            Set
                Me.zeit2PositionslisteField = value
            End Set
        End Property

        Public Property Zeit2Artikelnr() As String
            Get
                Return Me.zeit2ArtikelnrField
            End Get
            Set
                Me.zeit2ArtikelnrField = value
            End Set
        End Property

        Public Property Zeit2Lohnart() As Integer
            Get
                Return Me.zeit2LohnartField
            End Get
            Set
                Me.zeit2LohnartField = value
            End Set
        End Property

        Public Property Zeit2Terminanpassung() As Integer
            Get
                Return Me.zeit2TerminanpassungField
            End Get
            Set
                Me.zeit2TerminanpassungField = value
            End Set
        End Property

        Public Property Zeit2Runden() As Integer
            Get
                Return Me.zeit2RundenField
            End Get
            Set
                Me.zeit2RundenField = value
            End Set
        End Property

        Public Property Zeit2RundenAuf() As Integer
            Get
                Return Me.zeit2RundenAufField
            End Get
            Set
                Me.zeit2RundenAufField = value
            End Set
        End Property

        Public Property Zeit2GleichVerrechZeit() As Integer
            Get
                Return Me.zeit2GleichVerrechZeitField
            End Get
            Set
                Me.zeit2GleichVerrechZeitField = value
            End Set
        End Property

        Public Property Zeit2FehlenVorAbschlussAktion() As Integer
            Get
                Return Me.zeit2FehlenVorAbschlussAktionField
            End Get
            Set
                Me.zeit2FehlenVorAbschlussAktionField = value
            End Set
        End Property

        Public Property Zeit2InAZtKumulieren() As Integer
            Get
                Return Me.zeit2InAZtKumulierenField
            End Get
            Set
                Me.zeit2InAZtKumulierenField = value
            End Set
        End Property

        Public Property Zeit2KoArtDefault() As Integer
            Get
                Return Me.zeit2KoArtDefaultField
            End Get
            Set
                Me.zeit2KoArtDefaultField = value
            End Set
        End Property

        Public Property ZMP_Benutzerauswahl() As Integer
            Get
                Return Me.zMP_BenutzerauswahlField
            End Get
            Set
                Me.zMP_BenutzerauswahlField = value
            End Set
        End Property

        Public Property ZMP_Benutzereinschraenkung() As String
            Get
                Return Me.zMP_BenutzereinschraenkungField
            End Get
            Set
                Me.zMP_BenutzereinschraenkungField = value
            End Set
        End Property

        Public Property ZMP_Einschraenkung() As Integer
            Get
                Return Me.zMP_EinschraenkungField
            End Get
            Set
                Me.zMP_EinschraenkungField = value
            End Set
        End Property

        ''' <summary>
        ''' Any Integer is accepted as a day count, for example 0 or -3. Nothing here limits the
        ''' range.
        ''' </summary>
        Public Property ZMP_EinschraenkungTage() As Integer
            Get
                Return Me.zMP_EinschraenkungTageField
            End Get
            Set
                Me.zMP_EinschraenkungTageField = value
            End Set
        End Property

        Public Property ZMV_Benutzerauswahl() As Integer
            Get
                Return Me.zMV_BenutzerauswahlField
            End Get
            Set
                Me.zMV_BenutzerauswahlField = value
            End Set
        End Property

        Public Property ZMV_Benutzereinschraenkung() As String
            Get
                Return Me.zMV_BenutzereinschraenkungField
            End Get
            Set
                Me.zMV_BenutzereinschraenkungField = value
            End Set
        End Property

        Public Property ZMV_Einschraenkung() As Integer
            Get
                Return Me.zMV_EinschraenkungField
            End Get
            Set
                Me.zMV_EinschraenkungField = value
            End Set
        End Property

        Public Property ZMV_EinschraenkungTage() As Integer
            Get
                Return Me.zMV_EinschraenkungTageField
            End Get
            Set
                Me.zMV_EinschraenkungTageField = value
            End Set
        End Property

        Public Property BM_Benutzerauswahl() As Integer
            Get
                Return Me.bM_BenutzerauswahlField
            End Get
            Set
                Me.bM_BenutzerauswahlField = value
            End Set
        End Property

        Public Property BM_Benutzereinschraenkung() As String
            Get
                Return Me.bM_BenutzereinschraenkungField
            End Get
            Set
                Me.bM_BenutzereinschraenkungField = value
            End Set
        End Property

        Public Property MA_Benutzerauswahl() As Integer
            Get
                Return Me.mA_BenutzerauswahlField
            End Get
            Set
                Me.mA_BenutzerauswahlField = value
            End Set
        End Property

        Public Property MA_Benutzereinschraenkung() As String
            Get
                Return Me.mA_BenutzereinschraenkungField
            End Get
            Set
                Me.mA_BenutzereinschraenkungField = value
            End Set
        End Property

        Public Property ZMLAAuswahlErlauben() As Integer
            Get
                Return Me.zMLAAuswahlErlaubenField
            End Get
            Set
                Me.zMLAAuswahlErlaubenField = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the live array reference; an empty array and Nothing stay distinct on the wire.
        ''' </summary>
        Public Property ZMLAInAuswahl() As Integer()
            Get
                Return Me.zMLAInAuswahlField
            End Get
            Set
                Me.zMLAInAuswahlField = value
            End Set
        End Property

        Public Property AutoDruckAuchOhneKdUnterschrift() As Integer
            Get
                Return Me.autoDruckAuchOhneKdUnterschriftField
            End Get
            Set
                Me.autoDruckAuchOhneKdUnterschriftField = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored MobFormular array without copying it. Replacing an element of the
        ''' returned array replaces it in this object too.
        ''' </summary>
        Public Property Formulare_MontageberichtItems() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular()
            Get
                Return Me.formulare_MontageberichtItemsField
            End Get
            Set
                ' Stores the caller's array reference. Setting Nothing removes the
                ' Formulare_MontageberichtItems element from the next serialization.
                Me.formulare_MontageberichtItemsField = value
            End Set
        End Property

        Public Property Formulare_AufmassItems() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular()
            Get
                Return Me.formulare_AufmassItemsField
            End Get
            Set
                Me.formulare_AufmassItemsField = value
            End Set
        End Property

        Public Property Formulare_TagesberichtItems() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular()
            Get
                Return Me.formulare_TagesberichtItemsField
            End Get
            Set
                Me.formulare_TagesberichtItemsField = value
            End Set
        End Property

        Public Property Formulare_ZeitmeldungPersoenlichItems() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular()
            Get
                Return Me.formulare_ZeitmeldungPersoenlichItemsField
            End Get
            Set
                Me.formulare_ZeitmeldungPersoenlichItemsField = value
            End Set
        End Property

        Public Property Formulare_ZeitmeldungVorgangItems() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular()
            Get
                Return Me.formulare_ZeitmeldungVorgangItemsField
            End Get
            Set
                Me.formulare_ZeitmeldungVorgangItemsField = value
            End Set
        End Property

        Public Property Formulare_ZusatzdokumenteItems() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular()
            Get
                Return Me.formulare_ZusatzdokumenteItemsField
            End Get
            Set
                Me.formulare_ZusatzdokumenteItemsField = value
            End Set
        End Property

        ''' <summary>
        ''' Same reference and null rules as the other Formulare properties. It is the last of the
        ''' seven form-array accessors.
        ''' </summary>
        Public Property Formulare_AufmassTabellarischItems() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobFormular()
            Get
                Return Me.formulare_AufmassTabellarischItemsField
            End Get
            Set
                Me.formulare_AufmassTabellarischItemsField = value
            End Set
        End Property

        Public Property PRO_Benutzerauswahl() As Integer
            Get
                Return Me.pRO_BenutzerauswahlField
            End Get
            Set
                Me.pRO_BenutzerauswahlField = value
            End Set
        End Property

        Public Property PRO_Benutzereinschraenkung() As String
            Get
                Return Me.pRO_BenutzereinschraenkungField
            End Get
            Set
                Me.pRO_BenutzereinschraenkungField = value
            End Set
        End Property

        Public Property PROLV_Benutzerauswahl() As Integer
            Get
                Return Me.pROLV_BenutzerauswahlField
            End Get
            Set
                Me.pROLV_BenutzerauswahlField = value
            End Set
        End Property

        Public Property PROLV_Benutzereinschraenkung() As String
            Get
                Return Me.pROLV_BenutzereinschraenkungField
            End Get
            Set
                Me.pROLV_BenutzereinschraenkungField = value
            End Set
        End Property

        Public Property PROLV_EPGP() As Integer
            Get
                Return Me.pROLV_EPGPField
            End Get
            Set
                Me.pROLV_EPGPField = value
            End Set
        End Property

        Public Property PROLV_ZInfo() As Integer
            Get
                Return Me.pROLV_ZInfoField
            End Get
            Set
                Me.pROLV_ZInfoField = value
            End Set
        End Property

        Public Property PROLV_AZt() As Integer
            Get
                Return Me.pROLV_AZtField
            End Get
            Set
                Me.pROLV_AZtField = value
            End Set
        End Property

        ''' <summary>
        ''' The Decimal correction is returned exactly as stored. For example, 0.25 comes back as
        ''' 0.25 with no rounding in the accessor.
        ''' </summary>
        Public Property PROLV_AZTKorrektur() As Decimal
            Get
                Return Me.pROLV_AZTKorrekturField
            End Get
            Set
                Me.pROLV_AZTKorrekturField = value
            End Set
        End Property

        Public Property PROTB_Benutzerauswahl() As Integer
            Get
                Return Me.pROTB_BenutzerauswahlField
            End Get
            Set
                Me.pROTB_BenutzerauswahlField = value
            End Set
        End Property

        Public Property PROTB_Benutzereinschraenkung() As String
            Get
                Return Me.pROTB_BenutzereinschraenkungField
            End Get
            Set
                Me.pROTB_BenutzereinschraenkungField = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored String. An empty personnel number ("") and a missing one (Nothing)
        ''' serialize differently.
        ''' </summary>
        Public Property PROTB_PersonalnummerDivers() As String
            Get
                Return Me.pROTB_PersonalnummerDiversField
            End Get
            Set
                Me.pROTB_PersonalnummerDiversField = value
            End Set
        End Property

        Public Property PROAUFM_Benutzerauswahl() As Integer
            Get
                Return Me.pROAUFM_BenutzerauswahlField
            End Get
            Set
                Me.pROAUFM_BenutzerauswahlField = value
            End Set
        End Property

        Public Property PROAUFM_Benutzereinschraenkung() As String
            Get
                Return Me.pROAUFM_BenutzereinschraenkungField
            End Get
            Set
                Me.pROAUFM_BenutzereinschraenkungField = value
            End Set
        End Property

        Public Property PROAUFM_ZusatztextAllgemein() As Integer
            Get
                Return Me.pROAUFM_ZusatztextAllgemeinField
            End Get
            Set
                Me.pROAUFM_ZusatztextAllgemeinField = value
            End Set
        End Property

        Public Property PROAUFM_MultiplikatorAllgemein() As Integer
            Get
                Return Me.pROAUFM_MultiplikatorAllgemeinField
            End Get
            Set
                Me.pROAUFM_MultiplikatorAllgemeinField = value
            End Set
        End Property

        Public Property PSCPauschalartikelliste() As String
            Get
                Return Me.pSCPauschalartikellisteField
            End Get
            Set
                Me.pSCPauschalartikellisteField = value
            End Set
        End Property

        Public Property BSTLBenutzerfeldCaptions() As String
            Get
                Return Me.bSTLBenutzerfeldCaptionsField
            End Get
            Set
                Me.bSTLBenutzerfeldCaptionsField = value
            End Set
        End Property

        Public Property ArbZtLoArtSplit() As String
            Get
                Return Me.arbZtLoArtSplitField
            End Get
            Set
                Me.arbZtLoArtSplitField = value
            End Set
        End Property

        Public Property ArbZtPausenautomatik() As String
            Get
                Return Me.arbZtPausenautomatikField
            End Get
            Set
                Me.arbZtPausenautomatikField = value
            End Set
        End Property

        ''' <summary>
        ''' Property and element name match the field spelling exactly, so the odd name is part of
        ''' the XML contract.
        ''' </summary>
        Public Property AUFMGRD0001() As String
            Get
                Return Me.aUFMGRD0001Field
            End Get
            Set
                Me.aUFMGRD0001Field = value
            End Set
        End Property

        ''' <summary>
        ''' Each WARTBF accessor stands alone. Setting one does not affect its neighbours, and no
        ''' order among them is enforced.
        ''' </summary>
        Public Property WARTBF01() As String
            Get
                Return Me.wARTBF01Field
            End Get
            Set
                Me.wARTBF01Field = value
            End Set
        End Property

        Public Property WARTBF02() As String
            Get
                Return Me.wARTBF02Field
            End Get
            Set
                Me.wARTBF02Field = value
            End Set
        End Property

        Public Property WARTBF03() As String
            Get
                Return Me.wARTBF03Field
            End Get
            Set
                Me.wARTBF03Field = value
            End Set
        End Property

        Public Property WARTBF04() As String
            Get
                Return Me.wARTBF04Field
            End Get
            Set
                Me.wARTBF04Field = value
            End Set
        End Property

        Public Property WARTBF05() As String
            Get
                Return Me.wARTBF05Field
            End Get
            Set
                Me.wARTBF05Field = value
            End Set
        End Property

        Public Property WARTBF06() As String
            Get
                Return Me.wARTBF06Field
            End Get
            Set
                Me.wARTBF06Field = value
            End Set
        End Property

        Public Property WARTBF07() As String
            Get
                Return Me.wARTBF07Field
            End Get
            Set
                Me.wARTBF07Field = value
            End Set
        End Property

        Public Property WARTBF08() As String
            Get
                Return Me.wARTBF08Field
            End Get
            Set
                Me.wARTBF08Field = value
            End Set
        End Property

        Public Property WARTBF09() As String
            Get
                Return Me.wARTBF09Field
            End Get
            Set
                Me.wARTBF09Field = value
            End Set
        End Property

        ''' <summary>
        ''' The last of the ten WARTBF accessors, with the same String pass-through rules as
        ''' WARTBF01.
        ''' </summary>
        Public Property WARTBF10() As String
            Get
                Return Me.wARTBF10Field
            End Get
            Set
                Me.wARTBF10Field = value
            End Set
        End Property

        ''' <summary>
        ''' The last member of the class, so WW2Settings is the final element XmlSerializer writes
        ''' for it.
        ''' </summary>
        Public Property WW2Settings() As String
            Get
                Return Me.wW2SettingsField
            End Get
            Set
                Me.wW2SettingsField = value
            End Set
        End Property
    End Class

End Namespace
