' The gallery's thumbnails of a category, a group, a #direct# category and the local folder.
Public Class GalleryTests
    Inherits ProgramTest

    ''' <summary>The program started with no random previews, and its gallery opened from the main window.</summary>
    Private Function Open_Gallery() As Form_Gallery
        FreshStart("randomGallery", "N", "firstRun", "N", "recreateSystray", "N", "showSysTrayMsg", "N")
        Forms().Form_Main.Show()
        ClickOn(Forms().Form_Main.Button_BrowseGallery1)
        Return Forms().Form_Gallery
    End Function

    ''' <summary>Clicks the category button with the tag and waits for its load; the boxes that got a thumbnail.</summary>
    Private Function Load(my_Gallery As Form_Gallery, my_Tag As String) As List(Of PictureBox)
        MouseClickOn(my_Gallery.Panel_Wallpapers_Category.Controls.OfType(Of Button)().Single(Function(b) CStr(b.Tag) = my_Tag), MouseButtons.Left)
        Assert.True(WaitUntil(Function() my_Gallery.Button_Refresh_Gallery.Enabled))
        Return my_Gallery.Panel_Gallery.Controls.OfType(Of PictureBox)().Where(Function(p) p.Image IsNot Nothing And p.Image IsNot my_Gallery.PB_Dwl.Image).ToList()
    End Function

    ''' <summary>Clicks "Open local directory": True once the file manager is asked for the folder.</summary>
    Private Function Opens(my_Gallery As Form_Gallery, my_Folder As String) As Boolean
        Dim my_Old As Integer = StubLog("MDW_XDG_LOG").Length
        ClickOn(my_Gallery.Button_Open_WDir)
        Return WaitUntil(Function() StubLog("MDW_XDG_LOG").Substring(my_Old).Contains(my_Folder & vbLf), 5)
    End Function

    <Fact>
    Public Sub Category_group_and_direct_buttons_load_thumbnails_and_a_click_saves_or_sets_one()
        Dim my_Gallery = Open_Gallery()
        ' Landscapes = Nature, Mountains, Sea: six wallpapers 1920 px wide or more.
        Assert.Equal(6, Load(my_Gallery, "@GROUP:Landscapes").Count)
        ' A #direct# category's images are their own thumbnails, kept whole.
        Assert.Equal(2, Load(my_Gallery, "@GROUP:Minimal").Count)
        Assert.Equal("These images are automatically saved to hdd", my_Gallery.Label_SaveImg.Text)
        Assert.True(File.Exists(MDW_WallpapersPIC_Path & "minimal\min004.jpg"))
        ' A box left unused (the category ran out) changes nothing when clicked.
        Dim my_Text As String = my_Gallery.Button_Refresh_Gallery.Text
        MouseClickOn(my_Gallery.Panel_Gallery.Controls.OfType(Of PictureBox)().First(Function(p) p.Image Is my_Gallery.PB_Dwl.Image), MouseButtons.Left)
        Assert.True(my_Gallery.Button_Refresh_Gallery.Enabled)
        Assert.Equal(my_Text, my_Gallery.Button_Refresh_Gallery.Text)
        Assert.Equal(Cursors.Default, my_Gallery.Cursor)
        ClickOn(my_Gallery.Button_GroupBy)
        Assert.Equal("S", Config_Read("galleryGroupBy", "", False))
        Assert.Equal(8, my_Gallery.Panel_Wallpapers_Category.Controls.OfType(Of Button)().Count)
        Dim my_Thumbs = Load(my_Gallery, "nature")
        Assert.Equal(2, my_Thumbs.Count)
        ' Right click: the whole image is saved and shown, and the wallpaper stays.
        Dim my_Wall As STC_Wallpaper = MDWgalleryWall(CInt(my_Thumbs(0).Tag))
        Dim my_Log As Integer = StubLog("MDW_USER32_LOG").Length
        MouseClickOn(my_Thumbs(0), MouseButtons.Right)
        Assert.True(File.Exists(my_Wall.MDW_WallpaperACTIVE))
        Assert.True(FORM_FullImage.Visible)
        Assert.Equal(my_Wall.MDW_WallpaperACTIVE, CStr(FORM_FullImage.Tag))
        Assert.Equal("", StubLog("MDW_USER32_LOG").Substring(my_Log))
        ' Left click, as the title says: the desktop is given the wallpaper.
        my_Wall = MDWgalleryWall(CInt(my_Thumbs(1).Tag))
        MouseClickOn(my_Thumbs(1), MouseButtons.Left)
        Assert.StartsWith("SPI 20 ", StubLog("MDW_USER32_LOG").Substring(my_Log))
        Assert.Equal(my_Wall.MDW_WallpaperACTIVE_URL, MDW_activeWall.MDW_WallpaperACTIVE_URL)
        Assert.True(Opens(my_Gallery, "/Wallpapers/nature"))
    End Sub

    <Fact>
    Public Sub The_local_folder_loads_its_images_or_says_it_has_none_and_Stop_ends_a_load()
        Dim my_Gallery = Open_Gallery()
        Dim my_Main = Forms().Form_Main
        my_Main.TextBox_Local_DIR.Text = Image_Folder("a.jpg", "b.png", "c.bmp")
        ClickOn(my_Main.Button_Local_DIR_Save)
        Assert.Equal(3, Load(my_Gallery, "@GROUP:_LOCALWALLS").Count)
        Assert.True(Opens(my_Gallery, my_Main.TextBox_Local_DIR.Text))
        my_Main.TextBox_Local_DIR.Text = Image_Folder()
        ClickOn(my_Main.Button_Local_DIR_Save)
        Load(my_Gallery, "@GROUP:_LOCALWALLS")
        Assert.Equal({"No images found in the local directory"}, Messages)
        ' Stop, clicked as the third thumbnail is placed, ends the load there.
        AddHandler my_Gallery.Panel_Gallery.ControlAdded, Sub() If my_Gallery.Panel_Gallery.Controls.Count = 3 Then ClickOn(my_Gallery.Button_Stop)
        Load(my_Gallery, "@GROUP:Landscapes")
        Assert.Equal(3, my_Gallery.Panel_Gallery.Controls.Count)
        Assert.False(my_Gallery.Button_Stop.Visible)
    End Sub

End Class
