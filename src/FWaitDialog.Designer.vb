<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FWaitDialog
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
        Me.lblMainMsg = New System.Windows.Forms.Label
        Me.lblSubMsg = New System.Windows.Forms.Label
        Me.pbProgress = New System.Windows.Forms.ProgressBar
        Me.lblProgress = New System.Windows.Forms.Label
        Me.btnAbort = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMainMsg
        '
        Me.lblMainMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainMsg.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMainMsg.Location = New System.Drawing.Point(20, 15)
        Me.lblMainMsg.Size = New System.Drawing.Size(360, 20)
        Me.lblMainMsg.TabIndex = 1
        Me.lblMainMsg.Text = ""
        Me.lblMainMsg.Name = "lblMainMsg"
        '
        'lblSubMsg
        '
        Me.lblSubMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubMsg.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSubMsg.Location = New System.Drawing.Point(20, 40)
        Me.lblSubMsg.Size = New System.Drawing.Size(360, 20)
        Me.lblSubMsg.TabIndex = 2
        Me.lblSubMsg.Text = ""
        Me.lblSubMsg.Name = "lblSubMsg"
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(20, 68)
        Me.pbProgress.Size = New System.Drawing.Size(360, 23)
        Me.pbProgress.TabIndex = 3
        Me.pbProgress.Name = "pbProgress"
        '
        'lblProgress
        '
        Me.lblProgress.BackColor = System.Drawing.SystemColors.Control
        Me.lblProgress.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(20, 100)
        Me.lblProgress.Size = New System.Drawing.Size(360, 20)
        Me.lblProgress.TabIndex = 4
        Me.lblProgress.Text = ""
        Me.lblProgress.Name = "lblProgress"
        '
        'btnAbort
        '
        Me.btnAbort.BackColor = System.Drawing.SystemColors.Control
        Me.btnAbort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbort.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAbort.Location = New System.Drawing.Point(280, 128)
        Me.btnAbort.Size = New System.Drawing.Size(100, 32)
        Me.btnAbort.TabIndex = 0
        Me.btnAbort.Text = "中 止"
        Me.btnAbort.UseVisualStyleBackColor = False
        Me.btnAbort.Name = "btnAbort"
        '
        'FWaitDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 175)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.lblSubMsg)
        Me.Controls.Add(Me.lblMainMsg)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FWaitDialog"
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblMainMsg As System.Windows.Forms.Label
    Public WithEvents lblSubMsg As System.Windows.Forms.Label
    Public WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Public WithEvents lblProgress As System.Windows.Forms.Label
    Public WithEvents btnAbort As System.Windows.Forms.Button
End Class
