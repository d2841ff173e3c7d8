' Stand-in for the version service that the header asks at Web.config's urlApiQUAVAVAN. It listens on
' the URL of its first argument and answers GET api/actualizacion/validarVersion/<parameter>, where the
' parameter is the URL-encoded Base64 of "<licence>|<installed version>", from the data file of its
' second argument (versiones.json: the releases with their improvements, the licences with their
' support hours and expiry date).
Module versiones
    Sub Main(ByVal args As String())
        Dim datos As JsonNode = JsonNode.Parse(IO.File.ReadAllText(args(1)))
        Dim oyente As New HttpListener()
        oyente.Prefixes.Add(args(0))
        oyente.Start()
        Do
            Dim ctx As HttpListenerContext = oyente.GetContext()
            Dim respuesta As JsonObject = Nothing
            Dim ruta As String() = ctx.Request.RawUrl.Split("/"c)
            ctx.Response.StatusCode = 404
            If ruta.Length = 5 AndAlso String.Join("/", ruta, 0, 4) = "/api/actualizacion/validarVersion" Then
                Try
                    Dim partes As String() = Encoding.ASCII.GetString(Convert.FromBase64String(WebUtility.UrlDecode(ruta(4)))).Split("|"c)
                    respuesta = f_job_estado(datos, partes(0), Version.Parse(partes(1)))
                    If respuesta IsNot Nothing Then ctx.Response.StatusCode = 200
                Catch
                    ctx.Response.StatusCode = 400
                End Try
            End If
            Dim cuerpo As Byte() = Encoding.UTF8.GetBytes(If(respuesta Is Nothing, "", respuesta.ToJsonString()))
            ctx.Response.ContentType = "application/json; charset=utf-8"
            ctx.Response.OutputStream.Write(cuerpo, 0, cuerpo.Length)
            ctx.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' The newest release, the licence's support detail and the improvements of the releases newer than
    ''' the installed one; Nothing when the licence is not held.
    ''' </summary>
    Function f_job_estado(ByVal datos As JsonNode, ByVal licencia As String, ByVal instalada As Version) As JsonObject
        Dim detalle As JsonNode = datos("licencias")(licencia)
        If detalle Is Nothing Then Return Nothing

        Dim liberada As Version = Nothing
        Dim mejoras As New JsonArray()
        For Each entrega As JsonNode In datos("versiones").AsArray()
            Dim version As Version = Version.Parse(entrega("version").GetValue(Of String)())
            If version > liberada Then liberada = version
            If version > instalada Then
                For Each mejora As JsonNode In entrega("mejoras").AsArray()
                    mejoras.Add(mejora.GetValue(Of String)())
                Next
            End If
        Next

        Dim vencimiento As String = detalle("fechaVencimiento").GetValue(Of String)()
        Return New JsonObject From {
            {"VersionLiberada", liberada.ToString()},
            {"DetalleVersionCliente", New JsonObject From {
                {"horas", detalle("horas").GetValue(Of Integer)()},
                {"soporteAcivo", Date.Parse(vencimiento) >= Date.Today},
                {"fechaVencimiento", vencimiento}}},
            {"SolicitudesAcercaQUAVAVAN", mejoras}}
    End Function
End Module
