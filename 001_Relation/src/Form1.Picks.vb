' Handles the player's picks along a chain of named entries, built column by column between a
' start name and a goal name. Shyoji fills a new column of up to twelve labels with entries named
' in the picked entry's text and rebuilds the route summary in Startlbl. Shyoji3 instead records
' one pick per column in Hn, restyles that column and redraws the red route through Sendraw.
' Shyoji2 writes the picked entry's details into TextBox1, and Shyoji calls it after filling a
' column. All of them share form state: the Yk table with gyosu(i) rows per category, the NmLabel
' and Trnm arrays, and the mode values retu, kaisu, snd and snda.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Shyoji3(ByVal n3)
        Dim ln, i As Integer, sen, ran, kak As String
        If snda = 1 Then Exit Sub
        ' An n3 of 0 or below, or nmsu (the goal label that Sendraw draws to), is not pickable, so
        ' the call returns before any state changes.
        If n3 <= 0 Or n3 = nmsu Then Exit Sub
        If snd = 1 Then My.Computer.Audio.Play("sound/cel.wav")
        ' Only the column given by retu is reset, covering labels 1–6, 7–12 or 13–18. Labels
        ' measured wider than the column in mjwd are clipped to 115 pixels when kaisu is 2, and to
        ' 95 pixels (97 in the third column) when kaisu is 3.
        If retu = 1 Then
            For i = 1 To 6
                NmLabel(i).ForeColor = Color.DimGray
                NmLabel(i).BackColor = Color.White
                NmLabel(i).BorderStyle = BorderStyle.None
                If kaisu = 2 Then
                    If mjwd(i) > 115 Then
                        NmLabel(i).AutoSize = False
                        NmLabel(i).Width = 115
                    End If
                ElseIf kaisu = 3 Then
                    If mjwd(i) > 95 Then
                        NmLabel(i).AutoSize = False
                        NmLabel(i).Width = 95
                    End If
                End If
            Next
            ' Hn keeps one pick per column. A later pick in the same column overwrites the earlier
            ' one, and 0 means the column is still empty.
            Hn(1) = n3
            Arrow1.Visible = False
        End If
        If retu = 2 Then
            For i = 7 To 12
                NmLabel(i).ForeColor = Color.DimGray
                NmLabel(i).BackColor = Color.White
                NmLabel(i).BorderStyle = BorderStyle.None
                If kaisu = 2 Then
                    If mjwd(i) > 115 Then
                        NmLabel(i).AutoSize = False
                        NmLabel(i).Width = 115
                    End If
                ElseIf kaisu = 3 Then
                    If mjwd(i) > 95 Then
                        NmLabel(i).AutoSize = False
                        NmLabel(i).Width = 95
                    End If
                End If
            Next
            Hn(2) = n3
            Arrow2.Visible = False
        End If
        If retu = 3 Then
            For i = 13 To 18
                NmLabel(i).ForeColor = Color.DimGray
                NmLabel(i).BackColor = Color.White
                NmLabel(i).BorderStyle = BorderStyle.None
                If kaisu = 2 Then
                    If mjwd(i) > 115 Then
                        NmLabel(i).AutoSize = False
                        NmLabel(i).Width = 115
                    End If
                ElseIf kaisu = 3 Then
                    If mjwd(i) > 97 Then
                        NmLabel(i).AutoSize = False
                        NmLabel(i).Width = 97
                    End If
                End If
            Next
            Hn(3) = n3
            Arrow3.Visible = False
        End If

        ' The chosen label gets a border and AutoSize back, so it shows its full text even if the
        ' reset above clipped it.
        NmLabel(n3).ForeColor = Color.Black
        NmLabel(n3).BorderStyle = BorderStyle.FixedSingle
        NmLabel(n3).AutoSize = True
        ' Background by iro category: 1–2 light cyan; 3–4 peach when the name contains 戦, 乱, 革命, 変
        ' or 事件, otherwise yellow; 5 green-yellow.
        ln = iro(n3)
        If ln = 1 Or ln = 2 Then
            NmLabel(n3).BackColor = Color.LightCyan
        End If
        If ln = 3 Or ln = 4 Then
            sen = NmLabel(n3).Text.IndexOf("戦")
            ran = NmLabel(n3).Text.IndexOf("乱")
            kak = NmLabel(n3).Text.IndexOf("革命")
            Dim hen, jik As String
            hen = NmLabel(n3).Text.IndexOf("変")
            jik = NmLabel(n3).Text.IndexOf("事件")
            If sen >= 0 Or ran >= 0 Or kak >= 0 Or hen >= 0 Or jik >= 0 Then
                NmLabel(n3).BackColor = Color.PeachPuff
            Else
                NmLabel(n3).BackColor = Color.Yellow
            End If
        End If
        If ln = 5 Then
            NmLabel(n3).BackColor = Color.GreenYellow
        End If
        ' The start button appears once every step of the route has a pick: two picks when kaisu
        ' is 2, three otherwise.
        If kaisu = 2 Then
            If Hn(1) > 0 And Hn(2) > 0 Then Hajimebtn.Visible = True
        Else
            If Hn(1) > 0 And Hn(2) > 0 And Hn(3) > 0 Then Hajimebtn.Visible = True
        End If
        Dim res As String
        ' Startlbl is rebuilt from scratch as a vertical chain joined by ↕ lines. It runs from the
        ' start name SN(0), through one line per column (the pick or an empty placeholder), to the
        ' goal: SN(3) when kaisu is 2 and SN(4) otherwise.
        Startlbl.Text = ""
        If kaisu = 2 Then Startlbl.Text &= " " & vbCrLf
        res = SN(0).Replace("'", "")
        ' Names of 11 characters or more are cut to their first 10, so a 12-character name shows
        ' 10. Apostrophes are stripped from SN names before measuring.
        If res.Length >= 11 Then
            Startlbl.Text &= Strings.Left(res, 10) & vbCrLf
        Else
            Startlbl.Text &= res & vbCrLf
        End If
        Startlbl.Text &= "↕" & vbCrLf
        If Hn(1) = 0 Then
            Startlbl.Text &= "(　　　　)" & vbCrLf
        Else
            res = NmLabel(Hn(1)).Text
            If res.Length >= 11 Then
                Startlbl.Text &= Strings.Left(res, 10) & vbCrLf
            Else
                Startlbl.Text &= res & vbCrLf
            End If
        End If

        Startlbl.Text &= "↕" & vbCrLf
        If Hn(2) = 0 Then
            Startlbl.Text &= "(　　　　)" & vbCrLf
        Else
            res = NmLabel(Hn(2)).Text
            If res.Length >= 11 Then
                Startlbl.Text &= Strings.Left(res, 10) & vbCrLf
            Else
                Startlbl.Text &= res & vbCrLf
            End If
        End If
        Startlbl.Text &= "↕" & vbCrLf
        If kaisu = 3 Then
            If Hn(3) = 0 Then
                Startlbl.Text &= "(　　　　)" & vbCrLf
            Else
                res = NmLabel(Hn(3)).Text
                If res.Length >= 11 Then
                    Startlbl.Text &= Strings.Left(res, 10) & vbCrLf
                Else
                    Startlbl.Text &= res & vbCrLf
                End If
            End If
            Startlbl.Text &= "↕" & vbCrLf
            res = SN(4).Replace("'", "")
        Else
            res = SN(3).Replace("'", "")
        End If
        If res.Length >= 11 Then
            Startlbl.Text &= Strings.Left(res, 10) & vbCrLf
        Else
            Startlbl.Text &= res & vbCrLf
        End If
        ' Redraw the route so it matches the updated Hn.
        Sendraw()
    End Sub
    ''' <summary>
    ''' Draws the route as red segments. It starts at a fixed point (half of NmLabel(0)'s width, y
    ''' 120), runs through each pick in turn and ends at the goal label's centre, also at y 120. A
    ''' segment is drawn only when both of its ends are picked.
    ''' </summary>
    Private Sub Sendraw()
        Dim x1, y1, x2, y2, x3, y3 As Integer
        ' A fresh bitmap is drawn on each call, so lines from an earlier route never remain, and the
        ' one before is released.
        Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height) '新しいビットマップ
        Dim g As Graphics = Graphics.FromImage(bmp) 'ビットマップのGraphicsオブジェクト
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Nothing
        Dim hdx As Integer = NmLabel(0).Width / 2
        Dim tdx As Integer = NmLabel(nmsu).Left + NmLabel(nmsu).Width / 2 - PictureBox1.Left
        If Hn(1) > 0 Then
            ' Each pick is anchored at its label's horizontal centre, 8 pixels below its top, in
            ' PictureBox1 coordinates. For example, a label at Left 300, Width 80, Top 250 in a
            ' box at Left 100, Top 200 gives (240, 58).
            x1 = NmLabel(Hn(1)).Left + NmLabel(Hn(1)).Width / 2 - PictureBox1.Left
            y1 = NmLabel(Hn(1)).Top + 8 - PictureBox1.Top
            g.DrawLine(Pens.Red, hdx, 120, x1, y1)
        End If
        If Hn(2) > 0 Then
            x2 = NmLabel(Hn(2)).Left + NmLabel(Hn(2)).Width / 2 - PictureBox1.Left
            y2 = NmLabel(Hn(2)).Top + 8 - PictureBox1.Top
        End If
        If Hn(3) > 0 Then
            x3 = NmLabel(Hn(3)).Left + NmLabel(Hn(3)).Width / 2 - PictureBox1.Left
            y3 = NmLabel(Hn(3)).Top + 8 - PictureBox1.Top
        End If
        If Hn(1) > 0 And Hn(2) > 0 Then
            g.DrawLine(Pens.Red, x1, y1, x2, y2)
        End If
        If Hn(2) > 0 And Hn(3) > 0 Then
            g.DrawLine(Pens.Red, x2, y2, x3, y3)
        End If
        ' The closing segment runs from the last column's pick, Hn(2) or Hn(3) depending on kaisu,
        ' to the goal.
        If kaisu = 2 Then
            If Hn(2) > 0 Then
                g.DrawLine(Pens.Red, x2, y2, tdx, 120)
            End If
        ElseIf kaisu = 3 Then
            If Hn(3) > 0 Then
                g.DrawLine(Pens.Red, x3, y3, tdx, 120)
            End If
        End If
        ' The Graphics is released before the bitmap is assigned, and the bitmap then stays on
        ' PictureBox1 until the next call disposes it.
        g.Dispose()
        PictureBox1.Image = bmp 'PictureBox1に表示
    End Sub
    ''' <summary>
    ''' Writes details of the entry on NmLabel(n3) into TextBox1. With snda and hint both 0 it shows
    ''' only the bracketed name. Otherwise it searches categories 1–5 for the first row whose name,
    ''' without apostrophes, equals the label text, and sets jan to that category.
    ''' </summary>
    Private Sub Shyoji2(ByVal n3)
        Dim res As String, i, j, k, chk As Integer, sw As String
        If snda = 0 Then
            If hint = 0 Then
                TextBox1.Text = "「" & NmLabel(n3).Text & "」"
                TextBox1.Visible = True
                Exit Sub
            End If
            ' If no row matches, TextBox1 keeps its earlier text but is still made visible.
            chk = 0
            For i = 1 To 5
                For j = 1 To gyosu(i)
                    sw = Yk(1, j, i).Replace("'", "")
                    If StrComp(sw, NmLabel(n3).Text) = 0 Then
                        chk = 1
                        jan = i
                        TextBox1.Text = Yk(1, j, i).Replace("'", "")
                        ' Column 2 is added in parentheses only when it differs from column 1 as
                        ' stored, apostrophes included.
                        If StrComp(Yk(1, j, i), Yk(2, j, i)) <> 0 Then TextBox1.Text &= "(" & Yk(2, j, i) & ")" & vbCrLf Else TextBox1.Text &= vbCrLf
                        ' Columns 4 and 5 form a range, and "-" means absent. With no column 4 no
                        ' line is added. A column 5 that is absent or equal to column 4 gives
                        ' "(a)", "now" gives "(a～ )", and anything else gives "(a～b)".
                        If StrComp(Yk(4, j, i), "-") <> 0 Then
                            If StrComp(Yk(5, j, i), "-") = 0 Or StrComp(Yk(4, j, i), Yk(5, j, i)) = 0 Or StrComp(Yk(5, j, i), "now") = 0 Then
                                If StrComp(Yk(5, j, i), "now") = 0 Then
                                    TextBox1.Text &= "(" & Yk(4, j, i) & "～ )" & vbCrLf
                                Else
                                    TextBox1.Text &= "(" & Yk(4, j, i) & ")" & vbCrLf
                                End If
                            Else
                                TextBox1.Text &= "(" & Yk(4, j, i) & "～" & Yk(5, j, i) & ")" & vbCrLf
                            End If
                        End If
                        Exit For
                    End If
                Next
                If chk = 1 Then Exit For
            Next
            TextBox1.Visible = True
        Else
            ' With snda set, the full entry follows the header. Categories 1 and 2 show columns
            ' 6–8 under headings and then columns 9–20; other categories list columns 6–20. Each
            ' field that is not "-" becomes a bullet line ending in 。.
            Dim sue As Integer
            sue = 0
            For i = 1 To 5
                For j = 1 To gyosu(i)
                    sw = Yk(1, j, i).Replace("'", "")
                    If StrComp(sw, NmLabel(n3).Text) = 0 Then
                        sue = 1
                        jan = i
                        TextBox1.Text = Yk(1, j, i).Replace("'", "")
                        If StrComp(Yk(1, j, i), Yk(2, j, i)) <> 0 Then TextBox1.Text &= "(" & Yk(2, j, i) & ")" & vbCrLf Else TextBox1.Text &= vbCrLf
                        If StrComp(Yk(4, j, i), "-") <> 0 Then
                            If StrComp(Yk(5, j, i), "-") = 0 Or StrComp(Yk(4, j, i), Yk(5, j, i)) = 0 Or StrComp(Yk(5, j, i), "now") = 0 Then
                                If StrComp(Yk(5, j, i), "now") = 0 Then
                                    TextBox1.Text &= "(" & Yk(4, j, i) & "～ )" & vbCrLf
                                Else
                                    TextBox1.Text &= "(" & Yk(4, j, i) & ")" & vbCrLf
                                End If
                            Else
                                TextBox1.Text &= "(" & Yk(4, j, i) & "～" & Yk(5, j, i) & ")" & vbCrLf
                            End If
                        End If
                        If jan < 3 Then
                            TextBox1.Text &= vbCrLf
                            TextBox1.Text &= "[出身地]　" & Yk(6, j, i) & vbCrLf
                            TextBox1.Text &= "[官位・称号]　" & Yk(7, j, i) & vbCrLf
                            TextBox1.Text &= "[職業]　" & Yk(8, j, i) & vbCrLf
                            TextBox1.Text &= vbCrLf
                            For k = 9 To 20
                                If StrComp(Yk(k, j, i), "-") <> 0 Then
                                    res = Yk(k, j, i).Replace("'", "")
                                    TextBox1.Text &= "・" & res & "。" & vbCrLf
                                End If
                            Next
                        Else
                            TextBox1.Text &= vbCrLf
                            For k = 6 To 20
                                If StrComp(Yk(k, j, i), "-") <> 0 Then
                                    res = Yk(k, j, i).Replace("'", "")
                                    TextBox1.Text &= "・" & res & "。" & vbCrLf
                                End If
                            Next
                        End If
                        Exit For
                    End If
                Next
                If sue = 1 Then Exit For
            Next
            TextBox1.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Opens the next column of related entries for the entry Trnm(n) picked in column retu. All
    ''' labels after that column are hidden and their Trnm slots cleared first, so picking again in
    ''' an earlier column discards the columns that followed it.
    ''' </summary>
    Private Sub Shyoji(ByVal n)
        Dim chk As Integer, i As Integer, j As Integer, x As Integer, bo As Integer, ip As Integer
        If clrm = 1 Then Exit Sub 'リストクリア直後
        If kaisu > 1 Then
            If snd = 1 Then My.Computer.Audio.Play("sound/cel.wav")
        End If
        Dim mi As Integer, K2 As Integer
        ' Each column has 12 slots, so with retu 1 the new column uses slots 13–24 and everything
        ' from 13 to nmsu is cleared.
        mi = 12 * retu + 1
        For K2 = mi To nmsu
            NmLabel(K2).Visible = False
            Trnm(K2) = ""
        Next
        chk = 0
        bo = 0
        Dim taisho As String
        taisho = Trnm(n)
        ' Find the picked entry's row by its raw name. If none matches, x and bo stay 0.
        For i = 1 To 5
            For j = 1 To gyosu(i)
                If StrComp(Yk(1, j, i), taisho) = 0 Then chk = 1 : x = j : bo = i : Exit For
            Next
            If chk = 1 Then Exit For
        Next
        Dim k As Integer, s As Integer
        k = 0 : s = 0
        Dim kn As Integer
        ' Hjs keeps the pick per column for the summary built below.
        Hjs(retu) = Trnm(n)
        For kn = 6 To 20 'コラム名
            For i = 1 To 5 '行業
                For j = 1 To gyosu(i) '行回数
                    ' A related entry is any row of any category whose name occurs inside one of
                    ' columns 6–20 of the picked row. At most 12 are taken, with k counting them.
                    If Yk(kn, x, bo).IndexOf(Yk(1, j, i)) >= 0 And k < 12 Then
                        'コラムに行業名が含まれている
                        Dim r As Integer, z As Integer
                        r = 0
                        ' At Lv 1, rows whose column 3 lacks the character 0 are skipped.
                        If Lv = 1 Then
                            If Yk(3, j, i).IndexOf("0") < 0 Then r = 1
                        End If
                        If r = 0 Then
                            ' Duplicates are found by checking Trnm(0) up to the last filled slot
                            ' s. Before the first addition s is 0, so only Trnm(0) is checked;
                            ' after it, the range also spans the earlier columns' slots.
                            For z = 0 To s
                                If StrComp(Trnm(z), "") <> 0 And StrComp(Trnm(z), Yk(1, j, i)) = 0 Then r = 1
                            Next
                        End If
                        If r = 0 Then
                            k = k + 1
                            s = 12 * retu + k
                            Trnm(s) = Yk(1, j, i)
                            NmLabel(s).ForeColor = Color.Black
                            NmLabel(s).Text = Trnm(s).Replace("'", "")
                            ' Same colour rules as in Shyoji3, keyed by the category index i.
                            If i = 1 Or i = 2 Then NmLabel(s).BackColor = Color.LightCyan
                            If i = 3 Or i = 4 Then
                                Dim sen, ran, kak, hen, jik As String
                                sen = Trnm(s).IndexOf("戦")
                                ran = Trnm(s).IndexOf("乱")
                                kak = Trnm(s).IndexOf("革命")
                                hen = Trnm(s).IndexOf("変")
                                jik = Trnm(s).IndexOf("事件")
                                If sen >= 0 Or ran >= 0 Or kak >= 0 Or hen >= 0 Or jik >= 0 Then
                                    NmLabel(s).BackColor = Color.PeachPuff
                                Else
                                    NmLabel(s).BackColor = Color.Yellow
                                End If
                            End If
                            If i = 5 Then NmLabel(s).BackColor = Color.GreenYellow
                            NmLabel(s).Visible = True
                            ' The start label and the previous column's twelve labels are greyed,
                            ' leaving only the new column in full colour.
                            NmLabel(0).ForeColor = Color.Gray
                            NmLabel(0).BackColor = Color.White
                            If retu > 0 Then
                                For ip = 12 * (retu - 1) + 1 To 12 * (retu - 1) + 12
                                    NmLabel(ip).ForeColor = Color.Gray
                                    NmLabel(ip).BackColor = Color.White
                                Next
                            End If
                        End If
                    End If
                Next
            Next
        Next
        ' Show the picked entry's details before the summary is rebuilt.
        Shyoji2(n)
        Dim res As String
        Startlbl.Text = ""
        If kaisu = 2 Then Startlbl.Text &= " " & vbCrLf
        res = SN(0).Replace("'", "")
        If res.Length >= 11 Then
            Startlbl.Text &= Strings.Left(res, 10) & vbCrLf
        Else
            Startlbl.Text &= res & vbCrLf
        End If
        Startlbl.Text &= "↕" & vbCrLf
        ' Between start and goal the summary lists the recorded picks Hjs(1) to Hjs(kaisu-1), each
        ' cut to 10 characters when 11 or longer.
        For i = 1 To kaisu - 1
            res = Hjs(i).Replace("'", "")
            If res.Length >= 11 Then
                Startlbl.Text &= Strings.Left(res, 10) & vbCrLf
            Else
                Startlbl.Text &= res & vbCrLf
            End If
            Startlbl.Text &= "↕" & vbCrLf
        Next
        If kaisu = 2 Then
            res = SN(3).Replace("'", "")
        Else
            res = SN(4).Replace("'", "")
        End If
        If res.Length >= 11 Then
            Startlbl.Text &= Strings.Left(res, 10) & vbCrLf
        Else
            Startlbl.Text &= res & vbCrLf
        End If
        Hajimebtn.Visible = True
        Giveupbtn.Focus()
    End Sub
    ''' <summary>
    ''' The puzzle is built by Make as soon as the mouse button goes down on Startbtn, not on a full
    ''' click.
    ''' </summary>
    Private Sub Startbtn_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Startbtn.MouseDown
        Make()
    End Sub
End Class
