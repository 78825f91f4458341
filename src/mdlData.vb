''' <summary>
''' Holds the shared measurement state for up to UNITMAX units and the routines that fill and
''' summarise it. gSetData is a settings buffer, while gMeasUnitData and gMeasMainData carry the
''' active run. InitMeasureParam clears buffers and extremes, and SetPCTimer splits the interval
''' into timer ticks. Either GetPCMeasureData (one reading or one averaged reading per call) or
''' GetDevMeasureData (a driver block per call) then appends Doubles to each selected unit's vbuf,
''' and the extremes, longest length, elapsed-time labels and binary file are all derived from those
''' buffers. The sampling and summary routines skip units whose msetting.measflg is False, and each
''' vbuf must already hold an ArrayList before InitMeasureParam runs.
''' </summary>
Module mdlData
    ''' <summary>
    ''' InitMeasureParam sizes FileMemo to this count and WriteBinaryfileN writes exactly this many
    ''' strings, so changing it changes the file layout.
    ''' </summary>
    Public Const FILEMEMOMAX As Byte = 5
    'ユニットの数
    Public Const UNITMAX As Short = 4
    'データバッファーチェック(s)
    Public Const DATBUFMAX As Integer = 1000000                     '1,000,000件 
    '測定値 定数
    Public Const DEFDATMAX1 As Short = 1820                         '上限警報値 
    ''' <summary>
    ''' With measType True, InitMeasureParam and SetInitYMaxmin use this pair instead of DEFDATMAX1
    ''' and DEFDATMIN1 as the starting extremes and Y range.
    ''' </summary>
    Public Const DEFDATMAX2 As Integer = 84000                      '上限警報値(複数測定) 
    Public Const DEFDATMIN1 As Short = -270                         '下限警報値 
    Public Const DEFDATMIN2 As Short = -15000                       '下限警報値(複数測定) 
    Public Const NOTDATA As Integer = -99999
    'タイマーの定数
    Public Const TSUTIMER As Short = 300
    Public Const GRTIMER As Short = 500
    '一時ファイル名
    Public gTempfilePath As String
    ''' <summary>
    ''' DeleteTempfile removes this path and ignores any error while checking or deleting it.
    ''' </summary>
    Public gTempFilename As String
    'バージョン
    Public Const MYVERSTR As String = "Ver"
    ''' <summary>
    ''' Appended to MYVERSTR to form the first string of every file written by WriteBinaryfileN.
    ''' </summary>
    Public gMyVersion As String
    'グラフエリアダブルクリック後のダイアログ表示フラグ
    Public gDlgDispDataflg As Byte
    'グラフクリック後のデータ表示フラグ
    Public gDispDataValueflg As Byte

    ''' <summary>
    ''' One entry per unit, indexed 0 to UNITMAX - 1; each entry's vbuf must be created before
    ''' InitMeasureParam clears it, or Clear throws on Nothing.
    ''' </summary>
    Public gMeasUnitData(UNITMAX - 1) As MeasUnitData
    Public gMeasMainData As MeasMainData
    '測定条件の設定バッファー
    Public gSetData As MeasSetting

    ''' <summary>
    ''' Resets the settings buffer to defaults: all units off with type index 4 (which
    ''' GetConnectTypeString labels as K), PC timer on at 1000 ms, and averaging off with a count of
    ''' 1. unitset is reallocated, so earlier per-unit settings are discarded.
    ''' </summary>
    Public Sub InitSettingBuff()
        Dim i As Byte
        ReDim gSetData.unitset(UNITMAX - 1)
        For i = 0 To UNITMAX - 1
            gSetData.unitset(i).measflg = False
            gSetData.unitset(i).TcTypeFlg = 4
        Next
        gSetData.tmflg = True
        gSetData.tmInterval = 1000
        gSetData.averflg = False
        gSetData.averNum = 1
        gSetData.measType = False
    End Sub

    ''' <summary>
    ''' Prepares a new run by emptying each unit's buffer and carry-over average, seeding vmax and
    ''' vmin from the alarm constants chosen by gMeasMainData.measType (not gSetData), blanking
    ''' FileMemo and zeroing the counters. MeasStartDate becomes the current time, which
    ''' GetPastMeasTMStr later treats as time zero.
    ''' </summary>
    Public Sub InitMeasureParam()
        Dim mxlist As New ArrayList
        Dim mnlist As New ArrayList
        Dim i As Byte

        For i = 0 To UNITMAX - 1
            gMeasUnitData(i).vbuf.Clear()                           '測定値のバッファークリア
            gMeasUnitData(i).averageData.dCnt = 0                   '平均値計算用データのクリア(計測数)
            gMeasUnitData(i).averageData.dSum = 0                   '平均値計算用データのクリア（計測値加算）
            If Not gMeasMainData.measType Then                      '測定値MIN.MAX.の初期値設定(Matrex)
                gMeasUnitData(i).vmax = DEFDATMAX1
                gMeasUnitData(i).vmin = DEFDATMIN1
            Else                                                    '測定値MIN.MAX.の初期値設定(Graphtec)
                gMeasUnitData(i).vmax = DEFDATMAX2
                gMeasUnitData(i).vmin = DEFDATMIN2
            End If
            mxlist.Add(gMeasUnitData(i).vmax)	                    'ユニットごとの最大値
            mnlist.Add(gMeasUnitData(i).vmin)	                    'ユニットごとの最小値
            gMeasUnitData(i).errflg = False                         '測定データの状態フラグクリア
        Next
        '測定メインデーターを初期化する
        ReDim gMeasMainData.FileMemo(mdlData.FILEMEMOMAX - 1)       'ファイルメモ-の初期値
        For i = 0 To mdlData.FILEMEMOMAX - 1
            gMeasMainData.FileMemo(i) = ""
        Next

        '全測定データの最大最小値の初期値設定
        mxlist.Sort()
        ' Every unit gets the same seed, so after sorting the overall max is DEFDATMAX1 (1820) or
        ' DEFDATMAX2, and the min is DEFDATMIN1 or DEFDATMIN2.
        gMeasMainData.MeasDataMax = mxlist(mxlist.Count - 1)        '測定データMaxの初期値
        mnlist.Sort()
        gMeasMainData.MeasDataMin = mnlist(0)                       '測定データMinの初期値
        gMeasMainData.DataCounter = 0                               '測定値のデータ個数（全ユニット）
        gMeasMainData.Measflg = False                               '測定中状態フラグ
        gMeasMainData.TimerCounter = 0                              '測定タイマー経過カウンター（User用）
        gMeasMainData.MeasStartDate = Now()                         '測定開始時刻の初期値
        gMeasMainData.PCTmCounter = 0                               'PCタイマー経過カウンター（WARNデバイス用）
        gMeasMainData.PCSetTimer = 0                                'PCタイマーの設定時間[ms]
        gMeasMainData.PCTmCntmax = 0                                'タイマーカウント最大数
    End Sub
    '
    Public Function SetPCTimer() As Boolean
        Dim setval As Integer
        SetPCTimer = True
        Try
            ' Splits the interval into PCSetTimer milliseconds per tick and PCTmCntmax ticks,
            ' whose product is the whole seconds of tmInterval times 1000; up to 6553 s the tick
            ' stays at or below 65530 ms. Example: 90000 ms gives setval 90, so a 9000 ms tick is
            ' counted 10 times. Integer division drops sub-second parts, and anything under 1000
            ' ms gives setval 0, zeroed timers and False.
            setval = gMeasMainData.tmInterval \ 1000
            If setval >= 1 And setval <= 65 Then    '1～65秒
                gMeasMainData.PCSetTimer = setval * 1000
                gMeasMainData.PCTmCntmax = 1
            ElseIf setval > 65 And setval <= 655 Then   '66～655秒
                gMeasMainData.PCSetTimer = setval * 100
                gMeasMainData.PCTmCntmax = 10
            ElseIf setval > 655 And setval <= 6553 Then   '655～6553秒
                gMeasMainData.PCSetTimer = setval * 10
                gMeasMainData.PCTmCntmax = 100
            ElseIf setval > 6553 Then   '6553秒以降
                gMeasMainData.PCSetTimer = setval
                gMeasMainData.PCTmCntmax = 1000
            Else
                gMeasMainData.PCSetTimer = 0
                gMeasMainData.PCTmCntmax = 0
                SetPCTimer = False
            End If
        Catch ex As Exception
            SetPCTimer = False
        End Try
    End Function
    ''' <summary>
    ''' Sorts a clone so the caller's buffer keeps its time order, then takes the first and last
    ''' items as minimum and maximum. With an empty list maxV and minV keep their values. All items
    ''' must be comparable with each other (the buffers hold Doubles), or Sort throws.
    ''' </summary>
    Private Sub GetIDDataMaxmin(ByRef datV As ArrayList, ByRef maxV As Single, ByRef minV As Single)
        Dim data As ArrayList = datV.Clone()
        If data.Count > 0 Then
            data.Sort()
            minV = data(0)
            maxV = data(data.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Which units count is read from gMeasUnitData, not from data. Writes each selected unit's
    ''' extremes back into data and returns the overall ones; a unit with an empty buffer keeps
    ''' its extremes and adds none. Returns False, with maxV and minV untouched, when no unit is
    ''' selected, and True with them untouched when every selected unit's buffer is empty.
    ''' </summary>
    Public Function GetMeasMainDataMaxmin(ByRef maxV As Single, ByRef minV As Single, _
                                          ByRef data() As MeasUnitData) As Boolean
        Dim maxval, minval As Single
        Dim tmplist As New ArrayList
        Dim retset As Boolean
        Dim i As Integer

        retset = False
        For i = 0 To UNITMAX - 1
            If mdlData.gMeasUnitData(i).msetting.measflg = True Then
                retset = True
                If data(i).vbuf.Count = 0 Then Continue For
                Call GetIDDataMaxmin(data(i).vbuf, maxval, minval)
                data(i).vmax = maxval
                data(i).vmin = minval
                tmplist.Add(maxval)
                tmplist.Add(minval)
            End If
        Next
        ' tmplist holds each non-empty unit's max and min together, so its ends are the overall
        ' extremes: units (30, 10) and (25, 5) sort to 5, 10, 25, 30, which gives minV 5 and maxV
        ' 30.
        If tmplist.Count > 0 Then
            tmplist.Sort()
            minV = tmplist(0)
            maxV = tmplist(tmplist.Count - 1)
        End If
        GetMeasMainDataMaxmin = retset
    End Function

    ''' <summary>
    ''' Returns the longest buffer among selected units, e.g. 120 when they hold 120 and 80 values,
    ''' or 0 when none is selected.
    ''' </summary>
    Public Function GetMeasDatnumMax() As Integer
        Dim tmplist As New ArrayList
        GetMeasDatnumMax = 0
        Try
            Dim i As Byte
            For i = 0 To UNITMAX - 1
                If gMeasUnitData(i).msetting.measflg = True Then
                    tmplist.Add(gMeasUnitData(i).vbuf.Count)
                End If
            Next
            If tmplist.Count > 0 Then
                tmplist.Sort()
                GetMeasDatnumMax = tmplist(tmplist.Count - 1)
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Takes one reading from unit idNo and returns the driver code, which callers treat as success
    ''' only when it is 0. With measType False, the unit's TcTypeFlg goes as the third argument.
    ''' </summary>
    Private Function GetSingleSampleData(ByVal idNo As Short, ByRef data As Double) As Short
        Dim ret As Short
        If Not gMeasMainData.measType Then                                  'Matrexの場合
            ret = Tusbs01tc_Single_Sample(idNo, data, gMeasUnitData(idNo).msetting.TcTypeFlg)
        Else                                                                'Graphtecの場合
            '第3パラメータは、圧力センサの場合8を設定する
            ret = Tusbs01tc_Single_Sample(idNo, data, 8)
        End If
        GetSingleSampleData = ret
    End Function

    ''' <summary>
    ''' Polls each selected unit in ID order and appends one value to its vbuf. That value is a
    ''' single reading, or with averflg the mean of averNum consecutive readings; averNum 4 with
    ''' readings 10, 11, 12 and 13 appends 11.5. The first nonzero driver code ends the pass and is
    ''' returned, and units already handled keep their new value. A unit at DATBUFMAX also ends the
    ''' pass, which leaves later units unsampled and returns 0.
    ''' </summary>
    Public Function GetPCMeasureData() As Short
        Dim data As Double
        Dim ret As Short
        Dim id As Short
        Dim i As Integer
        Dim wkdata As Double
        Dim datAver As Double

        ret = 0
        For id = 0 To mdlData.UNITMAX - 1
            If mdlData.gMeasUnitData(id).msetting.measflg = True Then
                If mdlData.gMeasUnitData(id).vbuf.Count >= DATBUFMAX Then    'バッファフル
                    Exit For
                End If

                If gMeasMainData.averflg = False Then                                   '平均化なしで取得
                    ret = GetSingleSampleData(id, data)
                    If ret = 0 Then                                         'データ取得正常時
                        mdlData.gMeasUnitData(id).vbuf.Add(data)            'データをバッファに保存
                    End If
                Else                                                                    '平均化ありで取得
                    datAver = 0
                    For i = 0 To mdlData.gMeasMainData.averNum - 1
                        ret = GetSingleSampleData(id, data)
                        ' A failed reading abandons the average, so nothing is appended for this
                        ' unit.
                        If ret <> 0 Then Exit For
                        datAver = datAver + data
                    Next
                    If ret = 0 Then
                        wkdata = datAver / mdlData.gMeasMainData.averNum
                        mdlData.gMeasUnitData(id).vbuf.Add(wkdata)             'データをバッファに保存
                    End If
                End If
                If ret <> 0 Then Exit For
            End If
        Next
        GetPCMeasureData = ret
    End Function

    ''' <summary>
    ''' Fetches a block of readings per selected unit into tmpData and appends them to vbuf, either
    ''' raw or folded into means of averNum values. The running sum and count live in averageData,
    ''' so one mean can span two calls: with averNum 3 and a 7-value block, two means are appended
    ''' and one value waits in dSum and dCnt. The first nonzero driver code stops the loop and is
    ''' returned, after earlier units have already been appended.
    ''' </summary>
    Public Function GetDevMeasureData() As Short
        Dim id As Short
        Dim i As Byte
        Dim tmpData(150) As Double
        Dim tmpValid(150) As Byte
        Dim ret As Short
        ret = 0
        Dim vnum As Byte
        ' Set once before the unit loop rather than per unit, then handed to every
        ' Tusbs01tc_Get_Datas call; the append loop reads as many values as vnum holds after the
        ' call.
        vnum = 128

        Dim wkdata As Double
        For id = 0 To mdlData.UNITMAX - 1

            If mdlData.gMeasUnitData(id).msetting.measflg = True Then
                If Not gMeasMainData.measType Then                                  'Matrexの場合
                    ret = Tusbs01tc_Get_Datas(id, tmpData, tmpValid, vnum, mdlData.gMeasUnitData(id).msetting.TcTypeFlg)
                Else                                                               'Graphtecの場合
                    ret = Tusbs01tc_Get_Datas(id, tmpData, tmpValid, vnum, 8)     '第3パラメータは、圧力センサの場合8を設定する
                End If
                If ret <> 0 Then Exit For

                If vnum > 0 Then
                    For i = 0 To vnum - 1
                        ' A full buffer drops only this unit's remaining values, and the loop goes
                        ' on to the next unit.
                        If mdlData.gMeasUnitData(id).vbuf.Count >= DATBUFMAX Then Exit For
                        If gMeasMainData.averflg = True Then                       '平均化ありの場合
                            gMeasUnitData(id).averageData.dSum += tmpData(i)       '平均値計算用データ(計測値加算）
                            gMeasUnitData(id).averageData.dCnt += 1                '平均値計算用データ(計測数加算)
                            If gMeasUnitData(id).averageData.dCnt >= gMeasMainData.averNum Then
                                wkdata = gMeasUnitData(id).averageData.dSum / gMeasUnitData(id).averageData.dCnt
                                gMeasUnitData(id).vbuf.Add(wkdata)                         'データをバッファに保存
                                gMeasUnitData(id).averageData.dCnt = 0                     '平均値計算用データのクリア(計測数)
                                gMeasUnitData(id).averageData.dSum = 0                     '平均値計算用データのクリア（計測値加算）
                            End If
                        Else
                            gMeasUnitData(id).vbuf.Add(tmpData(i))                      'データをバッファに保存
                        End If
                    Next
                End If
            End If
        Next
        GetDevMeasureData = ret
    End Function
    ''' <summary>
    ''' Builds the X label for data index dcnt from MeasStartDate. With tmflg the interval is cut to
    ''' whole seconds: 5000 ms and dcnt 3 give 15 s, shown as date and time on two lines when
    ''' grXAxisflg is 0, or otherwise as 00:00:15. Without tmflg milliseconds are kept: 1500 ms and
    ''' dcnt 3 give 4500 ms, and the elapsed form formats 4.50, splits it at the point and appends
    ''' the hundredths, giving 00:00:04.50.
    ''' </summary>
    Public Function GetPastMeasTMStr(ByVal dcnt As Integer) As String
        Dim setval As Integer
        Dim ElapsTM As Long
        Dim targetTM As Date
        Dim LabelTM As New TimeSpan
        Dim retstr As String
        Dim wkstr As String
        Dim wknum As Double

        retstr = ""

        If gMeasMainData.tmflg = True Then                                      'タイマ指定のある場合
            setval = gMeasMainData.tmInterval \ 1000
            ElapsTM = setval * dcnt                        '秒単位での経過時間
            If mdlMyChart.grXAxisflg = 0 Then                                   '[秒]で表示する場合
                targetTM = gMeasMainData.MeasStartDate.AddSeconds(ElapsTM)      '1.5秒目のデーターの場合、スタート時刻に1.5秒加算
                retstr = targetTM.ToString("yyyy/MM/dd") & vbCrLf & targetTM.ToString("HH:mm:ss")   '時刻（年月日と時分秒の2段に表示）
            Else                                                                   '[H:M:S]で表示する場合
                LabelTM = New TimeSpan(0, 0, ElapsTM)                              '0D0H0M1.5S　で表示
                retstr = LabelTM.ToString                                          '経過時間
            End If
        Else                               'タイマ指定のない場合
            ElapsTM = gMeasMainData.tmInterval * dcnt     'ミリ秒単位での経過時間
            targetTM = gMeasMainData.MeasStartDate.AddMilliseconds(ElapsTM)      '1500ミリ秒後の時刻(スタート時刻に1.5秒加算)
            If mdlMyChart.grXAxisflg = 0 Then
                retstr = targetTM.ToString("yyyy/MM/dd") & vbCrLf & targetTM.ToString("HH:mm:ss")
            Else
                wknum = ElapsTM / 1000          '秒に変換 00.00
                wkstr = Format(wknum, "0.00")          '00.00
                Dim sarr() As String
                sarr = wkstr.Split("."c)                   '00と00になる
                LabelTM = New TimeSpan(0, 0, CLng(sarr(0)))               '秒の部のみ00,00になる
                retstr = LabelTM.ToString                          '00:00:00
                retstr = retstr & "." & sarr(1)     '00:00:00.00
            End If
        End If
        GetPastMeasTMStr = retstr
    End Function
    ''' <summary>
    ''' Writes the run with BinaryWriter in a fixed order that a reader must follow. The order is
    ''' the version string, the start time as text, FILEMEMOMAX length-prefixed memo strings, tmflg,
    ''' tmInterval as Int32, averflg, measType and one TcTypeFlg byte per unit. Then, for every unit
    ''' whether selected or not, it writes an Int32 count followed by that many Doubles.
    ''' FileMode.Create replaces an existing file, and any exception returns False.
    ''' </summary>
    Public Function WriteBinaryfileN(ByRef fname As String) As Boolean
        Dim wstr As String
        Dim i As Byte
        Dim ret As Boolean
        Dim wdata As Double
        Dim fs As System.IO.FileStream
        Dim w As System.IO.BinaryWriter
        Dim num As Integer
        Dim j As Integer

        ret = False
        wstr = ""
        Try
            fs = New IO.FileStream(fname, IO.FileMode.Create)
            Using fs
                'バイナリー書き込み用のBinaryWriterクラスのインスタンスを作成
                w = New System.IO.BinaryWriter(fs)
                'バージョンタイトル情報書き込み
                wstr = mdlData.MYVERSTR & gMyVersion
                w.Write(wstr)
                '測定開始時刻の保存
                wstr = gMeasMainData.MeasStartDate.ToString("yyyy/M/d H:m:s")
                w.Write(wstr)
                'メモデータの出力
                For i = 0 To mdlData.FILEMEMOMAX - 1
                    ' FileMemo must already hold FILEMEMOMAX entries, as InitMeasureParam leaves
                    ' it; a Nothing array or string throws, and the call then returns False.
                    wstr = gMeasMainData.FileMemo(i)
                    w.Write(wstr)
                Next
                'タイマーの有無
                w.Write(gMeasMainData.tmflg)
                'タイマーの設定値
                w.Write(gMeasMainData.tmInterval)
                '平均化データの有無
                w.Write(gMeasMainData.averflg)
                '測定機種
                w.Write(gMeasMainData.measType)
                'タイプ
                For i = 0 To mdlData.UNITMAX - 1
                    w.Write(gMeasUnitData(i).msetting.TcTypeFlg)
                Next
                '測定データ
                For i = 0 To mdlData.UNITMAX - 1
                    num = gMeasUnitData(i).vbuf.Count   'データ数
                    w.Write(num)
                    'データ
                    For j = 0 To num - 1
                        ' Buffer items are Objects converted to Double here, so each value is
                        ' written as 8 bytes.
                        wdata = gMeasUnitData(i).vbuf.Item(j)
                        w.Write(wdata)
                    Next
                Next
                w.Close()
                fs.Close()
            End Using
            ret = True
        Catch ex As Exception
            '失敗
        End Try
        WriteBinaryfileN = ret
    End Function

    Public Sub DeleteTempfile()
        Try
            If IO.File.Exists(mdlData.gTempFilename) = True Then
                IO.File.Delete(mdlData.gTempFilename)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DispErrorMessage(ByVal errmsg As String)
        MessageBox.Show(errmsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    Public Sub DispOKMessage(ByVal okmsg As String)
        MessageBox.Show(okmsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.None)   '測定時間正常終了
    End Sub

    ''' <summary>
    ''' Simulated reading where Random.Next excludes its upper bound, so Id 0 yields 25.55 to 28.29
    ''' after division by 100. An Id outside 0 to 3 leaves both bounds at 0 and yields 0. The
    ''' returned code is always 0.
    ''' </summary>
    Public Function GetTestDataValue(ByRef Id As Short, ByRef data As Double) As Short
        Dim ms As Integer
        Dim dmin, dmax As Integer
        Dim ret As Short
        ret = 0

        Select Case Id
            Case 0
                dmin = 2555
                dmax = 2830
            Case 1
                dmin = 2650
                dmax = 2780
            Case 2
                dmin = 2235
                dmax = 2800
            Case 3
                dmin = 2700
                dmax = 2955
        End Select
        Dim rnd As New Random()
        ms = rnd.Next(dmin, dmax)

        data = ms / 100
        GetTestDataValue = ret
    End Function

    ''' <summary>
    ''' Simulated block that fills the first 30 entries of Data with 10, 20, 30 or 40 for no 0 to 3
    ''' (0 for other values) and sets count and dnum to 30, so Data needs at least 30 elements.
    ''' </summary>
    Public Sub TestData(ByRef no As Short, ByRef Data() As Double, ByRef count As Short, ByRef dnum As Byte)
        Dim dat As Double
        Dim i As Short
        Select Case no
            Case 0
                dat = 10
            Case 1
                dat = 20
            Case 2
                dat = 30
            Case 3
                dat = 40
        End Select
        For i = 0 To 29
            Data(i) = dat
        Next
        count = 30
        dnum = 30
    End Sub
End Module

'ユニットごとの測定条件
Public Structure UnitSetting
    Public measflg As Boolean                                   '使用するユニット
    ''' <summary>
    ''' GetConnectTypeString turns this index into a thermocouple label, and with measType False it
    ''' is also passed to the driver.
    ''' </summary>
    Public TcTypeFlg As Byte                                    '熱電対タイプ(0～7)
End Structure
'平均値計算用データ
Public Structure AverageSum
    Public dCnt As Integer                                      '計測数
    Public dSum As Double                                       '計測値加算
End Structure
'測定条件
Public Structure MeasSetting
    Public unitset() As UnitSetting
    Public tmflg As Boolean                                     'PCタイマー(秒)
    Public tmInterval As Integer                                '測定間隔[ms]
    Public averflg As Boolean
    Public averNum As Integer
    Public measType As Boolean                                  '測定タイプ(False=℃, True=μV)
End Structure
'ユニットごとの測定データ
Public Structure MeasUnitData
    Public msetting As UnitSetting
    ''' <summary>
    ''' Readings are stored in arrival order and must stay that way, since GetPastMeasTMStr and the
    ''' file output use the position as the time index.
    ''' </summary>
    Public vbuf As ArrayList                                    '測定値(Double)
    Public vmax As Single
    Public vmin As Single
    Public errflg As Boolean
    ''' <summary>
    ''' Carry-over for averaging in GetDevMeasureData, cleared by InitMeasureParam and after each
    ''' appended mean.
    ''' </summary>
    Public averageData As AverageSum
End Structure
'測定メインデータ
Public Structure MeasMainData
    Public measType As Boolean
    Public tmflg As Boolean
    Public averflg As Boolean
    Public Measflg As Boolean
    Public tmInterval As Integer
    Public averNum As Integer
    Public DataCounter As Integer
    Public TimerCounter As Integer
    Public PCTmCounter As Integer
    ''' <summary>
    ''' SetPCTimer sets the tick length in ms and the tick count here; for 90000 ms they are 9000
    ''' and 10.
    ''' </summary>
    Public PCSetTimer As Integer
    Public PCTmCntmax As Integer
    ''' <summary>
    ''' Sized to FILEMEMOMAX by InitMeasureParam and written in index order by WriteBinaryfileN.
    ''' </summary>
    Public FileMemo() As String
    Public MeasDataMax As Single
    Public MeasDataMin As Single
    ''' <summary>
    ''' Time zero for GetPastMeasTMStr, set to Now by InitMeasureParam.
    ''' </summary>
    Public MeasStartDate As Date
End Structure
