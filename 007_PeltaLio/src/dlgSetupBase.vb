''' <summary>
''' Base of frmMain's small setup dialogs: rows of a label and an entry control, then OK and
''' Cancel. The caller sets the values before ShowDialog and reads them back after OK.
''' </summary>
Public Class dlgSetupBase
    Inherits System.Windows.Forms.Form

    Friend lclFrmMain As frmMain
    Friend CAC As New CChangeAttributeController
    Friend WithEvents OK_Button As New Button With {.Text = "OK"}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel"}
    Private rowY As Integer = 12

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        Controls.AddRange({OK_Button, Cancel_Button})
        ClientSize = New Size(320, 50)
    End Sub

    ''' <summary>
    ''' Puts a labelled control on the next row and moves OK and Cancel below it.
    ''' </summary>
    Protected Function AddRow(Of T As Control)(ByVal caption As String, ByVal ctl As T) As T
        Controls.Add(New Label With {.Text = caption, .Location = New Point(12, rowY + 3), .AutoSize = True})
        ctl.SetBounds(160, rowY, 148, 22)
        Controls.Add(ctl)
        rowY += 28
        OK_Button.Location = New Point(152, rowY + 8)
        Cancel_Button.Location = New Point(233, rowY + 8)
        ClientSize = New Size(320, rowY + 42)
        Return ctl
    End Function

    ''' <summary>
    ''' A numeric entry between lower and upper; resolution 0 takes whole numbers only.
    ''' </summary>
    Protected Function NumEntry(ByVal lower As Double, ByVal upper As Double, ByVal resolution As Long) As LBNumEntry
        NumEntry = New LBNumEntry With {.LowerLimit = lower, .UpperLimit = upper, .MaximumResolution = resolution, .MininumResolution = Math.Min(resolution, 1)}
        If resolution = 0 Then NumEntry.NumType = LBNumEntry.NUM_TYPE.INT_TYPE
    End Function

    ''' <summary>
    ''' A list of the given names; SelectedIndex is the enum value (PWR_UNITS follow UNIT_STRINGS).
    ''' </summary>
    Protected Function ListCombo(ByVal names() As String) As ComboBox
        ListCombo = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        ListCombo.Items.AddRange(names)
        ListCombo.SelectedIndex = 0
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A value outside its limits keeps the dialog open for another try.
        For Each ctl As Control In Controls
            If TypeOf ctl Is LBNumEntry AndAlso CType(ctl, LBNumEntry).InputErrorPresent() Then
                MessageBox.Show("Enter a value within the limits and retry.", Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
