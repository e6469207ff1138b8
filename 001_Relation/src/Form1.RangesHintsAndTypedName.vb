' Handles the era menu, the hint toggle and the building of a puzzle from a typed name. Era items
' store a year range in hjmnen and owrnen and then call Make(). Freemake scans Yk for rows
' matching the typed text and chains links from one of them across two or three columns (kaisu).
' It then fills each column with distractors whose snen is close to the correct link's, moves the
' correct link into a random slot, and lays out NmLabel, the arrows and the text boxes. Freemake
' records each label's natural width in mjwd, and Mmodosu later uses it to reapply the same width
' cap.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The era items 0-5 do what Centry6-9 below do: the clicked one sets its year range, checks
    ''' itself alone and rebuilds with Make().
    ''' </summary>
    Private Sub Centry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Centry0.Click, Centry1.Click, Centry2.Click, Centry3.Click, Centry4.Click, Centry5.Click
        ' Only Centry0-5 are wired to this handler, but all ten items are listed so the loop can
        ' also uncheck Centry6-9. hj and ow have six entries, which is enough because they are
        ' indexed only when items(i) matches sender, one of Centry0-5 by the Handles clause.
        Dim items() As ToolStripMenuItem = {Centry0, Centry1, Centry2, Centry3, Centry4, Centry5, Centry6, Centry7, Centry8, Centry9}
        ' hj(i) and ow(i) are the lower and upper year for item i. For example, Centry3 gives 1001
        ' to 1200, while Centry0 and Centry1 share the lower bound -10000 and differ only in the
        ' upper one, 3000 against 800.
        Dim hj() As Integer = {-10000, -10000, 801, 1001, 1201, 1401}
        Dim ow() As Integer = {3000, 800, 1000, 1200, 1400, 1600}
        ' snd = 1 gates the click sound, and each handler here repeats this check.
        If snd = 1 Then
            My.Computer.Audio.Play("sound/cel.wav")
        End If
        For i = 0 To 9
            ' Both assignments after the colon belong to the single-line If, so only the clicked
            ' item sets hjmnen and owrnen.
            If items(i) Is sender Then hjmnen = hj(i) : owrnen = ow(i)
            ' Assigning the comparison result leaves exactly one of the ten items checked.
            items(i).Checked = (items(i) Is sender)
        Next
        ' Make runs after the range is stored, so it sees the new hjmnen and owrnen.
        Make()
    End Sub

    ''' <summary>
    ''' Centry6-9 each set the year range hjmnen–owrnen and uncheck the other nine items by hand
    ''' before rebuilding with Make().
    ''' </summary>
    Private Sub Centry6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Centry6.Click

        If snd = 1 Then
            My.Computer.Audio.Play("sound/cel.wav")
        End If
        ' Centry6 gives 1601 to 1700. Centry7, 8 and 9 follow with 1701-1800, 1801-1900 and
        ' 1901-3000, so consecutive ranges meet without overlapping, and Centry9 shares the 3000
        ' upper bound with Centry0.
        hjmnen = 1601
        owrnen = 1700
        Centry0.Checked = False
        Centry1.Checked = False
        Centry2.Checked = False
        Centry3.Checked = False
        Centry4.Checked = False
        Centry5.Checked = False
        Centry6.Checked = True
        Centry7.Checked = False
        Centry8.Checked = False
        Centry9.Checked = False
        Make()
    End Sub

    Private Sub Centry7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Centry7.Click
        If snd = 1 Then
            My.Computer.Audio.Play("sound/cel.wav")
        End If
        hjmnen = 1701
        owrnen = 1800
        Centry0.Checked = False
        Centry1.Checked = False
        Centry2.Checked = False
        Centry3.Checked = False
        Centry4.Checked = False
        Centry5.Checked = False
        Centry6.Checked = False
        Centry7.Checked = True
        Centry8.Checked = False
        Centry9.Checked = False
        Make()
    End Sub

    Private Sub Centry8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Centry8.Click
        If snd = 1 Then
            My.Computer.Audio.Play("sound/cel.wav")
        End If
        hjmnen = 1801
        owrnen = 1900
        Centry0.Checked = False
        Centry1.Checked = False
        Centry2.Checked = False
        Centry3.Checked = False
        Centry4.Checked = False
        Centry5.Checked = False
        Centry6.Checked = False
        Centry7.Checked = False
        Centry8.Checked = True
        Centry9.Checked = False
        Make()
    End Sub

    Private Sub Centry9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Centry9.Click
        If snd = 1 Then
            My.Computer.Audio.Play("sound/cel.wav")
        End If
        hjmnen = 1901
        owrnen = 3000
        Centry0.Checked = False
        Centry1.Checked = False
        Centry2.Checked = False
        Centry3.Checked = False
        Centry4.Checked = False
        Centry5.Checked = False
        Centry6.Checked = False
        Centry7.Checked = False
        Centry8.Checked = False
        Centry9.Checked = True
        Make()
    End Sub

    ''' <summary>
    ''' Restores label mdbk unless the Hn entry for its column equals mdbk: indices below 7 check
    ''' Hn(1), 7 to 12 check Hn(2), and 13 and up check Hn(3). A white-backed label gets DimGray
    ''' text, and the cap Freemake applied (115 for two columns, 95 for three) is reapplied when the
    ''' width saved in mjwd exceeds it.
    ''' </summary>
    Private Sub Mmodosu()

        ' Jumping to nochange leaves that label exactly as it is.
        If mdbk < 7 And Hn(1) = mdbk Then GoTo nochange
        If mdbk >= 7 And mdbk < 13 And Hn(2) = mdbk Then GoTo nochange
        If mdbk >= 13 And Hn(3) = mdbk Then GoTo nochange
        ' Labels with any other back colour keep their current fore colour.
        If NmLabel(mdbk).BackColor = Color.White Then

            NmLabel(mdbk).ForeColor = Color.DimGray
        End If
        ' mjwd holds the width measured before Freemake capped it, so it decides whether narrowing
        ' is needed. AutoSize has to be turned off first, or the label would size itself again and
        ' ignore the width set.
        If kaisu = 2 Then
            If mjwd(mdbk) > 115 Then
                NmLabel(mdbk).AutoSize = False
                NmLabel(mdbk).Width = 115
            End If
        End If
        If kaisu = 3 Then
            If mjwd(mdbk) > 95 Then
                NmLabel(mdbk).AutoSize = False
                NmLabel(mdbk).Width = 95
            End If

        End If
nochange:
    End Sub


    ''' <summary>
    ''' The two hint items are kept mutually exclusive by hand; turning hints off sets hint to 0 and
    ''' empties the hint box.
    ''' </summary>
    Private Sub Nohinto_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Nohinto.MouseDown
        Nohinto.Checked = True
        HIntoari.Checked = False
        hint = 0
        TextBox1.Text = ""

    End Sub

    ''' <summary>
    ''' Turning hints on calls Shyoji2 with the current n3, which Freemake resets to 0 for each new
    ''' puzzle.
    ''' </summary>
    Private Sub HIntoari_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HIntoari.MouseDown
        Nohinto.Checked = False
        HIntoari.Checked = True
        hint = 1

        Call Shyoji2(n3)

    End Sub

    ''' <summary>
    ''' Same entry point as pressing Enter in TextBox2; see TextBox2_KeyPress.
    ''' </summary>
    Private Sub Button1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseDown
        Call Freemake()
    End Sub

    ''' <summary>
    ''' Builds one puzzle from the typed name. It collects matching start names, makes up to 100
    ''' attempts at a link chain, then adds distractors, places the answer randomly and lays out the
    ''' board. On failure it shows an error, hides Giveupbtn, Hajimebtn and Startbtn, restores the
    ''' cursor and refocuses TextBox2, leaving stage unchanged.
    ''' </summary>
    Private Sub Freemake()
        Dim i, j, kakn, nokori As Integer
        Dim nm(5) As Integer
        Dim rkgn(5) As Integer
        Dim jn(200) As Integer
        Dim jg(200) As Integer
        Dim ans(20) As String 'soko
        Dim jr(5) As Integer
        Dim jnmb(5, 20) As Integer
        Dim LLL(3, 200) As String 'soko
        Dim ii As Integer
        Dim N, k, j2 As Integer
        Dim kn, jt, Kt, K2, kr, oaru, Y As Integer
        Dim sn2, label, s, lp, nmby, sik, onak, KGT, same, chk, lv2, kaku, Kag, z, sy As Integer
        Dim nin As String
        Dim sen, ran, kak, hen, jik As String

        ' Blank or whitespace-only input stops here, before any state is reset.
        If TextBox2.Text.Trim() = "" Then
            MessageBox.Show("名前を入力して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

            TextBox2.Focus()
            TextBox2.Select(0, 0)
            Exit Sub

        End If
        Me.Cursor = Cursors.WaitCursor
        If snd = 1 Then
            My.Computer.Audio.Play("sound/warp.wav")
        End If
        ' mis, mdbk, n3 and Hn(1..3) are zeroed so values from the previous puzzle reach neither
        ' Mmodosu nor Shyoji2.
        mis = 0
        mdbk = 0
        n3 = 0
        ' Randomize without an argument seeds Rnd from the system timer, so the draws below differ
        ' between builds.
        Randomize()
        Arrow1.Visible = False
        Arrow2.Visible = False
        Arrow3.Visible = False

        PictureBox1.Image = Nothing
        Hanimenu.Visible = True

        Hintmenu.Visible = True

        ' Every label is hidden and reset here; only those that receive a name in ans are made
        ' visible again at the end.
        For i = 0 To nmsu
            NmLabel(i).Visible = False
            NmLabel(i).ForeColor = Color.Black
            NmLabel(i).BorderStyle = BorderStyle.FixedSingle
        Next
        NmLabel(0).ForeColor = Color.White
        NmLabel(nmsu).ForeColor = Color.White
        Hn(1) = 0
        Hn(2) = 0
        Hn(3) = 0

        Startlbl.Text = ""
        TextBox1.Text = "問題作成中・・・"
        i = 0
        ' Levels 1, 3 and 6 use two columns (kaisu 2); every other level uses three.
        If Lv = 1 Or Lv = 3 Or Lv = 6 Then
            kaisu = 2
        Else
            kaisu = 3
        End If
        ' Int(Rnd()*2) is 0 or 1, so each column gets 4 or 5 names; levels 1, 4 and 7 fix all
        ' three columns at 4.
        nm(1) = Int(Rnd() * 2) + 4
        nm(2) = Int(Rnd() * 2) + 4
        nm(3) = Int(Rnd() * 2) + 4
        If Lv = 1 Or Lv = 4 Or Lv = 7 Then
            nm(1) = 4
            nm(2) = 4
            nm(3) = 4
        End If
        kakn = 0
        Dim N2(1000) As String   'SOKO
        'レベルにかなったかな名に変換、選択
        For i = 1 To 5
            For j = 1 To gyosu(i)
                ' A row matches when Yk(1, row, group) contains the trimmed text anywhere, so a
                ' short input can match many rows. At level 1 the row also needs a "0" somewhere
                ' in Yk(3, row, group). Collection stops after 1000 names, filling N2(1..1000).
                If Yk(1, j, i).IndexOf(TextBox2.Text.Trim()) >= 0 And kakn < 1000 Then
                    j2 = Yk(3, j, i).IndexOf("0")
                    If (Lv = 1 And j2 >= 0) Or Lv > 1 Then
                        kakn = kakn + 1
                        N2(kakn) = Yk(1, j, i)
                    End If
                End If
            Next
        Next
        ' With no match at the chosen level, the build ends with the start controls hidden and the
        ' cursor restored.
        If kakn = 0 Then
            MessageBox.Show("データがありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox1.Text = "名前またはレベルを変更して下さい。"
            Giveupbtn.Visible = False
            Hajimebtn.Visible = False
            Startbtn.Visible = False
            TextBox2.Focus()
            TextBox2.Select(0, 0)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' kakn is reused below for the drawn link, so the number of matching names is kept apart.
        Dim N2kazu As Integer = kakn

        ' Each pass draws a fresh start name and tries to build the whole chain. i = 0 after a
        ' pass means success, i = 1 means another pass, and after 100 failed passes the error
        ' below fires.
        For N = 1 To 100 'Nこの

            i = 1
            If Lv <= 4 Then
                ' rkgn(0) is 1 or 3 up to level 4 and 2 or 4 above, by the same odd/even rule
                ' later used for sik.
                rkgn(0) = 2 * Int(Rnd() * 2) + 1
            Else
                rkgn(0) = 2 * Int(Rnd() * 2) + 2
            End If
            For j = 0 To nmsu
                NmLabel(j).Text = ""
                NmLabel(j).AutoSize = True
                ans(j) = ""
            Next
            ' LLL is cleared on every pass because its rows feed the distractor exclusion check.
            For k = 1 To 200
                For j = 1 To 3
                    LLL(j, k) = "" ' SOKO
                Next

            Next
            ' kn is spread evenly over 1..N2kazu; for example, with 7 matches and Rnd = 0.5,
            ' Int(3.5)+1 gives 4.
            kn = Int(Rnd() * N2kazu) + 1
            i = 0
            ans(0) = N2(kn)
            SN(0) = ans(0)
            nokori = 0
            For ii = 1 To 5

                For j = 1 To gyosu(ii)
                    For j2 = 6 To 20
                        ' A row is counted once per matching field among 6–20, so rows linked
                        ' through several fields are more likely to be drawn. At most 200 are
                        ' kept, the size of jg, jn and LLL.
                        If Yk(j2, j, ii).IndexOf(SN(0)) >= 0 Then
                            K2 = Yk(3, j, ii).IndexOf("0")
                            If ((Lv = 1 And K2 >= 0) Or Lv > 1) And nokori < 200 Then
                                nokori = nokori + 1
                                jg(nokori) = ii
                                jn(nokori) = j
                                LLL(1, nokori) = Yk(1, jn(nokori), jg(nokori)) 'SOKO
                            End If
                        End If
                    Next
                Next
            Next
            If nokori < 1 Then
                i = 1
            Else
                kakn = Int(Rnd() * nokori) + 1
                ' Above level 4, a first link from group 1 or 3 sets i to 1, so the later steps
                ' are skipped and the pass fails. ans(1) is still filled but is overwritten on the
                ' next pass.
                If Lv > 4 Then
                    If jg(kakn) = 1 Or jg(kakn) = 3 Then
                        i = 1
                    End If
                End If
                ans(1) = Yk(1, jn(kakn), jg(kakn))
                ' For column c, jr(c) keeps the correct link's row and rkgn(c) its group, so
                ' snen(jr(c), rkgn(c)) later gives the value that distractors are measured
                ' against.
                jnmb(1, 1) = jg(kakn) ' seikai no test
                jr(1) = jn(kakn)
                rkgn(1) = jg(kakn)
            End If


            ' The chain fills fixed ans slots: 0 start, 1 first column, 7 second, 13 third, 19
            ' end.
            If i = 0 Then 'same howen
                SN(1) = ans(1)
                nokori = 0
                For jt = 1 To 5
                    For j = 1 To gyosu(jt)
                        For j2 = 6 To 20
                            If Yk(j2, j, jt).IndexOf(SN(1)) >= 0 Then
                                Kt = Yk(3, j, jt).IndexOf("0")
                                If ((Lv = 1 And Kt >= 0) Or Lv > 1) And nokori < 200 Then
                                    nokori = nokori + 1
                                    jg(nokori) = jt
                                    jn(nokori) = j
                                    LLL(2, nokori) = Yk(1, jn(nokori), jg(nokori))
                                End If

                            End If
                        Next
                    Next
                Next

                If nokori < 1 Then
                    i = 1
                Else
                    ' Up to 100 random draws to find a candidate not already in ans(0..18); if
                    ' every draw repeats, i stays 1 and the attempt fails.
                    For kr = 1 To 100
                        ' i is reset to 1 on each draw, so only a draw that finds a name not yet
                        ' in the chain can clear it.
                        i = 1

                        kakn = Int(Rnd() * nokori) + 1


                        oaru = 0
                        ' Comparing with ans(0..18) keeps any name from appearing twice in the
                        ' chain.
                        For Y = 0 To 18
                            If ans(Y) = Yk(1, jn(kakn), jg(kakn)) Then
                                oaru = 1
                            End If
                        Next
                        If oaru = 0 Then

                            ans(7) = Yk(1, jn(kakn), jg(kakn))
                            jnmb(2, 1) = jg(kakn) ' seikai no test

                            jr(2) = jn(kakn)
                            rkgn(2) = jg(kakn)

                            i = 0
                            ' The group 1 or 3 rejection above level 4 runs after ans(7) is stored
                            ' and the loop exits, so such a draw fails the whole pass rather than
                            ' trying again.
                            If (Lv > 4) Then
                                If jg(kakn) = 1 Or jg(kakn) = 3 Then
                                    i = 1
                                End If
                            End If
                            Exit For
                        End If
                    Next
                End If
            End If
            'end same howen
            If i = 0 Then
                'same taiou
                SN(2) = ans(7)
                nokori = 0
                For jt = 1 To 5
                    For j = 1 To gyosu(jt)
                        For j2 = 6 To 20

                            If Yk(j2, j, jt).IndexOf(SN(2)) >= 0 Then
                                Kt = Yk(3, j, jt).IndexOf("0")
                                If ((Lv = 1 And Kt >= 0) Or Lv > 1) And nokori < 200 Then
                                    nokori = nokori + 1
                                    jg(nokori) = jt
                                    jn(nokori) = j
                                    LLL(3, nokori) = Yk(1, jn(nokori), jg(nokori))
                                End If

                            End If
                        Next
                    Next
                Next

                If nokori < 1 Then
                    i = 1
                Else
                    For kr = 1 To 100
                        i = 1
                        kakn = Int(Rnd() * nokori) + 1


                        oaru = 0
                        For Y = 0 To 18
                            If ans(Y) = Yk(1, jn(kakn), jg(kakn)) Then
                                oaru = 1
                            End If
                        Next
                        If oaru = 0 Then

                            ans(13) = Yk(1, jn(kakn), jg(kakn))
                            jnmb(3, 1) = jg(kakn) ' seikai no test 'contact
                            jr(3) = jn(kakn)
                            rkgn(3) = jg(kakn)
                            i = 0

                            If (Lv > 4) Then
                                If jg(kakn) = 1 Or jg(kakn) = 3 Then
                                    i = 1
                                End If
                            End If
                            Exit For

                        End If
                    Next

                End If
            End If
            If i = 0 Then 'renrakusaki
                SN(3) = ans(13)

                ' With two columns, the third link ans(13) doubles as the end name ans(19). Slots
                ' 13-18 are emptied later, so it appears only as the end.
                If kaisu = 2 Then
                    ans(19) = SN(3)
                End If
                ' With three columns, a fourth name is drawn as the end. Here fewer than two
                ' candidates fail the pass, no LLL row is kept, and no group check applies.
                If kaisu = 3 Then
                    nokori = 0
                    For jt = 1 To 5
                        For j = 1 To gyosu(jt)
                            For j2 = 6 To 20
                                If Yk(j2, j, jt).IndexOf(SN(3)) >= 0 Then
                                    Kt = Yk(3, j, jt).IndexOf("0")
                                    If ((Lv = 1 And Kt >= 0) Or Lv > 1) And nokori < 200 Then
                                        nokori = nokori + 1
                                        jg(nokori) = jt
                                        jn(nokori) = j
                                    End If

                                End If
                            Next
                        Next
                    Next
                    If nokori < 2 Then
                        i = 1

                    Else
                        ' i starts at 1 and is cleared only by a draw whose name is not already in
                        ' ans(0..18).
                        i = 1

                        For kr = 1 To 100
                            kakn = Int(Rnd() * nokori) + 1
                            oaru = 0
                            For Y = 0 To 18
                                If ans(Y) = Yk(1, jn(kakn), jg(kakn)) Then
                                    oaru = 1
                                End If
                            Next
                            If oaru = 0 Then

                                ans(19) = Yk(1, jn(kakn), jg(kakn)) 'saigo no mondai
                                SN(4) = ans(19)
                                i = 0

                                Exit For
                            End If

                        Next
                    End If
                End If
            End If
            ' Leaving on success keeps ans, jr, rkgn and jnmb from the winning pass.
            If i = 0 Then Exit For

        Next ' next n kono

        ' i still at 1 here means all 100 passes failed.
        If i = 1 Then

            MessageBox.Show("作成できません。名前を変更。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox1.Text = "名前またはレベルを変更して下さい。"
            Giveupbtn.Visible = False
            Hajimebtn.Visible = False
            Startbtn.Visible = False
            Me.Cursor = Cursors.Default
            TextBox2.Focus()
            TextBox2.Select(0, 0)
            Exit Sub

        Else
            Dim RRR As Integer
            ' For column RRR, slots 2 to nm(RRR) receive distractors. label maps a column and slot
            ' to an ans index; for example, column 2 slot 3 gives 6*1+3 = 9.
            For RRR = 1 To kaisu
                For sn2 = 2 To nm(RRR)

                    label = 6 * (RRR - 1) + sn2
                    ' Three nested retry loops (s, lp, nmby) draw a random group sik and row. lp
                    ' also sets the tolerance, so each s round begins with close matches and
                    ' accepts wider gaps as lp rises.
                    For s = 1 To 1000
                        For lp = 1 To 50

                            For nmby = 1 To 100

                                If Lv <= 4 Then
                                    ' sik is 1 or 3 up to level 4 and 2 or 4 above, the same rule
                                    ' as rkgn(0).
                                    sik = 2 * Int(Rnd() * 2) + 1
                                Else
                                    sik = 2 * Int(Rnd() * 2) + 2
                                End If

                                onak = 0
                                If Lv = 1 Then

                                    ' At level 1, up to 3000 random rows of group sik are tried
                                    ' until one has a "0" in Yk(3, ...). If none has one, onak
                                    ' stays 0 and the draw is skipped.
                                    For KGT = 1 To 3000
                                        nokori = Int(Rnd() * gyosu(sik)) + 1
                                        If Yk(3, nokori, sik).IndexOf("0") >= 0 Then
                                            onak = 1
                                            Exit For
                                        End If
                                    Next
                                Else
                                    onak = 1
                                    nokori = Int(Rnd() * gyosu(sik)) + 1
                                End If
                                If onak = 1 Then  'onak1
                                    ' A candidate is dropped if its name already sits in any ans
                                    ' slot, whether chain link or earlier distractor.
                                    same = 0
                                    For jt = 0 To nmsu
                                        If ans(jt) = Yk(1, nokori, sik) Then
                                            same = 1
                                        End If
                                    Next

                                    ' A distractor must not also be one of this column's valid
                                    ' links from the previous item. Every entry of LLL, up to 200,
                                    ' is compared.
                                    For jt = 1 To 200
                                        If LLL(RRR, jt) = Yk(1, nokori, sik) Then
                                            same = 1
                                        End If
                                    Next
                                    If same = 0 Then  'same1
                                        chk = 0
                                        ' The year tolerance widens as lp grows. For example, lp=3
                                        ' accepts rows whose snen differs from the correct link's
                                        ' by under 60 years. If nothing is accepted, ans(label)
                                        ' stays empty and that label stays hidden.
                                        lv2 = 20 * lp
                                        If Math.Abs(snen(jr(RRR), rkgn(RRR)) - snen(nokori, sik)) < lv2 Then
                                            chk = 1 : ans(label) = Yk(1, nokori, sik) 'ok and set
                                            ' jnmb(RRR, sn2) keeps the distractor's group so the
                                            ' label can be coloured by group in the layout loop.
                                            jnmb(RRR, sn2) = sik
                                            Exit For
                                        End If
                                        If chk = 1 Then Exit For
                                    End If 'end same1
                                End If  ' end onak1
                            Next

                            If chk = 1 Then Exit For

                        Next
                        If chk = 1 Then Exit For

                    Next
                Next
                ' kaku is 1..nm(RRR). The correct link in the column's first slot swaps places,
                ' and its jnmb group, with slot kaku. For example, column 2 with kaku 4 swaps
                ' ans(7) with ans(10); kaku 1 swaps the slot with itself, so the answer stays
                ' first.
                kaku = Int(Rnd() * nm(RRR)) + 1
                label = 6 * (RRR - 1) + 1
                nin = ans(label)
                Kag = jnmb(RRR, 1)
                ans(label) = ans(6 * (RRR - 1) + kaku)
                jnmb(RRR, 1) = jnmb(RRR, kaku) 'CH
                ans(6 * (RRR - 1) + kaku) = nin
                jnmb(RRR, kaku) = Kag ' CH
            Next
            If kaisu = 2 Then
                For z = 13 To 18
                    ans(z) = ""
                Next
            End If

            'zennotyuu
            For z = 0 To nmsu
                ' Names are shown with apostrophes removed, and only non-empty slots become
                ' visible.
                If ans(z) <> "" Then
                    NmLabel(z).Text = (ans(z).Replace("'", ""))
                    ' Width is read right after Text is set, while AutoSize is still True from the
                    ' pass reset, so mjwd gets the natural width that Mmodosu compares with the
                    ' cap.
                    mjwd(z) = NmLabel(z).Width
                    If kaisu = 2 Then
                        If NmLabel(z).Width > 115 Then
                            NmLabel(z).AutoSize = False
                            NmLabel(z).Width = 115
                        End If
                    End If
                    If kaisu = 3 Then
                        If NmLabel(z).Width > 95 Then
                            NmLabel(z).AutoSize = False
                            NmLabel(z).Width = 95
                        End If
                    End If
                    NmLabel(z).Visible = True
                End If

            Next
            ' Labels 0 and nmsu get AutoSize back, undoing any cap the loop above applied to them.
            NmLabel(0).AutoSize = True
            NmLabel(nmsu).AutoSize = True
            ' stage counts successful builds; it is shown in Kailbl, and the instructions below
            ' appear only while it is under 3.
            stage = stage + 1
            j2 = 0


            ' Three columns sit at x 378, 478 and 578, two at 428 and 548. Back colour follows the
            ' jnmb group: 1 or 2 gives LightCyan, 3 or 4 gives PeachPuff when the text contains a
            ' listed substring and Yellow otherwise, and 5 gives GreenYellow. iro keeps each
            ' label's group.
            For RRR = 1 To kaisu
                For j = 1 To nm(RRR)
                    If RRR = 1 Then
                        If kaisu = 3 Then
                            NmLabel(j).Left = 378
                        Else
                            NmLabel(j).Left = 428
                        End If
                        NmLabel(j).Text = (ans(j).Replace("'", ""))
                        If jnmb(RRR, j) = 1 Or jnmb(RRR, j) = 2 Then
                            NmLabel(j).BackColor = Color.LightCyan

                        End If
                        If jnmb(RRR, j) = 3 Or jnmb(RRR, j) = 4 Then
                            ' IndexOf returns -1 when the substring is absent, so any non-negative
                            ' result selects PeachPuff.
                            sen = NmLabel(j).Text.IndexOf("戦") : ran = NmLabel(j).Text.IndexOf("乱") : kak = NmLabel(j).Text.IndexOf("革命")
                            hen = NmLabel(j).Text.IndexOf("変") : jik = NmLabel(j).Text.IndexOf("事件")

                            If sen >= 0 Or ran >= 0 Or kak >= 0 Or hen >= 0 Or jik >= 0 Then
                                NmLabel(j).BackColor = Color.PeachPuff
                            Else
                                NmLabel(j).BackColor = Color.Yellow
                            End If
                        End If
                        If jnmb(RRR, j) = 5 Then
                            NmLabel(j).BackColor = Color.GreenYellow
                        End If
                        iro(j) = jnmb(RRR, j)

                    End If
                    If RRR = 2 Then
                        j2 = j + 6
                        If kaisu = 3 Then
                            NmLabel(j2).Left = 478
                        Else
                            NmLabel(j2).Left = 548
                        End If
                        NmLabel(j2).Text = (ans(j2).Replace("'", ""))
                        If jnmb(RRR, j) = 1 Or jnmb(RRR, j) = 2 Then
                            NmLabel(j2).BackColor = Color.LightCyan
                        End If
                        If jnmb(RRR, j) = 3 Or jnmb(RRR, j) = 4 Then
                            sen = NmLabel(j2).Text.IndexOf("戦") : ran = NmLabel(j2).Text.IndexOf("乱") : kak = NmLabel(j2).Text.IndexOf("革命")
                            hen = NmLabel(j2).Text.IndexOf("変") : jik = NmLabel(j2).Text.IndexOf("事件")

                            If sen >= 0 Or ran >= 0 Or kak >= 0 Or hen >= 0 Or jik >= 0 Then
                                NmLabel(j2).BackColor = Color.PeachPuff
                            Else
                                NmLabel(j2).BackColor = Color.Yellow
                            End If
                        End If
                        If jnmb(RRR, j) = 5 Then
                            NmLabel(j2).BackColor = Color.GreenYellow
                        End If
                        iro(j2) = jnmb(RRR, j)
                    End If
                    If RRR = 3 Then
                        j2 = j + 12
                        NmLabel(j2).Left = 578

                        NmLabel(j2).Text = (ans(j2).Replace("'", ""))

                        If jnmb(RRR, j) = 1 Or jnmb(RRR, j) = 2 Then
                            NmLabel(j2).BackColor = Color.LightCyan
                        End If
                        If jnmb(RRR, j) = 3 Or jnmb(RRR, j) = 4 Then
                            sen = NmLabel(j2).Text.IndexOf("戦") : ran = NmLabel(j2).Text.IndexOf("乱") : kak = NmLabel(j2).Text.IndexOf("革命")
                            hen = NmLabel(j2).Text.IndexOf("変") : jik = NmLabel(j2).Text.IndexOf("事件")

                            If sen >= 0 Or ran >= 0 Or kak >= 0 Or hen >= 0 Or jik >= 0 Then
                                NmLabel(j2).BackColor = Color.PeachPuff
                            Else
                                NmLabel(j2).BackColor = Color.Yellow
                            End If
                        End If
                        If jnmb(RRR, j) = 5 Then
                            NmLabel(j2).BackColor = Color.GreenYellow
                        End If
                        iro(j2) = jnmb(RRR, j)

                    End If
                Next
            Next
            ' Each arrow sits 20 pixels right of its column's first label; Arrow3 is shown only
            ' with three columns.
            Arrow1.Left = NmLabel(1).Left + 20
            Arrow2.Left = NmLabel(7).Left + 20
            Arrow3.Left = NmLabel(13).Left + 20
            Arrow1.Visible = True
            Arrow2.Visible = True
            If kaisu = 3 Then
                Arrow3.Visible = True

            End If
            snda = 0
            clrm = 0
            Startlbl.Text = ""
            If kaisu = 2 Then
                Startlbl.Text = Startlbl.Text & " " & vbNewLine
            End If
            ' Startlbl lists the start name, then an arrow and a placeholder line per column, then
            ' the end name: SN(3) with two columns or SN(4) with three.
            Startlbl.Text = Startlbl.Text & SN(0).Replace("'", "") & vbNewLine
            Startlbl.Text = Startlbl.Text & "↕" & vbNewLine

            For s = 1 To kaisu
                Startlbl.Text = Startlbl.Text & "(　　　　)" & vbNewLine
                Startlbl.Text = Startlbl.Text & "↕" & vbNewLine
            Next

            If kaisu = 2 Then
                Startlbl.Text = Startlbl.Text & SN(3).Replace("'", "")
            Else
                Startlbl.Text = Startlbl.Text & SN(4).Replace("'", "")
            End If
            Startlbl.Visible = True
            'start label
            Kailbl.Text = "第" & stage.ToString & "問"
            Kailbl.Visible = True
            TextBox1.Text = vbNewLine


            For sy = 1 To 4
                TextBox1.Text = TextBox1.Text & "　" & vbNewLine
            Next
            If stage < 3 Then
                TextBox1.Text = TextBox1.Text & "　列ごとに名前を１つクリックして、" & vbNewLine
                TextBox1.Text = TextBox1.Text & vbNewLine

                TextBox1.Text = TextBox1.Text & "　最も関係のあるものどうしを結びつけよう。" & vbNewLine


            End If
            TextBox1.Text = TextBox1.Text & vbNewLine
            ' kaisu is written into the closing line of the instructions.
            TextBox1.Text = TextBox1.Text & "　ミスは " & kaisu.ToString & "回まで。"

            Fireman1.Visible = False
            Sman2.Visible = False
            Sman3.Visible = False
            Sman4.Visible = False
            Sman5.Visible = False
            Sman6.Visible = False
            Sman7.Visible = False
            Button2.Visible = False
            'Start

            PictureBox1.Visible = True
            PictureBox1.SendToBack()
            Tbhaikei.Visible = True
            TextBox1.Visible = True


            Helpmenu.Visible = True
            Startbtn.Visible = False
            Giveupbtn.Visible = True
            Hajimebtn.Visible = False

            Titlepic.Visible = False
            TextBox2.Visible = False
            Button1.Visible = False

            Me.Cursor = Cursors.Default
            Giveupbtn.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Button1 is enabled as soon as TextBox2 holds any text; Freemake still rejects
    ''' whitespace-only input.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If TextBox2.Text <> "" Then
            Button1.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Enter starts Freemake only when TextBox2 already holds text.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If TextBox2.Text <> "" Then

            If e.KeyChar = ChrW(Keys.Enter) Then
                Call Freemake()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Hoho1 and Hoho2 are kept exclusive by hand. Choosing Hoho1 sets sdhoho to 0, hides the
    ''' typed-name controls and Button2, enables Hanimenu and rebuilds through Make.
    ''' </summary>
    Private Sub Hoho1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Hoho1.MouseDown
        sdhoho = 0
        Hoho1.Checked = True
        Hoho2.Checked = False
        TextBox2.Visible = False
        Button1.Visible = False
        Button2.Visible = False
        Hanimenu.Enabled = True
        Make()
    End Sub


End Class
