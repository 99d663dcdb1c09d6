''' <summary>
''' Checks Form1 right after load, with no controller connected. The tests cover the table sizes and
''' chart series, and how chart points follow the rpm and angle tables and the line check boxes.
''' They also check that the point checks return 1 for a table that does not strictly rise and 0
''' otherwise.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub FormLoadsWithItsTablesAndTheTwentyChartSeries()
        OnFormThread(
            Sub()
                Assert.Equal(5, Form.Ign1Tps.Tps.Count)
                For Each table In {Form.Ign1AngleTps1, Form.Ign1AngleTps5, Form.Ign2AngleTps1, Form.Ign2AngleTps5}
                    Assert.Equal(20, table.Angle.Count)
                Next
                Assert.Equal(20, Form.Ign1Rpm.Rpm.Count)
                Assert.Equal(20, Form.Ign2Rpm.Rpm.Count)
                Assert.Equal(4, Form.PjRpm.Rpm.Count)
                Assert.Equal(4, Form.PjTps.Tps.Count)
                Assert.Equal(10, Form.Chart1.Series.Count)
                Assert.Equal(10, Form.Chart2.Series.Count)
                ' The 22 points are one at 0 rpm, the 20 table points, and one past the end.
                Assert.Equal(22, Form.Chart1.Series("Map #1 / TPS A").Points.Count)
                Assert.Equal(22, Form.Chart2.Series("Map #1 / TPS A").Points.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub ChartsFollowTheMapValuesTheLetterBoxesAndTheCompareBox()
        OnFormThread(
            Sub()
                Form.NrIgnPointsMap1.Value = 3
                SetValues(Form.Ign1Rpm.Rpm, 1000, 2000, 3000)
                SetValues(Form.Ign1AngleTps5.Angle, 10, 12.5D, 15)

                Dim points = Form.Chart1.Series("Map #1 / TPS A").Points
                ' With three points, the later 17 repeat rpm 3000 and the last point sits 500
                ' beyond, at 3500. The angle of point 1 is also used at 0 rpm.
                Dim expectedX = {0, 1000, 2000, 3000}.Concat(Enumerable.Repeat(3000, 17)).Concat({3500})
                Dim expectedY = {10, 10, 12.5, 15}.Concat(Enumerable.Repeat(15.0, 18))
                Assert.Equal(expectedX.Select(Function(x) CDbl(x)), points.Select(Function(p) p.XValue))
                Assert.Equal(expectedY, points.Select(Function(p) p.YValues(0)))
                Assert.Equal(3500.0, Form.Chart1.ChartAreas(0).AxisX.Maximum)

                Form.CheckBoxMap1TpsA.Checked = False
                Assert.False(Form.Chart1.Series("Map #1 / TPS A").Enabled)
                Assert.True(Form.Chart1.Series("Map #1 / TPS B").Enabled)
                ' Map 2 lines stay hidden on Chart1 until a compare box is checked.
                Assert.False(Form.Chart1.Series("Map #2 / TPS B").Enabled)

                Form.NrIgnPointsMap2.Value = 2
                SetValues(Form.Ign2Rpm.Rpm, 2000, 4000)
                Form.CheckBoxCompareWithMap2.Checked = True
                Assert.True(Form.Chart1.Series("Map #2 / TPS B").Enabled)
                Assert.False(Form.Chart1.Series("Map #2 / TPS A").Enabled)
                ' The axis ends 500 past the larger last rpm, 4000 + 500, and map 1's final point
                ' moves there too.
                Assert.Equal(4500.0, Form.Chart1.ChartAreas(0).AxisX.Maximum)
                Assert.Equal(4500.0, Form.Chart1.Series("Map #1 / TPS A").Points.Last().XValue)
            End Sub)
    End Sub

    <Fact>
    Public Sub PointChecksFailOnEqualNeighboursAndCompareOnlyTheConfiguredPoints()
        OnFormThread(
            Sub()
                SetValues(Form.Ign1Tps.Tps, 10, 20, 20, 30, 40)
                Assert.Equal(1, CInt(ControlTpsPoints()))
                SetValues(Form.Ign1Tps.Tps, 10, 20, 25, 30, 40)
                Assert.Equal(0, CInt(ControlTpsPoints()))

                Form.NrIgnPointsMap1.Value = 3
                SetValues(Form.Ign1Rpm.Rpm, 1000, 2000, 3000, 3000)
                ' Only the first NrIgnPointsMap1 boxes are compared, so the repeated 3000 in box 4
                ' counts only once four points are configured. A single point has nothing to
                ' compare.
                Assert.Equal(0, CInt(ControlRpmPointsMap1()))
                Form.NrIgnPointsMap1.Value = 4
                Assert.Equal(1, CInt(ControlRpmPointsMap1()))

                Form.NrIgnPointsMap2.Value = 2
                SetValues(Form.Ign2Rpm.Rpm, 1000, 1000)
                Assert.Equal(1, CInt(ControlRpmPointsMap2()))
                Form.NrIgnPointsMap2.Value = 1
                Assert.Equal(0, CInt(ControlRpmPointsMap2()))

                Form.NrPjPoints.Value = 3
                SetValues(Form.PjRpm.Rpm, 4000, 5000, 6000, 6000)
                ' The PJ check reports the equal fourth box even though NrPjPoints is 3.
                Assert.Equal(1, CInt(ControlRpmPointsPj()))
            End Sub)
    End Sub

End Class
