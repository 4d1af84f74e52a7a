#Region "Imports"


#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Implements ISource
    Implements ICWMeasurementSource
    Implements IPulseMeasurementSource
    Implements IBurstMeasurementSource
    Implements IMeasSource


End Class
