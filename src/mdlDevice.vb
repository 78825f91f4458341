''' <summary>
''' Opens, closes and starts the selected units through the Tusbs01tc_ driver calls, and turns
''' driver codes into message boxes. Each routine walks units 0 to UNITMAX - 1 and acts only where
''' msetting.measflg is True, so the selection must be made before DeviceOpen or StartSampling. A
''' positive code is shown through DispErrcodeMessage and stops the walk.
''' </summary>
Module mdlDevice
    Public Const MeasDebug As Short = 0

    ''' <summary>
    ''' Opens each selected unit in ID order and stops at the first driver code above 0. It shows
    ''' that code's message, closes the selected units, those opened before it too, and returns
    ''' False. ret stays 99 only when no unit is selected, and that case also returns False.
    ''' </summary>
    Public Function DeviceOpen() As Boolean
        Dim i As Short
        Dim ret As Short

        DeviceOpen = True
        ret = 99
        Try
            For i = 0 To mdlData.UNITMAX - 1
                If mdlData.gMeasUnitData(i).msetting.measflg = True Then
                    ' Only a positive code counts as failure here, whereas the sampling routines
                    ' in mdlData stop on any nonzero code.
                    ret = Tusbs01tc_Device_Open(i)
                    If ret > 0 Then
                        Call DispErrcodeMessage(ret)
                        Call DeviceClose()
                        DeviceOpen = False
                        Exit Try
                    End If
                End If
            Next
        Catch ex As Exception
            DeviceOpen = False
        End Try
        If ret = 99 Then
            Call DispOKMessage("使用ユニットの指定がありません")
            DeviceOpen = False
        End If
    End Function

    Public Sub DeviceClose()
        Dim i As Short
        For i = 0 To mdlData.UNITMAX - 1
            If mdlData.gMeasUnitData(i).msetting.measflg = True Then
                Tusbs01tc_Device_Close(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Passes the same tm to each selected unit. A positive code returns False, and units started
    ''' before it are not stopped here. Unlike DeviceOpen, having no unit selected still returns
    ''' True.
    ''' </summary>
    Public Function StartSampling(ByRef tm As Short) As Boolean
        Dim i As Short
        Dim ret As Short

        StartSampling = True
        ret = 99

        For i = 0 To mdlData.UNITMAX - 1
            If mdlData.gMeasUnitData(i).msetting.measflg = True Then
                ret = Tusbs01tc_Start_Sample(i, tm)
                If ret > 0 Then
                    Call DispErrcodeMessage(ret)
                    StartSampling = False
                    Exit For
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Shows the text for ErrCode in an error box; 0 is shown the same way, and an unlisted code
    ''' shows an empty message.
    ''' </summary>
    Public Sub DispErrcodeMessage(ByRef ErrCode As Short)
        Dim msg As String
        msg = ""

        Select Case ErrCode
            Case 0
                msg = "正常終了"
            Case 1
                msg = "ID番号が異なる"
            Case 2
                msg = "ドライバが正常にインストールされていない"
            Case 3
                msg = "このデバイスは既にオープンされている"
            Case 4
                msg = "接続台数が多すぎる"
            Case 5
                msg = "デバイスをオープンできなかった"
            Case 6
                msg = "指定のデバイスが見つからない"
            Case 7
                msg = "指定のデバイスはオープンされてない"
            Case 8
                msg = "指定パラメータのエラー"
            Case 9
                msg = "USB通信エラー"
            Case 99
                msg = "装置エラー発生"
        End Select
        Call mdlData.DispErrorMessage(msg)
    End Sub

    ''' <summary>
    ''' Indices outside 0 to 7 give an empty string, which leaves a legend reading "IDn " with a
    ''' trailing space.
    ''' </summary>
    Public Function GetConnectTypeString(ByVal no As Byte) As String
        Dim retstr As String
        retstr = ""

        Select Case no
            Case 0
                retstr = "B熱電対"
            Case 1
                retstr = "R熱電対"
            Case 2
                retstr = "S熱電対"
            Case 3
                retstr = "N熱電対"
            Case 4
                retstr = "K熱電対"
            Case 5
                retstr = "E熱電対"
            Case 6
                retstr = "J熱電対"
            Case 7
                retstr = "T熱電対"
        End Select
        Return retstr
    End Function
End Module
