Public Class dlgDispData

    ''' <summary>
    ''' Loads the list from gMeasUnitData as it is now; a row per data number, the column of each
    ''' unit headed as the chart's legend, and the row of the chart's cursor selected.
    ''' </summary>
    Public Sub SetInitDispData()
        For i As Byte = 0 To UNITMAX - 1
            ListView1.Columns(i + 2).Text = MyChart.Series(i).LegendText
        Next
        ListView1.VirtualListSize = gMeasMainData.DataCounter
        ListView1.Invalidate()
        DispCursorData(CInt(grXCurPos))
    End Sub

    ''' <summary>
    ''' Selects and shows the row of the zero-based index; -1, a cursor past the data, selects none.
    ''' </summary>
    Public Sub DispCursorData(ByVal index As Integer)
        ListView1.SelectedIndices.Clear()
        If index >= 0 And index < ListView1.VirtualListSize Then
            ListView1.SelectedIndices.Add(index)
            ListView1.EnsureVisible(index)
        End If
    End Sub

    Private Sub ListView1_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles ListView1.RetrieveVirtualItem
        Dim dataNo As Integer = e.ItemIndex + 1
        e.Item = New ListViewItem(CStr(dataNo))
        e.Item.SubItems.Add(GetPastMeasTMStr(dataNo).Replace(vbCrLf, " "))
        For i As Byte = 0 To UNITMAX - 1
            If gMeasUnitData(i).msetting.measflg = True And e.ItemIndex < gMeasUnitData(i).vbuf.Count Then
                e.Item.SubItems.Add(Format(gMeasUnitData(i).vbuf.Item(e.ItemIndex), "###0.000"))
            Else
                e.Item.SubItems.Add("")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closing by the user only hides the window, so that the next データ表示 shows it again.
    ''' </summary>
    Private Sub dlgDispData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
            gDlgDispDataflg = 1
        End If
    End Sub
End Class
