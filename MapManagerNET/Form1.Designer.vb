<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Tab_Maps = New System.Windows.Forms.TabPage()
        Me.BTN_Add_MAPS = New System.Windows.Forms.Button()
        Me.Txt_psearch = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_browse_ut_path = New System.Windows.Forms.Button()
        Me.Txt_UT_Path = New System.Windows.Forms.TextBox()
        Me.lbl_UT_Path = New System.Windows.Forms.Label()
        Me.GB_zip_paths = New System.Windows.Forms.GroupBox()
        Me.zip_option_3 = New System.Windows.Forms.RadioButton()
        Me.zip_option_2 = New System.Windows.Forms.RadioButton()
        Me.zip_option_1 = New System.Windows.Forms.RadioButton()
        Me.chk_show_ignore_files = New System.Windows.Forms.CheckBox()
        Me.chk_ignore_files = New System.Windows.Forms.CheckBox()
        Me.chk_debug = New System.Windows.Forms.CheckBox()
        Me.btn_create_redirects = New System.Windows.Forms.Button()
        Me.btn_zip_up_files = New System.Windows.Forms.Button()
        Me.btn_redirects_browse = New System.Windows.Forms.Button()
        Me.lbl_redirects_path = New System.Windows.Forms.Label()
        Me.txt_redirects_path = New System.Windows.Forms.TextBox()
        Me.btn_zip_path_browse = New System.Windows.Forms.Button()
        Me.lbl_zip_path = New System.Windows.Forms.Label()
        Me.txt_zip_path = New System.Windows.Forms.TextBox()
        Me.Btn_add_to_ignore = New System.Windows.Forms.Button()
        Me.Lbl_other = New System.Windows.Forms.Label()
        Me.LB_Other = New System.Windows.Forms.ListBox()
        Me.cmbo_filter = New System.Windows.Forms.ComboBox()
        Me.Lbl_Filter = New System.Windows.Forms.Label()
        Me.lbl_Files = New System.Windows.Forms.Label()
        Me.LB_Maps = New System.Windows.Forms.ListBox()
        Me.btn_browse_path = New System.Windows.Forms.Button()
        Me.lbl_Path = New System.Windows.Forms.Label()
        Me.txt_Path = New System.Windows.Forms.TextBox()
        Me.Tab_FTP = New System.Windows.Forms.TabPage()
        Me.BTN_UT_ADD_Files = New System.Windows.Forms.Button()
        Me.TXT_Redirects_Username = New System.Windows.Forms.TextBox()
        Me.Lbl_redirect_username = New System.Windows.Forms.Label()
        Me.TXT_UT_Username = New System.Windows.Forms.TextBox()
        Me.lbl_ut_username = New System.Windows.Forms.Label()
        Me.BTN_Clear_UT_files = New System.Windows.Forms.Button()
        Me.BTN_Clear_redirects = New System.Windows.Forms.Button()
        Me.BTN_Add_Files_Redirect = New System.Windows.Forms.Button()
        Me.BTN_ftp_redirects = New System.Windows.Forms.Button()
        Me.BTN_ftp_to_UT = New System.Windows.Forms.Button()
        Me.BTN_Remove_Redirect = New System.Windows.Forms.Button()
        Me.GRB_Duplicate_files = New System.Windows.Forms.GroupBox()
        Me.RB_Overwrite = New System.Windows.Forms.RadioButton()
        Me.RB_Ask = New System.Windows.Forms.RadioButton()
        Me.RB_NO_Overwrite = New System.Windows.Forms.RadioButton()
        Me.BTN_Remove_UT_file = New System.Windows.Forms.Button()
        Me.Lbl_files_redirect = New System.Windows.Forms.Label()
        Me.LB_files_upload_redirect = New System.Windows.Forms.ListBox()
        Me.Lbl_files_ut = New System.Windows.Forms.Label()
        Me.LB_files_upload_ut = New System.Windows.Forms.ListBox()
        Me.Txt_redirect_password = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TXT_Redirect_Server = New System.Windows.Forms.TextBox()
        Me.Lbl_redirect = New System.Windows.Forms.Label()
        Me.Txt_ut_password = New System.Windows.Forms.TextBox()
        Me.Lbl_ut_password = New System.Windows.Forms.Label()
        Me.TXT_UT_Server = New System.Windows.Forms.TextBox()
        Me.Lbl_ut_server = New System.Windows.Forms.Label()
        Me.Tab_Server = New System.Windows.Forms.TabPage()
        Me.BTN_Connect = New System.Windows.Forms.Button()
        Me.Lbl_choose_server = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LB_Remote_Files = New System.Windows.Forms.ListBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Lbl_status = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.Tab_Maps.SuspendLayout()
        Me.GB_zip_paths.SuspendLayout()
        Me.Tab_FTP.SuspendLayout()
        Me.GRB_Duplicate_files.SuspendLayout()
        Me.Tab_Server.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab_Maps)
        Me.TabControl1.Controls.Add(Me.Tab_FTP)
        Me.TabControl1.Controls.Add(Me.Tab_Server)
        Me.TabControl1.Location = New System.Drawing.Point(0, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(884, 574)
        Me.TabControl1.TabIndex = 0
        '
        'Tab_Maps
        '
        Me.Tab_Maps.Controls.Add(Me.BTN_Add_MAPS)
        Me.Tab_Maps.Controls.Add(Me.Txt_psearch)
        Me.Tab_Maps.Controls.Add(Me.Label2)
        Me.Tab_Maps.Controls.Add(Me.Btn_browse_ut_path)
        Me.Tab_Maps.Controls.Add(Me.Txt_UT_Path)
        Me.Tab_Maps.Controls.Add(Me.lbl_UT_Path)
        Me.Tab_Maps.Controls.Add(Me.GB_zip_paths)
        Me.Tab_Maps.Controls.Add(Me.chk_show_ignore_files)
        Me.Tab_Maps.Controls.Add(Me.chk_ignore_files)
        Me.Tab_Maps.Controls.Add(Me.chk_debug)
        Me.Tab_Maps.Controls.Add(Me.btn_create_redirects)
        Me.Tab_Maps.Controls.Add(Me.btn_zip_up_files)
        Me.Tab_Maps.Controls.Add(Me.btn_redirects_browse)
        Me.Tab_Maps.Controls.Add(Me.lbl_redirects_path)
        Me.Tab_Maps.Controls.Add(Me.txt_redirects_path)
        Me.Tab_Maps.Controls.Add(Me.btn_zip_path_browse)
        Me.Tab_Maps.Controls.Add(Me.lbl_zip_path)
        Me.Tab_Maps.Controls.Add(Me.txt_zip_path)
        Me.Tab_Maps.Controls.Add(Me.Btn_add_to_ignore)
        Me.Tab_Maps.Controls.Add(Me.Lbl_other)
        Me.Tab_Maps.Controls.Add(Me.LB_Other)
        Me.Tab_Maps.Controls.Add(Me.cmbo_filter)
        Me.Tab_Maps.Controls.Add(Me.Lbl_Filter)
        Me.Tab_Maps.Controls.Add(Me.lbl_Files)
        Me.Tab_Maps.Controls.Add(Me.LB_Maps)
        Me.Tab_Maps.Controls.Add(Me.btn_browse_path)
        Me.Tab_Maps.Controls.Add(Me.lbl_Path)
        Me.Tab_Maps.Controls.Add(Me.txt_Path)
        Me.Tab_Maps.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Maps.Name = "Tab_Maps"
        Me.Tab_Maps.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Maps.Size = New System.Drawing.Size(876, 548)
        Me.Tab_Maps.TabIndex = 0
        Me.Tab_Maps.Text = "UT Maps"
        Me.Tab_Maps.UseVisualStyleBackColor = True
        '
        'BTN_Add_MAPS
        '
        Me.BTN_Add_MAPS.Location = New System.Drawing.Point(686, 522)
        Me.BTN_Add_MAPS.Name = "BTN_Add_MAPS"
        Me.BTN_Add_MAPS.Size = New System.Drawing.Size(166, 23)
        Me.BTN_Add_MAPS.TabIndex = 28
        Me.BTN_Add_MAPS.Text = "Add Map and Files to FTP List"
        Me.BTN_Add_MAPS.UseVisualStyleBackColor = True
        '
        'Txt_psearch
        '
        Me.Txt_psearch.Location = New System.Drawing.Point(274, 59)
        Me.Txt_psearch.Name = "Txt_psearch"
        Me.Txt_psearch.Size = New System.Drawing.Size(117, 20)
        Me.Txt_psearch.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(196, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Partial String :"
        '
        'Btn_browse_ut_path
        '
        Me.Btn_browse_ut_path.Location = New System.Drawing.Point(489, 5)
        Me.Btn_browse_ut_path.Name = "Btn_browse_ut_path"
        Me.Btn_browse_ut_path.Size = New System.Drawing.Size(75, 23)
        Me.Btn_browse_ut_path.TabIndex = 25
        Me.Btn_browse_ut_path.Text = "Browse"
        Me.Btn_browse_ut_path.UseVisualStyleBackColor = True
        '
        'Txt_UT_Path
        '
        Me.Txt_UT_Path.Location = New System.Drawing.Point(69, 7)
        Me.Txt_UT_Path.Name = "Txt_UT_Path"
        Me.Txt_UT_Path.Size = New System.Drawing.Size(414, 20)
        Me.Txt_UT_Path.TabIndex = 24
        '
        'lbl_UT_Path
        '
        Me.lbl_UT_Path.AutoSize = True
        Me.lbl_UT_Path.Location = New System.Drawing.Point(8, 10)
        Me.lbl_UT_Path.Name = "lbl_UT_Path"
        Me.lbl_UT_Path.Size = New System.Drawing.Size(53, 13)
        Me.lbl_UT_Path.TabIndex = 23
        Me.lbl_UT_Path.Text = "UT Path :"
        '
        'GB_zip_paths
        '
        Me.GB_zip_paths.Controls.Add(Me.zip_option_3)
        Me.GB_zip_paths.Controls.Add(Me.zip_option_2)
        Me.GB_zip_paths.Controls.Add(Me.zip_option_1)
        Me.GB_zip_paths.Location = New System.Drawing.Point(69, 506)
        Me.GB_zip_paths.Name = "GB_zip_paths"
        Me.GB_zip_paths.Size = New System.Drawing.Size(280, 36)
        Me.GB_zip_paths.TabIndex = 22
        Me.GB_zip_paths.TabStop = False
        Me.GB_zip_paths.Text = "Zip file internal paths :"
        '
        'zip_option_3
        '
        Me.zip_option_3.AutoSize = True
        Me.zip_option_3.Location = New System.Drawing.Point(186, 15)
        Me.zip_option_3.Name = "zip_option_3"
        Me.zip_option_3.Size = New System.Drawing.Size(74, 17)
        Me.zip_option_3.TabIndex = 2
        Me.zip_option_3.Text = "As Source"
        Me.zip_option_3.UseVisualStyleBackColor = True
        '
        'zip_option_2
        '
        Me.zip_option_2.AutoSize = True
        Me.zip_option_2.Location = New System.Drawing.Point(94, 15)
        Me.zip_option_2.Name = "zip_option_2"
        Me.zip_option_2.Size = New System.Drawing.Size(86, 17)
        Me.zip_option_2.TabIndex = 1
        Me.zip_option_2.Text = "Single Folder"
        Me.zip_option_2.UseVisualStyleBackColor = True
        '
        'zip_option_1
        '
        Me.zip_option_1.AutoSize = True
        Me.zip_option_1.Checked = True
        Me.zip_option_1.Location = New System.Drawing.Point(6, 15)
        Me.zip_option_1.Name = "zip_option_1"
        Me.zip_option_1.Size = New System.Drawing.Size(82, 17)
        Me.zip_option_1.TabIndex = 0
        Me.zip_option_1.TabStop = True
        Me.zip_option_1.Text = "UT Relative"
        Me.zip_option_1.UseVisualStyleBackColor = True
        '
        'chk_show_ignore_files
        '
        Me.chk_show_ignore_files.AutoSize = True
        Me.chk_show_ignore_files.Location = New System.Drawing.Point(737, 32)
        Me.chk_show_ignore_files.Name = "chk_show_ignore_files"
        Me.chk_show_ignore_files.Size = New System.Drawing.Size(99, 17)
        Me.chk_show_ignore_files.TabIndex = 21
        Me.chk_show_ignore_files.Text = "List Ignore Files"
        Me.chk_show_ignore_files.UseVisualStyleBackColor = True
        '
        'chk_ignore_files
        '
        Me.chk_ignore_files.AutoSize = True
        Me.chk_ignore_files.Checked = True
        Me.chk_ignore_files.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_ignore_files.Location = New System.Drawing.Point(737, 55)
        Me.chk_ignore_files.Name = "chk_ignore_files"
        Me.chk_ignore_files.Size = New System.Drawing.Size(135, 17)
        Me.chk_ignore_files.TabIndex = 20
        Me.chk_ignore_files.Text = "Ignore files in ignore list"
        Me.chk_ignore_files.UseVisualStyleBackColor = True
        '
        'chk_debug
        '
        Me.chk_debug.AutoSize = True
        Me.chk_debug.Location = New System.Drawing.Point(737, 9)
        Me.chk_debug.Name = "chk_debug"
        Me.chk_debug.Size = New System.Drawing.Size(58, 17)
        Me.chk_debug.TabIndex = 19
        Me.chk_debug.Text = "Debug"
        Me.chk_debug.UseVisualStyleBackColor = True
        Me.chk_debug.Visible = False
        '
        'btn_create_redirects
        '
        Me.btn_create_redirects.Location = New System.Drawing.Point(570, 454)
        Me.btn_create_redirects.Name = "btn_create_redirects"
        Me.btn_create_redirects.Size = New System.Drawing.Size(95, 23)
        Me.btn_create_redirects.TabIndex = 18
        Me.btn_create_redirects.Text = "Create Redirects"
        Me.btn_create_redirects.UseVisualStyleBackColor = True
        '
        'btn_zip_up_files
        '
        Me.btn_zip_up_files.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_zip_up_files.Location = New System.Drawing.Point(570, 483)
        Me.btn_zip_up_files.Name = "btn_zip_up_files"
        Me.btn_zip_up_files.Size = New System.Drawing.Size(75, 23)
        Me.btn_zip_up_files.TabIndex = 17
        Me.btn_zip_up_files.Text = "Zip Map"
        Me.btn_zip_up_files.UseVisualStyleBackColor = True
        '
        'btn_redirects_browse
        '
        Me.btn_redirects_browse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_redirects_browse.Location = New System.Drawing.Point(489, 454)
        Me.btn_redirects_browse.Name = "btn_redirects_browse"
        Me.btn_redirects_browse.Size = New System.Drawing.Size(75, 23)
        Me.btn_redirects_browse.TabIndex = 16
        Me.btn_redirects_browse.Text = "Browse"
        Me.btn_redirects_browse.UseVisualStyleBackColor = True
        '
        'lbl_redirects_path
        '
        Me.lbl_redirects_path.AutoSize = True
        Me.lbl_redirects_path.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_redirects_path.Location = New System.Drawing.Point(10, 459)
        Me.lbl_redirects_path.Name = "lbl_redirects_path"
        Me.lbl_redirects_path.Size = New System.Drawing.Size(58, 13)
        Me.lbl_redirects_path.TabIndex = 15
        Me.lbl_redirects_path.Text = "Redirects :"
        '
        'txt_redirects_path
        '
        Me.txt_redirects_path.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_redirects_path.Location = New System.Drawing.Point(69, 454)
        Me.txt_redirects_path.Name = "txt_redirects_path"
        Me.txt_redirects_path.Size = New System.Drawing.Size(414, 20)
        Me.txt_redirects_path.TabIndex = 14
        '
        'btn_zip_path_browse
        '
        Me.btn_zip_path_browse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_zip_path_browse.Location = New System.Drawing.Point(489, 483)
        Me.btn_zip_path_browse.Name = "btn_zip_path_browse"
        Me.btn_zip_path_browse.Size = New System.Drawing.Size(75, 23)
        Me.btn_zip_path_browse.TabIndex = 13
        Me.btn_zip_path_browse.Text = "Browse"
        Me.btn_zip_path_browse.UseVisualStyleBackColor = True
        '
        'lbl_zip_path
        '
        Me.lbl_zip_path.AutoSize = True
        Me.lbl_zip_path.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_zip_path.Location = New System.Drawing.Point(28, 488)
        Me.lbl_zip_path.Name = "lbl_zip_path"
        Me.lbl_zip_path.Size = New System.Drawing.Size(28, 13)
        Me.lbl_zip_path.TabIndex = 12
        Me.lbl_zip_path.Text = "Zip :"
        '
        'txt_zip_path
        '
        Me.txt_zip_path.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_zip_path.Location = New System.Drawing.Point(69, 483)
        Me.txt_zip_path.Name = "txt_zip_path"
        Me.txt_zip_path.Size = New System.Drawing.Size(414, 20)
        Me.txt_zip_path.TabIndex = 11
        '
        'Btn_add_to_ignore
        '
        Me.Btn_add_to_ignore.Location = New System.Drawing.Point(717, 433)
        Me.Btn_add_to_ignore.Name = "Btn_add_to_ignore"
        Me.Btn_add_to_ignore.Size = New System.Drawing.Size(135, 23)
        Me.Btn_add_to_ignore.TabIndex = 10
        Me.Btn_add_to_ignore.Text = "Add filename to Ignore List"
        Me.Btn_add_to_ignore.UseVisualStyleBackColor = True
        '
        'Lbl_other
        '
        Me.Lbl_other.AutoSize = True
        Me.Lbl_other.Location = New System.Drawing.Point(410, 69)
        Me.Lbl_other.Name = "Lbl_other"
        Me.Lbl_other.Size = New System.Drawing.Size(123, 13)
        Me.Lbl_other.TabIndex = 9
        Me.Lbl_other.Text = "Other File(s) for this map:"
        '
        'LB_Other
        '
        Me.LB_Other.FormattingEnabled = True
        Me.LB_Other.Location = New System.Drawing.Point(413, 85)
        Me.LB_Other.Name = "LB_Other"
        Me.LB_Other.Size = New System.Drawing.Size(439, 342)
        Me.LB_Other.Sorted = True
        Me.LB_Other.TabIndex = 8
        '
        'cmbo_filter
        '
        Me.cmbo_filter.FormattingEnabled = True
        Me.cmbo_filter.Items.AddRange(New Object() {"All", "Assult", "Capture The Flag", "Death Match", "Domination", "Jail Break", "Monster Hunt"})
        Me.cmbo_filter.Location = New System.Drawing.Point(69, 58)
        Me.cmbo_filter.Name = "cmbo_filter"
        Me.cmbo_filter.Size = New System.Drawing.Size(121, 21)
        Me.cmbo_filter.Sorted = True
        Me.cmbo_filter.TabIndex = 6
        '
        'Lbl_Filter
        '
        Me.Lbl_Filter.AutoSize = True
        Me.Lbl_Filter.Location = New System.Drawing.Point(28, 66)
        Me.Lbl_Filter.Name = "Lbl_Filter"
        Me.Lbl_Filter.Size = New System.Drawing.Size(35, 13)
        Me.Lbl_Filter.TabIndex = 5
        Me.Lbl_Filter.Text = "Filter :"
        '
        'lbl_Files
        '
        Me.lbl_Files.AutoSize = True
        Me.lbl_Files.Location = New System.Drawing.Point(29, 85)
        Me.lbl_Files.Name = "lbl_Files"
        Me.lbl_Files.Size = New System.Drawing.Size(39, 13)
        Me.lbl_Files.TabIndex = 4
        Me.lbl_Files.Text = "Maps :"
        '
        'LB_Maps
        '
        Me.LB_Maps.FormattingEnabled = True
        Me.LB_Maps.Location = New System.Drawing.Point(69, 85)
        Me.LB_Maps.Name = "LB_Maps"
        Me.LB_Maps.Size = New System.Drawing.Size(322, 342)
        Me.LB_Maps.TabIndex = 3
        '
        'btn_browse_path
        '
        Me.btn_browse_path.Location = New System.Drawing.Point(489, 32)
        Me.btn_browse_path.Name = "btn_browse_path"
        Me.btn_browse_path.Size = New System.Drawing.Size(75, 23)
        Me.btn_browse_path.TabIndex = 2
        Me.btn_browse_path.Text = "Browse"
        Me.btn_browse_path.UseVisualStyleBackColor = True
        '
        'lbl_Path
        '
        Me.lbl_Path.AutoSize = True
        Me.lbl_Path.Location = New System.Drawing.Point(8, 37)
        Me.lbl_Path.Name = "lbl_Path"
        Me.lbl_Path.Size = New System.Drawing.Size(59, 13)
        Me.lbl_Path.TabIndex = 1
        Me.lbl_Path.Text = "Map Path :"
        '
        'txt_Path
        '
        Me.txt_Path.Location = New System.Drawing.Point(69, 34)
        Me.txt_Path.Name = "txt_Path"
        Me.txt_Path.Size = New System.Drawing.Size(414, 20)
        Me.txt_Path.TabIndex = 0
        '
        'Tab_FTP
        '
        Me.Tab_FTP.Controls.Add(Me.BTN_UT_ADD_Files)
        Me.Tab_FTP.Controls.Add(Me.TXT_Redirects_Username)
        Me.Tab_FTP.Controls.Add(Me.Lbl_redirect_username)
        Me.Tab_FTP.Controls.Add(Me.TXT_UT_Username)
        Me.Tab_FTP.Controls.Add(Me.lbl_ut_username)
        Me.Tab_FTP.Controls.Add(Me.BTN_Clear_UT_files)
        Me.Tab_FTP.Controls.Add(Me.BTN_Clear_redirects)
        Me.Tab_FTP.Controls.Add(Me.BTN_Add_Files_Redirect)
        Me.Tab_FTP.Controls.Add(Me.BTN_ftp_redirects)
        Me.Tab_FTP.Controls.Add(Me.BTN_ftp_to_UT)
        Me.Tab_FTP.Controls.Add(Me.BTN_Remove_Redirect)
        Me.Tab_FTP.Controls.Add(Me.GRB_Duplicate_files)
        Me.Tab_FTP.Controls.Add(Me.BTN_Remove_UT_file)
        Me.Tab_FTP.Controls.Add(Me.Lbl_files_redirect)
        Me.Tab_FTP.Controls.Add(Me.LB_files_upload_redirect)
        Me.Tab_FTP.Controls.Add(Me.Lbl_files_ut)
        Me.Tab_FTP.Controls.Add(Me.LB_files_upload_ut)
        Me.Tab_FTP.Controls.Add(Me.Txt_redirect_password)
        Me.Tab_FTP.Controls.Add(Me.Label1)
        Me.Tab_FTP.Controls.Add(Me.TXT_Redirect_Server)
        Me.Tab_FTP.Controls.Add(Me.Lbl_redirect)
        Me.Tab_FTP.Controls.Add(Me.Txt_ut_password)
        Me.Tab_FTP.Controls.Add(Me.Lbl_ut_password)
        Me.Tab_FTP.Controls.Add(Me.TXT_UT_Server)
        Me.Tab_FTP.Controls.Add(Me.Lbl_ut_server)
        Me.Tab_FTP.Location = New System.Drawing.Point(4, 22)
        Me.Tab_FTP.Name = "Tab_FTP"
        Me.Tab_FTP.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_FTP.Size = New System.Drawing.Size(876, 548)
        Me.Tab_FTP.TabIndex = 1
        Me.Tab_FTP.Text = "FTP Maps"
        Me.Tab_FTP.UseVisualStyleBackColor = True
        '
        'BTN_UT_ADD_Files
        '
        Me.BTN_UT_ADD_Files.Location = New System.Drawing.Point(185, 453)
        Me.BTN_UT_ADD_Files.Name = "BTN_UT_ADD_Files"
        Me.BTN_UT_ADD_Files.Size = New System.Drawing.Size(75, 23)
        Me.BTN_UT_ADD_Files.TabIndex = 25
        Me.BTN_UT_ADD_Files.Text = "Add file(s)"
        Me.BTN_UT_ADD_Files.UseVisualStyleBackColor = True
        '
        'TXT_Redirects_Username
        '
        Me.TXT_Redirects_Username.Location = New System.Drawing.Point(552, 51)
        Me.TXT_Redirects_Username.Name = "TXT_Redirects_Username"
        Me.TXT_Redirects_Username.Size = New System.Drawing.Size(114, 20)
        Me.TXT_Redirects_Username.TabIndex = 24
        '
        'Lbl_redirect_username
        '
        Me.Lbl_redirect_username.AutoSize = True
        Me.Lbl_redirect_username.Location = New System.Drawing.Point(487, 54)
        Me.Lbl_redirect_username.Name = "Lbl_redirect_username"
        Me.Lbl_redirect_username.Size = New System.Drawing.Size(61, 13)
        Me.Lbl_redirect_username.TabIndex = 23
        Me.Lbl_redirect_username.Text = "Username :"
        '
        'TXT_UT_Username
        '
        Me.TXT_UT_Username.Location = New System.Drawing.Point(552, 25)
        Me.TXT_UT_Username.Name = "TXT_UT_Username"
        Me.TXT_UT_Username.Size = New System.Drawing.Size(114, 20)
        Me.TXT_UT_Username.TabIndex = 22
        '
        'lbl_ut_username
        '
        Me.lbl_ut_username.AutoSize = True
        Me.lbl_ut_username.Location = New System.Drawing.Point(487, 28)
        Me.lbl_ut_username.Name = "lbl_ut_username"
        Me.lbl_ut_username.Size = New System.Drawing.Size(61, 13)
        Me.lbl_ut_username.TabIndex = 21
        Me.lbl_ut_username.Text = "Username :"
        '
        'BTN_Clear_UT_files
        '
        Me.BTN_Clear_UT_files.Location = New System.Drawing.Point(350, 453)
        Me.BTN_Clear_UT_files.Name = "BTN_Clear_UT_files"
        Me.BTN_Clear_UT_files.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Clear_UT_files.TabIndex = 20
        Me.BTN_Clear_UT_files.Text = "Clear List"
        Me.BTN_Clear_UT_files.UseVisualStyleBackColor = True
        '
        'BTN_Clear_redirects
        '
        Me.BTN_Clear_redirects.Location = New System.Drawing.Point(776, 453)
        Me.BTN_Clear_redirects.Name = "BTN_Clear_redirects"
        Me.BTN_Clear_redirects.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Clear_redirects.TabIndex = 19
        Me.BTN_Clear_redirects.Text = "Clear List"
        Me.BTN_Clear_redirects.UseVisualStyleBackColor = True
        '
        'BTN_Add_Files_Redirect
        '
        Me.BTN_Add_Files_Redirect.Location = New System.Drawing.Point(676, 453)
        Me.BTN_Add_Files_Redirect.Name = "BTN_Add_Files_Redirect"
        Me.BTN_Add_Files_Redirect.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Add_Files_Redirect.TabIndex = 18
        Me.BTN_Add_Files_Redirect.Text = "Add file(s)"
        Me.BTN_Add_Files_Redirect.UseVisualStyleBackColor = True
        '
        'BTN_ftp_redirects
        '
        Me.BTN_ftp_redirects.Location = New System.Drawing.Point(676, 493)
        Me.BTN_ftp_redirects.Name = "BTN_ftp_redirects"
        Me.BTN_ftp_redirects.Size = New System.Drawing.Size(75, 23)
        Me.BTN_ftp_redirects.TabIndex = 17
        Me.BTN_ftp_redirects.Text = "FTP Files"
        Me.BTN_ftp_redirects.UseVisualStyleBackColor = True
        '
        'BTN_ftp_to_UT
        '
        Me.BTN_ftp_to_UT.Location = New System.Drawing.Point(185, 493)
        Me.BTN_ftp_to_UT.Name = "BTN_ftp_to_UT"
        Me.BTN_ftp_to_UT.Size = New System.Drawing.Size(75, 23)
        Me.BTN_ftp_to_UT.TabIndex = 16
        Me.BTN_ftp_to_UT.Text = "FTP Files"
        Me.BTN_ftp_to_UT.UseVisualStyleBackColor = True
        '
        'BTN_Remove_Redirect
        '
        Me.BTN_Remove_Redirect.Location = New System.Drawing.Point(576, 453)
        Me.BTN_Remove_Redirect.Name = "BTN_Remove_Redirect"
        Me.BTN_Remove_Redirect.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Remove_Redirect.TabIndex = 15
        Me.BTN_Remove_Redirect.Text = "Remove file"
        Me.BTN_Remove_Redirect.UseVisualStyleBackColor = True
        '
        'GRB_Duplicate_files
        '
        Me.GRB_Duplicate_files.Controls.Add(Me.RB_Overwrite)
        Me.GRB_Duplicate_files.Controls.Add(Me.RB_Ask)
        Me.GRB_Duplicate_files.Controls.Add(Me.RB_NO_Overwrite)
        Me.GRB_Duplicate_files.Location = New System.Drawing.Point(431, 118)
        Me.GRB_Duplicate_files.Name = "GRB_Duplicate_files"
        Me.GRB_Duplicate_files.Size = New System.Drawing.Size(139, 90)
        Me.GRB_Duplicate_files.TabIndex = 14
        Me.GRB_Duplicate_files.TabStop = False
        Me.GRB_Duplicate_files.Text = "Duplicate Files :"
        '
        'RB_Overwrite
        '
        Me.RB_Overwrite.AutoSize = True
        Me.RB_Overwrite.Location = New System.Drawing.Point(6, 59)
        Me.RB_Overwrite.Name = "RB_Overwrite"
        Me.RB_Overwrite.Size = New System.Drawing.Size(70, 17)
        Me.RB_Overwrite.TabIndex = 18
        Me.RB_Overwrite.Text = "Overwrite"
        Me.RB_Overwrite.UseVisualStyleBackColor = True
        '
        'RB_Ask
        '
        Me.RB_Ask.AutoSize = True
        Me.RB_Ask.Location = New System.Drawing.Point(6, 39)
        Me.RB_Ask.Name = "RB_Ask"
        Me.RB_Ask.Size = New System.Drawing.Size(43, 17)
        Me.RB_Ask.TabIndex = 17
        Me.RB_Ask.Text = "Ask"
        Me.RB_Ask.UseVisualStyleBackColor = True
        '
        'RB_NO_Overwrite
        '
        Me.RB_NO_Overwrite.AutoSize = True
        Me.RB_NO_Overwrite.Checked = True
        Me.RB_NO_Overwrite.Location = New System.Drawing.Point(6, 19)
        Me.RB_NO_Overwrite.Name = "RB_NO_Overwrite"
        Me.RB_NO_Overwrite.Size = New System.Drawing.Size(114, 17)
        Me.RB_NO_Overwrite.TabIndex = 16
        Me.RB_NO_Overwrite.TabStop = True
        Me.RB_NO_Overwrite.Text = "Do NOT overwrite "
        Me.RB_NO_Overwrite.UseVisualStyleBackColor = True
        '
        'BTN_Remove_UT_file
        '
        Me.BTN_Remove_UT_file.Location = New System.Drawing.Point(20, 453)
        Me.BTN_Remove_UT_file.Name = "BTN_Remove_UT_file"
        Me.BTN_Remove_UT_file.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Remove_UT_file.TabIndex = 12
        Me.BTN_Remove_UT_file.Text = "Remove file"
        Me.BTN_Remove_UT_file.UseVisualStyleBackColor = True
        '
        'Lbl_files_redirect
        '
        Me.Lbl_files_redirect.AutoSize = True
        Me.Lbl_files_redirect.Location = New System.Drawing.Point(573, 102)
        Me.Lbl_files_redirect.Name = "Lbl_files_redirect"
        Me.Lbl_files_redirect.Size = New System.Drawing.Size(170, 13)
        Me.Lbl_files_redirect.TabIndex = 11
        Me.Lbl_files_redirect.Text = "Files to Upload to Redirect server :"
        '
        'LB_files_upload_redirect
        '
        Me.LB_files_upload_redirect.FormattingEnabled = True
        Me.LB_files_upload_redirect.Location = New System.Drawing.Point(576, 118)
        Me.LB_files_upload_redirect.Name = "LB_files_upload_redirect"
        Me.LB_files_upload_redirect.Size = New System.Drawing.Size(275, 329)
        Me.LB_files_upload_redirect.TabIndex = 10
        '
        'Lbl_files_ut
        '
        Me.Lbl_files_ut.AutoSize = True
        Me.Lbl_files_ut.Location = New System.Drawing.Point(17, 102)
        Me.Lbl_files_ut.Name = "Lbl_files_ut"
        Me.Lbl_files_ut.Size = New System.Drawing.Size(145, 13)
        Me.Lbl_files_ut.TabIndex = 9
        Me.Lbl_files_ut.Text = "Files to Upload to UT server :"
        '
        'LB_files_upload_ut
        '
        Me.LB_files_upload_ut.FormattingEnabled = True
        Me.LB_files_upload_ut.Location = New System.Drawing.Point(20, 118)
        Me.LB_files_upload_ut.Name = "LB_files_upload_ut"
        Me.LB_files_upload_ut.Size = New System.Drawing.Size(405, 329)
        Me.LB_files_upload_ut.TabIndex = 8
        '
        'Txt_redirect_password
        '
        Me.Txt_redirect_password.Location = New System.Drawing.Point(737, 51)
        Me.Txt_redirect_password.Name = "Txt_redirect_password"
        Me.Txt_redirect_password.Size = New System.Drawing.Size(114, 20)
        Me.Txt_redirect_password.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(672, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Password :"
        '
        'TXT_Redirect_Server
        '
        Me.TXT_Redirect_Server.Location = New System.Drawing.Point(116, 51)
        Me.TXT_Redirect_Server.Name = "TXT_Redirect_Server"
        Me.TXT_Redirect_Server.Size = New System.Drawing.Size(365, 20)
        Me.TXT_Redirect_Server.TabIndex = 5
        '
        'Lbl_redirect
        '
        Me.Lbl_redirect.AutoSize = True
        Me.Lbl_redirect.Location = New System.Drawing.Point(17, 54)
        Me.Lbl_redirect.Name = "Lbl_redirect"
        Me.Lbl_redirect.Size = New System.Drawing.Size(87, 13)
        Me.Lbl_redirect.TabIndex = 4
        Me.Lbl_redirect.Text = "Redirect Server :"
        '
        'Txt_ut_password
        '
        Me.Txt_ut_password.Location = New System.Drawing.Point(737, 25)
        Me.Txt_ut_password.Name = "Txt_ut_password"
        Me.Txt_ut_password.Size = New System.Drawing.Size(114, 20)
        Me.Txt_ut_password.TabIndex = 3
        '
        'Lbl_ut_password
        '
        Me.Lbl_ut_password.AutoSize = True
        Me.Lbl_ut_password.Location = New System.Drawing.Point(672, 28)
        Me.Lbl_ut_password.Name = "Lbl_ut_password"
        Me.Lbl_ut_password.Size = New System.Drawing.Size(59, 13)
        Me.Lbl_ut_password.TabIndex = 2
        Me.Lbl_ut_password.Text = "Password :"
        '
        'TXT_UT_Server
        '
        Me.TXT_UT_Server.Location = New System.Drawing.Point(116, 25)
        Me.TXT_UT_Server.Name = "TXT_UT_Server"
        Me.TXT_UT_Server.Size = New System.Drawing.Size(365, 20)
        Me.TXT_UT_Server.TabIndex = 1
        '
        'Lbl_ut_server
        '
        Me.Lbl_ut_server.AutoSize = True
        Me.Lbl_ut_server.Location = New System.Drawing.Point(17, 28)
        Me.Lbl_ut_server.Name = "Lbl_ut_server"
        Me.Lbl_ut_server.Size = New System.Drawing.Size(93, 13)
        Me.Lbl_ut_server.TabIndex = 0
        Me.Lbl_ut_server.Text = "UT Game Server :"
        '
        'Tab_Server
        '
        Me.Tab_Server.Controls.Add(Me.BTN_Connect)
        Me.Tab_Server.Controls.Add(Me.Lbl_choose_server)
        Me.Tab_Server.Controls.Add(Me.ComboBox1)
        Me.Tab_Server.Controls.Add(Me.Label3)
        Me.Tab_Server.Controls.Add(Me.LB_Remote_Files)
        Me.Tab_Server.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Server.Name = "Tab_Server"
        Me.Tab_Server.Size = New System.Drawing.Size(876, 548)
        Me.Tab_Server.TabIndex = 2
        Me.Tab_Server.Text = "Server Browser"
        Me.Tab_Server.UseVisualStyleBackColor = True
        '
        'BTN_Connect
        '
        Me.BTN_Connect.Location = New System.Drawing.Point(467, 35)
        Me.BTN_Connect.Name = "BTN_Connect"
        Me.BTN_Connect.Size = New System.Drawing.Size(70, 23)
        Me.BTN_Connect.TabIndex = 34
        Me.BTN_Connect.Text = "Connect"
        Me.BTN_Connect.UseVisualStyleBackColor = True
        '
        'Lbl_choose_server
        '
        Me.Lbl_choose_server.AutoSize = True
        Me.Lbl_choose_server.Location = New System.Drawing.Point(21, 40)
        Me.Lbl_choose_server.Name = "Lbl_choose_server"
        Me.Lbl_choose_server.Size = New System.Drawing.Size(83, 13)
        Me.Lbl_choose_server.TabIndex = 33
        Me.Lbl_choose_server.Text = "Choose Server :"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(110, 37)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(351, 21)
        Me.ComboBox1.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Remote Files :"
        '
        'LB_Remote_Files
        '
        Me.LB_Remote_Files.FormattingEnabled = True
        Me.LB_Remote_Files.Location = New System.Drawing.Point(24, 84)
        Me.LB_Remote_Files.MultiColumn = True
        Me.LB_Remote_Files.Name = "LB_Remote_Files"
        Me.LB_Remote_Files.Size = New System.Drawing.Size(830, 329)
        Me.LB_Remote_Files.TabIndex = 28
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(896, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.QuitToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(35, 20)
        Me.ToolStripMenuItem1.Text = "File"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.FileToolStripMenuItem.Text = "Open"
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.QuitToolStripMenuItem.Text = "Quit"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(471, 603)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(416, 21)
        Me.ProgressBar1.TabIndex = 26
        Me.ProgressBar1.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 627)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(896, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Lbl_status
        '
        Me.Lbl_status.AutoSize = True
        Me.Lbl_status.Location = New System.Drawing.Point(1, 611)
        Me.Lbl_status.Name = "Lbl_status"
        Me.Lbl_status.Size = New System.Drawing.Size(39, 13)
        Me.Lbl_status.TabIndex = 27
        Me.Lbl_status.Text = "Label2"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(896, 649)
        Me.Controls.Add(Me.Lbl_status)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "[brilaLix] Server Map Manager"
        Me.TabControl1.ResumeLayout(False)
        Me.Tab_Maps.ResumeLayout(False)
        Me.Tab_Maps.PerformLayout()
        Me.GB_zip_paths.ResumeLayout(False)
        Me.GB_zip_paths.PerformLayout()
        Me.Tab_FTP.ResumeLayout(False)
        Me.Tab_FTP.PerformLayout()
        Me.GRB_Duplicate_files.ResumeLayout(False)
        Me.GRB_Duplicate_files.PerformLayout()
        Me.Tab_Server.ResumeLayout(False)
        Me.Tab_Server.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Tab_Maps As System.Windows.Forms.TabPage
    Friend WithEvents Tab_FTP As System.Windows.Forms.TabPage
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btn_browse_path As System.Windows.Forms.Button
    Friend WithEvents lbl_Path As System.Windows.Forms.Label
    Friend WithEvents txt_Path As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Files As System.Windows.Forms.Label
    Friend WithEvents LB_Maps As System.Windows.Forms.ListBox
    Friend WithEvents cmbo_filter As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_Filter As System.Windows.Forms.Label
    Friend WithEvents LB_Other As System.Windows.Forms.ListBox
    Friend WithEvents Lbl_other As System.Windows.Forms.Label
    Friend WithEvents Btn_add_to_ignore As System.Windows.Forms.Button
    Friend WithEvents btn_zip_path_browse As System.Windows.Forms.Button
    Friend WithEvents lbl_zip_path As System.Windows.Forms.Label
    Friend WithEvents txt_zip_path As System.Windows.Forms.TextBox
    Friend WithEvents btn_redirects_browse As System.Windows.Forms.Button
    Friend WithEvents lbl_redirects_path As System.Windows.Forms.Label
    Friend WithEvents txt_redirects_path As System.Windows.Forms.TextBox
    Friend WithEvents btn_create_redirects As System.Windows.Forms.Button
    Friend WithEvents btn_zip_up_files As System.Windows.Forms.Button
    Friend WithEvents chk_debug As System.Windows.Forms.CheckBox
    Friend WithEvents chk_ignore_files As System.Windows.Forms.CheckBox
    Friend WithEvents chk_show_ignore_files As System.Windows.Forms.CheckBox
    Friend WithEvents GB_zip_paths As System.Windows.Forms.GroupBox
    Friend WithEvents zip_option_2 As System.Windows.Forms.RadioButton
    Friend WithEvents zip_option_1 As System.Windows.Forms.RadioButton
    Friend WithEvents zip_option_3 As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_browse_ut_path As System.Windows.Forms.Button
    Friend WithEvents Txt_UT_Path As System.Windows.Forms.TextBox
    Friend WithEvents lbl_UT_Path As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Lbl_status As System.Windows.Forms.Label
    Friend WithEvents Txt_psearch As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TXT_UT_Server As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_ut_server As System.Windows.Forms.Label
    Friend WithEvents Txt_ut_password As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_ut_password As System.Windows.Forms.Label
    Friend WithEvents Txt_redirect_password As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TXT_Redirect_Server As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_redirect As System.Windows.Forms.Label
    Friend WithEvents LB_files_upload_ut As System.Windows.Forms.ListBox
    Friend WithEvents Lbl_files_ut As System.Windows.Forms.Label
    Friend WithEvents Lbl_files_redirect As System.Windows.Forms.Label
    Friend WithEvents LB_files_upload_redirect As System.Windows.Forms.ListBox
    Friend WithEvents GRB_Duplicate_files As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_Remove_UT_file As System.Windows.Forms.Button
    Friend WithEvents BTN_Remove_Redirect As System.Windows.Forms.Button
    Friend WithEvents BTN_ftp_redirects As System.Windows.Forms.Button
    Friend WithEvents BTN_ftp_to_UT As System.Windows.Forms.Button
    Friend WithEvents RB_Overwrite As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Ask As System.Windows.Forms.RadioButton
    Friend WithEvents RB_NO_Overwrite As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_Add_Files_Redirect As System.Windows.Forms.Button
    Friend WithEvents BTN_Add_MAPS As System.Windows.Forms.Button
    Friend WithEvents BTN_Clear_UT_files As System.Windows.Forms.Button
    Friend WithEvents BTN_Clear_redirects As System.Windows.Forms.Button
    Friend WithEvents TXT_Redirects_Username As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_redirect_username As System.Windows.Forms.Label
    Friend WithEvents TXT_UT_Username As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ut_username As System.Windows.Forms.Label
    Friend WithEvents BTN_UT_ADD_Files As System.Windows.Forms.Button
    Friend WithEvents Tab_Server As System.Windows.Forms.TabPage
    Friend WithEvents Lbl_choose_server As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LB_Remote_Files As System.Windows.Forms.ListBox
    Friend WithEvents BTN_Connect As System.Windows.Forms.Button

End Class
