<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the main window that the program's start makes, through its menus, buttons and dialogs.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ' Makes the main form as the program's start does.
    Private Class Start
        Inherits Global.Winning_Eleven_Archive_Explorer.My.MyApplication

        Function MainWindow() As Form1
            ' MainForm is only set once OnCreateMainForm has run, so the call must come before
            ' reading it.
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own empty temporary
    ''' folder.
    ''' </summary>
    ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    ''' <summary>
    ''' Field initializers run before the constructor body, so the form exists once New starts.
    ''' </summary>
    ReadOnly form As Form1 = New Start().MainWindow()

    Public Sub New()
        IO.Directory.CreateDirectory(folder)
        ' Mono's file dialogs would open in the folder of the last test, deleted by now.
        form.OpenFileDialog1.InitialDirectory = folder
        form.exportfile.InitialDirectory = folder
        form.importfile.InitialDirectory = folder
        ' The form must be shown before any test clicks on it, and the first test checks that it
        ' is visible.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' Deletes the folder recursively, together with every archive and export the test wrote
        ' into it.
        IO.Directory.Delete(folder, True)
    End Sub

    Shared Function Data(name As String) As Byte()
        ' Gives each name its own contents, so an export can be matched to its entry; "first"
        ' gives the 14 bytes of "bytes of first".
        Return Text.Encoding.ASCII.GetBytes("bytes of " & name)
    End Function

    ' Writes an archive laid out as Form1's import writes one, and opens it through File > Load.
    Function Load(ParamArray names As String()) As String
        Dim path As String = IO.Path.Combine(folder, "test.arc")
        Using writer As New IO.BinaryWriter(IO.File.Create(path))
            ' The header is 16 bytes: the 5-byte tag, 3 zero bytes, the entry count at offset 8,
            ' then 7 zero bytes.
            writer.Write(Text.Encoding.ASCII.GetBytes("WARC@"))
            writer.Write(New Byte(2) {})
            ' CByte throws an OverflowException above 255, so at most 255 names can be written.
            writer.Write(CByte(names.Length))
            writer.Write(New Byte(6) {})
            ' Data begins after the header and one 24-byte table entry per name; for three names
            ' that is 88, so with "first" taking 14 bytes, "second" starts at 102.
            Dim start As Integer = 16 + 24 * names.Length
            For Each name As String In names
                ' Each entry is a 16-byte name padded with NULs, then a little-endian Int32 size
                ' and offset. A 16-character name leaves no NUL at all, and non-ASCII characters
                ' become '?'.
                writer.Write(Text.Encoding.ASCII.GetBytes(name.PadRight(16, ChrW(0))))
                writer.Write(Data(name).Length)
                writer.Write(start)
                start += Data(name).Length
            Next
            For Each name As String In names
                writer.Write(Data(name))
            Next
        End Using
        ' The dialog handler is armed before the click, because the click does not return until
        ' the modal dialog is closed.
        Answer(path, "Open")
        form.LoadToolStripMenuItem.PerformClick()
        Return path
    End Function

    Function Export(index As Integer) As Byte()
        Dim path As String = IO.Path.Combine(folder, IO.Path.GetRandomFileName())
        form.ListBox1.SelectedIndex = index
        Answer(path, "Save")
        form.Button2.PerformClick()
        Return IO.File.ReadAllBytes(path)
    End Function

    Sub Import(name As String, data As Byte())
        Dim path As String = IO.Path.Combine(folder, IO.Path.GetRandomFileName())
        IO.File.WriteAllBytes(path, data)
        ' Import opens two dialogs in turn: the file to read, then a prompt for the entry's name.
        Answer(path, "Open", name, "OK")
        form.Button1.PerformClick()
    End Sub

    <Fact>
    Public Sub StartShowsForm1WithItsIcon()
        Assert.True(form.Visible)
        Assert.Equal(16, form.Icon.Width)
    End Sub

    <Fact>
    Public Sub LoadListsTheEntriesInOrder()
        Load("first", "second", "third")
        Assert.Equal({"first", "second", "third"}, form.ListBox1.Items.Cast(Of String))
        Assert.True(form.Button1.Enabled AndAlso form.Button2.Enabled)
    End Sub

    <Fact>
    Public Sub LoadEndsANameThatFillsItsSlot()
        Load("ABCDEFGHIJKLMNOP")
        Assert.Equal({"ABCDEFGHIJKLMNOP"}, form.ListBox1.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub ExportWritesTheSelectedEntrysBytes()
        Load("first", "second", "third")
        Assert.Equal(Data("second"), Export(1))
    End Sub

    <Fact>
    Public Sub ExportWithNothingSelectedAsksForNoFile()
        Load("first", "second", "third")
        Dim path As String = IO.Path.Combine(folder, "export")
        ' No dialog comes, so the still-running timer is disposed; left running, it would answer a
        ' later dialog.
        Dim unanswered As Timer = Answer(path, "Save")
        form.Button2.PerformClick()
        unanswered.Dispose()
        Assert.False(IO.File.Exists(path))
    End Sub

    <Fact>
    Public Sub ImportAddsANamedEntryLast()
        Dim path As String = Load("first", "second", "third")
        Import("new", Data("imported file"))
        Assert.Equal({"first", "second", "third", "new"}, form.ListBox1.Items.Cast(Of String))
        ' Offset 8 holds the entry count, so this shows the file on disk was rewritten with four
        ' entries.
        Assert.Equal(4, IO.File.ReadAllBytes(path)(8))
        For index As Integer = 0 To 2
            Assert.Equal(Data(form.ListBox1.Items(index)), Export(index))
        Next
        Assert.Equal(Data("imported file"), Export(3))
    End Sub

    <Fact>
    Public Sub ImportFitsANonAsciiNameInItsSlot()
        Load("first")
        Import("Zoé", Data("imported file"))
        Assert.Equal({"first", "Zoé"}, form.ListBox1.Items.Cast(Of String))
        Assert.Equal(Data("first"), Export(0))
        Assert.Equal(Data("imported file"), Export(1))
    End Sub

    <Fact>
    Public Sub ImportWithoutANameLeavesTheArchive()
        Dim path As String = Load("first", "second", "third")
        Dim before As Byte() = IO.File.ReadAllBytes(path)
        ' An empty string, unlike Nothing, clears the name box before OK is pressed.
        Import("", Data("imported file"))
        Assert.Equal(before, IO.File.ReadAllBytes(path))
    End Sub

    <Fact>
    Public Sub AboutShowsTitleAndVersionUntilOK()
        Dim info = Global.Winning_Eleven_Archive_Explorer.My.MyProject.Application.Info
        ' The test reads the default instance, so it only passes if the menu shows that same
        ' instance.
        Dim about As Form3 = Global.Winning_Eleven_Archive_Explorer.My.MyProject.Forms.Form3
        ' Nothing types no text, so it does not matter that Form3 has no editable box.
        Answer(Nothing, "OK")
        form.AboutToolStripMenuItem.PerformClick()
        Assert.Equal(info.Title & " " & info.Version.ToString, about.Label1.Text)
        ' Form3's button closes it, so it is hidden again once PerformClick returns.
        Assert.False(about.Visible)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        form.ExitToolStripMenuItem.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class
