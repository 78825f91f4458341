<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSetting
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.chkID3 = New System.Windows.Forms.CheckBox()
        Me.chkID2 = New System.Windows.Forms.CheckBox()
        Me.chkID1 = New System.Windows.Forms.CheckBox()
        Me.chkID0 = New System.Windows.Forms.CheckBox()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.optMType2 = New System.Windows.Forms.RadioButton()
        Me.optMType1 = New System.Windows.Forms.RadioButton()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.chkAverage = New System.Windows.Forms.CheckBox()
        Me.txtTimer2 = New System.Windows.Forms.TextBox()
        Me.txtTimer1 = New System.Windows.Forms.TextBox()
        Me.optTimer2 = New System.Windows.Forms.RadioButton()
        Me.optTimer1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(381, 233)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.ComboBox4)
        Me.Frame1.Controls.Add(Me.ComboBox3)
        Me.Frame1.Controls.Add(Me.ComboBox2)
        Me.Frame1.Controls.Add(Me.ComboBox1)
        Me.Frame1.Controls.Add(Me.chkID3)
        Me.Frame1.Controls.Add(Me.chkID2)
        Me.Frame1.Controls.Add(Me.chkID1)
        Me.Frame1.Controls.Add(Me.chkID0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(31, 24)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(201, 177)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "使用ユニットと種類"
        '
        'ComboBox4
        '
        Me.ComboBox4.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox4.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox4.Location = New System.Drawing.Point(88, 130)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox4.Size = New System.Drawing.Size(73, 20)
        Me.ComboBox4.TabIndex = 20
        '
        'ComboBox3
        '
        Me.ComboBox3.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox3.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox3.Location = New System.Drawing.Point(88, 95)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox3.Size = New System.Drawing.Size(73, 20)
        Me.ComboBox3.TabIndex = 19
        '
        'ComboBox2
        '
        Me.ComboBox2.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox2.Location = New System.Drawing.Point(88, 61)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox2.Size = New System.Drawing.Size(73, 20)
        Me.ComboBox2.TabIndex = 18
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox1.Location = New System.Drawing.Point(88, 26)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox1.Size = New System.Drawing.Size(73, 20)
        Me.ComboBox1.TabIndex = 17
        '
        'chkID3
        '
        Me.chkID3.BackColor = System.Drawing.SystemColors.Control
        Me.chkID3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkID3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkID3.Location = New System.Drawing.Point(40, 128)
        Me.chkID3.Name = "chkID3"
        Me.chkID3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkID3.Size = New System.Drawing.Size(49, 25)
        Me.chkID3.TabIndex = 6
        Me.chkID3.Text = "ID3"
        Me.chkID3.UseVisualStyleBackColor = False
        '
        'chkID2
        '
        Me.chkID2.BackColor = System.Drawing.SystemColors.Control
        Me.chkID2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkID2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkID2.Location = New System.Drawing.Point(40, 93)
        Me.chkID2.Name = "chkID2"
        Me.chkID2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkID2.Size = New System.Drawing.Size(49, 25)
        Me.chkID2.TabIndex = 5
        Me.chkID2.Text = "ID2"
        Me.chkID2.UseVisualStyleBackColor = False
        '
        'chkID1
        '
        Me.chkID1.BackColor = System.Drawing.SystemColors.Control
        Me.chkID1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkID1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkID1.Location = New System.Drawing.Point(40, 59)
        Me.chkID1.Name = "chkID1"
        Me.chkID1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkID1.Size = New System.Drawing.Size(49, 25)
        Me.chkID1.TabIndex = 4
        Me.chkID1.Text = "ID1"
        Me.chkID1.UseVisualStyleBackColor = False
        '
        'chkID0
        '
        Me.chkID0.BackColor = System.Drawing.SystemColors.Control
        Me.chkID0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkID0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkID0.Location = New System.Drawing.Point(40, 24)
        Me.chkID0.Name = "chkID0"
        Me.chkID0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkID0.Size = New System.Drawing.Size(49, 25)
        Me.chkID0.TabIndex = 3
        Me.chkID0.Text = "ID0"
        Me.chkID0.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.optMType2)
        Me.Frame3.Controls.Add(Me.optMType1)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(253, 144)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(257, 57)
        Me.Frame3.TabIndex = 16
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "種類"
        '
        'optMType2
        '
        Me.optMType2.BackColor = System.Drawing.SystemColors.Control
        Me.optMType2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMType2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMType2.Location = New System.Drawing.Point(144, 24)
        Me.optMType2.Name = "optMType2"
        Me.optMType2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMType2.Size = New System.Drawing.Size(73, 25)
        Me.optMType2.TabIndex = 16
        Me.optMType2.TabStop = True
        Me.optMType2.Text = "電圧値"
        Me.optMType2.UseVisualStyleBackColor = False
        '
        'optMType1
        '
        Me.optMType1.BackColor = System.Drawing.SystemColors.Control
        Me.optMType1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMType1.Location = New System.Drawing.Point(40, 24)
        Me.optMType1.Name = "optMType1"
        Me.optMType1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMType1.Size = New System.Drawing.Size(73, 25)
        Me.optMType1.TabIndex = 15
        Me.optMType1.TabStop = True
        Me.optMType1.Text = "熱電対"
        Me.optMType1.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.chkAverage)
        Me.Frame2.Controls.Add(Me.txtTimer2)
        Me.Frame2.Controls.Add(Me.txtTimer1)
        Me.Frame2.Controls.Add(Me.optTimer2)
        Me.Frame2.Controls.Add(Me.optTimer1)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(253, 24)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(257, 113)
        Me.Frame2.TabIndex = 15
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "測定間隔"
        '
        'chkAverage
        '
        Me.chkAverage.BackColor = System.Drawing.SystemColors.Control
        Me.chkAverage.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAverage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAverage.Location = New System.Drawing.Point(104, 88)
        Me.chkAverage.Name = "chkAverage"
        Me.chkAverage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAverage.Size = New System.Drawing.Size(121, 17)
        Me.chkAverage.TabIndex = 21
        Me.chkAverage.Text = "データ値の平均化"
        Me.chkAverage.UseVisualStyleBackColor = False
        '
        'txtTimer2
        '
        Me.txtTimer2.AcceptsReturn = True
        Me.txtTimer2.BackColor = System.Drawing.SystemColors.Window
        Me.txtTimer2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTimer2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimer2.Location = New System.Drawing.Point(104, 48)
        Me.txtTimer2.MaxLength = 0
        Me.txtTimer2.Name = "txtTimer2"
        Me.txtTimer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTimer2.Size = New System.Drawing.Size(57, 19)
        Me.txtTimer2.TabIndex = 11
        Me.txtTimer2.Text = "Text1"
        Me.txtTimer2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTimer1
        '
        Me.txtTimer1.AcceptsReturn = True
        Me.txtTimer1.BackColor = System.Drawing.SystemColors.Window
        Me.txtTimer1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTimer1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimer1.Location = New System.Drawing.Point(104, 23)
        Me.txtTimer1.MaxLength = 0
        Me.txtTimer1.Name = "txtTimer1"
        Me.txtTimer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTimer1.Size = New System.Drawing.Size(57, 19)
        Me.txtTimer1.TabIndex = 10
        Me.txtTimer1.Text = "Text1"
        Me.txtTimer1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optTimer2
        '
        Me.optTimer2.BackColor = System.Drawing.SystemColors.Control
        Me.optTimer2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTimer2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTimer2.Location = New System.Drawing.Point(32, 48)
        Me.optTimer2.Name = "optTimer2"
        Me.optTimer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTimer2.Size = New System.Drawing.Size(49, 18)
        Me.optTimer2.TabIndex = 9
        Me.optTimer2.TabStop = True
        Me.optTimer2.Text = "秒"
        Me.optTimer2.UseVisualStyleBackColor = False
        '
        'optTimer1
        '
        Me.optTimer1.BackColor = System.Drawing.SystemColors.Control
        Me.optTimer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTimer1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTimer1.Location = New System.Drawing.Point(32, 24)
        Me.optTimer1.Name = "optTimer1"
        Me.optTimer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTimer1.Size = New System.Drawing.Size(57, 17)
        Me.optTimer1.TabIndex = 8
        Me.optTimer1.TabStop = True
        Me.optTimer1.Text = "ミリ秒"
        Me.optTimer1.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(168, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(41, 17)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "秒"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(168, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(57, 17)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "×10msec"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dlgSetting
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(539, 271)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "取込設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents chkID3 As System.Windows.Forms.CheckBox
    Public WithEvents chkID2 As System.Windows.Forms.CheckBox
    Public WithEvents chkID1 As System.Windows.Forms.CheckBox
    Public WithEvents chkID0 As System.Windows.Forms.CheckBox
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents optMType2 As System.Windows.Forms.RadioButton
    Public WithEvents optMType1 As System.Windows.Forms.RadioButton
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents chkAverage As System.Windows.Forms.CheckBox
    Public WithEvents txtTimer2 As System.Windows.Forms.TextBox
    Public WithEvents txtTimer1 As System.Windows.Forms.TextBox
    Public WithEvents optTimer2 As System.Windows.Forms.RadioButton
    Public WithEvents optTimer1 As System.Windows.Forms.RadioButton
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label

End Class
