Imports System.Threading

''' <summary>
'''   Pauses the measurement timers and holds the system mutex while
'''   instrument attributes are changed
''' </summary>
''' <remarks></remarks>
Public Class CChangeAttributeController

    Private blnHasMutex As Boolean
    Private blnCWTmrOn As Boolean
    Private blnPlsTmrOn As Boolean
    Private blnROTmrOn As Boolean

    Friend lclSystemMtx As Mutex
    Public myFrmMain As frmMain

    ''' <summary>
    '''   Acquire the mutex and stop the measurement timers, remembering their state
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PauseMeasurements()
        ' Blocks until neither measuring thread holds the mutex, so no command is in flight while
        ' attributes change.
        blnHasMutex = lclSystemMtx.WaitOne()
        ' Timer states are saved before being disabled so ResumeMeasurements restores exactly what
        ' was running.
        blnCWTmrOn = myFrmMain.tmrCW.Enabled
        blnPlsTmrOn = myFrmMain.tmrPls.Enabled
        blnROTmrOn = myFrmMain.tmrRO.Enabled
        myFrmMain.tmrCW.Enabled = False
        myFrmMain.tmrPls.Enabled = False
        myFrmMain.tmrRO.Enabled = False
    End Sub

    ''' <summary>
    '''   Release the mutex and restore the measurement timers
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResumeMeasurements()
        ' A Mutex is owned by a thread, so Pause and Resume must run on the same thread; a release
        ' from another thread throws and is ignored here.
        If (blnHasMutex) Then
            Try
                lclSystemMtx.ReleaseMutex()
                blnHasMutex = False
            Catch ex As ApplicationException
                'mutex release on unowned object
            End Try
        End If
        myFrmMain.tmrCW.Enabled = blnCWTmrOn
        myFrmMain.tmrPls.Enabled = blnPlsTmrOn
        myFrmMain.tmrRO.Enabled = blnROTmrOn
    End Sub

End Class
