' Lists the sensors reported by the LB2 library in a serial-number combo box and opens a main
' window for the sensor the user picks. On load and when the sensor count changes, it reads the
' library's sensor list into a collection of descriptions and then rebuilds the combo box from
' that collection. Before the list is shown, any address clash between sensors is resolved by
' reassigning addresses. The OK, ID and serial lookups all match the first six characters of the
' selected combo item against the serial numbers in that collection. Closing or cancelling ends
' the process only when no main window is open.
Imports PeltaLio.LB2_Declarations
Public Class dlgSelectDevice
    Public currDevNet As SensorDescription_NET
    Private devCnt As Long
    Private m_DeviceSerialNumber As String
    ''' <summary>
    ''' One description per sensor, rebuilt by LoadDevices; VB Collection indexing starts at 1.
    ''' </summary>
    Private collDev As Collection = New Collection
    Private loadOption As Long
    Private m_DeviceIndex As Long

    Private sdBytes() As SDByte
    Private sdStruct() As SensorDescription_Struct

    Private m_DevicePath As String
    Private Enum LOAD_MODEL_NUMS
        LB_478 = 0
        LB_479 = 1
        LB_480 = 2
        ALL = 10
    End Enum

    ''' <summary>
    ''' Matches the whole trimmed combo item against each serial; with no match or no selection the
    ''' getter falls through and returns the default 0.
    ''' </summary>
    ReadOnly Property DeviceIndex As Long
        Get
            For Each dev As SensorDescription_Struct In collDev
                If dev.SerialNumber.Trim.ToUpper = cboSerNo.SelectedItem.ToString.Trim.ToUpper Then
                    Return dev.DeviceIndex
                End If
            Next
        End Get
    End Property

    ''' <summary>
    ''' Finds the collection entry whose serial equals the item's first six characters. If that
    ''' sensor is free, a new main window is appended to pmForms, given its address, serial and
    ''' index, then shown while this dialog hides.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If cboSerNo.SelectedIndex >= 0 Then
            validDeviceSelected = False
            For Each lDev As SensorDescription_Struct In collDev
                If lDev.SerialNumber.Trim.ToUpper = cboSerNo.SelectedItem.ToString.Substring(0, 6).Trim.ToUpper Then
                    ' A sensor that is in use is rejected before any window is created.
                    If LB_IsDeviceInUse_Idx(lDev.DeviceIndex) = LB_IN_USE_STATUS.LB_NOT_IN_USE Then
                        validDeviceSelected = True
                        Try
                            If IsNothing(pmForms) Then
                                ReDim pmForms(0)
                            Else
                                ' Grows the array by one while keeping earlier windows, so the new
                                ' window always lands at the last index.
                                ReDim Preserve pmForms(pmForms.Length)
                            End If
                            pmForms(pmForms.Length - 1) = New frmMain
                            pmForms(pmForms.Length - 1).currDevNet.DeviceAddress = lDev.DeviceAddress
                            pmForms(pmForms.Length - 1).currDevNet.SerialNumber = lDev.SerialNumber
                            pmForms(pmForms.Length - 1).currDevNet.DeviceIndex = lDev.DeviceIndex
                            pmForms(pmForms.Length - 1).Show()
                            Me.Hide()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    Else
                        MsgBox("Device is in use...select another device and retry", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Select Device")
                        ' Leaving DialogResult at None stops a modal dialog from closing, so the
                        ' user can pick again.
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                End If
            Next
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Dim strResponse As MsgBoxResult

            strResponse = MsgBox("You must select a device from the" & vbCrLf _
                    & "serial number list box then click OK." & vbCrLf & vbCrLf _
                    & "Select one of the following options: " & vbCrLf & vbCrLf _
                    & "- Click ""Retry"" button to select a device" & vbCrLf _
                    & "- Click ""Cancel"" button to quit" & vbCrLf, _
                    MsgBoxStyle.YesNo + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Select Device")

            ' Any answer other than Retry cancels the dialog; Retry leaves the result unchanged.
            If strResponse <> MsgBoxResult.Retry Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        End If
    End Sub

    ''' <summary>
    ''' True when no open form is a main window; the loop stops at the first one found.
    ''' </summary>
    Private Function NoActivePowerMeters() As Boolean
        Dim MyFormElement As Form
        Dim noActiveForms As Boolean = True
        If Application.OpenForms.Count > 0 Then
            For Each MyFormElement In Application.OpenForms
                If TypeOf MyFormElement Is frmMain Then
                    noActiveForms = False
                    Exit For
                End If
            Next
        End If
        NoActivePowerMeters = noActiveForms
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' End terminates the whole process, so cancelling only quits the program when no sensor
        ' window is open.
        If NoActivePowerMeters() Then
            End
        Else
            Me.Hide()
        End If
    End Sub

    Private Sub dlgSelectDevice_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A close that set no result is reported to the caller as Cancel.
        If Me.DialogResult = DialogResult.None Then
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub
    Private Sub dlgSelectDevice_Load(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles MyBase.Load

        ResetDialogResult()

        ' Load the instrument. This may cause a conflicting addresses. If this
        ' happens then within the loaded insruments find conflicts and rectify
        ' this problem.
        LoadDevices()
        ' For each pair of sensors with different serials but the same address, this moves the
        ' first one to a free address. It stops once the library reports no conflict and then
        ' reloads so the list shows the new addresses.
        If LB_AddressConflictExists() <> 0 Then
            For Each dev As SensorDescription_Struct In collDev
                For Each testDev As SensorDescription_Struct In collDev
                    If (testDev.SerialNumber <> dev.SerialNumber) And (dev.DeviceAddress = testDev.DeviceAddress) Then
                        ' Try and set device address to match the last three digits in the serial number
                        Dim loNewAddress As Integer
                        Dim loStrTemp As String
                        ' Get last three characters of serial number
                        If dev.SerialNumber.Length > 3 Then
                            ' For example, serial "AB1042" gives "042", which is numeric and
                            ' becomes address 42, inside the allowed 1 to 255.
                            loStrTemp = dev.SerialNumber.Substring(dev.SerialNumber.Length - 3)
                            If IsNumeric(loStrTemp) Then
                                loNewAddress = CInt(loStrTemp)
                                If ((loNewAddress <= 255) And (loNewAddress >= 1)) _
                                Then
                                    ' The code treats 0 from the conflict check as a free address
                                    ' and a positive result from the set call as success.
                                    If (LB_WillAddressConflict(loNewAddress) = 0) Then
                                        If (LB_SetAddress_Idx(dev.DeviceIndex, loNewAddress) > 0) Then
                                            dev.DeviceAddress = loNewAddress
                                            ' Leaves the inner testDev loop, so the sequential
                                            ' scan below is skipped when the serial-based address
                                            ' was accepted.
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' Fallback used when the serial suffix is not numeric, is out of range, or
                        ' would clash: takes the lowest address from 1 upward that the library
                        ' reports as free.
                        For loNewAddress = 1 To 255
                            If (LB_WillAddressConflict(loNewAddress) = 0) Then
                                If (LB_SetAddress_Idx(dev.DeviceIndex, loNewAddress) > 0) Then
                                    dev.DeviceAddress = loNewAddress
                                    Exit For
                                End If
                            End If
                        Next
                        If (LB_AddressConflictExists() = 0) Then Exit For
                    End If
                Next
                If (LB_AddressConflictExists() = 0) Then Exit For
            Next
            ' Reload devices
            LoadDevices()
        End If

    End Sub


    Private Function ResetDialogResult() As Long
        Me.DialogResult = Windows.Forms.DialogResult.None
    End Function

    ''' <summary>
    ''' Rebuilds both arrays and the collection from the library each time, so stale entries from an
    ''' earlier call are discarded.
    ''' </summary>
    Private Sub LoadDevices()
        'gets the address, index, and S/N of the device on the local com port
        devCnt = LB_SensorCnt()

        ' With no sensors the dialog closes and End stops the program, so the code below can
        ' assume at least one sensor.
        If devCnt <= 0 Then
            MessageBox.Show("No devices found", "Select Device", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            End
        End If

        ReDim sdBytes(devCnt - 1)
        ReDim sdStruct(devCnt - 1)
        ' Passes the first element and the count to the library call, with both arrays sized to
        ' exactly devCnt entries.
        LB_SensorList(sdBytes(0), devCnt)

        collDev.Clear()

        For i = sdBytes.GetLowerBound(0) To sdBytes.GetUpperBound(0)
            sdStruct(i).DeviceAddress = sdBytes(i).DeviceAddress
            sdStruct(i).DeviceIndex = sdBytes(i).DeviceIndex
            ' The serial is always six characters, one per byte, which is what the Substring(0, 6)
            ' lookups elsewhere rely on.
            sdStruct(i).SerialNumber = Chr(sdBytes(i).SNByte0) & Chr(sdBytes(i).SNByte1) & Chr(sdBytes(i).SNByte2) & Chr(sdBytes(i).SNByte3) & Chr(sdBytes(i).SNByte4) & Chr(sdBytes(i).SNByte5)
            collDev.Add(sdStruct(i))
        Next

        LoadFilteredDevicesInList()

    End Sub
    ''' <summary>
    ''' Each item is three right-aligned six-wide fields. Serial "AB1234", address 5 and index 0
    ''' give "AB1234     5     0" plus the line break AppendLine adds.
    ''' </summary>
    Private Sub LoadFilteredDevicesInList()
        Dim i As Integer
        Dim currDev As SensorDescription_Struct
        Dim sb As New System.Text.StringBuilder

        'empty the list and refill
        cboSerNo.Text = Nothing
        ' Clearing the items also clears the selection, so the OK button is disabled again through
        ' SelectedIndexChanged.
        cboSerNo.Items.Clear()

        sb.Clear()
        ' Add the serial numbers
        For i = 1 To collDev.Count
            currDev = CType(collDev.Item(i), SensorDescription_Struct)
            sb.AppendLine(String.Format("{0,6}{1,6}{2,6}", currDev.SerialNumber, _
                                        currDev.DeviceAddress.ToString, _
                                        currDev.DeviceIndex.ToString))
            cboSerNo.Items.Add(sb.ToString())
            sb.Clear()
        Next
    End Sub

    Private Sub rbLB4xx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only the button that became checked reloads, so one switch between radio buttons causes
        ' a single reload.
        If CType(sender, RadioButton).Checked = True Then
            ResetDialogResult()
            LoadFilteredDevicesInList()
        End If
    End Sub


    Function DeviceSN() As String
        If cboSerNo.SelectedIndex >= 0 Then
            ' The first six characters of an item are the padded serial field.
            DeviceSN = cboSerNo.SelectedItem.ToString.Substring(0, 6)
        Else
            DeviceSN = Nothing
        End If
    End Function

    Function DeviceSelected() As Boolean
        If cboSerNo.SelectedIndex >= 0 Then
            DeviceSelected = True
        Else
            DeviceSelected = False
        End If
    End Function


    ''' <summary>
    ''' The timer runs only while the dialog is visible.
    ''' </summary>
    Private Sub dlgSelectDevice_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Timer1.Enabled = Me.Visible
    End Sub

    ''' <summary>
    ''' Reloads the list only when the library's sensor count differs from the count at the last
    ''' load. The timer then switches itself off, so each showing of the dialog gets at most one
    ''' recheck.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim NumSensors As Integer = LB_SensorCnt()
        If devCnt <> NumSensors Then
            LoadDevices()
        End If
        Timer1.Enabled = False
    End Sub

    Private Sub btnID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnID.Click
        Dim currDev As SensorDescription_Struct

        If (cboSerNo.SelectedIndex >= 0) Then
            For Each currDev In collDev
                ' The sensor is identified to the library by its address, not its index.
                If currDev.SerialNumber.Trim.ToUpper = cboSerNo.SelectedItem.ToString.Substring(0, 6).Trim.ToUpper Then
                    LB_BlinkLED_Addr(currDev.DeviceAddress)
                End If
            Next
        Else
            MsgBox("Select a device from the ""Serial Number"" dropdown list" & vbCrLf _
                 & "box then click the ""ID"" button. When this is done the" & vbCrLf _
                 & "green power LED on the device will blink 3-4 times", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Select Device")
        End If
    End Sub

    ''' <summary>
    ''' Collects the windows in pmForms that are currently visible.
    ''' </summary>
    Friend Function OpenVisibleSensors() As Collection
        Dim ColFormsOpen As New Collection
        For Each lfrm As frmMain In pmForms
            If lfrm.Visible Then
                ColFormsOpen.Add(lfrm)
            End If
        Next
        OpenVisibleSensors = ColFormsOpen
    End Function

    Private Sub dlgSelectDevice_FormClosing(ByVal sender As Object, _
                                            ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                            Handles Me.FormClosing
        Dim MyFormElement As Form
        Dim strResponse As MsgBoxResult
        Dim activeFormExists As Boolean = False
        ' More than one open form means something besides this dialog is open; the loop then
        ' checks whether any of them is a main window.
        If System.Windows.Forms.Application.OpenForms.Count > 1 Then
            For Each MyFormElement In System.Windows.Forms.Application.OpenForms
                If TypeOf MyFormElement Is frmMain Then
                    activeFormExists = True
                End If
            Next
        End If
        If activeFormExists Then
            ' The close is blocked first and allowed again only after both prompts are answered
            ' Yes; End then terminates the process.
            e.Cancel = True
            strResponse = MsgBox("This will close all open sensor and loggers. Do you wish to do so?", _
                                   MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question, _
                                   "Select Device")
            If strResponse = MsgBoxResult.Yes Then
                strResponse = MsgBox("Are you sure you want to close the application?", _
                                   MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Select Device")

                If strResponse = MsgBoxResult.Yes Then
                    e.Cancel = False
                    End
                End If
            End If
        End If
    End Sub


    Private Sub cboSerNo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSerNo.SelectedIndexChanged
        ' OK can be clicked only when an item is selected.
        OK_Button.Enabled = (cboSerNo.SelectedIndex >= 0)
    End Sub

End Class
