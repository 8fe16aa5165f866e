''' <summary>
''' Lets the user drag a marker over a backdrop to choose a placement as fractions (0 to 1) of its
''' width and height, with Y counted up from the bottom. The shared Positioning value picks the
''' element. Only the KML legend loads a clamped start position from frmKML, and OK copies the
''' readouts' three-decimal text back there.
''' </summary>
Public Class frmPositioner

    ''' <summary>
    ''' Holds fractions after SetInitialPosition, then the pixel offset of the cursor from
    ''' picObject's corner once a drag begins.
    ''' </summary>
    Dim Position As PointF

    Private Sub frmPositioner_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim MyToolTips As New ToolTip

        MyToolTips.SetToolTip(btnOk, "Store position and exit")
        MyToolTips.SetToolTip(btnClose, "Exit without positioning")

        'Displays the ToolTip.
        MyToolTips.Active = True

        txtXPosition.ReadOnly = True
        txtYPosition.ReadOnly = True
        ' Parenting to picMain puts picObject's Left and Top in picMain's coordinates, which the
        ' fraction maths depends on.
        picObject.Parent = picMain

        SetInitialPosition()

    End Sub

    Private Sub SetInitialPosition()

        ' Title, Legend and Notes leave Position at its default (0,0).
        Select Case Positioning
            Case ElementPositioning.KMLLegend
                Position.X = GetValue(frmKML.txtLegendX)
                Position.Y = GetValue(frmKML.txtLegendY)
            Case ElementPositioning.Title
            Case ElementPositioning.Legend
            Case ElementPositioning.Notes
            Case Else
                modUtilities.IssueErrorMessage("Error: Unknown object to position.")
        End Select

        ' For example, X 0.25 on a 400-pixel-wide picMain gives Left 100, and Y 0.25 on a
        ' 300-pixel-high one gives Top 225.
        picObject.Left = Position.X * picMain.Width
        ' Y counts up from the bottom edge, as in picObject_MouseMove.
        picObject.Top = (1 - Position.Y) * picMain.Height
        ' Shown as picObject_MouseMove shows them, so OK without a drag keeps the position.
        txtXPosition.Text = Position.X.ToString("f3")
        txtYPosition.Text = Position.Y.ToString("f3")

    End Sub

    ''' <summary>
    ''' Clamps to the 0 to 1 range: blank gives 0, "-0.2" gives 0 and "1.7" gives 1.
    ''' </summary>
    Private Function GetValue(tb As TextBox) As Single

        If Trim(tb.Text) = String.Empty Then
            GetValue = 0.0
        ElseIf CSng(tb.Text) < 0 Then
            GetValue = 0.0
        ElseIf CSng(tb.Text) > 1 Then
            GetValue = 1.0
        Else
            GetValue = CSng(tb.Text)
        End If

    End Function

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub picObject_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles picObject.MouseDown

        ' The offset is kept so that MouseMove moves the marker by the cursor's travel instead of
        ' snapping its corner to the cursor.
        Position.X = MousePosition.X - sender.Left
        Position.Y = MousePosition.Y - sender.Top

    End Sub

    Private Sub picObject_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles picObject.MouseMove

        If e.Button = MouseButtons.Left Then
            sender.Left = MousePosition.X - Position.X
            sender.Top = MousePosition.Y - Position.Y

            ' Reverses SetInitialPosition: Left 100 of 400 gives 0.250, and Top 225 of 300 gives 1
            ' - 0.75 = 0.250.
            Dim x As Single = sender.left / picMain.Width
            Dim y As Single = 1 - (sender.top / picMain.Height)

            txtXPosition.Text = x.ToString("f3")
            txtYPosition.Text = y.ToString("f3")
        End If

    End Sub

    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click

        Select Case Positioning
            Case ElementPositioning.KMLLegend
                frmKML.txtLegendX.Text = txtXPosition.Text
                frmKML.txtLegendY.Text = txtYPosition.Text
            Case ElementPositioning.Title
            Case ElementPositioning.Legend
            Case ElementPositioning.Notes
            Case Else
                modUtilities.IssueErrorMessage("Error: Unknown object to position.")
        End Select

        Me.Close()

    End Sub

End Class
