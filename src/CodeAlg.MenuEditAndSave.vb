Partial Module CodeAlg

    ''' <summary>
    ''' The fields of WinAddEdit in the order of the base's columns 1 to 25; a column is named as its field.
    ''' </summary>
    Private ReadOnly PolyaAddEdit() As String = {"IATA", "ICAO", "AirPort", "Country", "City", "GMT", "ISO", "Latitude", "Longitude", "See",
        "RunN1", "RunL1", "RunM1", "RunN2", "RunL2", "RunM2", "RunN3", "RunL3", "RunM3", "RunN4", "RunL4", "RunM4", "RunN5", "RunL5", "RunM5"}

    ''' <summary>
    ''' Opens the editor in edit mode: the "edit" Tag makes the save button run an UPDATE instead of
    ''' an INSERT. The fields are filled from row 0 of WinMain.Table, so they show the airport that
    ''' the last search left there.
    ''' </summary>
    Public Sub WinMain0MainMenuEditEdit0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0MainMenuEditEdit0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(WinMain0MainMenuEditEdit0.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("WinAddEdit.WinAddEdit").Props.Show()
        RunProj.GetObjFromUniqName("WinAddEdit.WinAddEdit").Props.Tag = "edit"
        RunProj.GetObjFromUniqName("WinAddEdit.ButtonAddEdit").Props.Text = "Сохранить"
        RunProj.GetObjFromUniqName("WinAddEdit.WinAddEdit").Props.Text = "Правка аэропорта"
        ' Память1 keeps the ID of the airport on the card, whose row the button saves.
        RunProj.GetObjFromUniqName("WinAddEdit.Память1").Props.Value = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, 0)
        ' Field n - 1 of PolyaAddEdit takes column n, because column 0 holds the ID. So n = 1 puts
        ' column 1 into FormIATA, and n = 25 puts column 25 into FormRunM5.
        For n = 1 To PolyaAddEdit.Length
            RunProj.GetObjFromUniqName("WinAddEdit.Form" & PolyaAddEdit(n - 1)).Props.Text = RunProj.GetObjFromUniqName("WinMain.Table").Props.Itemvalue(0, n)
        Next
        Sobyt.Zavershit()
    End Sub

    Public Sub WinAddEdit0ButtonAddEdit0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinAddEdit0ButtonAddEdit0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(WinAddEdit0ButtonAddEdit0.MyObj, e, Nothing, "Клик")
        ' Values are added in PolyaAddEdit order, so each one matches the "?" marker at the same
        ' position in the SQL text built below.
        Dim values As New List(Of Object)
        ' An empty field is no value, as in the rows the base ships with.
        For Each pole In PolyaAddEdit
            Dim text As String = RunProj.GetObjFromUniqName("WinAddEdit.Form" & pole).Props.Text
            values.Add(If(text = "", DBNull.Value, CObj(text)))
        Next
        ' A Tag other than "add" or "edit" writes nothing, but the window still closes below.
        If returnBoolean(RunProj.GetObjFromUniqName("WinAddEdit.WinAddEdit").Props.Tag = "add") Then
            ' Repeating "?" 25 times and joining gives "?, ?, …, ?", one marker for each listed
            ' column.
            RunProj.GetObjFromUniqName("WinMain.Table").Props.SQLqueryinto("access", RunProj.GetObjFromUniqName("WinMain.MemoryBD").Props.Value, "INSERT INTO base (" & String.Join(", ", PolyaAddEdit) & ") VALUES (" & String.Join(", ", Enumerable.Repeat("?", PolyaAddEdit.Length)) & ")", values.ToArray())
        ElseIf returnBoolean(RunProj.GetObjFromUniqName("WinAddEdit.WinAddEdit").Props.Tag = "edit") Then
            ' The ID goes last because it fills the final "?" in WHERE ID = ?, which comes after
            ' the 25 SET markers.
            values.Add(RunProj.GetObjFromUniqName("WinAddEdit.Память1").Props.Value)
            ' Joining with " = ?, " and adding a trailing " = ?" gives "IATA = ?, ICAO = ?, …,
            ' RunM5 = ? WHERE ID = ?".
            RunProj.GetObjFromUniqName("WinMain.Table").Props.SQLqueryinto("access", RunProj.GetObjFromUniqName("WinMain.MemoryBD").Props.Value, "UPDATE base SET " & String.Join(" = ?, ", PolyaAddEdit) & " = ? WHERE ID = ?", values.ToArray())
        End If
        RunProj.GetObjFromUniqName("WinAddEdit.WinAddEdit").Props.Close()
        Sobyt.Zavershit()
    End Sub

    ''' <summary>
    ''' Closes the window without writing anything to the base.
    ''' </summary>
    Public Sub WinAddEdit0ButtonClose0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinAddEdit0ButtonClose0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(WinAddEdit0ButtonClose0.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("WinAddEdit.WinAddEdit").Props.Close()
        Sobyt.Zavershit()
    End Sub

    Public Sub WinAddEdit0FormISO0_Lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinAddEdit0FormISO0.LostFocus
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(WinAddEdit0FormISO0.MyObj, e, Nothing, "Потеря фокуса")
        ' Uppercases the ISO text when the field loses focus, so "ru" becomes "RU" before the save
        ' handler reads it.
        RunProj.GetObjFromUniqName("WinAddEdit.FormISO").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Toupper(RunProj.GetObjFromUniqName("WinAddEdit.FormISO").Props.Text)
        Sobyt.Zavershit()
    End Sub

End Module
