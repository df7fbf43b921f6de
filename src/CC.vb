' Shared helpers and cross-form state for a WinForms tool that works with SQL Server, Access and
' Excel. Schema lookups read INFORMATION_SCHEMA through My.Settings.CnSt. The registry helpers
' read and write values under HKEY_CURRENT_USER. The remaining methods cover input checks, zero
' padding, message boxes, grid setup, Enter-key focus movement and form placement. Its Shared
' fields are process-wide state read by other classes: CEx compares PreCnStEx with CNST_EX0 and
' gives FilterEx to its save dialog. PadLeft0 relies on IsDigit and ShowMsg, and IsInteger relies
' on IsDigit.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.IO
Imports Microsoft.Win32
Public Class CC
#Region "定数の宣言"
    Public Const DLMT As Char = ","c
    ''' <summary>
    ''' Windows code page number for Shift-JIS.
    ''' </summary>
    Private Const ENCODE_SJIS As Integer = 932
    Public Shared IsFirstTime As Boolean = True
    Public Shared FilterAc As String = String.Empty
    Public Shared FilterEx As String = String.Empty
    ''' <summary>
    ''' Holds a connection prefix compared against the CNST_* constants; PreCnStEx does the same for
    ''' Excel, and CEx.ExcelSave applies the .xls size limits only when PreCnStEx equals CNST_EX0.
    ''' </summary>
    Public Shared PreCnStAc As String = String.Empty   'プロバイダー
    Public Shared PreCnStEx As String = String.Empty   'プロバイダー
    ''' <summary>
    ''' Each connection prefix ends with "Data Source=", so appending a file path completes the
    ''' connection string; the 0 variants use the Jet 4.0 provider and the 7 variants use ACE 12.0.
    ''' </summary>
    Public Const CNST_AC0 As String = "Provider=Microsoft.Jet.OLEDB.4.0;Password=;Data Source="
    Public Const CNST_AC7 As String = "Provider=Microsoft.ACE.OLEDB.12.0;Jet OLEDB:Database Password=;Data Source="
    Public Const CNST_EX0 As String = "Provider=Microsoft.Jet.OLEDB.4.0;Extended Properties=Excel 8.0;Data Source="
    Public Const CNST_EX7 As String = "Provider=Microsoft.ACE.OLEDB.12.0;Extended Properties=Excel 12.0;Data Source="
    ''' <summary>
    ''' Filter strings in the "description|pattern" form that file dialogs accept; the 7 variants
    ''' also match the newer file extensions.
    ''' </summary>
    Public Const FLT_AC0 As String = "Accessファイル (*.mdb)|*.mdb"
    Public Const FLT_AC7 As String = "Accessファイル (*.accdb;*.mdb)|*.accdb;*.mdb"
    Public Const FLT_EX0 As String = "Excelファイル (*.xls)|*.xls"
    Public Const FLT_EX7 As String = "Excelファイル (*.xls*)|*.xls*"

#End Region
#Region "Form間Data"
    ''' <summary>
    ''' The Shared fields in this region carry data between forms as process-wide state, so a value
    ''' assigned by one form stays visible to every later reader until it is overwritten.
    ''' </summary>
    Public Shared DB120 As DBase
    Public Shared DBOrig120 As DBase
    Public Shared Form120 As EF120
    Public Shared StateNew As Boolean
    Public Shared CntListSelectable As Integer
    Public Shared CntListSelected As Integer
    Public Shared FromFile120 As String
    Public Shared ListSelectable() As String
    Public Shared ListSelected() As String
    Public Const TEMP_TABLE As String = "TF120"
    Public Shared ToTable120 As String
#End Region
#Region "MessageBox"
    ''' <summary>
    ''' Caption used by ShowMsg and MsgCanceled.
    ''' </summary>
    Public Const MSG_TTL As String = "SQL Server"
    Public Const BTN_OKCANCEL As MessageBoxButtons = MessageBoxButtons.OKCancel
    Public Const BTN_OK As MessageBoxButtons = MessageBoxButtons.OK
    Public Const ICON_QTN As MessageBoxIcon = MessageBoxIcon.Question
    Public Const ICON_ERR As MessageBoxIcon = MessageBoxIcon.Error
    Public Const ICON_EXC As MessageBoxIcon = MessageBoxIcon.Exclamation
    Public Const ICON_INF As MessageBoxIcon = MessageBoxIcon.Information
    Public Const RSLT_CANCEL As DialogResult = DialogResult.Cancel
    Public Const RSLT_OK As DialogResult = DialogResult.OK
    Public Const DEFBTN1 As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1
    Public Const DEFBTN2 As MessageBoxDefaultButton = MessageBoxDefaultButton.Button2
#End Region
#Region "SQLServer"
    Public Const AUTH_WIN As String = "Windows"
    Public Const AUTH_MIX As String = "Mix"
#End Region
#Region "ShowMsg関数の第2引数"
    Public Const EXC As String = "EXC" 'ICON_EXC
    Public Const INF As String = "INF" 'ICON_INF
#End Region
#Region "色の設定"
    ''' <summary>
    ''' These are Shared ReadOnly rather than Const because Color is a structure, and a structure
    ''' cannot be a constant.
    ''' </summary>
    Public Shared ReadOnly COL_CTR As Color = SystemColors.Control
    Public Shared ReadOnly COL_SCB As Color = SystemColors.ScrollBar
    Public Shared ReadOnly COL_WIN As Color = SystemColors.Window
    Public Shared ReadOnly COL_YLW As Color = Color.Yellow
#End Region
#Region "レジストリキー"
    ''' <summary>
    ''' Relative key path for GetRegistry and SetRegistry, which resolve it under HKEY_CURRENT_USER.
    ''' </summary>
    Public Const SKEY As String = "software\VB and VBA Program Settings\Zalvezo\SQLServer"
#End Region
#Region "Access setup"
    ''' <summary>
    ''' Computed once, when the class is first used, from the executable's folder; DeleteAccessOP
    ''' removes this file.
    ''' </summary>
    Public Shared ReadOnly AccessOP As String = Application.StartupPath & "\AccessOP.mdb"
#End Region
#Region "関数"
    ''' <summary>
    ''' テーブルのフィールド一覧
    ''' </summary>
    ''' <param name="vtable"></param>
    ''' <returns></returns>
    ''' <remarks>第1フィールドは１でなく０</remarks>
    Public Shared Function GetFieldList(vtable As String) As List(Of String)
        ' Returns the column names of every table whose TABLE_NAME matches, so same-named tables
        ' in different schemas contribute together. Any failure clears the list, which means an
        ' empty result stands both for an unknown table and for an error.
        Dim ans As New List(Of String)
        Using cn As New SqlConnection(My.Settings.CnSt)
            Dim sql As String = "SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @table"
            Try
                Using da As New SqlDataAdapter(sql, cn)
                    ' The table name is passed as a parameter rather than joined into the SQL;
                    ' Nothing is sent as an empty string, which matches no table. Fill opens and
                    ' closes the connection by itself.
                    da.SelectCommand.Parameters.AddWithValue("@table", If(vtable, String.Empty))
                    Dim dt As New DataTable
                    da.Fill(dt)
                    For Each dr As DataRow In dt.Rows
                        ans.Add(dr(0).ToString)
                    Next
                End Using
            Catch ex As Exception
                ans.Clear()
            End Try
        End Using
        Return ans
    End Function
    ''' <summary>
    ''' テーブル一覧
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTableList() As List(Of String)
        ' Lists base tables only, so views are excluded, sorted by name; unlike GetFieldList it
        ' catches nothing, so connection and query errors reach the caller.
        Dim ans As New List(Of String)
        Using cn As New SqlConnection(My.Settings.CnSt)
            Dim sql As String = "SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE " & _
                "TABLE_TYPE = 'BASE TABLE' ORDER BY TABLE_NAME"
            Using da As New SqlDataAdapter(sql, cn)
                Dim dt As New DataTable
                da.Fill(dt)
                For Each dr As DataRow In dt.Rows
                    ans.Add(dr("TABLE_NAME").ToString)
                Next
            End Using
        End Using
        Return ans
    End Function
    ''' <summary>
    ''' オペレータ登録用のaccessファイルを消す
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub DeleteAccessOP()
        ' If the delete fails, for example because the file is open, the failure is ignored and
        ' the file stays.
        If File.Exists(AccessOP) Then
            Try
                File.Delete(AccessOP)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' シングルコーテーションでくくる
    ''' </summary>
    ''' <param name="vitem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Apo(vitem As String) As String
        ' Nothing is treated as empty here, so Apo(Nothing) gives two apostrophes.
        Return "'" & vitem & "'"
    End Function

    ''' <summary>
    ''' ファイルが空いているかを調べる
    ''' </summary>
    ''' <param name="vfilefp">フルパス</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 戻り値
    ''' true = OPEN可　false = OPEN不可
    ''' </remarks>
    Public Shared Function CanFileMove(vfilefp As String) As Boolean
        ' Probes the file by moving it onto its own path; the result is True only when that raises
        ' no exception, and any exception, such as for a missing path, gives False.
        Dim ans As Boolean = True
        Try
            System.IO.File.Move(vfilefp, vfilefp)
        Catch ex As Exception
            ans = False
        End Try
        Return ans
    End Function
    ''' <summary>
    ''' レジストリの取得
    ''' </summary>
    ''' <param name="vkey">キー</param>
    ''' <param name="vitem">項目</param>
    ''' <param name="vdef">初期値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetRegistry(vkey As String, vitem As String, vdef As String) As String
        ' vdef is returned whenever the key cannot be opened or created, the value is missing
        ' (GetValue gives Nothing) or reading fails. A missing key is created as a side effect,
        ' even though only a read was asked for.
        Dim ans As String = vdef
        Try
            Dim regkey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(vkey)
            If regkey Is Nothing Then
                '無ければ作る
                regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(vkey)
            End If
            Try
                ' CStr turns non-string registry values, such as DWORDs, into text.
                ans = CStr(regkey.GetValue(vitem))
            Catch ex As Exception
            End Try
            regkey.Close()
        Catch ex As Exception
        End Try
        If ans Is Nothing Then
            ans = vdef
        End If
        Return ans
    End Function
    ''' <summary>
    ''' vdgvの向かって左から何番目のカラムのセルが vdataであるか？
    ''' </summary>
    ''' <param name="vdgv">dataGridView</param>
    ''' <param name="vfield">フィールド名</param>
    ''' <param name="vdata">検索したい値</param>
    ''' <returns></returns>
    ''' <remarks>
    '''     dim id as integer = GridRowIndex(DG1,"ID",txtID.Text)
    '''     dim msg as string  = "エラー"
    '''     if id >=0 then 
    '''         msg = ( id + 1 ) & "行目にレコードがあります"
    '''     end if
    '''     msgbox msg
    ''' </remarks>
    Public Shared Function GridRowIndex(vdgv As DataGridView, vfield As String, vdata As String) As Integer
        ' Scans rows from the top and returns the index of the first row whose cell in column
        ' vfield, converted with Convert.ToString (empty for Nothing), equals vdata exactly, case
        ' included. When nothing matches, the loop ends with i = Rows.Count and -1 is returned; an
        ' empty grid also gives -1. Example: IDs "5", "7", "7" with vdata "7" give 1. An unknown
        ' column name throws.
        With vdgv
            Dim i As Integer
            For i = 0 To .Rows.Count - 1
                If Convert.ToString(.Rows.Item(i).Cells(vfield).Value) = vdata Then
                    Exit For
                End If
            Next
            If i = .Rows.Count Then Return -1
            Return i
        End With
    End Function
    ''' <summary>
    ''' 数字であればTrue
    ''' </summary>
    ''' <param name="vnum"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 戻り値
    ''' TRUE = 正常終了　False = エラー
    ''' </remarks>
    Public Shared Function IsDigit(vnum As String) As Boolean
        '文字列が正規表現と一致するか調べる
        If Regex.IsMatch(vnum, "^[0-9]+$") Then
            '一致
            Return True
        Else
            ' Only ASCII digits 0-9 count and at least one is required, so "", "-1", "1.5" and "
            ' 12" all reach this line.
            Return False
        End If
    End Function
    ''' <summary>
    ''' Trims whitespace, drops one leading "+" or "-", then requires IsDigit: " -42 " gives True,
    ''' while "-", "+-1" and "" give False. vdata must not be Nothing, because Trim is called on it.
    ''' No range check is made, so digit strings too long for Integer still pass.
    ''' </summary>
    Public Shared Function IsInteger(vdata As String) As Boolean
        Dim s As String = vdata.Trim
        If s.Length = 0 Then Return False
        If s.Substring(0, 1) = "-" Or s.Substring(0, 1) = "+" Then
            If s.Length = 1 Then Return False
            s = s.Substring(1)
        End If
        Return IsDigit(s)
    End Function

    ''' <summary>
    ''' メッセージ表示　キャンセルならTrue
    ''' </summary>
    ''' <param name="vmsg">メッセージ</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 　　if MsgCanceled( "" ) then / end if 
    ''' </remarks>
    Public Shared Function MsgCanceled(vmsg As String) As Boolean
        ' True only when the user picks Cancel; in an OKCancel box the Escape key and the close
        ' box also return Cancel.
        If MessageBox.Show(vmsg, MSG_TTL, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' メッセージ表示　デフォルトがキャンセル
    ''' </summary>
    ''' <param name="vmsg">メッセージ</param>
    ''' <param name="vDefCancel">デフォルトがキャンセルならTRUE</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 　　if MsgCanceled( "" , True ) then / end if 
    ''' </remarks>
    Public Shared Function MsgCanceled(vmsg As String, vDefCancel As Boolean) As Boolean
        ' vDefCancel sets which button Enter activates: Button2 (Cancel) when True, Button1 (OK)
        ' otherwise.
        If vDefCancel Then
            If MessageBox.Show(vmsg, MSG_TTL, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Cancel Then
                Return True
            End If
        Else
            If MessageBox.Show(vmsg, MSG_TTL, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' nullエラー対応
    ''' </summary>
    ''' <param name="item"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function NullCheck(item As Object) As String
        Dim str As String = String.Empty
        ' Both Nothing and DBNull.Value become an empty string, so database cells can be read
        ' without a null test.
        If item Is Nothing OrElse item Is System.DBNull.Value Then
        Else
            str = item.ToString
        End If
        Return str
    End Function
    ''' <summary>
    ''' 0転め
    ''' </summary>
    ''' <param name="vnum">数字の文字</param>
    ''' <param name="vdigit">全体の文字数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <example>" 1 , 2 "の時
    '''      "      001 , 002  "
    ''' </example>
    Public Shared Function PadLeft0(vnum As String, vdigit As Integer) As String
        ' On invalid input the result is "Err" instead of a number, so a caller that needs a
        ' number has to check for it.
        If IsDigit(vnum) = False Then
            'プログラムミス
            MessageBox.Show("プログラムミス：" & vbCrLf & "gfPadLeft0関数の第1引数が、数字になっていません", _
                            "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return "Err"
        End If
        ' Only widths from 2 through 9 are accepted.
        If vdigit < 2 Or 9 < vdigit Then
            'プログラムミス
            ShowMsg("プログラムミス：" & vbCrLf & "gfPadLeft0関数の第2引数が、1以下、又は10以上になっています", EXC)
            Return "Err"
        End If
        ' Converting through Decimal strips leading zeros before padding, so "007" with 5 becomes
        ' "7" and then "00007". A number already at least vdigit long, such as "12345" with 3,
        ' comes back unchanged.
        Dim str As String = Convert.ToDecimal(vnum).ToString()
        Dim len As Integer = str.Length
        If len < vdigit Then
            For i As Integer = len + 1 To vdigit
                str = "0" & str
            Next
        End If
        Return str
    End Function
    ''' <summary>
    ''' スペース除去(全,半)
    ''' </summary>
    ''' <param name="vitem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RemoveSpace(vitem As String) As String
        ' Removes half-width spaces and the full-width space U+3000; tabs and other whitespace
        ' stay. vitem must not be Nothing.
        Return vitem.Replace(" ", "").Replace("　", "")
    End Function
    ''' <summary>
    ''' スペースをつくる
    ''' </summary>
    ''' <param name="vnum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Space(vnum As Integer) As String
        ' Zero or a negative count gives an empty string; 3 gives three spaces.
        Dim str As String = String.Empty
        If vnum > 0 Then
            For i As Integer = 0 To vnum - 1
                str &= " "
            Next
        End If
        Return str
    End Function
    ''' <summary>
    ''' タブ機能(エンター機能)
    ''' </summary>
    ''' <param name="vform"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' Private Sub TF001_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TF001.KeyDown
    '''    CC.CtrlKeyDown(Me, e)
    ''' 'この行を追加する 'KeyDown  Shift→→→ Enter 
    ''' End Sub
    ''' </remarks>
    Public Shared Sub CtrlKeyDown(vform As Form, e As System.Windows.Forms.KeyEventArgs)
        ' Enter without Ctrl moves focus instead of being typed. Shift plus Enter goes to the
        ' previous control, and any other combination goes forward. Controls that are not tab
        ' stops are skipped, containers are entered and the order wraps at the ends.
        If e.KeyCode = Keys.Enter AndAlso e.Control = False Then
            Dim downFlag As Boolean
            If e.Modifiers = Keys.Shift Then
                downFlag = False
            Else
                downFlag = True
            End If
            ' Suppressing the key press keeps Enter from reaching the focused control, for example
            ' as a new line in a multiline text box.
            e.SuppressKeyPress = True
            vform.SelectNextControl(vform.ActiveControl, downFlag, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' 使用不能にする
    ''' </summary>
    ''' <param name="vform"></param>
    ''' <param name="vbool"></param>
    ''' <remarks></remarks>
    Public Shared Sub FormEnabled(vform As Form, vbool As Boolean)
        ' Disabling shows the wait cursor and enabling restores the default one, so calls are
        ' meant to come in False/True pairs around long work.
        If vbool Then
            vform.Cursor = Cursors.Default
        Else
            vform.Cursor = Cursors.WaitCursor
        End If
        vform.Enabled = vbool
    End Sub
    ''' <summary>
    ''' 中央表示したいFormを送れば 中央表示してくれます
    ''' </summary>
    ''' <param name="oform"></param>
    ''' <remarks>SetFormという名にしたのは VB6時代の名残り</remarks>
    Public Shared Sub SetForm(oform As Form)
        ' Centres the form horizontally on the primary screen but puts its top at 1/3.5 of the
        ' free height. With a 1080-pixel screen and a 400-pixel form, Top is CInt(680 / 3.5) =
        ' 194.
        Dim sc As Rectangle = Screen.PrimaryScreen.Bounds
        oform.Left = (sc.Width - oform.Width) \ 2
        oform.Top = CInt((sc.Height - oform.Height) / 3.5)
    End Sub
    ''' <summary>
    ''' グリッドのプロパティを設定する
    ''' </summary>
    ''' <param name="vgrid"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetGridProperty(vgrid As DataGridView)
        ' Turns the grid into a read-only display with single full-row selection, fixed sizes and
        ' 12-point bold fonts.
        With vgrid
            .AllowUserToAddRows = False     '行追加禁止
            .AllowUserToDeleteRows = False  '行削除禁止
            .AllowUserToOrderColumns = False    'カラムの移動禁止
            .AllowUserToResizeColumns = False  '横幅の変更禁止
            .AllowUserToResizeRows = False      '縦幅の変更禁止
            .ColumnHeadersHeight = 25
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing      '見出しの高さ変更禁止
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter        '見出し位置
            .ColumnHeadersDefaultCellStyle.Font = New Font("ＭＳ ゴシック", 12, FontStyle.Bold)
            .DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 12, FontStyle.Bold)
            .MultiSelect = False                        '複数行選択の禁止
            .ReadOnly = True
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect        '行選択のみ
            Dim i As Integer
            ' Only columns that already exist become unsortable, so call this after the columns
            ' are created.
            For i = 0 To .Columns.Count - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable   '項目クリックソート禁止
            Next
            .TabStop = False
            .EnableHeadersVisualStyles = False          '見出しの色を設定できるようにする
        End With
    End Sub
    ''' <summary>
    ''' レジストリに書き込む
    ''' </summary>
    ''' <param name="vkey">キー</param>
    ''' <param name="vitem">項目</param>
    ''' <param name="vdata">値</param>
    ''' <remarks></remarks>
    Public Shared Sub SetRegistry(vkey As String, vitem As String, vdata As String)
        ' The product of the lengths is zero when either the key or the item name is empty, and
        ' then nothing is written; otherwise the key is created if missing and the value is stored
        ' as a string.
        If vkey.Length * vitem.Length <> 0 Then
            Dim regkey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(vkey)
            regkey.SetValue(vitem, vdata)
            regkey.Close()
        End If
    End Sub
    ''' <summary>
    ''' メッセージを修正した時、何か所も修正せずともいいように
    ''' </summary>
    ''' <param name="vmsg">メッセージ</param>
    ''' <param name="vmode">INFかEXC (2方式)</param>
    ''' <remarks></remarks>
    Public Shared Sub ShowMsg(vmsg As String, vmode As String)
        ' Any mode other than INF, not only EXC, shows the exclamation icon.
        If vmode = INF Then
            MessageBox.Show(vmsg, MSG_TTL, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(vmsg, MSG_TTL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
#End Region
End Class
