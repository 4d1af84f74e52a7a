Imports System.Threading

''' <summary>
'''   Thread loop for recorder-out mode. Its gate is a ManualResetEvent: while it stays set the
'''   loop measures CW back to back, so the sensor keeps its recorder output up to date. The
'''   readings go to measRsltRO.
''' </summary>
Public Class CRcdrOut
    Friend m_ID As Int32    ' the sensor's address, which frmMain's Set Address changes
    Private m_gate As ManualResetEvent
    Private m_stopMeas As ManualResetEvent

    ''gblSysMeasMtx holds the current measurement
    Friend gblSysMeasMtx As Mutex

    Public Sub New(ByVal newID As Int32)
        m_ID = newID
    End Sub

    Public Property MeasTrigger() As ManualResetEvent
        Get
            Return m_gate
        End Get
        Set(ByVal value As ManualResetEvent)
            m_gate = value
        End Set
    End Property

    Public Property ExitEvent() As ManualResetEvent
        Get
            Return m_stopMeas
        End Get
        Set(ByVal value As ManualResetEvent)
            m_stopMeas = value
        End Set
    End Property

    ''' <summary>
    '''   Measures while the gate is set; set ExitEvent and then the gate to stop it.
    ''' </summary>
    Public Sub ContinuousProc()
        Do
            m_gate.WaitOne()
            If (m_stopMeas.WaitOne(0, False)) Then Exit Do
            gblSysMeasMtx.WaitOne()
            Try
                SyncLock (measRsltRO)
                    measRsltRO.Success = LB_MeasureCW(m_ID, measRsltRO.measCW) > 0
                    measRsltRO.Changed = True
                End SyncLock
            Finally
                gblSysMeasMtx.ReleaseMutex()
            End Try
            Thread.Sleep(TIMER_INTERVALS(TMR_INTERVALS.FASTEST))
        Loop
    End Sub
End Class
