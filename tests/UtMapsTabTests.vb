Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.Win32
Imports MapManager.NET

Public Class UtMapsTabTests
    <Fact>
    Public Sub Lists_the_maps_and_the_packages_found_beside_the_map()
        Using ut As New UtFolder
            ' Missing has no file, so the list is expected to show a "Cannot find file Missing.?"
            ' entry after the packages that were found.
            ut.AddMap("CTF-Test.unr", "LocalCode", "LocalTex", "Missing")
            ut.AddPackage("Maps", "LocalCode.u")
            ut.AddPackage("Maps", "LocalTex.utx")
            Using form As Form1 = ut.OpenForm()
                Assert.Equal({"CTF-Test.unr"}, UtFolder.Items(form.LB_Maps))
                Assert.Equal({ut.Maps + "/LocalCode.u", ut.Maps + "/LocalTex.utx", "Cannot find file Missing.?"}, UtFolder.Items(form.LB_Other))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Finds_packages_in_the_game_folders_beside_the_map_folder()
        Using ut As New UtFolder
            ut.AddMap("DM-Test.unr", "Code", "Tex", "Snd", "Mus")
            ' The folders are named as the program writes them: under Mono, File.Exists matches case.
            Dim found = {ut.AddPackage("music", "Mus.umx"), ut.AddPackage("sounds", "Snd.uax"), ut.AddPackage("system", "Code.u"), ut.AddPackage("textures", "Tex.utx")}
            Using form As Form1 = ut.OpenForm()
                ' The expected order follows the folders in found (music, sounds, system,
                ' textures), not the map's import order of Code, Tex, Snd and Mus.
                Assert.Equal(found, UtFolder.Items(form.LB_Other))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Filter_and_partial_string_narrow_the_list()
        Using ut As New UtFolder
            For Each map As String In {"CTF-Face.unr", "CTF-Test.unr", "DM-Face.unr", "AS-Frigate.unr"}
                ut.AddMap(map, "Missing")
            Next
            Using form As Form1 = ut.OpenForm()
                Assert.Equal(4, form.LB_Maps.Items.Count)
                ' The "Capture The Flag" filter is expected to keep only the CTF- maps; the other
                ' three prefixes drop out.
                form.cmbo_filter.SelectedItem = "Capture The Flag"
                Assert.Equal({"CTF-Face.unr", "CTF-Test.unr"}, UtFolder.Items(form.LB_Maps).OrderBy(Function(m) m))
                ' The partial search applies on top of the filter, so only CTF-Face.unr is left.
                form.Txt_psearch.Text = "Face"
                Assert.Equal({"CTF-Face.unr"}, UtFolder.Items(form.LB_Maps))
                ' When the filter goes back to All, the search text still applies, so both Face
                ' maps show.
                form.cmbo_filter.SelectedItem = "All"
                Assert.Equal({"CTF-Face.unr", "DM-Face.unr"}, UtFolder.Items(form.LB_Maps).OrderBy(Function(m) m))
                form.Txt_psearch.Text = "Nothing like it"
                ' With no match, the list holds a single placeholder line instead of being empty.
                Assert.Equal({"No Maps found"}, UtFolder.Items(form.LB_Maps))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Selecting_another_map_lists_its_own_packages()
        Using ut As New UtFolder
            ut.AddMap("CTF-One.unr", "FirstPkg")
            ut.AddMap("CTF-Two.unr", "SecondPkg")
            Using form As Form1 = ut.OpenForm()
                ' Selecting a map is expected to replace Other File(s) with that map's own
                ' imports.
                form.LB_Maps.SelectedItem = "CTF-One.unr"
                Assert.Equal({"Cannot find file FirstPkg.?"}, UtFolder.Items(form.LB_Other))
                form.LB_Maps.SelectedItem = "CTF-Two.unr"
                Assert.Equal({"Cannot find file SecondPkg.?"}, UtFolder.Items(form.LB_Other))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Ignore_list_leaves_names_out_and_takes_new_ones()
        ' Engine.u is on the ignore list, so the map's Engine import should stay hidden while
        ' chk_ignore_files is checked.
        Using ut As New UtFolder("Engine.u")
            ut.AddMap("CTF-Test.unr", "Engine", "Missing", "Other")
            Using form As Form1 = ut.OpenForm()
                Assert.Equal({"Cannot find file Missing.?", "Cannot find file Other.?"}, UtFolder.Items(form.LB_Other))
                form.chk_ignore_files.Checked = False
                Assert.Equal({"Cannot find file Engine.?", "Cannot find file Missing.?", "Cannot find file Other.?"}, UtFolder.Items(form.LB_Other))
                form.chk_ignore_files.Checked = True

                ' Showing the ignore list puts its entries in Other File(s) without their
                ' extension, so Engine.u shows as Engine.
                form.chk_show_ignore_files.Checked = True
                Assert.Equal({"Engine"}, UtFolder.Items(form.LB_Other))
                form.chk_show_ignore_files.Checked = False

                form.LB_Other.SelectedItem = "Cannot find file Missing.?"
                UtFolder.Click(form.Btn_add_to_ignore)
                ' utfiles.txt is read from the working directory that UtFolder set to its root;
                ' blank lines are filtered out before comparing, and the new entry is expected to
                ' end in ".?".
                Assert.Equal({"Engine.u", "Missing.?"}, File.ReadAllLines("utfiles.txt").Where(Function(line) line <> ""))
                Assert.Equal({"Cannot find file Other.?"}, UtFolder.Items(form.LB_Other))

                ' Once the map's last package is ignored, Other File(s) is empty, not the ignore list.
                form.LB_Other.SelectedItem = "Cannot find file Other.?"
                UtFolder.Click(form.Btn_add_to_ignore)
                Assert.Empty(form.LB_Other.Items)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Zip_Map_writes_the_map_and_its_packages_in_each_layout()
        Using ut As New UtFolder
            ut.AddMap("CTF-Test.unr", "LocalCode", "Tex", "Missing")
            ut.AddPackage("Maps", "LocalCode.u")
            ut.AddPackage("textures", "Tex.utx")
            ut.AddMap("DM-Beta.unr")
            ut.AddMap("DM-Eps.unr", "DM-Beta")
            Using form As Form1 = ut.OpenForm()
                form.LB_Maps.SelectedItem = "CTF-Test.unr"
                ' "As Source" entries are the source paths less their root ("/" here, "C:\" on Windows).
                Dim source As String = ut.Root.Substring(Path.GetPathRoot(ut.Root).Length)
                ' Option 1 sorts the files by kind into Maps, System and Textures; option 2 puts
                ' them all flat; option 3 keeps each source path, including the folder's own case
                ' ("textures").
                Dim layouts As New Dictionary(Of RadioButton, String()) From {
                    {form.zip_option_1, {"Maps/CTF-Test.unr", "System/LocalCode.u", "Textures/Tex.utx"}},
                    {form.zip_option_2, {"CTF-Test.unr", "LocalCode.u", "Tex.utx"}},
                    {form.zip_option_3, {source + "/Maps/CTF-Test.unr", source + "/Maps/LocalCode.u", source + "/textures/Tex.utx"}}}
                For Each zip_layout In layouts
                    ' Each layout writes to its own folder, named after its radio button, so that
                    ' the three CTF-Test.zip files do not overwrite one another.
                    form.txt_zip_path.Text = Directory.CreateDirectory(Path.Combine(ut.Root, zip_layout.Key.Name)).FullName
                    zip_layout.Key.Checked = True
                    UtFolder.Click(form.btn_zip_up_files)
                    ' The zip is expected to take the map's name with .zip in place of .unr.
                    Using zip As New ZipFile(Path.Combine(form.txt_zip_path.Text, "CTF-Test.zip"))
                        Assert.Equal(zip_layout.Value, zip.Cast(Of ZipEntry).Select(Function(entry) entry.Name.Replace("\", "/")))
                    End Using
                Next
                Assert.Equal("Zipping Complete", form.Lbl_status.Text)

                ' A package that is itself a map goes under Maps\ as the map does.
                form.LB_Maps.SelectedItem = "DM-Eps.unr"
                form.zip_option_1.Checked = True
                UtFolder.Click(form.btn_zip_up_files)
                Using zip As New ZipFile(Path.Combine(form.txt_zip_path.Text, "DM-Eps.zip"))
                    Assert.Equal({"Maps/DM-Eps.unr", "Maps/DM-Beta.unr"}, zip.Cast(Of ZipEntry).Select(Function(entry) entry.Name.Replace("\", "/")))
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Saved_paths_come_back_in_a_new_window_which_lists_the_maps()
        Const key As String = "Software\UT99Map_Manager_NET"
        Dim saved As RegistryKey = Registry.CurrentUser.OpenSubKey(key + "\Settings")
        ' The user's existing settings are copied out first so that the Finally block can put them
        ' back after the test writes its own.
        Dim old_values = If(saved Is Nothing, Nothing, saved.GetValueNames().ToDictionary(Function(name) name, Function(name) saved.GetValue(name)))
        Try
            Using ut As New UtFolder
                ut.AddMap("CTF-Test.unr", "Missing")
                Using form As Form1 = ut.OpenForm()
                    form.txt_zip_path.Text = ut.Root + "/Zips"
                    form.txt_redirects_path.Text = ut.Root + "/Redirects"
                    form.Txt_UT_Path.Text = ut.Root
                    form.write_reg_key()
                End Using
                Using form As New Form1
                    ' Calling OnLoad raises the Load event, so the new window reads the saved
                    ' paths as it does on start-up.
                    form.GetType().GetMethod("OnLoad", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, {EventArgs.Empty})
                    Assert.Equal({ut.Maps, ut.Root + "/Zips", ut.Root + "/Redirects", ut.Root}, {form.txt_Path.Text, form.txt_zip_path.Text, form.txt_redirects_path.Text, form.Txt_UT_Path.Text})
                    Assert.Equal({"CTF-Test.unr"}, UtFolder.Items(form.LB_Maps))
                    Assert.False(form.btn_create_redirects.Enabled)
                End Using
            End Using
        Finally
            ' Passing False makes the delete a no-op when the key is absent; the key is then
            ' rebuilt only if it held values before the test.
            Registry.CurrentUser.DeleteSubKeyTree(key, False)
            If old_values IsNot Nothing Then
                Dim restored As RegistryKey = Registry.CurrentUser.CreateSubKey(key + "\Settings")
                For Each value In old_values
                    restored.SetValue(value.Key, value.Value)
                Next
                restored.Close()
            End If
        End Try
    End Sub
End Class
