' Lists the Unreal Tournament map files (.unr) in a chosen folder, reads each selected map's
' package header, name table and import table, and works out which other package files the map
' depends on and where they sit on disk. Loading a map runs a fixed chain: read_map_file_header
' fills the counts and offsets, read_name_table fills Name_Array, read_import_table decodes
' imports against those names, and store_external_files, find_those_files and show_those_files
' filter, locate and display the dependencies. The shared external_files list then feeds zipping,
' redirect compression through ucc.exe and the FTP upload queues. Folder paths persist in the
' current user's registry, and an ignore list lives in utfiles.txt in the working directory.
Imports System.IO
Imports UnrealBites
Imports Microsoft.Win32
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip

Public Class Form1
    ''' <summary>
    ''' One decoded import record: three names looked up in Name_Array through compact indexes, plus
    ''' the raw 32-bit value that sits between the second and third of them in each record.
    ''' </summary>
    Structure ImportTable
        Dim CPName As String 'Class PackageName
        Dim CNName As String ' ( Probably meaningless) It's a very loose reference pointer but used to tell different packages apart
        Dim ONName As String ' Usually in UT LVL Files just the map name from the ImportTable list
        Dim IFlags As Integer ' This one confuses me
    End Structure

    ''' <summary>
    ''' A dependency of the current map. An empty external_file_path means no matching file was
    ''' found, and show_those_files, zip_it_up, btn_create_redirects_Click and BTN_Add_MAPS_Click
    ''' all test for that empty string.
    ''' </summary>
    Structure ExternalFilesTable
        Dim external_file_name As String
        Dim external_file_path As String
    End Structure


    ''' <summary>
    ''' Game-type prefix for the map file pattern, set by cmbo_filter; "*" when All is chosen.
    ''' </summary>
    Dim str_filter As String
    ''' <summary>
    ''' Bare file name of the selected map, joined to txt_Path.Text by every reader that reopens the
    ''' map file.
    ''' </summary>
    Dim filename As String
    ''' <summary>
    ''' Header values from read_map_file_header. The name and import readers depend on them, so the
    ''' header must be read first for each map.
    ''' </summary>
    Dim NameCount As Integer
    Dim NameOffset As Integer
    Dim ExportCount As Integer
    Dim ExportOffset As Integer
    Dim ImportCount As Integer
    Dim ImportOffset As Integer
    ''' <summary>
    ''' Byte offset of the next import field to read. read_import_table advances it by copying
    ''' new_file_position back in after each helper call.
    ''' </summary>
    Dim file_position As Integer
    ''' <summary>
    ''' Set by read_compact_integer_from_file and read_integer_from_file to the offset just after
    ''' the value they read. It is the only way those helpers report how far they consumed.
    ''' </summary>
    Dim new_file_position As Integer
    ''' <summary>
    ''' Name table of the current map. Compact indexes in the import table are positions in this
    ''' array.
    ''' </summary>
    Dim Name_Array() As String
    Dim Import_Array() As String
    ''' <summary>
    ''' Upper-cased ignore names with extensions stripped, sorted by read_ignore_files so that
    ''' store_external_files can use Array.BinarySearch.
    ''' </summary>
    Dim Ignore_files_array() As String
    ''' <summary>
    ''' Import records of the current map, rebuilt from scratch by each read_import_table call.
    ''' </summary>
    Dim ImportTable1 As New List(Of ImportTable)
    ''' <summary>
    ''' Dependencies that pass the ignore filter, in import order. find_those_files writes their
    ''' paths back in place.
    ''' </summary>
    Dim external_files As New List(Of ExternalFilesTable)
    Dim application_path As String


#Region "Quit"
    Private Sub QuitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitToolStripMenuItem.Click
        Me.Close()
    End Sub
#End Region

#Region "File menu Click"
    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click
        ' The File menu item reuses the Browse button's handler, so it also rescans maps and saves
        ' settings.
        btn_browse_path_Click(sender, e)
    End Sub
#End Region

#Region "Browse"
    ''' <summary>
    ''' A cancelled dialog leaves SelectedPath at its previous value, which may be empty; only a
    ''' non-empty path triggers a rescan and a registry write.
    ''' </summary>
    Private Sub btn_browse_path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_browse_path.Click

        Try
            FolderBrowserDialog1.ShowDialog()
            txt_Path.Text = FolderBrowserDialog1.SelectedPath
            If txt_Path.Text <> "" Then
                Get_UT_Maps()
                write_reg_key()


            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try
    End Sub
#End Region

#Region "Get_UT_Maps"
    ''' <summary>
    ''' Refills LB_Maps from txt_Path.Text and then loads the first map. Each call drops the
    ''' previous list, so filter, search or path changes always start from a fresh directory
    ''' listing.
    ''' </summary>
    Sub Get_UT_Maps()
        Dim di As IO.DirectoryInfo
        Dim aryFi As IO.FileInfo()
        Dim fi As IO.FileInfo
        Dim FileString As String
        Try

            If txt_Path.Text <> "" Then
                di = New IO.DirectoryInfo(txt_Path.Text)
                LB_Maps.Items.Clear()
                ' Pattern is prefix, "*", search text, "*.unr". For example, filter "CTF" with
                ' search "Face" gives "CTF*Face*.unr", and All with no search gives "***.unr",
                ' which matches every .unr file.
                aryFi = di.GetFiles(str_filter + "*" + Txt_psearch.Text.Trim + "*.unr")
                For Each fi In aryFi
                    FileString = fi.Name
                    LB_Maps.Items.Add(FileString)
                Next
                ' With no files found, the sentinel item "No Maps found" goes in instead;
                ' LB_Maps_SelectedIndexChanged recognises it and reads nothing.
                If LB_Maps.Items.Count > 0 Then
                    ' Setting SelectedIndex after the Clear raises LB_Maps_SelectedIndexChanged,
                    ' which performs the same three reads on this file.
                    LB_Maps.SelectedIndex = 0
                    filename = LB_Maps.SelectedItem.ToString
                    read_map_file_header()
                    read_name_table()
                    read_import_table()
                Else
                    ' The import list and external_files are left as they were for the previous
                    ' map when no map matches.
                    LB_Maps.Items.Add("No Maps found")
                End If


            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try


    End Sub
#End Region

#Region "Combo selection to Add Game Type"
    ''' <summary>
    ''' Maps the combo text to a file-name prefix. Any text not listed leaves str_filter at its
    ''' previous value before the rescan.
    ''' </summary>
    Private Sub cmbo_filter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbo_filter.SelectedIndexChanged

        ' Option Strict is off, so the selected object is compared as a string against each case
        ' label.
        Select Case cmbo_filter.SelectedItem

            Case "All"
                str_filter = "*"
            Case "Assult"
                str_filter = "AS"
            Case "Capture The Flag"
                str_filter = "CTF"
            Case "Death Match"
                str_filter = "DM"
            Case "Jail Break"
                str_filter = "JB"
            Case "Monster Hunt"
                str_filter = "MH"
            Case "Domination"
                str_filter = "DOM"
        End Select
        ' Rescans at once so the list always matches the chosen game type.
        Get_UT_Maps()
    End Sub
#End Region

#Region "Form Load"
    ''' <summary>
    ''' Startup order matters: the combo selection, the registry paths and the ignore list all have
    ''' to be in place before the first map is read.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim result As Integer

        ' Raises cmbo_filter_SelectedIndexChanged and so Get_UT_Maps; txt_Path is only filled from
        ' the registry on the next line, so this scan does nothing unless the box already holds
        ' text.
        cmbo_filter.SelectedIndex = 0
        read_path_reg_key()

        ' utfiles.txt is a relative path, so it resolves against the process's current directory
        ' rather than the executable's folder.
        If (Not System.IO.File.Exists("utfiles.txt")) Then
            result = MsgBox("Cannot find utfiles.txt. Create blank one?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "Ignore file error")
            If result = MsgBoxResult.Yes Then

                Dim MyFileInfo As System.IO.StreamWriter = System.IO.File.CreateText(path:="utfiles.txt")
                MyFileInfo.WriteLine(Value:=" New File Created")
                MyFileInfo.Close()


            Else
                result = MsgBox("Still cannot find utfiles.txt. You will get problems if you don't have one. Create blank one?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "Ignore file error")
                If result = MsgBoxResult.Yes Then

                    Dim MyFileInfo As System.IO.StreamWriter = System.IO.File.CreateText(path:="utfiles.txt")
                    MyFileInfo.WriteLine(Value:=" New File Created")
                    MyFileInfo.Close()


                Else
                    MsgBox("Still cannot find utfiles.txt. Quitting", , "Ignore file error")

                    Me.Close()
                End If
            End If
        End If
        ' Must run before Get_UT_Maps, because loading a map ends in store_external_files, which
        ' binary-searches the sorted Ignore_files_array.
        read_ignore_files()
        Lbl_status.Text = ""
        application_path = Mid(Application.ExecutablePath, 1, InStrRev(Application.ExecutablePath, "\"))

        ' First real map scan, using the path restored by read_path_reg_key.
        If txt_Path.Text <> "" Then
            Get_UT_Maps()
        End If
        ' The redirect button needs ucc.exe under the UT folder; Btn_browse_ut_path_Click
        ' re-enables it when a folder that has it is chosen.
        If Not System.IO.File.Exists(Txt_UT_Path.Text + "\system\ucc.exe") Then
            btn_create_redirects.Enabled = False
        End If

    End Sub
#End Region

#Region "Registry's"

#Region "Write Registry"
    ''' <summary>
    ''' Saves all four path boxes at once, so any browse handler that calls it also stores whatever
    ''' the other boxes hold.
    ''' </summary>
    Sub write_reg_key()
        Dim sk1 As RegistryKey
        Dim sk2 As RegistryKey

        'Write
        sk1 = Registry.CurrentUser.CreateSubKey("Software\UT99Map_Manager_NET")
        ' CreateSubKey opens the key if it already exists, so repeated saves overwrite the same
        ' four values.
        sk2 = sk1.CreateSubKey("Settings")
        sk2.SetValue("Path", txt_Path.Text.Trim)
        sk2.SetValue("Zip_Path", txt_zip_path.Text.Trim)
        sk2.SetValue("Redirects_Path", txt_redirects_path.Text.Trim)
        sk2.SetValue("UT_Path", Txt_UT_Path.Text.Trim)


        'Close Reg Keys
        sk2.Close()
        sk1.Close()
    End Sub
#End Region

#Region "Read Registry"
    ''' <summary>
    ''' Restores the path boxes from the same key that write_reg_key fills. It returns early on a
    ''' first run, when no key exists yet.
    ''' </summary>
    Sub read_path_reg_key()
        Dim sk1 As RegistryKey
        Dim sk2 As RegistryKey
        Dim regval As String

        sk1 = Registry.CurrentUser.OpenSubKey("Software\UT99Map_Manager_NET")
        If sk1 Is Nothing Then
            Exit Sub
        Else
            sk2 = sk1.OpenSubKey("Settings")
            ' A missing value comes back as Nothing; in Visual Basic, Nothing compares equal to
            ' "", so missing and empty values both leave the box unchanged.
            regval = sk2.GetValue("Path")
            If regval <> "" Then
                txt_Path.Text = regval
            End If

            ' zip path
            regval = sk2.GetValue("Zip_Path")
            If regval <> "" Then
                txt_zip_path.Text = regval
            End If

            ' redirects path
            regval = sk2.GetValue("Redirects_Path")
            If regval <> "" Then
                txt_redirects_path.Text = regval
            End If

            ' UT path
            regval = sk2.GetValue("UT_Path")
            If regval <> "" Then
                Txt_UT_Path.Text = regval
            End If
            sk2.Close()


        End If
        sk1.Close()
    End Sub
#End Region

#End Region

#Region "Button Click test"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        read_ignore_files()

    End Sub
#End Region

#Region "Read UT map file header"
    ''' <summary>
    ''' Reads the fixed start of the package: nine little-endian 32-bit integers in a row, ending
    ''' with the import count and offset that read_import_table needs.
    ''' </summary>
    Sub read_map_file_header()
        ' Each reader opens its own stream on the map and closes it in Finally, so no file handle
        ' is shared between the steps.
        Dim reader As BinaryReader = New BinaryReader(File.OpenRead(txt_Path.Text + "\" + filename))

        Dim FileTag As Integer
        Dim FileVersion As Integer
        Dim PackageFlags As Integer
        Try


            ' When ignoring is on, LB_Other goes back to showing dependencies rather than the
            ' ignore list. Unchecking the show box raises its handler, which calls
            ' show_those_files.
            If chk_ignore_files.Checked = True Then
                chk_show_ignore_files.Checked = False
                Lbl_other.Text = "Other File(s) for this map:"
                Btn_add_to_ignore.Enabled = True

            End If

            ' The first three integers are read only to move past them to the table counts and
            ' offsets.
            FileTag = reader.ReadInt32
            FileVersion = reader.ReadInt32
            PackageFlags = reader.ReadInt32
            'no idea what these fields mean
            NameCount = reader.ReadInt32
            NameOffset = reader.ReadInt32
            ExportCount = reader.ReadInt32
            ExportOffset = reader.ReadInt32
            ImportCount = reader.ReadInt32
            LB_Other.Items.Add("ImportCount :" + Hex(ImportCount))
            ImportOffset = reader.ReadInt32
            LB_Other.Items.Add("ImportOffset :" + Hex(ImportOffset))


        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally

            reader.Close()

        End Try
    End Sub
#End Region

#Region "Read UT map file name table"
    ''' <summary>
    ''' Fills Name_Array with NameCount entries starting at NameOffset. Each entry is a length byte,
    ''' the characters, one terminator character and a 32-bit flags value.
    ''' </summary>
    Sub read_name_table()
        Dim reader As BinaryReader = New BinaryReader(File.OpenRead(txt_Path.Text + "\" + filename))
        Dim i As Integer
        Dim name As String = ""
        ' With NameCount 0 this makes an empty array and the loop does not run.
        ReDim Name_Array(NameCount - 1)

        Try

            ' The seek is to an absolute position taken from the header, so read_map_file_header
            ' must have run for the same file.
            reader.BaseStream.Seek(NameOffset, SeekOrigin.Begin)
            For i = 0 To NameCount - 1
                name = ""
                ' The length byte counts the terminator, so a stored length of 5 for "Core" reads
                ' four characters here and then skips the fifth.
                Dim NameLen As Integer = reader.ReadByte
                For x As Integer = 1 To NameLen - 1
                    name += reader.ReadChar
                Next
                ' Skips the terminator so the flags read starts on the right byte.
                reader.ReadChar()
                ' Flags are read only to advance the stream to the next entry.
                Dim NameFlags As Integer = reader.ReadInt32
                Hex(NameFlags)

                ' Trim removes stray whitespace so that names compare exactly in
                ' store_external_files, for example "Core" and "Package".
                Name_Array(i) = name.Trim

            Next i

        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally

            reader.Close()

        End Try
    End Sub
#End Region

#Region "Read UT map file export table"

    Sub read_export_table()
        Dim reader As BinaryReader = New BinaryReader(File.OpenRead(txt_Path.Text + "\" + filename))
        Dim i As Integer

        Try

            LB_Other.Items.Clear()

            reader.BaseStream.Seek(ExportOffset, SeekOrigin.Begin)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            reader.Close()
        End Try
    End Sub
#End Region

#Region "Read UT map file import table"
    ''' <summary>
    ''' Decodes ImportCount records from ImportOffset. Each record is a compact name index, another
    ''' compact name index, a 32-bit integer and a final compact name index. Needs both the header
    ''' and the name table already read.
    ''' </summary>
    Sub read_import_table()
        Dim Pname, Cname, Oname As String
        Dim i As Integer
        Dim IFlag As Integer
        Dim import As ImportTable
        Try


            ' need to read in the import table first as we need to populate the External_files(Table)
            ImportTable1.Clear()

            ' Every field read reopens the file at file_position, and the position moves forward
            ' only through new_file_position.
            file_position = ImportOffset
            i = 0
            LB_Other.Items.Clear()

            For I1 As Integer = 0 To ImportCount - 1

                ' The compact value is used directly as a Name_Array index; an index outside the
                ' array throws and ends the loop in the Catch.
                Pname = Name_Array(read_compact_integer_from_file(file_position))
                file_position = new_file_position
                Cname = Name_Array(read_compact_integer_from_file(file_position))
                file_position = new_file_position
                ' This fixed 4-byte field always moves the position forward by exactly four.
                IFlag = read_integer_from_file(file_position)
                file_position = new_file_position

                Oname = Name_Array(read_compact_integer_from_file(file_position))
                file_position = new_file_position
                import.CPName = Pname
                import.CNName = Cname
                import.ONName = Oname
                import.IFlags = IFlag
                ' Inserting at I1 into the cleared list amounts to appending in file order.
                ImportTable1.Insert(I1, import)
            Next I1

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs even after a decoding error, so the dependency list is built from whatever
            ' records were read before the failure.
            If ImportCount > 0 Then
                store_external_files()
            End If
        End Try

    End Sub

#End Region

#Region "Read Compact Integer from file"
    ''' <summary>
    ''' Reads one variable-length compact integer at file_position, collecting up to five bytes in
    ''' bytes(). It sets new_file_position to just after the last byte it used;
    ''' CompactInt.DecompressedInt supplies the return value.
    ''' </summary>
    Function read_compact_integer_from_file(ByVal file_position As Integer) As Integer

        Dim i As Integer
        Dim reader As BinaryReader = New BinaryReader(File.OpenRead(txt_Path.Text + "\" + filename))
        Dim bytes(5) As Byte
        Dim iBytes As Byte
        Dim iSignExtend As Boolean
        ' CompactInt is built over the bytes array before the loop fills it in.
        Dim CompactInt As New CompactInteger(bytes)
        Try
            ' Offsets are absolute from the start of the file.
            reader.BaseStream.Seek(file_position, SeekOrigin.Begin)
            iBytes = reader.ReadByte()

            ' Byte 0 continues into byte 1 when bit &H40 is set. Each later byte continues only if
            ' the previous one was taken and this one has bit &H80. Once the chain stops, the
            ' remaining slots are zeroed.
            For i = 0 To 4
                Select Case (i)
                    Case 0
                        ' Whichever branch runs, the first byte is stored and one more byte is
                        ' read ahead; the flag only decides whether that next byte belongs to the
                        ' value.
                        If ((iBytes And &H40) <> 0) Then

                            bytes(i) = iBytes
                            iBytes = reader.ReadByte()
                            iSignExtend = True

                        Else

                            bytes(i) = iBytes
                            iBytes = reader.ReadByte()
                            iSignExtend = False

                        End If
                    Case 1, 2, 3, 4
                        ' Boolean And Integer turns True into -1, so this is true only when a byte
                        ' is still expected and the looked-ahead byte has &H80 set; that byte is
                        ' taken and the chain continues.
                        If (iSignExtend And (iBytes And &H80)) Then

                            bytes(i) = iBytes
                            iBytes = reader.ReadByte()
                            iSignExtend = True

                        ElseIf (iSignExtend And Not (iBytes And &H80)) Then

                            bytes(i) = iBytes
                            iBytes = reader.ReadByte()
                            iSignExtend = False

                        Else

                            ' No byte is consumed here, so the byte read ahead stays unused and is
                            ' backed out after the loop.
                            bytes(i) = &H0
                            iSignExtend = False

                        End If
                End Select
            Next

            ' Every path reads exactly one byte beyond the last stored one, so the position is
            ' backed up by one. For example, 05 at offset 100 reads two bytes and gives 101; 41 02
            ' gives 102.
            new_file_position = reader.BaseStream.Position - 1
            Return CompactInt.DecompressedInt()

        Catch ex As Exception

            ' A failed read goes to read_import_table's Catch, which stops the table there.
            Throw

        Finally

            reader.Close()

        End Try
    End Function
#End Region

#Region "Read Integer from file"
    ''' <summary>
    ''' Reads a little-endian 32-bit integer at file_position and reports the following offset
    ''' through new_file_position, the same way as the compact reader.
    ''' </summary>
    Function read_integer_from_file(ByVal file_position As Integer) As Integer


        Dim reader As BinaryReader = New BinaryReader(File.OpenRead(txt_Path.Text + "\" + filename))


        Dim lli As Integer
        Try

            reader.BaseStream.Seek(file_position, SeekOrigin.Begin)
            lli = reader.ReadInt32
            ' No look-ahead here, so the stream position is already exactly four past
            ' file_position.
            new_file_position = reader.BaseStream.Position
            Return lli

        Catch ex As Exception

            Throw

        Finally

            reader.Close()

        End Try
    End Function
#End Region

#Region "Change My File"
    ''' <summary>
    ''' Selecting a map reruns the whole chain for it, ending with the dependency list in LB_Other.
    ''' </summary>
    Private Sub LB_Maps_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_Maps.SelectedIndexChanged


        Try

            ' Skips the "No Maps found" sentinel and the empty selection that a Clear produces.
            If LB_Maps.SelectedItem IsNot Nothing AndAlso LB_Maps.SelectedItem <> "No Maps found" Then
                filename = LB_Maps.SelectedItem.ToString
                ' step through all my functions and fill the screen textboxes
                read_map_file_header()
                read_name_table()
                read_import_table()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try
    End Sub
#End Region

#Region "Read in my enabled utfiles"
    ''' <summary>
    ''' Loads utfiles.txt into LB_Other and into the sorted, upper-cased Ignore_files_array. A
    ''' missing file leaves the array from the previous load, or Nothing if it was never loaded.
    ''' </summary>
    Sub read_ignore_files()
        Dim file_reader As StreamReader
        Dim line_of_text As String
        Dim pos As Integer
        Dim result As Integer

        Dim i As Integer
        Try
            LB_Other.Items.Clear()

            If System.IO.File.Exists("utfiles.txt") Then
                file_reader = New StreamReader("utfiles.txt")
                Try

                    ' The array starts with two slots and grows by one after each line, so it
                    ' always ends with one slot left unfilled.
                    ReDim Ignore_files_array(1)

                    i = 0
                    Do
                        line_of_text = file_reader.ReadLine()
                        If Not line_of_text Is Nothing Then
                            ' Everything from the first dot on is dropped, so "Botpack.u" and
                            ' "Botpack" both give "BOTPACK". Lines with no dot are kept whole.
                            pos = InStr(1, line_of_text, ".", vbTextCompare)
                            If pos > 0 Then
                                line_of_text = Mid$(line_of_text, 1, pos - 1)

                            End If
                            LB_Other.Items.Add(line_of_text.Trim)
                            ' Upper-casing here matches the ToUpper on import names in
                            ' store_external_files, which makes the comparison case-insensitive.
                            Ignore_files_array(i) = (line_of_text.ToUpper.Trim)
                            ReDim Preserve Ignore_files_array(i + 1)
                            i += 1
                        End If
                    Loop Until line_of_text Is Nothing
                    file_reader.Close()

                Finally

                    If (file_reader IsNot Nothing) Then file_reader.Dispose()

                End Try

                ' Sorting is what makes Array.BinarySearch in store_external_files valid; adding
                ' entries without re-sorting would break that lookup.
                System.Array.Sort(Ignore_files_array)

            Else


                ' Choosing Yes creates an empty file and returns before any array is built.
                result = MsgBox("Cannot find utfiles.txt. Create one?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "Ignore file error")

                If result = MsgBoxResult.Yes Then

                    System.IO.File.Create("utfiles.txt").Close()
                    Exit Sub
                End If

            End If


        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally
        End Try

    End Sub

#End Region

#Region "Here we store our external files"
    ''' <summary>
    ''' Picks the package-type imports out of ImportTable1 into external_files, dropping names on
    ''' the ignore list when chk_ignore_files is checked. It then always goes on to locate and show
    ''' them.
    ''' </summary>
    Sub store_external_files()
        Dim List_counter As Integer
        Dim my_search_index As Integer
        Dim external_file_instance As ExternalFilesTable
        List_counter = 0
        Try
            external_files.Clear()

            For Each import In ImportTable1
                ' Look for the .u or .unr and then look for files Ignore and show manually or auto add those ones.
                If import.CPName = "Core" And import.CNName = "Package" And import.IFlags = 0 Then '  this is for .u or .unr
                    ' A negative result means the name is not in the ignore list. For example,
                    ' "BOTPACK" in the list hides the import "Botpack".
                    my_search_index = Array.BinarySearch(Ignore_files_array, import.ONName.ToUpper)
                    ' the module level array contains all the files in my ini file
                    ' must make sure the array is sorted first

                    If my_search_index < 0 And chk_ignore_files.Checked = True Then
                        'write unique files to the array
                        external_file_instance.external_file_name = import.ONName
                        external_file_instance.external_file_path = ""
                        external_files.Insert(List_counter, external_file_instance)
                        List_counter += 1
                    End If
                    ' With ignoring off, every matching import is added no matter what the ignore
                    ' list holds.
                    If chk_ignore_files.Checked = False Then
                        'write files to the array
                        external_file_instance.external_file_name = import.ONName
                        external_file_instance.external_file_path = ""
                        external_files.Insert(List_counter, external_file_instance)
                        List_counter += 1
                    End If

                End If

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally

        End Try

        ' Runs even if building the list failed, so the location step always sees the latest
        ' external_files.
        find_those_files()


    End Sub
#End Region

#Region "Find those files do I or don't I exist"
    ''' <summary>
    ''' Looks for each dependency under its name plus a package extension in the map folder and in
    ''' sibling system, maps, textures, sounds and music folders. A hit sets external_file_path.
    ''' </summary>
    Public Sub find_those_files()
        Dim Search_path As String
        Dim UMaps_Path
        Dim System_Path
        Dim ET_Textures_Path
        Dim Sounds_Path
        Dim Music_Path
        Dim el_F As ExternalFilesTable
        Dim i As Integer
        Dim file_found As Boolean


        LB_Other.Items.Clear()
        ' With no dependencies, LB_Other stays empty and show_those_files is not called.
        If external_files.Count = 0 Then Exit Sub

        ' Keeps txt_Path up to and including its last directory separator ("\" on Windows, "/"
        ' under Mono), so the search happens beside the map folder. For example, "C:\UT\Maps"
        ' gives "C:\UT\" and then "C:\UT\system\". If txt_Path ends in a separator, the result is
        ' the map folder itself.
        Search_path = Mid$(txt_Path.Text, 1, InStrRev(txt_Path.Text, Path.DirectorySeparatorChar))

        System_Path = Search_path + "system\"
        UMaps_Path = Search_path + "maps\"
        ET_Textures_Path = Search_path + "textures\"
        Sounds_Path = Search_path + "sounds\"
        Music_Path = Search_path + "music\"

        Try
            ' Each existing candidate overwrites the previous one, so the last hit in check order
            ' wins. For example, Foo.u in both the map folder and system keeps the system path.
            For i = 0 To external_files.Count - 1

                file_found = False

                ' if files in the current map dir
                el_F = external_files(i)

                ' The map-folder checks try all five extensions; each sibling folder is checked
                ' only for its own extension.
                If System.IO.File.Exists(txt_Path.Text + "\" + el_F.external_file_name.Trim() + ".u") Then
                    el_F.external_file_path = (txt_Path.Text + "\" + el_F.external_file_name.Trim() + ".u")
                    file_found = True
                End If

                If System.IO.File.Exists(txt_Path.Text + "\" + el_F.external_file_name.Trim() + ".unr") Then
                    el_F.external_file_path = (txt_Path.Text + "\" + el_F.external_file_name.Trim() + ".unr")
                    file_found = True
                End If

                If System.IO.File.Exists(txt_Path.Text + "\" + el_F.external_file_name.Trim() + ".utx") Then
                    el_F.external_file_path = (txt_Path.Text + "\" + el_F.external_file_name.Trim() + ".utx")
                    file_found = True
                End If

                If System.IO.File.Exists(txt_Path.Text + "\" + el_F.external_file_name.Trim() + ".uax") Then
                    el_F.external_file_path = (txt_Path.Text + "\" + el_F.external_file_name.Trim() + ".uax")
                    file_found = True
                End If

                If System.IO.File.Exists(txt_Path.Text + "\" + el_F.external_file_name.Trim() + ".umx") Then
                    el_F.external_file_path = (txt_Path.Text + "\" + el_F.external_file_name.Trim() + ".umx")
                    file_found = True
                End If
                ' if files in the other dirs
                If System.IO.File.Exists(System_Path & el_F.external_file_name.Trim() & ".u") Then
                    el_F.external_file_path = (System_Path & el_F.external_file_name.Trim() & ".u")
                    file_found = True
                End If

                If System.IO.File.Exists(UMaps_Path & el_F.external_file_name.Trim() & ".unr") Then
                    el_F.external_file_path = (UMaps_Path & el_F.external_file_name.Trim() & ".unr")
                    file_found = True
                End If

                If System.IO.File.Exists(ET_Textures_Path & el_F.external_file_name.Trim() & ".utx") Then
                    el_F.external_file_path = (ET_Textures_Path & el_F.external_file_name.Trim() & ".utx")
                    file_found = True
                End If

                If System.IO.File.Exists(Sounds_Path & el_F.external_file_name.Trim() & ".uax") Then
                    el_F.external_file_path = (Sounds_Path & el_F.external_file_name.Trim() & ".uax")
                    file_found = True
                End If
                If System.IO.File.Exists(Music_Path & el_F.external_file_name.Trim() & ".umx") Then
                    el_F.external_file_path = (Music_Path & el_F.external_file_name.Trim() & ".umx")
                    file_found = True
                End If

                ' el_F is a copy of a structure taken from the list, so the updated copy has to be
                ' put back at the same index to change the stored entry.
                If file_found Then
                    external_files.RemoveAt(i)
                    external_files.Insert(i, el_F)
                    file_found = False
                End If
            Next
            ' Called only after all entries are resolved, so the display shows the final paths.
            show_those_files()

        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub
#End Region

#Region "show_those_files"
    ''' <summary>
    ''' Writes the current dependency list into LB_Other without searching again.
    ''' </summary>
    Sub show_those_files()
        Dim my_external_file As ExternalFilesTable
        Try
            LB_Other.Items.Clear()


            For Each my_external_file In external_files
                ' Unfound names appear as "Cannot find file X.?"; Btn_add_to_ignore_Click relies
                ' on that exact prefix.
                If my_external_file.external_file_path <> "" Then
                    LB_Other.Items.Add(my_external_file.external_file_path)
                Else
                    LB_Other.Items.Add("Cannot find file " & my_external_file.external_file_name & ".?")
                End If
            Next my_external_file


        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally

        End Try


    End Sub

#End Region

#Region "Zip it up"
    ''' <summary>
    ''' Writes the selected map and every located dependency into one zip named after the map, in
    ''' the zip folder. The option buttons choose the folder layout inside the archive.
    ''' </summary>
    Sub zip_it_up()


        Dim n As String = txt_Path.Text.Trim
        Dim filenames() As String
        Dim whatyousay As MsgBoxResult
        Dim myzipsoutput As ZipOutputStream


        If n.Length = 0 Then
            MessageBox.Show("Please specify a directory")
            Exit Sub
        End If

        If System.IO.Directory.Exists(n) = False Then
            MessageBox.Show(n, "Directory not found")
            Exit Sub
        End If

        ' Drops the last four characters, the ".unr" extension, so "CTF-Face.unr" becomes
        ' "CTF-Face.zip".
        Dim zfile As String = Mid$(LB_Maps.SelectedItem.ToString, 1, Len(LB_Maps.SelectedItem.ToString) - 4) + ".zip"
        If zfile.Length = 0 Then
            MessageBox.Show("No name specified", "Zip file name error")
            Exit Sub
        End If

        ' An existing zip of the same name is sent to the Recycle Bin only after the user
        ' confirms; otherwise nothing is written.
        If System.IO.File.Exists(txt_zip_path.Text.Trim + "\" + zfile) Then
            whatyousay = MsgBox("File Already Exists! Delete Existing File and continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "Zip file name error")
            If whatyousay = MsgBoxResult.Yes Then
                My.Computer.FileSystem.DeleteFile(txt_zip_path.Text.Trim + "\" + zfile _
                , Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)

            Else
                Exit Sub
            End If

        End If

        filenames = System.IO.Directory.GetFiles(n)
        ' With no zip folder set, the user picks one first. The settings are saved only when a map
        ' path is also set.
        If txt_zip_path.Text.Trim <> "" Then
            myzipsoutput = New ZipOutputStream(File.Create(txt_zip_path.Text.Trim + "\" + zfile))
        Else
            FolderBrowserDialog1.ShowDialog()
            txt_zip_path.Text = FolderBrowserDialog1.SelectedPath
            If txt_Path.Text <> "" Then
                write_reg_key()
            End If
            myzipsoutput = New ZipOutputStream(File.Create(txt_zip_path.Text.Trim + "\" + zfile))

        End If


        Dim Fs As System.IO.FileStream
        Dim buffer() As Byte
        Dim ze As ZipEntry

        ' Maximum compression level from SharpZipLib's Deflater, applied to every entry.
        myzipsoutput.SetLevel(Compression.Deflater.BEST_COMPRESSION)
        Try

            ' The whole file is read into memory and written as a single entry.
            Fs = File.OpenRead(txt_Path.Text + "\" + filename)
            ReDim buffer(Fs.Length - 1)

            Lbl_status.Text = ""
            ProgressBar1.Minimum = 0
            ' One step for the map plus one for each entry in external_files, which matches the
            ' LB_Other item count while LB_Other shows the dependency list.
            ProgressBar1.Maximum = LB_Other.Items.Count
            ProgressBar1.Value = 0
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True

            ProgressBar1.PerformStep()


            Fs.Read(buffer, 0, buffer.Length)

            ' Option 1 places the map under Maps\; option 2 stores it with no folder.
            If zip_option_1.Checked Then
                ze = New ZipEntry("Maps" + "\" + Path.GetFileName(filename))

            Else
                If zip_option_2.Checked Then

                    ze = New ZipEntry(Path.GetFileName(filename))
                Else

                    ' "As Source" drops the root of the map path, a drive prefix such as "C:\" on
                    ' Windows or "/" under Mono. "C:\UT\Maps" becomes "UT\Maps".
                    ze = New ZipEntry(Mid(txt_Path.Text, Path.GetPathRoot(txt_Path.Text).Length + 1) + "\" & filename)
                End If

            End If
            ' Entries are stamped with the time of zipping rather than the file's own date.
            ze.DateTime = DateTime.Now
            ze.Size = Fs.Length


            Fs.Close()
            myzipsoutput.PutNextEntry(ze)
            myzipsoutput.Write(buffer, 0, buffer.Length)

            Dim my_external_file As ExternalFilesTable
            ' Dependencies with no found path are skipped but still advance the progress bar.
            For Each my_external_file In external_files
                ProgressBar1.PerformStep()

                If Not my_external_file.external_file_path = "" Then

                    Fs = File.OpenRead(my_external_file.external_file_path)
                    ReDim buffer(Fs.Length - 1)

                    Fs.Read(buffer, 0, buffer.Length)
                    If zip_option_1.Checked Then

                        ' find_those_files only ever stores these five lowercase extensions, so
                        ' one case always matches.
                        Dim my_Extension = Mid$(my_external_file.external_file_path, InStrRev(my_external_file.external_file_path, ".") + 1)
                        Select Case my_Extension
                            Case "u"
                                ze = New ZipEntry("System" + "\" & Path.GetFileName(my_external_file.external_file_path))
                            Case "utx"
                                ze = New ZipEntry("Textures" + "\" & Path.GetFileName(my_external_file.external_file_path))
                            Case "uax"
                                ze = New ZipEntry("Sounds" + "\" & Path.GetFileName(my_external_file.external_file_path))
                            Case "umx"
                                ze = New ZipEntry("Music" + "\" & Path.GetFileName(my_external_file.external_file_path))
                            Case "unr"
                                ze = New ZipEntry("Maps" + "\" & Path.GetFileName(my_external_file.external_file_path))
                        End Select

                    Else
                        If zip_option_2.Checked Then

                            ze = New ZipEntry(Path.GetFileName(my_external_file.external_file_path))
                        Else
                            ' Same root-stripping as for the map; for example "C:\UT\System\Foo.u"
                            ' becomes "UT\System\Foo.u".
                            ze = New ZipEntry(Mid(my_external_file.external_file_path, Path.GetPathRoot(my_external_file.external_file_path).Length + 1))

                        End If

                    End If
                    ze.DateTime = DateTime.Now
                    ze.Size = Fs.Length


                    Fs.Close()
                    myzipsoutput.PutNextEntry(ze)
                    myzipsoutput.Write(buffer, 0, buffer.Length)
                End If

            Next

            ' Finish writes the zip's central directory, without which the archive cannot be read.
            myzipsoutput.Finish()
            myzipsoutput.Close()

            Lbl_status.Text = "Zipping Complete"
            ProgressBar1.Visible = False

        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally

            ' Closing again is harmless, so after an error the package and the zip are released too.
            If Fs IsNot Nothing Then Fs.Close()
            myzipsoutput.Close()

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Adds the selected LB_Other entry to utfiles.txt, reloads the ignore list and rebuilds the
    ''' dependency list so the entry drops out at once.
    ''' </summary>
    Private Sub Btn_add_to_ignore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_add_to_ignore.Click
        Dim my_stringy As String
        Try
            ' 17 is the length of "Cannot find file "; InStr returns 1, so the text starts at
            ' character 18, the name. "Cannot find file Foo.?" gives "Foo.?", which
            ' read_ignore_files cuts at the dot to "FOO".
            If LB_Other.SelectedItem.ToString.StartsWith("Cannot find file ") Then
                my_stringy = Mid$(LB_Other.SelectedItem.ToString, InStr(LB_Other.SelectedItem.ToString, "Cannot find file ") + 17)
            Else
                ' For a found file, only the part after the last backslash is kept; for example
                ' "C:\UT\System\Foo.u" gives "Foo.u".
                my_stringy = Mid$(LB_Other.SelectedItem.ToString, InStrRev(LB_Other.SelectedItem.ToString, "\") + 1)
            End If

            If chk_debug.Checked Then MsgBox(my_stringy)

            ' Appends on a new line, so the previous last line does not need its own line break.
            My.Computer.FileSystem.WriteAllText("utfiles.txt", ControlChars.NewLine + my_stringy, True)
            read_ignore_files()


            ' Rebuilds external_files from the current ImportTable1 with the new ignore list; the
            ' map file is not read again.
            store_external_files()


        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally

        End Try
    End Sub

    Private Sub btn_zip_up_files_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zip_up_files.Click
        zip_it_up()

    End Sub

    ''' <summary>
    ''' Toggling ignoring rebuilds the dependency list from the imports already loaded.
    ''' </summary>
    Private Sub chk_ignore_files_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_ignore_files.CheckedChanged
        store_external_files()

    End Sub

    Private Sub chk_show_ignore_files_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_show_ignore_files.CheckedChanged
        ' While the ignore list is shown, adding is disabled because the selection would be an
        ' ignore entry, not a dependency.
        If chk_show_ignore_files.Checked = True Then
            read_ignore_files()
            Lbl_other.Text = "Files to ignore with or without extension"
            Btn_add_to_ignore.Enabled = False
        Else
            show_those_files()
            Lbl_other.Text = "Other File(s) for this map:"
            Btn_add_to_ignore.Enabled = True
        End If

    End Sub

#Region "Create Redirects"
    ''' <summary>
    ''' Compresses the selected map and each located dependency with ucc.exe, then moves each
    ''' resulting .uz file into the redirects folder.
    ''' </summary>
    Private Sub btn_create_redirects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_create_redirects.Click
        ProgressBar1.Minimum = 0
        ' Progress bar sized from the LB_Other count, like the zip progress.
        ProgressBar1.Maximum = LB_Other.Items.Count
        ProgressBar1.Step = 1
        ProgressBar1.Value = 0
        Lbl_status.Text = ""
        Dim my_external_file As ExternalFilesTable
        Dim i As Integer


        Try
            ' Checked again here because the UT path box can be edited after the button was
            ' enabled.
            If Not System.IO.File.Exists(Txt_UT_Path.Text + "\system\ucc.exe") Then
                MessageBox.Show("File " + Chr(34) + "system\ucc.exe" + Chr(34) + " not found. Please select the UT folder")
                Exit Sub
            End If
            ProgressBar1.Visible = True
            ProgressBar1.PerformStep()
            ' Shell waits for ucc.exe to exit, up to 100000 ms, before moving on, so the .uz file
            ' should exist when the move runs.
            i = Shell(Chr(34) + Txt_UT_Path.Text + "\system\ucc.exe" + Chr(34) + " compress " + Chr(34) + txt_Path.Text + "\" + LB_Maps.SelectedItem.ToString + Chr(34), AppWinStyle.MinimizedNoFocus, True, 100000)

            ' File.Move throws if the target exists, so an older .uz in the redirects folder is
            ' deleted first.
            If System.IO.File.Exists(txt_redirects_path.Text + "\" + LB_Maps.SelectedItem.ToString + ".uz") Then System.IO.File.Delete(txt_redirects_path.Text + "\" + LB_Maps.SelectedItem.ToString + ".uz")
            ' ucc.exe writes its output beside the source with ".uz" appended, for example
            ' "CTF-Face.unr" gives "CTF-Face.unr.uz".
            System.IO.File.Move(txt_Path.Text + "\" + LB_Maps.SelectedItem.ToString + ".uz", txt_redirects_path.Text + "\" + LB_Maps.SelectedItem.ToString + ".uz")

            ' Only dependencies with a found path are compressed; unfound names are skipped.
            For Each my_external_file In external_files
                If Not my_external_file.external_file_path = "" Then
                    ProgressBar1.PerformStep()
                    i = Shell(Chr(34) + Txt_UT_Path.Text + "\system\ucc.exe" + Chr(34) + " compress " + Chr(34) + my_external_file.external_file_path + Chr(34), AppWinStyle.MinimizedNoFocus, True, 100000)
                    ' The target name is the source file name after its last backslash plus ".uz".
                    If System.IO.File.Exists(txt_redirects_path.Text + "\" + Mid$(my_external_file.external_file_path, InStrRev(my_external_file.external_file_path, "\") + 1) + ".uz") Then System.IO.File.Delete(txt_redirects_path.Text + "\" + Mid$(my_external_file.external_file_path, InStrRev(my_external_file.external_file_path, "\") + 1) + ".uz")
                    System.IO.File.Move(my_external_file.external_file_path + ".uz", txt_redirects_path.Text + "\" + Mid$(my_external_file.external_file_path, InStrRev(my_external_file.external_file_path, "\") + 1) + ".uz")
                End If
            Next
            Lbl_status.Text = "Finished Creating Redirects"
            ProgressBar1.Visible = False

        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally

        End Try
    End Sub
#End Region

#Region "Redirects Browse"
    Private Sub btn_redirects_browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_redirects_browse.Click

        Try
            FolderBrowserDialog1.ShowDialog()
            txt_redirects_path.Text = FolderBrowserDialog1.SelectedPath
            ' A cancelled dialog that leaves the box empty does not overwrite the saved settings.
            If txt_redirects_path.Text <> "" Then write_reg_key()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try
    End Sub
#End Region

#Region "Zip path Browse"
    Private Sub btn_zip_path_browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zip_path_browse.Click

        Try
            FolderBrowserDialog1.ShowDialog()
            txt_zip_path.Text = FolderBrowserDialog1.SelectedPath
            ' Unlike the other browse buttons, this one saves only when the map path is set.
            If txt_Path.Text <> "" Then
                write_reg_key()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try
    End Sub
#End Region

#Region "Browse for my UT game path"
    Private Sub Btn_browse_ut_path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_browse_ut_path.Click

        Try
            FolderBrowserDialog1.ShowDialog()
            Txt_UT_Path.Text = FolderBrowserDialog1.SelectedPath
            If Txt_UT_Path.Text <> "" Then write_reg_key()
            If Not System.IO.File.Exists(Txt_UT_Path.Text + "\system\ucc.exe") Then
                btn_create_redirects.Enabled = False
            Else
                btn_create_redirects.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try
    End Sub
#End Region

#Region "Don't know what .Net did that causes this bug"
    ''' <summary>
    ''' Every keystroke in the search box rescans the map folder with the new pattern.
    ''' </summary>
    Private Sub Txt_psearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_psearch.TextChanged
        Get_UT_Maps()
    End Sub
#End Region

#Region "Update my sFTP file list"
    ''' <summary>
    ''' Queues the selected map and its found dependencies for the UT server, and any matching .uz
    ''' files already in the redirects folder for the redirect server.
    ''' </summary>
    Private Sub BTN_Add_MAPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Add_MAPS.Click
        Dim my_external_file As ExternalFilesTable

        Try
            LB_files_upload_ut.Items.Add(txt_Path.Text + "\" + LB_Maps.SelectedItem.ToString)

            ' A map's .uz is queued only if redirects were created earlier for it.
            If System.IO.File.Exists(txt_redirects_path.Text + "\" + LB_Maps.SelectedItem.ToString + ".uz") Then LB_files_upload_redirect.Items.Add(txt_redirects_path.Text + "\" + LB_Maps.SelectedItem.ToString + ".uz")
            ' Entries with no found path add nothing to the UT list and are still checked for a
            ' .uz.
            For Each my_external_file In external_files
                If Not my_external_file.external_file_path = "" Then
                    ProgressBar1.PerformStep()
                    LB_files_upload_ut.Items.Add(my_external_file.external_file_path)
                End If

                ' Uses the same name rule as btn_create_redirects_Click, so the .uz files it
                ' produced are the ones found here.
                If System.IO.File.Exists(txt_redirects_path.Text + "\" + Mid$(my_external_file.external_file_path, InStrRev(my_external_file.external_file_path, "\") + 1) + ".uz") Then LB_files_upload_redirect.Items.Add(txt_redirects_path.Text + "\" + Mid$(my_external_file.external_file_path, InStrRev(my_external_file.external_file_path, "\") + 1) + ".uz")
            Next

            Lbl_status.Text = "Map " + LB_Maps.SelectedItem.ToString + " added"
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try

    End Sub
#End Region

#Region "Clear my lists"

    Private Sub BTN_Clear_UT_files_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Clear_UT_files.Click
        LB_files_upload_ut.Items.Clear()
    End Sub

    Private Sub BTN_Clear_redirects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Clear_redirects.Click
        LB_files_upload_redirect.Items.Clear()
    End Sub
#End Region

#Region "Add and remove files in my FTP lists"
    Private Sub BTN_UT_ADD_Files_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UT_ADD_Files.Click
        add_files_to_list(LB_files_upload_ut)
    End Sub

    Private Sub BTN_Add_Files_Redirect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Add_Files_Redirect.Click
        add_files_to_list(LB_files_upload_redirect)
    End Sub

    ''' <summary>
    ''' Adds the chosen local files to the given upload list. Cancelling adds nothing, and the
    ''' dialog is always disposed.
    ''' </summary>
    Sub add_files_to_list(ByVal my_list As ListBox)
        Dim my_dialog As New OpenFileDialog
        Try
            my_dialog.Multiselect = True
            ' Multiselect lets several files be added in one pass; FileNames holds full paths.
            If my_dialog.ShowDialog() = DialogResult.OK Then my_list.Items.AddRange(my_dialog.FileNames)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            my_dialog.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the selected entry; with no selection, SelectedIndex is -1 and nothing happens.
    ''' </summary>
    Private Sub BTN_Remove_UT_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Remove_UT_file.Click
        If LB_files_upload_ut.SelectedIndex >= 0 Then LB_files_upload_ut.Items.RemoveAt(LB_files_upload_ut.SelectedIndex)
    End Sub

    Private Sub BTN_Remove_Redirect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Remove_Redirect.Click
        If LB_files_upload_redirect.SelectedIndex >= 0 Then LB_files_upload_redirect.Items.RemoveAt(LB_files_upload_redirect.SelectedIndex)
    End Sub
#End Region

#Region "FTP my files"
    Private Sub BTN_ftp_to_UT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ftp_to_UT.Click
        ftp_files(LB_files_upload_ut, TXT_UT_Server.Text.Trim, TXT_UT_Username.Text, Txt_ut_password.Text)
    End Sub

    Private Sub BTN_ftp_redirects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ftp_redirects.Click
        ftp_files(LB_files_upload_redirect, TXT_Redirect_Server.Text.Trim, TXT_Redirects_Username.Text, Txt_redirect_password.Text)
    End Sub

    ''' <summary>
    ''' Uploads each file of my_list under its own name into the folder that server names as an
    ''' ftp:// address. A name that the folder already holds follows the Duplicate Files choice.
    ''' </summary>
    Sub ftp_files(ByVal my_list As ListBox, ByVal server As String, ByVal username As String, ByVal password As String)
        ' Server names taken once, before any upload, so duplicate checks use that snapshot and
        ' not files uploaded in this run.
        Dim remote_files As List(Of String)
        Dim remote_name As String
        Dim my_client As New System.Net.WebClient
        Try
            Lbl_status.Text = ""
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = my_list.Items.Count
            ProgressBar1.Step = 1
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True

            my_client.Credentials = New System.Net.NetworkCredential(username, password)
            ' A listing failure goes to the Catch before any file is sent.
            remote_files = list_remote_files(server, username, password)
            For Each local_file As String In my_list.Items
                ProgressBar1.PerformStep()
                remote_name = Path.GetFileName(local_file)
                ' Contains is an exact, case-sensitive match on the name-list lines.
                If remote_files.Contains(remote_name) Then
                    ' Three duplicate modes: never overwrite skips, ask prompts per file, and any
                    ' other choice uploads over the server copy.
                    If RB_NO_Overwrite.Checked Then Continue For
                    If RB_Ask.Checked AndAlso MsgBox(remote_name + " is already on the server. Overwrite it?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Duplicate file") <> MsgBoxResult.Yes Then Continue For
                End If
                my_client.UploadFile(server.TrimEnd("/"c) + "/" + remote_name, local_file)
            Next
            Lbl_status.Text = "Finished FTP Files"
            ProgressBar1.Visible = False

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            my_client.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The names in the server folder (an ftp:// address), from the server's name list.
    ''' </summary>
    Function list_remote_files(ByVal server As String, ByVal username As String, ByVal password As String) As List(Of String)
        Dim request As System.Net.FtpWebRequest = System.Net.WebRequest.Create(server)
        Dim remote_files As New List(Of String)
        Dim line_of_text As String

        ' ListDirectory is the FTP name-list command, which sends back one name per line with no
        ' details.
        request.Method = System.Net.WebRequestMethods.Ftp.ListDirectory
        request.Credentials = New System.Net.NetworkCredential(username, password)
        ' Using disposes both the response and the reader even if reading fails.
        Using response As System.Net.WebResponse = request.GetResponse(), file_reader As New StreamReader(response.GetResponseStream())
            line_of_text = file_reader.ReadLine()
            Do Until line_of_text Is Nothing
                remote_files.Add(line_of_text)
                line_of_text = file_reader.ReadLine()
            Loop
        End Using
        Return remote_files
    End Function
#End Region

#Region "Server Browser"
    ''' <summary>
    ''' Offers the two server addresses of the FTP Maps tab: the UT game server, then the redirect
    ''' server. They are filled in as the boxes change, since Mono opens no empty drop-down list.
    ''' </summary>
    Private Sub Server_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_UT_Server.TextChanged, TXT_Redirect_Server.TextChanged
        ' Clearing the items resets the selection, so index 0 is always the UT server and index 1
        ' the redirect server.
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add(TXT_UT_Server.Text.Trim)
        ComboBox1.Items.Add(TXT_Redirect_Server.Text.Trim)
    End Sub

    ''' <summary>
    ''' Lists the remote folder named in ComboBox1, so an address typed by hand also works.
    ''' </summary>
    Private Sub BTN_Connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Connect.Click
        Try
            LB_Remote_Files.Items.Clear()
            ' Index 1 uses the redirect credentials; index 0 or a typed address (index -1) uses
            ' the UT credentials.
            If ComboBox1.SelectedIndex = 1 Then
                LB_Remote_Files.Items.AddRange(list_remote_files(ComboBox1.Text.Trim, TXT_Redirects_Username.Text, Txt_redirect_password.Text).ToArray)
            Else
                LB_Remote_Files.Items.AddRange(list_remote_files(ComboBox1.Text.Trim, TXT_UT_Username.Text, Txt_ut_password.Text).ToArray)
            End If
            Lbl_status.Text = "Connected to " + ComboBox1.Text
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try
    End Sub
#End Region
End Class
