' Reads and rewrites a table of 31 text slots stored at fixed byte positions inside a file the
' user picks. Button1_Click opens the file once per slot, seeks to offsets that start at 18151117
' and rise by 240, decodes 240 bytes each as UTF-8 and adds them to ListBox1 in slot order, so
' list position i stands for offset 18151117 + 240 * i. Selecting an entry copies its text into
' TextBox1 through ListBox1_SelectedIndexChanged. Button2_Click encodes the edited text as UTF-8,
' writes it at the offset for the selected position followed by four zero bytes, and then replaces
' the list entry with the new text. Both click handlers take the path from
' OpenFileDialog1.FileName, so Button2 has a file to write to only after Button1 has run.
Imports System.IO
Imports System.Text

''' <summary>
''' The form keeps no fields of its own; the chosen path lives in OpenFileDialog1.FileName and the
''' slot texts in ListBox1, and both handlers rely on those controls keeping their state between
''' clicks.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Editing stays off until Button1_Click has picked a file, since there is no path yet for
    ''' Button2_Click to open.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button2.Enabled = False
        TextBox1.Enabled = False
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only one path is kept, and every later read and write uses OpenFileDialog1.FileName as
        ' it stands after this dialog closes.
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Title = ""
        OpenFileDialog1.Filter = "pes2012|*.exe|All files (*.*)|*.*"
        ' Clearing the name first means a cancelled dialog leaves FileName empty instead of
        ' reusing the previous path; each File.OpenRead below then throws, each Catch swallows it,
        ' the list stays empty, and the check at the end disables editing.
        OpenFileDialog1.FileName = ""
        ' The dialog result is not checked; the empty name set above is what marks a cancel.
        OpenFileDialog1.ShowDialog()
        ' Label4 shows the chosen path and also serves as the flag that the end of this method
        ' tests.
        Label4.Text = OpenFileDialog1.FileName
        ' Clearing before the reads makes list positions start at 0 for slot 0, which
        ' Button2_Click relies on when it maps a position to an offset.
        ListBox1.Items.Clear()
        ' Each of the 31 blocks opens the file on its own, so a failure in one only skips that
        ' slot. A skipped slot adds no item, and every later entry then sits one position lower
        ' than its slot, which changes the offset Button2_Click writes for it.
        Try
            ' File.OpenRead opens for reading only, so nothing in the file changes here; an empty
            ' or missing path throws and the Catch drops only this slot.
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            ' New Byte(239) makes 240 bytes, because Visual Basic takes the upper bound; that
            ' length equals the 240-byte step between offsets, so the slots lie end to end without
            ' overlap.
            Dim nameBytes As Byte() = New Byte(239) {}
            ' Disposing the reader at End Using also closes fs, so the later fs.Close is a second
            ' close, which FileStream allows.
            Using rdr As BinaryReader = New BinaryReader(fs)
                ' Slot 0 begins at 18151117, and each later block adds 240 to it.
                fs.Seek(18151117, SeekOrigin.Begin)
                ' ReadBytes returns a shorter array when the file ends first and replaces the
                ' preallocated one; a file shorter than the offset yields an empty array and so an
                ' empty list entry.
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ' All 240 bytes are decoded, so zero bytes after a name stay in the string as NUL
            ' characters instead of ending it, and invalid UTF-8 sequences become replacement
            ' characters.
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        ' The same steps follow for the next 240-byte slot; only the Seek value differs from block
        ' to block.
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                ' Slot 1: 18151117 + 240 = 18151357.
                fs.Seek(18151357, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                ' Slot 2: 18151117 + 2 * 240 = 18151597.
                fs.Seek(18151597, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18151837, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18152077, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18152317, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18152557, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18152797, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18153037, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                ' Slot 9: 18151117 + 9 * 240 = 18151117 + 2160 = 18153277.
                fs.Seek(18153277, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18153517, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18153757, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18153997, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                ' Slot 13: 18151117 + 13 * 240 = 18151117 + 3120 = 18154237.
                fs.Seek(18154237, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18154477, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18154717, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18154957, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                ' Slot 17: 18151117 + 17 * 240 = 18151117 + 4080 = 18155197.
                fs.Seek(18155197, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18155437, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18155677, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18155917, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18156157, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18156397, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18156637, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                ' Slot 24: 18151117 + 24 * 240 = 18151117 + 5760 = 18156877.
                fs.Seek(18156877, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18157117, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18157357, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18157597, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18157837, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                fs.Seek(18158077, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        Try
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(OpenFileDialog1.FileName)
            Dim nameBytes As Byte() = New Byte(239) {}
            Using rdr As BinaryReader = New BinaryReader(fs)
                ' Slot 30, the last: 18151117 + 7200 = 18158317, and its 240 bytes end just before
                ' 18158557.
                fs.Seek(18158317, SeekOrigin.Begin)
                nameBytes = rdr.ReadBytes(nameBytes.Length)
            End Using
            ' This 31st Add, when every read succeeds, gives list positions 0 to 30, the same
            ' range that Button2_Click's branches cover.
            ListBox1.Items.Add(Encoding.UTF8.GetString(nameBytes))
            fs.Close()
        Catch
        End Try
        ' Editing is enabled whenever a path was chosen, even if some or all reads failed; only an
        ' empty path, as after a cancel, turns it back off.
        Button2.Enabled = True
        TextBox1.Enabled = True
        If Label4.Text = "" Then
            Button2.Enabled = False
            TextBox1.Enabled = False
            ' Clears any text left from a selection made in an earlier load.
            TextBox1.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Writes TextBox1's text into the file slot chosen in ListBox1, then shows the change in the
    ''' list. The offset is 18151117 + 240 * SelectedIndex, written out in each branch; for position
    ''' 5 that is 18151117 + 1200 = 18152317. If anything throws, the message is shown and the list
    ''' is left as it was. With no selection (-1) no branch runs, nothing is written and no OK box
    ''' appears.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The text is encoded once, before any branch, and the byte count can exceed the character
        ' count: "é" takes two bytes, so "Aé1" gives 4 bytes. Nothing trims data to the slot, so
        ' data.Length + 4 bytes are written, and bytes past 240 land in the following slot.
        Dim data As Byte() = Encoding.UTF8.GetBytes(TextBox1.Text)
        Try
            ' Each branch repeats the same steps with the offset for its position; position i uses
            ' 18151117 + 240 * i, matching the read order in Button1_Click.
            If ListBox1.SelectedIndex = 0 Then
                ' FileMode.Open needs the file to exist and opens it for reading and writing
                ' without truncating, so bytes outside the written range keep their values; a
                ' missing or locked file throws into the Catch below.
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                ' Setting the stream's position is enough, because BinaryWriter writes at the
                ' current position of its stream.
                fs.Position = 18151117
                ' Write with a Byte array writes the raw bytes with no length prefix, unlike Write
                ' with a String, so the slot holds only the encoded text.
                bw.Write(data)
                ' The literal 0 is an Integer, so this writes four zero bytes after the text; for
                ' "Abc" at slot 0, bytes 18151117 to 18151119 get the text, 18151120 to 18151123
                ' get zeros, and the rest of the slot keeps its old content.
                bw.Write(0)
                ' Closing the FileStream flushes its buffered bytes to the file.
                fs.Close()
                bw.Close()
                ' On any failure the Catch below shows the error instead of this box.
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 1 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                ' Position 1: 18151117 + 240 = 18151357, the same offset Button1_Click read for
                ' the second entry.
                fs.Position = 18151357
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 2 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18151597
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 3 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18151837
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 4 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18152077
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 5 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18152317
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 6 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18152557
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 7 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                ' Position 7: 18151117 + 7 * 240 = 18151117 + 1680 = 18152797.
                fs.Position = 18152797
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 8 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18153037
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 9 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18153277
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 10 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18153517
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 11 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18153757
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 12 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18153997
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 13 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18154237
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 14 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                ' Position 14: 18151117 + 14 * 240 = 18151117 + 3360 = 18154477.
                fs.Position = 18154477
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 15 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18154717
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 16 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18154957
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 17 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18155197
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 18 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18155437
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 19 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18155677
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 20 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18155917
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 21 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                ' Position 21: 18151117 + 21 * 240 = 18151117 + 5040 = 18156157.
                fs.Position = 18156157
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 22 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18156397
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 23 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18156637
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 24 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18156877
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 25 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18157117
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 26 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18157357
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 27 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18157597
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 28 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18157837
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 29 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                fs.Position = 18158077
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            ElseIf ListBox1.SelectedIndex = 30 Then
                Dim fs As New FileStream(OpenFileDialog1.FileName, FileMode.Open)
                Dim bw As New BinaryWriter(fs)
                ' Position 30, the last branch: 18151117 + 7200 = 18158317; a position above 30
                ' matches no branch and writes nothing.
                fs.Position = 18158317
                bw.Write(data)
                bw.Write(0)
                fs.Close()
                bw.Close()
                MsgBox("OK")
            End If
        Catch ex As Exception
            ' The list keeps the old name, as the file does.
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' With no selection SelectedIndex is -1 and the method stops here.
        Dim index = ListBox1.SelectedIndex
        If index < 0 Then
            Exit Sub
        End If
        Dim newName As String
        ' The text is read before the list changes, so the new entry holds exactly what was
        ' encoded and written above, whatever the removal does to the selection.
        newName = TextBox1.Text
        ' Removing and inserting at the same position replaces the shown text while keeping list
        ' positions aligned with the slot offsets, also where another entry holds the same text.
        ListBox1.Items.RemoveAt(index)
        ' This code does not select the inserted item again, so TextBox1 changes only when the
        ' user makes a new selection.
        ListBox1.Items.Insert(index, newName)

    End Sub
    ''' <summary>
    ''' Copies the selected entry's text into TextBox1 for editing. SelectedItem is an Object and is
    ''' converted to String implicitly; when the selection is cleared it is Nothing, and the text
    ''' box then shows empty text.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        TextBox1.Text = ListBox1.SelectedItem
    End Sub

End Class
