Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuSetFrequency As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmrChangeFreq As System.Windows.Forms.Timer
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnPwr As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsDBM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsDBUV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsDBW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFreq As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsMHZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsGHZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTriggerOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRec As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDBKW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsdBRel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imgIcons As System.Windows.Forms.ImageList
    Friend WithEvents btnSetRef As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuPulseSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeasDC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDCEnabled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDCSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAvgPwr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMeasure As System.Windows.Forms.Button
    Friend WithEvents btnSetRefLevel As System.Windows.Forms.Button
    Friend WithEvents btnID As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDefaultConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLogger As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnableLogger As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetupLogger As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrgInternal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAvg As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuAntiAlias As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bwStartup As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnPreset As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTriggerTimeout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecorderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEnableRecorder As System.Windows.Forms.ToolStripMenuItem

End Class
