Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WindowsApplication1.RgrTst_SetGetResponse
        End Sub
    End Class
End Namespace
