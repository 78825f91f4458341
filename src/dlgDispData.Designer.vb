<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgDispData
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
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnNo = New System.Windows.Forms.ColumnHeader()
        Me.ColumnTime = New System.Windows.Forms.ColumnHeader()
        Me.ColumnID0 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnID1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnID2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnID3 = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnNo, Me.ColumnTime, Me.ColumnID0, Me.ColumnID1, Me.ColumnID2, Me.ColumnID3})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.TabIndex = 0
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.VirtualMode = True
        '
        'ColumnNo
        '
        Me.ColumnNo.Text = "No."
        Me.ColumnNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnNo.Width = 60
        '
        'ColumnTime
        '
        Me.ColumnTime.Text = "時刻"
        Me.ColumnTime.Width = 140
        '
        'ColumnID0
        '
        Me.ColumnID0.Text = "ID0"
        Me.ColumnID0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnID0.Width = 90
        '
        'ColumnID1
        '
        Me.ColumnID1.Text = "ID1"
        Me.ColumnID1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnID1.Width = 90
        '
        'ColumnID2
        '
        Me.ColumnID2.Text = "ID2"
        Me.ColumnID2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnID2.Width = 90
        '
        'ColumnID3
        '
        Me.ColumnID3.Text = "ID3"
        Me.ColumnID3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnID3.Width = 90
        '
        'dlgDispData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 400)
        Me.Controls.Add(Me.ListView1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgDispData"
        Me.ShowInTaskbar = False
        Me.Text = "データ表示"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnID0 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnID1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnID2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnID3 As System.Windows.Forms.ColumnHeader

End Class
