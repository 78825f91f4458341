<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgFileSave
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
        Me.lblStartDateTime = New System.Windows.Forms.Label()
        Me.txtMemo1 = New System.Windows.Forms.TextBox()
        Me.txtMemo2 = New System.Windows.Forms.TextBox()
        Me.txtMemo3 = New System.Windows.Forms.TextBox()
        Me.txtMemo4 = New System.Windows.Forms.TextBox()
        Me.txtMemo5 = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'lblStartDateTime
        '
        Me.lblStartDateTime.Location = New System.Drawing.Point(20, 15)
        Me.lblStartDateTime.Name = "lblStartDateTime"
        Me.lblStartDateTime.Size = New System.Drawing.Size(400, 20)
        Me.lblStartDateTime.TabIndex = 0
        '
        'txtMemo1
        '
        Me.txtMemo1.Location = New System.Drawing.Point(20, 45)
        Me.txtMemo1.Name = "txtMemo1"
        Me.txtMemo1.Size = New System.Drawing.Size(420, 19)
        Me.txtMemo1.TabIndex = 1
        '
        'txtMemo2
        '
        Me.txtMemo2.Location = New System.Drawing.Point(20, 70)
        Me.txtMemo2.Name = "txtMemo2"
        Me.txtMemo2.Size = New System.Drawing.Size(420, 19)
        Me.txtMemo2.TabIndex = 2
        '
        'txtMemo3
        '
        Me.txtMemo3.Location = New System.Drawing.Point(20, 95)
        Me.txtMemo3.Name = "txtMemo3"
        Me.txtMemo3.Size = New System.Drawing.Size(420, 19)
        Me.txtMemo3.TabIndex = 3
        '
        'txtMemo4
        '
        Me.txtMemo4.Location = New System.Drawing.Point(20, 120)
        Me.txtMemo4.Name = "txtMemo4"
        Me.txtMemo4.Size = New System.Drawing.Size(420, 19)
        Me.txtMemo4.TabIndex = 4
        '
        'txtMemo5
        '
        Me.txtMemo5.Location = New System.Drawing.Point(20, 145)
        Me.txtMemo5.Name = "txtMemo5"
        Me.txtMemo5.Size = New System.Drawing.Size(420, 19)
        Me.txtMemo5.TabIndex = 5
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(280, 180)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 25)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "保存"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(365, 180)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 25)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "キャンセル"
        '
        'dlgFileSave
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(460, 220)
        Me.Controls.Add(Me.txtMemo1)
        Me.Controls.Add(Me.txtMemo2)
        Me.Controls.Add(Me.txtMemo3)
        Me.Controls.Add(Me.txtMemo4)
        Me.Controls.Add(Me.txtMemo5)
        Me.Controls.Add(Me.lblStartDateTime)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgFileSave"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ファイル保存"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStartDateTime As System.Windows.Forms.Label
    Friend WithEvents txtMemo1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMemo2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMemo3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMemo4 As System.Windows.Forms.TextBox
    Friend WithEvents txtMemo5 As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

End Class
