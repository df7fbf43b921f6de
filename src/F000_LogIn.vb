Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography

''' <summary>
''' Login form that builds a SQL Server connection string from a computer name, an optional instance
''' name and a database name, and checks it by opening a SqlConnection before showing F050_Menu.
''' GetCnSt uses Windows integrated security when _auth equals CC.AUTH_WIN, and otherwise the sa
''' account with _pw. _auth and _pw are edited through F010_SetDB. On load, InitializeForm fills the
''' fields from CC.GetRegistry, and the stored password is decrypted with DPAPI. On the first run
''' only, GetPreCnSt probes Excel through COM to choose the CC presets. After a successful login,
''' changed values go to CC.SetRegistry, and _toNext tells Form_Closing whether closing the form
''' ends the application.
''' </summary>
Public Class F000_LogIn
    ' ログイン処理
#Region "Define Constants"
    Private Const REG_PATH As String = CC.SKEY
    Private Const ITEM_AUTH As String = "F000_Auth"
    Private Const ITEM_CPTR As String = "F000_ComputerName"
    Private Const ITEM_DB As String = "F000_DataBase"
    Private Const ITEM_INST As String = "F000_Instance"
    Private Const ITEM_PW As String = "F000_PW"
#End Region
#Region "Define DTOs"
    ' Formフィールド
    Private _toNext As Boolean = False
    ''' <summary>
    ''' Set when F010_SetDB returns OK or when any of the three text boxes changes, including text
    ''' changes made by InitializeForm that differ from the box's current text; btnLogIn_Click
    ''' passes values to CC.SetRegistry only while this is True.
    ''' </summary>
    Private _update As Boolean = False
    ''' <summary>
    ''' Compared with CC.AUTH_WIN in GetCnSt; any other value produces an sa connection string.
    ''' </summary>
    Private _auth As String = String.Empty
    ''' <summary>
    ''' Plain text is held only in memory; before it goes to CC.SetRegistry it passes through
    ''' ProtectPW.
    ''' </summary>
    Private _pw As String = String.Empty
#End Region
#Region "ControlEvents"
    ''' <summary>
    ''' The dialog receives copies, and only OK writes them back; on Cancel, _auth, _pw and _update
    ''' keep their previous values.
    ''' </summary>
    Private Sub btnAuth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuth.Click
        Using f As New F010_SetDB
            f.Auth = _auth
            f.PW = _pw
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                _auth = f.Auth
                _pw = f.PW
                _update = True
            End If
        End Using
    End Sub

    ''' <summary>
    ''' _toNext is False here, so Form_Closing does not return early and calls Application.Exit.
    ''' </summary>
    Private Sub btnEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        CC.DeleteAccessOP()
        _toNext = False
        Me.Close()
    End Sub

    Private Sub btnLogIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogIn.Click
        ' 入力チェック：コンピュータ名は空がだめ
        Dim strCPN As String = txtComputer.Text.Trim
        ' 入力チェック：インスタンス名は空欄あり
        Dim strINST As String = txtInstance.Text.Trim
        ' 入力チェック：データベース名は空がだめ
        Dim strDBN As String = txtDatabase.Text.Trim
        ' Only the computer and database names are required; an empty instance makes GetCnSt omit
        ' the "\instance" part.
        If strCPN.Length = 0 Then
            CC.ShowMsg("コンピュータ名を入力してください。", CC.EXC)
            txtComputer.Focus()
            Return
        End If
        If strDBN.Length = 0 Then
            CC.ShowMsg("データベース名を入力してください。", CC.EXC)
            txtDatabase.Focus()
            Return
        End If
        Dim strCnt As String = GetCnSt(strCPN, strINST, strDBN)
        ' The connection test runs after validation and before anything is stored, so a failed
        ' attempt leaves My.Settings and CC.SetRegistry untouched.
        If CheckConnection(strCnt) = False Then
            CC.ShowMsg("データベースとの接続ができません。", CC.EXC)
            Return
        End If
        ' 接続文字列の設定（My.Settings.CnSt：パスワードを含むので実行中だけ持ち、保存しない）
        My.Settings.CnSt = strCnt
        My.Settings.DbName = strDBN
        ' 保存
        My.Settings.Save()
        If _update = True Then
            CC.SetRegistry(REG_PATH, ITEM_CPTR, strCPN)
            CC.SetRegistry(REG_PATH, ITEM_INST, strINST)
            CC.SetRegistry(REG_PATH, ITEM_DB, strDBN)
            CC.SetRegistry(REG_PATH, ITEM_AUTH, _auth)
            ' The password is stored as Base64 DPAPI output; UnprotectPW reverses this on the next
            ' load.
            CC.SetRegistry(REG_PATH, ITEM_PW, ProtectPW(_pw))
        End If
        ' Set before Hide, so a later close of this hidden form returns from Form_Closing without
        ' calling Application.Exit.
        _toNext = True
        F050_Menu.Show()
        Me.Hide()
    End Sub

    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' ApplicationExitCall means Application.Exit is already closing forms, so calling it again
        ' is skipped.
        If _toNext = True OrElse e.CloseReason = CloseReason.ApplicationExitCall Then
            Return
        End If
        ' アプリケーションを終了する
        Application.Exit()
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CC.SetForm(Me)
        Me.Text = Me.Text & " (Ver " & My.Application.Info.Version.ToString & ")"

        InitializeForm()
        ' The Excel probe runs only while CC.IsFirstTime is True, so reloading this form later
        ' keeps the presets already chosen.
        If CC.IsFirstTime = True Then
            GetPreCnSt()
            CC.IsFirstTime = False
        End If

    End Sub

    Private Sub TB_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInstance.Enter, txtDatabase.Enter, txtComputer.Enter
        Dim tb As TextBox = CType(sender, TextBox)
        tb.SelectAll()
    End Sub

    Private Sub TB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInstance.KeyDown, txtDatabase.KeyDown, txtComputer.KeyDown
        CC.CtrlKeyDown(Me, e)
    End Sub

    Private Sub TB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInstance.TextChanged, txtDatabase.TextChanged, txtComputer.TextChanged
        _update = True
    End Sub
#End Region
#Region "UserMethods"
    ''' <summary>
    ''' Returns True unless Open throws. The form is disabled during the attempt, because Open can
    ''' block until the server answers or times out.
    ''' </summary>
    Private Function CheckConnection(ByVal vcnst As String) As Boolean
        CheckConnection = True
        CC.FormEnabled(Me, False)
        Using Cn As New SqlConnection(vcnst)
            Try
                Cn.Open()
            Catch ex As Exception
                CheckConnection = False
            End Try
            Cn.Close()
        End Using
        CC.FormEnabled(Me, True)
    End Function
    ''' <summary>
    ''' For Windows authentication with "SRV", "SQLEXPRESS" and "Sales", the result is "Data
    ''' Source=SRV\SQLEXPRESS;Persist Security Info=False;Integrated Security=SSPI;Initial
    ''' Catalog=Sales".
    ''' </summary>
    Private Function GetCnSt(ByVal vcpt As String, ByVal vinst As String, ByVal vdb As String) As String
        GetCnSt = String.Empty
        If _auth = CC.AUTH_WIN Then    ' Windows認証
            If vinst.Length = 0 Then
                GetCnSt = "Data Source=" & vcpt & ";" & _
                          "Persist Security Info=False;Integrated Security=SSPI;" & _
                          "Initial Catalog=" & vdb
            Else
                GetCnSt = "Data Source=" & vcpt & "\" & vinst & ";" & _
                          "Persist Security Info=False;Integrated Security=SSPI;" & _
                          "Initial Catalog=" & vdb
            End If
        Else    ' SA認証
            If vinst.Length = 0 Then
                GetCnSt = "Data Source=" & vcpt & ";User ID=sa;Password=" & _
                          _pw & ";Initial Catalog=" & vdb
            Else
                GetCnSt = "Data Source=" & vcpt & "\" & vinst & ";" & _
                          "User ID=sa;Password=" & _
                          _pw & ";Initial Catalog=" & vdb
            End If
        End If
    End Function
    Private Function GetExcelVersion() As Double
        '引数なし
        '処理：Excelバージョンの取得
        '戻り：Excelバージョン
        'エラーの場合は-1を返す
        Dim start As Boolean
        Dim msg As String = "Excelがインストールされていない場合には使用できません。"
        Dim ver As Double = -1
        start = False
        ' start is False until the COM object exists. A failure before that point shows the "Excel
        ' not installed" message; a later failure shows the exception text. Both paths return -1.
        Try
            Dim xl As Object
            xl = CreateObject("Excel.Application")
            If xl Is Nothing Then
                CC.ShowMsg(msg, CC.EXC)
                Return ver
            End If
            start = True
            ' The object is late-bound, so Version is read through reflection as a property get; a
            ' value such as "16.0" parses to 16.
            Dim verObj As Object = xl.GetType().InvokeMember("Version", System.Reflection.BindingFlags.GetProperty, Nothing, xl, Nothing)
            If Not Double.TryParse(verObj.ToString(), ver) Then
                ver = -1
            End If
            If Marshal.IsComObject(xl) Then Marshal.ReleaseComObject(xl)
        Catch ex1 As Exception
            ver = -1
            If start Then
                CC.ShowMsg(ex1.Message, CC.EXC)
            Else
                CC.ShowMsg(msg, CC.EXC)
            End If
        End Try
        Return ver
    End Function
    Private Sub GetPreCnSt()
        ' 接続文字列の取得
        Dim ver As Double = GetExcelVersion()
        ' -1 disables the login button. A version of 16.0 is at least 12.0 and selects the *7
        ' presets; 11.0 falls to the *0 presets.
        If ver < 0 Then
            btnLogIn.Enabled = False
        ElseIf 12.0 <= ver Then
            CC.PreCnStAc = CC.CNST_AC7
            CC.PreCnStEx = CC.CNST_EX7
            CC.FilterAc = CC.FLT_AC7
            CC.FilterEx = CC.FLT_EX7
        Else ' ver = 8~   
            CC.PreCnStAc = CC.CNST_AC0
            CC.PreCnStEx = CC.CNST_EX0
            CC.FilterAc = CC.FLT_AC0
            CC.FilterEx = CC.FLT_EX0
        End If
    End Sub
    Private Shared Function ProtectPW(vpw As String) As String
        ' sa のパスワードは現在のユーザーの DPAPI で暗号化してレジストリに置く
        Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(vpw)
        ' With CurrentUser scope and no extra entropy, only the same Windows user can decrypt the
        ' value.
        Return Convert.ToBase64String(ProtectedData.Protect(data, Nothing, DataProtectionScope.CurrentUser))
    End Function
    Private Shared Function UnprotectPW(vdata As String) As String
        ' 復号できない値（未設定、暗号化前の値）はパスワードなしとする
        Try
            ' Invalid Base64, including an unset value, and data protected by another user both
            ' throw here and yield an empty password.
            Dim data As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(vdata), Nothing, DataProtectionScope.CurrentUser)
            Return System.Text.Encoding.UTF8.GetString(data)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    Private Sub InitializeForm()
        ' コントロールの初期化
        txtComputer.Text = CC.GetRegistry(REG_PATH, ITEM_CPTR, String.Empty)
        txtInstance.Text = CC.GetRegistry(REG_PATH, ITEM_INST, String.Empty)
        txtDatabase.Text = CC.GetRegistry(REG_PATH, ITEM_DB, String.Empty)
        ' CC.AUTH_WIN is passed as the third argument, the same value GetCnSt tests for Windows
        ' authentication.
        _auth = CC.GetRegistry(REG_PATH, ITEM_AUTH, CC.AUTH_WIN)
        _pw = UnprotectPW(CC.GetRegistry(REG_PATH, ITEM_PW, String.Empty))
    End Sub
#End Region
End Class
