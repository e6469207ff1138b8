Imports Relation

Public Class QuizTests
    Implements IDisposable

    Private ReadOnly f As Form1

    ' Each test starts the quiz on a fresh copy of the data, as Main does.
    Public Sub New()
        WorkInDataCopy()
        f = New Form1()
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    <Fact>
    Public Sub LoadReadsTheFiveTables()
        Assert.Equal({0, 64, 27, 74, 25, 9}, f.gyosu.Take(6).ToArray())
        Dim r = Enumerable.Range(1, 74).First(Function(j) f.Yk(1, j, 3) = "東山文化")
        Assert.Equal("15世紀後半", f.Yk(4, r, 3))
        Assert.Equal(1490, f.snen(r, 3))
    End Sub

End Class
