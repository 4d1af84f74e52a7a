''' <summary>
''' Name of a saved state: typed, or picked from the names the sensor holds.
''' </summary>
Public Class dlgSaveNamedState
    Inherits dlgSetupBase

    Friend Property StateName As String = ""

    Protected cboNames As ComboBox = AddRow("State name", New ComboBox)

    Public Sub New()
        Text = "Store Named State"
    End Sub

    Friend Sub SetNames(ByVal strNames() As String)
        cboNames.Items.Clear()
        cboNames.Items.AddRange(strNames)
    End Sub

    Friend Sub ClearNames()
        cboNames.Items.Clear()
    End Sub

    Private Sub dlgSaveNamedState_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        cboNames.Text = StateName
    End Sub

    Private Sub dlgSaveNamedState_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.OK Then StateName = cboNames.Text.Trim
    End Sub
End Class

''' <summary>
''' Choice of one of the states the sensor holds, to restore it.
''' </summary>
Public Class dlgRecallNamedState
    Inherits dlgSaveNamedState

    Public Sub New()
        Text = "Recall Named State"
        cboNames.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
End Class
