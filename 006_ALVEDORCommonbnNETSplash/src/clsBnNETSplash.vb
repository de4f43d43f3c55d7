''' <summary>
''' COM clients bind to these three GUIDs, which repeat the constants below; changing any of them
''' breaks registered clients.
''' </summary>
<Microsoft.VisualBasic.ComClass("08B9BEA1-9A1F-450c-9617-943B73C36AAA", "072BEB10-684F-4160-9F6E-9684689F7BAB", "AC97109D-7BAE-4a37-863F-5DFA5FC5A358")> Public Class clsBnNETSplash

#Region "COM GUIDs"
    Public Const ClassId As String = "08B9BEA1-9A1F-450c-9617-943B73C36AAA"
    Public Const InterfaceId As String = "072BEB10-684F-4160-9F6E-9684689F7BAB"
    Public Const EventsId As String = "AC97109D-7BAE-4a37-863F-5DFA5FC5A358"
#End Region

    Private oThread As System.Threading.Thread
    Private WithEvents oSplashScreen As frmSplashScreen

    Private m_sAppName As String

    Private bClosing As Boolean = False
    Private m_sInfoText As String = ""
    Private m_bVisible As Boolean = True
    Private m_nLeft As Integer
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub ShowSplashScreen(ByVal sAppName As String)

        m_sAppName = sAppName

        ' The form object is created on the calling thread, but its window and message loop belong
        ' to the new thread, so every later change goes through BeginInvoke.
        oSplashScreen = New frmSplashScreen
        oThread = New System.Threading.Thread(AddressOf ShowSplashScreenCallBack)
        oThread.Priority = System.Threading.ThreadPriority.Highest
        oThread.Start()

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Protected Sub ShowSplashScreenCallBack()
        ' ShowDialog blocks this thread until the form closes, and then the thread ends.
        oSplashScreen.ShowDialog()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub CloseSplashScreen()
        ' BeginInvoke needs the form's window handle, so wait, as SetInfoText does, until the thread
        ' has shown the form. Once the dialog has closed (bClosing) or the thread has ended, there is
        ' nothing left to close.
        While Not bClosing AndAlso (oThread.ThreadState And Threading.ThreadState.Stopped) = 0 AndAlso Not (oSplashScreen.Visible AndAlso oSplashScreen.IsHandleCreated)
        End While
        If bClosing OrElse (oThread.ThreadState And Threading.ThreadState.Stopped) <> 0 Then
            Return
        End If
        If Not oSplashScreen Is Nothing Then
            oSplashScreen.BeginInvoke(New System.Threading.ThreadStart(AddressOf Me.CloseSplashScreenCallBack))
        End If
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Protected Sub CloseSplashScreenCallBack()
        If Not oSplashScreen Is Nothing Then
            bClosing = True
            oSplashScreen.Close()
            oSplashScreen = Nothing
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub SetInfoText(ByVal sInfoText As String)

        ' BeginInvoke needs the form's window handle, so wait until the thread runs and the form
        ' is visible with its handle (Mono sets Visible before it creates the handle). bClosing ends
        ' the wait if the form closes first.
        If bClosing Then Return
        While oThread.ThreadState <> Threading.ThreadState.Running
            If bClosing Then
                Return
            End If
        End While
        If Not oSplashScreen Is Nothing Then
            While Not (oSplashScreen.Visible AndAlso oSplashScreen.IsHandleCreated)
                If bClosing Then
                    Return
                End If
            End While
            ' The callback reads the text from this field, so a quick second call may replace it
            ' before the first callback runs, and only the latest text is shown.
            m_sInfoText = sInfoText
            oSplashScreen.BeginInvoke(New System.Threading.ThreadStart(AddressOf Me.SetInfoTextCallBack))
        End If
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Protected Sub SetInfoTextCallBack()
        If Not oSplashScreen Is Nothing Then
            oSplashScreen.lblStatus.Text = m_sInfoText
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub SetVisible(ByVal bVisible As Boolean)

        If bClosing Then Return
        If Not oSplashScreen Is Nothing Then
            ' BeginInvoke needs the form's window handle, so wait for it as SetInfoText does.
            While Not (oSplashScreen.Visible AndAlso oSplashScreen.IsHandleCreated)
                If bClosing Then
                    Return
                End If
            End While
            m_bVisible = bVisible
            oSplashScreen.BeginInvoke(New System.Threading.ThreadStart(AddressOf Me.SetVisibleCallBack))
        End If

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Protected Sub SetVisibleCallBack()
        If Not oSplashScreen Is Nothing Then
            If m_bVisible Then
                ' Only a hidden form goes back to the Left kept when it was hidden.
                If oSplashScreen.Left = -2 * oSplashScreen.Width() Then oSplashScreen.Left = m_nLeft
            Else
                ' Keep the current Left so that showing again can restore it; a form that is hidden
                ' already keeps the Left kept before. With a width of 400, Left becomes -800, fully off
                ' screen.
                If oSplashScreen.Left <> -2 * oSplashScreen.Width() Then m_nLeft = oSplashScreen.Left
                oSplashScreen.Left = -2 * oSplashScreen.Width()
            End If
        End If
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub oSplashScreen_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles oSplashScreen.Closing
        ' This also fires when the user clicks the form closed, which stops the waits in
        ' SetInfoText and SetVisible.
        bClosing = True
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub
End Class
