Partial Module CodeAlg

    ''' <summary>The start: builds the windows while the handlers ignore their events, then runs WinMain.</summary>
    <STAThread>
    Sub Main()
        InitializeComponent()
        System.Windows.Forms.Application.Run(WinMain0WinMain0)
    End Sub

    Sub InitializeComponent()
        RunProj.isINITIALIZATED = True
        ' Each WithEvents field gets the object of the same name, so that its Handles clauses fire.
        For Each pole In GetType(CodeAlgInstances).GetFields()
            GetType(CodeAlg).GetProperty(pole.Name).SetValue(Nothing, pole.GetValue(Nothing))
        Next
        LayWinMain()
        LayWinAddEdit()
        LayWinAbout()
        RunProj.isINITIALIZATED = False
    End Sub

    ''' <summary>Places the object on its window or panel.</summary>
    Private Sub Lay(parent As Control, child As Control, x As Integer, y As Integer, width As Integer, height As Integer, Optional text As String = Nothing)
        child.SetBounds(x, y, width, height)
        If text IsNot Nothing Then child.Text = text
        parent.Controls.Add(child)
    End Sub

    ''' <summary>An object of a window by its name, as the handlers reach it.</summary>
    Private Function Obj(name As String) As Control
        Return RunProj.GetObjFromUniqName(name)
    End Function

    Private Sub LayWinMain()
        WinMain0WinMain0.SetBounds(100, 50, 900, 640)
        WinMain0WinMain0.Text = "Справочник аэропортов"
        WinMain0WinMain0.MainForm = "Да"
        WinMain0MemoryBD0.Value = "\data\base.mdb"
        WinMain0MainMenuFile0.Text = "Файл"
        WinMain0MainMenuFileTray0.Text = "Свернуть в трей"
        WinMain0MainMenuFileExit0.Text = "Выход"
        WinMain0MainMenuEdit0.Text = "Правка"
        WinMain0MainMenuEditAdd0.Text = "Добавить"
        WinMain0MainMenuEditEdit0.Text = "Изменить"
        WinMain0MainMenuEditDel0.Text = "Удалить"
        WinMain0MainMenuAbout0.Text = "Справка"
        WinMain0MainMenuAboutHelp0.Text = "Помощь"
        WinMain0MainMenuAboutSetting0.Text = "Настройки"
        WinMain0MainMenuAboutAbout0.Text = "О программе"
        WinMain0MainMenuFile0.DropDownItems.AddRange({WinMain0MainMenuFileTray0, WinMain0MainMenuFileExit0})
        WinMain0MainMenuEdit0.DropDownItems.AddRange({WinMain0MainMenuEditAdd0, WinMain0MainMenuEditEdit0, WinMain0MainMenuEditDel0})
        WinMain0MainMenuAbout0.DropDownItems.AddRange({WinMain0MainMenuAboutHelp0, WinMain0MainMenuAboutSetting0, WinMain0MainMenuAboutAbout0})
        WinMain0MainMenu0.Items.AddRange({WinMain0MainMenuFile0, WinMain0MainMenuEdit0, WinMain0MainMenuAbout0})
        WinMain0WinMain0.MainMenuStrip = WinMain0MainMenu0
        WinMain0WinMain0.Controls.Add(WinMain0MainMenu0)

        Lay(WinMain0WinMain0, WinMain0PanelMain0, 10, 30, 420, 80)
        Lay(WinMain0PanelMain0, WinMain0RadioFindIATA0, 10, 5, 60, 24, "IATA")
        Lay(WinMain0PanelMain0, WinMain0RadioFindICAO0, 75, 5, 60, 24, "ICAO")
        Lay(WinMain0PanelMain0, WinMain0RadioFindAirport0, 140, 5, 90, 24, "Аэропорт")
        Lay(WinMain0PanelMain0, WinMain0RadioFindCountry0, 235, 5, 80, 24, "Страна")
        Lay(WinMain0PanelMain0, WinMain0RadioFindCity0, 320, 5, 80, 24, "Город")
        WinMain0RadioFindIATA0.Checked = "Да"
        Lay(WinMain0PanelMain0, WinMain0FormAirportFind0, 10, 40, 300, 24)
        Lay(WinMain0PanelMain0, WinMain0ButtonAirportFind0, 320, 38, 90, 28, "Найти")

        Lay(WinMain0WinMain0, WinMain0PanelCards0, 10, 120, 420, 90)
        Lay(WinMain0PanelCards0, WinMain0FormAirportName0, 10, 5, 400, 24)
        WinMain0FormAirportName0.Font = New Font(WinMain0FormAirportName0.Font.FontFamily, 12, FontStyle.Bold)
        Lay(WinMain0PanelCards0, WinMain0FormCodeIATA0, 10, 35, 130, 20)
        Lay(WinMain0PanelCards0, WinMain0FormCodeICAO0, 145, 35, 130, 20)
        Lay(WinMain0PanelCards0, WinMain0FormTimeGMT0, 280, 35, 130, 20)
        Lay(WinMain0PanelCards0, WinMain0FormHSee0, 10, 60, 130, 20)

        Lay(WinMain0WinMain0, WinMain0PanelLocation0, 10, 220, 420, 90)
        Lay(WinMain0PanelLocation0, WinMain0TextCountry0, 10, 5, 100, 20, "Страна:")
        Lay(WinMain0PanelLocation0, WinMain0FormCountry0, 115, 5, 295, 20)
        Lay(WinMain0PanelLocation0, WinMain0TextCity0, 10, 30, 100, 20, "Город:")
        Lay(WinMain0PanelLocation0, WinMain0FormCity0, 115, 30, 295, 20)
        Lay(WinMain0PanelLocation0, WinMain0TextCoord0, 10, 55, 100, 20, "Координаты:")
        Lay(WinMain0PanelLocation0, WinMain0FormCoord0, 115, 55, 295, 20)

        Lay(WinMain0WinMain0, WinMain0PanelRunwey0, 10, 320, 420, 150)
        For n = 1 To 5
            Lay(WinMain0PanelRunwey0, Obj("WinMain.TextRun" & n), 10, 25 * n - 20, 60, 20, "ВПП " & n & ":")
            Lay(WinMain0PanelRunwey0, Obj("WinMain.TextRunN" & n), 75, 25 * n - 20, 100, 20)
            Lay(WinMain0PanelRunwey0, Obj("WinMain.TextRunL" & n), 180, 25 * n - 20, 100, 20)
            Lay(WinMain0PanelRunwey0, Obj("WinMain.TextRunM" & n), 285, 25 * n - 20, 125, 20)
        Next

        Lay(WinMain0WinMain0, WinMain0PanelWeather0, 440, 30, 440, 210)
        Lay(WinMain0PanelWeather0, WinMain0TextWeather0, 10, 5, 130, 20, "Погода")
        Lay(WinMain0PanelWeather0, WinMain0FormDate0, 150, 5, 130, 20)
        Lay(WinMain0PanelWeather0, WinMain0FormTime0, 290, 5, 130, 20)
        Dim rows = {WinMain0TextTemp0, WinMain0FormTemp0, WinMain0TextTRosy0, WinMain0FormTRosy0, WinMain0TextVla0, WinMain0FormVla0,
                    WinMain0TextDavl0, WinMain0FormDavl0, WinMain0TextVeter0, WinMain0FormVeter0, WinMain0TextVid0, WinMain0FormVid0,
                    WinMain0Надпись10, WinMain0Надпись20}
        Dim captions = {"Температура:", "Точка росы:", "Влажность:", "Давление:", "Ветер:", "Видимость:", "Ощущается как:"}
        For n = 0 To 6
            Lay(WinMain0PanelWeather0, rows(2 * n), 10, 30 + 25 * n, 130, 20, captions(n))
            Lay(WinMain0PanelWeather0, rows(2 * n + 1), 150, 30 + 25 * n, 270, 20)
        Next

        Lay(WinMain0WinMain0, WinMain0Текстовый_документ10, 440, 250, 440, 110)
        WinMain0Текстовый_документ10.ReadOnly = True
        WinMain0Текстовый_документ10.InternetLink = "Да"
        Lay(WinMain0WinMain0, WinMain0Браузер10, 440, 370, 440, 220)
    End Sub

    Private Sub LayWinAddEdit()
        WinAddEdit0WinAddEdit0.SetBounds(150, 100, 620, 400)
        WinAddEdit0WinAddEdit0.Text = "Добавление  аэропорта"
        Dim labels = {WinAddEdit0TextAirPort0, WinAddEdit0TextIATA0, WinAddEdit0TextICAO0, WinAddEdit0Надпись30, WinAddEdit0TextCountry0,
                      WinAddEdit0TextCity0, WinAddEdit0TextGMT0, WinAddEdit0TextSee0, WinAddEdit0TextLatitude0, WinAddEdit0TextLongitude0}
        Dim fields = {WinAddEdit0FormAirPort0, WinAddEdit0FormIATA0, WinAddEdit0FormICAO0, WinAddEdit0FormISO0, WinAddEdit0FormCountry0,
                      WinAddEdit0FormCity0, WinAddEdit0FormGMT0, WinAddEdit0FormSee0, WinAddEdit0FormLatitude0, WinAddEdit0FormLongitude0}
        Dim captions = {"Аэропорт:", "IATA:", "ICAO:", "ISO:", "Страна:", "Город:", "GMT:", "Высота, м:", "Широта:", "Долгота:"}
        For n = 0 To 9
            Lay(WinAddEdit0WinAddEdit0, labels(n), 10, 10 + 30 * n, 85, 20, captions(n))
            Lay(WinAddEdit0WinAddEdit0, fields(n), 100, 8 + 30 * n, 170, 24)
        Next
        Lay(WinAddEdit0WinAddEdit0, WinAddEdit0TextRun0, 290, 10, 40, 20, "ВПП")
        Lay(WinAddEdit0WinAddEdit0, WinAddEdit0TextRunN0, 335, 10, 80, 20, "Номер")
        Lay(WinAddEdit0WinAddEdit0, WinAddEdit0Надпись10, 420, 10, 80, 20, "Длина, м")
        Lay(WinAddEdit0WinAddEdit0, WinAddEdit0Надпись20, 505, 10, 90, 20, "Покрытие")
        For n = 1 To 5
            Lay(WinAddEdit0WinAddEdit0, Obj("WinAddEdit.TextRun" & n), 290, 10 + 30 * n, 40, 20, n)
            Lay(WinAddEdit0WinAddEdit0, Obj("WinAddEdit.FormRunN" & n), 335, 8 + 30 * n, 80, 24)
            Lay(WinAddEdit0WinAddEdit0, Obj("WinAddEdit.FormRunL" & n), 420, 8 + 30 * n, 80, 24)
            Lay(WinAddEdit0WinAddEdit0, Obj("WinAddEdit.FormRunM" & n), 505, 8 + 30 * n, 90, 24)
        Next
        For Each field In {WinAddEdit0FormGMT0, WinAddEdit0FormSee0, WinAddEdit0FormLatitude0, WinAddEdit0FormLongitude0,
                           WinAddEdit0FormRunL10, WinAddEdit0FormRunL20, WinAddEdit0FormRunL30, WinAddEdit0FormRunL40, WinAddEdit0FormRunL50}
            field.AllowedChars = "0123456789.+-"
        Next
        Lay(WinAddEdit0WinAddEdit0, WinAddEdit0ButtonAddEdit0, 335, 310, 120, 30, "Добавить")
        Lay(WinAddEdit0WinAddEdit0, WinAddEdit0ButtonClose0, 465, 310, 120, 30, "Закрыть")
    End Sub

    Private Sub LayWinAbout()
        WinAbout0WinAbout0.SetBounds(200, 150, 420, 260)
        WinAbout0WinAbout0.Text = "О программе"
        Lay(WinAbout0WinAbout0, WinAbout0ImgLogo0, 10, 10, 64, 64)
        Lay(WinAbout0WinAbout0, WinAbout0TextBlockName0, 90, 10, 310, 20, "Справочник аэропортов")
        Lay(WinAbout0WinAbout0, WinAbout0TextLealCopy0, 90, 35, 310, 20, "© 2026. Все права защищены.")
        Lay(WinAbout0WinAbout0, WinAbout0FormLegalCopyName0, 90, 60, 310, 20, "Разработчики программы")
        Lay(WinAbout0WinAbout0, WinAbout0TextDate0, 90, 85, 310, 20, "16.12.2026")
        Lay(WinAbout0WinAbout0, WinAbout0LinkSite0, 90, 110, 310, 20, "airport-data.example")
        WinAbout0LinkSite0.Links(0).LinkData = "http://airport-data.example/"
        WinAbout0LinkSite0.InternetLink = "Да"
        Lay(WinAbout0WinAbout0, WinAbout0TextAbout0, 10, 140, 390, 70, "Справочник аэропортов мира: коды IATA и ICAO, страна, город, часовой пояс, высота, координаты, взлётно-посадочные полосы, карта и текущая погода.")
    End Sub

End Module
