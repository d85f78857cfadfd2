''' <summary>
''' Drives GetComList through device names that UseDevices writes to a temporary file and names in
''' PNP_DEVICES, so each test sets that variable before the lookup runs. Showing the default FrmMain
''' runs the lookup from its Load handler; with COM1 listed before COM5, COM1 is chosen and Button1
''' turns white. With no match, or with a missing file that makes the lookup throw, AssertOffline
''' checks the gray offline button, the empty Label12 and the cleared SLN_Con_Flg; only the no-match
''' case empties SLN_ComNum.
''' </summary>
Public Class GetComListTests

    Private Shared Sub UseDevices(ParamArray names() As String)
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(path, names)
        Environment.SetEnvironmentVariable("PNP_DEVICES", path)
    End Sub

    <Fact>
    Public Sub OpeningTheMainWindowFindsTheFirstMatchingPort()
        UseDevices("High Definition Audio Device", "Communications Port (COM1)", "USB-SERIAL CH340 (COM5)")
        Using form = My.MyProject.Forms.FrmMain
            form.Show()
            Assert.Equal("COM1", SLN_ComNum)
            Assert.Equal(Color.White, form.Button1.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub NoMatchingDeviceShowsOfflineAndForgetsThePort()
        UseDevices("High Definition Audio Device", "Intel(R) Active Management Technology - SOL (COM3)")
        SLN_ComNum = "COM5"
        SLN_Con_Flg = True
        GetComList()
        AssertOffline()
        Assert.Equal("", SLN_ComNum)
    End Sub

    <Fact>
    Public Sub FailingLookUpShowsOfflineAndKeepsThePort()
        Environment.SetEnvironmentVariable("PNP_DEVICES", IO.Path.Combine(IO.Path.GetTempPath(), "no-such-device-list.txt"))
        SLN_ComNum = "COM5"
        SLN_Con_Flg = True
        GetComList()
        AssertOffline()
        Assert.Equal("COM5", SLN_ComNum)
    End Sub

    Private Shared Sub AssertOffline()
        Dim form = My.MyProject.Forms.FrmMain
        Assert.Equal("online ", form.Button1.Text)
        Assert.Equal(Color.Gray, form.Button1.ForeColor)
        Assert.Equal("", form.Label12.Text)
        Assert.False(SLN_Con_Flg)
    End Sub
End Class
