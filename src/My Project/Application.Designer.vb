Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CalleLor.Frm_CalleLor
        End Sub

    End Class

End Namespace
