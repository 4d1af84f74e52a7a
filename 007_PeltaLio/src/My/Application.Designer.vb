Namespace My
    ''' <summary>
    ''' The start: the device picker is the main form. Its OK opens a frmMain for each sensor chosen
    ''' and hides the picker; the last frmMain to close ends the program.
    ''' </summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PeltaLio.dlgSelectDevice
        End Sub
    End Class
End Namespace
