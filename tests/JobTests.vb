Imports System.Windows.Forms.DataVisualization.Charting

' One test a job of the main window, each started from the window as a user starts it.
Public Class JobTests
    <Fact>
    Public Sub StartShowsTheEmptyChartAndTheSavedConditions()
        ' The settings are written before OpenMain, so the asserts on unit 2 and on the 5000 ms
        ' interval pass only if the window reads these keys when it starts.
        SaveSetting("UinitTC", "MeasInfo", "MflagID2", "True")
        SaveSetting("UinitTC", "MeasInfo", "IntervalTM", "5000")
        Using frm As frmMain = OpenMain(Readings)
            Assert.Equal("熱電対温度測定ユニット", frm.Text)
            Assert.True(gSetData.unitset(2).measflg)
            Assert.Equal(5000, gSetData.tmInterval)
            Assert.Equal(4, frm.Chart1.Series.Count)
            ' With no data yet, the Y axis spans -300 to 1900, unlike the -100 to 100 the
            ' automatic mode gives after Measure.
            Assert.Equal(1900.0, frm.Chart1.ChartAreas(0).AxisY.Maximum)
            Assert.Equal(-300.0, frm.Chart1.ChartAreas(0).AxisY.Minimum)
            Assert.Equal("測定開始", frm.btnMeasure.Text)
            Assert.False(frm.btnDisp.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub MeasuringConditionsAreTakenFromTheDialog()
        Using frm As frmMain = OpenMain(Readings)
            ' The handler runs from OnDialog's timer while the dialog opened by btnSetting's click
            ' is showing, and pressing OK closes it, so the asserts run after the click returns.
            OnDialog(Of dlgSetting)(Sub(d)
                                        d.chkID0.Checked = False
                                        d.chkID1.Checked = True
                                        d.ComboBox2.SelectedIndex = 6
                                        d.optTimer1.Checked = True
                                        ' The test expects 500 ms from this box, so the value is
                                        ' read in tens of ms: 50 × 10 = 500. optTimer1 gives tmflg
                                        ' False, the device's timer.
                                        d.txtTimer1.Text = "50"
                                        d.chkAverage.Checked = True
                                        d.optMType2.Checked = True
                                        d.OK_Button.PerformClick()
                                    End Sub, Sub() frm.btnSetting.PerformClick())
            Assert.False(gSetData.unitset(0).measflg)
            Assert.True(gSetData.unitset(1).measflg)
            Assert.Equal(6, CInt(gSetData.unitset(1).TcTypeFlg))
            Assert.False(gSetData.tmflg)
            Assert.Equal(500, gSetData.tmInterval)
            Assert.True(gSetData.averflg)
            Assert.Equal(50, gSetData.averNum)
            Assert.True(gSetData.measType)
        End Using
    End Sub

    <Fact>
    Public Sub SavedConditionsComeBackAtTheNextStart()
        Using frm As frmMain = OpenMain(Readings)
            SetConditions({3}, False, 250, 25)
            gSetData.unitset(3).TcTypeFlg = 7
            gSetData.measType = True
            ' The button stores the conditions now in gSetData, and the second window must read
            ' them back.
            frm.btnMeasInfo.PerformClick()
        End Using
        InitSettingBuff()
        Using frm As frmMain = OpenMain(Readings)
            Assert.Equal({False, False, False, True}, gSetData.unitset.Select(Function(u) u.measflg).ToArray())
            Assert.Equal(7, CInt(gSetData.unitset(3).TcTypeFlg))
            Assert.False(gSetData.tmflg)
            Assert.Equal(250, gSetData.tmInterval)
            Assert.True(gSetData.averflg)
            Assert.Equal(25, gSetData.averNum)
            Assert.True(gSetData.measType)
        End Using
    End Sub

    <Fact>
    Public Sub MeasuringByThePCTimerTakesAReadingATick()
        Using frm As frmMain = OpenMain(Readings)
            SetConditions({0, 1}, True, 1000)
            frm.btnMeasure.PerformClick()
            Assert.Equal("測定停止", frm.btnMeasure.Text)
            ' At 1000 ms a tick, this waits about two seconds. The labels then show the second
            ' sample line, "22,32,,", in ###0.000 format.
            PumpUntil(Function() gMeasMainData.DataCounter >= 2)
            Assert.Equal("22.000", frm.lblID0.Text)
            Assert.Equal("32.000", frm.lblID1.Text)
            frm.btnMeasure.PerformClick()
            Assert.Equal("測定開始", frm.btnMeasure.Text)
            Assert.Equal({20.0, 22.0}, Values(0))
            Assert.Equal({30.0, 32.0}, Values(1))
            Assert.Equal(2, frm.Chart1.Series(1).Points.Count)
            Assert.True(IO.File.Exists(gTempFilename))
        End Using
    End Sub

    <Fact>
    Public Sub MeasuringByTheDeviceTimerWithAndWithoutAveraging()
        Using frm As frmMain = OpenMain(Readings)
            Measure(frm)
            Assert.Equal({20.0, 22.0, 24.0, 26.0, 20.0}, Values(0).Take(5))
            Assert.Equal(gMeasMainData.DataCounter, frm.Chart1.Series(0).Points.Count)
            Assert.True(IO.File.Exists(gTempFilename))
            SetConditions({0, 1}, False, 40, 4)
            ' Starting while data is held shows a message box, which is answered Yes here so that
            ' measuring goes on.
            Answering(DialogResult.Yes, Sub() frm.btnMeasure.PerformClick())
            PumpUntil(Function() gMeasMainData.DataCounter >= 3)
            frm.btnMeasure.PerformClick()
            ' Any 4 readings in a row of the cycle average the same: (20+22+24+26)/4 = 23 for ID0
            ' and (30+32+34+36)/4 = 33 for ID1, wherever a group starts.
            Assert.All(Values(0), Sub(v) Assert.Equal(23.0, v))
            Assert.All(Values(1), Sub(v) Assert.Equal(33.0, v))
        End Using
    End Sub

    <Fact>
    Public Sub AUnitNotFoundShowsItsCodeAndDoesNotMeasure()
        Using frm As frmMain = OpenMain(Readings)
            SetConditions({0, 2}, True, 1000)
            Dim texts As List(Of String) = Answering(DialogResult.OK, Sub() frm.btnMeasure.PerformClick())
            Assert.Equal({"指定のデバイスが見つからない"}, texts)
            Assert.False(gMeasMainData.Measflg)
            Assert.False(frm.TimerGraph.Enabled)
            Assert.Equal("測定開始", frm.btnMeasure.Text)
            ' With ID0 alone, the start succeeds, so the failed attempt does not stop a later one.
            SetConditions({0}, True, 1000)
            frm.btnMeasure.PerformClick()
            Assert.True(gMeasMainData.Measflg)
            frm.btnMeasure.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub DataDisplayListsTheReadingsAndFollowsTheCursor()
        Using frm As frmMain = OpenMain(Readings)
            Measure(frm)
            frm.btnDisp.PerformClick()
            PumpUntil(Function() Application.OpenForms.OfType(Of dlgDispData).Any(Function(f) f.Visible))
            Dim dlg As dlgDispData = Application.OpenForms.OfType(Of dlgDispData).First()
            Assert.Equal(gMeasMainData.DataCounter, dlg.ListView1.VirtualListSize)
            ' Row index 2 is data number 3; sub-item 0 is the number, 1 the time and 2 ID0's
            ' column, which holds the third reading, 24.
            Assert.Equal("24.000", dlg.ListView1.Items(2).SubItems(2).Text)
            ' The private mouse handler is called directly with a press at (100, 100). It moves
            ' the chart cursor, and the list's selection must follow grXCurPos.
            Invoke(frm, "Chart1_MouseDown", frm.Chart1, LeftAt(100, 100))
            Assert.Equal({CInt(grXCurPos)}, dlg.ListView1.SelectedIndices.Cast(Of Integer))
            ' The same dlg instance is shown again by the next btnDisp press, as the assert on
            ' dlg.Visible checks.
            dlg.Close()
            frm.btnDisp.PerformClick()
            Assert.True(dlg.Visible)
            ' Starting a new measurement, after answering Yes, hides the data list.
            Answering(DialogResult.Yes, Sub() frm.btnMeasure.PerformClick())
            Assert.False(dlg.Visible)
            frm.btnMeasure.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesTheMemosAndTheData()
        Dim path As String = NewFileName()
        Using frm As frmMain = OpenMain(Readings)
            Measure(frm)
            Dim saved() As Double = Values(0)
            OnDialog(Of Form)(Sub(f)
                                  Dim save As dlgFileSave = TryCast(f, dlgFileSave)
                                  If save IsNot Nothing Then
                                      save.txtMemo1.Text = "memo one"
                                      save.txtMemo2.Text = "memo two"
                                      ' Queued with BeginInvoke, so OK runs from the message loop
                                      ' after this handler returns, rather than inside the timer
                                      ' tick while the file dialog it opens is showing.
                                      save.BeginInvoke(New Action(AddressOf save.OK_Button.PerformClick))
                                  End If
                                  ' The same handler serves the file dialog. TypedFileName does
                                  ' nothing for any form that is not the file dialog, dlgFileSave
                                  ' included.
                                  TypedFileName(f, path)
                              End Sub, Sub() frm.btnSave.PerformClick())
            ' Called before reading, so the asserts compare what ReadFileDataN loads, not what
            ' Measure left in memory.
            InitMeasureParam()
            Assert.Equal(0, CInt(Invoke(frm, "ReadFileDataN", path)))
            Assert.Equal({"memo one", "memo two", "", "", ""}, gMeasMainData.FileMemo)
            Assert.Equal(saved, Values(0))
            ' The file keeps the conditions Measure used: the device's timer (tmflg False), 10 ms,
            ' no averaging, and measType False.
            Assert.Equal({False, 10, False, False}, New Object() {gMeasMainData.tmflg, gMeasMainData.tmInterval, gMeasMainData.averflg, gMeasMainData.measType})
        End Using
    End Sub

    <Fact>
    Public Sub ReadingAFileDrawsItsReadings()
        Dim path As String = NewFileName()
        Using frm As frmMain = OpenMain(Readings)
            Measure(frm)
            gMeasMainData.FileMemo(0) = "memo"
            WriteBinaryfileN(path)
            Dim saved() As Double = Values(1)
            ' Answering says Yes to any message box the read shows, and the inner OnDialog types
            ' the path into the file dialog. Both timers run while btnRead's click waits on its
            ' dialogs.
            Answering(DialogResult.Yes, Sub() OnDialog(Of Form)(Sub(f) TypedFileName(f, path), Sub() frm.btnRead.PerformClick()))
            ' Waits until Series(1) holds every saved point and Timer3 is off before checking.
            PumpUntil(Function() frm.Chart1.Series(1).Points.Count = saved.Length And Not frm.Timer3.Enabled)
            Assert.Equal(saved, Values(1))
            Assert.Equal(saved.Length, frm.Chart1.Series(1).Points.Count)
            Assert.Equal("memo", gMeasMainData.FileMemo(0))
            Assert.Equal("開始時刻： " & gMeasMainData.MeasStartDate.ToString("yyyy/M/d H:m:s"), frm.lblStartDateTime.Text)
            ' The cursor index is zero-based and data numbers start at 1, so the label shows the
            ' time of grXCurPos + 1.
            Assert.Equal(GetPastMeasTMStr(grXCurPos + 1), frm.lblDataCursor.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PrintPreviewsTheGraphPage()
        Using frm As frmMain = OpenMain(Readings)
            ' With no data, printing only shows a message box.
            Assert.Equal({"データがありません"}, Answering(DialogResult.OK, Sub() frm.btnPrint.PerformClick()))
            Measure(frm)
            Dim pages As Integer = 0
            ' PrintMeasGraph never sets HasMorePages, so each pass over the document makes one
            ' PrintPage call. The 2 asserted means two passes.
            AddHandler frm.PrintDocument1.PrintPage, Sub() pages += 1
            OnDialog(Of Form)(Sub(f)
                                  If TypeOf f Is PrintPreviewDialog Then
                                      Dim bar As ToolBar = f.Controls.OfType(Of ToolBar).First()
                                      ' OnButtonClick is called by reflection, since a toolbar
                                      ' button has no public way to be pressed. It is queued so
                                      ' that it runs after the tick handler returns.
                                      f.BeginInvoke(New Action(Sub() Invoke(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(0)))))
                                  ElseIf f.Text = "Page Setup" Then
                                      f.AcceptButton.PerformClick()
                                  End If
                              End Sub, Sub() frm.btnPrint.PerformClick())
            Assert.Equal(2, pages)
            Assert.False(frm.PrintPreviewDialog1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub YAxisAutomaticOrFixedByTheBoxes()
        Using frm As frmMain = OpenMain(Readings)
            Measure(frm)
            Dim ax As Axis = frm.Chart1.ChartAreas(0).AxisY
            ' After Measure, the automatic Y mode gives -100 to 100 for readings of 20 to 36.
            Assert.Equal({-100.0, 100.0}, {ax.Minimum, ax.Maximum})
            frm.optGrYtype2.PerformClick()
            frm.txtDispMax.Text = "49.5"
            frm.txtDispMin.Text = "10.2"
            frm.btnSetYMaxmin.PerformClick()
            ' The typed 10.2 and 49.5 become the whole tens 10 and 50, the minimum going down and
            ' the maximum going up.
            Assert.Equal({10.0, 50.0}, {ax.Minimum, ax.Maximum})
            frm.txtDispMax.Text = "5"
            frm.btnSetYMaxmin.PerformClick()
            ' A maximum of 5 below the minimum of 10.2 marks both boxes red and leaves the axis as
            ' it was.
            Assert.Equal({Color.Red, Color.Red}, {frm.txtDispMax.BackColor, frm.txtDispMin.BackColor})
            Assert.Equal({10.0, 50.0}, {ax.Minimum, ax.Maximum})
            frm.optGrYtype1.PerformClick()
            Assert.Equal({-100.0, 100.0}, {ax.Minimum, ax.Maximum})
        End Using
    End Sub

    <Fact>
    Public Sub XAxisWholeDataOrScrolledByHand()
        Using frm As frmMain = OpenMain(Readings)
            Measure(frm)
            Dim ax As Axis = frm.Chart1.ChartAreas(0).AxisX
            frm.optGMode3.PerformClick()
            frm.cmbDispDatnum.SelectedIndex = 0
            Dim first As Integer = grSettingXMin
            ' List index 0 gives a window 10 points wide, starting one below grSettingXMin.
            Assert.Equal({first - 1.0, first + 9.0}, {ax.Minimum, ax.Maximum})
            frm.btnGrLeft.PerformClick()
            ' One press of the left button moves the window by 5, half its width of 10.
            Assert.Equal({first - 6.0, first + 4.0}, {ax.Minimum, ax.Maximum})
            frm.btnGrRight.PerformClick()
            Assert.Equal({first - 1.0, first + 9.0}, {ax.Minimum, ax.Maximum})
            frm.optGMode1.PerformClick()
            ' Whole-data mode spans 0 to DataCounter.
            Assert.Equal({0.0, CDbl(gMeasMainData.DataCounter)}, {ax.Minimum, ax.Maximum})
        End Using
    End Sub

    <Fact>
    Public Sub XLabelsTimeOfDayOrElapsed()
        Using frm As frmMain = OpenMain(Readings)
            Measure(frm)
            frm.optDispmode1.Checked = True
            ' The display mode changes on the MouseClick handler, so setting Checked alone is not
            ' enough and the handler is invoked by hand.
            Invoke(frm, "optDispmode1_MouseClick", frm.optDispmode1, LeftAt(1, 1))
            ' The first point falls one 10 ms interval after the start time, since Measure uses 10
            ' ms.
            Dim first As Date = gMeasMainData.MeasStartDate.AddMilliseconds(10)
            Assert.Equal(XTITLE1, frm.lblXTitle.Text)
            Assert.Equal(first.ToString("yyyy/MM/dd") & vbCrLf & first.ToString("HH:mm:ss"), frm.lblDataFirst.Text)
            frm.optDispmode2.Checked = True
            Invoke(frm, "optDispmode2_MouseClick", frm.optDispmode2, LeftAt(1, 1))
            Assert.Equal(XTITLE2, frm.lblXTitle.Text)
            ' In elapsed mode, the same first point reads 10 ms, that is 00:00:00.01.
            Assert.Equal("00:00:00.01", frm.lblDataFirst.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ValuesAtTheChartCursor()
        Using frm As frmMain = OpenMain(Readings)
            Measure(frm)
            frm.optDV2.PerformClick()
            Invoke(frm, "Chart1_MouseDown", frm.Chart1, LeftAt(100, 100))
            Dim k As Integer = CInt(grXCurPos)
            ' The press at x = 100 lands inside the data, neither on the first point nor past the
            ' last.
            Assert.InRange(k, 1, gMeasMainData.DataCounter - 1)
            Assert.Equal(Format(Values(0)(k), "###0.000"), frm.lblID0.Text)
            Assert.Equal(GetPastMeasTMStr(k + 1), frm.lblDataCursor.Text)
            frm.optDV1.PerformClick()
            ' Switching back to optDV1 leaves the label empty once measuring has stopped.
            Assert.Equal("", frm.lblID0.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CloseIsRefusedWhileMeasuringAndAsksFirst()
        ' Not in a Using block, because closing with Yes at the end disposes the window, which the
        ' test asserts.
        Dim frm As frmMain = OpenMain(Readings)
        Assert.Equal({"終了しますか"}, Answering(DialogResult.No, Sub() frm.btnClose.PerformClick()))
        SetConditions({0}, True, 1000)
        frm.btnMeasure.PerformClick()
        ' Waits for the temp file, so that measuring is surely under way before the close is
        ' tried.
        PumpUntil(Function() IO.File.Exists(gTempFilename))
        ' Closing while measuring is refused with a message box, whatever the answer.
        Assert.Equal({"測定中です。中止してから終了して下さい。"}, Answering(DialogResult.OK, Sub() frm.Close()))
        frm.btnMeasure.PerformClick()
        ' With data held, closing warns that the data will be erased, and answering No keeps the
        ' window.
        Assert.Equal({"データが消去されますが終了してもよろしいですか"}, Answering(DialogResult.No, Sub() frm.btnClose.PerformClick()))
        Assert.True(frm.Visible)
        Answering(DialogResult.Yes, Sub() frm.btnClose.PerformClick())
        Assert.True(frm.IsDisposed)
        ' Closing with Yes also deletes the temp file written while measuring.
        Assert.False(IO.File.Exists(gTempFilename))
    End Sub
End Class
