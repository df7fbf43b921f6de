''' <summary>
''' Main menu: each work button hides the menu and shows another form's default instance, so the
''' menu stays alive while hidden. Closing the menu, from btnEnd or from the window itself, calls
''' CC.DeleteAccessOP and Application.Exit. That is skipped when btnLogIn_Click has set _toLogIn
''' before opening a new login form, or when the close comes from Application.Exit.
''' </summary>
Public Class F050_Menu
    ' メニュー
    ''' <summary>ログイン画面に戻る時だけ True。それ以外で閉じればアプリケーションを終了する。</summary>
    Private _toLogIn As Boolean = False

#Region "ControlEvents"
    Private Sub btnEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub

    Private Sub btnLogIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogIn.Click
        _toLogIn = True
        Dim f As New F000_LogIn
        f.Show()
        Me.Close()
    End Sub

    Private Sub btnOperation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOperation.Click
        Me.Hide()
        F130_Operation.Show()
    End Sub

    Private Sub btnPost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPost.Click
        Me.Hide()
        F120_Post1.Show()
    End Sub

    Private Sub btnRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Me.Hide()
        F110_TableRead.Show()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close caused by Application.Exit skips the cleanup, so the cleanup is not repeated
        ' when Exit closes the menu.
        If _toLogIn OrElse e.CloseReason = CloseReason.ApplicationExitCall Then Return
        ' アプリケーションを終了する
        CC.DeleteAccessOP()
        Application.Exit()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CC.SetForm(Me)
    End Sub
#End Region
End Class
