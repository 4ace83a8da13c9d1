' Turns a received network response into weather readings on the main window. The handler accepts
' only result code "200". It saves the response body to "\data\weather.txt" and loads that file
' back into a text document object. Each reading is then taken from that document's text by
' finding a line by keyword and picking one space-separated field from it. Temperatures are
' converted from Fahrenheit to Celsius, pressure is scaled by 25.4, compass abbreviations are
' replaced with Cyrillic ones, and wind speed, date and time are reformatted. The Tag properties
' of the wind, date and time labels hold raw fields between steps.
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.ControlChars
Imports System.Xml.XPath

Partial Module CodeAlg

    ''' <summary>
    ''' Handles the ReceivedResponse event of WinMain0Интернет10. Every project object is looked up
    ''' again by its unique name through GetObjFromUniqName on each use, so the names written here
    ''' must match the project's objects.
    ''' </summary>
    Public Sub WinMain0Интернет10_Receivedresponse(ByVal sender As Object, ByVal e As EventArgs) Handles WinMain0Интернет10.ReceivedResponse

        ' Returns while the project's isINITIALIZATED flag is set. This happens before eventProps
        ' is created, so that path needs no Zavershit call.
        If peremens.RunProj.isINITIALIZATED Then Exit Sub

        ' Wraps the event with the caption "Пришел ответ". Zavershit at the end of the handler
        ' finishes it, whether or not the result code check passes.
        Dim eventProps As New PropertysSobyt(WinMain0Интернет10.MyObj, e, Nothing, "Пришел ответ")

        ' Reads the result code from "WinMain.Интернет1", upper-cases it and compares it as text
        ' with "200". Any other code skips all parsing and leaves every label with its previous
        ' text.
        If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.Интернет1").Props.Resultcode) = UCase("200")) Then

            ' Copies Resultquery into "\data\weather.txt". The next line reads the same path back,
            ' so the two paths must stay equal.
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Copy(peremens.RunProj.GetObjFromUniqName("WinMain.Интернет1").Props.Resultquery, "\data\weather.txt")
            ' Every later line searches this Text, so it must be loaded before any field is
            ' parsed.
            peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Openfile("\data\weather.txt", "по умолчанию")

            ' Finds the line containing "Temperature:", takes field index 2 after splitting on
            ' spaces, and converts it from Fahrenheit. For example, 77 gives (77 - 32) / 1.8 = 25,
            ' shown as "25°C".
            peremens.RunProj.GetObjFromUniqName("WinMain.FormTemp").Props.Text = Props.Round((peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Line(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Indexofline(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, "Temperature:", 1)), " ", 2)) - 32) / 1.8) & "°C"
            ' Applies the same conversion to the "Dew Point" line but reads field index 3, because
            ' the key is two words. For example, 41 gives (41 - 32) / 1.8 = 5.
            peremens.RunProj.GetObjFromUniqName("WinMain.FormTRosy").Props.Text = Props.Round((peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Line(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Indexofline(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, "Dew Point", 1)), " ", 3)) - 32) / 1.8) & "°C"
            ' Copies humidity as the raw text of field index 3, with no number conversion and no
            ' unit added.
            peremens.RunProj.GetObjFromUniqName("WinMain.FormVla").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Line(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Indexofline(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, "Relative Humidity", 1)), " ", 3)
            ' Multiplies field index 3 of the "Pressure" line by 25.4 before rounding. For
            ' example, 29.92 becomes 759.968 before Props.Round, and the " мм. рт.ст." suffix is
            ' appended.
            peremens.RunProj.GetObjFromUniqName("WinMain.FormDavl").Props.Text = Props.Round(peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Line(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Indexofline(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, "Pressure", 1)), " ", 3)) * 25.4) & " мм. рт.ст."
            ' Field index 4 of the "Wind" line is the direction abbreviation. It is stored raw so
            ' the chain below can compare it and replace it.
            peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Line(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Indexofline(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, "Wind", 1)), " ", 4)

            ' Compares the upper-cased text against sixteen compass points and replaces a match
            ' with Cyrillic letters, using С, В, Ю and З for N, E, S and W. A value that matches
            ' none of them stays as received.
            If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("N")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "С"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("NNE")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "ССВ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("NE")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "СВ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("ENE")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "ВСВ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("E")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "В"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("ESE")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "ВЮВ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("SE")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "ЮВ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("SSE")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "ЮЮВ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("S")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "Ю"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("SSW")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "ЮЮЗ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("SW")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "ЮЗ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("WSW")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "ЗЮЗ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("W")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "З"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("WNW")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "ЗСЗ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("NW")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "СЗ"

            ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text) = UCase("NNW")) Then

                peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = "ССЗ"

            End If

            ' Field index 8 of the same "Wind" line is the speed. It is kept in the label's Tag
            ' because the label's Text now holds the direction.
            peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Tag = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Line(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Indexofline(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, "Wind", 1)), " ", 8)

            ' Runs after the direction is translated because it appends to that text. The speed is
            ' in MPH, multiplied by 0.447 and rounded, so 18 becomes 8.046, shown as "8 м/с".
            peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text = peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Text & ", " & Props.Round(peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("WinMain.FormVeter").Props.Tag) * 0.447) & " м/с"

            ' The date is field index 9 of the line containing "EST". It is stored in Tag so the
            ' next line can reorder its parts.
            peremens.RunProj.GetObjFromUniqName("WinMain.FormDate").Props.Tag = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Line(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Indexofline(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, "EST", 1)), " ", 9)

            ' Joins the dot-separated parts of the tag in the order 3, 2, 1, so a tag "A.B.C" is
            ' shown as "C.B.A".
            peremens.RunProj.GetObjFromUniqName("WinMain.FormDate").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("WinMain.FormDate").Props.Tag, ".", 3) & "." & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("WinMain.FormDate").Props.Tag, ".", 2) & "." & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("WinMain.FormDate").Props.Tag, ".", 1)

            ' The time is field index 10 of the same "EST" line, kept in Tag so the next line can
            ' slice it.
            peremens.RunProj.GetObjFromUniqName("WinMain.FormTime").Props.Tag = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Line(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Indexofline(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, "EST", 1)), " ", 10)

            ' Builds the text from the two characters at position 1 and the two at position 3 of
            ' the tag, joins them with a colon, and appends " UTC".
            peremens.RunProj.GetObjFromUniqName("WinMain.FormTime").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(peremens.RunProj.GetObjFromUniqName("WinMain.FormTime").Props.Tag, 1, 2) & ":" & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(peremens.RunProj.GetObjFromUniqName("WinMain.FormTime").Props.Tag, 3, 2) & " UTC"

            ' Applies the Fahrenheit conversion used for temperature to field index 2 of the
            ' "Windchill" line. For example, 14 gives (14 - 32) / 1.8 = -10, shown as "-10°C".
            peremens.RunProj.GetObjFromUniqName("WinMain.Надпись2").Props.Text = Props.Round((peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitwithoutquotes(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Line(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Indexofline(peremens.RunProj.GetObjFromUniqName("WinMain.Текстовый документ1").Props.Text, "Windchill", 1)), " ", 2)) - 32) / 1.8) & "°C"
        End If

        ' Finishes the event wrapper created at the start of the handler. This line runs on both
        ' the "200" path and the skipped path.
        eventProps.Zavershit()

    End Sub

End Module
