' Builds and scores one round of a name-chaining puzzle. Make draws a start name from the Yk
' tables and follows names mentioned in other rows to form a chain of kaisu links plus an end. It
' then fills each column with decoys close in year, shuffles them and lays out the labels. The
' chain lives in SN: SN(0) is the start, SN(1) to SN(kaisu) are the column answers and the next
' entry is the end. The shown names sit in ans and NmLabel, where column c uses slots 6c-5 to 6c.
' Hajimebtn compares each column's pick Hn(i) with SN(i), Giveupbtn and too many misses end the
' round through Owari, and Level_MouseDown changes Lv, which sets the tables, column count and
' column sizes.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs up to 500 attempts at a chain; an attempt is abandoned and restarted when a link has no
    ''' candidates, lands in a rejected table or finds no unused name. If every attempt fails, an
    ''' error is shown and no round is laid out. On success, SN, ans, NmLabel and the cleared picks
    ''' Hn are fresh for Hajimebtn and Owari.
    ''' </summary>
    Private Sub Make()
        Me.Cursor = Cursors.WaitCursor
        ' The sound paths take a forward slash: Mono's player looks the file up before any backslash
        ' is mapped, and Windows reads either.
        If snd = 1 Then
            My.Computer.Audio.Play("sound/warp.wav")
        End If
        ' mis is checked against kaisu in Hajimebtn, so resetting it gives every round its full
        ' miss allowance.
        mis = 0 : mdbk = 0 : n3 = 0     '初期化
        stage += 1 : Randomize() : Arrow1.Visible = False : Arrow2.Visible = False : Arrow3.Visible = False : PictureBox1.Image = Nothing
        Hanimenu.Visible = True : Hintmenu.Visible = True : Shohomenu.Visible = True

        Dim rd(5), rd2(5), rd3(200), ge(200) As Integer : Dim ans(20) As String : Dim cs(5), gxc(5, 20) As Integer
        Dim ct(3, 200) As String : Dim t, z, wari, t2 As Integer : Dim tkn As String
        Dim hy, gy, col, idx, sel, wari2, z2, ix, tb, rw, fnd, dup, hit, lp, hd As Integer
        For t = 0 To nmsu
            NmLabel(t).Visible = False : NmLabel(t).ForeColor = Color.Black : NmLabel(t).BorderStyle = BorderStyle.FixedSingle
        Next
        NmLabel(0).ForeColor = Color.White : NmLabel(nmsu).ForeColor = Color.White  '左端色変え
        ' Hn holds each column's picked slot; 0 points at the start label, so an unpicked column
        ' is compared against label 0's text.
        Hn(1) = 0 : Hn(2) = 0 : Hn(3) = 0
        Startlbl.Text = ""
        TextBox1.Text = "問題作成中・・・"
        ' kaisu is both the number of chain columns and the number of misses allowed: 2 for Lv 1,
        ' 3 and 6, otherwise 3.
        Dim tt As Integer = 0 : If Lv = 1 Or Lv = 3 Or Lv = 6 Then kaisu = 2 Else kaisu = 3
        ' Each column shows 4 or 5 names, one right and the rest decoys; Lv 1, 4 and 7 always get
        ' 4.
        cs(1) = Int(Rnd() * 2) + 4 : cs(2) = Int(Rnd() * 2) + 4 : cs(3) = Int(Rnd() * 2) + 4
        If Lv = 1 Or Lv = 4 Or Lv = 7 Then cs(1) = 4 : cs(2) = 4 : cs(3) = 4
        ' tt = 1 marks the current attempt as failed; Continue For starts a fresh attempt from a
        ' new start name.
        For t2 = 1 To 500
            tt = 1
            ' Int(Rnd() * 2) * 2 + 1 yields 1 or 3, so levels up to 4 start in table 1 or 3, and
            ' higher levels in table 2 or 4.
            If Lv <= 4 Then
                rd2(0) = Int(Rnd() * 2) * 2 + 1
            Else
                rd2(0) = Int(Rnd() * 2) * 2 + 2
            End If
            If (Lv > 5) And (Int(Rnd() * 2) = 0) Then rd2(0) = 5
            For t = 0 To nmsu
                NmLabel(t).Text = "" : NmLabel(t).AutoSize = True : ans(t) = ""
            Next
            For z = 1 To 200     '変数初期化
                For t = 1 To 3 : ct(t, z) = "" : Next
            Next
            ' Draws up to 2000 start rows until one's snen lies in hjmnen..owrnen; on Lv 1 each
            ' draw first retries up to 2000 times for "0" in column 3. If the range is never hit,
            ' tt stays 1 and the next check abandons all attempts, not just this one.
            For t = 1 To 2000
                If Lv = 1 Then
                    For z = 1 To 2000
                        rd(0) = Int(Rnd() * gyosu(rd2(0))) + 1
                        If Yk(3, rd(0), rd2(0)).IndexOf("0") >= 0 Then Exit For
                    Next
                Else
                    rd(0) = Int(Rnd() * gyosu(rd2(0))) + 1   '解答
                End If
                If (snen(rd(0), rd2(0)) >= hjmnen) And (snen(rd(0), rd2(0)) <= owrnen) Then tt = 0 : Exit For
            Next
            If tt = 1 Then Exit For
            ' TextBox2 keeps the start name; Owari shows it in the input mode.
            ans(0) = Yk(1, rd(0), rd2(0)) : SN(0) = ans(0) : TextBox2.Text = ans(0) : wari = 0   '解答表示
            ' A candidate link is any row of tables 1 to 5 whose columns 6 to 20 contain the name
            ' as a substring. Up to 200 are kept as table ge, row rd3 and name ct(1, …); on Lv 1
            ' the row also needs "0" in column 3.
            For hy = 1 To 5         '表を検索
                For gy = 1 To gyosu(hy)           '行を検索
                    For col = 6 To 20
                        If Yk(col, gy, hy).IndexOf(SN(0)) >= 0 Then
                            idx = Yk(3, gy, hy).IndexOf("0")
                            If ((Lv = 1 And idx >= 0) Or Lv > 1) And wari < 200 Then wari += 1 : ge(wari) = hy : rd3(wari) = gy : ct(1, wari) = Yk(1, rd3(wari), ge(wari))
                        End If
                    Next
                Next
            Next
            If wari < 1 Then tt = 1 : Continue For
            ' Above level 4 a pick from table 1 or 3 voids the attempt, though ans(1) is still
            ' written before the restart.
            sel = Int(Rnd() * wari) + 1 : If Lv > 4 AndAlso (ge(sel) = 1 Or ge(sel) = 3) Then tt = 1
            ans(1) = Yk(1, rd3(sel), ge(sel)) : gxc(1, 1) = ge(sel) : rd(1) = rd3(sel) : rd2(1) = ge(sel)
            If tt = 1 Then Continue For
            SN(1) = ans(1)

            ' Same search from SN(1); these names in ct(2, …) are the ones column 2's decoys must
            ' avoid.
            wari = 0
            For hy = 1 To 5
                For gy = 1 To gyosu(hy)
                    For col = 6 To 20
                        If Yk(col, gy, hy).IndexOf(SN(1)) >= 0 Then
                            idx = Yk(3, gy, hy).IndexOf("0")
                            If ((Lv = 1 And idx >= 0) Or Lv > 1) And wari < 200 Then wari += 1 : ge(wari) = hy : rd3(wari) = gy : ct(2, wari) = Yk(1, rd3(wari), ge(wari))
                        End If
                    Next
                Next
            Next
            If wari < 1 Then tt = 1 : Continue For
            ' Up to 3000 random picks for a name not yet in ans(0..18), so the chain never
            ' revisits a name. Column 2's answer goes to ans(7), the first slot of its block.
            For z = 1 To 3000
                tt = 1 : sel = Int(Rnd() * wari) + 1 : wari2 = 0
                For z2 = 0 To 18
                    If (ans(z2) = Yk(1, rd3(sel), ge(sel))) Then wari2 = 1
                Next
                If wari2 = 0 Then ans(7) = Yk(1, rd3(sel), ge(sel)) : gxc(2, 1) = ge(sel) : rd(2) = rd3(sel) : rd2(2) = ge(sel) : tt = 0
                If (tt = 0) Then
                    ' Either way the pick loop stops at the first unused name; only the table rule
                    ' can still void the attempt.
                    If (Lv > 4) AndAlso (ge(sel) = 1 Or ge(sel) = 3) Then tt = 1
                    Exit For
                End If
            Next

            If tt = 1 Then Continue For
            SN(2) = ans(7)

            wari = 0
            For hy = 1 To 5
                For gy = 1 To gyosu(hy)
                    For col = 6 To 20
                        If Yk(col, gy, hy).IndexOf(SN(2)) >= 0 Then
                            idx = Yk(3, gy, hy).IndexOf("0")
                            If ((Lv = 1 And idx >= 0) Or Lv > 1) And wari < 200 Then wari += 1 : ge(wari) = hy : rd3(wari) = gy : ct(3, wari) = Yk(1, rd3(wari), ge(wari))
                        End If
                    Next
                Next
            Next
            If wari < 1 Then tt = 1 : Continue For
            ' Third link, stored in ans(13), the first slot of column 3.
            For z = 1 To 3000
                tt = 1 : sel = Int(Rnd() * wari) + 1 : wari2 = 0
                For z2 = 0 To 18
                    If (ans(z2) = Yk(1, rd3(sel), ge(sel))) Then wari2 = 1
                Next
                If wari2 = 0 Then ans(13) = Yk(1, rd3(sel), ge(sel)) : gxc(3, 1) = ge(sel) : rd(3) = rd3(sel) : rd2(3) = ge(sel) : tt = 0
                If tt = 0 Then
                    If (Lv > 4) AndAlso (ge(sel) = 1 Or ge(sel) = 3) Then tt = 1 : Exit For
                    Exit For
                End If
            Next

            If tt = 1 Then Continue For
            SN(3) = ans(13)
            ' With two columns SN(3) is the chain's end and goes to the end slot ans(19); its copy
            ' in ans(13) is blanked later.
            If (kaisu = 2) Then
                ans(19) = SN(3)
            End If

            ' With three columns a fourth link becomes the end SN(4). No table rule applies and no
            ' ct list is kept, since no decoy column follows it.
            If (kaisu = 3) Then             '解答4取得
                wari = 0
                For hy = 1 To 5
                    For gy = 1 To gyosu(hy)
                        For col = 6 To 20
                            If Yk(col, gy, hy).IndexOf(SN(3)) >= 0 Then
                                idx = Yk(3, gy, hy).IndexOf("0")
                                If ((Lv = 1 And idx >= 0) Or Lv > 1) And wari < 200 Then wari += 1 : ge(wari) = hy : rd3(wari) = gy
                            End If
                        Next
                    Next
                Next
                If wari < 1 Then tt = 1 : Continue For
                tt = 1
                For z = 1 To 3000
                    sel = Int(Rnd() * wari) + 1 : wari2 = 0
                    For z2 = 0 To 18
                        If (ans(z2) = Yk(1, rd3(sel), ge(sel))) Then wari2 = 1
                    Next
                    If wari2 = 0 Then ans(19) = Yk(1, rd3(sel), ge(sel)) : SN(4) = ans(19) : tt = 0 : Exit For
                Next
            End If
            ' A complete chain ends the attempts; tt still 1 after 500 attempts reaches the error
            ' below.
            If tt = 0 Then Exit For
        Next

        If tt = 1 Then MessageBox.Show("データが少ないので作成できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        If (tt = 1) Then
            TextBox1.Text = "他の世紀にして下さい。" : Giveupbtn.Visible = False : Hajimebtn.Visible = False : Startbtn.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Decoys fill slots 2 to cs of each column at t2 = 6*(column-1)+ix, e.g. column 2, ix 3
        ' gives slot 9.
        For z2 = 1 To kaisu
            For ix = 2 To cs(z2)
                t2 = 6 * (z2 - 1) + ix
                For t = 1 To 1000
                    For z = 1 To 50
                        For wari = 1 To 100
                            ' Decoys come from the same table pair as the start, never table 5, so
                            ' the start's level rule holds for them too.
                            If Lv <= 4 Then
                                tb = Int(Rnd() * 2) * 2 + 1
                            Else
                                tb = Int(Rnd() * 2) * 2 + 2
                            End If
                            fnd = 0
                            If Lv = 1 Then
                                ' On Lv 1 a row needs "0" in column 3; if 3000 draws find none,
                                ' this draw yields no decoy.
                                For lp = 1 To 3000 : rw = Int(Rnd() * gyosu(tb)) + 1
                                    If Yk(3, rw, tb).IndexOf("0") >= 0 Then fnd = 1 : Exit For
                                Next
                            Else : fnd = 1
                                rw = Int(Rnd() * gyosu(tb)) + 1
                            End If
                            If fnd = 1 Then
                                dup = 0
                                ' A name already on any label is skipped, so no two labels repeat.
                                For wari2 = 0 To nmsu
                                    If ans(wari2) = Yk(1, rw, tb) Then dup = 1
                                Next
                                For lp = 1 To 200
                                    ' ct holds every name, up to 200, that links to the previous
                                    ' chain element. Excluding them keeps a decoy from also being a
                                    ' valid link, which would make the column have two right
                                    ' answers.
                                    If ct(z2, lp) = Yk(1, rw, tb) Then dup = 1
                                Next
                                If dup = 0 Then               '2度されていないかを確
                                    hit = 0

                                    ' The allowed year gap grows with z. With an answer at 1600, z
                                    ' = 1 accepts 1581 to 1619; after 100 failed draws z = 2
                                    ' accepts 1561 to 1639. Decoys stay as near in time as the
                                    ' data allows.
                                    wari2 = 20 * z
                                    If (Math.Abs(snen(rd(z2), rd2(z2)) - snen(rw, tb)) < wari2) Then hit = 1 : ans(t2) = Yk(1, rw, tb) : gxc(z2, ix) = tb : Exit For
                                    If hit = 1 Then Exit For
                                End If
                            End If
                        Next
                        If hit = 1 Then Exit For
                    Next
                    If hit = 1 Then Exit For

                Next
            Next
            '交換処理 答シャッフル
            wari = Int(Rnd() * cs(z2)) + 1 : hd = 6 * (z2 - 1) + 1
            ' Swaps the right answer out of its column's first slot hd, together with its table in
            ' gxc so colors follow names. For example, column 2 with wari 3 swaps slots 7 and 9;
            ' wari 1 leaves it in place.
            tkn = ans(hd) : t = gxc(z2, 1) : ans(hd) = ans(6 * (z2 - 1) + wari) : gxc(z2, 1) = gxc(z2, wari)
            ans(6 * (z2 - 1) + wari) = tkn : gxc(z2, wari) = t
        Next

        ' In two-column rounds, slots 13 to 18 hold only the copy of SN(3); blanking them keeps
        ' the third column hidden.
        If (kaisu = 2) Then
            For z2 = 13 To 18 : ans(z2) = "" : Next
        End If

        ' Every non-empty slot is shown; mjwd keeps each label's natural width from before
        ' clamping.
        For t = 0 To nmsu   'ラベル配置
            If (ans(t) <> "") Then
                NmLabel(t).Text = ans(t).Replace("'", "")
                mjwd(t) = NmLabel(t).Width

                'ラベルせり出し対策
                If (kaisu = 2 AndAlso NmLabel(t).Width > 115) Then NmLabel(t).AutoSize = False : NmLabel(t).Width = 115
                ' The two-column layout spaces columns 120 apart (428, 548) and the three-column
                ' one 100 apart (378, 478, 578), which is what the 115 and 95 limits fit.
                If (kaisu = 3 AndAlso NmLabel(t).Width > 95) Then NmLabel(t).AutoSize = False : NmLabel(t).Width = 95

                NmLabel(t).Visible = True
            End If
        Next

        ' The start and end labels return to autosize, so they are never held to a column width.
        NmLabel(0).AutoSize = True : NmLabel(nmsu).AutoSize = True

        Dim sr As Integer = 0

        ' Column c's ix-th label is slot ix + 6(c-1). Its color comes from the source table: 1 or
        ' 2 light cyan, 5 green yellow, 3 or 4 yellow, or peach puff when the name contains 戦, 乱,
        ' 革命, 変 or 事件. iro records the table per slot.
        For z2 = 1 To kaisu
            For ix = 1 To cs(z2)
                If (z2 = 1) Then
                    If kaisu = 3 Then
                        NmLabel(ix).Left = 378
                    Else
                        NmLabel(ix).Left = 428 : End If
                    NmLabel(ix).Text = ans(ix).Replace("'", "")
                    If gxc(z2, ix) = 1 Or gxc(z2, ix) = 2 Then NmLabel(ix).BackColor = Color.LightCyan
                    If gxc(z2, ix) = 3 Or gxc(z2, ix) = 4 Then
                        Dim sen As String = NmLabel(ix).Text.IndexOf("戦") : Dim ran As String = NmLabel(ix).Text.IndexOf("乱") : Dim kak As String = NmLabel(ix).Text.IndexOf("革命") : Dim hen As String = NmLabel(ix).Text.IndexOf("変") : Dim jik As String = NmLabel(ix).Text.IndexOf("事件")
                        If sen >= 0 Or ran >= 0 Or kak >= 0 Or hen >= 0 Or jik >= 0 Then NmLabel(ix).BackColor = Color.PeachPuff Else NmLabel(ix).BackColor = Color.Yellow
                    End If
                    If gxc(z2, ix) = 5 Then NmLabel(ix).BackColor = Color.GreenYellow

                    iro(ix) = gxc(z2, ix)
                End If


                ' Column 2 uses slots 7 to 12.
                If (z2 = 2) Then
                    sr = ix + 6
                    If kaisu = 3 Then
                        NmLabel(sr).Left = 478
                    Else
                        NmLabel(sr).Left = 548 : End If
                    NmLabel(sr).Text = ans(sr).Replace("'", "")
                    If gxc(z2, ix) = 1 Or gxc(z2, ix) = 2 Then NmLabel(sr).BackColor = Color.LightCyan
                    If gxc(z2, ix) = 3 Or gxc(z2, ix) = 4 Then
                        Dim sen As String = NmLabel(sr).Text.IndexOf("戦") : Dim ran As String = NmLabel(sr).Text.IndexOf("乱") : Dim kak As String = NmLabel(sr).Text.IndexOf("革命") : Dim hen As String = NmLabel(sr).Text.IndexOf("変") : Dim jik As String = NmLabel(sr).Text.IndexOf("事件")
                        If sen >= 0 Or ran >= 0 Or kak >= 0 Or hen >= 0 Or jik >= 0 Then NmLabel(sr).BackColor = Color.PeachPuff Else NmLabel(sr).BackColor = Color.Yellow
                    End If
                    If gxc(z2, ix) = 5 Then NmLabel(sr).BackColor = Color.GreenYellow

                    iro(sr) = gxc(z2, ix)
                End If
                ' Column 3 only exists in three-column rounds, so it has a single position.
                If (z2 = 3) Then
                    sr = ix + 12
                    NmLabel(sr).Left = 578
                    NmLabel(sr).Text = ans(sr).Replace("'", "")
                    If gxc(z2, ix) = 1 Or gxc(z2, ix) = 2 Then NmLabel(sr).BackColor = Color.LightCyan
                    If gxc(z2, ix) = 3 Or gxc(z2, ix) = 4 Then
                        Dim sen As String = NmLabel(sr).Text.IndexOf("戦") : Dim ran As String = NmLabel(sr).Text.IndexOf("乱") : Dim kak As String = NmLabel(sr).Text.IndexOf("革命") : Dim hen As String = NmLabel(sr).Text.IndexOf("変") : Dim jik As String = NmLabel(sr).Text.IndexOf("事件")
                        If sen >= 0 Or ran >= 0 Or kak >= 0 Or hen >= 0 Or jik >= 0 Then NmLabel(sr).BackColor = Color.PeachPuff Else NmLabel(sr).BackColor = Color.Yellow
                    End If
                    If gxc(z2, ix) = 5 Then NmLabel(sr).BackColor = Color.GreenYellow

                    iro(sr) = gxc(z2, ix)
                End If
            Next
        Next

        ' Each arrow sits 20 pixels right of its column's first label.
        Arrow1.Left = NmLabel(1).Left + 20  '矢印位置
        Arrow2.Left = NmLabel(7).Left + 20
        Arrow3.Left = NmLabel(13).Left + 20
        Arrow1.Visible = True : Arrow2.Visible = True : If kaisu = 3 Then Arrow3.Visible = True
        ' snda goes back to 0, the value Owari changes to 1 when the round ends.
        snda = 0 : clrm = 0
        Startlbl.Text = ""
        If (kaisu = 2) Then Startlbl.Text += " " + vbCrLf
        ' Names of 11 or more characters are cut to their first 10 in the outline; the label grid
        ' still shows them in full.
        tkn = SN(0).Replace("'", "") : If tkn.Length >= 11 Then Startlbl.Text += Strings.Left(tkn, 10) + vbCrLf Else Startlbl.Text += tkn + vbCrLf '解答表示
        Startlbl.Text += "↕" + vbCrLf
        For z = 1 To kaisu
            Startlbl.Text += "(　　　　)" + vbCrLf
            Startlbl.Text += "↕" + vbCrLf
        Next
        If (kaisu = 2) Then
            tkn = SN(3).Replace("'", "")
        Else
            ' The end of the chain is SN(3) with two columns and SN(4) with three.
            tkn = SN(4).Replace("'", "")
        End If
        If tkn.Length >= 11 Then
            Startlbl.Text += Strings.Left(tkn, 10) + vbCrLf
        Else
            Startlbl.Text += (tkn + vbCrLf)
        End If
        Startlbl.Visible = True         '表示
        Kailbl.Text = "第" + stage.ToString + "問" : Kailbl.Visible = True
        TextBox1.Text = vbCrLf
        For z = 1 To 4 : TextBox1.Text += "　" + vbCrLf : Next
        ' Instructions appear only in the first two rounds.
        If (stage < 3) Then
            TextBox1.Text += "　列ごとに名前を１つクリックして、" + vbCrLf : TextBox1.Text += vbCrLf : TextBox1.Text += "　最も関係のあるものどうしを結びつけよう。" + vbCrLf
        End If
        TextBox1.Text += vbCrLf : TextBox1.Text += "　ミスは " + kaisu.ToString + "回まで。"

        '枠消す
        Fireman1.Visible = False : Sman2.Visible = False : Sman3.Visible = False : Sman4.Visible = False : Sman5.Visible = False : Sman6.Visible = False : Sman7.Visible = False
        ' PictureBox1 is sent behind the labels.
        PictureBox1.Visible = True : PictureBox1.SendToBack()
        Tbhaikei.Visible = True : TextBox1.Visible = True : Helpmenu.Visible = True : Startbtn.Visible = False : Giveupbtn.Visible = True
        Hajimebtn.Visible = False : Titlepic.Visible = False
        Me.Cursor = Cursors.Default
        Giveupbtn.Focus()
    End Sub
    Private Sub Helpmenu_MouseEnter(sender As Object, e As EventArgs) Handles Helpmenu.MouseEnter
        ' Shows Setlbl at a fixed spot while the pointer is over the help menu.
        Setlbl.Left = 190 : Setlbl.Top = 24 : Setlbl.Visible = True : Setlbl.BringToFront()
    End Sub

    Private Sub Helpmenu_MouseLeave(sender As Object, e As EventArgs) Handles Helpmenu.MouseLeave
        Setlbl.Visible = False
    End Sub

    ''' <summary>
    ''' Each level item sets Lv (中学歴史 1, Japanese history 2 and 3, world history 5 and 6), checks
    ''' itself alone and builds a puzzle. In the input method only the level changes.
    ''' </summary>
    Private Sub Level_MouseDown(sender As Object, e As MouseEventArgs) Handles Leveltg.MouseDown, Level2j.MouseDown, Level3j.MouseDown, Level2w.MouseDown, Level3w.MouseDown
        ' Nothing at index 3 keeps index + 1 equal to Lv, so no item here sets Lv 4.
        Dim lvmenu() As ToolStripMenuItem = {Leveltg, Level2j, Level3j, Nothing, Level2w, Level3w}
        For i = 0 To 5
            If lvmenu(i) Is sender Then Lv = i + 1
            If lvmenu(i) IsNot Nothing Then lvmenu(i).Checked = (lvmenu(i) Is sender)
        Next
        ' Builds a new round at once only when sdhoho is 0.
        If sdhoho = 0 Then Make()
    End Sub

    Private Sub Hajimebtn_MouseDown(sender As Object, e As MouseEventArgs) Handles Hajimebtn.MouseDown
        Dim i, ng As Integer
        ' A column is right when its pick shows the chain name Make put in that column.
        For i = 1 To kaisu
            ' Apostrophes are stripped because the labels were filled with them removed.
            If NmLabel(Hn(i)).Text <> SN(i).Replace("'", "") Then ng += 1
        Next
        If ng = 0 Then
            seikai += 1
            TextBox1.Text = "正解です！"
            Owari()
            ' Every second right answer shows the next hidden picture.
            If seikai Mod 2 = 0 Then
                Dim pics() As PictureBox = {Sman2, Sman3, Sman4, Sman5, Sman6, Sman7, Fireman1}
                ' Pictures cycle in sevens: seikai 2 shows Sman2, 14 shows Fireman1 and 16 wraps
                ' back to Sman2.
                Dim pic As PictureBox = pics((seikai \ 2 - 1) Mod 7)
                pic.Visible = True
                pic.BringToFront()
            End If
            Exit Sub
        End If
        mis += 1
        ' The round promised kaisu misses; one more ends it as giving up does.
        If mis > kaisu Then
            TextBox1.Text = "ミスが" & kaisu.ToString & "回をこえました。" & vbCrLf & "正解を表示します。"
            Owari()
        Else
            ' For example, with kaisu 2 the first miss leaves 1, the second leaves 0 and the third
            ' ends the round.
            TextBox1.Text = ng.ToString & "列がちがいます。" & vbCrLf & "あと" & (kaisu - mis).ToString & "回ミスできます。"
        End If
    End Sub

    Private Sub Giveupbtn_MouseDown(sender As Object, e As MouseEventArgs) Handles Giveupbtn.MouseDown
        TextBox1.Text = "正解を表示します。"
        Owari()
    End Sub

    ''' <summary>
    ''' Ends the round: the right name of each column becomes its pick through Shyoji3, which frames
    ''' it, lists the chain and draws the lines. snda = 1 then stops picking, and the next round is
    ''' offered.
    ''' </summary>
    Private Sub Owari()
        Dim i, j As Integer
        ' Column i occupies slots 6i-5 to 6i; the right name is found by text, since the shuffle
        ' moved it. retu is set to the column before each Shyoji3 call.
        For i = 1 To kaisu
            retu = i
            For j = 6 * i - 5 To 6 * i
                If NmLabel(j).Text = SN(i).Replace("'", "") Then Shyoji3(j)
            Next
        Next
        snda = 1
        Hajimebtn.Visible = False
        Giveupbtn.Visible = False
        ' When sdhoho is 0 the next round starts from Startbtn; otherwise TextBox2, which holds
        ' the start name, and the two buttons are shown.
        If sdhoho = 0 Then
            Startbtn.Visible = True
        Else
            TextBox2.Visible = True
            Button1.Visible = True
            Button2.Visible = True
        End If
    End Sub
End Class
