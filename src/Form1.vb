''' <summary>
''' Edits the contact table inside a codeplug file that is held whole in codeplug. FillGrid lists
''' the file's non-empty 36-byte contact slots in DataGridView1, and ReadGrid writes the rows back
''' into the slots in grid order just before Save As writes the file. Each row's first cell keeps
''' the 1-based slot number the row came from. The menu edits that insert, remove, reorder or paste
''' rows end by calling updaterowcount, which renumbers the rows and has updateindexes queue
''' rewrites of every channel and group-list reference to a moved number; doupdates then applies
''' those rewrites. As a result, references are changed in codeplug while editing, but contacts are
''' changed only on save.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Start of 1000 channel records of 64 (&amp;H40) bytes; the last one starts at &amp;H2E9E5,
    ''' and updateindexes reads a two-byte contact reference at offsets 6 and 7 of each.
    ''' </summary>
    Const channelstart = &H1F025
    ''' <summary>
    ''' Start of 1000 contact slots of 36 (&amp;H24) bytes. The last slot starts at &amp;HEE21,
    ''' which is where the ReadGrid and FillGrid loops stop.
    ''' </summary>
    Const contactstart = &H61A5
    ''' <summary>
    ''' Group lists start right where the last contact slot ends (&amp;HEE21 + &amp;H24 =
    ''' &amp;HEE45). There are 250 lists of 96 (&amp;H60) bytes, and each holds 32 two-byte contact
    ''' references at offsets 32 to 95.
    ''' </summary>
    Const groupstart = &HEE45
    ''' <summary>
    ''' Six bytes that OpenToolStripMenuItem_Click compares and that the two Convert handlers
    ''' rewrite.
    ''' </summary>
    Const typestart = &H125
    Const Bandstart = &H13C
    ''' <summary>
    ''' The whole file image, indexed by absolute file offset, so bytes this form never touches are
    ''' written back unchanged.
    ''' </summary>
    Dim codeplug() As Byte
    ''' <summary>
    ''' copy(0) to copy(4) hold the five cells of the last copied or cut row, with the No cell in
    ''' copy(0).
    ''' </summary>
    Dim copy(5) As Object
    ''' <summary>
    ''' updates(n, 1) is a codeplug address and updates(n, 2) is the byte to write there. Entries 1
    ''' to 18000 are used, and address 0 marks an empty entry.
    ''' </summary>
    Dim updates(18000, 2) As Integer
    ''' <summary>
    ''' Next free 1-based entry in updates; it is reset to 1, with the addresses cleared, before
    ''' each batch of queued writes.
    ''' </summary>
    Dim updatepointer As Integer

    ''' <summary>
    ''' Writes grid row n into contact slot n for all 1000 slots, so the saved order is the grid
    ''' order and each slot number equals the No that updaterowcount gave the row. Slots past the
    ''' last row, and rows with no name, become empty slots.
    ''' </summary>
    Private Sub ReadGrid()
        Dim place As Object
        Dim ContactNumber As Long = 0
        Dim calltype As String
        Dim flags As Object
        Dim Name As String = ""
        Dim i As Object
        calltype = ""
        place = 0
        Dim addr As Integer = contactstart
        Dim tone As String = ""
        Do
            If place < DataGridView1.RowCount Then
                ' Val skips the leading space that Str puts in front of the numbers stored in this
                ' cell.
                ContactNumber = Val(DataGridView1.Rows.Item(place).Cells(3).Value)
                calltype = DataGridView1.Rows.Item(place).Cells(2).Value
                tone = DataGridView1.Rows.Item(place).Cells(4).Value
                Name = DataGridView1.Rows.Item(place).Cells(1).Value
            Else
                Name = ""
            End If

            If Len(Name) > 0 Then
                ' The number is stored as three bytes, low byte first; for example, 1234 =
                ' &H0004D2 gives D2, 04, 00.
                codeplug(addr + 2) = CByte(Int(ContactNumber / 65536) And &HFF)
                codeplug(addr + 1) = CByte(Int(ContactNumber / 256) And &HFF)
                codeplug(addr) = CByte(ContactNumber And &HFF)
                ' Bits &HC0 are always set, the low two bits hold the call type and &H20 marks the
                ' tone; for example, a Group with tone gives &HC0 + 1 + &H20 = &HE1. Any other
                ' call type text leaves the low bits at 0.
                flags = &HC0
                If calltype = "Group" Then flags = flags + 1
                If calltype = "Private" Then flags = flags + 2
                If calltype = "All Call" Then flags = flags + 3
                If tone = "Yes" Then flags = flags + &H20
                codeplug(addr + 3) = CByte(flags)
                ' The name is 16 two-byte characters at offsets 4 to 35, low byte first with a
                ' zero high byte. A longer name is cut to 16. The rest is zero-filled.
                For i = 0 To Math.Min(Len(Name), 16) - 1
                    codeplug(addr + 4 + (2 * i)) = CByte(Asc(Mid(Name, i + 1, 1)))
                    codeplug(addr + 4 + (2 * i) + 1) = &H0
                Next
                For i = (Len(Name) * 2) + 4 To 35
                    codeplug(addr + i) = &H0
                Next
            Else
                ' An empty slot has number &HFFFFFF, flags &HC0 and a zeroed name; FillGrid skips
                ' it because its name reads as empty.
                codeplug(addr) = &HFF
                codeplug(addr + 1) = &HFF
                codeplug(addr + 2) = &HFF
                codeplug(addr + 3) = &HC0
                For i = 4 To 35
                    codeplug(addr + i) = &H0
                Next
            End If

            place = place + 1
            addr = addr + &H24

        Loop Until addr > &HEE21
    End Sub

    Private Sub FillGrid()
        Dim ContactNumber As Integer = 0
        Dim flags As Object
        Dim Name As String = ""
        Dim calltype As String
        calltype = ""
        Dim addr As Integer
        Dim tone As String = ""
        Dim i As Object
        DataGridView1.Rows.Clear()
        addr = contactstart
        Do
            ' Reverses ReadGrid's layout: three number bytes, low byte first, then the flags in
            ' byte 3.
            ContactNumber = (codeplug(addr + 2) * &H10000) + (codeplug(addr + 1) * &H100) + codeplug(addr)
            flags = codeplug(addr + 3)

            If ((flags) And 3) = &H0 Then calltype = ""
            If ((flags And 3) = &H1) Then calltype = "Group"
            If ((flags And 3) = &H2) Then calltype = "Private"
            If ((flags And 3) = &H3) Then calltype = "All Call"
            If flags And &H20 Then tone = "Yes" Else tone = "No"
            Name = ""
            ' Only the low byte of each of the 16 characters is read, and zero bytes are skipped
            ' instead of ending the name.
            For i = addr + 4 To addr + 34 Step +2
                If codeplug(i) > 0 Then Name = Name + Chr(codeplug(i))
            Next
            ' The No value added is the 1-based slot number. updaterowcount below turns it into the
            ' row number, and references to a slot follow its contact when empty slots close up.
            If Len(Name) > 0 Then DataGridView1.Rows.Add((addr - contactstart) \ &H24 + 1, Name, calltype, Str(ContactNumber), tone)
            addr = addr + &H24
        Loop Until addr > &HEE21
        ' Because FillGrid skips empty slots, this first renumber can already rewrite references
        ' in codeplug right after a file is opened.
        updaterowcount()
    End Sub

    Private Sub DataGridView1_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
        ' Right-clicking a row header makes that row current, because the menu commands act on
        ' CurrentRow.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            DataGridView1.CurrentCell = DataGridView1.Item(0, e.RowIndex)
            ContextMenuStrip1.Show(Control.MousePosition.X, Control.MousePosition.Y)
        End If
    End Sub

    ''' <summary>
    ''' Numbers the rows 1, 2, 3 and so on in grid order and moves each reference from a row's old
    ''' number to its new one. Writes are only queued during the scans and applied together
    ''' afterwards, so a swap works: when rows 3 and 4 trade places, both scans see the original
    ''' bytes, and references to 3 become 4 while references to 4 become 3, instead of all ending at
    ''' one value.
    ''' </summary>
    Private Sub updaterowcount()
        Dim index As Object
        Dim i As Object
        index = DataGridView1.RowCount - 1
        ' At most 1000 rows are renumbered, one for each contact slot.
        If index > 999 Then index = 999
        For i = 1 To UBound(updates)
            updates(i, 1) = 0
        Next
        updatepointer = 1
        For i = 0 To index
            Dim oldIndex As Object = DataGridView1.Rows.Item(i).Cells(0).Value
            Dim newIndex As Object = i + 1

            DataGridView1.Rows.Item(i).Cells(0).Value = newIndex
            ' A row with no No value, such as one just inserted, is passed as 0, and updateindexes
            ' queues nothing for 0.
            If oldIndex <> newIndex Then updateindexes(oldIndex, newIndex)
        Next
        doupdates()
    End Sub

    ''' <summary>
    ''' Applies each queued write and skips entries whose address is 0. Every caller clears the
    ''' addresses before a batch, so entries from an earlier batch are not replayed.
    ''' </summary>
    Private Sub doupdates()
        Dim i As Object
        For i = 1 To UBound(updates)
            If updates(i, 1) > 0 Then
                codeplug(updates(i, 1)) = CByte(updates(i, 2))
            End If
        Next
    End Sub

    ''' <summary>
    ''' For every reference to oldIndex, queues two byte writes that hold newIndex little-endian,
    ''' high byte first. The queue holds 18000 byte writes, one pair for each of the 1000 channel and
    ''' 8000 group-list references.
    ''' </summary>
    Private Sub updateindexes(ByVal oldIndex As Integer, ByVal newIndex As Integer)
        Dim addr As Integer
        Dim contactno As Integer

        ' An old number of 0 queues nothing, so references a delete has set to 0 are never handed
        ' to a row.
        If oldIndex > 0 Then
            ' update channels

            For addr = channelstart To &H2E9E5 Step &H40
                ' Only channels whose first byte is &H62 are checked; other channel records are
                ' left as they are.
                If codeplug(addr) = &H62 Then
                    contactno = codeplug(addr + 6) + (codeplug(addr + 7) * &H100)
                    If contactno = oldIndex Then
                        updates(updatepointer, 1) = addr + 7
                        ' For example, new number 300 = &H12C queues &H01 at offset 7 and &H2C at
                        ' offset 6.
                        updates(updatepointer, 2) = CInt(Int(newIndex / 256))
                        updatepointer = updatepointer + 1
                        updates(updatepointer, 1) = addr + 6
                        updates(updatepointer, 2) = (newIndex And &HFF)
                        updatepointer = updatepointer + 1
                    End If
                End If
            Next
            ' The last list starts exactly at &H14BA5 (&HEE45 + 249 × &H60).
            For addr = groupstart To &H14BA5 Step &H60
                For i = 0 To 31
                    contactno = codeplug(addr + 32 + (i * 2)) + codeplug(addr + 33 + (i * 2)) * &H100
                    If contactno = oldIndex Then
                        updates(updatepointer, 1) = addr + 33 + (i * 2)
                        updates(updatepointer, 2) = CInt(Int(newIndex / 256))
                        updatepointer = updatepointer + 1
                        updates(updatepointer, 1) = addr + 32 + (i * 2)
                        updates(updatepointer, 2) = (newIndex And &HFF)
                        updatepointer = updatepointer + 1
                    End If
                Next
            Next

        End If
    End Sub

    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        ' Renumbers as soon as a cell edit begins, so a row being typed into already has its No.
        updaterowcount()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim source As Object

        OpenFileDialog1.Filter = "codeplug Files|*.rdt"
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        source = OpenFileDialog1.FileName()

        ' Replaces the working image with the file's bytes; FillGrid then rebuilds the grid from
        ' them.
        codeplug = My.Computer.FileSystem.ReadAllBytes(CStr(source))
        FillGrid()
        SaveAsToolStripMenuItem.Enabled = True
        AppendCSVFileToolStripMenuItem.Enabled = True
        ExportToCSVFileToolStripMenuItem.Enabled = True
        ' Matching the six bytes that ConvertToCS700ToolStripMenuItem_Click writes offers only the
        ' MD380 conversion.
        If codeplug(typestart) = &H44 And codeplug(typestart + 1) = &H36 And codeplug(typestart + 2) = &H38 And codeplug(typestart + 3) = &H30 And codeplug(typestart + 4) = &H0 And codeplug(typestart + 5) = &HFF Then
            ConvertToMD380ToolStripMenuItem.Enabled = True
            ConvertToCS700ToolStripMenuItem.Enabled = False
            ConvertToMD380ToolStripMenuItem.Visible = True
            ConvertToCS700ToolStripMenuItem.Visible = False
        End If
        ' Matching the bytes that ConvertToMD380ToolStripMenuItem_Click writes offers only the
        ' CS700 conversion. If neither pattern matches, both menu items keep their previous state.
        If codeplug(typestart) = &H44 And codeplug(typestart + 1) = &H52 And codeplug(typestart + 2) = &H37 And codeplug(typestart + 3) = &H38 And codeplug(typestart + 4) = &H30 And codeplug(typestart + 5) = &H0 Then
            ConvertToMD380ToolStripMenuItem.Enabled = False
            ConvertToCS700ToolStripMenuItem.Enabled = True
            ConvertToMD380ToolStripMenuItem.Visible = False
            ConvertToCS700ToolStripMenuItem.Visible = True
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Dim target As Object
        SaveFileDialog1.Filter = "codeplug Files|*.rdt"

        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        target = SaveFileDialog1.FileName()

        ' Contacts reach codeplug only here; reference changes were already applied during
        ' editing.
        ReadGrid()

        My.Computer.FileSystem.WriteAllBytes(CStr(target), codeplug, False)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Delete()
    End Sub

    Private Sub Delete()
        Dim i As Object
        Dim oldind As Object
        Dim row As Object = DataGridView1.CurrentRow.Index

        ' The only row and the last grid row are never removed.
        If DataGridView1.RowCount > 1 And row < DataGridView1.RowCount - 1 Then
            oldind = DataGridView1.Rows.Item(CInt(row)).Cells(0).Value
            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)

            For i = 1 To UBound(updates)
                updates(i, 1) = 0
            Next
            updatepointer = 1
            ' References to the deleted number are set to 0 before renumbering, because otherwise
            ' they would follow whichever row takes over that number. For example, deleting No 5
            ' sets its references to 0, and then the row that was 6 becomes 5 and its references
            ' follow it.
            updateindexes(CInt(oldind), 0)
            doupdates()
            updaterowcount()
        End If
    End Sub

    Private Sub DeleteRemaining()
        Dim i As Object
        Dim j As Object
        Dim oldind As Object
        Dim loopcount
        Dim row As Object
        Dim m As Object = MsgBox("           Warning!" & vbCr & _
                                " This will delete all contacts" & vbCr & _
                                "from the selected row to the end." & vbCr & vbCr & _
                                "         Are you sure?", MsgBoxStyle.OkCancel)

        If m = MsgBoxResult.Ok Then
            row = DataGridView1.CurrentRow.Index
            ' One pass for each row from the selection to the end. The guard keeps the last grid
            ' row, so at most loopcount - 1 rows are removed.
            loopcount = DataGridView1.RowCount - row
            For i = 1 To loopcount
                If DataGridView1.RowCount > 1 And row < DataGridView1.RowCount - 1 Then
                    oldind = DataGridView1.Rows.Item(CInt(row)).Cells(0).Value
                    DataGridView1.Rows.Remove(DataGridView1.CurrentRow)

                    For j = 1 To UBound(updates)
                        updates(j, 1) = 0
                    Next
                    updatepointer = 1
                    ' Rows are not renumbered between passes, so each removed row's No still
                    ' matches the references in codeplug when they are set to 0.
                    updateindexes(CInt(oldind), 0)
                    doupdates()
                End If
            Next
            ' A single renumber closes the gap and moves the references of the rows above the cut
            ' point only where their numbers changed.
            updaterowcount()
        End If
    End Sub

    Private Sub InsertAboveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertAboveToolStripMenuItem.Click
        Insertblank()
    End Sub

    Private Sub Insertblank()
        Dim InsertRowAbove As Integer
        If DataGridView1.RowCount >= 1000 Then Exit Sub
        InsertRowAbove = DataGridView1.CurrentRow.Index
        DataGridView1.Rows.Insert(InsertRowAbove, 1)
        ' Renumbering shifts each later row up by one number and moves its references with it, so
        ' no reference points at the blank row.
        updaterowcount()
    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUpToolStripMenuItem.Click
        Moveup()
    End Sub

    Private Sub Moveup()
        Dim moverowup As Object = DataGridView1.CurrentRow.Index
        Dim i, temp
        ' Row 0 cannot move up, and the last grid row is never moved.
        If moverowup > 0 And moverowup < DataGridView1.RowCount - 1 Then
            ' All five cells are swapped, the No cell included, so the renumber below carries each
            ' contact's references along with it.
            For i = 0 To 4
                temp = DataGridView1.Rows.Item(CInt(moverowup - 1)).Cells.Item(i).value
                DataGridView1.Rows.Item(CInt(moverowup - 1)).Cells.Item(i).value = _
                DataGridView1.Rows.Item(CInt(moverowup)).Cells.Item(i).value
                DataGridView1.Rows.Item(CInt(moverowup)).Cells.Item(i).value = temp
            Next
            DataGridView1.CurrentCell = DataGridView1.Item(0, CInt(moverowup - 1))
            updaterowcount()
        End If
    End Sub

    Private Sub MoveDownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveDownToolStripMenuItem.Click
        Movedown()
    End Sub

    Private Sub Movedown()
        Dim moverowdown As Object = DataGridView1.CurrentRow.Index
        Dim i, temp
        ' Stops when the row below is the last grid row, which is never swapped.
        If moverowdown < 999 And moverowdown < DataGridView1.RowCount - 2 Then
            For i = 0 To 4
                temp = DataGridView1.Rows.Item(CInt(moverowdown + 1)).Cells.Item(i).value
                DataGridView1.Rows.Item(CInt(moverowdown + 1)).Cells.Item(i).value = _
                DataGridView1.Rows.Item(CInt(moverowdown)).Cells.Item(i).value
                DataGridView1.Rows.Item(CInt(moverowdown)).Cells.Item(i).value = temp
            Next
            DataGridView1.CurrentCell = DataGridView1.Item(0, CInt(moverowdown + 1))
            updaterowcount()
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Copyrow()
    End Sub

    Private Sub Copyrow()
        Dim copyrowloc As Object = DataGridView1.CurrentRow.Index
        Dim i
        ' The No cell is copied too, for Cut. Pasting leaves the target row's number, so no
        ' references move to the pasted row.
        For i = 0 To 4
            copy(i) = DataGridView1.Rows.Item(CInt(copyrowloc)).Cells.Item(i).value
        Next

        PasteOverToolStripMenuItem.Enabled = True
        PasteAboveToolStripMenuItem.Enabled = True

        PasteOverToolStripMenuItem1.Enabled = True
        PasteAboveToolStripMenuItem1.Enabled = True
    End Sub

    Private Sub PasteOverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteOverToolStripMenuItem.Click
        Overwrite()
    End Sub

    Private Sub Overwrite()
        Dim overwriterowloc As Object = DataGridView1.CurrentRow.Index
        Dim i
        ' Cell 0 is skipped, so references that pointed at the replaced contact now lead to the
        ' pasted one.
        For i = 1 To 4
            DataGridView1.Rows.Item(CInt(overwriterowloc)).Cells.Item(i).value = copy(i)
        Next
        updaterowcount()
    End Sub

    Private Sub PasteAboveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteAboveToolStripMenuItem.Click
        Above()
    End Sub

    Private Sub Above()
        If DataGridView1.RowCount >= 1000 Then Exit Sub
        Dim pasterowloc As Object = DataGridView1.CurrentRow.Index
        Dim i
        DataGridView1.Rows.Insert(pasterowloc, 1)
        ' The first renumber shifts the rows below, along with their references, before the cells
        ' are filled; the second finds no changed numbers.
        updaterowcount()
        For i = 1 To 4
            DataGridView1.Rows.Item(CInt(pasterowloc)).Cells.Item(i).value = copy(i)
        Next
        updaterowcount()
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        Cut()
    End Sub

    Private Sub Cut()
        Dim cutrowloc As Object = DataGridView1.CurrentRow.Index
        Dim oldind As Object
        Dim i

        If DataGridView1.RowCount > 1 And cutrowloc < DataGridView1.RowCount - 1 Then
            For i = 0 To 4
                copy(i) = DataGridView1.Rows.Item(CInt(cutrowloc)).Cells(i).value
            Next
            PasteOverToolStripMenuItem.Enabled = True
            PasteAboveToolStripMenuItem.Enabled = True

            PasteOverToolStripMenuItem1.Enabled = True
            PasteAboveToolStripMenuItem1.Enabled = True

            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
            For i = 1 To UBound(updates)
                updates(i, 1) = 0
            Next
            updatepointer = 1
            ' copy(0) holds the removed row's number, so its references are set to 0 as in Delete.
            oldind = copy(0)
            updateindexes(CInt(oldind), 0)
            doupdates()
            updaterowcount()
        End If
    End Sub

    Private Sub AppendCSVFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppendCSVFileToolStripMenuItem.Click

        Dim strFile As String
        Dim parts() As String
        Dim ContactNumber As Integer = 0
        Dim Name As String = ""

        OpenFileDialog1.Filter = "CSV File|*.csv"
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        strFile = OpenFileDialog1.FileName

        Dim reader As New Microsoft.VisualBasic.FileIO.TextFieldParser(strFile)

        reader.TextFieldType = FileIO.FieldType.Delimited
        reader.SetDelimiters(",")

        While Not reader.EndOfData
            Try
                parts = reader.ReadFields

                ContactNumber = CInt(Val(parts(0)))
                ' Each line is expected to hold number, first name and last name. For example,
                ' "1234,John,Smith" becomes the Private contact 1234 named "John Smith". A
                ' malformed line, or one with fewer fields, is reported and skipped.
                Name = parts(1) & " " & parts(2)
                ' Rows are added until the grid holds 1001 rows; ReadGrid saves only the first
                ' 1000.
                If DataGridView1.RowCount < 1000 + 1 Then
                    ' The No given here is the row count before the add; the renumber after the
                    ' loop settles it.
                    DataGridView1.Rows.Add(DataGridView1.RowCount, Name, "Private", Str(ContactNumber), "No")
                End If

            Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                MsgBox("Line " & ex.LineNumber & " is not valid and will be skipped.")
            Catch ex As IndexOutOfRangeException
                MsgBox("Line " & Join(parts, ",") & " is not valid and will be skipped.")
            End Try
        End While
        ' Rows are renumbered once after the whole file has been read.
        reader.Close()
        updaterowcount()
        Exit Sub
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Form2.ShowDialog()
    End Sub

    Private Sub MoveUpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUpToolStripMenuItem1.Click
        Moveup()
    End Sub

    Private Sub MoveDownToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveDownToolStripMenuItem1.Click
        Movedown()
    End Sub

    Private Sub InsertBlankAboveToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertBlankAboveToolStripMenuItem1.Click
        Insertblank()
    End Sub

    Private Sub CutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem1.Click
        Cut()
    End Sub

    Private Sub CopyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem1.Click
        Copyrow()
    End Sub

    Private Sub PasteOverToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteOverToolStripMenuItem1.Click
        Overwrite()
    End Sub

    Private Sub PasteAboveToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteAboveToolStripMenuItem1.Click
        Above()
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        Delete()
    End Sub

    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Form2 opens modally as soon as the main form is shown, and the main form takes no input
        ' until Form2 closes.
        Form2.ShowDialog()
    End Sub

    Private Sub DeleteToEndToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToEndToolStripMenuItem.Click
        DeleteRemaining()
    End Sub

    Private Sub DeleteAllAfterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllAfterToolStripMenuItem.Click
        DeleteRemaining()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ExportToCSVFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToCSVFileToolStripMenuItem.Click
        Dim ContactNumber As String
        Dim target As Object
        Dim callname As String
        Dim i As Object
        Dim Name As String
        Dim splitname() As String

        If SaveFileDialog2.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        target = SaveFileDialog2.FileName

        FileOpen(1, CStr(target), OpenMode.Output)
        For i = 0 To DataGridView1.RowCount - 1
            ' Only Private rows are written, as number, first word of the name and the rest of the
            ' name, which is the layout the append handler reads back. For example, "John Smith"
            ' with number 1234 becomes " 1234,John,Smith", keeping Str's leading space.
            If DataGridView1.Rows.Item(CInt(i)).Cells(2).Value = "Private" Then
                ContactNumber = CStr(DataGridView1.Rows.Item(CInt(i)).Cells(3).Value)
                callname = CStr(DataGridView1.Rows.Item(CInt(i)).Cells(1).Value)
                splitname = Split(callname, " ", 2)
                Name = splitname(0)
                ' A one-word name leaves the third field empty.
                If UBound(splitname) > 0 Then callname = splitname(1) Else callname = ""

                PrintLine(1, ContactNumber & "," & Name & "," & callname)

            End If
        Next
        ' File number 1 is fixed, so this export relies on no other FileOpen holding that number.
        FileClose(1)
    End Sub

    Private Sub ConvertToMD380ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToMD380ToolStripMenuItem.Click
        codeplug(typestart) = &H44
        codeplug(typestart + 1) = &H52
        codeplug(typestart + 2) = &H37
        codeplug(typestart + 3) = &H38
        codeplug(typestart + 4) = &H30
        codeplug(typestart + 5) = &H0
        ' After these writes, the check in OpenToolStripMenuItem_Click would offer the CS700
        ' conversion, and the menus below match that. The change stays in memory until Save As.
        codeplug(Bandstart) = &H48

        ConvertToMD380ToolStripMenuItem.Enabled = False
        ConvertToCS700ToolStripMenuItem.Enabled = True

        ConvertToMD380ToolStripMenuItem.Visible = False
        ConvertToCS700ToolStripMenuItem.Visible = True

    End Sub

    Private Sub ConvertToCS700ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToCS700ToolStripMenuItem.Click
        codeplug(typestart) = &H44
        codeplug(typestart + 1) = &H36
        codeplug(typestart + 2) = &H38
        codeplug(typestart + 3) = &H30
        codeplug(typestart + 4) = &H0
        codeplug(typestart + 5) = &HFF
        ' These writes are the pattern that the check in OpenToolStripMenuItem_Click matches to
        ' offer the MD380 conversion, and the menus below match that.
        codeplug(Bandstart) = &H47

        ConvertToMD380ToolStripMenuItem.Enabled = True
        ConvertToCS700ToolStripMenuItem.Enabled = False

        ConvertToMD380ToolStripMenuItem.Visible = True
        ConvertToCS700ToolStripMenuItem.Visible = False

    End Sub

End Class
