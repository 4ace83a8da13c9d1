''' <summary>
''' The program's jobs, each through its own handlers as the windows join them.
''' </summary>
<TestCaseOrderer("ByName", "Tests")>
Public Class AppTests

    Private Shared Sub Find(radio As runRB, text As String)
        Run(Sub()
                radio.PerformClick()
                WinMain0FormAirportFind0.Text = text
                WinMain0ButtonAirportFind0.PerformClick()
            End Sub)
    End Sub

    Private Shared Function Card() As String
        Return Run(Function() String.Join("|", {WinMain0FormAirportName0, WinMain0FormCodeIATA0, WinMain0FormCodeICAO0, WinMain0FormTimeGMT0, WinMain0FormHSee0,
            WinMain0FormCountry0, WinMain0FormCity0, WinMain0FormCoord0, WinMain0TextRunN10, WinMain0TextRunL10, WinMain0TextRunM10, WinMain0TextRunN40}.Select(Function(l) l.Text)))
    End Function

    ''' <summary>Answers the next request through the proxy with the status and body given.</summary>
    Private Shared Sub ServeOnce(status As String, body As String)
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port)
        Tasks.Task.Run(Sub()
                           Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                               Dim reader As New StreamReader(stream)
                               Do While reader.ReadLine() <> ""
                               Loop
                               Dim answer = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & body)
                               stream.Write(answer, 0, answer.Length)
                           End Using
                           listener.Stop()
                       End Sub)
    End Sub

    <Fact>
    Public Sub Job01_StartPutsTheCaretInTheSearchField()
        WaitFor(Function() WinMain0FormAirportFind0.Focused)
        Assert.True(Run(Function() WinMain0FormAirportFind0.Focused))
        Assert.False(Run(Function() CodeAlg.WinAddEdit0WinAddEdit0.Visible OrElse CodeAlg.WinAbout0WinAbout0.Visible))
    End Sub

    <Fact>
    Public Sub Job02_FindByIataFillsTheCardAndPointsTheMap()
        Find(WinMain0RadioFindIATA0, "SVO")
        Assert.Equal("Шереметьево|SVO|UUEE|+3|192 м.|Россия|Москва|55°58'21'' С.Ш., 37°24'52'' В.Д.|06L/24R|3550 м.|бетон|", Card())
        Assert.Equal("http://airport-data.example/other/avicode/dataload.php?act=2&la=55.9726&lo=37.4146&vo=14", Run(Function() WinMain0Браузер10.Url))
    End Sub

    <Fact>
    Public Sub Job03_FindByIcao()
        Find(WinMain0RadioFindICAO0, "KJFK")
        Assert.Equal("Джон Кеннеди|JFK|KJFK|-5|4 м.|США|Нью-Йорк|40°38'23'' С.Ш., 73°46'44'' З.Д.|04L/22R|3682 м.|асфальт|13R/31L", Card())
    End Sub

    <Fact>
    Public Sub Job04_FindByNameInTheSouthAndWest()
        Find(WinMain0RadioFindAirport0, "Галеан")
        Assert.Equal("Галеан|GIG|SBGL|-3|9 м.|Бразилия|Рио-де-Жанейро|22°48'35'' Ю.Ш., 43°15'2'' З.Д.|10/28|4000 м.|асфальт|", Card())
    End Sub

    <Fact>
    Public Sub Job05_EnterInTheSearchFieldFinds()
        Run(Sub()
                WinMain0RadioFindIATA0.PerformClick()
                WinMain0FormAirportFind0.Text = "LED"
                WinMain0FormAirportFind0_Keydown(WinMain0FormAirportFind0, New KeyEventArgs(Keys.Enter))
            End Sub)
        Assert.StartsWith("Пулково|LED|ULLI|", Card())
    End Sub

    <Fact>
    Public Sub Job06_EmptyFieldRunsNoQueryAndUnknownCodeIsReported()
        Find(WinMain0RadioFindIATA0, "DME")
        Assert.Null(Answer("OK", Sub() Find(WinMain0RadioFindIATA0, "")))
        Assert.True(Run(Function() WinMain0FormAirportFind0.Focused))
        Assert.Equal("DME", Run(Function() CodeAlg.WinMain0Table0.Itemvalue(0, 1)))
        Assert.Equal("Ошибка получения данных", Answer("OK", Sub() Find(WinMain0RadioFindIATA0, "QQQ")))
    End Sub

End Class
