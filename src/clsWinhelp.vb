#Region " Imports "


Imports Microsoft.VisualBasic.FileIO

#End Region


''' <summary>
''' Wraps the WinHelp API for one help file and one owner window. Every Show call does nothing until
''' SetHelpInfo has stored both.
''' </summary>
Class clsWinHelp
    '------------------------------------------------------------------------
    'API's and constants used for invoking Windows help (WINHELP32.EXE)
    '------------------------------------------------------------------------
    Private Declare Function WinHelpKey Lib "user32" Alias "WinHelpA" (ByVal hwnd As Integer, ByVal lpHelpFile As String, ByVal wCommand As Integer, ByVal dwData As String) As Integer
    Private Declare Function WinHelp Lib "user32" Alias "WinHelpA" (ByVal hwnd As Integer, ByVal lpHelpFile As String, ByVal wCommand As Integer, ByVal dwData As Integer) As Integer

    Private Const HELP_CONTEXT As Short = &H1S
    Private Const HELP_QUIT As Short = &H2S
    Private Const HELP_INDEX As Short = &H3S
    Private Const HELP_CONTENTS = &H3
    Private Const HELP_HELPONHELP As Short = &H4S
    Private Const HELP_SETINDEX As Short = &H5S
    Private Const HELP_SETCONTENTS = &H5
    Private Const HELP_CONTEXTPOPUP = &H8
    Private Const HELP_FORCEFILE = &H9
    Private Const HELP_KEY As Short = &H101S          'Display topic for keyword in HELP_DATA
    Private Const HELP_COMMAND = &H102      'Execute help macro in HELP_DATA
    Private Const HELP_PARTIALKEY = &H105   'Display topic for keyword in HELP_DATA
    Private Const HELP_MULTIKEY = &H201     'Display topic in ALink field of HELP_DATA(uses keyword table)
    Private Const HELP_SETWINPOS = &H203
    Private Const HELP_FINDER As Short = &HBS         'Display the 'Finder' dlg like the MS Book shortcut menu does
    'Variable to hold name of the Windows help file to display
    '------------------------------------------------------------------------

    Private HelpFile As String
    Private hwnd As Integer

    Public Sub ShowKeyList(ByRef sKey As String)

        'This method calls WinHelp to show a list of help topics
        'with keyword similar to sKey
        Dim sTopic As String

        ' Builds an AL macro with the keyword quoted between ` and '. The trailing Chr(0) ends the
        ' string passed as dwData.
        sTopic = "AL(`" & sKey & "', 1, `', `')" & Chr(0)
        If hwnd <> 0 And HelpFile <> "" Then
            WinHelpKey(hwnd, HelpFile, HELP_COMMAND, sTopic)
        End If

    End Sub

    Public Sub ShowContents()
        'This method calls WinHelp to display the Contents page of the Help File
        If hwnd <> 0 And HelpFile <> "" Then
            ' HELP_FINDER opens the Help Topics dialog and takes no data, hence 0.
            WinHelp(hwnd, HelpFile, HELP_FINDER, 0)
        End If
    End Sub

    Public Sub ShowPopup(ByRef lContext As Integer)
        'This method displays a help popup window at the mouse pointer
        If hwnd <> 0 And HelpFile <> "" Then
            ' lContext must be a context ID that is mapped in the help file.
            WinHelp(hwnd, HelpFile, HELP_CONTEXTPOPUP, lContext)
        End If
    End Sub

    Public Function SetHelpInfo(ByRef lHwnd As Integer, ByRef sHelpFile As String) As Boolean
        'This method sets the Hwnd and HelpFile properties prior to
        'calls to WinHelp

        'Test that file exists
        If Dir(sHelpFile) = "" Then
            ' A name that Dir cannot find leaves any previously stored window and file unchanged.
            SetHelpInfo = False
            Exit Function
        End If

        'Set properties
        hwnd = lHwnd
        HelpFile = sHelpFile
        SetHelpInfo = True

    End Function

    Public Sub ShowTopic(ByRef lContext As Integer)
        'This method displays the help topic for lContext
        If hwnd <> 0 And HelpFile <> "" Then
            WinHelp(hwnd, HelpFile, HELP_CONTEXT, lContext)
        End If
    End Sub

    Private Sub Class_Initialize_Renamed()
        HelpFile = ""
        hwnd = 0
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        'Close help file if still open
        If hwnd <> 0 And HelpFile <> "" Then
            ' This runs only when the garbage collector finalizes the object, so the help window
            ' closes at a time the collector chooses, not when the caller drops the reference.
            WinHelp(hwnd, HelpFile, HELP_QUIT, 0)
        End If
    End Sub

    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
