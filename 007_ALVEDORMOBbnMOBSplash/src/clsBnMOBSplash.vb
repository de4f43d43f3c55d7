Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Threading

''' <summary>
''' ComClass builds the COM class, interface and events identities from the three GUIDs declared
''' below.
''' </summary>
<ComClass(clsBnMOBSplash.ClassId, clsBnMOBSplash.InterfaceId, clsBnMOBSplash.EventsId)> _
Public Class clsBnMOBSplash

#Region "COM GUIDs"
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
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

    Public Sub ShowSplashScreen(ByVal sAppName As String)
        m_sAppName = sAppName
        ' The form is created here, but its window handle only exists once ShowDialog runs on
        ' the worker thread. BeginInvoke needs that handle.
        oSplashScreen = New frmSplashScreen
        oThread = New System.Threading.Thread(AddressOf ShowSplashScreenCallBack)
        oThread.Priority = ThreadPriority.Highest
        oThread.Start()
    End Sub

    ''' <summary>
    ''' ShowDialog runs a message loop on this worker thread until the form closes. The host
    ''' thread is not blocked, and all form access is queued here through BeginInvoke.
    ''' </summary>
    Protected Sub ShowSplashScreenCallBack()
        oSplashScreen.ShowDialog()

    End Sub

    Public Sub CloseSplashScreen()
        ' BeginInvoke needs the handle, so wait, as SetInfoText does, until the form is shown. Does
        ' nothing once the form has closed or the splash thread has ended.
        While Not bClosing AndAlso (oThread.ThreadState And System.Threading.ThreadState.Stopped) = 0 AndAlso Not (oSplashScreen.Visible AndAlso oSplashScreen.IsHandleCreated)
        End While
        If bClosing OrElse (oThread.ThreadState And System.Threading.ThreadState.Stopped) <> 0 Then Return

        If Not oSplashScreen Is Nothing Then
            ' Close is queued to the thread that owns the form rather than called directly.
            oSplashScreen.BeginInvoke(New System.Threading.ThreadStart(AddressOf CloseSplashScreenCallBack))
        End If

    End Sub

    Protected Sub CloseSplashScreenCallBack()
        If Not oSplashScreen Is Nothing Then
            ' Set before Close so that SetInfoText calls still waiting on the host thread give
            ' up.
            bClosing = True
            oSplashScreen.Close()
            oSplashScreen = Nothing
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Public Sub SetInfoText(ByVal sInfoText As String)
        If bClosing Then Return
        ' Waits until the splash thread runs and the form is shown, so that BeginInvoke has a
        ' handle. Any close request ends the wait.
        While oThread.ThreadState <> System.Threading.ThreadState.Running
            If bClosing Then Return
        End While

        If Not oSplashScreen Is Nothing Then
            While Not (oSplashScreen.Visible AndAlso oSplashScreen.IsHandleCreated)
                If bClosing Then Return
            End While
            ' Stored in a field because a ThreadStart delegate takes no arguments; the
            ' callback reads it on the UI thread.
            m_sInfoText = sInfoText

            oSplashScreen.BeginInvoke(New System.Threading.ThreadStart(AddressOf SetInfoTextCallBack))
        End If
    End Sub

    Protected Sub SetInfoTextCallBack()
        If Not oSplashScreen Is Nothing Then
            oSplashScreen.lblStatus.Text = m_sInfoText
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Public Sub SetVisible(ByVal bVisible As Boolean)
        If bClosing Then Return
        If Not oSplashScreen Is Nothing Then
            ' Waits, as SetInfoText does, for the handle that BeginInvoke needs.
            While Not (oSplashScreen.Visible AndAlso oSplashScreen.IsHandleCreated)
                If bClosing Then Return
            End While
            m_bVisible = bVisible
            oSplashScreen.BeginInvoke(New System.Threading.ThreadStart(AddressOf SetVisibleCallBack))
        End If
    End Sub

    Protected Sub SetVisibleCallBack()
        If Not oSplashScreen Is Nothing Then
            If m_bVisible Then
                If oSplashScreen.Left = -2 * oSplashScreen.Width Then oSplashScreen.Left = m_nLeft
            Else
                If oSplashScreen.Left <> -2 * oSplashScreen.Width Then m_nLeft = oSplashScreen.Left
                ' Hiding moves the form two widths off screen instead of clearing Visible, so
                ' SetInfoText's wait for Visible still passes. A 400 wide form goes to Left
                ' -800, and the old Left is restored on show; a form already hidden keeps the
                ' Left kept before, and a form not hidden stays where it is.
                oSplashScreen.Left = -2 * oSplashScreen.Width
            End If

        End If
    End Sub

    ''' <summary>
    ''' Also raised when the user closes the window, so later host updates stop.
    ''' </summary>
    Private Sub oSplashScreen_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles oSplashScreen.Closing
        bClosing = True
    End Sub
End Class
