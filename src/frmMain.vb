Imports qlmLicenseLib
Imports wrn.qlm

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Public WithEvents Timer1 As Timer
    Public WithEvents pic As PictureBox

    ' --- Variables ---------------
    Protected webServiceUrl As String = "https://qlm1.net/examplevendor/qlmlicenseserver/qlmservice.asmx"
    Protected communicationEncryptionKey As String = "YOUR_COMMUNICATION_ENCRYPTION_KEY"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on explicit disposal; components stays Nothing
        ' unless the designer created some.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the form itself is always released.
        MyBase.Dispose(Disposing)
    End Sub
End Class
