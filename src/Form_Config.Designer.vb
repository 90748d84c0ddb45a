<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Config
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Config))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CK_Autostart_Wait = New System.Windows.Forms.CheckBox
        Me.CB_Autostart_Wait_Time = New System.Windows.Forms.ComboBox
        Me.CK_Disable_Background = New System.Windows.Forms.CheckBox
        Me.CK_HideMsgs = New System.Windows.Forms.CheckBox
        Me.Button_CkUpdates = New System.Windows.Forms.Button
        Me.CK_Autostart = New System.Windows.Forms.CheckBox
        Me.CK_Random_Gallery = New System.Windows.Forms.CheckBox
        Me.Button_BrowseWallpapers = New System.Windows.Forms.Button
        Me.CK_KeepCopy = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button_Save_Proxy = New System.Windows.Forms.Button
        Me.Button_VerifyProxy = New System.Windows.Forms.Button
        Me.CFG_TB_Proxy_Password = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CFG_TB_Proxy_User = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CFG_TB_Proxy_Port = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CFG_TB_Proxy = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.CFG_CK_Proxy = New System.Windows.Forms.CheckBox
        Me.GroupBox_Wallpapers_Resolutions = New System.Windows.Forms.GroupBox
        Me.CK_Resize_Center = New System.Windows.Forms.CheckBox
        Me.CK_Resize_Crop = New System.Windows.Forms.CheckBox
        Me.RB_Size_1440 = New System.Windows.Forms.RadioButton
        Me.CK_Size_Specific = New System.Windows.Forms.CheckBox
        Me.RB_Size_1024 = New System.Windows.Forms.RadioButton
        Me.RB_Size_1280 = New System.Windows.Forms.RadioButton
        Me.RB_Size_1920 = New System.Windows.Forms.RadioButton
        Me.RB_Size_1600 = New System.Windows.Forms.RadioButton
        Me.CK_Size_Any = New System.Windows.Forms.CheckBox
        Me.PB_Logo = New System.Windows.Forms.PictureBox
        Me.Label_Title = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CK_Show_New_Categories = New System.Windows.Forms.CheckBox
        Me.CK_AutoSelect_New_Categories = New System.Windows.Forms.CheckBox
        Me.CK_Recreate_Systray = New System.Windows.Forms.CheckBox
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox_Wallpapers_Resolutions.SuspendLayout()
        CType(Me.PB_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.CK_Recreate_Systray)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.CK_Autostart_Wait)
        Me.GroupBox3.Controls.Add(Me.CB_Autostart_Wait_Time)
        Me.GroupBox3.Controls.Add(Me.CK_Disable_Background)
        Me.GroupBox3.Controls.Add(Me.Button_CkUpdates)
        Me.GroupBox3.Controls.Add(Me.CK_HideMsgs)
        Me.GroupBox3.Controls.Add(Me.CK_Autostart)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(352, 205)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(380, 159)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Various options"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(145, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(217, 28)
        Me.Label1.TabIndex = 123
        Me.Label1.Text = "seconds before download (this may resolve network errors)"
        '
        'CK_Autostart_Wait
        '
        Me.CK_Autostart_Wait.AutoSize = True
        Me.CK_Autostart_Wait.BackColor = System.Drawing.Color.Transparent
        Me.CK_Autostart_Wait.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Autostart_Wait.ForeColor = System.Drawing.Color.Black
        Me.CK_Autostart_Wait.Location = New System.Drawing.Point(27, 44)
        Me.CK_Autostart_Wait.Name = "CK_Autostart_Wait"
        Me.CK_Autostart_Wait.Size = New System.Drawing.Size(45, 17)
        Me.CK_Autostart_Wait.TabIndex = 84
        Me.CK_Autostart_Wait.Text = "wait"
        Me.CK_Autostart_Wait.UseVisualStyleBackColor = False
        '
        'CB_Autostart_Wait_Time
        '
        Me.CB_Autostart_Wait_Time.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Autostart_Wait_Time.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_Autostart_Wait_Time.FormattingEnabled = True
        Me.CB_Autostart_Wait_Time.Items.AddRange(New Object() {"1 hour", "2 hours", "3 hours", "4 hours", "5 hours", "6 hours", "7 hours", "8 hours", "9 hours", "10 hours", "11 hours", "12 hours", "13 hours", "14 hours", "15 hours", "16 hours", "17 hours", "18 hours", "19 hours", "20 hours", "21 hours", "22 hours", "23 hours", "24 hours"})
        Me.CB_Autostart_Wait_Time.Location = New System.Drawing.Point(78, 42)
        Me.CB_Autostart_Wait_Time.Name = "CB_Autostart_Wait_Time"
        Me.CB_Autostart_Wait_Time.Size = New System.Drawing.Size(61, 21)
        Me.CB_Autostart_Wait_Time.TabIndex = 83
        '
        'CK_Disable_Background
        '
        Me.CK_Disable_Background.AutoSize = True
        Me.CK_Disable_Background.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Disable_Background.ForeColor = System.Drawing.Color.Black
        Me.CK_Disable_Background.Location = New System.Drawing.Point(6, 91)
        Me.CK_Disable_Background.Name = "CK_Disable_Background"
        Me.CK_Disable_Background.Size = New System.Drawing.Size(339, 17)
        Me.CK_Disable_Background.TabIndex = 82
        Me.CK_Disable_Background.Text = "Disable colorful background (increase performance on low end pc)"
        Me.CK_Disable_Background.UseVisualStyleBackColor = True
        '
        'CK_HideMsgs
        '
        Me.CK_HideMsgs.AutoSize = True
        Me.CK_HideMsgs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_HideMsgs.ForeColor = System.Drawing.Color.Black
        Me.CK_HideMsgs.Location = New System.Drawing.Point(6, 68)
        Me.CK_HideMsgs.Name = "CK_HideMsgs"
        Me.CK_HideMsgs.Size = New System.Drawing.Size(133, 17)
        Me.CK_HideMsgs.TabIndex = 81
        Me.CK_HideMsgs.Text = "Hide systray messages"
        Me.CK_HideMsgs.UseVisualStyleBackColor = True
        '
        'Button_CkUpdates
        '
        Me.Button_CkUpdates.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_CkUpdates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_CkUpdates.Location = New System.Drawing.Point(214, 131)
        Me.Button_CkUpdates.Name = "Button_CkUpdates"
        Me.Button_CkUpdates.Size = New System.Drawing.Size(160, 21)
        Me.Button_CkUpdates.TabIndex = 80
        Me.Button_CkUpdates.Text = "Verify software updates"
        Me.Button_CkUpdates.UseVisualStyleBackColor = True
        '
        'CK_Autostart
        '
        Me.CK_Autostart.AutoSize = True
        Me.CK_Autostart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Autostart.ForeColor = System.Drawing.Color.Black
        Me.CK_Autostart.Location = New System.Drawing.Point(6, 21)
        Me.CK_Autostart.Name = "CK_Autostart"
        Me.CK_Autostart.Size = New System.Drawing.Size(351, 17)
        Me.CK_Autostart.TabIndex = 0
        Me.CK_Autostart.Text = "Autostart with Windows and automatically download a new wallpaper"
        Me.CK_Autostart.UseVisualStyleBackColor = True
        '
        'CK_Random_Gallery
        '
        Me.CK_Random_Gallery.AutoSize = True
        Me.CK_Random_Gallery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Random_Gallery.ForeColor = System.Drawing.Color.Black
        Me.CK_Random_Gallery.Location = New System.Drawing.Point(6, 98)
        Me.CK_Random_Gallery.Name = "CK_Random_Gallery"
        Me.CK_Random_Gallery.Size = New System.Drawing.Size(309, 17)
        Me.CK_Random_Gallery.TabIndex = 82
        Me.CK_Random_Gallery.Text = "Download automatically random wallpapers gallery at startup"
        Me.CK_Random_Gallery.UseVisualStyleBackColor = True
        '
        'Button_BrowseWallpapers
        '
        Me.Button_BrowseWallpapers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_BrowseWallpapers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_BrowseWallpapers.Location = New System.Drawing.Point(252, 73)
        Me.Button_BrowseWallpapers.Name = "Button_BrowseWallpapers"
        Me.Button_BrowseWallpapers.Size = New System.Drawing.Size(105, 21)
        Me.Button_BrowseWallpapers.TabIndex = 78
        Me.Button_BrowseWallpapers.Text = "Open folder"
        Me.Button_BrowseWallpapers.UseVisualStyleBackColor = True
        '
        'CK_KeepCopy
        '
        Me.CK_KeepCopy.AutoSize = True
        Me.CK_KeepCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_KeepCopy.ForeColor = System.Drawing.Color.Black
        Me.CK_KeepCopy.Location = New System.Drawing.Point(6, 75)
        Me.CK_KeepCopy.Name = "CK_KeepCopy"
        Me.CK_KeepCopy.Size = New System.Drawing.Size(210, 17)
        Me.CK_KeepCopy.TabIndex = 5
        Me.CK_KeepCopy.Text = "Keep a copy of downloaded wallpaper "
        Me.CK_KeepCopy.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Button_Save_Proxy)
        Me.GroupBox2.Controls.Add(Me.Button_VerifyProxy)
        Me.GroupBox2.Controls.Add(Me.CFG_TB_Proxy_Password)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.CFG_TB_Proxy_User)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.CFG_TB_Proxy_Port)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.CFG_TB_Proxy)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.CFG_CK_Proxy)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(12, 187)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(326, 141)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Proxy options"
        '
        'Button_Save_Proxy
        '
        Me.Button_Save_Proxy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Save_Proxy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Save_Proxy.Location = New System.Drawing.Point(252, 113)
        Me.Button_Save_Proxy.Name = "Button_Save_Proxy"
        Me.Button_Save_Proxy.Size = New System.Drawing.Size(64, 23)
        Me.Button_Save_Proxy.TabIndex = 78
        Me.Button_Save_Proxy.Text = "Save"
        Me.Button_Save_Proxy.UseVisualStyleBackColor = True
        '
        'Button_VerifyProxy
        '
        Me.Button_VerifyProxy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_VerifyProxy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_VerifyProxy.Location = New System.Drawing.Point(196, 14)
        Me.Button_VerifyProxy.Name = "Button_VerifyProxy"
        Me.Button_VerifyProxy.Size = New System.Drawing.Size(120, 23)
        Me.Button_VerifyProxy.TabIndex = 77
        Me.Button_VerifyProxy.Text = "Verify proxy settings"
        Me.Button_VerifyProxy.UseVisualStyleBackColor = True
        '
        'CFG_TB_Proxy_Password
        '
        Me.CFG_TB_Proxy_Password.BackColor = System.Drawing.Color.White
        Me.CFG_TB_Proxy_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CFG_TB_Proxy_Password.ForeColor = System.Drawing.Color.Black
        Me.CFG_TB_Proxy_Password.Location = New System.Drawing.Point(110, 115)
        Me.CFG_TB_Proxy_Password.MaxLength = 100
        Me.CFG_TB_Proxy_Password.Name = "CFG_TB_Proxy_Password"
        Me.CFG_TB_Proxy_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.CFG_TB_Proxy_Password.Size = New System.Drawing.Size(128, 20)
        Me.CFG_TB_Proxy_Password.TabIndex = 76
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Gainsboro
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.Location = New System.Drawing.Point(8, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 20)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Password"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CFG_TB_Proxy_User
        '
        Me.CFG_TB_Proxy_User.BackColor = System.Drawing.Color.White
        Me.CFG_TB_Proxy_User.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CFG_TB_Proxy_User.ForeColor = System.Drawing.Color.Black
        Me.CFG_TB_Proxy_User.Location = New System.Drawing.Point(110, 91)
        Me.CFG_TB_Proxy_User.MaxLength = 100
        Me.CFG_TB_Proxy_User.Name = "CFG_TB_Proxy_User"
        Me.CFG_TB_Proxy_User.Size = New System.Drawing.Size(128, 20)
        Me.CFG_TB_Proxy_User.TabIndex = 74
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Gainsboro
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.Location = New System.Drawing.Point(8, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "User"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CFG_TB_Proxy_Port
        '
        Me.CFG_TB_Proxy_Port.BackColor = System.Drawing.Color.White
        Me.CFG_TB_Proxy_Port.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CFG_TB_Proxy_Port.ForeColor = System.Drawing.Color.Black
        Me.CFG_TB_Proxy_Port.Location = New System.Drawing.Point(110, 67)
        Me.CFG_TB_Proxy_Port.MaxLength = 5
        Me.CFG_TB_Proxy_Port.Name = "CFG_TB_Proxy_Port"
        Me.CFG_TB_Proxy_Port.Size = New System.Drawing.Size(43, 20)
        Me.CFG_TB_Proxy_Port.TabIndex = 72
        Me.CFG_TB_Proxy_Port.Text = "8080"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Gainsboro
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Image = CType(resources.GetObject("Label5.Image"), System.Drawing.Image)
        Me.Label5.Location = New System.Drawing.Point(8, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 20)
        Me.Label5.TabIndex = 71
        Me.Label5.Text = "Port"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CFG_TB_Proxy
        '
        Me.CFG_TB_Proxy.BackColor = System.Drawing.Color.White
        Me.CFG_TB_Proxy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CFG_TB_Proxy.ForeColor = System.Drawing.Color.Black
        Me.CFG_TB_Proxy.Location = New System.Drawing.Point(110, 43)
        Me.CFG_TB_Proxy.MaxLength = 100
        Me.CFG_TB_Proxy.Name = "CFG_TB_Proxy"
        Me.CFG_TB_Proxy.Size = New System.Drawing.Size(206, 20)
        Me.CFG_TB_Proxy.TabIndex = 70
        Me.CFG_TB_Proxy.Text = "http://"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Gainsboro
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Image = CType(resources.GetObject("Label13.Image"), System.Drawing.Image)
        Me.Label13.Location = New System.Drawing.Point(8, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 20)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "Proxy address"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CFG_CK_Proxy
        '
        Me.CFG_CK_Proxy.AutoSize = True
        Me.CFG_CK_Proxy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CFG_CK_Proxy.Location = New System.Drawing.Point(8, 18)
        Me.CFG_CK_Proxy.Name = "CFG_CK_Proxy"
        Me.CFG_CK_Proxy.Size = New System.Drawing.Size(73, 17)
        Me.CFG_CK_Proxy.TabIndex = 0
        Me.CFG_CK_Proxy.Text = "Use proxy"
        Me.CFG_CK_Proxy.UseVisualStyleBackColor = True
        '
        'GroupBox_Wallpapers_Resolutions
        '
        Me.GroupBox_Wallpapers_Resolutions.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_Wallpapers_Resolutions.Controls.Add(Me.CK_Resize_Center)
        Me.GroupBox_Wallpapers_Resolutions.Controls.Add(Me.CK_Resize_Crop)
        Me.GroupBox_Wallpapers_Resolutions.Controls.Add(Me.RB_Size_1440)
        Me.GroupBox_Wallpapers_Resolutions.Controls.Add(Me.CK_Size_Specific)
        Me.GroupBox_Wallpapers_Resolutions.Controls.Add(Me.RB_Size_1024)
        Me.GroupBox_Wallpapers_Resolutions.Controls.Add(Me.RB_Size_1280)
        Me.GroupBox_Wallpapers_Resolutions.Controls.Add(Me.RB_Size_1920)
        Me.GroupBox_Wallpapers_Resolutions.Controls.Add(Me.RB_Size_1600)
        Me.GroupBox_Wallpapers_Resolutions.Controls.Add(Me.CK_Size_Any)
        Me.GroupBox_Wallpapers_Resolutions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Wallpapers_Resolutions.ForeColor = System.Drawing.Color.Black
        Me.GroupBox_Wallpapers_Resolutions.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_Wallpapers_Resolutions.Name = "GroupBox_Wallpapers_Resolutions"
        Me.GroupBox_Wallpapers_Resolutions.Size = New System.Drawing.Size(326, 166)
        Me.GroupBox_Wallpapers_Resolutions.TabIndex = 10
        Me.GroupBox_Wallpapers_Resolutions.TabStop = False
        Me.GroupBox_Wallpapers_Resolutions.Text = "Wallpapers resolution"
        '
        'CK_Resize_Center
        '
        Me.CK_Resize_Center.AutoSize = True
        Me.CK_Resize_Center.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Resize_Center.ForeColor = System.Drawing.Color.Black
        Me.CK_Resize_Center.Location = New System.Drawing.Point(175, 143)
        Me.CK_Resize_Center.Name = "CK_Resize_Center"
        Me.CK_Resize_Center.Size = New System.Drawing.Size(131, 17)
        Me.CK_Resize_Center.TabIndex = 89
        Me.CK_Resize_Center.Text = "Center 16:9 / crop 4:3"
        Me.CK_Resize_Center.UseVisualStyleBackColor = True
        '
        'CK_Resize_Crop
        '
        Me.CK_Resize_Crop.AutoSize = True
        Me.CK_Resize_Crop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Resize_Crop.ForeColor = System.Drawing.Color.Black
        Me.CK_Resize_Crop.Location = New System.Drawing.Point(6, 143)
        Me.CK_Resize_Crop.Name = "CK_Resize_Crop"
        Me.CK_Resize_Crop.Size = New System.Drawing.Size(133, 17)
        Me.CK_Resize_Crop.TabIndex = 88
        Me.CK_Resize_Crop.Text = "Crop 16:9 / stretch 4:3"
        Me.CK_Resize_Crop.UseVisualStyleBackColor = True
        '
        'RB_Size_1440
        '
        Me.RB_Size_1440.AutoSize = True
        Me.RB_Size_1440.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Size_1440.Location = New System.Drawing.Point(27, 89)
        Me.RB_Size_1440.Name = "RB_Size_1440"
        Me.RB_Size_1440.Size = New System.Drawing.Size(72, 17)
        Me.RB_Size_1440.TabIndex = 87
        Me.RB_Size_1440.TabStop = True
        Me.RB_Size_1440.Tag = "1440"
        Me.RB_Size_1440.Text = "1440x900"
        Me.RB_Size_1440.UseVisualStyleBackColor = True
        '
        'CK_Size_Specific
        '
        Me.CK_Size_Specific.AutoSize = True
        Me.CK_Size_Specific.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Size_Specific.ForeColor = System.Drawing.Color.Black
        Me.CK_Size_Specific.Location = New System.Drawing.Point(6, 43)
        Me.CK_Size_Specific.Name = "CK_Size_Specific"
        Me.CK_Size_Specific.Size = New System.Drawing.Size(290, 17)
        Me.CK_Size_Specific.TabIndex = 86
        Me.CK_Size_Specific.Text = "Download wallpapers with at least a screen resolution of"
        Me.CK_Size_Specific.UseVisualStyleBackColor = True
        '
        'RB_Size_1024
        '
        Me.RB_Size_1024.AutoSize = True
        Me.RB_Size_1024.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Size_1024.Location = New System.Drawing.Point(27, 66)
        Me.RB_Size_1024.Name = "RB_Size_1024"
        Me.RB_Size_1024.Size = New System.Drawing.Size(72, 17)
        Me.RB_Size_1024.TabIndex = 85
        Me.RB_Size_1024.TabStop = True
        Me.RB_Size_1024.Tag = "1024"
        Me.RB_Size_1024.Text = "1024x768"
        Me.RB_Size_1024.UseVisualStyleBackColor = True
        '
        'RB_Size_1280
        '
        Me.RB_Size_1280.AutoSize = True
        Me.RB_Size_1280.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Size_1280.Location = New System.Drawing.Point(122, 66)
        Me.RB_Size_1280.Name = "RB_Size_1280"
        Me.RB_Size_1280.Size = New System.Drawing.Size(78, 17)
        Me.RB_Size_1280.TabIndex = 84
        Me.RB_Size_1280.TabStop = True
        Me.RB_Size_1280.Tag = "1280"
        Me.RB_Size_1280.Text = "1280x1024"
        Me.RB_Size_1280.UseVisualStyleBackColor = True
        '
        'RB_Size_1920
        '
        Me.RB_Size_1920.AutoSize = True
        Me.RB_Size_1920.Checked = True
        Me.RB_Size_1920.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Size_1920.Location = New System.Drawing.Point(27, 112)
        Me.RB_Size_1920.Name = "RB_Size_1920"
        Me.RB_Size_1920.Size = New System.Drawing.Size(157, 17)
        Me.RB_Size_1920.TabIndex = 83
        Me.RB_Size_1920.TabStop = True
        Me.RB_Size_1920.Tag = "1920"
        Me.RB_Size_1920.Text = "1920x1080 and over (hi-res)"
        Me.RB_Size_1920.UseVisualStyleBackColor = True
        '
        'RB_Size_1600
        '
        Me.RB_Size_1600.AutoSize = True
        Me.RB_Size_1600.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Size_1600.Location = New System.Drawing.Point(122, 89)
        Me.RB_Size_1600.Name = "RB_Size_1600"
        Me.RB_Size_1600.Size = New System.Drawing.Size(78, 17)
        Me.RB_Size_1600.TabIndex = 82
        Me.RB_Size_1600.TabStop = True
        Me.RB_Size_1600.Tag = "1600"
        Me.RB_Size_1600.Text = "1600x1200"
        Me.RB_Size_1600.UseVisualStyleBackColor = True
        '
        'CK_Size_Any
        '
        Me.CK_Size_Any.AutoSize = True
        Me.CK_Size_Any.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Size_Any.ForeColor = System.Drawing.Color.Black
        Me.CK_Size_Any.Location = New System.Drawing.Point(6, 19)
        Me.CK_Size_Any.Name = "CK_Size_Any"
        Me.CK_Size_Any.Size = New System.Drawing.Size(177, 17)
        Me.CK_Size_Any.TabIndex = 81
        Me.CK_Size_Any.Text = "Download any type of wallpaper"
        Me.CK_Size_Any.UseVisualStyleBackColor = True
        '
        'PB_Logo
        '
        Me.PB_Logo.BackColor = System.Drawing.Color.Transparent
        Me.PB_Logo.Location = New System.Drawing.Point(379, 7)
        Me.PB_Logo.Name = "PB_Logo"
        Me.PB_Logo.Size = New System.Drawing.Size(60, 60)
        Me.PB_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_Logo.TabIndex = 114
        Me.PB_Logo.TabStop = False
        '
        'Label_Title
        '
        Me.Label_Title.AutoSize = True
        Me.Label_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Title.ForeColor = System.Drawing.Color.Black
        Me.Label_Title.Location = New System.Drawing.Point(452, 25)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(243, 24)
        Me.Label_Title.TabIndex = 115
        Me.Label_Title.Text = "My Daily Wallpaper v9.99"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.CK_Show_New_Categories)
        Me.GroupBox1.Controls.Add(Me.CK_AutoSelect_New_Categories)
        Me.GroupBox1.Controls.Add(Me.CK_Random_Gallery)
        Me.GroupBox1.Controls.Add(Me.CK_KeepCopy)
        Me.GroupBox1.Controls.Add(Me.Button_BrowseWallpapers)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(352, 73)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(380, 124)
        Me.GroupBox1.TabIndex = 116
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Wallpapers options"
        '
        'CK_Show_New_Categories
        '
        Me.CK_Show_New_Categories.AutoSize = True
        Me.CK_Show_New_Categories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Show_New_Categories.ForeColor = System.Drawing.Color.Black
        Me.CK_Show_New_Categories.Location = New System.Drawing.Point(6, 52)
        Me.CK_Show_New_Categories.Name = "CK_Show_New_Categories"
        Me.CK_Show_New_Categories.Size = New System.Drawing.Size(319, 17)
        Me.CK_Show_New_Categories.TabIndex = 84
        Me.CK_Show_New_Categories.Text = "When new categories are added, show a dialog box on statup"
        Me.CK_Show_New_Categories.UseVisualStyleBackColor = True
        '
        'CK_AutoSelect_New_Categories
        '
        Me.CK_AutoSelect_New_Categories.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CK_AutoSelect_New_Categories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_AutoSelect_New_Categories.ForeColor = System.Drawing.Color.Black
        Me.CK_AutoSelect_New_Categories.Location = New System.Drawing.Point(6, 19)
        Me.CK_AutoSelect_New_Categories.Name = "CK_AutoSelect_New_Categories"
        Me.CK_AutoSelect_New_Categories.Size = New System.Drawing.Size(368, 33)
        Me.CK_AutoSelect_New_Categories.TabIndex = 83
        Me.CK_AutoSelect_New_Categories.Text = "Select automatically new wallpapers categories or sites added after wallpapers u" & _
            "pdate (except those with nudity)"
        Me.CK_AutoSelect_New_Categories.UseVisualStyleBackColor = True
        '
        'CK_Recreate_Systray
        '
        Me.CK_Recreate_Systray.AutoSize = True
        Me.CK_Recreate_Systray.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CK_Recreate_Systray.ForeColor = System.Drawing.Color.Black
        Me.CK_Recreate_Systray.Location = New System.Drawing.Point(6, 114)
        Me.CK_Recreate_Systray.Name = "CK_Recreate_Systray"
        Me.CK_Recreate_Systray.Size = New System.Drawing.Size(210, 17)
        Me.CK_Recreate_Systray.TabIndex = 124
        Me.CK_Recreate_Systray.Text = "Recreate systray icon after 30 seconds"
        Me.CK_Recreate_Systray.UseVisualStyleBackColor = True
        '
        'Form_Config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(746, 369)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label_Title)
        Me.Controls.Add(Me.PB_Logo)
        Me.Controls.Add(Me.GroupBox_Wallpapers_Resolutions)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.MaximizeBox = False
        Me.Name = "Form_Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "My Daily Wallpaper - config"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox_Wallpapers_Resolutions.ResumeLayout(False)
        Me.GroupBox_Wallpapers_Resolutions.PerformLayout()
        CType(Me.PB_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CK_HideMsgs As System.Windows.Forms.CheckBox
    Friend WithEvents Button_CkUpdates As System.Windows.Forms.Button
    Friend WithEvents Button_BrowseWallpapers As System.Windows.Forms.Button
    Friend WithEvents CK_KeepCopy As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Autostart As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Save_Proxy As System.Windows.Forms.Button
    Friend WithEvents Button_VerifyProxy As System.Windows.Forms.Button
    Friend WithEvents CFG_TB_Proxy_Password As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CFG_TB_Proxy_User As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CFG_TB_Proxy_Port As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CFG_TB_Proxy As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CFG_CK_Proxy As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_Wallpapers_Resolutions As System.Windows.Forms.GroupBox
    Friend WithEvents CK_Resize_Center As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Resize_Crop As System.Windows.Forms.CheckBox
    Friend WithEvents RB_Size_1440 As System.Windows.Forms.RadioButton
    Friend WithEvents CK_Size_Specific As System.Windows.Forms.CheckBox
    Friend WithEvents RB_Size_1024 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Size_1280 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Size_1920 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Size_1600 As System.Windows.Forms.RadioButton
    Friend WithEvents CK_Size_Any As System.Windows.Forms.CheckBox
    Friend WithEvents PB_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Title As System.Windows.Forms.Label
    Friend WithEvents CK_Random_Gallery As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CK_AutoSelect_New_Categories As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Disable_Background As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Show_New_Categories As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Autostart_Wait As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Autostart_Wait_Time As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CK_Recreate_Systray As System.Windows.Forms.CheckBox
End Class
