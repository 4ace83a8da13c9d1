''' <summary>
''' The run-time helpers that the handlers call unqualified (or through peremens.).
''' </summary>
Public Module peremens

    ''' <summary>Marks the names of the parameters that the run time itself gives an event.</summary>
    Public Const MyZnak As String = "#"

    ''' <summary>The running project: its objects by their unique names.</summary>
    Public RunProj As New proj

    ''' <summary>A comparison's result, or a "Да"/"Нет" word, as a Boolean.</summary>
    Public Function returnBoolean(value As Object) As Boolean
        If TypeOf value Is String Then Return DaOrNet(value)
        Return CBool(value)
    End Function

    ''' <summary>A number, or a text written with a point; "" and other texts give 0.</summary>
    Public Function ToDouble(value As Object) As Double
        If Not TypeOf value Is String Then Return Convert.ToDouble(value)
        Dim number As Double
        Double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, number)
        Return number
    End Function

    Public Function DaOrNet(value As String) As Boolean
        Return UCase(Trim(value)) = "ДА"
    End Function

    ''' <summary>The interface has only the Russian language, so every word is its own translation.</summary>
    Public Function trans(text As String, ParamArray options() As Boolean) As String
        Return text
    End Function

    ''' <summary>True when the typed character is refused: the field has a set of allowed characters and
    ''' the character is outside it. Control keys (Backspace and the like) always pass.</summary>
    Public Function TextBoxAllow(sender As Object, e As KeyPressEventArgs) As Boolean
        Dim allowed As String = sender.AllowedChars
        Return allowed <> "" AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not allowed.Contains(e.KeyChar)
    End Function

    ''' <summary>Instead of a new window, the browser opens its last link itself.</summary>
    Public Sub WebBrowser_NewWindowNado(sender As Object, e As ComponentModel.CancelEventArgs)
        e.Cancel = True
        sender.Props.Url = sender.lastLink
    End Sub

    ''' <summary>A path that begins with "\" lies under the program's folder; "\" separates folders
    ''' on every system.</summary>
    Public Function FullPath(filePath As String) As String
        If filePath.StartsWith("\") Then filePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, filePath.Substring(1))
        Return filePath.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ''' <summary>Opens a web address in the user's browser; off Windows through the desktop's opener, xdg-open.</summary>
    Public Sub OpenLink(link As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then Process.Start(link) Else Process.Start("xdg-open", link)
    End Sub

End Module

''' <summary>
''' The project: RunProj is the running one.
''' </summary>
Public Class proj

    ''' <summary>Set while the program ends, so that every window closes instead of hiding.</summary>
    Public Shared isCLOSING As Boolean

    ''' <summary>Set while the windows are built: the handlers ignore the events that this raises.</summary>
    Public isINITIALIZATED As Boolean

    ''' <summary>"Window.Object" names the field Window0Object0 of CodeAlg, with spaces written as "_".</summary>
    Public Function GetObjFromUniqName(name As String) As Object
        Dim field = name.Replace(" ", "_").Replace(".", "0") & "0"
        Return GetType(CodeAlg).GetProperty(field, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).GetValue(Nothing)
    End Function

End Class

''' <summary>
''' An event's parameters, from its start to Zavershit.
''' </summary>
Public Class PropertysSobyt

    Private ReadOnly Paramy As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(obj As Object, e As EventArgs, roditel As PropertysSobyt, imya As String)
        Dim klavisha = TryCast(e, KeyEventArgs)
        ' Keys.Enter and Keys.Return are one value, whose name is "Return".
        If klavisha IsNot Nothing Then Paramy(MyZnak & "НАЖАТАЯ КЛАВИША") = If(klavisha.KeyCode = Keys.Enter, "Enter", klavisha.KeyCode.ToString())
    End Sub

    ''' <summary>The parameter of that name, in any case; "" when the event has none.</summary>
    Public Function ParamyUp(name As String) As Object
        Return If(Paramy.ContainsKey(name), Paramy(name), "")
    End Function

    Public Sub Zavershit()
        Paramy.Clear()
    End Sub

End Class

''' <summary>
''' The numbers' helpers that the handlers call on the type.
''' </summary>
Public Class Props

    Public Shared Function Round(value As Object) As Long
        Return CLng(Math.Round(ToDouble(value), MidpointRounding.AwayFromZero))
    End Function

    Public Shared Function Absolute(value As Object) As Double
        Return Math.Abs(ToDouble(value))
    End Function

End Class

''' <summary>
''' The handlers' Application.Exit. While it runs, it raises FormClosing and Disposed on every window,
''' and their handlers call it again: .NET's Exit ignores such a call, Mono's starts over and never ends.
''' This one ignores it on both.
''' </summary>
Public NotInheritable Class Application
    Private Shared Exiting As Boolean

    Public Shared Sub [Exit]()
        If Exiting Then Return
        Exiting = True
        Try
            System.Windows.Forms.Application.Exit()
        Finally
            Exiting = False
        End Try
    End Sub
End Class
