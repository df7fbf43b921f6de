' Logging in, the login method dialog, the menu.
<Collection("Program")>
Public Class LogInMenuTests
    ''' <summary>
    ''' Registry key under which all the F000_* login values are written and read, both by the
    ''' constructor and by the assertions below.
    ''' </summary>
    Private Const REG As String = "software\VB and VBA Program Settings\Zalvezo\SQLServer"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with the five F000_* values
    ''' emptied and the method set to Windows. F000_Auth is set after the loop because the loop
    ''' empties it too.
    ''' </summary>
    Public Sub New()
        Ui.Reset()
        CnSt()
        For Each item As String In {"F000_ComputerName", "F000_Instance", "F000_DataBase", "F000_Auth", "F000_PW"}
            CC.SetRegistry(REG, item, String.Empty)
        Next
        CC.SetRegistry(REG, "F000_Auth", CC.AUTH_WIN)
    End Sub

    ''' <summary>Opens the login screen, types the values, and chooses the method in F010_SetDB.</summary>
    Private Shared Function Type(vcomputer As String, vdb As String, vmix As Boolean, vpw As String, Optional vok As Boolean = True) As F000_LogIn
        Dim f As New F000_LogIn
        f.Show()
        f.txtComputer.Text = vcomputer
        f.txtDatabase.Text = vdb
        ' The handler is set before btnAuth is clicked, since the F010_SetDB dialog it answers
        ' comes from that click.
        Ui.OnModal("F010_SetDB") = Sub(d As Form)
                                       Dim s As F010_SetDB = CType(d, F010_SetDB)
                                       ' vmix True picks the mixed (user and password) method,
                                       ' False picks Windows. vok False presses Cancel instead,
                                       ' which the cancel test uses to check that the choice is
                                       ' thrown away.
                                       If vmix Then s.rdoMix.Checked = True Else s.rdoWindows.Checked = True
                                       s.txtPW.Text = vpw
                                       If vok Then s.btnOK.PerformClick() Else s.btnCancel.PerformClick()
                                   End Sub
        f.btnAuth.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub SqlServerLoginOpensMenuAndIsRememberedOnNextStart()
        Ui.Run(Sub()
                   ' Clears the stored connection string, so the assertions below can only see
                   ' what this login writes.
                   Global.ValraDex.My.Settings.CnSt = String.Empty
                   Dim f As F000_LogIn = Type("localhost," & Port.ToString(), DB, True, SA_PW)
                   Assert.True(f.btnLogIn.Enabled)
                   f.btnLogIn.PerformClick()
                   Assert.Empty(Messages)
                   Assert.False(f.Visible)
                   Assert.True(Global.ValraDex.My.MyProject.Forms.F050_Menu.Visible)
                   ' With Port 1433 and DB "d" the expected value is "Data
                   ' Source=localhost,1433;User ID=sa;Password=<SA_PW>;Initial Catalog=d", with
                   ' the plain password present in this in-memory setting.
                   Assert.Equal("Data Source=localhost," & Port.ToString() & ";User ID=sa;Password=" & SA_PW & ";Initial Catalog=" & DB, Global.ValraDex.My.Settings.CnSt)
                   Assert.Equal(DB, Global.ValraDex.My.Settings.DbName)
                   Assert.Equal(CC.AUTH_MIX, CC.GetRegistry(REG, "F000_Auth", ""))
                   ' Neither the registry nor the user settings file holds the password in plain text.
                   Assert.DoesNotContain(SA_PW, CC.GetRegistry(REG, "F000_PW", ""))
                   ' Searches every user.config under LocalApplicationData. NotEmpty makes sure
                   ' the password check below cannot pass merely because no file was found.
                   Dim configs As String() = Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", SearchOption.AllDirectories)
                   Assert.NotEmpty(configs)
                   Assert.All(configs, Sub(c) Assert.DoesNotContain(SA_PW, File.ReadAllText(c)))
                   ' A fresh login form must come up filled with the computer and database just
                   ' used, which proves they were saved and not only held in the first form.
                   Dim again As New F000_LogIn
                   again.Show()
                   Assert.Equal("localhost," & Port.ToString(), again.txtComputer.Text)
                   Assert.Equal(DB, again.txtDatabase.Text)
                   Assert.Contains("(Ver ", again.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub WindowsLoginGoesThroughTheKerberosRealm()
        CnSt()
        ' The repository root is taken as two directory levels above the path MonitorMdb returns,
        ' and the realm script is expected in its stubs folder.
        Dim repo As String = Path.GetDirectoryName(Path.GetDirectoryName(MonitorMdb()))
        Dim psi As New Diagnostics.ProcessStartInfo("bash", """" & Path.Combine(repo, "stubs", "krb5-realm.sh") & """ " & INSTANCE)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using p As Diagnostics.Process = Diagnostics.Process.Start(psi)
            ' Output such as "export A=1 export B=x=y" becomes "A=1" and "B=x=y". Each name is cut
            ' at the first "=", so values may contain "=", but a space would split a value into
            ' two pairs.
            For Each pair As String In p.StandardOutput.ReadToEnd().Trim().Replace("export ", "").Split(" "c)
                Environment.SetEnvironmentVariable(pair.Split("="c)(0), pair.Substring(pair.IndexOf("="c) + 1))
            Next
            ' Output is read to the end before waiting, so a full output pipe cannot block the
            ' script while the test waits for it to exit.
            p.WaitForExit()
        End Using
        ' No method dialog is used here, so F000_Auth keeps the Windows value set in the
        ' constructor, and the login must build an integrated-security string with the instance
        ' name.
        Ui.Run(Sub()
                   Dim f As New F000_LogIn
                   f.Show()
                   f.txtComputer.Text = "localhost"
                   f.txtInstance.Text = INSTANCE
                   f.txtDatabase.Text = DB
                   f.btnLogIn.PerformClick()
                   Assert.Empty(Messages)
                   Assert.Contains("localhost\" & INSTANCE & ";Persist Security Info=False;Integrated Security=SSPI", Global.ValraDex.My.Settings.CnSt)
                   Assert.True(Global.ValraDex.My.MyProject.Forms.F050_Menu.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub RefusesEmptyNamesAndAWrongPassword()
        Ui.Run(Sub()
                   ' Three failures in turn: an empty computer name, a database name that is only
                   ' a space, and a wrong password. Messages must hold exactly those three errors
                   ' in that order, and the menu must never show.
                   Dim f As F000_LogIn = Type("", DB, True, SA_PW)
                   f.btnLogIn.PerformClick()
                   f.txtComputer.Text = "localhost," & Port.ToString()
                   f.txtDatabase.Text = " "
                   f.btnLogIn.PerformClick()
                   ' The first form is disposed before Type opens a second one for the
                   ' wrong-password case.
                   f.Dispose()
                   Type("localhost," & Port.ToString(), DB, True, "wrong").btnLogIn.PerformClick()
                   Assert.Equal({"コンピュータ名を入力してください。", "データベース名を入力してください。", "データベースとの接続ができません。"}, Messages)
                   Assert.False(Global.ValraDex.My.MyProject.Forms.F050_Menu.Visible)
               End Sub)
    End Sub

    ''' <summary>Logs in once with sa, so that the program remembers the method and the password.</summary>
    Private Shared Sub LogInWithSa()
        Ui.Run(Sub() Type("localhost," & Port.ToString(), DB, True, SA_PW).btnLogIn.PerformClick())
        Ui.Reset()
    End Sub

    <Fact>
    Public Sub CancellingTheMethodDialogKeepsTheEarlierMethod()
        LogInWithSa()
        Ui.Run(Sub()
                   ' Windows is chosen but the dialog is cancelled, so the connection string must
                   ' still carry "User ID=sa", the mixed method remembered from LogInWithSa.
                   Dim f As F000_LogIn = Type("localhost," & Port.ToString(), DB, False, "", vok:=False)
                   f.btnLogIn.PerformClick()
                   Assert.Empty(Messages)
                   Assert.Contains("User ID=sa", Global.ValraDex.My.Settings.CnSt)
               End Sub)
    End Sub

    ''' <summary>
    ''' Starts the program by its own Main on a UI thread of its own (Application.Exit would end the
    ''' shared one), runs vstep on each tick, and waits for the program to end.
    ''' </summary>
    Private Shared Sub RunProgram(vstep As Action)
        ' Carries an exception from the program thread back to the test thread, where Assert.Null
        ' turns a crash inside the program into a test failure.
        Dim err As Exception = Nothing
        Dim t As New Threading.Thread(Sub()
                                          ' The timer is made on the new thread, so its Tick runs
                                          ' in the message loop the program's Main starts there.
                                          ' vstep is therefore polled every 100 ms until that loop
                                          ' ends.
                                          Using tm As New Timer With {.Interval = 100}
                                              AddHandler tm.Tick, Sub() vstep()
                                              tm.Start()
                                              Try
                                                  ' The entry point is called with one empty String
                                                  ' array as its single argument.
                                                  GetType(F000_LogIn).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
                                              Catch ex As Exception
                                                  err = ex
                                              End Try
                                          End Using
                                      End Sub)
        ' Windows Forms needs a single-threaded apartment for its forms and message loop.
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        ' Allows the program 60 seconds to end on its own.
        Assert.True(t.Join(60000), "the program did not end")
        Assert.Null(err)
    End Sub

    <Fact>
    Public Sub EndOnTheLoginScreenAndOnTheMenuEndsTheProgram()
        LogInWithSa()
        ' False presses End on the login screen. True logs in first and then presses End on the
        ' menu.
        For Each viaMenu As Boolean In {False, True}
            ' An empty AccessOP file is written each round; both ways of ending must delete it.
            File.WriteAllText(CC.AccessOP, String.Empty)
            Dim menuEnded As Boolean = False
            RunProgram(Sub()
                           ' Both forms are looked up on every tick, and the menu takes priority.
                           ' The login form is checked for visibility because it stays open but
                           ' hidden once the menu shows.
                           Dim login As F000_LogIn = OpenForm(Of F000_LogIn)()
                           Dim menu As F050_Menu = OpenForm(Of F050_Menu)()
                           If menu IsNot Nothing Then
                               menuEnded = True
                               menu.btnEnd.PerformClick()
                           ElseIf login IsNot Nothing AndAlso login.Visible Then
                               If viaMenu Then login.btnLogIn.PerformClick() Else login.btnEnd.PerformClick()
                           End If
                       End Sub)
            ' menuEnded becomes True only if the menu was reached, so this shows the End-on-login
            ' round never got past the login screen.
            Assert.Equal(viaMenu, menuEnded)
            Assert.False(File.Exists(CC.AccessOP))
            Assert.Empty(Application.OpenForms)
            Assert.Empty(Messages)
        Next
    End Sub

    <Fact>
    Public Sub MenuOpensEachScreenAndComesBack()
        MakeTable("menu1", 1)
        Ui.Run(Sub()
                   ' Each menu button must hide the menu and open its screen, and that screen's
                   ' Back button must show the menu again.
                   Dim menu As F050_Menu = Global.ValraDex.My.MyProject.Forms.F050_Menu
                   menu.Show()
                   menu.btnRead.PerformClick()
                   Assert.False(menu.Visible)
                   Dim f110 As F110_TableRead = OpenForm(Of F110_TableRead)()
                   Assert.True(f110.Visible)
                   f110.btnBack.PerformClick()
                   Assert.True(menu.Visible)
                   menu.btnOperation.PerformClick()
                   Assert.False(menu.Visible)
                   OpenForm(Of F130_Operation)().btnBack.PerformClick()
                   Assert.True(menu.Visible)
                   menu.btnPost.PerformClick()
                   Assert.False(menu.Visible)
                   OpenForm(Of F120_Post1)().btnBack.PerformClick()
                   Assert.True(OpenForm(Of F050_Menu)().Visible)
                   ' The menu's log-in button leads back to a visible login screen.
                   OpenForm(Of F050_Menu)().btnLogIn.PerformClick()
                   Assert.True(OpenForm(Of F000_LogIn)().Visible)
               End Sub)
    End Sub
End Class
