''' <summary>
''' Shows and edits the program's settings, writing each change back as soon as its control is
''' clicked. On load it fills the controls from Config_Read and from shared variables such as
''' MDW_WallpaperSize and DAT_TIMER_Autostart. Each handler then calls Config_Save and, in most
''' cases, updates the matching shared variable. The proxy address, port, user and password are
''' stored only when the save button is pressed; user and password pass through my_Encrypt and are
''' read back through my_Decrypt. Paired controls (any or specific size, crop or center) are kept
''' opposite by handlers that call one another with Nothing arguments.
''' </summary>
Public Class Form_Config

    ''' <summary>
    ''' True only while Form_Config_Load runs. CB_Autostart_Wait_Time_SelectedIndexChanged checks
    ''' it, so selecting an item during load does not rewrite autostartWaitSeconds.
    ''' </summary>
    Private PRV_Form_Loading As Boolean


    Private Sub Form_Config_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim tmp_counter As Integer

        ' Set before the list below is filled, because setting SelectedIndex raises
        ' SelectedIndexChanged.
        PRV_Form_Loading = True

        'get main form icon
        Me.Icon = Form_Main.Icon
        ' Reads the shared MDW_Disable_Form_Background flag, not CK_Disable_Background, which is
        ' only filled further down.
        Set_Form_Background()

        ' Logo and title are copied from the main form, so both windows show the same header.
        PB_Logo.Image = Form_Main.PB_Logo.Image
        Label_Title.Text = Form_Main.Label_Title.Text


        'proxy
        CFG_TB_Proxy.Text = Config_Read("proxyAddress", "", False)
        CFG_TB_Proxy_Port.Text = Config_Read("proxyPort", "", False)

        ' A stored value is decrypted only when it is non-empty; an empty one leaves the box blank
        ' instead of being passed to my_Decrypt.
        If Config_Read("proxyUser", "", False) <> "" Then
            CFG_TB_Proxy_User.Text = my_Decrypt(Config_Read("proxyUser", "", False), Nothing)
        Else
            CFG_TB_Proxy_User.Text = ""
        End If

        If Config_Read("proxyPassword", "", False) <> "" Then
            CFG_TB_Proxy_Password.Text = my_Decrypt(Config_Read("proxyPassword", "", False), Nothing)
        Else
            CFG_TB_Proxy_Password.Text = ""
        End If

        ' Only the exact value "Y" ticks the box; any other value, including empty, leaves it as
        ' the designer set it.
        If Config_Read("proxy", "", False) = "Y" Then CFG_CK_Proxy.Checked = True


        'wallpaper resolution
        CK_Size_Any.Checked = False
        CK_Size_Specific.Checked = True
        Select Case MDW_WallpaperSize
            Case 1600
                RB_Size_1600.Checked = True
            Case 1440
                RB_Size_1440.Checked = True
            Case 1280
                RB_Size_1280.Checked = True
            Case 1024
                RB_Size_1024.Checked = True
            Case 0
                CK_Size_Any.Checked = True
                CK_Size_Specific.Checked = False
            Case Else
                RB_Size_1920.Checked = True
        End Select

        If MDW_WallpaperCrop = True Then
            CK_Resize_Crop.Checked = True
            CK_Resize_Center.Checked = False
        Else
            CK_Resize_Crop.Checked = False
            CK_Resize_Center.Checked = True
        End If


        'autostart
        CK_Autostart.Checked = Form_Main.TSM_Autostart.Checked

        ' A delay of 0 means no wait, so any other value ticks the wait box.
        If DAT_TIMER_Autostart <> 0 Then
            CK_Autostart_Wait.Checked = True
        Else
            CK_Autostart_Wait.Checked = False
        End If
        'autostart wait time
        CB_Autostart_Wait_Time.Items.Clear()
        ' Each item carries its seconds as my_value, which is compared with DAT_TIMER_Autostart
        ' below and read back in CK_Autostart_Wait_Click.
        CB_Autostart_Wait_Time.Items.Add(New Class_AddDataItem(30, "30"))
        CB_Autostart_Wait_Time.Items.Add(New Class_AddDataItem(60, "60"))
        CB_Autostart_Wait_Time.Items.Add(New Class_AddDataItem(120, "120"))
        CB_Autostart_Wait_Time.Items.Add(New Class_AddDataItem(180, "180"))
        ' Selects the item whose seconds match the stored delay; for example, 120 selects index 2.
        For tmp_counter = 0 To CB_Autostart_Wait_Time.Items.Count - 1
            If CB_Autostart_Wait_Time.Items(tmp_counter).my_value = DAT_TIMER_Autostart Then
                CB_Autostart_Wait_Time.SelectedIndex = tmp_counter
                Exit For
            End If
        Next
        ' When nothing matches, for example 0 or 45, the 30-second item is shown, so SelectedItem
        ' is set before the user can tick the wait box.
        If CB_Autostart_Wait_Time.SelectedIndex = -1 Then CB_Autostart_Wait_Time.SelectedIndex = 0


        'systray messages
        If DAT_SysTrayMsg = True Then
            CK_HideMsgs.Checked = False
        Else
            CK_HideMsgs.Checked = True
        End If


        'save wallpaper copy
        CK_KeepCopy.Checked = MDW_KeepWallpaper


        'random wallpapers gallery
        CK_Random_Gallery.Checked = MDW_RandomWall


        'update website list with new categories / websites
        CK_AutoSelect_New_Categories.Checked = MDW_AutoSelect_New_Categories

        'show new categories / websites at startup
        CK_Show_New_Categories.Checked = MDW_Show_New_Categories

        'disable background
        CK_Disable_Background.Checked = MDW_Disable_Form_Background


        'disable recreation systray icon when not found
        If Config_Read("recreateSystray", "", False) = "N" Then
            CK_Recreate_Systray.Checked = False
        Else
            CK_Recreate_Systray.Checked = True
        End If

        ' Cleared last, so a later change to the wait list by the user is saved.
        PRV_Form_Loading = False

    End Sub


    ''' <summary>
    ''' Chooses between a flat Lavender colour and the image held in the main form's PB_BG_Form,
    ''' based on the shared flag. It is called on load and again whenever CK_Disable_Background is
    ''' clicked.
    ''' </summary>
    Private Sub Set_Form_Background()

        If MDW_Disable_Form_Background = True Then
            Me.BackgroundImage = Nothing
            Me.BackColor = Color.Lavender
        Else
            Me.BackgroundImage = Form_Main.PB_BG_Form.Image
        End If

    End Sub


    ''' <summary>
    ''' Writes all five proxy values in one pass. An empty text box calls Config_Save with an empty
    ''' value and True as the fourth argument instead of its usual False.
    ''' </summary>
    Private Sub Button_Save_Proxy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Save_Proxy.Click

        ' Repeats CFG_CK_Proxy_Click, so a save also stores the tick state when it was set from
        ' code.
        If CFG_CK_Proxy.Checked = True Then
            Config_Save("proxy", "Y", "", False, False)
        Else
            Config_Save("proxy", "N", "", False, False)
        End If

        ' User and password are stored encrypted; address and port are stored as plain text.
        If CFG_TB_Proxy_User.Text <> "" Then
            Config_Save("proxyUser", my_Encrypt(CFG_TB_Proxy_User.Text, Nothing), "", False, False)
        Else
            Config_Save("proxyUser", "", "", True, False)
        End If

        If CFG_TB_Proxy_Password.Text <> "" Then
            Config_Save("proxyPassword", my_Encrypt(CFG_TB_Proxy_Password.Text, Nothing), "", False, False)
        Else
            Config_Save("proxyPassword", "", "", True, False)
        End If

        If CFG_TB_Proxy.Text <> "" Then
            Config_Save("proxyAddress", CFG_TB_Proxy.Text, "", False, False)
        Else
            Config_Save("proxyAddress", "", "", True, False)
        End If

        If CFG_TB_Proxy_Port.Text <> "" Then
            Config_Save("proxyPort", CFG_TB_Proxy_Port.Text, "", False, False)
        Else
            Config_Save("proxyPort", "", "", True, False)
        End If

        'update proxy informations
        init_Proxy()

        'show saved
        Button_Save_Proxy.Text = "Saved!"

    End Sub


    ''' <summary>
    ''' Forces the proxy on, saves the fields through the save handler, then fetches a fixed page
    ''' with WEB_Get. A Nothing result counts as failure.
    ''' </summary>
    Private Sub Button_VerifyProxy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_VerifyProxy.Click

        Dim tmp_url As String
        Dim tmp_KeepAlive As Boolean = False
        Dim tmp_Authenticate As Boolean = False
        Dim tmp_AllowAutoRedirect As Boolean = False
        Dim tmp_IsDownload As Boolean = False

        'enable proxy
        CFG_CK_Proxy.Checked = True

        'save proxy configuration
        Button_Save_Proxy_Click(Button_VerifyProxy, Nothing)

        'test proxy
        Button_VerifyProxy.Text = "Testing proxy..."
        ' Disabled so it cannot be clicked twice during the test; DoEvents lets the new text paint
        ' before WEB_Get is called.
        Button_VerifyProxy.Enabled = False
        Application.DoEvents()

        'get test url
        tmp_url = "http://www.google.com"

        If WEB_Get(tmp_url, tmp_KeepAlive, tmp_Authenticate, tmp_AllowAutoRedirect, tmp_IsDownload, False, False, "") Is Nothing Then
            MessageBox.Show("Proxy test failed!", PRG_Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Proxy test successful!", PRG_Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Restored whatever the test result.
        Button_VerifyProxy.Text = "Verify proxy settings"
        Button_VerifyProxy.Enabled = True

    End Sub


    ''' <summary>
    ''' Stores the on/off state at once; the other proxy fields wait for Button_Save_Proxy.
    ''' </summary>
    Private Sub CFG_CK_Proxy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CFG_CK_Proxy.Click

        If CFG_CK_Proxy.Checked = True Then
            Config_Save("proxy", "Y", "", False, False)
        Else
            Config_Save("proxy", "N", "", False, False)
        End If

    End Sub


    ''' <summary>
    ''' Ticking "any" stores "ANY" in the config and 0 in MDW_WallpaperSize; on load, 0 maps back to
    ''' this box. Unticking falls back to the specific-size handler, which saves the currently
    ''' checked resolution.
    ''' </summary>
    Private Sub CK_Size_Any_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Size_Any.Click

        If CK_Size_Any.Checked = True Then
            CK_Size_Specific.Checked = False
            MDW_WallpaperSize = 0
            Config_Save("wallpaperSize", "ANY", "", False, False)
        Else
            CK_Size_Specific.Checked = True
            CK_Size_Specific_Click(Nothing, Nothing)
        End If

    End Sub


    ''' <summary>
    ''' Saves the Tag of the first checked control in GroupBox_Wallpapers_Resolutions that has a
    ''' non-empty Tag. For example, a button tagged "1440" saves "1440" and sets MDW_WallpaperSize
    ''' to 1440. Tags must be numeric for Convert.ToInt32. If no control is checked, nothing is
    ''' saved.
    ''' </summary>
    Private Sub CK_Size_Specific_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Size_Specific.Click

        If CK_Size_Specific.Checked = True Then
            CK_Size_Any.Checked = False

            Dim my_Control As Object

            ' my_Control is declared as Object, so tag and checked are resolved by late binding at
            ' run time.
            For Each my_Control In GroupBox_Wallpapers_Resolutions.Controls
                If my_Control.tag <> "" Then
                    If my_Control.checked = True Then
                        Config_Save("wallpaperSize", my_Control.tag, "", False, False)
                        MDW_WallpaperSize = Convert.ToInt32(my_Control.tag)
                        Exit For
                    End If
                End If
            Next

        Else
            ' Checked is set before the call, so CK_Size_Any_Click takes its True branch
            ' and the calls end there.
            CK_Size_Any.Checked = True
            CK_Size_Any_Click(Nothing, Nothing)
        End If

    End Sub


    ''' <summary>
    ''' Shared by all five size buttons. A radio button is already checked when its Click is raised,
    ''' so the loop in CK_Size_Specific_Click finds it. Picking any size also switches the mode to
    ''' specific.
    ''' </summary>
    Private Sub RB_Size_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Size_1024.Click, RB_Size_1280.Click, RB_Size_1440.Click, RB_Size_1600.Click, RB_Size_1920.Click
        CK_Size_Specific.Checked = True
        CK_Size_Specific_Click(Nothing, Nothing)
    End Sub


    Private Sub CK_Resize_Crop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Resize_Crop.Click, CK_Resize_Center.Click

        ' A click on CK_Resize_Center may reach this handler before CK_Resize_Center_Click.
        If sender Is CK_Resize_Center Then CK_Resize_Crop.Checked = Not CK_Resize_Center.Checked

        ' After the line above, CK_Resize_Crop holds the wanted state whichever box was clicked,
        ' so one branch covers both.
        If CK_Resize_Crop.Checked = True Then
            MDW_WallpaperCrop = True
            CK_Resize_Center.Checked = False
            Config_Save("cropWallpaper", "Y", "", False, False)
        Else
            MDW_WallpaperCrop = False
            CK_Resize_Center.Checked = True
            Config_Save("cropWallpaper", "N", "", False, False)
        End If

    End Sub


    ''' <summary>
    ''' Writes the same cropWallpaper value as CK_Resize_Crop_Click, which also handles a center
    ''' click.
    ''' </summary>
    Private Sub CK_Resize_Center_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Resize_Center.Click

        If CK_Resize_Center.Checked = True Then
            CK_Resize_Crop.Checked = False
            Config_Save("cropWallpaper", "N", "", False, False)
        Else
            CK_Resize_Crop.Checked = True
            Config_Save("cropWallpaper", "Y", "", False, False)
        End If

    End Sub


    ''' <summary>
    ''' AutoStartup_AddRemove acts on the main form's tray menu item. That item's Checked state
    ''' afterwards is copied to this box and to the main form's CK_Autostart.
    ''' </summary>
    Private Sub CK_Autostart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Autostart.Click

        AutoStartup_AddRemove(Form_Main.TSM_Autostart)
        CK_Autostart.Checked = Form_Main.TSM_Autostart.Checked
        'main form autostart copy
        Form_Main.CK_Autostart.Checked = Form_Main.TSM_Autostart.Checked

        ' The main form's CK_Autostart_Close text is black while autostart is on and grey while it
        ' is off.
        If CK_Autostart.Checked = True Then
            Form_Main.CK_Autostart_Close.ForeColor = System.Drawing.Color.Black
        Else
            Form_Main.CK_Autostart_Close.ForeColor = System.Drawing.Color.DarkGray
        End If

    End Sub


    ''' <summary>
    ''' Inverted like on load: ticked stores "N" and turns tray messages off.
    ''' </summary>
    Private Sub CK_HideMsgs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_HideMsgs.Click

        If CK_HideMsgs.Checked = True Then
            Config_Save("showSysTrayMsg", "N", "", False, False)
            DAT_SysTrayMsg = False
        Else
            Config_Save("showSysTrayMsg", "Y", "", False, False)
            DAT_SysTrayMsg = True
        End If

    End Sub


    Private Sub Button_CkUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_CkUpdates.Click
        ' Passes False and the main form's tray icon to WEB_CheckUpdate.
        WEB_CheckUpdate(False, Form_Main.NotifyIcon_MDW)
    End Sub


    Private Sub Button_BrowseWallpapers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_BrowseWallpapers.Click
        ' Hands the stored wallpapers path to my_Open.
        my_Open(MDW_WallpapersPIC_Path)
    End Sub


    ''' <summary>
    ''' Each box below follows the same pattern: its config key gets "Y" or "N", and the shared flag
    ''' follows the tick.
    ''' </summary>
    Private Sub CK_KeepCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_KeepCopy.Click

        If CK_KeepCopy.Checked = True Then
            Config_Save("keepWallpaper", "Y", "", False, False)
            MDW_KeepWallpaper = True
        Else
            Config_Save("keepWallpaper", "N", "", False, False)
            MDW_KeepWallpaper = False
        End If

    End Sub


    Private Sub CK_Random_Gallery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Random_Gallery.Click

        If CK_Random_Gallery.Checked = True Then
            Config_Save("randomGallery", "Y", "", False, False)
            MDW_RandomWall = True
        Else
            Config_Save("randomGallery", "N", "", False, False)
            MDW_RandomWall = False
        End If

    End Sub


    Private Sub CK_Disable_Background_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Disable_Background.Click

        If CK_Disable_Background.Checked = True Then
            Config_Save("disableFormBackground", "Y", "", False, False)
            MDW_Disable_Form_Background = True
        Else
            Config_Save("disableFormBackground", "N", "", False, False)
            MDW_Disable_Form_Background = False
        End If

        ' Both forms are redrawn, so the new background shows without reopening either window.
        Set_Form_Background()
        Form_Main.Set_Form_Background()

    End Sub


    Private Sub CK_AutoSelect_New_Categories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_AutoSelect_New_Categories.Click

        If CK_AutoSelect_New_Categories.Checked = True Then
            Config_Save("autoSelectNewCategories", "Y", "", False, False)
            MDW_AutoSelect_New_Categories = True
        Else
            Config_Save("autoSelectNewCategories", "N", "", False, False)
            MDW_AutoSelect_New_Categories = False
        End If

    End Sub


    Private Sub CK_Show_New_Categories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Show_New_Categories.Click

        If CK_Show_New_Categories.Checked = True Then
            Config_Save("showNewCategories", "Y", "", False, False)
            MDW_Show_New_Categories = True
        Else
            Config_Save("showNewCategories", "N", "", False, False)
            MDW_Show_New_Categories = False
        End If

    End Sub


    ''' <summary>
    ''' Saves the selected item's seconds, or 0 when unticked. For example, ticking with 60 selected
    ''' saves 60. Unticking saves 0, which on the next load leaves the box clear and shows 30.
    ''' </summary>
    Private Sub CK_Autostart_Wait_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Autostart_Wait.Click

        If CK_Autostart_Wait.Checked = True Then
            DAT_TIMER_Autostart = CB_Autostart_Wait_Time.SelectedItem.my_value
        Else
            DAT_TIMER_Autostart = 0
        End If

        Config_Save("autostartWaitSeconds", DAT_TIMER_Autostart, "", False, False)

    End Sub

    Private Sub CB_Autostart_Wait_Time_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Autostart_Wait_Time.SelectedIndexChanged
        ' While the wait box is unticked, a new choice only changes the list; it is saved when the
        ' box is next ticked.
        If PRV_Form_Loading = False And CK_Autostart_Wait.Checked = True Then CK_Autostart_Wait_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Unlike the other boxes, this one saves on CheckedChanged, so it also runs when Checked is
    ''' changed from code, including in Form_Config_Load.
    ''' </summary>
    Private Sub CK_Recreate_Systray_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Recreate_Systray.CheckedChanged

        If CK_Recreate_Systray.Checked = True Then
            Config_Save("recreateSystray", "Y", "", False, False)
        Else
            Config_Save("recreateSystray", "N", "", False, False)
        End If

    End Sub

End Class
