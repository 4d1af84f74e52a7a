''' <summary>
''' Edits a list of frequency and correction pairs in a dialog, keeping each pair only as a
''' fixed-width text row in lstResponse. The Response setter converts the incoming points from Hz to
''' MHz, formats them into rows, and skips frequencies that are already listed. The getter parses
''' the rows back into an array, converting MHz to Hz. Between those calls, btnAdd and btnDelete let
''' the user change the rows, and OK or Cancel set DialogResult before the dialog closes.
''' </summary>
Public Class RgrTst_SetGetResponse

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Counts the rows, so it equals the length of the array that Response returns.
    ''' </summary>
    Public ReadOnly Property numPts() As Integer
        Get
            Return lstResponse.Items.Count
        End Get
    End Property
    Public Property Response() As LB2_Declarations.ResponsePoints()
        Get
            ' Starts as an empty array with upper bound -1, so an empty list returns zero points
            ' rather than Nothing.
            Dim ResponsePoints(-1) As LB2_Declarations.ResponsePoints
            If lstResponse.Items.Count > 0 Then
                ReDim ResponsePoints(lstResponse.Items.Count - 1)
                For x As Integer = 0 To lstResponse.Items.Count - 1
                    ' Each item is fixed width: 10 characters of frequency, then 15 of correction,
                    ' from "{0,10:F3}{1,15:F3}". For example, 100 MHz and -2.5 dB become "
                    ' 100.000" followed by "         -2.500". The rows are in MHz, the points in Hz.
                    ResponsePoints(x).Frequency = CDbl(lstResponse.Items(x).ToString.Substring(0, 10)) * 1000000.0
                    ResponsePoints(x).Amplitude = CDbl(lstResponse.Items(x).ToString.Substring(10, 15))
                Next
            End If
            Return ResponsePoints

        End Get
        Set(ByVal value As LB2_Declarations.ResponsePoints())
            ' Only adds rows and never clears the existing ones, so setting Response twice merges
            ' both sets of points.
            For insertx As Integer = value.GetLowerBound(0) To value.GetUpperBound(0)
                If lstResponse.Items.Count > 0 Then ' list has one or more items - ensure not inserting item with same frequency
                    Dim add As Boolean = False			' must have valid frequency check loop before inserting frequency
                    For x As Integer = 0 To lstResponse.Items.Count - 1
                        ' Compares in MHz at three decimals, so 100000000 Hz and 100000400 Hz both
                        ' format as "100.000" and the second point is skipped.
                        If lstResponse.Items(x).ToString.Substring(0, 10).Trim = String.Format("{0,10:F3}", value(insertx).Frequency / 1000000.0).Trim Then
                            add = True
                            Exit For
                        End If
                    Next
                    If Not add Then
                        lstResponse.Items.Add(String.Format("{0,10:F3}{1,15:F3}", value(insertx).Frequency / 1000000.0, value(insertx).Amplitude))
                    End If
                Else
                    lstResponse.Items.Add(String.Format("{0,10:F3}{1,15:F3}", value(insertx).Frequency / 1000000.0, value(insertx).Amplitude))
                End If
            Next
        End Set
    End Property

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If lstResponse.Items.Count > 0 Then
            For x As Integer = 0 To lstResponse.Items.Count - 1
                ' Parses the frequency column of each row and stops with an error at the first row
                ' equal to udFreq, so a duplicate never reaches the list.
                If CDec(lstResponse.Items(x).ToString.Substring(0, 10)) = udFreq.Value Then
                    MessageBox.Show("Can't have duplicate frequencies...", "Respose", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next
        End If
        ' Stores udFreq as MHz directly, the unit that the getter multiplies by 1,000,000.
        lstResponse.Items.Add(String.Format("{0,10:F3}{1,15:F3}", udFreq.Value, udCorr.Value))
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' SelectedIndex is -1 when nothing is selected, so the click then does nothing.
        If lstResponse.SelectedIndex >= 0 Then
            lstResponse.Items.RemoveAt(lstResponse.SelectedIndex)
        End If
    End Sub

End Class
