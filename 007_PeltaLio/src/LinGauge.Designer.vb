<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LinGauge
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctxWattMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRangeAutoWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExaWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeEWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeEWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeEWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPetaWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangePWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangePWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangePWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTeraWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeTWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeTWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeTWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGigaWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeGWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeGWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeGWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMegaWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKiloWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangekWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangekWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangekWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMilliWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMilliWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMilliWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMilliWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMicroWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMicroWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMicroWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMicroWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNanoWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeNanoWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeNanoWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeNanoWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPicoWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangePicoWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangePicoWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangePicoWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFemptoWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeFemptoWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeFemptoWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeFemptoWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAttoWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeAttoWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeAttoWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeAttoWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZeptoWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeZeptoWatts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeZeptoWatts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeZeptoWatts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxVoltMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRangeAutoVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGigaVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeGVolts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeGVolts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeGVolts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMegaVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMVolts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMVolts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMVolts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKiloVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangekVolts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangekVolts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangekVolts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeVolts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeVolts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeVolts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMiliVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMilliVolts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMilliVolts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMilliVolts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMicroVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMicroVolts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMicroVolts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeMicroVolts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNanoVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeNanoVolts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeNanoVolts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangeNanoVolts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPicoVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangePicoVolts200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangePicoVolts20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRangePicoVolts2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxWattMenu.SuspendLayout()
        Me.ctxVoltMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctxWattMenu
        '
        Me.ctxWattMenu.AllowMerge = False
        Me.ctxWattMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctxWattMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeAutoWatts, Me.ToolStripSeparator10, Me.mnuExaWatts, Me.mnuPetaWatts, Me.mnuTeraWatts, Me.mnuGigaWatts, Me.mnuMegaWatts, Me.mnuKiloWatts, Me.mnuWatts, Me.mnuMilliWatts, Me.mnuMicroWatts, Me.mnuNanoWatts, Me.mnuPicoWatts, Me.mnuFemptoWatts, Me.mnuAttoWatts, Me.mnuZeptoWatts})
        Me.ctxWattMenu.Name = "ContextMenuStrip1"
        Me.ctxWattMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ctxWattMenu.ShowCheckMargin = True
        Me.ctxWattMenu.ShowImageMargin = False
        Me.ctxWattMenu.Size = New System.Drawing.Size(149, 340)
        '
        'mnuRangeAutoWatts
        '
        Me.mnuRangeAutoWatts.Checked = True
        Me.mnuRangeAutoWatts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuRangeAutoWatts.Name = "mnuRangeAutoWatts"
        Me.mnuRangeAutoWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuRangeAutoWatts.Tag = "100"
        Me.mnuRangeAutoWatts.Text = "Auto Range"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(145, 6)
        '
        'mnuExaWatts
        '
        Me.mnuExaWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeEWatts200, Me.mnuRangeEWatts20, Me.mnuRangeEWatts2})
        Me.mnuExaWatts.Name = "mnuExaWatts"
        Me.mnuExaWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuExaWatts.Text = "ExaWatts"
        Me.mnuExaWatts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mnuRangeEWatts200
        '
        Me.mnuRangeEWatts200.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuRangeEWatts200.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRangeEWatts200.Name = "mnuRangeEWatts200"
        Me.mnuRangeEWatts200.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeEWatts200.Tag = "42"
        Me.mnuRangeEWatts200.Text = "200 EW"
        Me.mnuRangeEWatts200.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mnuRangeEWatts200.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'mnuRangeEWatts20
        '
        Me.mnuRangeEWatts20.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRangeEWatts20.Name = "mnuRangeEWatts20"
        Me.mnuRangeEWatts20.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeEWatts20.Tag = "41"
        Me.mnuRangeEWatts20.Text = "20 EW"
        Me.mnuRangeEWatts20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mnuRangeEWatts20.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'mnuRangeEWatts2
        '
        Me.mnuRangeEWatts2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRangeEWatts2.Name = "mnuRangeEWatts2"
        Me.mnuRangeEWatts2.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeEWatts2.Tag = "40"
        Me.mnuRangeEWatts2.Text = "2 EW"
        Me.mnuRangeEWatts2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mnuRangeEWatts2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'mnuPetaWatts
        '
        Me.mnuPetaWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangePWatts200, Me.mnuRangePWatts20, Me.mnuRangePWatts2})
        Me.mnuPetaWatts.Name = "mnuPetaWatts"
        Me.mnuPetaWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuPetaWatts.Text = "PetaWatts"
        '
        'mnuRangePWatts200
        '
        Me.mnuRangePWatts200.Name = "mnuRangePWatts200"
        Me.mnuRangePWatts200.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangePWatts200.Tag = "39"
        Me.mnuRangePWatts200.Text = "200 PW"
        '
        'mnuRangePWatts20
        '
        Me.mnuRangePWatts20.Name = "mnuRangePWatts20"
        Me.mnuRangePWatts20.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangePWatts20.Tag = "38"
        Me.mnuRangePWatts20.Text = "20 PW"
        '
        'mnuRangePWatts2
        '
        Me.mnuRangePWatts2.Name = "mnuRangePWatts2"
        Me.mnuRangePWatts2.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangePWatts2.Tag = "37"
        Me.mnuRangePWatts2.Text = "2 PW"
        '
        'mnuTeraWatts
        '
        Me.mnuTeraWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeTWatts200, Me.mnuRangeTWatts20, Me.mnuRangeTWatts2})
        Me.mnuTeraWatts.Name = "mnuTeraWatts"
        Me.mnuTeraWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuTeraWatts.Text = "TeraWatts"
        '
        'mnuRangeTWatts200
        '
        Me.mnuRangeTWatts200.Name = "mnuRangeTWatts200"
        Me.mnuRangeTWatts200.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeTWatts200.Tag = "36"
        Me.mnuRangeTWatts200.Text = "200 TW"
        '
        'mnuRangeTWatts20
        '
        Me.mnuRangeTWatts20.Name = "mnuRangeTWatts20"
        Me.mnuRangeTWatts20.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeTWatts20.Tag = "35"
        Me.mnuRangeTWatts20.Text = "20 TW"
        '
        'mnuRangeTWatts2
        '
        Me.mnuRangeTWatts2.Name = "mnuRangeTWatts2"
        Me.mnuRangeTWatts2.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeTWatts2.Tag = "34"
        Me.mnuRangeTWatts2.Text = "2 TW"
        '
        'mnuGigaWatts
        '
        Me.mnuGigaWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeGWatts200, Me.mnuRangeGWatts20, Me.mnuRangeGWatts2})
        Me.mnuGigaWatts.Name = "mnuGigaWatts"
        Me.mnuGigaWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuGigaWatts.Text = "GigaWatts"
        '
        'mnuRangeGWatts200
        '
        Me.mnuRangeGWatts200.Name = "mnuRangeGWatts200"
        Me.mnuRangeGWatts200.Size = New System.Drawing.Size(123, 22)
        Me.mnuRangeGWatts200.Tag = "33"
        Me.mnuRangeGWatts200.Text = "200 GW"
        '
        'mnuRangeGWatts20
        '
        Me.mnuRangeGWatts20.Name = "mnuRangeGWatts20"
        Me.mnuRangeGWatts20.Size = New System.Drawing.Size(123, 22)
        Me.mnuRangeGWatts20.Tag = "32"
        Me.mnuRangeGWatts20.Text = "20 GW"
        '
        'mnuRangeGWatts2
        '
        Me.mnuRangeGWatts2.Name = "mnuRangeGWatts2"
        Me.mnuRangeGWatts2.Size = New System.Drawing.Size(123, 22)
        Me.mnuRangeGWatts2.Tag = "31"
        Me.mnuRangeGWatts2.Text = "2 GW"
        '
        'mnuMegaWatts
        '
        Me.mnuMegaWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeMWatts200, Me.mnuRangeMWatts20, Me.mnuRangeMWatts2})
        Me.mnuMegaWatts.Name = "mnuMegaWatts"
        Me.mnuMegaWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuMegaWatts.Text = "MegaWatts"
        '
        'mnuRangeMWatts200
        '
        Me.mnuRangeMWatts200.Name = "mnuRangeMWatts200"
        Me.mnuRangeMWatts200.Size = New System.Drawing.Size(124, 22)
        Me.mnuRangeMWatts200.Tag = "30"
        Me.mnuRangeMWatts200.Text = "200 MW"
        '
        'mnuRangeMWatts20
        '
        Me.mnuRangeMWatts20.Name = "mnuRangeMWatts20"
        Me.mnuRangeMWatts20.Size = New System.Drawing.Size(124, 22)
        Me.mnuRangeMWatts20.Tag = "29"
        Me.mnuRangeMWatts20.Text = "20 MW"
        '
        'mnuRangeMWatts2
        '
        Me.mnuRangeMWatts2.Name = "mnuRangeMWatts2"
        Me.mnuRangeMWatts2.Size = New System.Drawing.Size(124, 22)
        Me.mnuRangeMWatts2.Tag = "28"
        Me.mnuRangeMWatts2.Text = "2 MW"
        '
        'mnuKiloWatts
        '
        Me.mnuKiloWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangekWatts200, Me.mnuRangekWatts20, Me.mnuRangekWatts2})
        Me.mnuKiloWatts.Name = "mnuKiloWatts"
        Me.mnuKiloWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuKiloWatts.Text = "kiloWatts"
        '
        'mnuRangekWatts200
        '
        Me.mnuRangekWatts200.Name = "mnuRangekWatts200"
        Me.mnuRangekWatts200.Size = New System.Drawing.Size(121, 22)
        Me.mnuRangekWatts200.Tag = "27"
        Me.mnuRangekWatts200.Text = "200 kW"
        '
        'mnuRangekWatts20
        '
        Me.mnuRangekWatts20.Name = "mnuRangekWatts20"
        Me.mnuRangekWatts20.Size = New System.Drawing.Size(121, 22)
        Me.mnuRangekWatts20.Tag = "26"
        Me.mnuRangekWatts20.Text = "20 kW"
        '
        'mnuRangekWatts2
        '
        Me.mnuRangekWatts2.Name = "mnuRangekWatts2"
        Me.mnuRangekWatts2.Size = New System.Drawing.Size(121, 22)
        Me.mnuRangekWatts2.Tag = "25"
        Me.mnuRangekWatts2.Text = "2 kW"
        '
        'mnuWatts
        '
        Me.mnuWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeWatts200, Me.mnuRangeWatts20, Me.mnuRangeWatts2})
        Me.mnuWatts.Name = "mnuWatts"
        Me.mnuWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuWatts.Text = "Watts"
        '
        'mnuRangeWatts200
        '
        Me.mnuRangeWatts200.Name = "mnuRangeWatts200"
        Me.mnuRangeWatts200.Size = New System.Drawing.Size(116, 22)
        Me.mnuRangeWatts200.Tag = "24"
        Me.mnuRangeWatts200.Text = "200 W"
        '
        'mnuRangeWatts20
        '
        Me.mnuRangeWatts20.Name = "mnuRangeWatts20"
        Me.mnuRangeWatts20.Size = New System.Drawing.Size(116, 22)
        Me.mnuRangeWatts20.Tag = "23"
        Me.mnuRangeWatts20.Text = "20 W"
        '
        'mnuRangeWatts2
        '
        Me.mnuRangeWatts2.Name = "mnuRangeWatts2"
        Me.mnuRangeWatts2.Size = New System.Drawing.Size(116, 22)
        Me.mnuRangeWatts2.Tag = "22"
        Me.mnuRangeWatts2.Text = "2 W"
        '
        'mnuMilliWatts
        '
        Me.mnuMilliWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeMilliWatts200, Me.mnuRangeMilliWatts20, Me.mnuRangeMilliWatts2})
        Me.mnuMilliWatts.Name = "mnuMilliWatts"
        Me.mnuMilliWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuMilliWatts.Text = "milliWatts"
        '
        'mnuRangeMilliWatts200
        '
        Me.mnuRangeMilliWatts200.Name = "mnuRangeMilliWatts200"
        Me.mnuRangeMilliWatts200.Size = New System.Drawing.Size(124, 22)
        Me.mnuRangeMilliWatts200.Tag = "21"
        Me.mnuRangeMilliWatts200.Text = "200 mW"
        '
        'mnuRangeMilliWatts20
        '
        Me.mnuRangeMilliWatts20.Name = "mnuRangeMilliWatts20"
        Me.mnuRangeMilliWatts20.Size = New System.Drawing.Size(124, 22)
        Me.mnuRangeMilliWatts20.Tag = "20"
        Me.mnuRangeMilliWatts20.Text = "20 mW"
        '
        'mnuRangeMilliWatts2
        '
        Me.mnuRangeMilliWatts2.Name = "mnuRangeMilliWatts2"
        Me.mnuRangeMilliWatts2.Size = New System.Drawing.Size(124, 22)
        Me.mnuRangeMilliWatts2.Tag = "19"
        Me.mnuRangeMilliWatts2.Text = "2 mW"
        '
        'mnuMicroWatts
        '
        Me.mnuMicroWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeMicroWatts200, Me.mnuRangeMicroWatts20, Me.mnuRangeMicroWatts2})
        Me.mnuMicroWatts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMicroWatts.Name = "mnuMicroWatts"
        Me.mnuMicroWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuMicroWatts.Text = "microWatts"
        '
        'mnuRangeMicroWatts200
        '
        Me.mnuRangeMicroWatts200.Name = "mnuRangeMicroWatts200"
        Me.mnuRangeMicroWatts200.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeMicroWatts200.Tag = "18"
        Me.mnuRangeMicroWatts200.Text = "200 uW"
        '
        'mnuRangeMicroWatts20
        '
        Me.mnuRangeMicroWatts20.Name = "mnuRangeMicroWatts20"
        Me.mnuRangeMicroWatts20.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeMicroWatts20.Tag = "17"
        Me.mnuRangeMicroWatts20.Text = "20 uW"
        '
        'mnuRangeMicroWatts2
        '
        Me.mnuRangeMicroWatts2.Name = "mnuRangeMicroWatts2"
        Me.mnuRangeMicroWatts2.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeMicroWatts2.Tag = "16"
        Me.mnuRangeMicroWatts2.Text = "2 uW"
        '
        'mnuNanoWatts
        '
        Me.mnuNanoWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeNanoWatts200, Me.mnuRangeNanoWatts20, Me.mnuRangeNanoWatts2})
        Me.mnuNanoWatts.Name = "mnuNanoWatts"
        Me.mnuNanoWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuNanoWatts.Text = "nanoWatts"
        '
        'mnuRangeNanoWatts200
        '
        Me.mnuRangeNanoWatts200.Name = "mnuRangeNanoWatts200"
        Me.mnuRangeNanoWatts200.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeNanoWatts200.Tag = "15"
        Me.mnuRangeNanoWatts200.Text = "200 nW"
        '
        'mnuRangeNanoWatts20
        '
        Me.mnuRangeNanoWatts20.Name = "mnuRangeNanoWatts20"
        Me.mnuRangeNanoWatts20.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeNanoWatts20.Tag = "14"
        Me.mnuRangeNanoWatts20.Text = "20 nW"
        '
        'mnuRangeNanoWatts2
        '
        Me.mnuRangeNanoWatts2.Name = "mnuRangeNanoWatts2"
        Me.mnuRangeNanoWatts2.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangeNanoWatts2.Tag = "13"
        Me.mnuRangeNanoWatts2.Text = "2 nW"
        '
        'mnuPicoWatts
        '
        Me.mnuPicoWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangePicoWatts200, Me.mnuRangePicoWatts20, Me.mnuRangePicoWatts2})
        Me.mnuPicoWatts.Name = "mnuPicoWatts"
        Me.mnuPicoWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuPicoWatts.Text = "picoWatts"
        '
        'mnuRangePicoWatts200
        '
        Me.mnuRangePicoWatts200.Name = "mnuRangePicoWatts200"
        Me.mnuRangePicoWatts200.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangePicoWatts200.Tag = "12"
        Me.mnuRangePicoWatts200.Text = "200 pW"
        '
        'mnuRangePicoWatts20
        '
        Me.mnuRangePicoWatts20.Name = "mnuRangePicoWatts20"
        Me.mnuRangePicoWatts20.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangePicoWatts20.Tag = "11"
        Me.mnuRangePicoWatts20.Text = "20 pW"
        '
        'mnuRangePicoWatts2
        '
        Me.mnuRangePicoWatts2.Name = "mnuRangePicoWatts2"
        Me.mnuRangePicoWatts2.Size = New System.Drawing.Size(122, 22)
        Me.mnuRangePicoWatts2.Tag = "10"
        Me.mnuRangePicoWatts2.Text = "2 pW"
        '
        'mnuFemptoWatts
        '
        Me.mnuFemptoWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeFemptoWatts200, Me.mnuRangeFemptoWatts20, Me.mnuRangeFemptoWatts2})
        Me.mnuFemptoWatts.Name = "mnuFemptoWatts"
        Me.mnuFemptoWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuFemptoWatts.Text = "femptoWatts"
        '
        'mnuRangeFemptoWatts200
        '
        Me.mnuRangeFemptoWatts200.Name = "mnuRangeFemptoWatts200"
        Me.mnuRangeFemptoWatts200.Size = New System.Drawing.Size(120, 22)
        Me.mnuRangeFemptoWatts200.Tag = "9"
        Me.mnuRangeFemptoWatts200.Text = "200 fW"
        '
        'mnuRangeFemptoWatts20
        '
        Me.mnuRangeFemptoWatts20.Name = "mnuRangeFemptoWatts20"
        Me.mnuRangeFemptoWatts20.Size = New System.Drawing.Size(120, 22)
        Me.mnuRangeFemptoWatts20.Tag = "8"
        Me.mnuRangeFemptoWatts20.Text = "20 fW"
        '
        'mnuRangeFemptoWatts2
        '
        Me.mnuRangeFemptoWatts2.Name = "mnuRangeFemptoWatts2"
        Me.mnuRangeFemptoWatts2.Size = New System.Drawing.Size(120, 22)
        Me.mnuRangeFemptoWatts2.Tag = "7"
        Me.mnuRangeFemptoWatts2.Text = "2 fW"
        '
        'mnuAttoWatts
        '
        Me.mnuAttoWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeAttoWatts200, Me.mnuRangeAttoWatts20, Me.mnuRangeAttoWatts2})
        Me.mnuAttoWatts.Name = "mnuAttoWatts"
        Me.mnuAttoWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuAttoWatts.Text = "attoWatts"
        '
        'mnuRangeAttoWatts200
        '
        Me.mnuRangeAttoWatts200.Name = "mnuRangeAttoWatts200"
        Me.mnuRangeAttoWatts200.Size = New System.Drawing.Size(155, 22)
        Me.mnuRangeAttoWatts200.Tag = "6"
        Me.mnuRangeAttoWatts200.Text = "200 attoWatts"
        '
        'mnuRangeAttoWatts20
        '
        Me.mnuRangeAttoWatts20.Name = "mnuRangeAttoWatts20"
        Me.mnuRangeAttoWatts20.Size = New System.Drawing.Size(155, 22)
        Me.mnuRangeAttoWatts20.Tag = "5"
        Me.mnuRangeAttoWatts20.Text = "20 attoWatts"
        '
        'mnuRangeAttoWatts2
        '
        Me.mnuRangeAttoWatts2.Name = "mnuRangeAttoWatts2"
        Me.mnuRangeAttoWatts2.Size = New System.Drawing.Size(155, 22)
        Me.mnuRangeAttoWatts2.Tag = "4"
        Me.mnuRangeAttoWatts2.Text = "2 attoWatts"
        '
        'mnuZeptoWatts
        '
        Me.mnuZeptoWatts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeZeptoWatts200, Me.mnuRangeZeptoWatts20, Me.mnuRangeZeptoWatts2})
        Me.mnuZeptoWatts.Name = "mnuZeptoWatts"
        Me.mnuZeptoWatts.Size = New System.Drawing.Size(148, 22)
        Me.mnuZeptoWatts.Text = "zeptoWatts"
        '
        'mnuRangeZeptoWatts200
        '
        Me.mnuRangeZeptoWatts200.Name = "mnuRangeZeptoWatts200"
        Me.mnuRangeZeptoWatts200.Size = New System.Drawing.Size(162, 22)
        Me.mnuRangeZeptoWatts200.Tag = "3"
        Me.mnuRangeZeptoWatts200.Text = "200 zeptoWatts"
        '
        'mnuRangeZeptoWatts20
        '
        Me.mnuRangeZeptoWatts20.Name = "mnuRangeZeptoWatts20"
        Me.mnuRangeZeptoWatts20.Size = New System.Drawing.Size(162, 22)
        Me.mnuRangeZeptoWatts20.Tag = "2"
        Me.mnuRangeZeptoWatts20.Text = "20 zeptoWatts"
        '
        'mnuRangeZeptoWatts2
        '
        Me.mnuRangeZeptoWatts2.Name = "mnuRangeZeptoWatts2"
        Me.mnuRangeZeptoWatts2.Size = New System.Drawing.Size(162, 22)
        Me.mnuRangeZeptoWatts2.Tag = "1"
        Me.mnuRangeZeptoWatts2.Text = "2 zeptoWatts"
        '
        'ctxVoltMenu
        '
        Me.ctxVoltMenu.AllowMerge = False
        Me.ctxVoltMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctxVoltMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeAutoVolts, Me.ToolStripSeparator1, Me.mnuGigaVolts, Me.mnuMegaVolts, Me.mnuKiloVolts, Me.mnuVolts, Me.mnuMiliVolts, Me.mnuMicroVolts, Me.mnuNanoVolts, Me.mnuPicoVolts})
        Me.ctxVoltMenu.Name = "ContextMenuStrip1"
        Me.ctxVoltMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ctxVoltMenu.ShowCheckMargin = True
        Me.ctxVoltMenu.ShowImageMargin = False
        Me.ctxVoltMenu.Size = New System.Drawing.Size(153, 230)
        '
        'mnuRangeAutoVolts
        '
        Me.mnuRangeAutoVolts.Checked = True
        Me.mnuRangeAutoVolts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuRangeAutoVolts.Name = "mnuRangeAutoVolts"
        Me.mnuRangeAutoVolts.Size = New System.Drawing.Size(152, 22)
        Me.mnuRangeAutoVolts.Tag = "100"
        Me.mnuRangeAutoVolts.Text = "Auto Range"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'mnuGigaVolts
        '
        Me.mnuGigaVolts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeGVolts200, Me.mnuRangeGVolts20, Me.mnuRangeGVolts2})
        Me.mnuGigaVolts.Name = "mnuGigaVolts"
        Me.mnuGigaVolts.Size = New System.Drawing.Size(152, 22)
        Me.mnuGigaVolts.Text = "GigaVolts"
        '
        'mnuRangeGVolts200
        '
        Me.mnuRangeGVolts200.Name = "mnuRangeGVolts200"
        Me.mnuRangeGVolts200.Size = New System.Drawing.Size(119, 22)
        Me.mnuRangeGVolts200.Tag = "33"
        Me.mnuRangeGVolts200.Text = "200 GV"
        '
        'mnuRangeGVolts20
        '
        Me.mnuRangeGVolts20.Name = "mnuRangeGVolts20"
        Me.mnuRangeGVolts20.Size = New System.Drawing.Size(119, 22)
        Me.mnuRangeGVolts20.Tag = "32"
        Me.mnuRangeGVolts20.Text = "20 GV"
        '
        'mnuRangeGVolts2
        '
        Me.mnuRangeGVolts2.Name = "mnuRangeGVolts2"
        Me.mnuRangeGVolts2.Size = New System.Drawing.Size(119, 22)
        Me.mnuRangeGVolts2.Tag = "31"
        Me.mnuRangeGVolts2.Text = "2 GV"
        '
        'mnuMegaVolts
        '
        Me.mnuMegaVolts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeMVolts200, Me.mnuRangeMVolts20, Me.mnuRangeMVolts2})
        Me.mnuMegaVolts.Name = "mnuMegaVolts"
        Me.mnuMegaVolts.Size = New System.Drawing.Size(152, 22)
        Me.mnuMegaVolts.Text = "MegaVolts"
        '
        'mnuRangeMVolts200
        '
        Me.mnuRangeMVolts200.Name = "mnuRangeMVolts200"
        Me.mnuRangeMVolts200.Size = New System.Drawing.Size(120, 22)
        Me.mnuRangeMVolts200.Tag = "30"
        Me.mnuRangeMVolts200.Text = "200 MV"
        '
        'mnuRangeMVolts20
        '
        Me.mnuRangeMVolts20.Name = "mnuRangeMVolts20"
        Me.mnuRangeMVolts20.Size = New System.Drawing.Size(120, 22)
        Me.mnuRangeMVolts20.Tag = "29"
        Me.mnuRangeMVolts20.Text = "20 MV"
        '
        'mnuRangeMVolts2
        '
        Me.mnuRangeMVolts2.Name = "mnuRangeMVolts2"
        Me.mnuRangeMVolts2.Size = New System.Drawing.Size(120, 22)
        Me.mnuRangeMVolts2.Tag = "28"
        Me.mnuRangeMVolts2.Text = "2 MV"
        '
        'mnuKiloVolts
        '
        Me.mnuKiloVolts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangekVolts200, Me.mnuRangekVolts20, Me.mnuRangekVolts2})
        Me.mnuKiloVolts.Name = "mnuKiloVolts"
        Me.mnuKiloVolts.Size = New System.Drawing.Size(152, 22)
        Me.mnuKiloVolts.Text = "kiloVolts"
        '
        'mnuRangekVolts200
        '
        Me.mnuRangekVolts200.Name = "mnuRangekVolts200"
        Me.mnuRangekVolts200.Size = New System.Drawing.Size(117, 22)
        Me.mnuRangekVolts200.Tag = "27"
        Me.mnuRangekVolts200.Text = "200 kV"
        '
        'mnuRangekVolts20
        '
        Me.mnuRangekVolts20.Name = "mnuRangekVolts20"
        Me.mnuRangekVolts20.Size = New System.Drawing.Size(117, 22)
        Me.mnuRangekVolts20.Tag = "26"
        Me.mnuRangekVolts20.Text = "20 kV"
        '
        'mnuRangekVolts2
        '
        Me.mnuRangekVolts2.Name = "mnuRangekVolts2"
        Me.mnuRangekVolts2.Size = New System.Drawing.Size(117, 22)
        Me.mnuRangekVolts2.Tag = "25"
        Me.mnuRangekVolts2.Text = "2 kV"
        '
        'mnuVolts
        '
        Me.mnuVolts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeVolts200, Me.mnuRangeVolts20, Me.mnuRangeVolts2})
        Me.mnuVolts.Name = "mnuVolts"
        Me.mnuVolts.Size = New System.Drawing.Size(152, 22)
        Me.mnuVolts.Text = "Volts"
        '
        'mnuRangeVolts200
        '
        Me.mnuRangeVolts200.Name = "mnuRangeVolts200"
        Me.mnuRangeVolts200.Size = New System.Drawing.Size(112, 22)
        Me.mnuRangeVolts200.Tag = "24"
        Me.mnuRangeVolts200.Text = "200 V"
        '
        'mnuRangeVolts20
        '
        Me.mnuRangeVolts20.Name = "mnuRangeVolts20"
        Me.mnuRangeVolts20.Size = New System.Drawing.Size(112, 22)
        Me.mnuRangeVolts20.Tag = "23"
        Me.mnuRangeVolts20.Text = "20 V"
        '
        'mnuRangeVolts2
        '
        Me.mnuRangeVolts2.Name = "mnuRangeVolts2"
        Me.mnuRangeVolts2.Size = New System.Drawing.Size(112, 22)
        Me.mnuRangeVolts2.Tag = "22"
        Me.mnuRangeVolts2.Text = "2 V"
        '
        'mnuMiliVolts
        '
        Me.mnuMiliVolts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeMilliVolts200, Me.mnuRangeMilliVolts20, Me.mnuRangeMilliVolts2})
        Me.mnuMiliVolts.Name = "mnuMiliVolts"
        Me.mnuMiliVolts.Size = New System.Drawing.Size(152, 22)
        Me.mnuMiliVolts.Text = "milliVolts"
        '
        'mnuRangeMilliVolts200
        '
        Me.mnuRangeMilliVolts200.Name = "mnuRangeMilliVolts200"
        Me.mnuRangeMilliVolts200.Size = New System.Drawing.Size(120, 22)
        Me.mnuRangeMilliVolts200.Tag = "21"
        Me.mnuRangeMilliVolts200.Text = "200 mV"
        '
        'mnuRangeMilliVolts20
        '
        Me.mnuRangeMilliVolts20.Name = "mnuRangeMilliVolts20"
        Me.mnuRangeMilliVolts20.Size = New System.Drawing.Size(120, 22)
        Me.mnuRangeMilliVolts20.Tag = "20"
        Me.mnuRangeMilliVolts20.Text = "20 mV"
        '
        'mnuRangeMilliVolts2
        '
        Me.mnuRangeMilliVolts2.Name = "mnuRangeMilliVolts2"
        Me.mnuRangeMilliVolts2.Size = New System.Drawing.Size(120, 22)
        Me.mnuRangeMilliVolts2.Tag = "19"
        Me.mnuRangeMilliVolts2.Text = "2 mV"
        '
        'mnuMicroVolts
        '
        Me.mnuMicroVolts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeMicroVolts200, Me.mnuRangeMicroVolts20, Me.mnuRangeMicroVolts2})
        Me.mnuMicroVolts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMicroVolts.Name = "mnuMicroVolts"
        Me.mnuMicroVolts.Size = New System.Drawing.Size(152, 22)
        Me.mnuMicroVolts.Text = "microVolts"
        '
        'mnuRangeMicroVolts200
        '
        Me.mnuRangeMicroVolts200.Name = "mnuRangeMicroVolts200"
        Me.mnuRangeMicroVolts200.Size = New System.Drawing.Size(118, 22)
        Me.mnuRangeMicroVolts200.Tag = "18"
        Me.mnuRangeMicroVolts200.Text = "200 uV"
        '
        'mnuRangeMicroVolts20
        '
        Me.mnuRangeMicroVolts20.Name = "mnuRangeMicroVolts20"
        Me.mnuRangeMicroVolts20.Size = New System.Drawing.Size(118, 22)
        Me.mnuRangeMicroVolts20.Tag = "17"
        Me.mnuRangeMicroVolts20.Text = "20 uV"
        '
        'mnuRangeMicroVolts2
        '
        Me.mnuRangeMicroVolts2.Name = "mnuRangeMicroVolts2"
        Me.mnuRangeMicroVolts2.Size = New System.Drawing.Size(118, 22)
        Me.mnuRangeMicroVolts2.Tag = "16"
        Me.mnuRangeMicroVolts2.Text = "2 uV"
        '
        'mnuNanoVolts
        '
        Me.mnuNanoVolts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangeNanoVolts200, Me.mnuRangeNanoVolts20, Me.mnuRangeNanoVolts2})
        Me.mnuNanoVolts.Name = "mnuNanoVolts"
        Me.mnuNanoVolts.Size = New System.Drawing.Size(152, 22)
        Me.mnuNanoVolts.Text = "nanoVolts"
        '
        'mnuRangeNanoVolts200
        '
        Me.mnuRangeNanoVolts200.Name = "mnuRangeNanoVolts200"
        Me.mnuRangeNanoVolts200.Size = New System.Drawing.Size(118, 22)
        Me.mnuRangeNanoVolts200.Tag = "15"
        Me.mnuRangeNanoVolts200.Text = "200 nV"
        '
        'mnuRangeNanoVolts20
        '
        Me.mnuRangeNanoVolts20.Name = "mnuRangeNanoVolts20"
        Me.mnuRangeNanoVolts20.Size = New System.Drawing.Size(118, 22)
        Me.mnuRangeNanoVolts20.Tag = "14"
        Me.mnuRangeNanoVolts20.Text = "20 nV"
        '
        'mnuRangeNanoVolts2
        '
        Me.mnuRangeNanoVolts2.Name = "mnuRangeNanoVolts2"
        Me.mnuRangeNanoVolts2.Size = New System.Drawing.Size(118, 22)
        Me.mnuRangeNanoVolts2.Tag = "13"
        Me.mnuRangeNanoVolts2.Text = "2 nV"
        '
        'mnuPicoVolts
        '
        Me.mnuPicoVolts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRangePicoVolts200, Me.mnuRangePicoVolts20, Me.mnuRangePicoVolts2})
        Me.mnuPicoVolts.Name = "mnuPicoVolts"
        Me.mnuPicoVolts.Size = New System.Drawing.Size(152, 22)
        Me.mnuPicoVolts.Text = "picoVolts"
        '
        'mnuRangePicoVolts200
        '
        Me.mnuRangePicoVolts200.Name = "mnuRangePicoVolts200"
        Me.mnuRangePicoVolts200.Size = New System.Drawing.Size(118, 22)
        Me.mnuRangePicoVolts200.Tag = "12"
        Me.mnuRangePicoVolts200.Text = "200 pV"
        '
        'mnuRangePicoVolts20
        '
        Me.mnuRangePicoVolts20.Name = "mnuRangePicoVolts20"
        Me.mnuRangePicoVolts20.Size = New System.Drawing.Size(118, 22)
        Me.mnuRangePicoVolts20.Tag = "11"
        Me.mnuRangePicoVolts20.Text = "20 pV"
        '
        'mnuRangePicoVolts2
        '
        Me.mnuRangePicoVolts2.Name = "mnuRangePicoVolts2"
        Me.mnuRangePicoVolts2.Size = New System.Drawing.Size(118, 22)
        Me.mnuRangePicoVolts2.Tag = "10"
        Me.mnuRangePicoVolts2.Text = "2 pV"
        '
        'LinGauge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DoubleBuffered = True
        Me.Name = "LinGauge"
        Me.Size = New System.Drawing.Size(436, 93)
        Me.ctxWattMenu.ResumeLayout(False)
        Me.ctxVoltMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctxWattMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRangeAutoWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExaWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPetaWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTeraWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGigaWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMegaWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKiloWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMilliWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMicroWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNanoWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPicoWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFemptoWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAttoWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZeptoWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangekWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangekWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangekWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMilliWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMilliWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMilliWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMicroWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMicroWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMicroWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeNanoWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeNanoWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeNanoWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangePicoWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangePicoWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangePicoWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeFemptoWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeFemptoWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeFemptoWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeAttoWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeAttoWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeAttoWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeZeptoWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeZeptoWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeZeptoWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeEWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeEWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeEWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangePWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangePWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangePWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeTWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeTWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeTWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeGWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeGWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeGWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMWatts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMWatts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMWatts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxVoltMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRangeAutoVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGigaVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeGVolts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeGVolts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeGVolts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMegaVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMVolts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMVolts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMVolts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKiloVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangekVolts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangekVolts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangekVolts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeVolts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeVolts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeVolts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMiliVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMilliVolts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMilliVolts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMilliVolts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMicroVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMicroVolts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMicroVolts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeMicroVolts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNanoVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeNanoVolts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeNanoVolts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangeNanoVolts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPicoVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangePicoVolts200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangePicoVolts20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRangePicoVolts2 As System.Windows.Forms.ToolStripMenuItem

End Class
