''' <summary>
''' Drives Form1 against a StandIn controller and checks both what the form shows and what lands in
''' the controller's EEPROM image. CalibrationImage builds a known calibration, and each test
''' connects through Connect. Every step runs on the form's thread through OnFormThread, with
''' Messages catching the message boxes a click shows. The tests cover connecting, a full read,
''' reading an erased controller, a write round trip with the field encodings, a refused write, and
''' the description button.
''' </summary>
Public Class ControllerTests

    ''' <summary>A calibration in an EEPROM image, laid out by device_mod's addresses.</summary>
    Private Shared Function CalibrationImage() As Byte()
        ' Every byte starts at 0xFF, as on an erased controller. Any byte not set below stays 0xFF
        ' and must survive a read and a write unchanged.
        Dim image(2047) As Byte
        For a = 0 To 2047
            image(a) = &HFF
        Next
        ' Writes the high byte first: 12000 = 0x2EE0 is stored as 0x2E, then 0xE0.
        Dim put16 = Sub(address As Integer, value As Integer)
                        image(address) = value >> 8
                        image(address + 1) = value And &HFF
                    End Sub
        ' The description fills 16 bytes, padded with spaces.
        Text.Encoding.ASCII.GetBytes("Race map 7      ").CopyTo(image, DESCRIPTION_ADDR)
        ' The value is stored in tenths, so 125 is shown as 12.5.
        put16(STATIC_ANGLE_ADDR, 125)
        put16(REV_LIMIT_1_ADDR, 12000)
        put16(REV_LIMIT_2_ADDR, 11500)
        image(DELAY_COMP_ADDR) = 7
        image(SELECTED_IGN_MAP_ADDR) = 1
        Dim tps() As Byte = {10, 20, 40, 60, 90}
        tps.CopyTo(image, TPS_POINT_VALUE_ADDR)
        image(NR_IGN_POINTS_1_ADDR) = 5
        image(NR_IGN_POINTS_2_ADDR) = 4
        For p = 0 To 19
            For c = 0 To 4
                ' Each of the five TPS columns spans 40 bytes, 20 points of two bytes each, and
                ' values are tenths. Map 1 column c = 4, point p = 19 holds 100 + 40 + 95 = 235,
                ' shown as 23.5 in box 20, since boxes count from 1.
                put16(IGN_MAP1_ANGLE_ADDR + c * 40 + p * 2, 100 + c * 10 + p * 5)
                put16(IGN_MAP2_ANGLE_ADDR + c * 40 + p * 2, 50 + c * 10 + p * 3)
            Next
            ' At the last point p = 19, map 1 holds 1000 + 9500 = 10500 rpm and map 2 holds 800 +
            ' 11400 = 12200.
            put16(IGN_MAP1_REV_ADDR + p * 2, 1000 + p * 500)
            put16(IGN_MAP2_REV_ADDR + p * 2, 800 + p * 600)
        Next
        put16(TPS_MIN_ADDR, 120)
        put16(TPS_MAX_ADDR, 900)
        ' 0xEC is -20 as a two's-complement byte, shown as -2.0.
        image(ADVANCE_ADDR) = &HEC
        image(IGN_MAP_SW_ENABLE_ADDR) = 1
        image(PJ_INVERT_ADDR) = 0
        For p = 0 To 3
            put16(PJ_REV_ADDR + p * 2, 4000 + p * 1000)
            image(PJ_TPS_ADDR + p) = 30 + p * 10
        Next
        image(KICKBACK_PROTECTION_ENABLE_ADDR) = 1
        ' 455 here and 50 for the starting retard are tenths, shown as 45.5 and 5.
        put16(LOBE_LENGTH_ADDR, 455)
        put16(MIN_STARTING_RPM_ADDR, 300)
        put16(STARTING_RETARD_ADDR, 50)
        image(NR_PJ_POINTS_ADDR) = 3
        image(GPO1_INVERT_ADDR) = 1
        put16(GPO1_RPM_ADDR, 9000)
        image(GPO1_TPS_ADDR) = 25
        image(PULSE_REV_ADDR) = 2
        image(KILL_TIME_ADDR) = 15
        image(INVERT_PICKUP_POLARITY_ADDR) = 0
        Return image
    End Function

    Private Shared Sub Connect(ByVal standIn As StandIn)
        ' The port is chosen through the combo box text, and then the connect click runs as a
        ' user's would.
        Form.ComboBoxPort.Text = standIn.ProgramSide
        Form.ButtonConnect.PerformClick()
    End Sub

    Private Shared Function Box(ByVal boxes As Collection, ByVal n As Integer) As Decimal
        ' boxes is a VB Collection, so n counts from 1.
        Return CType(boxes(n), NumericUpDown).Value
    End Function

    <Fact>
    Public Sub ConnectShowsTheDeviceNameAndTheDescription()
        Using standIn As New StandIn(CalibrationImage())
            OnFormThread(
                Sub()
                    Connect(standIn)
                    Assert.Equal(DEVICE_NAME, Form.LabelDevice.Text)
                    Assert.Equal("Race map 7      ", Form.LabelDescription.Text)
                    Assert.True(Form.ButtonRead.Enabled)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectToAnotherDeviceOrToNothingThatAnswers()
        Using standIn As New StandIn(CalibrationImage(), code:=504)
            OnFormThread(
                Sub()
                    Connect(standIn)
                    ' Device code 504 gives **** in place of DEVICE_NAME.
                    Assert.Equal("****", Form.LabelDevice.Text)
                End Sub)
        End Using
        Using silent As New StandIn(answering:=False)
            OnFormThread(
                Sub()
                    ' A controller that never answers must give exactly one message naming the
                    ' port, and must leave the read and write buttons disabled.
                    Dim shown = Messages(Sub() Connect(silent))
                    Assert.Equal({"No controller answers on " & silent.ProgramSide & "."}, shown)
                    Assert.Equal("Not connected", Form.LabelDevice.Text)
                    Assert.False(Form.ButtonRead.Enabled)
                    Assert.False(Form.ButtonWrite.Enabled)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ReadShowsEveryStoredField()
        Using standIn As New StandIn(CalibrationImage())
            OnFormThread(
                Sub()
                    Connect(standIn)
                    ' An empty list means the read showed no message box.
                    Assert.Empty(Messages(Sub() Form.ButtonRead.PerformClick()))
                    Assert.Equal("Race map 7      ", Form.LabelDescription.Text)
                    Assert.Equal(12.5D, Form.StaticAngle.Value)
                    Assert.Equal(12000D, Form.RevLimit1.Value)
                    Assert.Equal(11500D, Form.RevLimit2.Value)
                    Assert.Equal(7D, Form.DelayComp.Value)
                    Assert.Equal(1D, Form.IgnitionMap.Value)
                    Assert.Equal({10D, 20D, 40D, 60D, 90D}, Form.Ign1Tps.Tps.Cast(Of NumericUpDown).Select(Function(b) b.Value))
                    Assert.Equal(5D, Form.NrIgnPointsMap1.Value)
                    Assert.Equal(4D, Form.NrIgnPointsMap2.Value)
                    Assert.Equal(10D, Box(Form.Ign1AngleTps1.Angle, 1))
                    Assert.Equal(10.5D, Box(Form.Ign1AngleTps1.Angle, 2))
                    Assert.Equal(23.5D, Box(Form.Ign1AngleTps5.Angle, 20))
                    Assert.Equal(5D, Box(Form.Ign2AngleTps1.Angle, 1))
                    Assert.Equal(14.7D, Box(Form.Ign2AngleTps5.Angle, 20))
                    Assert.Equal(1000D, Box(Form.Ign1Rpm.Rpm, 1))
                    Assert.Equal(10500D, Box(Form.Ign1Rpm.Rpm, 20))
                    Assert.Equal(12200D, Box(Form.Ign2Rpm.Rpm, 20))
                    Assert.Equal(120D, Form.TpsClose.Value)
                    Assert.Equal(900D, Form.TpsOpen.Value)
                    Assert.Equal(-2D, Form.Advance.Value)
                    Assert.True(Form.MapSwitch.Checked)
                    Assert.False(Form.PjInvert.Checked)
                    Assert.Equal({4000D, 5000D, 6000D, 7000D}, Form.PjRpm.Rpm.Cast(Of NumericUpDown).Select(Function(b) b.Value))
                    Assert.Equal({30D, 40D, 50D, 60D}, Form.PjTps.Tps.Cast(Of NumericUpDown).Select(Function(b) b.Value))
                    Assert.True(Form.KickbackEnable.Checked)
                    Assert.Equal(45.5D, Form.LobeLength.Value)
                    Assert.Equal(300D, Form.MinStartingRpm.Value)
                    Assert.Equal(5D, Form.StartingRetard.Value)
                    Assert.Equal(3D, Form.NrPjPoints.Value)
                    Assert.True(Form.Gpo1Invert.Checked)
                    Assert.Equal(9000D, Form.Gpo1Rpm.Value)
                    Assert.Equal(25D, Form.Gpo1Tps.Value)
                    Assert.Equal(2D, Form.PulsesPerRev.Value)
                    Assert.Equal(15D, Form.KillTime.Value)
                    Assert.False(Form.InvertPickupPolarity.Checked)
                    ' Chart point k takes rpm point k. With five map 1 points, point 5 of TPS E
                    ' has rpm box 5 = 1000 + 4 * 500 = 3000.
                    Assert.Equal(3000D, Form.Chart1.Series("Map #1 / TPS E").Points(5).XValue)
                    ' Series TPS A follows angle column 5: Ign2AngleTps5 point 4 is 50 + 40 + 3 *
                    ' 3 = 99 tenths = 9.9, where column 1 would give 5.9.
                    Assert.Equal(9.9D, CDec(Form.Chart2.Series("Map #2 / TPS A").Points(4).YValues(0)))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ReadOfAnErasedControllerSaysTheDataExceedsTheLimits()
        Using standIn As New StandIn()
            OnFormThread(
                Sub()
                    Connect(standIn)
                    ' Every byte at 0xFF puts values outside the boxes' ranges, such as 255 for a
                    ' TPS point whose box stops at 100. Exactly one message is expected.
                    Assert.Equal({"Some data points exceeds limits."}, Messages(Sub() Form.ButtonRead.PerformClick()))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub WriteStoresTheFormAndARereadWriteKeepsTheImage()
        Dim original As Byte() = CalibrationImage()
        Using standIn As New StandIn(original)
            OnFormThread(
                Sub()
                    Connect(standIn)
                    Form.ButtonRead.PerformClick()
                    Assert.Equal({"The calibration is written."}, Messages(Sub() Form.ButtonWrite.PerformClick()))
                    ' A read followed by an unchanged write must leave every byte equal, including
                    ' the 0xFF bytes the form never shows.
                    Assert.Equal(original, standIn.Image)

                    Form.RevLimit1.Value = 12345
                    Form.StaticAngle.Value = 7.5D
                    Form.Advance.Value = -3.5D
                    Form.StartingRetard.Value = 6.5D
                    SetValues(Form.Ign2AngleTps3.Angle, 33.3D)
                    Messages(Sub() Form.ButtonWrite.PerformClick())
                    Dim image As Byte() = standIn.Image
                    ' 12345 = 0x3039, stored high byte first.
                    Assert.Equal({&H30, &H39}, image.Skip(REV_LIMIT_1_ADDR).Take(2).Select(Function(b) CInt(b)))
                    ' These are tenths again: 7.5 is stored as 75, and 6.5 below as 65.
                    Assert.Equal({0, 75}, image.Skip(STATIC_ANGLE_ADDR).Take(2).Select(Function(b) CInt(b)))
                    ' -3.5 is -35 tenths, stored as 256 - 35 = 221 = 0xDD.
                    Assert.Equal(&HDD, CInt(image(ADVANCE_ADDR)))
                    Assert.Equal({0, 65}, image.Skip(STARTING_RETARD_ADDR).Take(2).Select(Function(b) CInt(b)))
                    ' Column 3 starts 2 * 40 = 80 bytes in, and its first point 33.3 is 333 = 1 *
                    ' 256 + 77.
                    Assert.Equal({1, 77}, image.Skip(IGN_MAP2_ANGLE_ADDR + 80).Take(2).Select(Function(b) CInt(b)))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub WriteWithFallingTpsPointsWritesNothing()
        Dim original As Byte() = CalibrationImage()
        Using standIn As New StandIn(original)
            OnFormThread(
                Sub()
                    Connect(standIn)
                    Form.ButtonRead.PerformClick()
                    ' Only the first three boxes change, and the equal 20s fail the check. The
                    ' RevLimit1 edit shows that no other field is sent either.
                    SetValues(Form.Ign1Tps.Tps, 10, 20, 20)
                    Form.RevLimit1.Value = 1
                    Assert.Equal({"The TPS points must rise from one to the next."}, Messages(Sub() Form.ButtonWrite.PerformClick()))
                    Assert.Equal(original, standIn.Image)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DescriptionIsWrittenPaddedAndCancelWritesNothing()
        Dim original As Byte() = CalibrationImage()
        Using standIn As New StandIn(original)
            OnFormThread(
                Sub()
                    Connect(standIn)
                    ' No text is given, so the image stays as it was.
                    Messages(Sub() Form.ButtonDescription.PerformClick())
                    Assert.Equal(original, standIn.Image)

                    Messages(Sub() Form.ButtonDescription.PerformClick(), "Street")
                    Assert.Equal("Street          ", Text.Encoding.ASCII.GetString(standIn.Image, 0, 16))
                    Assert.Equal("Street          ", Form.LabelDescription.Text)
                    Assert.Equal(original.Skip(16), standIn.Image.Skip(16))

                    ' Once the controller stops answering, the description click must still return
                    ' within 5 seconds, with each unanswered byte costing up to the 1000 ms read
                    ' timeout.
                    standIn.StopAnswering()
                    Dim watch As Stopwatch = Stopwatch.StartNew()
                    Messages(Sub() Form.ButtonDescription.PerformClick(), "Touring")
                    Assert.InRange(watch.ElapsedMilliseconds, 0, 5000)
                End Sub)
        End Using
    End Sub

End Class
