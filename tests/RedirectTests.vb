Imports MapManager.NET

Public Class RedirectTests
    ''' <summary>The stand-in UT folder that the build lays out: system\ucc.exe.</summary>
    Private ReadOnly stand_in_ut As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "ucc", "bin", "UT"))

    <Fact>
    Public Sub Create_Redirects_then_queues_the_files_for_both_servers()
        Using ut As New UtFolder
            ' Missing has no file anywhere, so only the map and its two found packages should be
            ' compressed.
            ut.AddMap("CTF-Test.unr", "LocalCode", "Tex", "Missing")
            ut.AddPackage("Maps", "LocalCode.u")
            ut.AddPackage("textures", "Tex.utx")
            Dim redirects As String = Directory.CreateDirectory(Path.Combine(ut.Root, "Redirects")).FullName
            Using form As Form1 = ut.OpenForm()
                form.Txt_UT_Path.Text = stand_in_ut
                form.txt_redirects_path.Text = redirects
                UtFolder.Click(form.btn_create_redirects)

                ' The compressed files are expected to be named FILE.uz and written only to the
                ' redirects folder.
                Assert.Equal("Finished Creating Redirects", form.Lbl_status.Text)
                Assert.Equal({"CTF-Test.unr.uz", "LocalCode.u.uz", "Tex.utx.uz"}, Directory.GetFiles(redirects).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
                ' No .uz file may be left beside its source anywhere else under the game folder.
                Assert.Empty(Directory.GetFiles(ut.Root, "*.uz", SearchOption.AllDirectories).Where(Function(f) Not f.StartsWith(redirects)))

                ' Add Maps queues the original files for the game server and their .uz copies for
                ' the redirect server, in the same order.
                UtFolder.Click(form.BTN_Add_MAPS)
                Assert.Equal({ut.Maps + "/CTF-Test.unr", ut.Maps + "/LocalCode.u", ut.Root + "/textures/Tex.utx"}, UtFolder.Items(form.LB_files_upload_ut))
                Assert.Equal({redirects + "/CTF-Test.unr.uz", redirects + "/LocalCode.u.uz", redirects + "/Tex.utx.uz"}, UtFolder.Items(form.LB_files_upload_redirect))
            End Using
        End Using
    End Sub
End Class
