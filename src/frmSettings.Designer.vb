<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CheckDeleteUnknowns = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtCartNumber = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSubCategory = New System.Windows.Forms.TextBox()
        Me.txtCategory = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkUseFilename = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkRefreshMarkers = New System.Windows.Forms.CheckBox()
        Me.chkRefreshMeta = New System.Windows.Forms.CheckBox()
        Me.chkOverwrite = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtOutro = New System.Windows.Forms.MaskedTextBox()
        Me.txtStart = New System.Windows.Forms.MaskedTextBox()
        Me.chkDetectMarkers = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnBrowseAudioFolder = New System.Windows.Forms.Button()
        Me.btnBrowseImportFolder = New System.Windows.Forms.Button()
        Me.txtAudioDirectory = New System.Windows.Forms.TextBox()
        Me.txtImportDirectory = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chkAPTV = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.comboDatabaseType = New System.Windows.Forms.ComboBox()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPortNumber = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtHostname = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.chkMSSQL_trusted = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMSSQL_host = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtMSSQL_database = New System.Windows.Forms.TextBox()
        Me.txtMSSQL_username = New System.Windows.Forms.TextBox()
        Me.txtMSSQL_password = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ButtonOpenAccess = New System.Windows.Forms.Button()
        Me.txtAccessDatabasePath = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ListBoxFolders = New System.Windows.Forms.ListBox()
        Me.btnSyncFolder1 = New System.Windows.Forms.Button()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextFrequency = New System.Windows.Forms.MaskedTextBox()
        Me.BitrateText = New System.Windows.Forms.MaskedTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.NormalizeDB = New System.Windows.Forms.MaskedTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.RadioStereo = New System.Windows.Forms.RadioButton()
        Me.RadioMono = New System.Windows.Forms.RadioButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.comboFormat = New System.Windows.Forms.ComboBox()
        Me.chkConvertAudio = New System.Windows.Forms.CheckBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.btnEVLEDEXExcel = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtExcel = New System.Windows.Forms.TextBox()
        Me.btnTMImport = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtTMDbPath = New System.Windows.Forms.TextBox()
        Me.chkCartChunk = New System.Windows.Forms.CheckBox()
        Me.chkID3Tag = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.comboFilenameOrder = New System.Windows.Forms.ComboBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.UseDirective = New System.Windows.Forms.CheckBox()
        Me.UseTitle = New System.Windows.Forms.CheckBox()
        Me.UseArtist = New System.Windows.Forms.CheckBox()
        Me.DirectiveLength = New System.Windows.Forms.MaskedTextBox()
        Me.DirectiveStart = New System.Windows.Forms.MaskedTextBox()
        Me.TitleLength = New System.Windows.Forms.MaskedTextBox()
        Me.TitleStart = New System.Windows.Forms.MaskedTextBox()
        Me.ArtistLength = New System.Windows.Forms.MaskedTextBox()
        Me.ArtistStart = New System.Windows.Forms.MaskedTextBox()
        Me.CartLength = New System.Windows.Forms.MaskedTextBox()
        Me.CartStart = New System.Windows.Forms.MaskedTextBox()
        Me.StartTimeLength = New System.Windows.Forms.MaskedTextBox()
        Me.StartTimeStart = New System.Windows.Forms.MaskedTextBox()
        Me.ButtonPlaylistPath = New System.Windows.Forms.Button()
        Me.PlaylistPath = New System.Windows.Forms.TextBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.UtilityMinutes = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DaysToKeep = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxPurge = New System.Windows.Forms.CheckBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkInsertExact = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.UtilityMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.DaysToKeep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(474, 318)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckDeleteUnknowns)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.btnBrowseAudioFolder)
        Me.TabPage1.Controls.Add(Me.btnBrowseImportFolder)
        Me.TabPage1.Controls.Add(Me.txtAudioDirectory)
        Me.TabPage1.Controls.Add(Me.txtImportDirectory)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(466, 292)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CheckDeleteUnknowns
        '
        Me.CheckDeleteUnknowns.AutoSize = True
        Me.CheckDeleteUnknowns.Location = New System.Drawing.Point(20, 66)
        Me.CheckDeleteUnknowns.Name = "CheckDeleteUnknowns"
        Me.CheckDeleteUnknowns.Size = New System.Drawing.Size(148, 17)
        Me.CheckDeleteUnknowns.TabIndex = 16
        Me.CheckDeleteUnknowns.Text = "Delete unknown file types"
        Me.CheckDeleteUnknowns.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtCartNumber)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Location = New System.Drawing.Point(249, 241)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(163, 45)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Cart Number"
        '
        'txtCartNumber
        '
        Me.txtCartNumber.Location = New System.Drawing.Point(81, 16)
        Me.txtCartNumber.Name = "txtCartNumber"
        Me.txtCartNumber.Size = New System.Drawing.Size(76, 20)
        Me.txtCartNumber.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Next to use"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtSubCategory)
        Me.GroupBox4.Controls.Add(Me.txtCategory)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 146)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(226, 89)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Import Category"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Sub Category"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Category"
        '
        'txtSubCategory
        '
        Me.txtSubCategory.Location = New System.Drawing.Point(110, 49)
        Me.txtSubCategory.Name = "txtSubCategory"
        Me.txtSubCategory.Size = New System.Drawing.Size(101, 20)
        Me.txtSubCategory.TabIndex = 2
        '
        'txtCategory
        '
        Me.txtCategory.Location = New System.Drawing.Point(110, 23)
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(101, 20)
        Me.txtCategory.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkUseFilename)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 241)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(225, 45)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Use filename"
        '
        'chkUseFilename
        '
        Me.chkUseFilename.AutoSize = True
        Me.chkUseFilename.Location = New System.Drawing.Point(11, 19)
        Me.chkUseFilename.Name = "chkUseFilename"
        Me.chkUseFilename.Size = New System.Drawing.Size(164, 17)
        Me.chkUseFilename.TabIndex = 4
        Me.chkUseFilename.Text = "Use filename for cart number "
        Me.chkUseFilename.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkRefreshMarkers)
        Me.GroupBox2.Controls.Add(Me.chkRefreshMeta)
        Me.GroupBox2.Controls.Add(Me.chkOverwrite)
        Me.GroupBox2.Location = New System.Drawing.Point(249, 146)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(163, 89)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Overwrite?"
        '
        'chkRefreshMarkers
        '
        Me.chkRefreshMarkers.AutoSize = True
        Me.chkRefreshMarkers.Location = New System.Drawing.Point(12, 66)
        Me.chkRefreshMarkers.Name = "chkRefreshMarkers"
        Me.chkRefreshMarkers.Size = New System.Drawing.Size(103, 17)
        Me.chkRefreshMarkers.TabIndex = 3
        Me.chkRefreshMarkers.Text = "Refresh markers"
        Me.chkRefreshMarkers.UseVisualStyleBackColor = True
        '
        'chkRefreshMeta
        '
        Me.chkRefreshMeta.AutoSize = True
        Me.chkRefreshMeta.Location = New System.Drawing.Point(12, 42)
        Me.chkRefreshMeta.Name = "chkRefreshMeta"
        Me.chkRefreshMeta.Size = New System.Drawing.Size(113, 17)
        Me.chkRefreshMeta.TabIndex = 2
        Me.chkRefreshMeta.Text = "Refresh meta data"
        Me.chkRefreshMeta.UseVisualStyleBackColor = True
        '
        'chkOverwrite
        '
        Me.chkOverwrite.AutoSize = True
        Me.chkOverwrite.Location = New System.Drawing.Point(12, 19)
        Me.chkOverwrite.Name = "chkOverwrite"
        Me.chkOverwrite.Size = New System.Drawing.Size(138, 17)
        Me.chkOverwrite.TabIndex = 1
        Me.chkOverwrite.Text = "Overwrite existing audio"
        Me.chkOverwrite.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtOutro)
        Me.GroupBox1.Controls.Add(Me.txtStart)
        Me.GroupBox1.Controls.Add(Me.chkDetectMarkers)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(404, 50)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Marker detection?"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(285, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Outro dB"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(175, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Start dB"
        '
        'txtOutro
        '
        Me.txtOutro.Location = New System.Drawing.Point(336, 20)
        Me.txtOutro.Name = "txtOutro"
        Me.txtOutro.Size = New System.Drawing.Size(35, 20)
        Me.txtOutro.TabIndex = 2
        '
        'txtStart
        '
        Me.txtStart.Location = New System.Drawing.Point(226, 20)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(35, 20)
        Me.txtStart.TabIndex = 1
        '
        'chkDetectMarkers
        '
        Me.chkDetectMarkers.AutoSize = True
        Me.chkDetectMarkers.Location = New System.Drawing.Point(12, 23)
        Me.chkDetectMarkers.Name = "chkDetectMarkers"
        Me.chkDetectMarkers.Size = New System.Drawing.Size(104, 17)
        Me.chkDetectMarkers.TabIndex = 0
        Me.chkDetectMarkers.Text = "Detect markers?"
        Me.chkDetectMarkers.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Audio folder"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Import folder"
        '
        'btnBrowseAudioFolder
        '
        Me.btnBrowseAudioFolder.Location = New System.Drawing.Point(385, 35)
        Me.btnBrowseAudioFolder.Name = "btnBrowseAudioFolder"
        Me.btnBrowseAudioFolder.Size = New System.Drawing.Size(27, 20)
        Me.btnBrowseAudioFolder.TabIndex = 3
        Me.btnBrowseAudioFolder.Text = "..."
        Me.btnBrowseAudioFolder.UseVisualStyleBackColor = True
        '
        'btnBrowseImportFolder
        '
        Me.btnBrowseImportFolder.Location = New System.Drawing.Point(385, 9)
        Me.btnBrowseImportFolder.Name = "btnBrowseImportFolder"
        Me.btnBrowseImportFolder.Size = New System.Drawing.Size(27, 20)
        Me.btnBrowseImportFolder.TabIndex = 2
        Me.btnBrowseImportFolder.Text = "..."
        Me.btnBrowseImportFolder.UseVisualStyleBackColor = True
        '
        'txtAudioDirectory
        '
        Me.txtAudioDirectory.Location = New System.Drawing.Point(152, 35)
        Me.txtAudioDirectory.Name = "txtAudioDirectory"
        Me.txtAudioDirectory.Size = New System.Drawing.Size(227, 20)
        Me.txtAudioDirectory.TabIndex = 1
        '
        'txtImportDirectory
        '
        Me.txtImportDirectory.Location = New System.Drawing.Point(152, 9)
        Me.txtImportDirectory.Name = "txtImportDirectory"
        Me.txtImportDirectory.Size = New System.Drawing.Size(227, 20)
        Me.txtImportDirectory.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkAPTV)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.comboDatabaseType)
        Me.TabPage2.Controls.Add(Me.TabControl2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(466, 292)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Database"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkAPTV
        '
        Me.chkAPTV.AutoSize = True
        Me.chkAPTV.Location = New System.Drawing.Point(9, 268)
        Me.chkAPTV.Name = "chkAPTV"
        Me.chkAPTV.Size = New System.Drawing.Size(139, 17)
        Me.chkAPTV.TabIndex = 13
        Me.chkAPTV.Text = "Brasatec TV Database?"
        Me.chkAPTV.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 14)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(108, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Database type to use"
        '
        'comboDatabaseType
        '
        Me.comboDatabaseType.FormattingEnabled = True
        Me.comboDatabaseType.Items.AddRange(New Object() {"MySQL", "MSSQL", "Access"})
        Me.comboDatabaseType.Location = New System.Drawing.Point(148, 11)
        Me.comboDatabaseType.Name = "comboDatabaseType"
        Me.comboDatabaseType.Size = New System.Drawing.Size(264, 21)
        Me.comboDatabaseType.TabIndex = 11
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Location = New System.Drawing.Point(8, 38)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(449, 223)
        Me.TabControl2.TabIndex = 10
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.Label5)
        Me.TabPage4.Controls.Add(Me.txtPortNumber)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.txtHostname)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.txtDatabase)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.txtUsername)
        Me.TabPage4.Controls.Add(Me.txtPassword)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(441, 197)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "MySQL Settings"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "MySQL database host"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(48, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "MySQL password"
        '
        'txtPortNumber
        '
        Me.txtPortNumber.Location = New System.Drawing.Point(180, 50)
        Me.txtPortNumber.Mask = "0000"
        Me.txtPortNumber.Name = "txtPortNumber"
        Me.txtPortNumber.Size = New System.Drawing.Size(34, 20)
        Me.txtPortNumber.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(48, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "MySQL username"
        '
        'txtHostname
        '
        Me.txtHostname.Location = New System.Drawing.Point(180, 24)
        Me.txtHostname.Name = "txtHostname"
        Me.txtHostname.Size = New System.Drawing.Size(128, 20)
        Me.txtHostname.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "MySQL database"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(180, 76)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(100, 20)
        Me.txtDatabase.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "MySQL database port"
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(180, 102)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(100, 20)
        Me.txtUsername.TabIndex = 3
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(180, 128)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(100, 20)
        Me.txtPassword.TabIndex = 4
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.chkMSSQL_trusted)
        Me.TabPage5.Controls.Add(Me.Label14)
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.Label16)
        Me.TabPage5.Controls.Add(Me.txtMSSQL_host)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Controls.Add(Me.txtMSSQL_database)
        Me.TabPage5.Controls.Add(Me.txtMSSQL_username)
        Me.TabPage5.Controls.Add(Me.txtMSSQL_password)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(441, 197)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "MSSQL Settings"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'chkMSSQL_trusted
        '
        Me.chkMSSQL_trusted.AutoSize = True
        Me.chkMSSQL_trusted.Location = New System.Drawing.Point(98, 83)
        Me.chkMSSQL_trusted.Name = "chkMSSQL_trusted"
        Me.chkMSSQL_trusted.Size = New System.Drawing.Size(124, 17)
        Me.chkMSSQL_trusted.TabIndex = 20
        Me.chkMSSQL_trusted.Text = "Trusted connection?"
        Me.chkMSSQL_trusted.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(49, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(114, 13)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "MSSQL database host"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(49, 141)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(92, 13)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "MSSQL password"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(49, 115)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "MSSQL username"
        '
        'txtMSSQL_host
        '
        Me.txtMSSQL_host.Location = New System.Drawing.Point(181, 22)
        Me.txtMSSQL_host.Name = "txtMSSQL_host"
        Me.txtMSSQL_host.Size = New System.Drawing.Size(128, 20)
        Me.txtMSSQL_host.TabIndex = 11
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(49, 51)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(91, 13)
        Me.Label17.TabIndex = 17
        Me.Label17.Text = "MSSQL database"
        '
        'txtMSSQL_database
        '
        Me.txtMSSQL_database.Location = New System.Drawing.Point(181, 48)
        Me.txtMSSQL_database.Name = "txtMSSQL_database"
        Me.txtMSSQL_database.Size = New System.Drawing.Size(100, 20)
        Me.txtMSSQL_database.TabIndex = 12
        '
        'txtMSSQL_username
        '
        Me.txtMSSQL_username.Location = New System.Drawing.Point(181, 112)
        Me.txtMSSQL_username.Name = "txtMSSQL_username"
        Me.txtMSSQL_username.Size = New System.Drawing.Size(100, 20)
        Me.txtMSSQL_username.TabIndex = 13
        '
        'txtMSSQL_password
        '
        Me.txtMSSQL_password.Location = New System.Drawing.Point(181, 138)
        Me.txtMSSQL_password.Name = "txtMSSQL_password"
        Me.txtMSSQL_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMSSQL_password.Size = New System.Drawing.Size(100, 20)
        Me.txtMSSQL_password.TabIndex = 14
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label18)
        Me.TabPage6.Controls.Add(Me.ButtonOpenAccess)
        Me.TabPage6.Controls.Add(Me.txtAccessDatabasePath)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(441, 197)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Access settings"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 41)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(113, 13)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Access database path"
        '
        'ButtonOpenAccess
        '
        Me.ButtonOpenAccess.Location = New System.Drawing.Point(356, 57)
        Me.ButtonOpenAccess.Name = "ButtonOpenAccess"
        Me.ButtonOpenAccess.Size = New System.Drawing.Size(27, 20)
        Me.ButtonOpenAccess.TabIndex = 13
        Me.ButtonOpenAccess.Text = "..."
        Me.ButtonOpenAccess.UseVisualStyleBackColor = True
        '
        'txtAccessDatabasePath
        '
        Me.txtAccessDatabasePath.Location = New System.Drawing.Point(12, 57)
        Me.txtAccessDatabasePath.Name = "txtAccessDatabasePath"
        Me.txtAccessDatabasePath.Size = New System.Drawing.Size(338, 20)
        Me.txtAccessDatabasePath.TabIndex = 12
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(466, 292)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Syncronization"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RichTextBox1)
        Me.GroupBox6.Controls.Add(Me.ButtonDelete)
        Me.GroupBox6.Controls.Add(Me.ListBoxFolders)
        Me.GroupBox6.Controls.Add(Me.btnSyncFolder1)
        Me.GroupBox6.Location = New System.Drawing.Point(9, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(448, 280)
        Me.GroupBox6.TabIndex = 14
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Syncronize with"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Location = New System.Drawing.Point(7, 20)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(435, 32)
        Me.RichTextBox1.TabIndex = 15
        Me.RichTextBox1.Tag = ""
        Me.RichTextBox1.Text = "You can specify number of folder locations on the local machine or LAN which will" & _
            " be syncronized with the main audio folder"
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(89, 254)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(77, 20)
        Me.ButtonDelete.TabIndex = 14
        Me.ButtonDelete.Text = "Delete folder"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ListBoxFolders
        '
        Me.ListBoxFolders.FormattingEnabled = True
        Me.ListBoxFolders.Location = New System.Drawing.Point(6, 58)
        Me.ListBoxFolders.Name = "ListBoxFolders"
        Me.ListBoxFolders.Size = New System.Drawing.Size(436, 186)
        Me.ListBoxFolders.TabIndex = 13
        '
        'btnSyncFolder1
        '
        Me.btnSyncFolder1.Location = New System.Drawing.Point(6, 254)
        Me.btnSyncFolder1.Name = "btnSyncFolder1"
        Me.btnSyncFolder1.Size = New System.Drawing.Size(77, 20)
        Me.btnSyncFolder1.TabIndex = 12
        Me.btnSyncFolder1.Text = "Add folder"
        Me.btnSyncFolder1.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox7)
        Me.TabPage7.Controls.Add(Me.chkConvertAudio)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(466, 292)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "Audio Formats"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TextFrequency)
        Me.GroupBox7.Controls.Add(Me.BitrateText)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.NormalizeDB)
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.RadioStereo)
        Me.GroupBox7.Controls.Add(Me.RadioMono)
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.comboFormat)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 59)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(449, 219)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Station Format"
        '
        'TextFrequency
        '
        Me.TextFrequency.Location = New System.Drawing.Point(198, 67)
        Me.TextFrequency.Mask = "00000"
        Me.TextFrequency.Name = "TextFrequency"
        Me.TextFrequency.Size = New System.Drawing.Size(52, 20)
        Me.TextFrequency.TabIndex = 11
        Me.TextFrequency.Text = "44100"
        '
        'BitrateText
        '
        Me.BitrateText.Location = New System.Drawing.Point(198, 130)
        Me.BitrateText.Name = "BitrateText"
        Me.BitrateText.Size = New System.Drawing.Size(52, 20)
        Me.BitrateText.TabIndex = 10
        Me.BitrateText.Text = "256"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(57, 175)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(69, 13)
        Me.Label23.TabIndex = 9
        Me.Label23.Text = "Normalize dB"
        '
        'NormalizeDB
        '
        Me.NormalizeDB.Location = New System.Drawing.Point(198, 169)
        Me.NormalizeDB.Name = "NormalizeDB"
        Me.NormalizeDB.Size = New System.Drawing.Size(52, 20)
        Me.NormalizeDB.TabIndex = 8
        Me.NormalizeDB.Text = "060"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(57, 130)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(76, 13)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Bitrate (if MP3)"
        '
        'RadioStereo
        '
        Me.RadioStereo.AutoSize = True
        Me.RadioStereo.Location = New System.Drawing.Point(256, 100)
        Me.RadioStereo.Name = "RadioStereo"
        Me.RadioStereo.Size = New System.Drawing.Size(56, 17)
        Me.RadioStereo.TabIndex = 5
        Me.RadioStereo.TabStop = True
        Me.RadioStereo.Text = "Stereo"
        Me.RadioStereo.UseVisualStyleBackColor = True
        '
        'RadioMono
        '
        Me.RadioMono.AutoSize = True
        Me.RadioMono.Location = New System.Drawing.Point(198, 100)
        Me.RadioMono.Name = "RadioMono"
        Me.RadioMono.Size = New System.Drawing.Size(52, 17)
        Me.RadioMono.TabIndex = 4
        Me.RadioMono.TabStop = True
        Me.RadioMono.Text = "Mono"
        Me.RadioMono.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(54, 67)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(84, 13)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Audio frequency"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(54, 35)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(129, 13)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Audio storage format/type"
        '
        'comboFormat
        '
        Me.comboFormat.FormattingEnabled = True
        Me.comboFormat.Items.AddRange(New Object() {"WAV", "MP3"})
        Me.comboFormat.Location = New System.Drawing.Point(198, 32)
        Me.comboFormat.Name = "comboFormat"
        Me.comboFormat.Size = New System.Drawing.Size(107, 21)
        Me.comboFormat.TabIndex = 0
        '
        'chkConvertAudio
        '
        Me.chkConvertAudio.AutoSize = True
        Me.chkConvertAudio.Location = New System.Drawing.Point(19, 25)
        Me.chkConvertAudio.Name = "chkConvertAudio"
        Me.chkConvertAudio.Size = New System.Drawing.Size(176, 17)
        Me.chkConvertAudio.TabIndex = 0
        Me.chkConvertAudio.Text = "Convert audio to station format?"
        Me.chkConvertAudio.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.btnEVLEDEXExcel)
        Me.TabPage8.Controls.Add(Me.Label34)
        Me.TabPage8.Controls.Add(Me.txtExcel)
        Me.TabPage8.Controls.Add(Me.btnTMImport)
        Me.TabPage8.Controls.Add(Me.Label33)
        Me.TabPage8.Controls.Add(Me.txtTMDbPath)
        Me.TabPage8.Controls.Add(Me.chkCartChunk)
        Me.TabPage8.Controls.Add(Me.chkID3Tag)
        Me.TabPage8.Controls.Add(Me.Label24)
        Me.TabPage8.Controls.Add(Me.comboFilenameOrder)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(466, 292)
        Me.TabPage8.TabIndex = 4
        Me.TabPage8.Text = "Meta data"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'btnEVLEDEXExcel
        '
        Me.btnEVLEDEXExcel.Location = New System.Drawing.Point(384, 245)
        Me.btnEVLEDEXExcel.Name = "btnEVLEDEXExcel"
        Me.btnEVLEDEXExcel.Size = New System.Drawing.Size(23, 20)
        Me.btnEVLEDEXExcel.TabIndex = 14
        Me.btnEVLEDEXExcel.Text = ".."
        Me.btnEVLEDEXExcel.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(14, 248)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(96, 13)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = "EVLEDEX Excel Lookup"
        '
        'txtExcel
        '
        Me.txtExcel.Location = New System.Drawing.Point(146, 245)
        Me.txtExcel.Name = "txtExcel"
        Me.txtExcel.Size = New System.Drawing.Size(232, 20)
        Me.txtExcel.TabIndex = 12
        '
        'btnTMImport
        '
        Me.btnTMImport.Location = New System.Drawing.Point(384, 219)
        Me.btnTMImport.Name = "btnTMImport"
        Me.btnTMImport.Size = New System.Drawing.Size(23, 20)
        Me.btnTMImport.TabIndex = 11
        Me.btnTMImport.Text = ".."
        Me.btnTMImport.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(14, 222)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(104, 13)
        Me.Label33.TabIndex = 10
        Me.Label33.Text = "TM Century DB path"
        '
        'txtTMDbPath
        '
        Me.txtTMDbPath.Location = New System.Drawing.Point(146, 219)
        Me.txtTMDbPath.Name = "txtTMDbPath"
        Me.txtTMDbPath.Size = New System.Drawing.Size(232, 20)
        Me.txtTMDbPath.TabIndex = 9
        '
        'chkCartChunk
        '
        Me.chkCartChunk.AutoSize = True
        Me.chkCartChunk.Location = New System.Drawing.Point(146, 162)
        Me.chkCartChunk.Name = "chkCartChunk"
        Me.chkCartChunk.Size = New System.Drawing.Size(186, 17)
        Me.chkCartChunk.TabIndex = 3
        Me.chkCartChunk.Text = "Attempt to detect Cart Chunk tags"
        Me.chkCartChunk.UseVisualStyleBackColor = True
        '
        'chkID3Tag
        '
        Me.chkID3Tag.AutoSize = True
        Me.chkID3Tag.Location = New System.Drawing.Point(146, 125)
        Me.chkID3Tag.Name = "chkID3Tag"
        Me.chkID3Tag.Size = New System.Drawing.Size(175, 17)
        Me.chkID3Tag.TabIndex = 2
        Me.chkID3Tag.Text = "Attempt to detect MP3 ID3 tags"
        Me.chkID3Tag.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(14, 73)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(92, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Artist / Title import"
        '
        'comboFilenameOrder
        '
        Me.comboFilenameOrder.FormattingEnabled = True
        Me.comboFilenameOrder.Items.AddRange(New Object() {"Artist - Title", "Title - Artist"})
        Me.comboFilenameOrder.Location = New System.Drawing.Point(146, 70)
        Me.comboFilenameOrder.Name = "comboFilenameOrder"
        Me.comboFilenameOrder.Size = New System.Drawing.Size(232, 21)
        Me.comboFilenameOrder.TabIndex = 0
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.chkInsertExact)
        Me.TabPage9.Controls.Add(Me.RichTextBox2)
        Me.TabPage9.Controls.Add(Me.Label32)
        Me.TabPage9.Controls.Add(Me.Label31)
        Me.TabPage9.Controls.Add(Me.Label30)
        Me.TabPage9.Controls.Add(Me.Label29)
        Me.TabPage9.Controls.Add(Me.Label28)
        Me.TabPage9.Controls.Add(Me.Label27)
        Me.TabPage9.Controls.Add(Me.Label26)
        Me.TabPage9.Controls.Add(Me.Label25)
        Me.TabPage9.Controls.Add(Me.UseDirective)
        Me.TabPage9.Controls.Add(Me.UseTitle)
        Me.TabPage9.Controls.Add(Me.UseArtist)
        Me.TabPage9.Controls.Add(Me.DirectiveLength)
        Me.TabPage9.Controls.Add(Me.DirectiveStart)
        Me.TabPage9.Controls.Add(Me.TitleLength)
        Me.TabPage9.Controls.Add(Me.TitleStart)
        Me.TabPage9.Controls.Add(Me.ArtistLength)
        Me.TabPage9.Controls.Add(Me.ArtistStart)
        Me.TabPage9.Controls.Add(Me.CartLength)
        Me.TabPage9.Controls.Add(Me.CartStart)
        Me.TabPage9.Controls.Add(Me.StartTimeLength)
        Me.TabPage9.Controls.Add(Me.StartTimeStart)
        Me.TabPage9.Controls.Add(Me.ButtonPlaylistPath)
        Me.TabPage9.Controls.Add(Me.PlaylistPath)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(466, 292)
        Me.TabPage9.TabIndex = 5
        Me.TabPage9.Text = "Playlist Converter"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BackColor = System.Drawing.Color.LightGray
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Location = New System.Drawing.Point(23, 233)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(393, 26)
        Me.RichTextBox2.TabIndex = 23
        Me.RichTextBox2.Tag = ""
        Me.RichTextBox2.Text = "The start characters are zero-based, so the first character in a line is 0" & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(20, 35)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(95, 13)
        Me.Label32.TabIndex = 22
        Me.Label32.Text = "Playlist export path"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(207, 87)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(40, 13)
        Me.Label31.TabIndex = 21
        Me.Label31.Text = "Length"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(172, 87)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 13)
        Me.Label30.TabIndex = 20
        Me.Label30.Text = "Start"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(20, 210)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(49, 13)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "Directive"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(20, 185)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(27, 13)
        Me.Label28.TabIndex = 18
        Me.Label28.Text = "Title"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(20, 158)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(30, 13)
        Me.Label27.TabIndex = 17
        Me.Label27.Text = "Artist"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(20, 132)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(66, 13)
        Me.Label26.TabIndex = 16
        Me.Label26.Text = "Cart Number"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(20, 106)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(131, 13)
        Me.Label25.TabIndex = 15
        Me.Label25.Text = "Item Start Time (hh:mm:ss)"
        '
        'UseDirective
        '
        Me.UseDirective.AutoSize = True
        Me.UseDirective.Location = New System.Drawing.Point(251, 209)
        Me.UseDirective.Name = "UseDirective"
        Me.UseDirective.Size = New System.Drawing.Size(90, 17)
        Me.UseDirective.TabIndex = 14
        Me.UseDirective.Text = "Use Directive"
        Me.UseDirective.UseVisualStyleBackColor = True
        '
        'UseTitle
        '
        Me.UseTitle.AutoSize = True
        Me.UseTitle.Location = New System.Drawing.Point(251, 184)
        Me.UseTitle.Name = "UseTitle"
        Me.UseTitle.Size = New System.Drawing.Size(68, 17)
        Me.UseTitle.TabIndex = 13
        Me.UseTitle.Text = "Use Title"
        Me.UseTitle.UseVisualStyleBackColor = True
        '
        'UseArtist
        '
        Me.UseArtist.AutoSize = True
        Me.UseArtist.Location = New System.Drawing.Point(251, 158)
        Me.UseArtist.Name = "UseArtist"
        Me.UseArtist.Size = New System.Drawing.Size(71, 17)
        Me.UseArtist.TabIndex = 12
        Me.UseArtist.Text = "Use Artist"
        Me.UseArtist.UseVisualStyleBackColor = True
        '
        'DirectiveLength
        '
        Me.DirectiveLength.Location = New System.Drawing.Point(207, 207)
        Me.DirectiveLength.Name = "DirectiveLength"
        Me.DirectiveLength.Size = New System.Drawing.Size(37, 20)
        Me.DirectiveLength.TabIndex = 11
        '
        'DirectiveStart
        '
        Me.DirectiveStart.Location = New System.Drawing.Point(164, 207)
        Me.DirectiveStart.Name = "DirectiveStart"
        Me.DirectiveStart.Size = New System.Drawing.Size(37, 20)
        Me.DirectiveStart.TabIndex = 10
        '
        'TitleLength
        '
        Me.TitleLength.Location = New System.Drawing.Point(207, 181)
        Me.TitleLength.Name = "TitleLength"
        Me.TitleLength.Size = New System.Drawing.Size(37, 20)
        Me.TitleLength.TabIndex = 9
        '
        'TitleStart
        '
        Me.TitleStart.Location = New System.Drawing.Point(164, 181)
        Me.TitleStart.Name = "TitleStart"
        Me.TitleStart.Size = New System.Drawing.Size(37, 20)
        Me.TitleStart.TabIndex = 8
        '
        'ArtistLength
        '
        Me.ArtistLength.Location = New System.Drawing.Point(207, 155)
        Me.ArtistLength.Name = "ArtistLength"
        Me.ArtistLength.Size = New System.Drawing.Size(37, 20)
        Me.ArtistLength.TabIndex = 7
        '
        'ArtistStart
        '
        Me.ArtistStart.Location = New System.Drawing.Point(164, 155)
        Me.ArtistStart.Name = "ArtistStart"
        Me.ArtistStart.Size = New System.Drawing.Size(37, 20)
        Me.ArtistStart.TabIndex = 6
        '
        'CartLength
        '
        Me.CartLength.Location = New System.Drawing.Point(207, 129)
        Me.CartLength.Name = "CartLength"
        Me.CartLength.Size = New System.Drawing.Size(37, 20)
        Me.CartLength.TabIndex = 5
        '
        'CartStart
        '
        Me.CartStart.Location = New System.Drawing.Point(164, 129)
        Me.CartStart.Name = "CartStart"
        Me.CartStart.Size = New System.Drawing.Size(37, 20)
        Me.CartStart.TabIndex = 4
        '
        'StartTimeLength
        '
        Me.StartTimeLength.Location = New System.Drawing.Point(207, 103)
        Me.StartTimeLength.Name = "StartTimeLength"
        Me.StartTimeLength.Size = New System.Drawing.Size(37, 20)
        Me.StartTimeLength.TabIndex = 3
        '
        'StartTimeStart
        '
        Me.StartTimeStart.Location = New System.Drawing.Point(164, 103)
        Me.StartTimeStart.Name = "StartTimeStart"
        Me.StartTimeStart.Size = New System.Drawing.Size(37, 20)
        Me.StartTimeStart.TabIndex = 2
        '
        'ButtonPlaylistPath
        '
        Me.ButtonPlaylistPath.Location = New System.Drawing.Point(352, 49)
        Me.ButtonPlaylistPath.Name = "ButtonPlaylistPath"
        Me.ButtonPlaylistPath.Size = New System.Drawing.Size(43, 23)
        Me.ButtonPlaylistPath.TabIndex = 1
        Me.ButtonPlaylistPath.Text = "..."
        Me.ButtonPlaylistPath.UseVisualStyleBackColor = True
        '
        'PlaylistPath
        '
        Me.PlaylistPath.Location = New System.Drawing.Point(23, 51)
        Me.PlaylistPath.Name = "PlaylistPath"
        Me.PlaylistPath.Size = New System.Drawing.Size(320, 20)
        Me.PlaylistPath.TabIndex = 0
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.GroupBox9)
        Me.TabPage10.Controls.Add(Me.GroupBox8)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(466, 292)
        Me.TabPage10.TabIndex = 6
        Me.TabPage10.Text = "Utilities"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.UtilityMinutes)
        Me.GroupBox9.Location = New System.Drawing.Point(9, 7)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(451, 60)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Utility settings"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(91, 27)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(297, 13)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "Minute interval between running utilities (60 minutes is default)"
        '
        'UtilityMinutes
        '
        Me.UtilityMinutes.Location = New System.Drawing.Point(16, 25)
        Me.UtilityMinutes.Name = "UtilityMinutes"
        Me.UtilityMinutes.Size = New System.Drawing.Size(69, 20)
        Me.UtilityMinutes.TabIndex = 3
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.DaysToKeep)
        Me.GroupBox8.Controls.Add(Me.CheckBoxPurge)
        Me.GroupBox8.Location = New System.Drawing.Point(9, 73)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(451, 100)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Purge audits"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(91, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Days to keep"
        '
        'DaysToKeep
        '
        Me.DaysToKeep.Location = New System.Drawing.Point(16, 66)
        Me.DaysToKeep.Name = "DaysToKeep"
        Me.DaysToKeep.Size = New System.Drawing.Size(69, 20)
        Me.DaysToKeep.TabIndex = 1
        '
        'CheckBoxPurge
        '
        Me.CheckBoxPurge.AutoSize = True
        Me.CheckBoxPurge.Location = New System.Drawing.Point(16, 31)
        Me.CheckBoxPurge.Name = "CheckBoxPurge"
        Me.CheckBoxPurge.Size = New System.Drawing.Size(172, 17)
        Me.CheckBoxPurge.TabIndex = 0
        Me.CheckBoxPurge.Text = "Purge audit logs from database"
        Me.CheckBoxPurge.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(350, 320)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 34)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(4, 321)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 33)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "License"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkInsertExact
        '
        Me.chkInsertExact.AutoSize = True
        Me.chkInsertExact.Location = New System.Drawing.Point(251, 105)
        Me.chkInsertExact.Name = "chkInsertExact"
        Me.chkInsertExact.Size = New System.Drawing.Size(150, 17)
        Me.chkInsertExact.TabIndex = 24
        Me.chkInsertExact.Text = "Insert Exact Time Marker?"
        Me.chkInsertExact.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(473, 358)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSettings"
        Me.Text = "Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.UtilityMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.DaysToKeep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnBrowseImportFolder As System.Windows.Forms.Button
    Friend WithEvents txtAudioDirectory As System.Windows.Forms.TextBox
    Friend WithEvents txtImportDirectory As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseAudioFolder As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtHostname As System.Windows.Forms.TextBox
    Friend WithEvents txtPortNumber As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOutro As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtStart As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chkDetectMarkers As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkOverwrite As System.Windows.Forms.CheckBox
    Friend WithEvents chkRefreshMeta As System.Windows.Forms.CheckBox
    Friend WithEvents chkRefreshMarkers As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseFilename As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSubCategory As System.Windows.Forms.TextBox
    Friend WithEvents txtCategory As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCartNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSyncFolder1 As System.Windows.Forms.Button
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents chkMSSQL_trusted As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMSSQL_host As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtMSSQL_database As System.Windows.Forms.TextBox
    Friend WithEvents txtMSSQL_username As System.Windows.Forms.TextBox
    Friend WithEvents txtMSSQL_password As System.Windows.Forms.TextBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents txtAccessDatabasePath As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOpenAccess As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents comboDatabaseType As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents comboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents chkConvertAudio As System.Windows.Forms.CheckBox
    Friend WithEvents RadioStereo As System.Windows.Forms.RadioButton
    Friend WithEvents RadioMono As System.Windows.Forms.RadioButton
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents NormalizeDB As System.Windows.Forms.MaskedTextBox
    Friend WithEvents BitrateText As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TextFrequency As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents comboFilenameOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkCartChunk As System.Windows.Forms.CheckBox
    Friend WithEvents chkID3Tag As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents PlaylistPath As System.Windows.Forms.TextBox
    Friend WithEvents ButtonPlaylistPath As System.Windows.Forms.Button
    Friend WithEvents TitleLength As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TitleStart As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ArtistLength As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ArtistStart As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CartLength As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CartStart As System.Windows.Forms.MaskedTextBox
    Friend WithEvents StartTimeLength As System.Windows.Forms.MaskedTextBox
    Friend WithEvents StartTimeStart As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DirectiveLength As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DirectiveStart As System.Windows.Forms.MaskedTextBox
    Friend WithEvents UseDirective As System.Windows.Forms.CheckBox
    Friend WithEvents UseTitle As System.Windows.Forms.CheckBox
    Friend WithEvents UseArtist As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents btnTMImport As System.Windows.Forms.Button
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtTMDbPath As System.Windows.Forms.TextBox
    Friend WithEvents btnEVLEDEXExcel As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtExcel As System.Windows.Forms.TextBox
    Friend WithEvents CheckDeleteUnknowns As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ListBoxFolders As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DaysToKeep As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxPurge As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents UtilityMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAPTV As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsertExact As System.Windows.Forms.CheckBox
End Class
