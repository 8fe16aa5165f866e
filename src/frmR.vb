' Drives a license registration dialog built on QlmLicenseLib. On load it reads the stored
' activation and computer keys, fills the text boxes, and validates them against the hash from
' oEW.getHash_Id, showing the outcome in lblResult and two status images. Each edit of the
' activation key reruns a quick check that changes only the small key icon and tooltip and clears
' the last result. Register calls Activate, which either validates the typed keys locally (manual
' mode) or asks the web service for a computer key (online mode). On success it stores the keys,
' and then it raises QlmActivate with the resulting status and message.
Imports QlmLicenseLib

''' <summary>
''' Handles license registration
''' </summary>
Partial Public Class frmR
    Inherits Form

    '-----------------------------------------------------------------------
    ' Events
    '-----------------------------------------------------------------------
    Public Delegate Sub QlmCloseHandler()
    ''' <summary>
    ''' Listeners receive the license object's status after an activation attempt, together with the
    ''' text then in lblResult, which holds the success or failure message.
    ''' </summary>
    Public Delegate Sub QlmActivateHandler(ByVal status As QlmLicenseLib.ELicenseStatus, ByVal message As String)

    Public Event QlmClose As QlmCloseHandler
    Public Event QlmActivate As QlmActivateHandler

#Region "Properties"

    ' Activation key issued by QLM
    Private m_activationKey As String = String.Empty
    ''' <summary>
    ''' The backing field is filled from the stored keys in the load handler and overwritten after
    ''' each successful activation.
    ''' </summary>
    Public Property ActivationKey() As String
        Get
            Return m_activationKey
        End Get

        Set(ByVal Value As String)
            m_activationKey = Value
        End Set

    End Property

    ' Computer key created by QLM
    Private m_computerKey As String = String.Empty
    Public Property ComputerKey() As String
        Get
            Return m_computerKey
        End Get

        Set(ByVal Value As String)
            m_computerKey = Value
        End Set

    End Property

    ' QLM web service url
    Private m_webServiceUrl As String = String.Empty
    ''' <summary>
    ''' Read only by the online path of Activate, where it is the first argument to ActivateLicense;
    ''' manual activation never uses it.
    ''' </summary>
    Public Property WebServiceUrl() As String
        Get
            Return m_webServiceUrl
        End Get

        Set(ByVal Value As String)
            m_webServiceUrl = Value
        End Set

    End Property

    ' String containing a maximum of 32 characters used to
    ' encrypt the data sent to and from the QLM web service
    Private m_communicationEncryptionKey As String = String.Empty
    ''' <summary>
    ''' Copied onto the license object only in the online path, just before ActivateLicense is
    ''' called.
    ''' </summary>
    Public Property CommunicationEncryptionKey() As String
        Get
            Return m_communicationEncryptionKey
        End Get

        Set(ByVal Value As String)
            m_communicationEncryptionKey = Value
        End Set

    End Property

    Private m_ComputerID As String = String.Empty
    Public Property ComputerID() As String
        Get
            Return m_ComputerID
        End Get
        Set(ByVal value As String)
            m_ComputerID = value
        End Set
    End Property

#End Region

#Region "Methods"

#Region "Event Handlers"

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub txtActivationKey_TextChanged(sender As Object, e As EventArgs) Handles txtActivationKey.TextChanged
        ' Each keystroke reruns ValidateLicenseKey, which blanks lblResult and pictStatus, so any
        ' code that sets this box's text also wipes a previously shown result.
        ValidateLicenseKey(txtActivationKey.Text)
    End Sub

    Private Sub optManual_CheckedChanged(sender As Object, e As EventArgs) Handles optManual.CheckedChanged

        ' Both radio handlers pass optOnline.Checked rather than their own state, so whichever of
        ' the pair fires, the computer key box ends up enabled only in manual mode.
        SetActivationMode(optOnline.Checked)

    End Sub

    Private Sub optOnline_CheckedChanged(sender As Object, e As EventArgs) Handles optOnline.CheckedChanged

        SetActivationMode(optOnline.Checked)

    End Sub

    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click

        ' Trim$ makes a key made only of spaces count as missing.
        If Trim$(txtActivationKey.Text) = String.Empty Then
            MessageBox.Show("Missing activation key." + vbCrLf + "Please intert one.", "WindRose PRO",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Trim$(txtComputerIdentifier.Text)


        ' The computer key is required only in manual mode; online mode obtains it from the web
        ' service reply.
        If Trim$(txtL.Text) = String.Empty And optManual.Checked = True Then
            IssueErrorMessage("Fill in the license field.")
            Exit Sub
        End If

        Activate(sender, e)

    End Sub
    Private Sub lnkBuyNow_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkBuyNow.LinkClicked

        Const sWebAddress As String = "https://sites.fastspring.com/zalronia/product/windrosepro"

        ' The page is opened only if WebSiteIsAvailable reports it reachable; otherwise the user
        ' is asked to check the connection.
        If WebSiteIsAvailable(sWebAddress) Then
            OpenDocument(sWebAddress)
        Else
            MessageBox.Show("Unable to connect to the Zalronia site." & vbCrLf &
                            "Are you connected to the Internet ?", "No Response",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub
    Private Sub QlmActivationControl_Load(ByVal sender As Object, ByVal e As EventArgs)

        If Not Me.DesignMode Then
            LoadData(sender, e)
        End If

    End Sub

#End Region

#End Region


#Region "Form Methods"


    Private Sub frmR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sMessage As String = String.Empty
        Dim ofRequestResult As Boolean = False
        Dim tipButtons As New ToolTip()

        tipButtons.SetToolTip(btnRegister, "Register")
        tipButtons.SetToolTip(btnClose, "Close without registering")
        tipButtons.Active = True

        ' The computer identifier is the oEW hash and is read-only, so the user cannot alter the
        ' value the keys are validated against.
        txtComputerIdentifier.Text = oEW.getHash_Id
        txtComputerIdentifier.ReadOnly = True
        ' Selecting online mode as the default runs SetActivationMode through the radio handlers
        ' whenever the checked state actually changes.
        optOnline.Checked = True
        grpE.Enabled = True
        grpP.Enabled = True
        ' Carica i dati 
        licenseValidator.QlmLicenseObject.ReadKeys(m_activationKey, m_computerKey)
        If bDbg Then
            WriteDebugLog("frmR.Load: activationKey " + m_activationKey)
            WriteDebugLog("frmR.Load: computerKey " + m_computerKey)
        End If
        ' Filling txtActivationKey fires TextChanged and thus ValidateLicenseKey, which blanks
        ' lblResult; doing this before ValidateLicense below keeps that call's message on screen.
        ' Empty stored keys leave the boxes untouched.
        If m_activationKey.Length > 0 Then txtActivationKey.Text = m_activationKey
        If m_computerKey.Length > 0 Then txtL.Text = m_computerKey
        ' bEXA is set before validation and is cleared here only when ValidateLicense returns
        ' True.
        bEXA = True
        If licenseValidator.ValidateLicense(m_activationKey, m_computerKey, txtComputerIdentifier.Text,
                                                    ofRequestResult, sMessage) Then
            lblResult.Text = My.Resources.Res_ActivationSuccess
            pictStatus.Image = imgList32.Images("certificate_ok_32.png")

            pictActivationKey.Image = imgList16.Images("certificate_ok.png")
            toolTip1.SetToolTip(pictActivationKey, My.Resources.Res_ActivationSuccess)

            bEXA = False
        Else
            ' On failure only the large status image changes; the small key icon keeps whatever
            ' the TextChanged check gave it, while its tooltip shows the failure text.
            lblResult.Text = My.Resources.Res_ActivationFailed & " " & sMessage

            pictStatus.Image = imgList32.Images("certificate_broken_32.png")


            toolTip1.SetToolTip(pictActivationKey, My.Resources.Res_ActivationFailed)
        End If

    End Sub

    ''' <summary>
    ''' Both modes report success the same way: they show the success label and icons, copy the keys
    ''' into the backing fields, persist them with StoreKeys, and clear bEXA. Failures show the
    ''' message returned by the check. Any exception is caught so that OnQlmActivate still runs at
    ''' the end.
    ''' </summary>
    Public Sub Activate(sender As Object, e As EventArgs)

        Try
            ' Cambia il cursore in attesa.
            Me.Cursor = Cursors.AppStarting
            If bDbg Then
                WriteDebugLog("Entering in Activate")
            End If

            ' Verifica la validità della licenza prima di iniziare
            If optManual.Checked = True Then

                ' Manual mode validates the typed activation key and computer key locally against
                ' the computer identifier, with no network call, using the untrimmed text box
                ' values.
                Dim sErrorMessage As String = String.Empty
                Dim ofRequestResult As Boolean = False

                ' Protezione anche in caso di chiave di licenza breakata.
                If licenseValidator.ValidateLicense(txtActivationKey.Text, txtL.Text,
                                                    txtComputerIdentifier.Text, ofRequestResult, sErrorMessage) Then

                    lblResult.Text = My.Resources.Res_ActivationSuccess

                    pictStatus.Image = imgList32.Images("certificate_ok_32.png")

                    pictActivationKey.Image = imgList16.Images("certificate_ok.png")

                    m_activationKey = txtActivationKey.Text
                    m_computerKey = txtL.Text

                    licenseValidator.QlmLicenseObject.StoreKeys(m_activationKey, m_computerKey)
                    toolTip1.SetToolTip(pictActivationKey, My.Resources.Res_ActivationSuccess)

                    bEXA = False
                Else
                    lblResult.Text = My.Resources.Res_ActivationFailed & " " & sErrorMessage

                    pictStatus.Image = imgList32.Images("certificate_broken_32.png")


                    toolTip1.SetToolTip(pictActivationKey, My.Resources.Res_ActivationFailed)
                End If
            Else

                ' Online mode sends the trimmed activation key, the hash id, the machine name,
                ' qlmVersion and qlmUserData to WebServiceUrl; the raw reply lands in sResults.
                Dim sHId As String
                sHId = oEW.getHash_Id()

                Dim sTrimmedActivationKey As String = txtActivationKey.Text.Trim

                If bDbg Then
                    WriteDebugLog("sCo: " + sHId)
                    WriteDebugLog("WebServiceUrl: " + WebServiceUrl)
                    ' Only whether the key is set is logged, never its value.
                    WriteDebugLog("CommunicationEncryptionKey: " + If(String.IsNullOrEmpty(CommunicationEncryptionKey), "(empty)", "(set)"))
                    WriteDebugLog("txtActivationKey: " + sTrimmedActivationKey)
                    WriteDebugLog("MachineName: " + System.Environment.MachineName)
                    WriteDebugLog("qlmVersion: " + qlmVersion)
                    WriteDebugLog("qlmUserData: *" + qlmUserData + "*")

                End If
                Dim sResults As String = String.Empty

                ' Assigned before ActivateLicense so that the exchange with the web service uses
                ' this key.
                licenseValidator.QlmLicenseObject.CommunicationEncryptionKey = CommunicationEncryptionKey
                If bDbg Then
                    WriteDebugLog("CommunicationEncryptionKey assigned")
                End If
                licenseValidator.QlmLicenseObject.ActivateLicense(WebServiceUrl, sTrimmedActivationKey,
                                                                  sHId, System.Environment.MachineName,
                                                                  qlmVersion, qlmUserData, sResults)
                If bDbg Then
                    WriteDebugLog("after ActivateLicense")
                End If
                Dim licenseInfo As QlmLicenseLib.ILicenseInfo = New QlmLicenseLib.LicenseInfo
                If bDbg Then
                    WriteDebugLog("licenseInfo defined")
                End If
                Dim sMessage As String = String.Empty

                ' ParseResults turns the reply into licenseInfo; its computer key is shown in txtL
                ' and, paired with the typed activation key, becomes the stored pair.
                If licenseValidator.QlmLicenseObject.ParseResults(sResults, licenseInfo, sMessage) Then
                    lblResult.Text = My.Resources.Res_ActivationSuccess

                    txtL.Text = licenseInfo.ComputerKey

                    pictStatus.Image = imgList32.Images("certificate_ok_32.png")


                    pictActivationKey.Image = imgList16.Images("certificate_ok.png")


                    ' The activation key recorded is the box's untrimmed text, not the trimmed
                    ' value sent to the service.
                    licenseInfo.ActivationKey = txtActivationKey.Text

                    m_activationKey = licenseInfo.ActivationKey
                    m_computerKey = licenseInfo.ComputerKey

                    licenseValidator.QlmLicenseObject.StoreKeys(m_activationKey, m_computerKey)

                    toolTip1.SetToolTip(pictActivationKey, My.Resources.Res_ActivationSuccess)

                    bEXA = False
                Else
                    lblResult.Text = My.Resources.Res_ActivationFailed & " " & sMessage

                    pictStatus.Image = imgList32.Images("certificate_broken_32.png")


                    pictStatus.Visible = True


                    toolTip1.SetToolTip(pictActivationKey, My.Resources.Res_ActivationFailed)
                End If
            End If

            ' The cursor is reset separately in the normal path and in the exception path, since
            ' there is no Finally block.
            Me.Cursor = Cursors.Default

        Catch ex As Exception

            If bDbg Then
                WriteDebugLog("Exception catched")
            End If
            ' An exception leaves pictStatus and bEXA as they were; only the label and tooltip
            ' report the failure.
            lblResult.Text = My.Resources.Res_ActivationFailed + " " + ex.Message

            toolTip1.SetToolTip(pictActivationKey, My.Resources.Res_ActivationFailed)

            Me.Cursor = Cursors.Default
        End Try

        ' Raised after each attempt, whether it succeeded, failed or threw, so listeners learn
        ' every outcome from the status and the label text.
        OnQlmActivate(sender, e)
    End Sub
    ''' <summary>
    ''' Quick check of an activation key alone against the hash id; the status is read afterwards
    ''' through GetStatus rather than from ValidateLicenseEx's return. Flags are tested in order:
    ''' corrupted, missing or invalid keys show an error icon; not activated gives a broken icon if
    ''' the trial expired, otherwise a warning and True; OK or update available give True. If no
    ''' branch matches, the result stays False and the icon is unchanged. The large status image and
    ''' the label are blanked in every case.
    ''' </summary>
    Public Function ValidateLicenseKey(ByVal licenseKey As String) As Boolean
        licenseValidator.QlmLicenseObject.ValidateLicenseEx(licenseKey, oEW.getHash_Id())

        ValidateLicenseKey = False

        Dim status As Integer = CInt(licenseValidator.QlmLicenseObject.GetStatus())

        Dim sToolTip As String = licenseValidator.QlmLicenseObject.GetErrorMessage(licenseKey, status)

        toolTip1.SetToolTip(pictActivationKey, sToolTip)

        If IsTrue(status, QLM.LV.ELicenseStatus.lsLicenseCorrupted) OrElse
                IsTrue(status, QLM.LV.ELicenseStatus.lsIdMissing) OrElse
                IsTrue(status, QLM.LV.ELicenseStatus.lsComputerIdMissing) OrElse
                IsTrue(status, QLM.LV.ELicenseStatus.lsActivationKeyInvalid) OrElse
                IsTrue(status, QLM.LV.ELicenseStatus.lsComputerKeyInvalid) Then

            pictActivationKey.Image = imgList16.Images("certificate_error.png")
            ValidateLicenseKey = False

        ElseIf IsTrue(status, QLM.LV.ELicenseStatus.lsLicenseNotActivated) Then

            If IsTrue(status, QLM.LV.ELicenseStatus.lsTrialPeriodExpired) Then

                pictActivationKey.Image = imgList16.Images("certificate_broken.png")
                ValidateLicenseKey = False
            Else
                pictActivationKey.Image = imgList16.Images("certificate_warning.png")
                ValidateLicenseKey = True
            End If
        ElseIf IsTrue(status, QLM.LV.ELicenseStatus.lsLicenseOK) Then

            pictActivationKey.Image = imgList16.Images("certificate_ok.png")
            ValidateLicenseKey = True
        ElseIf IsTrue(status, QLM.LV.ELicenseStatus.lsUpdateAvailable) Then

            pictActivationKey.Image = imgList16.Images("certificate_refresh.png")
            ValidateLicenseKey = True
        End If

        pictStatus.Image = Nothing
        lblResult.Text = String.Empty

    End Function
    ''' <summary>
    ''' Reads the stored keys and prefills the boxes. ValidateLicense runs only when a computer key
    ''' is stored, and neither its return value nor its message is displayed. It then refreshes the
    ''' identifier and switches to online mode.
    ''' </summary>
    Public Sub LoadData(sender As Object, e As EventArgs)

        ' Carica i dati 
        licenseValidator.QlmLicenseObject.ReadKeys(m_activationKey, m_computerKey)
        If m_activationKey.Length > 0 Then txtActivationKey.Text = m_activationKey
        If m_computerKey.Length > 0 Then
            Dim bOfRequestResult As Boolean = False
            Dim sMessage As String = String.Empty
            licenseValidator.ValidateLicense(m_activationKey, m_computerKey, oEW.getHash_Id, bOfRequestResult, sMessage)
            txtL.Text = m_computerKey
        End If


        txtComputerIdentifier.Text = oEW.getHash_Id()

        ' Forcing online mode here disables txtL directly, without changing the radio buttons.
        SetActivationMode(True)


    End Sub

#End Region

#Region "Event Raising Methods"

    Public Sub OnQlmClose(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent QlmClose()
    End Sub

    Public Sub OnQlmActivate(ByVal sender As Object, ByVal e As EventArgs)
        ' The status comes from the license object's latest state and the message from lblResult,
        ' so this must run after Activate has set the label.
        RaiseEvent QlmActivate(licenseValidator.QlmLicenseObject.GetStatus(), lblResult.Text)
    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' One instance serves every stored-key read, validation and activation on this form.
    ''' </summary>
    Private licenseValidator As QLM.LV = New QLM.LV
    Private sID As String
    ''' <summary>
    ''' Two values match when the bits of either one are all contained in the other. For example,
    ''' status 5 with flag 4 gives 5 And 4 = 4, equal to the flag, so True; status 2 with flag 4
    ''' gives 0, equal to neither, so False. A value of 0 matches any flag.
    ''' </summary>
    Private Function IsTrue(ByVal nVal1 As Integer, ByVal nVal2 As Integer) As Boolean
        If ((nVal1 And nVal2) = nVal1 OrElse (nVal1 And nVal2) = nVal2) Then
            Return True
        End If

        Return False
    End Function
    Private Sub lnkEvaluation_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkEvaluation.LinkClicked
        Const sWebAddress As String = "https://qlm1.net/zalronia/qlmcustomersite/QlmRegistrationForm.aspx?is_args=WR_Trial"

        If WebSiteIsAvailable(sWebAddress) Then
            OpenDocument(sWebAddress)
        Else
            MessageBox.Show("Unable to connect to the Internet." & vbCrLf &
                           "Please check your connection.", "No Response",
                           MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Online mode disables the computer key box because the key then comes from the web service
    ''' reply; manual mode enables it for typing.
    ''' </summary>
    Public Sub SetActivationMode(online As Boolean)

        ' if online activation is being used then disable controls which require an activation key.

        txtL.Enabled = Not online

    End Sub


#End Region
    ''' <summary>
    ''' Sent as the version argument of ActivateLicense, with qlmUserData as the user data; both are
    ''' logged in debug mode.
    ''' </summary>
    Dim qlmVersion As String = "5.0.00"
    Dim qlmUserData As String = String.Empty

    ''' <summary>
    ''' Shared tooltip for pictActivationKey, updated by the load handler, Activate and
    ''' ValidateLicenseKey so that the icon's hover text follows its latest state.
    ''' </summary>
    Private toolTip1 As New ToolTip()
End Class
