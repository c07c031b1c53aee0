#Region " Compile Options "
Option Explicit On
Option Infer Off
Imports iDump
#End Region

Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports StringTable

Namespace Global.PodTools
''' <summary>
''' Shared helpers and global state; as a module, every member is Shared and visible across the
''' project without qualification.
''' </summary>
Module PodSyncHelper

#Region " Static "

    Public InaktivMin As Boolean = False
    Public WaitingForSave As Boolean = False
    Public PodConnected As Boolean = False
    Public IsUpdatingDualMode As Boolean = False
    ''' <summary>
    ''' Typed Object but starts as a boxed Boolean, so callers comparing it must convert it first.
    ''' </summary>
    Public UnmountPod As Object = False
    Public IsUpdatingHostMode As Boolean = False
    Public ErrorReported As Boolean = False
    Public DebugLogging As Boolean = False
    Public Frm_Start As Boolean = False
    Public QuickUpdate As Boolean = False
    Public TrackListLen As Long = 0
    Public IsFormatting As Object = Nothing
    Public Devices As New List(Of PodLib.IPod)
    Public strPreFPath As Object = Nothing
    Public WritableDevices As New List(Of PodLib.IPod)
    Public destiappList As New List(Of iDump.clsCBODestiPods)
    Public CopyList As New List(Of PodLib.Parsers.iTunesDB.Track)
    Public FirewireIds As New List(Of String)
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 301 slots, indices 0 through 300.
    ''' </summary>
    Public LangStrings As Object = New Object(300) {}
    Public AppPath As Object
    Public strMountPoint2 As Object
    Public Conf2 As Object
    Public IsiTunesInstalled As Boolean = False
    Public DoWrite As Boolean = False
    Public MP3TitleTrackNr As Boolean = False
    Public CmdArgument As Object = ""
    Public DownloadB As Boolean = False
    Public TrackChecker As Boolean = False
    Public InetConnect As Object = Nothing
    Public IPAddress As Object = ""
    Public CurDrive As Object = ""
    Public DiskSizeByteZ As Long = 0
    ''' <summary>
    ''' This is the only flag here that starts True.
    ''' </summary>
    Public JustBooted As Boolean = True

#Region " Shared state "
    Public Curlang As String = ""
    Public LanguageSetting As String = ""
    Public LanguageCode As String = ""
    Public CurrentLanguage As String = ""
    ''' <summary>
    ''' The player the program works with; Nothing until one is loaded.
    ''' </summary>
    Public CurrentDevice As Object = Nothing
    Public TargetDevice As Object = Nothing
    Public DeviceType As String = ""
    Public CachedItems As New List(Of Object)
    Public bEnableDebug As Boolean = False
    Public VerboseLogging As Boolean = False
    Public LogStartup As Boolean = False
    Public DoNotShowAgain As Boolean = False
    Public RetrySearch As Boolean = False
    Public FirstRunDone As Boolean = False
    Public FormClosing As Boolean = False
    Public IsBusy As Boolean = False
    Public IsLoading As Boolean = False
    Public IsCopying As Boolean = False
    Public IsCopyRunning As Boolean = False
    Public MainAC As Boolean = False
    Public SuppressMessages As Boolean = False
    Public MessageCount As Integer = 0
    Public LastMessage As String = ""
    Public FileNamePattern As String = ""
    Public DefaultOutputPath As String = ""
    Public strDestPath As String = ""
    Public ExistingFileAction As String = ""
    Public CoverLookupEnabled As Boolean = False
    Public MB As Long = 50
    Public iRiver As Object = Nothing
    Public bMTPSupport As Boolean = False
    Public g_bAppClosing As Boolean = False
    Public g_bStartupBusy As Boolean = False
    Public g_iTunesPlaylist_DestinationGUID As String = ""
    Public UpdateCheckKey As String = ""
    Public AutoCheckForUpdates As Boolean = False
    Public IsUpdateEntitled As Boolean = False
    ''' <summary>
    ''' The unregistered state: nothing in the program clears these.
    ''' </summary>
    Public ReadOnly TrialMode As Boolean = True
    Public ReadOnly IsLimited As Boolean = True
    Public ReadOnly IsLimitedMode As Boolean = True

    ''' <summary>
    ''' Debug output follows the debug menu, as DebugLogging does.
    ''' </summary>
    Public ReadOnly Property DebugMode As Boolean
        Get
            Return DebugLogging
        End Get
    End Property

    ''' <summary>
    ''' Fills LangStrings from the language file of that name beside the program; returns False
    ''' and keeps the current table when there is no such file.
    ''' </summary>
    Public Function LoadLanguage(ByVal name As String) As Boolean
        Dim sFile As String = System.IO.Path.Combine(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Languages"), name & ".lng")
        If Not System.IO.File.Exists(sFile) Then Return False
        Dim table As Object() = New Object(300) {}
        For Each line As String In System.IO.File.ReadAllLines(sFile)
            Dim eq As Integer = line.IndexOf("="c)
            If eq > 0 Then table(CInt(line.Substring(0, eq))) = line.Substring(eq + 1)
        Next
        LangStrings = table
        Return True
    End Function
#End Region

#Region " Win API "
    ''' <summary>
    ''' Finds a top-level window by its class name and title.
    ''' </summary>
    ''' <param name="name">The name of the Window class to search for.</param>
    ''' <param name="windowTitle">The title (caption) of the window.</param>
    ''' <returns>Returns a handle to the window if the function succeeds. 
    ''' Following is an extract from MSDN: 
    ''' The handle to the window that has the specified class name and 
    ''' window name. If the function fails, the return value is NULL. To 
    ''' get extended error information, call GetLastError.
    ''' </returns>
    ''' <remarks></remarks>
    <DllImport("user32.dll", SetLastError:=True)> _
Private Function FindWindow(ByVal name As String, ByVal windowTitle As String) As IntPtr
    End Function


    ''' <summary>
    ''' This call is used to Show or Hide a Window.
    ''' </summary>
    ''' <param name="windowHandle">The handle of the window for which to show the window, 
    ''' this would be retrieved using the FindWindow call.</param>
    ''' <param name="showFlags">One of the SW_ constants specifying whether to show, 
    ''' hide, restore, maximise, etc.</param>
    ''' <returns><c>true</c> if the method call succeed, otherwise <c>false</c>.</returns>
    ''' <remarks></remarks>
    <DllImport("user32.dll", SetLastError:=True)> _
Private Function ShowWindow(ByVal windowHandle As IntPtr, ByVal showFlags As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Send message to Form window.
    ''' </summary>
    ''' <param name="WindowHandle">Handle of the window to get the message.</param>
    ''' <param name="Message">Message as an integer variable.</param>
    ''' <param name="wParam">Defines the first message parameter.</param>
    ''' <param name="lParam">Defines the second message parameter.</param>
    ''' <returns>Returns an integer.</returns>
    ''' <remarks></remarks>
    <DllImport("user32.dll", CharSet:=CharSet.Auto)> _
Private Function SendMessage(ByVal WindowHandle As IntPtr, ByVal Message As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    Private Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hwnd As Integer, ByRef lpdwProcessId As Integer) As Integer

    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer

    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    Private Declare Function TerminateProcess Lib "kernel32" (ByVal hProcess As Integer, ByVal uExitCode As Integer) As Integer

    ''' <summary>
    ''' The "A" alias binds the ANSI entry point of PostMessage.
    ''' </summary>
    Private Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

#End Region

#End Region

    ''' <summary>
    ''' Builds a path from the temp folder, a looked-up prefix and a new GUID, so each call gives a
    ''' distinct name. No file is created here.
    ''' </summary>
    Public Function NewTempFileName() As String
        Return System.IO.Path.GetTempPath() & StringLookup.GetString(50012) & Guid.NewGuid().ToString()
    End Function

    ''' <summary>
    ''' Each Kill sits in its own Try, so a failure on the first pattern still lets the second run.
    ''' Kill accepts wildcards and throws when nothing matches, which is swallowed here.
    ''' </summary>
    Public Sub DeleteTempFiles()
        Try
            ' Debug.Print is compiled only into builds that define DEBUG.
            Debug.Print(System.IO.Path.GetTempPath())
            Kill(System.IO.Path.GetTempPath() & StringLookup.GetString(50024))
        Catch ex As Exception
        End Try

        Try
            Debug.Print(System.IO.Path.GetTempPath())
            Kill(System.IO.Path.GetTempPath() & StringLookup.GetString(24728))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reports a crash by e-mail and then exits. ex must be an Exception, or the cast before Send
    ''' throws, and nothing here catches it.
    ''' </summary>
    Sub ErrorReport(ByVal ex As Object)
        Dim sDebugFile As String
        Dim g As Long

        ' Application.Exit returns to the caller rather than stopping this method, so a repeated
        ' call still runs the steps below.
        If ErrorReported Then
            Application.Exit()
        End If

        ' Set before reporting, so a call made while a report is under way takes the branch above.
        ErrorReported = True

        PodLib.DebugLogger.LogUnhandledException(StringLookup.GetString(50040))

        Try
            PodLib.DebugLogger.StopLogging()

            ' Gives pending window messages 1000 chances to run after logging stops, before the
            ' report is built.
            For g = 1 To 1000
                Application.DoEvents()
            Next
        Catch ex2 As Exception
        End Try

        ' SpecialFolder.Personal is the user's Documents folder.
        sDebugFile = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & StringLookup.GetString(39432)
        If Not System.IO.File.Exists(sDebugFile) Then
            ' CStr(False) gives the text "False", which replaces the path when the log file is
            ' absent.
            sDebugFile = CStr(False)
        End If

        ' Port 587 with EnableSSL is the usual SMTP submission setup.
        Dim cr As CrashReporterDotNET.ReportCrash = New CrashReporterDotNET.ReportCrash With {
            .DebugLogFile = sDebugFile,
            .FromEmail = StringLookup.GetString(50092),
            .ToEmail = StringLookup.GetString(50092),
            .SmtpHost = StringLookup.GetString(50136),
            .Port = 587,
            .UserName = StringLookup.GetString(50092),
            .Password = StringLookup.GetString(50182),
            .EnableSSL = True}

        cr.Send(CType(ex, Exception))

        Application.Exit()
    End Sub

    ''' <summary>
    ''' Returns 0 on any error, such as a missing file or a bad path, so 0 cannot be told apart from
    ''' an empty file.
    ''' </summary>
    Function GetFileSize(ByVal sFile As Object) As Long
        Dim nFileSize As Long

        Try
            Dim fi As New System.IO.FileInfo(CStr(sFile))

            nFileSize = fi.Length

            Return nFileSize
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Both the class name and the title must match the same looked-up string. If the lookup
    ''' throws, the function ends with its default value, False.
    ''' </summary>
    Public Function IsAppWindowOpen() As Boolean
        Try
            Dim hWnd As IntPtr = FindWindow(StringLookup.GetString(50202), StringLookup.GetString(50202))

            If hWnd <> IntPtr.Zero Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Finds the same window as IsAppWindowOpen and terminates the process that owns it, logging
    ''' each outcome.
    ''' </summary>
    Public Sub KillAppWindow()
        Dim hProcess As Long
        Dim processId As Long

        Try
            Dim hWnd As IntPtr = FindWindow(StringLookup.GetString(50202), StringLookup.GetString(50202))

            If hWnd <> IntPtr.Zero Then
                processId = 0
                ' processId is passed ByRef into an Integer parameter, so VB copies it in and back
                ' out.
                GetWindowThreadProcessId(CInt(hWnd), processId)

                If processId = 0 Then
                    PodLib.DebugLogger.LogUnhandledException(StringLookup.GetString(50218))
                Else
                    ' &H100001 is SYNCHRONIZE (&H100000) combined with PROCESS_TERMINATE (&H1).
                    hProcess = OpenProcess(&H100001, 0, CInt(processId))

                    If hProcess = 0 Then
                        PodLib.DebugLogger.LogUnhandledException(StringLookup.GetString(50284))
                    Else
                        ' TerminateProcess returns zero on failure. The process ends with exit
                        ' code 0.
                        If TerminateProcess(CInt(hProcess), 0) = 0 Then
                            PodLib.DebugLogger.LogUnhandledException(StringLookup.GetString(50358))
                        Else
                            PodLib.DebugLogger.LogUnhandledException(StringLookup.GetString(50412))
                        End If
                    End If
                End If
            End If

            ' Runs on every path. When no window was found or OpenProcess failed, hProcess is
            ' still 0.
            Try
                CloseHandle(CInt(hProcess))
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>                       
    ''' Gets a Value if the File is excluded from interaction.
    ''' </summary>
    ''' <param name="strPath">Path to valid if its excluded.</param>
    Public Function IsExcludedFile(ByVal strPath As Object) As Boolean
        Dim sExcluded As String = String.Empty
        Dim sParts() As String = sExcluded.Split(";"c)

        For i As Integer = 0 To Global.iDump.My.Computer.FileSystem.Drives.Count - 1
            For j As Integer = 0 To sParts.Length - 1
                If sParts(j).Contains(CStr(strPath)) Then
                    Return True
                End If
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' Replaces a series of looked-up strings, ignoring case. With FromFileName set, one of them is
    ''' replaced only from the fourth character on, so the first three stay as they are. Returns
    ''' Nothing if any step throws.
    ''' </summary>
    Public Function CleanFileName(ByVal strString As Object, Optional ByVal FromFileName As Boolean = False, Optional ByVal FromURL As Boolean = False) As String
        Dim strTempString As String
        Dim i As Integer
        Dim X As Integer

        Try
100:        strTempString = Trim(strString)
102:        strTempString = Replace(strTempString, StringLookup.GetString(155872), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
104:        strTempString = Replace(strTempString, StringLookup.GetString(155878), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
106:        strTempString = Replace(strTempString, StringLookup.GetString(155884), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
108:        strTempString = Replace(strTempString, StringLookup.GetString(155890), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
110:        strTempString = Replace(strTempString, StringLookup.GetString(44610), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
112:        strTempString = Replace(strTempString, StringLookup.GetString(155896), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
114:        strTempString = Replace(strTempString, StringLookup.GetString(155902), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
116:        If Not FromFileName Then
118:            strTempString = Replace(strTempString, StringLookup.GetString(43510), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
            Else
120:            For i = 4 To Len(strTempString)
122:                If Mid(strTempString, i, 1) = StringLookup.GetString(43510) Then Mid(strTempString, i, 1) = StringLookup.GetString(48720)
                Next
            End If
124:        strTempString = Replace(strTempString, StringLookup.GetString(155908), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
126:        strTempString = Replace(strTempString, StringLookup.GetString(155914), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
128:        strTempString = Replace(strTempString, StringLookup.GetString(155920), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
130:        strTempString = Replace(strTempString, StringLookup.GetString(155926), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
132:        strTempString = Replace(strTempString, StringLookup.GetString(155932), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
134:        strTempString = Replace(strTempString, StringLookup.GetString(155938), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
136:        strTempString = Replace(strTempString, StringLookup.GetString(40108), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
138:        strTempString = Replace(strTempString, StringLookup.GetString(155944), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
140:        strTempString = Replace(strTempString, StringLookup.GetString(21750), StringLookup.GetString(48720), 1, -1, CompareMethod.Text)
142:        For X = 1 To 10
144:            strTempString = Replace(strTempString, StringLookup.GetString(155950), StringLookup.GetString(24794), 1, -1, CompareMethod.Text)
            Next
            ' In URL mode the two strings are removed outright instead of replaced.
            If Not FromURL Then
146:            strTempString = Replace(strTempString, StringLookup.GetString(24722), StringLookup.GetString(462), 1, -1, CompareMethod.Text)
148:            strTempString = Replace(strTempString, StringLookup.GetString(155958), StringLookup.GetString(462), 1, -1, CompareMethod.Text)
150:            strTempString = Replace(strTempString, StringLookup.GetString(155968), StringLookup.GetString(462), 1, -1, CompareMethod.Text)
152:            strTempString = Replace(strTempString, StringLookup.GetString(155976), StringLookup.GetString(462), 1, -1, CompareMethod.Text)
            Else
                strTempString = Replace(strTempString, StringLookup.GetString(24722), "", 1, -1, CompareMethod.Text)
                strTempString = Replace(strTempString, StringLookup.GetString(462), "", 1, -1, CompareMethod.Text)
            End If
            ' A single Replace pass does not rescan its own output, so the pass is repeated to
            ' catch matches formed by earlier replacements. It always runs 100 times.
            For X = 1 To 100
                strTempString = Replace(strTempString, StringLookup.GetString(155950), StringLookup.GetString(24794), 1, -1, CompareMethod.Text)
            Next
154:        Return strTempString
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns a name only. Unlike Path.GetTempFileName, no file is created.
    ''' </summary>
    Friend Function GetTempFileName() As String
        Return NewTempFileName()
    End Function

    Public Sub FilterFileName(ByVal strFileName As Object, ByVal IsPath As Boolean)
        Dim i As Long
        Dim strTempChar As String

        Try
100:        strFileName = Replace(strFileName, StringLookup.GetString(155872), "")
102:        strFileName = Replace(strFileName, StringLookup.GetString(24722), "")
104:        strFileName = Replace(strFileName, StringLookup.GetString(40108), "")
106:        If Not IsPath Then strFileName = Replace(strFileName, StringLookup.GetString(21750), "")
108:        If Not IsPath Then strFileName = Replace(strFileName, StringLookup.GetString(43510), "")
110:        strFileName = Replace(strFileName, StringLookup.GetString(155896), "")
112:        strFileName = Replace(strFileName, StringLookup.GetString(155902), "")
114:        strFileName = Replace(strFileName, StringLookup.GetString(155944), "")
116:        strFileName = Replace(strFileName, StringLookup.GetString(155884), "")
118:        For i = 1 To Len(CStr(strFileName))
120:            strTempChar = Mid(strFileName, CInt(i), 1)
122:            If Asc(strTempChar) < 32 Then
124:                strFileName = Replace(strFileName, strTempChar, StringLookup.GetString(48720))
126:            End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the parent folder to the console. Only argument errors are handled, and any other
    ''' exception reaches the caller.
    ''' </summary>
    Public Sub ShowParentFolder(ByVal strPath As Object)
        Try
            Dim diParent As System.IO.DirectoryInfo = System.IO.Directory.GetParent(CStr(strPath))
            Console.WriteLine(diParent.FullName)
        Catch ex As ArgumentNullException
            ' ArgumentNullException derives from ArgumentException, so this Catch must stay before
            ' the next one or it would never be reached.
            Console.WriteLine(StringLookup.GetString(156250))
        Catch ex As ArgumentException
            Console.WriteLine(StringLookup.GetString(156304))
        End Try
    End Sub

    ''' <summary>
    ''' Builds hours (0 to 23), minutes and seconds from Now, with each part cut to its last two
    ''' characters after the prefix is added.
    ''' </summary>
    Public Function GetTimeString() As String
        Dim sTime As String = ""
        Dim sHour As String = ""
        Dim sMinute As String = ""
        Dim sSecond As String = ""

        sHour = Right(StringLookup.GetString(23368) & Hour(Now), 2)
        sMinute = Right(StringLookup.GetString(23368) & Minute(Now), 2)
        sSecond = Right(StringLookup.GetString(23368) & Second(Now), 2)

        sTime = sHour & StringLookup.GetString(43510) & sMinute & StringLookup.GetString(43510) & sSecond

        Return sTime
    End Function

End Module
End Namespace
