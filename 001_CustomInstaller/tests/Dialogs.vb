Imports System.Reflection

''' <summary>
''' Answers the installer's modal dialogs from a timer: each message box is recorded and closed,
''' and every other open form is handed to the test's own step.
''' </summary>
Friend Module Dialogs
    Function Drive(work As Action, stepOn As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim shown As New HashSet(Of Form)
        Dim busy As Boolean = False
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    If Not f.Visible Then Continue For
                    shown.Add(f)
                    If f.GetType().Name = "MessageBoxForm" Then
                        seen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                        f.DialogResult = DialogResult.OK
                    ElseIf Not busy Then
                        ' The step runs after this tick, so the timer can close the boxes the step opens.
                        busy = True
                        Dim form As Form = f
                        form.BeginInvoke(Sub()
                                             stepOn(form)
                                             busy = False
                                         End Sub)
                    End If
                Next
            End Sub
        timer.Start()
        Try
            work()
        Finally
            timer.Dispose()
            ' Disposed now, while drawing still works, not by a finalizer when the runner ends.
            For Each f As Form In shown
                f.Dispose()
            Next
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Starts a process that only waits, under the given name, from a copy of sleep.
    ''' </summary>
    Function StartNamed(name As String) As Process
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(dir)
        Dim path As String = IO.Path.Combine(dir, name)
        IO.File.Copy("/bin/sleep", path)
        Return Process.Start(path, "60")
    End Function
End Module
