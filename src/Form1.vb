''' <summary>
''' Lays out the map tables through ClassDrawIgnMap on load and drives the controller through
''' serial_mod. A read sets address 0, fetches LAST_AVR_ADDR bytes into dataArray, joins them as two
''' hex digits each and hands the string to ShowCalibration. A write checks the point tables, takes
''' the string from CollectCalibration and sends it back two digits per byte from address 0. The
''' shared comErr is checked after each serial call, and a failure ends the loop with a message.
''' Table edits, point counts and the line check boxes redraw the chart or switch its lines.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Ign1Tps, PjRpm and PjTps lack WithEvents, so their edits redraw nothing. The WithEvents
    ''' tables are the ones that Map_ValueChanged can name in its Handles clause.
    ''' </summary>
    Friend Ign1Tps As New ClassDrawIgnMap
    Friend WithEvents Ign1AngleTps1 As New ClassDrawIgnMap
    Friend WithEvents Ign1AngleTps2 As New ClassDrawIgnMap
    Friend WithEvents Ign1AngleTps3 As New ClassDrawIgnMap
    Friend WithEvents Ign1AngleTps4 As New ClassDrawIgnMap
    Friend WithEvents Ign1AngleTps5 As New ClassDrawIgnMap
    Friend WithEvents Ign2AngleTps1 As New ClassDrawIgnMap
    Friend WithEvents Ign2AngleTps2 As New ClassDrawIgnMap
    Friend WithEvents Ign2AngleTps3 As New ClassDrawIgnMap
    Friend WithEvents Ign2AngleTps4 As New ClassDrawIgnMap
    Friend WithEvents Ign2AngleTps5 As New ClassDrawIgnMap
    Friend WithEvents Ign1Rpm As New ClassDrawIgnMap
    Friend WithEvents Ign2Rpm As New ClassDrawIgnMap
    Friend PjRpm As New ClassDrawIgnMap
    Friend PjTps As New ClassDrawIgnMap

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ComboBoxPort.Items.AddRange(IO.Ports.SerialPort.GetPortNames())

        ' The TPS boxes run across at x = 76, 136, 196, 256 and 316, the same x as the five angle
        ' columns below them, so each TPS value heads its column. The rpm column sits at x = 10,
        ' and map 2 has no TPS row of its own.
        Ign1Tps.DrawTps(GroupBoxMap1, 5, 76, 54, True)
        Ign1Rpm.DrawRpm(GroupBoxMap1, 20, 10, 84)
        Ign1AngleTps1.DrawAngle(GroupBoxMap1, 76, 84)
        Ign1AngleTps2.DrawAngle(GroupBoxMap1, 136, 84)
        Ign1AngleTps3.DrawAngle(GroupBoxMap1, 196, 84)
        Ign1AngleTps4.DrawAngle(GroupBoxMap1, 256, 84)
        Ign1AngleTps5.DrawAngle(GroupBoxMap1, 316, 84)

        Ign2Rpm.DrawRpm(GroupBoxMap2, 20, 10, 84)
        Ign2AngleTps1.DrawAngle(GroupBoxMap2, 76, 84)
        Ign2AngleTps2.DrawAngle(GroupBoxMap2, 136, 84)
        Ign2AngleTps3.DrawAngle(GroupBoxMap2, 196, 84)
        Ign2AngleTps4.DrawAngle(GroupBoxMap2, 256, 84)
        Ign2AngleTps5.DrawAngle(GroupBoxMap2, 316, 84)

        PjRpm.DrawRpm(GroupBoxPj, 4, 100, 75)
        PjTps.DrawTps(GroupBoxPj, 4, 170, 75, False)

        ChartInit()
        DrawIgnChart()
    End Sub

    Private Sub ButtonConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonConnect.Click
        Dim code As UInt16
        OpenPort(ComboBoxPort.Text)
        ' A failed open leaves comErr at 1, so no device code is asked for. A read that gets no
        ' full answer also sets comErr to 1, and the branch below then closes the port.
        If comErr = 0 Then code = AVR_ReadDeviceCode()

        ButtonRead.Enabled = (comErr = 0)
        ButtonWrite.Enabled = (comErr = 0)
        ButtonDescription.Enabled = (comErr = 0)
        If comErr = 1 Then
            ClosePort()
            LabelDevice.Text = "Not connected"
            MsgBox("No controller answers on " & ComboBoxPort.Text & ".", MsgBoxStyle.OkOnly, "Error!")
            Return
        End If

        LabelDevice.Text = GetDeviceName(code)
        LabelDescription.Text = ReadDescriptionFromAvr()
    End Sub

    Private Sub ButtonRead_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonRead.Click
        Dim i As Integer
        AVR_SetAddress(0)
        ' The controller advances its address after each byte, so one SetAddress(0) serves the
        ' whole loop. A failed SetAddress sets comErr, and the loop exits before its first read.
        For i = 0 To LAST_AVR_ADDR - 1
            If comErr = 1 Then Exit For
            dataArray(i) = AVR_ReadEeprom()
        Next
        If comErr = 1 Then
            MsgBox("Reading the calibration failed.", MsgBoxStyle.OkOnly, "Error!")
            Return
        End If

        ' After a full loop i equals LAST_AVR_ADDR. Each byte adds two hex digits (236 gives
        ' "EC"), so the string has the exact length that ButtonWrite_Click requires.
        dataArraySize = i
        avrEepDataString = ""
        For i = 0 To dataArraySize - 1
            avrEepDataString &= ConvertDecToStr(dataArray(i))
        Next
        ShowCalibration(avrEepDataString)
        DrawIgnChart()
    End Sub

    Private Sub ButtonWrite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonWrite.Click
        Dim points As String = ""
        ' Only the first failing table is reported, in the order TPS, map 1, map 2, PJ, and
        ' nothing is sent while any of them fails.
        If ControlTpsPoints() = 1 Then
            points = "TPS"
        ElseIf ControlRpmPointsMap1() = 1 Then
            points = "Map 1 rpm"
        ElseIf ControlRpmPointsMap2() = 1 Then
            points = "Map 2 rpm"
        ElseIf ControlRpmPointsPj() = 1 Then
            points = "PJ rpm"
        End If
        If points <> "" Then
            MsgBox("The " & points & " points must rise from one to the next.", MsgBoxStyle.OkOnly, "Error!")
            Return
        End If

        Dim str As String = CollectCalibration()
        ' A string of any other length is dropped with no message and no write.
        If str.Length <> LAST_AVR_ADDR * 2 Then Return

        Dim i As Integer
        AVR_SetAddress(0)
        For i = 0 To LAST_AVR_ADDR - 1
            If comErr = 1 Then Exit For
            ' Pair i is taken from string positions 2i and 2i+1 ("2E" gives 46) and sent in
            ' address order from 0, matching the read.
            AVR_WriteEeprom(ConvertStrToDec(str.Substring(i * 2, 2)))
        Next
        If comErr = 1 Then
            MsgBox("Writing the calibration failed.", MsgBoxStyle.OkOnly, "Error!")
        Else
            MsgBox("The calibration is written.", MsgBoxStyle.OkOnly, DEVICE_NAME)
        End If
    End Sub

    Private Sub ButtonDescription_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonDescription.Click
        Dim description As String = InputBox("New description, 16 characters at most:", "Description", LabelDescription.Text)
        ' InputBox returns an empty string on Cancel, so Cancel and an empty entry both write
        ' nothing.
        If description = "" Then Return
        WriteDescriptionToAvr(description)
        LabelDescription.Text = ReadDescriptionFromAvr()
    End Sub

    Private Sub ChartLine_CheckedChanged() Handles CheckBoxMap1TpsA.CheckedChanged, CheckBoxMap1TpsB.CheckedChanged, CheckBoxMap1TpsC.CheckedChanged, CheckBoxMap1TpsD.CheckedChanged, CheckBoxMap1TpsE.CheckedChanged,
            CheckBoxMap2TpsA.CheckedChanged, CheckBoxMap2TpsB.CheckedChanged, CheckBoxMap2TpsC.CheckedChanged, CheckBoxMap2TpsD.CheckedChanged, CheckBoxMap2TpsE.CheckedChanged,
            CheckBoxCompareWithMap1.CheckedChanged, CheckBoxCompareWithMap2.CheckedChanged
        EnableDisableChartLine()
    End Sub

    Private Sub Map_ValueChanged() Handles Ign1AngleTps1.ValueChanged, Ign1AngleTps2.ValueChanged, Ign1AngleTps3.ValueChanged, Ign1AngleTps4.ValueChanged, Ign1AngleTps5.ValueChanged,
            Ign2AngleTps1.ValueChanged, Ign2AngleTps2.ValueChanged, Ign2AngleTps3.ValueChanged, Ign2AngleTps4.ValueChanged, Ign2AngleTps5.ValueChanged,
            Ign1Rpm.ValueChanged, Ign2Rpm.ValueChanged, NrIgnPointsMap1.ValueChanged, NrIgnPointsMap2.ValueChanged
        DrawIgnChart()
    End Sub

End Class
