' Main tray window of a wallpaper changer: at load it reads the saved settings into shared fields
' and controls, downloads the categories list and each category's list, builds the category check
' boxes and fills four random previews. New wallpapers come from the ticked categories or a local
' folder, through Button_Dwl_Wallpaper_Click (button, tray menu, refresh timer or autostart timer)
' or the preview slots. PRG_Loading is True for the whole of Form_Main_Load so that handlers fired
' by setting controls do not save or recount. PRV_Dwl_Running guards the download path because
' Show_Wait_Panel and the preview wait pump messages. Closing only hides the window; the program
' ends through TSM_Exit_Click, the autoclose countdown or a Windows shutdown.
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
    ''' <summary>
    ''' Ticks drive the auto refresh: each tick lowers DAT_TIMER_Refresh by one, and a new wallpaper
    ''' is set once it drops below zero.
    ''' </summary>
    Friend WithEvents Timer_Wallpaper As System.Windows.Forms.Timer
    Friend WithEvents CMS_Debug As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSM_Debug_Remove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Wallpapers_Category As System.Windows.Forms.Panel
    Friend WithEvents CB_Close_Minutes As System.Windows.Forms.ComboBox
    Friend WithEvents Button_GroupBy As System.Windows.Forms.Button
    Friend WithEvents CK_Show_Preview As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Preview_Time As System.Windows.Forms.ComboBox
    Friend WithEvents PB_Dwl As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Hides and shows the tray icon again on its first two ticks after load, when recreateSystray
    ''' is not "N".
    ''' </summary>
    Friend WithEvents Timer_SystrayRecreate As System.Windows.Forms.Timer
    Friend WithEvents CK_Local_Wallpapers As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Local_DIR As System.Windows.Forms.TextBox
    Friend WithEvents CK_Local_Wallpapers_Subdir As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Local_DIR_Save As System.Windows.Forms.Button
    ''' <summary>
    ''' Picks the local gallery folder; while it is open, DAT_Dialog holds off the autoclose
    ''' countdown.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog_Walls As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' One-shot timer that turns the Save button back from "Saved" to its plain look.
    ''' </summary>
    Friend WithEvents Timer_Save As System.Windows.Forms.Timer
    Friend WithEvents CK_Online_Wallpapers As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' True when started with "/autostart": the window stays in the tray (hidden in Shown).
    ''' </summary>
    Private PRV_Autostart As Boolean = False
    ''' <summary>
    ''' Ticks left before the autostart wallpaper change, loaded from DAT_TIMER_Autostart when the
    ''' program starts with /autostart.
    ''' </summary>
    Private PRV_Autostart_Count As Integer
    ''' <summary>
    ''' Ticks left before the autoclose exit, loaded from DAT_TIMER_Autoclose after the autostart
    ''' wallpaper is set; it never goes below 0.
    ''' </summary>
    Private PRV_Autoclose_Count As Integer
    ''' <summary>
    ''' Keeps a timer tick or a second click from starting a download while one is running (the
    ''' preview wait pumps messages).
    ''' </summary>
    Private PRV_Dwl_Running As Boolean = False

#Region "SETTINGS"

    ''' <summary>
    ''' Serves the four SetWall buttons and, through PB_Random_Click, the four preview pictures; the
    ''' sender's Tag is the MDWrandomWall slot. A picture as sender opens the full image, and a
    ''' button sets it as the wallpaper and makes it MDW_activeWall.
    ''' </summary>
    Private Sub Button_SetWall_Click(sender As Object, e As EventArgs) Handles Button_SetWall_1.Click, Button_SetWall_2.Click, Button_SetWall_3.Click, Button_SetWall_4.Click
        Try
            Dim is_Preview As Boolean = False
            ' Only PB_Random_Click passes a picture box, so a click on a preview picture only
            ' shows the image and does not set it.
            If sender Is PB_Random1 Or sender Is PB_Random2 Or sender Is PB_Random3 Or sender Is PB_Random4 Then
                is_Preview = True
            End If

            ' A slot that Button_Refresh_Random_Click emptied has no URL; the message asks for a
            ' new gallery instead of trying a download.
            If MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE_URL = "" Then
                my_MsgBox("No wallpaper present, refresh the gallery!", MessageBoxIcon.Exclamation, False)
                Exit Sub
            End If

            init_Proxy()
            Dim err_DL As Boolean = False
            ' Both the refresh button and the clicked control are disabled during the download, so
            ' neither can start a second one for the same slot.
            Button_Refresh_Random_EnaDis(False)
            sender.enabled = False
            ' The full image is downloaded only when its file is missing; a file already on disk
            ' from an earlier click is reused.
            If File.Exists(MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE) = False Then
                ' The preview picture shows PB_Dwl's image while downloading, and its own
                ' thumbnail is kept here to be put back afterwards.
                Dim PB_tmpIMG As Image = sender.image
                sender.image = PB_Dwl.Image
                Show_Wait_Panel("Downloading wallpaper")
                ' A Nothing result from WEB_Download counts as a failed download; err_DL then
                ' skips both the preview and the wallpaper change.
                If WEB_Download(MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE_URL, MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE, False, ProgressBar_Dwl, False, False, False, False, False, True) Is Nothing Then
                    err_DL = True
                    my_MsgBox("Error downloading wallpaper, please retry", MessageBoxIcon.Error, False)
                End If
                ' The saved thumbnail is restored whether or not the download worked.
                sender.image = PB_tmpIMG
                PB_tmpIMG = Nothing
            End If

            If err_DL = False Then
                If is_Preview = True Then
                    ShowFull_Image(MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE, MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE, True, True, Nothing)
                Else
                    Show_Wait_Panel("Setting wallpaper")
                    ' MDW_activeWall and the author panel change only when Set_Wallpaper reports
                    ' success, so a failed change leaves the previous author info on screen.
                    If Set_Wallpaper(MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE, "MDWallpaper.bmp", MDW_WallpaperCrop) = True Then
                        MDW_activeWall = MDWrandomWall(CInt(sender.tag))
                        update_Author_Info()
                    End If
                End If
            End If
            ' The same re-enabling is repeated in the Catch, so the controls come back even when
            ' an exception is thrown.
            sender.enabled = True
            Show_Wait_Panel("")
            Button_Refresh_Random_EnaDis(True)
        Catch ex As Exception
            sender.enabled = True
            Show_Wait_Panel("")
            Button_Refresh_Random_EnaDis(True)
            Update_LOG("ERROR [Button_SetWall_Click()] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("Button_SetWall_Click.err_" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' An empty preview slot ignores the click silently, while the SetWall buttons show a message
    ''' for it.
    ''' </summary>
    Private Sub PB_Random_Click(sender As Object, e As EventArgs) Handles PB_Random1.Click, PB_Random2.Click, PB_Random3.Click, PB_Random4.Click
        If MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE_URL = "" Then Exit Sub
        Button_SetWall_Click(sender, e)
    End Sub

    Private Sub Button_Config_Click(sender As Object, e As EventArgs) Handles Button_Config.Click
        Form_Config.Show()
    End Sub

    ''' <summary>
    ''' Re-enabling goes through change_Buttons_desc, which also resets Button_Dwl_Wallpaper's text
    ''' to match the online or local source.
    ''' </summary>
    Private Sub Button_Refresh_Random_EnaDis(Optional my_Enable As Boolean = True)
        If my_Enable = True Then
            change_Buttons_desc()
        Else
            Button_Refresh_Random.Text = "Please wait..."
        End If
        Button_Refresh_Random.Enabled = my_Enable
    End Sub

    ''' <summary>
    ''' AutoStartup_AddRemove works on TSM_Autostart, and the check box then copies that item's
    ''' state so menu and window stay the same; TSM_Autostart_Click routes here too.
    ''' </summary>
    Private Sub CK_Autostart_Click(sender As Object, e As EventArgs) Handles CK_Autostart.Click
        AutoStartup_AddRemove(TSM_Autostart)
        CK_Autostart.Checked = TSM_Autostart.Checked
        If CK_Autostart.Checked = True Then
            ' The autoclose option only acts on an autostarted run, so it is drawn grey while
            ' autostart is off.
            CK_Autostart_Close.ForeColor = Color.Black
        Else
            CK_Autostart_Close.ForeColor = Color.DarkGray
        End If
    End Sub

    ''' <summary>
    ''' Autoclose and auto refresh exclude each other: ticking autoclose unticks auto refresh, saves
    ''' it as "0" and stops Timer_Wallpaper.
    ''' </summary>
    Private Sub CK_Autostart_Close_Click(sender As Object, e As EventArgs) Handles CK_Autostart_Close.Click
        If CK_Autostart_Close.Checked = True Then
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

    ''' <summary>
    ''' Hours are the combo index plus one; for example index 2 saves "3" and sets both counters to
    ''' 180, and Timer_Wallpaper starts again from that full count.
    ''' </summary>
    Private Sub CK_Autostart_Refresh_Click(sender As Object, e As EventArgs) Handles CK_Autostart_Refresh.Click
        If CK_Autostart_Refresh.Checked = True Then
            CK_Autostart_Close.Checked = False
            Config_Save("autoRefresh", CStr(CB_Refresh_Time.SelectedIndex + 1), "", False, False)
            Config_Save("autoClose", "N", "", False, False)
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

    ''' <summary>
    ''' The change fires when the counter goes below zero, not at zero: with 60 loaded, ticks 1 to
    ''' 60 bring it down to 0 and tick 61 sets the wallpaper and reloads 60.
    ''' </summary>
    Private Sub Timer_Wallpaper_Tick(sender As Object, e As EventArgs) Handles Timer_Wallpaper.Tick
        DAT_TIMER_Refresh -= 1
        If DAT_TIMER_Refresh < 0 Then
            DAT_TIMER_Refresh = DAT_TIMER_Wallpaper
            ' A tick that comes while a download is running is dropped by the PRV_Dwl_Running
            ' check, but the counter is still reloaded.
            Button_Dwl_Wallpaper_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' While PRG_Loading, setting SelectedIndex must not save; afterwards, re-running the click
    ''' handler saves the new hours and restarts the countdown.
    ''' </summary>
    Private Sub CB_Refresh_Time_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_Refresh_Time.SelectedIndexChanged
        If PRG_Loading = False And CK_Autostart_Refresh.Checked = True Then
            CK_Autostart_Refresh_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Minutes are the combo index plus one, for example index 9 saves "10" and sets 600 seconds; a
    ''' countdown already running keeps its own PRV_Autoclose_Count.
    ''' </summary>
    Private Sub CB_Close_Minutes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_Close_Minutes.SelectedIndexChanged
        If PRG_Loading = False Then
            Config_Save("autoCloseTime", CStr(CB_Close_Minutes.SelectedIndex + 1), "", False, False)
            DAT_TIMER_Autoclose = (CB_Close_Minutes.SelectedIndex + 1) * 60
        End If
    End Sub

    ''' <summary>
    ''' Setting TopMost and clearing it after DoEvents brings an already open gallery in front of
    ''' other windows without keeping it on top.
    ''' </summary>
    Private Sub Button_BrowseGallery1_Click(sender As Object, e As EventArgs) Handles Button_BrowseGallery1.Click, Button_BrowseGallery2.Click
        Form_Gallery.Show()
        Form_Gallery.TopMost = True
        Application.DoEvents()
        Form_Gallery.TopMost = False
    End Sub

    ''' <summary>
    ''' Added to the four preview pictures at load only when DEBUG_DEV_Review is on; a middle click
    ''' copies the picture's Tag to TSM_Debug_Remove and opens the menu just under the cursor.
    ''' </summary>
    Public Sub Show_DebugMenuStrip(sender As Object, e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            TSM_Debug_Remove.Tag = sender.tag
            CMS_Debug.Show(Cursor.Position.X - 5, Cursor.Position.Y - 5)
        End If
    End Sub

    ''' <summary>
    ''' CMS_Debug.Tag picks the array: "G" reads MDWgalleryWall and "R" reads MDWrandomWall, and
    ''' load sets "R". The index is the picture's Tag copied onto the menu item.
    ''' </summary>
    Private Sub TSM_Debug_Remove_Click(sender As System.Object, e As System.EventArgs) Handles TSM_Debug_Remove.Click
        Dim my_Wall As String = ""
        If CMS_Debug.Tag = "G" Then
            my_Wall = MDWgalleryWall(CInt(sender.tag)).MDW_WallpaperACTIVE_ID
        ElseIf CMS_Debug.Tag = "R" Then
            my_Wall = MDWrandomWall(CInt(sender.tag)).MDW_WallpaperACTIVE_ID
        End If
        If my_Wall = "" Then
            my_MsgBox("ID not present", MessageBoxIcon.Warning, False)
            Exit Sub
        End If
        ' The file is opened in append mode, so every removal adds an "ID|del" line after earlier
        ' ones.
        Dim REM_File As StreamWriter = New StreamWriter(MDW_WallpapersDB_Path & "removedWall.txt", True)
        REM_File.WriteLine(my_Wall & "|del")
        REM_File.Close()
    End Sub

#End Region

#Region "GALLERY"

    ''' <summary>
    ''' A Tag of "Y" or "-Y" ticks every category and any other Tag unticks them all; disabled
    ''' categories are saved and set too.
    ''' </summary>
    Private Sub TSM_Cat_Select_Click(sender As System.Object, e As System.EventArgs) Handles TSM_Cat_Select.Click, TSM_Cat_Deselect.Click
        Dim my_Tag As String = CStr(sender.tag)
        Show_Wait_Panel("Saving config...")
        sender.enabled = False
        Dim act_Config As String
        Dim act_Bool As Boolean
        If my_Tag = "Y" Or my_Tag = "-Y" Then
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
        ' Grouped by sites, each category has its own box, and the first box whose Tag equals the
        ' ID is set. Otherwise only the "@GROUP:" boxes are set.
        If MDW_GroupBySites = True Then
            For i = 0 To MDWcatDB.Length - 1
                For Each my_Control In Panel_Wallpapers_Category.Controls
                    If my_Control.tag = MDWcatDB(i).MDWcategoryID Then
                        ' MDWcatDB already holds the new tick, so CK_Category_CheckedChanged finds
                        ' the box in step and only refreshes the total, without saving again.
                        my_Control.checked = act_Bool
                        Exit For
                    End If
                Next
            Next
        Else
            For Each my_Control In Panel_Wallpapers_Category.Controls
                If Microsoft.VisualBasic.Left(CStr(my_Control.tag), 7) = "@GROUP:" Then
                    my_Control.checked = act_Bool
                End If
            Next
        End If
        sender.enabled = True
        Show_Wait_Panel("")
    End Sub

    ''' <summary>
    ''' The category panel is repainted at every scroll event.
    ''' </summary>
    Private Sub Panel_Wallpapers_Category_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles Panel_Wallpapers_Category.Scroll
        Panel_Wallpapers_Category.Refresh()
    End Sub

    ''' <summary>
    ''' The button text always names the grouping the next click switches to, and the panel and the
    ''' total are rebuilt for the new layout.
    ''' </summary>
    Private Sub Button_GroupBy_Click(sender As Object, e As EventArgs) Handles Button_GroupBy.Click
        If MDW_GroupBySites = True Then
            MDW_GroupBySites = False
            Button_GroupBy.Text = LBL_GroupBy_Sites
            Config_Save("groupBySites", "N", "", False, False)
        Else
            MDW_GroupBySites = True
            Button_GroupBy.Text = LBL_GroupBy_Category
            Config_Save("groupBySites", "Y", "", False, False)
        End If
        build_Categories()
        update_WallList(True, False)
    End Sub

    ''' <summary>
    ''' The combo items are Class_AddDataItem entries whose my_value is the number of seconds, for
    ''' example 15 for "15 seconds".
    ''' </summary>
    Private Sub CK_Show_Preview_Click(sender As Object, e As EventArgs) Handles CK_Show_Preview.Click
        If CK_Show_Preview.Checked = True Then
            Config_Save("showPreviewSeconds", CStr(CB_Preview_Time.SelectedItem.my_value), "", False, False)
            Config_Save("showPreview", "Y", "", False, False)
            DAT_Preview_Show = True
            DAT_Preview_Timer = CInt(CB_Preview_Time.SelectedItem.my_value)
        Else
            Config_Save("showPreview", "N", "", False, False)
            DAT_Preview_Show = False
        End If
    End Sub

    ''' <summary>
    ''' A new time is saved only while the preview is on and load is over; with the preview off the
    ''' choice waits until the box is ticked.
    ''' </summary>
    Private Sub CB_Preview_Time_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_Preview_Time.SelectedIndexChanged
        If PRG_Loading = False And CK_Show_Preview.Checked = True Then
            CK_Show_Preview_Click(Nothing, Nothing)
        End If
    End Sub

#End Region

#Region "LATEST WALLPAPER"

    ''' <summary>
    ''' FORM_FullImage.Tag holds the path of the image shown full size, and the three menu items
    ''' below act on that file.
    ''' </summary>
    Private Sub TSM_FU_SetWallpaper_Click(sender As Object, e As EventArgs) Handles TSM_FU_SetWallpaper.Click
        Set_Wallpaper(CStr(FORM_FullImage.Tag), "MDWallpaper.bmp", MDW_WallpaperCrop)
    End Sub

    Private Sub TSM_FU_CopyImage_Click(sender As Object, e As EventArgs) Handles TSM_FU_CopyImage.Click
        Copy_Image_to_Clipboard(CStr(FORM_FullImage.Tag), True)
    End Sub

    Private Sub TSM_FU_BrowseDirectory_Click(sender As Object, e As EventArgs) Handles TSM_FU_BrowseDirectory.Click
        Try
            my_Open(Path.GetDirectoryName(CStr(FORM_FullImage.Tag)))
            ' The full image window is closed after its folder opens; any error here, such as a
            ' bad path, is dropped without a message.
            FORM_FullImage.Dispose()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "DEBUG"

    ''' <summary>
    ''' The timer stops itself, and is turned back on only while the counter is below 2. Because
    ''' load resets ICON_SysTray_Recreate to 0, the icon is hidden and shown exactly twice.
    ''' </summary>
    Private Sub Timer_SystrayRecreate_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_SystrayRecreate.Tick
        Timer_SystrayRecreate.Enabled = False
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

    Private Sub Label_mydailywallpapercom_Click(sender As Object, e As EventArgs) Handles Label_mydailywallpapercom.Click
        my_Open(MDW_Wallpaper_Site_URL)
    End Sub

#End Region

#Region "LOCAL GALLERY"

    ''' <summary>
    ''' Online and local act as a pair: flipping the local box and running its handler also sets the
    ''' online box to the opposite state.
    ''' </summary>
    Private Sub CK_Online_Wallpapers_Click(sender As System.Object, e As System.EventArgs) Handles CK_Online_Wallpapers.Click
        If CK_Local_Wallpapers.Checked = True Then
            CK_Local_Wallpapers.Checked = False
        Else
            CK_Local_Wallpapers.Checked = True
        End If
        CK_Local_Wallpapers_Click(Nothing, Nothing)
    End Sub

    Private Sub CK_Local_Wallpapers_Click(sender As System.Object, e As System.EventArgs) Handles CK_Local_Wallpapers.Click
        ' MDW_LocalGallery follows the box; the categories panel is disabled while the local
        ' folder is the source, and the active choice is shown in blue.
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
        ' Button texts switch between "Select"/"Show" for the local folder and "Download" for
        ' online lists.
        change_Buttons_desc()
    End Sub

    ''' <summary>
    ''' The box stays disabled while the folder is read again through Button_Local_DIR_Save_Click.
    ''' The setting is saved even when that handler stops because the folder does not exist.
    ''' </summary>
    Private Sub CK_Local_Wallpapers_Subdir_Click(sender As System.Object, e As System.EventArgs) Handles CK_Local_Wallpapers_Subdir.Click
        MDW_LocalGallery_SubDIR = CK_Local_Wallpapers_Subdir.Checked
        ' Moves the last local gallery update an hour into the past before the folder is read
        ' again.
        MDW_LocalGallery_LastUPD = Now.AddMinutes(-60)
        CK_Local_Wallpapers_Subdir.Enabled = False
        Button_Local_DIR_Save_Click(Nothing, Nothing)
        If MDW_LocalGallery_SubDIR = True Then
            Config_Save("localGallerySubDir", "Y", "", False, False)
        Else
            Config_Save("localGallerySubDir", "N", "", False, False)
        End If
        CK_Local_Wallpapers_Subdir.Enabled = True
    End Sub

    Private Sub Button_Local_DIR_Click(sender As System.Object, e As System.EventArgs) Handles Button_Local_DIR.Click
        ' DAT_Dialog stays True while the folder dialog is open, so Timer_Autoclose_Tick does not
        ' exit under it.
        DAT_Dialog = True
        If Directory.Exists(TextBox_Local_DIR.Text) Then
            FolderBrowserDialog_Walls.SelectedPath = TextBox_Local_DIR.Text
        End If
        If FolderBrowserDialog_Walls.ShowDialog() = DialogResult.OK Then
            TextBox_Local_DIR.Text = FolderBrowserDialog_Walls.SelectedPath
            ' A trailing backslash is added, so a chosen "D:\Walls" is stored as "D:\Walls\".
            If TextBox_Local_DIR.Text.EndsWith("\") = False Then
                TextBox_Local_DIR.Text &= "\"
            End If
            MDW_LocalGallery_DIR = TextBox_Local_DIR.Text
            Button_Local_DIR_Save_Click(Nothing, Nothing)
        End If
        DAT_Dialog = False
    End Sub

    ''' <summary>
    ''' Reads the typed folder again and saves it; the button shows "Saved" in green until
    ''' Timer_Save puts it back.
    ''' </summary>
    Private Sub Button_Local_DIR_Save_Click(sender As System.Object, e As System.EventArgs) Handles Button_Local_DIR_Save.Click
        If Directory.Exists(TextBox_Local_DIR.Text) = False Then
            my_MsgBox("The selected directory does not exists", MessageBoxIcon.Warning, False)
            Exit Sub
        End If
        Button_Local_DIR_Save.Enabled = False
        Button_Local_DIR_Save.Text = "WAIT"
        MDW_LocalGallery_DIR = TextBox_Local_DIR.Text
        ' The last update is set an hour back before Update_Local_Gallery(True) runs on the new
        ' folder.
        MDW_LocalGallery_LastUPD = Now.AddMinutes(-60)
        If Update_Local_Gallery(True) = False Then
            my_MsgBox("There was an error while reading the selected directory." & vbNewLine & vbNewLine & _
                      "If you have selected a root dir, please change it and select the directory which contains the images.", MessageBoxIcon.Error, False)
        End If
        Button_Local_DIR_Save.Enabled = True
        Button_Local_DIR_Save.Text = "Saved"
        Button_Local_DIR_Save.BackColor = Color.GreenYellow
        ' The path is saved even when reading it failed; only a folder that does not exist is
        ' refused before this point.
        Config_Save("localGalleryPath", MDW_LocalGallery_DIR, "", False, False)
        Timer_Save.Enabled = True
    End Sub

    ''' <summary>
    ''' A click on the count label reads the folder again through the Save handler.
    ''' </summary>
    Private Sub Label_Local_Walls_Count_Click(sender As System.Object, e As System.EventArgs) Handles Label_Local_Walls_Count.Click
        Button_Local_DIR_Save_Click(Nothing, Nothing)
    End Sub

    Private Sub Timer_Save_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_Save.Tick
        Timer_Save.Enabled = False
        Button_Local_DIR_Save.Text = "Save"
        Button_Local_DIR_Save.BackColor = Color.Transparent
    End Sub

#End Region

    ''' <summary>
    ''' Button texts depend only on MDW_LocalGallery; Button_Refresh_Random_EnaDis calls this to
    ''' replace its "Please wait..." text.
    ''' </summary>
    Private Sub change_Buttons_desc()
        If MDW_LocalGallery = True Then
            Button_Dwl_Wallpaper.Text = "Select a new random wallpaper"
            Button_Refresh_Random.Text = "Show next group of random wallpapers"
        Else
            Button_Dwl_Wallpaper.Text = "Download a new random wallpaper"
            Button_Refresh_Random.Text = "Download next group of random wallpapers"
        End If
    End Sub

#Region "FORM"

    Private Sub Form_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every handler that checks PRG_Loading skips saving while this method sets controls; the
        ' flag is cleared after the Try, so an exception still clears it.
        PRG_Loading = True
        Try
            For Each my_Arg As String In My.Application.CommandLineArgs
                If my_Arg.ToLower() = "/autostart" Then PRV_Autostart = True
            Next
            ' Started by the Run key: the window stays invisible and Form_Main_Shown hides it to the
            ' tray; TSM_Config_Click makes it opaque again.
            If PRV_Autostart Then Me.Opacity = 0

            Me.Text = PRG_Name
            Label_Title.Text = PRG_Title
            NotifyIcon_MDW.Text = PRG_Name
            TSM_Autoclose.Visible = False

            'settings
            Dim my_Value As String = Config_Read("wallpaperSize", "", False)
            ' "ANY" maps to 0, a missing value to 1920, and any other value goes through Val, so
            ' "1280" gives 1280 and a non-numeric value gives 0.
            If my_Value = "ANY" Then
                MDW_WallpaperSize = 0
            ElseIf my_Value = "" Then
                MDW_WallpaperSize = 1920
            Else
                MDW_WallpaperSize = CInt(Val(my_Value))
            End If
            ' Missing keys give the defaults: crop, tray messages, random previews and the new
            ' categories message on; the rest off.
            MDW_WallpaperCrop = (Config_Read("cropWallpaper", "", False) <> "N")
            ' A missing value gives 0, and Timer_Autostart_Tick then acts on its first tick.
            DAT_TIMER_Autostart = CInt(Val(Config_Read("autostartWaitSeconds", "", False)))
            DAT_SysTrayMsg = (Config_Read("showSysTrayMsg", "", False) <> "N")
            MDW_KeepWallpaper = (Config_Read("keepWallpaper", "", False) = "Y")
            MDW_RandomWall = (Config_Read("randomGallery", "", False) <> "N")
            MDW_AutoSelect_New_Categories = (Config_Read("autoSelectNewCategories", "", False) = "Y")
            MDW_Show_New_Categories = (Config_Read("showNewCategories", "", False) <> "N")
            MDW_Disable_Form_Background = (Config_Read("disableFormBackground", "", False) = "Y")
            ICON_SysTray_Recreate = 0
            Timer_SystrayRecreate.Enabled = (Config_Read("recreateSystray", "", False) <> "N")
            DEBUG_DEV_Review = (Config_Read("DEBUG_DEV_Review", "", False) = "Y")

            'autostart: the Run key holds the truth
            Dim my_RunKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(REG_Run_Key, False)
            ' Autostart is read from the Run key, not the config: it is on only when the key
            ' exists and has a value named PRG_Name.
            TSM_Autostart.Checked = (my_RunKey IsNot Nothing AndAlso my_RunKey.GetValue(PRG_Name) IsNot Nothing)
            If my_RunKey IsNot Nothing Then my_RunKey.Close()
            CK_Autostart.Checked = TSM_Autostart.Checked
            If CK_Autostart.Checked Then CK_Autostart_Close.ForeColor = Color.Black Else CK_Autostart_Close.ForeColor = Color.DarkGray

            'auto refresh: saved as hours (combo index + 1), Timer_Wallpaper ticks once a minute
            Dim my_Hours As Integer = CInt(Val(Config_Read("autoRefresh", "", False)))
            ' Saved hours are capped at the number of combo items, and 0 still selects the first
            ' item, so "0" picks index 0 with the timer off and "3" picks index 2 with 180
            ' minutes.
            If my_Hours > CB_Refresh_Time.Items.Count Then my_Hours = CB_Refresh_Time.Items.Count
            CB_Refresh_Time.SelectedIndex = Math.Max(my_Hours, 1) - 1
            If my_Hours > 0 Then
                CK_Autostart_Refresh.Checked = True
                DAT_TIMER_Wallpaper = my_Hours * 60
                DAT_TIMER_Refresh = DAT_TIMER_Wallpaper
                Timer_Wallpaper.Enabled = True
            End If

            'auto close: saved as minutes (combo index + 1), counted down in seconds
            CK_Autostart_Close.Checked = (Config_Read("autoClose", "", False) = "Y")
            Dim my_Minutes As Integer = CInt(Val(Config_Read("autoCloseTime", "", False)))
            ' Minutes outside 1 to the item count become 5, so a missing "autoCloseTime" selects
            ' index 4 and 300 seconds.
            If my_Minutes < 1 Or my_Minutes > CB_Close_Minutes.Items.Count Then my_Minutes = 5
            CB_Close_Minutes.SelectedIndex = my_Minutes - 1
            DAT_TIMER_Autoclose = my_Minutes * 60

            'preview
            DAT_Preview_Show = (Config_Read("showPreview", "", False) = "Y")
            CK_Show_Preview.Checked = DAT_Preview_Show
            Dim my_Seconds As Integer = CInt(Val(Config_Read("showPreviewSeconds", "", False)))
            CB_Preview_Time.Items.Clear()
            ' The combo is filled here; a saved value equal to one of the listed seconds selects
            ' that item as it is added.
            For Each my_Sec As Integer In New Integer() {5, 10, 15, 20, 30, 60}
                CB_Preview_Time.Items.Add(New Class_AddDataItem(my_Sec, my_Sec & " seconds"))
                If my_Sec = my_Seconds Then CB_Preview_Time.SelectedIndex = CB_Preview_Time.Items.Count - 1
            Next
            ' An unknown or missing value selects 10 seconds, the preview's own default.
            If CB_Preview_Time.SelectedIndex = -1 Then CB_Preview_Time.SelectedIndex = 1
            ' DAT_Preview_Timer gets the selected item's seconds even when the preview is off, so
            ' ticking it later has a time.
            DAT_Preview_Timer = CInt(CB_Preview_Time.SelectedItem.my_value)

            'categories grouping: the button shows the other grouping
            MDW_GroupBySites = (Config_Read("groupBySites", "", False) = "Y")
            ' The button names the grouping not in use, as Button_GroupBy_Click does.
            If MDW_GroupBySites Then Button_GroupBy.Text = LBL_GroupBy_Category Else Button_GroupBy.Text = LBL_GroupBy_Sites

            'local gallery
            MDW_LocalGallery_DIR = Config_Read("localGalleryPath", "", False)
            TextBox_Local_DIR.Text = MDW_LocalGallery_DIR
            MDW_LocalGallery_SubDIR = (Config_Read("localGallerySubDir", "", False) = "Y")
            CK_Local_Wallpapers_Subdir.Checked = MDW_LocalGallery_SubDIR
            ' The box is set before the handler runs, and the handler then derives the rest from
            ' it.
            CK_Local_Wallpapers.Checked = (Config_Read("localGallery", "", False) = "Y")
            ' The handler sets MDW_LocalGallery, both boxes, their colours and the categories panel;
            ' it saves back the value just read.
            CK_Local_Wallpapers_Click(Nothing, Nothing)

            ' Review mode wires the middle click debug menu to the four preview pictures for the
            ' random array.
            If DEBUG_DEV_Review Then
                CMS_Debug.Tag = "R"
                For Each my_PB As PictureBox In New PictureBox() {PB_Random1, PB_Random2, PB_Random3, PB_Random4}
                    AddHandler my_PB.MouseClick, AddressOf Show_DebugMenuStrip
                Next
            End If

            ' The background is chosen before the window shows, from MDW_Disable_Form_Background
            ' read above.
            Set_Form_Background()
            If PRV_Autostart = False Then
                ' Shown now, so the wait panel is seen while the lists download.
                Me.Show()
                Application.DoEvents()
            End If

            ' Order matters: build_Categories and update_WallList need MDWcatDB filled by
            ' download_Categories, and are skipped when it has no list.
            If download_Categories() Then
                build_Categories()
                update_WallList(False, True)
            End If
            ' The buttons are enabled whether or not the categories downloaded; on failure
            ' Button_Dwl_Categories is shown for a retry.
            For Each my_Button As Control In New Control() {Button_Dwl_Wallpaper, Button_Refresh_Random, Button_BrowseGallery1, Button_BrowseGallery2, Button_GroupBy, Button_Local_DIR, Button_Local_DIR_Save}
                my_Button.Enabled = True
            Next
            change_Buttons_desc()
            ' Random previews are filled only when randomGallery is not "N".
            If MDW_RandomWall Then Button_Refresh_Random_Click(Nothing, Nothing)

            ' An empty firstRun marks the first start: it is saved as "N" at once so Form_Bundle_Q
            ' shows only this one time.
            If Config_Read("firstRun", "", False) = "" Then
                Config_Save("firstRun", "N", "", False, False)
                DAT_Bundle_Question_Wait = True
                Form_Bundle_Q.Show()
            End If

            ' The autostart countdown starts only after the lists are ready, so its wallpaper
            ' change has categories to choose from.
            If PRV_Autostart Then
                PRV_Autostart_Count = DAT_TIMER_Autostart
                Timer_Autostart.Enabled = True
            End If
        Catch ex As Exception
            ' Any failure during load hides the wait panel, logs and reports; the settings read
            ' before the failure stay in force.
            Show_Wait_Panel("")
            Update_LOG("ERROR [Form_Main_Load()] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("Form_Main_Load.err_" & ex.Message)
        End Try
        PRG_Loading = False
    End Sub

    ''' <summary>
    ''' Hiding in Shown keeps an autostarted window in the tray; hiding earlier in Load would be
    ''' undone when the form is shown.
    ''' </summary>
    Private Sub Form_Main_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If PRV_Autostart Then Me.Hide()
    End Sub

    ''' <summary>
    ''' Closing the window only hides it to the tray; TSM_Exit (PRG_Exit) or a shutdown ends.
    ''' </summary>
    Private Sub Form_Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A Windows shutdown sets PRG_Exit, so the close is not cancelled and does not hold up the
        ' session end.
        If e.CloseReason = CloseReason.WindowsShutDown Then PRG_Exit = True
        If PRG_Exit = False Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' The tray icon's double click uses the same path; Opacity is set back to 1 because an
    ''' autostarted window was made fully transparent at load.
    ''' </summary>
    Private Sub TSM_Config_Click(sender As Object, e As EventArgs) Handles TSM_Config.Click, NotifyIcon_MDW.DoubleClick
        Me.Opacity = 1
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    Private Sub Button_Close_Click(sender As Object, e As EventArgs) Handles Button_Close.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' PRG_Exit is set before Close so Form_Main_FormClosing lets it through; the autoclose timer
    ''' is stopped and the tray icon hidden first so neither remains after exit.
    ''' </summary>
    Private Sub TSM_Exit_Click(sender As Object, e As EventArgs) Handles TSM_Exit.Click
        PRG_Exit = True
        Timer_Autoclose.Enabled = False
        NotifyIcon_MDW.Visible = False
        Me.Close()
        Application.Exit()
    End Sub

    Private Sub Button_About_Click(sender As Object, e As EventArgs) Handles Button_About.Click, TSM_About.Click
        Form_About.Show()
    End Sub

    Private Sub Button_Donate_Click(sender As Object, e As EventArgs) Handles Button_Donate.Click, TSM_Donate.Click
        Form_Donate.Show()
    End Sub

    Private Sub TSM_CkUpdates_Click(sender As Object, e As EventArgs) Handles TSM_CkUpdates.Click
        WEB_CheckUpdate(False, NotifyIcon_MDW)
    End Sub

    Private Sub TSM_Autostart_Click(sender As Object, e As EventArgs) Handles TSM_Autostart.Click
        CK_Autostart_Click(Nothing, Nothing)
    End Sub

    Private Sub Label_AuthorURL_Click(sender As Object, e As EventArgs) Handles Label_AuthorURL.Click, TSM_AuthorURL.Click
        Try
            ' Only a non-empty URL is opened, and errors are logged without a message.
            If MDW_activeWall.MDW_WallpaperACTIVE_AuthorURL <> "" Then my_Open(MDW_activeWall.MDW_WallpaperACTIVE_AuthorURL)
        Catch ex As Exception
            Update_LOG("ERROR [Label_AuthorURL_Click()] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Site names come from the lines of MDWcategoriesList that start with "#category#": the
    ''' "#desc#" value of each goes on its own line of the text box.
    ''' </summary>
    Friend Sub Label_About_Click(sender As Object, e As EventArgs) Handles Label_About.Click
        Dim my_Sites As String = ""
        For Each my_Line As String In MDWcategoriesList
            If my_Line.StartsWith("#category#") Then my_Sites &= Parse_Page_Data(my_Line, "#desc#|#", False, False, False, True) & vbNewLine
        Next
        Form_About_Walls.TextBox_WallsSites.Text = my_Sites
        Form_About_Walls.Show()
    End Sub

    ''' <summary>
    ''' With the background off, a plain Lavender colour is used; otherwise the image comes from
    ''' PB_BG_Form.
    ''' </summary>
    Friend Sub Set_Form_Background()
        If MDW_Disable_Form_Background = True Then
            Me.BackgroundImage = Nothing
            Me.BackColor = Color.Lavender
        Else
            Me.BackgroundImage = PB_BG_Form.Image
        End If
    End Sub

    ''' <summary>
    ''' "" hides the panel; ProgressBar_Dwl inside it is shown by WEB_Download while it runs.
    ''' </summary>
    Friend Sub Show_Wait_Panel(my_Text As String)
        ' DoEvents lets the panel paint before the long synchronous work that follows each call;
        ' it also lets other events run, which is why the download path keeps PRV_Dwl_Running.
        If my_Text = "" Then
            Panel_Wait.Visible = False
            ProgressBar_Dwl.Visible = False
        Else
            Label_Wait.Text = my_Text
            Panel_Wait.Visible = True
            Panel_Wait.BringToFront()
        End If
        Application.DoEvents()
    End Sub

#End Region

#Region "AUTOSTART"

    ''' <summary>
    ''' Started with /autostart: waits DAT_TIMER_Autostart seconds, sets a new wallpaper, then
    ''' counts down to the exit when autoClose is on (autoRefresh keeps Timer_Wallpaper going).
    ''' </summary>
    Private Sub Timer_Autostart_Tick(sender As Object, e As EventArgs) Handles Timer_Autostart.Tick
        ' With DAT_TIMER_Autostart at 30 the change comes on tick 30; with 0 the count is already
        ' below 1 after the first tick, so it comes at once.
        PRV_Autostart_Count -= 1
        If PRV_Autostart_Count > 0 Then Exit Sub
        Timer_Autostart.Enabled = False
        ' The wallpaper change runs inside this tick and returns before autoclose is armed, so the
        ' countdown starts only after it ends.
        Button_Dwl_Wallpaper_Click(Nothing, Nothing)
        ' Autoclose is read from the config here, so it acts only for runs started with
        ' /autostart.
        If Config_Read("autoClose", "", False) = "Y" Then
            PRV_Autoclose_Count = DAT_TIMER_Autoclose
            TSM_Autoclose.Text = "Autoclose in " & PRV_Autoclose_Count & " seconds"
            TSM_Autoclose.Visible = True
            Timer_Autoclose.Enabled = True
        End If
    End Sub

    Private Sub Timer_Autoclose_Tick(sender As Object, e As EventArgs) Handles Timer_Autoclose.Tick
        ' The counter stops at 0 and the label keeps showing 0 while an open dialog or a download
        ' holds the exit back.
        If PRV_Autoclose_Count > 0 Then PRV_Autoclose_Count -= 1
        TSM_Autoclose.Text = "Autoclose in " & PRV_Autoclose_Count & " seconds"
        ' An open dialog or a running download keeps the program open until it ends.
        If PRV_Autoclose_Count > 0 Or DAT_Dialog Or PRV_Dwl_Running Then Exit Sub
        Timer_Autoclose.Enabled = False
        TSM_Exit_Click(Nothing, Nothing)
    End Sub

#End Region

#Region "CATEGORIES"

    ''' <summary>
    ''' The button hides itself in download_Categories; on success the lists, the total and, when
    ''' enabled, the random previews are rebuilt.
    ''' </summary>
    Private Sub Button_Dwl_Categories_Click(sender As Object, e As EventArgs) Handles Button_Dwl_Categories.Click
        Button_Dwl_Categories.Enabled = False
        If download_Categories() Then
            build_Categories()
            update_WallList(False, True)
            If MDW_RandomWall Then Button_Refresh_Random_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Downloads the categories list (the saved copy serves when that fails), fills
    ''' MDWcategoriesList and MDWcatDB, ticks the categories and downloads their lists. False when
    ''' there is no list at all: Button_Dwl_Categories is then shown to retry.
    ''' </summary>
    Private Function download_Categories() As Boolean
        ' Saved under MDW_WallpapersDB_Path, so the last downloaded copy serves when the next
        ' download fails.
        Dim my_File As String = MDW_WallpapersDB_Path & "categories.txt"
        Try
            Button_Dwl_Categories.Visible = False
            Show_Wait_Panel("Downloading wallpapers list")
            init_Proxy()
            ' A Nothing result is a failed download; it throws only when there is no saved copy,
            ' and that sends control to the Catch and the retry button.
            If WEB_Download(MDW_Categories_URL, my_File, False, ProgressBar_Dwl, False, True, False, False, False, True) Is Nothing Then
                If File.Exists(my_File) = False Then Throw New Exception("Cannot download the categories list")
            End If

            ' Every non-empty trimmed line is kept in MDWcategoriesList, and only "#ck#" and
            ' "#ck.disabled#" lines also become categories.
            MDWcategoriesList.Clear()
            Dim my_DB() As STC_Category = New STC_Category() {}
            For Each my_Row As String In File.ReadAllLines(my_File)
                Dim my_Line As String = my_Row.Trim()
                If my_Line = "" Then Continue For
                MDWcategoriesList.Add(my_Line)
                If my_Line.StartsWith("#ck#") Or my_Line.StartsWith("#ck.disabled#") Then
                    Dim my_Cat As New STC_Category
                    ' Fields are read with Parse_Page_Data from "#tag#", "#desc#", "#group#" and
                    ' "#file#" markers; a line without a group uses its description as the group.
                    my_Cat.MDWcategoryID = Parse_Page_Data(my_Line, "#tag#|#", False, False, False, True)
                    my_Cat.MDWcategoryDesc = Parse_Page_Data(my_Line, "#desc#|#", False, False, False, True)
                    my_Cat.MDWcategoryGroupMain = Parse_Page_Data(my_Line, "#group#|#", False, False, False, True)
                    If my_Cat.MDWcategoryGroupMain = "" Then my_Cat.MDWcategoryGroupMain = my_Cat.MDWcategoryDesc
                    Dim my_List As String = Parse_Page_Data(my_Line, "#file#|#", False, False, False, True)
                    my_Cat.MDWcategoryFile = MDW_WallpapersDB_Path & my_List
                    ' The file name serves twice: a list "abc.txt" is saved as
                    ' MDW_WallpapersDB_Path plus "abc.txt" and fetched from MDW_Wallpaper_Site_URL
                    ' plus "/lists/abc.txt".
                    my_Cat.MDWcategoryURL = MDW_Wallpaper_Site_URL & "/lists/" & my_List
                    my_Cat.MDWcategoryDwlDisabled = my_Line.StartsWith("#ck.disabled#")
                    my_Cat.MDWcategoryDwlDirect = my_Line.Contains("#direct#")
                    my_Cat.MDWcategoryDwlParse = my_Line.Contains("#parse#")
                    ' The array grows by one element for each category line, keeping the file
                    ' order.
                    ReDim Preserve my_DB(my_DB.Length)
                    my_DB(my_DB.Length - 1) = my_Cat
                End If
            Next

            ' On the very first start no category has a saved tick yet, and every one is ticked.
            Dim my_FirstStart As Boolean = True
            For Each my_Cat As STC_Category In my_DB
                ' Any saved tick for any listed category ends first start mode.
                If Config_Read("category-" & my_Cat.MDWcategoryID, "", False) <> "" Then my_FirstStart = False : Exit For
            Next
            Dim my_New As String = ""
            For i As Integer = 0 To my_DB.Length - 1
                Dim my_Saved As String = Config_Read("category-" & my_DB(i).MDWcategoryID, "", False)
                ' A category with no saved tick that is not disabled is new: it is ticked when new
                ' categories are auto-selected or on first start, and its choice is saved at once.
                ' Only outside first start is it named in the message.
                If my_Saved = "" And my_DB(i).MDWcategoryDwlDisabled = False Then
                    my_DB(i).MDWcategoryDwl = MDW_AutoSelect_New_Categories Or my_FirstStart
                    Config_Save("category-" & my_DB(i).MDWcategoryID, If(my_DB(i).MDWcategoryDwl, "Y", "N"), "", False, False)
                    If my_FirstStart = False Then my_New &= vbNewLine & my_DB(i).MDWcategoryDesc.Replace("DArt: ", "")
                Else
                    ' Disabled categories without a saved tick fall here and stay unticked,
                    ' because "" is not "Y".
                    my_DB(i).MDWcategoryDwl = (my_Saved = "Y")
                End If
                ' A #parse# list is read from the site each time: not kept, count unknown.
                If my_DB(i).MDWcategoryDwlParse = False Then
                    If my_DB(i).MDWcategoryDwlDisabled = False Then
                        Application.DoEvents()
                        ' Every list except disabled and "#parse#" ones is downloaded again each
                        ' time; a failure only logs, and the count then comes from the saved copy.
                        If WEB_Download(my_DB(i).MDWcategoryURL, my_DB(i).MDWcategoryFile, False, Nothing, False, True, False, False, True, True) Is Nothing Then
                            Update_LOG("ERROR [download_Categories()] [cannot download " & my_DB(i).MDWcategoryURL & ", the saved list is kept]", False, "", False)
                        End If
                    End If
                    ' Counts are taken for disabled categories too, from whatever file is on disk.
                    my_DB(i).MDWcategoryList_Count = count_List(my_DB(i).MDWcategoryFile)
                End If
            Next
            ' MDWcatDB is replaced only at the end, so an exception in the loop keeps the previous
            ' categories.
            MDWcatDB = my_DB
            Show_Wait_Panel("")

            ' The note about new categories appears only when showNewCategories is not "N"; in the
            ' tray it needs showSysTrayMsg too.
            If my_New <> "" And MDW_Show_New_Categories Then
                ' In the tray (autostart) a dialog would hold the autostart up: a balloon tells instead.
                If PRV_Autostart Then
                    If DAT_SysTrayMsg Then NotifyIcon_MDW.ShowBalloonTip(10000, PRG_Title, "New categories available:" & my_New, ToolTipIcon.Info)
                Else
                    my_MsgBox("New categories available:" & vbNewLine & my_New, MessageBoxIcon.Information, False)
                End If
            End If
            Return True
        Catch ex As Exception
            Show_Wait_Panel("")
            Update_LOG("ERROR [download_Categories()] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("download_Categories.err_" & ex.Message)
            ' The retry button is made visible and enabled and brought in front, and False skips
            ' the list building in the callers.
            Button_Dwl_Categories.Enabled = True
            Button_Dwl_Categories.Visible = True
            Button_Dwl_Categories.BringToFront()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Number of wallpapers (non-empty lines) of a category list, 0 when it is missing.
    ''' </summary>
    Private Function count_List(my_File As String) As Integer
        ' Blank lines and lines of spaces do not count, so a file of "a", "", "b" gives 2.
        Dim my_Count As Integer = 0
        If File.Exists(my_File) Then
            For Each my_Line As String In File.ReadAllLines(my_File)
                If my_Line.Trim() <> "" Then my_Count += 1
            Next
        End If
        Return my_Count
    End Function

    ''' <summary>
    ''' One CheckBox per category under each site (MDW_GroupBySites) or one per group (Tag
    ''' "@GROUP:" and the group), laid out as the gallery lays out its buttons.
    ''' </summary>
    Friend Sub build_Categories()
        ' AutoScroll is off while the boxes are laid out and turned back on afterwards.
        Panel_Wallpapers_Category.AutoScroll = False
        ' With DEBUG_alsoDisabled "Y" the layout also receives disabled categories.
        Dim DEBUG_alsoDisabled As Boolean = (Config_Read("DEBUG_alsoDisabled", "", False) = "Y")
        If MDW_GroupBySites = True Then
            Layout_Categories(Panel_Wallpapers_Category, MDWcategoriesList, DEBUG_alsoDisabled, AddressOf new_Category_Box)
        Else
            Layout_Categories(Panel_Wallpapers_Category, Group_Categories_List(DEBUG_alsoDisabled), DEBUG_alsoDisabled, AddressOf new_Category_Box)
        End If
        Panel_Wallpapers_Category.AutoScroll = True
        ' A local gallery keeps the panel disabled after every rebuild, as
        ' CK_Local_Wallpapers_Click does.
        Panel_Wallpapers_Category.Enabled = Not MDW_LocalGallery
    End Sub

    ''' <summary>
    ''' Called by Layout_Categories for each box; the tick is set before the handler is attached, so
    ''' building the panel does not fire CK_Category_CheckedChanged.
    ''' </summary>
    Private Function new_Category_Box(my_Tag As String) As Control
        Dim my_CK As New CheckBox
        my_CK.AutoSize = False
        my_CK.Cursor = Cursors.Hand
        my_CK.BackColor = Color.Transparent
        my_CK.Checked = is_Category_Ticked(my_Tag)
        AddHandler my_CK.CheckedChanged, AddressOf CK_Category_CheckedChanged
        Return my_CK
    End Function

    ''' <summary>
    ''' True when a CheckBox tag names MDWcatDB(i): its ID, or "@GROUP:" and its group.
    ''' </summary>
    Private Function is_Tag_Category(my_Tag As String, i As Integer) As Boolean
        ' Seven characters of "@GROUP:" are cut off, so "@GROUP:Nature" matches every category
        ' whose group is "Nature".
        If my_Tag.StartsWith("@GROUP:") Then Return MDWcatDB(i).MDWcategoryGroupMain = my_Tag.Substring(7)
        Return MDWcatDB(i).MDWcategoryID = my_Tag
    End Function

    ''' <summary>
    ''' A category's tick; for a group, whether every enabled category of it is ticked.
    ''' </summary>
    Private Function is_Category_Ticked(my_Tag As String) As Boolean
        ' For "@GROUP:Nature" with enabled ticked A, disabled unticked B and enabled ticked C the
        ' result is True; an unticked C gives False. A tag that matches nothing also gives False.
        Dim my_Found As Boolean = False
        For i As Integer = 0 To MDWcatDB.Length - 1
            If is_Tag_Category(my_Tag, i) Then
                If my_Tag.StartsWith("@GROUP:") And MDWcatDB(i).MDWcategoryDwlDisabled Then Continue For
                If MDWcatDB(i).MDWcategoryDwl = False Then Return False
                my_Found = True
            End If
        Next
        Return my_Found
    End Function

    ''' <summary>
    ''' Saves the tick of the category, or of every category of the group. A box already in step
    ''' with MDWcatDB (set by TSM_Cat_Select_Click, which saves by itself) only updates the total.
    ''' </summary>
    Private Sub CK_Category_CheckedChanged(sender As Object, e As EventArgs)
        ' Skipped during load, when Load builds the panel.
        If PRG_Loading Then Exit Sub
        Try
            Dim my_Tag As String = CStr(sender.Tag)
            Dim my_Checked As Boolean = sender.Checked
            ' A box already matching MDWcatDB was set by code, so it only refreshes the total
            ' silently.
            If is_Category_Ticked(my_Tag) = my_Checked Then
                update_WallList(False, True)
                Exit Sub
            End If
            ' A user click sets every matching category, disabled ones in a group included, and
            ' saves each as "Y" or "N".
            For i As Integer = 0 To MDWcatDB.Length - 1
                If is_Tag_Category(my_Tag, i) Then
                    MDWcatDB(i).MDWcategoryDwl = my_Checked
                    Config_Save("category-" & MDWcatDB(i).MDWcategoryID, If(my_Checked, "Y", "N"), "", False, False)
                End If
            Next
            ' The recount reads the lists again and, without silent mode, asks for a category when
            ' none is left ticked.
            update_WallList(True, False)
        Catch ex As Exception
            Update_LOG("ERROR [CK_Category_CheckedChanged()] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Total of the ticked categories' lists in Label_Total_Wallpapers; my_Recount reads the list
    ''' files again. Without my_Silent, asks to tick a category when none is.
    ''' </summary>
    Friend Sub update_WallList(my_Recount As Boolean, my_Silent As Boolean)
        ' Only ticked, enabled categories count; "#parse#" ones add no number but mark the total
        ' as having online lists.
        Dim my_Total As Integer = 0
        Dim my_Ticked As Integer = 0
        Dim my_Online As Boolean = False
        For i As Integer = 0 To MDWcatDB.Length - 1
            If MDWcatDB(i).MDWcategoryDwl And Not MDWcatDB(i).MDWcategoryDwlDisabled Then
                my_Ticked += 1
                If MDWcatDB(i).MDWcategoryDwlParse Then
                    my_Online = True
                Else
                    ' With my_Recount the cached MDWcategoryList_Count is refreshed from disk
                    ' before it is added.
                    If my_Recount Then MDWcatDB(i).MDWcategoryList_Count = count_List(MDWcatDB(i).MDWcategoryFile)
                    my_Total += MDWcatDB(i).MDWcategoryList_Count
                End If
            End If
        Next
        ' For example two ticked lists of 120 and 80 wallpapers plus a "#parse#" one show "Total
        ' wallpapers available: 200 (+ online lists)".
        Label_Total_Wallpapers.Text = "Total wallpapers available: " & FormatNumber(my_Total, 0)
        If my_Online Then Label_Total_Wallpapers.Text &= " (+ online lists)"
        ' The warning is skipped for a local gallery, which does not use categories.
        If my_Ticked = 0 And my_Silent = False And MDW_LocalGallery = False Then
            my_MsgBox("Select at least one category", MessageBoxIcon.Exclamation, False)
        End If
    End Sub

#End Region

#Region "WALLPAPER"

    ''' <summary>
    ''' Sets a new random wallpaper (ticked categories or the local folder); with DAT_Preview_Show
    ''' Form_Preview shows it first and may ask for another one or cancel.
    ''' </summary>
    Friend Sub Button_Dwl_Wallpaper_Click(sender As Object, e As EventArgs) Handles Button_Dwl_Wallpaper.Click, TSM_Download_Wallpaper.Click
        ' The flag is set before any message can be pumped, so a timer tick or a click during the
        ' download or the preview returns here at once.
        If PRV_Dwl_Running Then Exit Sub
        PRV_Dwl_Running = True
        Button_Dwl_Wallpaper.Enabled = False
        TSM_Download_Wallpaper.Enabled = False
        ' The previous wallpaper is kept so it can be put back when the user cancels, no new image
        ' is found or Set_Wallpaper fails.
        Dim my_OldWall As STC_Wallpaper = MDW_activeWall
        Try
            init_Proxy()
            Dim my_Wall As New STC_Wallpaper
            ' The same table goes to every get_New_Wallpaper call of this run, so a request for
            ' another wallpaper in the preview gets one not already picked.
            Dim HT_Loaded As New Hashtable
            ' Exit Try goes to the cleanup after End Try, which re-enables the controls and clears
            ' PRV_Dwl_Running on every path.
            If get_New_Wallpaper(my_Wall, HT_Loaded) = False Then Exit Try
            ' Set before show_Form, which reads it.
            MDW_activeWall = my_Wall
            If DAT_Preview_Show Then
                ' The instance is kept: once the preview disposes itself, Form_Preview gives a new one.
                Dim my_Preview As Form_Preview = Form_Preview
                Do
                    Show_Wait_Panel("")
                    If my_Preview.IsDisposed Then my_Preview = Form_Preview
                    my_Preview.show_Form()
                    ' The preview runs modeless, so the wait polls with my_Pause until the form is
                    ' disposed or hidden or asks for another wallpaper; an exit request leaves at
                    ' once.
                    Do
                        my_Pause(0.2)
                        If PRG_Exit Then Exit Try
                    Loop Until my_Preview.IsDisposed OrElse my_Preview.Visible = False OrElse DAT_Preview_Redownload
                    ' Without a request for another image the loop ends; with one, a new wallpaper
                    ' is picked and the preview opens again.
                    If DAT_Preview_Redownload = False Then Exit Do
                    If get_New_Wallpaper(my_Wall, HT_Loaded) = False Then
                        If my_Preview.IsDisposed = False Then my_Preview.Close_Cover()
                        MDW_activeWall = my_OldWall
                        Exit Try
                    End If
                    MDW_activeWall = my_Wall
                Loop
                ' A cancelled preview restores the previous wallpaper and never calls
                ' Set_Wallpaper.
                If DAT_Preview_Cancel Then
                    MDW_activeWall = my_OldWall
                    Exit Try
                End If
            End If
            Show_Wait_Panel("Setting wallpaper")
            ' The image is set through "MDWallpaper.bmp" with the saved crop setting, and the
            ' author panel changes only on success.
            If Set_Wallpaper(MDW_activeWall.MDW_WallpaperACTIVE, "MDWallpaper.bmp", MDW_WallpaperCrop) Then
                update_Author_Info()
            Else
                MDW_activeWall = my_OldWall
            End If
        Catch ex As Exception
            Update_LOG("ERROR [Button_Dwl_Wallpaper_Click()] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("Button_Dwl_Wallpaper_Click.err_" & ex.Message)
        End Try
        Show_Wait_Panel("")
        Button_Dwl_Wallpaper.Enabled = True
        TSM_Download_Wallpaper.Enabled = True
        PRV_Dwl_Running = False
    End Sub

    ''' <summary>
    ''' Picks a random wallpaper not in HT_Loaded and downloads it, and its thumbnail, when missing.
    ''' False, after telling the user, when there is none.
    ''' </summary>
    Private Function get_New_Wallpaper(ByRef my_Wall As STC_Wallpaper, HT_Loaded As Hashtable) As Boolean
        ' For a local gallery the folder is read first, and an error or an empty folder stops
        ' before any pick.
        If MDW_LocalGallery Then
            If Update_Local_Gallery(False) = False OrElse MDW_LocalGallery_FILES.Length = 0 Then
                my_MsgBox("No images found in the local directory, please check it", MessageBoxIcon.Exclamation, False)
                Return False
            End If
        End If
        ' The result "!" marks a picked wallpaper; any other result is treated as nothing found.
        ' Errors the pick collected are logged either way.
        Dim my_Result As String = Select_Random_Wallpaper(my_Wall, False, 0, HT_Loaded, Nothing, "", MDW_LocalGallery)
        Report_Wall_Error(my_Wall.MDW_Wallpaper_Errors)
        If my_Result <> "!" Then
            my_MsgBox("No wallpaper found: select other categories or another wallpaper size", MessageBoxIcon.Exclamation, False)
            Return False
        End If
        ' The full image is downloaded only when its file is missing, with ProgressBar_Dwl showing
        ' the progress.
        If File.Exists(my_Wall.MDW_WallpaperACTIVE) = False Then
            Show_Wait_Panel("Downloading wallpaper")
            If WEB_Download(my_Wall.MDW_WallpaperACTIVE_URL, my_Wall.MDW_WallpaperACTIVE, False, ProgressBar_Dwl, False, False, False, False, False, True) Is Nothing Then
                Show_Wait_Panel("")
                my_MsgBox("Error downloading wallpaper, please retry", MessageBoxIcon.Error, False)
                Return False
            End If
        End If
        ' The thumbnail is only for the preview and the main window: its errors are ignored.
        If MDW_LocalGallery = False AndAlso my_Wall.MDW_WallpaperACTIVE_ThumbURL <> "" AndAlso my_Wall.MDW_WallpaperACTIVE_ThumbURL <> my_Wall.MDW_WallpaperACTIVE_URL AndAlso File.Exists(my_Wall.MDW_WallpaperACTIVE_Thumb) = False Then
            WEB_Download(my_Wall.MDW_WallpaperACTIVE_ThumbURL, my_Wall.MDW_WallpaperACTIVE_Thumb, False, Nothing, False, False, False, False, True, True)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills the four random previews (MDWrandomWall slots 1-4); a slot without a wallpaper is
    ''' emptied and its button disabled.
    ''' </summary>
    Friend Sub Button_Refresh_Random_Click(sender As Object, e As EventArgs) Handles Button_Refresh_Random.Click
        ' Each preview slot is handled in turn: the button is disabled, PB_Dwl's image is shown,
        ' the slot is refilled, and the picture and label are set or cleared.
        Button_Refresh_Random_EnaDis(False)
        Dim my_PB() As PictureBox = {PB_Random1, PB_Random2, PB_Random3, PB_Random4}
        Dim my_Label() As Label = {Label_RandomCat1, Label_RandomCat2, Label_RandomCat3, Label_RandomCat4}
        Dim my_Button() As Button = {Button_SetWall_1, Button_SetWall_2, Button_SetWall_3, Button_SetWall_4}
        Try
            init_Proxy()
            ' One table for all four slots, so the previews of one refresh do not repeat a
            ' wallpaper.
            Dim HT_Loaded As New Hashtable
            Dim my_Source_OK As Boolean = True
            ' The local folder is read once; when it fails or is empty every slot is shown empty.
            If MDW_LocalGallery Then my_Source_OK = Update_Local_Gallery(False) AndAlso MDW_LocalGallery_FILES.Length > 0
            For i As Integer = 1 To 4
                Dim my_OK As Boolean = False
                my_Button(i - 1).Enabled = False
                my_PB(i - 1).Image = PB_Dwl.Image
                Application.DoEvents()
                ' Each slot starts from a new STC_Wallpaper, so a failed pick leaves no data from
                ' the previous gallery.
                MDWrandomWall(i) = New STC_Wallpaper
                If my_Source_OK Then
                    ' The thumbnail is fetched only for a successful pick, and the slot counts as
                    ' filled only when get_Thumb succeeds.
                    If Select_Random_Wallpaper(MDWrandomWall(i), False, 0, HT_Loaded, Nothing, "", MDW_LocalGallery) = "!" Then my_OK = get_Thumb(MDWrandomWall(i))
                    Report_Wall_Error(MDWrandomWall(i).MDW_Wallpaper_Errors)
                End If
                If my_OK Then
                    my_PB(i - 1).Image = Read_Image(MDWrandomWall(i).MDW_WallpaperACTIVE_Thumb, True)
                    ' A thumbnail file that Read_Image cannot load still empties the slot.
                    my_OK = my_PB(i - 1).Image IsNot Nothing
                End If
                If my_OK Then
                    my_Label(i - 1).Text = MDWrandomWall(i).MDW_WallpaperACTIVE_AuthorCategory.Replace("DArt: ", "")
                    my_Button(i - 1).Enabled = True
                Else
                    my_PB(i - 1).Image = Nothing
                    my_Label(i - 1).Text = "-"
                    ' An emptied slot is reset so Button_SetWall_Click and PB_Random_Click see it
                    ' has no URL.
                    MDWrandomWall(i) = New STC_Wallpaper
                End If
            Next
        Catch ex As Exception
            Update_LOG("ERROR [Button_Refresh_Random_Click()] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("Button_Refresh_Random_Click.err_" & ex.Message)
        End Try
        Button_Refresh_Random_EnaDis(True)
    End Sub

    ''' <summary>
    ''' Makes sure the wallpaper's thumbnail file exists: downloaded from its ThumbURL, or resized
    ''' from the full image for local and #direct# wallpapers (their ThumbURL is the image itself).
    ''' </summary>
    Private Function get_Thumb(ByRef my_Wall As STC_Wallpaper) As Boolean
        ' An existing thumbnail is used as it is. An online wallpaper with a distinct thumbnail
        ' URL only downloads it, and its result decides.
        If File.Exists(my_Wall.MDW_WallpaperACTIVE_Thumb) Then Return True
        If MDW_LocalGallery = False AndAlso my_Wall.MDW_WallpaperACTIVE_ThumbURL <> "" AndAlso my_Wall.MDW_WallpaperACTIVE_ThumbURL <> my_Wall.MDW_WallpaperACTIVE_URL Then
            Return WEB_Download(my_Wall.MDW_WallpaperACTIVE_ThumbURL, my_Wall.MDW_WallpaperACTIVE_Thumb, False, Nothing, False, False, False, False, True, True) IsNot Nothing
        End If
        ' Otherwise the thumbnail is made from the full image: a local one must already exist, and
        ' an online one is downloaded first.
        If File.Exists(my_Wall.MDW_WallpaperACTIVE) = False Then
            If MDW_LocalGallery Then Return False
            If WEB_Download(my_Wall.MDW_WallpaperACTIVE_URL, my_Wall.MDW_WallpaperACTIVE, False, Nothing, False, False, False, False, True, True) Is Nothing Then Return False
        End If
        ' The thumbnail is resized to 300 by 169 pixels.
        Return Resize_Image(my_Wall.MDW_WallpaperACTIVE, my_Wall.MDW_WallpaperACTIVE_Thumb, 300, 169, False)
    End Function

    ''' <summary>
    ''' Author, homepage and category of MDW_activeWall in Panel1 and the tray menu, and its
    ''' thumbnail behind Panel1's labels.
    ''' </summary>
    Friend Sub update_Author_Info()
        Try
            Label_AuthorName.Text = "Author: " & MDW_activeWall.MDW_WallpaperACTIVE_Author
            Label_AuthorURL.Text = "Author's homepage: " & MDW_activeWall.MDW_WallpaperACTIVE_AuthorURL
            Label_AuthorCategory.Text = "Category: " & MDW_activeWall.MDW_WallpaperACTIVE_AuthorCategory
            TSM_Author.Text = "Latest wallpaper author: " & MDW_activeWall.MDW_WallpaperACTIVE_Author
            TSM_AuthorURL.Text = "Visit author's homepage: " & MDW_activeWall.MDW_WallpaperACTIVE_AuthorURL
            TSM_Author.Visible = (MDW_activeWall.MDW_WallpaperACTIVE_Author <> "")
            TSM_AuthorURL.Visible = (MDW_activeWall.MDW_WallpaperACTIVE_AuthorURL <> "")
            Dim my_Image As Image = Nothing
            ' The thumbnail is preferred; when it is missing the full image is read, and when
            ' neither file exists the picture is hidden.
            If File.Exists(MDW_activeWall.MDW_WallpaperACTIVE_Thumb) Then
                my_Image = Read_Image(MDW_activeWall.MDW_WallpaperACTIVE_Thumb, True)
            ElseIf File.Exists(MDW_activeWall.MDW_WallpaperACTIVE) Then
                my_Image = Read_Image(MDW_activeWall.MDW_WallpaperACTIVE, True)
            End If
            PB_BG_Wallpaper.Image = my_Image
            PB_BG_Wallpaper.Visible = (my_Image IsNot Nothing)
            ' The picture goes to the back so the author labels stay drawn over it.
            PB_BG_Wallpaper.SendToBack()
        Catch ex As Exception
            Update_LOG("ERROR [update_Author_Info()] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Logs and reports the MDW_Wallpaper_Errors of a Select_Random_Wallpaper call (no message).
    ''' </summary>
    Friend Sub Report_Wall_Error(my_Errors As String)
        ' Nothing is done when the pick collected no errors; otherwise the text is logged and
        ' reported, without a message to the user.
        If my_Errors = "" Then Exit Sub
        Update_LOG("ERROR [Select_Random_Wallpaper()] [" & my_Errors & "]", False, "", False)
        GA_Report_ERR("Select_Random_Wallpaper.err_" & my_Errors)
    End Sub

#End Region

End Class
