Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.VB_NET_Example.RgrTest_Tabbed
        End Sub
    End Class
End Namespace
