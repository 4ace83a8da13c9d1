' Connects Windows Forms events of the project's windows and controls to shared helpers in this
' module. Window lifetime handlers use each form's MainForm and ForbidClose properties and the
' shared proj.isCLOSING flag to decide whether a close is cancelled, turned into a hide, or ends
' the whole application. Keystroke filtering for text fields is passed to TextBoxAllow, and link
' following is passed to the control's own InternetLink and GoInternetLink properties. The
' handlers in the last group return at once while RunProj.isINITIALIZATED is true. Otherwise they
' wrap their action between creating a PropertysSobyt record and calling Zavershit on it, and they
' find target controls by unique name through RunProj.GetObjFromUniqName.
Partial Module CodeAlg

    ''' <summary>
    ''' Disposing a window whose MainForm passes DaOrNet ends the application. isCLOSING is raised
    ''' first so that the FormClosing handlers that Application.Exit triggers on the other windows
    ''' take their exit branch instead of cancelling.
    ''' </summary>
    Sub WinMain0WinMain0_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0WinMain0.Disposed
        If DaOrNet(WinMain0WinMain0.Props.MainForm) Then
            proj.isCLOSING = True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' ForbidClose is checked first and always cancels the close. Otherwise the main window, or any
    ''' window closed while a shutdown is under way, really closes, and every other window only
    ''' hides. Example: with ForbidClose false, MainForm not matching and isCLOSING false, the close
    ''' is cancelled and the form stays alive but hidden, so it can be shown again.
    ''' </summary>
    Sub WinMain0WinMain0_FormClosingNado(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles WinMain0WinMain0.FormClosing
        If DaOrNet(WinMain0WinMain0.Props.ForbidClose) Then
            e.Cancel = True
        Else
            ' Both sides go through UCase, so the comparison ignores case. Because the test uses
            ' Or rather than OrElse, both operands are always evaluated.
            If UCase(WinMain0WinMain0.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
                ' Set before Application.Exit so that the FormClosing handlers it raises on the
                ' other open windows see the flag and allow themselves to close.
                proj.isCLOSING = True
                WinMain0WinMain0.Hide()
                Application.Exit()
            Else
                ' Cancelling turns the close into a hide. The form is not disposed, so its
                ' Disposed handler does not run on this path.
                e.Cancel = True
                WinMain0WinMain0.Hide()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Setting Handled to True suppresses the typed character, so TextBoxAllow's result decides
    ''' which keystrokes reach the search field. The same field also has a KeyDown handler at the
    ''' end of this module that reacts to Enter.
    ''' </summary>
    Sub WinMain0FormAirportFind0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinMain0FormAirportFind0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinMain0Браузер10_StatusTextChangedNado(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0Браузер10.StatusTextChanged
        ' sender is typed Object, so StatusText and lastLink are resolved by late binding at run
        ' time. Empty or malformed status text leaves the stored lastLink unchanged, so it keeps
        ' the most recent string that passed the URI check.
        If sender.StatusText <> "" AndAlso System.Uri.IsWellFormedUriString(sender.StatusText, UriKind.RelativeOrAbsolute) Then
            sender.lastLink = sender.StatusText
        End If
    End Sub
    Sub WinMain0Браузер10_NewWindowNado(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WinMain0Браузер10.NewWindow
        ' The cancel decision for new browser windows is made entirely by the shared
        ' WebBrowser_NewWindowNado routine.
        WebBrowser_NewWindowNado(sender, e)
    End Sub
    Sub WinMain0Текстовый_документ10_LinkClickedNado(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles WinMain0Текстовый_документ10.LinkClicked
        ' The clicked link text is only passed on when the control's InternetLink property passes
        ' DaOrNet; otherwise the click has no effect.
        If DaOrNet(WinMain0Текстовый_документ10.Props.InternetLink) Then
            WinMain0Текстовый_документ10.Props.GoInternetLink(e.LinkText)
        End If
    End Sub

    ''' <summary>
    ''' Same shutdown rule as the main window: disposal ends the application only when this form's
    ''' MainForm passes DaOrNet.
    ''' </summary>
    Sub WinAddEdit0WinAddEdit0_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinAddEdit0WinAddEdit0.Disposed
        If DaOrNet(WinAddEdit0WinAddEdit0.Props.MainForm) Then
            proj.isCLOSING = True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' Same three-way decision as the main window's closing handler: ForbidClose cancels, a
    ''' MainForm match or an ongoing shutdown exits, and any other case cancels and hides.
    ''' </summary>
    Sub WinAddEdit0WinAddEdit0_FormClosingNado(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles WinAddEdit0WinAddEdit0.FormClosing
        If DaOrNet(WinAddEdit0WinAddEdit0.Props.ForbidClose) Then
            e.Cancel = True
        Else
            If UCase(WinAddEdit0WinAddEdit0.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
                WinAddEdit0WinAddEdit0.Hide()
                Application.Exit()
            Else
                e.Cancel = True
                WinAddEdit0WinAddEdit0.Hide()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each KeyPress handler from here to the ISO field hands the decision to TextBoxAllow in the
    ''' same way. Changing which characters a field accepts is therefore done there, and a new field
    ''' needs its own handler of this same form.
    ''' </summary>
    Sub WinAddEdit0FormAirPort0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormAirPort0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormIATA0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormIATA0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormICAO0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormICAO0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormGMT0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormGMT0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormSee0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormSee0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormCountry0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormCountry0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormCity0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormCity0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormLatitude0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormLatitude0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormLongitude0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormLongitude0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunN10_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunN10.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunN20_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunN20.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunN30_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunN30.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunN40_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunN40.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunN50_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunN50.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunL10_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunL10.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunL20_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunL20.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunL30_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunL30.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunL40_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunL40.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunL50_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunL50.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunM10_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunM10.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunM20_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunM20.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunM30_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunM30.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunM40_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunM40.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormRunM50_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormRunM50.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
    Sub WinAddEdit0FormISO0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WinAddEdit0FormISO0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub

    ''' <summary>
    ''' Disposing the About window ends the application only when its MainForm property passes
    ''' DaOrNet.
    ''' </summary>
    Sub WinAbout0WinAbout0_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinAbout0WinAbout0.Disposed
        If DaOrNet(WinAbout0WinAbout0.Props.MainForm) Then
            proj.isCLOSING = True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' Same rule order as the other windows: ForbidClose first, then MainForm or proj.isCLOSING to
    ''' exit, otherwise cancel and hide.
    ''' </summary>
    Sub WinAbout0WinAbout0_FormClosingNado(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles WinAbout0WinAbout0.FormClosing
        If DaOrNet(WinAbout0WinAbout0.Props.ForbidClose) Then
            e.Cancel = True
        Else
            If UCase(WinAbout0WinAbout0.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
                WinAbout0WinAbout0.Hide()
                Application.Exit()
            Else
                e.Cancel = True
                WinAbout0WinAbout0.Hide()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the text document handler, this one passes Nothing to GoInternetLink instead of a
    ''' clicked link text.
    ''' </summary>
    Sub WinAbout0LinkSite0_LinkClickedNado(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles WinAbout0LinkSite0.LinkClicked
        If DaOrNet(WinAbout0LinkSite0.Props.InternetLink) Then
            WinAbout0LinkSite0.Props.GoInternetLink(Nothing)
        End If
    End Sub
    Sub _Полезные_объекты0_Полезные_объекты0_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Полезные_объекты0_Полезные_объекты0.Disposed
        If DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) Then
            proj.isCLOSING = True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' Closing follows the same cancel, exit or hide decision as the other windows.
    ''' </summary>
    Sub _Полезные_объекты0_Полезные_объекты0_FormClosingNado(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles _Полезные_объекты0_Полезные_объекты0.FormClosing
        If DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.ForbidClose) Then
            e.Cancel = True
        Else
            If UCase(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
                _Полезные_объекты0_Полезные_объекты0.Hide()
                Application.Exit()
            Else
                e.Cancel = True
                _Полезные_объекты0_Полезные_объекты0.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns immediately while RunProj.isINITIALIZATED is true. Otherwise it records the event
    ''' under the name "Создание" and moves focus to the search field.
    ''' </summary>
    Sub WinMain0WinMain0_Created(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0WinMain0.Created
        If RunProj.isINITIALIZATED Then Exit Sub
        ' The action must sit between creating this PropertysSobyt and calling Zavershit on it. An
        ' early Exit Sub placed between the two would skip Zavershit.
        Dim NewSobyt As New PropertysSobyt(WinMain0WinMain0.MyObj, e, Nothing, "Создание")
        ' The field is found by the string "WinMain.FormAirportFind", the window name and control
        ' name joined by a dot, so renaming the control means updating this string too.
        RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Focus()
        NewSobyt.Zavershit()
    End Sub
    Sub WinMain0WinMain0_Doubleclicktray(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0WinMain0.DoubleClickTray
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim NewSobyt As New PropertysSobyt(WinMain0WinMain0.MyObj, e, Nothing, "Двойной клик по трею")
        ' The window finds itself by the unique name "WinMain.WinMain" rather than using
        ' WinMain0WinMain0 directly, and restores itself from the tray through Maximizefromtray.
        RunProj.GetObjFromUniqName("WinMain.WinMain").Props.Maximizefromtray()
        NewSobyt.Zavershit()
    End Sub
    ''' <summary>
    ''' Each search-mode radio button does only one thing after a click: it returns focus to the
    ''' search field so the user can type right away.
    ''' </summary>
    Sub WinMain0RadioFindIATA0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0RadioFindIATA0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim NewSobyt As New PropertysSobyt(WinMain0RadioFindIATA0.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Focus()
        NewSobyt.Zavershit()
    End Sub
    Sub WinMain0RadioFindICAO0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0RadioFindICAO0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim NewSobyt As New PropertysSobyt(WinMain0RadioFindICAO0.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Focus()
        NewSobyt.Zavershit()
    End Sub
    Sub WinMain0RadioFindAirport0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0RadioFindAirport0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim NewSobyt As New PropertysSobyt(WinMain0RadioFindAirport0.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Focus()
        NewSobyt.Zavershit()
    End Sub
    Sub WinMain0RadioFindCountry0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0RadioFindCountry0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim NewSobyt As New PropertysSobyt(WinMain0RadioFindCountry0.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Focus()
        NewSobyt.Zavershit()
    End Sub
    Sub WinMain0RadioFindCity0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinMain0RadioFindCity0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim NewSobyt As New PropertysSobyt(WinMain0RadioFindCity0.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("WinMain.FormAirportFind").Props.Focus()
        NewSobyt.Zavershit()
    End Sub
    ''' <summary>
    ''' Reads the pressed key from the event record's parameters and compares it without regard to
    ''' case. Example: a parameter value of "enter" uppercases to "ENTER", which equals
    ''' UCase("Enter"), so the search button's click handler runs directly with the button as sender
    ''' and Nothing as its event data. Any other key, such as "A", falls through. The click runs
    ''' before Zavershit, inside the same event record.
    ''' </summary>
    Sub WinMain0FormAirportFind0_Keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles WinMain0FormAirportFind0.KeyDown
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim NewSobyt As New PropertysSobyt(WinMain0FormAirportFind0.MyObj, e, Nothing, "Нажатие вниз кнопки")
        If returnBoolean(UCase(NewSobyt.ParamyUp(MyZnak + "НАЖАТАЯ КЛАВИША")) = UCase("Enter")) Then WinMain0ButtonAirportFind0_Click(WinMain0ButtonAirportFind0, Nothing)
        NewSobyt.Zavershit()
    End Sub

End Module
