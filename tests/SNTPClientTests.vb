Imports System.Globalization

''' <summary>
''' Needs the local SNTP server (servers/chrony.conf) answering on 127.0.0.1:123.
''' </summary>
Public Class SNTPClientTests

    Private Shared Function Field(ByVal sText As String, ByVal sName As String) As String
        ' Single needs exactly one line with the "Name: " prefix and throws otherwise; "Mode:
        ' Server" with sName "Mode" skips 6 characters, leaving "Server".
        Dim sLine As String = sText.Split(New String() {Environment.NewLine}, StringSplitOptions.None).Single(Function(l) l.StartsWith(sName & ": "))
        Return sLine.Substring(sName.Length + 2)
    End Function

    <Fact()> _
    Public Sub GetTimeOnForm1ShowsTheLocalServersTransmitTime()
        Using f As TestWinControl.Form1 = ShowForm()
            Assert.True(Cytetix.SNTPClient.TimeServers.Length >= 2)
            f.TabControl1.SelectedTab = f.tbpOther
            f.lstTimeServer.Text = "localhost"
            f.btnGetTime.PerformClick()
            ' The button is disabled while the request is running and enabled again when it ends,
            ' which the wait allows 15 seconds for.
            Assert.False(f.btnGetTime.Enabled)
            Assert.True(WaitFor(Function() f.btnGetTime.Enabled, 15000))

            Dim dtTransmit As DateTime = DateTime.ParseExact(Field(f.txtTime.Text, "Transmit Timestamp"), "yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
            ' The server's transmit time, read as local time, must be within a minute of this
            ' machine's clock.
            Assert.InRange((dtTransmit - DateTime.Now).TotalSeconds, -60, 60)
        End Using
    End Sub

    <Fact()> _
    Public Sub ReplyOfTheLocalServerIsValidAndReadField()
        Dim client As New Cytetix.SNTPClient("localhost")
        client.Connect(False)
        Assert.True(client.IsResponseValid())

        Dim sText As String = client.ToString()
        Assert.Equal("Server", Field(sText, "Mode"))
        Assert.Equal("10 (secondary reference)", Field(sText, "Stratum"))
        ' The unit suffix is removed before parsing; Double.Parse uses the current culture.
        Dim dDelay As Double = Double.Parse(Field(sText, "Round-trip Delay").Replace(" ms", ""))
        Assert.InRange(dDelay, -1.0, 1000.0)
        Dim dOffset As Double = Double.Parse(Field(sText, "Local Clock Offset").Replace(" ms", ""))
        Assert.InRange(dOffset, -1000.0, 1000.0)
    End Sub

    <Fact()> _
    Public Sub NameWithNoServerBehindItIsNotValidAndDoesNotThrow()
        ' .invalid is a reserved top-level domain, so the name never resolves; Connect must return
        ' quietly with an invalid reply.
        Dim client As New Cytetix.SNTPClient("no-such-host.invalid")
        client.Connect(False)
        Assert.False(client.IsResponseValid())
    End Sub

End Class
