<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Works a modal dialog the way a person would: a timer on the test's thread waits for the dialog
''' that show opens, then hands it to work, which should close it.
''' </summary>
Friend Module DialogDriver

    Function Drive(Of T)(ByVal show As Func(Of T), ByVal work As Action(Of Form)) As T
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                If Application.OpenForms.Count = 0 Then Return
                timer.Stop()
                Dim dialog As Form = Application.OpenForms(0)
                Try
                    work(dialog)
                Finally
                    If dialog.DialogResult = DialogResult.None Then dialog.DialogResult = DialogResult.Abort
                End Try
            End Sub
        timer.Start()
        Try
            Return show()
        Finally
            timer.Dispose()
        End Try
    End Function

    Function Find(Of C As Control)(ByVal parent As Control, ByVal name As String) As C
        Return CType(parent.Controls.Find(name, True)(0), C)
    End Function

End Module
