<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F111_TableView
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTable = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.dgvData = New System.Windows.Forms.DataGridView
        Me.btnExcel = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.SaveDlg = New System.Windows.Forms.SaveFileDialog
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Size = New System.Drawing.Size(90, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "テーブル名"
        Me.Label1.Name = "Label1"
        '
        'lblTable
        '
        Me.lblTable.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblTable.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTable.Location = New System.Drawing.Point(115, 17)
        Me.lblTable.Size = New System.Drawing.Size(420, 23)
        Me.lblTable.TabIndex = 5
        Me.lblTable.Text = ""
        Me.lblTable.Name = "lblTable"
        '
        'lblCount
        '
        Me.lblCount.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblCount.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCount.Location = New System.Drawing.Point(560, 17)
        Me.lblCount.Size = New System.Drawing.Size(180, 23)
        Me.lblCount.TabIndex = 6
        Me.lblCount.Text = ""
        Me.lblCount.Name = "lblCount"
        '
        'dgvData
        '
        Me.dgvData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvData.BackgroundColor = System.Drawing.SystemColors.ScrollBar
        Me.dgvData.Location = New System.Drawing.Point(20, 52)
        Me.dgvData.RowTemplate.Height = 28
        Me.dgvData.Size = New System.Drawing.Size(720, 400)
        Me.dgvData.TabIndex = 0
        Me.dgvData.Name = "dgvData"
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExcel.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExcel.Location = New System.Drawing.Point(530, 468)
        Me.btnExcel.Size = New System.Drawing.Size(100, 32)
        Me.btnExcel.TabIndex = 1
        Me.btnExcel.Text = "Excel保存"
        Me.btnExcel.UseVisualStyleBackColor = False
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.Name = "btnExcel"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBack.Location = New System.Drawing.Point(640, 468)
        Me.btnBack.Size = New System.Drawing.Size(100, 32)
        Me.btnBack.TabIndex = 2
        Me.btnBack.Text = "戻 る"
        Me.btnBack.UseVisualStyleBackColor = False
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Name = "btnBack"
        '
        'SaveDlg
        '
        '
        'F111_TableView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 516)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.dgvData)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblTable)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "F111_TableView"
        Me.Text = "テーブル表示"
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblTable As System.Windows.Forms.Label
    Public WithEvents lblCount As System.Windows.Forms.Label
    Public WithEvents dgvData As System.Windows.Forms.DataGridView
    Public WithEvents btnExcel As System.Windows.Forms.Button
    Public WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents SaveDlg As System.Windows.Forms.SaveFileDialog
End Class
