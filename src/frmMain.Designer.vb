<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.optDV2 = New System.Windows.Forms.RadioButton()
        Me._Label2_3 = New System.Windows.Forms.Label()
        Me.optDV1 = New System.Windows.Forms.RadioButton()
        Me._Label2_2 = New System.Windows.Forms.Label()
        Me._Label2_1 = New System.Windows.Forms.Label()
        Me._Label2_0 = New System.Windows.Forms.Label()
        Me.lblID3 = New System.Windows.Forms.Label()
        Me.lblID2 = New System.Windows.Forms.Label()
        Me.lblID1 = New System.Windows.Forms.Label()
        Me.lblID0 = New System.Windows.Forms.Label()
        Me.GroupBoxYSET = New System.Windows.Forms.GroupBox()
        Me.GroupBoxYFix = New System.Windows.Forms.GroupBox()
        Me.btnSetYMaxmin = New System.Windows.Forms.Button()
        Me.txtDispMin = New System.Windows.Forms.TextBox()
        Me.txtDispMax = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.optGrYtype2 = New System.Windows.Forms.RadioButton()
        Me.optGrYtype1 = New System.Windows.Forms.RadioButton()
        Me.btnMeasInfo = New System.Windows.Forms.Button()
        Me.btnSetting = New System.Windows.Forms.Button()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.cmbDispDatnum = New System.Windows.Forms.ComboBox()
        Me.btnGrRight = New System.Windows.Forms.Button()
        Me.btnGrLeft = New System.Windows.Forms.Button()
        Me.optGMode3 = New System.Windows.Forms.RadioButton()
        Me.optGMode2 = New System.Windows.Forms.RadioButton()
        Me.optGMode1 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.btnDisp = New System.Windows.Forms.Button()
        Me.TimerGraph = New System.Windows.Forms.Timer(Me.components)
        Me.TimerDevMeas = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.lblYTitle = New System.Windows.Forms.Label()
        Me.lblDataFirst = New System.Windows.Forms.Label()
        Me.lblTMCursor = New System.Windows.Forms.Label()
        Me.lblDataCursor = New System.Windows.Forms.Label()
        Me.lblTMMark1 = New System.Windows.Forms.Label()
        Me.lblDataLast = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optDispmode2 = New System.Windows.Forms.RadioButton()
        Me.optDispmode1 = New System.Windows.Forms.RadioButton()
        Me.PanelChart = New System.Windows.Forms.Panel()
        Me.lblTMMark2 = New System.Windows.Forms.Label()
        Me.lblXTitle = New System.Windows.Forms.Label()
        Me.lblStartDateTime = New System.Windows.Forms.Label()
        Me.btnMeasure = New System.Windows.Forms.Button()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerTempFile = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.GroupBoxYSET.SuspendLayout()
        Me.GroupBoxYFix.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelChart.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.Color.LightCyan
        ChartArea1.AxisX.LabelStyle.Enabled = False
        ChartArea1.BackColor = System.Drawing.Color.White
        ChartArea1.CursorX.LineColor = System.Drawing.Color.Violet
        ChartArea1.InnerPlotPosition.Auto = False
        ChartArea1.InnerPlotPosition.Height = 94.0!
        ChartArea1.InnerPlotPosition.Width = 86.0!
        ChartArea1.InnerPlotPosition.X = 8.00624!
        ChartArea1.InnerPlotPosition.Y = 3.35106!
        ChartArea1.Name = "ChartArea1"
        ChartArea1.Position.Auto = False
        ChartArea1.Position.Height = 96.0!
        ChartArea1.Position.Width = 80.0!
        ChartArea1.Position.X = 3.0!
        ChartArea1.Position.Y = 3.0!
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.BackColor = System.Drawing.Color.LightCyan
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(8, 35)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(696, 339)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.optDV2)
        Me.Frame1.Controls.Add(Me._Label2_3)
        Me.Frame1.Controls.Add(Me.optDV1)
        Me.Frame1.Controls.Add(Me._Label2_2)
        Me.Frame1.Controls.Add(Me._Label2_1)
        Me.Frame1.Controls.Add(Me._Label2_0)
        Me.Frame1.Controls.Add(Me.lblID3)
        Me.Frame1.Controls.Add(Me.lblID2)
        Me.Frame1.Controls.Add(Me.lblID1)
        Me.Frame1.Controls.Add(Me.lblID0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(12, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(102, 200)
        Me.Frame1.TabIndex = 24
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "データ値"
        '
        'optDV2
        '
        Me.optDV2.AutoSize = True
        Me.optDV2.Location = New System.Drawing.Point(21, 48)
        Me.optDV2.Name = "optDV2"
        Me.optDV2.Size = New System.Drawing.Size(61, 16)
        Me.optDV2.TabIndex = 62
        Me.optDV2.Text = "カーソル"
        Me.optDV2.UseVisualStyleBackColor = True
        '
        '_Label2_3
        '
        Me._Label2_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_3.Location = New System.Drawing.Point(5, 170)
        Me._Label2_3.Name = "_Label2_3"
        Me._Label2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_3.Size = New System.Drawing.Size(25, 13)
        Me._Label2_3.TabIndex = 12
        Me._Label2_3.Text = "ID3"
        Me._Label2_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'optDV1
        '
        Me.optDV1.AutoSize = True
        Me.optDV1.Checked = True
        Me.optDV1.Location = New System.Drawing.Point(21, 24)
        Me.optDV1.Name = "optDV1"
        Me.optDV1.Size = New System.Drawing.Size(71, 16)
        Me.optDV1.TabIndex = 61
        Me.optDV1.TabStop = True
        Me.optDV1.Text = "現在測定"
        Me.optDV1.UseVisualStyleBackColor = True
        '
        '_Label2_2
        '
        Me._Label2_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_2.Location = New System.Drawing.Point(5, 144)
        Me._Label2_2.Name = "_Label2_2"
        Me._Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_2.Size = New System.Drawing.Size(25, 13)
        Me._Label2_2.TabIndex = 11
        Me._Label2_2.Text = "ID2"
        Me._Label2_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label2_1
        '
        Me._Label2_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_1.Location = New System.Drawing.Point(5, 118)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_1.Size = New System.Drawing.Size(25, 13)
        Me._Label2_1.TabIndex = 10
        Me._Label2_1.Text = "ID1"
        Me._Label2_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label2_0
        '
        Me._Label2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_0.Location = New System.Drawing.Point(5, 92)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(25, 13)
        Me._Label2_0.TabIndex = 9
        Me._Label2_0.Text = "ID0"
        Me._Label2_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblID3
        '
        Me.lblID3.BackColor = System.Drawing.SystemColors.Control
        Me.lblID3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblID3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblID3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblID3.Location = New System.Drawing.Point(33, 166)
        Me.lblID3.Name = "lblID3"
        Me.lblID3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblID3.Size = New System.Drawing.Size(60, 20)
        Me.lblID3.TabIndex = 8
        Me.lblID3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblID2
        '
        Me.lblID2.BackColor = System.Drawing.SystemColors.Control
        Me.lblID2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblID2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblID2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblID2.Location = New System.Drawing.Point(33, 140)
        Me.lblID2.Name = "lblID2"
        Me.lblID2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblID2.Size = New System.Drawing.Size(60, 20)
        Me.lblID2.TabIndex = 7
        Me.lblID2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblID1
        '
        Me.lblID1.BackColor = System.Drawing.SystemColors.Control
        Me.lblID1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblID1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblID1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblID1.Location = New System.Drawing.Point(33, 114)
        Me.lblID1.Name = "lblID1"
        Me.lblID1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblID1.Size = New System.Drawing.Size(60, 20)
        Me.lblID1.TabIndex = 6
        Me.lblID1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblID0
        '
        Me.lblID0.BackColor = System.Drawing.SystemColors.Control
        Me.lblID0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblID0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblID0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblID0.Location = New System.Drawing.Point(33, 88)
        Me.lblID0.Name = "lblID0"
        Me.lblID0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblID0.Size = New System.Drawing.Size(60, 20)
        Me.lblID0.TabIndex = 5
        Me.lblID0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxYSET
        '
        Me.GroupBoxYSET.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxYSET.Controls.Add(Me.GroupBoxYFix)
        Me.GroupBoxYSET.Controls.Add(Me.optGrYtype2)
        Me.GroupBoxYSET.Controls.Add(Me.optGrYtype1)
        Me.GroupBoxYSET.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxYSET.Location = New System.Drawing.Point(10, 218)
        Me.GroupBoxYSET.Name = "GroupBoxYSET"
        Me.GroupBoxYSET.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxYSET.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxYSET.Size = New System.Drawing.Size(102, 258)
        Me.GroupBoxYSET.TabIndex = 25
        Me.GroupBoxYSET.TabStop = False
        '
        'GroupBoxYFix
        '
        Me.GroupBoxYFix.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxYFix.Controls.Add(Me.btnSetYMaxmin)
        Me.GroupBoxYFix.Controls.Add(Me.txtDispMin)
        Me.GroupBoxYFix.Controls.Add(Me.txtDispMax)
        Me.GroupBoxYFix.Controls.Add(Me.Label4)
        Me.GroupBoxYFix.Controls.Add(Me.Label3)
        Me.GroupBoxYFix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxYFix.Location = New System.Drawing.Point(7, 88)
        Me.GroupBoxYFix.Name = "GroupBoxYFix"
        Me.GroupBoxYFix.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxYFix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxYFix.Size = New System.Drawing.Size(88, 161)
        Me.GroupBoxYFix.TabIndex = 27
        Me.GroupBoxYFix.TabStop = False
        Me.GroupBoxYFix.Text = "表示範囲"
        '
        'btnSetYMaxmin
        '
        Me.btnSetYMaxmin.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetYMaxmin.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSetYMaxmin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetYMaxmin.Location = New System.Drawing.Point(13, 122)
        Me.btnSetYMaxmin.Name = "btnSetYMaxmin"
        Me.btnSetYMaxmin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSetYMaxmin.Size = New System.Drawing.Size(62, 25)
        Me.btnSetYMaxmin.TabIndex = 30
        Me.btnSetYMaxmin.Text = "設定"
        Me.btnSetYMaxmin.UseVisualStyleBackColor = False
        '
        'txtDispMin
        '
        Me.txtDispMin.AcceptsReturn = True
        Me.txtDispMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtDispMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDispMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDispMin.Location = New System.Drawing.Point(18, 88)
        Me.txtDispMin.MaxLength = 0
        Me.txtDispMin.Name = "txtDispMin"
        Me.txtDispMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDispMin.Size = New System.Drawing.Size(52, 19)
        Me.txtDispMin.TabIndex = 29
        Me.txtDispMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDispMax
        '
        Me.txtDispMax.AcceptsReturn = True
        Me.txtDispMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtDispMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDispMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDispMax.Location = New System.Drawing.Point(18, 32)
        Me.txtDispMax.MaxLength = 0
        Me.txtDispMax.Name = "txtDispMax"
        Me.txtDispMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDispMax.Size = New System.Drawing.Size(52, 19)
        Me.txtDispMax.TabIndex = 28
        Me.txtDispMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(36, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "↓"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(36, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "↑"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'optGrYtype2
        '
        Me.optGrYtype2.BackColor = System.Drawing.SystemColors.Control
        Me.optGrYtype2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGrYtype2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGrYtype2.Location = New System.Drawing.Point(25, 42)
        Me.optGrYtype2.Name = "optGrYtype2"
        Me.optGrYtype2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGrYtype2.Size = New System.Drawing.Size(50, 22)
        Me.optGrYtype2.TabIndex = 24
        Me.optGrYtype2.Text = "固定"
        Me.optGrYtype2.UseVisualStyleBackColor = False
        '
        'optGrYtype1
        '
        Me.optGrYtype1.BackColor = System.Drawing.SystemColors.Control
        Me.optGrYtype1.Checked = True
        Me.optGrYtype1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGrYtype1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGrYtype1.Location = New System.Drawing.Point(25, 15)
        Me.optGrYtype1.Name = "optGrYtype1"
        Me.optGrYtype1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGrYtype1.Size = New System.Drawing.Size(50, 22)
        Me.optGrYtype1.TabIndex = 23
        Me.optGrYtype1.TabStop = True
        Me.optGrYtype1.Text = "自動"
        Me.optGrYtype1.UseVisualStyleBackColor = False
        '
        'btnMeasInfo
        '
        Me.btnMeasInfo.BackColor = System.Drawing.SystemColors.Control
        Me.btnMeasInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMeasInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMeasInfo.Location = New System.Drawing.Point(12, 560)
        Me.btnMeasInfo.Name = "btnMeasInfo"
        Me.btnMeasInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMeasInfo.Size = New System.Drawing.Size(112, 33)
        Me.btnMeasInfo.TabIndex = 39
        Me.btnMeasInfo.Text = "測定条件保存"
        Me.btnMeasInfo.UseVisualStyleBackColor = False
        '
        'btnSetting
        '
        Me.btnSetting.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetting.Location = New System.Drawing.Point(12, 497)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSetting.Size = New System.Drawing.Size(112, 33)
        Me.btnSetting.TabIndex = 38
        Me.btnSetting.Text = "取込設定"
        Me.btnSetting.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.cmbDispDatnum)
        Me.Frame2.Controls.Add(Me.btnGrRight)
        Me.Frame2.Controls.Add(Me.btnGrLeft)
        Me.Frame2.Controls.Add(Me.optGMode3)
        Me.Frame2.Controls.Add(Me.optGMode2)
        Me.Frame2.Controls.Add(Me.optGMode1)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(142, 487)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(471, 63)
        Me.Frame2.TabIndex = 42
        Me.Frame2.TabStop = False
        '
        'cmbDispDatnum
        '
        Me.cmbDispDatnum.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDispDatnum.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDispDatnum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDispDatnum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDispDatnum.Location = New System.Drawing.Point(387, 30)
        Me.cmbDispDatnum.Name = "cmbDispDatnum"
        Me.cmbDispDatnum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDispDatnum.Size = New System.Drawing.Size(65, 20)
        Me.cmbDispDatnum.TabIndex = 33
        '
        'btnGrRight
        '
        Me.btnGrRight.BackColor = System.Drawing.SystemColors.Control
        Me.btnGrRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnGrRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGrRight.Location = New System.Drawing.Point(324, 19)
        Me.btnGrRight.Name = "btnGrRight"
        Me.btnGrRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnGrRight.Size = New System.Drawing.Size(33, 25)
        Me.btnGrRight.TabIndex = 26
        Me.btnGrRight.Text = "→"
        Me.btnGrRight.UseVisualStyleBackColor = False
        '
        'btnGrLeft
        '
        Me.btnGrLeft.BackColor = System.Drawing.SystemColors.Control
        Me.btnGrLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnGrLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGrLeft.Location = New System.Drawing.Point(284, 19)
        Me.btnGrLeft.Name = "btnGrLeft"
        Me.btnGrLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnGrLeft.Size = New System.Drawing.Size(33, 25)
        Me.btnGrLeft.TabIndex = 25
        Me.btnGrLeft.Text = "←"
        Me.btnGrLeft.UseVisualStyleBackColor = False
        '
        'optGMode3
        '
        Me.optGMode3.BackColor = System.Drawing.SystemColors.Control
        Me.optGMode3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGMode3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGMode3.Location = New System.Drawing.Point(179, 22)
        Me.optGMode3.Name = "optGMode3"
        Me.optGMode3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGMode3.Size = New System.Drawing.Size(89, 18)
        Me.optGMode3.TabIndex = 21
        Me.optGMode3.Text = "手動ｽｸﾛｰﾙ"
        Me.optGMode3.UseVisualStyleBackColor = False
        '
        'optGMode2
        '
        Me.optGMode2.BackColor = System.Drawing.SystemColors.Control
        Me.optGMode2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGMode2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGMode2.Location = New System.Drawing.Point(84, 22)
        Me.optGMode2.Name = "optGMode2"
        Me.optGMode2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGMode2.Size = New System.Drawing.Size(89, 18)
        Me.optGMode2.TabIndex = 20
        Me.optGMode2.Text = "自動ｽｸﾛｰﾙ"
        Me.optGMode2.UseVisualStyleBackColor = False
        '
        'optGMode1
        '
        Me.optGMode1.BackColor = System.Drawing.SystemColors.Control
        Me.optGMode1.Checked = True
        Me.optGMode1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGMode1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGMode1.Location = New System.Drawing.Point(12, 22)
        Me.optGMode1.Name = "optGMode1"
        Me.optGMode1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGMode1.Size = New System.Drawing.Size(66, 18)
        Me.optGMode1.TabIndex = 19
        Me.optGMode1.TabStop = True
        Me.optGMode1.Text = "全表示"
        Me.optGMode1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(385, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(73, 15)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "表示データ数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(719, 560)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(92, 33)
        Me.btnClose.TabIndex = 49
        Me.btnClose.Text = "終了"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrint.Location = New System.Drawing.Point(186, 560)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint.Size = New System.Drawing.Size(92, 33)
        Me.btnPrint.TabIndex = 48
        Me.btnPrint.Text = "印刷"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(442, 560)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(92, 33)
        Me.btnSave.TabIndex = 47
        Me.btnSave.Text = "保存"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnRead
        '
        Me.btnRead.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRead.Location = New System.Drawing.Point(314, 560)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRead.Size = New System.Drawing.Size(92, 33)
        Me.btnRead.TabIndex = 46
        Me.btnRead.Text = "読込み"
        Me.btnRead.UseVisualStyleBackColor = False
        '
        'btnDisp
        '
        Me.btnDisp.BackColor = System.Drawing.SystemColors.Control
        Me.btnDisp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDisp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDisp.Location = New System.Drawing.Point(142, 19)
        Me.btnDisp.Name = "btnDisp"
        Me.btnDisp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDisp.Size = New System.Drawing.Size(112, 33)
        Me.btnDisp.TabIndex = 50
        Me.btnDisp.Text = "データ表示"
        Me.btnDisp.UseVisualStyleBackColor = False
        '
        'TimerGraph
        '
        '
        'TimerDevMeas
        '
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PrintDocument1
        '
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'lblYTitle
        '
        Me.lblYTitle.Location = New System.Drawing.Point(18, 12)
        Me.lblYTitle.Name = "lblYTitle"
        Me.lblYTitle.Size = New System.Drawing.Size(35, 20)
        Me.lblYTitle.TabIndex = 53
        Me.lblYTitle.Text = "℃"
        Me.lblYTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDataFirst
        '
        Me.lblDataFirst.Location = New System.Drawing.Point(90, 374)
        Me.lblDataFirst.Name = "lblDataFirst"
        Me.lblDataFirst.Size = New System.Drawing.Size(80, 30)
        Me.lblDataFirst.TabIndex = 52
        Me.lblDataFirst.Text = "0"
        '
        'lblTMCursor
        '
        Me.lblTMCursor.Location = New System.Drawing.Point(603, 353)
        Me.lblTMCursor.Name = "lblTMCursor"
        Me.lblTMCursor.Size = New System.Drawing.Size(86, 21)
        Me.lblTMCursor.TabIndex = 57
        Me.lblTMCursor.Text = "[ カーソル位置 ]"
        Me.lblTMCursor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDataCursor
        '
        Me.lblDataCursor.Location = New System.Drawing.Point(603, 374)
        Me.lblDataCursor.Name = "lblDataCursor"
        Me.lblDataCursor.Size = New System.Drawing.Size(86, 30)
        Me.lblDataCursor.TabIndex = 56
        Me.lblDataCursor.Text = "0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0"
        Me.lblDataCursor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTMMark1
        '
        Me.lblTMMark1.Location = New System.Drawing.Point(64, 372)
        Me.lblTMMark1.Name = "lblTMMark1"
        Me.lblTMMark1.Size = New System.Drawing.Size(25, 21)
        Me.lblTMMark1.TabIndex = 55
        Me.lblTMMark1.Text = "<< "
        Me.lblTMMark1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDataLast
        '
        Me.lblDataLast.Location = New System.Drawing.Point(465, 374)
        Me.lblDataLast.Name = "lblDataLast"
        Me.lblDataLast.Size = New System.Drawing.Size(80, 30)
        Me.lblDataLast.TabIndex = 54
        Me.lblDataLast.Text = "0"
        Me.lblDataLast.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optDispmode2)
        Me.GroupBox2.Controls.Add(Me.optDispmode1)
        Me.GroupBox2.Location = New System.Drawing.Point(619, 487)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(216, 63)
        Me.GroupBox2.TabIndex = 58
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "X軸表示"
        '
        'optDispmode2
        '
        Me.optDispmode2.AutoSize = True
        Me.optDispmode2.Checked = True
        Me.optDispmode2.Location = New System.Drawing.Point(14, 39)
        Me.optDispmode2.Name = "optDispmode2"
        Me.optDispmode2.Size = New System.Drawing.Size(167, 16)
        Me.optDispmode2.TabIndex = 1
        Me.optDispmode2.TabStop = True
        Me.optDispmode2.Text = "測定経過時間　(D.hh:mm:ss)"
        Me.optDispmode2.UseVisualStyleBackColor = True
        '
        'optDispmode1
        '
        Me.optDispmode1.AutoSize = True
        Me.optDispmode1.Location = New System.Drawing.Point(14, 17)
        Me.optDispmode1.Name = "optDispmode1"
        Me.optDispmode1.Size = New System.Drawing.Size(191, 16)
        Me.optDispmode1.TabIndex = 0
        Me.optDispmode1.Text = "測定時刻　(yy/MM/dd hh:mm:ss)"
        Me.optDispmode1.UseVisualStyleBackColor = True
        '
        'PanelChart
        '
        Me.PanelChart.BackColor = System.Drawing.Color.LightCyan
        Me.PanelChart.Controls.Add(Me.lblTMMark2)
        Me.PanelChart.Controls.Add(Me.lblXTitle)
        Me.PanelChart.Controls.Add(Me.lblDataLast)
        Me.PanelChart.Controls.Add(Me.lblTMCursor)
        Me.PanelChart.Controls.Add(Me.lblTMMark1)
        Me.PanelChart.Controls.Add(Me.lblDataFirst)
        Me.PanelChart.Controls.Add(Me.lblDataCursor)
        Me.PanelChart.Controls.Add(Me.lblYTitle)
        Me.PanelChart.Controls.Add(Me.lblStartDateTime)
        Me.PanelChart.Controls.Add(Me.Chart1)
        Me.PanelChart.Location = New System.Drawing.Point(122, 65)
        Me.PanelChart.Name = "PanelChart"
        Me.PanelChart.Size = New System.Drawing.Size(713, 411)
        Me.PanelChart.TabIndex = 59
        '
        'lblTMMark2
        '
        Me.lblTMMark2.Location = New System.Drawing.Point(545, 372)
        Me.lblTMMark2.Name = "lblTMMark2"
        Me.lblTMMark2.Size = New System.Drawing.Size(25, 21)
        Me.lblTMMark2.TabIndex = 60
        Me.lblTMMark2.Text = " >>"
        Me.lblTMMark2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblXTitle
        '
        Me.lblXTitle.Location = New System.Drawing.Point(197, 377)
        Me.lblXTitle.Name = "lblXTitle"
        Me.lblXTitle.Size = New System.Drawing.Size(248, 20)
        Me.lblXTitle.TabIndex = 4
        Me.lblXTitle.Text = "開始時刻：2013/05/17 15:25:45"
        Me.lblXTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStartDateTime
        '
        Me.lblStartDateTime.Location = New System.Drawing.Point(64, 10)
        Me.lblStartDateTime.Name = "lblStartDateTime"
        Me.lblStartDateTime.Size = New System.Drawing.Size(528, 22)
        Me.lblStartDateTime.TabIndex = 3
        Me.lblStartDateTime.Text = "開始時刻：2013/05/17 15:25:45"
        Me.lblStartDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnMeasure
        '
        Me.btnMeasure.BackColor = System.Drawing.Color.LightGreen
        Me.btnMeasure.Location = New System.Drawing.Point(690, 19)
        Me.btnMeasure.Name = "btnMeasure"
        Me.btnMeasure.Size = New System.Drawing.Size(110, 31)
        Me.btnMeasure.TabIndex = 60
        Me.btnMeasure.Text = "測定開始"
        Me.btnMeasure.UseVisualStyleBackColor = False
        '
        'Timer3
        '
        '
        'TimerTempFile
        '
        Me.TimerTempFile.Interval = 1000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(844, 612)
        Me.Controls.Add(Me.btnMeasure)
        Me.Controls.Add(Me.PanelChart)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnDisp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.btnMeasInfo)
        Me.Controls.Add(Me.btnSetting)
        Me.Controls.Add(Me.GroupBoxYSET)
        Me.Controls.Add(Me.Frame1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "熱電対温度測定ユニット"
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GroupBoxYSET.ResumeLayout(False)
        Me.GroupBoxYFix.ResumeLayout(False)
        Me.GroupBoxYFix.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PanelChart.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents _Label2_3 As System.Windows.Forms.Label
    Public WithEvents _Label2_2 As System.Windows.Forms.Label
    Public WithEvents _Label2_1 As System.Windows.Forms.Label
    Public WithEvents _Label2_0 As System.Windows.Forms.Label
    Public WithEvents lblID3 As System.Windows.Forms.Label
    Public WithEvents lblID2 As System.Windows.Forms.Label
    Public WithEvents lblID1 As System.Windows.Forms.Label
    Public WithEvents lblID0 As System.Windows.Forms.Label
    Public WithEvents GroupBoxYSET As System.Windows.Forms.GroupBox
    Public WithEvents GroupBoxYFix As System.Windows.Forms.GroupBox
    Public WithEvents btnSetYMaxmin As System.Windows.Forms.Button
    Public WithEvents txtDispMin As System.Windows.Forms.TextBox
    Public WithEvents txtDispMax As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents optGrYtype2 As System.Windows.Forms.RadioButton
    Public WithEvents optGrYtype1 As System.Windows.Forms.RadioButton
    Public WithEvents btnMeasInfo As System.Windows.Forms.Button
    Public WithEvents btnSetting As System.Windows.Forms.Button
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmbDispDatnum As System.Windows.Forms.ComboBox
    Public WithEvents btnGrRight As System.Windows.Forms.Button
    Public WithEvents btnGrLeft As System.Windows.Forms.Button
    Public WithEvents optGMode3 As System.Windows.Forms.RadioButton
    Public WithEvents optGMode2 As System.Windows.Forms.RadioButton
    Public WithEvents optGMode1 As System.Windows.Forms.RadioButton
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents btnRead As System.Windows.Forms.Button
    Public WithEvents btnDisp As System.Windows.Forms.Button
    Friend WithEvents TimerGraph As System.Windows.Forms.Timer
    Friend WithEvents TimerDevMeas As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents lblYTitle As System.Windows.Forms.Label
    Friend WithEvents lblDataFirst As System.Windows.Forms.Label
    Friend WithEvents lblTMCursor As System.Windows.Forms.Label
    Friend WithEvents lblDataCursor As System.Windows.Forms.Label
    Friend WithEvents lblTMMark1 As System.Windows.Forms.Label
    Friend WithEvents lblDataLast As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optDispmode2 As System.Windows.Forms.RadioButton
    Friend WithEvents optDispmode1 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelChart As System.Windows.Forms.Panel
    Friend WithEvents lblStartDateTime As System.Windows.Forms.Label
    Friend WithEvents lblXTitle As System.Windows.Forms.Label
    Friend WithEvents lblTMMark2 As System.Windows.Forms.Label
    Friend WithEvents btnMeasure As System.Windows.Forms.Button
    Friend WithEvents optDV1 As System.Windows.Forms.RadioButton
    Friend WithEvents optDV2 As System.Windows.Forms.RadioButton
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents TimerTempFile As System.Windows.Forms.Timer

End Class
