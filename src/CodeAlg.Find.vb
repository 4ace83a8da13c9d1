' Handles the airport search button. It runs one exact-match query on the table chosen by the
' checked radio button, and fills the main window from the first row returned. Empty input, or a
' first cell left empty after the search, shows a message and puts focus back on the input field.
' A found row also fills the name, codes, time zone, height, country and city fields, a coordinate
' string in degrees, minutes and seconds, and five runway groups. It also points the browser at a
' page addressed by the latitude and longitude, and starts a download keyed by the ICAO code.
' MemGrad, MemMin and MemSec are scratch values reused by both coordinate conversions, so latitude
' must be finished and saved in MemW before longitude overwrites them.
Partial Module CodeAlg

    Sub WinMain0ButtonAirportFind0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WinMain0ButtonAirportFind0.Click
        ' While the isINITIALIZATED flag is set, the click is ignored. This exit comes before
        ' Sobyt is created, so no Zavershit call is owed on this path.
        If RunProj.isINITIALIZATED Then Return
        ' Sobyt wraps the whole handler under the event name "Клик". The matching Zavershit at the
        ' end is reached on both the empty-input and the search branches.
        Dim Sobyt As New PropertysSobyt(WinMain0ButtonAirportFind0.MyObj, e, Nothing, "Клик")
        ' An empty search field runs no query and only moves focus back to the input.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Text) = UCase("")) Then
            RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Focus()
        Else
            ' The radios are tested in a fixed order (IATA, ICAO, then name), and only the first
            ' checked one builds a query. If none reads "Да", no query runs, and the check below
            ' reads whatever the table already holds.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("WinMain.RadioFindIATA").Props.Checked) = UCase("Да")) Then
                ' Each single quote in the input is doubled so that it stays inside the SQL
                ' literal; for example, O'Hare becomes O''Hare. The match is exact equality, not a
                ' pattern, so partial text finds nothing.
                RunProj.GetObjFromUniqName("WinMain.Table").Props.SQLqueryselect("access", RunProj.GetObjFromUniqName("WinMain.MemoryBD").Props.Value, "SELECT * FROM base WHERE IATA='" & Replace(RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Text, "'", "''") & "'")
            Else
                If returnBoolean(UCase(RunProj.GetObjFromUniqName("WinMain.RadioFindICAO").Props.Checked) = UCase("Да")) Then
                    RunProj.GetObjFromUniqName("WinMain.Table").Props.SQLqueryselect("access", RunProj.GetObjFromUniqName("WinMain.MemoryBD").Props.Value, "SELECT * FROM base WHERE ICAO='" & Replace(RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Text, "'", "''") & "'")
                Else
                    If returnBoolean(UCase(RunProj.GetObjFromUniqName("WinMain.RadioFindAirport").Props.Checked) = UCase("Да")) Then
                        RunProj.GetObjFromUniqName("WinMain.Table").Props.SQLqueryselect("access", RunProj.GetObjFromUniqName("WinMain.MemoryBD").Props.Value, "SELECT * FROM base WHERE Airport='" & Replace(RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Text, "'", "''") & "'")
                    End If
                End If
            End If
            ' An empty first cell of the first row is the only test for "nothing found". Only row
            ' 0 is read later, so when several rows match, the rest are ignored.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 0)) = UCase("")) Then
                RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage("Аэропорт с указанными данными не найден. Проверьте правильность ввода данных или попробуйте найти необходимый аэропорт с другими данными", "ок", "ошибка", "Ошибка получения данных")
                RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Focus()
            Else
                ' Columns 8 and 9 hold latitude and longitude in decimal degrees. They are passed
                ' unconverted as the la and lo parameters of the browser address.
                RunProj.GetObjFromUniqName("WinMain.Браузер1").Props.Url = "http://airport-data.example/other/avicode/dataload.php?act=2&la=" & RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 8) & "&lo=" & RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 9) & "&vo=14"
                RunProj.GetObjFromUniqName("WinMain.FormAirportName").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 3)
                RunProj.GetObjFromUniqName("WinMain.FormCodeIATA").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 1)
                RunProj.GetObjFromUniqName("WinMain.FormCodeICAO").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 2)
                RunProj.GetObjFromUniqName("WinMain.FormTimeGMT").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 6)
                ' Columns 6 and 10 through 4 and 5 are copied as text. Only the height gets the "
                ' м." unit suffix appended.
                RunProj.GetObjFromUniqName("WinMain.FormHSee").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 10) & " м."
                RunProj.GetObjFromUniqName("WinMain.FormCountry").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 4)
                RunProj.GetObjFromUniqName("WinMain.FormCity").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 5)
                ' Latitude is turned into degrees, minutes and seconds by repeated remainders.
                ' Minutes are (lat − degrees) × 60 and seconds are that value minus whole minutes,
                ' times 60. If the split gives the whole-degree text, 55.75 yields 55, then 0.75 ×
                ' 60 = 45 minutes, then (45 − 45) × 60 = 0 seconds. Each of the following steps
                ' reads MemGrad or MemMin as written by the step before.
                RunProj.GetObjFromUniqName("WinMain.MemGrad").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 8), ".", 1)
                RunProj.GetObjFromUniqName("WinMain.MemMin").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split((ToDouble(RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 8)) - ToDouble(RunProj.GetObjFromUniqName("WinMain.MemGrad").Props.Value)) * 60, ".", 1)
                RunProj.GetObjFromUniqName("WinMain.MemSec").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split((ToDouble((ToDouble(RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 8)) - ToDouble(RunProj.GetObjFromUniqName("WinMain.MemGrad").Props.Value)) * 60) - ToDouble(RunProj.GetObjFromUniqName("WinMain.MemMin").Props.Value)) * 60, ".", 1)
                ' The hemisphere is chosen from the sign of the latitude itself, so -0.5 is south
                ' although its whole degrees read 0.
                If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 8)) >= 0) Then
                    RunProj.GetObjFromUniqName("WinMain.MemW").Props.Value = RunProj.GetObjFromUniqName("WinMain.MemGrad").Props.Value & "°" & RunProj.GetObjFromUniqName("WinMain.MemMin").Props.Value & "'" & RunProj.GetObjFromUniqName("WinMain.MemSec").Props.Value & "'' С.Ш."
                Else
                    ' For a negative latitude every part can carry a minus sign. For example, −0.5
                    ' leaves −30 minutes, so Absolute strips the signs, and the hemisphere letters
                    ' carry the direction instead.
                    RunProj.GetObjFromUniqName("WinMain.MemW").Props.Value = Props.Absolute(RunProj.GetObjFromUniqName("WinMain.MemGrad").Props.Value) & "°" & Props.Absolute(RunProj.GetObjFromUniqName("WinMain.MemMin").Props.Value) & "'" & Props.Absolute(RunProj.GetObjFromUniqName("WinMain.MemSec").Props.Value) & "'' Ю.Ш."
                End If
                ' The same scratch values are now overwritten with the longitude parts. This is
                ' why MemW had to be built first.
                RunProj.GetObjFromUniqName("WinMain.MemGrad").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 9), ".", 1)
                RunProj.GetObjFromUniqName("WinMain.MemMin").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split((ToDouble(RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 9)) - ToDouble(RunProj.GetObjFromUniqName("WinMain.MemGrad").Props.Value)) * 60, ".", 1)
                RunProj.GetObjFromUniqName("WinMain.MemSec").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split((ToDouble((ToDouble(RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 9)) - ToDouble(RunProj.GetObjFromUniqName("WinMain.MemGrad").Props.Value)) * 60) - ToDouble(RunProj.GetObjFromUniqName("WinMain.MemMin").Props.Value)) * 60, ".", 1)
                ' East or west follows the sign of the decimal longitude, just as the hemisphere
                ' does for latitude.
                If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 9)) >= 0) Then
                    RunProj.GetObjFromUniqName("WinMain.MemH").Props.Value = RunProj.GetObjFromUniqName("WinMain.MemGrad").Props.Value & "°" & RunProj.GetObjFromUniqName("WinMain.MemMin").Props.Value & "'" & RunProj.GetObjFromUniqName("WinMain.MemSec").Props.Value & "'' В.Д."
                Else
                    RunProj.GetObjFromUniqName("WinMain.MemH").Props.Value = Props.Absolute(RunProj.GetObjFromUniqName("WinMain.MemGrad").Props.Value) & "°" & Props.Absolute(RunProj.GetObjFromUniqName("WinMain.MemMin").Props.Value) & "'" & Props.Absolute(RunProj.GetObjFromUniqName("WinMain.MemSec").Props.Value) & "'' З.Д."
                End If
                ' The displayed coordinate is the latitude text, then the longitude text,
                ' separated by a comma.
                RunProj.GetObjFromUniqName("WinMain.FormCoord").Props.Text = RunProj.GetObjFromUniqName("WinMain.MemW").Props.Value & ", " & RunProj.GetObjFromUniqName("WinMain.MemH").Props.Value
                ' The runway data fills five groups of three consecutive columns, from 11 to 25,
                ' in order N, L, M. Only each L value gets the " м." suffix.
                RunProj.GetObjFromUniqName("WinMain.TextRunN1").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 11)
                RunProj.GetObjFromUniqName("WinMain.TextRunL1").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 12) & " м."
                RunProj.GetObjFromUniqName("WinMain.TextRunM1").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 13)
                RunProj.GetObjFromUniqName("WinMain.TextRunN2").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 14)
                RunProj.GetObjFromUniqName("WinMain.TextRunL2").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 15) & " м."
                RunProj.GetObjFromUniqName("WinMain.TextRunM2").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 16)
                RunProj.GetObjFromUniqName("WinMain.TextRunN3").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 17)
                RunProj.GetObjFromUniqName("WinMain.TextRunL3").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 18) & " м."
                RunProj.GetObjFromUniqName("WinMain.TextRunM3").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 19)
                RunProj.GetObjFromUniqName("WinMain.TextRunN4").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 20)
                RunProj.GetObjFromUniqName("WinMain.TextRunL4").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 21) & " м."
                RunProj.GetObjFromUniqName("WinMain.TextRunM4").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 22)
                RunProj.GetObjFromUniqName("WinMain.TextRunN5").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 23)
                RunProj.GetObjFromUniqName("WinMain.TextRunL5").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 24) & " м."
                RunProj.GetObjFromUniqName("WinMain.TextRunM5").Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 25)
                ' The download is keyed by the ICAO text already placed in FormCodeICAO above, so
                ' it must stay after that assignment. "Нет" is passed through unchanged as the
                ' second argument.
                RunProj.GetObjFromUniqName("WinMain.Интернет1").Props.Downloadfile("http://airport-data.example/other/avicode/dataload.php?act=1&a=" & RunProj.GetObjFromUniqName("WinMain.FormCodeICAO").Props.Text, "Нет")
            End If
        End If
        Sobyt.Zavershit()
    End Sub

End Module
