Imports QlmLicenseLib

Namespace QLM

    ''' <summary>
    ''' The licence validator: reads the stored keys and validates them through the licence
    ''' library, answering from the status that the library reports.
    ''' </summary>
    Public Class LV

        ''' <summary>
        ''' Flags tested against the library's status (frmR.ValidateLicenseKey), each the library's
        ''' own bit for that state.
        ''' </summary>
        <Flags>
        Public Enum ELicenseStatus
            lsLicenseOK = QlmLicenseLib.ELicenseStatus.EKeyPermanent
            lsIdMissing = QlmLicenseLib.ELicenseStatus.EKeyNotSet
            lsActivationKeyInvalid = QlmLicenseLib.ELicenseStatus.EKeyInvalid
            lsComputerKeyInvalid = QlmLicenseLib.ELicenseStatus.EKeyProductInvalid
            lsUpdateAvailable = QlmLicenseLib.ELicenseStatus.EKeyVersionInvalid
            lsTrialPeriodExpired = QlmLicenseLib.ELicenseStatus.EKeyExpired
            lsLicenseCorrupted = QlmLicenseLib.ELicenseStatus.EKeyTampered
            lsComputerIdMissing = QlmLicenseLib.ELicenseStatus.EKeyMachineInvalid
            lsLicenseNotActivated = QlmLicenseLib.ELicenseStatus.EKeyNeedsActivation
        End Enum

        Private ReadOnly m_License As New QlmLicense

        Public Property CustomData1 As String = String.Empty
        Public Property CustomData2 As String = String.Empty
        Public Property CustomData3 As String = String.Empty

        Public ReadOnly Property QlmLicenseObject As QlmLicense
            Get
                Return m_License
            End Get
        End Property

        ''' <summary>
        ''' Reads the stored keys and validates them for this computer.
        ''' </summary>
        Public Function ValidateLicenseAtStartup(computerID As String, ByRef needsActivation As Boolean, ByRef returnMsg As String) As Boolean
            Dim sActivationKey As String = String.Empty
            Dim sComputerKey As String = String.Empty
            m_License.ReadKeys(sActivationKey, sComputerKey)
            Return ValidateLicense(sActivationKey, sComputerKey, computerID, needsActivation, returnMsg)
        End Function

        ''' <summary>
        ''' Validates the keys through the library; the computer key, where there is one, is the
        ''' activated licence. True only when the library reports a valid licence.
        ''' </summary>
        Public Function ValidateLicense(activationKey As String, computerKey As String, computerID As String,
                                        ByRef needsActivation As Boolean, ByRef returnMsg As String) As Boolean
            Dim sKey As String = If(String.IsNullOrEmpty(computerKey), activationKey, computerKey)
            m_License.ValidateLicenseEx(sKey, computerID)
            Dim iStatus As Integer = m_License.GetStatus()
            needsActivation = (iStatus And ELicenseStatus.lsLicenseNotActivated) <> 0 OrElse String.IsNullOrEmpty(computerKey)
            returnMsg = m_License.GetErrorMessage(sKey, iStatus)
            Return (iStatus And ELicenseStatus.lsLicenseOK) <> 0 AndAlso
                (iStatus And (ELicenseStatus.lsIdMissing Or ELicenseStatus.lsActivationKeyInvalid Or ELicenseStatus.lsComputerKeyInvalid Or
                              ELicenseStatus.lsTrialPeriodExpired Or ELicenseStatus.lsLicenseCorrupted Or ELicenseStatus.lsComputerIdMissing)) = 0
        End Function

    End Class

End Namespace
