' STAND-IN for the outside licence library QlmLicenseLib and its online licence server, neither
' of which can be had here. It offers only the members that the program calls. It stores and
' reads the keys for real, in a file of this machine, but it accepts no key: the vendor's key
' check and the server are not here, so every validation reports an invalid key and every
' activation is refused. It makes no network call and never throws.
Imports System.IO
Imports System.Xml

Namespace QlmLicenseLib

    <Flags>
    Public Enum ELicenseStatus
        EKeyNotSet = 1
        EKeyPermanent = 2
        EKeyInvalid = 8
        EKeyProductInvalid = 16
        EKeyVersionInvalid = 32
        EKeyExpired = 64
        EKeyTampered = 128
        EKeyMachineInvalid = 256
        EKeyNeedsActivation = 512
    End Enum

    Public Interface ILicenseInfo
        Property ActivationKey As String
        Property ComputerKey As String
    End Interface

    Public Class LicenseInfo
        Implements ILicenseInfo
        Public Property ActivationKey As String = String.Empty Implements ILicenseInfo.ActivationKey
        Public Property ComputerKey As String = String.Empty Implements ILicenseInfo.ComputerKey
    End Class

    Public Class QlmLicense

        Private m_Status As ELicenseStatus = ELicenseStatus.EKeyNotSet

        Public Property CommunicationEncryptionKey As String = String.Empty

        ''' <summary>Where the keys are stored: one file of this machine, per user.</summary>
        Public Shared ReadOnly Property KeysFile As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "QlmLicenseLib", "keys.txt")
            End Get
        End Property

        ''' <summary>Reads the stored keys; both are empty when nothing is stored.</summary>
        Public Function ReadKeys(ByRef activationKey As String, ByRef computerKey As String) As Boolean
            activationKey = String.Empty
            computerKey = String.Empty
            Try
                If Not File.Exists(KeysFile) Then Return False
                Dim sLines() As String = File.ReadAllLines(KeysFile)
                If sLines.Length > 0 Then activationKey = sLines(0)
                If sLines.Length > 1 Then computerKey = sLines(1)
                Return activationKey.Length > 0
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function StoreKeys(activationKey As String, computerKey As String) As Boolean
            Try
                Directory.CreateDirectory(Path.GetDirectoryName(KeysFile))
                File.WriteAllLines(KeysFile, {If(activationKey, String.Empty), If(computerKey, String.Empty)})
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Deletes the stored keys.</summary>
        Public Function DeleteKeys() As Boolean
            Try
                If File.Exists(KeysFile) Then File.Delete(KeysFile)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The vendor's key check is not here, so a key is never valid: an empty key is reported as
        ''' not set, any other as invalid.
        ''' </summary>
        Public Function ValidateLicenseEx(licenseKey As String, computerID As String) As String
            If String.IsNullOrEmpty(licenseKey) Then
                m_Status = ELicenseStatus.EKeyNotSet
            Else
                m_Status = ELicenseStatus.EKeyInvalid
            End If
            Return GetErrorMessage(licenseKey, CInt(m_Status))
        End Function

        Public Function GetStatus() As Integer
            Return CInt(m_Status)
        End Function

        Public Function GetErrorMessage(licenseKey As String, status As Integer) As String
            If (status And ELicenseStatus.EKeyNotSet) <> 0 Then Return "No license key is set."
            If (status And ELicenseStatus.EKeyInvalid) <> 0 Then Return "The license key is invalid."
            If (status And ELicenseStatus.EKeyPermanent) <> 0 Then Return "The license key is valid."
            Return "The license key could not be validated."
        End Function

        ''' <summary>
        ''' The licence server can't be reached from here: no call is made, and the reply is a
        ''' refusal that ParseResults reads.
        ''' </summary>
        Public Sub ActivateLicense(webServiceUrl As String, activationKey As String, computerID As String, computerName As String,
                                   qlmVersion As String, userData1 As String, ByRef response As String)
            m_Status = ELicenseStatus.EKeyInvalid
            Dim oDoc As New XmlDocument
            Dim oRoot As XmlElement = oDoc.CreateElement("QuickLicenseManager")
            oDoc.AppendChild(oRoot)
            Dim oError As XmlElement = oDoc.CreateElement("error")
            oError.InnerText = "Activation refused: the license server is not available."
            oRoot.AppendChild(oError)
            response = oDoc.OuterXml
        End Sub

        ''' <summary>
        ''' Reads a reply of ActivateLicense. A reply with an error is a refusal, and its text is the
        ''' message; a reply that can't be read is refused too.
        ''' </summary>
        Public Function ParseResults(results As String, ByRef licenseInfo As ILicenseInfo, ByRef message As String) As Boolean
            Try
                Dim oDoc As New XmlDocument
                oDoc.LoadXml(results)
                Dim oError As XmlNode = oDoc.SelectSingleNode("//error")
                message = If(oError Is Nothing, "Activation refused: the reply holds no license.", oError.InnerText)
            Catch ex As Exception
                message = "Activation refused: the reply could not be read."
            End Try
            m_Status = ELicenseStatus.EKeyInvalid
            Return False
        End Function

    End Class

End Namespace
