' Stand-in for the web services MusicFlo asks: the weather service (current conditions and five
' days for a place, from Cities.xml beside this program) and the site-preview service (a picture
' of the asked address, drawn here). An HttpListener on 127.0.0.1; the port is the first argument.
'   /weather?continent=..&country=..&state=..&city=..  the place's <Weather> conditions, or 404
'   /preview?site=..                                   a PNG showing the address
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Xml

Public Class Server
    Private ReadOnly listener As New HttpListener
    Private ReadOnly cities As New XmlDocument

    Public Shared Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8089)
        Dim running As New Server(port)
        Console.WriteLine("Web services on http://127.0.0.1:" & port & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Starts answering on http://127.0.0.1:port/ on a background thread.</summary>
    Public Sub New(ByVal port As Integer)
        cities.Load(Path.Combine(Path.GetDirectoryName(GetType(Server).Assembly.Location), "Cities.xml"))
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim worker As New Threading.Thread(AddressOf Serve)
        worker.IsBackground = True
        worker.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As HttpListenerException
                Exit Sub
            Catch ex As ObjectDisposedException
                Exit Sub
            End Try
            Dim query = context.Request.QueryString
            Dim body As Byte()
            If context.Request.Url.AbsolutePath = "/weather" Then
                body = Weather(query("continent"), query("country"), query("state"), query("city"))
                context.Response.ContentType = "text/xml"
            ElseIf context.Request.Url.AbsolutePath = "/preview" Then
                body = Preview(query("site"))
                context.Response.ContentType = "image/png"
            Else
                body = Nothing
            End If
            If body Is Nothing Then
                context.Response.StatusCode = 404
                body = System.Text.Encoding.UTF8.GetBytes("Unknown place or service")
            End If
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        End While
    End Sub

    ''' <summary>The place's Weather element from Cities.xml, or Nothing when the place is unknown.</summary>
    Private Function Weather(ByVal continent As String, ByVal country As String, ByVal state As String, ByVal city As String) As Byte()
        For Each place As XmlElement In cities.DocumentElement.SelectNodes("Place")
            If String.Equals(place.GetAttribute("continent"), continent, StringComparison.OrdinalIgnoreCase) AndAlso
               String.Equals(place.GetAttribute("country"), country, StringComparison.OrdinalIgnoreCase) AndAlso
               String.Equals(place.GetAttribute("state"), state, StringComparison.OrdinalIgnoreCase) AndAlso
               String.Equals(place.GetAttribute("city"), city, StringComparison.OrdinalIgnoreCase) Then
                Return System.Text.Encoding.UTF8.GetBytes(place.Item("Weather").OuterXml)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>A 170x170 picture of the address: a colour taken from it, and the address written on it.</summary>
    Private Function Preview(ByVal site As String) As Byte()
        If String.IsNullOrEmpty(site) Then Return Nothing
        Dim hash As Integer = 0
        For Each c As Char In site
            hash = (hash * 31 + AscW(c)) And &HFFFFFF
        Next
        Using picture As New Bitmap(170, 170), g As Graphics = Graphics.FromImage(picture), png As New MemoryStream
            g.Clear(Color.FromArgb(255, (hash >> 16) And &HFF, (hash >> 8) And &HFF, hash And &HFF))
            g.FillRectangle(Brushes.White, 0, 130, 170, 40)
            g.DrawString(site, New Font(FontFamily.GenericSansSerif, 9), Brushes.Black, New RectangleF(4, 134, 162, 34))
            picture.Save(png, Imaging.ImageFormat.Png)
            Return png.ToArray()
        End Using
    End Function
End Class
