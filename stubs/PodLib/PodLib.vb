' Stand-in for the PodLib iPod library: reads a player folder's iPod_Control/iTunes/iTunesDB.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports PodLib.Exceptions
Imports PodLib.Parsers.iTunesDB

Namespace PodLib
    Public Enum IPodLoadAction
        NoSync
        [ReadOnly]
    End Enum

    Public Enum IPodFamily
        Unknown
        IPod
        IPhone
    End Enum

    Public Class DeviceInfo
        Public Property FirewireId As String = ""
        Public Property Family As IPodFamily
    End Class

    Public Class IPodFileSystem
        Public Property DriveLetter As String
        Public Property FailsafeMode As Boolean
        Public ReadOnly Property IPodControlPath As String
        Public ReadOnly Property ITunesFolderPath As String
        Public ReadOnly Property ITunesDBPath As String
        Public ReadOnly Property ITunesLockPath As String
        Public ReadOnly Property ITunesSDPath As String
        Public ReadOnly Property PlayCountsPath As String
        Public ReadOnly Property PhotoFolderPath As String
        Public ReadOnly Property PhotoDBPath As String
        Sub New(root As String)
            DriveLetter = root.TrimEnd(Path.DirectorySeparatorChar, "/"c, "\"c)
            IPodControlPath = DriveLetter & Path.DirectorySeparatorChar & "iPod_Control"
            ITunesFolderPath = Path.Combine(IPodControlPath, "iTunes")
            ITunesDBPath = Path.Combine(ITunesFolderPath, "iTunesDB")
            ITunesLockPath = Path.Combine(ITunesFolderPath, "iTunesLock")
            ITunesSDPath = Path.Combine(ITunesFolderPath, "iTunesSD")
            PlayCountsPath = Path.Combine(ITunesFolderPath, "Play Counts")
            PhotoFolderPath = DriveLetter & Path.DirectorySeparatorChar & "Photos"
            PhotoDBPath = Path.Combine(PhotoFolderPath, "Photo Database")
        End Sub
        Public ReadOnly Property TotalSize As Long
            Get
                Try
                    Return New DriveInfo(Path.GetPathRoot(Path.GetFullPath(DriveLetter))).TotalSize
                Catch
                    Return 0
                End Try
            End Get
        End Property
        Public Function FileExists(ByVal file As String) As Boolean
            Return IO.File.Exists(file)
        End Function
        Public Sub CopyFileFromDevice(ByVal source As String, ByVal dest As String)
            IO.File.Copy(source, dest, True)
        End Sub
    End Class

    Public Class IPod
        Public Property LoadArtworkToAlbum As Boolean = True
        Public Property HasMediaLibrarySqlite As Boolean
        Public Property IsWritable As Boolean
        Public ReadOnly Property Playlists As New PlaylistCollection
        Public ReadOnly Property Tracks As New TrackCollection
        Public ReadOnly Property DeviceInfo As New DeviceInfo
        Public ReadOnly Property FileSystem As IPodFileSystem

        ' The phone is the folder named by PODLIB_PHONE_DIR.
        Public Shared Function GetConnectedIPhone(ByVal action As IPodLoadAction) As IPod
            Dim dir As String = Environment.GetEnvironmentVariable("PODLIB_PHONE_DIR")
            If String.IsNullOrEmpty(dir) Then Throw New IPodNotFoundException("PODLIB_PHONE_DIR is not set")
            Dim p As IPod = GetiPodByDrive(dir, action, "")
            p.DeviceInfo.Family = IPodFamily.IPhone
            Return p
        End Function

        Public Shared Function GetiPodByDrive(ByVal root As String, ByVal action As IPodLoadAction, ByVal unused As String) As IPod
            Dim p As New IPod(root)
            If Not File.Exists(p.FileSystem.ITunesDBPath) Then Throw New IPodNotFoundException("No iTunesDB at " & p.FileSystem.ITunesDBPath)
            p.IsWritable = action <> IPodLoadAction.ReadOnly
            Dim sysInfo As String = Path.Combine(p.FileSystem.IPodControlPath, "Device", "SysInfo")
            If File.Exists(sysInfo) Then
                p.DeviceInfo.Family = IPodFamily.IPod
                For Each l As String In File.ReadAllLines(sysInfo)
                    If l.StartsWith("FirewireGuid:") Then p.DeviceInfo.FirewireId = l.Substring(13).Trim()
                Next
            End If
            p.Read(File.ReadAllBytes(p.FileSystem.ITunesDBPath))
            Return p
        End Function

        Private Sub New(root As String)
            FileSystem = New IPodFileSystem(root)
        End Sub

        Private Shared Function I32(b() As Byte, o As Integer) As Integer
            Return BitConverter.ToInt32(b, o)
        End Function

        ' mhbd > mhsd (1: mhlt > mhit > mhod strings; 2: mhlp > mhyp > mhod/mhip), little-endian.
        Private Sub Read(b() As Byte)
            If Encoding.ASCII.GetString(b, 0, 4) <> "mhbd" Then Throw New IPodNotFoundException("Not an iTunesDB")
            Dim byId As New Dictionary(Of Integer, Track)
            Dim p As Integer = I32(b, 4)
            For k As Integer = 1 To I32(b, 20)
                Dim kind As Integer = I32(b, p + 12), q As Integer = p + I32(b, p + 4)
                Dim n As Integer = If(kind = 1 OrElse kind = 2, I32(b, q + 8), 0)
                q += I32(b, q + 4)
                For i As Integer = 1 To n
                    If kind = 1 Then
                        Dim t As Track = ReadTrack(b, q)
                        Tracks.Add(t)
                        byId(t.Id) = t
                    ElseIf kind = 2 Then
                        Playlists.Add(ReadPlaylist(b, q, byId))
                    End If
                    q += I32(b, q + 8)
                Next
                p += I32(b, p + 8)
            Next
        End Sub

        Private Shared Function ReadString(b() As Byte, m As Integer) As String
            Dim enc As Encoding = If(I32(b, m + 24) = 2, Encoding.UTF8, Encoding.Unicode)
            Return enc.GetString(b, m + 40, I32(b, m + 28))
        End Function

        Private Shared Function ReadTrack(b() As Byte, q As Integer) As Track
            Dim t As New Track With {.Id = I32(b, q + 16), .FileSize = BitConverter.ToUInt32(b, q + 36), .Length = BitConverter.ToUInt32(b, q + 40),
                .TrackNumber = I32(b, q + 44), .AlbumTrackCount = I32(b, q + 48), .Year = I32(b, q + 52), .Bitrate = BitConverter.ToUInt32(b, q + 56),
                .PlayCount = I32(b, q + 80), .DiscNumber = I32(b, q + 92), .TotalDiscCount = I32(b, q + 96)}
            t.Rating.StarRating = b(q + 31) \ 20
            t.DateLastPlayed.TimeStamp = BitConverter.ToUInt32(b, q + 88)
            Dim hl As Integer = I32(b, q + 4)
            If hl >= &HD4 Then t.MediaType = I32(b, q + 208)
            If hl > 177 Then t.IsVideo = b(q + 177) = 1 OrElse (t.MediaType And &H62) <> 0
            Dim m As Integer = q + hl
            For i As Integer = 1 To I32(b, q + 12)
                Dim s As String = Nothing
                Dim kind As Integer = I32(b, m + 12)
                If kind < 15 OrElse (kind > 17 AndAlso kind < 32) Then s = ReadString(b, m)
                Select Case kind
                    Case 1 : t.Title = s
                    Case 2 : t.FilePath = s.Replace(":"c, Path.DirectorySeparatorChar)
                    Case 3 : t.Album = s
                    Case 4 : t.Artist = s
                    Case 5 : t.Genre = s
                    Case 6 : t.FileType = s
                    Case 8 : t.Comment = s
                    Case 12 : t.Composer = s
                    Case 14 : t.DescriptionText = s
                    Case 22 : t.AlbumArtist = s
                End Select
                m += I32(b, m + 8)
            Next
            Return t
        End Function

        Private Shared Function ReadPlaylist(b() As Byte, q As Integer, byId As Dictionary(Of Integer, Track)) As Playlist
            Dim pl As New Playlist With {.IsMaster = b(q + 20) = 1, .IsPodcastPlaylist = b(q + 42) = 1}
            Dim m As Integer = q + I32(b, q + 4), e As Integer = q + I32(b, q + 8)
            While m < e
                Dim tag As String = Encoding.ASCII.GetString(b, m, 4), kind As Integer = I32(b, m + 12)
                If tag = "mhod" AndAlso kind = 1 Then pl.Name = ReadString(b, m)
                If tag = "mhod" AndAlso kind = 50 Then pl.IsSmartPlaylist = True
                If tag = "mhip" AndAlso byId.ContainsKey(I32(b, m + 24)) Then pl.AddTrack(byId(I32(b, m + 24)))
                m += I32(b, m + 8)
            End While
            Return pl
        End Function
    End Class

    Public Class DebugLogger
        Private Shared w As StreamWriter

        Public Shared Sub StartLogging(ByVal file As String)
            StopLogging()
            SyncLock GetType(DebugLogger)
                w = New StreamWriter(file, True) With {.AutoFlush = True}
            End SyncLock
        End Sub

        Public Shared Sub LogUnhandledException(ByVal text As Object)
            SyncLock GetType(DebugLogger)
                If w IsNot Nothing Then w.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & CStr(text))
            End SyncLock
        End Sub

        Public Shared Sub StopLogging()
            SyncLock GetType(DebugLogger)
                If w IsNot Nothing Then w.Close()
                w = Nothing
            End SyncLock
        End Sub
    End Class

    Public Class PodLib
        ' Phones are reached through the folder in PODLIB_PHONE_DIR; support means it is set.
        Public Shared Function MobileDeviceDLLSupported() As Boolean
            Return Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("PODLIB_PHONE_DIR"))
        End Function
    End Class
End Namespace

Namespace PodLib.Parsers
    Public Class Helpers
        Public Shared Function GetFileSizeString(ByVal size As Long, Optional ByVal decimals As Integer = 2) As String
            Dim units() As String = {"B", "KB", "MB", "GB", "TB"}
            Dim v As Double = size, i As Integer = 0
            While v >= 1024 AndAlso i < 4
                v /= 1024
                i += 1
            End While
            Return Math.Round(v, decimals).ToString() & " " & units(i)
        End Function
    End Class
End Namespace

Namespace PodLib.Parsers.iTunesDB
    Public Class IPodRating
        Public Property StarRating As Integer
    End Class

    Public Class IPodDateTime
        ' Seconds since 1904-01-01, as stored in the iTunesDB.
        Public Property TimeStamp As UInteger
    End Class

    Public Class Track
        Public Property Id As Integer
        Public Property Title As String = ""
        Public Property Artist As String = ""
        Public Property Album As String = ""
        Public Property AlbumArtist As String = ""
        Public Property Genre As String = ""
        Public Property Composer As String = ""
        Public Property Comment As String = ""
        Public Property DescriptionText As String = ""
        Public Property FileType As String = ""
        ' Location under the player folder, e.g. /iPod_Control/Music/F00/X.mp3 (DriveLetter & FilePath).
        Public Property FilePath As String = ""
        Public Property TrackNumber As Integer
        Public Property AlbumTrackCount As Integer
        Public Property DiscNumber As Integer
        Public Property TotalDiscCount As Integer
        Public Property Year As Integer
        Public Property Length As UInteger
        Public Property FileSize As UInteger
        Public Property Bitrate As UInteger
        Public Property PlayCount As Integer
        Public Property MediaType As Integer = 1
        Public Property IsVideo As Boolean
        Public Property Checked As Boolean
        Public ReadOnly Property Rating As New IPodRating
        Public ReadOnly Property DateLastPlayed As New IPodDateTime
        ' No artwork database is read.
        Public ReadOnly Property Artwork As New List(Of Object)
    End Class

    Public Class NewTrack
        Inherits Track
        Public Property Comments As String
            Get
                Return Comment
            End Get
            Set(value As String)
                Comment = value
            End Set
        End Property
        Public Property Manual_file_size As UInteger
            Get
                Return FileSize
            End Get
            Set(value As UInteger)
                FileSize = value
            End Set
        End Property
    End Class

    Public Class TrackCollection
        Inherits List(Of Track)
        Public Overloads Function Add(ByVal t As NewTrack) As Track
            t.Id = If(Count = 0, 1, Me.Max(Function(x) x.Id) + 1)
            MyBase.Add(t)
            Return t
        End Function
    End Class

    Public Class Playlist
        Public Property Name As String = ""
        Public Property IsMaster As Boolean
        Public Property IsPodcastPlaylist As Boolean
        Public Property IsSmartPlaylist As Boolean
        Public ReadOnly Property BindingTrackList As New BindingList(Of Track)
        Public ReadOnly Property Tracks As BindingList(Of Track)
            Get
                Return BindingTrackList
            End Get
        End Property
        Public ReadOnly Property TrackCount As Integer
            Get
                Return BindingTrackList.Count
            End Get
        End Property
        Public Sub AddTrack(ByVal t As Track)
            BindingTrackList.Add(t)
        End Sub
    End Class

    Public Class PlaylistCollection
        Inherits List(Of Playlist)
        Public Overloads Function Add(ByVal name As String) As Playlist
            Dim p As New Playlist With {.Name = name}
            MyBase.Add(p)
            Return p
        End Function
        Public Function GetPlaylistByName(ByVal name As String) As Playlist
            Return Find(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class
End Namespace

Namespace PodLib.Tools
    ' Imported by the program (Imports PodLib.Tools.Mem); it calls no member of it.
    Public Class Mem
    End Class
End Namespace

Namespace PodLib.Exceptions
    Public Class IPodNotFoundException
        Inherits Exception
        Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
