' The forms share the working folder and the one UI thread, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What both programs' tests share: a copy of the data to work in, calls of a form's own handlers,
''' and answers to its message boxes.
''' </summary>
Public Module Harness

    ''' <summary>
    ''' Copies sdbdata and sound from the project's root into a new folder and works there, as the
    ''' README starts the programs.
    ''' </summary>
    Public Sub WorkInDataCopy()
        If lastCopy IsNot Nothing Then IO.Directory.Delete(lastCopy, True)
        Dim root As String = AppContext.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(root, "sdbdata"))
            root = IO.Path.GetDirectoryName(root.TrimEnd(IO.Path.DirectorySeparatorChar))
        Loop
        Dim work As String = IO.Path.Combine(IO.Path.GetTempPath(), "sdbtest" & Guid.NewGuid().ToString("N"))
        For Each d In {"sdbdata", "sound"}
            IO.Directory.CreateDirectory(IO.Path.Combine(work, d))
            For Each f In IO.Directory.GetFiles(IO.Path.Combine(root, d))
                IO.File.Copy(f, IO.Path.Combine(work, d, IO.Path.GetFileName(f)))
            Next
        Next
        Environment.CurrentDirectory = work
        lastCopy = work
    End Sub

    ' The copy the test before worked in, dropped when the next test makes its own.
    Private lastCopy As String

    ''' <summary>
    ''' Calls a member of the form by name, private handlers included.
    ''' </summary>
    Public Function Run(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Runs an action that shows a message box, answers the box with the given result and returns
    ''' its caption and text; Nothing when no box showed.
    ''' </summary>
    Public Function Answer(result As DialogResult, action As Action) As String
        Dim said As String = Nothing
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       said = f.Text
                                       For Each fi In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                                           If fi.FieldType Is GetType(String) Then said &= ":" & CStr(fi.GetValue(f))
                                       Next
                                       f.DialogResult = result
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Return said
    End Function

End Module
