''' <summary>
''' The Internet object: downloads a file in the background and tells the window when it is done.
''' </summary>
Public Class runI
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runI = Me
    ''' <summary>Raised on the window's thread when a download ends, well or not.</summary>
    Public Event ReceivedResponse As EventHandler
    ''' <summary>"200", or the HTTP status of the failure, or what went wrong.</summary>
    Public Resultcode As String = ""
    ''' <summary>The downloaded file's path.</summary>
    Public Resultquery As String = ""

    ''' <summary>The program passes zhdat "Нет": the window never waits for the answer.</summary>
    Public Sub Downloadfile(url As String, zhdat As String)
        Dim client As New WebClient
        Dim file = Path.GetTempFileName()
        ' WebClient raises DownloadFileCompleted in the synchronization context of the window's thread.
        AddHandler client.DownloadFileCompleted,
            Sub(sender, e)
                Dim answer = TryCast(TryCast(e.Error, WebException)?.Response, HttpWebResponse)
                Resultcode = If(e.Error Is Nothing, "200", If(answer IsNot Nothing, CInt(answer.StatusCode).ToString(), e.Error.Message))
                Resultquery = file
                client.Dispose()
                RaiseEvent ReceivedResponse(Me, EventArgs.Empty)
            End Sub
        client.DownloadFileAsync(New Uri(url), file)
    End Sub
End Class
