Namespace My

    ' The start: My.Application runs frmLCR_DBG as the main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.LCR_PC_IF.frmLCR_DBG
        End Sub

    End Class

End Namespace
