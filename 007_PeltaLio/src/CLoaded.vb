''' <summary>
''' Set by frmMain once the sensor has been initialised and its data read; dlgDownloadData closes
''' itself then.
''' </summary>
Public Class CLoaded
    Public Loaded As Boolean = False
End Class
