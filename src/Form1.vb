' A Windows Forms editor for INI-style text files that loads, edits and saves plain text and
' inserts section headers, key=value lines and comments at the caret. Toolbar buttons and menu
' items all route through DoCommand by command name. TextChanged sets HasBeenChanged unless
' IsWriting is True, and New File uses that flag to decide whether to offer a save first. FileName
' pre-fills the save dialog, and CSign is the prefix for inserted comments. Find stores SearchText
' and NextSearchIndex so that MenuItem15 can continue from the last match.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Shared Comment Sign
    Dim CSign As String
    ''' <summary>
    ''' Holds the query in lower case, so both Find and MenuItem15 compare lowered text.
    ''' </summary>
    Dim SearchText As String
    ''' <summary>
    ''' Start position for the next MenuItem15 search, one past the start of the last match, so
    ''' overlapping matches are found: searching "aa" in "aaa" selects index 0, then 1.
    ''' </summary>
    Dim NextSearchIndex As Integer

    'Shared Has Been Changed
    Dim HasBeenChanged As Boolean

    'Shared Is Writing
    Dim IsWriting As Boolean

    'Shared FileName
    Dim FileName As String

    ''' <summary>
    ''' Start offset for Find, taken from the first occurrence of the current selection.
    ''' </summary>
    Dim FindFrom As Integer

    ''' <summary>
    ''' Single-threaded apartment is required for the common dialogs (open, save, font) shown by
    ''' DoCommand.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        Application.Run(New Form1)
    End Sub


    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' The button caption is the command name, so it must match a Case label in DoCommand
        ' exactly; any other caption does nothing.
        DoCommand(e.Button.Text)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        DoCommand("Open File")
    End Sub


    ''' <summary>
    ''' Runs one editor command by name. filePath is only read by "Open File", as a path that
    ''' skips the dialog.
    ''' </summary>
    Sub DoCommand(ByVal command As String, Optional ByVal filePath As String = "")
        Select Case command
            Case "New File"
                If HasBeenChanged = False Then
                    TextBox1.Clear()
                    ' Clear raises TextChanged with IsWriting False, which sets HasBeenChanged to
                    ' True, so the flag has to be reset after clearing.
                    HasBeenChanged = False
                    Me.Text = "Ini Files Manager"
                    SBP2.Text = "File Type: Empty"
                Else
                    ' Choosing Cancel matches no Case, so the text and flag stay as they are.
                    Select Case MsgBox("Do you want to save your file?", MsgBoxStyle.YesNoCancel)
                        Case MsgBoxResult.Yes
                            DoCommand("Save File")
                            ' HasBeenChanged is only cleared if the save dialog was confirmed.
                            ' Cancelling it leaves the text as it is.
                            If HasBeenChanged = False Then
                                TextBox1.Clear()
                                HasBeenChanged = False
                                Me.Text = "Ini Files Manager"
                                SBP2.Text = "File Type: Empty"
                                Exit Select
                            End If
                        Case MsgBoxResult.No
                            TextBox1.Clear()
                            HasBeenChanged = False
                            Me.Text = "Ini Files Manager"
                            SBP2.Text = "File Type: Empty"
                    End Select
                End If
            Case "Open File"
                ' A non-empty path, passed from the command line at load, opens that file directly
                ' without the dialog.
                If filePath <> "" Then
                    Dim fin As New StreamReader(filePath)
                    ' While IsWriting is True, TextChanged does not set HasBeenChanged, so loading
                    ' a file does not count as an edit.
                    IsWriting = True
                    TextBox1.Text = fin.ReadToEnd
                    fin.Close()
                    SBP2.Text = "File Type: " + System.IO.Path.GetExtension(filePath)
                    Me.Text = "Ini Files Manager - " + filePath
                    FileName = filePath
                    IsWriting = False
                    ' Reset last, after IsWriting is False, so the file just loaded counts as
                    ' unchanged.
                    HasBeenChanged = False
                Else
                    If Ofd1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        FileName = Ofd1.FileName
                        Dim fin As New StreamReader(Ofd1.FileName)
                        IsWriting = True
                        TextBox1.Text = fin.ReadToEnd
                        fin.Close()
                        SBP2.Text = "File Type: " + System.IO.Path.GetExtension(Ofd1.FileName)
                        Me.Text = "Ini Files Manager - " + Ofd1.FileName
                        IsWriting = False
                        HasBeenChanged = False
                    End If
                End If
            Case "Save File"
                ' Pre-fills the dialog with the current file's path. It is empty for a new
                ' document.
                Sfd1.FileName = FileName
                If Sfd1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim i As Integer

                    ' The file is overwritten in UTF-8, the encoding Open File reads. Every line,
                    ' including the last, ends with a line break.
                    Dim fout As New StreamWriter(Sfd1.FileName)
                    For i = 0 To TextBox1.Lines.Length - 1
                        ' TextBox1.Lines splits on CR, LF or CRLF, so lines inserted with vbLf by
                        ' the Add commands are written out with vbCrLf.
                        fout.Write(TextBox1.Lines(i) + vbCrLf)
                    Next
                    fout.Close()

                    Me.Text = "Ini Files Manager - " + Sfd1.FileName
                    FileName = Sfd1.FileName
                    SBP2.Text = "File Type: " + System.IO.Path.GetExtension(Sfd1.FileName)
                    IsWriting = False
                    HasBeenChanged = False
                End If
            Case "Add Root"
                Dim rootName As String = InputBox("Insert a Root Name (without ""["" and ""]"")", "Insert Root")
                If rootName <> "" Then
                    ' Assigning SelectedText replaces the current selection, or inserts at the
                    ' caret when nothing is selected.
                    TextBox1.SelectedText = "[" + rootName + "]" + vbLf
                Else
                    MsgBox("You must insert a String")
                End If
            Case "Add Value"
                Dim valueName As String = InputBox("Insert a Value Name", "Insert Value Name")
                If valueName <> "" Then
                    Dim value As String = InputBox("Insert Value", "Insert Value")
                    TextBox1.SelectedText = valueName + "=" + value + vbLf
                Else
                    ' An empty name, including a cancelled InputBox, offers to insert a bare value
                    ' line with no "=".
                    If MsgBox("Do you want to insert only a value?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        TextBox1.SelectedText = InputBox("Insert Value", "Insert Value") + vbLf
                    End If
                End If
            Case "Add Comment"
                Dim comment As String = InputBox("Insert a Comment (Whithout: """ + CSign + """)", "Insert Comment")
                ' The comment is not checked for emptiness, so an empty input still inserts a line
                ' holding only the sign.
                TextBox1.SelectedText = CSign + comment + vbLf
            Case "Set Sign"
                Dim sign As String = InputBox("Insert the Comment Sign", "Set Comment Sign")
                If sign <> "" Then
                    CSign = sign
                    SBP3.Text = "Comm Sign: " + """" + CSign + """"
                Else
                    MsgBox("You must insert a sign")
                End If
            Case "Find"
                Dim findText As String = InputBox("Insert text you want to find", "Find")
                Dim lowerText As String
                Dim start As Integer
                If findText <> "" Then
                    SearchText = findText.ToLower
                    lowerText = TextBox1.Text
                    lowerText = lowerText.ToLower

                    ' With nothing selected, IndexOf("") returns 0 and the search starts at the
                    ' top. Otherwise it starts at the first exact-case occurrence of the selected
                    ' text, which may come before the caret.
                    FindFrom = TextBox1.Text.IndexOf(TextBox1.SelectedText)
                    ' ToLower maps character by character, so indexes found in lowerText line up
                    ' with TextBox1.Text for the Select call.
                    start = lowerText.IndexOf(findText.ToLower, FindFrom)
                    If start <> -1 Then
                        TextBox1.Select(start, findText.Length)
                        ' Stores the position after the match start, so MenuItem15 finds the next
                        ' occurrence rather than this one again.
                        NextSearchIndex = start + 1
                        ' Find Next is enabled only after a successful Find, which also sets
                        ' SearchText.
                        MenuItem15.Enabled = True
                    Else
                        MsgBox("Cannot find: " + findText)
                        MenuItem15.Enabled = False
                    End If
                End If
            Case "Set Font"
                If (FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    TextBox1.Font = FontDialog1.Font
                End If
        End Select

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        DoCommand("New File")
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        DoCommand("Save File")
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Application.Exit()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        DoCommand("Add Root")
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        DoCommand("Add Value")
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        DoCommand("Add Comment")
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        DoCommand("Set Sign")
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Default comment sign for INI files. It can be changed later with Set Sign.
        CSign = ";"
        Dim args() As String = System.Environment.GetCommandLineArgs
        ' Element 0 is the program path, so a length other than 1 means arguments were passed. For
        ' example, "app.exe settings.ini" gives length 2, and args(1) is "settings.ini".
        If args.Length <> 1 Then
            If System.IO.File.Exists(args(1)) = True Then
                DoCommand("Open File", args(1))
            End If
        End If
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        DoCommand("Find")
    End Sub

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        Dim lowerText As String
        lowerText = TextBox1.Text
        lowerText = lowerText.ToLower
        Try
            ' IndexOf returns -1 when no later match exists, and Select then throws, which leads
            ' to the Catch block.
            NextSearchIndex = lowerText.IndexOf(SearchText, NextSearchIndex)
            TextBox1.Select(NextSearchIndex, SearchText.Length)
            NextSearchIndex = NextSearchIndex + 1
        Catch
            ' After a failed search, the selection is set to the first exact-case occurrence of
            ' the currently selected text, and searching resumes just after it.
            NextSearchIndex = TextBox1.Text.IndexOf(TextBox1.SelectedText)
            TextBox1.Select(NextSearchIndex, SearchText.Length)
            NextSearchIndex = NextSearchIndex + 1
        End Try
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        DoCommand("Set Font")
    End Sub


    ''' <summary>
    ''' Only the first edit after a load, save or clear matters. Later changes leave the flag True
    ''' until one of those resets it.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If IsWriting = False Then
            If HasBeenChanged = False Then
                HasBeenChanged = True
            End If
        End If
    End Sub


End Class
