''' <summary>
''' Drives the quiz form by calling its private handlers by name through Run, then checks its public
''' fields and its labels. The constructor runs once per test, so each test gets a fresh data copy
''' and form, and Dispose closes the form. Find, Mentions and Label map between the names shown and
''' the table rows behind them. Column c of the board owns labels 6c-5 to 6c, label 0 holds the
''' start SN(0) and label 19 the goal. A level item or a range item has to run first, because it
''' draws the chain that every later click reads.
''' </summary>
Public Class QuizTests
    Implements IDisposable

    Private ReadOnly f As Form1

    ' Each test starts the quiz on a fresh copy of the data, as Main does.
    Public Sub New()
        ' Show raises Load, which reads the tables, so the data copy has to be in place before the
        ' form is built.
        WorkInDataCopy()
        f = New Form1()
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    Private Function Nm(i As Integer) As Label
        Return CType(f.Controls("Nm" & i), Label)
    End Function

    ' The table and row of an entry, found by its name.
    Private Function Find(name As String) As (t As Integer, j As Integer)
        ' Searches tables 1 to 5 only, row by row, matching column 1, so a name held in two tables
        ' is found in the lower one; table 6, used by the year test, is never searched.
        For t = 1 To 5
            For j = 1 To f.gyosu(t)
                If f.Yk(1, j, t) = name Then Return (t, j)
            Next
        Next
        ' A name not found throws, so a test fails at once rather than reading row 0.
        Throw New ArgumentException(name)
    End Function

    Private Function Mentions(row As (t As Integer, j As Integer), name As String) As Boolean
        ' Range(6, 15) yields columns 6 to 20, and Contains matches a substring, so a row mentions
        ' "S" whenever any of those columns holds an S anywhere.
        Return Enumerable.Range(6, 15).Any(Function(c) f.Yk(c, row.j, row.t).Contains(name))
    End Function

    ' The label of column c that shows the chain's name, or with right = False one that does not.
    Private Function Label(c As Integer, Optional right As Boolean = True) As Integer
        ' For c = 2 this looks through labels 7 to 12. First throws when no visible label fits, so
        ' a call with its result discarded still asserts that such a label exists.
        Return Enumerable.Range(6 * c - 5, 6).First(Function(i) Nm(i).Visible AndAlso (Nm(i).Text = f.SN(c)) = right)
    End Function

    Private Sub Click(i As Integer)
        ' The handler gets no sender and no event args, so only handlers that find the label by
        ' name can be driven this way.
        Run(f, "Nm" & i & "_MouseDown", Nothing, Nothing)
    End Sub

    Private Sub Level(item As ToolStripMenuItem)
        ' The item is passed as the sender, since one handler serves every level item.
        Run(f, "Level_MouseDown", item, Nothing)
    End Sub

    ' Tables 1 and 3 hold S, n names that each mention S and every one of the n, and 15 names that
    ' mention nothing, all from 1500, read as Form1_Load reads a table.
    Private Sub Linked(n As Integer)
        ' The "000" format gives N001, N002 and so on, each name three digits long.
        Dim names = Enumerable.Range(1, n).Select(Function(i) "N" & i.ToString("000")).ToList()
        ' Builds 21 fields to match the header: the id, the name, "-", 人物, year 1500, "-", the
        ' note in field 6 (the first column Mentions reads), then 14 dashes.
        Dim row = Function(name As String, note As String) "X," & name & ",-,人物,1500,-," & note & String.Concat(Enumerable.Repeat(",-", 14))
        ' Each N row's note is "S" followed by every N name, e.g. with n = 2 "SN001N002", so it
        ' mentions S and all the N names, while S and the D rows hold only "-".
        Dim rows = {String.Join(",", Enumerable.Repeat("h", 21)), row("S", "-")}.Concat(names.Select(Function(m) row(m, "S" & String.Concat(names)))).Concat(
            Enumerable.Range(1, 15).Select(Function(i) row("D" & i.ToString("00"), "-")))
        ' The same rows go into tables 1 and 3, so every name appears twice and n names give 2n
        ' links.
        For Each t In {1, 3}
            ' Yomi reads the file named by flname into table jan, so both are set before each
            ' call.
            f.flname = IO.Path.GetFullPath("linked" & t & ".csv")
            IO.File.WriteAllLines(f.flname, rows)
            f.jan = t
            Run(f, "Yomi")
        Next
    End Sub

    ' No name but the right one in a column mentions the chain's name before it.
    Private Sub NoSecondRightAnswer()
        ' For each column, every visible label other than the right one fails if its row mentions
        ' the previous name; the label text becomes the failure message.
        For c = 1 To f.kaisu
            For i = 6 * c - 5 To 6 * c
                If Nm(i).Visible AndAlso Nm(i).Text <> f.SN(c) Then Assert.False(Mentions(Find(Nm(i).Text), f.SN(c - 1)), Nm(i).Text)
            Next
        Next
    End Sub

    <Fact>
    Public Sub LoadReadsTheFiveTables()
        ' Index 0 is not a table and stays 0; indexes 1 to 5 hold the row counts of the five
        ' tables.
        Assert.Equal({0, 64, 27, 74, 25, 9}, f.gyosu.Take(6).ToArray())
        Dim r = Find("東山文化")
        ' Column 4 keeps the date as written, while snen holds the year worked out from it, here
        ' 1490 for the latter half of the 15th century.
        Assert.Equal("15世紀後半", f.Yk(4, r.j, r.t))
        Assert.Equal(1490, f.snen(r.j, r.t))
    End Sub

    <Fact>
    Public Sub EachLevelItemBuildsAChainThatHoldsTogether()
        Dim items = {f.Leveltg, f.Level2j, f.Level3j, f.Level2w, f.Level3w}
        ' The five items give levels 1, 2, 3, 5 and 6 in turn.
        Dim lvs = {1, 2, 3, 5, 6}
        For n = 0 To 4
            Level(items(n))
            Assert.Equal(lvs(n), f.Lv)
            ' Only the clicked item is left checked.
            Assert.Equal({items(n)}, items.Where(Function(m) m.Checked))
            ' The chain runs from SN(0) to SN(kaisu + 1); with kaisu = 3 the loop checks that
            ' SN(1) mentions SN(0) and so on up to SN(4) mentioning SN(3).
            Dim goal = f.kaisu + 1
            For k = 0 To goal - 1
                Assert.True(Mentions(Find(f.SN(k + 1)), f.SN(k)), f.SN(k + 1) & " / " & f.SN(k))
            Next
            Assert.Equal(f.SN(0), Nm(0).Text)
            Assert.Equal(f.SN(goal), Nm(19).Text)
            For c = 1 To f.kaisu
                ' The result is unused; the call fails the test if SN(c) is not shown in column c.
                Label(c)
                ' At the world levels the links come from tables 2, 4 and 5 only.
                If f.Lv > 4 Then Assert.Contains(Find(f.SN(c)).t, {2, 4, 5})
            Next
        Next
    End Sub

    <Fact>
    Public Sub TheJuniorHighLevelUsesOnlyRowsMarkedZero()
        Level(f.Leveltg)
        For i = 0 To 19
            ' Every visible name, the two ends included, must come from a row whose column 3
            ' contains "0".
            If Nm(i).Visible Then Assert.Contains("0", f.Yk(3, Find(Nm(i).Text).j, Find(Nm(i).Text).t))
        Next
    End Sub

    <Fact>
    Public Sub PickingFramesTheNameGreysItsColumnAndDrawsTheChain()
        Level(f.Level2j)
        ' A decoy is picked on purpose, so the checks below hold for a wrong pick as well.
        Dim pick = Label(1, False)
        Click(pick)
        ' Hn(c) keeps the index of the label picked in column c.
        Assert.Equal(pick, f.Hn(1))
        Assert.Equal(BorderStyle.FixedSingle, Nm(pick).BorderStyle)
        For i = 1 To 6
            If i <> pick AndAlso Nm(i).Visible Then Assert.Equal(Color.DimGray, Nm(i).ForeColor)
        Next
        ' Startlbl shows each picked name cut to its first 10 characters, so only those are
        ' compared.
        Assert.Contains(Strings.Left(Nm(pick).Text, 10), f.Startlbl.Text)
        Assert.NotNull(f.PictureBox1.Image)
        ' At this level the check button stays hidden until all three columns have a pick.
        Click(Label(2))
        Assert.False(f.Hajimebtn.Visible)
        Click(Label(3))
        Assert.True(f.Hajimebtn.Visible)
        ' A click on either end shows that name in brackets in TextBox1.
        Click(0)
        Assert.Equal("「" & f.SN(0) & "」", f.TextBox1.Text)
        Click(19)
        Assert.Equal("「" & f.SN(4) & "」", f.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub RightPicksEndTheRoundAndEverySecondShowsAPicture()
        Level(f.Level3j)
        For round = 1 To 2
            ' Round 1 uses the chain the level item drew; round 2 is drawn by Startbtn.
            If round = 2 Then Run(f, "Startbtn_MouseDown", Nothing, Nothing)
            Click(Label(1))
            Click(Label(2))
            Run(f, "Hajimebtn_MouseDown", Nothing, Nothing)
            Assert.Equal("正解です！", f.TextBox1.Text)
            ' snda is 1 after each finished round, in round 2 as in round 1, so it does not count
            ' rounds.
            Assert.Equal(1, f.snda)
            Assert.True(f.Startbtn.Visible)
            Assert.False(f.Hajimebtn.Visible Or f.Giveupbtn.Visible)
            ' The picture shows after the second right round only.
            Assert.Equal(round = 2, f.Sman2.Visible)
        Next
        ' After the round a click shows the whole entry.
        Click(f.Hn(1))
        Assert.StartsWith(f.SN(1), f.TextBox1.Text)
        Assert.Contains("・", f.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub AWrongPickCostsAMissAndTheRoundEndsPastTheMissesPromised()
        Level(f.Level3j)
        ' Column 1 gets a decoy and column 2 the right name, so each check reports column 1.
        Click(Label(1, False))
        Click(Label(2))
        ' Each press is one miss; with kaisu = 2 the messages say あと1回, then あと0回, and snda stays
        ' 0.
        For m = 1 To f.kaisu
            Run(f, "Hajimebtn_MouseDown", Nothing, Nothing)
            Assert.Equal(m, f.mis)
            Assert.StartsWith("1列がちがいます。", f.TextBox1.Text)
            Assert.Contains("あと" & (f.kaisu - m) & "回", f.TextBox1.Text)
            Assert.Equal(0, f.snda)
        Next
        ' The press after kaisu misses ends the round and moves column 1's frame onto the right
        ' label.
        Run(f, "Hajimebtn_MouseDown", Nothing, Nothing)
        Assert.Equal(1, f.snda)
        Assert.Equal(f.SN(1), Nm(f.Hn(1)).Text)
        Assert.True(f.Startbtn.Visible)
    End Sub

    <Fact>
    Public Sub GivingUpShowsTheAnswer()
        Level(f.Level2j)
        Run(f, "Giveupbtn_MouseDown", Nothing, Nothing)
        Assert.Equal(1, f.snda)
        ' Three columns at this level, so five names from SN(0) to SN(4) end up in Startlbl.
        For c = 1 To 3
            Assert.Equal(f.SN(c), Nm(f.Hn(c)).Text)
            Assert.Equal(BorderStyle.FixedSingle, Nm(f.Hn(c)).BorderStyle)
        Next
        For k = 0 To 4
            Assert.Contains(Strings.Left(f.SN(k), 10), f.Startlbl.Text)
        Next
        Assert.True(f.Startbtn.Visible)
        Assert.False(f.Giveupbtn.Visible)
    End Sub

    <Fact>
    Public Sub TheInputMethodBuildsFromAWholeOrPartNameAndComesBackAfterTheRound()
        Level(f.Level3j)
        ' The input method disables Hanimenu, the range menu.
        Run(f, "Hoho2_MouseDown", Nothing, Nothing)
        Assert.False(f.Hanimenu.Enabled)
        f.TextBox2.Text = "織田信長"
        Run(f, "Button1_MouseDown", Nothing, Nothing)
        Assert.Equal("織田信長", f.SN(0))
        Assert.False(f.TextBox2.Visible)
        ' A level item now only sets the level.
        Level(f.Level2j)
        Assert.Equal("織田信長", f.SN(0))
        ' Giving up here brings back the input box and its buttons instead of Startbtn.
        Run(f, "Giveupbtn_MouseDown", Nothing, Nothing)
        Assert.True(f.TextBox2.Visible And f.Button1.Visible And f.Button2.Visible)
        Assert.False(f.Startbtn.Visible)
        f.TextBox2.Text = "信長"
        ' Enter in the box builds a chain too, and a part of a name resolves to the whole entry.
        Run(f, "TextBox2_KeyPress", f.TextBox2, New KeyPressEventArgs(ChrW(Keys.Enter)))
        Assert.Equal("織田信長", f.SN(0))
        Assert.Equal(3, f.kaisu)
        Run(f, "Button2_MouseDown", Nothing, Nothing)
        Assert.Equal("", f.TextBox2.Text)
        ' Back in the drawn method sdhoho is 0 and a new round is ready at once.
        Run(f, "Hoho1_MouseDown", Nothing, Nothing)
        Assert.Equal(0, f.sdhoho)
        Assert.True(f.Giveupbtn.Visible)
        Assert.False(f.TextBox2.Visible)
    End Sub

    <Fact>
    Public Sub TheInputMethodRefusesAnEmptyBoxAnUnknownNameAndANameWithNoChain()
        Level(f.Level2j)
        Run(f, "Hoho2_MouseDown", Nothing, Nothing)
        f.TextBox2.Text = ""
        ' Three cases are refused in turn: an empty box, a name not in any table, and a name that
        ' has no chain.
        Assert.Contains("名前を入力して下さい。", Answer(DialogResult.OK, Sub() Run(f, "Button1_MouseDown", Nothing, Nothing)))
        f.TextBox2.Text = "卑弥呼"
        Assert.Contains("データがありません。", Answer(DialogResult.OK, Sub() Run(f, "Button1_MouseDown", Nothing, Nothing)))
        ' Rows mention 田沼意次, but no chain of five names starts from him.
        f.TextBox2.Text = "田沼意次"
        Assert.Contains("作成できません。", Answer(DialogResult.OK, Sub() Run(f, "Button1_MouseDown", Nothing, Nothing)))
        Assert.Equal("名前またはレベルを変更して下さい。", f.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub ANameThatManyRowsMentionIsNoDecoyAndStillBuilds()
        ' 60 names in two tables make 120 links to each.
        Linked(60)
        ' Tables 2, 4 and 5 keep their own data, and 1 and 3 hold the rows written by Linked.
        Level(f.Level2j)
        NoSecondRightAnswer()
        Run(f, "Hoho2_MouseDown", Nothing, Nothing)
        f.TextBox2.Text = "S"
        ' S is typed as a whole name, so the chain starts from S while every N row mentions it.
        Run(f, "Button1_MouseDown", Nothing, Nothing)
        Assert.Equal("S", f.SN(0))
        NoSecondRightAnswer()
        ' 120 names make 240 links, more than are kept.
        Linked(120)
        ' TextBox2 still holds "S", so the button builds again from the reloaded tables.
        Run(f, "Button1_MouseDown", Nothing, Nothing)
        Assert.Equal("S", f.SN(0))
        ' Hoho1 returns to drawn chains and leaves a round ready.
        Run(f, "Hoho1_MouseDown", Nothing, Nothing)
        Assert.True(f.Giveupbtn.Visible)
    End Sub

    <Fact>
    Public Sub EachRangeItemDrawsItsStartFromThatRange()
        Level(f.Level2j)
        Dim items = {f.Centry0, f.Centry1, f.Centry2, f.Centry3, f.Centry4, f.Centry5, f.Centry6, f.Centry7, f.Centry8, f.Centry9}
        ' lo and hi pair by index with the items: item 0 covers every year, item 1 up to 800, and
        ' item 5, for example, 1401 to 1600.
        Dim lo = {-10000, -10000, 801, 1001, 1201, 1401, 1601, 1701, 1801, 1901}
        Dim hi = {3000, 800, 1000, 1200, 1400, 1600, 1700, 1800, 1900, 3000}
        For n = 0 To 9
            ' Each range item draws a new start on its own, so no level item is clicked again.
            items(n).PerformClick()
            Assert.Equal({items(n)}, items.Where(Function(m) m.Checked))
            Dim r = Find(f.SN(0))
            Assert.InRange(f.snen(r.j, r.t), lo(n), hi(n))
            Assert.True(f.Giveupbtn.Visible)
        Next
    End Sub

    <Fact>
    Public Sub ARangeWithNoStartSaysTheDataIsTooFew()
        ' No world person or topic starts in the 9th or 10th century.
        Level(f.Level2w)
        ' Centry2 is the 801 to 1000 range.
        Assert.Contains("データが少ないので作成できません。", Answer(DialogResult.OK, Sub() f.Centry2.PerformClick()))
        Assert.Equal("他の世紀にして下さい。", f.TextBox1.Text)
        Assert.False(f.Giveupbtn.Visible)
    End Sub

    <Fact>
    Public Sub TheNameUnderThePointerShowsWholeAndTheOneBeforeIsCappedAgain()
        Level(f.Level2j)
        ' A visible label in columns 1 to 18 without AutoSize is one whose name is capped.
        Dim clipped = Enumerable.Range(1, 18).FirstOrDefault(Function(i) Nm(i).Visible And Not Nm(i).AutoSize)
        ' New rounds are drawn until some shown name is long enough to be capped.
        Do While clipped = 0
            Run(f, "Startbtn_MouseDown", Nothing, Nothing)
            clipped = Enumerable.Range(1, 18).FirstOrDefault(Function(i) Nm(i).Visible And Not Nm(i).AutoSize)
        Loop
        ' mdbk remembers the label under the pointer so the next MouseEnter can cap it again.
        Run(f, "Nm_MouseEnter", Nm(clipped), Nothing)
        Assert.Equal(clipped, f.mdbk)
        Assert.True(Nm(clipped).AutoSize)
        Assert.Equal(Color.Black, Nm(clipped).ForeColor)
        Assert.True(Nm(clipped).Width > 95)
        ' Entering label 0 caps the label entered before it back to a width of 95.
        Run(f, "Nm_MouseEnter", Nm(0), Nothing)
        Assert.Equal(0, f.mdbk)
        Assert.Equal(Color.White, Nm(0).ForeColor)
        Assert.False(Nm(clipped).AutoSize)
        Assert.Equal(95, Nm(clipped).Width)
    End Sub

    <Fact>
    Public Sub TheSpeakerTurnsTheSoundOffAndOn()
        Run(f, "Soundon_MouseDown", Nothing, Nothing)
        ' snd is 0 with the sound off and 1 with it on, and the two icons swap.
        Assert.Equal(0, f.snd)
        Assert.False(f.Soundon.Visible)
        Assert.True(f.Soundoff.Visible)
        Run(f, "Soundoff_MouseDown", Nothing, Nothing)
        Assert.Equal(1, f.snd)
        Assert.True(f.Soundon.Visible)
        Assert.False(f.Soundoff.Visible)
    End Sub

    <Fact>
    Public Sub TheHintShowsTheDatesOfAClickedName()
        Level(f.Level3j)
        ' Turning the hint on shows the start's entry, with its date in brackets unless column 4
        ' is "-".
        Run(f, "HIntoari_MouseDown", Nothing, Nothing)
        Dim r = Find(f.SN(0))
        Assert.StartsWith(f.SN(0), f.TextBox1.Text)
        If f.Yk(4, r.j, r.t) <> "-" Then Assert.Contains("(" & f.Yk(4, r.j, r.t), f.TextBox1.Text)
        Run(f, "Nohinto_MouseDown", Nothing, Nothing)
        Assert.Equal("", f.TextBox1.Text)
        ' With the hint off, a click shows only the bracketed name.
        Click(0)
        Assert.Equal("「" & f.SN(0) & "」", f.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub PointingAtTheRulesShowsThem()
        ' Setlbl shows the rules only while the pointer is over the Help menu.
        Run(f, "Helpmenu_MouseEnter", Nothing, Nothing)
        Assert.True(f.Setlbl.Visible)
        Assert.Contains("２回正解する毎に", f.Setlbl.Text)
        Run(f, "Helpmenu_MouseLeave", Nothing, Nothing)
        Assert.False(f.Setlbl.Visible)
    End Sub

    <Fact>
    Public Sub ExitCloses()
        ' Endd_Click closes the form, so it is disposed before the test's own Dispose runs.
        Run(f, "Endd_Click", Nothing, Nothing)
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub YomiTurnsEachYearFormIntoANumber()
        ' Each form sits at the same index as its year: "15世紀" gives 1440, "15世紀初" 1401, "15世紀末"
        ' 1499, "BC3世紀" -260, "1528?" 1528.
        Dim forms = {"1534", "BC300", "15世紀", "BC3世紀", "15世紀初", "BC3世紀初", "15世紀末", "BC3世紀末",
                     "15世紀前半", "BC3世紀前半", "15世紀後半", "BC3世紀後半", "1600ころ", "1528?", "15世紀ころ"}
        Dim years = {1534, -300, 1440, -260, 1401, -201, 1499, -299, 1410, -210, 1490, -290, 1600, 1528, 1440}
        Dim rows = {String.Join(",", Enumerable.Repeat("h", 21))}.Concat(
            forms.Select(Function(y, i) "X" & i & ",名" & i & ",-,人物," & y & String.Concat(Enumerable.Repeat(",-", 16))))
        f.flname = IO.Path.GetFullPath("years.csv")
        IO.File.WriteAllLines(f.flname, rows)
        ' Table 6 lies outside the five tables Find scans, so they are left untouched.
        f.jan = 6
        Run(f, "Yomi")
        Assert.Equal(forms.Length, f.gyosu(6))
        ' Rows keep file order, so row j holds the year of form j.
        Assert.Equal(years, Enumerable.Range(1, forms.Length).Select(Function(j) f.snen(j, 6)))
    End Sub

End Class
