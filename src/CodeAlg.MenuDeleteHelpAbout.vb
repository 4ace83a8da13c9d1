' Handles main-window menu actions and add/edit window events: deleting the airport whose ICAO
' code is shown after a yes/no confirmation, opening help in Notepad, showing the about window,
' focusing the airport field when the add/edit window is created, and upper-casing code fields
' when they lose focus. Each handler does nothing while RunProj.isINITIALIZATED is true. Otherwise
' it opens a PropertysSobyt for its event, reaches controls and helpers by "Window.Name" strings
' through RunProj.GetObjFromUniqName, and calls Zavershit last.
Option Strict Off
Option Explicit On
Partial Module CodeAlg
    Public Sub WinMain0MainMenuEditDel0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0MainMenuEditDel0.Click
        ' The same early exit guards every handler, so no action runs while isINITIALIZATED is
        ' set.
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(WinMain0MainMenuEditDel0.MyObj, e, Nothing, "Клик")
        ' The question quotes the current FormCodeICAO text; Wasyes on this same message object is
        ' read next to learn which button was pressed.
        RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage("Вы уверены, что хотите удалить аэропорт с кодом ICAO " & RunProj.GetObjFromUniqName("WinMain.FormCodeICAO").Props.Text & "?", "да нет", "вопросительное", "Удалить аэропорт?")
        If returnBoolean(RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Wasyes) Then
            ' Single quotes in the code are doubled to keep it inside the SQL literal, e.g. O'X
            ' becomes 'O''X'. The DELETE runs against the database given by MemoryBD.Value.
            RunProj.GetObjFromUniqName("WinMain.Table").Props.SQLqueryinto("access", RunProj.GetObjFromUniqName("WinMain.MemoryBD").Props.Value, "DELETE FROM base WHERE ICAO='" & Replace(RunProj.GetObjFromUniqName("WinMain.FormCodeICAO").Props.Text, "'", "''") & "'")
        End If
        Sobyt.Zavershit()
    End Sub

    Public Sub WinMain0MainMenuAboutHelp0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0MainMenuAboutHelp0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(WinMain0MainMenuAboutHelp0.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("notepad", "help.txt")
        Sobyt.Zavershit()
    End Sub

    Public Sub WinMain0MainMenuAboutAbout0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0MainMenuAboutAbout0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(WinMain0MainMenuAboutAbout0.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("WinAbout.WinAbout").Props.Show()
        Sobyt.Zavershit()
    End Sub

    Public Sub WinAddEdit0WinAddEdit0_Created(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinAddEdit0WinAddEdit0.Created
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(WinAddEdit0WinAddEdit0.MyObj, e, Nothing, "Создание")
        RunProj.GetObjFromUniqName("WinAddEdit.FormAirPort").Props.Focus()
        Sobyt.Zavershit()
    End Sub

    Public Sub WinAddEdit0FormIATA0_Lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinAddEdit0FormIATA0.LostFocus
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(WinAddEdit0FormIATA0.MyObj, e, Nothing, "Потеря фокуса")
        ' Reads the field, upper-cases it through the text helper and writes it back, so "uuee"
        ' becomes "UUEE".
        RunProj.GetObjFromUniqName("WinAddEdit.FormIATA").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Toupper(RunProj.GetObjFromUniqName("WinAddEdit.FormIATA").Props.Text)
        Sobyt.Zavershit()
    End Sub

    Public Sub WinAddEdit0FormICAO0_Lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinAddEdit0FormICAO0.LostFocus
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(WinAddEdit0FormICAO0.MyObj, e, Nothing, "Потеря фокуса")
        ' Same normalization as the IATA field, applied to the ICAO code.
        RunProj.GetObjFromUniqName("WinAddEdit.FormICAO").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Toupper(RunProj.GetObjFromUniqName("WinAddEdit.FormICAO").Props.Text)
        Sobyt.Zavershit()
    End Sub
End Module
