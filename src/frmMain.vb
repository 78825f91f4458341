' Runs a multi-channel data-acquisition window that records readings into per-channel buffers,
' plots them live on a chart, and can save, reload and print the data. Measurement settings live
' in gSetData, loaded from and saved to the registry; starting a run copies them into
' gMeasUnitData and gMeasMainData, opens the device and starts timers. Those timers read the
' device, append new buffer values to the chart series and rewrite a temporary file. Loading a
' file fills the same buffers, and Timer3 then draws them in 10000-point chunks. The X-axis mode
' (full, auto-scroll, manual) and the chart cursor drive the range, time labels, value labels and
' the data dialog, all through shared gr* and g* globals.
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting


Public Class frmMain

    ''' <summary>
    ''' Y-axis mode buttons, filled by SetGraphCtrlArray; index 0 checked means automatic range
    ''' (grSettingYType 0), otherwise the fixed range typed in the text boxes is used.
    ''' </summary>
    Private mBtnGraphY As RadioButton()
    ''' <summary>
    ''' X-axis mode buttons; the index of the checked one becomes grSettingXType: 0 shows all data,
    ''' 1 auto-scrolls, 2 scrolls manually with the left/right buttons.
    ''' </summary>
    Private mBtnGraphX As RadioButton()
    ''' <summary>
    ''' Value-label mode buttons; index 0 shows the latest reading (gDispDataValueflg 0), index 1
    ''' shows the value under the chart cursor.
    ''' </summary>
    Private mBtnDV As RadioButton()
    ''' <summary>
    ''' False means the next DrawChartMeasdata or DrawFileData call clears all chart points before
    ''' appending; it is reset to False at measurement start and after a file is read, so old points
    ''' never mix with new ones.
    ''' </summary>
    Private mFstDrawflg As Boolean
    ''' <summary>
    ''' The data dialog instance; btnDisp replaces it with a new one when gDlgDispDataflg is 0, and
    ''' the close paths close it.
    ''' </summary>
    Private mDispDataDlg As New dlgDispData
    ''' <summary>
    ''' Number of points drawn so far while a loaded file is plotted; Timer3 raises it by 10000 per
    ''' tick and caps it at DataCounter.
    ''' </summary>
    Private mFileDataCounter As Integer
    ''' <summary>
    ''' Set True once every loaded point is on the chart, so the next Timer3 tick runs the finishing
    ''' step instead of drawing more.
    ''' </summary>
    Private mFileDataDrawflg As Boolean

    ''' <summary>
    ''' Restores gSetData from the registry with defaults for first use: channel 0 enabled, the
    ''' others off, interval 1000. averNum is not stored; it is derived here. With averaging on and
    ''' the device timer (tmflg False) it is tmInterval \ 10, so 1000 gives 100. With the PC timer
    ''' it is a fixed 100, and with averaging off it is 1.
    ''' </summary>
    Private Sub ReadMySetting()
        '終了時のパラメーターをレジストリから取得
        '測定条件1
        gSetData.unitset(0).measflg = CBool(GetSetting("UinitTC", "MeasInfo", "MflagID0", 1))
        ' Channels 1 to 3 default to disabled, so a fresh install measures only channel 0.
        gSetData.unitset(1).measflg = CBool(GetSetting("UinitTC", "MeasInfo", "MflagID1", 0))
        gSetData.unitset(2).measflg = CBool(GetSetting("UinitTC", "MeasInfo", "MflagID2", 0))
        gSetData.unitset(3).measflg = CBool(GetSetting("UinitTC", "MeasInfo", "MflagID3", 0))

        gSetData.unitset(0).TcTypeFlg = CShort(GetSetting("UinitTC", "MeasInfo", "ConnectID0", 0))
        gSetData.unitset(1).TcTypeFlg = CShort(GetSetting("UinitTC", "MeasInfo", "ConnectID1", 0))
        gSetData.unitset(2).TcTypeFlg = CShort(GetSetting("UinitTC", "MeasInfo", "ConnectID2", 0))
        gSetData.unitset(3).TcTypeFlg = CShort(GetSetting("UinitTC", "MeasInfo", "ConnectID3", 0))

        ' GetSetting returns strings; the assignments rely on implicit conversion, so stored
        ' "True"/"False" text becomes the Boolean flags again.
        gSetData.tmflg = GetSetting("UinitTC", "MeasInfo", "TimerType", 0)
        gSetData.tmInterval = GetSetting("UinitTC", "MeasInfo", "IntervalTM", 1000)
        gSetData.measType = GetSetting("UinitTC", "MeasInfo", "MeasKind", 0)

        gSetData.averflg = GetSetting("UinitTC", "MeasInfo", "DataAverage", 0)
        If gSetData.averflg = True Then
            If gSetData.tmflg = False Then
                ' Integer division, so an interval of 1005 still gives 100 samples to average.
                gSetData.averNum = gSetData.tmInterval \ 10
            Else
                gSetData.averNum = 100
            End If
        Else
            gSetData.averNum = 1
        End If

    End Sub

    ''' <summary>
    ''' Writes the same keys ReadMySetting reads, so the next start restores these values. averNum
    ''' is left out because ReadMySetting recomputes it from the flags and interval. It is only
    ''' called from btnMeasInfo, so settings are not saved automatically on exit.
    ''' </summary>
    Private Sub SaveMySetting()

        'レジストリに終了時のパラメーターを保存
        '測定条件1
        SaveSetting("UinitTC", "MeasInfo", "MflagID0", gSetData.unitset(0).measflg)
        SaveSetting("UinitTC", "MeasInfo", "MflagID1", gSetData.unitset(1).measflg)
        SaveSetting("UinitTC", "MeasInfo", "MflagID2", gSetData.unitset(2).measflg)
        SaveSetting("UinitTC", "MeasInfo", "MflagID3", gSetData.unitset(3).measflg)

        SaveSetting("UinitTC", "MeasInfo", "ConnectID0", gSetData.unitset(0).TcTypeFlg)
        SaveSetting("UinitTC", "MeasInfo", "ConnectID1", gSetData.unitset(1).TcTypeFlg)
        SaveSetting("UinitTC", "MeasInfo", "ConnectID2", gSetData.unitset(2).TcTypeFlg)
        SaveSetting("UinitTC", "MeasInfo", "ConnectID3", gSetData.unitset(3).TcTypeFlg)

        SaveSetting("UinitTC", "MeasInfo", "TimerType", gSetData.tmflg)
        SaveSetting("UinitTC", "MeasInfo", "IntervalTM", gSetData.tmInterval)
        SaveSetting("UinitTC", "MeasInfo", "MeasKind", gSetData.measType)

        SaveSetting("UinitTC", "MeasInfo", "DataAverage", gSetData.averflg)

    End Sub

    ''' <summary>
    ''' Blanks the four per-channel value labels.
    ''' </summary>
    Private Sub ClearDispValue()
        lblID0.Text = ""
        lblID1.Text = ""
        lblID2.Text = ""
        lblID3.Text = ""
    End Sub

    ''' <summary>
    ''' Refuses to close while measuring. Otherwise it asks for confirmation, warning about data
    ''' loss when a temp file exists. The data dialog is closed before the question, so it stays
    ''' closed even if the user then answers No. Only on Yes is the temp file deleted and the close
    ''' allowed.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Flg As Boolean = True

        If gMeasMainData.Measflg = True Then
            DispErrorMessage("測定中です。中止してから終了して下さい。")
            Flg = False
            e.Cancel = True
        Else
            mDispDataDlg.Close()
            If System.IO.File.Exists(gTempFilename) = True Then
                If MessageBox.Show("データが消去されますが終了してもよろしいですか", "Message", _
                                   MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                    Flg = False
                End If
            Else
                If MessageBox.Show("終了しますか", "Message", _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Flg = False
                End If
            End If

            If Flg = False Then
                e.Cancel = True
            Else
                DeleteTempfile()
                e.Cancel = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Groups the option buttons into arrays and attaches one shared handler per group. The
    ''' handlers read the current Checked state of the whole array rather than the sender, so any
    ''' button in a group leads to the same decision. This must run before InitMeasGraph and the
    ''' PerformClick calls that index these arrays.
    ''' </summary>
    Private Sub SetGraphCtrlArray()
        'FORM LOADよりコントロールの動作を定義する
        '縦軸表示方法の設定
        ReDim mBtnGraphY(1)
        mBtnGraphY(0) = optGrYtype1
        mBtnGraphY(1) = optGrYtype2
        AddHandler mBtnGraphY(0).CheckedChanged, AddressOf BtnGraphY_CheckedChanged
        AddHandler mBtnGraphY(1).CheckedChanged, AddressOf BtnGraphY_CheckedChanged
        '横軸のスクロール設定
        ReDim mBtnGraphX(2)
        mBtnGraphX(0) = optGMode1
        mBtnGraphX(1) = optGMode2
        mBtnGraphX(2) = optGMode3
        AddHandler mBtnGraphX(0).CheckedChanged, AddressOf BtnGraphX_CheckedChanged
        AddHandler mBtnGraphX(1).CheckedChanged, AddressOf BtnGraphX_CheckedChanged
        AddHandler mBtnGraphX(2).CheckedChanged, AddressOf BtnGraphX_CheckedChanged
        ReDim mBtnDV(1)
        mBtnDV(0) = optDV1
        mBtnDV(1) = optDV2
        AddHandler mBtnDV(0).CheckedChanged, AddressOf BtnDV_CheckedChanged
        AddHandler mBtnDV(1).CheckedChanged, AddressOf BtnDV_CheckedChanged
    End Sub


    ''' <summary>
    ''' Fills the display-count list with 10..90, 100..900, 1000..9000 and 10000..90000, which is 36
    ''' entries. The entry "100" is selected; it appears at i = 2, n = 1, giving index (2-1)*9 + 0 =
    ''' 9.
    ''' </summary>
    Private Sub SetXDatnumList()
        '測定値表示数Xboxの１０単位の要素を入れる

        Dim i As Short
        Dim n As Short
        Dim tempint As Integer
        Dim listIndex As Short
        For i = 1 To 4
            For n = 1 To 9
                ' 10 ^ i is a Double; the product is converted to Integer on assignment, e.g. i =
                ' 3, n = 4 gives 4000.
                tempint = (10 ^ i) * n
                cmbDispDatnum.Items.Add(CStr(tempint))
                If tempint = 100 Then
                    listIndex = (i - 1) * 9 + (n - 1)
                End If
            Next
        Next
        cmbDispDatnum.SelectedIndex = listIndex

    End Sub


    ''' <summary>
    ''' Finds the first list entry that is at least dnum while the previous entry (0 before the
    ''' first) is below it. For example, 100 gives index 9, 150 gives the entry 200 at index 10, and
    ''' 10000 gives index 27. A value above the last entry, or zero or negative, matches nothing and
    ''' falls back to the last index.
    ''' </summary>
    Private Function GetSetXDatnumIndex(ByVal dnum As Integer) As Integer
        'データ数より表示数リストの選択インデックスを選択する

        Dim prevdnum As Integer
        Dim nowdnum As Integer
        Dim itemcnt As Integer

        Dim returnindex As Integer
        itemcnt = cmbDispDatnum.Items.Count
        returnindex = itemcnt - 1
        For i As Integer = 0 To itemcnt - 1
            If i = 0 Then
                prevdnum = 0
            Else
                prevdnum = CInt(cmbDispDatnum.Items(i - 1).ToString)
            End If
            nowdnum = CInt(cmbDispDatnum.Items(i).ToString)
            If prevdnum < dnum And dnum <= nowdnum Then
                returnindex = i
                Exit For
            End If
        Next
        Return returnindex
    End Function

    ''' <summary>
    ''' One button both starts and stops a run, so its colour and caption follow Measflg.
    ''' </summary>
    Private Sub DispMeasureButton()
        If gMeasMainData.Measflg = True Then
            btnMeasure.BackColor = Color.LightPink
            btnMeasure.Text = "測定停止"
        Else
            btnMeasure.BackColor = Color.LightGreen
            btnMeasure.Text = "測定開始"
        End If
    End Sub
    ''' <summary>
    ''' Startup order matters. Buffers are allocated before anything reads them. ReadMySetting runs
    ''' after InitSettingBuff so registry values are what gSetData holds for the fields it reads.
    ''' The button arrays and display-count list exist before InitMeasGraph uses them, and MyChart
    ''' is assigned before any drawing call.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Byte

        '変数の定義と初期化
        gMyVersion = My.Application.Info.Version.ToString
        ' Temp files are created in the working directory current at startup.
        gTempfilePath = System.IO.Directory.GetCurrentDirectory() & "\"
        gTempFilename = ""

        '測定データ格納領域設定
        For i = 0 To UNITMAX - 1
            ' One ArrayList per channel; readings and loaded file data are appended here and read
            ' back by index for drawing and labels.
            gMeasUnitData(i).vbuf = New ArrayList
        Next

        '測定条件の初期処理
        InitSettingBuff()

        'btn別の動作定義
        SetGraphCtrlArray()

        SetXDatnumList()

        'レジストリのデータを読み込み
        ReadMySetting()

        'チャートグラフの初期化
        MyChart = Chart1
        'コントロールの初期化
        GraphInitParam()

        '測定ボタン
        DispMeasureButton()

        'カーソル値表示ラジオボタン
        optDV1.Checked = True
        optDV2.Checked = False
        gDispDataValueflg = 0

        'グラフのコントロール初期化
        InitMeasGraph()

    End Sub


    ''' <summary>
    ''' Closes and disposes the data dialog only when the flag says one was opened or hidden. The
    ''' flag is always reset to 0, so the next btnDisp creates a fresh instance. Errors from an
    ''' already closed dialog are swallowed.
    ''' </summary>
    Private Sub CloseDispDataDlg()
        Try
            If gDlgDispDataflg > 0 Then
                mDispDataDlg.Close()
                mDispDataDlg.Dispose()
            End If
            gDlgDispDataflg = 0
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Resets chart, measurement state and labels to the empty state. ChangeSetYMaxminValue runs
    ''' before DispYMaxminText so the Y mode is known first. DrawAxisX returns at once when
    ''' DataCounter is 0. EnableCmdButton then matches the buttons to Measflg.
    ''' </summary>
    Private Sub InitMeasGraph()
        '測定者データ消去
        InitGraphStyle()
        ClearChartGraph()
        '測定データをクリア
        InitMeasureParam()

        '数値ラベルの初期表示
        ClearDispValue()

        '測定時刻の初期表示
        ClearDispTimetext()
        'グラフのy軸タイトル
        DispYAxisTitle()
        '縦軸データの最大値最小を設定
        ChangeSetYMaxminValue()

        '縦軸の表示範囲
        DispYMaxminText()

        'ラジオボタンの初期化(横軸タイプ)
        DispXAxisScroll()
        '測定時刻の初期化
        DispXAxisTMtype()
        'X軸方向の表示範囲をグラフに設定
        DrawAxisX(grSettingXType)
        'ボタンの使用設定
        EnableCmdButton(gMeasMainData.Measflg)

        CloseDispDataDlg()

    End Sub

    ''' <summary>
    ''' flg 0 selects XTITLE1 and any other value selects XTITLE2; callers pass grXAxisflg.
    ''' </summary>
    Public Sub SetXAxisTitle(ByVal flg As Byte)

        If flg = 0 Then
            lblXTitle.Text = XTITLE1
        Else
            lblXTitle.Text = XTITLE2
        End If
    End Sub
    ''' <summary>
    ''' Blanks the start time, first/last visible time and cursor time labels.
    ''' </summary>
    Private Sub ClearDispTimetext()
        lblStartDateTime.Text = ""
        lblDataFirst.Text = ""
        lblDataLast.Text = ""
        lblDataCursor.Text = ""
    End Sub

    ''' <summary>
    ''' Edits only gSetData and copies back only on OK. A running or loaded data set keeps its own
    ''' copy in gMeasMainData, so changes take effect at the next measurement start.
    ''' </summary>
    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        Dim frmSetting As New dlgSetting
        frmSetting.SetData(gSetData)
        '測定条件の設定
        If frmSetting.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'データ取込
            frmSetting.GetData(gSetData)
        End If

    End Sub


    ''' <summary>
    ''' While measuring, every command button except the measure button is disabled and the window's
    ''' close box is hidden, so the user can only stop the run. When idle, btnDisp is enabled only
    ''' if there is data to show.
    ''' </summary>
    Private Sub EnableCmdButton(ByVal flg As Boolean)
        'データ取り込み中　測定開始データ削除　閉じる以外押せない
        If flg = True Then
            btnSetting.Enabled = False
            btnMeasInfo.Enabled = False
            btnPrint.Enabled = False
            btnRead.Enabled = False
            btnSave.Enabled = False
            btnClose.Enabled = False
            btnDisp.Enabled = False
            Me.ControlBox = False
        Else

            btnSetting.Enabled = True
            btnMeasInfo.Enabled = True
            btnPrint.Enabled = True
            btnRead.Enabled = True
            btnSave.Enabled = True
            btnClose.Enabled = True
            Me.ControlBox = True
            If gMeasMainData.DataCounter > 0 Then
                btnDisp.Enabled = True
            Else
                btnDisp.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops the timer that drives acquisition: TimerGraph in PC-timer mode, TimerDevMeas in device
    ''' mode. In device mode TimerGraph and TimerTempFile keep running until their next tick sees
    ''' TimerDevMeas disabled and stop themselves, after one last draw and file write.
    ''' </summary>
    Private Sub StopMeasure()
        '測定中止処理

        If gMeasMainData.tmflg = True Then
            TimerGraph.Enabled = False
        Else
            TimerDevMeas.Enabled = False
        End If
        DeviceClose()
        gMeasMainData.Measflg = False
        EnableCmdButton(gMeasMainData.Measflg)
        DispMeasureButton()

    End Sub

    ''' <summary>
    ''' Persists the current gSetData to the registry.
    ''' </summary>
    Private Sub btnMeasInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeasInfo.Click
        'レジストリに測定条件の保存
        SaveMySetting()
    End Sub

    ''' <summary>
    ''' Before showing the data dialog, moves the cursor back onto the data. If the whole data fits
    ''' within the X range and the cursor lies past the last reading (e.g. 50 readings, cursor 80),
    ''' it is pulled to index 49. If the axis is shorter than the data and the cursor is below 1, it
    ''' jumps to the last reading.
    ''' </summary>
    Private Sub btnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisp.Click
        'データ表示ボタン

        'データ表示ダイアログを閉じて開きなおす
        dlgMessage.Close()

        ' DispMeasDataValue and the cursor time are refreshed so the main window agrees with the
        ' moved cursor.
        If grSettingXMax >= gMeasMainData.DataCounter Then
            If gMeasMainData.DataCounter < grXCurPos + 1 Then
                grXCurPos = gMeasMainData.DataCounter - 1
                SetXCursorPosition(grXCurPos + 1)
                DispMeasDataValue()
                lblDataCursor.Text = GetPastMeasTMStr(grXCurPos + 1)
            End If
        ElseIf grXCurPos < 1 Then
            grXCurPos = gMeasMainData.DataCounter - 1
        End If

        ' gDlgDispDataflg 0 means no dialog: a new one is built and shown from Timer3 10 ms later,
        ' after dlgMessage is on screen. 1 means hidden: it is shown again and refreshed. 2 means
        ' already shown, so nothing more is done.
        If gDlgDispDataflg = 0 Then
            'データ表示ダイアログを開く
            dlgMessage.Show(Me)
            mDispDataDlg = New dlgDispData
            gDlgDispDataflg = 2
            Timer3.Interval = 10
            Timer3.Enabled = True

        ElseIf gDlgDispDataflg = 1 Then
            'データ表示ダイアログが開いていない状態の時
            '最小化中なら表示 それ以外は中断していた時間追加更新
            gDlgDispDataflg = 2
            mDispDataDlg.Show()
            mDispDataDlg.SetInitDispData()

        End If

    End Sub

    ''' <summary>
    ''' Copies the user settings into the per-run structures that the acquisition and drawing code
    ''' reads. A loaded file overwrites those structures but never gSetData, so the user's settings
    ''' survive a file load.
    ''' </summary>
    Private Sub SetMeasSetting()
        Dim i As Byte
        For i = 0 To UNITMAX - 1
            gMeasUnitData(i).msetting.measflg = gSetData.unitset(i).measflg
            gMeasUnitData(i).msetting.TcTypeFlg = gSetData.unitset(i).TcTypeFlg
        Next
        gMeasMainData.tmflg = gSetData.tmflg
        gMeasMainData.tmInterval = gSetData.tmInterval
        gMeasMainData.averflg = gSetData.averflg
        gMeasMainData.averNum = gSetData.averNum
        gMeasMainData.measType = gSetData.measType

    End Sub

    ''' <summary>
    ''' Starts or stops a run. Starting confirms discarding unsaved data, hides the data dialog and
    ''' reads the fixed Y range. It then copies settings, resets the graph, forces full-view X mode
    ''' and opens the device. Only after the device opens are the start time, temp file name,
    ''' buttons and timers set up.
    ''' </summary>
    Private Sub btnMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeasure.Click
        '測定ボタン
        If gMeasMainData.Measflg = False Then
            If gMeasMainData.DataCounter > 0 And System.IO.File.Exists(gTempFilename) = True Then
                'データ消去してもよいか確認
                If MessageBox.Show("測定を開始するとデータが消去されます" & vbCrLf & _
                                    "よろしいですか", "Message", _
                                            MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            gDlgDispDataflg = 1
            mDispDataDlg.Hide()
            Try
                ' Text that does not parse leaves the previous manual Y range in place; the
                ' exception is deliberately ignored.
                grManuYrange(1) = CSng(txtDispMax.Text)
                grManuYrange(0) = CSng(txtDispMin.Text)
            Catch ex As Exception

            End Try
            'データ設定用のバッファ作成
            SetMeasSetting()
            '測定グラフのクリア、初期化
            InitMeasGraph()
            ' Clicking the first X-mode button sets grSettingXType to 0 through
            ' BtnGraphX_CheckedChanged, so every run begins in full view.
            mBtnGraphX(0).PerformClick()

            'デバイスオープン
            If DeviceOpen() = True Then
                gMeasMainData.Measflg = True
                DispMeasureButton()
                '測定開始時刻
                gMeasMainData.MeasStartDate = Now
                lblStartDateTime.Text = "開始時刻： " & (Now.ToString("yyyy/M/d H:m:s"))
                '測定開始時間からのデータを表示
                ChangeXDispmode()
            Else
                'デバイスオープンエラーの場合戻る
                gMeasMainData.Measflg = False
                ' On a failed open, Measflg stays False and the buttons and timers are untouched.
                Exit Sub
            End If

            '既存のファイルがあれば削除
            DeleteTempfile()
            '仮ファイルの設定
            gTempFilename = gTempfilePath & gMeasMainData.MeasStartDate.ToString("yyyyMMddHHmmss") & ".tmp"

            'コマンドボタンの状態を変える
            EnableCmdButton(gMeasMainData.Measflg)

            mFstDrawflg = False

            ' PC-timer mode: TimerGraph fires every PCSetTimer ms, and TimerGraph_Tick takes one
            ' reading each PCTmCntmax ticks. Both values are prepared by SetPCTimer, so it must
            ' succeed first.
            If gMeasMainData.tmflg = True Then
                'コントロールのタイマー1を使用

                '設定された測定時間から
                If SetPCTimer() = True Then
                    gMeasMainData.PCTmCounter = 0
                    TimerGraph.Interval = gMeasMainData.PCSetTimer
                    TimerGraph.Enabled = True
                Else
                    DispErrorMessage("タイマー設定エラーのため測定開始できません")
                    Call StopMeasure()
                End If
            Else
                'デバイスタイマーを使用　　測定のインターバル以外を調整する

                Dim returnflg As Boolean = False
                Dim samplingTime As Short
                If gMeasMainData.averflg = False Then
                    ' The Double quotient is rounded to Short with banker's rounding, so 1000
                    ' gives 100 and 25 gives 2. With averaging on, the device is asked for the
                    ' shortest time, 1.
                    samplingTime = gMeasMainData.tmInterval / 10
                    returnflg = StartSampling(samplingTime)
                Else
                    samplingTime = 1
                    returnflg = StartSampling(samplingTime)
                End If
                If returnflg = True Then
                    TimerDevMeas.Enabled = True
                    TimerDevMeas.Interval = TSUTIMER
                    TimerGraph.Interval = GRTIMER
                    TimerGraph.Enabled = True
                    TimerTempFile.Interval = 1000
                    TimerTempFile.Enabled = True
                Else
                    DispErrorMessage("エラーのため測定開始できません")
                    Call StopMeasure()
                End If
            End If
        Else
            ' A second press while measuring stops the run.
            StopMeasure()

        End If

    End Sub


    ''' <summary>
    ''' Shows the newest reading of each enabled channel, formatted with three decimals (23.4567
    ''' becomes "23.457"). A channel whose buffer length differs from DataCounter is shown blank, so
    ''' a lagging channel never shows a stale value. Disabled channels keep their labels unchanged.
    ''' </summary>
    Private Sub DispMeasData()
        Dim measStr As String
        For i As Byte = 0 To UNITMAX - 1
            If gMeasUnitData(i).msetting.measflg = True Then
                If gMeasMainData.DataCounter = gMeasUnitData(i).vbuf.Count Then
                    measStr = Format(gMeasUnitData(i).vbuf.Item(gMeasUnitData(i).vbuf.Count - 1), "###0.000")
                Else
                    measStr = ""
                End If
                Select Case i
                    Case 0
                        lblID0.Text = measStr
                    Case 1
                        lblID1.Text = measStr
                    Case 2
                        lblID2.Text = measStr
                    Case 3
                        lblID3.Text = measStr
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Appends only the readings not yet plotted, from the series' current point count up to the
    ''' buffer length. The X value is the zero-based buffer index, and series i belongs to channel
    ''' i. Afterwards the X range is updated and, in automatic Y mode, the Y range is recomputed
    ''' from all data.
    ''' </summary>
    Private Sub DrawChartMeasdata()
        '測定データ部分のグラフを書く
        Dim addNum As Integer
        Dim drawnNum As Integer
        Dim readDataNum As Integer
        Dim addData As Single

        '初回のみ再描画
        If mFstDrawflg = False Then
            ClearChartPoints()
            mFstDrawflg = True
        End If

        For i As Byte = 0 To UNITMAX - 1
            If gMeasUnitData(i).msetting.measflg = True Then
                drawnNum = MyChart.Series(i).Points.Count
                readDataNum = gMeasUnitData(i).vbuf.Count
                If readDataNum > drawnNum Then
                    addNum = readDataNum - drawnNum
                Else
                    addNum = 0
                End If
                If addNum > 0 Then
                    For n As Integer = 0 To addNum - 1
                        addData = CSng(gMeasUnitData(i).vbuf.Item(drawnNum + n))
                        MyChart.Series(i).Points.AddXY(drawnNum + n, addData)
                    Next
                End If
            End If
        Next
        DrawAxisX(grSettingXType)
        If grSettingYType = 0 Then
            GetMeasMainDataMaxmin(grAutoYrange(1), grAutoYrange(0), gMeasUnitData)
            SetAxisYMaxmin(grAutoYrange(1), grAutoYrange(0), grSettingYType)
        End If
        MyChart.DataBind()

    End Sub


    ''' <summary>
    ''' Takes one reading from the PC-timer or device source; a nonzero result is an error code that
    ''' callers pass to DispErrcodeMessage.
    ''' </summary>
    Private Function DevMeasure() As Short
        Dim RetCode As Short
        RetCode = 0
        If gMeasMainData.tmflg = True Then
            'タイマー設定の場合
            RetCode = GetPCMeasureData()
        Else
            RetCode = GetDevMeasureData()
        End If
        Return RetCode
    End Function

    ''' <summary>
    ''' Returns 0 when all is well, 1 when DataCounter has reached DATBUFMAX, and 2 when the min/max
    ''' scan fails. DataCounter becomes the length of the longest channel buffer. Labels and chart
    ''' are redrawn only when it grew, so a tick with no new data draws nothing.
    ''' </summary>
    Private Function DrawGraph() As Byte

        Dim returnflg As Byte = 0
        If GetMeasMainDataMaxmin(gMeasMainData.MeasDataMax, gMeasMainData.MeasDataMin, gMeasUnitData) = True Then
            Dim datnum As Integer = GetMeasDatnumMax()
            If datnum > gMeasMainData.DataCounter Then
                gMeasMainData.DataCounter = datnum
                DispMeasDataValue()
                DrawChartMeasdata()
                If gMeasMainData.DataCounter >= DATBUFMAX Then
                    returnflg = 1
                End If

            End If
        Else
            returnflg = 2
        End If
        Return returnflg

    End Function

    ''' <summary>
    ''' Mode 0 disables scrolling and the count list, mode 1 enables only the count list, and mode 2
    ''' enables both scroll buttons and the list.
    ''' </summary>
    Private Sub EnableXRange(ByVal flg As Byte)

        Select Case flg
            Case 0
                btnGrLeft.Enabled = False
                btnGrRight.Enabled = False
                cmbDispDatnum.Enabled = False
            Case 1
                btnGrLeft.Enabled = False
                btnGrRight.Enabled = False
                cmbDispDatnum.Enabled = True
            Case 2
                btnGrLeft.Enabled = True
                btnGrRight.Enabled = True
                cmbDispDatnum.Enabled = True
        End Select

    End Sub
    ''' <summary>
    ''' Computes the visible X range for the mode and applies it. In full view while measuring, the
    ''' axis runs ahead of the data by a step sized to the data's decade. With a display count of
    ''' 100: 250 readings give Max 350, 1500 readings give Max 2500, and 50 readings keep Max 100.
    ''' When not measuring it fits the data exactly. Mode 2 keeps the range set elsewhere.
    ''' </summary>
    Private Sub DrawAxisX(ByVal typeNo As Byte)
        '横軸目盛（全表示　自動スクロール　手動スクロール)

        '表示データ数
        '最初のデータ表示数（測定中を含む）と
        '測定中の次への内容数の設定が必要
        Dim presetnum As Integer = 100 '次データの順にデータ数が次に表示されるデータ数を超えたとき次の表示データ数を加える値

        Dim datcntmax As Integer = gMeasMainData.DataCounter
        ' Nothing is drawn yet, so the axis and the count list are left alone.
        If datcntmax = 0 Then
            Exit Sub
        End If
        ' The list holds only numbers from SetXDatnumList, so CInt succeeds.
        grSettingXNum = CInt(cmbDispDatnum.Text)
        If typeNo = 0 Then
            'データ数の総てを表示
            grSettingXMin = 1
            If gMeasMainData.Measflg = True Then
                ' 最初の表示時は表示数が測定データ数より多い
                ' 測定データ数が１０の位に上がると１０に次の目盛り
                ' 測定データ数が１００の位に上がると１００に次の目盛り
                Dim onedispdatnum As Integer
                onedispdatnum = grSettingXNum
                If datcntmax >= onedispdatnum Then
                    If datcntmax >= onedispdatnum And datcntmax < onedispdatnum * 10 Then
                        presetnum = onedispdatnum
                    ElseIf datcntmax >= onedispdatnum * 10 And datcntmax < onedispdatnum * 100 Then
                        presetnum = onedispdatnum * 10
                    Else
                        presetnum = onedispdatnum * 100
                    End If
                    grSettingXMax = datcntmax + presetnum
                Else
                    grSettingXMax = grSettingXNum
                End If
            Else
                grSettingXNum = datcntmax
                grSettingXMax = grSettingXNum
            End If
        ElseIf typeNo = 1 Then
            '段階的に増えていく
            If gMeasMainData.Measflg = True Then
                ' Auto-scroll only moves once the data passes the right edge. A small overrun
                ' shifts the window by half its width: Min 1, count 100 and 101 readings give
                ' 51..150. A jump past Min plus one and a half windows re-centres through
                ' SetScrollAxisX.
                If datcntmax > grSettingXMax Then
                    If datcntmax > grSettingXMin + grSettingXNum \ 2 + grSettingXNum Then
                        SetScrollAxisX()
                    Else
                        grSettingXMin = grSettingXMin + grSettingXNum \ 2
                        grSettingXMax = grSettingXMin + grSettingXNum - 1
                    End If
                End If
            End If
        End If
        ChangeXDispmode()
        '表示の設定
        SetAxisXMaxmin(grSettingXMin, grSettingXMax)
        EnableXRange(typeNo)
        MyChart.Invalidate()
    End Sub
    ''' <summary>
    ''' Chooses the X mode before a loaded file is drawn in chunks. More than 10000 points uses
    ''' auto-scroll with a 10000-point window starting at 1. With 25000 points the list moves to
    ''' 10000 at index 27. Smaller files use full view with the list on 100. The PerformClick calls
    ''' also set grSettingXType through the shared handler.
    ''' </summary>
    Private Sub InitFileAxisX()
        'ファイルデータのグラフを書く前のグラフ表示
        Dim datcount As Integer
        datcount = GetMeasDatnumMax()
        If datcount > 10000 Then
            grSettingXType = 1
            optGMode2.PerformClick()
            grSettingXNum = 10000
            Dim chkindex As Integer
            chkindex = GetSetXDatnumIndex(grSettingXNum)
            cmbDispDatnum.SelectedIndex = chkindex
            '始めからのデータで
            grSettingXMin = 1
            grSettingXMax = grSettingXNum

        Else
            optGMode1.PerformClick()
            grSettingXNum = datcount
            cmbDispDatnum.SelectedIndex = GetSetXDatnumIndex(100)
        End If
        EnableXRange(grSettingXType)
    End Sub

    ''' <summary>
    ''' Sets the X range while a loaded file is plotted, with datcntmax being the points drawn so
    ''' far. Full view fits them all. Mode 1 shows the last window: 20000 drawn with a 10000 window
    ''' gives 10001..20000. Mode 2 keeps Min and recomputes Max.
    ''' </summary>
    Private Sub DrawFileAxisX(ByVal typeNo As Byte, ByVal datcntmax As Integer)
        '読み込みのときの表示
        If datcntmax = 0 Then
            Exit Sub
        End If
        If typeNo = 0 Then
            'データ数の総てを表示
            grSettingXMin = 1
            grSettingXNum = datcntmax
            grSettingXMax = grSettingXNum
        ElseIf typeNo = 1 Then
            '最後のデータからをデフォルトの表示数表示
            grSettingXMax = datcntmax
            grSettingXMin = grSettingXMax - grSettingXNum + 1
        Else
            grSettingXMax = grSettingXMin + grSettingXNum - 1
        End If
        ChangeXDispmode()
        '表示の設定
        SetAxisXMaxmin(grSettingXMin, grSettingXMax)
        EnableXRange(typeNo)
        MyChart.Invalidate()
    End Sub


    ''' <summary>
    ''' In automatic mode the range comes from the data's min and max, and only when data exists. In
    ''' fixed mode it comes from the text boxes; if they do not parse, the axis is left as it was.
    ''' </summary>
    Private Sub DrawAxisY(ByVal typeNo As Byte)
        '縦軸の表示範囲を設定する
        If typeNo = 0 Then
            '全て表示
            If gMeasMainData.DataCounter > 0 Then
                GetMeasMainDataMaxmin(grAutoYrange(1), grAutoYrange(0), gMeasUnitData)
                SetAxisYMaxmin(grAutoYrange(1), grAutoYrange(0), grSettingYType)
            End If

        Else
            Try
                grManuYrange(1) = CSng(txtDispMax.Text)
                grManuYrange(0) = CSng(txtDispMin.Text)
                SetAxisYMaxmin(grManuYrange(1), grManuYrange(0), grSettingYType)
            Catch ex As Exception
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Setting Checked here also fires BtnGraphX_CheckedChanged, so the axis is recomputed for the
    ''' restored mode.
    ''' </summary>
    Private Sub DispXAxisScroll()
        'X軸スクロールタイプの設定

        If grSettingXType = 0 Then
            'データ数の総てを表示
            optGMode1.Checked = True
        ElseIf grSettingXType = 1 Then
            '段階的に増えていく
            optGMode2.Checked = True
        Else
            optGMode3.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the stored time-axis choice on its buttons and title.
    ''' </summary>
    Private Sub DispXAxisTMtype()
        '現在の測定表示方式測定時刻と測定経過時間を使用するか
        If grXAxisflg = 0 Then
            optDispmode1.Checked = True
        Else
            optDispmode2.Checked = True
        End If
        SetXAxisTitle(grXAxisflg)
    End Sub

    ''' <summary>
    ''' measType False labels the Y axis in ℃, True in μV.
    ''' </summary>
    Private Sub DispYAxisTitle()
        If gMeasMainData.measType = False Then
            lblYTitle.Text = "℃"
        Else
            lblYTitle.Text = "μV"
        End If
    End Sub


    ''' <summary>
    ''' Refreshes both X-axis option groups from the stored settings.
    ''' </summary>
    Private Sub DispInitGraphXYSetflg()
        'グラフ表示のｘｙ軸表示設定情報をコントロールに表示
        'X軸表示範囲
        DispXAxisScroll()
        'X軸測定時刻　経過時間軸
        DispXAxisTMtype()

    End Sub

    ''' <summary>
    ''' After any recalculation, the time labels are refreshed and the current range is pushed to
    ''' the chart, so full view simply reapplies the range it already had.
    ''' </summary>
    Private Sub cmbDispDatnum_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDispDatnum.SelectedIndexChanged
        '表示データ数コンボボックスの設定
        ' Full view is not recalculated here, and auto-scroll recomputes only while measuring.
        If grSettingXType = 1 Then
            SetScrollAxisX()
        ElseIf grSettingXType = 2 Then
            SetManualAxisX()

        End If
        ChangeXDispmode()
        SetAxisXMaxmin(grSettingXMin, grSettingXMax)

    End Sub

    ''' <summary>
    ''' Landscape is set before PrintSetting receives the page setup, print document and preview
    ''' dialogs.
    ''' </summary>
    Public Sub OutPrinter()
        PrintDocument1.DefaultPageSettings.Landscape = True
        PrintSetting(PageSetupDialog1, PrintDocument1, PrintPreviewDialog1)
    End Sub

    ''' <summary>
    ''' Shows the print preview. It replaces the preview's own print button with one that calls
    ''' OutPrinter, so printing from the preview goes through the page setup path. It also records
    ''' paper size in millimetres with width and height swapped for landscape: 850 hundredths of an
    ''' inch times 0.254 gives 215.9. Any error simply ends the preview.
    ''' </summary>
    Private Sub PrintPreviewData(ByVal objDoc As PrintDocument, ByVal objPreview As PrintPreviewDialog)

        Try
            objDoc.DefaultPageSettings.Landscape = True
            objPreview.Document = objDoc
            '印刷ボタンアイコン変更(toolstrip1のtoolstripbutton1をtoolstripbutton2と差し替える)
            Dim toolstrip As ToolStrip
            Dim toolstripbuttonorg As Image
            Dim toolstripbutton As System.Windows.Forms.ToolStripButton
            'プレビューのcontrolsからtoolstrip1を取得する
            toolstrip = TryCast(objPreview.Controls("toolStrip1"), ToolStrip)
            If toolstrip IsNot Nothing Then
                ' PaperSize is in hundredths of an inch; multiplying by 0.254 converts to
                ' millimetres.
                mPrPaperH = CSng(objDoc.DefaultPageSettings.PaperSize.Width * 0.254) '横サイズに縮小
                mPrPaperW = CSng(objDoc.DefaultPageSettings.PaperSize.Height * 0.254) '縦サイズに縮小
                toolstripbuttonorg = toolstrip.Items.Item(0).Image
                'プリンタのアイコン用の仮オブジェクト作成
                toolstripbutton = New System.Windows.Forms.ToolStripButton
                toolstripbutton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
                toolstripbutton.Image = toolstrip.Items.Item(0).Image
                toolstripbutton.ImageTransparentColor = System.Drawing.Color.Magenta
                toolstripbutton.Name = "ToolStripButton1"
                toolstripbutton.Size = New System.Drawing.Size(23, 22)
                toolstripbutton.Text = "ToolStripButton1"
                ' The new button takes the same image and position as the removed one, so the
                ' toolbar looks unchanged.
                toolstrip.Items.RemoveAt(0)  'プリンタのアイコンを削除
                toolstrip.Items.Insert(0, toolstripbutton)  '先頭に追加
                AddHandler toolstripbutton.Click, AddressOf OutPrinter
            End If
            ' Mono's preview has a ToolBar in place of toolStrip1, and its print button prints nothing.
            Dim toolbar As ToolBar = objPreview.Controls.OfType(Of ToolBar)().FirstOrDefault()
            If toolbar IsNot Nothing Then
                ' Removing before adding keeps repeated previews from attaching the handler more
                ' than once.
                RemoveHandler toolbar.ButtonClick, AddressOf PreviewToolBar_ButtonClick
                AddHandler toolbar.ButtonClick, AddressOf PreviewToolBar_ButtonClick
            End If
            objPreview.Size = New System.Drawing.Size(1000, 900)    'ダイアログの大きさ
            objPreview.PrintPreviewControl.Zoom = 0.75  'プレビューの倍率
            objPreview.ShowDialog()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only the toolbar's first button, the print button, is redirected to OutPrinter; the others
    ''' keep their built-in behaviour.
    ''' </summary>
    Private Sub PreviewToolBar_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
        If e.Button Is CType(sender, ToolBar).Buttons(0) Then OutPrinter()
    End Sub

    ''' <summary>
    ''' Previewing needs at least one reading; otherwise the user is told there is no data.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If gMeasMainData.DataCounter > 0 Then
            PrintPreviewData(PrintDocument1, PrintPreviewDialog1)
        Else
            DispOKMessage("データがありません")
        End If
    End Sub

    ''' <summary>
    ''' Appends points up to maxcnt per enabled channel. A channel shorter than maxcnt stops at its
    ''' own length. Returns True once the longest series holds DataCounter points. With 25000 points
    ''' and calls using 10000, 20000 and 25000, only the third returns True. The X range follows the
    ''' count just drawn.
    ''' </summary>
    Private Function DrawFileData(ByVal maxcnt As Integer) As Boolean
        'ファイルデータ部分のグラフを書く
        Dim addNum As Integer
        Dim drawnNum As Integer
        Dim readDataNum As Integer
        Dim addData As Single
        Dim returnflg As Boolean = False

        '初回のみ再描画
        If mFstDrawflg = False Then
            ClearChartPoints()
            mFstDrawflg = True
        End If
        Dim tmpcnt As Integer = 0
        For i As Byte = 0 To UNITMAX - 1
            If gMeasUnitData(i).msetting.measflg = True Then
                drawnNum = MyChart.Series(i).Points.Count
                If drawnNum < gMeasMainData.DataCounter Then
                    readDataNum = maxcnt
                    addNum = readDataNum - drawnNum
                    For n As Integer = 0 To addNum - 1
                        If drawnNum + n < gMeasUnitData(i).vbuf.Count Then
                            addData = CSng(gMeasUnitData(i).vbuf.Item(drawnNum + n))
                            MyChart.Series(i).Points.AddXY(drawnNum + n, addData)
                        End If
                    Next
                End If
            End If

            ' Counts points over every series, enabled or not, so the finished test uses the
            ' longest one.
            If tmpcnt < MyChart.Series(i).Points.Count Then
                tmpcnt = MyChart.Series(i).Points.Count
            End If

        Next
        If tmpcnt >= gMeasMainData.DataCounter Then
            returnflg = True
        End If
        ' readDataNum stays 0 when no series needed points, and DrawFileAxisX then returns without
        ' changing the axis.
        DrawFileAxisX(grSettingXType, readDataNum)
        If grSettingYType = 0 Then
            GetMeasMainDataMaxmin(grAutoYrange(1), grAutoYrange(0), gMeasUnitData)
            SetAxisYMaxmin(grAutoYrange(1), grAutoYrange(0), grSettingYType)
        End If
        Return returnflg

    End Function


    ''' <summary>
    ''' Reads a data file written with BinaryReader types, in this order: a version string whose
    ''' prefix must equal MYVERSTR, the start date as text and FILEMEMOMAX memo strings. Then come
    ''' the tmflg, tmInterval, averflg and measType fields, and a byte per channel. Last, each
    ''' channel has an Int32 count followed by that many Doubles. It returns 0 on success, 2 on a
    ''' version mismatch and 1 on any exception.
    ''' </summary>
    Private Function ReadFileDataN(ByVal fname As String) As Byte

        Dim returnflg As Byte = 1 '1 = file error  = 0 is ok 
        Dim instr As String = ""
        Dim fileVstr As String
        Dim mydate As Date
        Dim fileData As Double
        Dim i As Integer
        Dim n As Integer
        Dim xnum As Integer


        Try
            Using fs As New System.IO.FileStream(fname, IO.FileMode.Open, IO.FileAccess.Read)
                Dim br As New System.IO.BinaryReader(fs)

                'バージョンNoのチェック
                instr = br.ReadString
                ' A version string shorter than MYVERSTR makes Substring throw, which is reported
                ' as code 1 rather than 2.
                fileVstr = instr.Substring(0, MYVERSTR.Length)
                If fileVstr <> MYVERSTR Then
                    br.Close()
                    fs.Close()
                    returnflg = 2
                    Return returnflg
                End If

                '最初にセーブしたときの日付
                instr = br.ReadString
                ' Date.Parse uses the current culture, so the stored text must parse under the
                ' reader's settings.
                mydate = Date.Parse(instr)
                gMeasMainData.MeasStartDate = mydate

                'メモを読込む
                For i = 0 To FILEMEMOMAX - 1
                    instr = br.ReadString
                    gMeasMainData.FileMemo(i) = instr
                Next
                '測定時刻間隔
                gMeasMainData.tmflg = br.ReadBoolean
                '測定時刻間隔
                gMeasMainData.tmInterval = br.ReadInt32
                'データの抽出平均区間数
                gMeasMainData.averflg = br.ReadBoolean

                'データ表示タイプ
                gMeasMainData.measType = br.ReadBoolean

                '測定機器　熱電対タイプ
                For n = 0 To UNITMAX - 1
                    gMeasUnitData(n).msetting.TcTypeFlg = br.ReadByte
                Next
                'データ本体の読み込み 測定データ数
                For n = 0 To UNITMAX - 1
                    gMeasUnitData(n).msetting.measflg = False
                    gMeasUnitData(n).vbuf.Clear()
                    ' A channel counts as measured only if it has at least one stored value. A
                    ' count of 0 leaves it disabled with an empty buffer.
                    xnum = br.ReadInt32
                    If xnum > 0 Then
                        gMeasUnitData(n).msetting.measflg = True
                        For i = 0 To xnum - 1
                            fileData = br.ReadDouble
                            gMeasUnitData(n).vbuf.Add(fileData)
                        Next
                    End If
                Next
                ' DataCounter becomes the longest channel's length, matching how DrawGraph counts
                ' during a run.
                gMeasMainData.DataCounter = GetMeasDatnumMax()
                GetMeasMainDataMaxmin(gMeasMainData.MeasDataMax, gMeasMainData.MeasDataMin, gMeasUnitData)
                br.Close()
                fs.Close()
            End Using
            returnflg = 0

        Catch ex As Exception
            ' A truncated or corrupt file leaves whatever was read before the failure in the
            ' shared buffers.
            Return returnflg

        End Try
        Return returnflg

    End Function

    ''' <summary>
    ''' Loads a saved file after confirming that unsaved temp data may be discarded. The graph is
    ''' reset to full view and the file is read. On success drawing starts through Timer3 in
    ''' 10000-point chunks. Legend and Y title are refreshed even after a failed read, because the
    ''' read may already have changed the settings.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        '測定データの取得

        'データ表示ダイアログを閉じる
        dlgMessage.Close()
        If gMeasMainData.DataCounter > 0 And System.IO.File.Exists(gTempFilename) = True Then
            If MessageBox.Show("データが消去されますがよろしいですか", "Message", _
                                    MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            CloseDispDataDlg()

        End If
        With OpenFileDialog1
            .Filter = "専用ファイル  (*.tu1)|*.tu1| All files (*.*)|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                'ファイル読み込み時FileDataBufは初期化
                DeleteTempfile()
                ' Flag 1 makes Timer3_Tick draw file chunks instead of opening the data dialog.
                gDlgDispDataflg = 1
                mDispDataDlg.Hide()
                InitMeasGraph()
                mBtnGraphX(0).PerformClick()

                Dim readcode As Byte
                readcode = ReadFileDataN(OpenFileDialog1.FileName)

                '縦軸の最大値最小の取得
                'FileDataBufより
                SetGraphLegendText()

                DispYAxisTitle()
                If readcode = 0 Then
                    'データ表示ダイアログを開く
                    dlgMessage.Show(Me)
                    lblStartDateTime.Text = "開始時刻： " & gMeasMainData.MeasStartDate.ToString("yyyy/M/d H:m:s")
                    ' Measflg is False here, so the buttons are re-enabled and btnDisp follows the
                    ' newly loaded DataCounter.
                    EnableCmdButton(gMeasMainData.Measflg)
                    '初回のみ再描画
                    mFstDrawflg = False
                    mFileDataCounter = 0
                    mFileDataDrawflg = False
                    InitFileAxisX()
                    Timer3.Interval = 10
                    Timer3.Enabled = True
                ElseIf readcode = 1 Then
                    MessageBox.Show("エラー発生のためファイルの読込みができません", _
                                    "File Error")
                Else
                    MessageBox.Show("ファイル形式が異なるため読込みができません", _
                                    "Version Error")

                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' The save dialog opens only when there is data.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If gMeasMainData.DataCounter > 0 Then
            dlgFileSave.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Me.Close raises FormClosing, so the same measuring check and confirmation apply as for the
    ''' window's close box.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Try
            mDispDataDlg.Close()
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the manual Y range with one decimal, e.g. 100 becomes "100.0".
    ''' </summary>
    Private Sub DispYMaxminText()
        txtDispMax.Text = Format(grManuYrange(1), "#0.0")
        txtDispMin.Text = Format(grManuYrange(0), "#0.0")
    End Sub

    ''' <summary>
    ''' Maps the Y-mode buttons to grSettingYType; the apply button is enabled only in fixed mode,
    ''' the only mode that reads the text boxes.
    ''' </summary>
    Private Sub ChangeSetYMaxminValue()
        'グラフの縦軸の最大値最小を決める
        If mBtnGraphY(0).Checked = True Then
            '自動設定
            grSettingYType = 0
            btnSetYMaxmin.Enabled = False
        Else
            '固定設定
            grSettingYType = 1
            btnSetYMaxmin.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Redraws the Y axis in the newly chosen mode.
    ''' </summary>
    Private Sub BtnGraphY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChangeSetYMaxminValue()
        'グラフ書き直し
        DrawAxisY(grSettingYType)
    End Sub

    ''' <summary>
    ''' Applies a typed fixed Y range only if both values parse and Max is above Min. Equal values
    ''' (50 and 50), a reversed pair, or non-numeric text turn both boxes red and leave the axis
    ''' unchanged. A valid pair such as 100 and 0 is stored, the boxes turn white and the axis
    ''' updates.
    ''' </summary>
    Private Sub btnSetYMaxmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetYMaxmin.Click
        If grSettingYType = 1 Then
            Try
                Dim MaxVal As Single
                Dim MinVal As Single
                MaxVal = CSng(txtDispMax.Text)
                MinVal = CSng(txtDispMin.Text)
                If MaxVal <> MinVal Then
                    If MaxVal < MinVal Then
                        txtDispMax.BackColor = Color.Red
                        txtDispMin.BackColor = Color.Red
                    Else
                        grManuYrange(1) = MaxVal
                        grManuYrange(0) = MinVal
                        txtDispMax.BackColor = Color.White
                        txtDispMin.BackColor = Color.White
                        SetAxisYMaxmin(grManuYrange(1), grManuYrange(0), grSettingYType)
                    End If
                Else
                    txtDispMax.BackColor = Color.Red
                    txtDispMin.BackColor = Color.Red

                End If
            Catch ex As Exception
                txtDispMax.BackColor = Color.Red
                txtDispMin.BackColor = Color.Red
            End Try
        End If
    End Sub

    ''' <summary>
    ''' While measuring, places the auto-scroll window on multiples of half its width so the newest
    ''' reading stays visible. With a window of 100 and 275 readings: the half is 50, Min = (275 \
    ''' 50) * 50 = 250 and Max = 349. Below one full window it starts at 1. The list's smallest
    ''' entry is 10, so the divisor is at least 5.
    ''' </summary>
    Private Sub SetScrollAxisX()
        If gMeasMainData.Measflg = True Then
            '最終の画面表示数を設定
            grSettingXNum = CInt(cmbDispDatnum.Text)
            '表示の中心を合わせるためデータ数を半分にしている
            Dim xNumhalf As Integer = grSettingXNum \ 2
            If gMeasMainData.DataCounter < grSettingXNum Then
                grSettingXMin = 1
            Else
                grSettingXMin = (gMeasMainData.DataCounter \ xNumhalf) * xNumhalf
                '表示数の半分単位で移動する
                '常に最後のデータを表示しておく
                If grSettingXMin < 1 Then
                    grSettingXMin = 1
                End If
            End If
            grSettingXMax = grSettingXMin + grSettingXNum - 1
        End If
    End Sub

    ''' <summary>
    ''' Keeps the cursor inside the data and centres the manual window on it. With a window of 1000,
    ''' a cursor at 1800 gives 1300..2299, while a cursor at 300 gives 1..1000.
    ''' </summary>
    Private Sub SetManualAxisX()
        'カーソルが外に出たとき戻す
        grSettingXNum = CInt(cmbDispDatnum.Text)
        If gMeasMainData.DataCounter < grXCurPos Then
            grXCurPos = gMeasMainData.DataCounter
            MyChart.ChartAreas.Item(0).CursorX.SetCursorPosition(grXCurPos)
        End If
        'カーソルが表示領域の半分以上なら移動させる
        If grXCurPos > grSettingXNum \ 2 Then
            grSettingXMin = grXCurPos - grSettingXNum \ 2
        Else
            grSettingXMin = 1
        End If
        grSettingXMax = grSettingXMin + grSettingXNum - 1

    End Sub

    ''' <summary>
    ''' Records the new X mode and pre-computes the range for modes 1 and 2; DrawAxisX then applies
    ''' it and computes the full-view range.
    ''' </summary>
    Private Sub BtnGraphX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'ラジオボタンの移動
        If mBtnGraphX(0).Checked = True Then
            grSettingXType = 0
        ElseIf mBtnGraphX(1).Checked = True Then
            grSettingXType = 1
            SetScrollAxisX()

        ElseIf mBtnGraphX(2).Checked = True Then
            grSettingXType = 2
            SetManualAxisX()
        End If
        DrawAxisX(grSettingXType)
    End Sub


    ''' <summary>
    ''' Manual mode only: shifts the window left by half its width, stopping at 1. Min 30 with a
    ''' window of 100 gives 1..100.
    ''' </summary>
    Private Sub btnGrLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrLeft.Click
        If grSettingXType = 2 Then
            grSettingXMin = grSettingXMin - grSettingXNum \ 2
            If grSettingXMin <= 0 Then
                grSettingXMin = 1
            End If
            grSettingXMax = grSettingXMin + grSettingXNum - 1
            'グラフの横軸設定
            SetAxisXMaxmin(grSettingXMin, grSettingXMax)
            ChangeXDispmode()
        End If

    End Sub

    ''' <summary>
    ''' Manual mode only: shifts right by half a window while Min is still more than half a window
    ''' before the last reading. With 1000 readings and a window of 100, Min 901 moves to 951 (Max
    ''' 1050); at 951 it stops.
    ''' </summary>
    Private Sub btnGrRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrRight.Click
        Dim tmpmax As Integer


        If grSettingXType = 2 Then
            tmpmax = GetMeasDatnumMax()
            If tmpmax = 0 Then
                Exit Sub
            End If
            If grSettingXMin < tmpmax - grSettingXNum \ 2 Then
                grSettingXMin = grSettingXMin + grSettingXNum \ 2
                'グラフの横軸設定 
                If grSettingXMin <= 1 Then
                    grSettingXMax = grSettingXNum
                Else
                    grSettingXMax = grSettingXMin + grSettingXNum - 1
                End If

                SetAxisXMaxmin(grSettingXMin, grSettingXMax)
                ChangeXDispmode()
            End If
        End If

    End Sub
    ''' <summary>
    ''' In PC-timer mode this tick also takes the readings and writes the temp file after each
    ''' successful one. It stops on a device error, a full buffer or a processing error. In device
    ''' mode it only redraws from data TimerDevMeas collected. The message tells a full buffer apart
    ''' from an error.
    ''' </summary>
    Private Sub TimerGraph_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerGraph.Tick
        Dim RetCode As Short

        RetCode = 0
        If gMeasMainData.tmflg = True Then
            'タイマー設定の場合
            'タイマーカウンターの処理
            gMeasMainData.PCTmCounter = gMeasMainData.PCTmCounter + 1
            ' The reading is taken only on the tick where PCTmCounter reaches PCTmCntmax and wraps to 0.
            If gMeasMainData.PCTmCounter < gMeasMainData.PCTmCntmax Then Exit Sub
            'カウンタの初期化
            gMeasMainData.PCTmCounter = 0
            ' With PCTmCntmax 5, ticks 1 to 4 return early and tick 5 resets the counter and
            ' measures.
            RetCode = DevMeasure()
            If RetCode = 0 Then
                'データの取得とグラフの書き込み
                RetCode = DrawGraph()
                If RetCode = 0 Then
                    'ファイルセーブ
                    WriteBinaryfileN(gTempFilename)
                Else
                    StopMeasure()
                    If RetCode = 1 Then
                        DispOKMessage("データ入力バッファがいっぱいのため測定を中止しました")
                    Else
                        DispErrorMessage("データ処理中にエラー発生ため測定を中止しました")
                    End If
                End If
            Else
                StopMeasure()
                DispErrcodeMessage(RetCode)
            End If

        Else
            'データの取得とグラフの書き込み
            RetCode = DrawGraph()
            If RetCode > 0 Then
                StopMeasure()
                TimerGraph.Enabled = False
                If RetCode = 1 Then
                    DispOKMessage("データ入力バッファがいっぱいのため測定を中止しました")
                Else
                    DispErrorMessage("データ処理中にエラー発生ため測定を中止しました")
                End If
            End If
            'デバイスタイマーが途中で止まったときのため
            If TimerDevMeas.Enabled = False Then
                TimerGraph.Enabled = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' Device mode: pulls readings from the device into the buffers; any error code stops the run
    ''' and is shown to the user.
    ''' </summary>
    Private Sub TimerDevMeas_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerDevMeas.Tick
        Dim RetCode As Short

        'データの取得
        RetCode = DevMeasure()
        If RetCode <> 0 Then
            StopMeasure()
            DispErrcodeMessage(RetCode)
        End If

    End Sub


    ''' <summary>
    ''' Closing the preview after a real print returns control from ShowDialog in PrintPreviewData;
    ''' the IsDisposed check avoids closing a dialog already gone.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        '印刷後にプレビューを閉じる
        ' The controller tells a preview from a print; Mono gives every print PrintAction.PrintToFile.
        If Not PrintDocument1.PrintController.IsPreview AndAlso PrintPreviewDialog1.IsDisposed = False Then
            PrintPreviewDialog1.Close()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the graph image on every page request, so both preview and print show the current
    ''' chart. HasMorePages is left False, giving a single page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        PrintSetGraphImage(GetMeasGraphImage(), GetMultGrsize())
        PrintMeasGraph(e)

    End Sub


    ''' <summary>
    ''' Chart X values are zero-based buffer indexes, while the axis range variables start at 1; the
    ''' +1 puts the cursor on that 1-based scale before the time lookup.
    ''' </summary>
    Private Sub DispCursorTM(ByVal curpos As Integer)
        lblDataCursor.Text = GetPastMeasTMStr(curpos + 1)
    End Sub
    ''' <summary>
    ''' Reads the time-axis buttons into grXAxisflg: the first button gives 0, the other 1.
    ''' </summary>
    Private Sub DispXAxisTitle()
        '測定時刻軸と測定経過時間軸の設定を変更しグラフの時刻表現を変更する
        If optDispmode1.Checked = True Then
            grXAxisflg = 0
        Else
            grXAxisflg = 1
        End If

        SetXAxisTitle(grXAxisflg)
    End Sub
    ''' <summary>
    ''' Refreshes the X title, the times at the left and right edges of the visible range and the
    ''' cursor time. It is called after every X range change so the labels match the axis.
    ''' </summary>
    Private Sub ChangeXDispmode()

        Dim dat1 As String
        Dim dat2 As String

        'x軸タイトル変更
        '測定時刻と測定経過時間の場合分け
        DispXAxisTitle()

        '表示範囲　日付表示と測定経過時間の設定をする
        'x軸最初と最後の表示範囲時刻表示とカーソルの時刻設定
        dat1 = GetPastMeasTMStr(grSettingXMin)
        dat2 = GetPastMeasTMStr(grSettingXMax)
        lblDataFirst.Text = dat1
        lblDataLast.Text = dat2
        'カーソル位置の時刻表示
        DispCursorTM(CInt(grXCurPos))
    End Sub
    ''' <summary>
    ''' Updates the time labels after a time-axis change; with no data and no run, they are cleared
    ''' instead.
    ''' </summary>
    Private Sub DispXLabel()
        DispXAxisTitle()
        'x軸測定時刻の設定
        'データがある場合の処理　表示データの先頭の表示時刻　表示データ最後の時刻は更新
        If gMeasMainData.DataCounter > 0 Then
            ChangeXDispmode()
        ElseIf gMeasMainData.Measflg = True Then
            ChangeXDispmode()
        Else
            ClearDispTimetext()
        End If
    End Sub
    Private Sub optDispmode1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optDispmode1.MouseClick
        DispXLabel()
    End Sub

    Private Sub optDispmode2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optDispmode2.MouseClick
        DispXLabel()
    End Sub
    ''' <summary>
    ''' Only a held left button moves the cursor, so hovering does nothing. The cursor position
    ''' becomes grXCurPos, which drives the cursor time and value labels. When idle with the data
    ''' dialog shown (flag 2), its cursor is synced; a position past the data is sent as -1.
    ''' </summary>
    Private Sub DispChartCursorLine(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            MyChart.ChartAreas(0).CursorX.SetCursorPixelPosition(e.Location, True)
            'カーソル位置を変数に格納
            grXCurPos = MyChart.ChartAreas(0).CursorX.Position
            If gMeasMainData.DataCounter > 0 Or gMeasMainData.Measflg = True Then
                DispCursorTM(grXCurPos)
                'カーソル値表示中はサブウインドのカーソル値を表示（ステータス表示）
                If gMeasMainData.Measflg = False Then
                    'データ表示中（サブウインドゥのカーソルを同期）
                    Try
                        If gDlgDispDataflg = 2 Then
                            Dim dataIndex As Integer

                            If grXCurPos < gMeasMainData.DataCounter Then
                                dataIndex = CInt(grXCurPos)
                            Else
                                dataIndex = -1
                            End If

                            mDispDataDlg.DispCursorData(dataIndex)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                '測定値の表示
                DispMeasDataValue()
            Else
                ClearDispTimetext()
            End If
        End If

    End Sub
    Private Sub Chart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseDown

        DispChartCursorLine(e)

    End Sub


    Private Sub Chart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseMove

        DispChartCursorLine(e)

    End Sub

    Private Sub Chart1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseUp

        DispChartCursorLine(e)

    End Sub

    ''' <summary>
    ''' Shows each enabled channel's value at the cursor index, blank when the cursor is past that
    ''' channel's data. A negative cursor leaves the labels untouched.
    ''' </summary>
    Private Sub DispCursorDataValue()
        Dim measStr As String

        For i As Byte = 0 To UNITMAX - 1
            If gMeasUnitData(i).msetting.measflg = True And grXCurPos >= 0 Then
                If gMeasUnitData(i).vbuf.Count > 0 And grXCurPos < gMeasUnitData(i).vbuf.Count Then
                    measStr = Format(gMeasUnitData(i).vbuf.Item(CInt(grXCurPos)), "###0.000")
                Else
                    measStr = ""
                End If
                Select Case i
                    Case 0
                        lblID0.Text = measStr
                    Case 1
                        lblID1.Text = measStr
                    Case 2
                        lblID2.Text = measStr
                    Case 3
                        lblID3.Text = measStr
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' In latest-value mode the labels are blank unless a run is active with data, so after a file
    ''' load they stay empty until cursor mode is chosen.
    ''' </summary>
    Public Sub DispMeasDataValue()
        '測定値表示
        '現在測定表示の場合は最新の測定値、カーソル表示の場合はカーソル位置の値を表示する
        If gDispDataValueflg = 0 Then
            If gMeasMainData.DataCounter = 0 Or gMeasMainData.Measflg = False Then
                ClearDispValue()
            Else
                DispMeasData()

            End If
        Else
            DispCursorDataValue()
        End If
    End Sub
    ''' <summary>
    ''' Switches between latest-value and cursor-value labels and refreshes them at once.
    ''' </summary>
    Private Sub BtnDV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'ラジオボタンの移動
        If optDV1.Checked = True Then
            gDispDataValueflg = 0
        Else
            gDispDataValueflg = 1
        End If
        DispMeasDataValue()
    End Sub

    ''' <summary>
    ''' A one-shot timer re-armed as needed, with two jobs chosen by gDlgDispDataflg. With 2 it
    ''' shows the freshly created data dialog. Otherwise it plots a loaded file 10000 points per
    ''' tick until DrawFileData reports done. One further tick then finishes: auto-scroll becomes
    ''' manual and the cursor moves to the middle of the view. With 25000 points this takes three
    ''' drawing ticks and one finishing tick.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        '描画止める
        Timer3.Enabled = False

        If gDlgDispDataflg = 2 Then
            'データ表示ダイアログを表示
            mDispDataDlg.Show()
            dlgMessage.Close()
            'グラフで最後の値にカーソル設定　メインの表示　データ表示ダイアログ表示
            mDispDataDlg.SetInitDispData()
        Else
            '描画
            If mFileDataDrawflg = True Then

                '終了　送り方と表示の大きさを合わせる
                'x軸落ち着くようにAxisX設定
                If grSettingXType = 1 Then
                    grSettingXType = 2
                    optGMode3.PerformClick()
                End If
                'カーソルを中央に設定
                Dim tmppos As Integer
                ' Middle of the visible range: Min 1 and Max 10000 give 1 + 9999 \ 2 = 5000.
                tmppos = grSettingXMin + (grSettingXMax - grSettingXMin) \ 2
                SetXCursorPosition(tmppos)
                DispCursorTM(grXCurPos)
                DispMeasDataValue()
                dlgMessage.Close()
            Else

                mFileDataCounter = mFileDataCounter + 10000
                If mFileDataCounter > gMeasMainData.DataCounter Then
                    mFileDataCounter = gMeasMainData.DataCounter
                End If
                If DrawFileData(mFileDataCounter) = False Then
                    Timer3.Interval = 100
                    Timer3.Enabled = True
                Else
                    ' Re-armed for the finishing tick at the interval already set; that tick
                    ' leaves the timer disabled.
                    Timer3.Enabled = True
                    MyChart.Invalidate()
                    mFileDataDrawflg = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Device mode: rewrites the temp file every second. When TimerDevMeas has stopped it disables
    ''' itself but still writes once more, so the last readings reach the file.
    ''' </summary>
    Private Sub TimerTempFile_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerTempFile.Tick
        If TimerDevMeas.Enabled = False Then
            TimerTempFile.Enabled = False
        End If
        WriteBinaryfileN(gTempFilename)
    End Sub

End Class
