' Handles the form's manual name-entry mode: pressing Hoho2 records the choice in sdhoho, shows
' the name input box with its two buttons, hides the game controls and name labels, and prompts
' for the leftmost name. Button2 clears that input, and Dispose releases the designer components
' before the base form.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Private Sub Hoho2_MouseDown(sender As Object, e As MouseEventArgs) Handles Hoho2.MouseDown
        sdhoho = 1
        ' The two options are kept mutually exclusive by hand.
        Hoho2.Checked = True
        Hoho1.Checked = False
        TextBox2.Visible = True
        Button1.Visible = True
        Button2.Visible = True
        Giveupbtn.Visible = False
        Hajimebtn.Visible = False
        Arrow1.Visible = False
        Arrow2.Visible = False
        Arrow3.Visible = False
        Startbtn.Visible = False
        Hanimenu.Enabled = False
        PictureBox1.Image = Nothing
        ' The inclusive bound hides nmsu + 1 labels, so NmLabel must hold index nmsu.
        For i = 0 To nmsu
            NmLabel(i).Visible = False
        Next
        Startlbl.Text = ""
        ' Assigning first replaces any earlier prompt; the next line appends to it.
        TextBox1.Text = "一番左の名前を決めます。" & vbCrLf
        TextBox1.Text += "名前を入力して下さい。名前の一部でもＯＫ。"
        TextBox2.Focus()
    End Sub

    Private Sub Button2_MouseDown(sender As Object, e As MouseEventArgs) Handles Button2.MouseDown
        TextBox2.Text = ""
        TextBox2.Focus()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if component disposal throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
