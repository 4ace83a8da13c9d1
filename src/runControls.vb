' The run-time objects of the windows. Each answers MyObj (the object that raises its events) and
' Props (what the handlers read and set); the yes/no values are the words "Да" and "Нет".

Public Class runF
    Inherits Form
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runF = Me
    ''' <summary>"Да": closing this window ends the program.</summary>
    Public MainForm As String = "Нет"
    Public ForbidClose As String = "Нет"
    ''' <summary>Raised once, when the window first appears.</summary>
    Public Shadows Event Created As EventHandler
    Public Event DoubleClickTray As EventHandler
    Private Tray As NotifyIcon

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        RaiseEvent Created(Me, e)
    End Sub

    Public Sub Minimizetotray()
        Tray = New NotifyIcon With {.Icon = Icon, .Text = Text, .Visible = True}
        AddHandler Tray.DoubleClick, Sub(sender, e) RaiseEvent DoubleClickTray(Me, e)
        Hide()
    End Sub

    Public Sub Maximizefromtray()
        Show()
        Tray?.Dispose()
        Tray = Nothing
    End Sub
End Class

Public Class runP
    Inherits Panel
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runP = Me
End Class

Public Class runRB
    Inherits RadioButton
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runRB = Me

    Public Shadows Property Checked As String
        Get
            Return If(MyBase.Checked, "Да", "Нет")
        End Get
        Set(value As String)
            MyBase.Checked = DaOrNet(value)
        End Set
    End Property
End Class

Public Class runT
    Inherits TextBox
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runT = Me
    ''' <summary>The characters that may be typed; "" lets every one through (see TextBoxAllow).</summary>
    Public AllowedChars As String = ""
End Class

Public Class runB
    Inherits Button
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runB = Me
End Class

Public Class runW
    Inherits WebBrowser
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runW = Me
    ''' <summary>The last address shown in the status line, opened instead of a new window.</summary>
    Public lastLink As String = ""
    Private Adres As String = ""

    Public Shadows Property Url As String
        Get
            Return Adres
        End Get
        Set(value As String)
            Adres = value
            Navigate(value)
        End Set
    End Property
End Class

Public Class runLb
    Inherits Label
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runLb = Me
End Class

''' <summary>A memory: a named value of the window.</summary>
Public Class runM
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runM = Me
    Public Value As String = ""
End Class

Public Class runMM
    Inherits MenuStrip
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runMM = Me
End Class

Public Class runMMs
    Inherits ToolStripMenuItem
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runMMs = Me
End Class

Public Class runRT
    Inherits RichTextBox
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runRT = Me
    ''' <summary>"Да": its links open.</summary>
    Public InternetLink As String = "Нет"

    Public Sub GoInternetLink(link As String)
        OpenLink(link)
    End Sub
End Class

Public Class runPb
    Inherits PictureBox
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runPb = Me
End Class

Public Class runLLb
    Inherits LinkLabel
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runLLb = Me
    ''' <summary>"Да": its link opens.</summary>
    Public InternetLink As String = "Нет"

    ''' <summary>Opens the given link, or with Nothing the label's own.</summary>
    Public Sub GoInternetLink(link As String)
        OpenLink(If(link, CStr(Links(0).LinkData)))
    End Sub
End Class
