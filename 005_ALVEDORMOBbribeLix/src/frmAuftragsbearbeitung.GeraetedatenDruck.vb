' Builds a plain-text device table for printing and appends it to a caller's string. The first row
' is a header with eight fixed columns, plus the labels of any user fields marked active in the
' "WW2Settings" JSON. Each device then adds one row with the matching values. All rows are first
' collected as string lists so that column widths can be measured across the whole table. Only
' then is the text written, either padded to those widths or separated by "|", depending on
' bDruckSeparatorAktiv.
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports ALVEDOR.MOB.bnMOBForm.clsFunctionsWin
Imports ALVEDOR.MOB.bnMOBForm.clsMOBStyles
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsDatabase
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.clsConst
Imports ALVEDOR.MOB.melriTix.clsGlobalVariables
Imports ALVEDOR.MOB.bnMOBButtons.frmHBtn
Imports Janus.Windows.UI.Dock

Partial Public Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Sub Drucken"

    ''' <summary>
    ''' The method adds to myDruckvariable and never clears it, so earlier text stays in front of
    ''' the table. Every device's fkEbeneId must be a key of myWartungGeräteEbenenDic. An empty
    ''' device list still produces the header line.
    ''' </summary>
    Private Sub GerätedatenDruckVariablenErstellen(ByRef myWartungGeräte As List(Of cls_W2Geraet), ByRef myWartungGeräteEbenenDic As Dictionary(Of Integer, String), ByRef myDruckvariable As String)
        ' Row 0 is the header and each later row is one device. Width measurement relies on no row
        ' having more entries than the header.
        Dim myListOfListOfString As List(Of List(Of String)) = New List(Of List(Of String))
        Dim myInhaltListOfString As List(Of String) = New List(Of String)
        ' These eight fixed headers match the eight Add calls at the start of each device row
        ' below, in the same order.
        myInhaltListOfString.Add("Bauteil")
        myInhaltListOfString.Add("Ebene")
        myInhaltListOfString.Add("Hersteller")
        myInhaltListOfString.Add("Typ")
        myInhaltListOfString.Add("Leistung")
        myInhaltListOfString.Add("Baujahr")
        myInhaltListOfString.Add("Seriennummer")
        myInhaltListOfString.Add("Info")

        Dim myAktiveZusatzfelder As List(Of Integer) = New List(Of Integer)
        Dim myEinstellungen As DtoEinstellungen = Nothing
        ' An empty settings field skips deserialization and leaves myEinstellungen as Nothing. In
        ' that case no user-field columns appear and the table has exactly eight columns.
        Dim myJsonString As String = clsFunctions.getGrdFeld("WW2Settings").GrdInhalt
        If myJsonString <> "" Then
            Dim myError As Boolean = True
            Dim myMeldung As String = ""
            ' The next step depends only on whether a settings object comes back.
            myEinstellungen = clsFunctions.jsonDeserializeWW2Setting(myJsonString, myError, myMeldung)
        End If
        If Not myEinstellungen Is Nothing Then
            If Not myEinstellungen.BenutzerfeldEinstellungenGeraete Is Nothing Then
                For Each myBenutzerfeldEinstellung As DtoBenutzerfeldEinstellung In myEinstellungen.BenutzerfeldEinstellungenGeraete
                    ' Header labels are added in the order the settings list them, but row values
                    ' are added by ascending Index from 1 to 50. The columns line up only when
                    ' active entries are listed by ascending Index, each Index appears once, and
                    ' each Index lies within 1 to 50.
                    If myBenutzerfeldEinstellung.Aktiv = True Then
                        myAktiveZusatzfelder.Add(myBenutzerfeldEinstellung.Index)
                        myInhaltListOfString.Add(myBenutzerfeldEinstellung.Bezeichnung)
                    End If
                Next
            End If
        End If
        myListOfListOfString.Add(myInhaltListOfString)

        For Each myWartungGerät1 As cls_W2Geraet In myWartungGeräte
            myInhaltListOfString = New List(Of String)
            myInhaltListOfString.Add(myWartungGerät1.Bauteil)
            ' Item throws KeyNotFoundException if the device's level id has no entry in the
            ' dictionary, so the whole print text fails.
            myInhaltListOfString.Add(myWartungGeräteEbenenDic.Item(myWartungGerät1.fkEbeneId))
            myInhaltListOfString.Add(myWartungGerät1.Hersteller)
            myInhaltListOfString.Add(myWartungGerät1.Typ)
            myInhaltListOfString.Add(myWartungGerät1.Leistung)
            Dim myBaujahr As String = ""
            ' Any year of -1 or lower prints as an empty cell. For example, -1 gives "" and 1998
            ' gives "1998".
            If myWartungGerät1.Baujahr > -1 Then
                myBaujahr = myWartungGerät1.Baujahr.ToString
            End If
            myInhaltListOfString.Add(myBaujahr)
            myInhaltListOfString.Add(myWartungGerät1.Seriennummer)
            myInhaltListOfString.Add(myWartungGerät1.Info)
            ' Each of the fifty user fields is appended only if its index was collected as active
            ' above. The checks run from 1 to 50, so value order follows index order regardless of
            ' the settings order.
            If myAktiveZusatzfelder.Contains(1) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer1)
            End If
            If myAktiveZusatzfelder.Contains(2) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer2)
            End If
            If myAktiveZusatzfelder.Contains(3) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer3)
            End If
            If myAktiveZusatzfelder.Contains(4) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer4)
            End If
            If myAktiveZusatzfelder.Contains(5) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer5)
            End If
            If myAktiveZusatzfelder.Contains(6) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer6)
            End If
            If myAktiveZusatzfelder.Contains(7) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer7)
            End If
            If myAktiveZusatzfelder.Contains(8) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer8)
            End If
            If myAktiveZusatzfelder.Contains(9) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer9)
            End If
            If myAktiveZusatzfelder.Contains(10) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer10)
            End If
            If myAktiveZusatzfelder.Contains(11) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer11)
            End If
            If myAktiveZusatzfelder.Contains(12) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer12)
            End If
            If myAktiveZusatzfelder.Contains(13) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer13)
            End If
            If myAktiveZusatzfelder.Contains(14) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer14)
            End If
            If myAktiveZusatzfelder.Contains(15) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer15)
            End If
            If myAktiveZusatzfelder.Contains(16) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer16)
            End If
            If myAktiveZusatzfelder.Contains(17) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer17)
            End If
            If myAktiveZusatzfelder.Contains(18) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer18)
            End If
            If myAktiveZusatzfelder.Contains(19) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer19)
            End If
            If myAktiveZusatzfelder.Contains(20) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer20)
            End If
            If myAktiveZusatzfelder.Contains(21) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer21)
            End If
            If myAktiveZusatzfelder.Contains(22) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer22)
            End If
            If myAktiveZusatzfelder.Contains(23) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer23)
            End If
            If myAktiveZusatzfelder.Contains(24) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer24)
            End If
            If myAktiveZusatzfelder.Contains(25) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer25)
            End If
            If myAktiveZusatzfelder.Contains(26) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer26)
            End If
            If myAktiveZusatzfelder.Contains(27) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer27)
            End If
            If myAktiveZusatzfelder.Contains(28) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer28)
            End If
            If myAktiveZusatzfelder.Contains(29) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer29)
            End If
            If myAktiveZusatzfelder.Contains(30) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer30)
            End If
            If myAktiveZusatzfelder.Contains(31) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer31)
            End If
            If myAktiveZusatzfelder.Contains(32) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer32)
            End If
            If myAktiveZusatzfelder.Contains(33) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer33)
            End If
            If myAktiveZusatzfelder.Contains(34) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer34)
            End If
            If myAktiveZusatzfelder.Contains(35) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer35)
            End If
            If myAktiveZusatzfelder.Contains(36) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer36)
            End If
            If myAktiveZusatzfelder.Contains(37) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer37)
            End If
            If myAktiveZusatzfelder.Contains(38) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer38)
            End If
            If myAktiveZusatzfelder.Contains(39) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer39)
            End If
            If myAktiveZusatzfelder.Contains(40) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer40)
            End If
            If myAktiveZusatzfelder.Contains(41) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer41)
            End If
            If myAktiveZusatzfelder.Contains(42) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer42)
            End If
            If myAktiveZusatzfelder.Contains(43) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer43)
            End If
            If myAktiveZusatzfelder.Contains(44) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer44)
            End If
            If myAktiveZusatzfelder.Contains(45) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer45)
            End If
            If myAktiveZusatzfelder.Contains(46) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer46)
            End If
            If myAktiveZusatzfelder.Contains(47) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer47)
            End If
            If myAktiveZusatzfelder.Contains(48) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer48)
            End If
            If myAktiveZusatzfelder.Contains(49) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer49)
            End If
            If myAktiveZusatzfelder.Contains(50) Then
                myInhaltListOfString.Add(myWartungGerät1.Benutzer50)
            End If

            ' The device row is stored only now, so width measurement sees complete rows.
            myListOfListOfString.Add(myInhaltListOfString)
        Next


        ' RelevanteSpaltenbreiten ermitteln
        'Spaltenbreiten aus Text ermitteln
        Dim mySpaltenbreiten As List(Of Integer) = New List(Of Integer)
        ' There is one width slot per header column, all starting at 0. The header row fixes the
        ' column count for all rows.
        For i As Integer = 0 To myListOfListOfString.Item(0).Count - 1
            mySpaltenbreiten.Add(0)
        Next
        For Each myRow As List(Of String) In myListOfListOfString
            Dim mycol As Integer = 0
            For Each myColString As String In myRow
                ' Each column's width becomes its longest text plus one, header included. For
                ' example, a "Typ" column with values "X1" and "AB-1200X" gets max(4, 3, 9) = 9. A
                ' cell that is Nothing would throw on Length here, so device fields must hold
                ' strings.
                If mySpaltenbreiten.Item(mycol) < myColString.Length + 1 Then
                    mySpaltenbreiten.Item(mycol) = myColString.Length + 1
                End If
                ' mycol advances once per cell, so cells map to width slots purely by position.
                mycol += 1
            Next
        Next

        'inhalt erstellen und an myDruckvariable anfügen
        For Each myRow As List(Of String) In myListOfListOfString
            ' The flag chooses between the fixed-width layout and the "|"-separated layout for
            ' every row, header included.
            If bDruckSeparatorAktiv = False Then
                Dim mycol As Integer = 0
                For Each myColString As String In myRow
                    ' The target passed is the measured width plus one, converted to a string.
                    ' With a width of 9 it becomes "10", which is the longest text plus two.
                    myDruckvariable &= StringLeerAuffüllen(myColString, CStr(mySpaltenbreiten.Item(mycol) + 1), True)
                    mycol += 1
                Next
                ' Every row, including the header, ends with vbNewLine, so the text ends with a
                ' line break.
                myDruckvariable &= vbNewLine
            Else
                For Each myColString As String In myRow
                    ' Any "|" inside a value becomes "/" so that "|" appears only as the column
                    ' separator. Every cell, the last one included, is followed by "|". The
                    ' measured widths are not used in this layout.
                    myDruckvariable &= myColString.Replace("|", "/") & "|"
                Next
                ' The line break is added after the trailing separator of the row.
                myDruckvariable &= vbNewLine
            End If
        Next

    End Sub

#End Region

End Class
