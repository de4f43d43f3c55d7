' Provides a unit-of-measure picker: a combo box filled from the MengenEh table, plus a button
' that opens an editor form and reloads the list afterwards. Init opens the database through the
' path helper, reads every row with a non-empty MengenInt, and fills both the combo and the oUnits
' dictionary keyed by main unit; the connection and record set are released after each load. Any
' list selection, whether made by the user, through bnEinheit or on Leave, runs
' SelectedIndexChanged, which looks up the decimal places in oUnits and raises bnUnitChanged. Free
' text that is not in the list is kept as the unit, with no event raised. The Friend update
' functions reuse dbDatacVer and so expect it to be opened through dbOpenDatacVer first.
Imports ALVEDOR.Common.bnNETBasis

Public Class bnNETUnitInput
    Implements clsBnNETInit.IBnInit

    Private Const APP_NAME As String = "Einheiten-Auswahl"

    Private Const DEFAULT_NACHKOMMASTELLEN As Integer = 2

    ''' <summary>
    ''' Set only at the end of a load that ran to completion, so a failed load leaves it False and
    ''' the next Init tries again.
    ''' </summary>
    Private bUnitsLoaded As Boolean = False

    ''' <summary>
    ''' One row of MengenEh as held in oUnits: MengenD5 goes to sBezeichnung, the first part of
    ''' MengenInt to sHauptEinheit, the remaining parts to sWeitereEinheiten, and MengenNk to
    ''' nNachkommaStellen.
    ''' </summary>
    Private Structure T_Unit
        Friend sBezeichnung As String
        Friend sHauptEinheit As String
        Friend sWeitereEinheiten As String
        Friend nNachkommaStellen As Integer
    End Structure

    ' ereignis bei auteten einer änderung, wenn neue einheit oder nachkommastellen 

    Public Event bnUnitChanged(ByVal sEinheit As String, ByVal nNachkommaStellen As Integer)

    ' properties

    Private m_nNachkommaStellen As Integer = 0
    ''' <summary>
    ''' Decimal places of the current unit; it comes from oUnits for a list entry and is
    ''' DEFAULT_NACHKOMMASTELLEN (2) for empty or unknown text.
    ''' </summary>
    ReadOnly Property bnNachkommastellen() As Integer
        Get
            Return m_nNachkommaStellen
        End Get
    End Property

    Private m_sEinheit As String = ""
    Public Property bnEinheit() As String
        Get
            Return m_sEinheit
        End Get
        Set(ByVal sEinheit As String)
            ' Clearing the selection first makes sure a value that is not found cannot leave the
            ' previous entry selected.
            Dim i As Integer


            ' bei SetProp alte selection in cbo aufheben
            cboEinheit.SelectedIndex = -1

            m_sEinheit = sEinheit
            If m_sEinheit <> "" Then
                ' einheit in cbo suchen
                ' -----------------------
                For i = 0 To cboEinheit.Items.Count - 1
                    ' Matching ignores case, and the list's spelling wins: with items "kg" and
                    ' "Stk", setting "KG" selects index 0, and SelectedIndexChanged then sets
                    ' m_sEinheit to "kg" and raises bnUnitChanged.
                    If cboEinheit.Items(i).ToString.ToLower = m_sEinheit.ToLower Then
                        cboEinheit.SelectedIndex = i
                        Exit For
                    End If
                Next

                ' wenn nicht gefunden, default nk setzen
                ' ------------------------------
                If cboEinheit.SelectedIndex = -1 Then
                    ' An unknown unit is shown as free text and kept as typed; no event is raised
                    ' on this path.
                    cboEinheit.Text = sEinheit
                    m_nNachkommaStellen = DEFAULT_NACHKOMMASTELLEN
                End If
            End If
        End Set
    End Property


    ' init methoden
    ' ---------------

    Private m_oInit As clsBnNETInit
    Private m_sParam As String = ""
    ''' <summary>
    ''' Filled only by EinheitenLaden; SelectedIndexChanged reads it with the trimmed combo text, so
    ''' every combo item needs an entry here.
    ''' </summary>
    Private oUnits As New Dictionary(Of String, T_Unit) ' key ist einheit

    Public Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean) As Boolean Implements clsBnNETInit.IBnInit.Init
        Dim sParam As String = ""
        ' The four Init overloads all end in the last one, which takes a clsBnNETInit and sParam.
        Init = Init(sAppPath, sLoginInfo, bEigeneGrundDaten, sParam)
    End Function

    Public Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean, ByRef sParam As String) As Boolean Implements clsBnNETInit.IBnInit.Init
        ' sParam is passed ByRef both to the clsBnNETInit constructor and on to the last overload.
        Return Init(New clsBnNETInit(sAppPath, sLoginInfo, bEigeneGrundDaten, sParam), sParam)
    End Function

    Public Function Init(ByVal oInit As clsBnNETInit) As Boolean Implements clsBnNETInit.IBnInit.Init
        Dim sParam As String = ""
        Init = Init(oInit, sParam)
    End Function

    Public Function Init(ByVal oInit As clsBnNETInit, ByRef sParam As String) As Boolean Implements clsBnNETInit.IBnInit.Init
        m_oInit = oInit
        m_sParam = sParam

        ' The error log is set up before loading so that load errors can be reported.
        clsBnNETErrorLog.Init(m_oInit)

        Try
            ' Units are read on the first Init of this instance that loads them successfully.
            ' Later Init calls keep the existing list.
            If Not bUnitsLoaded Then
                Call EinheitenLaden()
            End If
            ' The result is False whenever loading stopped early, even though EinheitenLaden
            ' itself reports no result.
            Init = bUnitsLoaded
        Catch ex As Exception
            ' Reached only if an exception escapes EinheitenLaden; it resets the cursor and
            ' releases the record set and connection, and Init returns False.
            Me.Cursor = Cursors.Default
            clsBnNETErrorLog.ErrorLog(ex, APP_NAME, "Fehler beim Initialisieren!", MessageBoxIcon.Error)

            Me.rsUnits = Nothing
            If Not Me.dbDatacVer Is Nothing Then Me.dbDatacVer.CloseDatabase()
            Me.dbDatacVer = Nothing
        End Try

    End Function


    ' eigenheiten holen
    ' ------------------

    Private Sub EinheitenLaden()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The combo and dictionary are emptied before the database is opened, so an early exit
            ' below leaves both empty.
            Me.cboEinheit.Items.Clear()
            oUnits.Clear()

            ' db öffnen
            Dim oDBPath As New bnAXNETDbPath.clsBnAxNETDbPathClass
            ' Each failed step restores the cursor and leaves bUnitsLoaded False, which makes a
            ' later Init retry the load.
            If Not oDBPath.Init(clsBnNETInit.AppPath, clsBnNETInit.LoginInfo, clsBnNETInit.EigeneGrundDaten) _
            Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            If Not Me.dbOpenDatacVer(oDBPath.FilePath(bnAXNETDbPath.enuFileName.DatacVerw)) Then
                Me.Cursor = Cursors.Default
                Me.dbDatacVer = Nothing
                Exit Sub
            End If

            ' False selects only rows with a non-empty MengenInt, so Split always yields at least
            ' one part for saTemp(0).
            If Not Me.QueryUnits(False) Then
                Me.Cursor = Cursors.Default
                Me.rsUnits = Nothing
                Me.dbDatacVer.CloseDatabase()
                Me.dbDatacVer = Nothing
                Exit Sub
            End If

            ' in combo laden
            ' ----------------------

            Dim nCount As Integer = 0
            Dim i As Integer
            Dim oUnit As T_Unit
            Dim saTemp() As String

            Do Until rsUnits.EOF
                ' MengenInt holds the units separated by ';'. For example, "kg; g;t" gives the
                ' main unit "kg" and the further units "g; t".
                saTemp = CStr(rsUnits.Field("MengenInt")).Split(";"c)

                ' FindStringExact ignores case, so only the first row for a main unit is kept;
                ' this also prevents duplicate keys in oUnits.Add.
                If Me.cboEinheit.FindStringExact(saTemp(0).Trim) = -1 Then
                    ' add hauptmenge
                    Me.cboEinheit.Items.Add(saTemp(0).Trim)

                    ' add structure
                    oUnit = Nothing
                    oUnit.sBezeichnung = rsUnits.Field("MengenD5")
                    oUnit.sHauptEinheit = saTemp(0).Trim
                    If saTemp.GetUpperBound(0) > 0 Then
                        ' add weitere einheiten
                        For i = 1 To saTemp.GetUpperBound(0)
                            If i = 1 Then
                                oUnit.sWeitereEinheiten = saTemp(i).Trim
                            Else
                                oUnit.sWeitereEinheiten &= "; " & saTemp(i).Trim
                            End If
                        Next
                    End If
                    oUnit.nNachkommaStellen = rsUnits.Field("MengenNk")

                    ' add unit in array
                    oUnits.Add(oUnit.sHauptEinheit, oUnit)
                    nCount += 1
                End If

                rsUnits.MoveNext(1)
            Loop

            ' Setting index 0 raises SelectedIndexChanged, which sets the current unit to the
            ' first entry; callers that need another unit must set bnEinheit again afterwards.
            If Me.cboEinheit.Items.Count > 0 Then Me.cboEinheit.SelectedIndex = 0

            ' The record set and connection are released after every successful load, so they are
            ' not held open between loads.
            Me.rsUnits = Nothing
            Me.dbDatacVer.CloseDatabase()
            Me.dbDatacVer = Nothing
            oDBPath = Nothing
            bUnitsLoaded = True

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Me.rsUnits = Nothing
            If Not Me.dbDatacVer Is Nothing Then Me.dbDatacVer.CloseDatabase()
            Me.dbDatacVer = Nothing
            clsBnNETErrorLog.ErrorLog(ex, APP_NAME, "Fehler beim Laden der Einheiten!", MessageBoxIcon.Error)
        End Try
    End Sub


    ' control event handlers
    ' ------------------------

    Private Sub cboEinheit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboEinheit.KeyDown
        ' The key and mouse handlers forward the combo's input events to this control's own
        ' events, so the host sees them as if they came from the control itself.
        MyBase.OnKeyDown(e)
    End Sub

    Private Sub cboEinheit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboEinheit.KeyPress
        MyBase.OnKeyPress(e)
    End Sub

    Private Sub cboEinheit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboEinheit.KeyUp
        MyBase.OnKeyUp(e)
    End Sub

    Private Sub cboEinheit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEinheit.Leave
        ' Only typed text without a list selection needs handling here; a selected entry was
        ' already handled by SelectedIndexChanged.
        If Me.cboEinheit.SelectedIndex = -1 Then
            ' einheit ohne selected index
            '-----------------------------

            Dim nIdx As Integer

            If Me.cboEinheit.Text.Trim = "" Then
                ' nichts eingeben
                m_sEinheit = ""
                m_nNachkommaStellen = DEFAULT_NACHKOMMASTELLEN

            Else
                ' text in liste suchen
                nIdx = cboEinheit.FindStringExact(Me.cboEinheit.Text.Trim)

                ' A case-insensitive exact match is turned into a real selection, which brings in
                ' its decimal places and raises bnUnitChanged.
                If nIdx <> -1 Then
                    ' gefunden --> idx setzen
                    Me.cboEinheit.SelectedIndex = nIdx
                Else
                    ' neu eingegeben
                    m_sEinheit = Me.cboEinheit.Text.Trim
                End If
            End If
        End If
    End Sub

    Private Sub cboEinheit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEinheit.MouseDown
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub cboEinheit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEinheit.MouseEnter
        MyBase.OnMouseEnter(e)
    End Sub

    Private Sub cboEinheit_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEinheit.MouseHover
        MyBase.OnMouseHover(e)
    End Sub

    Private Sub cboEinheit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEinheit.MouseLeave
        MyBase.OnMouseLeave(e)
    End Sub

    Private Sub cboEinheit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEinheit.MouseMove
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub cboEinheit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboEinheit.MouseUp
        MyBase.OnMouseUp(e)
    End Sub

    Private Sub cboEinheit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEinheit.SelectedIndexChanged
        If cboEinheit.SelectedIndex = -1 Then
            m_sEinheit = ""
            m_nNachkommaStellen = DEFAULT_NACHKOMMASTELLEN
        Else
            ' The lookup uses the trimmed text; items were added trimmed, so every list entry has
            ' a matching key.
            Me.m_nNachkommaStellen = oUnits.Item(cboEinheit.Text.Trim).nNachkommaStellen
            m_sEinheit = cboEinheit.Text

            ' update event raisen
            ' ---------------------
            RaiseEvent bnUnitChanged(m_sEinheit, m_nNachkommaStellen)
        End If
    End Sub


    ' db stuff
    ' ----------

    Friend dbDatacVer As ALVEDOR.Basics.bnNETDbConn.clsConnDB
    Friend rsUnits As ALVEDOR.Basics.bnNETDbConn.clsConnRS

    Friend Function dbOpenDatacVer(ByVal sDbPath As String) As Boolean
        Dim nError As Short
        Try
            ' An existing connection object is reused; the error code comes back through nError
            ' and not as an exception.
            If Me.dbDatacVer Is Nothing Then Me.dbDatacVer = New ALVEDOR.Basics.bnNETDbConn.clsConnDB

            Me.dbDatacVer.OpenDatabase(sDbPath, nError, False)
            If nError <> enuDbErrors.OK Then
                clsBnNETErrorLog.ErrorLog(Err.GetException, APP_NAME, "Fehler beim Öffnen der Datenbank!", MessageBoxIcon.Error)
                dbOpenDatacVer = False
            Else
                dbOpenDatacVer = True
            End If
        Catch ex As Exception
            clsBnNETErrorLog.ErrorLog(ex, APP_NAME, "Fehler beim Öffnen der Datenbank!", MessageBoxIcon.Error)
            dbOpenDatacVer = False
        End Try
    End Function

    ''' <summary>
    ''' bAll True would also return rows whose MengenInt is empty.
    ''' </summary>
    Friend Function QueryUnits(ByVal bAll As Boolean) As Boolean
        Dim nError As Short
        Dim sSql As String = ""
        Try
            If Me.rsUnits Is Nothing Then Me.rsUnits = New ALVEDOR.Basics.bnNETDbConn.clsConnRS

            Me.rsUnits.Database = Me.dbDatacVer

            sSql = "SELECT * FROM MengenEh "

            If Not bAll Then sSql &= "WHERE MengenInt <> '' "

            ' The record set is bound to dbDatacVer, so that connection must be open before this
            ' call.
            rsUnits.SQL(sSql, "GetUnits", nError, enuSqlModes.SNAPSHOT)

            If nError <> enuDbErrors.OK Then
                clsBnNETErrorLog.ErrorLog(Err.GetException, APP_NAME, "Fehler beim Abfragen der Einheiten!", MessageBoxIcon.Error)
                QueryUnits = False
            Else
                QueryUnits = True
            End If
        Catch ex As Exception
            clsBnNETErrorLog.ErrorLog(ex, APP_NAME, "Fehler beim Abfragen der Einheiten!", MessageBoxIcon.Error)
            QueryUnits = False
        End Try
    End Function

    Friend Function UpdateMengenEinheiten(ByVal sEinheit As String, ByVal sMengenEineiten As String) As Boolean
        Dim nError As Short
        Dim sSql As String = ""
        Try
            If Me.rsUnits Is Nothing Then Me.rsUnits = New ALVEDOR.Basics.bnNETDbConn.clsConnRS

            Me.rsUnits.Database = Me.dbDatacVer

            ' Single quotes are doubled for the SQL literal; for example, O'Brien becomes
            ' 'O''Brien'. The row is matched on MengenD5, which is the sBezeichnung value.
            sSql = "UPDATE MengenEh SET MengenInt = '" & Replace(sMengenEineiten, "'", "''") _
                  & "' WHERE MengenD5 = '" & Replace(sEinheit, "'", "''") & "' "

            rsUnits.SQL(sSql, "UpdateMengenEinheiten", nError, enuSqlModes.SNAPSHOT)

            If nError <> enuDbErrors.OK Then
                clsBnNETErrorLog.ErrorLog(Err.GetException, APP_NAME, "Fehler beim Aktualisieren der Einheiten!", MessageBoxIcon.Error)
                UpdateMengenEinheiten = False
            Else
                UpdateMengenEinheiten = True
            End If
        Catch ex As Exception
            clsBnNETErrorLog.ErrorLog(ex, APP_NAME, "Fehler beim Aktualisieren der Einheiten!", MessageBoxIcon.Error)
            UpdateMengenEinheiten = False
        End Try
    End Function

    Friend Function UpdateNachkommaStellen(ByVal sEinheit As String, ByVal nNachkommaStellen As Integer) As Boolean
        Dim nError As Short
        Dim sSql As String = ""
        Try
            If Me.rsUnits Is Nothing Then Me.rsUnits = New ALVEDOR.Basics.bnNETDbConn.clsConnRS

            Me.rsUnits.Database = Me.dbDatacVer

            ' The decimal count is an Integer and is inserted without quotes.
            sSql = "UPDATE MengenEh SET MengenNk = " & nNachkommaStellen.ToString _
                  & " WHERE MengenD5 = '" & Replace(sEinheit, "'", "''") & "' "

            rsUnits.SQL(sSql, "UpdateNachkommaStellen", nError, enuSqlModes.SNAPSHOT)

            If nError <> enuDbErrors.OK Then
                clsBnNETErrorLog.ErrorLog(Err.GetException, APP_NAME, "Fehler beim Aktualisieren der Nachkommastellen!", MessageBoxIcon.Error)
                UpdateNachkommaStellen = False
            Else
                UpdateNachkommaStellen = True
            End If
        Catch ex As Exception
            clsBnNETErrorLog.ErrorLog(ex, APP_NAME, "Fehler beim Aktualisieren der Nachkommastellen!", MessageBoxIcon.Error)
            UpdateNachkommaStellen = False
        End Try
    End Function

    ' editor aufrufen
    ' ----------------

    Private Sub btnUnitEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnitEdit.Click
        Dim oEdit As frmUnits
        Dim sOldUnit As String = ""

        ' aktuelle unit zwischenspeichern
        sOldUnit = Me.bnEinheit

        ' frmedit aufrufen
        oEdit = New frmUnits
        ' The editor gets a reference to this control, which gives it access to the Friend
        ' database functions.
        oEdit.obnNETUnitInput = Me
        oEdit.ShowDialog()
        oEdit.Dispose()
        oEdit = Nothing

        ' einheiten neu laden
        EinheitenLaden()

        ' wieder einheit selektieren
        Me.bnEinheit = sOldUnit

        ' properties aktualisieren
        RaiseEvent bnUnitChanged(m_sEinheit, m_nNachkommaStellen)
    End Sub

End Class
