''' <summary>
''' Drives the single chart MyChart, which must be assigned before any routine here runs.
''' InitGraphStyle builds one line series per unit with fixed colours, and GraphInitParam with
''' SetInitYMaxmin sets the default axis modes and Y limits. ClearChartGraph resets points, legend,
''' both axis ranges and the X cursor, in that order. grSettingYType chooses whether the Y limits
''' come from grAutoYrange or grManuYrange, and both arrays hold the minimum at index 0 and the
''' maximum at index 1.
''' </summary>
Module mdlMyChart
    ''' <summary>
    ''' SetAxisYMaxmin rounds automatic Y limits outward to this step.
    ''' </summary>
    Public Const AXISPITCH_Y As Short = 100                         'Ｙ軸ピッチ 
    Public Const AXISPITCH_X As Short = 100                         'Ｘ軸ピッチ 

    Public MyChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Public grXAxisflg As Byte                                       'Ｘ軸目盛フラグ（0=時刻,1=時間）
    Public grAutoYrange(1) As Single                                '縦軸の自動レンジ（1=YMAX,0=YMIN）
    Public grManuYrange(1) As Single
    Public Const XTITLE1 As String = "測定時刻(年/月/日 hh:mm:ss)"
    Public Const XTITLE2 As String = "測定経過時間(D.hh:mm:ss)"
    ''' <summary>
    ''' Zero-based position, because SetXCursorPosition stores the 1-based data number minus 1.
    ''' </summary>
    Public grXCurPos As Double                                      'Ｘ軸カーソル（ウィンドウ表示の中央に対応）
    Public grSettingYType As Byte                                 　　'縦軸設定タイプ　（0=自動，1=手動）
    Public grSettingXType As Byte                                   '横軸設定タイプ　（0=自動，1=手動）
    ''' <summary>
    ''' ClearChartGraph shows points 1 to this count, and InitXCursorPosition centres the cursor on
    ''' half of it.
    ''' </summary>
    Public grSettingXNum As Integer                                 '横軸表示データ数　（表示する個数）
    Public grSettingXMax As Integer				    							    '横軸表示データ　（表示する範囲の最大）
    Public grSettingXMin As Integer				    							    '横軸表示データ　（表示する範囲の最小）
    Public grSetCharDataflg As Byte                                 'グラフエリアへの値設定フラグ (0=クリア, 1=換算値)
    'グラフ範囲の初期値の設定
    Public Sub SetInitYMaxmin()
        Dim ymax, ymin As Single
        If Not mdlData.gMeasMainData.measType Then                                      'Matrexの場合
            ymax = mdlData.DEFDATMAX1
            ymin = mdlData.DEFDATMIN1
        Else                                                                            'Graphtecの場合
            ymax = mdlData.DEFDATMAX2
            ymin = mdlData.DEFDATMIN2
        End If
        grAutoYrange(0) = ymin                                          '縦軸自動レンジ（下限） 
        grAutoYrange(1) = ymax                                          '縦軸自動レンジ（上限）
        ' The manual range starts equal to the automatic one, so switching grSettingYType to 1
        ' shows the same limits until they are edited.
        grManuYrange(0) = grAutoYrange(0)
        grManuYrange(1) = grAutoYrange(1)
    End Sub
    ''' <summary>
    ''' Sets both axis modes to automatic, the X axis to elapsed time with points 1 to 100, and both
    ''' Y ranges. SetInitYMaxmin reads gMeasMainData.measType, so that must be set first.
    ''' </summary>
    Public Sub GraphInitParam()
        grXAxisflg = 1                                                  'グラフ横軸表示（0=時刻, 1=時間）
        grSettingYType = 0                                              '縦軸設定タイプ（初期値は自動）　
        grSettingXType = 0						                        '横軸設定タイプ　（初期値は自動）
        Call SetInitYMaxmin()
        grSettingXNum = 100 				                            '横軸表示データ数　（表示する個数）
        grSettingXMin = 1				                                '横軸表示データ　（表示する範囲の最小）
        grSettingXMax = grSettingXNum									'横軸表示データ　（表示する範囲の最大）
        'グラフエリアダブルクリック後のダイアログ表示フラグの初期化
        mdlData.gDlgDispDataflg = 0                                     'クリア                                   
        mdlData.gDispDataValueflg = 0                                   'クリア
    End Sub

    ''' <summary>
    ''' dataNo is 1-based, so dataNo 50 puts the cursor at X 49.
    ''' </summary>
    Public Sub SetXCursorPosition(ByVal dataNo As Integer)
        grXCurPos = dataNo - 1                                              'カーソル移動
        MyChart.ChartAreas(0).CursorX.SetCursorPosition(grXCurPos)
    End Sub
    'チャートの描画スタイル
    Public Sub InitGraphStyle()
        Dim i As Byte

        With MyChart
            ' SetAxisXMaxmin and SetAxisYMaxmin look up ChartAreas by MyChart.Name, so this name
            ' must equal the chart area's name.
            .Name = "ChartArea1"
            .BackColor = Color.LightCyan                          'チャート自体 背景色( 1 )
            .ChartAreas(0).BackColor = Color.White                '方眼のエリア 背景色
            .Series.Clear()                                          'System. NotSupportedException

            For i = 0 To mdlData.UNITMAX - 1
                ' Series are added in unit order, so series i is drawn for unit i.
                .Series.Add(i)
                .Series(i).XValueType = DataVisualization.Charting.ChartValueType.Int32
                .Series(i).ChartType = DataVisualization.Charting.SeriesChartType.Line            'グラフ線の状態(折れ線）
                .Series(i).YValueType = DataVisualization.Charting.ChartValueType.Single 'y軸 型（単精度浮動小数点型) 
            Next
            ' The four colour lines assume at least four series, one per unit.
            .Series(0).Color = Color.Red        'グラフ線の色1
            .Series(1).Color = Color.Blue       'グラフ線の色2
            .Series(2).Color = Color.Magenta    'グラフ線の色3
            .Series(3).Color = Color.Green      'グラフ線の色4

            .Titles.Clear()
            .ChartAreas(0).CursorX.LineColor = Color.Black
            '凡例設定
            .Legends(0).Enabled = True
            .Legends(0).BackColor = Color.LightCyan
        End With
    End Sub
    'グラフ凡例テキストの設定
    Public Sub SetGraphLegendText()
        Dim i As Byte
        With MyChart
            .DataBind()
            ' Labels each series "ID" plus its index, and adds the thermocouple label only for
            ' selected units, e.g. "ID2 K熱電対" for unit 2 with type 4.
            For i = 0 To mdlData.UNITMAX - 1
                If mdlData.gMeasUnitData(i).msetting.measflg = True Then
                    .Series(i).LegendText = "ID" & i.ToString & " " & _
                       GetConnectTypeString(mdlData.gMeasUnitData(i).msetting.TcTypeFlg)
                Else
                    .Series(i).LegendText = "ID" & i.ToString
                End If
            Next
        End With
    End Sub
    'チャートの情報取得のクリア
    Public Sub ClearChartGraph()
        Dim i As Byte
        With MyChart
            .DataBind()
            For i = 0 To mdlData.UNITMAX - 1
                .Series(i).Points.Clear()
            Next
            .Series(0).Points.AddXY(0, 0)                            'ダミーデータ書き込み<=ダミーを入れないとグラフがクリアされる
        End With
        '凡例のテキスト
        Call SetGraphLegendText()
        '横軸レンジ
        Call SetAxisXMaxmin(1, grSettingXNum)
        '縦軸レンジ
        If grSettingYType = 0 Then
            ' With the default limits of -270 and 1820, SetAxisYMaxmin produces an axis from -300
            ' to 1900.
            Call SetAxisYMaxmin(grAutoYrange(1), grAutoYrange(0), grSettingYType)
        Else
            Call SetAxisYMaxmin(grManuYrange(1), grManuYrange(0), grSettingYType)
        End If
        'X軸カーソルの移動
        Call InitXCursorPosition()
    End Sub
    'X軸カーソル
    Public Sub InitXCursorPosition()
        Dim dataPtN As Integer
        'カーソル初期値を合わせる
        dataPtN = grSettingXNum \ 2                                     '現在表示ポイント数(MyChart.Series(i).Points.Count)\2
        Call SetXCursorPosition(dataPtN)
    End Sub
    ''' <summary>
    ''' Clears all points and relabels the legend like SetGraphLegendText, but with a white legend;
    ''' unlike ClearChartGraph, it adds no placeholder point and sets no axis range.
    ''' </summary>
    Public Sub SetChartLegends()
        Dim i As Byte
        With MyChart
            For i = 0 To mdlData.UNITMAX - 1
                .Series(i).Points.Clear()                            'System. NotSupportedException
                If i < mdlData.UNITMAX Then
                    If mdlData.gMeasUnitData(i).msetting.measflg = True Then
                        .Series(i).LegendText = "ID" & i.ToString & " " & _
                           GetConnectTypeString(mdlData.gMeasUnitData(i).msetting.TcTypeFlg)
                    Else
                        .Series(i).LegendText = "ID" & i.ToString
                    End If
                Else
                    .Series(i).LegendText = "  "
                End If
            Next
            .Legends(0).Enabled = True
            .Legends(0).BackColor = Color.White
            .DataBind()
        End With

    End Sub
    'チャートの横軸レンジの設定
    Public Sub SetAxisXMaxmin(ByVal minV As Integer, ByVal maxV As Integer)
        ' A minV of 0 or less leaves the axis unchanged. The minimum is minV - 1, so (1, 100)
        ' gives 0 to 100 with a grid line every 10 points, and X tick marks and labels are hidden.
        If minV <= 0 Then Exit Sub
        With MyChart.ChartAreas(MyChart.Name).AxisX
            .Minimum = minV - 1											                'チャートの横軸Minを設定
            .Maximum = maxV												                'チャートの横軸Maxを設定
            If (.Maximum - .Minimum) > 0 Then
                .MajorGrid.Interval = ((.Maximum - .Minimum) \ 10)		                '目盛り間隔
            End If
            .MajorGrid.LineDashStyle = Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash 'マス目の点線
            .MajorGrid.LineColor = Color.LightGray                       '縦軸の目盛線の色
            .MajorTickMark.Enabled = False 					                        '目盛り選択
            .LabelStyle.Enabled = False 					                        '目盛り表示選択
        End With
        'チャートの再表示
        MyChart.Invalidate()
    End Sub
    ''' <summary>
    ''' True when dValue has a fractional part; -2.5 floors to -3 and so also counts.
    ''' </summary>
    Private Function IsDecimal(ByVal dValue As Double) As Boolean
        If dValue - Math.Floor(dValue) <> 0 Then
            Return True
        End If
        Return False
    End Function
    'チャートの縦軸レンジの設定
    Public Sub SetAxisYMaxmin(ByRef maxV As Single, ByRef minV As Single, ByVal flg As Byte)
        Dim ymx, ymn As Integer
        Dim yinterval As Integer
        ' Automatic mode rounds outward to AXISPITCH_Y: the \ operator rounds each Single to a
        ' whole number and then divides toward zero, so maxV 1820 gives 1900 and minV -270 gives
        ' -300 (-270 \ 100 is -2, minus 1). Manual mode raises maxV only when it has a fraction
        ' and floors minV, so 27.3 and 10.8 give 28 and 10.
        If flg = 0 Then                                                 '縦軸の設定が自動の場合
            ymx = ((maxV \ AXISPITCH_Y) + 1) * AXISPITCH_Y                              '上限値は現在値の上限値(100間隔）
            ymn = ((minV \ AXISPITCH_Y) - 1) * AXISPITCH_Y                              '上限値は現在値の下限値(100間隔）
        Else
            '最大値・最小値の間隔が1なので目盛の少数表示になるため，最大値と最小値が小数の場合のみ
            '小数点以下表示をしないために，最大値は小数点以下切り上げ，最小値は小数点以下切り捨てをして整数表示をする
            ymx = Math.Floor(maxV)

            If IsDecimal(maxV) = True Then
                ymx += 1
            End If
            ymn = Math.Floor(minV)
        End If

        ' One tenth of the span, truncated: -300 to 1900 gives 220, and 10 to 28 gives 1.
        yinterval = ((ymx - ymn) \ 10)
        With MyChart.ChartAreas(MyChart.Name).AxisY
            .Maximum = ymx
            .Minimum = ymn
            .MajorGrid.Enabled = True
            .MajorGrid.Interval = yinterval
            .MajorTickMark.Interval = yinterval
            .MajorGrid.LineDashStyle = Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash     'マス目の点線
            .MajorGrid.LineColor = Color.LightGray               '縦軸の目盛線の色
            .LabelStyle.Enabled = True
        End With
        MyChart.Invalidate()                                    'チャート再表示
    End Sub
    ''' <summary>
    ''' Clears every series in the chart, not only the UNITMAX unit series, and adds no placeholder
    ''' point.
    ''' </summary>
    Public Sub ClearChartPoints()
        Dim i As Byte
        With MyChart
            For i = 0 To .Series.Count - 1
                .Series(i).Points.Clear()
            Next
        End With
    End Sub

    ''' <summary>
    ''' Renders the chart as a BMP in memory, puts it on the clipboard and returns the clipboard's
    ''' image, so the clipboard's previous content is replaced. The Clipboard calls need an STA
    ''' thread such as the UI thread.
    ''' </summary>
    Public Function GetMeasGraphImage() As Image
        Using ms As New IO.MemoryStream()
            'Chartの画像をメモリに保存する
            MyChart.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            'BitmapをClipboardに格納する
            Dim bmp As New Bitmap(ms)
            Clipboard.SetDataObject(bmp)
            'Clipboardから取り出す（Imageクラスの変数に格納）
            GetMeasGraphImage = Clipboard.GetImage()
        End Using
    End Function

    ''' <summary>
    ''' Width-to-height ratio of the chart control; a chart 800 wide and 400 high gives 2.0.
    ''' </summary>
    Public Function GetMultGrsize() As Single
        GetMultGrsize = CSng(MyChart.Width / MyChart.Height)
    End Function
End Module
