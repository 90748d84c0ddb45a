<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Main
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Main))
        Me.CK_Autostart_Refresh = New System.Windows.Forms.CheckBox
        Me.CK_Autostart_Close = New System.Windows.Forms.CheckBox
        Me.CB_Refresh_Time = New System.Windows.Forms.ComboBox
        Me.CK_Autostart = New System.Windows.Forms.CheckBox
        Me.Button_Dwl_Wallpaper = New System.Windows.Forms.Button
        Me.Label_Title = New System.Windows.Forms.Label
        Me.PB_Logo = New System.Windows.Forms.PictureBox
        Me.Panel_Wait = New System.Windows.Forms.Panel
        Me.ProgressBar_Dwl = New System.Windows.Forms.ProgressBar
        Me.Label_Wait = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label_Total_Wallpapers = New System.Windows.Forms.Label
        Me.Label_About = New System.Windows.Forms.Label
        Me.Button_About = New System.Windows.Forms.Button
        Me.Button_Close = New System.Windows.Forms.Button
        Me.CMS_MDW = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_Autoclose = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_Author = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_AuthorURL = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.TSM_Download_Wallpaper = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.TSM_Config = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_CkUpdates = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_Autostart = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TSM_Donate = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_About = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.TSM_Exit = New System.Windows.Forms.ToolStripMenuItem
        Me.NotifyIcon_MDW = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer_Autoclose = New System.Windows.Forms.Timer(Me.components)
        Me.Label_AuthorName = New System.Windows.Forms.Label
        Me.Label_AuthorURL = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PB_BG_Form = New System.Windows.Forms.PictureBox
        Me.PB_BG_Wallpaper = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label_AuthorCategory = New System.Windows.Forms.Label
        Me.Button_Donate = New System.Windows.Forms.Button
        Me.Button_Config = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PB_Dwl = New System.Windows.Forms.PictureBox
        Me.Button_BrowseGallery2 = New System.Windows.Forms.Button
        Me.Label_RandomCat4 = New System.Windows.Forms.Label
        Me.Label_RandomCat3 = New System.Windows.Forms.Label
        Me.Label_RandomCat2 = New System.Windows.Forms.Label
        Me.Label_RandomCat1 = New System.Windows.Forms.Label
        Me.Button_Refresh_Random = New System.Windows.Forms.Button
        Me.Button_SetWall_4 = New System.Windows.Forms.Button
        Me.Button_SetWall_3 = New System.Windows.Forms.Button
        Me.Button_SetWall_2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.PB_Random4 = New System.Windows.Forms.PictureBox
        Me.PB_Random3 = New System.Windows.Forms.PictureBox
        Me.PB_Random1 = New System.Windows.Forms.PictureBox
        Me.Button_SetWall_1 = New System.Windows.Forms.Button
        Me.PB_Random2 = New System.Windows.Forms.PictureBox
        Me.Timer_Wallpaper = New System.Windows.Forms.Timer(Me.components)
        Me.Button_BrowseGallery1 = New System.Windows.Forms.Button
        Me.CMS_Debug = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_Debug_Remove = New System.Windows.Forms.ToolStripMenuItem
        Me.Label8 = New System.Windows.Forms.Label
        Me.CMS_Cat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_Cat_Select = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_Cat_Deselect = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel_Wallpapers_Category = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.CB_Preview_Time = New System.Windows.Forms.ComboBox
        Me.CK_Show_Preview = New System.Windows.Forms.CheckBox
        Me.CB_Close_Minutes = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button_Dwl_Categories = New System.Windows.Forms.Button
        Me.Button_GroupBy = New System.Windows.Forms.Button
        Me.Timer_Autostart = New System.Windows.Forms.Timer(Me.components)
        Me.CMS_FullImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_FU_SetWallpaper = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_FU_CopyImage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.TSM_FU_BrowseDirectory = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer_Update = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Close = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_SystrayRecreate = New System.Windows.Forms.Timer(Me.components)
        Me.Label_mydailywallpapercom = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label_Local_Walls_Count = New System.Windows.Forms.Label
        Me.Button_Local_DIR_Save = New System.Windows.Forms.Button
        Me.Button_Local_DIR = New System.Windows.Forms.Button
        Me.CK_Local_Wallpapers_Subdir = New System.Windows.Forms.CheckBox
        Me.TextBox_Local_DIR = New System.Windows.Forms.TextBox
        Me.CK_Local_Wallpapers = New System.Windows.Forms.CheckBox
        Me.FolderBrowserDialog_Walls = New System.Windows.Forms.FolderBrowserDialog
        Me.Timer_Save = New System.Windows.Forms.Timer(Me.components)
        Me.CK_Online_Wallpapers = New System.Windows.Forms.CheckBox
        CType(Me.PB_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Wait.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMS_MDW.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PB_BG_Form, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_BG_Wallpaper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PB_Dwl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Random4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Random3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Random1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Random2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMS_Debug.SuspendLayout()
        Me.CMS_Cat.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.CMS_FullImage.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'CK_Autostart_Refresh
        '
        Me.CK_Autostart_Refresh.AutoSize = True
        Me.CK_Autostart_Refresh.BackColor = System.Drawing.Color.Transparent
        Me.CK_Autostart_Refresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Autostart_Refresh.ForeColor = System.Drawing.Color.Black
        Me.CK_Autostart_Refresh.Location = New System.Drawing.Point(3, 64)
        Me.CK_Autostart_Refresh.Name = "CK_Autostart_Refresh"
        Me.CK_Autostart_Refresh.Size = New System.Drawing.Size(183, 17)
        Me.CK_Autostart_Refresh.TabIndex = 3
        Me.CK_Autostart_Refresh.Text = "Download a new wallpaper every"
        Me.CK_Autostart_Refresh.UseVisualStyleBackColor = False
        '
        'CK_Autostart_Close
        '
        Me.CK_Autostart_Close.AutoSize = True
        Me.CK_Autostart_Close.BackColor = System.Drawing.Color.Transparent
        Me.CK_Autostart_Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Autostart_Close.ForeColor = System.Drawing.Color.DarkGray
        Me.CK_Autostart_Close.Location = New System.Drawing.Point(25, 37)
        Me.CK_Autostart_Close.Name = "CK_Autostart_Close"
        Me.CK_Autostart_Close.Size = New System.Drawing.Size(136, 17)
        Me.CK_Autostart_Close.TabIndex = 2
        Me.CK_Autostart_Close.Text = "close the software after"
        Me.CK_Autostart_Close.UseVisualStyleBackColor = False
        '
        'CB_Refresh_Time
        '
        Me.CB_Refresh_Time.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Refresh_Time.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_Refresh_Time.FormattingEnabled = True
        Me.CB_Refresh_Time.Items.AddRange(New Object() {"1 hour", "2 hours", "3 hours", "4 hours", "5 hours", "6 hours", "7 hours", "8 hours", "9 hours", "10 hours", "11 hours", "12 hours", "13 hours", "14 hours", "15 hours", "16 hours", "17 hours", "18 hours", "19 hours", "20 hours", "21 hours", "22 hours", "23 hours", "24 hours"})
        Me.CB_Refresh_Time.Location = New System.Drawing.Point(196, 62)
        Me.CB_Refresh_Time.Name = "CB_Refresh_Time"
        Me.CB_Refresh_Time.Size = New System.Drawing.Size(92, 21)
        Me.CB_Refresh_Time.TabIndex = 1
        '
        'CK_Autostart
        '
        Me.CK_Autostart.AutoSize = True
        Me.CK_Autostart.BackColor = System.Drawing.Color.Transparent
        Me.CK_Autostart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Autostart.ForeColor = System.Drawing.Color.Black
        Me.CK_Autostart.Location = New System.Drawing.Point(3, 15)
        Me.CK_Autostart.Name = "CK_Autostart"
        Me.CK_Autostart.Size = New System.Drawing.Size(317, 17)
        Me.CK_Autostart.TabIndex = 0
        Me.CK_Autostart.Text = "Autostart with Windows and download a new wallpaper, then:"
        Me.CK_Autostart.UseVisualStyleBackColor = False
        '
        'Button_Dwl_Wallpaper
        '
        Me.Button_Dwl_Wallpaper.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Dwl_Wallpaper.Enabled = False
        Me.Button_Dwl_Wallpaper.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Dwl_Wallpaper.Location = New System.Drawing.Point(38, 8)
        Me.Button_Dwl_Wallpaper.Name = "Button_Dwl_Wallpaper"
        Me.Button_Dwl_Wallpaper.Size = New System.Drawing.Size(263, 50)
        Me.Button_Dwl_Wallpaper.TabIndex = 3
        Me.Button_Dwl_Wallpaper.Text = "(please wait - initializing software)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Download a new random wallpa" & _
            "per"
        Me.Button_Dwl_Wallpaper.UseVisualStyleBackColor = True
        '
        'Label_Title
        '
        Me.Label_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Title.ForeColor = System.Drawing.Color.Black
        Me.Label_Title.Location = New System.Drawing.Point(80, 5)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(404, 20)
        Me.Label_Title.TabIndex = 112
        Me.Label_Title.Text = "My Daily Wallpaper v9.99"
        Me.Label_Title.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PB_Logo
        '
        Me.PB_Logo.BackColor = System.Drawing.Color.Transparent
        Me.PB_Logo.Image = CType(resources.GetObject("PB_Logo.Image"), System.Drawing.Image)
        Me.PB_Logo.Location = New System.Drawing.Point(17, 2)
        Me.PB_Logo.Name = "PB_Logo"
        Me.PB_Logo.Size = New System.Drawing.Size(60, 60)
        Me.PB_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_Logo.TabIndex = 113
        Me.PB_Logo.TabStop = False
        '
        'Panel_Wait
        '
        Me.Panel_Wait.BackColor = System.Drawing.Color.Lavender
        Me.Panel_Wait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Wait.Controls.Add(Me.ProgressBar_Dwl)
        Me.Panel_Wait.Controls.Add(Me.Label_Wait)
        Me.Panel_Wait.Controls.Add(Me.Label18)
        Me.Panel_Wait.Controls.Add(Me.PictureBox2)
        Me.Panel_Wait.Location = New System.Drawing.Point(522, -1)
        Me.Panel_Wait.Name = "Panel_Wait"
        Me.Panel_Wait.Size = New System.Drawing.Size(277, 58)
        Me.Panel_Wait.TabIndex = 115
        Me.Panel_Wait.Visible = False
        '
        'ProgressBar_Dwl
        '
        Me.ProgressBar_Dwl.Location = New System.Drawing.Point(65, 43)
        Me.ProgressBar_Dwl.Name = "ProgressBar_Dwl"
        Me.ProgressBar_Dwl.Size = New System.Drawing.Size(206, 11)
        Me.ProgressBar_Dwl.TabIndex = 126
        Me.ProgressBar_Dwl.Visible = False
        '
        'Label_Wait
        '
        Me.Label_Wait.BackColor = System.Drawing.Color.Transparent
        Me.Label_Wait.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Wait.ForeColor = System.Drawing.Color.Black
        Me.Label_Wait.Location = New System.Drawing.Point(62, 25)
        Me.Label_Wait.Name = "Label_Wait"
        Me.Label_Wait.Size = New System.Drawing.Size(209, 16)
        Me.Label_Wait.TabIndex = 75
        Me.Label_Wait.Text = "Downloading wallpapers list"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(61, 1)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(119, 24)
        Me.Label18.TabIndex = 74
        Me.Label18.Text = "Please wait..."
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox2.TabIndex = 73
        Me.PictureBox2.TabStop = False
        '
        'Label_Total_Wallpapers
        '
        Me.Label_Total_Wallpapers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Total_Wallpapers.BackColor = System.Drawing.Color.SkyBlue
        Me.Label_Total_Wallpapers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Total_Wallpapers.ForeColor = System.Drawing.Color.Black
        Me.Label_Total_Wallpapers.Location = New System.Drawing.Point(-2, 544)
        Me.Label_Total_Wallpapers.Name = "Label_Total_Wallpapers"
        Me.Label_Total_Wallpapers.Size = New System.Drawing.Size(441, 16)
        Me.Label_Total_Wallpapers.TabIndex = 116
        Me.Label_Total_Wallpapers.Text = "Total wallpapers available: - (updating)"
        Me.Label_Total_Wallpapers.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_About
        '
        Me.Label_About.BackColor = System.Drawing.Color.Transparent
        Me.Label_About.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_About.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_About.ForeColor = System.Drawing.Color.Black
        Me.Label_About.Location = New System.Drawing.Point(80, 29)
        Me.Label_About.Name = "Label_About"
        Me.Label_About.Size = New System.Drawing.Size(404, 18)
        Me.Label_About.TabIndex = 117
        Me.Label_About.Text = "Wallpapers downloaded from various sources. Click here for more info."
        Me.Label_About.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button_About
        '
        Me.Button_About.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_About.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_About.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_About.Location = New System.Drawing.Point(695, 542)
        Me.Button_About.Name = "Button_About"
        Me.Button_About.Size = New System.Drawing.Size(57, 21)
        Me.Button_About.TabIndex = 118
        Me.Button_About.Text = "About"
        Me.Button_About.UseVisualStyleBackColor = True
        '
        'Button_Close
        '
        Me.Button_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Close.Location = New System.Drawing.Point(762, 542)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(66, 21)
        Me.Button_Close.TabIndex = 119
        Me.Button_Close.Text = "Minimize"
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'CMS_MDW
        '
        Me.CMS_MDW.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_Autoclose, Me.TSM_Author, Me.TSM_AuthorURL, Me.ToolStripSeparator4, Me.TSM_Download_Wallpaper, Me.ToolStripSeparator3, Me.TSM_Config, Me.TSM_CkUpdates, Me.TSM_Autostart, Me.ToolStripSeparator1, Me.TSM_Donate, Me.TSM_About, Me.ToolStripSeparator2, Me.TSM_Exit})
        Me.CMS_MDW.Name = "CMS_MDSW"
        Me.CMS_MDW.Size = New System.Drawing.Size(219, 248)
        '
        'TSM_Autoclose
        '
        Me.TSM_Autoclose.Enabled = False
        Me.TSM_Autoclose.Name = "TSM_Autoclose"
        Me.TSM_Autoclose.Size = New System.Drawing.Size(218, 22)
        Me.TSM_Autoclose.Text = "Autoclose in 300 seconds"
        '
        'TSM_Author
        '
        Me.TSM_Author.Name = "TSM_Author"
        Me.TSM_Author.Size = New System.Drawing.Size(218, 22)
        Me.TSM_Author.Text = "Latest wallpaper author:"
        Me.TSM_Author.Visible = False
        '
        'TSM_AuthorURL
        '
        Me.TSM_AuthorURL.Name = "TSM_AuthorURL"
        Me.TSM_AuthorURL.Size = New System.Drawing.Size(218, 22)
        Me.TSM_AuthorURL.Text = "Visit author's homepage:"
        Me.TSM_AuthorURL.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(215, 6)
        '
        'TSM_Download_Wallpaper
        '
        Me.TSM_Download_Wallpaper.Name = "TSM_Download_Wallpaper"
        Me.TSM_Download_Wallpaper.Size = New System.Drawing.Size(218, 22)
        Me.TSM_Download_Wallpaper.Text = "Download a new wallpaper"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(215, 6)
        '
        'TSM_Config
        '
        Me.TSM_Config.Name = "TSM_Config"
        Me.TSM_Config.Size = New System.Drawing.Size(218, 22)
        Me.TSM_Config.Text = "Open main window"
        '
        'TSM_CkUpdates
        '
        Me.TSM_CkUpdates.Name = "TSM_CkUpdates"
        Me.TSM_CkUpdates.Size = New System.Drawing.Size(218, 22)
        Me.TSM_CkUpdates.Text = "Check for software updates"
        '
        'TSM_Autostart
        '
        Me.TSM_Autostart.Name = "TSM_Autostart"
        Me.TSM_Autostart.Size = New System.Drawing.Size(218, 22)
        Me.TSM_Autostart.Text = "Autostart with Windows"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(215, 6)
        '
        'TSM_Donate
        '
        Me.TSM_Donate.Name = "TSM_Donate"
        Me.TSM_Donate.Size = New System.Drawing.Size(218, 22)
        Me.TSM_Donate.Text = "Donate and register"
        '
        'TSM_About
        '
        Me.TSM_About.Name = "TSM_About"
        Me.TSM_About.Size = New System.Drawing.Size(218, 22)
        Me.TSM_About.Text = "About"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(215, 6)
        '
        'TSM_Exit
        '
        Me.TSM_Exit.Name = "TSM_Exit"
        Me.TSM_Exit.Size = New System.Drawing.Size(218, 22)
        Me.TSM_Exit.Text = "Exit"
        '
        'NotifyIcon_MDW
        '
        Me.NotifyIcon_MDW.ContextMenuStrip = Me.CMS_MDW
        Me.NotifyIcon_MDW.Icon = CType(resources.GetObject("NotifyIcon_MDW.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_MDW.Text = "My Daily Wallpaper"
        Me.NotifyIcon_MDW.Visible = True
        '
        'Timer_Autoclose
        '
        Me.Timer_Autoclose.Interval = 1000
        '
        'Label_AuthorName
        '
        Me.Label_AuthorName.AutoSize = True
        Me.Label_AuthorName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_AuthorName.ForeColor = System.Drawing.Color.Black
        Me.Label_AuthorName.Location = New System.Drawing.Point(3, 109)
        Me.Label_AuthorName.Name = "Label_AuthorName"
        Me.Label_AuthorName.Size = New System.Drawing.Size(41, 13)
        Me.Label_AuthorName.TabIndex = 121
        Me.Label_AuthorName.Text = "Author:"
        '
        'Label_AuthorURL
        '
        Me.Label_AuthorURL.AutoSize = True
        Me.Label_AuthorURL.BackColor = System.Drawing.Color.Transparent
        Me.Label_AuthorURL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_AuthorURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_AuthorURL.ForeColor = System.Drawing.Color.Black
        Me.Label_AuthorURL.Location = New System.Drawing.Point(3, 128)
        Me.Label_AuthorURL.Name = "Label_AuthorURL"
        Me.Label_AuthorURL.Size = New System.Drawing.Size(101, 13)
        Me.Label_AuthorURL.TabIndex = 122
        Me.Label_AuthorURL.Text = "Author's homepage:"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PB_BG_Form)
        Me.Panel1.Controls.Add(Me.PB_BG_Wallpaper)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label_AuthorCategory)
        Me.Panel1.Controls.Add(Me.Label_AuthorName)
        Me.Panel1.Controls.Add(Me.Label_AuthorURL)
        Me.Panel1.Controls.Add(Me.Button_Dwl_Wallpaper)
        Me.Panel1.Location = New System.Drawing.Point(490, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(338, 152)
        Me.Panel1.TabIndex = 123
        '
        'PB_BG_Form
        '
        Me.PB_BG_Form.Image = CType(resources.GetObject("PB_BG_Form.Image"), System.Drawing.Image)
        Me.PB_BG_Form.Location = New System.Drawing.Point(83, 106)
        Me.PB_BG_Form.Name = "PB_BG_Form"
        Me.PB_BG_Form.Size = New System.Drawing.Size(100, 50)
        Me.PB_BG_Form.TabIndex = 141
        Me.PB_BG_Form.TabStop = False
        Me.PB_BG_Form.Visible = False
        '
        'PB_BG_Wallpaper
        '
        Me.PB_BG_Wallpaper.BackColor = System.Drawing.Color.DodgerBlue
        Me.PB_BG_Wallpaper.Image = CType(resources.GetObject("PB_BG_Wallpaper.Image"), System.Drawing.Image)
        Me.PB_BG_Wallpaper.Location = New System.Drawing.Point(189, 86)
        Me.PB_BG_Wallpaper.Name = "PB_BG_Wallpaper"
        Me.PB_BG_Wallpaper.Size = New System.Drawing.Size(150, 84)
        Me.PB_BG_Wallpaper.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_BG_Wallpaper.TabIndex = 140
        Me.PB_BG_Wallpaper.TabStop = False
        Me.PB_BG_Wallpaper.Tag = "1"
        Me.PB_BG_Wallpaper.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(3, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(151, 13)
        Me.Label5.TabIndex = 124
        Me.Label5.Text = "Latest downloaded wallpaper  "
        '
        'Label_AuthorCategory
        '
        Me.Label_AuthorCategory.AutoSize = True
        Me.Label_AuthorCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_AuthorCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_AuthorCategory.ForeColor = System.Drawing.Color.Black
        Me.Label_AuthorCategory.Location = New System.Drawing.Point(3, 90)
        Me.Label_AuthorCategory.Name = "Label_AuthorCategory"
        Me.Label_AuthorCategory.Size = New System.Drawing.Size(52, 13)
        Me.Label_AuthorCategory.TabIndex = 123
        Me.Label_AuthorCategory.Text = "Category:"
        '
        'Button_Donate
        '
        Me.Button_Donate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Donate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Donate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Donate.Location = New System.Drawing.Point(564, 542)
        Me.Button_Donate.Name = "Button_Donate"
        Me.Button_Donate.Size = New System.Drawing.Size(122, 21)
        Me.Button_Donate.TabIndex = 124
        Me.Button_Donate.Text = "Donate and register"
        Me.Button_Donate.UseVisualStyleBackColor = True
        '
        'Button_Config
        '
        Me.Button_Config.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Config.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Config.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Config.Location = New System.Drawing.Point(458, 542)
        Me.Button_Config.Name = "Button_Config"
        Me.Button_Config.Size = New System.Drawing.Size(96, 21)
        Me.Button_Config.TabIndex = 125
        Me.Button_Config.Text = "Configuration"
        Me.Button_Config.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.PB_Dwl)
        Me.Panel2.Controls.Add(Me.Button_BrowseGallery2)
        Me.Panel2.Controls.Add(Me.Label_RandomCat4)
        Me.Panel2.Controls.Add(Me.Label_RandomCat3)
        Me.Panel2.Controls.Add(Me.Label_RandomCat2)
        Me.Panel2.Controls.Add(Me.Label_RandomCat1)
        Me.Panel2.Controls.Add(Me.Button_Refresh_Random)
        Me.Panel2.Controls.Add(Me.Button_SetWall_4)
        Me.Panel2.Controls.Add(Me.Button_SetWall_3)
        Me.Panel2.Controls.Add(Me.Button_SetWall_2)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.PB_Random4)
        Me.Panel2.Controls.Add(Me.PB_Random3)
        Me.Panel2.Controls.Add(Me.PB_Random1)
        Me.Panel2.Controls.Add(Me.Button_SetWall_1)
        Me.Panel2.Controls.Add(Me.PB_Random2)
        Me.Panel2.Location = New System.Drawing.Point(4, 381)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(824, 160)
        Me.Panel2.TabIndex = 126
        '
        'PB_Dwl
        '
        Me.PB_Dwl.BackColor = System.Drawing.Color.DodgerBlue
        Me.PB_Dwl.Image = CType(resources.GetObject("PB_Dwl.Image"), System.Drawing.Image)
        Me.PB_Dwl.Location = New System.Drawing.Point(733, 58)
        Me.PB_Dwl.Name = "PB_Dwl"
        Me.PB_Dwl.Size = New System.Drawing.Size(150, 84)
        Me.PB_Dwl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Dwl.TabIndex = 141
        Me.PB_Dwl.TabStop = False
        Me.PB_Dwl.Visible = False
        '
        'Button_BrowseGallery2
        '
        Me.Button_BrowseGallery2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_BrowseGallery2.Enabled = False
        Me.Button_BrowseGallery2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_BrowseGallery2.Location = New System.Drawing.Point(293, 4)
        Me.Button_BrowseGallery2.Name = "Button_BrowseGallery2"
        Me.Button_BrowseGallery2.Size = New System.Drawing.Size(122, 21)
        Me.Button_BrowseGallery2.TabIndex = 139
        Me.Button_BrowseGallery2.Text = "Browse all galleries"
        Me.Button_BrowseGallery2.UseVisualStyleBackColor = True
        '
        'Label_RandomCat4
        '
        Me.Label_RandomCat4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_RandomCat4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_RandomCat4.ForeColor = System.Drawing.Color.Black
        Me.Label_RandomCat4.Location = New System.Drawing.Point(656, 29)
        Me.Label_RandomCat4.Name = "Label_RandomCat4"
        Me.Label_RandomCat4.Size = New System.Drawing.Size(150, 13)
        Me.Label_RandomCat4.TabIndex = 138
        Me.Label_RandomCat4.Text = "-"
        '
        'Label_RandomCat3
        '
        Me.Label_RandomCat3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_RandomCat3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_RandomCat3.ForeColor = System.Drawing.Color.Black
        Me.Label_RandomCat3.Location = New System.Drawing.Point(448, 29)
        Me.Label_RandomCat3.Name = "Label_RandomCat3"
        Me.Label_RandomCat3.Size = New System.Drawing.Size(150, 13)
        Me.Label_RandomCat3.TabIndex = 137
        Me.Label_RandomCat3.Text = "-"
        '
        'Label_RandomCat2
        '
        Me.Label_RandomCat2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_RandomCat2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_RandomCat2.ForeColor = System.Drawing.Color.Black
        Me.Label_RandomCat2.Location = New System.Drawing.Point(231, 29)
        Me.Label_RandomCat2.Name = "Label_RandomCat2"
        Me.Label_RandomCat2.Size = New System.Drawing.Size(150, 13)
        Me.Label_RandomCat2.TabIndex = 136
        Me.Label_RandomCat2.Text = "-"
        '
        'Label_RandomCat1
        '
        Me.Label_RandomCat1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_RandomCat1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_RandomCat1.ForeColor = System.Drawing.Color.Black
        Me.Label_RandomCat1.Location = New System.Drawing.Point(14, 29)
        Me.Label_RandomCat1.Name = "Label_RandomCat1"
        Me.Label_RandomCat1.Size = New System.Drawing.Size(150, 13)
        Me.Label_RandomCat1.TabIndex = 135
        Me.Label_RandomCat1.Text = "-"
        '
        'Button_Refresh_Random
        '
        Me.Button_Refresh_Random.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Refresh_Random.Enabled = False
        Me.Button_Refresh_Random.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Refresh_Random.Location = New System.Drawing.Point(508, 4)
        Me.Button_Refresh_Random.Name = "Button_Refresh_Random"
        Me.Button_Refresh_Random.Size = New System.Drawing.Size(237, 21)
        Me.Button_Refresh_Random.TabIndex = 134
        Me.Button_Refresh_Random.Text = "Download next group of random wallpapers"
        Me.Button_Refresh_Random.UseVisualStyleBackColor = True
        '
        'Button_SetWall_4
        '
        Me.Button_SetWall_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_SetWall_4.Enabled = False
        Me.Button_SetWall_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SetWall_4.Location = New System.Drawing.Point(669, 133)
        Me.Button_SetWall_4.Name = "Button_SetWall_4"
        Me.Button_SetWall_4.Size = New System.Drawing.Size(124, 21)
        Me.Button_SetWall_4.TabIndex = 133
        Me.Button_SetWall_4.Tag = "4"
        Me.Button_SetWall_4.Text = "Set as wallpaper"
        Me.Button_SetWall_4.UseVisualStyleBackColor = True
        '
        'Button_SetWall_3
        '
        Me.Button_SetWall_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_SetWall_3.Enabled = False
        Me.Button_SetWall_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SetWall_3.Location = New System.Drawing.Point(460, 133)
        Me.Button_SetWall_3.Name = "Button_SetWall_3"
        Me.Button_SetWall_3.Size = New System.Drawing.Size(124, 21)
        Me.Button_SetWall_3.TabIndex = 132
        Me.Button_SetWall_3.Tag = "3"
        Me.Button_SetWall_3.Text = "Set as wallpaper"
        Me.Button_SetWall_3.UseVisualStyleBackColor = True
        '
        'Button_SetWall_2
        '
        Me.Button_SetWall_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_SetWall_2.Enabled = False
        Me.Button_SetWall_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SetWall_2.Location = New System.Drawing.Point(243, 133)
        Me.Button_SetWall_2.Name = "Button_SetWall_2"
        Me.Button_SetWall_2.Size = New System.Drawing.Size(124, 21)
        Me.Button_SetWall_2.TabIndex = 131
        Me.Button_SetWall_2.Tag = "2"
        Me.Button_SetWall_2.Text = "Set as wallpaper"
        Me.Button_SetWall_2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(4, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(166, 20)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "Random wallpapers"
        '
        'PB_Random4
        '
        Me.PB_Random4.BackColor = System.Drawing.Color.DodgerBlue
        Me.PB_Random4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Random4.Location = New System.Drawing.Point(656, 45)
        Me.PB_Random4.Name = "PB_Random4"
        Me.PB_Random4.Size = New System.Drawing.Size(150, 84)
        Me.PB_Random4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Random4.TabIndex = 129
        Me.PB_Random4.TabStop = False
        Me.PB_Random4.Tag = "4"
        '
        'PB_Random3
        '
        Me.PB_Random3.BackColor = System.Drawing.Color.DodgerBlue
        Me.PB_Random3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Random3.Location = New System.Drawing.Point(448, 45)
        Me.PB_Random3.Name = "PB_Random3"
        Me.PB_Random3.Size = New System.Drawing.Size(150, 84)
        Me.PB_Random3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Random3.TabIndex = 128
        Me.PB_Random3.TabStop = False
        Me.PB_Random3.Tag = "3"
        '
        'PB_Random1
        '
        Me.PB_Random1.BackColor = System.Drawing.Color.DodgerBlue
        Me.PB_Random1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Random1.Location = New System.Drawing.Point(14, 45)
        Me.PB_Random1.Name = "PB_Random1"
        Me.PB_Random1.Size = New System.Drawing.Size(150, 84)
        Me.PB_Random1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Random1.TabIndex = 127
        Me.PB_Random1.TabStop = False
        Me.PB_Random1.Tag = "1"
        '
        'Button_SetWall_1
        '
        Me.Button_SetWall_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_SetWall_1.Enabled = False
        Me.Button_SetWall_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SetWall_1.Location = New System.Drawing.Point(25, 133)
        Me.Button_SetWall_1.Name = "Button_SetWall_1"
        Me.Button_SetWall_1.Size = New System.Drawing.Size(124, 21)
        Me.Button_SetWall_1.TabIndex = 126
        Me.Button_SetWall_1.Tag = "1"
        Me.Button_SetWall_1.Text = "Set as wallpaper"
        Me.Button_SetWall_1.UseVisualStyleBackColor = True
        '
        'PB_Random2
        '
        Me.PB_Random2.BackColor = System.Drawing.Color.DodgerBlue
        Me.PB_Random2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Random2.Location = New System.Drawing.Point(231, 45)
        Me.PB_Random2.Name = "PB_Random2"
        Me.PB_Random2.Size = New System.Drawing.Size(150, 84)
        Me.PB_Random2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Random2.TabIndex = 1
        Me.PB_Random2.TabStop = False
        Me.PB_Random2.Tag = "2"
        '
        'Timer_Wallpaper
        '
        Me.Timer_Wallpaper.Interval = 60000
        '
        'Button_BrowseGallery1
        '
        Me.Button_BrowseGallery1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_BrowseGallery1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_BrowseGallery1.Enabled = False
        Me.Button_BrowseGallery1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_BrowseGallery1.Location = New System.Drawing.Point(336, 66)
        Me.Button_BrowseGallery1.Name = "Button_BrowseGallery1"
        Me.Button_BrowseGallery1.Size = New System.Drawing.Size(121, 21)
        Me.Button_BrowseGallery1.TabIndex = 135
        Me.Button_BrowseGallery1.Text = "Browse all galleries"
        Me.Button_BrowseGallery1.UseVisualStyleBackColor = True
        '
        'CMS_Debug
        '
        Me.CMS_Debug.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_Debug_Remove})
        Me.CMS_Debug.Name = "CMS_Debug"
        Me.CMS_Debug.Size = New System.Drawing.Size(164, 26)
        '
        'TSM_Debug_Remove
        '
        Me.TSM_Debug_Remove.Name = "TSM_Debug_Remove"
        Me.TSM_Debug_Remove.Size = New System.Drawing.Size(163, 22)
        Me.TSM_Debug_Remove.Text = "Remove from db"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ContextMenuStrip = Me.CMS_Cat
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(20, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(132, 13)
        Me.Label8.TabIndex = 137
        Me.Label8.Text = "Local wallpapers directory:"
        '
        'CMS_Cat
        '
        Me.CMS_Cat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_Cat_Select, Me.TSM_Cat_Deselect})
        Me.CMS_Cat.Name = "CMS_Cat"
        Me.CMS_Cat.Size = New System.Drawing.Size(134, 48)
        '
        'TSM_Cat_Select
        '
        Me.TSM_Cat_Select.Name = "TSM_Cat_Select"
        Me.TSM_Cat_Select.Size = New System.Drawing.Size(133, 22)
        Me.TSM_Cat_Select.Tag = "Y"
        Me.TSM_Cat_Select.Text = "Select all"
        '
        'TSM_Cat_Deselect
        '
        Me.TSM_Cat_Deselect.Name = "TSM_Cat_Deselect"
        Me.TSM_Cat_Deselect.Size = New System.Drawing.Size(133, 22)
        Me.TSM_Cat_Deselect.Tag = "N"
        Me.TSM_Cat_Deselect.Text = "Deselect all"
        '
        'Panel_Wallpapers_Category
        '
        Me.Panel_Wallpapers_Category.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Wallpapers_Category.AutoScroll = True
        Me.Panel_Wallpapers_Category.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Wallpapers_Category.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Wallpapers_Category.ContextMenuStrip = Me.CMS_Cat
        Me.Panel_Wallpapers_Category.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Wallpapers_Category.Location = New System.Drawing.Point(4, 77)
        Me.Panel_Wallpapers_Category.Name = "Panel_Wallpapers_Category"
        Me.Panel_Wallpapers_Category.Size = New System.Drawing.Size(480, 242)
        Me.Panel_Wallpapers_Category.TabIndex = 136
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.CB_Preview_Time)
        Me.Panel3.Controls.Add(Me.CK_Show_Preview)
        Me.Panel3.Controls.Add(Me.CB_Close_Minutes)
        Me.Panel3.Controls.Add(Me.CK_Autostart_Refresh)
        Me.Panel3.Controls.Add(Me.CK_Autostart)
        Me.Panel3.Controls.Add(Me.CK_Autostart_Close)
        Me.Panel3.Controls.Add(Me.CB_Refresh_Time)
        Me.Panel3.Location = New System.Drawing.Point(490, 184)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(338, 135)
        Me.Panel3.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(20, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(217, 13)
        Me.Label3.TabIndex = 122
        Me.Label3.Text = "close preview and auto apply wallpaper after"
        '
        'CB_Preview_Time
        '
        Me.CB_Preview_Time.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Preview_Time.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_Preview_Time.FormattingEnabled = True
        Me.CB_Preview_Time.Items.AddRange(New Object() {"1 hour", "2 hours", "3 hours", "4 hours", "5 hours", "6 hours", "7 hours", "8 hours", "9 hours", "10 hours", "11 hours", "12 hours", "13 hours", "14 hours", "15 hours", "16 hours", "17 hours", "18 hours", "19 hours", "20 hours", "21 hours", "22 hours", "23 hours", "24 hours"})
        Me.CB_Preview_Time.Location = New System.Drawing.Point(247, 105)
        Me.CB_Preview_Time.Name = "CB_Preview_Time"
        Me.CB_Preview_Time.Size = New System.Drawing.Size(84, 21)
        Me.CB_Preview_Time.TabIndex = 6
        '
        'CK_Show_Preview
        '
        Me.CK_Show_Preview.AutoSize = True
        Me.CK_Show_Preview.BackColor = System.Drawing.Color.Transparent
        Me.CK_Show_Preview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Show_Preview.ForeColor = System.Drawing.Color.Black
        Me.CK_Show_Preview.Location = New System.Drawing.Point(3, 89)
        Me.CK_Show_Preview.Name = "CK_Show_Preview"
        Me.CK_Show_Preview.Size = New System.Drawing.Size(230, 17)
        Me.CK_Show_Preview.TabIndex = 5
        Me.CK_Show_Preview.Text = "Show a preview before changing wallpaper"
        Me.CK_Show_Preview.UseVisualStyleBackColor = False
        '
        'CB_Close_Minutes
        '
        Me.CB_Close_Minutes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Close_Minutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_Close_Minutes.FormattingEnabled = True
        Me.CB_Close_Minutes.Items.AddRange(New Object() {"1 minute", "2 minutes", "3 minutes", "4 minutes", "5 minutes", "6 minutes", "7 minutes", "8 minutes", "9 minutes", "10 minutes"})
        Me.CB_Close_Minutes.Location = New System.Drawing.Point(174, 35)
        Me.CB_Close_Minutes.Name = "CB_Close_Minutes"
        Me.CB_Close_Minutes.Size = New System.Drawing.Size(92, 21)
        Me.CB_Close_Minutes.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ContextMenuStrip = Me.CMS_Cat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(503, 177)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(215, 13)
        Me.Label1.TabIndex = 138
        Me.Label1.Text = "Change automatically the desktop wallpaper"
        '
        'Button_Dwl_Categories
        '
        Me.Button_Dwl_Categories.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Dwl_Categories.Enabled = False
        Me.Button_Dwl_Categories.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Dwl_Categories.Location = New System.Drawing.Point(28, 90)
        Me.Button_Dwl_Categories.Name = "Button_Dwl_Categories"
        Me.Button_Dwl_Categories.Size = New System.Drawing.Size(382, 100)
        Me.Button_Dwl_Categories.TabIndex = 139
        Me.Button_Dwl_Categories.Text = "Cannot download categories list." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Network error." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click here to retry." & _
            ""
        Me.Button_Dwl_Categories.UseVisualStyleBackColor = True
        Me.Button_Dwl_Categories.Visible = False
        '
        'Button_GroupBy
        '
        Me.Button_GroupBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_GroupBy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_GroupBy.Enabled = False
        Me.Button_GroupBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_GroupBy.Location = New System.Drawing.Point(197, 66)
        Me.Button_GroupBy.Name = "Button_GroupBy"
        Me.Button_GroupBy.Size = New System.Drawing.Size(131, 21)
        Me.Button_GroupBy.TabIndex = 140
        Me.Button_GroupBy.Text = "Re-group by: site"
        Me.Button_GroupBy.UseVisualStyleBackColor = True
        '
        'Timer_Autostart
        '
        Me.Timer_Autostart.Interval = 1000
        '
        'CMS_FullImage
        '
        Me.CMS_FullImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_FU_SetWallpaper, Me.TSM_FU_CopyImage, Me.ToolStripSeparator5, Me.TSM_FU_BrowseDirectory})
        Me.CMS_FullImage.Name = "CMS_FullImage"
        Me.CMS_FullImage.Size = New System.Drawing.Size(206, 76)
        '
        'TSM_FU_SetWallpaper
        '
        Me.TSM_FU_SetWallpaper.Name = "TSM_FU_SetWallpaper"
        Me.TSM_FU_SetWallpaper.Size = New System.Drawing.Size(205, 22)
        Me.TSM_FU_SetWallpaper.Text = "Set image as wallpaper"
        '
        'TSM_FU_CopyImage
        '
        Me.TSM_FU_CopyImage.Name = "TSM_FU_CopyImage"
        Me.TSM_FU_CopyImage.Size = New System.Drawing.Size(205, 22)
        Me.TSM_FU_CopyImage.Text = "Copy image to clipboard"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(202, 6)
        '
        'TSM_FU_BrowseDirectory
        '
        Me.TSM_FU_BrowseDirectory.Name = "TSM_FU_BrowseDirectory"
        Me.TSM_FU_BrowseDirectory.Size = New System.Drawing.Size(205, 22)
        Me.TSM_FU_BrowseDirectory.Text = "Browse image directory"
        '
        'Timer_Update
        '
        Me.Timer_Update.Interval = 30000
        '
        'Timer_Close
        '
        Me.Timer_Close.Interval = 10000
        '
        'Timer_SystrayRecreate
        '
        Me.Timer_SystrayRecreate.Interval = 30000
        '
        'Label_mydailywallpapercom
        '
        Me.Label_mydailywallpapercom.BackColor = System.Drawing.Color.Gold
        Me.Label_mydailywallpapercom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_mydailywallpapercom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_mydailywallpapercom.ForeColor = System.Drawing.Color.Black
        Me.Label_mydailywallpapercom.Location = New System.Drawing.Point(84, 47)
        Me.Label_mydailywallpapercom.Name = "Label_mydailywallpapercom"
        Me.Label_mydailywallpapercom.Size = New System.Drawing.Size(391, 15)
        Me.Label_mydailywallpapercom.TabIndex = 141
        Me.Label_mydailywallpapercom.Text = "Visit our site: www.picture-portal.example - only HD and quality images!"
        Me.Label_mydailywallpapercom.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.AutoScroll = True
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.ContextMenuStrip = Me.CMS_Cat
        Me.Panel4.Controls.Add(Me.Label_Local_Walls_Count)
        Me.Panel4.Controls.Add(Me.Button_Local_DIR_Save)
        Me.Panel4.Controls.Add(Me.Button_Local_DIR)
        Me.Panel4.Controls.Add(Me.CK_Local_Wallpapers_Subdir)
        Me.Panel4.Controls.Add(Me.TextBox_Local_DIR)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel4.Location = New System.Drawing.Point(4, 328)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(824, 50)
        Me.Panel4.TabIndex = 142
        '
        'Label_Local_Walls_Count
        '
        Me.Label_Local_Walls_Count.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Local_Walls_Count.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Label_Local_Walls_Count.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Local_Walls_Count.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label_Local_Walls_Count.Location = New System.Drawing.Point(298, 31)
        Me.Label_Local_Walls_Count.Name = "Label_Local_Walls_Count"
        Me.Label_Local_Walls_Count.Size = New System.Drawing.Size(358, 16)
        Me.Label_Local_Walls_Count.TabIndex = 142
        Me.Label_Local_Walls_Count.Text = "Total local wallpapers: -"
        Me.Label_Local_Walls_Count.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_Local_DIR_Save
        '
        Me.Button_Local_DIR_Save.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Local_DIR_Save.Enabled = False
        Me.Button_Local_DIR_Save.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Local_DIR_Save.Location = New System.Drawing.Point(742, 8)
        Me.Button_Local_DIR_Save.Name = "Button_Local_DIR_Save"
        Me.Button_Local_DIR_Save.Size = New System.Drawing.Size(77, 21)
        Me.Button_Local_DIR_Save.TabIndex = 141
        Me.Button_Local_DIR_Save.Text = "Save"
        Me.Button_Local_DIR_Save.UseVisualStyleBackColor = True
        '
        'Button_Local_DIR
        '
        Me.Button_Local_DIR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Local_DIR.Enabled = False
        Me.Button_Local_DIR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Local_DIR.Location = New System.Drawing.Point(659, 8)
        Me.Button_Local_DIR.Name = "Button_Local_DIR"
        Me.Button_Local_DIR.Size = New System.Drawing.Size(77, 21)
        Me.Button_Local_DIR.TabIndex = 140
        Me.Button_Local_DIR.Text = "Browse"
        Me.Button_Local_DIR.UseVisualStyleBackColor = True
        '
        'CK_Local_Wallpapers_Subdir
        '
        Me.CK_Local_Wallpapers_Subdir.AutoSize = True
        Me.CK_Local_Wallpapers_Subdir.BackColor = System.Drawing.Color.Transparent
        Me.CK_Local_Wallpapers_Subdir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Local_Wallpapers_Subdir.ForeColor = System.Drawing.Color.DarkGray
        Me.CK_Local_Wallpapers_Subdir.Location = New System.Drawing.Point(31, 30)
        Me.CK_Local_Wallpapers_Subdir.Name = "CK_Local_Wallpapers_Subdir"
        Me.CK_Local_Wallpapers_Subdir.Size = New System.Drawing.Size(161, 17)
        Me.CK_Local_Wallpapers_Subdir.TabIndex = 6
        Me.CK_Local_Wallpapers_Subdir.Text = "Search also in subdirectories"
        Me.CK_Local_Wallpapers_Subdir.UseVisualStyleBackColor = False
        '
        'TextBox_Local_DIR
        '
        Me.TextBox_Local_DIR.Location = New System.Drawing.Point(158, 9)
        Me.TextBox_Local_DIR.Name = "TextBox_Local_DIR"
        Me.TextBox_Local_DIR.Size = New System.Drawing.Size(498, 20)
        Me.TextBox_Local_DIR.TabIndex = 5
        '
        'CK_Local_Wallpapers
        '
        Me.CK_Local_Wallpapers.AutoSize = True
        Me.CK_Local_Wallpapers.BackColor = System.Drawing.Color.Transparent
        Me.CK_Local_Wallpapers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Local_Wallpapers.ForeColor = System.Drawing.Color.Black
        Me.CK_Local_Wallpapers.Location = New System.Drawing.Point(13, 320)
        Me.CK_Local_Wallpapers.Name = "CK_Local_Wallpapers"
        Me.CK_Local_Wallpapers.Size = New System.Drawing.Size(318, 17)
        Me.CK_Local_Wallpapers.TabIndex = 4
        Me.CK_Local_Wallpapers.Text = "Don't download wallpapers, choose images in a local directory"
        Me.CK_Local_Wallpapers.UseVisualStyleBackColor = False
        '
        'Timer_Save
        '
        Me.Timer_Save.Interval = 3000
        '
        'CK_Online_Wallpapers
        '
        Me.CK_Online_Wallpapers.AutoSize = True
        Me.CK_Online_Wallpapers.BackColor = System.Drawing.Color.Transparent
        Me.CK_Online_Wallpapers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Online_Wallpapers.ForeColor = System.Drawing.Color.Black
        Me.CK_Online_Wallpapers.Location = New System.Drawing.Point(13, 69)
        Me.CK_Online_Wallpapers.Name = "CK_Online_Wallpapers"
        Me.CK_Online_Wallpapers.Size = New System.Drawing.Size(130, 17)
        Me.CK_Online_Wallpapers.TabIndex = 143
        Me.CK_Online_Wallpapers.Text = "Download Wallpapers"
        Me.CK_Online_Wallpapers.UseVisualStyleBackColor = False
        '
        'Form_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(834, 567)
        Me.Controls.Add(Me.CK_Online_Wallpapers)
        Me.Controls.Add(Me.CK_Local_Wallpapers)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label_mydailywallpapercom)
        Me.Controls.Add(Me.Button_GroupBy)
        Me.Controls.Add(Me.Button_Dwl_Categories)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_BrowseGallery1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel_Wait)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label_Total_Wallpapers)
        Me.Controls.Add(Me.Button_Config)
        Me.Controls.Add(Me.Button_Donate)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PB_Logo)
        Me.Controls.Add(Me.Label_About)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.Button_About)
        Me.Controls.Add(Me.Label_Title)
        Me.Controls.Add(Me.Panel_Wallpapers_Category)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(850, 595)
        Me.Name = "Form_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "My Daily Wallpaper"
        CType(Me.PB_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Wait.ResumeLayout(False)
        Me.Panel_Wait.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMS_MDW.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PB_BG_Form, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_BG_Wallpaper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PB_Dwl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Random4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Random3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Random1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Random2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMS_Debug.ResumeLayout(False)
        Me.CMS_Cat.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.CMS_FullImage.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Title As System.Windows.Forms.Label
    Friend WithEvents PB_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_Wait As System.Windows.Forms.Panel
    Friend WithEvents Label_Wait As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Total_Wallpapers As System.Windows.Forms.Label
    Friend WithEvents Label_About As System.Windows.Forms.Label
    Friend WithEvents Button_About As System.Windows.Forms.Button
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents CMS_MDW As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSM_Autoclose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Author As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_AuthorURL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_Download_Wallpaper As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_Config As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_CkUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_Donate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer_Autoclose As System.Windows.Forms.Timer
    Friend WithEvents Label_AuthorName As System.Windows.Forms.Label
    Friend WithEvents Label_AuthorURL As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PB_BG_Form As System.Windows.Forms.PictureBox
    Friend WithEvents PB_BG_Wallpaper As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label_AuthorCategory As System.Windows.Forms.Label
    Friend WithEvents Button_Donate As System.Windows.Forms.Button
    Friend WithEvents Button_Config As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button_BrowseGallery2 As System.Windows.Forms.Button
    Friend WithEvents Label_RandomCat4 As System.Windows.Forms.Label
    Friend WithEvents Label_RandomCat3 As System.Windows.Forms.Label
    Friend WithEvents Label_RandomCat2 As System.Windows.Forms.Label
    Friend WithEvents Label_RandomCat1 As System.Windows.Forms.Label
    Friend WithEvents Button_SetWall_4 As System.Windows.Forms.Button
    Friend WithEvents Button_SetWall_3 As System.Windows.Forms.Button
    Friend WithEvents Button_SetWall_2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button_SetWall_1 As System.Windows.Forms.Button
    Friend WithEvents Button_BrowseGallery1 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CMS_Cat As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSM_Cat_Select As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Cat_Deselect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button_Dwl_Categories As System.Windows.Forms.Button
    Friend WithEvents Timer_Autostart As System.Windows.Forms.Timer
    Friend WithEvents CMS_FullImage As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSM_FU_SetWallpaper As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_FU_CopyImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_FU_BrowseDirectory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer_Update As System.Windows.Forms.Timer
    Friend WithEvents Timer_Close As System.Windows.Forms.Timer
    Friend WithEvents Label_mydailywallpapercom As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label_Local_Walls_Count As System.Windows.Forms.Label
    Friend WithEvents Button_Local_DIR As System.Windows.Forms.Button
End Class
