' A single-window program that allows only one running copy, loads five comma-separated tables
' from the sdbdata folder into a shared three-dimensional string array, and turns each row's year
' text into a number. Form1_Load sets the shared fields jan and flname before each call to Yomi,
' which reads both of them. Yomi fills Yk, gyosu and snen. Twenty name labels share mouse
' handlers. On a press, a handler records a column group in retu and the label index in n3 before
' calling the display routines. The two speaker icons switch the shared snd flag between 1 and 0.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public DX, DY As Integer

    Public mis As Integer
    Public jan As Integer
    ''' <summary>
    ''' 1 while the sound is on and 0 while it is off; only the speaker icon handlers change it.
    ''' </summary>
    Public snd As Integer = 1
    Public mndsu As Integer
    Public bng As Integer = 1
    Public n3 As Integer = 0
    Public clrm As Integer = 0
    Public ghb As Integer
    Public retu As Integer
    Public hjmnen As Integer = -10000
    Public owrnen As Integer = 3000
    Public mdbk As Integer
    Public hint As Integer = 0
    Public sdhoho As Integer = 0
    Public seikai As Integer

    <System.STAThread()>
    Shared Sub Main()
        Dim ApplicationName As String = "Reration"
        ' The named mutex is shared across processes, so a second launch finds it already held.
        Dim mtx As New System.Threading.Mutex(False, ApplicationName)
        Dim hasHandle As Boolean = False
        Try
            Try
                ' A timeout of zero makes this a test that does not block: a second copy gets
                ' False and leaves Main at once without showing a window.
                hasHandle = mtx.WaitOne(0, False)
            Catch ex As System.Threading.AbandonedMutexException
                ' The mutex was left behind by a process that ended without releasing it, and this
                ' process now owns it, so startup goes on.
                hasHandle = True
            End Try

            If hasHandle = False Then
                Exit Sub
            End If
            Application.EnableVisualStyles()
            ' Mono draws the text of the bordered, auto-sized name labels only with compatible text
            ' rendering.
            Application.SetCompatibleTextRenderingDefault(True)
            Application.Run(New Form1())
        Finally
            ' Only the owner may release the mutex, so a copy that gave way just closes its
            ' handle.
            If hasHandle Then
                mtx.ReleaseMutex()
            End If
            mtx.Close()
        End Try
    End Sub

    Public Hjs(7) As String
    Public Sdz(301) As Integer
    Public Trnm(48) As String
    Public Lv As Integer = 1
    Public stage, kaisu, cksu As Integer
    ''' <summary>
    ''' Field index 0 to 20 within a row, row index, and table number jan from 1 to 5.
    ''' </summary>
    Public Yk(21, 2001, 6) As String

    Public SN(10) As String
    Public nmsu As Integer = 19
    Public nbng, snda, crsu As Integer
    ''' <summary>
    ''' gyosu(jan) holds the last data row index of table jan, and snen(row, jan) holds that row's
    ''' year as a number.
    ''' </summary>
    Public Hn(5), gyosu(6), snen(2001, 6), iro(20), mjwd(20) As Integer
    Public flname As String

    Private NmLabel() As Label

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Room is made for 72 labels, but only indexes 0 to 19 are filled, and the MouseEnter
        ' lookup only finds those 20.
        NmLabel = New Label(71) {}
        NmLabel(0) = Nm0
        NmLabel(1) = Nm1
        NmLabel(2) = Nm2
        NmLabel(3) = Nm3
        NmLabel(4) = Nm4
        NmLabel(5) = Nm5
        NmLabel(6) = Nm6
        NmLabel(7) = Nm7
        NmLabel(8) = Nm8
        NmLabel(9) = Nm9
        NmLabel(10) = Nm10
        NmLabel(11) = Nm11
        NmLabel(12) = Nm12
        NmLabel(13) = Nm13
        NmLabel(14) = Nm14
        NmLabel(15) = Nm15
        NmLabel(16) = Nm16
        NmLabel(17) = Nm17
        NmLabel(18) = Nm18
        NmLabel(19) = Nm19


        ' Each pair of assignments must come before its Yomi call, because Yomi reads jan and
        ' flname rather than taking parameters.
        jan = 1
        flname = "sdbdata\perdataj.csv"
        Yomi()

        jan = 2

        flname = "sdbdata\perdataw.csv"
        Yomi()

        jan = 3
        flname = "sdbdata\matdataj.csv"
        Yomi()

        jan = 4
        flname = "sdbdata\matdataw.csv"
        Yomi()

        jan = 5
        flname = "sdbdata\coudata.csv"
        Yomi()

    End Sub


    Private Sub Yomi()
        Dim stno, kazu As Integer
        Dim temp As String
        Dim numText As String
        Dim numVal As Integer

        ' TextFieldParser with quoting off splits on every comma, so a field must not contain a
        ' comma.
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(flname, System.Text.Encoding.GetEncoding("UTF-8"))
            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            MyReader.SetDelimiters(",")
            MyReader.HasFieldsEnclosedInQuotes = False
            stno = 0
            kazu = 0
            gyosu(jan) = 0
            While Not MyReader.EndOfData
                ' Fields are counted across line breaks rather than per line: every 21 fields
                ' start a new row. So a line with a missing or extra field shifts every later row.
                For Each field As String In MyReader.ReadFields()
                    Yk(stno, kazu, jan) = field
                    stno = stno + 1
                    If stno > 20 Then
                        gyosu(jan) += 1
                        stno = 0
                        kazu = kazu + 1
                    End If
                Next
            End While
        End Using
        ' gyosu counted complete rows 0 to N-1; subtracting one makes it N-1, and the loop below
        ' converts rows 1 to N-1 and skips row 0.
        gyosu(jan) -= 1


        For j = 1 To gyosu(jan)
            ' Field 4 holds the year text; question marks and "ころ" are dropped, and "BC" becomes a
            ' minus sign, so "BC300" parses as -300.
            temp = Yk(4, j, jan)


            temp = temp.Replace("？", "")
            temp = temp.Replace("?", "")
            temp = temp.Replace("ころ", "")
            temp = temp.Replace("BC", "-")

            If IsNumeric(temp) = False Then

                ' A plain century maps inside that century: "5世紀" gives 500-60=440, and "-3世紀"
                ' gives -300+40=-260.
                numText = temp.Replace("世紀", "")


                If IsNumeric(numText) = True Then
                    numVal = Integer.Parse(numText) * 100

                    If numVal > 0 Then
                        numVal = numVal - 60
                    Else
                        numVal = numVal + 40
                    End If
                    temp = numVal.ToString
                    snen(j, jan) = Integer.Parse(temp)
                Else
                    ' "12世紀初" is not numeric after removing "世紀" alone, because "12初" remains, so
                    ' it reaches this branch and gives 1200-99=1101. The matched branch puts a
                    ' plain number back into temp, so none of the later IndexOf tests match again.
                    If temp.IndexOf("世紀初") >= 0 Then
                        numText = temp.Replace("世紀初", "")

                        numVal = Integer.Parse(numText) * 100
                        If numVal > 0 Then
                            numVal = numVal - 99
                        Else
                            numVal = numVal + 99
                        End If
                        temp = numVal.ToString
                        snen(j, jan) = Integer.Parse(temp)
                    End If
                    ' "12世紀末" gives 1200-1=1199; for a negative century the offset is added, so
                    ' "-3世紀末" gives -299.
                    If temp.IndexOf("世紀末") >= 0 Then
                        numText = temp.Replace("世紀末", "")

                        numVal = Integer.Parse(numText) * 100
                        If numVal > 0 Then
                            numVal = numVal - 1
                        Else
                            numVal = numVal + 1
                        End If
                        temp = numVal.ToString
                        snen(j, jan) = Integer.Parse(temp)
                    End If
                    ' "12世紀前半" gives 1200-90=1110.
                    If temp.IndexOf("世紀前半") >= 0 Then
                        numText = temp.Replace("世紀前半", "")

                        numVal = Integer.Parse(numText) * 100
                        If numVal > 0 Then
                            numVal = numVal - 90
                        Else
                            numVal = numVal + 90
                        End If
                        temp = numVal.ToString
                        snen(j, jan) = Integer.Parse(temp)
                    End If
                    ' "12世紀後半" gives 1200-10=1190. Text that matches none of these patterns leaves
                    ' snen at its earlier value, which is 0 for a fresh array.
                    If temp.IndexOf("世紀後半") >= 0 Then
                        numText = temp.Replace("世紀後半", "")

                        numVal = Integer.Parse(numText) * 100
                        If numVal > 0 Then
                            numVal = numVal - 10
                        Else
                            numVal = numVal + 10
                        End If
                        temp = numVal.ToString
                        snen(j, jan) = Integer.Parse(temp)
                    End If
                End If
            Else
                snen(j, jan) = Integer.Parse(temp)
            End If

        Next


    End Sub
    Private Sub Endd_Click(sender As Object, e As EventArgs) Handles Endd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nm0 sets group 0 and, like Nm19, calls only Shyoji2. Labels 1 to 18 also call Shyoji3.
    ''' </summary>
    Private Sub Nm0_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm0.MouseDown
        retu = 0
        n3 = 0
        Shyoji2(n3)
    End Sub
    Private Sub Nm1_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm1.MouseDown
        ' Label indexes map to retu groups: 1 to 6 give 1, 7 to 12 give 2, and 13 to 18 give 3.
        retu = 1
        n3 = 1
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub
    Private Sub Nm2_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm2.MouseDown
        retu = 1
        n3 = 2
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm3_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm3.MouseDown
        retu = 1
        n3 = 3
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm4_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm4.MouseDown
        retu = 1
        n3 = 4
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm5_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm5.MouseDown
        retu = 1
        n3 = 5
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm6_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm6.MouseDown
        retu = 1
        n3 = 6
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm7_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm7.MouseDown
        retu = 2
        n3 = 7
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm8_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm8.MouseDown
        retu = 2
        n3 = 8
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm9_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm9.MouseDown
        retu = 2
        n3 = 9
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm10_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm10.MouseDown
        retu = 2
        n3 = 10
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm11_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm11.MouseDown
        retu = 2
        n3 = 11
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm12_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm12.MouseDown
        retu = 2
        n3 = 12
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm13_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm13.MouseDown
        retu = 3
        n3 = 13
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm14_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm14.MouseDown
        retu = 3
        n3 = 14
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm15_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm15.MouseDown
        retu = 3
        n3 = 15
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm16_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm16.MouseDown
        retu = 3
        n3 = 16
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm17_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm17.MouseDown
        retu = 3
        n3 = 17
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm18_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm18.MouseDown
        retu = 3
        n3 = 18
        Shyoji2(n3)
        Shyoji3(n3)
    End Sub

    Private Sub Nm19_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Nm19.MouseDown
        ' The last label forms group 4 on its own.
        retu = 4
        n3 = 19
        Shyoji2(n3)

    End Sub


    ''' <summary>
    ''' The label under the pointer shows its whole name, in black where its ground is white; Mmodosu
    ''' first puts back the one entered before, mdbk.
    ''' </summary>
    Private Sub Nm_MouseEnter(sender As Object, e As EventArgs) Handles Nm0.MouseEnter, Nm1.MouseEnter, Nm2.MouseEnter, Nm3.MouseEnter, Nm4.MouseEnter, Nm5.MouseEnter, Nm6.MouseEnter, Nm7.MouseEnter, Nm8.MouseEnter, Nm9.MouseEnter, Nm10.MouseEnter, Nm11.MouseEnter, Nm12.MouseEnter, Nm13.MouseEnter, Nm14.MouseEnter, Nm15.MouseEnter, Nm16.MouseEnter, Nm17.MouseEnter, Nm18.MouseEnter, Nm19.MouseEnter
        ' This call must come before mdbk is overwritten on the next line, since that field still
        ' holds the label entered last.
        Mmodosu()
        mdbk = Array.IndexOf(NmLabel, sender)
        ' AutoSize lets the label widen to fit its full text.
        NmLabel(mdbk).AutoSize = True
        If NmLabel(mdbk).BackColor = Color.White Then NmLabel(mdbk).ForeColor = Color.Black
    End Sub

    ' The two speaker icons lie on each other: Soundon shows while the sound is on.
    Private Sub Soundon_MouseDown(sender As Object, e As MouseEventArgs) Handles Soundon.MouseDown
        ' Clicking the visible "on" icon turns the sound off and shows the "off" icon in its
        ' place.
        snd = 0
        Soundon.Visible = False
        Soundoff.Visible = True
    End Sub

    Private Sub Soundoff_MouseDown(sender As Object, e As MouseEventArgs) Handles Soundoff.MouseDown
        ' The reverse switch turns the sound back on, restoring snd to its starting value of 1.
        snd = 1
        Soundoff.Visible = False
        Soundon.Visible = True
    End Sub

End Class
