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
    ''' Draws the one page within the margins: the start time, the memo lines that are not empty,
    ''' the graph as wide as the margins allow at its ratio, and under it the time of the first and
    ''' last point shown and the Y unit. The page is drawn into a bitmap of the margins, a pixel a
    ''' hundredth of an inch, and the bitmap onto the page, since Mono places text in other units on
    ''' paper than in the preview.
    ''' </summary>
    Public Sub PrintMeasGraph(ByVal e As PrintPageEventArgs)
        Using page As New Bitmap(e.MarginBounds.Width, e.MarginBounds.Height)
            page.SetResolution(100, 100)
            Using g As Graphics = Graphics.FromImage(page), fnt As New Font(SystemFonts.DefaultFont.FontFamily, 10)
                Dim lineH As Single = fnt.GetHeight(g)
                Dim y As Single = 0
                g.Clear(Color.White)
                g.DrawString("開始時刻： " & gMeasMainData.MeasStartDate.ToString("yyyy/M/d H:m:s"), fnt, Brushes.Black, 0, y)
                y += lineH * 1.5F
                For i As Byte = 0 To mdlData.FILEMEMOMAX - 1
                    If gMeasMainData.FileMemo(i) <> "" Then
                        g.DrawString(gMeasMainData.FileMemo(i), fnt, Brushes.Black, 0, y)
                        y += lineH
                    End If
                Next
                y += lineH / 2
                '印刷範囲に収まるグラフの大きさ
                Dim grW As Single = page.Width
                Dim grH As Single = grW / mPrGraphRatio
                If grH > page.Height - y - lineH * 2 Then
                    grH = page.Height - y - lineH * 2
                    grW = grH * mPrGraphRatio
                End If
                g.DrawImage(mPrGraphImage, 0, y, grW, grH)
                y += grH
                Dim lastStr As String = GetPastMeasTMStr(grSettingXMax)
                g.DrawString(GetPastMeasTMStr(grSettingXMin), fnt, Brushes.Black, 0, y)
                g.DrawString(If(gMeasMainData.measType, "μV", "℃"), fnt, Brushes.Black, grW / 2, y)
                g.DrawString(lastStr, fnt, Brushes.Black, grW - g.MeasureString(lastStr, fnt).Width, y)
            End Using
            e.Graphics.DrawImage(page, e.MarginBounds)
        End Using
    End Sub

    ''' <summary>
    ''' The page setup dialog on the document; on OK the document is printed.
    ''' </summary>
    Public Sub PrintSetting(ByVal setupDlg As PageSetupDialog, ByVal doc As PrintDocument, ByVal preview As PrintPreviewDialog)
        setupDlg.Document = doc
        If setupDlg.ShowDialog() = DialogResult.OK Then
            'プレビューの後も用紙に印刷する
            doc.PrintController = New StandardPrintController
            doc.Print()
        End If
    End Sub
End Module
