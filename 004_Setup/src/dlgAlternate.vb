''' <summary>
''' Lets the user pick one of up to two alternate installs and launch it, or close the dialog with a
''' result code for the caller. The caller sets the name and description properties, which copy
''' straight into the radio buttons and labels, and the count property, which shows the second
''' choice only when it is 2. OK starts Setup.exe from a subfolder named after the selected option
''' under the application's startup folder, then closes with OK. The custom button closes with
''' Retry.
''' </summary>
Public Class dlgAlternate
    Private Const SETUP_FILE_NAME As String = "Setup.exe"

    Dim strAlt1OSName As String
    Dim strAlt1OSDescription As String
    Dim strAlt2OSName As String
    Dim strAlt2OSDescription As String
    ''' <summary>
    ''' Defaults to 0, so if the count property is never set the second option stays as the designer
    ''' left it; the setter hides it for any value other than 2.
    ''' </summary>
    Dim intAltInstCnt As Integer = 0
    Public WriteOnly Property Alt1OSName() As String
        Set(ByVal value As String)
            strAlt1OSName = value
            rbAlt1.Text = strAlt1OSName
        End Set
    End Property
    Public WriteOnly Property Alt1OSDescription() As String
        Set(ByVal value As String)
            strAlt1OSDescription = value
            lblAlt1InstallDescription.Text = strAlt1OSDescription
        End Set
    End Property
    Public WriteOnly Property Alt2OSName() As String
        Set(ByVal value As String)
            strAlt2OSName = value
            rbAlt2.Text = strAlt2OSName
        End Set
    End Property
    Public WriteOnly Property Alt2OSDescription() As String
        Set(ByVal value As String)
            strAlt2OSDescription = value
            lblAlt2InstallDescription.Text = strAlt2OSDescription
        End Set
    End Property
    Public WriteOnly Property NumberOfAlternateInstalls() As Integer
        Set(ByVal value As Integer)
            intAltInstCnt = value
            rbAlt2.Visible = intAltInstCnt = 2
            lblAlt2InstallDescription.Visible = intAltInstCnt = 2
        End Set
    End Property
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If rbAlt1.Checked Then
            ' Adds a backslash only when the startup path lacks one, so "C:\App" with option name
            ' "X" gives "C:\App\X\Setup.exe".
            Process.Start(Application.StartupPath & IIf(Application.StartupPath.EndsWith("\"), "", "\") & strAlt1OSName & "\" & SETUP_FILE_NAME)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Process.Start(Application.StartupPath & IIf(Application.StartupPath.EndsWith("\"), "", "\") & strAlt2OSName & "\" & SETUP_FILE_NAME)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Custom_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Custom_Button.Click
        ' Retry lets the caller tell this button apart from OK and Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.Close()
    End Sub

    Private Sub dlgAlternate_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Hides the second option again when the dialog is shown, for a count of exactly 1.
        If intAltInstCnt = 1 Then
            rbAlt2.Visible = False
            lblAlt2InstallDescription.Visible = False
        End If
    End Sub
End Class
