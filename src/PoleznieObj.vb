''' <summary>
''' A utility object of the project ("_Текст", "_Показать сообщение", "_Файлы и папки", "_Система" …),
''' known by its name. Parts, lines and positions count from 1.
''' </summary>
Public Class PoleznieObj
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As PoleznieObj = Me
    Public ReadOnly Imya As String
    ''' <summary>"Да" when the last message was answered Yes.</summary>
    Public Wasyes As String = "Нет"

    Public Sub New(imya As String)
        Me.Imya = imya
    End Sub

    ''' <summary>Numbers are written with a point, never as an exponent, and to 10 decimals, so that a
    ''' computation's noise (11.99999999999596 for 12, 5E-12 for 0) leaves the whole part as it should be.</summary>
    Private Shared Function AsText(value As Object) As String
        If TypeOf value Is Double Then Return CDbl(value).ToString("0.##########", CultureInfo.InvariantCulture)
        Return Convert.ToString(value, CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Part(parts() As String, n As Integer) As String
        Return If(n >= 1 AndAlso n <= parts.Length, parts(n - 1), "")
    End Function

    ''' <summary>Part n of the text; a separator inside double quotes does not split.</summary>
    Public Function Split(text As Object, separator As String, n As Integer) As String
        Return Part(System.Text.RegularExpressions.Regex.Split(AsText(text), System.Text.RegularExpressions.Regex.Escape(separator) & "(?=(?:[^""]*""[^""]*"")*[^""]*$)"), n)
    End Function

    ''' <summary>Part n of the text, quotes or not.</summary>
    Public Function Splitwithoutquotes(text As Object, separator As String, n As Integer) As String
        Return Part(AsText(text).Split({separator}, StringSplitOptions.None), n)
    End Function

    Private Shared Function Lines(text As Object) As String()
        Return AsText(text).Replace(vbCr, "").Split(vbLf)
    End Function

    Public Function Line(text As Object, n As Integer) As String
        Return Part(Lines(text), n)
    End Function

    ''' <summary>The number of the first line from line "from" on that holds "what"; 0 if none does.</summary>
    Public Function Indexofline(text As Object, what As String, from As Integer) As Integer
        Dim all = Lines(text)
        For n = Math.Max(from, 1) To all.Length
            If all(n - 1).Contains(what) Then Return n
        Next
        Return 0
    End Function

    Public Function Substring(text As Object, start As Integer, length As Integer) As String
        Return Mid(AsText(text), start, length)
    End Function

    Public Function Toupper(text As Object) As String
        Return UCase(AsText(text))
    End Function

    ''' <summary>A modal message. Buttons "ок" or "да нет"; icon "ошибка" or "вопросительное".</summary>
    Public Sub Showmessage(text As String, buttons As String, icon As String, title As String)
        Dim knopki = If(LCase(buttons) = "да нет", MessageBoxButtons.YesNo, MessageBoxButtons.OK)
        Dim znak = If(LCase(icon) = "ошибка", MessageBoxIcon.Error, If(LCase(icon) = "вопросительное", MessageBoxIcon.Question, MessageBoxIcon.None))
        Wasyes = If(MessageBox.Show(text, title, knopki, znak) = DialogResult.Yes, "Да", "Нет")
    End Sub

    Public Sub Copy(from As String, [to] As String)
        File.Copy(FullPath(from), FullPath([to]), True)
    End Sub

    ''' <summary>The file's text, read in the system's default encoding ("по умолчанию").</summary>
    Public Function Openfile(path As String, kodirovka As String) As String
        Return File.ReadAllText(FullPath(path), System.Text.Encoding.Default)
    End Function

    Public Sub Run(program As String, arguments As String)
        Process.Start(program, arguments)
    End Sub
End Class
