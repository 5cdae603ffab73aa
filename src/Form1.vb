''' <summary>
''' Lists, extracts and appends entries of a single-file archive whose header holds an entry count
''' and a table of fixed 24-byte records. Loading parses the table into ListBox1 and enables both
''' buttons. Export and import reopen the path chosen in OpenFileDialog1, so a load must come first.
''' Export seeks to a record's size and start fields and copies that byte range out. Import builds a
''' complete new archive in a MemoryStream with one more record and shifted offsets, writes it over
''' the original file, then reparses it to refresh the list.
''' </summary>
Public Class Form1
    Dim archivestream As IO.FileStream
    Dim archivebreader As IO.BinaryReader
    Dim archivebwriter As IO.BinaryWriter
    Dim afsname As String
    Dim endread As Boolean
    Dim filestart As Integer
    Dim filesize As Integer
    Dim temparc As IO.MemoryStream
    Dim temparcw As IO.BinaryWriter
    Dim exportfiles As IO.FileStream
    Dim exportfilew As IO.BinaryWriter
    Dim importnewfile As IO.FileStream
    Dim buffer() As Byte
    Dim buffer2() As Byte
    ''' <summary>
    ''' Latin-1 maps each character to exactly one byte, so a 16-character name fills its 16-byte
    ''' slot and byte values read back unchanged.
    ''' </summary>
    Dim namesencoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("iso-8859-1")
    Private Sub LoadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ListBox1.Items.Clear()
            ' The list is cleared before parsing so its indexes line up with record numbers, which
            ' export and import rely on.
            archivestream = New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
            archivebreader = New IO.BinaryReader(archivestream, namesencoding)

            archivestream.Seek(8, IO.SeekOrigin.Begin)
            ' The entry count is the single byte at offset 8, so an archive lists at most 255
            ' entries. Index entries start at offset 16 and take 24 bytes each: a 16-byte
            ' zero-padded name, one Latin-1 byte per character, then the size and the start
            ' offset as Int32.
            For afsnumber As Integer = 1 To archivebreader.ReadByte
                afsname = ""
                endread = False
                ' Record n begins at 16 + 24*(n-1), so the third entry starts at 64.
                archivestream.Seek(16 + 24 * (afsnumber - 1), IO.SeekOrigin.Begin)
                Do
                    ' Peek one byte, then step back so ReadChar consumes it; a zero byte or the
                    ' 16th character ends the name.
                    If archivebreader.ReadByte <> 0 Then
                        archivestream.Seek(-1, IO.SeekOrigin.Current)
                        afsname = afsname & archivebreader.ReadChar
                    Else
                        endread = True
                    End If
                Loop Until endread = True Or afsname.Length = 16
                ListBox1.Items.Add(afsname)
            Next
            Button1.Enabled = True
            Button2.Enabled = True
            ' Closing here releases the file so the other handlers can reopen it with
            ' FileMode.Open.
            archivestream.Close()
            archivebreader.Close()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Export needs a selected entry and reads the archive at the path chosen by the last load.
        If ListBox1.SelectedIndex <> -1 AndAlso exportfile.ShowDialog = Windows.Forms.DialogResult.OK Then
            archivestream = New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
            archivebreader = New IO.BinaryReader(archivestream)
            ' Adding 16 skips the name and lands on the size field, so selected index 2 reads from
            ' 32 + 48 = 80.
            archivestream.Seek(32 + 24 * ListBox1.SelectedIndex, IO.SeekOrigin.Begin)
            filesize = archivebreader.ReadInt32
            filestart = archivebreader.ReadInt32
            ' ReDim gives filesize + 1 elements, but only filesize bytes are read and written, so
            ' the extra byte is never exported.
            ReDim buffer(filesize)
            archivestream.Seek(filestart, IO.SeekOrigin.Begin)
            archivestream.Read(buffer, 0, filesize)
            exportfiles = New IO.FileStream(exportfile.FileName, IO.FileMode.Create)
            exportfilew = New IO.BinaryWriter(exportfiles)
            exportfilew.Write(buffer, 0, filesize)
            exportfilew.Close()
            exportfiles.Close()
            archivestream.Close()
            archivebreader.Close()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If importfile.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' An empty name in Form2 cancels the import without touching the archive.
            Form2.ShowDialog()
            If Form2.TextBox1.Text <> "" Then
                archivestream = New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
                archivebreader = New IO.BinaryReader(archivestream)
                importnewfile = New IO.FileStream(importfile.FileName, IO.FileMode.Open)
                temparc = New IO.MemoryStream
                temparcw = New IO.BinaryWriter(temparc, namesencoding)
                'Re-Write the header
                temparc.WriteByte(87)
                temparc.WriteByte(65)
                temparc.WriteByte(82)
                temparc.WriteByte(67)
                temparc.WriteByte(64)
                For W As Integer = 1 To 3
                    temparc.WriteByte(0)
                Next
                ' The count is a single byte, so the grown total must stay within 255.
                temparc.WriteByte(ListBox1.Items.Count + 1)
                For W As Integer = 1 To 7
                    temparc.WriteByte(0)
                Next

                ' The loop runs one step past the last existing entry, and that extra step writes
                ' the record for the imported file.
                For index As Integer = 0 To ListBox1.Items.Count
                    If index <> ListBox1.Items.Count Then
                        temparcw.Write(CType(ListBox1.Items(index), Char()))
                        ' Pads the name to its 16-byte slot, so a 16-character name gets no
                        ' padding.
                        For W As Integer = 1 To 16 - ListBox1.Items(index).Length
                            temparc.WriteByte(0)
                        Next
                        archivestream.Seek(32 + 24 * index, IO.SeekOrigin.Begin)
                        filesize = archivebreader.ReadInt32
                        ' The table grows by one 24-byte record, so every existing data start
                        ' moves 24 bytes later: a start of 100 becomes 124.
                        filestart = archivebreader.ReadInt32 + 24
                        temparcw.Write(filesize)
                        temparcw.Write(filestart)
                    Else
                        temparcw.Write(Form2.TextBox1.Text.ToCharArray)
                        For W As Integer = 1 To 16 - Form2.TextBox1.TextLength
                            temparc.WriteByte(0)
                        Next
                        ' filesize and filestart still hold the last existing entry's values, so
                        ' the new data is placed right after it: a shifted start of 124 plus a
                        ' size of 50 gives 174.
                        filestart = filesize + filestart
                        filesize = CInt(importnewfile.Length)
                        temparcw.Write(filesize)
                        temparcw.Write(filestart)
                    End If
                Next

                ' Data blocks are appended in record order right after the table, matching the
                ' cumulative offsets computed above.
                For index As Integer = 0 To ListBox1.Items.Count
                    If index <> ListBox1.Items.Count Then
                        archivestream.Seek(32 + 24 * index, IO.SeekOrigin.Begin)
                        filesize = archivebreader.ReadInt32
                        filestart = archivebreader.ReadInt32
                        ReDim buffer(filesize)
                        archivestream.Seek(filestart, IO.SeekOrigin.Begin)
                        archivestream.Read(buffer, 0, filesize)
                        temparcw.Write(buffer, 0, filesize)
                    Else
                        ' The whole imported file is read from its start into one buffer and
                        ' appended last.
                        ReDim buffer2(CInt(importnewfile.Length))
                        importnewfile.Seek(0, IO.SeekOrigin.Begin)
                        importnewfile.Read(buffer2, 0, CInt(importnewfile.Length))
                        temparcw.Write(buffer2, 0, CInt(importnewfile.Length))
                    End If
                Next

                ' The writer shares archivestream, which FileMode.Open opened for reading and
                ' writing, and the rebuilt image is written from offset 0 over the old contents.
                archivebwriter = New IO.BinaryWriter(archivestream)
                archivestream.Seek(0, IO.SeekOrigin.Begin)
                archivebwriter.Write(temparc.ToArray, 0, CInt(temparc.Length))
                archivebreader.Close()
                archivebwriter.Close()
                archivestream.Close()

                ' Reparses the rewritten file with the same steps as loading, so the list shows
                ' the new entry and its indexes stay aligned with the records.
                ListBox1.Items.Clear()

                archivestream = New IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.Open)
                archivebreader = New IO.BinaryReader(archivestream, namesencoding)

                archivestream.Seek(8, IO.SeekOrigin.Begin)
                For afsnumber As Integer = 1 To archivebreader.ReadByte
                    afsname = ""
                    endread = False
                    archivestream.Seek(16 + 24 * (afsnumber - 1), IO.SeekOrigin.Begin)
                    Do
                        If archivebreader.ReadByte <> 0 Then
                            archivestream.Seek(-1, IO.SeekOrigin.Current)
                            afsname = afsname & archivebreader.ReadChar
                        Else
                            endread = True
                        End If
                    Loop Until endread = True Or afsname.Length = 16
                    ListBox1.Items.Add(afsname)
                Next
                Button1.Enabled = True
                Button2.Enabled = True
                temparc.Close()
                temparcw.Close()
                importnewfile.Close()
                archivestream.Close()
                archivebreader.Close()
                archivebwriter.Close()
            End If
        End If

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Form3.ShowDialog()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
