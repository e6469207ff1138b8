Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Nm18 As Label
    Friend WithEvents Startlbl As TextBox
    Friend WithEvents Nm19 As Label
    Friend WithEvents Hajimebtn As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Arrow1 As PictureBox
    Friend WithEvents Arrow2 As PictureBox
    Friend WithEvents Nm13 As Label
    Friend WithEvents Arrow3 As PictureBox
    Friend WithEvents Hanimenu As ToolStripMenuItem
    Friend WithEvents Centry0 As ToolStripMenuItem
    Friend WithEvents Centry1 As ToolStripMenuItem
    Friend WithEvents Centry2 As ToolStripMenuItem
    Friend WithEvents Centry3 As ToolStripMenuItem
    Friend WithEvents Centry4 As ToolStripMenuItem
    Friend WithEvents Centry5 As ToolStripMenuItem
    Friend WithEvents Centry6 As ToolStripMenuItem
    Friend WithEvents Centry7 As ToolStripMenuItem
    Friend WithEvents Centry8 As ToolStripMenuItem
    Friend WithEvents Centry9 As ToolStripMenuItem
    Friend WithEvents Hintmenu As ToolStripMenuItem
    Friend WithEvents Nohinto As ToolStripMenuItem
    Friend WithEvents HIntoari As ToolStripMenuItem
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Shohomenu As ToolStripMenuItem
    Friend WithEvents Hoho1 As ToolStripMenuItem
    Friend WithEvents Hoho2 As ToolStripMenuItem
    Friend WithEvents Button2 As Button
End Class
