Public Class dlgOS
    Private Const INI_FILE_NAME As String = "LB_INST.INI"
    Private Const INI_OS_SECTION As String = "OS_LIST"

    Dim intOSIdx As Integer = 0
    ''' <summary>
    ''' Index of the chosen entry in the INI file's OS list; the first entry unless OK chose another.
    ''' </summary>
    Public ReadOnly Property OSIdx() As Integer
        Get
            Return intOSIdx
        End Get
    End Property

    Private Sub dlgOS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The caller keeps its OS list to itself, so the entries are read from the same INI file.
        Dim objIniFile As New IniFile(Application.StartupPath & IIf(Application.StartupPath.EndsWith("\"), "", "\") & INI_FILE_NAME)
        lstOS.Items.AddRange(objIniFile.GetSectionValues(INI_OS_SECTION).Values.ToArray())
        If lstOS.Items.Count > 0 Then lstOS.SelectedIndex = 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        intOSIdx = lstOS.SelectedIndex
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
