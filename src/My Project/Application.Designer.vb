Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.app_2246_vb.Demo
        End Sub

    End Class

End Namespace
