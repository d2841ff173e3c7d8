''' <summary>
''' Each job of the header, as a signed-in user sees it in the served host page. Sample data
''' (src/App_Data/samm.xml): user 1 internal in E1, 2 nameless in the leaf E11, 3 client in E1, 4 provider
''' in E11, 5 internal in E2, the only company he has; E1 and E12 keep pictures in folders
''' (manejoArchivos 0), E11 and E2 in gen_archivo.
''' </summary>
Public Class CabeceraTests
    Implements IClassFixture(Of Sitio)

    ''' <summary>
    ''' xUnit's IClassFixture builds one Sitio for all tests of this class and disposes it after the
    ''' last one.
    ''' </summary>
    Private ReadOnly sitio As Sitio

    Public Sub New(ByVal p_sitio As Sitio)
        sitio = p_sitio
    End Sub

    ''' <summary>
    ''' Signs the user in with a new Navegador, loads the host page once and returns only that
    ''' header control's tag and text.
    ''' </summary>
    Private Shared Function f_str_control(ByVal p_int_usuario As Integer, ByVal p_str_id As String) As String
        Return Navegador.f_str_control(New Navegador(p_int_usuario).f_str_pagina(), p_str_id)
    End Function

    <Fact>
    Public Sub UsuarioInterno_VeNombrePerfilEmpresasYTiempoDeSesion()
        ' Read before the load, so the clock shown can match either minute if the load crosses a
        ' minute boundary.
        Dim str_antes As String = Now.ToString("HH:mm")
        Dim html As String = New Navegador(1).f_str_pagina()
        Dim str_tiempo As String = Navegador.f_str_control(html, "lblTiempo")

        Dim hpl As String = Navegador.f_str_control(html, "hpl_usuario")
        Assert.EndsWith(">Carlos Ruiz", hpl)
        Assert.Contains("title=""Mis datos""", hpl)
        Assert.Contains("href=""cambiarclave.aspx""", hpl)
        Assert.EndsWith(">Administrador", Navegador.f_str_control(html, "lblPerfil"))
        ' The list holds E1 and every company below it, in the table's order, and never E2.
        Assert.Equal({"E1", "E11", "E12"}, Regex.Matches(html, "<option[^>]* value=""(\w+)""").Select(Function(m) m.Groups(1).Value))
        Assert.Contains("<option selected=""selected"" value=""E1"">", html)
        ' Class agencia marks a company with children; the leaf E11 gets class usuario instead.
        Assert.EndsWith("class=""agencia"">Grupo Central", Navegador.f_str_control(html, "lbl_empresa"))
        ' The query string is a four-part version, the format of the assembly version.
        Assert.Matches("<script src=""../../js/Interfaz/cabecera.js\?\d+\.\d+\.\d+\.\d+""", html)
        Assert.StartsWith("07:15 - ", str_tiempo.Split(">"c)(1))
        ' The last five characters of the label are the clock, accepted if equal to the minute
        ' before or after the load.
        Assert.Contains(str_tiempo.Substring(str_tiempo.Length - 5), {str_antes, Now.ToString("HH:mm")})
    End Sub

    <Fact>
    Public Sub UsuarioSinNombre_VeGuionesYEstiloDeEmpresaHoja()
        Dim html As String = New Navegador(2).f_str_pagina()
        ' A user without a name is shown as two dashes.
        Assert.EndsWith(">--", Navegador.f_str_control(html, "hpl_usuario"))
        Assert.EndsWith("class=""usuario"">Sucursal Norte", Navegador.f_str_control(html, "lbl_empresa"))
    End Sub

    <Fact>
    Public Sub CambiarEmpresa_RecargaLaPaginaConLaEmpresaNueva()
        Dim nav As New Navegador(1)
        Dim res As HttpResponseMessage = nav.f_res_cambiarEmpresa("E11")
        ' Navegador does not follow redirects, so the 302 to inicio.aspx is seen directly.
        Assert.Equal(HttpStatusCode.Found, res.StatusCode)
        Assert.Equal("/forms/general/inicio.aspx", res.Headers.Location.OriginalString)

        ' The next GET gets its company from the session that the postback changed.
        Dim html As String = nav.f_str_pagina()
        Assert.Contains("<option selected=""selected"" value=""E11"">", html)
        Assert.EndsWith("class=""usuario"">Sucursal Norte", Navegador.f_str_control(html, "lbl_empresa"))
        Assert.EndsWith(">3.1.0", Navegador.f_str_control(html, "lbl_versionActualValor"))
        ' E11 keeps pictures in gen_archivo: the user's is copied to archivos/temp and served from there.
        Assert.Contains("src=""http://127.0.0.1:8080/archivos/temp/10_carlos.png""", Navegador.f_str_control(html, "imgCargo"))
        ' The copy is served as a static file within the same session.
        Assert.Equal(200, nav.f_int_estado("http://127.0.0.1:8080/archivos/temp/10_carlos.png"))

        ' A postback that keeps the company, like any other of the host page, renders it again with the header's script.
        res = nav.f_res_cambiarEmpresa("E11")
        Assert.Equal(HttpStatusCode.OK, res.StatusCode)
        Assert.Contains("<script src=""../../js/Interfaz/cabecera.js?", res.Content.ReadAsStringAsync().Result)
    End Sub

    <Fact>
    Public Sub ClienteOProveedor_VeSuTerceroYSuLogo()
        ' Folder logo where manejoArchivos is 0.
        Dim html As String = New Navegador(3).f_str_pagina()
        Assert.EndsWith(">Transportes Andinos", Navegador.f_str_control(html, "lbl_empresa"))
        ' Path is built from the tercero's id and its principalLogo folder, because E1 keeps files
        ' in folders.
        Assert.Contains("src=""../../archivos/ter_tercero/1/principalLogo/logo.png""", Navegador.f_str_control(html, "img_cliente"))

        ' gen_archivo's ARC_CB file otherwise; his inactive contact of another tercero does not count.
        Dim nav As New Navegador(4)
        html = nav.f_str_pagina()
        Assert.EndsWith(">Suministros del Norte", Navegador.f_str_control(html, "lbl_empresa"))
        ' The name follows the id_archivo pattern used for files written to archivos/temp.
        Assert.Contains("src=""http://127.0.0.1:8080/archivos/temp/11_logo_norte.png""", Navegador.f_str_control(html, "img_cliente"))
        Assert.Equal(200, nav.f_int_estado("http://127.0.0.1:8080/archivos/temp/11_logo_norte.png"))

        ' The default logo where the tercero has no ARC_CB file.
        nav = New Navegador(3)
        ' The redirect it answers with is not followed; the next GET shows the tercero of user 3
        ' in E11.
        nav.f_res_cambiarEmpresa("E11")
        html = nav.f_str_pagina()
        Assert.EndsWith(">Ferretería Sur", Navegador.f_str_control(html, "lbl_empresa"))
        Assert.Contains("src=""../../images/interfaz/logoEmpresa.png""", Navegador.f_str_control(html, "img_cliente"))
    End Sub

    <Fact>
    Public Sub FotoDelUsuario_PropiaSinoLaDeSuCargoSinoLaPredeterminada()
        ' User 1's own picture comes from a folder, while user 5's comes from gen_archivo; users 3
        ' and 4 fall back to their cargo's picture, and user 2 to the default.
        Assert.Contains("src=""../../archivos/seg_usuario/1/principal/foto.jpg""", f_str_control(1, "imgCargo"))
        Assert.Contains("src=""http://127.0.0.1:8080/archivos/temp/12_marta.png""", f_str_control(5, "imgCargo"))
        Assert.Contains("src=""../../images/personajesf/tecnico.png""", f_str_control(3, "imgCargo"))
        Assert.Contains("src=""../../images/personajes/tecnico.png""", f_str_control(4, "imgCargo"))
        Assert.Contains("src=""../../images/personajes/imagen-usuario.jpg""", f_str_control(2, "imgCargo"))
    End Sub

    <Fact>
    Public Sub UnaSolaEmpresa_MuestraLaEtiquetaEnLugarDeLaLista()
        Dim html As String = New Navegador(5).f_str_pagina()
        Assert.EndsWith(">Comercial Aislada", Navegador.f_str_control(html, "lbl_empresa"))
        ' User 5 has one company, so the list is not rendered and the helper finds nothing.
        Assert.Equal("", Navegador.f_str_control(html, "drpEmpresa"))
    End Sub

    <Fact>
    Public Sub VersionAlDia_MuestraElIconoAlDiaYElDetalleDelServicio()
        Dim html As String = New Navegador(1).f_str_pagina()
        Assert.NotEqual("", Navegador.f_str_control(html, "bti_detalleVersion_updated"))
        ' Exactly one of the two icons is rendered.
        Assert.Equal("", Navegador.f_str_control(html, "bti_detalleVersion_outdated"))
        Assert.EndsWith(">3.2.0", Navegador.f_str_control(html, "lbl_versionLiberadaValor"))
        ' Whitespace is removed so the comparison ignores layout, which also joins the words of
        ' the labels.
        Dim str_estado As String = Regex.Replace(Navegador.f_str_control(html, "lbl_verDetalleVersionCliente"), "\s", "")
        ' The first object is the service's licence detail; the second maps the same keys to their
        ' display texts.
        Assert.Contains("onclick=""mostrarEstadoVersion({""horas"":40,""soporteAcivo"":true,""fechaVencimiento"":""2030-12-31""},{""horas"":""Horasdesoporte"",""soporteAcivo"":""Soporteactivo"",""fechaVencimiento"":""Fechadevencimiento""});""", str_estado)
        ' The installed version equals the newest release, so no release is newer and the list of
        ' improvements is empty.
        Assert.Contains("onclick=""mostrarMejoras([]);""", Navegador.f_str_control(html, "lbl_verDetalleMejoras"))
    End Sub

    <Fact>
    Public Sub VersionAntigua_MuestraElIconoDesactualizadoYLasMejorasNuevas()
        Dim html As String = New Navegador(2).f_str_pagina()
        Assert.Equal("", Navegador.f_str_control(html, "bti_detalleVersion_updated"))
        Assert.NotEqual("", Navegador.f_str_control(html, "bti_detalleVersion_outdated"))
        Dim str_mejoras As String = Navegador.f_str_control(html, "lbl_verDetalleMejoras")
        Assert.Contains("Cambio de empresa desde la cabecera", str_mejoras)
        ' Only improvements of releases newer than the installed version are listed.
        Assert.DoesNotContain("Exportación de informes a PDF", str_mejoras)
    End Sub

    <Fact>
    Public Sub ServicioCaido_MuestraElErrorYLaSesionVuelveAPreguntar()
        Dim nav As New Navegador(1)
        sitio.s_sinServicio(
            Sub()
                Dim html As String = nav.f_str_pagina()
                Assert.NotEqual("", Navegador.f_str_control(html, "bti_detalleVersion_outdated"))
                Assert.EndsWith(">No fue posible consultar el estado de la versión.", Navegador.f_str_control(html, "lbl_mensajeError"))
                Assert.Equal("", Navegador.f_str_control(html, "lbl_versionLiberadaValor"))
            End Sub)
        ' A failed call keeps nothing in the session, so the next load asks again.
        Assert.EndsWith(">3.2.0", Navegador.f_str_control(nav.f_str_pagina(), "lbl_versionLiberadaValor"))
    End Sub
End Class
