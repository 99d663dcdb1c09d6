Module device_mod

    Public Const DEVICE_NAME As String = "PSR-C01H"
    Public Const DEVICE_CODE As UInt16 = 503

    'EEPROM Address Mapping Parameter
    Public Const DESCRIPTION_ADDR As UInt16 = 0
    ''' <summary>
    ''' Each address is a byte offset into the stored calibration. In the hex string, a byte at
    ''' address A takes characters 2A and 2A+1, so STATIC_ANGLE_ADDR 16 starts at character 32.
    ''' ShowCalibration reads only the tables' start addresses from these constants and literal
    ''' offsets for the rest, and CollectCalibration uses a fixed append order that matches them.
    ''' Moving a field therefore means changing both methods by hand.
    ''' </summary>
    Public Const STATIC_ANGLE_ADDR As UInt16 = 16
    Public Const REV_LIMIT_1_ADDR As UInt16 = 18 '16bit
    Public Const REV_LIMIT_2_ADDR As UInt16 = 20 '16 bit
    Public Const DELAY_COMP_ADDR As UInt16 = 22
    Public Const SELECTED_IGN_MAP_ADDR As UInt16 = 23
    Public Const TPS_POINT_VALUE_ADDR As UInt16 = 24 '5 point
    Public Const NR_IGN_POINTS_1_ADDR As UInt16 = 29  '2 map
    Public Const NR_IGN_POINTS_2_ADDR As UInt16 = 30  '2 map
    ''' <summary>
    ''' The five 20-point angle columns of a map follow one another, one column per TPS point, each
    ''' 40 bytes long. Map 1 columns start at 31, 71, 111, 151 and 191, and the last one ends at
    ''' 230, just before map 2 begins.
    ''' </summary>
    Public Const IGN_MAP1_ANGLE_ADDR As UInt16 = 31 'First table angle data  '16bit 2 byte * 20 rpm * 5 tps = 200 Byte
    Public Const IGN_MAP2_ANGLE_ADDR As UInt16 = 231 'Second table angle data '16bit, 2 byte * 20 rpm * 5 tps = 200 Byte
    Public Const IGN_MAP1_REV_ADDR As UInt16 = 431  '16bit 2 byte * 20 rpm point = 40 byte
    Public Const IGN_MAP2_REV_ADDR As UInt16 = 471  '16bit 2 byte * 20 rpm point = 40 byte
    Public Const TPS_MIN_ADDR As UInt16 = 511 '16bit
    Public Const TPS_MAX_ADDR As UInt16 = 513 '16bit
    Public Const ADVANCE_ADDR As UInt16 = 515 'signed
    Public Const IGN_MAP_SW_ENABLE_ADDR As UInt16 = 516 'disable / enable second map
    Public Const PJ_INVERT_ADDR As UInt16 = 517
    Public Const PJ_REV_ADDR As UInt16 = 518 '16bit 2 byte * 4 rpm point = 8 byte
    Public Const PJ_TPS_ADDR As UInt16 = 526 '1 byte * 4 point = 4 byte
    Public Const KICKBACK_PROTECTION_ENABLE_ADDR As UInt16 = 530
    Public Const LOBE_LENGTH_ADDR As UInt16 = 531
    Public Const MIN_STARTING_RPM_ADDR As UInt16 = 533 ' 16bit
    Public Const STARTING_RETARD_ADDR As UInt16 = 535
    Public Const NR_PJ_POINTS_ADDR As UInt16 = 537
    Public Const GPO1_INVERT_ADDR As UInt16 = 538
    Public Const GPO1_RPM_ADDR As UInt16 = 539 ' unsigned int
    Public Const GPO1_TPS_ADDR As UInt16 = 541
    Public Const PULSE_REV_ADDR As UInt16 = 542
    Public Const KILL_TIME_ADDR As UInt16 = 543
    Public Const INVERT_PICKUP_POLARITY_ADDR As UInt16 = 544
    ''' <summary>
    ''' Addresses 0 through 544 are packed with no gaps, so 545 is the calibration's byte count and
    ''' a complete hex string is 1090 characters long.
    ''' </summary>
    Public Const LAST_AVR_ADDR As UInt16 = 545

    ''' <summary>
    ''' Bounds 0 to 2048 give 2049 bytes, more than the 545 the calibration layout covers.
    ''' </summary>
    Public dataArray(2048) As Byte
    Public avrEepDataString As String
    Public dataArraySize As UInt32

    ''' <summary>
    ''' Fills the form controls from a hex string, two characters per byte, reading each field at
    ''' twice its address. Any failure jumps to the single catch. Examples are a string shorter than
    ''' 1090 characters, a non-hex pair, or a value outside a NumericUpDown's range, which makes its
    ''' Value setter throw. Controls filled before the failing field keep their new values and the
    ''' rest keep their old ones.
    ''' </summary>
    Public Sub ShowCalibration(ByVal dataString As String)
        Try
            Form1.LabelDescription.Text = ""

            'Description
            Dim cc As Byte
            For cc = 0 To 15
                ' Characters 0 to 31 are parsed base 16 one pair at a time, and each byte becomes
                ' a character through Chr. All 16 characters are appended, including any padding
                ' spaces written by CollectCalibration.
                Form1.LabelDescription.Text &= Chr(Convert.ToByte(dataString.Substring((cc * 2), 2), 16))
            Next

            'Static Angle
            Form1.StaticAngle.Value = Convert16StrToDec(dataString.Substring(32, 4)) / 10

            ''Rev limit
            Form1.RevLimit1.Value = Convert16StrToDec(dataString.Substring(36, 4))
            Form1.RevLimit2.Value = Convert16StrToDec(dataString.Substring(40, 4))

            'Delay comp
            Form1.DelayComp.Value = ConvertStrToDec(dataString.Substring(44, 2))

            'Ignition Map
            Form1.IgnitionMap.Value = ConvertStrToDec(dataString.Substring(46, 2))


            'Map1 TPS
            Dim cnt As Byte
            ' TPS points are single bytes at addresses 24 to 28, so point cnt sits at character
            ' (24+cnt)*2. The controls are taken at positions 1 to 5, hence cnt + 1.
            Dim mTps As ClassDrawIgnMap = Form1.Ign1Tps
            Dim numBox As NumericUpDown
            For cnt = 0 To 4
                numBox = mTps.Tps.Item(cnt + 1)
                numBox.Value = ConvertStrToDec(dataString.Substring((TPS_POINT_VALUE_ADDR + cnt) * 2, 2))
            Next

            'NR_IGN_POINTS 1
            Form1.NrIgnPointsMap1.Value = ConvertStrToDec(dataString.Substring(58, 2))

            'NR_IGN_POINTS 2
            Form1.NrIgnPointsMap2.Value = ConvertStrToDec(dataString.Substring(60, 2))

            'Map1 Tps1 Values
            Dim nbox As NumericUpDown
            Dim map1Tps1 As ClassDrawIgnMap = Form1.Ign1AngleTps1
            For cnt = 0 To 19
                nbox = map1Tps1.Angle.Item(cnt + 1)
                ' Each angle is a 16-bit value in tenths of a degree, with rpm points two bytes
                ' apart. For column 1, point cnt=3 starts at byte 31+6=37, which is character 74,
                ' and a stored 125 shows as 12.5.
                nbox.Value = Convert16StrToDec(dataString.Substring((IGN_MAP1_ANGLE_ADDR + cnt * 2) * 2, 4)) / 10
            Next
            'Map1 Tps2 Values
            Dim map1Tps2 As ClassDrawIgnMap = Form1.Ign1AngleTps2
            For cnt = 0 To 19
                nbox = map1Tps2.Angle.Item(cnt + 1)
                ' Column 2 begins 40 bytes after column 1 (20 points × 2 bytes), so its point 0
                ' starts at byte 71, which is character 142.
                nbox.Value = Convert16StrToDec(dataString.Substring((71 + cnt * 2) * 2, 4)) / 10
            Next
            'Map1 Tps3 Values
            Dim map1Tps3 As ClassDrawIgnMap = Form1.Ign1AngleTps3
            For cnt = 0 To 19
                nbox = map1Tps3.Angle.Item(cnt + 1)
                nbox.Value = Convert16StrToDec(dataString.Substring((111 + cnt * 2) * 2, 4)) / 10
            Next
            'Map1 Tps4 Values
            Dim map1Tps4 As ClassDrawIgnMap = Form1.Ign1AngleTps4
            For cnt = 0 To 19
                nbox = map1Tps4.Angle.Item(cnt + 1)
                nbox.Value = Convert16StrToDec(dataString.Substring((151 + cnt * 2) * 2, 4)) / 10
            Next
            'Map1 Tps5 Values
            Dim map1Tps5 As ClassDrawIgnMap = Form1.Ign1AngleTps5
            For cnt = 0 To 19
                nbox = map1Tps5.Angle.Item(cnt + 1)
                nbox.Value = Convert16StrToDec(dataString.Substring((191 + cnt * 2) * 2, 4)) / 10
            Next

            'Map2 Tps1 Values
            Dim map2Tps1 As ClassDrawIgnMap = Form1.Ign2AngleTps1
            For cnt = 0 To 19
                nbox = map2Tps1.Angle.Item(cnt + 1)
                ' Map 2 repeats map 1's column layout 200 bytes later, starting at address 231,
                ' which is character 462.
                nbox.Value = Convert16StrToDec(dataString.Substring((IGN_MAP2_ANGLE_ADDR + cnt * 2) * 2, 4)) / 10
            Next
            'Map2 Tps2 Values
            Dim map2Tps2 As ClassDrawIgnMap = Form1.Ign2AngleTps2
            For cnt = 0 To 19
                nbox = map2Tps2.Angle.Item(cnt + 1)
                nbox.Value = Convert16StrToDec(dataString.Substring((271 + cnt * 2) * 2, 4)) / 10
            Next
            'Map2 Tps3 Values
            Dim map2Tps3 As ClassDrawIgnMap = Form1.Ign2AngleTps3
            For cnt = 0 To 19
                nbox = map2Tps3.Angle.Item(cnt + 1)
                nbox.Value = Convert16StrToDec(dataString.Substring((311 + cnt * 2) * 2, 4)) / 10
            Next
            'Map2 Tps4 Values
            Dim map2Tps4 As ClassDrawIgnMap = Form1.Ign2AngleTps4
            For cnt = 0 To 19
                nbox = map2Tps4.Angle.Item(cnt + 1)
                nbox.Value = Convert16StrToDec(dataString.Substring((351 + cnt * 2) * 2, 4)) / 10
            Next
            'Map2 Tps5 Values
            Dim map2Tps5 As ClassDrawIgnMap = Form1.Ign2AngleTps5
            For cnt = 0 To 19
                nbox = map2Tps5.Angle.Item(cnt + 1)
                nbox.Value = Convert16StrToDec(dataString.Substring((391 + cnt * 2) * 2, 4)) / 10
            Next

            'Map1 Rpm
            Dim rpmMap1 As ClassDrawIgnMap = Form1.Ign1Rpm
            For cnt = 0 To 19
                nbox = rpmMap1.Rpm.Item(cnt + 1)
                ' Rpm breakpoints are whole 16-bit values with no scaling; map 1's twenty points
                ' occupy bytes 431 to 470.
                nbox.Value = Convert16StrToDec(dataString.Substring((IGN_MAP1_REV_ADDR + cnt * 2) * 2, 4))
            Next

            'Map2 Rpm
            Dim rpmMap2 As ClassDrawIgnMap = Form1.Ign2Rpm
            For cnt = 0 To 19
                nbox = rpmMap2.Rpm.Item(cnt + 1)
                ' Map 2's rpm points follow directly, at bytes 471 to 510.
                nbox.Value = Convert16StrToDec(dataString.Substring((IGN_MAP2_REV_ADDR + cnt * 2) * 2, 4))
            Next

            'TPS min
            Form1.TpsClose.Value = Convert16StrToDec(dataString.Substring(1022, 4))

            'TPS max
            Form1.TpsOpen.Value = Convert16StrToDec(dataString.Substring(1026, 4))

            'Advance
            Form1.Advance.Value = ConvertStrToSignedDec(dataString.Substring(1030, 2)) / 10

            'Map Switch Enable
            Form1.MapSwitch.Checked = ConvertStrToDec(dataString.Substring(1032, 2))

            'PjInvert
            Form1.PjInvert.Checked = ConvertStrToDec(dataString.Substring(1034, 2))

            ' Map PJ Rpm
            Dim rpmMapPj As ClassDrawIgnMap = Form1.PjRpm
            For cnt = 0 To 3
                nbox = rpmMapPj.Rpm.Item(cnt + 1)
                ' The four PJ rpm points are 16-bit values at bytes 518 to 525.
                nbox.Value = Convert16StrToDec(dataString.Substring((PJ_REV_ADDR + cnt * 2) * 2, 4))
            Next

            ' Map PJ TPS
            Dim tpsMapPj As ClassDrawIgnMap = Form1.PjTps
            For cnt = 0 To 3
                nbox = tpsMapPj.Tps.Item(cnt + 1)
                ' The four PJ TPS points are one byte each, at bytes 526 to 529.
                nbox.Value = ConvertStrToDec(dataString.Substring((PJ_TPS_ADDR + cnt) * 2, 2))
            Next

            'KickbackEnable
            Form1.KickbackEnable.Checked = ConvertStrToDec(dataString.Substring(1060, 2))

            'LobeLength
            Form1.LobeLength.Value = Convert16StrToDec(dataString.Substring(1062, 4)) / 10

            'MinStartingRPM
            Form1.MinStartingRpm.Value = Convert16StrToDec(dataString.Substring(1066, 4))

            'StartingRetard
            Form1.StartingRetard.Value = Convert16StrToDec(dataString.Substring(1070, 4)) / 10

            'NrPJPoints
            Form1.NrPjPoints.Value = ConvertStrToSignedDec(dataString.Substring(1074, 2))

            'Gpo1Invert
            Form1.Gpo1Invert.Checked = ConvertStrToDec(dataString.Substring(1076, 2))

            'Gpo1Rpm
            Form1.Gpo1Rpm.Value = Convert16StrToDec(dataString.Substring(1078, 4))

            'Gpo1Tps
            Form1.Gpo1Tps.Value = ConvertStrToSignedDec(dataString.Substring(1082, 2))

            'PulsesPer Rev
            Form1.PulsesPerRev.Value = ConvertStrToSignedDec(dataString.Substring(1084, 2))

            'KillTime
            Form1.KillTime.Value = ConvertStrToSignedDec(dataString.Substring(1086, 2))

            'InvertPickupPolarity
            Form1.InvertPickupPolarity.Checked = ConvertStrToSignedDec(dataString.Substring(1088, 2))

        Catch
            ' Reached by any exception in the body, not only by a value out of range.
            MsgBox("Some data points exceeds limits.", MsgBoxStyle.OkOnly, "Error!")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the hex string by appending fields in address order; since the addresses are
    ''' contiguous, append order alone places each field, and a full run yields 1090 characters.
    ''' Angles, static angle, advance, lobe length and starting retard are multiplied by 10 before
    ''' encoding. Checkboxes are written as Checked And 1: True is -1 in Visual Basic, so -1 And 1
    ''' gives 1, while False gives 0.
    ''' </summary>
    Public Function CollectCalibration() As String
        Dim str As String = ""

        Try
            Dim dsc As String = Form1.LabelDescription.Text

            Dim myChar As Integer
            Dim spcLen As Byte

            'Normalize string length
            If dsc.Length < 16 Then
                ' The loop runs from the current length to 15, so "ABC" (length 3) gets 13 spaces
                ' and reaches 16. A longer text is not cut here, but only its first 16 characters
                ' are encoded below.
                For spcLen = dsc.Length To 15
                    dsc &= " "
                Next spcLen
            End If

            'Description
            Dim cc As Byte
            For cc = 0 To 15
                ' Asc gives the character code; a code above 255 makes Convert.ToByte throw, which
                ' lands in the catch.
                myChar = Asc(dsc.Substring(cc, 1))
                str &= ConvertDecToStr(Convert.ToByte(myChar))
            Next

            'Static Angle
            str &= Convert16DecToStr(Form1.StaticAngle.Value * 10)

            ''Rev limit
            str &= Convert16DecToStr(Form1.RevLimit1.Value)
            str &= Convert16DecToStr(Form1.RevLimit2.Value)

            'Delay comp
            str &= ConvertDecToStr(Form1.DelayComp.Value)

            'Ignition Map
            str &= ConvertDecToStr(Form1.IgnitionMap.Value)

            'Map1 TPS
            Dim cnt As Byte
            Dim mTps As ClassDrawIgnMap = Form1.Ign1Tps
            Dim numBox As NumericUpDown
            For cnt = 0 To 4
                numBox = mTps.Tps.Item(cnt + 1)
                ' The five one-byte TPS points go to addresses 24 to 28, the same bytes
                ' ShowCalibration reads them from.
                str &= ConvertDecToStr(numBox.Value)
            Next

            'NR_IGN_POINTS 1
            str &= ConvertDecToStr(Form1.NrIgnPointsMap1.Value)

            'NR_IGN_POINTS 2
            str &= ConvertDecToStr(Form1.NrIgnPointsMap2.Value)

            'Map1 Tps1 Values
            Dim nbox As NumericUpDown
            Dim map1Tps1 As ClassDrawIgnMap = Form1.Ign1AngleTps1
            For cnt = 0 To 19
                nbox = map1Tps1.Angle.Item(cnt + 1)
                ' A shown angle of 12.5 becomes 125 before being encoded as a 16-bit value.
                str &= Convert16DecToStr(nbox.Value * 10)
            Next
            'Map1 Tps2 Values
            Dim map1Tps2 As ClassDrawIgnMap = Form1.Ign1AngleTps2
            For cnt = 0 To 19
                nbox = map1Tps2.Angle.Item(cnt + 1)
                str &= Convert16DecToStr(nbox.Value * 10)
            Next
            'Map1 Tps3 Values
            Dim map1Tps3 As ClassDrawIgnMap = Form1.Ign1AngleTps3
            For cnt = 0 To 19
                nbox = map1Tps3.Angle.Item(cnt + 1)
                str &= Convert16DecToStr(nbox.Value * 10)
            Next
            'Map1 Tps4 Values
            Dim map1Tps4 As ClassDrawIgnMap = Form1.Ign1AngleTps4
            For cnt = 0 To 19
                nbox = map1Tps4.Angle.Item(cnt + 1)
                str &= Convert16DecToStr(nbox.Value * 10)
            Next
            'Map1 Tps5 Values
            Dim map1Tps5 As ClassDrawIgnMap = Form1.Ign1AngleTps5
            For cnt = 0 To 19
                nbox = map1Tps5.Angle.Item(cnt + 1)
                str &= Convert16DecToStr(nbox.Value * 10)
            Next

            'Map2 Tps1 Values
            Dim map2Tps1 As ClassDrawIgnMap = Form1.Ign2AngleTps1
            For cnt = 0 To 19
                nbox = map2Tps1.Angle.Item(cnt + 1)
                str &= Convert16DecToStr(nbox.Value * 10)
            Next
            'Map2 Tps2 Values
            Dim map2Tps2 As ClassDrawIgnMap = Form1.Ign2AngleTps2
            For cnt = 0 To 19
                nbox = map2Tps2.Angle.Item(cnt + 1)
                str &= Convert16DecToStr(nbox.Value * 10)
            Next
            'Map2 Tps3 Values
            Dim map2Tps3 As ClassDrawIgnMap = Form1.Ign2AngleTps3
            For cnt = 0 To 19
                nbox = map2Tps3.Angle.Item(cnt + 1)
                str &= Convert16DecToStr(nbox.Value * 10)
            Next
            'Map2 Tps4 Values
            Dim map2Tps4 As ClassDrawIgnMap = Form1.Ign2AngleTps4
            For cnt = 0 To 19
                nbox = map2Tps4.Angle.Item(cnt + 1)
                str &= Convert16DecToStr(nbox.Value * 10)
            Next
            'Map2 Tps5 Values
            Dim map2Tps5 As ClassDrawIgnMap = Form1.Ign2AngleTps5
            For cnt = 0 To 19
                nbox = map2Tps5.Angle.Item(cnt + 1)
                str &= Convert16DecToStr(nbox.Value * 10)
            Next

            'Map1 Rpm
            Dim rpmMap1 As ClassDrawIgnMap = Form1.Ign1Rpm
            For cnt = 0 To 19
                nbox = rpmMap1.Rpm.Item(cnt + 1)
                ' Rpm points are written unscaled, two bytes each.
                str &= Convert16DecToStr(nbox.Value)
            Next

            'Map2 Rpm
            Dim rpmMap2 As ClassDrawIgnMap = Form1.Ign2Rpm
            For cnt = 0 To 19
                nbox = rpmMap2.Rpm.Item(cnt + 1)
                str &= Convert16DecToStr(nbox.Value)
            Next

            'TPS min
            str &= Convert16DecToStr(Form1.TpsClose.Value)

            'TPS max
            str &= Convert16DecToStr(Form1.TpsOpen.Value)

            'Advance
            str &= ConvertSignedDecToStr(Form1.Advance.Value * 10)

            'Map Switch Enable
            str &= ConvertDecToStr(Form1.MapSwitch.Checked And 1)

            'PJ Invert
            str &= ConvertDecToStr(Form1.PjInvert.Checked And 1)

            'PJ Rpm
            Dim rpmMapPj As ClassDrawIgnMap = Form1.PjRpm
            For cnt = 0 To 3
                nbox = rpmMapPj.Rpm.Item(cnt + 1)
                ' The four PJ rpm points are 16-bit each and fill bytes 518 to 525.
                str &= Convert16DecToStr(nbox.Value)
            Next

            'PJ Tps
            Dim tpsMapPj As ClassDrawIgnMap = Form1.PjTps
            For cnt = 0 To 3
                numBox = tpsMapPj.Tps.Item(cnt + 1)
                str &= ConvertDecToStr(numBox.Value)
            Next

            'KickbackEn
            str &= ConvertDecToStr(Form1.KickbackEnable.Checked And 1)

            'LobeLength
            str &= Convert16DecToStr(Form1.LobeLength.Value * 10)

            'MinStartRpm
            str &= Convert16DecToStr(Form1.MinStartingRpm.Value)

            'StartingRetard
            str &= Convert16DecToStr(Form1.StartingRetard.Value * 10)

            'NrPjPoints
            str &= ConvertDecToStr(Form1.NrPjPoints.Value)

            'Gpo1Invert
            str &= ConvertDecToStr(Form1.Gpo1Invert.Checked And 1)

            'Gpo1Rpm
            str &= Convert16DecToStr(Form1.Gpo1Rpm.Value)

            'Gpo1Tps
            str &= ConvertDecToStr(Form1.Gpo1Tps.Value)

            'PulsesPer Rev
            str &= ConvertDecToStr(Form1.PulsesPerRev.Value)

            'KillTime
            str &= ConvertDecToStr(Form1.KillTime.Value)

            'InvertPPolarity
            str &= ConvertDecToStr(Form1.InvertPickupPolarity.Checked And 1)

        Catch ex As Exception
            ' Shown for any exception. The str built up to the failing field is still returned, so
            ' the caller gets a string shorter than a full calibration.
            MsgBox("Data collection error!", MsgBoxStyle.OkOnly, "Error!")
        End Try

        Return str

    End Function

    ''' <summary>
    ''' Calls AVR_SetAddress with DESCRIPTION_ADDR, then calls AVR_ReadEeprom 16 times
    ''' and turns each byte into a character with Chr. comErr is checked after each call. A 1 after
    ''' the address call returns an empty string, and a 1 during reading stops the loop and returns
    ''' only the characters read before it.
    ''' </summary>
    Public Function ReadDescriptionFromAvr() As String
        Dim byteval As Byte
        Dim str As String = ""
        AVR_SetAddress(DESCRIPTION_ADDR)
        If comErr = 1 Then Return str
        Dim i As Byte
        For i = 0 To 15
            byteval = AVR_ReadEeprom()
            If comErr = 1 Then Exit For
            str &= Chr(byteval)
        Next
        Return str
    End Function

    ''' <summary>
    ''' Pads the text with spaces to 16 characters the same way CollectCalibration does. After
    ''' AVR_SetAddress(DESCRIPTION_ADDR) it sends one byte per character through 16 AVR_WriteEeprom
    ''' calls, so only the first 16 characters of a longer text are sent.
    ''' comErr is checked as in ReadDescriptionFromAvr: a 1 after the address call sends nothing,
    ''' and a 1 during writing stops the loop.
    ''' </summary>
    Public Sub WriteDescriptionToAvr(ByVal str As String)
        Dim byteval As Byte
        AVR_SetAddress(DESCRIPTION_ADDR)
        If comErr = 1 Then Return

        'Normalize string length
        If str.Length < 16 Then
            Dim spcLen As Byte

            For spcLen = str.Length To 15
                str &= " "
            Next spcLen
        End If

        Dim i As Byte
        For i = 0 To 15
            ' An Asc result above 255 can't be stored in a Byte and raises an OverflowException,
            ' which this method does not catch.
            byteval = Asc(str.Substring(i, 1))
            AVR_WriteEeprom(byteval)
            If comErr = 1 Then Exit For
        Next
    End Sub

    ''' <summary>
    ''' Only DEVICE_CODE gives DEVICE_NAME; any other code returns "****".
    ''' </summary>
    Public Function GetDeviceName(ByVal Device As UInt32) As String
        Select Case Device
            Case DEVICE_CODE
                Return DEVICE_NAME
        End Select
        Return "****"
    End Function

    ''' <summary>
    ''' Checks that the five map 1 TPS points rise strictly from position 1 to 5. It returns 0 when
    ''' they do and 1 at the first pair that does not. The function has no As clause, so the Byte
    ''' comes back as Object.
    ''' </summary>
    Public Function ControlTpsPoints()
        Dim i As Byte
        Dim firstTps As Byte
        Dim secondTps As Byte

        'returncode
        Dim rc As Byte = 0

        Dim mTps As ClassDrawIgnMap = Form1.Ign1Tps
        Dim numBox As NumericUpDown
        For i = 1 To 4
            numBox = mTps.Tps.Item(i)
            ' Convert.ToByte rounds the decimal value and throws OverflowException above 255, and
            ' nothing here catches it.
            firstTps = Convert.ToByte(numBox.Value)
            numBox = mTps.Tps.Item(i + 1)
            secondTps = Convert.ToByte(numBox.Value)

            ' Relational operators share one precedence and group left to right, so this reads
            ' (firstTps < secondTps) = False. It therefore fails on equal points as well as
            ' falling ones: 10, 20, 20 fails at pair 2.
            If firstTps < secondTps = False Then
                rc = 1
                Exit For
            End If

        Next
        ControlTpsPoints = rc
    End Function

    ''' <summary>
    ''' The same strict-rise check for map 1 rpm points, but only over the first NrIgnPointsMap1
    ''' points; points beyond that count are never compared.
    ''' </summary>
    Public Function ControlRpmPointsMap1()
        Dim i As Byte
        Dim firstPoint As Integer
        Dim secondPoint As Integer

        'returncode
        Dim rc As Byte = 0

        Dim mRpm As ClassDrawIgnMap = Form1.Ign1Rpm
        Dim numBox As NumericUpDown

        ' With a count of 3 the loop compares points 1–2 and 2–3. With a count of 1 the upper
        ' bound is 0, so the loop does not run and rc stays 0.
        For i = 1 To Form1.NrIgnPointsMap1.Value - 1
            numBox = mRpm.Rpm.Item(i)
            firstPoint = numBox.Value
            numBox = mRpm.Rpm.Item(i + 1)
            secondPoint = numBox.Value

            ' Equal neighbours count as out of order, as in ControlTpsPoints.
            If firstPoint < secondPoint = False Then
                rc = 1
                Exit For
            End If
        Next
        ControlRpmPointsMap1 = rc
    End Function

    ''' <summary>
    ''' Works like ControlRpmPointsMap1 but on Ign2Rpm, bounded by NrIgnPointsMap2.
    ''' </summary>
    Public Function ControlRpmPointsMap2()
        Dim i As Byte
        Dim firstPoint As Integer
        Dim secondPoint As Integer

        'returncode
        Dim rc As Byte = 0

        Dim mRpm As ClassDrawIgnMap = Form1.Ign2Rpm
        Dim numBox As NumericUpDown

        ' A count of 20 compares all nineteen neighbouring pairs, from 1–2 up to 19–20.
        For i = 1 To Form1.NrIgnPointsMap2.Value - 1
            numBox = mRpm.Rpm.Item(i)
            firstPoint = numBox.Value
            numBox = mRpm.Rpm.Item(i + 1)
            secondPoint = numBox.Value

            If firstPoint < secondPoint = False Then
                rc = 1
                Exit For
            End If
        Next
        ControlRpmPointsMap2 = rc
    End Function

    ''' <summary>
    ''' Checks that all four PJ rpm points rise strictly, whatever NrPjPoints holds. It returns 0
    ''' when they are in order and 1 when a pair is equal or falling.
    ''' </summary>
    Public Function ControlRpmPointsPj()
        Dim i As Byte
        Dim firstPoint As Integer
        Dim secondPoint As Integer

        'returncode
        Dim rc As Byte = 0

        Dim mRpm As ClassDrawIgnMap = Form1.PjRpm
        Dim numBox As NumericUpDown

        ' Three pairs are compared: 1–2, 2–3 and 3–4.
        For i = 1 To 3
            numBox = mRpm.Rpm.Item(i)
            firstPoint = numBox.Value
            numBox = mRpm.Rpm.Item(i + 1)
            secondPoint = numBox.Value

            If firstPoint < secondPoint = False Then
                rc = 1
                Exit For
            End If
        Next
        ControlRpmPointsPj = rc
    End Function
End Module
