Imports System.Net
Imports System.Net.Sockets
Imports MapManager.NET

''' <summary>
''' A real FTP server for the tests: Debian's pyftpdlib on 127.0.0.1, on a free port, serving a
''' temp folder with one user; it ends with the test.
''' </summary>
Public Class FtpServer
    Implements IDisposable

    ''' <summary>
    ''' Each server gets its own folder under the temp path, created as the field initializes,
    ''' before the constructor body runs; the maps folder inside it is what Address points at, and
    ''' the tests read uploads back from there.
    ''' </summary>
    Public ReadOnly Root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "mapmanager-ftp-" + Guid.NewGuid().ToString("N"))).FullName
    Public ReadOnly Address As String
    Private ReadOnly server As Process

    Public Sub New()
        ' Binding to port 0 lets the system choose a free loopback port, which is read back and
        ' then released so that Python can bind it.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Directory.CreateDirectory(Path.Combine(Root, "maps"))
        Address = "ftp://127.0.0.1:" + port.ToString + "/maps/"
        ' The arguments bind pyftpdlib to loopback on that port, grant write access (-w), serve
        ' Root, and allow one login, mapper with password secret, which the tests type into the
        ' form.
        server = Process.Start(New ProcessStartInfo("/usr/bin/python3", String.Format("-m pyftpdlib -i 127.0.0.1 -p {0} -w -d ""{1}"" -u mapper -P secret", port, Root)) With {.UseShellExecute = False, .RedirectStandardError = True})
        ' Standard error is redirected, so it has to be read asynchronously: a pipe nobody drains
        ' can fill and stall the server.
        server.BeginErrorReadLine()
        ' The loop polls up to 100 times, 100 ms apart (about ten seconds), until a TCP connection
        ' succeeds; returning from inside Using closes that probe connection.
        For attempt As Integer = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException("pyftpdlib did not start")
    End Sub

    ''' <summary>
    ''' Kill is followed by WaitForExit so the process has ended before the folder it serves is
    ''' deleted recursively.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
        Directory.Delete(Root, True)
    End Sub
End Class

Public Class FtpTests
    <Fact>
    Public Sub FTP_Files_uploads_each_file_and_follows_Duplicate_Files()
        Using ftp As New FtpServer, ut As New UtFolder
            Dim uploaded As String = Path.Combine(ftp.Root, "maps")
            ' Kept.utx already exists on the server, so the first upload runs into the Duplicate
            ' Files choice.
            File.WriteAllText(Path.Combine(uploaded, "Kept.utx"), "on the server")
            Using form As New Form1
                form.TXT_UT_Server.Text = ftp.Address
                form.TXT_UT_Username.Text = "mapper"
                form.Txt_ut_password.Text = "secret"
                form.LB_files_upload_ut.Items.AddRange({ut.AddPackage("Maps", "New.unr"), ut.AddPackage("Maps", "Removed.unr"), ut.AddPackage("textures", "Kept.utx")})
                ' Index 1 is Removed.unr; removing it before uploading is why the test expects it
                ' never to reach the server.
                form.LB_files_upload_ut.SelectedIndex = 1
                UtFolder.Click(form.BTN_Remove_UT_file)
                UtFolder.Click(form.BTN_ftp_to_UT)
                Assert.Equal("Finished FTP Files", form.Lbl_status.Text)
                Assert.Equal("package New.unr", File.ReadAllText(Path.Combine(uploaded, "New.unr")))
                ' Under the form's default Duplicate Files choice, the file already on the server
                ' is expected to stay untouched.
                Assert.Equal("on the server", File.ReadAllText(Path.Combine(uploaded, "Kept.utx")))
                Assert.False(File.Exists(Path.Combine(uploaded, "Removed.unr")))

                form.TXT_Redirect_Server.Text = ftp.Address
                form.TXT_Redirects_Username.Text = "mapper"
                form.Txt_redirect_password.Text = "secret"
                form.LB_files_upload_redirect.Items.Add(ut.Root + "\textures\Kept.utx")
                ' With Overwrite chosen, the redirect upload is expected to replace the server's
                ' Kept.utx with the local one.
                form.RB_Overwrite.Checked = True
                UtFolder.Click(form.BTN_ftp_redirects)
                Assert.Equal("package Kept.utx", File.ReadAllText(Path.Combine(uploaded, "Kept.utx")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Connect_lists_the_chosen_servers_folder()
        Using ftp As New FtpServer
            File.WriteAllText(Path.Combine(ftp.Root, "maps", "CTF-Test.unr"), "map")
            File.WriteAllText(Path.Combine(ftp.Root, "maps", "Tex.utx"), "package")
            Using form As New Form1
                ' Port 1 is never contacted; it only makes the game-server entry differ from the
                ' redirect entry in the combo box.
                form.TXT_UT_Server.Text = "ftp://127.0.0.1:1/unused/"
                form.TXT_Redirect_Server.Text = ftp.Address
                form.TXT_Redirects_Username.Text = "mapper"
                form.Txt_redirect_password.Text = "secret"
                ' The combo box is expected to offer the game server first and the redirect server
                ' second.
                Assert.Equal({"ftp://127.0.0.1:1/unused/", ftp.Address}, form.ComboBox1.Items.Cast(Of String))
                form.ComboBox1.SelectedIndex = 1
                UtFolder.Click(form.BTN_Connect)
                ' The names are sorted first because the order the server lists them in is not
                ' fixed.
                Assert.Equal({"CTF-Test.unr", "Tex.utx"}, form.LB_Remote_Files.Items.Cast(Of String).OrderBy(Function(name) name))
            End Using
        End Using
    End Sub
End Class
