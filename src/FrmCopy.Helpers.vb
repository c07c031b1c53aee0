Imports System.IO
Imports PodTools

' The copy window's start, timers, Cancel and the small file and time helpers CopySelectedTracks calls.
Partial Public Class FrmCopy
    Inherits Form

    Private Sub FrmCopy_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        AddHandler TmrStart.Tick, AddressOf CopySelectedTracks
        AddHandler TmrTimer1.Tick, AddressOf WaitForBarToFill
        AddHandler LinkLabel1.LinkClicked, AddressOf OnCoverLinkClicked
        AddHandler audioSoundRecorder1.RecordingPerc, AddressOf OnRecordingProgress
        MakeErrorList()
        TmrStart.Enabled = True
    End Sub

    ' While the run goes, asks it to stop after the current song; afterwards closes the window.
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        If PodSyncHelper.IsCopying Then _cancelRequested = True Else Close()
    End Sub

    Private Sub WriteToConsole(ByVal text As String)
        Console.WriteLine(text)
    End Sub

    Private Sub PrintDebug(ByVal text As String)
        Debug.Print(text)
    End Sub

    Private Sub Pause(ByVal ms As Integer)
        Threading.Thread.Sleep(ms)
    End Sub

    Private Function GetCurrentTime() As Date
        Return Now
    End Function

    Private Function GetSecondOfTime(ByVal t As Date) As Long
        Return Second(t)
    End Function

    Private Function ReadEnvironmentVariable(ByVal name As String) As Object
        Return Environment.GetEnvironmentVariable(name)
    End Function

    Private Function GetTempFolder() As String
        Return Path.GetTempPath()
    End Function

    Private Sub CreateFolder(ByVal folder As String)
        Directory.CreateDirectory(folder)
    End Sub

    Private Sub CopyFile(ByVal source As String, ByVal target As String)
        File.Copy(source, target, True)
    End Sub

    Private Sub DeleteFile(ByVal file As String)
        IO.File.Delete(file)
    End Sub

    ' Kill takes wildcards, as DeleteTempFiles uses it on the same temp name.
    Private Sub KillFile(ByVal pattern As String)
        Kill(pattern)
    End Sub
End Class
