' A dialog that edits the separation-distance settings kept in the shared Separation object. On
' load, FillForm copies those settings into the text boxes and enables them only when calculation
' is switched on. The OK button either switches calculation off, or runs bCheckInput and then
' writes the five parsed values back to Separation. Every numeric box filters its keystrokes
' through AccettaSoloNumeri, and ticking the checkbox enables or disables the inputs as a group.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class frmSeparationDistance

    ''' <summary>
    ''' Marks invalid text boxes with messages; it is cleared on load and at every OK click, so the
    ''' markers show only the latest check.
    ''' </summary>
    Private errPrv As New ErrorProvider
    Private toolTip1 As New ToolTip

    Private Sub frmSeparationDistance_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        FillForm()
        errPrv.BlinkStyle = ErrorBlinkStyle.NeverBlink
        errPrv.Clear()

    End Sub
    ''' <summary>
    ''' Loads the form from Separation; any exception is caught and reported instead of stopping the
    ''' form from opening.
    ''' </summary>
    Private Sub FillForm()
        Try
            toolTip1.SetToolTip(btnOk, "Start calculations")
            toolTip1.SetToolTip(btnExit, "Exit")

            Dim strExpl As String = "Takes into consideration the deviation from the point source assumption, from which the empirical equations have been developed. Applies only to the German equation."
            toolTip1.SetToolTip(txtSourceExtension, strExpl)

            toolTip1.Active = True

            ' Setting CheckState below raises CheckedChanged, which applies the same enabled state
            ' again, so the two stay in step.
            EnableElements(Separation.bCalculate)

            If Separation.bCalculate Then
                chkCalculate.CheckState = CheckState.Checked
                txtOER.Text = Separation.rOER.ToString
                txtProbability.Text = Separation.rProbability.ToString
                txtXSource.Text = Separation.rXSource.ToString
                txtYSource.Text = Separation.rYSource.ToString
                txtSourceExtension.Text = Separation.rSourceExtension.ToString
            Else
                ' With calculation off, the boxes are shown empty even though Separation still
                ' holds its earlier numbers.
                chkCalculate.CheckState = CheckState.Unchecked
                txtOER.Text = String.Empty
                txtProbability.Text = String.Empty
                txtXSource.Text = String.Empty
                txtYSource.Text = String.Empty
                txtSourceExtension.Text = String.Empty
            End If

        Catch ex As Exception
            IssueErrorMessage("Error initialising Separation Distance form." & vbNewLine &
                              ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        errPrv.Clear()

        ' Unticked means no validation: only the flag is cleared, and the stored numbers are left
        ' as they were.
        If Not chkCalculate.Checked Then
            Separation.bCalculate = False
            Close()
        ElseIf bCheckInput() Then
            ' Reached only when every check passed; chkCalculate.Checked is True here, so the flag
            ' is set on.
            Separation.bCalculate = chkCalculate.Checked
            Separation.rOER = CSng(txtOER.Text)
            Separation.rProbability = CSng(txtProbability.Text)
            Separation.rXSource = CSng(txtXSource.Text)
            Separation.rYSource = CSng(txtYSource.Text)
            Separation.rSourceExtension = CSng(txtSourceExtension.Text)

            Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs every check rather than stopping at the first failure, so each faulty box gets its own
    ''' marker; returns True only if no check set a message.
    ''' </summary>
    Public Function bCheckInput() As Boolean

        Dim sError As String = Nothing

        If txtOER.Text.Trim = String.Empty Then
            sError = "Insert the odor emission rate in ouE/s."
            errPrv.SetError(txtOER, sError)
        Else
            Dim rDummy As Single = CSng(txtOER.Text)
            ' The bounds are inclusive: 400 and 50000 pass, while 300 sets an error and makes the
            ' method return False, so nothing is stored.
            If rDummy < 400.0F Or rDummy > 50000.0F Then
                sError = "The equations are strictly valid for odor" & vbNewLine &
                         "emission rates between 400 and 50000 ouE/s."

                errPrv.SetError(txtOER, sError)

            End If
        End If

        If txtProbability.Text.Trim = String.Empty Then
            sError = "Insert the odor exceedance probability in %."
            errPrv.SetError(txtProbability, sError)
        Else
            Dim rDummy As Single = CSng(txtProbability.Text)
            ' Zero is rejected but 40 is accepted: 0 fails the first test, and 40.5 fails the
            ' second.
            If rDummy <= 0.0F Or rDummy > 40.0F Then
                sError = "The equations are strictly valid for odor" & vbNewLine &
                         "exceedance probability between 0 and 40 %."

                errPrv.SetError(txtProbability, sError)

            End If
        End If

        ' The source extension and both coordinates are checked only for emptiness, so any parsed
        ' number, including a negative one, is accepted.
        If txtSourceExtension.Text.Trim = String.Empty Then
            sError = "Insert a value for the source extension. Use 0 for a point source."

            errPrv.SetError(txtSourceExtension, sError)

        End If
        If txtXSource.Text.Trim = String.Empty Then
            sError = "Insert the X coordinate of the source in meter."
            errPrv.SetError(txtXSource, sError)
        End If
        If txtYSource.Text.Trim = String.Empty Then
            sError = "Insert the Y coordinate of the source in meter."
            errPrv.SetError(txtYSource, sError)
        End If

        ' sError holds only the last message set, but any non-Nothing value means at least one box
        ' failed.
        Return sError Is Nothing
    End Function

    ''' <summary>
    ''' After the helper call, a KeyAscii of 0 marks the key handled so the box drops it; any other
    ''' value replaces the typed character. The four handlers below do the same for their own boxes.
    ''' </summary>
    Private Sub txtOER_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOER.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtOER : AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtProbability_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtProbability.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtProbability : AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtXSource_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtXSource.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtXSource : AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtYSource_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtYSource.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtYSource : AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtSourceExtension_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSourceExtension.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtSourceExtension : AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the inputs usable only while calculation is ticked, both for user clicks and for
    ''' changes made in FillForm.
    ''' </summary>
    Private Sub chkCalculate_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalculate.CheckedChanged
        EnableElements(chkCalculate.Checked)
    End Sub

    ''' <summary>
    ''' Only toggles Enabled; the text is kept, so unticking and ticking again restores what was
    ''' typed.
    ''' </summary>
    Public Sub EnableElements(bEn As Boolean)
        txtOER.Enabled = bEn
        txtProbability.Enabled = bEn
        txtXSource.Enabled = bEn
        txtYSource.Enabled = bEn
        txtSourceExtension.Enabled = bEn
    End Sub

End Class
