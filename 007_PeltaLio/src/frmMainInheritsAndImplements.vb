Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ISource, ICWMeasurementSource, IPulseMeasurementSource, IBurstMeasurementSource, IMeasSource

End Class
