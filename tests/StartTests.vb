Imports PodTools
Imports StringTable

<Collection("Forms")>
Public Class StartTests

    <Fact>
    Public Sub StartListsTheSamplePlayersSongs()
        Dim frm = Harness.StartMainWindow()
        Assert.Equal(5, frm.olvSongs.Items.Count)
        Assert.Equal("Sample Player", frm.cboiDevices.Text)
        Assert.Equal(4, frm.cboPlaylists.Items.Count)
    End Sub

End Class
