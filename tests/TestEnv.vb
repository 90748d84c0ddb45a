' Shared helpers of the tests: the program's forms, its data folder, message boxes and waits.
Friend Module TestEnv

    ''' <summary>The program's default form instances (My.Forms of the program).</summary>
    Public Function Forms() As My_Daily_Wallpaper.My.MyProject.MyForms
        Return My_Daily_Wallpaper.My.MyProject.Forms
    End Function

    ''' <summary>Texts of the message boxes closed by the tests' watcher, oldest first.</summary>
    Public Messages As New List(Of String)
    ''' <summary>The answer the watcher gives to the next message boxes.</summary>
    Public Answer As DialogResult = DialogResult.OK
    Private WithEvents Watcher As Timer

    ''' <summary>Closes every message box that opens while the tests pump messages, keeping its text.</summary>
    Public Sub WatchMessageBoxes()
        Messages.Clear()
        If Watcher Is Nothing Then
            Watcher = New Timer With {.Interval = 50}
            Watcher.Start()
        End If
    End Sub

    Private Sub Watcher_Tick(sender As Object, e As EventArgs) Handles Watcher.Tick
        For Each my_Form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If my_Form.GetType().Name.Contains("MessageBox") AndAlso my_Form.Visible Then
                Dim my_Field = my_Form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(my_Field Is Nothing, my_Form.Text, CStr(my_Field.GetValue(my_Form))))
                my_Form.DialogResult = Answer
                my_Form.Close()
            End If
        Next
    End Sub

    ''' <summary>Pumps messages until the condition holds or the seconds run out; returns the condition.</summary>
    Public Function WaitUntil(my_Condition As Func(Of Boolean), Optional my_Seconds As Double = 10) As Boolean
        Dim my_End As DateTime = Now.AddSeconds(my_Seconds)
        Do Until my_Condition()
            If Now > my_End Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Disposes the tray icon (Mono leaves it out of the form's components, and its finalizer
    ''' hangs the run's end) and every open form, and clears the exit flags.</summary>
    Public Sub CloseAll()
        If Forms().m_Form_Main IsNot Nothing Then Forms().m_Form_Main.NotifyIcon_MDW.Dispose()
        For Each my_Form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            my_Form.Dispose()
        Next
        Forms().Form_Main = Nothing
        PRG_Exit = False
        DAT_Dialog = False
    End Sub

    ''' <summary>Starts from an empty data folder with the given settings and no form open.</summary>
    Public Sub FreshStart(ParamArray my_Settings() As String)
        CloseAll()
        If Directory.Exists(DAT_Path) Then Directory.Delete(DAT_Path, True)
        Directory.CreateDirectory(DAT_Path)
        For i As Integer = 0 To my_Settings.Length - 1 Step 2
            Config_Save(my_Settings(i), my_Settings(i + 1), "", False, False)
        Next
        WatchMessageBoxes()
    End Sub

    ''' <summary>Lines that a stand-in wrote to the log file named by an environment variable.</summary>
    Public Function StubLog(my_Variable As String) As String
        Dim my_File As String = Environment.GetEnvironmentVariable(my_Variable)
        If my_File Is Nothing OrElse Not File.Exists(my_File) Then Return ""
        Return File.ReadAllText(my_File)
    End Function

    ''' <summary>Number of wallpapers the desktop stand-in was given.</summary>
    Public Function Spi() As Integer
        Return StubLog("MDW_USER32_LOG").Split(CChar(vbLf)).Count(Function(l) l.StartsWith("SPI 20 "))
    End Function

    ''' <summary>Clicks a control as the user does (a check box toggles first).</summary>
    Public Sub ClickOn(my_Control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(my_Control, {EventArgs.Empty})
    End Sub

    ''' <summary>Raises a mouse click with the given button on a control.</summary>
    Public Sub MouseClickOn(my_Control As Control, my_Button As MouseButtons)
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(my_Control, {New MouseEventArgs(my_Button, 1, 5, 5, 0)})
    End Sub

    ''' <summary>A folder in the data folder with a blank image for each name.</summary>
    Public Function Image_Folder(ParamArray my_Files() As String) As String
        Dim my_Dir As String = DAT_Path.Replace("\", "/") & "Pics" & Now.Ticks & "/"
        Directory.CreateDirectory(my_Dir)
        For Each my_File As String In my_Files
            Directory.CreateDirectory(Path.GetDirectoryName(my_Dir & my_File))
            Using my_Bitmap As New Bitmap(320, 180)
                my_Bitmap.Save(my_Dir & my_File, Imaging.ImageFormat.Png)
            End Using
        Next
        Return my_Dir
    End Function

End Module

''' <summary>A test of the program's windows: whatever it leaves open is closed after it.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

End Class
