Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Fast_Solitaire.frmSolitaire
        End Sub

    End Class

End Namespace
