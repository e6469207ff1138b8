''' <summary>
''' Drives the data editor by calling its private handlers and by clicking grid cells through the
''' grid's own mouse handling. A table is loaded from a menu, cells are clicked and typed into, and
''' the grid, the labels and the CSV files under sdbdata are then checked. jan tracks which of the
''' five tables is loaded, svf marks unsaved changes, and Dtsave_Click writes the loaded table back.
''' The save test then opens the quiz form on the same files to check that it reads what the editor
''' wrote.
''' </summary>
Public Class EditorTests
    Implements IDisposable

    Private ReadOnly f As Form1
    Private ReadOnly grid As DataGridView

    ' Each test starts the editor on a fresh copy of the data, as Main does.
    Public Sub New()
        WorkInDataCopy()
        f = New Form1()
        f.Show()
        ' The grid is read only after Show, once the form is loaded.
        grid = f.DataGridView1
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    Private Sub Load(menu As String)
        ' The menus named ...yomi load a table into the grid.
        Run(f, menu & "_MouseDown", Nothing, Nothing)
    End Sub

    ' Clicks the cell through the grid's own mouse handling, which raises CellClick.
    Private Sub ClickCell(c As Integer, r As Integer)
        ' GetCellDisplayRectangle gives an empty box for a cell that is not shown, so the cell is
        ' scrolled into view first.
        grid.FirstDisplayedScrollingRowIndex = r
        If c > 1 Then grid.FirstDisplayedScrollingColumnIndex = c
        Dim box = grid.GetCellDisplayRectangle(c, r, False)
        ' One left-button click at the centre of the cell, sent as a down and then an up.
        Dim m As New MouseEventArgs(MouseButtons.Left, 1, box.X + box.Width \ 2, box.Y + box.Height \ 2, 0)
        Run(grid, "OnMouseDown", m)
        Run(grid, "OnMouseUp", m)
    End Sub

    ' Types into the clicked cell's editor, as a user does, and leaves the cell.
    Private Sub Type(text As String)
        ' BeginEdit(True) selects the whole cell text, so the new text replaces it; EndEdit
        ' commits it through the form's edit handling.
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.EndEdit()
    End Sub

    ' A click on a pick list takes the focus from the grid, which ends the cell's edit.
    Private Sub Pick(list As ListBox, index As Integer, handler As String)
        grid.EndEdit()
        ' The index is set before the handler runs, since the handler writes the selected item.
        list.SelectedIndex = index
        Run(f, handler, Nothing, Nothing)
    End Sub

    Private Function Csv(name As String) As String()
        Return IO.File.ReadAllLines("sdbdata/" & name & ".csv")
    End Function

    <Fact>
    Public Sub EachTableLoadsIntoTheGrid()
        Dim menus = {"Perjyomi", "Perwyomi", "Matjyomi", "Matwyomi", "Couyomi"}
        Dim rows = {64, 27, 74, 25, 9}
        For n = 0 To 4
            Load(menus(n))
            Assert.Equal(n + 1, f.jan)
            Assert.Equal(rows(n), grid.RowCount)
            ' The ids start with A to E by table, e.g. "C1" for the third table.
            Assert.Equal("ABCDE"(n) & "1", grid(0, 0).Value)
            Assert.Equal(Csv({"perdataj", "perdataw", "matdataj", "matdataw", "coudata"}(n))(1).Split(","c)(1), grid(1, 0).Value)
        Next
    End Sub

    <Fact>
    Public Sub OpeningTheMenuWithUnsavedEditsAsksToSaveFirst()
        Load("Perjyomi")
        ' With nothing edited, opening the menu shows no box.
        Assert.Null(Answer(DialogResult.Yes, Sub() Load("Dyomi")))
        ClickCell(1, 1)
        Type("小野妹子X")
        Assert.Contains("「人物(日本)」データを保存しますか？", Answer(DialogResult.Yes, Sub() Load("Dyomi")))
        Assert.Contains(",小野妹子X,", Csv("perdataj")(2))
    End Sub

    <Fact>
    Public Sub AnEditTurnsAReadingToKatakanaAnEmptiedCellToADashAndUndoesTheLastCell()
        Load("Perjyomi")
        ClickCell(2, 3)
        Assert.StartsWith("中臣鎌足 (ナカトミノカマタリ)", f.TextBox1.Text)
        Type("なかとみのかまたり")
        ' The reading typed in hiragana is stored in katakana.
        Assert.Equal("ナカトミノカマタリ", grid(2, 3).Value)
        ClickCell(6, 3)
        Type("")
        Assert.Equal("-", grid(6, 3).Value)
        Assert.True(f.Backc.Enabled)
        ' Undo restores the last edited cell once, then turns itself off.
        Run(f, "Backc_Click", Nothing, Nothing)
        Assert.Equal("大和", grid(6, 3).Value)
        Assert.False(f.Backc.Enabled)
    End Sub

    <Fact>
    Public Sub ThePickListsWriteIntoTheCell()
        Load("Matjyomi")
        ClickCell(3, 1)
        Assert.True(f.ListBox2.Visible)
        Pick(f.ListBox2, f.ListBox2.Items.IndexOf("条約"), "ListBox2_MouseDown")
        Assert.Equal("条約", grid(3, 1).Value)
        ' A date suffix replaces the one before, and the BC items go in front.
        ClickCell(4, 1)
        Pick(f.ListBox1, 0, "ListBox1_Click")
        Assert.Equal("600ころ", grid(4, 1).Value)
        Pick(f.ListBox1, 11, "ListBox1_Click")
        Assert.Equal("BC600世紀初", grid(4, 1).Value)
        ClickCell(5, 0)
        ' The list in column 5 holds 14 items.
        Assert.Equal(14, f.ListBox1.Items.Count)
        ' An empty date, "-", takes the suffix alone.
        Pick(f.ListBox1, 1, "ListBox1_Click")
        Assert.Equal("世紀", grid(5, 0).Value)
        ' The countries are offered for a world person's birthplace only.
        ClickCell(6, 1)
        Assert.False(f.ListBox3.Visible)
        Load("Perwyomi")
        ClickCell(3, 1)
        Assert.False(f.ListBox2.Visible)
        ClickCell(6, 1)
        Assert.True(f.ListBox3.Visible)
        Pick(f.ListBox3, f.ListBox3.Items.IndexOf("秦"), "ListBox3_MouseDown")
        Assert.Equal("秦", grid(6, 1).Value)
    End Sub

    <Fact>
    Public Sub ADeletedRowIsBlankedAndDroppedAtTheNextSave()
        Load("Perjyomi")
        ClickCell(0, 1)
        Assert.True(f.Delbtn.Visible)
        ' Answering No leaves the row unchanged.
        Assert.Contains("本当に削除しますか？", Answer(DialogResult.No, Sub() Run(f, "Delbtn_MouseDown", Nothing, Nothing)))
        Assert.Equal("削除を中止しました。", f.Setlbl.Text)
        Assert.Equal("小野妹子", grid(1, 1).Value)
        Answer(DialogResult.Yes, Sub() Run(f, "Delbtn_MouseDown", Nothing, Nothing))
        ' Yes blanks only the name; the type column keeps its value until the save.
        Assert.Equal("-", grid(1, 1).Value)
        Assert.Equal("人物", grid(3, 1).Value)
        Run(f, "Dtsave_Click", Nothing, Nothing)
        Dim lines = Csv("perdataj")
        ' 64 lines are the header and 63 rows; the ids after the dropped row move up, so A2 now
        ' holds the next name and the last id is A63.
        Assert.Equal(64, lines.Length)
        Assert.DoesNotContain(lines, Function(l) l.Contains(",小野妹子,"))
        Assert.StartsWith("A2,中大兄皇子,", lines(2))
        Assert.StartsWith("A63,", lines(63))
    End Sub

    <Fact>
    Public Sub ARowIsAddedAndAnotherIsRefusedWhileItsNameIsEmpty()
        Load("Couyomi")
        Run(f, "Gyoplus_MouseDown", Nothing, Nothing)
        ' A new row takes the next id, E10, and "-" in every other cell.
        Assert.Equal(10, grid.RowCount)
        Assert.Equal("E10", grid(0, 9).Value)
        Assert.Equal("-", grid(1, 9).Value)
        ' A second row is refused while row 10's name is still "-".
        Assert.Contains("10行に入力して下さい。", Answer(DialogResult.OK, Sub() Run(f, "Gyoplus_MouseDown", Nothing, Nothing)))
        Assert.Equal(10, grid.RowCount)
    End Sub

    <Fact>
    Public Sub SavingWritesTheTableThatTheQuizReads()
        Load("Perwyomi")
        Run(f, "Gyoplus_MouseDown", Nothing, Nothing)
        ClickCell(1, 27)
        Type("チャーチル")
        ClickCell(9, 27)
        ' The comma typed here is saved as a full-width comma, so the row keeps its 21 fields.
        Type("第二次世界大戦でイギリスを率いる,首相")
        ' A save that fails leaves the edits marked as unsaved.
        IO.File.Delete("sdbdata/perdataw.csv")
        ' A directory in the file's place makes the write fail.
        IO.Directory.CreateDirectory("sdbdata/perdataw.csv")
        Assert.Contains("入力ミスがあります。", Answer(DialogResult.OK, Sub() Run(f, "Dtsave_Click", Nothing, Nothing)))
        ' svf(2) belongs to the second table, the one loaded.
        Assert.True(f.Dtsave.Enabled And f.svf(2) > 0)
        IO.Directory.Delete("sdbdata/perdataw.csv")
        Run(f, "Dtsave_Click", Nothing, Nothing)
        Assert.False(f.Dtsave.Enabled)
        Assert.Equal("B28,チャーチル,-,人物,-,-,-,-,-,第二次世界大戦でイギリスを率いる，首相" & String.Concat(Enumerable.Repeat(",-", 11)), Csv("perdataw")(28))
        ' Show raises Load, so the quiz form reads the saved file and finds 28 rows in table 2.
        Using quiz As New Relation.Form1()
            quiz.Show()
            Assert.Equal(28, quiz.gyosu(2))
            Assert.Equal("チャーチル", quiz.Yk(1, 28, 2))
            Assert.Equal("第二次世界大戦でイギリスを率いる，首相", quiz.Yk(9, 28, 2))
        End Using
    End Sub

    <Fact>
    Public Sub SearchListsEveryCellThatHoldsTheWordAndMovesToOne()
        Load("Perjyomi")
        f.TextBox2.Text = "織田信長"
        Run(f, "Button1_MouseDown", Nothing, Nothing)
        ' Each found cell is listed as "row-column".
        Dim found = f.ListBox4.Items.Cast(Of String)().ToList()
        Assert.True(found.Count > 3)
        Assert.All(found, Sub(s) Assert.Contains("織田信長", CStr(grid(CInt(s.Split("-"c)(1)), CInt(s.Split("-"c)(0))).Value)))
        f.ListBox4.SelectedIndex = found.Count - 1
        Run(f, "ListBox4_MouseDown", Nothing, Nothing)
        Assert.Equal(found.Last(), grid.CurrentCell.RowIndex & "-" & grid.CurrentCell.ColumnIndex)
        ' Enter searches too; a word found nowhere says so, and C clears.
        f.TextBox2.Text = "卑弥呼"
        ' ChrW(13) is the Enter key.
        Run(f, "TextBox2_KeyPress", f.TextBox2, New KeyPressEventArgs(ChrW(13)))
        Assert.Equal({"データなし。"}, f.ListBox4.Items.Cast(Of String)())
        Assert.Contains("(0件)", f.Setlbl.Text)
        Run(f, "Button2_MouseDown", Nothing, Nothing)
        Assert.Equal("", f.TextBox2.Text)
        Assert.Empty(f.ListBox4.Items)
    End Sub

    <Fact>
    Public Sub AHeaderClickSortsAndTheNewOrderCanBeSaved()
        Load("Matwyomi")
        ' A click on the header of column 1 sorts by name.
        Run(grid, "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(1, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        Assert.Equal(2, f.svf(4))
        Assert.True(f.Dtsave.Enabled)
        Run(f, "Dtsave_Click", Nothing, Nothing)
        Dim names = Csv("matdataw").Skip(1).Select(Function(l) l.Split(","c)(1)).ToList()
        Assert.Equal(names.OrderBy(Function(s) s, StringComparer.CurrentCulture), names)
        ' After the save the ids are renumbered D1 to D25 in the sorted order.
        Assert.Equal(Enumerable.Range(1, 25).Select(Function(i) "D" & i), Csv("matdataw").Skip(1).Select(Function(l) l.Split(","c)(0)))
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveUnsavedEdits()
        Load("Couyomi")
        ClickCell(1, 0)
        Type("アケメネス朝ペルシア")
        ' Yes saves the table first, then the form closes.
        Assert.Contains("「国・王朝」データを保存しますか？", Answer(DialogResult.Yes, Sub() Run(f, "Endd_Click", Nothing, Nothing)))
        Assert.True(f.IsDisposed)
        Assert.StartsWith("E1,アケメネス朝ペルシア,", Csv("coudata")(1))
    End Sub

End Class
