' Writes a small iTunesDB (the format the PodLib stand-in reads) for test and sample players.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Text
Imports PodLib.Parsers.iTunesDB

Public Module ITunesDbWriter
    ' Track ids are 1-based positions in tracks; playlists go in order (put the master first).
    Public Sub WriteITunesDb(ByVal fileName As String, ByVal tracks As IList(Of Track), ByVal playlists As IList(Of Playlist))
        Dim items As New List(Of Byte())
        For i As Integer = 0 To tracks.Count - 1
            Dim t As Track = tracks(i)
            Dim s As New List(Of Byte())
            For Each kv In {(1, t.Title), (2, t.FilePath.Replace("\"c, ":"c).Replace("/"c, ":"c)), (3, t.Album), (4, t.Artist),
                            (5, t.Genre), (6, t.FileType), (8, t.Comment), (12, t.Composer)}
                If Not String.IsNullOrEmpty(kv.Item2) Then s.Add(Str(kv.Item1, kv.Item2))
            Next
            items.Add(Blk("mhit", &HF4, Cat(s), 12, s.Count, 16, i + 1, 20, 1, 24, &H4D503320, 28, &H100 Or (t.Rating.StarRating * 20 << 24),
                          36, U(t.FileSize), 40, U(t.Length), 44, t.TrackNumber, 48, t.AlbumTrackCount, 52, t.Year, 56, U(t.Bitrate),
                          80, t.PlayCount, 88, U(t.DateLastPlayed.TimeStamp), 92, t.DiscNumber, 96, t.TotalDiscCount, 208, t.MediaType))
        Next
        Dim lists As New List(Of Byte())
        For Each p As Playlist In playlists
            Dim body As New List(Of Byte()) From {Str(1, p.Name)}
            For j As Integer = 0 To p.TrackCount - 1
                Dim pos(19) As Byte
                BitConverter.GetBytes(j + 1).CopyTo(pos, 0)
                body.Add(Blk("mhip", &H4C, Blk("mhod", &H18, pos, 12, 100), 12, 1, 24, tracks.IndexOf(p.Tracks(j)) + 1))
            Next
            lists.Add(Blk("mhyp", &H6C, Cat(body), 12, 1, 16, p.TrackCount, 20, If(p.IsMaster, 1, 0), 28, lists.Count + 1000))
        Next
        Dim db As Byte() = Blk("mhbd", &H68, Cat({Blk("mhsd", &H60, Blk("mhlt", &H5C, Cat(items), 8, items.Count), 12, 1),
                                                  Blk("mhsd", &H60, Blk("mhlp", &H5C, Cat(lists), 8, lists.Count), 12, 2)}),
                               12, 1, 16, &HD, 20, 2, 24, 1)
        File.WriteAllBytes(fileName, db)
    End Sub

    ' A chunk: tag, header length, total length at 8, then Int32 fields given as (offset, value) pairs; body after the header.
    Private Function Blk(ByVal tag As String, ByVal headerLength As Integer, ByVal body As Byte(), ParamArray fields() As Integer) As Byte()
        Dim b(headerLength + body.Length - 1) As Byte
        Encoding.ASCII.GetBytes(tag).CopyTo(b, 0)
        BitConverter.GetBytes(headerLength).CopyTo(b, 4)
        BitConverter.GetBytes(b.Length).CopyTo(b, 8)
        For i As Integer = 0 To fields.Length - 1 Step 2
            BitConverter.GetBytes(fields(i + 1)).CopyTo(b, fields(i))
        Next
        body.CopyTo(b, headerLength)
        Return b
    End Function

    ' A string mhod: position 1 (UTF-16LE), byte length, two zero fields, then the text.
    Private Function Str(ByVal kind As Integer, ByVal text As String) As Byte()
        Dim t As Byte() = Encoding.Unicode.GetBytes(text)
        Dim body(15 + t.Length) As Byte
        BitConverter.GetBytes(1).CopyTo(body, 0)
        BitConverter.GetBytes(t.Length).CopyTo(body, 4)
        t.CopyTo(body, 16)
        Return Blk("mhod", &H18, body, 12, kind)
    End Function

    Private Function U(ByVal v As UInteger) As Integer
        Return BitConverter.ToInt32(BitConverter.GetBytes(v), 0)
    End Function

    Private Function Cat(ByVal parts As IEnumerable(Of Byte())) As Byte()
        Return parts.SelectMany(Function(x) x).ToArray()
    End Function
End Module
