Namespace My

    ' Starts the program: with MyType WindowsForms, My.MyApplication runs and opens this main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WindowsDemoVBNet.frmDemo
        End Sub

    End Class

End Namespace
