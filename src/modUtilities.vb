Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Friend Module modUtilities
    ''' <summary>
    ''' Keypress filter for a numeric TextBox: the caller passes the typed character code by
    ''' reference, and setting it to 0 discards the key. Backspace (8) always passes. With bReali, a
    ''' comma becomes a period. For example, typing "," into "3" yields "3.", but typing it into
    ''' "3.5" is rejected because a period is already present.
    ''' </summary>
    Public Sub AccettaSoloNumeri(ByRef CodiceASCII As Short, ByRef tBox As System.Windows.Forms.TextBox, ByRef bNegativi As Boolean, ByRef bReali As Boolean)
        ' sono accettati solo valori numerici, virgola o segno di accapo
        If CodiceASCII <> 8 Then ' se non è backspace
            If bReali = True Then
                ' cambio la virgola in punto
                If CodiceASCII = 44 Then CodiceASCII = 46
                ' se è inserito un punto di separazione
                If CodiceASCII = 46 Then
                    ' blocco tutto se il punto è già inserito
                    If InStr(1, tBox.Text, ".") <> 0 Then CodiceASCII = 0
                    ' A period leaves here, so it skips the sign and digit checks below. Without
                    ' bReali, a period is not handled here and is rejected by the below-48 test.
                    Exit Sub
                End If
            End If
            ' Enter is swallowed, so it neither beeps nor reaches the form, and focus is kept on
            ' the box.
            If CodiceASCII = 13 Then 'acapo
                CodiceASCII = 0
                tBox.Focus()
                Exit Sub
            End If
            ' With bNegativi, a minus sign is accepted only if the text holds none yet, wherever
            ' the caret is. Other printable symbols from 32 to 47 are dropped, while control codes
            ' below 32 (for example Ctrl+C = 3) pass through. Without bNegativi, every code below
            ' 48 is dropped, control codes included.
            If CodiceASCII < 48 Then    ' cioè è minore di 0
                If bNegativi = True Then
                    If CodiceASCII = 45 Then 'se è un segno meno
                        ' cerchiamo il segno meno già presente
                        If InStr(1, tBox.Text, "-") <> 0 Then CodiceASCII = 0
                    ElseIf CodiceASCII >= 32 Then
                        CodiceASCII = 0
                    End If
                Else
                    CodiceASCII = 0
                    Exit Sub
                End If
            End If
            ' Anything above '9' (57) is rejected, letters included.
            If (CodiceASCII > 57) Then CodiceASCII = 0
        End If
    End Sub

    Public Sub DisableTxt(ByRef tB As TextBox)
        tB.Enabled = False
        tB.ForeColor = System.Drawing.Color.Black
        ' RGB builds an OLE colour value, so it is converted with FromOle rather than used as a
        ' Color.
        tB.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(230, 230, 230))
    End Sub

    Public Sub EnableTxt(ByRef tB As TextBox)
        tB.Enabled = True
        tB.ForeColor = System.Drawing.Color.Black
        tB.BackColor = System.Drawing.Color.White
    End Sub

    ''' <summary>
    ''' The yellow highlight lasts only while the modal message box is open. The box is then set to
    ''' White whatever its earlier colour, and given focus so the user can correct it.
    ''' </summary>
    Public Sub txtIssueError(ByRef txtBox As System.Windows.Forms.TextBox, erMsg As String)
        txtBox.BackColor = System.Drawing.Color.Yellow
        MessageBox.Show(erMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        txtBox.BackColor = Color.White
        txtBox.Focus()
    End Sub

    ''' <summary>
    ''' Shifts each character code up by a character of the upper-cased password and wraps with And
    ''' 255, so the password is case-insensitive. The key index (x Mod Len) + 1 starts at the second
    ''' password character: with "AB", x = 1 uses 'B' and x = 2 uses 'A'. For example, 'a' (97) +
    ''' 'B' (66) = 163. An empty password returns the text unchanged.
    ''' </summary>
    Public Function EncryptText(ByRef strText As String, strPwd As String)
        Dim x, y As Short
        Dim strBuff As String = String.Empty

        strPwd = UCase(strPwd)

        If Len(strPwd) <> 0 Then
            For x = 1 To Len(strText)
                ' get ascii value of character
                y = Asc(Mid$(strText, x, 1))

                ' add another character from pwd to scramble it up
                y = y + Asc(Mid$(strPwd, (x Mod Len(strPwd)) + 1, 1))
                ' assign to output string
                strBuff = strBuff & Chr(y And 255)
            Next
        Else
            strBuff = strText
        End If
        Return strBuff
    End Function

    ''' <summary>
    ''' Exact inverse of EncryptText: it subtracts the same password character at the same position.
    ''' And 255 folds negative results back into 0–255, so 163 - 66 gives 97 ('a') again. Both
    ''' routines must keep the same key indexing for round trips to work.
    ''' </summary>
    Public Function DecryptText(ByRef strText As String, strPwd As String)
        Dim x As Short  ' for next loop
        Dim y As Short
        Dim strBuff As String = String.Empty

        strPwd = UCase(strPwd)

        If Len(strPwd) <> 0 Then
            For x = 1 To Len(strText)
                ' get ascii value of character
                y = Asc(Mid$(strText, x, 1))
                ' take away a character from pwd to unscramble it up
                y = y - Asc(Mid$(strPwd, (x Mod Len(strPwd)) + 1, 1))
                ' assign to output string
                strBuff = strBuff & Chr(y And 255)
            Next
        Else
            strBuff = strText
        End If
        Return strBuff
    End Function

    ''' <summary>
    ''' Splits a colour integer with red in the low byte, green in the middle byte and blue in the
    ''' high byte into "RRR,GGG,BBB". Each part is formatted with "0##" to three digits, so 5
    ''' becomes "005".
    ''' </summary>
    Public Function RGBColorToValue(ByRef lColor As Integer) As String
        Dim sColor As String = String.Empty
        Dim R, G, B As Byte
        If lColor < 256 Then
            sColor = Trim(Format(lColor, "0##")) + ",000,000"
        ElseIf lColor > 255 And lColor < 65536 Then
            R = lColor Mod 256
            G = Int(lColor / 256)
            sColor = Trim(Format(R, "0##")) & "," & Trim(Format(G, "0##")) & ",000"
        ElseIf lColor > 65535 Then
            B = Int(lColor / 65536)
            Dim lSomma As Integer
            Dim iR, iG As Byte
            lSomma = lColor Mod 65536
            If lSomma < 256 Then
                sColor = Trim(Format(lSomma, "0##")) & ",000," & Trim(Format(B, "0##"))
            Else
                iR = lSomma Mod 256
                iG = Int(lSomma / 256)
                sColor = Trim(Format(iR, "0##")) & "," & Trim(Format(iG, "0##")) & "," & Trim(Format(B, "0##"))
            End If
        End If
        Return sColor
    End Function

    ''' <summary>
    ''' The sign of the degrees is applied to minutes and seconds too. For example, -10°, 30', 0"
    ''' gives -10 - 0.5 = -10.5, not -9.5. A zero degree value always counts as positive.
    ''' </summary>
    Public Function dDegMinSec2DegDec(ByRef dDeg As Double, ByRef dMin As Double, ByRef dSec As Double) As Double
        Dim dResult, dSign As Double

        If dDeg >= 0 Then
            dSign = 1
        Else
            dSign = -1
        End If

        dResult = dDeg + dSign * dMin / 60 + dSign * dSec / 3600

        Return dResult
    End Function

    ''' <summary>
    ''' Works on the absolute value and splits off the whole degrees, then the whole minutes, with
    ''' the remainder in seconds. It returns "D#M#S" with '#' as the separator and a leading "-"
    ''' when negative. For example, -10.5 gives D = 10, M = 30 and S = 0, so the result is
    ''' "-10#30#0". Seconds are not rounded, so floating-point residue can appear in S.
    ''' </summary>
    Public Function sDegDec2DegMinSec(ByRef dDegDec As Double) As String
        Dim sResult As String
        Dim D, M, S, dTmp As Double
        Dim sign As Double

        dTmp = dDegDec
        If dTmp < 0 Then
            sign = -1
            dTmp = Math.Abs(dTmp)
        Else
            sign = 1
        End If
        D = Int(dTmp) : dTmp = dTmp - D
        M = Int(dTmp * 60) : dTmp = dTmp * 60 - M
        S = dTmp * 60
        D = sign * D
        ' Str always uses a period for decimals and pads positive numbers with a leading space,
        ' hence the Trim calls.
        sResult = If(sign < 0, "-", "") & Trim(Str(Math.Abs(D))) & "#" & Trim(Str(M)) & "#" & Trim(Str(S))
        Return sResult
    End Function

    ''' <summary>
    ''' Text that fits is returned trimmed. Limits below 16 cut the trimmed text, and a negative
    ''' limit is clamped to 0, which gives an empty string. Longer limits keep a head of iMaxLength
    ''' - 16 characters, then "...", then a 13-character tail. For example, a limit of 20 gives 4 +
    ''' 3 + 13 = 20 characters.
    ''' </summary>
    Public Function sTruncateString(ByRef sString As String, ByRef iMaxLength As Short) As String
        Dim sResult As String

        If Len(Trim(sString)) <= iMaxLength Then
            sResult = Trim(sString)
        ElseIf iMaxLength < 16 Then
            sResult = Mid(Trim(sString), 1, Math.Max(CInt(iMaxLength), 0))
        Else
            sResult = Mid(sString, 1, iMaxLength - 16) & "..." & Mid(sString, Len(Trim(sString)) - 13 + 1, 13)
        End If
        Return sResult
    End Function

    ''' <summary>
    ''' Four-character input is taken as is. One or two characters use a pivot at 70: "85" becomes
    ''' 1985 and "69" becomes 2069. Lengths 3 and above 4 give -1. An empty or non-numeric string
    ''' makes CType throw instead of returning -1.
    ''' </summary>
    Public Function iGetYear(ByRef sStr As String) As Short
        Dim iYear As Short

        If Len(sStr) = 4 Then
            iYear = CType(sStr, Short)
        ElseIf Len(sStr) <= 2 Then
            iYear = CType(sStr, Short)
            ' see if year >= 70 , then it's the previuos century
            ' else the current century

            If iYear >= 70 Then
                iYear += 1900
            Else
                iYear += 2000
            End If
        Else
            iYear = -1
        End If
        Return iYear
    End Function

    Public Sub ShowFile(sFile As String)
        ' Checks that the file exists before handing it to the desktop, so a missing file gives a
        ' message box instead of a launch error.
        If File.Exists(sFile) Then
            OpenDocument(sFile)
        Else
            MessageBox.Show("Unable to load file " & vbCrLf & sFile,
                            "WindRose PRO",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Makes a real web request, and any exception during the request or response, such as an HTTP
    ''' error status, means unavailable. The Uri is built before the Try block, so a malformed link
    ''' throws to the caller instead of returning False.
    ''' </summary>
    Friend Function WebSiteIsAvailable(ByVal linkText As String) As Boolean
        Dim moduleAddress As System.Uri = New System.Uri(linkText)
        Dim result As Boolean

        Try
            ' The response is closed at once to release the connection; only its success matters.
            System.Net.WebRequest.Create(moduleAddress).GetResponse().Close()
            result = True
        Catch ex As Exception
            result = False
        End Try

        moduleAddress = Nothing

        Return result
    End Function

    ''' <summary>
    ''' Checks run in the order empty, IsNumeric, Integer.Parse, range. Each failure first switches
    ''' ttab to page iTab so the box is visible, then warns, selects the text and focuses it.
    ''' IsNumeric also accepts text such as "2.5" or "1e3", which Integer.Parse rejects; in that
    ''' case the parse exception's own message is shown.
    ''' </summary>
    Friend Function IsValidInteger(tb As TextBox,
                          sMsg_Empty As String,
                          sMsg_NonNumeric As String,
                          Optional ttab As TabControl = Nothing,
                          Optional iTab As Integer = 0,
                          Optional iMinVal As Integer = Integer.MinValue,
                          Optional iMaxVal As Integer = Integer.MaxValue,
                          Optional sMsg_Outside As String = "") As Boolean

        Dim sValore As String
        Dim lVal As Integer
        sValore = tb.Text

        If sValore.Length < 1 Then
            If ttab IsNot Nothing Then
                ttab.SelectedIndex = iTab
            End If
            txtIssueError(tb, sMsg_Empty)
            tb.Focus()
            Return False
        End If

        If Not IsNumeric(sValore) Then
            If ttab IsNot Nothing Then
                ttab.SelectedIndex = iTab
            End If
            txtIssueError(tb, sMsg_NonNumeric)
            tb.Select(0, sValore.Length)
            tb.Focus()
            Return False
        End If

        Try
            lVal = Integer.Parse(sValore)
        Catch ex As Exception
            If ttab IsNot Nothing Then
                ttab.SelectedIndex = iTab
            End If
            txtIssueError(tb, ex.Message)
            tb.Select(0, sValore.Length)
            tb.Focus()
            Return False
        End Try

        ' Integer.MinValue and Integer.MaxValue mean "no bound", so a bound is checked only when
        ' it was passed. For example, with bounds 1 and 12, "13" fails; with only a minimum of 0,
        ' "-3" fails.
        If (iMinVal > Integer.MinValue) And (iMaxVal < Integer.MaxValue) Then
            If (lVal < iMinVal) Or (lVal > iMaxVal) Then
                If ttab IsNot Nothing Then
                    ttab.SelectedIndex = iTab
                End If
                txtIssueError(tb, sMsg_Outside)
                tb.Select(0, sValore.Length)
                tb.Focus()
                Return False
            End If
        Else
            If (iMinVal > Integer.MinValue) Then
                If (lVal < iMinVal) Then
                    If ttab IsNot Nothing Then
                        ttab.SelectedIndex = iTab
                    End If
                    txtIssueError(tb, sMsg_Outside)
                    tb.Select(0, sValore.Length)
                    tb.Focus()
                    Return False
                End If
            End If
            If (iMaxVal < Integer.MaxValue) And (lVal > iMaxVal) Then
                If ttab IsNot Nothing Then
                    ttab.SelectedIndex = iTab
                End If
                txtIssueError(tb, sMsg_Outside)
                tb.Select(0, sValore.Length)
                tb.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same sequence as IsValidInteger, parsing with Double.Parse. Double.MinValue and
    ''' Double.MaxValue serve as the "no bound" markers.
    ''' </summary>
    Friend Function IsValidDouble(tb As TextBox,
                          sMsg_Empty As String,
                          sMsg_NonNumeric As String,
                          Optional ttab As TabControl = Nothing,
                          Optional iTab As Integer = 0,
                          Optional dMinVal As Double = Double.MinValue,
                          Optional dMaxVal As Double = Double.MaxValue,
                          Optional sMsg_Outside As String = "") As Boolean

        Dim sValore As String
        Dim lVal As Double
        sValore = tb.Text

        If sValore.Length < 1 Then
            If ttab IsNot Nothing Then
                ttab.SelectedIndex = iTab
            End If
            txtIssueError(tb, sMsg_Empty)
            tb.Focus()
            Return False
        End If

        If Not IsNumeric(sValore) Then
            If ttab IsNot Nothing Then
                ttab.SelectedIndex = iTab
            End If
            txtIssueError(tb, sMsg_NonNumeric)
            tb.Select(0, sValore.Length)
            tb.Focus()
            Return False
        End If

        Try
            lVal = Double.Parse(sValore)
        Catch ex As Exception
            If ttab IsNot Nothing Then
                ttab.SelectedIndex = iTab
            End If
            txtIssueError(tb, ex.Message)
            tb.Select(0, sValore.Length)
            tb.Focus()
            Return False
        End Try

        If (dMinVal > Double.MinValue) And (dMaxVal < Double.MaxValue) Then
            If (lVal < dMinVal) Or (lVal > dMaxVal) Then
                If ttab IsNot Nothing Then
                    ttab.SelectedIndex = iTab
                End If
                txtIssueError(tb, sMsg_Outside)
                tb.Select(0, sValore.Length)
                tb.Focus()
                Return False
            End If
        Else
            If (dMinVal > Double.MinValue) Then
                If (lVal < dMinVal) Then
                    If ttab IsNot Nothing Then
                        ttab.SelectedIndex = iTab
                    End If
                    txtIssueError(tb, sMsg_Outside)
                    tb.Select(0, sValore.Length)
                    tb.Focus()
                    Return False
                End If
            End If
            If (dMaxVal < Double.MaxValue) And (lVal > dMaxVal) Then
                If ttab IsNot Nothing Then
                    ttab.SelectedIndex = iTab
                End If
                txtIssueError(tb, sMsg_Outside)
                tb.Select(0, sValore.Length)
                tb.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Paints over anything drawn directly on the control surface with its back colour, then drops
    ''' the Image, which removes both kinds of content.
    ''' </summary>
    Public Sub ClearPictureBox(pic As PictureBox)
        Dim grDisplay As Graphics
        grDisplay = pic.CreateGraphics
        grDisplay.Clear(pic.BackColor)
        grDisplay.Dispose()
        pic.Image = Nothing
    End Sub

    ''' <summary>
    ''' Streams the file through SHA-1 with an 8192-byte buffer and returns the hash bytes as
    ''' hexadecimal text. On any error it shows a message and returns an empty string, so callers
    ''' must treat an empty string as failure.
    ''' </summary>
    Public Function GetSHA1(sF As String) As String
        Try
            Dim fs As New FileStream(sF, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
            Dim shaM As New SHA1CryptoServiceProvider()

            shaM.ComputeHash(fs)

            fs.Close()

            Dim b As Byte
            Dim sb As New StringBuilder()

            For Each b In shaM.Hash
                sb.Append(String.Format("{0:X1}", b))
            Next

            Return sb.ToString
        Catch ex As Exception
            IssueErrorMessage("Error getting SHA-1" + vbCrLf + ex.Message)

            Return String.Empty
        End Try
    End Function

    Public Sub IssueErrorMessage(sMsg As String)
        MessageBox.Show(sMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Sub GoToURL(sURL As String)
        ' The availability probe is a blocking request on the caller's thread and runs before the
        ' browser is launched.
        If WebSiteIsAvailable(sURL) Then
            OpenDocument(sURL)
        Else
            MessageBox.Show("Unable to connect to Internet." & vbCrLf &
                        "Please check the network connection.",
                        "No Response",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Public Sub PickColor(btn As Button)
        Dim dlg As New ColorDialog
        ' The dialog opens on the button's current colour. Cancel leaves the button unchanged.
        dlg.Color = btn.BackColor
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            btn.BackColor = dlg.Color
        End If
        dlg = Nothing
    End Sub

    ''' <summary>
    ''' Whitespace-only text counts as empty. True means invalid, and the warning appears only in
    ''' that case.
    ''' </summary>
    Public Function bTextFieldIsEmpty(txt As TextBox, sMsg As String) As Boolean
        If txt.Text.Trim = String.Empty Then
            bTextFieldIsEmpty = True
            txtIssueError(txt, sMsg)
        Else
            bTextFieldIsEmpty = False
        End If
    End Function

    ''' <summary>
    ''' If rValue < 0 leaves the texfield empty
    ''' </summary>
    ''' <param name="txt">TextField to fill</param>
    ''' <param name="rValue">Value with which to fill the textfield</param>
    Public Sub FillTextField(txt As TextBox, rValue As Single)
        If rValue < 0 Then
            txt.Text = String.Empty
            Return
        End If
        ' ToString follows the current culture, so 2.5 shows as "2,5" where the comma is the
        ' decimal separator.
        txt.Text = rValue.ToString
    End Sub

    ''' <summary>
    ''' A missing file is silently skipped, and a failed delete is reported in a message box instead
    ''' of being thrown.
    ''' </summary>
    Public Sub DeleteFile(sFile As String)
        Try
            If File.Exists(sFile) Then
                File.Delete(sFile)
            End If
        Catch ex As Exception
            IssueErrorMessage("Unable to delete file " & sFile & vbCrLf &
                              ex.Message)
        End Try
    End Sub

    Public Function DateValidated(sString As String) As Date
        Dim dResult As Date = Nothing
        Try
            ' Tries the current culture first. Only a FormatException leads to a second try with
            ' UserCultureInfo; if that also fails, its exception reaches the caller.
            dResult = Date.Parse(sString)
        Catch ex As FormatException
            dResult = Date.Parse(sString,
                                UserCultureInfo)

        End Try

        Return dResult
    End Function

    ''' <summary>
    ''' Opens a document or a link with the desktop's program for it: through the shell on
    ''' Windows, through xdg-open elsewhere, since Mono can't start a document itself.
    ''' </summary>
    Public Sub OpenDocument(sTarget As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' A file path gets the platform's separator; links (http, mailto) hold a colon and
            ' stay as they are.
            If Not sTarget.Contains(":") Then sTarget = sTarget.Replace("\"c, Path.DirectorySeparatorChar)
            ' The argument is wrapped in double quotes so a path containing spaces reaches
            ' xdg-open as one argument.
            Process.Start("xdg-open", """" & sTarget & """")
        Else
            Process.Start(sTarget)
        End If
    End Sub

    Public Sub OpenFile(sFileToOpen As String)
        ' Same existence check as ShowFile, so a missing path gives an error box instead of a
        ' failed launch.
        If File.Exists(sFileToOpen) Then
            OpenDocument(sFileToOpen)
        Else
            MessageBox.Show("Unable to open file" & vbCrLf &
                            sFileToOpen,
                            "WindRose PRO",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End If
    End Sub
End Module
