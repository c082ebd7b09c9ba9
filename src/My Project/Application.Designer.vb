Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.com.solnonor.ecedsm.frmMain
        End Sub

    End Class

End Namespace
