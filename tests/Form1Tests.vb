Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports NUnit.Framework

''' <summary>
''' Drives the shown Form1 through its own buttons and list, answering its modal boxes from a
''' timer, against a made file with a different name at each of the 31 slots.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class Form1Tests
    Private form As Form1
    Private path As String
    Private timer As Timer

    ''' <summary>
    ''' Slots sit 240 bytes apart from a fixed start, so slot 5 begins at 18151117 + 1200 = 18152317
    ''' and slot 30 ends exactly at Offset(31).
    ''' </summary>
    Private Shared Function Offset(ByVal slot As Integer) As Integer
        Return 18151117 + 240 * slot
    End Function

    Private Shared Function OldName(ByVal slot As Integer) As String
        Return "Old Stadium Number " & slot.ToString("00")
    End Function

    <SetUp>
    Public Sub MakeFileAndShowForm()
        ' The upper bound gives Offset(31) + 101 bytes; bytes before slot 0 stay zero, and every
        ' byte from slot 0 on is '#' until a name overwrites the front of its slot.
        Dim data(Offset(31) + 100) As Byte
        For i = Offset(0) To data.Length - 1
            data(i) = AscW("#")
        Next
        For slot = 0 To 30
            Encoding.UTF8.GetBytes(OldName(slot)).CopyTo(data, Offset(slot))
        Next
        ' GetTempFileName already creates an empty file, which WriteAllBytes then replaces with
        ' the made data.
        path = System.IO.Path.GetTempFileName()
        File.WriteAllBytes(path, data)
        form = New Form1()
        form.Show()
    End Sub

    <TearDown>
    Public Sub CloseForm()
        ' The timer from Answer is disposed here so it cannot tick into the next test's form.
        If timer IsNot Nothing Then timer.Dispose()
        form.Close()
        File.Delete(path)
    End Sub

    ''' <summary>Starts a timer that hands the next box Form1 opens to answer, and lists it.</summary>
    Private Function Answer(ByVal answerBox As Action(Of Form)) As List(Of Form)
        Dim boxes As New List(Of Form)
        ' Only one answerer is live at a time; a later call replaces the earlier timer.
        If timer IsNot Nothing Then timer.Dispose()
        timer = New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' Every 200 ms the tick looks for any open form other than
                                   ' Form1; the first tick that finds one stops the timer, so only
                                   ' the boxes open at that moment are recorded and answered.
                                   For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                       timer.Stop()
                                       boxes.Add(box)
                                       answerBox(box)
                                   Next
                               End Sub
        timer.Start()
        ' The list fills only when a box is answered, so callers read it after the click that
        ' opened the box returns.
        Return boxes
    End Function

    Private Shared Iterator Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Depth-first, each control before its own children, so nested dialog parts are reached
        ' too.
        For Each child As Control In parent.Controls
            Yield child
            For Each grandchild In AllControls(child)
                Yield grandchild
            Next
        Next
    End Function

    Private Sub Open(ByVal fileName As String)
        Answer(Sub(dialog)
                   ' A Nothing name answers the box by closing it, which acts as a cancel.
                   If fileName Is Nothing Then
                       dialog.Close()
                       Return
                   End If
                   ' Only a plain ComboBox in DropDown style is chosen, not a derived type, and
                   ' its text is set to the path before Open is clicked.
                   AllControls(dialog).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   AllControls(dialog).OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
               End Sub)
        ' The answerer is started before the click because the box is modal and the click returns
        ' only once it closes.
        form.Button1.PerformClick()
    End Sub

    <Test>
    Public Sub StartLeavesEditingOff()
        Assert.IsFalse(form.Button2.Enabled)
        Assert.IsFalse(form.TextBox1.Enabled)
    End Sub

    <Test>
    Public Sub OpenListsTheSlotsInOrderAndTurnsEditingOn()
        Open(path)
        Assert.AreEqual(31, form.ListBox1.Items.Count)
        For slot = 0 To 30
            ' Each entry is the whole 240-byte slot, so the name is followed by its '#' filler.
            Assert.AreEqual(OldName(slot).PadRight(240, "#"c), form.ListBox1.Items(slot))
        Next
        Assert.AreEqual(path, form.Label4.Text)
        Assert.IsTrue(form.Button2.Enabled)
        Assert.IsTrue(form.TextBox1.Enabled)
    End Sub

    <Test>
    Public Sub CancelledOpenLeavesTheListEmptyAndEditingOff()
        Open(path)
        ' A cancel after a good open must clear the list and turn editing off again.
        Open(Nothing)
        Assert.AreEqual(0, form.ListBox1.Items.Count)
        Assert.IsFalse(form.Button2.Enabled)
        Assert.IsFalse(form.TextBox1.Enabled)
    End Sub

    <Test>
    Public Sub PickCopiesTheEntryIntoTheNameBox()
        Open(path)
        form.ListBox1.SelectedIndex = 7
        Assert.AreEqual(form.ListBox1.Items(7).ToString(), form.TextBox1.Text)
    End Sub

    <Test>
    Public Sub SaveWritesTheNameAndFourZerosIntoTheChosenSlotOnly()
        Open(path)
        Dim before = File.ReadAllBytes(path)
        form.ListBox1.SelectedIndex = 5
        form.TextBox1.Text = "New"
        Dim boxes = Answer(Sub(box) box.Close())
        form.Button2.PerformClick()
        Dim expected = CType(before.Clone(), Byte())
        ' Only seven bytes change: the name and four zero bytes; the rest of slot 5 keeps its '#'
        ' filler.
        Dim written As Byte() = {AscW("N"), AscW("e"), AscW("w"), 0, 0, 0, 0}
        written.CopyTo(expected, Offset(5))
        Assert.IsTrue(expected.SequenceEqual(File.ReadAllBytes(path)))
        Assert.AreEqual(1, boxes.Count)
        Assert.AreEqual(31, form.ListBox1.Items.Count)
        Assert.AreEqual("New", form.ListBox1.Items(5))
        ' The next slot must be untouched.
        StringAssert.StartsWith(OldName(6), form.ListBox1.Items(6).ToString())
    End Sub

    <Test>
    Public Sub SaveToAFileThatIsGoneShowsTheErrorAndKeepsTheList()
        Open(path)
        form.ListBox1.SelectedIndex = 5
        form.TextBox1.Text = "New"
        ' Deleting the file makes the save fail after the list was filled from it.
        File.Delete(path)
        Dim boxes = Answer(Sub(box) box.Close())
        form.Button2.PerformClick()
        Assert.AreEqual(1, boxes.Count)
        Assert.AreEqual(OldName(5).PadRight(240, "#"c), form.ListBox1.Items(5))
    End Sub

    <Test>
    Public Sub SaveWithNothingChosenWritesNothing()
        Open(path)
        Dim before = File.ReadAllBytes(path)
        form.TextBox1.Text = "New"
        Dim boxes = Answer(Sub(box) box.Close())
        form.Button2.PerformClick()
        Assert.IsTrue(before.SequenceEqual(File.ReadAllBytes(path)))
        ' With nothing chosen, no box opens and the file bytes stay the same.
        Assert.AreEqual(0, boxes.Count)
    End Sub
End Class
