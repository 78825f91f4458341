Imports System.Drawing.Printing

Module mdlPrint
    '用紙サイズ[mm](横向き)
    Public mPrPaperH As Single
    Public mPrPaperW As Single
    '印刷するグラフ画像と横縦比
    Private mPrGraphImage As Image
    Private mPrGraphRatio As Single

    Public Sub PrintSetGraphImage(ByVal grImage As Image, ByVal ratio As Single)
        mPrGraphImage = grImage
        mPrGraphRatio = ratio
    End Sub

    ''' <summary>
    ''' Draws the one page in millimetres: the start time, the memo lines that are not empty, the
    ''' graph as wide as the printable area allows at its ratio, and under it the time of the first
    ''' and last point shown and the Y unit.
    ''' </summary>
    Public Sub PrintMeasGraph(ByVal e As PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        Dim area As New RectangleF(e.MarginBounds.X * 0.254F, e.MarginBounds.Y * 0.254F, _
                                   e.MarginBounds.Width * 0.254F, e.MarginBounds.Height * 0.254F)
        g.PageUnit = GraphicsUnit.Millimeter
        Using fnt As New Font(SystemFonts.DefaultFont.FontFamily, 10)
            Dim lineH As Single = fnt.GetHeight(g)
            Dim y As Single = area.Top
            g.DrawString("開始時刻： " & gMeasMainData.MeasStartDate.ToString("yyyy/M/d H:m:s"), fnt, Brushes.Black, area.Left, y)
            y += lineH * 1.5F
            For i As Byte = 0 To mdlData.FILEMEMOMAX - 1
                If gMeasMainData.FileMemo(i) <> "" Then
                    g.DrawString(gMeasMainData.FileMemo(i), fnt, Brushes.Black, area.Left, y)
                    y += lineH
                End If
            Next
            y += lineH / 2
            '印刷範囲に収まるグラフの大きさ
            Dim grW As Single = area.Width
            Dim grH As Single = grW / mPrGraphRatio
            If grH > area.Bottom - y - lineH * 2 Then
                grH = area.Bottom - y - lineH * 2
                grW = grH * mPrGraphRatio
            End If
            g.DrawImage(mPrGraphImage, area.Left, y, grW, grH)
            y += grH
            Dim unitStr As String = If(gMeasMainData.measType, "μV", "℃")
            Dim lastStr As String = GetPastMeasTMStr(grSettingXMax)
            g.DrawString(GetPastMeasTMStr(grSettingXMin), fnt, Brushes.Black, area.Left, y)
            g.DrawString(unitStr, fnt, Brushes.Black, area.Left + grW / 2, y)
            g.DrawString(lastStr, fnt, Brushes.Black, area.Left + grW - g.MeasureString(lastStr, fnt).Width, y)
        End Using
    End Sub

    ''' <summary>
    ''' The page setup dialog on the document; on OK the document is printed.
    ''' </summary>
    Public Sub PrintSetting(ByVal setupDlg As PageSetupDialog, ByVal doc As PrintDocument, ByVal preview As PrintPreviewDialog)
        setupDlg.Document = doc
        If setupDlg.ShowDialog() = DialogResult.OK Then
            doc.Print()
        End If
    End Sub
End Module
