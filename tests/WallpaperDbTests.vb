' The wallpaper database, its categories, the random choice and the local folder.
Public Class WallpaperDbTests
    Inherits ProgramTest

    ''' <summary>Wallpapers of the served lists 1920 px wide or more (the default size rule).</summary>
    Private ReadOnly PRV_Wide As String() = {"nat001", "nat003", "mnt001", "mnt003", "sea001", "sea003", "abs001", "spc001", "spc002", "fan001", "fan003", "min001", "min004"}

    ''' <summary>
    ''' Saves the base settings before the test's own pairs, so a key given again, as randomGallery
    ''' in the failed-download test, is saved last; then shows the main window, whose Load reads
    ''' them.
    ''' </summary>
    Private Function Start(ParamArray my_Settings() As String) As Form_Main
        FreshStart({"randomGallery", "N", "firstRun", "N", "recreateSystray", "N"}.Concat(my_Settings).ToArray())
        Forms().Form_Main.Show()
        Return Forms().Form_Main
    End Function

    ''' <summary>
    ''' Only the panel's check boxes; the site labels of the by-site view are left out.
    ''' </summary>
    Private Function Boxes(my_Form As Form_Main) As List(Of CheckBox)
        Return my_Form.Panel_Wallpapers_Category.Controls.OfType(Of CheckBox)().ToList()
    End Function

    ''' <summary>
    ''' Single throws when no box, or more than one, carries the tag.
    ''' </summary>
    Private Function Box(my_Form As Form_Main, my_Tag As String) As CheckBox
        Return Boxes(my_Form).Single(Function(c) CStr(c.Tag) = my_Tag)
    End Function

    ''' <summary>
    ''' The saved tick of a category, or "" when its key is missing, as for retro after the first
    ''' start.
    ''' </summary>
    Private Function Saved(my_ID As String) As String
        Return Config_Read("category-" & my_ID, "", False)
    End Function

    <Fact>
    Public Sub Start_downloads_the_lists_and_ticks_every_category_on_the_first_start()
        Dim my_Form = Start()
        ' Eight categories, though the default grouped view shows only four boxes, one per group
        ' tag.
        Assert.Equal(8, MDWcatDB.Length)
        Assert.True(File.Exists(MDW_WallpapersDB_Path & "nature.txt"))
        ' A #parse# list is read online each time, never kept.
        Assert.False(File.Exists(MDW_WallpapersDB_Path & "fantasy.txt"))
        Assert.Equal({"@GROUP:Abstract", "@GROUP:DArt: Digital Art", "@GROUP:Landscapes", "@GROUP:Minimal"}, Boxes(my_Form).Select(Function(c) CStr(c.Tag)).OrderBy(Function(t) t))
        Assert.True(Boxes(my_Form).All(Function(c) c.Checked))
        Assert.Equal("Total wallpapers available: 22 (+ online lists)", my_Form.Label_Total_Wallpapers.Text)
        Assert.Equal("Y", Saved("nature"))
        Assert.Equal("", Saved("retro"))
    End Sub

    <Fact>
    Public Sub A_new_category_is_ticked_only_with_autoSelectNewCategories_and_announced()
        ' nature is saved before the start and minimal is not, so minimal comes up as new: it is
        ' ticked, saved Y and named in a message because autoSelectNewCategories is Y.
        Start("category-nature", "N", "autoSelectNewCategories", "Y")
        Assert.False(MDWcatDB.Single(Function(c) c.MDWcategoryID = "nature").MDWcategoryDwl)
        Assert.True(MDWcatDB.Single(Function(c) c.MDWcategoryID = "minimal").MDWcategoryDwl)
        Assert.Equal("Y", Saved("minimal"))
        Assert.Contains(Messages, Function(m) m.StartsWith("New categories available") And m.Contains("Minimal"))
        ' A new fresh start without autoSelectNewCategories: minimal is new again, but it stays
        ' unticked and is saved N.
        Start("category-nature", "Y")
        Assert.False(MDWcatDB.Single(Function(c) c.MDWcategoryID = "minimal").MDWcategoryDwl)
        Assert.Equal("N", Saved("minimal"))
    End Sub

    <Fact>
    Public Sub A_failed_categories_download_shows_the_button_that_retries_it()
        ' The proxy on port 1 makes the categories download fail: the retry button is shown, and
        ' there are no boxes and no random previews.
        Dim my_Form = Start("randomGallery", "Y", "proxy", "Y", "proxyAddress", "http://127.0.0.1", "proxyPort", "1")
        Dim my_Previews As PictureBox() = {my_Form.PB_Random1, my_Form.PB_Random2, my_Form.PB_Random3, my_Form.PB_Random4}
        Assert.True(my_Form.Button_Dwl_Categories.Visible)
        Assert.Empty(Boxes(my_Form))
        Assert.All(my_Previews, Sub(p) Assert.Null(p.Image))
        ' The proxy is turned off in the settings before the retry.
        Config_Save("proxy", "N", "", False, False)
        ClickOn(my_Form.Button_Dwl_Categories)
        Assert.False(my_Form.Button_Dwl_Categories.Visible)
        Assert.Equal(4, Boxes(my_Form).Count)
        ' As after a normal start: the random previews are filled.
        Assert.All(my_Previews, Sub(p) Assert.NotNull(p.Image))
    End Sub

    <Fact>
    Public Sub Ticking_a_group_or_all_boxes_saves_the_categories_and_updates_the_total()
        Dim my_Form = Start()
        ' Unticking the Landscapes group drops the total from 22 to 11; nature, mountains and sea
        ' are saved N, while space stays Y.
        ClickOn(Box(my_Form, "@GROUP:Landscapes"))
        Assert.Equal("Total wallpapers available: 11 (+ online lists)", my_Form.Label_Total_Wallpapers.Text)
        Assert.Equal({"N", "N", "N", "Y"}, {Saved("nature"), Saved("mountains"), Saved("sea"), Saved("space")})
        ClickOn(Box(my_Form, "@GROUP:Landscapes"))
        Assert.Equal("Y", Saved("sea"))
        my_Form.TSM_Cat_Deselect.PerformClick()
        Assert.True(Boxes(my_Form).All(Function(c) Not c.Checked))
        ' With nothing ticked, the total loses its "(+ online lists)" part.
        Assert.Equal("Total wallpapers available: 0", my_Form.Label_Total_Wallpapers.Text)
        Assert.Equal("N", Saved("minimal"))
        my_Form.TSM_Cat_Select.PerformClick()
        Assert.True(Boxes(my_Form).All(Function(c) c.Checked))
        Assert.Equal("Total wallpapers available: 22 (+ online lists)", my_Form.Label_Total_Wallpapers.Text)
        ' No message box opened during these clicks.
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub Grouping_by_site_gives_one_box_per_category_under_its_site()
        Dim my_Form = Start()
        ClickOn(my_Form.Button_GroupBy)
        Assert.Equal(LBL_GroupBy_Category, my_Form.Button_GroupBy.Text)
        Assert.Equal("Y", Config_Read("groupBySites", "", False))
        ' Seven boxes, one per category ID, headed by site labels.
        Assert.Equal({"abstract", "fantasy", "minimal", "mountains", "nature", "sea", "space"}, Boxes(my_Form).Select(Function(c) CStr(c.Tag)).OrderBy(Function(t) t))
        Dim my_Labels = my_Form.Panel_Wallpapers_Category.Controls.OfType(Of Label)().Select(Function(l) l.Text)
        Assert.Contains("Picture Portal - Photos", my_Labels)
        Assert.Contains("Art Corner - Digital Art", my_Labels)
        ClickOn(Box(my_Form, "sea"))
        ' Unticking sea alone drops the total from 22 to 19, and only sea is saved N.
        Assert.Equal("Total wallpapers available: 19 (+ online lists)", my_Form.Label_Total_Wallpapers.Text)
        Assert.Equal({"N", "Y"}, {Saved("sea"), Saved("nature")})
        my_Form.TSM_Cat_Deselect.PerformClick()
        Assert.True(Boxes(my_Form).All(Function(c) Not c.Checked))
        ClickOn(my_Form.Button_GroupBy)
        Assert.Equal("N", Config_Read("groupBySites", "", False))
        ' Back to grouping: four boxes again, and the setting is saved as N.
        Assert.Equal(4, Boxes(my_Form).Count)
    End Sub

    <Fact>
    Public Sub Random_choice_keeps_the_size_skips_removed_wallpapers_and_runs_out()
        ' Review mode is on, and random previews are on so PB_Random1 holds a wallpaper to remove.
        Dim my_Form = Start("DEBUG_DEV_Review", "Y", "randomGallery", "Y")
        ' Review mode: a middle click on a preview opens the menu that removes its wallpaper.
        MouseClickOn(my_Form.PB_Random1, MouseButtons.Middle)
        ' The menu's tag keeps the slot that was clicked, 1 here.
        Assert.Equal("1", CStr(my_Form.TSM_Debug_Remove.Tag))
        my_Form.TSM_Debug_Remove.PerformClick()
        Dim my_ID As String = MDWrandomWall(1).MDW_WallpaperACTIVE_ID
        ' The removal is written as "<ID>|del", the one line of removedWall.txt.
        Assert.Equal({my_ID & "|del"}, File.ReadAllLines(MDW_WallpapersDB_Path & "removedWall.txt"))
        ' As the gallery asks: each category until it has nothing left.
        Dim my_Wall As New STC_Wallpaper
        Dim my_Got As New List(Of String)
        Dim HT As New Hashtable
        For i As Integer = 0 To MDWcatDB.Length - 1
            ' "!" means a wallpaper was picked; the shared HT keeps the picks, so none repeats and
            ' each category's loop ends when it has nothing left.
            Do While Select_Random_Wallpaper(my_Wall, True, i, HT, Nothing, "", False) = "!"
                my_Got.Add(my_Wall.MDW_WallpaperACTIVE_ID)
            Loop
        Next
        ' Every wide wallpaper appears exactly once except the removed one, so both the size rule
        ' and the removal hold.
        Assert.Equal(PRV_Wide.Except({my_ID}).OrderBy(Function(s) s), my_Got.OrderBy(Function(s) s))
        ' As the main window asks: any ticked category, none ticked is an error.
        my_Form.TSM_Cat_Deselect.PerformClick()
        ' With no box ticked, the choice returns "" and sets the error.
        Assert.Equal("", Select_Random_Wallpaper(my_Wall, False, 0, New Hashtable, Nothing, "", False))
        Assert.Equal("No category selected", my_Wall.MDW_Wallpaper_Errors)
        ' Any ticked category: one that has run out leaves the choice to the others.
        ClickOn(Box(my_Form, "@GROUP:Minimal"))
        ClickOn(Box(my_Form, "@GROUP:Abstract"))
        ' Repeated 10 times because the choice is random; each run must still drain both ticked
        ' categories and give the same three IDs, less the removed one.
        For my_Try As Integer = 1 To 10
            my_Got.Clear()
            HT.Clear()
            Do While Select_Random_Wallpaper(my_Wall, False, 0, HT, Nothing, "", False) = "!"
                my_Got.Add(my_Wall.MDW_WallpaperACTIVE_ID)
            Loop
            Assert.Equal({"abs001", "min001", "min004"}.Except({my_ID}), my_Got.OrderBy(Function(s) s))
        Next
    End Sub

    <Fact>
    Public Sub The_local_folder_is_counted_with_or_without_subfolders_and_replaces_the_categories()
        Dim my_Form = Start()
        ' Two images at the top and one in a subfolder; notes.txt is not an image and is never
        ' counted.
        Dim my_Dir As String = Image_Folder("a.jpg", "b.png", "sub/c.jpg")
        File.WriteAllText(my_Dir & "notes.txt", "-")
        my_Form.TextBox_Local_DIR.Text = my_Dir & "missing"
        ClickOn(my_Form.Button_Local_DIR_Save)
        ' A missing folder is refused with one message.
        Assert.Equal({"The selected directory does not exists"}, Messages)
        my_Form.TextBox_Local_DIR.Text = my_Dir
        ClickOn(my_Form.Button_Local_DIR_Save)
        Assert.Equal("Total local wallpapers: 2", my_Form.Label_Local_Walls_Count.Text)
        Assert.Equal(my_Dir, Config_Read("localGalleryPath", "", False))
        ClickOn(my_Form.CK_Local_Wallpapers_Subdir)
        Assert.Equal("Total local wallpapers: 3", my_Form.Label_Local_Walls_Count.Text)
        Assert.Equal("Y", Config_Read("localGallerySubDir", "", False))
        ' Local and online are exclusive: ticking local unticks online and disables the category
        ' panel, and ticking online undoes both.
        ClickOn(my_Form.CK_Local_Wallpapers)
        Assert.True(MDW_LocalGallery)
        Assert.False(my_Form.CK_Online_Wallpapers.Checked)
        Assert.False(my_Form.Panel_Wallpapers_Category.Enabled)
        Assert.Equal("Y", Config_Read("localGallery", "", False))
        ClickOn(my_Form.CK_Online_Wallpapers)
        Assert.False(MDW_LocalGallery)
        Assert.False(my_Form.CK_Local_Wallpapers.Checked)
        Assert.True(my_Form.Panel_Wallpapers_Category.Enabled)
        Assert.Equal("N", Config_Read("localGallery", "", False))
    End Sub

End Class
