Namespace My

    Partial Friend Class MyApplication

        ' The main window is the default instance, which code_Pieces and text_English reach as Form.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WindowsApplication1.Form
        End Sub

    End Class

End Namespace
