<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F050_Menu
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnRead = New System.Windows.Forms.Button
        Me.btnPost = New System.Windows.Forms.Button
        Me.btnOperation = New System.Windows.Forms.Button
        Me.btnLogIn = New System.Windows.Forms.Button
        Me.btnEnd = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 19)
        Me.Label1.Size = New System.Drawing.Size(380, 33)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "【 メニュー 】"
        Me.Label1.Name = "Label1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnRead)
        Me.Panel1.Controls.Add(Me.btnPost)
        Me.Panel1.Controls.Add(Me.btnOperation)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(40, 70)
        Me.Panel1.Size = New System.Drawing.Size(380, 190)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'btnRead
        '
        Me.btnRead.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRead.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRead.Location = New System.Drawing.Point(40, 20)
        Me.btnRead.Size = New System.Drawing.Size(298, 40)
        Me.btnRead.TabIndex = 0
        Me.btnRead.Text = "テーブル読出"
        Me.btnRead.UseVisualStyleBackColor = False
        Me.btnRead.Name = "btnRead"
        '
        'btnPost
        '
        Me.btnPost.BackColor = System.Drawing.SystemColors.Control
        Me.btnPost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPost.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPost.Location = New System.Drawing.Point(40, 73)
        Me.btnPost.Size = New System.Drawing.Size(298, 40)
        Me.btnPost.TabIndex = 1
        Me.btnPost.Text = "データ転記"
        Me.btnPost.UseVisualStyleBackColor = False
        Me.btnPost.Name = "btnPost"
        '
        'btnOperation
        '
        Me.btnOperation.BackColor = System.Drawing.SystemColors.Control
        Me.btnOperation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOperation.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOperation.Location = New System.Drawing.Point(40, 126)
        Me.btnOperation.Size = New System.Drawing.Size(298, 40)
        Me.btnOperation.TabIndex = 2
        Me.btnOperation.Text = "追加・更新・削除"
        Me.btnOperation.UseVisualStyleBackColor = False
        Me.btnOperation.Name = "btnOperation"
        '
        'btnLogIn
        '
        Me.btnLogIn.BackColor = System.Drawing.SystemColors.Control
        Me.btnLogIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLogIn.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLogIn.Location = New System.Drawing.Point(210, 280)
        Me.btnLogIn.Size = New System.Drawing.Size(100, 32)
        Me.btnLogIn.TabIndex = 3
        Me.btnLogIn.Text = "ログイン画面"
        Me.btnLogIn.UseVisualStyleBackColor = False
        Me.btnLogIn.Name = "btnLogIn"
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.SystemColors.Control
        Me.btnEnd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnd.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.Location = New System.Drawing.Point(320, 280)
        Me.btnEnd.Size = New System.Drawing.Size(100, 32)
        Me.btnEnd.TabIndex = 4
        Me.btnEnd.Text = "終 了"
        Me.btnEnd.UseVisualStyleBackColor = False
        Me.btnEnd.Name = "btnEnd"
        '
        'F050_Menu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 330)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnLogIn)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "F050_Menu"
        Me.Text = "SQLServer簡易操作ツール"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents btnRead As System.Windows.Forms.Button
    Public WithEvents btnPost As System.Windows.Forms.Button
    Public WithEvents btnOperation As System.Windows.Forms.Button
    Public WithEvents btnLogIn As System.Windows.Forms.Button
    Public WithEvents btnEnd As System.Windows.Forms.Button
End Class
