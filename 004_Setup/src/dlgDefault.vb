Public Class dlgDefault
    Private Const SETUP_FILE_NAME As String = "Setup.exe"

    Dim strOSName As String
    Public WriteOnly Property OSName() As String
        Set(ByVal value As String)
            strOSName = value
            lblOSName.Text = strOSName
        End Set
    End Property
    Public WriteOnly Property OSDescription() As String
        Set(ByVal value As String)
            lblOSDescription.Text = value
        End Set
    End Property
    ''' <summary>
    ''' With no alternate installation the Alternate button and its hint are disabled.
    ''' </summary>
    Public WriteOnly Property NumberOfAlternateInstalls() As Integer
        Set(ByVal value As Integer)
            Custom_Button.Enabled = value > 0
            lblAltInstalls.Enabled = value > 0
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The default installation's name is also its subfolder: with StartupPath "C:\Inst" and
        ' name "Dflt" this starts "C:\Inst\Dflt\Setup.exe". The Alternate button gives Retry.
        Process.Start(Application.StartupPath & IIf(Application.StartupPath.EndsWith("\"), "", "\") & strOSName & "\" & SETUP_FILE_NAME)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
