Imports System.IO
Imports System.Reflection
Imports CS700_Contact_Manager
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real Form1 as the program shows it, through its menu items, on codeplugs built here.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Offset of the six-byte model signature that Build writes and the convert commands rewrite.
    ''' </summary>
    Const typestart = &H125
    ''' <summary>
    ''' Offset of the single byte that Build sets to &amp;H47 and that converting to MD380 changes
    ''' to &amp;H48.
    ''' </summary>
    Const Bandstart = &H13C
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own Form1, grid, timer and
    ''' temporary folder.
    ''' </summary>
    ReadOnly form As New Form1
    ReadOnly grid As DataGridView
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Each entry holds a button caption and an optional file name, and is consumed in order by
    ''' AnswerNext.
    ''' </summary>
    ReadOnly answers As New Queue(Of String())
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, so it keeps firing inside a modal dialog's own
    ''' message loop while PerformClick or Show is blocked.
    ''' </summary>
    ReadOnly timer As New Timer With {.Interval = 100}
    ''' <summary>The window answered last, passed over until the next Answer call.</summary>
    Dim handled As Form
    ''' <summary>The caption of the last window answered.</summary>
    Dim answered As String

    Public Sub New()
        Directory.CreateDirectory(folder)
        grid = CType(form.Controls("DataGridView1"), DataGridView)
        AddHandler timer.Tick, AddressOf AnswerNext
        timer.Start()
        ' Queued before Show, so the About box that opens on Shown is closed by the timer.
        Answer("OK")
        form.Show()
        ' The About box opens on Shown.
        Dim until = Date.Now.AddSeconds(10)
        ' Pumps messages until that answer is used or ten seconds pass, so every test starts after
        ' the About box has closed.
        While answers.Count > 0 And Date.Now < until
            Application.DoEvents()
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the timer first keeps a late tick from reaching a disposed form.
        timer.Dispose()
        form.Dispose()
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Queues the answer to the next modal window: name typed into a file dialog's name box, when
    ''' one is given, then a click on the button captioned button.
    ''' </summary>
    Sub Answer(button As String, Optional name As String = Nothing)
        answers.Enqueue({button, name})
        ' Cleared so that a later window is answered even when it is the same Form object as the
        ' last one answered.
        handled = Nothing
    End Sub

    Sub AnswerNext(sender As Object, e As EventArgs)
        ' The topmost visible modal form is taken as the dialog to answer; a tick with no dialog,
        ' no queued answer, or the window just answered does nothing.
        Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal And f.Visible)
        If dialog Is Nothing OrElse dialog Is handled OrElse answers.Count = 0 Then Return
        handled = dialog
        Dim a = answers.Dequeue()
        ' The editable combo box is taken as the file dialog's name box; First throws if the
        ' dialog has none.
        If a(1) IsNot Nothing Then dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = a(1)
        answered = dialog.Text
        ' Clicking closes the dialog, but handled stops the next tick from answering the same
        ' window again before it is gone.
        dialog.Controls.OfType(Of Button).First(Function(b) b.Text = a(0)).PerformClick()
    End Sub

    Function Member(name As String) As Object
        ' The form's designer controls are reached as non-public instance properties, so menu
        ' items can be clicked by name.
        Return GetType(Form1).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    Sub Click(item As String, Optional button As String = Nothing, Optional name As String = Nothing)
        ' The answer has to be queued before the click, because PerformClick does not return until
        ' the modal dialog it opens is closed.
        If button IsNot Nothing Then Answer(button, name)
        CType(Member(item), ToolStripMenuItem).PerformClick()
    End Sub

    Function Codeplug() As Byte()
        ' Reads the form's private in-memory bytes, so tests see edits without saving and compare
        ' them with the file.
        Return CType(GetType(Form1).GetField("codeplug", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), Byte())
    End Function

    ''' <summary>
    ''' A CS700 codeplug with four contacts from the first slot: 1 "Ann Lee" Private 1234, 2 "Ops"
    ''' Group 9 with tone, 3 "Bob Ray Jr" Private &amp;H123456 with tone, 4 "All" All Call. Channel 0
    ''' uses contact 2, channel 1 contact 3, and channel 2, not in use, contact 2. Group list 0 holds
    ''' contacts 1 and 3.
    ''' </summary>
    Shared Function Build() As Byte()
        ' Bound 262708 gives a 262709-byte array; every byte Build does not set stays zero.
        Dim b(262708) As Byte
        Dim signature() As Byte = {&H44, &H36, &H38, &H30, &H0, &HFF}
        signature.CopyTo(b, typestart)
        b(Bandstart) = &H47
        Dim contacts = {Tuple.Create(1234, &HC2, "Ann Lee"), Tuple.Create(9, &HE1, "Ops"),
                        Tuple.Create(&H123456, &HE2, "Bob Ray Jr"), Tuple.Create(16, &HC3, "All")}
        ' All 1000 slots of 36 bytes start at &H61A5 as FF FF FF and C0; only the first four are
        ' then filled. For example, slot 3 lies at &H61A5 + 108.
        For slot = 0 To 999
            Dim a = &H61A5 + slot * 36
            b(a) = &HFF : b(a + 1) = &HFF : b(a + 2) = &HFF : b(a + 3) = &HC0
            If slot < contacts.Length Then
                ' The low three bytes of the little-endian ID, so &H123456 is stored as 56 34 12.
                BitConverter.GetBytes(contacts(slot).Item1).Take(3).ToArray().CopyTo(b, a)
                b(a + 3) = CByte(contacts(slot).Item2)
                ' The name is written as UTF-16 from byte 4; the 32 bytes left give room for 16
                ' characters.
                Text.Encoding.Unicode.GetBytes(contacts(slot).Item3).CopyTo(b, a + 4)
            End If
        Next
        ' Channels are 64 bytes apart from &H1F025; byte 0 is &H62 for channels 0 and 1 and zero
        ' for channel 2, and byte 6 holds the contact number.
        For channel = 0 To 2
            b(&H1F025 + channel * 64) = If(channel < 2, &H62, &H0)
            b(&H1F025 + channel * 64 + 6) = CByte(If(channel = 1, 3, 2))
        Next
        ' Group list 0 starts at &HEE45; its entries are two bytes apart from offset 32.
        b(&HEE45 + 32) = 1
        b(&HEE45 + 34) = 3
        Return b
    End Function

    Sub Open(data As Byte())
        Dim rdt = Path.Combine(folder, "in.rdt")
        File.WriteAllBytes(rdt, data)
        Click("OpenToolStripMenuItem", "Open", rdt)
    End Sub

    Function Names() As String()
        ' RowCount - 1 leaves out the grid's new-row placeholder.
        Return Enumerable.Range(0, grid.RowCount - 1).Select(Function(r) CStr(grid.Rows(r).Cells(1).Value)).ToArray()
    End Function

    ''' <summary>The five cells of a grid row as text, without the space that Str puts before an ID.</summary>
    Function Row(index As Integer) As String()
        Return Enumerable.Range(0, 5).Select(Function(c) Trim(CStr(grid.Rows(index).Cells(c).Value))).ToArray()
    End Function

    Sub Current(row As Integer)
        grid.CurrentCell = grid.Item(0, row)
    End Sub

    ''' <summary>Channels 0, 1 and 2, then the first two entries of group list 0.</summary>
    Function References() As Integer()
        Dim b = Codeplug()
        ' Channel n's contact byte lies at &H1F025 + n * 64 + 6, giving offsets 6, 70 and 134.
        Return {b(&H1F025 + 6), b(&H1F025 + 70), b(&H1F025 + 134), b(&HEE45 + 32), b(&HEE45 + 34)}
    End Function

    Function Available(item As String) As Boolean
        Return CType(Member(item), ToolStripMenuItem).Available
    End Function

    ''' <summary>
    ''' The constructor has already answered the About box, so answered holds its caption here.
    ''' </summary>
    <Fact>
    Sub AboutOpensModallyAndClosesWithOK()
        Assert.Equal("About", answered)
        answered = Nothing
        Click("AboutToolStripMenuItem", "OK")
        Assert.Equal("About", answered)
        ' Once the About box closes, no modal form remains.
        Assert.False(Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal))
    End Sub

    <Fact>
    Sub OpenListsNamedSlotsAndOffersTheOtherModel()
        Open(Build())
        Assert.Equal(4, grid.RowCount - 1)
        ' The three stored bytes read back as &H123456, which the grid shows in decimal as
        ' 1193046.
        Assert.Equal({"3", "Bob Ray Jr", "Private", "1193046", "Yes"}, Row(2))
        Assert.Equal({"Group", "All Call"}, {grid.Rows(1).Cells(2).Value, grid.Rows(3).Cells(2).Value})
        Assert.True(CType(Member("SaveAsToolStripMenuItem"), ToolStripMenuItem).Enabled)
        Assert.True(Available("ConvertToMD380ToolStripMenuItem"))
        Assert.False(Available("ConvertToCS700ToolStripMenuItem"))

        Dim md380 = Build()
        ' Overwrites the signature with "DR780" and a zero byte, which makes the form offer
        ' conversion to CS700 instead.
        Text.Encoding.ASCII.GetBytes("DR780").CopyTo(md380, typestart)
        md380(typestart + 5) = 0
        Open(md380)
        Assert.False(Available("ConvertToMD380ToolStripMenuItem"))
        Assert.True(Available("ConvertToCS700ToolStripMenuItem"))
        ' An empty first slot closes up: rows are numbered from 1, and references follow.
        Array.Clear(md380, &H61A5 + 4, 32)
        Open(md380)
        Assert.Equal({"1", "Ops", "Group", "9", "Yes"}, Row(0))
        ' Channel 0 goes from 2 to 1 and channel 1 from 3 to 2, while channel 2, not in use, keeps
        ' 2.
        Assert.Equal({1, 2, 2, 1, 2}, References())
    End Sub

    <Fact>
    Sub SavingAnUneditedCodeplugKeepsEveryByte()
        Dim data = Build()
        Open(data)
        Dim saved = Path.Combine(folder, "out.rdt")
        Click("SaveAsToolStripMenuItem", "Save", saved)
        ' Every byte must match the built array, including regions the form never shows.
        Assert.Equal(data, File.ReadAllBytes(saved))
    End Sub

    <Fact>
    Sub EditingRenumbersAndReachesTheFileOnSave()
        Dim data = Build()
        Open(data)
        ' A contact typed into the new-row placeholder gets its number when editing starts.
        grid.CurrentCell = grid.Item(1, 4)
        ' Starting the edit numbers the new row 5, as the next two asserts check.
        grid.BeginEdit(True)
        grid.EditingControl.Text = "Zed"
        grid.EndEdit()
        Assert.Equal(5, grid.RowCount - 1)
        Assert.Equal(5, CInt(grid.Rows(4).Cells(0).Value))
        Dim saved = Path.Combine(folder, "out.rdt")
        Click("SaveAsToolStripMenuItem", "Save", saved)
        ' The expected slot 4 has a zero ID, C0 in byte 3, "Zed" in UTF-16 from byte 4, and zeros
        ' after it; it starts at &H61A5 + 144.
        Dim slot(35) As Byte
        slot(3) = &HC0
        Text.Encoding.Unicode.GetBytes("Zed").CopyTo(slot, 4)
        Assert.Equal(slot, File.ReadAllBytes(saved).Skip(&H61A5 + 4 * 36).Take(36))
    End Sub

    <Fact>
    Sub AppendCsvAddsPrivateRowsAndSkipsAMalformedLine()
        Open(Build())
        Dim csv = Path.Combine(folder, "in.csv")
        ' Two lines are left out: the one with a stray quote and "8,Solo", which has only two
        ' fields. Each is answered with one of the two OK answers.
        File.WriteAllText(csv, "555,John,Smith" & vbLf & "7,""ba""d,x" & vbLf & "8,Solo" & vbLf & "77,Jo,Ng" & vbLf)
        Answer("Open", csv)
        Answer("OK")
        Answer("OK")
        Click("AppendCSVFileToolStripMenuItem")
        ' An empty queue shows that both OK answers and the Open answer were used.
        Assert.Empty(answers)
        Assert.Equal({"Ann Lee", "Ops", "Bob Ray Jr", "All", "John Smith", "Jo Ng"}, Names())
        ' Appended rows come in as Private with "No" in the last column; John Smith is row 5, Jo
        ' Ng row 6.
        Assert.Equal({"6", "Jo Ng", "Private", "77", "No"}, Row(5))
        ' A long name in the last slot is cut to 16 characters on save, and group lists stay.
        Dim data = Build()
        ' Copies of slot 0 fill slots 4 to 998, so slot 999 is the only free slot.
        For slot = 4 To 998
            Array.Copy(data, &H61A5, data, &H61A5 + slot * 36, 36)
        Next
        Open(data)
        File.WriteAllText(csv, "1,Abcdefghij,Klmnopqrst")
        Click("AppendCSVFileToolStripMenuItem", "Open", csv)
        Click("SaveAsToolStripMenuItem", "Save", Path.Combine(folder, "full.rdt"))
        ' The 21-character name "Abcdefghij Klmnopqrst" fits only its first 16 characters into the
        ' 32-byte name field.
        Assert.Equal("Abcdefghij Klmno", Text.Encoding.Unicode.GetString(Codeplug(), &H61A5 + 999 * 36 + 4, 32))
        ' Offset &HEE45 plus 96 bytes (&H60) is group list 0, which must be unchanged.
        Assert.Equal(data.Skip(&HEE45).Take(96), Codeplug().Skip(&HEE45).Take(96))
    End Sub

    <Fact>
    Sub ExportWritesOneLinePerPrivateRow()
        Open(Build())
        Dim csv = Path.Combine(folder, "out.csv")
        Click("ExportToCSVFileToolStripMenuItem", "Save", csv)
        ' Only the Private rows are written; the first word of the name becomes one field and the
        ' rest, "Ray Jr", the other.
        Assert.Equal({"1234,Ann,Lee", "1193046,Bob,Ray Jr"}, File.ReadAllLines(csv).Select(Function(l) l.Trim()))
    End Sub

    <Fact>
    Sub MovingARowCarriesItsReferences()
        Open(Build())
        Current(2)
        Click("MoveUpToolStripMenuItem1")
        ' Moving Bob Ray Jr up swaps numbers 2 and 3: channel 0 now points to 3 and channel 1 to
        ' 2; channel 2, not in use, keeps 2.
        Assert.Equal({"Ann Lee", "Bob Ray Jr", "Ops", "All"}, Names())
        Assert.Equal(1, grid.CurrentRow.Index)
        Assert.Equal({3, 2, 2, 1, 2}, References())
        Click("MoveDownToolStripMenuItem")
        Assert.Equal({"Ann Lee", "Ops", "Bob Ray Jr", "All"}, Names())
        ' Moving back restores numbering, and the group entry follows Bob Ray Jr to 3.
        Assert.Equal({2, 3, 2, 1, 3}, References())
    End Sub

    <Fact>
    Sub InsertBlankAboveRenumbersTheRowsBelow()
        Open(Build())
        Current(1)
        Click("InsertBlankAboveToolStripMenuItem1")
        Assert.Equal({"Ann Lee", Nothing, "Ops", "Bob Ray Jr", "All"}, Names())
        Assert.Equal({1, 2, 3, 4, 5}, Enumerable.Range(0, 5).Select(Function(r) CInt(grid.Rows(r).Cells(0).Value)))
        ' Rows from 2 onward move down by one, so 2 becomes 3 and 3 becomes 4, while channel 2
        ' keeps 2.
        Assert.Equal({3, 4, 2, 1, 4}, References())
    End Sub

    <Fact>
    Sub CutZeroesReferencesAndPastesBack()
        Open(Build())
        Current(1)
        Click("CutToolStripMenuItem")
        Assert.Equal({"Ann Lee", "Bob Ray Jr", "All"}, Names())
        ' Channel 0 pointed to the cut row and becomes 0; Bob Ray Jr moves from 3 to 2.
        Assert.Equal({0, 2, 2, 1, 2}, References())
        Current(0)
        Click("PasteAboveToolStripMenuItem1")
        Assert.Equal({"Ops", "Ann Lee", "Bob Ray Jr", "All"}, Names())
        ' A pasted row takes no references from the row it came from.
        Assert.Equal({0, 3, 2, 2, 3}, References())
        Current(2)
        Click("CopyToolStripMenuItem1")
        Current(3)
        Click("PasteOverToolStripMenuItem")
        Assert.Equal({"Ops", "Ann Lee", "Bob Ray Jr", "Bob Ray Jr"}, Names())
        ' Pasting over All changes no numbers, so every reference stays as it was.
        Assert.Equal({0, 3, 2, 2, 3}, References())
    End Sub

    <Fact>
    Sub DeleteZeroesReferencesAndRenumbers()
        Open(Build())
        Current(0)
        Click("DeleteToolStripMenuItem1")
        Assert.Equal({"Ops", "Bob Ray Jr", "All"}, Names())
        Assert.Equal({1, 2, 3}, Enumerable.Range(0, 3).Select(Function(r) CInt(grid.Rows(r).Cells(0).Value)))
        ' Deleting Ann Lee sets her group entry to 0 and moves Ops to 1 and Bob Ray Jr to 2.
        Assert.Equal({1, 2, 2, 0, 2}, References())
        ' Every entry of all 250 group lists holds Ops, so one pass rewrites 8000 references.
        Dim data = Build()
        For entry = 0 To 7999
            ' Entry e lies in list e \ 32 at position e Mod 32; for example, entry 33 is at &HEE45
            ' + &H60 + 34.
            data(&HEE45 + (entry \ 32) * &H60 + 32 + (entry Mod 32) * 2) = 2
        Next
        Open(data)
        Current(0)
        Click("DeleteToolStripMenuItem")
        Assert.All(Enumerable.Range(0, 8000), Sub(entry) Assert.Equal(1, Codeplug()(&HEE45 + (entry \ 32) * &H60 + 32 + (entry Mod 32) * 2)))
    End Sub

    <Fact>
    Sub DeleteToEndAsksFirst()
        Open(Build())
        Current(1)
        ' Cancel leaves all four rows in place.
        Click("DeleteToEndToolStripMenuItem", "Cancel")
        Assert.Equal(4, Names().Length)
        Click("DeleteAllAfterToolStripMenuItem", "OK")
        Assert.Equal({"Ann Lee"}, Names())
        ' Ops and Bob Ray Jr are gone, so their references drop to 0; channel 2 keeps 2.
        Assert.Equal({0, 0, 2, 1, 0}, References())
    End Sub

    <Fact>
    Sub ConvertRewritesTheSignatureBothWays()
        Dim data = Build()
        Open(data)
        Click("ConvertToMD380ToolStripMenuItem")
        Assert.Equal("DR780" & vbNullChar, Text.Encoding.ASCII.GetString(Codeplug(), typestart, 6))
        Assert.Equal(&H48, Codeplug()(Bandstart))
        Assert.True(Available("ConvertToCS700ToolStripMenuItem"))
        Assert.False(Available("ConvertToMD380ToolStripMenuItem"))
        Click("ConvertToCS700ToolStripMenuItem")
        ' Converting back restores the signature and the other byte, so the whole codeplug equals
        ' the original.
        Assert.Equal(data, Codeplug())
        Assert.True(Available("ConvertToMD380ToolStripMenuItem"))
    End Sub

    <Fact>
    Sub RightClickOnARowHeaderOpensTheMenuOnThatRow()
        Open(Build())
        ' Mono's grid raises no RowHeaderMouseClick on a click, so the event is raised here.
        Dim args As New DataGridViewCellMouseEventArgs(-1, 2, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        GetType(DataGridView).GetMethod("OnRowHeaderMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {args})
        Assert.Equal(2, grid.CurrentRow.Index)
        Dim menu = CType(Member("ContextMenuStrip1"), ContextMenuStrip)
        Assert.True(menu.Visible)
        ' Closing the menu keeps it from staying open into Dispose.
        menu.Close()
    End Sub
End Class
