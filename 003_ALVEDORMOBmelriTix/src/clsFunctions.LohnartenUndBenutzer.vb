' Reads and writes the master data for working-time capture: wage types (Lohnarten), users, staff
' (Personal) and revenue groups. All tables live in one Jet database whose path is Path2App_Data
' joined with FileNamebribeLix. Each method opens its own connection, runs one statement or one
' fill and update, and lets a Using block close the connection, so no connection or transaction is
' shared between calls. Readers copy each row into an object and skip DBNull columns, so those
' properties keep their defaults; on failure they show a message box and return whatever was
' collected. Delete and insert methods return False after showing the exception text.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.IO

Partial Public Class clsFunctions

#Region "Funktionen für die Lohnarten, Benutzer, Abteilungen und Monteure (also vor allem die Stammdaten der ArbZ-Erfassung)"

    ''' <summary>
    ''' Picks one wage type as the default for a new entry. Passing an array overrides the selection
    ''' stored in objSettings. bNurBetragsLohnart limits the search to rows whose VerarbMerker is 1,
    ''' 2 or 3. Never returns Nothing: if no row matches or the read fails, a fresh cls_Lohnart with
    ''' default values comes back.
    ''' </summary>
    Public Shared Function getLohnartDefault(ByRef objSettings As clsSettings, _
                                              Optional ByVal oArbZtenInAuswahl() As Integer = Nothing, _
                                              Optional ByVal bNurBetragsLohnart As Boolean = False) As cls_Lohnart

        Dim oLohnart As New cls_Lohnart
        Dim sSql As String = ""

        ' This first query is the fallback. It stays in effect if the selection array is Nothing,
        ' because the Length check below then throws and the empty Catch leaves sSql unchanged.
        If bNurBetragsLohnart = False Then
            sSql = "SELECT TOP 1 Lohnarten.* FROM Lohnarten WHERE Lohnarten.VerarbMerker = 0"
        Else
            sSql = "SELECT TOP 1 Lohnarten.* FROM Lohnarten WHERE Lohnarten.VerarbMerker IN (1, 2, 3)"
        End If

        ' The caller's array takes precedence only when it is not Nothing. An empty array still
        ' replaces the settings array, which leads to the branch without any LohnArt filter.
        Dim oArbZtenInAuswahl2() As Integer = objSettings.ArbZtenInAuswahl
        If Not oArbZtenInAuswahl Is Nothing Then oArbZtenInAuswahl2 = oArbZtenInAuswahl

        Try
            If oArbZtenInAuswahl2.Length > 0 Then
                ' Without the amount flag, only the first selected id counts and VerarbMerker is
                ' not checked. For {5, 7} the query asks for LohnArt = 5.
                If bNurBetragsLohnart = False Then
                    sSql = "SELECT TOP 1 Lohnarten.* FROM Lohnarten WHERE Lohnarten.LohnArt = " & oArbZtenInAuswahl2(0).ToString
                Else
                    Dim sArbZtn As String = "("
                    For Each iZeit As Integer In oArbZtenInAuswahl2
                        ' A length above 1 means at least one number follows the opening bracket,
                        ' so a comma is needed. {5, 7} builds "(5,7)".
                        If sArbZtn.Length > 1 Then sArbZtn &= ","
                        sArbZtn &= iZeit.ToString
                    Next
                    sArbZtn &= ")"

                    ' With the amount flag, all selected ids are candidates, but only those with
                    ' VerarbMerker 1 to 3. TOP 1 without ORDER BY returns whichever matching row
                    ' the database delivers first.
                    sSql = "SELECT TOP 1 Lohnarten.* FROM Lohnarten WHERE Lohnarten.LohnArt IN " & sArbZtn & " AND Lohnarten.VerarbMerker IN (1, 2, 3)"
                End If
            Else
                If bNurBetragsLohnart = False Then
                    sSql = "SELECT TOP 1 Lohnarten.* FROM Lohnarten WHERE Lohnarten.VerarbMerker = 0"
                Else
                    sSql = "SELECT TOP 1 Lohnarten.* FROM Lohnarten WHERE Lohnarten.VerarbMerker IN (1, 2, 3)"
                End If
            End If
        Catch

        End Try

        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim myCmd As New OleDbCommand(sSql, myConn)

        Try

            myConn.Open()
            Using myConn
                Dim objReader As OleDbDataReader = myCmd.ExecuteReader()
                ' Only the first row is read. A missing LohnArt value makes Integer.Parse throw,
                ' which goes to the message box and leaves the object partly filled.
                If objReader.HasRows Then

                    objReader.Read()
                    oLohnart.LohnartID = Integer.Parse(objReader("LohnArt").ToString)
                    If Not objReader("Beschriftung") Is System.DBNull.Value Then oLohnart.Beschriftung = objReader("Beschriftung")
                    If Not objReader("VerarbMerker") Is System.DBNull.Value Then oLohnart.VerarbMerker = Integer.Parse(objReader("VerarbMerker").ToString)
                    If Not objReader("VerarbBez") Is System.DBNull.Value Then oLohnart.VerarbBez = objReader("VerarbBez")
                    If Not objReader("BewertungsFaktor") Is System.DBNull.Value Then oLohnart.BewertungsFaktor = Double.Parse(objReader("BewertungsFaktor").ToString)
                    If Not objReader("FixBetrag") Is System.DBNull.Value Then oLohnart.FixBetrag = Decimal.Parse(objReader("FixBetrag").ToString)

                    ' TryParse writes through to the property. If the text is not "True" or
                    ' "False", the flag becomes False.
                    If Not objReader("Unproduktiv") Is System.DBNull.Value Then Boolean.TryParse(objReader("Unproduktiv").ToString, oLohnart.Unproduktiv)
                    If Not objReader("Inaktiv") Is System.DBNull.Value Then Boolean.TryParse(objReader("Inaktiv").ToString, oLohnart.Inaktiv)

                End If

            End Using

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Lohnarten. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)

        End Try


        Return oLohnart

    End Function

    ''' <summary>
    ''' Returns every wage type with exactly this VerarbMerker value, in table order. The result is
    ''' empty if none match. After an error, rows read before the failure are kept.
    ''' </summary>
    Public Shared Function getLohnarten(ByVal iVerarbMerker As Integer) As List(Of cls_Lohnart)

        Dim objLohnarten As New List(Of cls_Lohnart)
        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim myCmd As New OleDbCommand("SELECT Lohnarten.* FROM Lohnarten WHERE VerarbMerker = " & iVerarbMerker.ToString, myConn)

        Try

            myConn.Open()
            Using myConn
                Dim objReader As OleDbDataReader = myCmd.ExecuteReader()
                If objReader.HasRows Then

                    While objReader.Read()
                        Dim objLohnart As New cls_Lohnart
                        objLohnart.LohnartID = Integer.Parse(objReader("LohnArt").ToString)
                        If Not objReader("Beschriftung") Is System.DBNull.Value Then objLohnart.Beschriftung = objReader("Beschriftung")
                        If Not objReader("VerarbMerker") Is System.DBNull.Value Then objLohnart.VerarbMerker = Integer.Parse(objReader("VerarbMerker").ToString)
                        If Not objReader("VerarbBez") Is System.DBNull.Value Then objLohnart.VerarbBez = objReader("VerarbBez")
                        If Not objReader("BewertungsFaktor") Is System.DBNull.Value Then objLohnart.BewertungsFaktor = Double.Parse(objReader("BewertungsFaktor").ToString)
                        If Not objReader("FixBetrag") Is System.DBNull.Value Then objLohnart.FixBetrag = Decimal.Parse(objReader("FixBetrag").ToString)

                        If Not objReader("Unproduktiv") Is System.DBNull.Value Then Boolean.TryParse(objReader("Unproduktiv").ToString, objLohnart.Unproduktiv)
                        If Not objReader("Inaktiv") Is System.DBNull.Value Then Boolean.TryParse(objReader("Inaktiv").ToString, objLohnart.Inaktiv)

                        objLohnarten.Add(objLohnart)
                    End While

                End If

            End Using

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Lohnarten. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)

        End Try


        Return objLohnarten

    End Function

    ''' <summary>
    ''' Removes every wage type row. Returns True unless the statement throws, in which case the
    ''' full exception text is shown first.
    ''' </summary>
    Public Shared Function deleteLohnarten() As Boolean
        deleteLohnarten = True
        Dim sSql As String = "DELETE * FROM Lohnarten"

        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Try
            myConn.Open()
            Using myConn
                Dim myCmd As New OleDbCommand(sSql, myConn)
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
            deleteLohnarten = False
        End Try

    End Function

    ''' <summary>
    ''' Inserts one wage type. The number and flag columns are written into the SQL text, and the
    ''' two text columns go through parameters.
    ''' </summary>
    Public Shared Function insertLohnart(ByVal objLohnart As cls_Lohnart) As Boolean

        insertLohnart = True

        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)

        ' ToString follows the current culture. Under a decimal comma, 1,5 would be read as two
        ' values, so the comma is replaced and 1,5 becomes 1.5 in the statement. The flags are
        ' appended below as the literals True and False.
        Dim sSql As String = "INSERT INTO Lohnarten (LohnArt, Beschriftung, VerarbMerker, VerarbBez, BewertungsFaktor, FixBetrag, Unproduktiv, Inaktiv) VALUES (" & objLohnart.LohnartID.ToString & ", ?, " & objLohnart.VerarbMerker.ToString & ", ?, " & objLohnart.BewertungsFaktor.ToString.Replace(",", ".") & ", " & objLohnart.FixBetrag.ToString.Replace(",", ".") & ", "
        If objLohnart.Unproduktiv = False Then
            sSql &= "False, "
        Else
            sSql &= "True, "
        End If
        If objLohnart.Inaktiv = False Then
            sSql &= "False)"
        Else
            sSql &= "True)"
        End If

        Dim myCmd As New OleDbCommand(sSql, myConn)
        ' OleDb matches "?" placeholders by position, not name. Beschriftung must therefore be
        ' added before VerarbBez, the order they appear in the statement. Nothing becomes an empty
        ' string so each placeholder always gets a value.
        myCmd.Parameters.AddWithValue("?", If(objLohnart.Beschriftung Is Nothing, "", objLohnart.Beschriftung))
        myCmd.Parameters.AddWithValue("?", If(objLohnart.VerarbBez Is Nothing, "", objLohnart.VerarbBez))

        Try
            myConn.Open()
            Using myConn
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
            insertLohnart = False
        End Try

    End Function

    ''' <summary>
    ''' Adds a list of wage types in one adapter update. Every object becomes a new row, and a
    ''' LohnArt that already exists makes the update throw. No transaction wraps the update, so rows
    ''' sent before a failure stay in the table.
    ''' </summary>
    Public Shared Function insertLohnarten(ByVal oLohnarten As List(Of cls_Lohnart)) As Boolean

        insertLohnarten = True

        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)

        Dim ds As New DataSet()
        Dim da As OleDb.OleDbDataAdapter
        ' TOP 1 only serves to load the table's column layout into the DataSet. The fetched row
        ' stays Unchanged, so the update does not write it back.
        Dim sSql As String = "SELECT TOP 1 Lohnarten.* FROM Lohnarten"

        Try
            myConn.Open()
            Using myConn
                da = New OleDb.OleDbDataAdapter(sSql, myConn) ' Die Tabelle befüllen
                da.Fill(ds) ' Den Insert-, Update-, Delete-Befehl automatisch erzeugen 
                ' The builder must exist before da.Update runs. Update uses it to derive the
                ' INSERT statement from the SELECT, and without it the adapter has no command for
                ' Added rows.
                Dim myCb As New OleDb.OleDbCommandBuilder(da) 

                For Each oLohnart As cls_Lohnart In oLohnarten
                    Dim neueZeile As DataRow = ds.Tables(0).NewRow
                    neueZeile("LohnArt") = oLohnart.LohnartID
                    neueZeile("Beschriftung") = oLohnart.Beschriftung
                    neueZeile("VerarbMerker") = oLohnart.VerarbMerker
                    neueZeile("VerarbBez") = oLohnart.VerarbBez
                    neueZeile("BewertungsFaktor") = oLohnart.BewertungsFaktor
                    neueZeile("FixBetrag") = oLohnart.FixBetrag
                    neueZeile("Unproduktiv") = oLohnart.Unproduktiv
                    neueZeile("Inaktiv") = oLohnart.Inaktiv

                    ds.Tables(0).Rows.Add(neueZeile)
                Next

                ' Sends every row added in the loop as an INSERT. An empty list sends nothing and
                ' still returns True.
                da.Update(ds)

            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
            insertLohnarten = False
        End Try

    End Function

    ''' <summary>
    '''  liefert eine Liste von allen hinterlegten IxviLin-Usern aus der MOBBasis-Datenbank zurück.
    ''' </summary>
    Public Shared Function getIxvilinUser() As List(Of cls_IxvilinUser)

        ' Rows are sorted by UserName. UserID is read without a DBNull check, so a missing value
        ' throws and lands in the catch.
        Dim objUser As New List(Of cls_IxvilinUser)
        Dim sSQL As String = "SELECT IxvilinUser.* FROM IxvilinUser ORDER BY IxvilinUser.UserName ASC"
        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim myCmd As New OleDbCommand(sSQL, myConn)

        Try

            myConn.Open()
            Using myConn
                Dim objReader As OleDbDataReader = myCmd.ExecuteReader()
                If objReader.HasRows Then

                    While objReader.Read()
                        Dim objU As New cls_IxvilinUser
                        objU.UserID = CStr(objReader("UserID"))
                        If Not objReader("UserName") Is System.DBNull.Value Then objU.UserName = CStr(objReader("UserName"))
                        If Not objReader("UserRights") Is System.DBNull.Value Then objU.UserRights = CStr(objReader("UserRights"))
                        If Not objReader("MemberIn") Is System.DBNull.Value Then objU.MemberIn = CStr(objReader("MemberIn"))
                        If Not objReader("Adresse") Is System.DBNull.Value Then objU.Adresse = CStr(objReader("Adresse"))
                        objUser.Add(objU)
                    End While

                End If

            End Using

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Benutzer. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)

        End Try

        ' An empty result, from an empty table or from a read error, switches to the old [User]
        ' table. After an error the user may therefore see two messages.
        If objUser.Count = 0 Then
            objUser = getIxvilinUserOldTable()
        End If

        Return objUser

    End Function

    ''' <summary>
    ''' liefert eine Liste von allen hinterlegten IxviLin-Usern aus der MOBBasis-Datenbank zurück aus der alten Tabelle [User] 
    ''' </summary>
    Public Shared Function getIxvilinUserOldTable() As List(Of cls_IxvilinUser)

        Dim objUser As New List(Of cls_IxvilinUser)
        ' The brackets make the database read User as a table name rather than as a keyword. The
        ' columns read are the same as in IxvilinUser.
        Dim sSQL As String = "SELECT [User].* FROM [User] ORDER BY [User].UserName ASC"
        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim myCmd As New OleDbCommand(sSQL, myConn)

        Try

            myConn.Open()
            Using myConn
                Dim objReader As OleDbDataReader = myCmd.ExecuteReader()
                If objReader.HasRows Then

                    While objReader.Read()
                        Dim objU As New cls_IxvilinUser
                        objU.UserID = CStr(objReader("UserID"))
                        If Not objReader("UserName") Is System.DBNull.Value Then objU.UserName = CStr(objReader("UserName"))
                        If Not objReader("UserRights") Is System.DBNull.Value Then objU.UserRights = CStr(objReader("UserRights"))
                        If Not objReader("MemberIn") Is System.DBNull.Value Then objU.MemberIn = CStr(objReader("MemberIn"))
                        If Not objReader("Adresse") Is System.DBNull.Value Then objU.Adresse = CStr(objReader("Adresse"))
                        objUser.Add(objU)
                    End While

                End If

            End Using

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Benutzer. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)

        End Try

        Return objUser

    End Function

    ''' <summary>
    ''' Only IxvilinUser is emptied. After this, getIxvilinUser falls back to the rows still in [User].
    ''' </summary>
    Public Shared Function deleteIxvilinUser() As Boolean

        deleteIxvilinUser = True
        Dim sSql As String = "DELETE * FROM IxvilinUser"
        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)

        Try
            myConn.Open()
            Using myConn
                Dim myCmd As New OleDbCommand(sSql, myConn)
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
            deleteIxvilinUser = False
        End Try

    End Function

    ''' <summary>
    ''' Same fill, builder and update sequence as insertLohnarten, applied to the IxvilinUser table.
    ''' Each user in the list becomes one inserted row.
    ''' </summary>
    Public Shared Function insertIxvilinUsers(ByVal objUsers As List(Of cls_IxvilinUser)) As Boolean

        insertIxvilinUsers = True

        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)

        Dim ds As New DataSet()
        Dim da As OleDb.OleDbDataAdapter
        ' TOP 1 again only supplies the schema; the fetched row is not written back.
        Dim sSql As String = "SELECT TOP 1 IxvilinUser.* FROM IxvilinUser"

        Try
            myConn.Open()
            Using myConn
                da = New OleDb.OleDbDataAdapter(sSql, myConn) ' Die Tabelle befüllen
                da.Fill(ds) ' Den Insert-, Update-, Delete-Befehl automatisch erzeugen 
                Dim myCb As New OleDb.OleDbCommandBuilder(da)

                For Each objUser As cls_IxvilinUser In objUsers
                    Dim neueZeile As DataRow = ds.Tables(0).NewRow
                    neueZeile("UserID") = objUser.UserID
                    neueZeile("UserName") = objUser.UserName
                    neueZeile("UserRights") = objUser.UserRights
                    neueZeile("MemberIn") = objUser.MemberIn
                    neueZeile("Adresse") = objUser.Adresse

                    ds.Tables(0).Rows.Add(neueZeile)
                Next

                da.Update(ds)

            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
            insertIxvilinUsers = False
        End Try

    End Function

    ''' <summary>
    ''' The revenue groups are not a table. They are a List(Of cls_ErlGrp) serialized as XML in the
    ''' ErlGrp field returned by getGrdFeld. A missing field, empty content, or XML that fails to
    ''' deserialize all give an empty list. No message is shown.
    ''' </summary>
    Public Shared Function getErlGrpList() As List(Of cls_ErlGrp)
        Dim oErlGrpList As New List(Of cls_ErlGrp)
        Dim gdfListen As cls_GrdFeld = getGrdFeld("ErlGrp")
        If Not gdfListen Is Nothing Then
            If gdfListen.GrdInhalt <> "" Then
                Dim objAuswahlListe As New List(Of cls_ErlGrp)
                Try
                    Dim xmlReader As New StringReader(gdfListen.GrdInhalt)
                    Dim xmlSerializer As New System.Xml.Serialization.XmlSerializer(GetType(List(Of cls_ErlGrp)))
                    objAuswahlListe = CType(xmlSerializer.Deserialize(xmlReader), List(Of cls_ErlGrp))
                    If Not objAuswahlListe Is Nothing Then
                        oErlGrpList = objAuswahlListe
                    End If
                Catch ex As Exception
                    objAuswahlListe = Nothing
                End Try
            End If
        End If

        Return oErlGrpList

    End Function

    ''' <summary>
    ''' Deserializes the same XML as getErlGrpList and searches it in order for the first group
    ''' whose AbtNr equals iErlGrp. With groups 10 and 20, asking for 20 returns the second group.
    ''' Asking for 30 returns a new, empty cls_ErlGrp, so callers never get Nothing.
    ''' </summary>
    Public Shared Function getErlGrpById(ByVal iErlGrp As Integer) As cls_ErlGrp
        Dim oErlGrp As New cls_ErlGrp

        Dim gdfListen As cls_GrdFeld = getGrdFeld("ErlGrp")
        If Not gdfListen Is Nothing Then
            If gdfListen.GrdInhalt <> "" Then
                Dim objAuswahlListe As New List(Of cls_ErlGrp)
                Try
                    Dim xmlReader As New StringReader(gdfListen.GrdInhalt)
                    Dim xmlSerializer As New System.Xml.Serialization.XmlSerializer(GetType(List(Of cls_ErlGrp)))
                    objAuswahlListe = CType(xmlSerializer.Deserialize(xmlReader), List(Of cls_ErlGrp))
                    If Not objAuswahlListe Is Nothing Then
                        For Each oEG As cls_ErlGrp In objAuswahlListe
                            If oEG.AbtNr = iErlGrp Then
                                oErlGrp = oEG
                                Exit For
                            End If
                        Next
                    End If
                Catch ex As Exception
                    objAuswahlListe = Nothing
                End Try
            End If
        End If

        Return oErlGrp

    End Function

    ''' <summary>
    ''' Liefert eine Liste aller Monteure aus der Datenbank zurück und zwar ungefiltert und alle (auch inaktiv). Bleibt damit abwärtskompatibel.
    ''' </summary>
    Public Overloads Shared Function getMonteure() As List(Of cls_Monteur)

        ' Rows are ordered by Name, not by PersonalNr. PersonalNr is converted without a DBNull
        ' check, so a missing value ends the read with the error message and a partial list.
        Dim objMonteure As New List(Of cls_Monteur)
        Dim sSql As String = "SELECT Personal.* FROM Personal ORDER BY Personal.Name ASC"

        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim myCmd As New OleDbCommand(sSql, myConn)

        Try

            myConn.Open()
            Using myConn
                Dim objReader As OleDbDataReader = myCmd.ExecuteReader()
                If objReader.HasRows Then

                    While objReader.Read()
                        Dim objMonteur As New cls_Monteur
                        objMonteur.PersonalNr = CInt(objReader("PersonalNr"))
                        If Not objReader("Name") Is System.DBNull.Value Then objMonteur.Name = CStr(objReader("Name"))
                        If Not objReader("AdrKuerzel") Is System.DBNull.Value Then objMonteur.AdrKuerzel = CStr(objReader("AdrKuerzel"))

                        If Not objReader("BenutzerID") Is System.DBNull.Value Then objMonteur.BenutzerID = CStr(objReader("BenutzerID"))
                        If Not objReader("PersArtikelNr") Is System.DBNull.Value Then objMonteur.PersArtikelNr = CStr(objReader("PersArtikelNr"))
                        If Not objReader("mobDeviceID") Is System.DBNull.Value Then objMonteur.mobDeviceID = CStr(objReader("mobDeviceID"))
                        If Not objReader("MobMonteurLager") Is System.DBNull.Value Then objMonteur.MobMonteurLager = CStr(objReader("MobMonteurLager"))
                        objMonteure.Add(objMonteur)
                    End While

                End If

            End Using

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Monteure. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)

        End Try

        Return objMonteure

    End Function

    ''' <summary>
    ''' Liefert eine Liste von Monteuren zurück für die übergebenen PersonalNr's zurück (alle egal ob aktiv oder nicht).
    ''' </summary>
    Public Overloads Shared Function getMonteure(ByVal lPersNr As List(Of Integer)) As List(Of cls_Monteur)

        ' Only rows whose PersonalNr is in the list are loaded, and they come back sorted by Name,
        ' not in list order. Numbers with no matching row are skipped, and a number listed twice
        ' still yields one row.
        Dim objMonteure As New List(Of cls_Monteur)

        Dim myConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebribeLix)
        Dim myCmd As OleDbCommand
        Dim objReader As OleDbDataReader


        ' The loop runs before the Try, so lPersNr must not be Nothing. iCount counts the numbers
        ' so that ", " is placed only between them: {3, 8} gives "(3, 8)".
        Dim iCount As Integer = 0
        Dim sPNrIn As String = "("
        For Each iPersNr As Integer In lPersNr
            If iCount > 0 Then sPNrIn &= ", "
            sPNrIn &= iPersNr.ToString
            iCount += 1
        Next

        ' An empty list returns at once without opening a connection. Otherwise the statement
        ' would contain an empty "()" list.
        If iCount = 0 Then Return objMonteure

        sPNrIn &= ")"
        myCmd = New OleDbCommand("SELECT Personal.* FROM Personal WHERE Personal.PersonalNr IN " & sPNrIn & " ORDER BY Personal.Name ASC", myConn)

        Try

            myConn.Open()
            Using myConn
                objReader = myCmd.ExecuteReader()
                If objReader.HasRows Then

                    While objReader.Read()
                        Dim objMonteur As New cls_Monteur
                        objMonteur.PersonalNr = CInt(objReader("PersonalNr"))
                        If Not objReader("Name") Is System.DBNull.Value Then objMonteur.Name = CStr(objReader("Name"))
                        If Not objReader("AdrKuerzel") Is System.DBNull.Value Then objMonteur.AdrKuerzel = CStr(objReader("AdrKuerzel"))

                        If Not objReader("BenutzerID") Is System.DBNull.Value Then objMonteur.BenutzerID = CStr(objReader("BenutzerID"))
                        If Not objReader("PersArtikelNr") Is System.DBNull.Value Then objMonteur.PersArtikelNr = CStr(objReader("PersArtikelNr"))
                        If Not objReader("mobDeviceID") Is System.DBNull.Value Then objMonteur.mobDeviceID = CStr(objReader("mobDeviceID"))
                        If Not objReader("MobMonteurLager") Is System.DBNull.Value Then objMonteur.MobMonteurLager = CStr(objReader("MobMonteurLager"))
                        objMonteure.Add(objMonteur)
                    End While

                End If

            End Using

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show("Fehler beim Zugriff auf die Monteure. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, Windows.Forms.MessageBoxDefaultButton.Button1)

        End Try

        Return objMonteure

    End Function

#End Region

End Class
