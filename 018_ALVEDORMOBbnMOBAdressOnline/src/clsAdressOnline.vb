' Keeps the settings and connector objects for its address functions and passes them to the
' address selection form and to the address control it creates. The selection form's
' OnAdresseUebernommen event is raised again from this class, so callers only subscribe here.
' loadAdresseOnline tests the web service connection and fetches one address by AdrNrGes. It then
' stores that address locally and shows its progress on a caller form. init or
' initAndGetCtrlWartungHandle must run first, because the other members use objSettings and
' objConnector.
Imports ALVEDOR.MOB.melriTix


Public Class clsAdressOnline
    Implements intMOB



    Friend objSettings As clsSettings
    Friend objConnector As clsConnector

    Private MeBase As bnMOBForm.bnMOBForm = Nothing

    Public Enum Auswahlmodus As Integer
        EinzelneAdresseUebernehmen = 0
        MehrereAdressenUebernehmen = 1
        NurAnzeigen = 2
        Normal = EinzelneAdresseUebernehmen
    End Enum
    Private WithEvents myFrmAdressAuswahl As frmAdressAuswahl
    Public Event OnAdresseUebernommen(ByVal e As AdressAuswahlOnlineEventArgs)

    'Properties für die Oberflächenelemente der Basis.
    Public WithEvents myCtrlAdresseOfflineMiddleSize As ctrlAdressFrameOfflineMiddlesize

    ''' <summary>
    ''' Only stores the references and always returns True.
    ''' </summary>
    Public Function init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector) As Boolean Implements intMOB.init
        Dim bReturn As Boolean = True

        objSettings = myObjSettings
        objConnector = myObjConnector

        Return bReturn
    End Function
    Public Sub initForm(ByRef AufruferForm As bnMOBForm.bnMOBForm)
        MeBase = AufruferForm
    End Sub

    ''' <summary>
    ''' The control is created only once, so later calls return the same instance, built with the
    ''' settings and connector from the first call.
    ''' </summary>
    Public Function initAndGetCtrlWartungHandle(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector) As ctrlAdressFrameOfflineMiddlesize
        objSettings = myObjSettings
        objConnector = myObjConnector

        If myCtrlAdresseOfflineMiddleSize Is Nothing Then
            myCtrlAdresseOfflineMiddleSize = New ctrlAdressFrameOfflineMiddlesize(myObjSettings, myObjConnector)
        End If
        Return myCtrlAdresseOfflineMiddleSize
    End Function


    Public Sub showAdressauswahl(ByVal eAuswahlmodus As Auswahlmodus, ByVal Modal As Boolean)

        ' The form is created on the first call and kept, so later dialogs reuse the same instance
        ' and its state; ShowDialog blocks until it closes.
        If myFrmAdressAuswahl Is Nothing Then

            myFrmAdressAuswahl = New frmAdressAuswahl(objSettings, objConnector)

            myFrmAdressAuswahl.ShowDialog()

        Else

            myFrmAdressAuswahl.Activate()
            myFrmAdressAuswahl.ShowDialog()

        End If


    End Sub

    ''' <summary>
    ''' The selection form's event is relayed, so subscribers get the chosen address without holding
    ''' a reference to the form.
    ''' </summary>
    Private Sub myFrmAdressAuswahl_OnAdresseUebernommen(ByVal e As AdressAuswahlOnlineEventArgs) Handles myFrmAdressAuswahl.OnAdresseUebernommen

        RaiseEvent OnAdresseUebernommen(e)

    End Sub

    Public Function loadAdresseOnline(ByVal sAdrNrGes As String, ByVal SilentMode As Boolean, ByRef myBaseForm As bnMOBForm.bnMOBForm) As Boolean

        ' Sets the default result to False, so the Exit Function after a failed connection test
        ' returns False; the other exits return bReturn.
        loadAdresseOnline = False

        Dim bReturn As Boolean = True

        If MeBase IsNot Nothing Then
            MeBase = Nothing
        End If
        ' The passed form replaces any earlier one and must not be Nothing, because its status
        ' properties are set directly.
        MeBase = myBaseForm

        If SilentMode = True Or SilentMode = False Then

            'Verbindungstest
            MeBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Animate
            ' Lets the form repaint the status text before the blocking web service calls.
            Application.DoEvents()

            Dim sErrMsg As String = ""
            ' testZugriff fills sErrMsg by reference, and that text is added to the message shown.
            If objConnector.testZugriff(sErrMsg) = False Then

                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Hidden
                Application.DoEvents()

                ' SilentMode only suppresses message boxes; the progress display is still updated
                ' and hidden.
                If Not SilentMode Then MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & sErrMsg, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function

            End If

            Dim myMobStateInfo As New de.velvoro.mob.MobStateInfo
            myMobStateInfo.Message = ""
            myMobStateInfo.state = True

            MeBase.bnStatusProgressText = "Suche nach Adresse: " & sAdrNrGes
            Application.DoEvents()

            Try
                Dim mMobAdresse As New de.velvoro.mob.MobAdresse
                mMobAdresse = objConnector.objService.GetAdresseByAdrNrGes(objConnector.objAuth, myMobStateInfo, sAdrNrGes)
                ' The service result is converted to cls_Adresse before insertAdresse stores it
                ' locally; if storing fails, the method hides the progress and returns False.
                Dim objAdresse As cls_Adresse = bnMOBBasis.clsFunctions.CastMOBAdresse(mMobAdresse)

                If bnMOBBasis.clsFunctions.insertAdresse(objAdresse) = False Then
                    bReturn = False

                    MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Hidden
                    Application.DoEvents()

                    If Not SilentMode Then MessageBox.Show("Die Adresse konnte lokal nicht gespeichert werden. Es trat ein Fehler auf. Übernahme der Adresse daher nicht möglich.", "Fehler beim speichern der Adresse", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Return bReturn
                Else

                    MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Hidden
                    Application.DoEvents()

                End If

            Catch ex As Exception
                ' Any exception from the service call, the conversion or the insert ends here and
                ' makes the method return False.
                bReturn = False

                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Hidden
                Application.DoEvents()

                If Not SilentMode Then MessageBox.Show("Fehler beim Übertragen der Adresse: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try

        End If

        ' Returns True only when the address was fetched and stored locally without error.
        Return bReturn

    End Function

End Class
