''' <summary>
''' Shows a small, always-on-top preview window for the active wallpaper in a corner of the screen,
''' fades it in, and counts down before it fades out on its own. Load places the form and starts the
''' fade-in. show_Form then fills in the wallpaper details and starts the countdown. PRV_Opacity is
''' shared by the fade-in, the fade-out and FadeNow, so each one continues from the current opacity.
''' The outcome goes back to the caller through the shared flags DAT_Preview_Cancel and
''' DAT_Preview_Redownload, which show_Form clears first.
''' </summary>
Public Class Form_Preview

    ''' <summary>
    ''' Current opacity, which each fade tick moves by 0.01.
    ''' </summary>
    Dim PRV_Opacity As Double
    ''' <summary>
    ''' Countdown ticks left before the automatic fade-out; show_Form overwrites it with
    ''' DAT_Preview_Timer.
    ''' </summary>
    Dim PRV_TimerClose As Integer = 20

    Private Sub Form_Preview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.BackgroundImage = Form_Main.PB_BG_Form.Image
        Label_Title.Text = " " & PRG_Title

        ' Any value other than TL, TR or BL puts the form at the bottom-right of the primary
        ' screen's working area.
        Select Case DAT_Preview_Pos
            Case "TL"
                Me.Location = New System.Drawing.Point(0, 0)
            Case "TR"
                Me.Location = New System.Drawing.Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, 0)
            Case "BL"
                Me.Location = New System.Drawing.Point(0, Screen.PrimaryScreen.WorkingArea.Height - Me.Height)
            Case Else
                Me.Location = New System.Drawing.Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Screen.PrimaryScreen.WorkingArea.Height - Me.Height)
        End Select

        Me.TopMost = True
        Me.Opacity = 0
        Me.Show()
        Application.DoEvents()

        PRV_Opacity = 0
        ' The fade-in runs from 0 to 1 in 100 ticks of Timer_Show.
        Timer_Show.Enabled = True

    End Sub

    Public Sub show_Form()

        Me.Show()
        ' Restarts the countdown and clears both result flags, so an earlier preview's outcome
        ' does not carry over.
        PRV_TimerClose = DAT_Preview_Timer
        DAT_Preview_Redownload = False
        DAT_Preview_Cancel = False

        Label_Author.Text = "Author: " & MDW_activeWall.MDW_WallpaperACTIVE_Author
        Label_Category.Text = "Category: " & MDW_activeWall.MDW_WallpaperACTIVE_AuthorCategory

        ' Falls back to the full wallpaper file when no thumbnail file exists.
        If IO.File.Exists(MDW_activeWall.MDW_WallpaperACTIVE_Thumb) Then
            PB_Wallpaper.Image = Read_Image(MDW_activeWall.MDW_WallpaperACTIVE_Thumb, True)
        Else
            PB_Wallpaper.Image = Read_Image(MDW_activeWall.MDW_WallpaperACTIVE, True)
        End If

        Dim ToolTip1 As New ToolTip(components)
        ToolTip1.ToolTipIcon = ToolTipIcon.None
        ToolTip1.ShowAlways = False
        ToolTip1.UseAnimation = True
        ToolTip1.UseFading = True
        ToolTip1.ReshowDelay = 1
        ToolTip1.SetToolTip(PB_Wallpaper, "Click to change wallpaper")

        ToolTip1 = New ToolTip(components)
        ToolTip1.ToolTipIcon = ToolTipIcon.None
        ToolTip1.ShowAlways = False
        ToolTip1.UseAnimation = True
        ToolTip1.UseFading = True
        ToolTip1.ReshowDelay = 1
        ToolTip1.SetToolTip(PB_Apply, "Click to change wallpaper")

        ToolTip1 = New ToolTip(components)
        ToolTip1.ToolTipIcon = ToolTipIcon.None
        ToolTip1.ShowAlways = False
        ToolTip1.UseAnimation = True
        ToolTip1.UseFading = True
        ToolTip1.ReshowDelay = 1
        ToolTip1.SetToolTip(PB_Close, "Close without change wallpaper")

        ' The countdown starts only here, so the form never closes itself until show_Form has been
        ' called.
        Timer_Wait.Enabled = True

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Try
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(0, 0, Me.Width - 1, Me.Height - 1))
        Catch ex As Exception

        End Try

    End Sub

    Public Sub Close_Cover()
        ' Disposes the form at once, without the fade that FadeNow and Timer_Hide use.
        Me.Dispose()
        Me.Close()
    End Sub


    Private Sub Timer_Show_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Show.Tick

        ' The timer is disabled at the start of its tick and re-enabled only while fading
        ' continues, so DoEvents cannot run a second tick inside this one.
        Timer_Show.Enabled = False

        PRV_Opacity += 0.01
        If PRV_Opacity >= 1 Then
            PRV_Opacity = 1
            Me.Opacity = PRV_Opacity
        Else
            Me.Opacity = PRV_Opacity
            Timer_Show.Enabled = True
        End If
        Application.DoEvents()

    End Sub

    Private Sub Timer_Hide_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Hide.Tick

        ' Same disable-then-re-enable pattern as Timer_Show; once opacity reaches 0 the form is
        ' disposed instead of being re-enabled.
        Timer_Hide.Enabled = False

        PRV_Opacity -= 0.01
        If PRV_Opacity <= 0 Then
            Timer_Hide.Enabled = False
            Me.Dispose()
            Me.Close()
        Else
            Me.Opacity = PRV_Opacity
            Timer_Hide.Enabled = True
        End If
        Application.DoEvents()

    End Sub

    Public Sub FadeNow()

        Timer_Show.Enabled = False
        Timer_Hide.Enabled = False

        ' Fades synchronously from the current opacity; starting from 1, this is about 100 steps
        ' of 3 ms each, and only DoEvents lets other messages run meanwhile.
        For i = PRV_Opacity To 0 Step -0.01
            Me.Opacity = i
            Threading.Thread.Sleep(3)
            Application.DoEvents()
        Next

        Me.Dispose()
        Me.Close()

    End Sub

    Private Sub PB_Apply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Apply.Click, Button_Apply.Click, PB_Wallpaper.Click, PB_Close.Click

        ' Only the close button marks a cancel; the other three controls leave the flag false,
        ' which means apply.
        If sender Is PB_Close Then DAT_Preview_Cancel = True
        Me.FadeNow()

    End Sub

    Private Sub Timer_Wait_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Wait.Tick
        ' With DAT_Preview_Timer at 5, the label reads 4, 3, 2, 1, 0, and the fade-out starts on
        ' the fifth tick.
        PRV_TimerClose -= 1
        Label_Timer.Text = "Automatically applied in " & PRV_TimerClose & "s"

        If PRV_TimerClose <= 0 Then
            Timer_Hide.Enabled = True
            Timer_Wait.Enabled = False
        End If

    End Sub

    Private Sub Button_Download_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Download.Click

        ' Stops the countdown so the form no longer closes on its own, and signals that a new
        ' wallpaper should be fetched.
        Timer_Wait.Enabled = False
        PB_Wallpaper.Image = Form_Gallery.PB_Dwl.Image
        Label_Timer.Text = "Downloading new wallpaper..."
        DAT_Preview_Redownload = True

    End Sub

End Class
