' The full-size image's menu and Set_Wallpaper's fitting and keep-copy rules.
Public Class ImageTests
    Inherits ProgramTest

    ''' <summary>The screen-sized BMP Set_Wallpaper wrote, read without locking it.</summary>
    Private Function Bmp() As Bitmap
        Using my_Stream As New MemoryStream(File.ReadAllBytes(DAT_Path & "MDWallpaper.bmp"))
            Return New Bitmap(my_Stream)
        End Using
    End Function

    ''' <summary>A PNG of the size in lime, with bands: wide = red left / blue right, else yellow top / magenta bottom / cyan sides.</summary>
    Private Function MakeImage(my_File As String, my_W As Integer, my_H As Integer) As String
        my_File = my_File.Replace("\"c, "/"c)
        Directory.CreateDirectory(Path.GetDirectoryName(my_File))
        Using my_Bmp As New Bitmap(my_W, my_H), my_G As Graphics = Graphics.FromImage(my_Bmp)
            my_G.Clear(Color.Lime)
            If my_W * 9 > my_H * 16 Then
                my_G.FillRectangle(Brushes.Red, 0, 0, 200, my_H)
                my_G.FillRectangle(Brushes.Blue, my_W - 200, 0, 200, my_H)
            Else
                my_G.FillRectangle(Brushes.Cyan, 0, 0, 100, my_H)
                my_G.FillRectangle(Brushes.Cyan, my_W - 100, 0, 100, my_H)
                my_G.FillRectangle(Brushes.Yellow, 0, 0, my_W, 100)
                my_G.FillRectangle(Brushes.Magenta, 0, my_H - 100, my_W, 100)
            End If
            Using my_Stream As New FileStream(my_File, FileMode.Create)
                my_Bmp.Save(my_Stream, Imaging.ImageFormat.Png)
            End Using
        End Using
        Return my_File
    End Function

    ''' <summary>Colours of the BMP at the left middle, right middle, top centre, bottom centre.</summary>
    Private Function Edges(my_Bmp As Bitmap) As Color()
        Return {my_Bmp.GetPixel(5, 540), my_Bmp.GetPixel(1914, 540), my_Bmp.GetPixel(960, 5), my_Bmp.GetPixel(960, 1074)}
    End Function

    Private Sub AssertColours(my_Expected As Color(), my_Actual As Color(), my_Rule As String)
        For i As Integer = 0 To 3
            Dim e As Color = my_Expected(i), a As Color = my_Actual(i)
            Assert.True(Math.Abs(CInt(e.R) - a.R) < 40 AndAlso Math.Abs(CInt(e.G) - a.G) < 40 AndAlso Math.Abs(CInt(e.B) - a.B) < 40,
                        my_Rule & " edge " & i & ": expected " & e.ToString() & ", got " & a.ToString())
        Next
    End Sub

    <Fact>
    Public Sub Full_image_menu_copies_sets_as_wallpaper_and_browses_its_folder()
        FreshStart("firstRun", "N")
        Dim M As Form_Main = Forms().Form_Main
        M.Show()
        ClickOn(M.PB_Random1)
        Assert.NotNull(FORM_FullImage)
        Dim my_File As String = CStr(FORM_FullImage.Tag)
        Assert.Equal(MDWrandomWall(1).MDW_WallpaperACTIVE, my_File)
        Assert.True(File.Exists(my_File))

        Dim my_Count As Integer = Spi()
        M.TSM_FU_SetWallpaper.PerformClick()
        Assert.Equal(my_Count + 1, Spi())
        Assert.EndsWith("MDWallpaper.bmp", StubLog("MDW_USER32_LOG").Trim())
        Assert.Equal(New Size(1920, 1080), Bmp().Size)

        ' Once set, the image is still there to copy. Mono's X clipboard tells that it holds an
        ' image but gives none back (GetImage is Nothing).
        Clipboard.Clear()
        M.TSM_FU_CopyImage.PerformClick()
        Assert.True(Clipboard.ContainsImage())

        M.TSM_FU_BrowseDirectory.PerformClick()
        Dim my_Dir As String = Path.GetDirectoryName(my_File.Replace("\"c, "/"c))
        Assert.True(WaitUntil(Function() StubLog("MDW_XDG_LOG").Contains(my_Dir)), StubLog("MDW_XDG_LOG"))
        Assert.True(FORM_FullImage.IsDisposed)
    End Sub

    <Fact>
    Public Sub Set_Wallpaper_crops_or_stretches_and_centres_or_crops_by_the_rule()
        FreshStart()
        Dim my_Wide As String = MakeImage(DAT_Path & "mine\wide.png", 2560, 1080)
        Dim my_Four As String = MakeImage(DAT_Path & "mine\four.png", 1600, 1200)
        Dim L As Color = Color.Lime

        ' "Crop 16:9": the wide image fills the height, its side bands are cut.
        Assert.True(Set_Wallpaper(my_Wide, "MDWallpaper.bmp", True))
        AssertColours({L, L, L, L}, Edges(Bmp()), "crop wide")
        ' "Center 16:9": the whole width shows, black bars top and bottom.
        Assert.True(Set_Wallpaper(my_Wide, "MDWallpaper.bmp", False))
        AssertColours({Color.Red, Color.Blue, Color.Black, Color.Black}, Edges(Bmp()), "center wide")
        ' "stretch 4:3": every band shows at its edge.
        Assert.True(Set_Wallpaper(my_Four, "MDWallpaper.bmp", True))
        AssertColours({Color.Cyan, Color.Cyan, Color.Yellow, Color.Magenta}, Edges(Bmp()), "stretch 4:3")
        ' "crop 4:3": the width fills the screen, top and bottom bands are cut.
        Assert.True(Set_Wallpaper(my_Four, "MDWallpaper.bmp", False))
        AssertColours({Color.Cyan, Color.Cyan, L, L}, Edges(Bmp()), "crop 4:3")
    End Sub

    <Fact>
    Public Sub Set_Wallpaper_refuses_a_missing_file_and_deletes_only_unkept_downloads()
        FreshStart()
        Dim my_Count As Integer = Spi()
        Assert.False(Set_Wallpaper(DAT_Path & "none.jpg", "MDWallpaper.bmp", True))
        Assert.Equal(my_Count, Spi())
        Assert.False(File.Exists(DAT_Path & "MDWallpaper.bmp"))

        Dim my_First As String = MakeImage(MDW_WallpapersPIC_Path & "sea\sea001.png", 1920, 1080)
        Dim my_Second As String = MakeImage(MDW_WallpapersPIC_Path & "sea\sea002.png", 1920, 1080)
        ' Kept copies all stay.
        MDW_KeepWallpaper = True
        Assert.True(Set_Wallpaper(my_First, "MDWallpaper.bmp", True))
        Assert.True(Set_Wallpaper(my_Second, "MDWallpaper.bmp", True))
        Assert.True(File.Exists(my_First) And File.Exists(my_Second))
        ' An unkept download stays while it is the wallpaper, set again or not, and goes when another is set.
        MDW_KeepWallpaper = False
        Assert.True(Set_Wallpaper(my_First, "MDWallpaper.bmp", True))
        Assert.True(Set_Wallpaper(my_First, "MDWallpaper.bmp", True))
        Assert.True(File.Exists(my_First))
        Assert.True(Set_Wallpaper(my_Second, "MDWallpaper.bmp", True))
        Assert.False(File.Exists(my_First))
        Assert.True(File.Exists(my_Second))
        ' The user's own image is never removed.
        Dim my_Local As String = MakeImage(DAT_Path & "mine\own.png", 1920, 1080)
        Assert.True(Set_Wallpaper(my_Local, "MDWallpaper.bmp", True))
        Assert.False(File.Exists(my_Second))
        Assert.True(Set_Wallpaper(MakeImage(MDW_WallpapersPIC_Path & "sea\sea003.png", 1920, 1080), "MDWallpaper.bmp", True))
        Assert.True(File.Exists(my_Local))
        Assert.Equal(my_Count + 7, Spi())
    End Sub

End Class
