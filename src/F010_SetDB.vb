''' <summary>
''' Dialog for choosing Windows or SQL Server authentication, plus a password for the latter.
''' Form_Load copies Auth and PW into the controls, and any Auth other than CC.AUTH_MIX is shown as
''' Windows. Only btnOK_Click writes the controls back and returns OK, so after Cancel the
''' properties keep their earlier values.
''' </summary>
Public Class F010_SetDB
    ' 認証方式の設定
#Region "Define DTOs"
    ''' <summary>CC.AUTH_WIN か CC.AUTH_MIX</summary>
    Public Property Auth As String = CC.AUTH_WIN
    ''' <summary>sa のパスワード</summary>
    Public Property PW As String = String.Empty
#End Region
#Region "ControlEvents"
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rdoWindows.Checked Then
            Auth = CC.AUTH_WIN
        Else
            Auth = CC.AUTH_MIX
        End If
        PW = txtPW.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CC.SetForm(Me)
        txtPW.Text = PW
        If Auth = CC.AUTH_MIX Then
            rdoMix.Checked = True
        Else
            rdoWindows.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so each one recolours itself as it is set or cleared.
    ''' Setting Checked in Form_Load also runs it whenever that changes the value.
    ''' </summary>
    Private Sub Rdo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoWindows.CheckedChanged, rdoMix.CheckedChanged
        Dim rdo As RadioButton = DirectCast(sender, RadioButton)
        If rdo.Checked Then
            rdo.BackColor = CC.COL_YLW
        Else
            rdo.BackColor = CC.COL_SCB
        End If
        ' パスワードは SQL Server認証の時だけ入力する
        txtPW.Enabled = rdoMix.Checked
        txtPW.BackColor = If(rdoMix.Checked, CC.COL_WIN, CC.COL_CTR)
    End Sub
#End Region
End Class
