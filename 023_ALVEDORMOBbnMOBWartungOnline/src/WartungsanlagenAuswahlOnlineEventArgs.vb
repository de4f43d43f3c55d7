' Carries the chosen maintenance plant number and its address number to event handlers, plus
' optionally a billing address number, department number and plant type; each overload fills a
' longer run of these fields, and any field it leaves out keeps its default.
Imports ALVEDOR.MOB.melriTix.bnMOBClass
Imports ALVEDOR.MOB.melriTix.bnFunctions

Imports ALVEDOR.MOB.bnMOBBaseForm.Werkzeug
Imports ALVEDOR.MOB.bnMOBBaseForm
Imports ALVEDOR.bnMOBPictureControl.bnFunctions
Imports ALVEDOR.MOB.melriTix.bnTypes

Imports ALVEDOR.MOB.bnMOBDbMain
Imports System.Windows.Forms
Imports ALVEDOR.MOB.melriTix

Imports ALVEDOR.MOB.bnMOBAdressOnline.bnMOBAdrOnlineControl
Imports ALVEDOR.MOB.bnMOBMain
Imports ALVEDOR.MOB.bnMOBComponents
Imports ALVEDOR.MOB.bnMOBControls
Imports ALVEDOR.MOB.bnMOBForm
Imports bnMOBAdressOnline
Imports bnMOBArtAuswahl

''' <summary>
''' Class WartungsanlagenAuswahlOnlineEventArgs
''' Klasse zur Übergabe der Adressnummer und Anlagennummer nach der Auswahl einer Anlage aus der Liste der Wartungsanlagen
''' </summary>
Public Class WartungsanlagenAuswahlOnlineEventArgs
    Inherits EventArgs ' Base klass for all ev args

#Region "Vars"
    Public AnlagenNr As String
    Public AnlagenAdressuebergabe As String
    ''' <summary>
    ''' Stays Nothing when the two-argument constructor is used.
    ''' </summary>
    Public RechnungsAdressuebergae As String
    ''' <summary>
    ''' Stays 0 unless the four- or five-argument constructor supplies a value.
    ''' </summary>
    Public AbtNr As Int32 = 0
    ''' <summary>
    ''' The -1 default marks that no type was passed, since only the five-argument constructor sets
    ''' it.
    ''' </summary>
    Public AnlagenArt As Int32 = -1
#End Region

    ''' <summary>
    ''' Leaves the billing address Nothing, AbtNr at 0 and AnlagenArt at -1.
    ''' </summary>
    Public Sub New(ByVal sAnlagenNr As String, ByVal sAdrNrGes As String)
        Me.AnlagenNr = sAnlagenNr
        Me.AnlagenAdressuebergabe = sAdrNrGes
    End Sub

    Public Sub New(ByVal sAnlagenNr As String, ByVal sAdrNrGes As String, ByVal sRechAdrNrGes As String)
        Me.AnlagenNr = sAnlagenNr
        Me.AnlagenAdressuebergabe = sAdrNrGes
        Me.RechnungsAdressuebergae = sRechAdrNrGes
    End Sub

    Public Sub New(ByVal sAnlagenNr As String, ByVal sAdrNrGes As String, ByVal sRechAdrNrGes As String, ByVal iAbtNr As Int32)
        Me.AnlagenNr = sAnlagenNr
        Me.AnlagenAdressuebergabe = sAdrNrGes
        Me.RechnungsAdressuebergae = sRechAdrNrGes
        Me.AbtNr = iAbtNr
    End Sub


    ''' <summary>
    ''' Fills every field, in the same order the shorter overloads use.
    ''' </summary>
    Public Sub New(ByVal sAnlagenNr As String, ByVal sAdrNrGes As String, ByVal sRechAdrNrGes As String, ByVal iAbtNr As Int32, iAnlagenArt As Int32)
        Me.AnlagenNr = sAnlagenNr
        Me.AnlagenAdressuebergabe = sAdrNrGes
        Me.RechnungsAdressuebergae = sRechAdrNrGes
        Me.AbtNr = iAbtNr
        Me.AnlagenArt = iAnlagenArt
    End Sub

End Class
