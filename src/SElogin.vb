Imports System.Text
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Management

Public Class SElogin
    Public skinh As SkinSharp.SkinH_Net
    Public dyc As String
    Public Shared email_zz As String
    Public Shared save_zz As String
    Private TripleDes As New TripleDESCryptoServiceProvider

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        skinh = New SkinSharp.SkinH_Net
        skinh.Attach()
        Me.Width = 270
        Me.Height = 150
        Dim sp_dyc As String
        sp_dyc = ""
        sp_dyc = DoSocketGet("www.addrfinder.example", "dyc", 1)
        If InStr(sp_dyc, "Set-Cookie:") > 0 Then
            Dim sp_tmp() As Object = Split(sp_dyc, "Set-Cookie:")
            dyc = Strings.Left(sp_tmp(1), 45)
        End If
        If dyc = "" Then
            dyc = "ASPSESSIONIDSSRABCTA=SESSION_ID_PLACEHOLDER"
        End If
    End Sub

    Private Sub login_an_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles login_an.Click
        If Len(login_u.Text) < 4 Or Len(login_u.Text) > 15 Then
            MsgBox("用户名应大于4位、小于15位，并且由字母或数字组成！")
            login_u.Focus()
        ElseIf Len(login_p.Text) < 6 Or Len(login_p.Text) > 12 Then
            MsgBox("密码应大于6位、小于12位，并且由字母或数字组成！")
            login_p.Focus()
        Else
            Dim strReadLine, up, mac, sp_up As String
            Dim sp_get() As Object
            up = login_u.Text
            sp_up = Encypt.Encrypt(login_p.Text, "ENCRYPT_KEY_PLACEHOLDER")
            mac = Encypt.Encrypt(Me.Mac(), "ENCRYPT_KEY_PLACEHOLDER")
            strReadLine = DoSocketGet("www.addrfinder.example", "u=" & up & "&p=" & sp_up & "&m=" & mac & "&t=login", 2)
            If InStr(strReadLine, "Search-Email-") > 0 Then
                sp_get = Split(strReadLine, "Search-Email-")
                If sp_get(1) = "FYHEG7lex5aBRb5zDTpqMQ==" Then
                    If sp_get.Length > 2 Then
                        email_zz = Encypt.Decrypt(sp_get(2), "ENCRYPT_KEY_PLACEHOLDER")
                    End If
                    Application.DoEvents()
                    If sp_get.Length > 3 Then
                        save_zz = Encypt.Decrypt(sp_get(3), "ENCRYPT_KEY_PLACEHOLDER")
                    End If
                    Me.Hide()
                    SEform.Show()
                Else
                    MsgBox("登录失败--" & Encypt.Decrypt(sp_get(1), "ENCRYPT_KEY_PLACEHOLDER") & "！")
                End If
            Else
                MsgBox("登录失败！")
            End If

        End If
    End Sub

    Public Function DoSocketGet(ByVal server As String, ByVal PostStr As String, ByVal diyici As Integer) As String

        Try
            Dim ascii As Encoding = Encoding.ASCII
            Dim s As String = ""
            If diyici = 1 Then
                s = "POST /member/reg.asp HTTP/1.1" & vbCrLf
                s = s & "Accept: */*" & vbCrLf
                s = s & "Referer: http://www.addrfinder.example/reg.html" & vbCrLf
                s = s & "Accept-Language: zh-cn" & vbCrLf
                s = s & "User-Agent: Mozilla/4.0 (compatible; MSIE 6.0; Tencent Traveler4.0; Windows NT 5.1; SV1; .NET CLR 2.0.50727; .NET CLR 1.1.4322)" & vbCrLf
                s = s & "Content-Type: application/x-www-form-urlencoded" & vbCrLf
                s = s & "Accept-Encoding: gzip, deflate" & vbCrLf
                s = s & "Host: www.addrfinder.example" & vbCrLf
                s = s & "Content-Length: 44" & vbCrLf
                s = s & "Connection: Keep-Alive" & vbCrLf
                s = s & "Cache-Control: no-cache" & vbCrLf & vbCrLf
                s = s & "u=user&p=xxxxxx&e=xxxxxx&Submit=%D7%A2%B2%E1"
            Else
                s = "POST /member/reg.asp HTTP/1.1" & vbCrLf
                s = s & "Accept: */*" & vbCrLf
                s = s & "Referer: http://www.addrfinder.example/reg.html" & vbCrLf
                s = s & "Accept-Language: zh-cn" & vbCrLf
                s = s & "User-Agent: Mozilla/4.0 (compatible; MSIE 6.0; Tencent Traveler4.0; Windows NT 5.1; SV1; .NET CLR 2.0.50727; .NET CLR 1.1.4322)" & vbCrLf
                s = s & "Content-Type: application/x-www-form-urlencoded" & vbCrLf
                s = s & "Accept-Encoding: gzip, deflate" & vbCrLf
                s = s & "Host: www.addrfinder.example" & vbCrLf
                s = s & "Content-Length: " & Len(PostStr) & vbCrLf
                s = s & "Connection: Keep-Alive" & vbCrLf
                s = s & "Cache-Control: no-cache" & vbCrLf
                s = s & "Cookie: " & dyc & vbCrLf & vbCrLf
                s = s & PostStr & "&Submit=%D7%A2%B2%E1"
            End If
            Dim request As String = s
            Dim bytesToSend As Byte() = ascii.GetBytes(request)

            Dim bytesReceived As Byte() = New Byte(256) {}
            Dim page As String = Nothing

            ' Get the first IPAddress in the list returned from DNS
            Dim hostadd As IPAddress = Dns.GetHostEntry(server).AddressList(0)
            Dim e As IPEndPoint = New IPEndPoint(hostadd, 80)

            Dim s_get As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            s_get.Connect(e)

            If Not s_get.Connected Then
                page = "Unable to connect to host"
                DoSocketGet = page
                Exit Function
            End If

            s_get.Send(bytesToSend, bytesToSend.Length, 0)

            Dim bytes As Integer = s_get.Receive(bytesReceived, bytesReceived.Length, 0)
            If bytes > 0 Then
                page = "Default HTML page on " & server & ":" & vbCrLf
                page = page & ascii.GetString(bytesReceived, 0, bytes)
            End If

            bytes = s_get.Receive(bytesReceived, bytesReceived.Length, 0)
            page = page & ascii.GetString(bytesReceived, 0, bytes)
            DoSocketGet = page
        Catch
            DoSocketGet = "sssSearch-Email-EJRyh0QfXFVZLJJEJ5Aq3Q=="
        End Try
    End Function

    Function Mac()
        Dim mcCompose As New ManagementObjectSearcher("SELECT * FROM Win32_NetworkAdapterConfiguration")
        Dim strMac As String = ""
        Dim me_ As ManagementObject
        For Each me_ In mcCompose.Get()
            If me_("IPEnabled") Then
                strMac += "MAC(" & me_("MACAddress") & ")" & vbCrLf
            End If
        Next
        Return strMac
    End Function

    Function CheckEmail(ByVal EmailAddress As String) As Boolean
        If EmailAddress = "" Then
            Return False
        End If
        If Not System.Text.RegularExpressions.Regex.IsMatch(EmailAddress, "^\w+((-\w+)|(\.\w+))*\@[A-Za-z0-9]+((\.|-)[A-Za-z0-9]+)*\.[A-Za-z0-9]+$") Then
            Return False
        End If
        Return True
    End Function


    Private Sub reg_an_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reg_an.Click
        Me.Height = 310
    End Sub

    Private Sub reg_c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reg_c.Click
        Me.Height = 150
    End Sub

    Private Sub reg_go_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reg_go.Click
        If Len(reg_u.Text) < 4 Or Len(reg_u.Text) > 15 Then
            MsgBox("用户名应大于4位、小于15位，并且由字母或数字组成！")
            reg_u.Focus()
        ElseIf Len(reg_p.Text) < 6 Or Len(reg_p.Text) > 12 Then
            MsgBox("密码应大于6位、小于12位，并且由字母或数字组成！")
            reg_p.Focus()
        ElseIf CheckEmail(reg_e.Text) = False Then
            MsgBox("邮箱无效，请输入有效的邮箱地址！")
            reg_e.Focus()
        Else
            Dim strReadLine, em, up, mac, sp_up As String
            Dim sp_get() As Object
            up = reg_u.Text
            sp_up = Encypt.Encrypt(reg_p.Text, "ENCRYPT_KEY_PLACEHOLDER")
            em = reg_e.Text
            mac = Encypt.Encrypt(Me.Mac(), "ENCRYPT_KEY_PLACEHOLDER")
            strReadLine = DoSocketGet("www.addrfinder.example", "u=" & up & "&p=" & sp_up & "&e=" & em & "&m=" & mac & "&t=reg", 2)
            If InStr(strReadLine, "Search-Email-") > 0 Then
                sp_get = Split(strReadLine, "Search-Email-")
                If sp_get(1) = "8B3TAyE4h0nyDRM1T6Kxkg==" Then
                    MsgBox("注册成功，请返回登录！")
                    Me.Height = 150
                Else
                    MsgBox("注册失败--" & Encypt.Decrypt(sp_get(1), "ENCRYPT_KEY_PLACEHOLDER") & "！")
                End If
            Else
                MsgBox("注册失败，请重新注册！")
            End If
        End If
    End Sub
End Class
