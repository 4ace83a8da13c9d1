' Stand-in for the weather and map server airport-data.example, which can't be had here. It answers on
' 127.0.0.1 the requests that the program sends through http_proxy: act=1&a=ICAO, the station's decoded
' report computed from observations.txt beside it (404 for a station it doesn't know); act=2&la=…&lo=…&vo=…,
' a small page naming those coordinates. Start: mono WeatherServer.exe PORT
Module Server

    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Points() As String = {"N", "NNE", "NE", "ENE", "E", "ESE", "SE", "SSE", "S", "SSW", "SW", "WSW", "W", "WNW", "NW", "NNW"}

    Sub Main(args() As String)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Do
            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                ' Mono's HttpListener refuses a proxy's absolute address, so the request line is read here.
                Dim reader As New StreamReader(stream)
                Dim target = reader.ReadLine().Split(" "c)(1)
                Do While reader.ReadLine() <> ""
                Loop
                Dim query As New Dictionary(Of String, String)
                For Each pair In target.Substring(target.IndexOf("?") + 1).Split("&"c)
                    query(pair.Split("="c)(0)) = Uri.UnescapeDataString(pair.Substring(pair.IndexOf("=") + 1))
                Next
                Dim body As String = Nothing
                If query.ContainsKey("act") AndAlso query("act") = "1" AndAlso query.ContainsKey("a") Then body = Report(query("a"))
                If query.ContainsKey("act") AndAlso query("act") = "2" Then body = String.Format("<html><body><p>Карта: широта {0}, долгота {1}, масштаб {2}</p></body></html>", query("la"), query("lo"), query("vo"))
                Dim content = Encoding.UTF8.GetBytes(If(body, "Not found"))
                Dim head = Encoding.ASCII.GetBytes(String.Format("HTTP/1.1 {0}{1}Content-Type: text/{2}; charset=utf-8{1}Content-Length: {3}{1}Connection: close{1}{1}",
                    If(body Is Nothing, "404 Not Found", "200 OK"), vbCrLf, If(query.ContainsKey("act") AndAlso query("act") = "2", "html", "plain"), content.Length))
                stream.Write(head, 0, head.Length)
                stream.Write(content, 0, content.Length)
            End Using
        Loop
    End Sub

    Private Function Fahrenheit(celsius As Double) As Double
        Return celsius * 9 / 5 + 32
    End Function

    ''' <summary>The decoded report of the station's observation, in the lines the program reads; Nothing for an unknown station.</summary>
    Private Function Report(icao As String) As String
        Dim file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "observations.txt")
        Dim row = IO.File.ReadAllLines(file).Select(Function(line) line.Split(";"c)).FirstOrDefault(Function(cells) cells(0) = icao.ToUpperInvariant())
        If row Is Nothing Then Return Nothing
        Dim t = Double.Parse(row(2), Inv), dew = Double.Parse(row(3), Inv), degrees = CInt(row(4)), knots = CInt(row(5)), hPa = CInt(row(6))
        Dim tF = Fahrenheit(t), mph = knots * 1.15078
        Dim humidity = 100 * Math.Exp(17.625 * dew / (243.04 + dew)) / Math.Exp(17.625 * t / (243.04 + t))
        ' The National Weather Service's wind chill, for 50 °F and below with wind over 3 MPH.
        Dim chillF = If(tF <= 50 AndAlso mph > 3, 35.74 + 0.6215 * tF - 35.75 * mph ^ 0.16 + 0.4275 * tF * mph ^ 0.16, tF)
        Dim now = DateTime.UtcNow, utc = now.AddMinutes(-(now.Minute Mod 30))
        Dim lines = {
            String.Format("{0} ({1})", row(1), row(0)),
            utc.AddHours(-5).ToString("MMM d, yyyy - hh:mm tt", Inv) & " EST / " & utc.ToString("yyyy.MM.dd HHmm", Inv) & " UTC",
            String.Format(Inv, "Wind: from the {0} ({1} degrees) at {2:0} MPH ({3} KT):0", Points(CInt(Math.Round(degrees / 22.5)) Mod 16), degrees, mph, knots),
            String.Format(Inv, "Temperature: {0:0} F ({1:0} C)", tF, t),
            String.Format(Inv, "Windchill: {0:0} F ({1:0} C):1", chillF, (chillF - 32) * 5 / 9),
            String.Format(Inv, "Dew Point: {0:0} F ({1:0} C)", Fahrenheit(dew), dew),
            String.Format(Inv, "Relative Humidity: {0:0}%", humidity),
            String.Format(Inv, "Pressure (altimeter): {0:0.00} in. Hg ({1} hPa)", hPa * 0.02953, hPa)}
        Return String.Join(vbLf, lines) & vbLf
    End Function

End Module
