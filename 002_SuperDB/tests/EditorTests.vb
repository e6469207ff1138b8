Imports SuperDB

Public Class EditorTests
    Implements IDisposable

    Private ReadOnly f As Form1

    Public Sub New()
        WorkInDataCopy()
        f = New Form1()
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    <Fact>
    Public Sub LoadFillsTheGrid()
        Run(f, "Perjyomi_MouseDown", Nothing, Nothing)
        Assert.Equal(64, f.DataGridView1.RowCount)
        Assert.Equal("聖徳太子", f.DataGridView1.Rows(0).Cells(1).Value)
    End Sub

End Class
