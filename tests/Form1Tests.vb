Imports System.IO
Imports IniFilesManager

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test drives a shown Form1 through its menu items, toolbar and DoCommand, as the program does.
Public Class Form1Tests
    Implements IDisposable

    ' Mono's file dialogs may start in the Desktop folder, which must exist; it is read once.
    Private Shared ReadOnly Desktop As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' Each test gets its own folder under Desktop, so files a test writes or saves never meet
    ''' another test's files, and Dispose removes them all.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Desktop, Path.GetRandomFileName())).FullName
    Private ReadOnly Form As Form1

    ''' <summary>
    ''' The shared constructor runs before the first Form1Tests is built, so the variable is already
    ''' set when any form or file dialog is created.
    ''' </summary>
    Shared Sub New()
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Desktop)
    End Sub

    ''' <summary>
    ''' Showing the form puts it in Application.OpenForms, where Prompts skips it by its type when
    ''' it looks for the topmost dialog.
    ''' </summary>
    Public Sub New()
        Form = New Form1
        Form.Show()
    End Sub

    ''' <summary>
    ''' Runs after each test; the recursive delete also removes every file the test saved through a
    ''' dialog.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    ' Runs a command, answering the dialogs it shows; gives the prompts that were shown.
    Private Function Run(command As Action, ParamArray answers() As String) As List(Of String)
        ' The timer starts before the command, so any modal dialog the command opens is answered
        ' while the command blocks. Leaving the Using stops it, so it can't answer a later
        ' command's dialogs. For example, NewFile("Yes", "Save:" & file) clicks Yes on the save
        ' question, then types the path into the save dialog and clicks Save.
        Using dialogs As New Prompts(answers)
            command()
            Return dialogs.Shown
        End Using
    End Function

    Private Sub Press(button As ToolBarButton)
        ' ToolBar has no public way to click a button, so the protected OnButtonClick is invoked
        ' by reflection to raise ButtonClick as a real click would.
        GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(Form.ToolBar1, {New ToolBarButtonClickEventArgs(button)})
    End Sub

    Private Function NewFile(ParamArray answers() As String) As List(Of String)
        Return Run(Sub() Press(Form.ToolBarButton1), answers)
    End Function

    Private Function Save(ParamArray answers() As String) As List(Of String)
        Return Run(Sub() Press(Form.ToolBarButton3), answers)
    End Function

    ''' <summary>
    ''' Gives the full path, which tests use both to open the file and to compare with the window
    ''' title.
    ''' </summary>
    Private Function WriteFile(name As String, text As String) As String
        Dim file = Path.Combine(Folder, name)
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    <Fact>
    Public Sub Start_MainShowsTheWindowWithItsToolbarMenusAndStatus()
        ' Main blocks in its message loop, so the values are read in a timer tick inside that
        ' loop. The topmost open form is the one Main built, not the one from the constructor;
        ' closing it lets the loop end.
        Dim seen As String = Nothing
        Dim ticker As New Timer With {.Interval = 50}
        AddHandler ticker.Tick,
            Sub()
                ticker.Stop()
                Dim f = CType(Application.OpenForms(Application.OpenForms.Count - 1), Form1)
                seen = String.Join("|", f.Text, f.Menu.MenuItems(0).Text, f.Menu.MenuItems(1).Text, f.Menu.MenuItems(2).Text,
                    f.ToolBar1.Buttons.Count, f.ImageList1.Images.Count, f.SBP1.Text, f.SBP3.Text, f.SBP2.Text, f.TextBox1.Text)
                f.Close()
            End Sub
        ticker.Start()
        Form1.Main()
        Assert.Equal("Ini Files Manager|File|Modify|Options|7|6|Ready|Comm sign: "";""|File Type: Empty|; Insert here file text", seen)
    End Sub

    <Fact>
    Public Sub CommandLine_OpenFileWithAPathLoadsIt()
        Dim file = WriteFile("a.ini", "[Main]" & vbLf & "Key=1")
        ' No dialog is answered here, so loading by path must not show one.
        Form.DoCommand("Open File", file)
        Assert.Equal({"[Main]", "Key=1"}, Form.TextBox1.Lines)
        Assert.Equal("Ini Files Manager - " & file, Form.Text)
        Assert.Equal("File Type: .ini", Form.SBP2.Text)
    End Sub

    <Fact>
    Public Sub OpenFile_LoadsTheChosenFileWithoutCountingAsAnEdit()
        ' Saving first leaves nothing unsaved, so the empty prompt list from NewFile below shows
        ' that loading b.cfg did not count as an edit.
        Save("Save:" & Path.Combine(Folder, "saved.ini"))
        Dim file = WriteFile("b.cfg", "x=1")
        Run(Sub() Press(Form.ToolBarButton2), "Open:" & file)
        Assert.Equal("x=1", Form.TextBox1.Text)
        Assert.Equal("Ini Files Manager - " & file, Form.Text)
        Assert.Equal("File Type: .cfg", Form.SBP2.Text)
        ' Cancelling the menu's file dialog leaves the loaded text as it was.
        Run(Sub() Form.MenuItem2.PerformClick(), "Cancel")
        Assert.Equal("x=1", Form.TextBox1.Text)
        Assert.Empty(NewFile())
        Assert.Equal("", Form.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub NewFile_AsksToSaveChangedTextOnly()
        Dim file = Path.Combine(Folder, "new.ini")
        Form.TextBox1.Text = "k=v"
        Assert.Equal({"Do you want to save your file?"}, NewFile("Cancel"))
        Assert.Equal("k=v", Form.TextBox1.Text)
        ' Yes followed by Cancel in the save dialog still keeps the text, because nothing was
        ' saved.
        NewFile("Yes", "Cancel")
        Assert.Equal("k=v", Form.TextBox1.Text)
        NewFile("Yes", "Save:" & file)
        Assert.Equal({"k=v"}, IO.File.ReadAllLines(file))
        Assert.Equal("", Form.TextBox1.Text)
        Assert.Equal("Ini Files Manager", Form.Text)
        Assert.Equal("File Type: Empty", Form.SBP2.Text)
        Form.TextBox1.Text = "z"
        NewFile("No")
        Assert.Equal("", Form.TextBox1.Text)
        Form.TextBox1.Text = "z"
        ' new.ini already exists from the save above, so this save shows a second dialog, which is
        ' answered OK.
        Save("Save:" & file, "OK")
        Assert.Empty(NewFile())
        Assert.Equal("", Form.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub SaveFile_WritesEachLineAndOffersTheLastName()
        Dim opened = WriteFile("opened.ini", "x=1")
        Form.DoCommand("Open File", opened)
        Form.TextBox1.Text = "[Main]" & vbLf & "Key=1"
        Dim file = Path.Combine(Folder, "saved.cfg")
        Save("Save:" & file)
        ' Each line is written with a CRLF after it, the last one too: "[Main]" & vbLf & "Key=1"
        ' becomes "[Main]\r\nKey=1\r\n".
        Assert.Equal("[Main]" & vbCrLf & "Key=1" & vbCrLf, IO.File.ReadAllText(file))
        Assert.Equal("Ini Files Manager - " & file, Form.Text)
        Assert.Equal("File Type: .cfg", Form.SBP2.Text)
        Form.TextBox1.Text = "Key=2"
        ' Clicking Save without typing a name accepts the offered name. That is saved.cfg, the
        ' last name saved, not opened.ini, which the next assert shows is unchanged.
        Save("Save", "OK")
        Assert.Equal({"Key=2"}, IO.File.ReadAllLines(file))
        Assert.Equal({"x=1"}, IO.File.ReadAllLines(opened))
        Form.TextBox1.Text = "Key=3"
        Save("Cancel")
        Assert.Equal({"Key=2"}, IO.File.ReadAllLines(file))
    End Sub

    <Fact>
    Public Sub AddRoot_InsertsTheRootOnItsOwnLine()
        Form.TextBox1.Text = "k=v"
        ' An empty root name gives a second message and inserts nothing.
        Assert.Equal({"Insert a Root Name (without ""["" and ""]"")", "You must insert a String"},
                     Run(Sub() Press(Form.ToolBarButton5), "OK", "OK"))
        Assert.Equal("k=v", Form.TextBox1.Text)
        ' Setting Text puts the caret at the start, so the root goes above k=v.
        Run(Sub() Press(Form.ToolBarButton5), "OK:Main")
        Assert.Equal({"[Main]", "k=v"}, Form.TextBox1.Lines)
    End Sub

    <Fact>
    Public Sub AddValue_InsertsNameAndValueOrTheValueAlone()
        Form.TextBox1.Clear()
        Run(Sub() Press(Form.ToolBarButton7), "OK:Key", "OK:1")
        ' An empty value name leads to the only-a-value question. After it, just "2" is inserted.
        ' Each insertion ends with a line break, hence the trailing "".
        Assert.Equal({"Insert a Value Name", "Do you want to insert only a value?", "Insert Value"},
                     Run(Sub() Form.MenuItem9.PerformClick(), "OK", "OK", "OK:2"))
        Assert.Equal({"Key=1", "2", ""}, Form.TextBox1.Lines)
    End Sub

    <Fact>
    Public Sub AddComment_InsertsTheSignAndTheComment()
        Form.TextBox1.Clear()
        Run(Sub() Press(Form.ToolBarButton6), "OK:note")
        Assert.Equal({";note", ""}, Form.TextBox1.Lines)
    End Sub

    <Fact>
    Public Sub SetSign_ChangesTheSignThatAddCommentUses()
        Assert.Equal({"Insert the Comment Sign", "You must insert a sign"}, Run(Sub() Form.MenuItem12.PerformClick(), "OK", "OK"))
        Run(Sub() Form.MenuItem12.PerformClick(), "OK:#")
        Assert.Equal("Comm Sign: ""#""", Form.SBP3.Text)
        Form.TextBox1.Clear()
        Run(Sub() Form.MenuItem10.PerformClick(), "OK:note")
        Assert.Equal({"#note", ""}, Form.TextBox1.Lines)
    End Sub

    <Fact>
    Public Sub Find_SelectsTheFirstMatchIgnoringCase()
        Form.TextBox1.Text = "a=1" & vbLf & "Key=2"
        Run(Sub() Form.MenuItem14.PerformClick(), "OK:KEY")
        Assert.Equal("Key", Form.TextBox1.SelectedText)
        Assert.True(Form.MenuItem15.Enabled)
        ' A failed search shows a message and turns Find Next off again.
        Assert.Equal({"Insert text you want to find", "Cannot find: none"}, Run(Sub() Form.MenuItem14.PerformClick(), "OK:none", "OK"))
        Assert.False(Form.MenuItem15.Enabled)
    End Sub

    <Fact>
    Public Sub FindNext_TakesOverlappingMatchesThenGoesBackToTheFirst()
        ' "aa" matches "aA", "Aa" and "aA" at 0, 1 and 2, because each Find Next searches from one
        ' past the last start and ignores case. After 2 no match is left, so it goes back to 0.
        Form.TextBox1.Text = "aAaA"
        Run(Sub() Form.MenuItem14.PerformClick(), "OK:aa")
        Dim starts As New List(Of Integer) From {Form.TextBox1.SelectionStart}
        For i = 1 To 3
            Form.MenuItem15.PerformClick()
            starts.Add(Form.TextBox1.SelectionStart)
        Next
        Assert.Equal({0, 1, 2, 0}, starts)
        Assert.Equal(2, Form.TextBox1.SelectionLength)
    End Sub

    <Fact>
    Public Sub SetFont_OkSetsTheEditorFontAndCancelKeepsIt()
        Dim courier = Form.TextBox1.Font
        ' Cancel must leave the very same Font object in place, not just an equal one.
        Run(Sub() Form.MenuItem16.PerformClick(), "Cancel")
        Assert.Same(courier, Form.TextBox1.Font)
        Run(Sub() Form.MenuItem16.PerformClick(), "OK")
        Assert.Equal(Form.FontDialog1.Font, Form.TextBox1.Font)
        Assert.NotEqual(courier, Form.TextBox1.Font)
    End Sub

    <Fact>
    Public Sub Exit_EndsTheProgram()
        ' The second tick only comes if Exit left the window open.
        Dim ticks = 0
        Dim ticker As New Timer With {.Interval = 50}
        AddHandler ticker.Tick,
            Sub()
                ticks += 1
                If ticks = 1 Then Form.MenuItem6.PerformClick() Else Form.Close()
            End Sub
        ticker.Start()
        Application.Run(Form)
        ' The timer is disposed once the loop ends, so it can't tick into later tests.
        ticker.Dispose()
        Assert.Equal(1, ticks)
    End Sub
End Class
