''' <summary>
''' Edits a MeasSetting in a modal dialog: SetData stores the setting, and the load handler reads it
''' back out. On load the dialog puts the designer controls into per-unit arrays, fills each combo
''' box with the thermocouple list, shows the stored values and enables the text box of the chosen
''' timer mode. OK copies the controls back into the stored setting and closes with DialogResult.OK,
''' but only after CheckSettingData passes. GetData then returns the stored setting to the caller,
''' so SetData must come before the form loads.
''' </summary>
Public Class dlgSetting

    ''' <summary>
    ''' Indexed by unit number, so element ch of each array belongs to unitset(ch); SetFrmCtrlArray
    ''' fills them.
    ''' </summary>
    Private mCombbox As ComboBox()
    Private mMeasChkbox As CheckBox()
    Private mSetdata As MeasSetting
    ''' <summary>
    ''' A combo box's SelectedIndex is stored as TcTypeFlg, so the order of this list fixes the
    ''' meaning of each stored value; for example, index 4 selects the fifth entry.
    ''' </summary>
    Private listSetStr As String() = {"B熱電対", "R熱電対", "S熱電対", "N熱電対", "K熱電対", "E熱電対", "J熱電対", "T熱電対"}

    Public Sub SetData(ByVal data As MeasSetting)
        mSetdata = data
    End Sub
    Public Sub GetData(ByRef data As MeasSetting)
        data = mSetdata
    End Sub

#Region "OK/Cancel イベントハンドラ"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If CheckSettingData() Then
            GetSetting()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
#End Region

#Region "設定画面表示処理"
    Private Sub SetFrmCtrlArray()
        ' Both arrays are sized from UNITMAX, and slots 0 to 3 are given the four designer
        ' controls.
        ReDim mCombbox(UNITMAX - 1)
        mCombbox(0) = ComboBox1
        mCombbox(1) = ComboBox2
        mCombbox(2) = ComboBox3
        mCombbox(3) = ComboBox4
        ReDim mMeasChkbox(UNITMAX - 1)
        mMeasChkbox(0) = chkID0
        mMeasChkbox(1) = chkID1
        mMeasChkbox(2) = chkID2
        mMeasChkbox(3) = chkID3
    End Sub
    Private Sub SetUnitComboList()
        For ch As Byte = 0 To UNITMAX - 1
            For item As Byte = 0 To listSetStr.Length - 1
                mCombbox(ch).Items.Add(listSetStr(item))
            Next
        Next
    End Sub
    Private Sub DispSetting()
        For ch As Byte = 0 To UNITMAX - 1
            mMeasChkbox(ch).Checked = mSetdata.unitset(ch).measflg
            mCombbox(ch).SelectedIndex = mSetdata.unitset(ch).TcTypeFlg
        Next
        If mSetdata.tmflg = False Then
            optTimer1.Checked = True
            ' tmInterval is kept at ten times the Timer1 entry and a thousand times the Timer2
            ' entry, so 500 shows as 50 and 5000 as 5; integer division drops any remainder.
            txtTimer1.Text = CStr(mSetdata.tmInterval \ 10)
            optTimer2.Checked = False
            txtTimer2.Text = ""
        Else
            optTimer2.Checked = True
            txtTimer2.Text = CStr(mSetdata.tmInterval \ 1000)
            optTimer1.Checked = False
            txtTimer1.Text = ""
        End If
        chkAverage.Checked = mSetdata.averflg
        If mSetdata.measType = False Then
            optMType1.Checked = True
        Else
            optMType2.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Returns False after showing a message when no unit is checked or the time is out of range.
    ''' For Timer1, text times 10 must lie in 10..100000, so text 1..10000. For Timer2, text times
    ''' 1000 must lie in 1000..65535000, so text 1..65535, and 10..65535 when averaging is on.
    ''' </summary>
    Private Function CheckSettingData() As Boolean
        Dim n As Byte
        Dim rslt As Boolean = False
        Dim tm As Integer
        Dim tmMin As Integer
        n = 0
        For ch As Byte = 0 To UNITMAX - 1
            If mMeasChkbox(ch).Checked Then n = n + 1
        Next
        If n = 0 Then
            MessageBox.Show("使用するユニットを選択して下さい", "Error")
            Return False
        End If

        ' CInt throws on non-numeric text, and multiplying can overflow Integer; the empty Catch
        ' leaves rslt False, so the time error is shown.
        Try
            If optTimer1.Checked Then
                tm = CInt(txtTimer1.Text) * 10
                If tm >= 10 And tm <= 100000 Then
                    rslt = True
                End If
            Else
                If chkAverage.Checked Then
                    tmMin = 10000
                Else
                    tmMin = 1000
                End If
                tm = CInt(txtTimer2.Text) * 1000
                If tm >= tmMin And tm <= 65535000 Then
                    rslt = True
                End If
            End If
        Catch ex As Exception
        End Try

        If rslt = False Then
            MessageBox.Show("時間の入力に誤りがあります", "Error")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs CInt again without a Try, so it depends on CheckSettingData having already accepted the
    ''' same text.
    ''' </summary>
    Private Sub GetSetting()
        For ch As Byte = 0 To UNITMAX - 1
            mSetdata.unitset(ch).measflg = mMeasChkbox(ch).Checked
            mSetdata.unitset(ch).TcTypeFlg = mCombbox(ch).SelectedIndex
        Next
        If optTimer1.Checked Then
            mSetdata.tmflg = False
            mSetdata.tmInterval = (CInt(txtTimer1.Text) * 10)
        Else
            mSetdata.tmflg = True
            mSetdata.tmInterval = (CInt(txtTimer2.Text) * 1000)
        End If
        ' The averaging count is the raw Timer1 entry in Timer1 mode, fixed at 100 in Timer2 mode,
        ' and 1 when averaging is off.
        If chkAverage.Checked Then
            mSetdata.averflg = True
            If Not mSetdata.tmflg Then
                mSetdata.averNum = CInt(txtTimer1.Text)
            Else
                mSetdata.averNum = 100
            End If
        Else
            mSetdata.averflg = False
            mSetdata.averNum = 1
        End If
        If optMType1.Checked Then
            mSetdata.measType = False
        Else
            mSetdata.measType = True
        End If
    End Sub

    Private Sub EnableTMText()
        If optTimer1.Checked Then
            txtTimer1.Enabled = True
            txtTimer2.Enabled = False
        Else
            txtTimer1.Enabled = False
            txtTimer2.Enabled = True
        End If
    End Sub
#End Region

#Region "設定画面ロード"
    Private Sub dlgSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFrmCtrlArray()
        SetUnitComboList()
        DispSetting()
        EnableTMText()
    End Sub
#End Region

#Region "Radio Button イベント"
    ''' <summary>
    ''' Calls EnableTMText again so that only the text box for the selected timer mode can be
    ''' edited.
    ''' </summary>
    Private Sub optTimer1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimer1.CheckedChanged
        EnableTMText()
    End Sub
#End Region

End Class
