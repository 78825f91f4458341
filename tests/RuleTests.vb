Imports System.Drawing.Printing

' The rules, branches and error paths that the jobs rest on.
Public Class RuleTests
    ''' <summary>
    ''' Each array fills one unit's buffer in order and marks that unit as measured with
    ''' thermocouple type 4. Every other unit up to UNITMAX is cleared and unmarked, so data left by
    ''' an earlier test cannot show through.
    ''' </summary>
    Private Shared Sub LoadData(ByVal ParamArray units()() As Double)
        For i As Integer = 0 To UNITMAX - 1
            gMeasUnitData(i).msetting.measflg = i < units.Length
            gMeasUnitData(i).msetting.TcTypeFlg = 4
            gMeasUnitData(i).vbuf.Clear()
            If i < units.Length Then gMeasUnitData(i).vbuf.AddRange(units(i))
        Next
        ' The counter is read from GetMeasDatnumMax only after every buffer is filled, so this
        ' step must stay last.
        gMeasMainData.DataCounter = GetMeasDatnumMax()
    End Sub

    <Fact>
    Public Sub SettingDialogRefusesNoUnitAndABadInterval()
        InitSettingBuff()
        Dim dlg As New dlgSetting
        dlg.SetData(gSetData)
        dlg.Show()
        ' Answering collects the text of each message box raised inside the block, answering each
        ' one with OK.
        Dim texts As List(Of String) = Answering(DialogResult.OK,
            Sub()
                ' The first click comes before any unit is checked, so it must raise the
                ' unit-selection message rather than a time error.
                dlg.OK_Button.PerformClick()
                dlg.chkID2.Checked = True
                dlg.optTimer1.Checked = True
                ' Zero, one above the 10000 limit, and text that is not a number must each raise
                ' the time error.
                For Each bad As String In {"0", "10001", "x"}
                    dlg.txtTimer1.Text = bad
                    dlg.OK_Button.PerformClick()
                Next
                dlg.optTimer2.Checked = True
                dlg.chkAverage.Checked = True
                ' With averaging on, 9 is refused while 10 is accepted further down, so 10 is the
                ' lowest value the second timer takes here.
                dlg.txtTimer2.Text = "9"
                dlg.OK_Button.PerformClick()
            End Sub)
        Assert.Equal({"使用するユニットを選択して下さい", "時間の入力に誤りがあります", "時間の入力に誤りがあります",
                      "時間の入力に誤りがあります", "時間の入力に誤りがあります"}, texts)
        ' The dialog stays open after refused input, which lets the same instance be tried again.
        Assert.True(dlg.Visible)
        dlg.txtTimer2.Text = "10"
        dlg.OK_Button.PerformClick()
        dlg.GetData(gSetData)
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
        ' The accepted 10 is stored as 10000, so this field is read in units a thousand times
        ' smaller than the stored interval, with an averaging count of 100.
        Assert.Equal({True, 10000, 100}, New Object() {gSetData.unitset(2).measflg, gSetData.tmInterval, gSetData.averNum})
    End Sub

    <Fact>
    Public Sub SavedAveragingByThePCTimerTakesAHundredSamples()
        ' SaveSetting writes to the per-user Visual Basic settings store, which OpenMain is
        ' expected to read at start-up.
        SaveSetting("UinitTC", "MeasInfo", "TimerType", "True")
        SaveSetting("UinitTC", "MeasInfo", "DataAverage", "True")
        Using frm As frmMain = OpenMain(Readings)
            Assert.Equal(100, gSetData.averNum)
        End Using
        ' The averaging flag is put back so that later tests open the form without it.
        SaveSetting("UinitTC", "MeasInfo", "DataAverage", "False")
    End Sub

    <Fact>
    Public Sub APCTimerIntervalOver65SecondsMeasuresOnTheTenthTick()
        Using frm As frmMain = OpenMain(Readings)
            ' 100000 is ten times the 10000 timer interval asserted below, so nine ticks must pass
            ' without a sample and the tenth must take one.
            SetConditions({0}, True, 100000)
            frm.btnMeasure.PerformClick()
            Assert.Equal(10000, frm.TimerGraph.Interval)
            For tick As Integer = 1 To 9
                Invoke(frm, "TimerGraph_Tick", frm.TimerGraph, EventArgs.Empty)
            Next
            Assert.Equal(0, gMeasUnitData(0).vbuf.Count)
            Invoke(frm, "TimerGraph_Tick", frm.TimerGraph, EventArgs.Empty)
            Assert.Equal(1, gMeasUnitData(0).vbuf.Count)
            frm.btnMeasure.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub PCMeasuringAveragesAndStopsAtAUnitThatFails()
        Using frm As frmMain = OpenMain(Readings)
            SetConditions({0, 1}, True, 10000, 4)
            Invoke(frm, "SetMeasSetting")
            Assert.True(DeviceOpen())
            ' Both units answer with status 0 and one averaged value each.
            Assert.Equal(0S, GetPCMeasureData())
            Assert.Equal({23.0}, Values(0))
            Assert.Equal({33.0}, Values(1))
            ' Closing device 0 makes the next read fail with status 7. Unit 1's buffer stays at
            ' one value, so reading stops at the failing unit and the units after it are not read.
            Tusbs01tc_Device_Close(0)
            Assert.Equal(7S, GetPCMeasureData())
            Assert.Equal(1, gMeasUnitData(1).vbuf.Count)
            DeviceClose()
        End Using
    End Sub

    <Fact>
    Public Sub DataDisplayRowsAndTheCursorRow()
        Using frm As frmMain = OpenMain(Readings)
            gMeasMainData.tmflg = False
            gMeasMainData.tmInterval = 1500
            grXAxisflg = 1
            ' Unit 0 gets three values and unit 1 two, so the list is three rows long and unit 1
            ' has no value in the last row.
            LoadData({1.5, 2.25, 3}, {7, 8})
            SetGraphLegendText()
            ' The cursor at sample 1 is expected to select list index 1 when the data is first
            ' shown.
            grXCurPos = 1
            Dim dlg As New dlgDispData
            dlg.Show()
            dlg.SetInitDispData()
            Assert.Equal(3, dlg.ListView1.VirtualListSize)
            Assert.Equal("ID0 K熱電対", dlg.ColumnID0.Text)
            ' Row index 2 shows sample number 3 and an elapsed time of 3 × 1.5 s = 4.50 s. The
            ' value 3 is shown with three decimals, and the unit 1 column is blank because that
            ' unit has only two values.
            Assert.Equal({"3", "00:00:04.50", "3.000", "", "", ""}, dlg.ListView1.Items(2).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text))
            Assert.Equal({1}, dlg.ListView1.SelectedIndices.Cast(Of Integer))
            ' A negative cursor clears the selection instead of raising an error.
            dlg.DispCursorData(-1)
            Assert.Empty(dlg.ListView1.SelectedIndices)
            dlg.DispCursorData(2)
            Assert.Equal({2}, dlg.ListView1.SelectedIndices.Cast(Of Integer))
            dlg.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub ReadingRefusesAWrongOrCutOffFile()
        Dim wrong As String = NewFileName()
        Using w As New IO.BinaryWriter(IO.File.Create(wrong))
            ' BinaryWriter.Write(String) writes a length prefix and then the text, giving a file
            ' whose header does not match the expected format.
            w.Write("Bad1.0")
        End Using
        Dim cutOff As String = NewFileName()
        Using frm As frmMain = OpenMain(Readings)
            LoadData({1, 2, 3})
            WriteBinaryfileN(cutOff)
            Dim bytes() As Byte = IO.File.ReadAllBytes(cutOff)
            ' Cutting the last four bytes leaves a valid header but too little data, which must
            ' take the error path rather than the format path.
            IO.File.WriteAllBytes(cutOff, bytes.Take(bytes.Length - 4).ToArray())
            For Each path As String In {wrong, cutOff}
                Dim texts As List(Of String) = Answering(DialogResult.OK, Sub() OnDialog(Of Form)(Sub(f) TypedFileName(f, path), Sub() frm.btnRead.PerformClick()))
                Assert.Equal({If(path = wrong, "ファイル形式が異なるため読込みができません", "エラー発生のためファイルの読込みができません")}, texts)
            Next
            ' The two refusals return different codes: 2 for a wrong format and 1 for a failed
            ' read.
            Assert.Equal(2, CInt(Invoke(frm, "ReadFileDataN", wrong)))
            Assert.Equal(1, CInt(Invoke(frm, "ReadFileDataN", cutOff)))
        End Using
    End Sub

    <Fact>
    Public Sub ThePrintedPageCarriesTheGraph()
        Using frm As frmMain = OpenMain(Readings)
            LoadData({20, 25, 30, 22})
            Invoke(frm, "DrawFileData", 4)
            Using bmp As New Bitmap(1100, 850), g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                PrintSetGraphImage(GetMeasGraphImage(), GetMultGrsize())
                ' The page is 1100 by 850, with margins placing the print area at 50,50 and 1000
                ' by 750.
                PrintMeasGraph(New PrintPageEventArgs(g, New Rectangle(50, 50, 1000, 750), New Rectangle(0, 0, 1100, 850), Nothing))
                Dim red As Integer = 0
                ' Only every second pixel in each direction is sampled, a quarter of the page. At
                ' least 50 strongly red samples count as the graph line having been drawn.
                For x As Integer = 0 To bmp.Width - 1 Step 2
                    For y As Integer = 0 To bmp.Height - 1 Step 2
                        Dim c As Color = bmp.GetPixel(x, y)
                        If c.R > 200 And c.G < 60 And c.B < 60 Then red += 1
                    Next
                Next
                Assert.InRange(red, 50, 100000)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ChartCodeSetsTheAxisRangesAndTheCursor()
        Using frm As frmMain = OpenMain(Readings)
            Dim area As DataVisualization.Charting.ChartArea = frm.Chart1.ChartAreas(0)
            ' A range of 51 to 150 opens out to start at 50, with a grid step of 10.
            SetAxisXMaxmin(51, 150)
            Assert.Equal({50.0, 150.0, 10.0}, {area.AxisX.Minimum, area.AxisX.Maximum, area.AxisX.MajorGrid.Interval})
            ' In mode 0, the range -5.2 to 123.4 opens out to -100 to 200 with a step of 30. In
            ' mode 1 it rounds to whole units and sets no grid step.
            SetAxisYMaxmin(123.4F, -5.2F, 0)
            Assert.Equal({-100.0, 200.0, 30.0}, {area.AxisY.Minimum, area.AxisY.Maximum, area.AxisY.MajorGrid.Interval})
            SetAxisYMaxmin(3.5F, -1.2F, 1)
            Assert.Equal({-2.0, 4.0, 0.0}, {area.AxisY.Minimum, area.AxisY.Maximum, area.AxisY.MajorGrid.Interval})
            SetXCursorPosition(50)
            ' The chart cursor sits one below the sample number, so sample 50 is drawn at 49.
            Assert.Equal(49.0, area.CursorX.Position)
            Using ms As New IO.MemoryStream
                frm.Chart1.SaveImage(ms, Imaging.ImageFormat.Png)
                Assert.Equal(frm.Chart1.Size, New Bitmap(ms).Size)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub YRangeBoxesRefuseEqualOrUnreadableValues()
        Using frm As frmMain = OpenMain(Readings)
            frm.optGrYtype2.PerformClick()
            ' An equal maximum and minimum, or a maximum that cannot be read, must both turn the
            ' box red.
            For Each pair As String() In {New String() {"10", "10"}, New String() {"a", "0"}}
                frm.txtDispMax.BackColor = Color.White
                frm.txtDispMax.Text = pair(0)
                frm.txtDispMin.Text = pair(1)
                frm.btnSetYMaxmin.PerformClick()
                Assert.Equal(Color.Red, frm.txtDispMax.BackColor)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub XWindowWhileMeasuringRunsAheadOrScrolls()
        Using frm As frmMain = OpenMain(Readings)
            gMeasMainData.Measflg = True
            ' While measuring, the window starts at 1 and its end runs ahead of the count. It goes
            ' 250→350, 1500→2500 and 20000→30000.
            For Each counts As Integer() In {New Integer() {250, 350}, New Integer() {1500, 2500}, New Integer() {20000, 30000}}
                gMeasMainData.DataCounter = counts(0)
                Invoke(frm, "DrawAxisX", CByte(0))
                Assert.Equal({1, counts(1)}, {grSettingXMin, grSettingXMax})
            Next
            grSettingXMin = 1
            grSettingXMax = 100
            gMeasMainData.DataCounter = 101
            ' In scroll mode, a count of 101 just past a 1–100 window moves it to 51–150. A count
            ' of 230 moves it to 200–299, keeping the width at 100.
            Invoke(frm, "DrawAxisX", CByte(1))
            Assert.Equal({51, 150}, {grSettingXMin, grSettingXMax})
            gMeasMainData.DataCounter = 230
            Invoke(frm, "DrawAxisX", CByte(1))
            Assert.Equal({200, 299}, {grSettingXMin, grSettingXMax})
            gMeasMainData.Measflg = False
        End Using
    End Sub

    <Fact>
    Public Sub TimeLabelsBySecondsOrMilliseconds()
        ' The start is two seconds before midnight, so sample 3 falls into the next day in clock
        ' mode.
        gMeasMainData.MeasStartDate = New Date(2026, 1, 2, 23, 59, 58)
        grXAxisflg = 1
        gMeasMainData.tmflg = True
        gMeasMainData.tmInterval = 1500
        ' With the seconds flag set, each sample counts as one second whatever the interval.
        ' Without it, 3 × 1500 ms gives 4.50.
        Assert.Equal("00:00:03", GetPastMeasTMStr(3))
        gMeasMainData.tmflg = False
        Assert.Equal("00:00:04.50", GetPastMeasTMStr(3))
        grXAxisflg = 0
        ' In clock mode the elapsed 4.5 s lands at 00:00:02.5, shown truncated to 00:00:02 under
        ' the next day's date.
        Assert.Equal("2026/01/03" & vbCrLf & "00:00:02", GetPastMeasTMStr(3))
        gMeasMainData.tmflg = True
        Assert.Equal("2026/01/03" & vbCrLf & "00:00:01", GetPastMeasTMStr(3))
    End Sub
End Class
