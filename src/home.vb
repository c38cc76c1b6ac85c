''' <summary>
''' Edits one save block. OpenSave gets the block from extract().extractOBJ, spreads read's results
''' over BackpackGrid, CharacterGrid and three misc boxes, and keeps the block and its path. SaveTo
''' gathers the cells back into read's shapes and passes them, with a clone of that block, to
''' write().write_master; write().fix_up then writes the file. SaveTo needs a successful OpenSave
''' first, since only OpenSave sets block and savePath. Item cells hold slot numbers, change only
''' through ItemPicker, and show as item_master names through CellFormatting, while the buttons run
''' their jobs through Run so that failures become message boxes.
''' </summary>
Public Class home
    ''' <summary>
    ''' Indexed by CharacterGrid row, so the order must match the rows added in New.
    ''' </summary>
    Private ReadOnly portraits As Bitmap() = {My.Resources.shu_char, My.Resources.jiro_char, My.Resources.kluke_char, My.Resources.marumaro_char, My.Resources.zola_char}
    ''' <summary>The block as extractOBJ returned it; each Save writes the window's values into a copy.</summary>
    Private block As Byte()
    Private savePath As String

    ''' <summary>Item names by slot number, from item_master.</summary>
    Private ReadOnly names(510) As String
    ''' <summary>The selected item cell, which ItemPicker sets.</summary>
    Private itemCell As DataGridViewCell

    Public Sub New()
        InitializeComponent()
        ' names is filled before AddRange, so ItemPicker's index i shows names(i) and equals the
        ' slot number an item cell holds.
        Call New item_master().itemMasterLoad(names)
        ItemPicker.Items.AddRange(names)
        BackpackGrid.Columns.Add("Item", "Item")
        BackpackGrid.Columns.Add("Count", "Count")
        ' SaveTo reads these by position after dropping Character: Flag 0, Level 1, Stat 1–4 at
        ' 2–5, Slots and Item 1–6 at 6–12, shadows from 13 on, so reordering columns changes what
        ' is written.
        For Each header In {"Character", "Flag", "Level", "Stat 1", "Stat 2", "Stat 3", "Stat 4", "Slots", "Item 1", "Item 2", "Item 3", "Item 4", "Item 5", "Item 6"}
            CharacterGrid.Columns.Add(header, header)
        Next
        For i = 1 To 9
            CharacterGrid.Columns.Add("Shadow " & i, "Shadow " & i)
        Next
        For Each character In {"Shu", "Jiro", "Kluke", "Marumaro", "Zola"}
            CharacterGrid.Rows.Add(character)
        Next
        ' Item columns are read-only so they change only through ItemPicker; Character is
        ' read-only because OpenSave copies it back unchanged.
        For Each column In BackpackGrid.Columns.Cast(Of DataGridViewColumn)().Concat(CharacterGrid.Columns.Cast(Of DataGridViewColumn)())
            column.ReadOnly = IsItem(column) OrElse column.Name = "Character"
            If IsItem(column) Then column.MinimumWidth = 130
        Next
    End Sub

    Private Shared Function IsItem(ByVal column As DataGridViewColumn) As Boolean
        Return column.Name.StartsWith("Item")
    End Function

    ''' <summary>The item slot number a cell holds, or -1 when it holds none that item_master names.</summary>
    Private Shared Function SlotOf(ByVal value As Object) As Integer
        ' AndAlso limits the comparisons to boxed Integers; 321 gives 321, while 511, -1 or the
        ' string "107" give -1.
        Return If(TypeOf value Is Integer AndAlso value >= 0 AndAlso value <= 510, value, -1)
    End Function

    ''' <summary>Reads the save at path into the window.</summary>
    Public Sub OpenSave(ByVal path As String)
        ' If this throws, as it does for a file too short for the block, nothing below runs and
        ' the window keeps the previous save.
        Dim data As Byte() = New extract().extractOBJ(path, ConCheck.Checked)
        Dim saveRead As New read()
        Dim flags = saveRead.char_enabled1(data), levels = saveRead.char_enabled2(data), stats = saveRead.char_stats(data)
        Dim items = saveRead.equiped_items(data), shadowLevels = saveRead.shadow_stats(data), misc = saveRead.miscR(data)
        BackpackGrid.Rows.Clear()
        For Each entry In saveRead.bpr(data)
            BackpackGrid.Rows.Add(entry(0), entry(1))
        Next
        For c = 0 To 4
            ' SetValues fills from the first cell, so the Character label is read back and put
            ' first to keep it.
            Dim values As New List(Of Object) From {CharacterGrid(0, c).Value, flags(c), levels(c)}
            values.AddRange(stats(c))
            values.AddRange(items(c))
            values.AddRange(shadowLevels(c))
            CharacterGrid.Rows(c).SetValues(values.ToArray())
        Next
        MiscBox1.Text = misc(0)
        MiscBox2.Text = misc(1)
        MiscBox3.Text = misc(2)
        ' Assigned last, so a failed open leaves the previous block and path in place.
        block = data
        savePath = path
    End Sub

    ''' <summary>Writes the window's values, in the shapes read returns, into the save at path.</summary>
    Public Sub SaveTo(ByVal path As String)
        Dim backpack(255), flags(4), levels(4), stats(4), items(4), shadowLevels(4) As Object
        For i = 0 To 255
            ' Each entry is {item, count}; cell text such as "42" is converted here, and text that
            ' is not a number throws before anything is written.
            backpack(i) = New Integer() {BackpackGrid(0, i).Value, BackpackGrid(1, i).Value}
        Next
        For c = 0 To 4
            ' Skip(1) drops the Character label; CInt throws InvalidCastException on text like
            ' "many", so the file stays untouched.
            Dim values As Integer() = CharacterGrid.Rows(c).Cells.Cast(Of DataGridViewCell)().Skip(1).Select(Function(cell) CInt(cell.Value)).ToArray()
            flags(c) = values(0)
            levels(c) = values(1)
            stats(c) = values.Skip(2).Take(4).ToArray()
            items(c) = values.Skip(6).Take(7).ToArray()
            shadowLevels(c) = values.Skip(13).ToArray()
        Next
        ' Cloning keeps block as it was read, so every save starts from the opened block and
        ' saving unchanged values twice gives the same bytes.
        Dim data As Byte() = New write().write_master(block.Clone(), backpack, items, stats, shadowLevels, flags, levels, {MiscBox1.Text, MiscBox2.Text, MiscBox3.Text})
        ' Reached only after write_master returns, so a failure while building data leaves the
        ' file as it was.
        Call New write().fix_up(path, data, ConCheck.Checked)
    End Sub

    ''' <summary>Runs a job and shows its error as a message, so the window stays.</summary>
    Private Sub Run(ByVal job As Action)
        Try
            job()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        Using dialog As New OpenFileDialog()
            If dialog.ShowDialog(Me) = DialogResult.OK Then Run(Sub() OpenSave(dialog.FileName))
        End Using
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Run(Sub() SaveTo(savePath))
    End Sub

    Private Sub InjectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InjectButton.Click
        Using source As New OpenFileDialog() With {.Title = "Extracted save"}, target As New OpenFileDialog() With {.Title = "CON package"}
            If source.ShowDialog(Me) = DialogResult.OK AndAlso target.ShowDialog(Me) = DialogResult.OK Then
                ' injectOBJ puts the source file's bytes into the package at 0xC000 and leaves the
                ' rest, as InjectPutsTheExtractedSaveAtC000 checks.
                Run(Sub() Call New inject().injectOBJ(source.FileName, target.FileName))
            End If
        End Using
    End Sub

    Private Sub AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutButton.Click
        MessageBox.Show(Me, My.Resources.about & vbCrLf & My.Resources.bd_Info & vbCrLf & My.Resources.version, Text)
    End Sub

    ''' <summary>
    ''' True when the update server names a version other than this one, unless "Don't show this
    ''' message again" was stored. An update server that can't be reached names none.
    ''' </summary>
    Public Function UpdateWanted() As Boolean
        If GetSetting(Application.ExecutablePath, "Checkboxes", "CB1") = CStr(CheckState.Checked) Then Return False
        Try
            Using client As New Net.WebClient()
                ' Any text that differs after Trim counts, older or newer; only WebException is
                ' caught, so other failures reach the caller.
                Return client.DownloadString(My.Settings.UpdateUrl).Trim() <> My.Resources.version
            End Using
        Catch ex As Net.WebException
            Return False
        End Try
    End Function

    Private Sub home_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        If UpdateWanted() AndAlso New Update().ShowDialog(Me) = DialogResult.OK Then Run(Sub() Process.Start(My.Settings.DownloadUrl))
    End Sub

    ''' <summary>Shows the selected character's picture, and the selected item in ItemPicker.</summary>
    Private Sub Grid_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackpackGrid.CurrentCellChanged, CharacterGrid.CurrentCellChanged
        Dim cell As DataGridViewCell = sender.CurrentCell
        If cell Is Nothing Then Return
        ' Only CharacterGrid rows map to portraits; backpack rows go past the five pictures.
        If sender Is CharacterGrid Then CharacterPicture.Image = portraits(cell.RowIndex)
        itemCell = If(IsItem(cell.OwningColumn), cell, Nothing)
        ItemPicker.Enabled = itemCell IsNot Nothing
        ' SlotOf's -1 clears the picker's selection for a cell with no named item.
        If itemCell IsNot Nothing Then ItemPicker.SelectedIndex = SlotOf(cell.Value)
    End Sub

    Private Sub ItemPicker_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemPicker.SelectionChangeCommitted
        ' SelectionChangeCommitted is raised for user choices, not for the SelectedIndex set
        ' above, so moving between cells writes nothing; the cell gets an Integer that SlotOf
        ' accepts.
        itemCell.Value = ItemPicker.SelectedIndex
    End Sub

    ''' <summary>Shows item slot numbers as their names.</summary>
    Private Sub Grid_CellFormatting(ByVal sender As System.Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles BackpackGrid.CellFormatting, CharacterGrid.CellFormatting
        ' Values SlotOf rejects, such as typed text, keep the default formatting.
        If IsItem(sender.Columns(e.ColumnIndex)) AndAlso SlotOf(e.Value) >= 0 Then
            e.Value = names(e.Value)
            e.FormattingApplied = True
        End If
    End Sub
End Class
