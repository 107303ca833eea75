Imports System.IO
Imports System.Reflection

Public Class LoginTests
    Private Function Login() As Global.SearchEmail.SElogin
        Dim window = Global.SearchEmail.My.MyProject.Forms.SElogin
        window.Show()
        Return window
    End Function

    <Fact>
    Public Sub LogInChecksTheFieldsAndTheLicenceServerRefuses()
        Ui.Run(Sub()
                   Dim window = Login()
                   ' "abc" is too short for the username rule, so only the username message
                   ' appears.
                   window.login_u.Text = "abc"
                   window.login_p.Text = "secret1"
                   window.login_an.PerformClick()
                   Assert.Equal({"用户名应大于4位、小于15位，并且由字母或数字组成！"}, Ui.Messages)
                   Ui.Messages.Clear()
                   window.login_u.Text = "tester"
                   ' "tester" passes, so the five-character password is the next check to fail.
                   window.login_p.Text = "12345"
                   window.login_an.PerformClick()
                   Assert.Equal({"密码应大于6位、小于12位，并且由字母或数字组成！"}, Ui.Messages)
                   Ui.Messages.Clear()
                   ' Once both fields pass, the login reaches the licence server. Last() is used
                   ' so that any earlier message does not break the check on the refusal.
                   window.login_p.Text = "secret12"
                   window.login_an.PerformClick()
                   Assert.StartsWith("登录失败--", Ui.Messages.Last())
                   ' A refused login must not open the main window.
                   Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is Global.SearchEmail.SEform)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationChecksTheAddressAndTheLicenceServerRefuses()
        Ui.Run(Sub()
                   Dim window = Login()
                   window.reg_u.Text = "tester"
                   window.reg_p.Text = "secret12"
                   ' An address with nothing after "@" is rejected before any request is sent.
                   window.reg_e.Text = "tester@"
                   window.reg_go.PerformClick()
                   Assert.Equal({"邮箱无效，请输入有效的邮箱地址！"}, Ui.Messages)
                   Ui.Messages.Clear()
                   window.reg_e.Text = "tester@mail.example"
                   window.reg_go.PerformClick()
                   Assert.StartsWith("注册失败--", Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Public Sub RegisterOpensAndBackClosesTheRegistrationPart()
        Ui.Run(Sub()
                   Dim window = Login()
                   ' The registration part is shown by growing the window from 150 to 310 pixels
                   ' and hidden by shrinking it back.
                   Assert.Equal(150, window.Height)
                   window.reg_an.PerformClick()
                   Assert.Equal(310, window.Height)
                   window.reg_c.PerformClick()
                   Assert.Equal(150, window.Height)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndItsLinkGoesToExplorer()
        ' Explorer.exe, the stand-in in stubs/, is on PATH as the start command puts it; the opener
        ' it hands the address to records it here.
        Dim opener = Path.Combine(Path.GetTempPath(), "SearchEmail.Opener")
        Dim opened = Path.Combine(opener, "opened")
        Directory.CreateDirectory(opener)
        File.Delete(opened)
        ' The script writes to a ".new" file and then renames it, so the polling loop never reads
        ' a half-written file.
        File.WriteAllText(Path.Combine(opener, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" > " & opened & ".new && mv " & opened & ".new " & opened & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(opener, "xdg-open")).WaitForExit()
        ' The path climbs four levels from the build output to the repository's stubs folder, so
        ' it depends on that layout.
        Dim stubs = Path.GetFullPath(Path.Combine(Application.StartupPath, "..", "..", "..", "..", "stubs"))
        ' The entries are joined with ":", the Unix PATH separator. Putting stubs first makes its
        ' Explorer.exe the one that is found.
        Environment.SetEnvironmentVariable("PATH", stubs & ":" & opener & ":" & Environment.GetEnvironmentVariable("PATH"))
        Ui.Run(Sub()
                   Dim window = Global.SearchEmail.My.MyProject.Forms.SEabout
                   window.Show()
                   Assert.Equal("邮箱收集(采集)软件 1.01", window.about_t.Text)
                   ' Label has no PerformClick, so the protected OnClick is called through
                   ' reflection to raise the link's Click handler.
                   GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window.Label1, {EventArgs.Empty})
               End Sub)
        Dim waited = Stopwatch.StartNew()
        ' The opener runs in a separate process after Run returns, so the test polls for up to ten
        ' seconds.
        While Not File.Exists(opened) AndAlso waited.Elapsed.TotalSeconds < 10
            Threading.Thread.Sleep(50)
        End While
        ' Trim drops the newline that echo appends.
        Assert.Equal("http://www.addrtool.example", File.ReadAllText(opened).Trim())
    End Sub
End Class
