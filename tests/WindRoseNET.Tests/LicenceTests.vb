Imports QlmLicenseLib

Public Class LicenceTests

    Public Sub New()
        SetUp()
    End Sub

    <Fact>
    Public Sub StartupValidationRefusesStoredMadeUpKeys()
        Dim oLV As New QLM.LV()
        ' StoreKeys and ReadKeys return both keys unchanged through storage.
        Assert.True(oLV.QlmLicenseObject.StoreKeys("ABCD-EFGH-1234", "WXYZ-5678"))
        Dim sActivation As String = Nothing, sComputer As String = Nothing
        oLV.QlmLicenseObject.ReadKeys(sActivation, sComputer)
        Assert.Equal("ABCD-EFGH-1234", sActivation)
        Assert.Equal("WXYZ-5678", sComputer)

        Dim bNeedsActivation As Boolean, sMessage As String = Nothing
        ' A new validator reads the stored keys, and being made up they fail with a message
        ' containing "invalid".
        Assert.False(New QLM.LV().ValidateLicenseAtStartup(oEW.getHash_Id, bNeedsActivation, sMessage))
        Assert.Contains("invalid", sMessage)
        ' Removes the keys so that later tests start without them.
        oLV.QlmLicenseObject.DeleteKeys()
    End Sub

    <Fact>
    Public Sub RegistrationFormRefusesAMadeUpKeyManualAndOnline()
        Using frm As New frmR
            frm.Show()
            Assert.True(bEXA)
            ' With no valid key stored, opening the form already shows the activation-failed text.
            Assert.StartsWith(WindRose_NET.My.Resources.Res_ActivationFailed, Result(frm))

            frm.optManual.Checked = True
            frm.txtActivationKey.Text = "MADE-UP-KEY-0001"
            frm.txtL.Text = "MADE-UP-LICENSE"
            frm.btnRegister.PerformClick()
            Assert.Equal(WindRose_NET.My.Resources.Res_ActivationFailed & " The license key is invalid.", Result(frm))

            frm.optOnline.Checked = True
            frm.btnRegister.PerformClick()
            Assert.Contains("Activation refused", Result(frm))
            Assert.True(bEXA)
            Dim sActivation As String = Nothing, sComputer As String = Nothing
            ' Neither refused activation left any keys stored.
            Assert.False(New QlmLicense().ReadKeys(sActivation, sComputer))
        End Using
    End Sub

    Private Function Result(frm As frmR) As String
        ' Find with True also searches child containers. Index 0 requires the label to exist.
        Return frm.Controls.Find("lblResult", True)(0).Text
    End Function

End Class
