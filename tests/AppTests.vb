''' <summary>
''' The program's jobs, each through its own handlers as the windows join them.
''' </summary>
<TestCaseOrderer("ByName", "Tests")>
Public Class AppTests

    ''' <summary>
    ''' Picks the search mode by clicking its radio button before typing, so the text is read in
    ''' that mode; all three steps run on the program's thread through Run.
    ''' </summary>
    Private Shared Sub Find(radio As runRB, text As String)
        Run(Sub()
                radio.PerformClick()
                WinMain0FormAirportFind0.Text = text
                WinMain0ButtonAirportFind0.PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' Joins twelve labels with "|" in a fixed order; empty labels still take a slot, so a card
    ''' ending in "|" means its last label is empty.
    ''' </summary>
    Private Shared Function Card() As String
        Return Run(Function() String.Join("|", {WinMain0FormAirportName0, WinMain0FormCodeIATA0, WinMain0FormCodeICAO0, WinMain0FormTimeGMT0, WinMain0FormHSee0,
            WinMain0FormCountry0, WinMain0FormCity0, WinMain0FormCoord0, WinMain0TextRunN10, WinMain0TextRunL10, WinMain0TextRunM10, WinMain0TextRunN40}.Select(Function(l) l.Text)))
    End Function

    ''' <summary>Puts a program first on PATH that writes its arguments to the file it returns.</summary>
    Private Shared Function Recorder(program As String) As String
        ' A fresh randomly named folder, so no earlier recorder or file is reused.
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim opened = Path.Combine(folder, "opened")
        ' The script writes all its arguments as one line into "opened"; tests wait until that
        ' file exists and is non-empty.
        File.WriteAllText(Path.Combine(folder, program), "#!/bin/sh" & vbLf & "echo ""$@"" > " & opened & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(folder, program)).WaitForExit()
        ' Prepending with ":" puts the recorder ahead of any real program of that name. The change
        ' lasts for the rest of the test run.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return opened
    End Function

    ''' <summary>Answers the next request through the proxy with the status and body given.</summary>
    Private Shared Sub ServeOnce(status As String, body As String)
        ' Port 0 lets the system pick a free port, which is then read back from LocalEndpoint.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' The program's web requests go through the default proxy, so they reach this listener
        ' instead of the network.
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port)
        Tasks.Task.Run(Sub()
                           Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                               Dim reader As New StreamReader(stream)
                               ' The request line and headers are skipped up to the blank line;
                               ' whatever was asked, the same answer is sent.
                               Do While reader.ReadLine() <> ""
                               Loop
                               Dim answer = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & body)
                               stream.Write(answer, 0, answer.Length)
                           End Using
                           ' Stopping after one connection means only the next request is
                           ' answered.
                           listener.Stop()
                       End Sub)
    End Sub

    <Fact>
    Public Sub Job01_StartPutsTheCaretInTheSearchField()
        ' Focus may arrive after Start returns, so this waits before asserting.
        WaitFor(Function() WinMain0FormAirportFind0.Focused)
        Assert.True(Run(Function() WinMain0FormAirportFind0.Focused))
        Assert.False(Run(Function() CodeAlg.WinAddEdit0WinAddEdit0.Visible OrElse CodeAlg.WinAbout0WinAbout0.Visible))
    End Sub

    <Fact>
    Public Sub Job02_FindByIataFillsTheCardAndPointsTheMap()
        Find(WinMain0RadioFindIATA0, "SVO")
        ' The coordinates are traced from 55.9726: 0.9726 × 60 = 58.356 gives 58', and 0.356 × 60
        ' ≈ 21 gives 21''.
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
        ' The name search is run for two airports, checking both southern latitude (Ю.Ш.) and
        ' western longitude (З.Д.).
        Find(WinMain0RadioFindAirport0, "Галеан")
        Assert.Equal("Галеан|GIG|SBGL|-3|9 м.|Бразилия|Рио-де-Жанейро|22°48'35'' Ю.Ш., 43°15'2'' З.Д.|10/28|4000 м.|асфальт|", Card())
        Find(WinMain0RadioFindAirport0, "Хитроу")
        Assert.Equal("51°28'12'' С.Ш., 0°27'15'' З.Д.", Run(Function() WinMain0FormCoord0.Text))
    End Sub

    <Fact>
    Public Sub Job05_EnterInTheSearchFieldFinds()
        Run(Sub()
                WinMain0RadioFindIATA0.PerformClick()
                WinMain0FormAirportFind0.Text = "LED"
                ' The KeyDown handler is called directly with Enter, standing in for the search
                ' button.
                WinMain0FormAirportFind0_Keydown(WinMain0FormAirportFind0, New KeyEventArgs(Keys.Enter))
            End Sub)
        Assert.StartsWith("Пулково|LED|ULLI|", Card())
    End Sub

    <Fact>
    Public Sub Job06_EmptyFieldRunsNoQueryAndUnknownCodeIsReported()
        Find(WinMain0RadioFindIATA0, "DME")
        ' An empty field shows no message, so Answer returns Nothing. The focus stays in the field
        ' and the table keeps the previous DME row.
        Assert.Null(Answer("OK", Sub() Find(WinMain0RadioFindIATA0, "")))
        Assert.True(Run(Function() WinMain0FormAirportFind0.Focused))
        Assert.Equal("DME", Run(Function() CodeAlg.WinMain0Table0.Itemvalue(0, 1)))
        Assert.Equal("Ошибка получения данных", Answer("OK", Sub() Find(WinMain0RadioFindIATA0, "QQQ")))
    End Sub

    Private Const Report As String = "Moscow / Sheremetyevo, Russia (UUEE)" & vbLf & "Dec 16, 2026 - 09:30 AM EST / 2026.12.16 1430 UTC" & vbLf &
        "Wind: from the NW (320 degrees) at 18 MPH (16 KT):0" & vbLf & "Temperature: 23 F (-5 C)" & vbLf & "Windchill: 10 F (-12 C):1" & vbLf &
        "Dew Point: 19 F (-7 C)" & vbLf & "Relative Humidity: 84%" & vbLf & "Pressure (altimeter): 30.00 in. Hg (1016 hPa)" & vbLf

    <Fact>
    Public Sub Job07_NotFoundAnswerLeavesTheWeatherAsItWas()
        ' ByName orders by ordinal name, so this Job07 ("N") runs before the other Job07 ("W").
        ' The temperature label is therefore still empty from any earlier answer.
        ServeOnce("404 Not Found", "")
        Find(WinMain0RadioFindIATA0, "DME")
        ' The request runs apart from the test's steps, so the result code is polled until the 404
        ' arrives.
        WaitFor(Function() WinMain0Интернет10.Resultcode = "404")
        Assert.Equal("404", Run(Function() WinMain0Интернет10.Resultcode))
        Assert.Equal("", Run(Function() WinMain0FormTemp0.Text))
    End Sub

    <Fact>
    Public Sub Job07_WeatherAnswerIsSavedShownAndRead()
        ServeOnce("200 OK", Report)
        Find(WinMain0RadioFindIATA0, "SVO")
        WaitFor(Function() WinMain0FormTime0.Text <> "")
        ' The expected values follow from Report: 1016 hPa × 0.75006 ≈ 762 mm Hg, 16 KT × 0.5144 ≈
        ' 8 m/s, and NW is shown as СЗ.
        Assert.Equal("-5°C|-7°C|84%|762 мм. рт.ст.|СЗ, 8 м/с|16.12.2026|14:30 UTC|-12°C", Run(Function() String.Join("|",
            {WinMain0FormTemp0, WinMain0FormTRosy0, CodeAlg.WinMain0FormVla0, CodeAlg.WinMain0FormDavl0, WinMain0FormVeter0, WinMain0FormDate0, WinMain0FormTime0, CodeAlg.WinMain0Надпись20}.Select(Function(l) l.Text))))
        ' The raw answer is saved byte for byte, trailing line feed included. The text box is
        ' compared trimmed.
        Assert.Equal(Report, File.ReadAllText(FullPath("\data\weather.txt")))
        Assert.Equal(Report.Trim(), Run(Function() CodeAlg.WinMain0Текстовый_документ10.Text.Trim()))
    End Sub

    <Fact>
    Public Sub Job09_DeleteRemovesTheAirportOnlyAfterYes()
        Find(WinMain0RadioFindIATA0, "CDG")
        ' Answering No must keep the airport, which the next search confirms.
        Assert.Equal("Удалить аэропорт?", Answer("No", Sub() CodeAlg.WinMain0MainMenuEditDel0.PerformClick()))
        Find(WinMain0RadioFindIATA0, "CDG")
        Assert.StartsWith("Шарль-де-Голль|CDG|", Card())
        Answer("Yes", Sub() CodeAlg.WinMain0MainMenuEditDel0.PerformClick())
        ' After Yes, searching the same code gives the not-found message.
        Assert.Equal("Ошибка получения данных", Answer("OK", Sub() Find(WinMain0RadioFindIATA0, "CDG")))
    End Sub

    <Fact>
    Public Sub Job10_AddedAirportIsFound()
        Run(Sub()
                CodeAlg.WinMain0MainMenuEditAdd0.PerformClick()
                Dim typed = {CodeAlg.WinAddEdit0FormAirPort0, CodeAlg.WinAddEdit0FormIATA0, CodeAlg.WinAddEdit0FormICAO0, CodeAlg.WinAddEdit0FormISO0,
                    CodeAlg.WinAddEdit0FormCountry0, CodeAlg.WinAddEdit0FormCity0, CodeAlg.WinAddEdit0FormGMT0, CodeAlg.WinAddEdit0FormSee0,
                    CodeAlg.WinAddEdit0FormLatitude0, CodeAlg.WinAddEdit0FormLongitude0, CodeAlg.WinAddEdit0FormRunN10, CodeAlg.WinAddEdit0FormRunL10, CodeAlg.WinAddEdit0FormRunM10}
                ' The codes and country are typed in lower case; the card shows VKO and UUWW, and
                ' the table holds RU.
                Dim values = {"Внуково", "vko", "uuww", "ru", "Россия", "Москва", "+3", "209", "55.5915", "37.2615", "01/19", "3060", "бетон"}
                For n = 0 To typed.Length - 1
                    ' Each field is focused before its text is set, as a user moving through the
                    ' form would.
                    typed(n).Focus()
                    typed(n).Text = values(n)
                Next
                CodeAlg.WinAddEdit0ButtonAddEdit0.PerformClick()
            End Sub)
        Assert.False(Run(Function() CodeAlg.WinAddEdit0WinAddEdit0.Visible))
        Find(WinMain0RadioFindIATA0, "VKO")
        ' 55.5915 gives 0.5915 × 60 = 35.49, so 35', then 0.49 × 60 ≈ 29''. 37.2615 gives 15' and
        ' 41''.
        Assert.Equal("Внуково|VKO|UUWW|+3|209 м.|Россия|Москва|55°35'29'' С.Ш., 37°15'41'' В.Д.|01/19|3060 м.|бетон|", Card())
        ' The second runway was left blank, so its length label holds only the unit " м.".
        Assert.Equal("RU| м.", Run(Function() CodeAlg.WinMain0Table0.Itemvalue(0, 7) & "|" & WinMain0TextRunL20.Text))
    End Sub

    <Fact>
    Public Sub Job11_EditSavesTheShownAirport()
        Find(WinMain0RadioFindIATA0, "SYD")
        Run(Sub() CodeAlg.WinMain0MainMenuEditEdit0.PerformClick())
        ' The edit window must open already filled from the shown airport, including a third
        ' runway's length.
        Assert.Equal("Сидней|2438", Run(Function() CodeAlg.WinAddEdit0FormCity0.Text & "|" & CodeAlg.WinAddEdit0FormRunL30.Text))
        Run(Sub()
                CodeAlg.WinAddEdit0FormCity0.Text = "Сидней-Маскот"
                CodeAlg.WinAddEdit0FormRunL10.Text = "3963"
                CodeAlg.WinAddEdit0FormLatitude0.Text = "-33.95"
                CodeAlg.WinAddEdit0ButtonAddEdit0.PerformClick()
            End Sub)
        Find(WinMain0RadioFindIATA0, "SYD")
        ' Only city, first runway length and latitude were changed. -33.95 gives 0.95 × 60 = 57'
        ' with 0'', and its sign makes it Ю.Ш.
        Assert.Equal("Кингсфорд Смит|SYD|YSSY|+10|6 м.|Австралия|Сидней-Маскот|33°57'0'' Ю.Ш., 151°10'37'' В.Д.|16R/34L|3963 м.|асфальт|", Card())
    End Sub

    <Fact>
    Public Sub Job12_TextBoxAllowRefusesOnlyWhatTheFieldDoesNotAllow()
        ' TextBoxAllow returns True for a refused key. A letter is refused in latitude, while
        ' minus and backspace pass; a letter passes in the city field.
        Assert.True(TextBoxAllow(CodeAlg.WinAddEdit0FormLatitude0, New KeyPressEventArgs("a"c)))
        Assert.False(TextBoxAllow(CodeAlg.WinAddEdit0FormLatitude0, New KeyPressEventArgs("-"c)))
        Assert.False(TextBoxAllow(CodeAlg.WinAddEdit0FormLatitude0, New KeyPressEventArgs(ControlChars.Back)))
        Assert.False(TextBoxAllow(CodeAlg.WinAddEdit0FormCity0, New KeyPressEventArgs("a"c)))
    End Sub

    <Fact>
    Public Sub Job13_TrayHidesTheWindowAndDoubleClickBringsItBack()
        Run(Sub() CodeAlg.WinMain0MainMenuFileTray0.PerformClick())
        Assert.False(Run(Function() WinMain0WinMain0.Visible))
        ' The tray's double-click handler is called directly with the main window as sender.
        Run(Sub() WinMain0WinMain0_Doubleclicktray(WinMain0WinMain0, EventArgs.Empty))
        Assert.True(Run(Function() WinMain0WinMain0.Visible))
    End Sub

    <Fact>
    Public Sub Job15_HelpOpensHelpTxtInNotepad()
        ' The help command is caught by a recorder named like the program it starts; the expected
        ' argument is just help.txt.
        Dim opened = Recorder("notepad")
        Run(Sub() CodeAlg.WinMain0MainMenuAboutHelp0.PerformClick())
        WaitFor(Function() File.Exists(opened) AndAlso File.ReadAllText(opened) <> "")
        Assert.Equal("help.txt", File.ReadAllText(opened).Trim())
    End Sub

    <Fact>
    Public Sub Job16_AboutSiteLinkOpensInTheDesktopsBrowser()
        ' The site link is opened through xdg-open, which the recorder stands in for.
        Dim opened = Recorder("xdg-open")
        Run(Sub() CodeAlg.WinMain0MainMenuAboutAbout0.PerformClick())
        Run(Sub() WinAbout0LinkSite0_LinkClickedNado(CodeAlg.WinAbout0LinkSite0, New LinkLabelLinkClickedEventArgs(CodeAlg.WinAbout0LinkSite0.Links(0))))
        WaitFor(Function() File.Exists(opened) AndAlso File.ReadAllText(opened) <> "")
        Assert.Equal("http://airport-data.example/", File.ReadAllText(opened).Trim())
    End Sub

    <Fact>
    Public Sub Last_OtherWindowsHideAndExitEndsTheProgram()
        ' Opening About twice checks that closing only hides it; a disposed window could not be
        ' shown again.
        For Each time In {1, 2}
            Run(Sub() CodeAlg.WinMain0MainMenuAboutAbout0.PerformClick())
            Assert.True(Run(Function() CodeAlg.WinAbout0WinAbout0.Visible))
            Run(Sub() CodeAlg.WinAbout0WinAbout0.Close())
            Assert.False(Run(Function() CodeAlg.WinAbout0WinAbout0.Visible OrElse CodeAlg.WinAbout0WinAbout0.IsDisposed))
        Next
        ' "Last_" sorts after every "Job" name in ordinal order, so exiting runs only after all
        ' other tests.
        Run(Sub() CodeAlg.WinMain0MainMenuFileExit0.PerformClick())
        Assert.True(WinMain0WinMain0.IsDisposed AndAlso CodeAlg.WinAbout0WinAbout0.IsDisposed AndAlso CodeAlg.WinAddEdit0WinAddEdit0.IsDisposed)
    End Sub

End Class
