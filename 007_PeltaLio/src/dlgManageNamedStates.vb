''' <summary>
''' Lists a device's named states and deletes the selected one from the device. SetNames or
''' ClearNames must run before the dialog loads, and currDev must be set before any delete, since
''' the delete call uses its DeviceAddress. An entry leaves the list only when LB_DeleteNamedState
''' returns more than zero.
''' </summary>
Public Class dlgManageNamedStates
    Private m_names() As String
    Friend currDev As SensorDescription_NET

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Friend Sub SetNames(ByVal strNames() As String)
        ' Cloning gives the dialog its own array, so later changes to the caller's array don't
        ' reach the list.
        m_names = CType(strNames.Clone(), String())
    End Sub

    Friend Sub ClearNames()
        ' Leaves an empty array, which Load's length check skips.
        ReDim m_names(-1)
    End Sub

    Private Sub dlgManageNamedStates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstStateNames.Items.Clear()
        If (m_names.Length > 0) Then
            For n As Int64 = 0 To m_names.GetUpperBound(0)
                lstStateNames.Items.Add(m_names(n))
            Next
            lstStateNames.SelectedIndex = -1
        End If
    End Sub

    Private Sub Delete_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete_Button.Click
        If (lstStateNames.SelectedIndex >= 0) Then
            If LB_DeleteNamedState(currDev.DeviceAddress, CStr(lstStateNames.Items(lstStateNames.SelectedIndex))) > 0 Then
                Dim lngSelectedIndex As Integer = lstStateNames.SelectedIndex
                lstStateNames.Items.RemoveAt(lstStateNames.SelectedIndex)
                ' Keeps the same position selected; deleting index 2 of 3 items selects the new
                ' last, index 1, and an emptied list gets -1.
                If lstStateNames.Items.Count > lngSelectedIndex Then
                    lstStateNames.SelectedIndex = lngSelectedIndex
                ElseIf lstStateNames.Items.Count >= 0 Then
                    lstStateNames.SelectedIndex = lstStateNames.Items.Count - 1
                Else
                    lstStateNames.SelectedIndex = -1
                End If
                lstStateNames.Refresh()
            End If
        End If
    End Sub

    Private Sub lstStateNames_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstStateNames.KeyDown
        If (e.KeyCode = Keys.Delete) Then
            ' The Delete key reuses the button's handler.
            Me.Delete_Button.PerformClick()
        End If
    End Sub
End Class
