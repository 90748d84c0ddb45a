' The main window's flows: start, new wallpaper (with its preview), random previews, tray, autostart.
Public Class MainWindowTests
    Inherits ProgramTest

    ''' <summary>
    ''' Resets the data folder with the given name/value settings through FreshStart, then shows the
    ''' default Form_Main instance, so its Load reads exactly those settings.
    ''' </summary>
    Private Function Main(ParamArray my_Settings() As String) As Form_Main
        FreshStart(my_Settings)
        Forms().Form_Main.Show()
        Return Forms().Form_Main
    End Function

    ''' <summary>Clicks "New wallpaper" while a timer plays the user on each preview shown: the
    ''' control named for that preview is clicked (none: the countdown runs). Gives the IDs shown.</summary>
    Private Function Preview(ParamArray my_Clicks() As String) As List(Of String)
        ' IDs of the previews handled, in the order they appeared; its count picks which of
        ' my_Clicks the next preview gets.
        Dim my_Seen As New List(Of String)
        ' Folded with And over every preview, so one wrong author label fails the assert after the
        ' click.
        Dim my_Author_OK As Boolean = True
        Dim my_End As DateTime = Now.AddSeconds(15)
        ' Ticks reach the handler only while the click below pumps messages, because PerformClick
        ' does not return until the whole flow ends; the timer is disposed right after it.
        Dim my_Timer As New Timer With {.Interval = 100}
        AddHandler my_Timer.Tick,
            Sub()
                ' A preview that never closes would hold the click for ever: PRG_Exit ends its wait.
                If Now > my_End Then PRG_Exit = True
                ' The first visible preview window; if there is none yet, the tick does nothing.
                Dim my_Form As Form_Preview = Application.OpenForms.OfType(Of Form_Preview)().FirstOrDefault(Function(f) f.Visible)
                ' The previewed wallpaper's ID is taken from MDW_activeWall, the same value the
                ' author label is checked against.
                Dim my_ID As String = MDW_activeWall.MDW_WallpaperACTIVE_ID
                ' show_Form has filled the preview once it starts the countdown (Load pumps messages before).
                If my_Form Is Nothing OrElse Not my_Form.Timer_Wait.Enabled OrElse DAT_Preview_Redownload OrElse my_Seen.Contains(my_ID) Then Exit Sub
                my_Author_OK = my_Author_OK And my_Form.Label_Author.Text = "Author: " & MDW_activeWall.MDW_WallpaperACTIVE_Author
                my_Seen.Add(my_ID)
                ' Example: Preview("Button_Download", "Button_Apply") clicks Button_Download on
                ' the first preview (count 1) and Button_Apply on the second (count 2); a third
                ' preview, count 3 > 2, gets no click and its countdown runs. Find searches nested
                ' controls, and (0) throws when no control has that name.
                If my_Seen.Count <= my_Clicks.Length Then ClickOn(my_Form.Controls.Find(my_Clicks(my_Seen.Count - 1), True)(0))
            End Sub
        my_Timer.Start()
        Forms().Form_Main.Button_Dwl_Wallpaper.PerformClick()
        my_Timer.Dispose()
        ' The tick sets PRG_Exit once the 15 s deadline passes, so a true value here means a
        ' preview stayed open.
        Assert.False(PRG_Exit, "the preview did not close")
        Assert.True(my_Author_OK, "the preview shows another author")
        Return my_Seen
    End Function

    <Fact>
    Public Sub Start_shows_title_categories_previews_and_the_bundle_question_only_the_first_time()
        Dim M As Form_Main = Main()
        Assert.True(M.Visible)
        Assert.Contains(PRG_Version, M.Label_Title.Text)
        Assert.Contains(M.Panel_Wallpapers_Category.Controls.OfType(Of CheckBox)(), Function(c) c.Text = "Landscapes" AndAlso c.Checked)
        For Each my_PB As PictureBox In {M.PB_Random1, M.PB_Random2, M.PB_Random3, M.PB_Random4}
            Assert.NotNull(my_PB.Image)
        Next
        ' Main() saves no settings, and on such a start the bundle question opens.
        Assert.True(Forms().Form_Bundle_Q.Visible)

        ' Dispose only closes the forms through CloseAll and keeps the data folder, so this second
        ' start reads what the first one saved and must not ask again.
        Dispose()
        Forms().Form_Main.Show()
        Assert.True(Forms().Form_Main.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of Form_Bundle_Q)())
    End Sub

    <Fact>
    Public Sub New_wallpaper_without_preview_sets_it_and_shows_its_author()
        Dim M As Form_Main = Main("firstRun", "N")
        ' Spi counts the lines starting "SPI 20 " in the desktop log; comparing the count before
        ' and after a click gives how many wallpapers the click set.
        Dim my_Count As Integer = Spi()
        M.Button_Dwl_Wallpaper.PerformClick()
        Assert.Equal(my_Count + 1, Spi())
        Dim my_Author As String = MDW_activeWall.MDW_WallpaperACTIVE_Author
        Assert.NotEmpty(my_Author)
        Assert.Equal("Author: " & my_Author, M.Label_AuthorName.Text)
        Assert.Equal("Latest wallpaper author: " & my_Author, M.TSM_Author.Text)
    End Sub

    <Fact>
    Public Sub New_wallpaper_with_preview_is_set_on_apply()
        Main("firstRun", "N", "showPreview", "Y")
        Dim my_Count As Integer = Spi()
        Dim my_Seen As List(Of String) = Preview("Button_Apply")
        Assert.Equal(1, my_Seen.Count)
        ' Apply sets exactly one wallpaper, and it is the one the preview showed.
        Assert.Equal(my_Count + 1, Spi())
        Assert.Equal(my_Seen(0), MDW_activeWall.MDW_WallpaperACTIVE_ID)
    End Sub

    <Fact>
    Public Sub Preview_close_changes_nothing_download_shows_another_and_the_countdown_applies()
        Main("firstRun", "N", "showPreview", "Y", "showPreviewSeconds", "5")
        Assert.Equal(5, DAT_Preview_Timer)
        Dim my_Count As Integer = Spi()
        Dim my_Old As STC_Wallpaper = MDW_activeWall
        ' After closing the preview, one preview was seen, no wallpaper was set and MDW_activeWall
        ' is as it was.
        Assert.Equal(1, Preview("PB_Close").Count)
        Assert.Equal(my_Count, Spi())
        Assert.Equal(my_Old, MDW_activeWall)

        ' Button_Download replaces the first preview with another wallpaper, and Button_Apply on
        ' that second preview sets it.
        Dim my_Seen As List(Of String) = Preview("Button_Download", "Button_Apply")
        Assert.Equal(2, my_Seen.Count)
        Assert.NotEqual(my_Seen(0), my_Seen(1))
        Assert.Equal(my_Seen(1), MDW_activeWall.MDW_WallpaperACTIVE_ID)
        Assert.Equal(my_Count + 1, Spi())

        ' No click: the 5 s countdown (the shortest choice) applies it.
        my_Seen = Preview()
        Assert.Equal(my_Seen(0), MDW_activeWall.MDW_WallpaperACTIVE_ID)
        Assert.Equal(my_Count + 2, Spi())
    End Sub

    <Fact>
    Public Sub Random_previews_refresh_with_categories_and_one_is_set_as_wallpaper()
        Dim M As Form_Main = Main("firstRun", "N")
        ' Slot 2 is emptied (image, label and entry), so only the refresh can refill it.
        M.PB_Random2.Image = Nothing
        M.Label_RandomCat2.Text = ""
        MDWrandomWall(2) = New STC_Wallpaper
        M.Button_Refresh_Random.PerformClick()
        Dim my_Labels As Label() = {M.Label_RandomCat1, M.Label_RandomCat2, M.Label_RandomCat3, M.Label_RandomCat4}
        For i As Integer = 1 To 4
            ' Each label shows the description of a category with its "DArt: " prefix removed.
            Assert.Contains(MDWcatDB, Function(c) c.MDWcategoryDesc.Replace("DArt: ", "") = my_Labels(i - 1).Text)
        Next
        Assert.NotNull(M.PB_Random2.Image)
        Dim my_Count As Integer = Spi()
        M.Button_SetWall_2.PerformClick()
        Assert.Equal(my_Count + 1, Spi())
        Assert.Equal(MDWrandomWall(2).MDW_WallpaperACTIVE_ID, MDW_activeWall.MDW_WallpaperACTIVE_ID)
    End Sub

    <Fact>
    Public Sub Tray_downloads_hides_and_shows_the_window_and_exits()
        Dim M As Form_Main = Main("firstRun", "N")
        Dim my_Count As Integer = Spi()
        M.TSM_Download_Wallpaper.PerformClick()
        Assert.Equal(my_Count + 1, Spi())
        ' The Close button only hides the window; the form stays alive behind the tray.
        M.Button_Close.PerformClick()
        Assert.False(M.Visible)
        M.TSM_Config.PerformClick()
        Assert.True(M.Visible)
        ' Closing the form hides it without disposing it; only the tray's Exit item disposes it.
        M.Close()
        Assert.False(M.Visible)
        Assert.False(M.IsDisposed)
        M.TSM_Exit.PerformClick()
        Assert.True(PRG_Exit)
        Assert.False(M.NotifyIcon_MDW.Visible)
        Assert.True(M.IsDisposed)
    End Sub

    <Fact>
    Public Sub About_donate_and_site_links_open_their_windows_and_pages()
        Dim M As Form_Main = Main("firstRun", "N")
        M.TSM_About.PerformClick()
        Assert.True(Forms().Form_About.Visible)
        ' Dropping the default instance makes Button_About open a new About window instead of the
        ' one already visible.
        Forms().Form_About = Nothing
        M.Button_About.PerformClick()
        Assert.True(Forms().Form_About.Visible)
        M.TSM_Donate.PerformClick()
        Assert.True(Forms().Form_Donate.Visible)
        Forms().Form_Donate.Button_Donate.PerformClick()
        ' The page opens through xdg-open, whose URL lands in the log named by MDW_XDG_LOG;
        ' WaitUntil polls that log for up to 10 s.
        Assert.True(WaitUntil(Function() StubLog("MDW_XDG_LOG").Contains(WEB_Site_URL & "/donate.html")))
        M.Button_Donate.PerformClick()
        Assert.True(Forms().Form_Donate.Visible)

        ' The label opens the sites window; its list has the two served sites and not Old Archive.
        ClickOn(M.Label_About)
        Dim my_Sites As String = Forms().Form_About_Walls.TextBox_WallsSites.Text
        Assert.True(Forms().Form_About_Walls.Visible)
        Assert.Contains("Picture Portal - Photos", my_Sites)
        Assert.Contains("Art Corner - Digital Art", my_Sites)
        Assert.DoesNotContain("Old Archive", my_Sites)
        ClickOn(M.Label_mydailywallpapercom)
        Assert.True(WaitUntil(Function() StubLog("MDW_XDG_LOG").Contains("xdg-open: " & MDW_Wallpaper_Site_URL)))
    End Sub

    <Fact>
    Public Sub Autostart_stays_in_the_tray_sets_a_wallpaper_and_counts_down_to_exit()
        FreshStart("firstRun", "N", "autoClose", "Y")
        Dim M As Form_Main = Forms().Form_Main
        ' Load reads "/autostart" only from My.Application.CommandLineArgs, that is the runner's.
        GetType(Form_Main).GetField("PRV_Autostart", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(M, True)
        Dim my_Count As Integer = Spi()
        M.Show()
        ' Load sets it from autoCloseTime (at least a minute): a shorter countdown.
        DAT_TIMER_Autoclose = 1
        Assert.True(WaitUntil(Function() M.TSM_Autoclose.Available, 5))
        Assert.False(M.Visible)
        Assert.Equal(my_Count + 1, Spi())
        Assert.Equal("Autoclose in 1 seconds", M.TSM_Autoclose.Text)

        ' While DAT_Dialog is set, the countdown still reaches 0 but the exit waits: there is no
        ' PRG_Exit within 1.3 s, and clearing the flag lets the exit happen within 3 s.
        DAT_Dialog = True
        Assert.True(WaitUntil(Function() M.TSM_Autoclose.Text = "Autoclose in 0 seconds", 3))
        Assert.False(WaitUntil(Function() PRG_Exit, 1.3))
        DAT_Dialog = False
        Assert.True(WaitUntil(Function() PRG_Exit, 3))
        Assert.False(M.NotifyIcon_MDW.Visible)
    End Sub

End Class
