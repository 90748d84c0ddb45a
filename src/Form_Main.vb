Option Explicit On
Imports System.IO

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button_Dwl_Wallpaper As System.Windows.Forms.Button
    Friend WithEvents CK_Autostart As System.Windows.Forms.CheckBox
    Friend WithEvents TSM_Autostart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon_MDW As System.Windows.Forms.NotifyIcon
    Friend WithEvents ProgressBar_Dwl As System.Windows.Forms.ProgressBar
    Friend WithEvents PB_Random2 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Random4 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Random3 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Random1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Refresh_Random As System.Windows.Forms.Button
    Friend WithEvents CK_Autostart_Refresh As System.Windows.Forms.CheckBox
    Friend WithEvents CK_Autostart_Close As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Refresh_Time As System.Windows.Forms.ComboBox
    Friend WithEvents Timer_Wallpaper As System.Windows.Forms.Timer
    Friend WithEvents CMS_Debug As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSM_Debug_Remove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Wallpapers_Category As System.Windows.Forms.Panel
    Friend WithEvents CB_Close_Minutes As System.Windows.Forms.ComboBox
    Friend WithEvents Button_GroupBy As System.Windows.Forms.Button
    Friend WithEvents CK_Show_Preview As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Preview_Time As System.Windows.Forms.ComboBox
    Friend WithEvents PB_Dwl As System.Windows.Forms.PictureBox
    Friend WithEvents Timer_SystrayRecreate As System.Windows.Forms.Timer
    Friend WithEvents CK_Local_Wallpapers As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Local_DIR As System.Windows.Forms.TextBox
    Friend WithEvents CK_Local_Wallpapers_Subdir As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Local_DIR_Save As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog_Walls As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Timer_Save As System.Windows.Forms.Timer
    Friend WithEvents CK_Online_Wallpapers As System.Windows.Forms.CheckBox

#Region "SETTINGS"

    Private Sub Button_SetWall_Click(sender As Object, e As EventArgs)
        Try
            Dim is_R As Boolean = False
            ' The four preview boxes open the image full size, while any other sender sets it as
            ' the desktop background.
            If sender Is PB_Random1 Or sender Is PB_Random2 Or sender Is PB_Random3 Or sender Is PB_Random4 Then
                is_R = True
            End If

            ' The sender's Tag is the index into MDWrandomWall; an empty URL means that slot was
            ' never filled.
            If MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE_URL = "" Then
                my_MsgBox("No wallpaper present, refresh the gallery!", MessageBoxIcon.Exclamation, False)
                Exit Sub
            End If

            init_Proxy()
            Dim err_DL As Boolean = False
            Button_Refresh_Random_EnaDis(False)
            sender.enabled = False
            ' A wallpaper already on disk is reused; only a missing file is downloaded.
            If File.Exists(MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE) = False Then
                ' The preview shows the download image while the download runs and gets its own
                ' image back even when the download fails.
                Dim PB_tmpIMG As Image = sender.image
                sender.image = PB_Dwl.Image
                Show_Wait_Panel("Downloading wallpaper")
                Dim MDW_Download As Byte() = WEB_Download(MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE_URL, MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE, False, ProgressBar_Dwl, False, False, False, False, False, True)
                If IsNothing(MDW_Download) = True Then
                    err_DL = True
                    my_MsgBox("Error downloading wallpaper, please retry", MessageBoxIcon.Error, False)
                End If
                sender.image = PB_tmpIMG
                PB_tmpIMG = Nothing
            End If

            If err_DL = False Then
                If is_R = True Then
                    ShowFull_Image(MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE, MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE, True, True, Nothing)
                Else
                    Show_Wait_Panel("Setting wallpaper")
                    If Set_Wallpaper(MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE, "MDWallpaper.bmp", MDW_WallpaperCrop) = True Then
                        MDW_activeWall = MDWrandomWall(CInt(sender.tag))
                        update_Author_Info()
                    End If
                End If
            End If
            sender.enabled = True
            Show_Wait_Panel("")
            Button_Refresh_Random_EnaDis(True)
        Catch ex As Exception
            Show_Wait_Panel("")
            Update_LOG("ERROR [Button_SetWall_Click()] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("Button_SetWall_Click.err_" & ex.Message)
        End Try
    End Sub

    Private Sub PB_Random_Click(sender As Object, e As EventArgs)
        ' A click on an empty preview returns silently instead of showing the "refresh the
        ' gallery" message.
        If MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE_URL = "" Then Exit Sub
        Button_SetWall_Click(sender, e)
    End Sub

    Private Sub Button_Config_Click(sender As Object, e As EventArgs)
        Form_Config.Show()
    End Sub

    ''' <summary>
    ''' Disabling shows "Please wait...", and enabling restores the text that matches the current
    ''' source.
    ''' </summary>
    Private Sub Button_Refresh_Random_EnaDis(Optional my_Enable As Boolean = True)
        If my_Enable = True Then
            change_Buttons_desc()
        Else
            Button_Refresh_Random.Text = "Please wait..."
        End If
        Button_Refresh_Random.Enabled = my_Enable
    End Sub

    Private Sub CK_Autostart_Click(sender As Object, e As EventArgs)
        AutoStartup_AddRemove(TSM_Autostart)
        CK_Autostart.Checked = TSM_Autostart.Checked
        ' The close option is only greyed when autostart is off; it stays clickable.
        If CK_Autostart.Checked = True Then
            CK_Autostart_Close.ForeColor = Color.Black
        Else
            CK_Autostart_Close.ForeColor = Color.DarkGray
        End If
    End Sub

    Private Sub CK_Autostart_Close_Click(sender As Object, e As EventArgs)
        If CK_Autostart_Close.Checked = True Then
            ' Auto close and auto refresh are mutually exclusive: enabling close clears the
            ' refresh option, its saved value and its countdown, and stops the timer.
            CK_Autostart_Refresh.Checked = False
            Config_Save("autoRefresh", "0", "", False, False)
            Config_Save("autoClose", "Y", "", False, False)
            DAT_TIMER_Wallpaper = 0
            DAT_TIMER_Refresh = 0
            Timer_Wallpaper.Enabled = False
        Else
            Config_Save("autoClose", "N", "", False, False)
        End If
    End Sub

    Private Sub CK_Autostart_Refresh_Click(sender As Object, e As EventArgs)
        If CK_Autostart_Refresh.Checked = True Then
            ' The reverse rule: enabling refresh turns auto close off.
            CK_Autostart_Close.Checked = False
            Config_Save("autoRefresh", CStr(CB_Refresh_Time.SelectedIndex + 1), "", False, False)
            Config_Save("autoClose", "N", "", False, False)
            ' The combo index is minutes minus one, so index 2 saves "3" and sets the countdown to
            ' 3 * 60 = 180 ticks of Timer_Wallpaper.
            DAT_TIMER_Wallpaper = (CB_Refresh_Time.SelectedIndex + 1) * 60
            DAT_TIMER_Refresh = DAT_TIMER_Wallpaper
            Timer_Wallpaper.Enabled = True
        Else
            Config_Save("autoRefresh", "0", "", False, False)
            DAT_TIMER_Wallpaper = 0
            DAT_TIMER_Refresh = 0
            Timer_Wallpaper.Enabled = False
        End If
    End Sub

    Private Sub Timer_Wallpaper_Tick(sender As Object, e As EventArgs)
        ' Fires once the counter drops below zero, so a counter of 180 triggers on the 181st tick;
        ' it is then reset to the full interval for the next cycle.
        DAT_TIMER_Refresh -= 1
        If DAT_TIMER_Refresh < 0 Then
            DAT_TIMER_Refresh = DAT_TIMER_Wallpaper
            Button_Dwl_Wallpaper_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub CB_Refresh_Time_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' PRG_Loading keeps settings that are restored at startup from being saved again; after
        ' loading, the click handler is reused so the new interval is saved and applied.
        If PRG_Loading = False And CK_Autostart_Refresh.Checked = True Then
            CK_Autostart_Refresh_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub CB_Close_Minutes_SelectedIndexChanged(sender As Object, e As EventArgs)
        If PRG_Loading = False Then
            ' Stored as minutes (index + 1); the countdown is in sixtieths of a minute, so index 4
            ' gives 300.
            Config_Save("autoCloseTime", CStr(CB_Close_Minutes.SelectedIndex + 1), "", False, False)
            DAT_TIMER_Autoclose = (CB_Close_Minutes.SelectedIndex + 1) * 60
        End If
    End Sub

    Private Sub Button_BrowseGallery1_Click(sender As Object, e As EventArgs)
        Form_Gallery.Show()
        ' Briefly making the form TopMost brings it in front, and DoEvents lets that take effect
        ' before normal stacking is restored.
        Form_Gallery.TopMost = True
        Application.DoEvents()
        Form_Gallery.TopMost = False
    End Sub

    Public Sub Show_DebugMenuStrip(sender As Object, e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            TSM_Debug_Remove.Tag = sender.tag
            ' The menu opens 5 pixels up and left of the cursor so that it lies under the pointer.
            CMS_Debug.Show(Cursor.Position.X - 5, Cursor.Position.Y - 5)
        End If
    End Sub

    Private Sub TSM_Debug_Remove_Click(sender As System.Object, e As System.EventArgs)
        Dim my_Wall As String = ""
        ' CMS_Debug.Tag chooses the gallery array ("G") or the random array ("R"); the index comes
        ' from the menu item's Tag, which the middle click copied from the clicked control.
        If CMS_Debug.Tag = "G" Then
            my_Wall = MDWgalleryWall(CInt(sender.tag)).MDW_WallpaperACTIVE_ID
        ElseIf CMS_Debug.Tag = "R" Then
            my_Wall = MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE_ID
        End If
        If my_Wall = "" Then
            my_MsgBox("ID not present", MessageBoxIcon.Warning, False)
            Exit Sub
        End If
        ' Append mode adds one "ID|del" line per removal, and a repeated removal writes a repeated
        ' line.
        Dim REM_File As StreamWriter = New StreamWriter(MDW_WallpapersDB_Path & "removedWall.txt", True)
        REM_File.WriteLine(my_Wall & "|del")
        REM_File.Close()
    End Sub

#End Region

#Region "GALLERY"

    Private Sub TSM_Cat_Select_Click(sender As System.Object, e As System.EventArgs)
        Dim my_openGroup As String = CStr(sender.tag)
        Show_Wait_Panel("Saving config...")
        sender.enabled = False
        Dim act_Config As String
        Dim act_Bool As Boolean
        ' Tag "Y" or "-Y" selects every category and any other tag clears them all; each category
        ' is saved on its own.
        If my_openGroup = "Y" Or my_openGroup = "-Y" Then
            act_Config = "Y"
            act_Bool = True
        Else
            act_Config = "N"
            act_Bool = False
        End If
        For i = 0 To MDWcatDB.Length - 1
            Config_Save("category-" & MDWcatDB(i).MDWcategoryID, act_Config, "", False, False)
            MDWcatDB(i).MDWcategoryDwl = act_Bool
        Next
        ' When grouped by sites, each category checkbox is found by its ID (first match only);
        ' otherwise only the "@GROUP:" header boxes are set.
        If MDW_GroupBySites = True Then
            For i = 0 To MDWcatDB.Length - 1
                For Each My_ctrl In Panel_Wallpapers_Category.Controls
                    If My_ctrl.tag = MDWcatDB(i).MDWcategoryID Then
                        My_ctrl.checked = act_Bool
                        Exit For
                    End If
                Next
            Next
        Else
            For Each My_ctrl In Panel_Wallpapers_Category.Controls
                If Microsoft.VisualBasic.Left(CStr(My_ctrl.tag), 7) = "@GROUP:" Then
                    My_ctrl.checked = act_Bool
                End If
            Next
        End If
        sender.enabled = True
        Show_Wait_Panel("")
    End Sub

    Private Sub Panel_Wallpapers_Category_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs)
        Panel_Wallpapers_Category.Refresh()
    End Sub

    Private Sub Button_GroupBy_Click(sender As Object, e As EventArgs)
        If MDW_GroupBySites = True Then
            MDW_GroupBySites = False
            ' The button shows the grouping the next click will switch to, not the current one.
            Button_GroupBy.Text = LBL_GroupBy_Sites
            Config_Save("groupBySites", "N", "", False, False)
        Else
            MDW_GroupBySites = True
            Button_GroupBy.Text = LBL_GroupBy_Category
            Config_Save("groupBySites", "Y", "", False, False)
        End If
        ' Categories are rebuilt before the wallpaper list is refreshed against them.
        build_Categories()
        update_WallList(True, False)
    End Sub

    Private Sub CK_Show_Preview_Click(sender As Object, e As EventArgs)
        If CK_Show_Preview.Checked = True Then
            ' Each preview item carries its seconds in my_value, and that value is both saved and
            ' used as the live timer.
            Config_Save("showPreviewSeconds", CStr(CB_Preview_Time.SelectedItem.my_value), "", False, False)
            Config_Save("showPreview", "Y", "", False, False)
            DAT_Preview_Show = True
            DAT_Preview_Timer = CInt(CB_Preview_Time.SelectedItem.my_value)
        Else
            Config_Save("showPreview", "N", "", False, False)
            DAT_Preview_Show = False
        End If
    End Sub

    Private Sub CB_Preview_Time_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Same rule as the refresh interval: a change is saved only after loading and only while
        ' previews are on.
        If PRG_Loading = False And CK_Show_Preview.Checked = True Then
            CK_Show_Preview_Click(Nothing, Nothing)
        End If
    End Sub

#End Region

#Region "LATEST WALLPAPER"

    Private Sub TSM_FU_SetWallpaper_Click(sender As Object, e As EventArgs)
        Set_Wallpaper(CStr(FORM_FullImage.Tag), "MDWallpaper.bmp", MDW_WallpaperCrop)
    End Sub

    Private Sub TSM_FU_CopyImage_Click(sender As Object, e As EventArgs)
        Copy_Image_to_Clipboard(CStr(FORM_FullImage.Tag), True)
    End Sub

    Private Sub TSM_FU_BrowseDirectory_Click(sender As Object, e As EventArgs)
        Try
            Process.Start(Path.GetDirectoryName(CStr(FORM_FullImage.Tag)))
            ' The full image form is disposed only after the folder has opened; any exception is
            ' ignored.
            FORM_FullImage.Dispose()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "DEBUG"

    Private Sub Timer_SystrayRecreate_Tick(sender As System.Object, e As System.EventArgs)
        Timer_SystrayRecreate.Enabled = False
        ' The timer is stopped before the icon is hidden and shown again, and it is restarted only
        ' while the counter is below 2, which bounds how often the icon is recreated.
        ICON_SysTray_Recreate += 1
        NotifyIcon_MDW.Visible = False
        my_Pause(1)
        NotifyIcon_MDW.Visible = True

        If ICON_SysTray_Recreate < 2 Then
            Timer_SystrayRecreate.Enabled = True
        End If
    End Sub

#End Region

#Region "LINKS"

    Private Sub Label_mydailywallpapercom_Click(sender As Object, e As EventArgs)
        Process.Start(MDW_Wallpaper_Site_URL)
    End Sub

#End Region

#Region "LOCAL GALLERY"

    Private Sub CK_Online_Wallpapers_Click(sender As System.Object, e As System.EventArgs)
        ' Clicking the online box only inverts the local box; the local handler then sets both
        ' boxes, so exactly one source stays checked.
        If CK_Local_Wallpapers.Checked = True Then
            CK_Local_Wallpapers.Checked = False
        Else
            CK_Local_Wallpapers.Checked = True
        End If
        CK_Local_Wallpapers_Click(Nothing, Nothing)
    End Sub

    Private Sub CK_Local_Wallpapers_Click(sender As System.Object, e As System.EventArgs)
        MDW_LocalGallery = CK_Local_Wallpapers.Checked
        If MDW_LocalGallery = True Then
            CK_Online_Wallpapers.Checked = False
            CK_Online_Wallpapers.ForeColor = Color.Black
            CK_Local_Wallpapers_Subdir.ForeColor = Color.Black
            CK_Local_Wallpapers.ForeColor = Color.Blue
            Panel_Wallpapers_Category.Enabled = False
            Config_Save("localGallery", "Y", "", False, False)
        Else
            CK_Online_Wallpapers.Checked = True
            CK_Online_Wallpapers.ForeColor = Color.Blue
            CK_Local_Wallpapers_Subdir.ForeColor = Color.DarkGray
            CK_Local_Wallpapers.ForeColor = Color.Black
            Panel_Wallpapers_Category.Enabled = True
            Config_Save("localGallery", "N", "", False, False)
        End If
        change_Buttons_desc()
    End Sub

    Private Sub CK_Local_Wallpapers_Subdir_Click(sender As System.Object, e As System.EventArgs)
        MDW_LocalGallery_SubDIR = CK_Local_Wallpapers_Subdir.Checked
        ' Backdating the last update by an hour makes the last scan look an hour old before the
        ' rescan.
        MDW_LocalGallery_LastUPD = Now.AddMinutes(-60)
        ' Disabled during the rescan so a repeated click cannot start another one.
        CK_Local_Wallpapers_Subdir.Enabled = False
        Button_Local_DIR_Save_Click(Nothing, Nothing)
        If MDW_LocalGallery_SubDIR = True Then
            Config_Save("localGallerySubDir", "Y", "", False, False)
        Else
            Config_Save("localGallerySubDir", "N", "", False, False)
        End If
        CK_Local_Wallpapers_Subdir.Enabled = True
    End Sub

    Private Sub Button_Local_DIR_Click(sender As System.Object, e As System.EventArgs)
        ' DAT_Dialog stays True for as long as the folder dialog is open.
        DAT_Dialog = True
        If Directory.Exists(TextBox_Local_DIR.Text) Then
            FolderBrowserDialog_Walls.SelectedPath = TextBox_Local_DIR.Text
        End If
        If FolderBrowserDialog_Walls.ShowDialog() = DialogResult.OK Then
            TextBox_Local_DIR.Text = FolderBrowserDialog_Walls.SelectedPath
            ' The stored directory always ends with a backslash.
            If TextBox_Local_DIR.Text.EndsWith("\") = False Then
                TextBox_Local_DIR.Text &= "\"
            End If
            MDW_LocalGallery_DIR = TextBox_Local_DIR.Text
            Button_Local_DIR_Save_Click(Nothing, Nothing)
        End If
        DAT_Dialog = False
    End Sub

    Private Sub Button_Local_DIR_Save_Click(sender As System.Object, e As System.EventArgs)
        ' A missing directory stops here, so nothing is rescanned or saved.
        If Directory.Exists(TextBox_Local_DIR.Text) = False Then
            my_MsgBox("The selected directory does not exists", MessageBoxIcon.Warning, False)
            Exit Sub
        End If
        Button_Local_DIR_Save.Enabled = False
        Button_Local_DIR_Save.Text = "WAIT"
        MDW_LocalGallery_DIR = TextBox_Local_DIR.Text
        MDW_LocalGallery_LastUPD = Now.AddMinutes(-60)
        ' The path is saved even when reading it fails.
        If Update_Local_Gallery(True) = False Then
            my_MsgBox("There was an error while reading the selected directory." & vbNewLine & vbNewLine & _
                      "If you have selected a root dir, please change it and select the directory which contains the images.", MessageBoxIcon.Error, False)
        End If
        Button_Local_DIR_Save.Enabled = True
        Button_Local_DIR_Save.Text = "Saved"
        Button_Local_DIR_Save.BackColor = Color.GreenYellow
        Config_Save("localGalleryPath", MDW_LocalGallery_DIR, "", False, False)
        ' Timer_Save turns the "Saved" label back to "Save" on its first tick.
        Timer_Save.Enabled = True
    End Sub

    Private Sub Label_Local_Walls_Count_Click(sender As System.Object, e As System.EventArgs)
        Button_Local_DIR_Save_Click(Nothing, Nothing)
    End Sub

    Private Sub Timer_Save_Tick(sender As System.Object, e As System.EventArgs)
        Timer_Save.Enabled = False
        Button_Local_DIR_Save.Text = "Save"
        Button_Local_DIR_Save.BackColor = Color.Transparent
    End Sub

#End Region

    Private Sub change_Buttons_desc()
        If MDW_LocalGallery = True Then
            Button_Dwl_Wallpaper.Text = "Select a new random wallpaper"
            Button_Refresh_Random.Text = "Show next group of random wallpapers"
        Else
            Button_Dwl_Wallpaper.Text = "Download a new random wallpaper"
            Button_Refresh_Random.Text = "Download next group of random wallpapers"
        End If
    End Sub

End Class
