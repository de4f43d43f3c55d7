''' <summary>
''' Environment of a host program (program path, login, own master data, parameter string),
''' handed to every component through Init. Creating an instance sets the shared values, which the
''' components then read as clsBnNETInit.AppPath and so on.
''' LoginInfo has the form of the parameter strings, "KEY:value|KEY:value", with ANR (user
''' number), VORNAME, NACHNAME and FIRMA (company ID, empty for shared master data).
''' </summary>
Public Class clsBnNETInit

    ''' <summary>
    ''' Implemented by every component that takes the environment.
    ''' </summary>
    Public Interface IBnInit
        Inherits IDisposable
        Function Init(ByVal oInit As clsBnNETInit) As Boolean
        Function Init(ByVal oInit As clsBnNETInit, ByRef sParam As String) As Boolean
        Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean) As Boolean
        Function Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean, ByRef sParam As String) As Boolean
    End Interface

    Private Shared m_sAppPath As String = ""
    Private Shared m_sLoginInfo As String = ""
    Private Shared m_bEigeneGrundDaten As Boolean = False
    Private Shared m_sParam As String = ""

    Public Sub New(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean)
        Me.New(sAppPath, sLoginInfo, bEigeneGrundDaten, "")
    End Sub

    Public Sub New(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean, ByVal sParam As String)
        m_sAppPath = sAppPath
        m_sLoginInfo = sLoginInfo
        m_bEigeneGrundDaten = bEigeneGrundDaten
        m_sParam = sParam
    End Sub

    Public Sub New(ByVal oInit As clsBnNETInit)
        Me.New(oInit, Param)
    End Sub

    Public Sub New(ByVal oInit As clsBnNETInit, ByVal sParam As String)
        m_sParam = sParam
    End Sub

    Public Shared ReadOnly Property AppPath() As String
        Get
            Return m_sAppPath
        End Get
    End Property

    Public Shared ReadOnly Property LoginInfo() As String
        Get
            Return m_sLoginInfo
        End Get
    End Property

    Public Shared ReadOnly Property EigeneGrundDaten() As Boolean
        Get
            Return m_bEigeneGrundDaten
        End Get
    End Property

    Public Shared ReadOnly Property Param() As String
        Get
            Return m_sParam
        End Get
    End Property

    Public Shared ReadOnly Property BenutzerID() As String
        Get
            Return LoginWert("ANR")
        End Get
    End Property

    Public Shared ReadOnly Property BenutzerVorname() As String
        Get
            Return LoginWert("VORNAME")
        End Get
    End Property

    Public Shared ReadOnly Property BenutzerNachname() As String
        Get
            Return LoginWert("NACHNAME")
        End Get
    End Property

    Public Shared ReadOnly Property FirmenID() As String
        Get
            Return LoginWert("FIRMA")
        End Get
    End Property

    ''' <summary>
    ''' Value of one key in LoginInfo, "" when the key is missing.
    ''' </summary>
    Private Shared Function LoginWert(ByVal sKey As String) As String
        For Each sTeil As String In Split(m_sLoginInfo, "|")
            Dim nPos As Integer = InStr(sTeil, ":")
            If nPos > 0 AndAlso UCase(Trim(Left(sTeil, nPos - 1))) = sKey Then Return Trim(Mid(sTeil, nPos + 1))
        Next
        Return ""
    End Function

End Class
