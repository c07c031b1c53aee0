Imports System.IO
Imports PodTools
Imports StringTable

<CollectionDefinition("Forms", DisableParallelization:=True)>
Public Class FormsCollection
End Class

''' <summary>
''' Starts the program's main window on the sample player, as the start command does.
''' </summary>
Public Module Harness

    Public ReadOnly Property RepoRoot As String
        Get
            Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until Directory.Exists(Path.Combine(d.FullName, "stubs", "SamplePlayer"))
                d = d.Parent
            Loop
            Return d.FullName
        End Get
    End Property

    Public Sub Pump(ByVal milliseconds As Integer)
        Dim sw = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Function StartMainWindow() As iDump.frmStart
        Environment.SetEnvironmentVariable("PODLIB_PHONE_DIR", Path.Combine(RepoRoot, "stubs", "SamplePlayer"))
        ' A language already chosen, so the first-run window stays closed.
        SaveSetting(StringLookup.GetString(988), StringLookup.GetString(1002), StringLookup.GetString(1022), "English")
        Dim frm = iDump.My.MyProject.Forms.frmStart
        If Not frm.Visible Then frm.Show()
        Dim sw = Stopwatch.StartNew()
        Do While frm.olvSongs.Items.Count = 0 AndAlso sw.ElapsedMilliseconds < 20000
            Pump(100)
        Loop
        Return frm
    End Function

End Module
