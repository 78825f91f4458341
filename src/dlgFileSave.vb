''' <summary>
''' Lets the user edit the data's memo lines and save the measurement to a file. Each time the form
''' becomes visible, it rebuilds the memo box array and copies the start time and memos from
''' gMeasMainData. OK copies the boxes back, asks for a path and calls WriteBinaryfileN, and closes
''' with OK only when that returns True. A failed write shows an error and leaves the dialog open,
''' as does a cancelled file dialog.
''' </summary>
Public Class dlgFileSave

    ''' <summary>
    ''' Filled only when the form becomes visible, so OK_Button_Click needs the form to have been
    ''' shown first.
    ''' </summary>
    Private mMemoText As TextBox()

    ''' <summary>
    ''' Shows the start time and the memo lines of the data as they are now, also on a second
    ''' ShowDialog of the same instance.
    ''' </summary>
    Private Sub dlgFileSave_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        mMemoText = New TextBox() {txtMemo1, txtMemo2, txtMemo3, txtMemo4, txtMemo5}
        lblStartDateTime.Text = "開始時刻： " & gMeasMainData.MeasStartDate.ToString("yyyy/M/d H:m:s")
        For i As Byte = 0 To mdlData.FILEMEMOMAX - 1
            mMemoText(i).Text = gMeasMainData.FileMemo(i)
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Memos are stored before the file dialog opens, so they stay in gMeasMainData even when
        ' the save is cancelled or fails.
        For i As Byte = 0 To mdlData.FILEMEMOMAX - 1
            gMeasMainData.FileMemo(i) = mMemoText(i).Text
        Next
        With SaveFileDialog1
            .Filter = "専用ファイル  (*.tu1)|*.tu1| All files (*.*)|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If WriteBinaryfileN(.FileName) Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Close()
                Else
                    DispErrorMessage("ファイルの保存ができません")
                End If
            End If
        End With
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
