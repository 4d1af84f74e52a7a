''' <summary>
''' Logging to file: off, append to the file, or overwrite it; and the file's path and name.
''' </summary>
Public Class dlgLogger
    Inherits dlgSetupBase

    Friend Property LogFileAndPath As String

    Friend rbDoNotLog As RadioButton = AddRow("Logging", New RadioButton With {.Text = "Do not log"})
    Friend rbAppend As RadioButton = AddRow("", New RadioButton With {.Text = "Append to file"})
    Friend rbOverwrite As RadioButton = AddRow("", New RadioButton With {.Text = "Overwrite file"})
    Private txtFile As TextBox = AddRow("Log file (path and name)", New TextBox)

    Public Sub New()
        Text = "Setup Logger"
    End Sub

    Friend ReadOnly Property LogToFile As Boolean
        Get
            Return Not rbDoNotLog.Checked
        End Get
    End Property

    ''' <summary>
    ''' A new file is started only when overwriting; appending keeps the file's lines.
    ''' </summary>
    Friend ReadOnly Property CreateFile As Boolean
        Get
            Return rbOverwrite.Checked
        End Get
    End Property

    Friend ReadOnly Property OverwriteExistingFile As Boolean
        Get
            Return rbOverwrite.Checked
        End Get
    End Property

    Private Sub dlgLogger_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        txtFile.Text = LogFileAndPath
    End Sub

    Private Sub dlgLogger_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.OK Then LogFileAndPath = txtFile.Text
    End Sub
End Class
