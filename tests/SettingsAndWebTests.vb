''' <summary>
''' Checks that options saved through the Configuration window and the main window's autostart box
''' survive a restart, and that proxy verification, update checks and downloads report success and
''' failure. Restart drops both default form instances and shows them again, so the main window's
''' Load rereads the saved settings before the Configuration window is checked. The proxy tests use
''' the port of the http_proxy variable, and a dead port from a listener that is bound and released
''' at once. Each test that changes the proxy, program globals or the Run key restores them in its
''' Finally block, because these outlive the forms and FreshStart.
''' </summary>
Public Class SettingsAndWebTests
    Inherits ProgramTest

    <Fact>
    Public Sub Proxy_fields_saved_in_the_Configuration_window_come_back_after_a_restart_and_empty_ones_are_removed()
        FreshStart("firstRun", "N", "randomGallery", "N")
        Try
            Restart()
            Dim my_Cfg As Form_Config = Forms().Form_Config
            ClickOn(my_Cfg.CFG_CK_Proxy)
            my_Cfg.CFG_TB_Proxy.Text = "http://127.0.0.1"
            my_Cfg.CFG_TB_Proxy_Port.Text = StandInPort()
            my_Cfg.CFG_TB_Proxy_User.Text = "walter"
            my_Cfg.CFG_TB_Proxy_Password.Text = "pass word"
            my_Cfg.Button_Save_Proxy.PerformClick()
            Dim my_Ini As String = File.ReadAllText(DAT_Path & "config.ini")
            ' The typed user and password must not appear as such in config.ini, yet the next
            ' restart expects both back in the fields.
            Assert.DoesNotContain("walter", my_Ini)
            Assert.DoesNotContain("pass word", my_Ini)

            Restart()
            my_Cfg = Forms().Form_Config
            Assert.True(my_Cfg.CFG_CK_Proxy.Checked)
            Assert.Equal({"http://127.0.0.1", StandInPort(), "walter", "pass word"}, ProxyFields(my_Cfg))

            ' Emptying port, user and password and then saving must remove their keys from
            ' config.ini rather than store empty values.
            my_Cfg.CFG_TB_Proxy_Port.Text = ""
            my_Cfg.CFG_TB_Proxy_User.Text = ""
            my_Cfg.CFG_TB_Proxy_Password.Text = ""
            my_Cfg.Button_Save_Proxy.PerformClick()
            my_Ini = File.ReadAllText(DAT_Path & "config.ini")
            Assert.DoesNotContain("proxyPort=", my_Ini)
            Assert.DoesNotContain("proxyUser=", my_Ini)
            Assert.DoesNotContain("proxyPassword=", my_Ini)
            Restart()
            ' Only the address survives; the removed keys reload as empty fields.
            Assert.Equal({"http://127.0.0.1", "", "", ""}, ProxyFields(Forms().Form_Config))
        Finally
            ' Runs even when an assert fails, so later tests start with an empty data folder and
            ' with the proxy settings read again from it.
            ResetProxy()
        End Try
    End Sub

    <Fact>
    Public Sub Wallpaper_and_tray_options_changed_in_the_Configuration_window_come_back_after_a_restart()
        FreshStart("firstRun", "N", "randomGallery", "N")
        Try
            Restart()
            Dim my_Cfg As Form_Config = Forms().Form_Config
            ClickOn(my_Cfg.RB_Size_1600)
            ClickOn(my_Cfg.CK_Resize_Center)
            ClickOn(my_Cfg.CK_KeepCopy)
            ClickOn(my_Cfg.CK_HideMsgs)
            ClickOn(my_Cfg.CK_AutoSelect_New_Categories)
            ClickOn(my_Cfg.CK_Show_New_Categories)
            ClickOn(my_Cfg.CK_Disable_Background)
            ClickOn(my_Cfg.CK_Autostart_Wait)
            ' Index 2 of the wait list reloads as the text "120" and sets DAT_TIMER_Autostart to
            ' 120.
            my_Cfg.CB_Autostart_Wait_Time.SelectedIndex = 2
            ClickOn(my_Cfg.CK_Recreate_Systray)

            Restart()
            Assert.Equal(1600, MDW_WallpaperSize)
            ' Order: crop, keep copy, tray messages, auto-select new categories, show new
            ' categories, disabled background; choosing center turned crop off, and hiding
            ' messages turned DAT_SysTrayMsg off.
            Assert.Equal({False, True, False, True, False, True}, {MDW_WallpaperCrop, MDW_KeepWallpaper, DAT_SysTrayMsg, MDW_AutoSelect_New_Categories, MDW_Show_New_Categories, MDW_Disable_Form_Background})
            Assert.Equal(120, DAT_TIMER_Autostart)
            ' After the toggle of CK_Recreate_Systray the option is off, so the reloaded window
            ' leaves its timer stopped.
            Assert.False(Forms().Form_Main.Timer_SystrayRecreate.Enabled)
            my_Cfg = Forms().Form_Config
            ' Choosing 1600 also ticks the specific-size box; the expected values follow the order
            ' of the controls listed below.
            Assert.Equal({True, True, False, True, True, True, True, False, True, True, False},
                         {my_Cfg.CK_Size_Specific.Checked, my_Cfg.RB_Size_1600.Checked, my_Cfg.CK_Resize_Crop.Checked, my_Cfg.CK_Resize_Center.Checked, my_Cfg.CK_KeepCopy.Checked, my_Cfg.CK_HideMsgs.Checked,
                          my_Cfg.CK_AutoSelect_New_Categories.Checked, my_Cfg.CK_Show_New_Categories.Checked, my_Cfg.CK_Disable_Background.Checked, my_Cfg.CK_Autostart_Wait.Checked, my_Cfg.CK_Recreate_Systray.Checked})
            Assert.Equal("120", my_Cfg.CB_Autostart_Wait_Time.Text)

            ' Back to crop and any size.
            ClickOn(my_Cfg.CK_Resize_Crop)
            ClickOn(my_Cfg.CK_Size_Any)
            Restart()
            Assert.Equal(0, MDW_WallpaperSize)
            Assert.True(MDW_WallpaperCrop)
            Assert.True(Forms().Form_Config.CK_Size_Any.Checked And Forms().Form_Config.CK_Resize_Crop.Checked)
        Finally
            ' FreshStart only empties the data folder; the globals keep what the last Load read,
            ' so they are set back by hand.
            FreshStart()
            MDW_WallpaperSize = 0 : MDW_WallpaperCrop = False : MDW_KeepWallpaper = False : DAT_SysTrayMsg = True : DAT_TIMER_Autostart = 0
            MDW_AutoSelect_New_Categories = False : MDW_Show_New_Categories = False : MDW_Disable_Form_Background = False
        End Try
    End Sub

    <Fact>
    Public Sub Autostart_box_of_the_main_window_adds_and_removes_the_Run_value()
        FreshStart("firstRun", "N", "randomGallery", "N")
        ' Deletes any Run value first, so the box starts unticked.
        RunValue(True)
        Try
            Forms().Form_Main.Show()
            ClickOn(Forms().Form_Main.CK_Autostart)
            ' Ticking the box writes the Run value with the /autostart argument and ticks the tray
            ' item too.
            Assert.Contains("/autostart", CStr(RunValue(False)))
            Assert.True(Forms().Form_Main.TSM_Autostart.Checked And Forms().Form_Main.CK_Autostart.Checked)
            Restart()
            Assert.True(Forms().Form_Main.CK_Autostart.Checked And Forms().Form_Config.CK_Autostart.Checked)

            ClickOn(Forms().Form_Main.CK_Autostart)
            ' Unticking deletes the value, and RunValue returns Nothing for a missing value.
            Assert.Null(RunValue(False))
            Assert.False(Forms().Form_Main.TSM_Autostart.Checked Or Forms().Form_Main.CK_Autostart.Checked)
        Finally
            ' Leaves the current user's Run key without the program's value, whatever the test
            ' did.
            RunValue(True)
            FreshStart()
        End Try
    End Sub

    <Fact>
    Public Sub Verify_proxy_succeeds_through_the_stand_in_and_fails_on_a_dead_port()
        FreshStart("firstRun", "N")
        Try
            Dim my_Cfg As Form_Config = Forms().Form_Config
            my_Cfg.Show()
            my_Cfg.CFG_TB_Proxy.Text = "http://127.0.0.1"
            my_Cfg.CFG_TB_Proxy_Port.Text = StandInPort()
            my_Cfg.Button_VerifyProxy.PerformClick()
            ' A working proxy gives exactly one message and saves proxy=Y.
            Assert.Equal({"Proxy test successful!"}, Messages)
            Assert.Equal("Y", Config_Read("proxy", "", False))

            ' A listener bound and released at once leaves a port where connections fail.
            my_Cfg.CFG_TB_Proxy_Port.Text = DeadPort()
            my_Cfg.Button_VerifyProxy.PerformClick()
            Assert.Equal("Proxy test failed!", Messages.Last())
            Assert.True(my_Cfg.Button_VerifyProxy.Enabled)
        Finally
            ResetProxy()
        End Try
    End Sub

    <Fact>
    Public Sub Verify_software_updates_names_the_new_version_and_the_site()
        FreshStart("firstRun", "N")
        Forms().Form_Config.Show()
        Forms().Form_Config.Button_CkUpdates.PerformClick()
        ' Exactly one message, which names the served version 3.3 and the site address.
        Assert.Single(Messages)
        Assert.Contains("(3.3)", Messages(0))
        Assert.Contains(WEB_Site_URL, Messages(0))
    End Sub

    <Fact>
    Public Sub Update_check_of_the_tray_says_no_update_on_the_same_version_and_tells_a_network_error()
        FreshStart("firstRun", "N")
        Try
            ' Equal to the served version, so the check finds no update.
            PRG_Version = "3.3"
            Forms().Form_Main.TSM_CkUpdates.PerformClick()
            Assert.Single(Messages)
            Assert.Contains("No update available", Messages(0))

            PRG_Version = "3.2"
            ' FreshStart clears Messages; the proxy to a dead port, applied by init_Proxy, makes
            ' the request fail.
            FreshStart("proxy", "Y", "proxyAddress", "http://127.0.0.1", "proxyPort", DeadPort())
            init_Proxy()
            Forms().Form_Main.TSM_CkUpdates.PerformClick()
            Assert.Equal({"Unable to check for updates, please retry later."}, Messages)
        Finally
            ' Set back to 3.2, the value the second check uses, even when an assert fails.
            PRG_Version = "3.2"
            ResetProxy()
        End Try
    End Sub

    <Fact>
    Public Sub WEB_Download_writes_the_bytes_and_on_a_404_gives_Nothing_and_leaves_no_file()
        FreshStart()
        Dim my_Retry, my_Read As Boolean
        Dim my_File As String = DAT_Path & "dwl\sea001.jpg"
        ' A served image: the bytes returned are the ones written to the file, my_Read is set and
        ' my_Retry is not.
        Dim my_Bytes As Byte() = WEB_Download("http://img.wallhost.example/walls/sea/sea001.jpg", my_File, False, Nothing, False, False, my_Retry, my_Read, False, True)
        Assert.Equal(14034, my_Bytes.Length)
        Assert.Equal(my_Bytes, File.ReadAllBytes(my_File))
        Assert.True(my_Read And Not my_Retry)

        my_File = DAT_Path & "dwl\none.jpg"
        ' A 404: Nothing is returned, my_Retry is set, and neither the file nor its ".part" file
        ' is left behind.
        Assert.Null(WEB_Download("http://img.wallhost.example/walls/sea/none.jpg", my_File, False, Nothing, False, False, my_Retry, my_Read, False, True))
        Assert.True(my_Retry)
        Assert.False(File.Exists(my_File) Or File.Exists(my_File & ".part"))
    End Sub

    ''' <summary>Closes the windows, then opens the main window (its Load reads the settings) and the Configuration window.</summary>
    Private Sub Restart()
        ' Setting a default instance to Nothing disposes it, and the next access creates a new
        ' form; Form_Main is shown first so its Load reads the settings before the Configuration
        ' window opens.
        Forms().Form_Config = Nothing
        Forms().Form_Main = Nothing
        Forms().Form_Main.Show()
        Forms().Form_Config.Show()
    End Sub

    Private Function ProxyFields(my_Cfg As Form_Config) As String()
        Return {my_Cfg.CFG_TB_Proxy.Text, my_Cfg.CFG_TB_Proxy_Port.Text, my_Cfg.CFG_TB_Proxy_User.Text, my_Cfg.CFG_TB_Proxy_Password.Text}
    End Function

    Private Sub ResetProxy()
        FreshStart()
        init_Proxy()
    End Sub

    ''' <summary>
    ''' The port of the proxy URL held in the http_proxy variable.
    ''' </summary>
    Private Function StandInPort() As String
        Return CStr(New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port)
    End Function

    ''' <summary>A local port where nothing listens.</summary>
    Private Function DeadPort() As String
        ' Port 0 lets the system pick a free port; stopping the listener right after frees that
        ' port again.
        Dim my_Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        my_Listener.Start()
        DeadPort = CStr(CType(my_Listener.LocalEndpoint, Net.IPEndPoint).Port)
        my_Listener.Stop()
    End Function

    ''' <summary>The autostart entry of the Run key (deleted first with my_Delete).</summary>
    Private Function RunValue(my_Delete As Boolean) As Object
        ' CreateSubKey opens the key or creates it; DeleteValue with False does nothing when the
        ' value is missing.
        Using my_Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(REG_Run_Key)
            If my_Delete Then my_Key.DeleteValue(PRG_Name, False)
            Return my_Key.GetValue(PRG_Name)
        End Using
    End Function

End Class
