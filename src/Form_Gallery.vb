' Shows a gallery form where the user picks a wallpaper category or a local folder, fills a panel
' with placeholder picture boxes and downloads their thumbnails on background threads. A category
' click runs Load_Gallery_Category, which fills PRV_Categories and calls
' Button_Refresh_Gallery_Click. That sub picks random wallpapers, queues each in PRV_DWL_Images
' and starts Thread_Download_Wallpaper for any missing thumbnail. The UI thread then polls
' Load_Gallery_Images, which learns each thread's state only from marker files next to the
' thumbnail path (".dwl" in progress, ".err" failed) and from the shared FRM_Stop flag. Clicking a
' thumbnail runs setGalleryWallpaper, which downloads the full image and either applies it or
' saves and shows it.
Imports System.IO.Path
Public Class Form_Gallery
    ''' <summary>
    ''' Captions for the refresh button: idle, while thumbnails load, and while one full wallpaper
    ''' downloads.
    ''' </summary>
    Private PRV_Button_Enabled As String = "Download next goup of random wallpapers"
    Private PRV_Button_Disabled As String = "Please wait, downloading thumbnails..."
    Private PRV_Button_DisabledWall As String = "Please wait, downloading wallpaper..."
    Private PRV_LabelSaveImg_Save As String = "Right click on an image to save it without setting it as a wallpaper"
    Private PRV_LabelSaveImg_No As String = "These images are automatically saved to hdd"
    Private PRV_Form_Title As String = "Wallpapers Gallery - Left click on an image to set it as a wallpaper"
    ''' <summary>
    ''' True until Form_Gallery_Load ends, so the size and background set during loading are not
    ''' saved by the resize handlers and do not trigger a category rebuild.
    ''' </summary>
    Private PRV_Form_Loading As Boolean = True
    ''' <summary>
    ''' Used as a width/height pair (X = width, Y = height). ResizeEnd compares it with the current
    ''' size to decide whether the category panel must be rebuilt.
    ''' </summary>
    Private PRV_Form_Size As Point
    ''' <summary>
    ''' Set between ResizeBegin and ResizeEnd so Form_Gallery_Resize skips every step of a drag.
    ''' Only resizes without a drag, such as maximizing, go through Form_Gallery_Resize.
    ''' </summary>
    Private PRV_Form_Resizing As Boolean
    ''' <summary>
    ''' Number of boxes per batch. It is also the denominator of the progress percentage in
    ''' Load_Gallery_Images.
    ''' </summary>
    Private PRV_GalleryImages As Integer = 20
    ''' <summary>
    ''' True while Button_Refresh_Gallery_Click runs. Load_Gallery_Category checks it to request a
    ''' stop instead of starting a second, nested load.
    ''' </summary>
    Private PRV_GalleryLoading As Boolean = False
    ''' <summary>
    ''' The category button clicked during a load. It is reloaded at the end of that load once
    ''' FRM_Stop has ended it.
    ''' </summary>
    Private PRV_GalleryObject = Nothing
    Private PRV_HT_Dup As System.Collections.Hashtable
    ''' <summary>
    ''' Holds either the single string "_LOCALWALLS" or integer indices into MDWcatDB. It is empty
    ''' until a category is chosen, or when the chosen category is disabled.
    ''' </summary>
    Private PRV_Categories As New ArrayList
    Private FRM_Title As String = "Wallpapers Gallery"
    ''' <summary>
    ''' Shared stop flag read by the refresh loop, the poll loop and the download threads. It is set
    ''' on closing, by the Stop button, by the five-minute timeout and by a category click during a
    ''' load, and cleared at the start of each refresh.
    ''' </summary>
    Private FRM_Stop As Boolean
    ''' <summary>
    ''' One queued thumbnail download. Tag equals the Tag of its picture box, which is the index
    ''' into MDWgalleryWall. Link and LinkThumb are source addresses, while File and FileThumb are
    ''' local paths.
    ''' </summary>
    Private Structure STC_Images
        Dim DownloadStarted As Boolean
        Dim DownloadError As Boolean
        Dim ThumbLoaded As Boolean
        Dim Tag As String
        Dim Link As String
        Dim LinkThumb As String
        Dim File As String
        Dim FileThumb As String
    End Structure
    ''' <summary>
    ''' Element 0 is created by ReDim (0) and never filled. Every loop over this array starts at 1.
    ''' </summary>
    Private PRV_DWL_Images() As STC_Images

#Region "DOWNLOAD GALLERY WALLPAPERS"

#Region "FORM MANAGEMENT"

    Private Sub Form_Gallery_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FRM_Stop = True
    End Sub

    ''' <summary>
    ''' Restores the saved size and position, clamps them to the primary screen, sets the
    ''' background, then builds the category buttons through Button_GroupBy_Click.
    ''' </summary>
    Private Sub Form_Gallery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        PRV_Form_Loading = True

        PRV_GalleryLoading = False
        Me.Icon = Form_Main.Icon

        Label_CatInfo.Text = ""

        ProgressBar_Dwl.BringToFront()
        Button_Stop.Enabled = False
        Application.DoEvents()

        Dim my_Width As Integer
        Dim my_Height As Integer
        Dim my_PosX As Integer
        Dim my_PosY As Integer
        ' If any one of the four values fails to convert, all four fall back to zero, so the form
        ' gets default size and centered placement.
        Try
            my_Width = Convert.ToInt32(Config_Read("formGalleryWidth", "", False))
            my_Height = Convert.ToInt32(Config_Read("formGalleryHeight", "", False))
            my_PosX = Convert.ToInt32(Config_Read("formGalleryPosX", "", False))
            my_PosY = Convert.ToInt32(Config_Read("formGalleryPosY", "", False))
        Catch ex As Exception
            my_Width = 0
            my_Height = 0
            my_PosX = 0
            my_PosY = 0
        End Try
        ' Fallbacks are MinimumSize width and a height of 618. Both are then clamped to the
        ' working area. For example, a saved height of 1200 on a 1040-pixel working area becomes
        ' 1030.
        If my_Width <= 0 Then my_Width = Me.MinimumSize.Width
        If my_Height <= 0 Then my_Height = 618
        If my_Height > Screen.PrimaryScreen.WorkingArea.Height Then
            my_Height = Screen.PrimaryScreen.WorkingArea.Height - 10
        End If
        If my_Width > Screen.PrimaryScreen.WorkingArea.Width Then
            my_Width = Screen.PrimaryScreen.WorkingArea.Width
        End If
        Me.Size = New Point(my_Width, my_Height)
        If (my_PosX = 0 And my_PosY = 0) Or my_PosX > Screen.PrimaryScreen.WorkingArea.Width Or my_PosY > Screen.PrimaryScreen.WorkingArea.Height Then
            'if the screen resolution has changed or it's the first execution
            show_myForm(Me, "C", True)
        Else
            Me.Location = New Point(my_PosX, my_PosY)
        End If

        If MDW_Disable_Form_Background Then
            Me.BackgroundImage = Nothing
            Me.BackColor = Color.Lavender
        Else
            Me.BackgroundImage = Resize_Bitmap(Form_Main.PB_BG_Form.Image, Me.Size.Width, Me.Size.Height)
        End If
        Me.Show()
        ' The tag is set to the opposite of the saved mode because Button_GroupBy_Click toggles
        ' it. A saved "S" becomes "C" here, and the click flips it back to "S", saves it and
        ' builds the list.
        If Config_Read("galleryGroupBy", "", False) = "S" Then
            Button_GroupBy.Tag = "C"
        Else
            Button_GroupBy.Tag = "S"
        End If
        Button_GroupBy_Click(Nothing, Nothing)

        ' Captured after the restored size is applied, so the first ResizeEnd compares against the
        ' restored size.
        PRV_Form_Size = Me.Size
        PRV_Form_Loading = False
    End Sub

    'START/STOP DOWNLOADS GALLERY IMAGES
    Private Sub Button_Refresh_Gallery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Refresh_Gallery.Click
        ' An empty selection stops here. That happens before any click, and after
        ' Load_Gallery_Category rejects a disabled category.
        If PRV_Categories.Count = 0 Then
            my_MsgBox("Select a category!", MessageBoxIcon.Information, False)
            Exit Sub
        End If
        FRM_Stop = False
        PRV_GalleryLoading = True
        Button_Stop.Visible = True
        Button_Stop.Enabled = True
        Label_SaveImage.Visible = False
        ProgressBar_Dwl.Value = 0
        ProgressBar_Dwl.Visible = True
        Me.Cursor = Cursors.WaitCursor
        Me.Text = PRV_Form_Title
        Button_Refresh_Gallery.Enabled = False
        Button_Refresh_Gallery.Text = PRV_Button_Disabled
        Panel_Gallery.AutoScroll = False
        ' The boxes and their own thumbnails are released; the download image is shared.
        For Each my_Old As Control In New ArrayList(Panel_Gallery.Controls)
            Dim my_PB As PictureBox = TryCast(my_Old, PictureBox)
            If my_PB Is Nothing Then Continue For
            If my_PB.Image IsNot Nothing And my_PB.Image IsNot PB_Dwl.Image Then my_PB.Image.Dispose()
            my_PB.Dispose()
        Next
        Panel_Gallery.Controls.Clear()
        Try
            Dim my_Local_Browse As Boolean = False
            ' Each failed local check uses Exit Try, which skips the batch but still runs the
            ' shared finishing code below that restores the buttons and cursor.
            If PRV_Categories(0).ToString() = "_LOCALWALLS" Then
                If MDW_LocalGallery_DIR = "" Then
                    my_MsgBox("To browse local wallpapers you should set the directory in the main window", MessageBoxIcon.Exclamation, False)
                    Exit Try
                End If
                If Not Update_Local_Gallery(False) Then
                    my_MsgBox("Error reading local directory, verify the log", MessageBoxIcon.Exclamation, False)
                    Exit Try
                End If
                If MDW_LocalGallery_FILES.Length = 0 Then
                    my_MsgBox("No images found in the local directory", MessageBoxIcon.Exclamation, False)
                    Exit Try
                End If
                my_Local_Browse = True
            End If
            ' Both arrays are reset. Index_Image starts at -1, so the first box uses
            ' MDWgalleryWall(0), while PRV_DWL_Images keeps slot 0 unused.
            ReDim MDWgalleryWall(0)
            ReDim PRV_DWL_Images(0)
            Dim Index_Image As Integer = -1
            Dim my_Image_Loaded As Boolean = False
            If my_Local_Browse Then
                Label_SaveImg.Text = "These images are stored locally"
            Else
                ' The empty-list abort only applies when exactly one category is selected and that
                ' category is not in parse mode.
                If PRV_Categories.Count = 1 AndAlso (MDWcatDB(PRV_Categories(0)).MDWcategoryList_Count = 0 And Not MDWcatDB(PRV_Categories(0)).MDWcategoryDwlParse) Then
                    my_MsgBox("Error: no wallpapers found in local DB." & vbCrLf & vbCrLf & "Restart the software to automatically download the wallpapers list.", MessageBoxIcon.Information, False)
                    Exit Try
                End If
                ' The label text depends only on the first selected category, even when a group
                ' selects several.
                If MDWcatDB(PRV_Categories(0)).MDWcategoryDwlDirect Then
                    Label_SaveImg.Text = PRV_LabelSaveImg_No
                Else
                    Label_SaveImg.Text = PRV_LabelSaveImg_Save
                End If
            End If
            Dim Index_Row As Integer = -1
            ' Index_Page is only ever 0 here, so the page terms in the box position add nothing.
            Dim Index_Page As Integer = 0
            Dim Index_Img As Integer = -1
            Dim Loop_Image As Integer = 0
            Dim my_Thumb_Width As Integer = 150
            Dim my_Thumb_Height As Integer = 84
            Dim my_Random As New Random
            ' HT_Loaded is shared by every pick in this batch. In local mode, the batch ends early
            ' once its count equals the number of local files.
            Dim HT_Loaded As New Hashtable
            PRV_HT_Dup = New Hashtable

            ' Index_Row becomes 0 before the first box, and Index_Img becomes 0 on the first pass
            ' of the loop.
            Index_Row += 1
            Dim my_wall_desc As String = "resolution >= " & MDW_WallpaperSize
            If MDW_WallpaperSize = 0 Then my_wall_desc = "any resolution"
            If my_Local_Browse Then
                Label_CatInfo.Text = "Total wallpapers: " & FormatNumber(MDW_LocalGallery_FILES.Count, 0)
            Else
                Dim my_Wall_Count_Real As Long
                For Each my_Category As Object In PRV_Categories
                    my_Wall_Count_Real += MDWcatDB(my_Category).MDWcategoryList_Count
                Next
                If MDWcatDB(PRV_Categories(0)).MDWcategoryDwlParse Then
                    Label_CatInfo.Text = "Showing images with " & my_wall_desc
                Else
                    Label_CatInfo.Text = "Total wallpapers in this category: " & FormatNumber(my_Wall_Count_Real, 0) & " - showing images with " & my_wall_desc
                End If
            End If
            For Loop_Image = 1 To PRV_GalleryImages
                If my_Local_Browse Then
                    If MDW_LocalGallery_FILES.Count > 0 Then
                        If MDW_LocalGallery_FILES.Count = HT_Loaded.Count Then Exit For
                    End If
                End If
                Index_Img += 1
                ' Wraps to a new row when the next box would pass the panel width minus 26. On a
                ' 640-wide panel, Index_Img = 3 gives 3*150+4+150+3*4 = 616 > 614, so each row
                ' holds three boxes.
                If ((Index_Img * my_Thumb_Width) + 4 + my_Thumb_Width + (Index_Img * 4)) > Panel_Gallery.Width - 26 Then
                    Index_Img = 0
                    Index_Row += 1
                End If
                Index_Image += 1
                ReDim Preserve MDWgalleryWall(Index_Image)

                'create a new pictureBox as a placeholder
                Dim PB As New PictureBox
                ' The placeholder shows the shared download image, which the cleanup at the top of
                ' this sub must never dispose. Tag links the box to MDWgalleryWall and to its
                ' queue entry.
                PB.Image = Me.PB_Dwl.Image
                PB.Tag = Index_Image
                ' With Index_Page 0 this reduces to x = col*158+6 and y = row*88+3. For example,
                ' column 2, row 1 is placed at (322, 91).
                PB.Location = New Point((Index_Img * my_Thumb_Width) + 6 + (Index_Img * 8), (Index_Row * my_Thumb_Height) + 1 + (Index_Row * 4) + (Index_Page * 26) + 2 + (Index_Page * 2))
                PB.Size = New Point(my_Thumb_Width, my_Thumb_Height)
                PB.BorderStyle = BorderStyle.FixedSingle
                PB.SizeMode = PictureBoxSizeMode.StretchImage
                PB.Cursor = Cursors.Hand
                Panel_Gallery.Controls.Add(PB)
                ' The handler is attached before a wallpaper is chosen. setGalleryWallpaper
                ' returns early when the tag is empty or the chosen URL is empty.
                AddHandler PB.MouseClick, AddressOf setGalleryWallpaper
                Application.DoEvents()

                Dim my_Temp As String = ""
                Dim my_Random_Try As Integer = 0
                Dim my_Cat_Index As Integer
                'retry max 2 times to load the image
                Do
                    If FRM_Stop Then Exit Try
                    ' PRG_Exit leaves the whole sub, skipping the finishing code. FRM_Stop instead
                    ' jumps out of the Try and restores the UI.
                    If PRG_Exit Then Exit Sub

                    If my_Local_Browse Then
                        my_Cat_Index = 0
                    Else
                        my_Cat_Index = PRV_Categories(my_Random.Next(PRV_Categories.Count))
                    End If

                    ' Only a result of "!" counts as a usable pick. Any other result is retried
                    ' with a newly drawn category.
                    my_Temp = Select_Random_Wallpaper(MDWgalleryWall(Index_Image), True, my_Cat_Index, HT_Loaded, Nothing, "", my_Local_Browse)
                    If Not my_Local_Browse Then
                        Form_Main.Report_Wall_Error(MDWgalleryWall(Index_Image).MDW_Wallpaper_Errors)
                    End If
                    If my_Temp = "!" Then
                        'enqueue the image to be downloaded
                        ReDim Preserve PRV_DWL_Images(PRV_DWL_Images.Length)
                        PRV_DWL_Images(PRV_DWL_Images.Length - 1).DownloadStarted = False
                        PRV_DWL_Images(PRV_DWL_Images.Length - 1).DownloadError = False
                        PRV_DWL_Images(PRV_DWL_Images.Length - 1).ThumbLoaded = False
                        PRV_DWL_Images(PRV_DWL_Images.Length - 1).Tag = Index_Image
                        PRV_DWL_Images(PRV_DWL_Images.Length - 1).Link = MDWgalleryWall(Index_Image).MDW_WallpaperACTIVE_URL
                        PRV_DWL_Images(PRV_DWL_Images.Length - 1).File = MDWgalleryWall(Index_Image).MDW_WallpaperACTIVE
                        PRV_DWL_Images(PRV_DWL_Images.Length - 1).FileThumb = MDWgalleryWall(Index_Image).MDW_WallpaperACTIVE_Thumb
                        If my_Local_Browse Then
                            PRV_DWL_Images(PRV_DWL_Images.Length - 1).LinkThumb = MDWgalleryWall(Index_Image).MDW_WallpaperACTIVE_URL
                        Else
                            PRV_DWL_Images(PRV_DWL_Images.Length - 1).LinkThumb = MDWgalleryWall(Index_Image).MDW_WallpaperACTIVE_ThumbURL
                        End If
                        Exit Do
                    Else
                        my_Random_Try += 1
                        If my_Random_Try > 2 Then Exit Do
                    End If
                Loop

                ' Old marker files are removed, and zero-length image or thumbnail files are
                ' deleted, so that an existing file counts as a complete download. Each delete has
                ' its own Try so one failure does not block the rest.
                If my_Temp = "!" Then
                    Try
                        If IO.File.Exists(PRV_DWL_Images(PRV_DWL_Images.Length - 1).File & ".err") Then
                            IO.File.Delete(PRV_DWL_Images(PRV_DWL_Images.Length - 1).File & ".err")
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        If IO.File.Exists(PRV_DWL_Images(PRV_DWL_Images.Length - 1).File & ".dwl") Then
                            IO.File.Delete(PRV_DWL_Images(PRV_DWL_Images.Length - 1).File & ".dwl")
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        If IO.File.Exists(PRV_DWL_Images(PRV_DWL_Images.Length - 1).FileThumb) Then
                            If New IO.FileInfo(PRV_DWL_Images(PRV_DWL_Images.Length - 1).FileThumb).Length = 0 Then IO.File.Delete(PRV_DWL_Images(PRV_DWL_Images.Length - 1).FileThumb)
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        If IO.File.Exists(PRV_DWL_Images(PRV_DWL_Images.Length - 1).File) Then
                            If New IO.FileInfo(PRV_DWL_Images(PRV_DWL_Images.Length - 1).File).Length = 0 Then IO.File.Delete(PRV_DWL_Images(PRV_DWL_Images.Length - 1).File)
                        End If
                    Catch ex As Exception

                    End Try
                    ' A thread starts only when the thumbnail is missing. An existing thumbnail is
                    ' simply picked up by the next Load_Gallery_Images poll.
                    If Not IO.File.Exists(PRV_DWL_Images(PRV_DWL_Images.Length - 1).FileThumb) Then
                        ' The order Link, LinkThumb, File, FileThumb is fixed:
                        ' Thread_Download_Wallpaper reads these as my_Data(0) through my_Data(3).
                        Dim my_Data() As String = {PRV_DWL_Images(PRV_DWL_Images.Length - 1).Link, PRV_DWL_Images(PRV_DWL_Images.Length - 1).LinkThumb, PRV_DWL_Images(PRV_DWL_Images.Length - 1).File, PRV_DWL_Images(PRV_DWL_Images.Length - 1).FileThumb}
                        Dim my_Thread As New Threading.Thread(AddressOf Thread_Download_Wallpaper)
                        my_Thread.Priority = Threading.ThreadPriority.Normal
                        my_Thread.Start(my_Data)
                    End If
                End If
                Application.DoEvents()
                ' Polling after each box lets finished thumbnails appear while later boxes are
                ' still being queued.
                Load_Gallery_Images(False)
            Next
            Panel_Gallery.AutoScroll = True
            Panel_Gallery.Refresh()
            ' Waits until every queue entry is final, a stop is requested or the program exits.
            ' After five minutes Button_Stop_Click sets FRM_Stop, so the next pass exits. The 50
            ' ms sleep inside Load_Gallery_Images keeps this loop from spinning.
            Dim my_WaitStart As DateTime = Now
            Do
                If my_WaitStart.AddMinutes(5) < Now Then
                    'timeout
                    Button_Stop_Click(Nothing, Nothing)
                End If
                If FRM_Stop Or PRG_Exit Then Exit Do
                If Load_Gallery_Images(False) Then Exit Do
            Loop
            'so it finishes to download the queue
        Catch ex As Exception
            Update_LOG("ERROR [Button_Refresh_Gallery()] [" & ex.Message & "]", True, "", False)
        End Try
        '--------------------------------------------
        'ALL IMAGES DOWNLOADED FROM THE QUEUE
        If PRG_Exit = False Then
            ' The cleanup pass turns every box whose thumbnail is still missing into a gray box
            ' with an empty tag, so it can no longer be clicked.
            Load_Gallery_Images(True)
        End If
        ProgressBar_Dwl.Visible = False
        Label_SaveImage.Visible = True

        Panel_Gallery.AutoScroll = True
        Panel_Gallery.Refresh()

        Button_Refresh_Gallery.Enabled = True
        Button_Refresh_Gallery.Text = PRV_Button_Enabled
        Button_Stop.Text = "Stop"
        Button_Stop.Visible = False

        PRV_GalleryLoading = False
        ' If a category was clicked during the load, that click set FRM_Stop and stored its
        ' button. The category is loaded now, which re-enters this sub through
        ' Load_Gallery_Category.
        If PRV_GalleryObject IsNot Nothing And FRM_Stop Then Load_Gallery_Category(PRV_GalleryObject, Nothing)

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Matches each queue entry to its box and updates the box from the marker files. It returns
    ''' True only when no entry is still in progress (has a ".dwl" file) or still without any file.
    ''' An entry with either a thumbnail or a ".err" file counts as finished. With my_Cleanup, every
    ''' entry is processed and missing thumbnails become errors.
    ''' </summary>
    Private Function Load_Gallery_Images(Optional ByVal my_Cleanup As Boolean = False) As Boolean
        Dim Download_finished As Boolean = True
        Dim Images_loaded As Integer = 0
        Dim index As Integer
        Try
            If PRV_DWL_Images IsNot Nothing Then
                ' Starts at 1 because slot 0 of the queue is never filled.
                For index = 1 To PRV_DWL_Images.Length - 1
                    If IO.File.Exists(PRV_DWL_Images(index).FileThumb) Or IO.File.Exists(PRV_DWL_Images(index).FileThumb + ".err") Or IO.File.Exists(PRV_DWL_Images(index).FileThumb + ".dwl") Or my_Cleanup Then
                        Dim my_PictureBox
                        ' Scans every control in the panel for each entry, so one poll costs
                        ' entries times boxes comparisons.
                        For Each my_PictureBox In Panel_Gallery.Controls
                            If my_PictureBox.tag = PRV_DWL_Images(index).Tag Then
                                ' On error, the tag is cleared so the box no longer matches later
                                ' polls and setGalleryWallpaper ignores clicks on it.
                                If PRV_DWL_Images(index).DownloadError Or IO.File.Exists(PRV_DWL_Images(index).FileThumb + ".err") Or (my_Cleanup And Not IO.File.Exists(PRV_DWL_Images(index).FileThumb)) Then
                                    my_PictureBox.tag = ""
                                    my_PictureBox.image = Nothing
                                    my_PictureBox.BackColor = Color.Gray
                                ElseIf IO.File.Exists(PRV_DWL_Images(index).FileThumb + ".dwl") Then
                                    ' DownloadStarted makes sure the placeholder image is assigned
                                    ' only once while the ".dwl" file exists.
                                    If PRV_DWL_Images(index).DownloadStarted = False Then
                                        my_PictureBox.image = PB_Dwl.Image
                                        PRV_DWL_Images(index).DownloadStarted = True
                                    End If
                                    Download_finished = False
                                ElseIf IO.File.Exists(PRV_DWL_Images(index).FileThumb) And PRV_DWL_Images(index).ThumbLoaded = False Then
                                    my_PictureBox.image = Read_Image(PRV_DWL_Images(index).FileThumb, True)
                                    If IO.File.Exists(PRV_DWL_Images(index).File) Then
                                        Try
                                            my_PictureBox.borderstyle = BorderStyle.None
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    PRV_DWL_Images(index).ThumbLoaded = True
                                End If
                                If PRV_DWL_Images(index).ThumbLoaded Then
                                    Images_loaded += 1
                                    Try
                                        ' Progress counts loaded thumbnails against
                                        ' PRV_GalleryImages and never moves backwards. For
                                        ' example, 7 loaded thumbnails out of 20 gives
                                        ' floor(700/20) = 35.
                                        Dim my_Percent As Double = Math.Floor((Images_loaded * 100) / PRV_GalleryImages)
                                        If my_Percent > 100 Then my_Percent = 100
                                        If my_Percent > ProgressBar_Dwl.Value Then
                                            ProgressBar_Dwl.Value = CInt(my_Percent)
                                            Application.DoEvents()
                                        End If
                                    Catch ex As Exception
                                        ProgressBar_Dwl.Value = 100
                                    End Try
                                End If
                            End If
                            Application.DoEvents()
                        Next
                    Else
                        Download_finished = False
                    End If
                    Application.DoEvents()
                Next
            End If
        Catch ex As Exception
            Update_LOG("ERROR [Load_Gallery_Images()] [" & ex.Message & "]", False, "", False)
        End Try
        ' Runs after every call, including the cleanup pass, and throttles the poll loops.
        Threading.Thread.Sleep(50)
        Return Download_finished
    End Function

    ''' <summary>
    ''' Runs on a background thread for one queue entry. When Link equals LinkThumb, as in local
    ''' browsing, it downloads the full image and shrinks a 150x84 copy into the thumbnail.
    ''' Otherwise it downloads the thumbnail URL and resizes it in place. It talks to the UI only
    ''' through files: the ".dwl" on the thumbnail path means in progress, and a final ".err" on the
    ''' thumbnail path means failure.
    ''' </summary>
    Sub Thread_Download_Wallpaper(ByVal my_Data() As String)
        Try
            ' An existing thumbnail means nothing is left to do. The marker cleanup below runs
            ' only when a fresh download starts.
            If IO.File.Exists(my_Data(3)) Then Exit Sub
            If IO.File.Exists(my_Data(2) & ".err") Then IO.File.Delete(my_Data(2) & ".err")
            If IO.File.Exists(my_Data(3) & ".err") Then IO.File.Delete(my_Data(3) & ".err")
            If IO.File.Exists(my_Data(2) & ".dwl") Then IO.File.Delete(my_Data(2) & ".dwl")
            If IO.File.Exists(my_Data(3) & ".dwl") Then IO.File.Delete(my_Data(3) & ".dwl")
            Dim my_Download_RetryErr As Boolean = False
            Dim my_Data_Read As Boolean = False
            Dim my_Start As DateTime = Now
            Do
                If FRM_Stop Or PRG_Exit Then Exit Do
                ' This ".dwl" file is written only as an in-progress marker for
                ' Load_Gallery_Images, while the full image downloads under its own ".dwl" name.
                If my_Data(0) = my_Data(1) Then
                    '1 image: is a thumb <= 150 px
                    Dim SW As New IO.StreamWriter(my_Data(3) & ".dwl", False)
                    SW.WriteLine("-")
                    SW.Close()
                    If Not IO.File.Exists(my_Data(2)) Then
                        ' A download that returned Nothing is retried on the next pass only if
                        ' data was read and no retry error was reported. Otherwise the failure
                        ' goes to the Catch.
                        If WEB_Download(my_Data(0), my_Data(2) & ".dwl", False, Nothing, False, False, my_Download_RetryErr, my_Data_Read, False, True) Is Nothing Then
                            If my_Data_Read = False Or my_Download_RetryErr Then
                                Throw New Exception("Network error")
                            End If
                        Else
                            IO.File.Move(my_Data(2) & ".dwl", my_Data(2))
                        End If
                    End If
                    ' A full image already on disk skips the download and is only shrunk into the
                    ' thumbnail.
                    If IO.File.Exists(my_Data(2)) And Not IO.File.Exists(my_Data(3)) Then
                        Resize_Image(my_Data(2), my_Data(3), 150, 84, False)
                        Exit Do
                    End If
                Else
                    '2 images: resize thumb from image
                    If WEB_Download(my_Data(1), my_Data(3) & ".dwl", False, Nothing, False, False, my_Download_RetryErr, my_Data_Read, False, True) Is Nothing Then
                        If my_Data_Read = False Or my_Download_RetryErr Then
                            Throw New Exception("Network error")
                        End If
                    Else
                        IO.File.Move(my_Data(3) & ".dwl", my_Data(3))
                        ' A short pause after the rename before the file is opened again and
                        ' resized onto itself.
                        Threading.Thread.Sleep(50)
                        Resize_Image(my_Data(3), my_Data(3), 150, 84, False)
                        Exit Do
                    End If

                End If
                ' Any entry still looping after five minutes is failed through the Catch, which
                ' writes its ".err" file.
                If my_Start.AddMinutes(5) < Now Then Throw New Exception("Timeout error")

                Threading.Thread.Sleep(50)
                Application.DoEvents()
            Loop
            ' Reached on success or on a stop. After a stop, neither marker nor thumbnail remains,
            ' so the cleanup pass turns the box gray.
            If IO.File.Exists(my_Data(2) & ".dwl") Then IO.File.Delete(my_Data(2) & ".dwl")
            If IO.File.Exists(my_Data(3) & ".dwl") Then IO.File.Delete(my_Data(3) & ".dwl")
            Exit Sub
        Catch ex As Exception
            ' Only the first entry with this thumbnail link is flagged. Load_Gallery_Images also
            ' sees the ".err" file written below.
            For index As Integer = 1 To PRV_DWL_Images.Length - 1
                If PRV_DWL_Images(index).LinkThumb = my_Data(1) Then
                    PRV_DWL_Images(index).DownloadError = True
                    Exit For
                End If
            Next
            Update_LOG("ERROR [Thread_Download_Wallpaper(" & my_Data(1) & ")] [" & ex.Message & "]", False, "", False)
            Try
                If IO.File.Exists(my_Data(2) & ".dwl") Then IO.File.Delete(my_Data(2) & ".dwl")
            Catch ex2 As Exception
                Update_LOG("ERROR [Thread_Download_Wallpaper.deleteFileDwl(" & my_Data(2) & ".dwl)] [" & ex2.Message & "]", False, "", False)
            End Try
            Try
                If IO.File.Exists(my_Data(3) & ".dwl") Then IO.File.Delete(my_Data(3) & ".dwl")
            Catch ex3 As Exception
                Update_LOG("ERROR [Thread_Download_Wallpaper.deleteFileDwl(" & my_Data(3) & ".dwl)] [" & ex3.Message & "]", False, "", False)
            End Try
            Try
                Dim SW As New IO.StreamWriter(my_Data(3) & ".err")
                SW.WriteLine("-")
                SW.Close()
            Catch ex4 As Exception
                Update_LOG("ERROR [Thread_Download_Wallpaper.createFileErr(" & my_Data(1) & ".err)] [" & ex4.Message & "]", False, "", False)
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Click handler for every thumbnail box. sender.tag is the MDWgalleryWall index, and it is
    ''' empty for failed boxes. A left or right click downloads the full image if it is not on disk.
    ''' A left click then applies it and copies its details into MDW_activeWall. A right click marks
    ''' the box borderless, shows the saved file name in the title and opens the image.
    ''' </summary>
    Private Sub setGalleryWallpaper(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Convert.ToString(sender.tag) = "" Then Exit Sub
        ' In review mode, a middle click appends "URL|>category file name" to the blacklist file
        ' under DAT_Path and turns the box red. Nothing is downloaded.
        If DEBUG_DEV_Review And e.Button = Windows.Forms.MouseButtons.Middle Then
            Try
                Dim sw As New System.IO.StreamWriter(DAT_Path & "wall_blacklist.txt", True)
                sw.WriteLine(MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE_URL & "|>" & GetFileName(MDWcatDB(PRV_Categories(0)).MDWcategoryFile))
                sw.Close()
                sender.Image = Nothing
                sender.BackColor = Color.Red
            Catch ex As Exception
                Update_LOG("ERROR [setGalleryWallpaper.DEBUG_DEV_Review()] [" & ex.Message & "]", True, "", False)
            End Try
            Exit Sub
        End If
        If e.Button <> Windows.Forms.MouseButtons.Left And e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        If MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE_URL = "" Then Exit Sub
        Dim my_setWall As Boolean = False
        ' Left click (my_setWall True) applies the image as the wallpaper. Right click saves it and
        ' shows it at full size.
        If e.Button = Windows.Forms.MouseButtons.Left Then my_setWall = True
        Me.Cursor = Cursors.WaitCursor
        Button_Refresh_Gallery.Enabled = False
        Button_Refresh_Gallery.Text = PRV_Button_DisabledWall
        Application.DoEvents()
        Try
            init_Proxy()

            Dim my_Error As Boolean = False
            If IO.File.Exists(MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE) = False Then
                Label_SaveImage.Visible = False

                ' The current thumbnail is kept aside while the download image is shown during the
                ' download, and then put back.
                Dim myImg As Image = sender.image
                sender.image = PB_Dwl.Image
                Application.DoEvents()

                ' A failed download sets my_Error, so neither applying nor showing the image runs.
                If WEB_Download(MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE_URL, MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE, False, ProgressBar_Dwl, False, False, False, False, False, True) Is Nothing Then
                    my_Error = True
                    my_MsgBox("Error downloading wallpaper, please retry", MessageBoxIcon.Hand, False)
                End If
                sender.image = myImg
                myImg = Nothing
                Application.DoEvents()
                Label_SaveImage.Visible = True
            End If
            If my_Error = False And my_setWall = True Then
                Button_Refresh_Gallery.Text = "Setting wallpaper..."
                Application.DoEvents()
                ' MDW_activeWall and the author info on the main form change only when
                ' Set_Wallpaper reports success.
                If Set_Wallpaper(MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE, "MDWallpaper.bmp", MDW_WallpaperCrop) Then

                    MDW_activeWall.MDW_WallpaperACTIVE = MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE
                    MDW_activeWall.MDW_WallpaperACTIVE_Thumb = MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE_Thumb
                    MDW_activeWall.MDW_WallpaperACTIVE_URL = MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE_URL
                    MDW_activeWall.MDW_WallpaperACTIVE_Author = MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE_Author
                    MDW_activeWall.MDW_WallpaperACTIVE_AuthorURL = MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE_AuthorURL
                    MDW_activeWall.MDW_WallpaperACTIVE_AuthorCategory = MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE_AuthorCategory
                    Form_Main.update_Author_Info()
                End If
            ElseIf my_Error = False And my_setWall = False Then
                Try
                    sender.BorderStyle = BorderStyle.None
                Catch ex As Exception

                End Try
                Me.Text = FRM_Title & " - Image saved as " & GetFileName(MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE)
                ShowFull_Image(MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE, MDWgalleryWall(sender.tag).MDW_WallpaperACTIVE, True, True, Nothing)
            End If
        Catch ex As Exception
            Update_LOG("ERROR [setGalleryWallpaper()] [" & ex.Message & "]", False, "", False)
        End Try
        ' The button and cursor are restored even after an error, because the Catch only logs it.
        Button_Refresh_Gallery.Enabled = True
        Button_Refresh_Gallery.Text = PRV_Button_Enabled

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button_Open_WDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Open_WDir.Click
        Try
            ' A single selection opens that category's folder. Several selections, or none, open
            ' the root pictures folder.
            If PRV_Categories.Count = 1 Then
                If PRV_Categories(0).ToString() = "_LOCALWALLS" Then
                    my_Open(MDW_LocalGallery_DIR)
                Else
                    my_Open(MDW_WallpapersPIC_Path & MDWcatDB(PRV_Categories(0)).MDWcategoryID)
                End If
            Else
                my_Open(MDW_WallpapersPIC_Path)
            End If
        Catch ex As Exception
            Update_LOG("ERROR [Button_Open_WDir_Click()] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Only requests a stop: the loops and threads notice FRM_Stop on their next check. Focus moves
    ''' to another button before Stop is disabled.
    ''' </summary>
    Private Sub Button_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Stop.Click
        FRM_Stop = True
        Button_Stop.Text = "Stopping"
        Button_Open_WDir.Select()
        Button_Stop.Enabled = False

    End Sub

#End Region

#Region "CATEGORIES"

    ''' <summary>
    ''' Builds the rows for the category panel in the selected grouping mode. It puts a header row
    ''' and a Local Wallpapers entry first, then hands every row to Layout_Categories with
    ''' New_Category_Button as the factory for each button.
    ''' </summary>
    Private Sub build_Gallery_Categories()
        Button_GroupBy.Enabled = False
        Panel_Wallpapers_Category.AutoScroll = False
        Dim DEBUG_alsoDisabled As Boolean = False
        ' Disabled categories are also listed only when the config key holds exactly "Y".
        If Config_Read("DEBUG_alsoDisabled", "", False) = "Y" Then DEBUG_alsoDisabled = True
        Dim MDWcategoriesList_res As New ArrayList
        Dim MDWcategoriesList_local As New ArrayList

        If Button_GroupBy.Tag = "S" Then
            'standard category
            MDWcategoriesList_res = MDWcategoriesList
        Else
            MDWcategoriesList_res = Group_Categories_List(DEBUG_alsoDisabled)
        End If
        MDWcategoriesList_local.Add("#category# #desc#Local Wallpapers Directory#")
        ' The tag "@GROUP:_LOCALWALLS" is the value Load_Gallery_Category recognizes as local
        ' browsing.
        MDWcategoriesList_local.Add("#ck# #desc#Local Wallpapers# #tag#@GROUP:_LOCALWALLS# #row#")
        Dim my_Row As String = ""
        ' The category rows are appended after the two local rows, so the local entry is always
        ' listed first.
        For Each my_Row In MDWcategoriesList_res
            MDWcategoriesList_local.Add(my_Row)
        Next
        MDWcategoriesList_res = MDWcategoriesList_local
        Layout_Categories(Panel_Wallpapers_Category, MDWcategoriesList_res, DEBUG_alsoDisabled, AddressOf New_Category_Button)

        Button_GroupBy.Enabled = True
        Panel_Wallpapers_Category.AutoScroll = True
    End Sub

    ''' <summary>
    ''' Creates an empty styled button. Load_Gallery_Category reads the button's Tag when clicked,
    ''' so the layout code must set it.
    ''' </summary>
    Private Function New_Category_Button(ByVal my_Tag As String) As Control
        Dim Button As New Button
        Button.AutoSize = False
        Button.Cursor = Cursors.Hand
        Button.FlatStyle = FlatStyle.Flat
        Button.FlatAppearance.BorderSize = 1
        Button.FlatAppearance.BorderColor = Color.Black
        Button.FlatAppearance.MouseOverBackColor = Color.Yellow
        Button.BackColor = Color.AliceBlue
        AddHandler Button.MouseClick, AddressOf Load_Gallery_Category
        Return Button
    End Function

    ''' <summary>
    ''' Toggles the tag between "C" and "S", saves the new mode and rebuilds the list.
    ''' Form_Gallery_Load calls it with Nothing to apply the saved mode.
    ''' </summary>
    Private Sub Button_GroupBy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_GroupBy.Click
        If Button_GroupBy.Tag = "C" Then
            Button_GroupBy.Text = LBL_GroupBy_Category
            Button_GroupBy.Tag = "S"
        Else
            Button_GroupBy.Text = LBL_GroupBy_Sites
            Button_GroupBy.Tag = "C"
        End If
        Config_Save("galleryGroupBy", CStr(Button_GroupBy.Tag), "", False, False)
        build_Gallery_Categories()
    End Sub

    ''' <summary>
    ''' During a load, a click only stops that load and is queued in PRV_GalleryObject. Otherwise it
    ''' picks categories from the button tag and starts a refresh.
    ''' </summary>
    Private Sub Load_Gallery_Category(ByVal sender As Object, ByVal e As System.EventArgs)
        If PRV_GalleryLoading Then
            FRM_Stop = True
            PRV_GalleryObject = sender
            Exit Sub
        End If
        PRV_GalleryObject = Nothing
        PRV_Categories = New ArrayList
        ' "@GROUP:" is 7 characters long, so Mid from 8 takes the group name; for example,
        ' "@GROUP:_LOCALWALLS" gives "_LOCALWALLS". A named group selects every MDWcatDB index
        ' whose main group matches, which may be none.
        If Strings.Left(sender.tag, 7) = "@GROUP:" Then
            Dim my_Group As String = Mid(sender.tag, 8)
            If my_Group = "_LOCALWALLS" Then
                PRV_Categories.Add("_LOCALWALLS")
            Else
                For index As Integer = 0 To (MDWcatDB.Length - 1)
                    If my_Group = MDWcatDB(index).MDWcategoryGroupMain Then
                        PRV_Categories.Add(index)
                    End If
                Next
            End If
        Else
            For index As Integer = 0 To (MDWcatDB.Length - 1)
                If MDWcatDB(index).MDWcategoryID = sender.tag Then
                    ' A disabled category leaves PRV_Categories empty, so the refresh below only
                    ' shows "Select a category!".
                    If MDWcatDB(index).MDWcategoryDwlDisabled Then
                        MessageBox.Show("The category '" & MDWcatDB(index).MDWcategoryDesc & "' is no longer available, please update the software to a newer version.", PRG_Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit For
                    Else
                        PRV_Categories.Add(index)
                        Exit For
                    End If
                End If
            Next
        End If
        Button_Refresh_Gallery_Click(Nothing, Nothing)
    End Sub

#End Region

#Region "RESIZE"
    ''' <summary>
    ''' Handles resizes that happen outside a drag, such as maximizing, by running the ResizeEnd
    ''' logic directly.
    ''' </summary>
    Private Sub Form_Gallery_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If PRV_Form_Loading = False And PRV_Form_Resizing = False Then
            Form_Gallery_ResizeEnd(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The background is dropped during a drag and redrawn at the new size in ResizeEnd.
    ''' </summary>
    Private Sub Form_Gallery_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
        If PRV_Form_Loading = False Then
            PRV_Form_Resizing = True
            PRV_Form_Size = Me.Size
            Me.BackgroundImage = Nothing
            Me.BackColor = Color.Lavender
        End If
    End Sub

    Private Sub Form_Gallery_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        If PRV_Form_Loading = False Then
            PRV_Form_Resizing = False
            ' A move without a size change skips the rebuild but still saves the new position.
            If PRV_Form_Size.X <> Me.Size.Width Or PRV_Form_Size.Y <> Me.Size.Height Then
                build_Gallery_Categories()
            End If
            If MDW_Disable_Form_Background = False Then
                Me.BackgroundImage = Resize_Bitmap(Form_Main.PB_BG_Form.Image, Me.Size.Width, Me.Size.Height)
            End If
            Config_Save("formGalleryHeight", Me.Size.Height, "", False, False)
            Config_Save("formGalleryWidth", Me.Size.Width, "", False, False)
            Config_Save("formGalleryPosX", Me.Location.X, "", False, False)
            Config_Save("formGalleryPosY", Me.Location.Y, "", False, False)
        End If
    End Sub

    Private Sub Panel_Wallpapers_Category_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Panel_Wallpapers_Category.Scroll
        ' Repaints the whole category panel on each scroll step.
        Panel_Wallpapers_Category.Refresh()
    End Sub

#End Region

#End Region

    Private Sub Label_mydailywallpapercom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_mydailywallpapercom.Click
        my_Open(MDW_Wallpaper_Site_URL)
    End Sub

End Class
