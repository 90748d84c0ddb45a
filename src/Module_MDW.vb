''' <summary>
''' Shared state and helpers for a wallpaper changer. It holds global settings, paths and category
''' and wallpaper records, a key=value settings store with optional TripleDES encryption, logging,
''' HTTP access through one shared proxy, image handling, category layout and random wallpaper
''' picks. Most helpers catch their own exceptions, log them through Update_LOG and return "",
''' Nothing or False, so callers test results rather than catch. Select_Random_Wallpaper fills an
''' STC_Wallpaper with remote URLs and local target paths, WEB_Download fetches a URL into a local
''' file, and Set_Wallpaper renders a local image to a screen-sized BMP and hands it to the desktop.
''' Category entries in MDWcategoriesList pass through Group_Categories_List into Layout_Categories,
''' which builds the panel's controls.
''' </summary>
Public Module Module_MDW

#Region "GLOBALS"

    ''' <summary>
    ''' Renaming it points DAT_Path at a different folder and makes AutoStartup_AddRemove look for a
    ''' different Run value.
    ''' </summary>
    Public PRG_Name As String = "My Daily Wallpaper"
    ''' <summary>
    ''' WEB_CheckUpdate parses this with New Version, so it must stay a dotted number such as "3.2".
    ''' </summary>
    Public PRG_Version As String = "3.2"
    ''' <summary>
    ''' Module fields initialise in declaration order, so this is built once from the two fields
    ''' above, giving "My Daily Wallpaper v3.2"; later changes to them are not reflected.
    ''' </summary>
    Public PRG_Title As String = PRG_Name & " v" & PRG_Version
    Public PRG_Copyright As String = "(C) 2026 My Daily Wallpaper team"
    Public PRG_Loading As Boolean
    Public PRG_Exit As Boolean

    Public WEB_Site_URL As String = "http://www.wallpaper-changer.example"
    Public MDW_Wallpaper_Site_URL As String = "http://www.picture-portal.example"
    Public MDW_Categories_URL As String = MDW_Wallpaper_Site_URL & "/lists/categories.txt"
    Public WEB_Analytics_URL As String = "http://analytics.stats-collector.example/collect"
    ''' <summary>
    ''' Nothing until init_Proxy runs; WEB_Request calls it on first use, and every later request
    ''' shares this proxy.
    ''' </summary>
    Public WEB_Proxy As System.Net.IWebProxy

    Public LBL_GroupBy_Sites As String = "Re-group by: site"
    Public LBL_GroupBy_Category As String = "Re-group by: category"

    ''' <summary>
    ''' Always ends with a backslash, because the paths below and every file name in this module are
    ''' appended to it directly, e.g. DAT_Path &amp; "config.ini".
    ''' </summary>
    Public DAT_Path As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & PRG_Name & "\"
    ''' <summary>
    ''' The DB folder holds removedWall.txt; under Wallpapers each category gets a folder named by
    ''' its ID.
    ''' </summary>
    Public MDW_WallpapersDB_Path As String = DAT_Path & "DB\"
    Public MDW_WallpapersPIC_Path As String = DAT_Path & "Wallpapers\"

    ''' <summary>
    ''' Minimum width in pixels for a list entry to be picked, read from its fourth field; 0 turns
    ''' the filter off.
    ''' </summary>
    Public MDW_WallpaperSize As Integer
    Public MDW_WallpaperCrop As Boolean
    ''' <summary>
    ''' When False, Set_Wallpaper deletes the previous downloaded wallpaper once a new one is set.
    ''' </summary>
    Public MDW_KeepWallpaper As Boolean
    Public MDW_RandomWall As Boolean
    Public MDW_AutoSelect_New_Categories As Boolean
    Public MDW_Show_New_Categories As Boolean
    Public MDW_Disable_Form_Background As Boolean
    Public MDW_GroupBySites As Boolean
    Public MDW_LocalGallery As Boolean
    Public MDW_LocalGallery_SubDIR As Boolean
    Public MDW_LocalGallery_DIR As String = ""
    ''' <summary>
    ''' Starts at DateTime.MinValue, so together with the empty file list the first
    ''' Update_Local_Gallery call always scans.
    ''' </summary>
    Public MDW_LocalGallery_LastUPD As DateTime
    ''' <summary>
    ''' An empty array rather than Nothing, so Length and For Each work before the first scan.
    ''' </summary>
    Public MDW_LocalGallery_FILES() As String = New String() {}

    ''' <summary>
    ''' Controls the "wallpaper changed" balloon in Set_Wallpaper.
    ''' </summary>
    Public DAT_SysTrayMsg As Boolean = True
    Public DAT_TIMER_Autostart As Integer
    Public DAT_TIMER_Wallpaper As Integer
    Public DAT_TIMER_Refresh As Integer
    Public DAT_TIMER_Autoclose As Integer
    Public DAT_Preview_Show As Boolean
    Public DAT_Preview_Timer As Integer = 10
    Public DAT_Preview_Pos As String = "BR"
    Public DAT_Preview_Redownload As Boolean
    Public DAT_Preview_Cancel As Boolean
    Public DAT_Dialog As Boolean
    Public DAT_Bundle_Question_Wait As Boolean
    Public ICON_SysTray_Recreate As Integer
    Public DEBUG_DEV_Review As Boolean
    ''' <summary>
    ''' Holds at most one full-size viewer; ShowFull_Image disposes the old one before making
    ''' another.
    ''' </summary>
    Public FORM_FullImage As Form

    ''' <summary>
    ''' Raw category entries: strings marked with #ck#, #category#, #desc#, #group#, #tag# and
    ''' #row#, read through Parse_Page_Data.
    ''' </summary>
    Public MDWcategoriesList As New ArrayList
    ''' <summary>
    ''' Empty rather than Nothing, so the loop over ticked categories simply finds none.
    ''' </summary>
    Public MDWcatDB() As STC_Category = New STC_Category() {}
    Public MDWrandomWall(4) As STC_Wallpaper
    Public MDWgalleryWall() As STC_Wallpaper
    Public MDW_activeWall As STC_Wallpaper

    ''' <summary>
    ''' Per-user Run key; a value there starts the program at logon.
    ''' </summary>
    Public Const REG_Run_Key As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    ''' <summary>
    ''' One category; Select_Random_Wallpaper reads its wallpaper list either from MDWcategoryURL or
    ''' from MDWcategoryFile.
    ''' </summary>
    Public Structure STC_Category
        Dim MDWcategoryID As String
        Dim MDWcategoryDesc As String
        ''' <summary>
        ''' The #group# of the list entry, or its #desc# when it has none.
        ''' </summary>
        Dim MDWcategoryGroupMain As String
        ''' <summary>
        ''' Local list file, read when MDWcategoryDwlParse is False.
        ''' </summary>
        Dim MDWcategoryFile As String
        ''' <summary>
        ''' Fetched on every pick when MDWcategoryDwlParse is True.
        ''' </summary>
        Dim MDWcategoryURL As String
        ''' <summary>
        ''' Only categories with this set and MDWcategoryDwlDisabled clear take part in random
        ''' picks.
        ''' </summary>
        Dim MDWcategoryDwl As Boolean
        Dim MDWcategoryDwlDisabled As Boolean
        ''' <summary>
        ''' When True, the full image URL doubles as the thumbnail URL.
        ''' </summary>
        Dim MDWcategoryDwlDirect As Boolean
        Dim MDWcategoryDwlParse As Boolean
        Dim MDWcategoryList_Count As Integer
    End Structure

    ''' <summary>
    ''' One chosen wallpaper, filled by Select_Random_Wallpaper from a list entry or from a local
    ''' file.
    ''' </summary>
    Public Structure STC_Wallpaper
        ''' <summary>
        ''' Local path of the full image; for local gallery items it is the source file itself.
        ''' </summary>
        Dim MDW_WallpaperACTIVE As String
        Dim MDW_WallpaperACTIVE_URL As String
        Dim MDW_WallpaperACTIVE_ID As String
        ''' <summary>
        ''' Local thumbnail path: the ID plus "_thumb.jpg" beside the image, or an MD5-named file
        ''' under LocalThumbs for local items.
        ''' </summary>
        Dim MDW_WallpaperACTIVE_Thumb As String
        Dim MDW_WallpaperACTIVE_ThumbURL As String
        Dim MDW_WallpaperACTIVE_Author As String
        Dim MDW_WallpaperACTIVE_AuthorURL As String
        Dim MDW_WallpaperACTIVE_AuthorCategory As String
        ''' <summary>
        ''' "" when a pick succeeded or merely found nothing; otherwise the reason it failed.
        ''' </summary>
        Dim MDW_Wallpaper_Errors As String
    End Structure

    ''' <summary>
    ''' Default key text when encryption callers pass Nothing; changing it leaves values already
    ''' saved undecryptable, and my_Decrypt then yields "".
    ''' </summary>
    Private PRV_Crypt_Key As String = "MDW#settings#key#2026"
    ''' <summary>
    ''' Serialises writes to log files so calls from several threads do not interleave or collide on
    ''' a file.
    ''' </summary>
    Private PRV_Log_Lock As New Object
    Private PRV_Random As New Random

    ''' <summary>
    ''' Win32 SystemParametersInfo; with CharSet.Auto the path string is marshalled in the system's
    ''' native character set.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
    Private Function SystemParametersInfo(ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Integer
    End Function

#End Region

#Region "CONFIG"

    ''' <summary>
    ''' An empty section selects config.ini, any other its own file: section "proxy" gives DAT_Path
    ''' &amp; "config_proxy.ini".
    ''' </summary>
    Private Function Config_File(ByVal my_Section As String) As String
        If my_Section = "" Then Return DAT_Path & "config.ini"
        Return DAT_Path & "config_" & my_Section & ".ini"
    End Function

    ''' <summary>
    ''' Rewrites the key's line in place (the first one; repeats are dropped), appends it when
    ''' new, and drops it with my_Remove.
    ''' </summary>
    Public Sub Config_Save(ByVal my_Key As String, ByVal my_Value As String, ByVal my_Section As String, ByVal my_Remove As Boolean, ByVal my_Encrypt As Boolean)
        ' A failed save is only logged; the caller is not told.
        Try
            Dim tmp_File As String = Config_File(my_Section)
            Dim tmp_Lines As New List(Of String)
            Dim tmp_Done As Boolean = False
            ' Encrypted before the lines are scanned, so the file only ever holds the base64 text;
            ' a failed encryption stores an empty value.
            If my_Encrypt Then my_Value = Module_MDW.my_Encrypt(my_Value, Nothing)
            ' Does nothing when the folder exists; the first save creates DAT_Path.
            IO.Directory.CreateDirectory(DAT_Path)
            If IO.File.Exists(tmp_File) Then
                For Each tmp_Line As String In IO.File.ReadAllLines(tmp_File, System.Text.Encoding.UTF8)
                    ' The "=" in the prefix keeps key "size" from matching a line "sizeX=..."; the
                    ' match is ordinal and case-sensitive.
                    If tmp_Line.StartsWith(my_Key & "=", StringComparison.Ordinal) Then
                        If Not tmp_Done And Not my_Remove Then tmp_Lines.Add(my_Key & "=" & my_Value)
                        ' Set even when removing, so the append after the loop does not add the
                        ' key back.
                        tmp_Done = True
                    Else
                        tmp_Lines.Add(tmp_Line)
                    End If
                Next
            End If
            If Not tmp_Done And Not my_Remove Then tmp_Lines.Add(my_Key & "=" & my_Value)
            ' The whole file is rewritten in UTF-8 on every save, keeping other lines in their
            ' order.
            IO.File.WriteAllLines(tmp_File, tmp_Lines.ToArray(), System.Text.Encoding.UTF8)
        Catch ex As Exception
            Update_LOG("ERROR [Config_Save(" & my_Key & ")] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    Public Function Config_Read(ByVal my_Key As String, ByVal my_Section As String, ByVal my_Decrypt As Boolean) As String
        ' A missing file, a missing key and any error all give "", so callers cannot tell an empty
        ' value from an absent one.
        Try
            Dim tmp_File As String = Config_File(my_Section)
            If Not IO.File.Exists(tmp_File) Then Return ""
            For Each tmp_Line As String In IO.File.ReadAllLines(tmp_File, System.Text.Encoding.UTF8)
                If tmp_Line.StartsWith(my_Key & "=", StringComparison.Ordinal) Then
                    ' The value starts after "key=": for "proxyPort=8080", the key's length 9 plus
                    ' 1 gives Substring(10) = "8080".
                    Dim tmp_Value As String = tmp_Line.Substring(my_Key.Length + 1)
                    ' Empty values skip decryption; anything that does not decrypt comes back as
                    ' "".
                    If my_Decrypt And tmp_Value <> "" Then tmp_Value = Module_MDW.my_Decrypt(tmp_Value, Nothing)
                    Return tmp_Value
                End If
            Next
        Catch ex As Exception
            Update_LOG("ERROR [Config_Read(" & my_Key & ")] [" & ex.Message & "]", False, "", False)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' TripleDES, key = MD5 of the key text (the program's own when Nothing), fixed IV from its
    ''' SHA256: the same text always gives the same base64 string.
    ''' </summary>
    Private Function Crypt_Provider(ByVal my_Key As String) As System.Security.Cryptography.TripleDES
        If my_Key Is Nothing Then my_Key = PRV_Crypt_Key
        Dim tmp_Key As Byte() = System.Text.Encoding.UTF8.GetBytes(my_Key)
        ' Eight bytes match TripleDES's 64-bit block size.
        Dim tmp_IV(7) As Byte
        Array.Copy(System.Security.Cryptography.SHA256.Create().ComputeHash(tmp_Key), tmp_IV, 8)
        Dim tmp_TDES As System.Security.Cryptography.TripleDES = System.Security.Cryptography.TripleDES.Create()
        ' MD5's 16 bytes form a two-key TripleDES key; mode and padding stay at the class
        ' defaults, CBC and PKCS7.
        tmp_TDES.Key = System.Security.Cryptography.MD5.Create().ComputeHash(tmp_Key)
        tmp_TDES.IV = tmp_IV
        Return tmp_TDES
    End Function

    Public Function my_Encrypt(ByVal my_Text As String, ByVal my_Key As String) As String
        ' The UTF-8 bytes are encrypted in one transform and returned as base64; any failure is
        ' logged and gives "".
        Try
            Dim tmp_Data As Byte() = System.Text.Encoding.UTF8.GetBytes(my_Text)
            Using tmp_TDES = Crypt_Provider(my_Key)
                Return Convert.ToBase64String(tmp_TDES.CreateEncryptor().TransformFinalBlock(tmp_Data, 0, tmp_Data.Length))
            End Using
        Catch ex As Exception
            Update_LOG("ERROR [my_Encrypt()] [" & ex.Message & "]", False, "", False)
            Return ""
        End Try
    End Function

    Public Function my_Decrypt(ByVal my_Text As String, ByVal my_Key As String) As String
        ' Inverse of my_Encrypt; bad base64, a different key or bad padding all end in the Catch
        ' and return "" without logging.
        Try
            Dim tmp_Data As Byte() = Convert.FromBase64String(my_Text)
            Using tmp_TDES = Crypt_Provider(my_Key)
                Return System.Text.Encoding.UTF8.GetString(tmp_TDES.CreateDecryptor().TransformFinalBlock(tmp_Data, 0, tmp_Data.Length))
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

#Region "LOG AND MESSAGES"

    Public Sub Update_LOG(ByVal my_Text As String, ByVal my_ShowMsg As Boolean, ByVal my_LogName As String, ByVal my_NewLog As Boolean)
        ' Write errors are swallowed so that logging, called from nearly every Catch here, never
        ' throws back into its caller.
        Try
            Dim tmp_File As String = DAT_Path & "MDW_log.txt"
            If my_LogName <> "" Then
                ' A rooted name is used as given, a relative one is placed under DAT_Path.
                tmp_File = If(IO.Path.IsPathRooted(my_LogName), my_LogName, DAT_Path & my_LogName)
            End If
            SyncLock PRV_Log_Lock
                IO.Directory.CreateDirectory(DAT_Path)
                ' Appends unless my_NewLog, which truncates the file so it starts with this line.
                Using tmp_SW As New IO.StreamWriter(tmp_File, Not my_NewLog)
                    ' Each line starts with the current local date and time in the culture's
                    ' default format.
                    tmp_SW.WriteLine(Now & " " & my_Text)
                End Using
            End SyncLock
        Catch ex As Exception

        End Try
        ' The message box appears even when the file write failed; its own errors are swallowed
        ' too.
        If my_ShowMsg Then
            Try
                my_MsgBox(my_Text, MessageBoxIcon.Exclamation, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub GA_Report_ERR(ByVal my_Event As String)
        Try
            ' Escaping keeps spaces, "&" and "#" in the event text from breaking the query string.
            Dim tmp_URL As String = WEB_Analytics_URL & "?ev=err&t=" & Uri.EscapeDataString(my_Event)
            ' A background thread keeps the caller from waiting on the network and does not hold
            ' the process open at exit; WEB_Get runs silent, so a failed report logs nothing.
            Dim tmp_Thread As New Threading.Thread(Sub() WEB_Get(tmp_URL, False, False, True, False, True, True, ""))
            tmp_Thread.IsBackground = True
            tmp_Thread.Start()
        Catch ex As Exception

        End Try
    End Sub

    Public Function my_MsgBox(ByVal my_Text As String, ByVal my_Icon As MessageBoxIcon, ByVal my_YesNo As Boolean) As DialogResult
        ' Yes or No with my_YesNo, otherwise OK; the caption is always PRG_Name.
        If my_YesNo Then
            Return MessageBox.Show(my_Text, PRG_Name, MessageBoxButtons.YesNo, my_Icon)
        End If
        Return MessageBox.Show(my_Text, PRG_Name, MessageBoxButtons.OK, my_Icon)
    End Function

    Public Sub my_Pause(ByVal my_Seconds As Double)
        ' Waits while pumping the message loop every 10 ms, so windows keep repainting and other
        ' event handlers can run during the pause; zero or negative seconds return at once.
        Dim tmp_End As DateTime = Now.AddSeconds(my_Seconds)
        Do While Now < tmp_End
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Sub show_myForm(ByVal my_Form As Form, ByVal my_Pos As String, ByVal my_Show As Boolean)
        ' Only "C" moves the form, centring it on the primary working area with integer division:
        ' a 400x300 form in a 1920x1040 area lands at (760, 370).
        If my_Pos = "C" Then
            Dim tmp_Area As Rectangle = Screen.PrimaryScreen.WorkingArea
            my_Form.StartPosition = FormStartPosition.Manual
            my_Form.Location = New Point(tmp_Area.X + (tmp_Area.Width - my_Form.Width) \ 2, tmp_Area.Y + (tmp_Area.Height - my_Form.Height) \ 2)
        End If
        If my_Show Then my_Form.Show()
    End Sub

    ''' <summary>
    ''' my_Tags = "start|end": the text between the first start (the last one with my_FromEnd)
    ''' and the next end after it; "" when either is missing.
    ''' </summary>
    Public Function Parse_Page_Data(ByVal my_Data As String, ByVal my_Tags As String, ByVal my_KeepTags As Boolean, ByVal my_FromEnd As Boolean, ByVal my_IgnoreCase As Boolean, ByVal my_Trim As Boolean) As String
        Try
            ' A my_Tags without "|" makes tmp_Tags(1) fail, and the Catch returns "" as for any
            ' other error.
            Dim tmp_Tags() As String = my_Tags.Split("|"c)
            Dim tmp_Cmp As StringComparison = If(my_IgnoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
            ' For "#ck# #desc#Nature# #tag#12#" with tags "#desc#|#", the start is found at
            ' "#desc#" and the next "#" after it closes the value, giving "Nature".
            Dim tmp_Start As Integer = If(my_FromEnd, my_Data.LastIndexOf(tmp_Tags(0), tmp_Cmp), my_Data.IndexOf(tmp_Tags(0), tmp_Cmp))
            If tmp_Start < 0 Then Return ""
            ' The end is searched only after the whole start tag, so an end tag such as "#" cannot
            ' match inside a start tag such as "#group#".
            Dim tmp_End As Integer = my_Data.IndexOf(tmp_Tags(1), tmp_Start + tmp_Tags(0).Length, tmp_Cmp)
            If tmp_End < 0 Then Return ""
            Dim tmp_Result As String
            If my_KeepTags Then
                ' With my_KeepTags the length runs from the start index through the end of the end
                ' tag, so both tags are included.
                tmp_Result = my_Data.Substring(tmp_Start, tmp_End + tmp_Tags(1).Length - tmp_Start)
            Else
                tmp_Result = my_Data.Substring(tmp_Start + tmp_Tags(0).Length, tmp_End - tmp_Start - tmp_Tags(0).Length)
            End If
            If my_Trim Then tmp_Result = tmp_Result.Trim()
            Return tmp_Result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Sub AutoStartup_AddRemove(ByVal my_Menu As ToolStripMenuItem)
        Try
            Using tmp_Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(REG_Run_Key)
                ' A toggle: a missing value is added with the quoted executable path and
                ' "/autostart", and an existing one, whatever it holds, is deleted.
                If tmp_Key.GetValue(PRG_Name) Is Nothing Then
                    tmp_Key.SetValue(PRG_Name, """" & Application.ExecutablePath & """ /autostart")
                Else
                    tmp_Key.DeleteValue(PRG_Name, False)
                End If
                ' Read back from the registry, so the check shows the real state after the toggle.
                my_Menu.Checked = tmp_Key.GetValue(PRG_Name) IsNot Nothing
            End Using
        Catch ex As Exception
            Update_LOG("ERROR [AutoStartup_AddRemove()] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a web page or a folder in the desktop's browser or file manager. Mono on Linux does
    ''' not pass them to xdg-open by itself (Process.Start fails), so there it is asked directly.
    ''' </summary>
    Public Sub my_Open(ByVal my_Target As String)
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' Backslashes become slashes and the quotes keep a path with spaces as one
                ' argument.
                Process.Start("xdg-open", """" & my_Target.Replace("\"c, "/"c) & """")
            Else
                ' The shell opens URLs and folders with their default handler; failures are only
                ' logged.
                Process.Start(my_Target)
            End If
        Catch ex As Exception
            Update_LOG("ERROR [my_Open(" & my_Target & ")] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

#End Region

#Region "WEB"

    Public Sub init_Proxy()
        Try
            ' Only the exact value "Y" selects a manual proxy; anything else, including no
            ' setting, uses the system proxy.
            If Config_Read("proxy", "", False) = "Y" Then
                Dim tmp_Address As String = Config_Read("proxyAddress", "", False)
                ' The port follows a colon: address "proxyhost" and port "8080" give
                ' "proxyhost:8080".
                If Config_Read("proxyPort", "", False) <> "" Then tmp_Address &= ":" & Config_Read("proxyPort", "", False)
                Dim tmp_Proxy As New System.Net.WebProxy(tmp_Address)
                If Config_Read("proxyUser", "", False) <> "" Then
                    ' User name and password are stored encrypted and decrypted here; credentials
                    ' are set only when a user name is saved.
                    tmp_Proxy.Credentials = New System.Net.NetworkCredential(Config_Read("proxyUser", "", True), Config_Read("proxyPassword", "", True))
                End If
                WEB_Proxy = tmp_Proxy
            Else
                WEB_Proxy = System.Net.WebRequest.GetSystemWebProxy()
            End If
        Catch ex As Exception
            Update_LOG("ERROR [init_Proxy()] [" & ex.Message & "]", False, "", False)
            ' Any failure, such as an invalid address, falls back to the system proxy so requests
            ' still have one.
            WEB_Proxy = System.Net.WebRequest.GetSystemWebProxy()
        End Try
    End Sub

    Private Function WEB_Request(ByVal my_URL As String, ByVal my_KeepAlive As Boolean, ByVal my_Authenticate As Boolean, ByVal my_NoCache As Boolean) As System.Net.HttpWebRequest
        ' Runs only while no proxy is set, so later setting changes need an explicit init_Proxy
        ' call.
        If WEB_Proxy Is Nothing Then init_Proxy()
        Dim tmp_Request As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(my_URL), System.Net.HttpWebRequest)
        tmp_Request.Proxy = WEB_Proxy
        tmp_Request.KeepAlive = my_KeepAlive
        ' Requests identify themselves as, e.g., "My Daily Wallpaper/3.2".
        tmp_Request.UserAgent = PRG_Name & "/" & PRG_Version
        ' Sends the signed-in user's default credentials when the server asks.
        If my_Authenticate Then tmp_Request.Credentials = System.Net.CredentialCache.DefaultCredentials
        ' Asks caches and proxies not to answer from a stored copy.
        If my_NoCache Then tmp_Request.Headers.Add("Cache-Control", "no-cache")
        Return tmp_Request
    End Function

    ''' <summary>
    ''' The body as UTF-8 text, or Nothing on any failure (logged unless my_Silent).
    ''' my_IsDownload allows a longer wait.
    ''' </summary>
    Public Function WEB_Get(ByVal my_URL As String, ByVal my_KeepAlive As Boolean, ByVal my_Authenticate As Boolean, ByVal my_AllowRedirect As Boolean, ByVal my_IsDownload As Boolean, ByVal my_NoCache As Boolean, ByVal my_Silent As Boolean, ByVal my_Referer As String) As String
        Try
            Dim tmp_Request As System.Net.HttpWebRequest = WEB_Request(my_URL, my_KeepAlive, my_Authenticate, my_NoCache)
            tmp_Request.AllowAutoRedirect = my_AllowRedirect
            ' Milliseconds: 100 s for downloads, 30 s otherwise.
            tmp_Request.Timeout = If(my_IsDownload, 100000, 30000)
            If my_Referer <> "" Then tmp_Request.Referer = my_Referer
            Using tmp_Response As System.Net.WebResponse = tmp_Request.GetResponse()
                ' Always decoded as UTF-8, whatever charset the server declares.
                Using tmp_Reader As New IO.StreamReader(tmp_Response.GetResponseStream(), System.Text.Encoding.UTF8)
                    Return tmp_Reader.ReadToEnd()
                End Using
            End Using
        Catch ex As Exception
            If Not my_Silent Then Update_LOG("ERROR [WEB_Get(" & my_URL & ")] [" & ex.Message & "]", False, "", False)
            ' Callers must test for Nothing; an empty body returns "".
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Written to my_File &amp; ".part" and moved to my_File once complete. With no progress bar
    ''' it makes no UI call, so worker threads may use it.
    ''' </summary>
    Public Function WEB_Download(ByVal my_URL As String, ByVal my_File As String, ByVal my_KeepAlive As Boolean, ByVal my_ProgressBar As ProgressBar, ByVal my_Authenticate As Boolean, ByVal my_NoCache As Boolean, ByRef my_RetryErr As Boolean, ByRef my_DataRead As Boolean, ByVal my_Silent As Boolean, ByVal my_Overwrite As Boolean) As Byte()
        Dim tmp_Part As String = my_File & ".part"
        ' Reset first, so the caller sees False if the call fails before any data arrives.
        my_RetryErr = False
        my_DataRead = False
        Try
            Dim tmp_Dir As String = Get_Folder(my_File)
            If tmp_Dir <> "" Then IO.Directory.CreateDirectory(tmp_Dir)
            Dim tmp_Request As System.Net.HttpWebRequest = WEB_Request(my_URL, my_KeepAlive, my_Authenticate, my_NoCache)
            Using tmp_Response As System.Net.WebResponse = tmp_Request.GetResponse()
                If my_ProgressBar IsNot Nothing Then
                    my_ProgressBar.Value = 0
                    ' ContentLength is -1 when the server sends none; the bar then keeps its
                    ' previous Maximum and the value is only clamped.
                    If tmp_Response.ContentLength > 0 Then my_ProgressBar.Maximum = CInt(tmp_Response.ContentLength)
                    my_ProgressBar.Visible = True
                    Application.DoEvents()
                End If
                Dim tmp_Buffer(16383) As Byte
                Dim tmp_Read As Integer
                ' Each block goes to both the memory stream and the ".part" file, so the returned
                ' bytes equal the saved file.
                Using tmp_Stream As IO.Stream = tmp_Response.GetResponseStream(), tmp_Memory As New IO.MemoryStream, tmp_FS As New IO.FileStream(tmp_Part, IO.FileMode.Create)
                    Do
                        tmp_Read = tmp_Stream.Read(tmp_Buffer, 0, tmp_Buffer.Length)
                        ' Read returns 0 only at the end of the stream.
                        If tmp_Read <= 0 Then Exit Do
                        tmp_Memory.Write(tmp_Buffer, 0, tmp_Read)
                        tmp_FS.Write(tmp_Buffer, 0, tmp_Read)
                        ' Tells the caller some bytes arrived, even if the transfer fails later.
                        my_DataRead = True
                        If my_ProgressBar IsNot Nothing Then
                            ' Clamped because a Value above Maximum throws.
                            my_ProgressBar.Value = CInt(Math.Min(tmp_Memory.Length, my_ProgressBar.Maximum))
                            Application.DoEvents()
                        End If
                    Loop
                    ' Closed before the move, since an open handle would make File.Move fail.
                    tmp_FS.Close()
                    ' Without my_Overwrite an existing my_File makes the move throw; the Catch
                    ' then removes the part file and returns Nothing.
                    If my_Overwrite AndAlso IO.File.Exists(my_File) Then IO.File.Delete(my_File)
                    IO.File.Move(tmp_Part, my_File)
                    Return tmp_Memory.ToArray()
                End Using
            End Using
        Catch ex As Exception
            ' ProtocolError means the server answered with an HTTP error status such as 404, as
            ' opposed to a network or file failure.
            If TypeOf ex Is System.Net.WebException AndAlso CType(ex, System.Net.WebException).Status = System.Net.WebExceptionStatus.ProtocolError Then
                my_RetryErr = True
            End If
            If Not my_Silent Then Update_LOG("ERROR [WEB_Download(" & my_URL & ")] [" & ex.Message & "]", False, "", False)
            Try
                ' The partial file is removed on any failure; a failed delete is ignored.
                If IO.File.Exists(tmp_Part) Then IO.File.Delete(tmp_Part)
            Catch ex2 As Exception

            End Try
            Return Nothing
        Finally
            ' Runs on success and failure alike, so the bar never stays visible.
            If my_ProgressBar IsNot Nothing Then my_ProgressBar.Visible = False
        End Try
    End Function

    Public Sub WEB_CheckUpdate(ByVal my_Silent As Boolean, ByVal my_NotifyIcon As NotifyIcon)
        Try
            Dim tmp_Data As String = WEB_Get(WEB_Site_URL & "/version.txt", False, False, True, False, True, my_Silent, "")
            Dim tmp_Version As Version = Nothing
            ' Only the first line counts, trimmed of spaces and of a CR before the LF; no answer
            ' or unparsable text is treated as a failed check.
            If tmp_Data Is Nothing OrElse Not Version.TryParse(tmp_Data.Trim().Split(ControlChars.Lf)(0).Trim(), tmp_Version) Then
                If Not my_Silent Then my_MsgBox("Unable to check for updates, please retry later.", MessageBoxIcon.Exclamation, False)
                Exit Sub
            End If
            ' Version compares numerically part by part, so "3.10" is newer than "3.2", which a
            ' string comparison would get wrong.
            If tmp_Version > New Version(PRG_Version) Then
                Dim tmp_Msg As String = "A new version of " & PRG_Name & " (" & tmp_Version.ToString() & ") is available on " & WEB_Site_URL
                ' A silent check speaks only when an update exists, and then through a 5-second
                ' tray balloon if an icon was given.
                If my_Silent Then
                    If my_NotifyIcon IsNot Nothing Then my_NotifyIcon.ShowBalloonTip(5000, PRG_Title, tmp_Msg, ToolTipIcon.Info)
                Else
                    my_MsgBox(tmp_Msg, MessageBoxIcon.Information, False)
                End If
            ElseIf Not my_Silent Then
                my_MsgBox("No update available: you are using the latest version (" & PRG_Version & ").", MessageBoxIcon.Information, False)
            End If
        Catch ex As Exception
            Update_LOG("ERROR [WEB_CheckUpdate()] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' The folder part of a path written with "\" or "/", ending before the last separator.
    ''' </summary>
    Private Function Get_Folder(ByVal my_File As String) As String
        ' Either separator counts: "C:\Pics\a.jpg" gives "C:\Pics" and "pics/a.jpg" gives "pics".
        Dim tmp_Pos As Integer = Math.Max(my_File.LastIndexOf("\"c), my_File.LastIndexOf("/"c))
        ' No separator (-1) or one at position 0 gives "", and callers then skip CreateDirectory.
        If tmp_Pos <= 0 Then Return ""
        Return my_File.Substring(0, tmp_Pos)
    End Function

#End Region

#Region "IMAGES"

    ''' <summary>
    ''' The file is read into memory and copied, so it is never locked (always, whatever my_NoLock).
    ''' </summary>
    Public Function Read_Image(ByVal my_File As String, ByVal my_NoLock As Boolean) As Image
        Try
            ' The bytes are decoded from memory and New Bitmap copies the pixels, so the result
            ' outlives both disposed streams; the caller owns it.
            Using tmp_Memory As New IO.MemoryStream(IO.File.ReadAllBytes(my_File)), tmp_Image As Image = Image.FromStream(tmp_Memory)
                Return New Bitmap(tmp_Image)
            End Using
        Catch ex As Exception
            Update_LOG("ERROR [Read_Image(" & my_File & ")] [" & ex.Message & "]", False, "", False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Saved as JPEG through a stream (the source is already in memory, so it may be my_Dest).
    ''' my_KeepRatio: the image is fitted inside the size, keeping its aspect.
    ''' </summary>
    Public Function Resize_Image(ByVal my_Source As String, ByVal my_Dest As String, ByVal my_Width As Integer, ByVal my_Height As Integer, ByVal my_KeepRatio As Boolean) As Boolean
        Try
            Using tmp_Image As Image = Read_Image(my_Source, True)
                If tmp_Image Is Nothing Then Return False
                If my_KeepRatio Then
                    ' The smaller factor fits both sides: 1600x1200 into 200x200 gives min(0.125,
                    ' 0.1667) = 0.125 and a 200x150 image.
                    Dim tmp_Scale As Double = Math.Min(my_Width / tmp_Image.Width, my_Height / tmp_Image.Height)
                    ' Math.Max keeps a very thin image from rounding to a zero-pixel side.
                    my_Width = Math.Max(1, CInt(tmp_Image.Width * tmp_Scale))
                    my_Height = Math.Max(1, CInt(tmp_Image.Height * tmp_Scale))
                End If
                Using tmp_Bitmap As Bitmap = Resize_Bitmap(tmp_Image, my_Width, my_Height)
                    If tmp_Bitmap Is Nothing Then Return False
                    Dim tmp_Dir As String = Get_Folder(my_Dest)
                    If tmp_Dir <> "" Then IO.Directory.CreateDirectory(tmp_Dir)
                    ' Written aside and moved in, so a reader (the gallery's loader) never meets a
                    ' half-written file.
                    Using tmp_FS As New IO.FileStream(my_Dest & ".tmp", IO.FileMode.Create)
                        ' JPEG whatever my_Dest's extension says.
                        tmp_Bitmap.Save(tmp_FS, Imaging.ImageFormat.Jpeg)
                    End Using
                    ' File.Move will not replace an existing file, hence the delete first.
                    If IO.File.Exists(my_Dest) Then IO.File.Delete(my_Dest)
                    IO.File.Move(my_Dest & ".tmp", my_Dest)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Update_LOG("ERROR [Resize_Image(" & my_Source & ")] [" & ex.Message & "]", False, "", False)
            Return False
        End Try
    End Function

    Public Function Resize_Bitmap(ByVal my_Image As Image, ByVal my_Width As Integer, ByVal my_Height As Integer) As Bitmap
        Try
            ' The caller owns the new bitmap; the image is stretched to exactly this size, with no
            ' ratio kept here.
            Dim tmp_Bitmap As New Bitmap(my_Width, my_Height)
            Using tmp_Graphics As Graphics = Graphics.FromImage(tmp_Bitmap)
                tmp_Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                tmp_Graphics.DrawImage(my_Image, 0, 0, my_Width, my_Height)
            End Using
            Return tmp_Bitmap
        Catch ex As Exception
            ' Zero or negative sizes make the Bitmap constructor throw and end here with Nothing.
            Update_LOG("ERROR [Resize_Bitmap()] [" & ex.Message & "]", False, "", False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' my_Crop True ("Crop 16:9 / stretch 4:3"): an image wider than the screen fills its height
    ''' and is cut equally left and right, any other is stretched to the screen.
    ''' my_Crop False ("Center 16:9 / crop 4:3"): the image fills the screen width and is centred
    ''' vertically, so a wider one gets black bands and a narrower one is cut top and bottom.
    ''' </summary>
    Public Function Set_Wallpaper(ByVal my_File As String, ByVal my_BMP_Name As String, ByVal my_Crop As Boolean) As Boolean
        Try
            ' Bounds covers the whole primary screen, taskbar included, so the BMP matches the
            ' desktop's size.
            Dim tmp_Screen As Rectangle = Screen.PrimaryScreen.Bounds
            ' The path in the system's own form, as the desktop reads it.
            Dim tmp_BMP As String = (DAT_Path & my_BMP_Name).Replace("\"c, IO.Path.DirectorySeparatorChar)
            Using tmp_Image As Image = Read_Image(my_File, True)
                If tmp_Image Is Nothing Then Return False
                Using tmp_Bitmap As New Bitmap(tmp_Screen.Width, tmp_Screen.Height), tmp_Graphics As Graphics = Graphics.FromImage(tmp_Bitmap)
                    ' Black shows wherever the image does not reach.
                    tmp_Graphics.Clear(Color.Black)
                    tmp_Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    ' Ratios compared as Doubles: 2560x1080 (2.37) is wider than a 1920x1080
                    ' screen (1.78).
                    Dim tmp_Wider As Boolean = tmp_Image.Width / tmp_Image.Height > tmp_Screen.Width / tmp_Screen.Height
                    If my_Crop And tmp_Wider Then
                        ' A 2560x1080 image on a 1920x1080 screen keeps width 2560 and is drawn at
                        ' x = (1920 - 2560) \ 2 = -320, so 320 pixels are cut on each side.
                        Dim tmp_Width As Integer = CInt(tmp_Image.Width * tmp_Screen.Height / tmp_Image.Height)
                        tmp_Graphics.DrawImage(tmp_Image, (tmp_Screen.Width - tmp_Width) \ 2, 0, tmp_Width, tmp_Screen.Height)
                    ElseIf my_Crop Then
                        tmp_Graphics.DrawImage(tmp_Image, 0, 0, tmp_Screen.Width, tmp_Screen.Height)
                    Else
                        ' The same image scaled to width 1920 is 1080 * 1920 / 2560 = 810 high and
                        ' drawn at y = 135, leaving 135-pixel black bands.
                        Dim tmp_Height As Integer = CInt(tmp_Image.Height * tmp_Screen.Width / tmp_Image.Width)
                        tmp_Graphics.DrawImage(tmp_Image, 0, (tmp_Screen.Height - tmp_Height) \ 2, tmp_Screen.Width, tmp_Height)
                    End If
                    IO.Directory.CreateDirectory(DAT_Path)
                    Using tmp_FS As New IO.FileStream(tmp_BMP, IO.FileMode.Create)
                        ' The BMP goes to a fixed name under DAT_Path and overwrites the previous
                        ' one.
                        tmp_Bitmap.Save(tmp_FS, Imaging.ImageFormat.Bmp)
                    End Using
                End Using
            End Using
            Using tmp_Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Control Panel\Desktop")
                tmp_Key.SetValue("Wallpaper", tmp_BMP)
                ' Style 2 stretches and tile 0 turns tiling off; the BMP already has the screen's
                ' size, so stretching leaves it as drawn.
                tmp_Key.SetValue("WallpaperStyle", "2")
                tmp_Key.SetValue("TileWallpaper", "0")
            End Using
            ' 20 = SPI_SETDESKWALLPAPER, 3 = SPIF_UPDATEINIFILE Or SPIF_SENDWININICHANGE
            If SystemParametersInfo(20, 0, tmp_BMP, 3) = 0 Then
                Update_LOG("ERROR [Set_Wallpaper(" & my_File & ")] [the desktop refused the wallpaper]", False, "", False)
                Return False
            End If
            ' An unkept download stays while it is the desktop's wallpaper and is removed once another
            ' is set; only a downloaded wallpaper is removed, never an image of the user's own folder.
            Static tmp_Last As String = ""
            ' Paths are compared with "/" turned into "\" and ignoring case.
            If Not MDW_KeepWallpaper AndAlso tmp_Last <> my_File AndAlso tmp_Last.Replace("/", "\").StartsWith(MDW_WallpapersPIC_Path.Replace("/", "\"), StringComparison.OrdinalIgnoreCase) Then
                Try
                    IO.File.Delete(tmp_Last)
                Catch ex As Exception
                    Update_LOG("ERROR [Set_Wallpaper.delete(" & tmp_Last & ")] [" & ex.Message & "]", False, "", False)
                End Try
            End If
            ' With KeepWallpaper on nothing is remembered, so a file set then is never deleted
            ' later; a failed call returns before this and leaves the remembered file unchanged.
            tmp_Last = If(MDW_KeepWallpaper, "", my_File)
            ' Shown only after the desktop accepted the wallpaper.
            If DAT_SysTrayMsg Then Form_Main.NotifyIcon_MDW.ShowBalloonTip(3000, PRG_Title, "The wallpaper was changed", ToolTipIcon.Info)
            Return True
        Catch ex As Exception
            Update_LOG("ERROR [Set_Wallpaper(" & my_File & ")] [" & ex.Message & "]", False, "", False)
            Return False
        End Try
    End Function

    Public Sub ShowFull_Image(ByVal my_File As String, ByVal my_Title As String, ByVal my_FitScreen As Boolean, ByVal my_ShowMenu As Boolean, ByVal my_Owner As Form)
        Try
            ' The previous viewer is disposed before the new image is read, so it is gone even if
            ' that read fails.
            If FORM_FullImage IsNot Nothing Then FORM_FullImage.Dispose()
            FORM_FullImage = Nothing
            Dim tmp_Image As Image = Read_Image(my_File, True)
            If tmp_Image Is Nothing Then Exit Sub
            FORM_FullImage = New Form
            FORM_FullImage.Text = my_Title
            ' The form carries the image's file path in its Tag.
            FORM_FullImage.Tag = my_File
            FORM_FullImage.Icon = Form_Main.Icon
            FORM_FullImage.StartPosition = FormStartPosition.Manual
            Dim tmp_PB As New PictureBox
            tmp_PB.Dock = DockStyle.Fill
            tmp_PB.SizeMode = PictureBoxSizeMode.Zoom
            tmp_PB.Image = tmp_Image
            FORM_FullImage.Controls.Add(tmp_PB)
            Dim tmp_Area As Rectangle = Screen.PrimaryScreen.WorkingArea
            Dim tmp_Scale As Double = 1
            If my_FitScreen Then
                ' The frame around the client area is left out of the room for the image.
                Dim tmp_Frame As Size = FORM_FullImage.Size - FORM_FullImage.ClientSize
                ' Capped at 1, so a small image is never enlarged; a 3840x2160 image with
                ' 1904x1001 of room takes min(0.496, 0.463) = 0.463 and shows at 1780x1001.
                tmp_Scale = Math.Min(1, Math.Min((tmp_Area.Width - tmp_Frame.Width) / tmp_Image.Width, (tmp_Area.Height - tmp_Frame.Height) / tmp_Image.Height))
            End If
            FORM_FullImage.ClientSize = New Size(Math.Max(1, CInt(tmp_Image.Width * tmp_Scale)), Math.Max(1, CInt(tmp_Image.Height * tmp_Scale)))
            ' Centred by its outer size, frame included.
            FORM_FullImage.Location = New Point(tmp_Area.X + (tmp_Area.Width - FORM_FullImage.Width) \ 2, tmp_Area.Y + (tmp_Area.Height - FORM_FullImage.Height) \ 2)
            If my_ShowMenu Then
                FORM_FullImage.ContextMenuStrip = Form_Main.CMS_FullImage
                ' The picture box fills the form, so it needs the menu too.
                tmp_PB.ContextMenuStrip = Form_Main.CMS_FullImage
            End If
            If my_Owner IsNot Nothing Then
                ' With an owner the viewer stays above it and closes with it.
                FORM_FullImage.Show(my_Owner)
            Else
                FORM_FullImage.Show()
            End If
        Catch ex As Exception
            Update_LOG("ERROR [ShowFull_Image(" & my_File & ")] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    Public Sub Copy_Image_to_Clipboard(ByVal my_File As String, ByVal my_Notify As Boolean)
        Try
            ' A failed read gives Nothing, which makes SetImage throw into the Catch, so nothing
            ' is copied and no balloon shows.
            Clipboard.SetImage(Read_Image(my_File, True))
            If my_Notify Then Form_Main.NotifyIcon_MDW.ShowBalloonTip(3000, PRG_Title, "Image copied to clipboard", ToolTipIcon.Info)
        Catch ex As Exception
            Update_LOG("ERROR [Copy_Image_to_Clipboard(" & my_File & ")] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

#End Region

#Region "CATEGORIES"

    ''' <summary>
    ''' The categories list regrouped by category, as the main window and the gallery show it:
    ''' one "#ck#" entry a group (tag "@GROUP:" and the group) under one header, the "DArt: "
    ''' groups and the "#row#" ones in blocks of their own after it.
    ''' </summary>
    Public Function Group_Categories_List(ByVal DEBUG_alsoDisabled As Boolean) As ArrayList
        Dim MDWcategoriesList_res As New ArrayList
        'group by category
        Dim my_DeviantArt_Added As Boolean
        Dim my_NSFW_Added As Boolean
        ' The plain groups' header goes in first; the other two headers are added once, with the
        ' first entry of their block.
        MDWcategoriesList_res.Add("#category# #desc#Various Wallpapers Sites#")
        ' Group names already emitted.
        Dim my_GROUP_HT As New Hashtable
        Dim my_GROUP As String = ""
        Dim my_Item As String = ""
        Dim my_Row_Add As String = ""
        Dim my_Row_Add_End As String = ""
        For Each my_Item In MDWcategoriesList
            ' And binds tighter than Or, so "#ck#" rows are always taken and "#ck.disabled#"
            ' rows only when DEBUG_alsoDisabled is set.
            If my_Item.StartsWith("#ck#") Or my_Item.StartsWith("#ck.disabled#") And DEBUG_alsoDisabled Then
                ' "#ck# #desc#Forests# #group#Nature#" gives "Nature"; with no "#group#" the
                ' description is the group.
                my_GROUP = Parse_Page_Data(my_Item, "#group#|#", False, False, False, True)
                If my_GROUP = "" Then
                    my_GROUP = Parse_Page_Data(my_Item, "#desc#|#", False, False, False, True)
                End If
                ' These entries keep the "#row#" marker, so the layout gives them the wide
                ' two-per-row buttons.
                If my_Item.Contains("#row#") Then
                    my_Row_Add = "#Z_ROW-2# "
                    my_Row_Add_End = " #row#"
                    If my_NSFW_Added = False Then MDWcategoriesList_res.Add("#Z_ROW-1# #category# #desc#Special categories (NSFW)#")
                    my_NSFW_Added = True
                ElseIf my_GROUP.Contains("DArt: ") Then
                    my_Row_Add = "#Y_ROW-2# "
                    my_Row_Add_End = ""
                    If my_DeviantArt_Added = False Then MDWcategoriesList_res.Add("#Y_ROW-1# #category# #desc#DeviantArt#")
                    my_DeviantArt_Added = True
                Else
                    my_Row_Add = ""
                    my_Row_Add_End = ""
                End If
                ' Groups are de-duplicated by name. The first category seen for a group
                ' decides its row prefix.
                If my_GROUP_HT.ContainsKey(my_GROUP) = False Then
                    ' Two categories in group "Nature" yield the single row "#ck# #desc#Nature#
                    ' #tag#@GROUP:Nature#".
                    my_GROUP_HT.Add(my_GROUP, my_GROUP)
                    'add the category
                    MDWcategoriesList_res.Add(my_Row_Add & "#ck# #desc#" & my_GROUP & "# #tag#@GROUP:" & my_GROUP & "#" & my_Row_Add_End)
                End If
            End If
        Next
        ' The Y/Z prefixes only steer the sort. Each header ("-1") sorts ahead of its rows
        ' ("-2"), and the DeviantArt (Y) and NSFW (Z) blocks come after the plain "#ck#" rows.
        ' The prefixes are stripped right after.
        MDWcategoriesList_res.Sort()
        ' The helper prefixes are removed once the sort no longer needs them.
        For index As Integer = 0 To MDWcategoriesList_res.Count - 1
            MDWcategoriesList_res(index) = Replace(MDWcategoriesList_res(index), "#Z_ROW-1# ", "")
            MDWcategoriesList_res(index) = Replace(MDWcategoriesList_res(index), "#Z_ROW-2# ", "")
            MDWcategoriesList_res(index) = Replace(MDWcategoriesList_res(index), "#Y_ROW-1# ", "")
            MDWcategoriesList_res(index) = Replace(MDWcategoriesList_res(index), "#Y_ROW-2# ", "")
        Next
        Return MDWcategoriesList_res
    End Function

    ''' <summary>
    ''' Lays the list out in the panel: a title and a line for each site header, then a row of
    ''' items made by my_New_Item (given the entry's tag) for its entries, "#row#" ones two a row.
    ''' </summary>
    Public Sub Layout_Categories(ByVal my_Panel As Panel, ByVal MDWcategoriesList_res As ArrayList, ByVal DEBUG_alsoDisabled As Boolean, ByVal my_New_Item As Func(Of String, Control))
        ' Disposing a control removes it from the panel, so taking item 0 each time empties the
        ' collection.
        While my_Panel.Controls.Count <> 0
            my_Panel.Controls(0).Dispose()
        End While

        Dim Cat_Desc As String = ""
        Dim Index_Row As Integer = -1
        Dim Index_Page As Integer = 0
        Dim Index_Cols As Integer = -1
        ' Each title adds 13 px and each row 24 px; the position formulas below add fixed gaps of
        ' 2, 8 and 5 px on top.
        Dim Cat_Height As Integer = 13
        Dim Cat_Row As Integer = 24
        ' Lines and the spacer span the panel's width less 34 px.
        Dim Cat_Row_W As Integer = my_Panel.Width - 34
        Dim Cat_Width As Integer = 150
        Dim Cat_Cols As Integer = Math.Floor((my_Panel.Width - 42) / Cat_Width)
        ' With the designer width of 803: Cat_Cols = floor(761 / 150) = 5, and Cat_Width_Multi =
        ' floor((750 + 3) / 2) = 376, so "#row#" buttons go two per row.
        Dim Cat_Width_Multi As Integer = Math.Floor(((Cat_Width * Cat_Cols) + (Cat_Cols - 2)) / 2)
        ' The value 2 serves as the column count for "#row#" buttons.
        Dim Cat_Rows_Title As Integer = 2
        Dim is_Row_Multiple As Boolean = False
        Dim my_Row_First As Boolean = False
        Dim my_Cat_width_temp As Integer
        Dim my_Cat_Cols_Temp As Integer
        For Each Cat_Desc In MDWcategoriesList_res
            ' Same precedence as the grouping loop: disabled titles appear only with
            ' DEBUG_alsoDisabled.
            If Cat_Desc.StartsWith("#category#") Or Cat_Desc.StartsWith("#category.disabled#") And DEBUG_alsoDisabled Then
                ' The next button stays on the row the title just advanced to, and Index_Cols = -1
                ' makes it column 0.
                my_Row_First = True
                Index_Cols = -1
                'category: group
                Index_Row += 1
                'title label cat
                Dim my_Title As New Label
                my_Title.AutoSize = True
                my_Title.BackColor = Color.Transparent
                ' With one button row under the first title, the second title sits at y = 13 + 24
                ' + 2 + 2 + 8 + 8 + 5 = 62.
                my_Title.Location = New Point(31, (Index_Page * Cat_Height) + (Index_Row * Cat_Row) + 2 + (Index_Row * 2) + 8 + (Index_Page * 8) + (Index_Page * 5))
                ' "-" marks titles, lines and the spacer, whereas item controls carry a group or
                ' category tag.
                my_Title.Tag = "-"
                my_Title.Text = Parse_Page_Data(Cat_Desc, "#desc#|#", False, False, False, True)
                'line cat
                Dim my_Line As New Label
                my_Line.Text = ""
                my_Line.AutoSize = False
                my_Line.BorderStyle = BorderStyle.FixedSingle
                my_Line.BackColor = Color.Transparent
                my_Line.Size = New Point(Cat_Row_W, 1)
                my_Line.Tag = "-"
                ' The line sits 7 px below its title's top; BringToFront keeps the title drawn
                ' over it.
                my_Line.Location = New Point(4, 7 + (Index_Page * Cat_Height) + (Index_Row * Cat_Row) + 2 + (Index_Row * 2) + 8 + (Index_Page * 8) + (Index_Page * 5))
                my_Panel.Controls.Add(my_Title)
                my_Panel.Controls.Add(my_Line)

                my_Title.BringToFront()
                ' Counts titles so far; every later position adds per-title spacing from it.
                Index_Page += 1
            ElseIf Cat_Desc.StartsWith("#ck#") Or Cat_Desc.StartsWith("#ck.disabled#") And DEBUG_alsoDisabled Then
                If Cat_Desc.Contains("#row#") Then
                    ' 666 pushes the column past any column count, so the increment below wraps to
                    ' a new row whenever the layout switches between half-width "#row#" buttons
                    ' and normal ones.
                    If is_Row_Multiple = False Then Index_Cols = 666
                    is_Row_Multiple = True
                    my_Cat_width_temp = Cat_Width_Multi
                    my_Cat_Cols_Temp = Cat_Rows_Title
                Else
                    If is_Row_Multiple Then Index_Cols = 666
                    is_Row_Multiple = False
                    my_Cat_width_temp = Cat_Width
                    my_Cat_Cols_Temp = Cat_Cols
                End If
                'new category
                Index_Cols += 1
                ' Both statements after Then run only on wrap; the first button after a title
                ' stays on the title's row, because the title already advanced Index_Row.
                If Index_Cols >= my_Cat_Cols_Temp Then Index_Cols = 0 : If my_Row_First = False Then Index_Row += 1
                my_Row_First = False
                Dim my_Tag As String = Parse_Page_Data(Cat_Desc, "#tag#|#", False, False, False, True)
                ' my_New_Item builds the control from its tag; this method only sizes, places,
                ' labels and adds it.
                Dim my_Item As Control = my_New_Item(my_Tag)
                my_Item.Size = New Point(my_Cat_width_temp, Cat_Row)
                ' Index_Page was already incremented by the title, so the first group sits below
                ' its title: title y = 10, first button y = 13 + 2 + 8 + 5 = 28.
                my_Item.Location = New Point(4 + (Index_Cols * my_Cat_width_temp) + 2 + (Index_Cols * 2), (Index_Page * Cat_Height) + (Index_Row * Cat_Row) + 2 + (Index_Row * 2) + 8 + ((Index_Page - 1) * 8) + (Index_Page * 5))
                ' The tag is either "@GROUP:" plus a group name or a category ID.
                ' Load_Gallery_Category and TSM_Cat_Select_Click branch on that prefix.
                my_Item.Tag = my_Tag
                ' The "DArt: " prefix is dropped from the button text, since the block's own
                ' header already groups them.
                my_Item.Text = Parse_Page_Data(Cat_Desc, "#desc#|#", False, False, False, True).Replace("DArt: ", "")
                ' The check is case-sensitive and reads the shown text.
                If my_Item.Text.Contains("nudity") Then my_Item.BackColor = Color.HotPink
                my_Panel.Controls.Add(my_Item)

            End If
        Next
        ' A borderless 10 px spacer after the last row leaves a margin at the bottom of the
        ' scrolled panel.
        Index_Row += 1
        Dim my_Spacer As New Label
        my_Spacer.Text = ""
        my_Spacer.AutoSize = False
        my_Spacer.BorderStyle = BorderStyle.None
        my_Spacer.BackColor = Color.Transparent
        my_Spacer.Size = New Point(Cat_Row_W, 10)
        my_Spacer.Tag = "-"
        ' Placed one row below the last, so the panel's scroll range reaches 10 px past the final
        ' buttons.
        my_Spacer.Location = New Point(4, 7 + (Index_Page * Cat_Height) + (Index_Row * Cat_Row) + 2 + (Index_Row * 2) + 8 + (Index_Page * 8) + (Index_Page * 5))
        my_Panel.Controls.Add(my_Spacer)
    End Sub

#End Region

#Region "WALLPAPERS"

    ''' <summary>
    ''' Fills my_Wall with a random wallpaper that is not in HT_Loaded, not removed and (when
    ''' MDW_WallpaperSize is set) wide enough, adds its ID to HT_Loaded and returns "!".
    ''' "" when none is left; MDW_Wallpaper_Errors says why when the list could not be read.
    ''' </summary>
    Public Function Select_Random_Wallpaper(ByRef my_Wall As STC_Wallpaper, ByVal my_FromCategory As Boolean, ByVal my_CatIndex As Integer, ByVal HT_Loaded As Hashtable, ByVal my_HT_Removed As Hashtable, ByVal my_Wall_Dir As String, ByVal my_Local As Boolean) As String
        ' A fresh record, so no field survives from a previous pick.
        my_Wall = New STC_Wallpaper
        my_Wall.MDW_Wallpaper_Errors = ""
        Try
            If my_Local Then
                Dim tmp_Files As New List(Of String)
                For Each tmp_File As String In MDW_LocalGallery_FILES
                    ' Local files are keyed in HT_Loaded by full path, so each is offered once per
                    ' table.
                    If Not HT_Loaded.ContainsKey(tmp_File) Then tmp_Files.Add(tmp_File)
                Next
                If tmp_Files.Count = 0 Then Return ""
                Dim tmp_Path As String = tmp_Files(PRV_Random.Next(tmp_Files.Count))
                ' The MD5 of the path gives a 32-hex-digit name, so a file always maps to the same
                ' thumbnail file.
                Dim tmp_Hash As Byte() = System.Security.Cryptography.MD5.Create().ComputeHash(System.Text.Encoding.UTF8.GetBytes(tmp_Path))
                my_Wall.MDW_WallpaperACTIVE = tmp_Path
                my_Wall.MDW_WallpaperACTIVE_URL = tmp_Path
                my_Wall.MDW_WallpaperACTIVE_ThumbURL = tmp_Path
                my_Wall.MDW_WallpaperACTIVE_ID = tmp_Path
                my_Wall.MDW_WallpaperACTIVE_Thumb = DAT_Path & "LocalThumbs\" & BitConverter.ToString(tmp_Hash).Replace("-", "") & ".jpg"
                my_Wall.MDW_WallpaperACTIVE_Author = ""
                my_Wall.MDW_WallpaperACTIVE_AuthorURL = ""
                my_Wall.MDW_WallpaperACTIVE_AuthorCategory = "Local Wallpapers"
                ' The gallery's download threads write their markers there before any file.
                IO.Directory.CreateDirectory(DAT_Path & "LocalThumbs\")
                HT_Loaded(tmp_Path) = tmp_Path
                Return "!"
            End If

            If Not my_FromCategory Then
                Dim tmp_Ticked As New List(Of Integer)
                For tmp_Index As Integer = 0 To MDWcatDB.Length - 1
                    ' Ticked means MDWcategoryDwl set and MDWcategoryDwlDisabled clear.
                    If MDWcatDB(tmp_Index).MDWcategoryDwl And Not MDWcatDB(tmp_Index).MDWcategoryDwlDisabled Then tmp_Ticked.Add(tmp_Index)
                Next
                If tmp_Ticked.Count = 0 Then
                    my_Wall.MDW_Wallpaper_Errors = "No category selected"
                    Return ""
                End If
                ' A category with nothing left (all loaded, removed or too small) gives way to the
                ' other ticked ones, in random order.
                Do While tmp_Ticked.Count > 0
                    my_CatIndex = tmp_Ticked(PRV_Random.Next(tmp_Ticked.Count))
                    tmp_Ticked.Remove(my_CatIndex)
                    ' Each attempt goes through the per-category branch; when all fail the result
                    ' is "" and my_Wall holds what the last attempt left, error text included.
                    If Select_Random_Wallpaper(my_Wall, True, my_CatIndex, HT_Loaded, my_HT_Removed, my_Wall_Dir, False) = "!" Then Return "!"
                Loop
                Return ""
            End If
            ' An index outside MDWcatDB throws; the Catch turns that into an error text and "".
            Dim tmp_Cat As STC_Category = MDWcatDB(my_CatIndex)

            Dim tmp_Data As String
            ' Parse categories fetch their list from the web on every pick; the others read their
            ' local list file.
            If tmp_Cat.MDWcategoryDwlParse Then
                tmp_Data = WEB_Get(tmp_Cat.MDWcategoryURL, False, False, True, False, True, False, "")
            ElseIf IO.File.Exists(tmp_Cat.MDWcategoryFile) Then
                tmp_Data = IO.File.ReadAllText(tmp_Cat.MDWcategoryFile, System.Text.Encoding.UTF8)
            Else
                tmp_Data = Nothing
            End If
            If tmp_Data Is Nothing Then
                my_Wall.MDW_Wallpaper_Errors = "Unable to read the list of the category '" & tmp_Cat.MDWcategoryDesc & "'"
                Return ""
            End If

            ' A ByVal Nothing loads removedWall.txt into a table used for this call only, keyed by
            ' the text before the first "|".
            If my_HT_Removed Is Nothing Then
                my_HT_Removed = New Hashtable
                If IO.File.Exists(MDW_WallpapersDB_Path & "removedWall.txt") Then
                    For Each tmp_Line As String In IO.File.ReadAllLines(MDW_WallpapersDB_Path & "removedWall.txt")
                        my_HT_Removed(tmp_Line.Split("|"c)(0).Trim()) = "del"
                    Next
                End If
            End If

            ' ID|imageURL|thumbURL|width|height|author|authorURL
            Dim tmp_Found As New List(Of String())
            ' Lines split on LF; the Trim below removes a trailing CR.
            For Each tmp_Line As String In tmp_Data.Split(ControlChars.Lf)
                Dim tmp_Fields() As String = tmp_Line.Trim().Split("|"c)
                ' A line with fewer than three fields or no ID is skipped.
                If tmp_Fields.Length < 3 OrElse tmp_Fields(0) = "" Then Continue For
                If my_HT_Removed.ContainsKey(tmp_Fields(0)) Or HT_Loaded.ContainsKey(tmp_Fields(0)) Then Continue For
                ' Val reads a leading number, so a width that is not a number counts as 0: with
                ' MDW_WallpaperSize 1920, "a1|u|t|1600|900" is skipped, and so is a line with no
                ' width field.
                If MDW_WallpaperSize <> 0 AndAlso (tmp_Fields.Length < 4 OrElse Val(tmp_Fields(3)) < MDW_WallpaperSize) Then Continue For
                tmp_Found.Add(tmp_Fields)
            Next
            ' "" with no error text: the list was read but nothing in it qualifies.
            If tmp_Found.Count = 0 Then Return ""

            Dim tmp_Wall() As String = tmp_Found(PRV_Random.Next(tmp_Found.Count))
            If my_Wall_Dir = "" Then my_Wall_Dir = MDW_WallpapersPIC_Path & tmp_Cat.MDWcategoryID & "\"
            ' The file takes the extension of the URL's path, ".jpg" when it has none.
            Dim tmp_Ext As String = tmp_Wall(1).Split("?"c)(0)
            ' "/pics/abc.png?x=1" loses its query and folders to "abc.png" and gives ".png";
            ' "/get?id=5" leaves "get" and falls back to ".jpg".
            tmp_Ext = tmp_Ext.Substring(tmp_Ext.LastIndexOf("/"c) + 1)
            If tmp_Ext.LastIndexOf("."c) < 0 Then
                tmp_Ext = ".jpg"
            Else
                tmp_Ext = tmp_Ext.Substring(tmp_Ext.LastIndexOf("."c))
            End If
            my_Wall.MDW_WallpaperACTIVE_ID = tmp_Wall(0)
            my_Wall.MDW_WallpaperACTIVE_URL = tmp_Wall(1)
            ' Direct categories load the full image as their thumbnail.
            my_Wall.MDW_WallpaperACTIVE_ThumbURL = If(tmp_Cat.MDWcategoryDwlDirect, tmp_Wall(1), tmp_Wall(2))
            ' Author name and link are optional sixth and seventh fields.
            my_Wall.MDW_WallpaperACTIVE_Author = If(tmp_Wall.Length > 5, tmp_Wall(5), "")
            my_Wall.MDW_WallpaperACTIVE_AuthorURL = If(tmp_Wall.Length > 6, tmp_Wall(6), "")
            my_Wall.MDW_WallpaperACTIVE_AuthorCategory = tmp_Cat.MDWcategoryDesc
            ' Files are named by ID: ID "a1" in category "7" becomes Wallpapers\7\a1.jpg with
            ' a1_thumb.jpg beside it.
            my_Wall.MDW_WallpaperACTIVE = my_Wall_Dir & tmp_Wall(0) & tmp_Ext
            my_Wall.MDW_WallpaperACTIVE_Thumb = my_Wall_Dir & tmp_Wall(0) & "_thumb.jpg"
            IO.Directory.CreateDirectory(my_Wall_Dir)
            ' Marking the ID keeps the same entry from being picked again with this table.
            HT_Loaded(tmp_Wall(0)) = tmp_Wall(0)
            Return "!"
        Catch ex As Exception
            Update_LOG("ERROR [Select_Random_Wallpaper()] [" & ex.Message & "]", False, "", False)
            my_Wall.MDW_Wallpaper_Errors = ex.Message
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Rescans MDW_LocalGallery_DIR when forced, when nothing is loaded or when the last scan is
    ''' 10 minutes old or more.
    ''' </summary>
    Public Function Update_Local_Gallery(ByVal my_Force As Boolean) As Boolean
        ' An empty folder leaves the list empty, so every call rescans until images appear.
        If Not my_Force AndAlso MDW_LocalGallery_FILES.Length > 0 AndAlso MDW_LocalGallery_LastUPD > Now.AddMinutes(-10) Then Return True
        Try
            Dim tmp_Option As IO.SearchOption = If(MDW_LocalGallery_SubDIR, IO.SearchOption.AllDirectories, IO.SearchOption.TopDirectoryOnly)
            Dim tmp_Files As New List(Of String)
            ' A missing or unreadable folder throws; the Catch then keeps the previous list and
            ' scan time and returns False.
            For Each tmp_File As String In IO.Directory.GetFiles(MDW_LocalGallery_DIR, "*", tmp_Option)
                ' The extension test ignores case.
                Select Case IO.Path.GetExtension(tmp_File).ToLowerInvariant()
                    Case ".jpg", ".jpeg", ".png", ".bmp", ".gif"
                        tmp_Files.Add(tmp_File)
                End Select
            Next
            ' The shared list is replaced whole, never filled in place.
            MDW_LocalGallery_FILES = tmp_Files.ToArray()
            MDW_LocalGallery_LastUPD = Now
            Form_Main.Label_Local_Walls_Count.Text = "Total local wallpapers: " & MDW_LocalGallery_FILES.Length
            Return True
        Catch ex As Exception
            Update_LOG("ERROR [Update_Local_Gallery(" & MDW_LocalGallery_DIR & ")] [" & ex.Message & "]", False, "", False)
            Return False
        End Try
    End Function

#End Region

End Module

''' <summary>
''' Pairs a value with the text shown for it; list and combo controls display an item through
''' ToString, so users see my_text while code reads back my_value.
''' </summary>
Public Class Class_AddDataItem

    Public my_value As Object
    Public my_text As String

    Public Sub New(ByVal my_value As Object, ByVal my_text As String)
        Me.my_value = my_value
        Me.my_text = my_text
    End Sub

    Public Overrides Function ToString() As String
        Return my_text
    End Function

End Class
