''' <summary>
''' The served site: starts it with start.sh unless it answers already, and stops what it started.
''' </summary>
Public Class Sitio
    Implements IDisposable

    Public Const cs_str_paginas As String = "http://127.0.0.1:8080/forms/general/"
    Private Const cs_str_servicio As String = "http://127.0.0.1:5080/"
    Private Shared ReadOnly s_str_raiz As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../.."))
    Private ReadOnly prc_inicio As Process
    Private prc_servicio As Process

    Public Sub New()
        If Not f_bol_responde(cs_str_paginas & "ingreso.aspx") Then
            prc_inicio = Process.Start("bash", Path.Combine(s_str_raiz, "start.sh"))
            s_esperar(cs_str_paginas & "ingreso.aspx")
        End If
    End Sub

    ''' <summary>Runs p_act with the version service's stand-in stopped, then starts it again.</summary>
    Public Sub s_sinServicio(ByVal p_act As Action)
        Process.Start("pkill", "-f versiones/versiones.dll").WaitForExit()
        While f_bol_responde(cs_str_servicio)
            Threading.Thread.Sleep(200)
        End While
        Try
            p_act()
        Finally
            prc_servicio = Process.Start("dotnet", {Path.Combine(s_str_raiz, ".run/versiones/versiones.dll"), cs_str_servicio, Path.Combine(s_str_raiz, "stubs/versiones.json")})
            s_esperar(cs_str_servicio)
        End Try
    End Sub

    ''' <summary>Whether p_str_url answers, and not with nginx's 502 while the site is starting.</summary>
    Private Shared Function f_bol_responde(ByVal p_str_url As String) As Boolean
        Try
            Using cli As New HttpClient(), res As HttpResponseMessage = cli.GetAsync(p_str_url).Result
                Return res.StatusCode < 500
            End Using
        Catch ex As AggregateException
            Return False
        End Try
    End Function

    Private Shared Sub s_esperar(ByVal p_str_url As String)
        Dim dtm_limite As Date = Now.AddMinutes(5)
        While Not f_bol_responde(p_str_url)
            If Now > dtm_limite Then Throw New TimeoutException(p_str_url & " does not answer")
            Threading.Thread.Sleep(500)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        prc_inicio?.Kill(True)
        prc_servicio?.Kill(True)
    End Sub
End Class

''' <summary>
''' A browser session of one user, signed in through the sign-in stand-in with the seg_sesion of the
''' same id; it follows no redirect by itself.
''' </summary>
Public Class Navegador
    Private ReadOnly cli As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})

    Public Sub New(ByVal p_int_usuario As Integer)
        cli.GetAsync(Sitio.cs_str_paginas & "ingreso.aspx?usuario=" & p_int_usuario & "&sesion=" & p_int_usuario).Result.Dispose()
    End Sub

    ''' <summary>The host page's HTML, with its entities decoded.</summary>
    Public Function f_str_pagina() As String
        Return WebUtility.HtmlDecode(cli.GetStringAsync(Sitio.cs_str_paginas & "inicio.aspx").Result)
    End Function

    ''' <summary>Posts back the company list with p_str_empresa chosen, as its onchange does.</summary>
    Public Function f_res_cambiarEmpresa(ByVal p_str_empresa As String) As HttpResponseMessage
        Dim campos As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(f_str_pagina(), "<input type=""hidden"" name=""([^""]*)"" id=""[^""]*"" value=""([^""]*)""")
            campos(m.Groups(1).Value) = m.Groups(2).Value
        Next
        campos("__EVENTTARGET") = "cabecera$drpEmpresa"
        campos("cabecera$drpEmpresa") = p_str_empresa
        Return cli.PostAsync(Sitio.cs_str_paginas & "inicio.aspx", New FormUrlEncodedContent(campos)).Result
    End Function

    ''' <summary>The status of a GET of p_str_url in this session.</summary>
    Public Function f_int_estado(ByVal p_str_url As String) As Integer
        Return cli.GetAsync(p_str_url).Result.StatusCode
    End Function

    ''' <summary>The opening tag and text of the header's control p_str_id, "" when it is not rendered.</summary>
    Public Shared Function f_str_control(ByVal p_str_html As String, ByVal p_str_id As String) As String
        Return Regex.Match(p_str_html, "<[^>]*id=""cabecera_" & p_str_id & """[^>]*>[^<]*").Value
    End Function
End Class
