Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Builds and refreshes two ignition-advance charts from values held in NumericUpDown controls on
''' Form1. ChartInit runs once and creates ten named line series on each chart: five solid ones for
''' the chart's own map and five dashed, disabled ones for overlaying the other map. DrawIgnChart
''' reads each map's rpm and angle points, pads them into fixed 22-slot arrays and binds every
''' series. It also sets each chart's X-axis range so that compared curves end at the same point.
''' EnableDisableChartLine turns series on or off from the checkboxes and then calls DrawIgnChart,
''' because the axis range depends on which comparison boxes are ticked. All three routines find
''' series only by their exact name strings, so the names here must stay identical everywhere.
''' </summary>
Module ChartMode

    ''' <summary>
    ''' Sets the fixed look of both charts and creates every series the other two routines look up
    ''' by name. Series.Add rejects a name that is already in the collection, so this has to run
    ''' once, before DrawIgnChart or EnableDisableChartLine touch any series.
    ''' </summary>
    Sub ChartInit()
        With Form1.Chart1.ChartAreas(0)
            ' The grid steps every 500 rpm while labels appear every 1000, so a 0–5500 axis shows
            ' 12 grid lines but only 6 labels (0, 1000 … 5000).
            .AxisX.Interval = 500
            .AxisX.LabelStyle.Interval = 1000
            .AxisX.LineWidth = 2
            .AxisX.MajorGrid.LineColor = Color.Silver
            .AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot

            ' On the Y axis the grid steps every 2.5 degrees of advance and labels every 5, the
            ' same half-step pattern as X; the Y range itself is never set and stays automatic.
            .AxisY.Interval = 2.5
            .AxisY.LabelStyle.Interval = 5
            .AxisY.LineWidth = 2
            .AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
            .AxisY.MajorGrid.LineColor = Color.Silver

            ' This setting only has an effect when 3D drawing is enabled on the chart area;
            ' nothing here turns 3D on.
            .Area3DStyle.IsRightAngleAxes = True

        End With


        ' The chart must already contain one series at index 0. That series is renamed instead of
        ' added, so its new name is free and matches the string key used later.
        With Form1.Chart1.Series(0)
            .Name = "Map #1 / TPS A"
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            ' Alpha 180 out of 255 makes each curve partly see-through, so crossing or overlaid
            ' curves stay visible beneath one another.
            .Color = System.Drawing.Color.FromArgb(180, Color.CornflowerBlue)

        End With

        ' From here on each series is created and then fetched back by its name string. A typo in
        ' any name would make the later lookups in DrawIgnChart and EnableDisableChartLine fail.
        Form1.Chart1.Series.Add("Map #1 / TPS B")
        With Form1.Chart1.Series("Map #1 / TPS B")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.Red)
        End With

        Form1.Chart1.Series.Add("Map #1 / TPS C")
        With Form1.Chart1.Series("Map #1 / TPS C")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.Orange)
        End With

        Form1.Chart1.Series.Add("Map #1 / TPS D")
        With Form1.Chart1.Series("Map #1 / TPS D")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.LimeGreen)
        End With

        Form1.Chart1.Series.Add("Map #1 / TPS E")
        With Form1.Chart1.Series("Map #1 / TPS E")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.Blue)
        End With

        ' These five series are the Map #2 overlay on Chart1. They are dashed to set them apart
        ' from Map #1's solid curves and start disabled. TPS A is SandyBrown, the same colour Map
        ' #2 TPS A has on Chart2, so that curve keeps its colour on both charts. B–E reuse Map
        ' #1's colours, so only the dash style tells them apart.
        Form1.Chart1.Series.Add("Map #2 / TPS A")
        With Form1.Chart1.Series("Map #2 / TPS A")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.SandyBrown)
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .Enabled = False
        End With

        ' On this overlay TPS B–E are drawn 1 pixel wide, while the overlay TPS A and all solid
        ' curves are 2 pixels wide.
        Form1.Chart1.Series.Add("Map #2 / TPS B")
        With Form1.Chart1.Series("Map #2 / TPS B")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 1
            .Color = System.Drawing.Color.FromArgb(180, Color.Red)
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .Enabled = False
        End With

        Form1.Chart1.Series.Add("Map #2 / TPS C")
        With Form1.Chart1.Series("Map #2 / TPS C")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 1
            .Color = System.Drawing.Color.FromArgb(180, Color.Orange)
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .Enabled = False
        End With

        Form1.Chart1.Series.Add("Map #2 / TPS D")
        With Form1.Chart1.Series("Map #2 / TPS D")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 1
            .Color = System.Drawing.Color.FromArgb(180, Color.LimeGreen)
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .Enabled = False
        End With

        Form1.Chart1.Series.Add("Map #2 / TPS E")
        With Form1.Chart1.Series("Map #2 / TPS E")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 1
            .Color = System.Drawing.Color.FromArgb(180, Color.Blue)
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .Enabled = False
        End With


        ' Chart2 gets the same axis steps and grid style as Chart1, so the two charts can be
        ' compared grid line for grid line.
        With Form1.Chart2.ChartAreas(0)
            .AxisX.Interval = 500
            .AxisX.LabelStyle.Interval = 1000
            .AxisX.LineWidth = 2
            .AxisX.MajorGrid.LineColor = Color.Silver
            .AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot

            .AxisY.Interval = 2.5
            .AxisY.LabelStyle.Interval = 5
            .AxisY.LineWidth = 2
            .AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
            .AxisY.MajorGrid.LineColor = Color.Silver

            .Area3DStyle.IsRightAngleAxes = True

        End With


        ' On Chart2 the roles are swapped: the first series becomes Map #2 TPS A, and Map #2 is
        ' the solid, always-present set.
        With Form1.Chart2.Series(0)
            .Name = "Map #2 / TPS A"
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.SandyBrown)

        End With

        Form1.Chart2.Series.Add("Map #2 / TPS B")
        With Form1.Chart2.Series("Map #2 / TPS B")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.Red)
        End With

        Form1.Chart2.Series.Add("Map #2 / TPS C")
        With Form1.Chart2.Series("Map #2 / TPS C")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.Orange)
        End With

        Form1.Chart2.Series.Add("Map #2 / TPS D")
        With Form1.Chart2.Series("Map #2 / TPS D")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.LimeGreen)
        End With

        Form1.Chart2.Series.Add("Map #2 / TPS E")
        With Form1.Chart2.Series("Map #2 / TPS E")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.Blue)
        End With

        ' The Map #1 overlay on Chart2 mirrors the Map #2 overlay on Chart1. TPS A keeps Map #1's
        ' CornflowerBlue, and B–E are dashed, 1 pixel wide and disabled until
        ' EnableDisableChartLine turns them on.
        Form1.Chart2.Series.Add("Map #1 / TPS A")
        With Form1.Chart2.Series("Map #1 / TPS A")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 2
            .Color = System.Drawing.Color.FromArgb(180, Color.CornflowerBlue)
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .Enabled = False
        End With

        Form1.Chart2.Series.Add("Map #1 / TPS B")
        With Form1.Chart2.Series("Map #1 / TPS B")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 1
            .Color = System.Drawing.Color.FromArgb(180, Color.Red)
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .Enabled = False
        End With

        Form1.Chart2.Series.Add("Map #1 / TPS C")
        With Form1.Chart2.Series("Map #1 / TPS C")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 1
            .Color = System.Drawing.Color.FromArgb(180, Color.Orange)
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .Enabled = False
        End With

        Form1.Chart2.Series.Add("Map #1 / TPS D")
        With Form1.Chart2.Series("Map #1 / TPS D")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 1
            .Color = System.Drawing.Color.FromArgb(180, Color.LimeGreen)
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .Enabled = False
        End With

        Form1.Chart2.Series.Add("Map #1 / TPS E")
        With Form1.Chart2.Series("Map #1 / TPS E")
            .ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            .BorderWidth = 1
            .Color = System.Drawing.Color.FromArgb(180, Color.Blue)
            .BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            .Enabled = False
        End With
    End Sub

    ''' <summary>
    ''' Rebinds all 20 series from the current control values. Chart1 is drawn first (Map #1 native,
    ''' then the Map #2 overlay), then Chart2 (Map #2 native, then the Map #1 overlay). The same two
    ''' arrays are refilled before every bind. Any exception, such as an out-of-range point count or
    ''' an rpm that does not fit UInt16, is swallowed by the Catch. Series bound before the failure
    ''' show new data, and the rest keep what they had.
    ''' </summary>
    Sub DrawIgnChart()
        ' Both arrays have slots 0–21. Slot 0 is an anchor at 0 rpm, slots 1..N hold the map's
        ' points, and the slots after N pad the curve out to the axis end. A map's point count N
        ' can therefore be at most 20, because slot N+1 is always written.
        Dim Angle(21) As Decimal
        Dim Rpm(21) As UInt16

        Dim tmpIgnMap As ClassDrawIgnMap
        Dim rpmCtrl As NumericUpDown
        Dim ctrl As NumericUpDown
        Dim i As Byte

        ' rpmMax is the right-hand end of the curves. It is computed once for Chart1, used for all
        ' ten Chart1 series, and then recomputed before Chart2.
        Dim rpmMax As UInt16 = 0

        ' An empty Catch ends this Try, so a failure anywhere below stops drawing without any
        ' message.
        Try


            ' Calculate RPM value max


            tmpIgnMap = Form1.Ign1Rpm
            ' Only the rpm at the last configured point (index N) is read, not a scan of all
            ' points. It is the largest rpm only if each map's rpm values rise with point index.
            rpmCtrl = tmpIgnMap.Rpm(Form1.NrIgnPointsMap1.Value)
            If rpmCtrl.Value > rpmMax Then
                rpmMax = CType(rpmCtrl.Value, UInt16)
            End If

            ' When Map #2 is overlaid on Chart1, its last rpm can raise rpmMax. Both maps' curves
            ' are then padded to the same end and the axis covers both.
            If Form1.CheckBoxCompareWithMap2.Checked = True Then
                tmpIgnMap = Form1.Ign2Rpm
                rpmCtrl = tmpIgnMap.Rpm(Form1.NrIgnPointsMap2.Value)
                If rpmCtrl.Value > rpmMax Then
                    rpmMax = CType(rpmCtrl.Value, UInt16)
                End If
            End If

            ' Draw Angle

            tmpIgnMap = Form1.Ign1Rpm
            ' Point numbers run from 1, matching the control indices. CType rounds the Decimal
            ' control value to a whole UInt16, so a negative rpm or one above 65535 cannot be
            ' converted.
            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i


            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            ' This covers the N = 20 case, where slot 21 is the slot right after the last point.
            ' When N is smaller, the block below overwrites this slot again.
            Rpm(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = rpmMax + 500

            ' With fewer than 20 points, every slot from N+1 to 20 is set to rpmMax and slot 21 to
            ' rpmMax+500. Example: N = 5, rpm 1000–5000, no comparison gives [0, 1000, 2000, 3000,
            ' 4000, 5000, 5000 ×15, 5500]. The padding points fall on one spot, so the line looks
            ' like it ends at 5000 and then runs flat to 5500.
            If Form1.NrIgnPointsMap1.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap1.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                ' The final slot always lands 500 rpm past the highest last point, which is also
                ' where the X axis ends.
                Rpm(21) = rpmMax + 500
            End If


            ' WARNING UPDATE scala
            Form1.Chart1.ChartAreas(0).AxisX.Minimum = 0
            ' With the example above the axis spans 0–5500, so the flat tail of every curve
            ' reaches the right edge of the chart.
            Form1.Chart1.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' The angle tables map to series letters in reverse order: Tps1 feeds TPS E, Tps2
            ' feeds TPS D, and so on until Tps5 feeds TPS A. The checkbox lettered A therefore
            ' shows the Tps5 table.
            tmpIgnMap = Form1.Ign1AngleTps1

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            ' Copying the first angle into slot 0 draws a flat line from 0 rpm to the first point
            ' instead of a slope from zero advance.
            Angle(0) = Angle(1)

            ' The slot after the last point repeats the last angle. For N = 20 this is the only
            ' tail value, paired with rpm slot 21.
            Angle(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap1.Value < 20 Then

                ' The loop starts at N, which just copies the last angle onto itself, and fills
                ' through 21. Example: angles 10, 15, 20, 25, 30 with N = 5 give [10, 10, 15, 20,
                ' 25, 30, 30 … 30], a horizontal tail at 30 degrees.
                For i = CType(Form1.NrIgnPointsMap1.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

                Next i
            End If

            ' Both arrays are bound whole, so every series always gets 22 points whatever N is.
            ' FastLine joins them in array order, and the repeated padding points add no visible
            ' segments.
            Form1.Chart1.Series("Map #1 / TPS E").Points.DataBindXY(Rpm, Angle)

            ' The rpm array is rebuilt here with the same values as for the previous curve. Every
            ' block rewrites all 22 slots of both arrays, so nothing from the previous curve or
            ' the other map is left behind.
            tmpIgnMap = Form1.Ign1Rpm

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(ctrl.Value, UInt16)
            Next i
            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap1.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap1.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart1.ChartAreas(0).AxisX.Minimum = 0
            ' The same axis limits are set again before each curve. Only the value left after the
            ' last block of each chart section matters, and it is the same each time.
            Form1.Chart1.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Second angle table of Map #1, bound to the series lettered D.
            tmpIgnMap = Form1.Ign1AngleTps2

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap1.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap1.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

                Next i
            End If

            Form1.Chart1.Series("Map #1 / TPS D").Points.DataBindXY(Rpm, Angle)


            tmpIgnMap = Form1.Ign1Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap1.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap1.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart1.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart1.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Third angle table, bound to the series lettered C; the middle letter keeps the
            ' middle table.
            tmpIgnMap = Form1.Ign1AngleTps3

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap1.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap1.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

                Next i
            End If

            Form1.Chart1.Series("Map #1 / TPS C").Points.DataBindXY(Rpm, Angle)

            tmpIgnMap = Form1.Ign1Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap1.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap1.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart1.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart1.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Fourth angle table, bound to the series lettered B.
            tmpIgnMap = Form1.Ign1AngleTps4

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap1.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap1.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

                Next i
            End If

            Form1.Chart1.Series("Map #1 / TPS B").Points.DataBindXY(Rpm, Angle)

            tmpIgnMap = Form1.Ign1Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap1.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap1.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart1.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart1.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Fifth and last Map #1 table, bound to TPS A, the series that ChartInit created by
            ' renaming Chart1's first series.
            tmpIgnMap = Form1.Ign1AngleTps5

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap1.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap1.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

                Next i
            End If

            Form1.Chart1.Series("Map #1 / TPS A").Points.DataBindXY(Rpm, Angle)


            ' Map #2's points are now built for the dashed overlay on Chart1, using Map #2's own
            ' point count but Chart1's rpmMax. The overlay is bound even while disabled, so
            ' turning it on later shows current values.
            tmpIgnMap = Form1.Ign2Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            ' Padding uses the same rpmMax as Map #1 on this chart, so the two maps' tails end
            ' together. This only counts Map #2's last rpm when the compare box was ticked;
            ' otherwise the overlay stays disabled.
            Rpm(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap2.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap2.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If


            ' WARNING UPDATE scala
            Form1.Chart1.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart1.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #2 uses the same reversed order as Map #1, with its Tps1 table drawn as the
            ' overlay TPS E.
            tmpIgnMap = Form1.Ign2AngleTps1

            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap2.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap2.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer)) '04012024

                Next i
            End If

            ' Because each overlay carries the same letter as the native curve it is compared
            ' with, the pair gets shown or hidden together in EnableDisableChartLine.
            Form1.Chart1.Series("Map #2 / TPS E").Points.DataBindXY(Rpm, Angle)

            tmpIgnMap = Form1.Ign2Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap2.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap2.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart1.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart1.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #2's second table, bound to the overlay series lettered D.
            tmpIgnMap = Form1.Ign2AngleTps2

            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap2.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap2.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer)) '04012024

                Next i
            End If

            Form1.Chart1.Series("Map #2 / TPS D").Points.DataBindXY(Rpm, Angle)


            tmpIgnMap = Form1.Ign2Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap2.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap2.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart1.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart1.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #2's third table, bound to the overlay series lettered C.
            tmpIgnMap = Form1.Ign2AngleTps3

            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap2.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap2.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer)) '04012024

                Next i
            End If

            Form1.Chart1.Series("Map #2 / TPS C").Points.DataBindXY(Rpm, Angle)


            tmpIgnMap = Form1.Ign2Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap2.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap2.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart1.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart1.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #2's fourth table, bound to the overlay series lettered B.
            tmpIgnMap = Form1.Ign2AngleTps4

            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap2.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap2.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer)) '04012024

                Next i
            End If

            Form1.Chart1.Series("Map #2 / TPS B").Points.DataBindXY(Rpm, Angle)

            tmpIgnMap = Form1.Ign2Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap2.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap2.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart1.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart1.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #2's fifth table, bound to overlay TPS A, the dashed SandyBrown curve on Chart1.
            tmpIgnMap = Form1.Ign2AngleTps5

            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap2.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap2.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer)) '04012024

                Next i
            End If

            Form1.Chart1.Series("Map #2 / TPS A").Points.DataBindXY(Rpm, Angle)


            'CHART 2

            rpmMax = 0
            ' rpmMax must be reset here. Otherwise Chart2 would inherit Chart1's range, which may
            ' include Map #1 even when Chart2 is not comparing with it.
            tmpIgnMap = Form1.Ign2Rpm
            rpmCtrl = tmpIgnMap.Rpm(Form1.NrIgnPointsMap2.Value)
            If rpmCtrl.Value > rpmMax Then
                rpmMax = CType(rpmCtrl.Value, UInt16)
            End If

            ' Chart2's comparison is controlled by its own checkbox, separate from Chart1's, so
            ' the two charts can have different X ranges.
            If Form1.CheckBoxCompareWithMap1.Checked = True Then
                tmpIgnMap = Form1.Ign1Rpm
                rpmCtrl = tmpIgnMap.Rpm(Form1.NrIgnPointsMap1.Value)
                If rpmCtrl.Value > rpmMax Then
                    rpmMax = CType(rpmCtrl.Value, UInt16)
                End If
            End If


            ' Map #2's native curves on Chart2 are built the same way as before, but padded to
            ' Chart2's rpmMax.
            tmpIgnMap = Form1.Ign2Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap2.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap2.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart2.ChartAreas(0).AxisX.Minimum = 0
            ' This sets Chart2's X axis; every earlier limit in this method changed Chart1 only.
            Form1.Chart2.ChartAreas(0).AxisX.Maximum = rpmMax + 500


            ' Tps1 again feeds TPS E, now the solid Map #2 series on Chart2.
            tmpIgnMap = Form1.Ign2AngleTps1

            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer))

            If Form1.NrIgnPointsMap2.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap2.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer))

                Next i
            End If

            ' The series names are the same strings as on Chart1, but the lookup goes through
            ' Chart2's own collection, so this binds a different series.
            Form1.Chart2.Series("Map #2 / TPS E").Points.DataBindXY(Rpm, Angle)

            tmpIgnMap = Form1.Ign2Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap2.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap2.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart2.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart2.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #2's second table, bound to Chart2's native series lettered D.
            tmpIgnMap = Form1.Ign2AngleTps2

            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer))

            If Form1.NrIgnPointsMap2.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap2.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer))

                Next i
            End If

            Form1.Chart2.Series("Map #2 / TPS D").Points.DataBindXY(Rpm, Angle)


            tmpIgnMap = Form1.Ign2Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap2.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap2.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If


            ' WARNING UPDATE scala
            Form1.Chart2.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart2.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #2's third table, bound to Chart2's native series lettered C.
            tmpIgnMap = Form1.Ign2AngleTps3

            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer))

            If Form1.NrIgnPointsMap2.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap2.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer))

                Next i
            End If

            Form1.Chart2.Series("Map #2 / TPS C").Points.DataBindXY(Rpm, Angle)


            tmpIgnMap = Form1.Ign2Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap2.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap2.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart2.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart2.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #2's fourth table, bound to Chart2's native series lettered B.
            tmpIgnMap = Form1.Ign2AngleTps4

            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer))

            If Form1.NrIgnPointsMap2.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap2.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer))

                Next i
            End If

            Form1.Chart2.Series("Map #2 / TPS B").Points.DataBindXY(Rpm, Angle)

            tmpIgnMap = Form1.Ign2Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap2.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap2.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart2.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart2.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #2's fifth table, bound to Chart2's native TPS A, the series that ChartInit
            ' renamed from Chart2's first series.
            tmpIgnMap = Form1.Ign2AngleTps5

            For i = 1 To CType(Form1.NrIgnPointsMap2.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap2.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer))

            If Form1.NrIgnPointsMap2.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap2.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap2.Value, Integer))

                Next i
            End If

            Form1.Chart2.Series("Map #2 / TPS A").Points.DataBindXY(Rpm, Angle)

            ' ---------------------------MAP 1!!!!! 21012024-------------------------------------------------
            tmpIgnMap = Form1.Ign1Rpm
            ' Map #1 is now built for the dashed overlay on Chart2, with its own point count but
            ' padded to Chart2's rpmMax.
            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            ' If Map #1's last rpm is above Chart2's rpmMax because the compare box is off, this
            ' tail runs back left. The overlay is kept disabled in that state.
            Rpm(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap1.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap1.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart2.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart2.ChartAreas(0).AxisX.Maximum = rpmMax + 500


            ' The overlay keeps the reversed order, with Map #1's Tps1 table drawn as the dashed
            ' TPS E.
            tmpIgnMap = Form1.Ign1AngleTps1

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer))

            If Form1.NrIgnPointsMap1.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap1.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer))

                Next i
            End If

            ' As on Chart1, the overlay's letter matches the native curve it sits on, so both
            ' follow the same Map #2 checkbox.
            Form1.Chart2.Series("Map #1 / TPS E").Points.DataBindXY(Rpm, Angle)


            tmpIgnMap = Form1.Ign1Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap1.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap1.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart2.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart2.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #1's second table, bound to the Chart2 overlay lettered D.
            tmpIgnMap = Form1.Ign1AngleTps2

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer))

            If Form1.NrIgnPointsMap1.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap1.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer))

                Next i
            End If

            Form1.Chart2.Series("Map #1 / TPS D").Points.DataBindXY(Rpm, Angle)


            tmpIgnMap = Form1.Ign1Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap1.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap1.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart2.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart2.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #1's third table, bound to the Chart2 overlay lettered C.
            tmpIgnMap = Form1.Ign1AngleTps3

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer))

            If Form1.NrIgnPointsMap1.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap1.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer))

                Next i
            End If

            Form1.Chart2.Series("Map #1 / TPS C").Points.DataBindXY(Rpm, Angle)


            tmpIgnMap = Form1.Ign1Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap1.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap1.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart2.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart2.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #1's fourth table, bound to the Chart2 overlay lettered B.
            tmpIgnMap = Form1.Ign1AngleTps4

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer))

            If Form1.NrIgnPointsMap1.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap1.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer))

                Next i
            End If

            Form1.Chart2.Series("Map #1 / TPS B").Points.DataBindXY(Rpm, Angle)

            tmpIgnMap = Form1.Ign1Rpm
            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                rpmCtrl = tmpIgnMap.Rpm(i)
                Rpm(i) = CType(rpmCtrl.Value, UInt16)
            Next i

            ' ----0-500 UP DI OGNI VALORE
            Rpm(0) = 0

            Rpm(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = rpmMax + 500

            If Form1.NrIgnPointsMap1.Value < 20 Then
                For i = CType(Form1.NrIgnPointsMap1.Value + 1, Byte) To 21 '02012024

                    Rpm(i) = rpmMax

                Next i
                Rpm(21) = rpmMax + 500
            End If

            ' WARNING UPDATE scala
            Form1.Chart2.ChartAreas(0).AxisX.Minimum = 0
            Form1.Chart2.ChartAreas(0).AxisX.Maximum = rpmMax + 500

            ' Map #1's fifth table, bound to the Chart2 overlay TPS A, the dashed CornflowerBlue
            ' curve.
            tmpIgnMap = Form1.Ign1AngleTps5

            For i = 1 To CType(Form1.NrIgnPointsMap1.Value, Byte)
                ctrl = tmpIgnMap.Angle(i)
                Angle(i) = ctrl.Value
            Next i
            Angle(0) = Angle(1)

            Angle(CType(Form1.NrIgnPointsMap1.Value + 1, Integer)) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

            If Form1.NrIgnPointsMap1.Value < 20 Then

                For i = CType(Form1.NrIgnPointsMap1.Value, Byte) To 21
                    Angle(i) = Angle(CType(Form1.NrIgnPointsMap1.Value, Integer)) '04012024

                Next i
            End If

            ' This is the last of the 20 binds. After it both charts match the controls, and the
            ' Catch below is reached only on failure.
            Form1.Chart2.Series("Map #1 / TPS A").Points.DataBindXY(Rpm, Angle)


        Catch Ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Makes each series' Enabled state match the checkboxes and then redraws. Each chart's letter
    ''' checkboxes drive both its own curves and the overlay curves with the same letter. An overlay
    ''' is shown only when that chart's compare box is ticked.
    ''' </summary>
    Sub EnableDisableChartLine()

        Try

            ' Map #1's five checkboxes control the solid Chart1 series by letter. Because of the
            ' reversed mapping in DrawIgnChart, box A shows the Tps5 table.
            If Form1.CheckBoxMap1TpsA.Checked Then
                Form1.Chart1.Series("Map #1 / TPS A").Enabled = True
            Else
                Form1.Chart1.Series("Map #1 / TPS A").Enabled = False
            End If

            If Form1.CheckBoxMap1TpsB.Checked Then
                Form1.Chart1.Series("Map #1 / TPS B").Enabled = True
            Else
                Form1.Chart1.Series("Map #1 / TPS B").Enabled = False
            End If

            If Form1.CheckBoxMap1TpsC.Checked Then
                Form1.Chart1.Series("Map #1 / TPS C").Enabled = True
            Else
                Form1.Chart1.Series("Map #1 / TPS C").Enabled = False
            End If

            If Form1.CheckBoxMap1TpsD.Checked Then
                Form1.Chart1.Series("Map #1 / TPS D").Enabled = True
            Else
                Form1.Chart1.Series("Map #1 / TPS D").Enabled = False
            End If

            If Form1.CheckBoxMap1TpsE.Checked Then
                Form1.Chart1.Series("Map #1 / TPS E").Enabled = True
            Else
                Form1.Chart1.Series("Map #1 / TPS E").Enabled = False
            End If

            '   Map #2

            If Form1.CheckBoxCompareWithMap2.Checked Then
                ' With comparison on, each dashed Map #2 curve on Chart1 follows Map #1's checkbox
                ' of the same letter, so a native curve and its counterpart appear and disappear
                ' together. Map #2's own checkboxes do not affect Chart1.
                If Form1.CheckBoxMap1TpsA.Checked Then
                    Form1.Chart1.Series("Map #2 / TPS A").Enabled = True
                Else
                    Form1.Chart1.Series("Map #2 / TPS A").Enabled = False
                End If

                If Form1.CheckBoxMap1TpsB.Checked Then
                    Form1.Chart1.Series("Map #2 / TPS B").Enabled = True
                Else
                    Form1.Chart1.Series("Map #2 / TPS B").Enabled = False
                End If

                If Form1.CheckBoxMap1TpsC.Checked Then
                    Form1.Chart1.Series("Map #2 / TPS C").Enabled = True
                Else
                    Form1.Chart1.Series("Map #2 / TPS C").Enabled = False
                End If

                If Form1.CheckBoxMap1TpsD.Checked Then
                    Form1.Chart1.Series("Map #2 / TPS D").Enabled = True
                Else
                    Form1.Chart1.Series("Map #2 / TPS D").Enabled = False
                End If

                If Form1.CheckBoxMap1TpsE.Checked Then
                    Form1.Chart1.Series("Map #2 / TPS E").Enabled = True
                Else
                    Form1.Chart1.Series("Map #2 / TPS E").Enabled = False
                End If
            Else
                ' With comparison off, all five overlays are hidden whatever the letter checkboxes
                ' say. This also hides the overlays that DrawIgnChart padded to a range that left
                ' out Map #2's last rpm.
                Form1.Chart1.Series("Map #2 / TPS A").Enabled = False
                Form1.Chart1.Series("Map #2 / TPS B").Enabled = False
                Form1.Chart1.Series("Map #2 / TPS C").Enabled = False
                Form1.Chart1.Series("Map #2 / TPS D").Enabled = False
                Form1.Chart1.Series("Map #2 / TPS E").Enabled = False
            End If


            ' Map #2's checkboxes do on Chart2 what Map #1's do on Chart1, acting on the solid Map
            ' #2 series.
            If Form1.CheckBoxMap2TpsA.Checked Then
                Form1.Chart2.Series("Map #2 / TPS A").Enabled = True
            Else
                Form1.Chart2.Series("Map #2 / TPS A").Enabled = False
            End If

            If Form1.CheckBoxMap2TpsB.Checked Then
                Form1.Chart2.Series("Map #2 / TPS B").Enabled = True
            Else
                Form1.Chart2.Series("Map #2 / TPS B").Enabled = False
            End If

            If Form1.CheckBoxMap2TpsC.Checked Then
                Form1.Chart2.Series("Map #2 / TPS C").Enabled = True
            Else
                Form1.Chart2.Series("Map #2 / TPS C").Enabled = False
            End If

            If Form1.CheckBoxMap2TpsD.Checked Then
                Form1.Chart2.Series("Map #2 / TPS D").Enabled = True
            Else
                Form1.Chart2.Series("Map #2 / TPS D").Enabled = False
            End If

            If Form1.CheckBoxMap2TpsE.Checked Then
                Form1.Chart2.Series("Map #2 / TPS E").Enabled = True
            Else
                Form1.Chart2.Series("Map #2 / TPS E").Enabled = False
            End If


            '   Map #1 compare

            If Form1.CheckBoxCompareWithMap1.Checked Then
                ' On Chart2, Map #1's dashed curves follow Map #2's checkboxes by letter, and only
                ' while CheckBoxCompareWithMap1 is ticked.
                If Form1.CheckBoxMap2TpsA.Checked Then
                    Form1.Chart2.Series("Map #1 / TPS A").Enabled = True
                Else
                    Form1.Chart2.Series("Map #1 / TPS A").Enabled = False
                End If

                If Form1.CheckBoxMap2TpsB.Checked Then
                    Form1.Chart2.Series("Map #1 / TPS B").Enabled = True
                Else
                    Form1.Chart2.Series("Map #1 / TPS B").Enabled = False
                End If

                If Form1.CheckBoxMap2TpsC.Checked Then
                    Form1.Chart2.Series("Map #1 / TPS C").Enabled = True
                Else
                    Form1.Chart2.Series("Map #1 / TPS C").Enabled = False
                End If

                If Form1.CheckBoxMap2TpsD.Checked Then
                    Form1.Chart2.Series("Map #1 / TPS D").Enabled = True
                Else
                    Form1.Chart2.Series("Map #1 / TPS D").Enabled = False
                End If

                If Form1.CheckBoxMap2TpsE.Checked Then
                    Form1.Chart2.Series("Map #1 / TPS E").Enabled = True
                Else
                    Form1.Chart2.Series("Map #1 / TPS E").Enabled = False
                End If
            Else
                ' With Chart2's comparison off, every Map #1 overlay is hidden, matching the range
                ' DrawIgnChart computed without Map #1.
                Form1.Chart2.Series("Map #1 / TPS A").Enabled = False
                Form1.Chart2.Series("Map #1 / TPS B").Enabled = False
                Form1.Chart2.Series("Map #1 / TPS C").Enabled = False
                Form1.Chart2.Series("Map #1 / TPS D").Enabled = False
                Form1.Chart2.Series("Map #1 / TPS E").Enabled = False
            End If


            ' Every call sets all ten letter checkboxes visible, whatever their state was before.
            Form1.CheckBoxMap1TpsA.Visible = True
            Form1.CheckBoxMap1TpsB.Visible = True
            Form1.CheckBoxMap1TpsC.Visible = True
            Form1.CheckBoxMap1TpsD.Visible = True
            Form1.CheckBoxMap1TpsE.Visible = True

            Form1.CheckBoxMap2TpsA.Visible = True
            Form1.CheckBoxMap2TpsB.Visible = True
            Form1.CheckBoxMap2TpsC.Visible = True
            Form1.CheckBoxMap2TpsD.Visible = True
            Form1.CheckBoxMap2TpsE.Visible = True


            ' Redrawing last is needed because toggling a compare box changes rpmMax, and with it
            ' the X-axis end and the padded tails. DrawIgnChart handles its own exceptions, so
            ' this Catch only covers the series lookups and property sets above.
            DrawIgnChart()
        Catch ex As Exception
        End Try

    End Sub

End Module
