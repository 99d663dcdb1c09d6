<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.LabelPort = New System.Windows.Forms.Label()
        Me.ComboBoxPort = New System.Windows.Forms.ComboBox()
        Me.ButtonConnect = New System.Windows.Forms.Button()
        Me.LabelDevice = New System.Windows.Forms.Label()
        Me.ButtonRead = New System.Windows.Forms.Button()
        Me.ButtonWrite = New System.Windows.Forms.Button()
        Me.ButtonDescription = New System.Windows.Forms.Button()
        Me.LabelDescription = New System.Windows.Forms.Label()
        Me.GroupBoxSettings = New System.Windows.Forms.GroupBox()
        Me.LabelStaticAngle = New System.Windows.Forms.Label()
        Me.StaticAngle = New System.Windows.Forms.NumericUpDown()
        Me.LabelRevLimit1 = New System.Windows.Forms.Label()
        Me.RevLimit1 = New System.Windows.Forms.NumericUpDown()
        Me.LabelRevLimit2 = New System.Windows.Forms.Label()
        Me.RevLimit2 = New System.Windows.Forms.NumericUpDown()
        Me.LabelDelayComp = New System.Windows.Forms.Label()
        Me.DelayComp = New System.Windows.Forms.NumericUpDown()
        Me.LabelIgnitionMap = New System.Windows.Forms.Label()
        Me.IgnitionMap = New System.Windows.Forms.NumericUpDown()
        Me.LabelTpsClose = New System.Windows.Forms.Label()
        Me.TpsClose = New System.Windows.Forms.NumericUpDown()
        Me.LabelTpsOpen = New System.Windows.Forms.Label()
        Me.TpsOpen = New System.Windows.Forms.NumericUpDown()
        Me.LabelAdvance = New System.Windows.Forms.Label()
        Me.Advance = New System.Windows.Forms.NumericUpDown()
        Me.LabelLobeLength = New System.Windows.Forms.Label()
        Me.LobeLength = New System.Windows.Forms.NumericUpDown()
        Me.LabelMinStartingRpm = New System.Windows.Forms.Label()
        Me.MinStartingRpm = New System.Windows.Forms.NumericUpDown()
        Me.LabelStartingRetard = New System.Windows.Forms.Label()
        Me.StartingRetard = New System.Windows.Forms.NumericUpDown()
        Me.LabelGpo1Rpm = New System.Windows.Forms.Label()
        Me.Gpo1Rpm = New System.Windows.Forms.NumericUpDown()
        Me.LabelGpo1Tps = New System.Windows.Forms.Label()
        Me.Gpo1Tps = New System.Windows.Forms.NumericUpDown()
        Me.LabelPulsesPerRev = New System.Windows.Forms.Label()
        Me.PulsesPerRev = New System.Windows.Forms.NumericUpDown()
        Me.LabelKillTime = New System.Windows.Forms.Label()
        Me.KillTime = New System.Windows.Forms.NumericUpDown()
        Me.MapSwitch = New System.Windows.Forms.CheckBox()
        Me.KickbackEnable = New System.Windows.Forms.CheckBox()
        Me.Gpo1Invert = New System.Windows.Forms.CheckBox()
        Me.InvertPickupPolarity = New System.Windows.Forms.CheckBox()
        Me.GroupBoxPj = New System.Windows.Forms.GroupBox()
        Me.LabelNrPjPoints = New System.Windows.Forms.Label()
        Me.NrPjPoints = New System.Windows.Forms.NumericUpDown()
        Me.PjInvert = New System.Windows.Forms.CheckBox()
        Me.LabelPjRpm = New System.Windows.Forms.Label()
        Me.LabelPjTps = New System.Windows.Forms.Label()
        Me.GroupBoxMap1 = New System.Windows.Forms.GroupBox()
        Me.LabelNrIgnPointsMap1 = New System.Windows.Forms.Label()
        Me.NrIgnPointsMap1 = New System.Windows.Forms.NumericUpDown()
        Me.LabelMap1Rpm = New System.Windows.Forms.Label()
        Me.GroupBoxMap2 = New System.Windows.Forms.GroupBox()
        Me.LabelNrIgnPointsMap2 = New System.Windows.Forms.Label()
        Me.NrIgnPointsMap2 = New System.Windows.Forms.NumericUpDown()
        Me.LabelMap2Rpm = New System.Windows.Forms.Label()
        Me.LabelMap2Tps = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.CheckBoxMap1TpsA = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMap1TpsB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMap1TpsC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMap1TpsD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMap1TpsE = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCompareWithMap2 = New System.Windows.Forms.CheckBox()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.CheckBoxMap2TpsA = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMap2TpsB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMap2TpsC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMap2TpsD = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMap2TpsE = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCompareWithMap1 = New System.Windows.Forms.CheckBox()
        Me.GroupBoxSettings.SuspendLayout()
        Me.GroupBoxPj.SuspendLayout()
        Me.GroupBoxMap1.SuspendLayout()
        Me.GroupBoxMap2.SuspendLayout()
        CType(Me.StaticAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RevLimit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RevLimit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DelayComp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IgnitionMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TpsClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TpsOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Advance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LobeLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinStartingRpm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartingRetard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gpo1Rpm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gpo1Tps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PulsesPerRev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KillTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NrPjPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NrIgnPointsMap1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NrIgnPointsMap2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelPort
        '
        Me.LabelPort.AutoSize = True
        Me.LabelPort.Location = New System.Drawing.Point(12, 16)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.Size = New System.Drawing.Size(34, 13)
        Me.LabelPort.TabIndex = 0
        Me.LabelPort.Text = "Port:"
        '
        'ComboBoxPort
        '
        Me.ComboBoxPort.FormattingEnabled = True
        Me.ComboBoxPort.Location = New System.Drawing.Point(50, 12)
        Me.ComboBoxPort.Name = "ComboBoxPort"
        Me.ComboBoxPort.Size = New System.Drawing.Size(180, 21)
        Me.ComboBoxPort.TabIndex = 1
        '
        'ButtonConnect
        '
        Me.ButtonConnect.Location = New System.Drawing.Point(236, 11)
        Me.ButtonConnect.Name = "ButtonConnect"
        Me.ButtonConnect.Size = New System.Drawing.Size(80, 23)
        Me.ButtonConnect.TabIndex = 2
        Me.ButtonConnect.Text = "Connect"
        Me.ButtonConnect.UseVisualStyleBackColor = True
        '
        'LabelDevice
        '
        Me.LabelDevice.AutoSize = True
        Me.LabelDevice.Location = New System.Drawing.Point(322, 16)
        Me.LabelDevice.Name = "LabelDevice"
        Me.LabelDevice.Size = New System.Drawing.Size(82, 13)
        Me.LabelDevice.TabIndex = 3
        Me.LabelDevice.Text = "Not connected"
        '
        'ButtonRead
        '
        Me.ButtonRead.Enabled = False
        Me.ButtonRead.Location = New System.Drawing.Point(440, 11)
        Me.ButtonRead.Name = "ButtonRead"
        Me.ButtonRead.Size = New System.Drawing.Size(80, 23)
        Me.ButtonRead.TabIndex = 4
        Me.ButtonRead.Text = "Read"
        Me.ButtonRead.UseVisualStyleBackColor = True
        '
        'ButtonWrite
        '
        Me.ButtonWrite.Enabled = False
        Me.ButtonWrite.Location = New System.Drawing.Point(526, 11)
        Me.ButtonWrite.Name = "ButtonWrite"
        Me.ButtonWrite.Size = New System.Drawing.Size(80, 23)
        Me.ButtonWrite.TabIndex = 5
        Me.ButtonWrite.Text = "Write"
        Me.ButtonWrite.UseVisualStyleBackColor = True
        '
        'ButtonDescription
        '
        Me.ButtonDescription.Enabled = False
        Me.ButtonDescription.Location = New System.Drawing.Point(612, 11)
        Me.ButtonDescription.Name = "ButtonDescription"
        Me.ButtonDescription.Size = New System.Drawing.Size(90, 23)
        Me.ButtonDescription.TabIndex = 6
        Me.ButtonDescription.Text = "Description"
        Me.ButtonDescription.UseVisualStyleBackColor = True
        '
        'LabelDescription
        '
        Me.LabelDescription.AutoSize = True
        Me.LabelDescription.Location = New System.Drawing.Point(710, 16)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(0, 13)
        Me.LabelDescription.TabIndex = 7
        '
        'GroupBoxSettings
        '
        Me.GroupBoxSettings.Controls.Add(Me.InvertPickupPolarity)
        Me.GroupBoxSettings.Controls.Add(Me.Gpo1Invert)
        Me.GroupBoxSettings.Controls.Add(Me.KickbackEnable)
        Me.GroupBoxSettings.Controls.Add(Me.MapSwitch)
        Me.GroupBoxSettings.Controls.Add(Me.KillTime)
        Me.GroupBoxSettings.Controls.Add(Me.LabelKillTime)
        Me.GroupBoxSettings.Controls.Add(Me.PulsesPerRev)
        Me.GroupBoxSettings.Controls.Add(Me.LabelPulsesPerRev)
        Me.GroupBoxSettings.Controls.Add(Me.Gpo1Tps)
        Me.GroupBoxSettings.Controls.Add(Me.LabelGpo1Tps)
        Me.GroupBoxSettings.Controls.Add(Me.Gpo1Rpm)
        Me.GroupBoxSettings.Controls.Add(Me.LabelGpo1Rpm)
        Me.GroupBoxSettings.Controls.Add(Me.StartingRetard)
        Me.GroupBoxSettings.Controls.Add(Me.LabelStartingRetard)
        Me.GroupBoxSettings.Controls.Add(Me.MinStartingRpm)
        Me.GroupBoxSettings.Controls.Add(Me.LabelMinStartingRpm)
        Me.GroupBoxSettings.Controls.Add(Me.LobeLength)
        Me.GroupBoxSettings.Controls.Add(Me.LabelLobeLength)
        Me.GroupBoxSettings.Controls.Add(Me.Advance)
        Me.GroupBoxSettings.Controls.Add(Me.LabelAdvance)
        Me.GroupBoxSettings.Controls.Add(Me.TpsOpen)
        Me.GroupBoxSettings.Controls.Add(Me.LabelTpsOpen)
        Me.GroupBoxSettings.Controls.Add(Me.TpsClose)
        Me.GroupBoxSettings.Controls.Add(Me.LabelTpsClose)
        Me.GroupBoxSettings.Controls.Add(Me.IgnitionMap)
        Me.GroupBoxSettings.Controls.Add(Me.LabelIgnitionMap)
        Me.GroupBoxSettings.Controls.Add(Me.DelayComp)
        Me.GroupBoxSettings.Controls.Add(Me.LabelDelayComp)
        Me.GroupBoxSettings.Controls.Add(Me.RevLimit2)
        Me.GroupBoxSettings.Controls.Add(Me.LabelRevLimit2)
        Me.GroupBoxSettings.Controls.Add(Me.RevLimit1)
        Me.GroupBoxSettings.Controls.Add(Me.LabelRevLimit1)
        Me.GroupBoxSettings.Controls.Add(Me.StaticAngle)
        Me.GroupBoxSettings.Controls.Add(Me.LabelStaticAngle)
        Me.GroupBoxSettings.Location = New System.Drawing.Point(12, 45)
        Me.GroupBoxSettings.Name = "GroupBoxSettings"
        Me.GroupBoxSettings.Size = New System.Drawing.Size(300, 515)
        Me.GroupBoxSettings.TabIndex = 8
        Me.GroupBoxSettings.TabStop = False
        Me.GroupBoxSettings.Text = "Settings"
        '
        'LabelStaticAngle
        '
        Me.LabelStaticAngle.AutoSize = True
        Me.LabelStaticAngle.Location = New System.Drawing.Point(10, 27)
        Me.LabelStaticAngle.Name = "LabelStaticAngle"
        Me.LabelStaticAngle.Size = New System.Drawing.Size(76, 13)
        Me.LabelStaticAngle.TabIndex = 0
        Me.LabelStaticAngle.Text = "Static angle"
        '
        'StaticAngle
        '
        Me.StaticAngle.DecimalPlaces = 1
        Me.StaticAngle.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.StaticAngle.Location = New System.Drawing.Point(200, 24)
        Me.StaticAngle.Maximum = New Decimal(New Integer() {65535, 0, 0, 65536})
        Me.StaticAngle.Name = "StaticAngle"
        Me.StaticAngle.Size = New System.Drawing.Size(80, 20)
        Me.StaticAngle.TabIndex = 1
        '
        'LabelRevLimit1
        '
        Me.LabelRevLimit1.AutoSize = True
        Me.LabelRevLimit1.Location = New System.Drawing.Point(10, 53)
        Me.LabelRevLimit1.Name = "LabelRevLimit1"
        Me.LabelRevLimit1.Size = New System.Drawing.Size(70, 13)
        Me.LabelRevLimit1.TabIndex = 2
        Me.LabelRevLimit1.Text = "Rev limit 1"
        '
        'RevLimit1
        '
        Me.RevLimit1.Location = New System.Drawing.Point(200, 50)
        Me.RevLimit1.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.RevLimit1.Name = "RevLimit1"
        Me.RevLimit1.Size = New System.Drawing.Size(80, 20)
        Me.RevLimit1.TabIndex = 3
        '
        'LabelRevLimit2
        '
        Me.LabelRevLimit2.AutoSize = True
        Me.LabelRevLimit2.Location = New System.Drawing.Point(10, 79)
        Me.LabelRevLimit2.Name = "LabelRevLimit2"
        Me.LabelRevLimit2.Size = New System.Drawing.Size(70, 13)
        Me.LabelRevLimit2.TabIndex = 4
        Me.LabelRevLimit2.Text = "Rev limit 2"
        '
        'RevLimit2
        '
        Me.RevLimit2.Location = New System.Drawing.Point(200, 76)
        Me.RevLimit2.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.RevLimit2.Name = "RevLimit2"
        Me.RevLimit2.Size = New System.Drawing.Size(80, 20)
        Me.RevLimit2.TabIndex = 5
        '
        'LabelDelayComp
        '
        Me.LabelDelayComp.AutoSize = True
        Me.LabelDelayComp.Location = New System.Drawing.Point(10, 105)
        Me.LabelDelayComp.Name = "LabelDelayComp"
        Me.LabelDelayComp.Size = New System.Drawing.Size(112, 13)
        Me.LabelDelayComp.TabIndex = 6
        Me.LabelDelayComp.Text = "Delay compensation"
        '
        'DelayComp
        '
        Me.DelayComp.Location = New System.Drawing.Point(200, 102)
        Me.DelayComp.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.DelayComp.Name = "DelayComp"
        Me.DelayComp.Size = New System.Drawing.Size(80, 20)
        Me.DelayComp.TabIndex = 7
        '
        'LabelIgnitionMap
        '
        Me.LabelIgnitionMap.AutoSize = True
        Me.LabelIgnitionMap.Location = New System.Drawing.Point(10, 131)
        Me.LabelIgnitionMap.Name = "LabelIgnitionMap"
        Me.LabelIgnitionMap.Size = New System.Drawing.Size(76, 13)
        Me.LabelIgnitionMap.TabIndex = 8
        Me.LabelIgnitionMap.Text = "Ignition map"
        '
        'IgnitionMap
        '
        Me.IgnitionMap.Location = New System.Drawing.Point(200, 128)
        Me.IgnitionMap.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.IgnitionMap.Name = "IgnitionMap"
        Me.IgnitionMap.Size = New System.Drawing.Size(80, 20)
        Me.IgnitionMap.TabIndex = 9
        '
        'LabelTpsClose
        '
        Me.LabelTpsClose.AutoSize = True
        Me.LabelTpsClose.Location = New System.Drawing.Point(10, 157)
        Me.LabelTpsClose.Name = "LabelTpsClose"
        Me.LabelTpsClose.Size = New System.Drawing.Size(64, 13)
        Me.LabelTpsClose.TabIndex = 10
        Me.LabelTpsClose.Text = "TPS closed"
        '
        'TpsClose
        '
        Me.TpsClose.Location = New System.Drawing.Point(200, 154)
        Me.TpsClose.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.TpsClose.Name = "TpsClose"
        Me.TpsClose.Size = New System.Drawing.Size(80, 20)
        Me.TpsClose.TabIndex = 11
        '
        'LabelTpsOpen
        '
        Me.LabelTpsOpen.AutoSize = True
        Me.LabelTpsOpen.Location = New System.Drawing.Point(10, 183)
        Me.LabelTpsOpen.Name = "LabelTpsOpen"
        Me.LabelTpsOpen.Size = New System.Drawing.Size(52, 13)
        Me.LabelTpsOpen.TabIndex = 12
        Me.LabelTpsOpen.Text = "TPS open"
        '
        'TpsOpen
        '
        Me.TpsOpen.Location = New System.Drawing.Point(200, 180)
        Me.TpsOpen.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.TpsOpen.Name = "TpsOpen"
        Me.TpsOpen.Size = New System.Drawing.Size(80, 20)
        Me.TpsOpen.TabIndex = 13
        '
        'LabelAdvance
        '
        Me.LabelAdvance.AutoSize = True
        Me.LabelAdvance.Location = New System.Drawing.Point(10, 209)
        Me.LabelAdvance.Name = "LabelAdvance"
        Me.LabelAdvance.Size = New System.Drawing.Size(46, 13)
        Me.LabelAdvance.TabIndex = 14
        Me.LabelAdvance.Text = "Advance"
        '
        'Advance
        '
        Me.Advance.DecimalPlaces = 1
        Me.Advance.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Advance.Location = New System.Drawing.Point(200, 206)
        Me.Advance.Maximum = New Decimal(New Integer() {127, 0, 0, 65536})
        Me.Advance.Minimum = New Decimal(New Integer() {128, 0, 0, -2147418112})
        Me.Advance.Name = "Advance"
        Me.Advance.Size = New System.Drawing.Size(80, 20)
        Me.Advance.TabIndex = 15
        '
        'LabelLobeLength
        '
        Me.LabelLobeLength.AutoSize = True
        Me.LabelLobeLength.Location = New System.Drawing.Point(10, 235)
        Me.LabelLobeLength.Name = "LabelLobeLength"
        Me.LabelLobeLength.Size = New System.Drawing.Size(70, 13)
        Me.LabelLobeLength.TabIndex = 16
        Me.LabelLobeLength.Text = "Lobe length"
        '
        'LobeLength
        '
        Me.LobeLength.DecimalPlaces = 1
        Me.LobeLength.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.LobeLength.Location = New System.Drawing.Point(200, 232)
        Me.LobeLength.Maximum = New Decimal(New Integer() {65535, 0, 0, 65536})
        Me.LobeLength.Name = "LobeLength"
        Me.LobeLength.Size = New System.Drawing.Size(80, 20)
        Me.LobeLength.TabIndex = 17
        '
        'LabelMinStartingRpm
        '
        Me.LabelMinStartingRpm.AutoSize = True
        Me.LabelMinStartingRpm.Location = New System.Drawing.Point(10, 261)
        Me.LabelMinStartingRpm.Name = "LabelMinStartingRpm"
        Me.LabelMinStartingRpm.Size = New System.Drawing.Size(106, 13)
        Me.LabelMinStartingRpm.TabIndex = 18
        Me.LabelMinStartingRpm.Text = "Min. starting rpm"
        '
        'MinStartingRpm
        '
        Me.MinStartingRpm.Location = New System.Drawing.Point(200, 258)
        Me.MinStartingRpm.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.MinStartingRpm.Name = "MinStartingRpm"
        Me.MinStartingRpm.Size = New System.Drawing.Size(80, 20)
        Me.MinStartingRpm.TabIndex = 19
        '
        'LabelStartingRetard
        '
        Me.LabelStartingRetard.AutoSize = True
        Me.LabelStartingRetard.Location = New System.Drawing.Point(10, 287)
        Me.LabelStartingRetard.Name = "LabelStartingRetard"
        Me.LabelStartingRetard.Size = New System.Drawing.Size(94, 13)
        Me.LabelStartingRetard.TabIndex = 20
        Me.LabelStartingRetard.Text = "Starting retard"
        '
        'StartingRetard
        '
        Me.StartingRetard.DecimalPlaces = 1
        Me.StartingRetard.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.StartingRetard.Location = New System.Drawing.Point(200, 284)
        Me.StartingRetard.Maximum = New Decimal(New Integer() {65535, 0, 0, 65536})
        Me.StartingRetard.Name = "StartingRetard"
        Me.StartingRetard.Size = New System.Drawing.Size(80, 20)
        Me.StartingRetard.TabIndex = 21
        '
        'LabelGpo1Rpm
        '
        Me.LabelGpo1Rpm.AutoSize = True
        Me.LabelGpo1Rpm.Location = New System.Drawing.Point(10, 313)
        Me.LabelGpo1Rpm.Name = "LabelGpo1Rpm"
        Me.LabelGpo1Rpm.Size = New System.Drawing.Size(52, 13)
        Me.LabelGpo1Rpm.TabIndex = 22
        Me.LabelGpo1Rpm.Text = "GPO1 rpm"
        '
        'Gpo1Rpm
        '
        Me.Gpo1Rpm.Location = New System.Drawing.Point(200, 310)
        Me.Gpo1Rpm.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.Gpo1Rpm.Name = "Gpo1Rpm"
        Me.Gpo1Rpm.Size = New System.Drawing.Size(80, 20)
        Me.Gpo1Rpm.TabIndex = 23
        '
        'LabelGpo1Tps
        '
        Me.LabelGpo1Tps.AutoSize = True
        Me.LabelGpo1Tps.Location = New System.Drawing.Point(10, 339)
        Me.LabelGpo1Tps.Name = "LabelGpo1Tps"
        Me.LabelGpo1Tps.Size = New System.Drawing.Size(52, 13)
        Me.LabelGpo1Tps.TabIndex = 24
        Me.LabelGpo1Tps.Text = "GPO1 TPS"
        '
        'Gpo1Tps
        '
        Me.Gpo1Tps.Location = New System.Drawing.Point(200, 336)
        Me.Gpo1Tps.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.Gpo1Tps.Name = "Gpo1Tps"
        Me.Gpo1Tps.Size = New System.Drawing.Size(80, 20)
        Me.Gpo1Tps.TabIndex = 25
        '
        'LabelPulsesPerRev
        '
        Me.LabelPulsesPerRev.AutoSize = True
        Me.LabelPulsesPerRev.Location = New System.Drawing.Point(10, 365)
        Me.LabelPulsesPerRev.Name = "LabelPulsesPerRev"
        Me.LabelPulsesPerRev.Size = New System.Drawing.Size(88, 13)
        Me.LabelPulsesPerRev.TabIndex = 26
        Me.LabelPulsesPerRev.Text = "Pulses per rev"
        '
        'PulsesPerRev
        '
        Me.PulsesPerRev.Location = New System.Drawing.Point(200, 362)
        Me.PulsesPerRev.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.PulsesPerRev.Name = "PulsesPerRev"
        Me.PulsesPerRev.Size = New System.Drawing.Size(80, 20)
        Me.PulsesPerRev.TabIndex = 27
        '
        'LabelKillTime
        '
        Me.LabelKillTime.AutoSize = True
        Me.LabelKillTime.Location = New System.Drawing.Point(10, 391)
        Me.LabelKillTime.Name = "LabelKillTime"
        Me.LabelKillTime.Size = New System.Drawing.Size(58, 13)
        Me.LabelKillTime.TabIndex = 28
        Me.LabelKillTime.Text = "Kill time"
        '
        'KillTime
        '
        Me.KillTime.Location = New System.Drawing.Point(200, 388)
        Me.KillTime.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.KillTime.Name = "KillTime"
        Me.KillTime.Size = New System.Drawing.Size(80, 20)
        Me.KillTime.TabIndex = 29
        '
        'MapSwitch
        '
        Me.MapSwitch.AutoSize = True
        Me.MapSwitch.Location = New System.Drawing.Point(10, 414)
        Me.MapSwitch.Name = "MapSwitch"
        Me.MapSwitch.Size = New System.Drawing.Size(82, 17)
        Me.MapSwitch.TabIndex = 30
        Me.MapSwitch.Text = "Map switch"
        Me.MapSwitch.UseVisualStyleBackColor = True
        '
        'KickbackEnable
        '
        Me.KickbackEnable.AutoSize = True
        Me.KickbackEnable.Location = New System.Drawing.Point(10, 438)
        Me.KickbackEnable.Name = "KickbackEnable"
        Me.KickbackEnable.Size = New System.Drawing.Size(136, 17)
        Me.KickbackEnable.TabIndex = 31
        Me.KickbackEnable.Text = "Kickback protection"
        Me.KickbackEnable.UseVisualStyleBackColor = True
        '
        'Gpo1Invert
        '
        Me.Gpo1Invert.AutoSize = True
        Me.Gpo1Invert.Location = New System.Drawing.Point(10, 462)
        Me.Gpo1Invert.Name = "Gpo1Invert"
        Me.Gpo1Invert.Size = New System.Drawing.Size(88, 17)
        Me.Gpo1Invert.TabIndex = 32
        Me.Gpo1Invert.Text = "GPO1 invert"
        Me.Gpo1Invert.UseVisualStyleBackColor = True
        '
        'InvertPickupPolarity
        '
        Me.InvertPickupPolarity.AutoSize = True
        Me.InvertPickupPolarity.Location = New System.Drawing.Point(10, 486)
        Me.InvertPickupPolarity.Name = "InvertPickupPolarity"
        Me.InvertPickupPolarity.Size = New System.Drawing.Size(154, 17)
        Me.InvertPickupPolarity.TabIndex = 33
        Me.InvertPickupPolarity.Text = "Invert pickup polarity"
        Me.InvertPickupPolarity.UseVisualStyleBackColor = True
        '
        'GroupBoxPj
        '
        Me.GroupBoxPj.Controls.Add(Me.LabelPjTps)
        Me.GroupBoxPj.Controls.Add(Me.LabelPjRpm)
        Me.GroupBoxPj.Controls.Add(Me.PjInvert)
        Me.GroupBoxPj.Controls.Add(Me.NrPjPoints)
        Me.GroupBoxPj.Controls.Add(Me.LabelNrPjPoints)
        Me.GroupBoxPj.Location = New System.Drawing.Point(12, 570)
        Me.GroupBoxPj.Name = "GroupBoxPj"
        Me.GroupBoxPj.Size = New System.Drawing.Size(300, 185)
        Me.GroupBoxPj.TabIndex = 9
        Me.GroupBoxPj.TabStop = False
        Me.GroupBoxPj.Text = "Power jet"
        '
        'LabelNrPjPoints
        '
        Me.LabelNrPjPoints.AutoSize = True
        Me.LabelNrPjPoints.Location = New System.Drawing.Point(10, 27)
        Me.LabelNrPjPoints.Name = "LabelNrPjPoints"
        Me.LabelNrPjPoints.Size = New System.Drawing.Size(58, 13)
        Me.LabelNrPjPoints.TabIndex = 0
        Me.LabelNrPjPoints.Text = "PJ points"
        '
        'NrPjPoints
        '
        Me.NrPjPoints.Location = New System.Drawing.Point(100, 24)
        Me.NrPjPoints.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.NrPjPoints.Name = "NrPjPoints"
        Me.NrPjPoints.Size = New System.Drawing.Size(56, 20)
        Me.NrPjPoints.TabIndex = 1
        '
        'PjInvert
        '
        Me.PjInvert.AutoSize = True
        Me.PjInvert.Location = New System.Drawing.Point(170, 25)
        Me.PjInvert.Name = "PjInvert"
        Me.PjInvert.Size = New System.Drawing.Size(76, 17)
        Me.PjInvert.TabIndex = 2
        Me.PjInvert.Text = "PJ invert"
        Me.PjInvert.UseVisualStyleBackColor = True
        '
        'LabelPjRpm
        '
        Me.LabelPjRpm.AutoSize = True
        Me.LabelPjRpm.Location = New System.Drawing.Point(100, 56)
        Me.LabelPjRpm.Name = "LabelPjRpm"
        Me.LabelPjRpm.Size = New System.Drawing.Size(22, 13)
        Me.LabelPjRpm.TabIndex = 3
        Me.LabelPjRpm.Text = "Rpm"
        '
        'LabelPjTps
        '
        Me.LabelPjTps.AutoSize = True
        Me.LabelPjTps.Location = New System.Drawing.Point(170, 56)
        Me.LabelPjTps.Name = "LabelPjTps"
        Me.LabelPjTps.Size = New System.Drawing.Size(22, 13)
        Me.LabelPjTps.TabIndex = 4
        Me.LabelPjTps.Text = "TPS"
        '
        'GroupBoxMap1
        '
        Me.GroupBoxMap1.Controls.Add(Me.LabelMap1Rpm)
        Me.GroupBoxMap1.Controls.Add(Me.NrIgnPointsMap1)
        Me.GroupBoxMap1.Controls.Add(Me.LabelNrIgnPointsMap1)
        Me.GroupBoxMap1.Location = New System.Drawing.Point(320, 45)
        Me.GroupBoxMap1.Name = "GroupBoxMap1"
        Me.GroupBoxMap1.Size = New System.Drawing.Size(400, 555)
        Me.GroupBoxMap1.TabIndex = 10
        Me.GroupBoxMap1.TabStop = False
        Me.GroupBoxMap1.Text = "Map 1"
        '
        'LabelNrIgnPointsMap1
        '
        Me.LabelNrIgnPointsMap1.AutoSize = True
        Me.LabelNrIgnPointsMap1.Location = New System.Drawing.Point(10, 27)
        Me.LabelNrIgnPointsMap1.Name = "LabelNrIgnPointsMap1"
        Me.LabelNrIgnPointsMap1.Size = New System.Drawing.Size(40, 13)
        Me.LabelNrIgnPointsMap1.TabIndex = 0
        Me.LabelNrIgnPointsMap1.Text = "Points"
        '
        'NrIgnPointsMap1
        '
        Me.NrIgnPointsMap1.Location = New System.Drawing.Point(76, 24)
        Me.NrIgnPointsMap1.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NrIgnPointsMap1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NrIgnPointsMap1.Name = "NrIgnPointsMap1"
        Me.NrIgnPointsMap1.Size = New System.Drawing.Size(56, 20)
        Me.NrIgnPointsMap1.TabIndex = 1
        Me.NrIgnPointsMap1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelMap1Rpm
        '
        Me.LabelMap1Rpm.AutoSize = True
        Me.LabelMap1Rpm.Location = New System.Drawing.Point(10, 58)
        Me.LabelMap1Rpm.Name = "LabelMap1Rpm"
        Me.LabelMap1Rpm.Size = New System.Drawing.Size(58, 13)
        Me.LabelMap1Rpm.TabIndex = 2
        Me.LabelMap1Rpm.Text = "Rpm \ TPS"
        '
        'GroupBoxMap2
        '
        Me.GroupBoxMap2.Controls.Add(Me.LabelMap2Tps)
        Me.GroupBoxMap2.Controls.Add(Me.LabelMap2Rpm)
        Me.GroupBoxMap2.Controls.Add(Me.NrIgnPointsMap2)
        Me.GroupBoxMap2.Controls.Add(Me.LabelNrIgnPointsMap2)
        Me.GroupBoxMap2.Location = New System.Drawing.Point(728, 45)
        Me.GroupBoxMap2.Name = "GroupBoxMap2"
        Me.GroupBoxMap2.Size = New System.Drawing.Size(400, 555)
        Me.GroupBoxMap2.TabIndex = 11
        Me.GroupBoxMap2.TabStop = False
        Me.GroupBoxMap2.Text = "Map 2"
        '
        'LabelNrIgnPointsMap2
        '
        Me.LabelNrIgnPointsMap2.AutoSize = True
        Me.LabelNrIgnPointsMap2.Location = New System.Drawing.Point(10, 27)
        Me.LabelNrIgnPointsMap2.Name = "LabelNrIgnPointsMap2"
        Me.LabelNrIgnPointsMap2.Size = New System.Drawing.Size(40, 13)
        Me.LabelNrIgnPointsMap2.TabIndex = 0
        Me.LabelNrIgnPointsMap2.Text = "Points"
        '
        'NrIgnPointsMap2
        '
        Me.NrIgnPointsMap2.Location = New System.Drawing.Point(76, 24)
        Me.NrIgnPointsMap2.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NrIgnPointsMap2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NrIgnPointsMap2.Name = "NrIgnPointsMap2"
        Me.NrIgnPointsMap2.Size = New System.Drawing.Size(56, 20)
        Me.NrIgnPointsMap2.TabIndex = 1
        Me.NrIgnPointsMap2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelMap2Rpm
        '
        Me.LabelMap2Rpm.AutoSize = True
        Me.LabelMap2Rpm.Location = New System.Drawing.Point(10, 58)
        Me.LabelMap2Rpm.Name = "LabelMap2Rpm"
        Me.LabelMap2Rpm.Size = New System.Drawing.Size(22, 13)
        Me.LabelMap2Rpm.TabIndex = 2
        Me.LabelMap2Rpm.Text = "Rpm"
        '
        'LabelMap2Tps
        '
        Me.LabelMap2Tps.AutoSize = True
        Me.LabelMap2Tps.Location = New System.Drawing.Point(76, 58)
        Me.LabelMap2Tps.Name = "LabelMap2Tps"
        Me.LabelMap2Tps.Size = New System.Drawing.Size(136, 13)
        Me.LabelMap2Tps.TabIndex = 3
        Me.LabelMap2Tps.Text = "TPS points as in Map 1"
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Location = New System.Drawing.Point(320, 608)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(400, 245)
        Me.Chart1.TabIndex = 12
        '
        'CheckBoxMap1TpsA
        '
        Me.CheckBoxMap1TpsA.AutoSize = True
        Me.CheckBoxMap1TpsA.Checked = True
        Me.CheckBoxMap1TpsA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMap1TpsA.Location = New System.Drawing.Point(320, 860)
        Me.CheckBoxMap1TpsA.Name = "CheckBoxMap1TpsA"
        Me.CheckBoxMap1TpsA.Size = New System.Drawing.Size(33, 17)
        Me.CheckBoxMap1TpsA.TabIndex = 13
        Me.CheckBoxMap1TpsA.Text = "A"
        Me.CheckBoxMap1TpsA.UseVisualStyleBackColor = True
        '
        'CheckBoxMap1TpsB
        '
        Me.CheckBoxMap1TpsB.AutoSize = True
        Me.CheckBoxMap1TpsB.Checked = True
        Me.CheckBoxMap1TpsB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMap1TpsB.Location = New System.Drawing.Point(365, 860)
        Me.CheckBoxMap1TpsB.Name = "CheckBoxMap1TpsB"
        Me.CheckBoxMap1TpsB.Size = New System.Drawing.Size(33, 17)
        Me.CheckBoxMap1TpsB.TabIndex = 14
        Me.CheckBoxMap1TpsB.Text = "B"
        Me.CheckBoxMap1TpsB.UseVisualStyleBackColor = True
        '
        'CheckBoxMap1TpsC
        '
        Me.CheckBoxMap1TpsC.AutoSize = True
        Me.CheckBoxMap1TpsC.Checked = True
        Me.CheckBoxMap1TpsC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMap1TpsC.Location = New System.Drawing.Point(410, 860)
        Me.CheckBoxMap1TpsC.Name = "CheckBoxMap1TpsC"
        Me.CheckBoxMap1TpsC.Size = New System.Drawing.Size(33, 17)
        Me.CheckBoxMap1TpsC.TabIndex = 15
        Me.CheckBoxMap1TpsC.Text = "C"
        Me.CheckBoxMap1TpsC.UseVisualStyleBackColor = True
        '
        'CheckBoxMap1TpsD
        '
        Me.CheckBoxMap1TpsD.AutoSize = True
        Me.CheckBoxMap1TpsD.Checked = True
        Me.CheckBoxMap1TpsD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMap1TpsD.Location = New System.Drawing.Point(455, 860)
        Me.CheckBoxMap1TpsD.Name = "CheckBoxMap1TpsD"
        Me.CheckBoxMap1TpsD.Size = New System.Drawing.Size(33, 17)
        Me.CheckBoxMap1TpsD.TabIndex = 16
        Me.CheckBoxMap1TpsD.Text = "D"
        Me.CheckBoxMap1TpsD.UseVisualStyleBackColor = True
        '
        'CheckBoxMap1TpsE
        '
        Me.CheckBoxMap1TpsE.AutoSize = True
        Me.CheckBoxMap1TpsE.Checked = True
        Me.CheckBoxMap1TpsE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMap1TpsE.Location = New System.Drawing.Point(500, 860)
        Me.CheckBoxMap1TpsE.Name = "CheckBoxMap1TpsE"
        Me.CheckBoxMap1TpsE.Size = New System.Drawing.Size(33, 17)
        Me.CheckBoxMap1TpsE.TabIndex = 17
        Me.CheckBoxMap1TpsE.Text = "E"
        Me.CheckBoxMap1TpsE.UseVisualStyleBackColor = True
        '
        'CheckBoxCompareWithMap2
        '
        Me.CheckBoxCompareWithMap2.AutoSize = True
        Me.CheckBoxCompareWithMap2.Location = New System.Drawing.Point(555, 860)
        Me.CheckBoxCompareWithMap2.Name = "CheckBoxCompareWithMap2"
        Me.CheckBoxCompareWithMap2.Size = New System.Drawing.Size(130, 17)
        Me.CheckBoxCompareWithMap2.TabIndex = 18
        Me.CheckBoxCompareWithMap2.Text = "Compare with Map 2"
        Me.CheckBoxCompareWithMap2.UseVisualStyleBackColor = True
        '
        'Chart2
        '
        ChartArea2.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea2)
        Me.Chart2.Location = New System.Drawing.Point(728, 608)
        Me.Chart2.Name = "Chart2"
        Series2.ChartArea = "ChartArea1"
        Series2.Name = "Series1"
        Me.Chart2.Series.Add(Series2)
        Me.Chart2.Size = New System.Drawing.Size(400, 245)
        Me.Chart2.TabIndex = 19
        '
        'CheckBoxMap2TpsA
        '
        Me.CheckBoxMap2TpsA.AutoSize = True
        Me.CheckBoxMap2TpsA.Checked = True
        Me.CheckBoxMap2TpsA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMap2TpsA.Location = New System.Drawing.Point(728, 860)
        Me.CheckBoxMap2TpsA.Name = "CheckBoxMap2TpsA"
        Me.CheckBoxMap2TpsA.Size = New System.Drawing.Size(33, 17)
        Me.CheckBoxMap2TpsA.TabIndex = 20
        Me.CheckBoxMap2TpsA.Text = "A"
        Me.CheckBoxMap2TpsA.UseVisualStyleBackColor = True
        '
        'CheckBoxMap2TpsB
        '
        Me.CheckBoxMap2TpsB.AutoSize = True
        Me.CheckBoxMap2TpsB.Checked = True
        Me.CheckBoxMap2TpsB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMap2TpsB.Location = New System.Drawing.Point(773, 860)
        Me.CheckBoxMap2TpsB.Name = "CheckBoxMap2TpsB"
        Me.CheckBoxMap2TpsB.Size = New System.Drawing.Size(33, 17)
        Me.CheckBoxMap2TpsB.TabIndex = 21
        Me.CheckBoxMap2TpsB.Text = "B"
        Me.CheckBoxMap2TpsB.UseVisualStyleBackColor = True
        '
        'CheckBoxMap2TpsC
        '
        Me.CheckBoxMap2TpsC.AutoSize = True
        Me.CheckBoxMap2TpsC.Checked = True
        Me.CheckBoxMap2TpsC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMap2TpsC.Location = New System.Drawing.Point(818, 860)
        Me.CheckBoxMap2TpsC.Name = "CheckBoxMap2TpsC"
        Me.CheckBoxMap2TpsC.Size = New System.Drawing.Size(33, 17)
        Me.CheckBoxMap2TpsC.TabIndex = 22
        Me.CheckBoxMap2TpsC.Text = "C"
        Me.CheckBoxMap2TpsC.UseVisualStyleBackColor = True
        '
        'CheckBoxMap2TpsD
        '
        Me.CheckBoxMap2TpsD.AutoSize = True
        Me.CheckBoxMap2TpsD.Checked = True
        Me.CheckBoxMap2TpsD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMap2TpsD.Location = New System.Drawing.Point(863, 860)
        Me.CheckBoxMap2TpsD.Name = "CheckBoxMap2TpsD"
        Me.CheckBoxMap2TpsD.Size = New System.Drawing.Size(33, 17)
        Me.CheckBoxMap2TpsD.TabIndex = 23
        Me.CheckBoxMap2TpsD.Text = "D"
        Me.CheckBoxMap2TpsD.UseVisualStyleBackColor = True
        '
        'CheckBoxMap2TpsE
        '
        Me.CheckBoxMap2TpsE.AutoSize = True
        Me.CheckBoxMap2TpsE.Checked = True
        Me.CheckBoxMap2TpsE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMap2TpsE.Location = New System.Drawing.Point(908, 860)
        Me.CheckBoxMap2TpsE.Name = "CheckBoxMap2TpsE"
        Me.CheckBoxMap2TpsE.Size = New System.Drawing.Size(33, 17)
        Me.CheckBoxMap2TpsE.TabIndex = 24
        Me.CheckBoxMap2TpsE.Text = "E"
        Me.CheckBoxMap2TpsE.UseVisualStyleBackColor = True
        '
        'CheckBoxCompareWithMap1
        '
        Me.CheckBoxCompareWithMap1.AutoSize = True
        Me.CheckBoxCompareWithMap1.Location = New System.Drawing.Point(963, 860)
        Me.CheckBoxCompareWithMap1.Name = "CheckBoxCompareWithMap1"
        Me.CheckBoxCompareWithMap1.Size = New System.Drawing.Size(130, 17)
        Me.CheckBoxCompareWithMap1.TabIndex = 25
        Me.CheckBoxCompareWithMap1.Text = "Compare with Map 1"
        Me.CheckBoxCompareWithMap1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 890)
        Me.Controls.Add(Me.CheckBoxCompareWithMap1)
        Me.Controls.Add(Me.CheckBoxMap2TpsE)
        Me.Controls.Add(Me.CheckBoxMap2TpsD)
        Me.Controls.Add(Me.CheckBoxMap2TpsC)
        Me.Controls.Add(Me.CheckBoxMap2TpsB)
        Me.Controls.Add(Me.CheckBoxMap2TpsA)
        Me.Controls.Add(Me.Chart2)
        Me.Controls.Add(Me.CheckBoxCompareWithMap2)
        Me.Controls.Add(Me.CheckBoxMap1TpsE)
        Me.Controls.Add(Me.CheckBoxMap1TpsD)
        Me.Controls.Add(Me.CheckBoxMap1TpsC)
        Me.Controls.Add(Me.CheckBoxMap1TpsB)
        Me.Controls.Add(Me.CheckBoxMap1TpsA)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.GroupBoxMap2)
        Me.Controls.Add(Me.GroupBoxMap1)
        Me.Controls.Add(Me.GroupBoxPj)
        Me.Controls.Add(Me.GroupBoxSettings)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.ButtonDescription)
        Me.Controls.Add(Me.ButtonWrite)
        Me.Controls.Add(Me.ButtonRead)
        Me.Controls.Add(Me.LabelDevice)
        Me.Controls.Add(Me.ButtonConnect)
        Me.Controls.Add(Me.ComboBoxPort)
        Me.Controls.Add(Me.LabelPort)
        Me.Name = "Form1"
        Me.Text = "DalveLin"
        Me.GroupBoxSettings.ResumeLayout(False)
        Me.GroupBoxSettings.PerformLayout()
        Me.GroupBoxPj.ResumeLayout(False)
        Me.GroupBoxPj.PerformLayout()
        Me.GroupBoxMap1.ResumeLayout(False)
        Me.GroupBoxMap1.PerformLayout()
        Me.GroupBoxMap2.ResumeLayout(False)
        Me.GroupBoxMap2.PerformLayout()
        CType(Me.StaticAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RevLimit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RevLimit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DelayComp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IgnitionMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TpsClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TpsOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Advance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LobeLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinStartingRpm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartingRetard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gpo1Rpm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gpo1Tps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PulsesPerRev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KillTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NrPjPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NrIgnPointsMap1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NrIgnPointsMap2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents ComboBoxPort As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonConnect As System.Windows.Forms.Button
    Friend WithEvents LabelDevice As System.Windows.Forms.Label
    Friend WithEvents ButtonRead As System.Windows.Forms.Button
    Friend WithEvents ButtonWrite As System.Windows.Forms.Button
    Friend WithEvents ButtonDescription As System.Windows.Forms.Button
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents LabelStaticAngle As System.Windows.Forms.Label
    Friend WithEvents StaticAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelRevLimit1 As System.Windows.Forms.Label
    Friend WithEvents RevLimit1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelRevLimit2 As System.Windows.Forms.Label
    Friend WithEvents RevLimit2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelDelayComp As System.Windows.Forms.Label
    Friend WithEvents DelayComp As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelIgnitionMap As System.Windows.Forms.Label
    Friend WithEvents IgnitionMap As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelTpsClose As System.Windows.Forms.Label
    Friend WithEvents TpsClose As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelTpsOpen As System.Windows.Forms.Label
    Friend WithEvents TpsOpen As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelAdvance As System.Windows.Forms.Label
    Friend WithEvents Advance As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelLobeLength As System.Windows.Forms.Label
    Friend WithEvents LobeLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelMinStartingRpm As System.Windows.Forms.Label
    Friend WithEvents MinStartingRpm As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelStartingRetard As System.Windows.Forms.Label
    Friend WithEvents StartingRetard As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelGpo1Rpm As System.Windows.Forms.Label
    Friend WithEvents Gpo1Rpm As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelGpo1Tps As System.Windows.Forms.Label
    Friend WithEvents Gpo1Tps As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelPulsesPerRev As System.Windows.Forms.Label
    Friend WithEvents PulsesPerRev As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelKillTime As System.Windows.Forms.Label
    Friend WithEvents KillTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents MapSwitch As System.Windows.Forms.CheckBox
    Friend WithEvents KickbackEnable As System.Windows.Forms.CheckBox
    Friend WithEvents Gpo1Invert As System.Windows.Forms.CheckBox
    Friend WithEvents InvertPickupPolarity As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxPj As System.Windows.Forms.GroupBox
    Friend WithEvents LabelNrPjPoints As System.Windows.Forms.Label
    Friend WithEvents NrPjPoints As System.Windows.Forms.NumericUpDown
    Friend WithEvents PjInvert As System.Windows.Forms.CheckBox
    Friend WithEvents LabelPjRpm As System.Windows.Forms.Label
    Friend WithEvents LabelPjTps As System.Windows.Forms.Label
    Friend WithEvents GroupBoxMap1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelNrIgnPointsMap1 As System.Windows.Forms.Label
    Friend WithEvents NrIgnPointsMap1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelMap1Rpm As System.Windows.Forms.Label
    Friend WithEvents GroupBoxMap2 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelNrIgnPointsMap2 As System.Windows.Forms.Label
    Friend WithEvents NrIgnPointsMap2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelMap2Rpm As System.Windows.Forms.Label
    Friend WithEvents LabelMap2Tps As System.Windows.Forms.Label
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents CheckBoxMap1TpsA As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMap1TpsB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMap1TpsC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMap1TpsD As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMap1TpsE As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCompareWithMap2 As System.Windows.Forms.CheckBox
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents CheckBoxMap2TpsA As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMap2TpsB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMap2TpsC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMap2TpsD As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMap2TpsE As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCompareWithMap1 As System.Windows.Forms.CheckBox
End Class
