' Builds the page header for the signed-in user: on first load it binds the company dropdown and
' fills name, profile, company, logo, portrait and version status, and on every load it shows the
' session time span. s_inicializarDRP must run before s_infoUsuario, because the latter reads the
' dropdown's selection and item count. Users whose profile is for suppliers or clients see the
' company of the third party linked to their contact record, while other users see the dropdown
' selection. A general parameter decides whether images come from folders under ../../archivos or
' from database file records. The version status is fetched once per session from a remote API and
' cached as JSON in Session("jsonDetalleVersion"). Changing the dropdown stores the chosen company
' in session and reloads the page.
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports samm_logica
Imports capadatos.samm_datos
Imports System.Web.UI.WebControls.Table
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Configuration
Imports samm_web

Partial Class controles_general_cabecera
    Inherits System.Web.UI.UserControl

#Region "Propiedades"
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return Context.Profile
        End Get
    End Property
    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Me.Context.ApplicationInstance
        End Get
    End Property
#End Region

#Region "Eventos"
    ''' <summary>
    ''' The script include is registered on every request, but the dropdown binding and user details
    ''' run only on the first load; their order matters because s_infoUsuario depends on the bound
    ''' dropdown.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The version in the query string gives a new script URL for each application version.
        ' Registered on postbacks too, as the page renders only the includes of its own request.
        ScriptManager.RegisterClientScriptInclude(Me.Page, GetType(System.Web.UI.Page), "cabecera", "../../js/Interfaz/cabecera.js?" + Aplicacion.f_str_version())
        If Not IsPostBack Then
            Call s_inicializarDRP()
            s_infoUsuario()
        End If

        ' Runs on postbacks too, so the time span is recomputed on every request.
        s_informacionLBLTiempo()
    End Sub

    ''' <summary>
    ''' Shows the session as a "start - now" span in HH:mm: the start is the current time minus the
    ''' minute difference that seg_sesion reports, so at 10:30 with a difference of 45 the label
    ''' reads "09:45 - 10:30". Nothing is written for anonymous requests.
    ''' </summary>
    Private Sub s_informacionLBLTiempo()

        If HttpContext.Current.User.Identity.IsAuthenticated Then
            ' The forms ticket's UserData string holds the session id and is converted implicitly
            ' to Integer, so a non-numeric value raises a cast exception here.
            Dim id_sesion As Integer = CType(HttpContext.Current.User.Identity, FormsIdentity).Ticket.UserData
            Dim ss As New seg_sesion(id_sesion, f_int_usuarioActual())

            Me.lblTiempo.Text = Format(Now.AddMinutes(-(ss.f_int_diferenciaMinutos(0))), "HH:mm") + " - " + Format(Now, "HH:mm")
        End If
    End Sub

#End Region

#Region "Metodos"


    ''' <summary>
    ''' Fills both copies of the header (plain controls and their "T" counterparts) with the user's
    ''' data; it does nothing unless the request is authenticated.
    ''' </summary>
    Public Sub s_infoUsuario()

        Dim dttTercero As DataTable
        Dim dttContactos As DataTable
        Dim drwContacto As DataRow
        Dim drwTercero As DataRow

        If HttpContext.Current.User.Identity.IsAuthenticated Then

            Dim usr As New seg_usuario(f_int_usuarioActual(), f_int_usuarioActual())
            hpl_usuario.Text = usr.a_str_nombre
            hpl_usuarioT.Text = usr.a_str_nombre
            ' The "--" placeholder is applied only to hpl_usuario, not to hpl_usuarioT.
            If hpl_usuario.Text = "" Then
                hpl_usuario.Text = "--"
            End If
            hpl_usuario.ToolTip = f_str_textoDesdeArchivoRecurso("res_etiquetas", "misDatos")

            hpl_usuarioT.ToolTip = f_str_textoDesdeArchivoRecurso("res_etiquetas", "misDatos")

            hpl_usuario.NavigateUrl = "../../forms/general/cambiarclave.aspx"

            hpl_usuarioT.NavigateUrl = "../../forms/general/cambiarclave.aspx"

            lblPerfil.Text = New seg_perfil(usr.a_int_id_perfil, 1).a_str_perfil

            ' Obtener el estado de la versión actual
            sub_obtenerDatosVersion()

            lblPerfilT.Text = New seg_perfil(usr.a_int_id_perfil, 1).a_str_perfil
            Dim strManejoArchivo As String
            ' A value of "0" selects file-system images and any other value selects
            ' database-stored images; the same test is repeated in f_str_imagenPrincipalUsuario.
            strManejoArchivo = Aplicacion.f_str_parametroGeneral(enu_config.manejoArchivos.ToString, "general", f_str_empresaActual(gen_archivo.cs_str_table))

            Dim strNombreEmpresa As String = ""
            Dim intIdTercero As Integer = 0

            Dim tmp_spf As seg_perfil = New seg_perfil(usr.a_int_id_perfil, f_int_usuarioActual())

            ' Supplier and client profiles take their company from the third party tied to the
            ' user's active contact rows rather than from the dropdown.
            If (tmp_spf.a_bol_paraProveedor = True Or tmp_spf.a_bol_paraCliente = True) Then
                dttContactos = ter_contacto.f_dttter_contactos("active = 1 and id_usuario = " & usr.a_int_id & " ",
                                                                "",
                                                                "id,contacto,id_tercero",
                                                                f_str_empresaActual)
                ' When several contacts match, the last row's id_tercero is kept; with none,
                ' intIdTercero stays 0, so the lookup below runs with id 0 and strNombreEmpresa
                ' stays empty.
                For Each drwContacto In dttContactos.Rows
                    intIdTercero = CInt(drwContacto("id_tercero"))
                Next

                dttTercero = ter_tercero.f_dttter_terceros("active = 1 and id = " & intIdTercero & " ",
                                                                "",
                                                                "",
                                                                f_str_empresaActual)
                For Each drwTercero In dttTercero.Rows
                    strNombreEmpresa = CStr(drwTercero("tercero"))
                Next

                lbl_empresa.Text = strNombreEmpresa
                lbl_empresaT.Text = strNombreEmpresa

                ' In this branch the logo is set only on img_cliente; img_clienteT keeps whatever
                ' the markup gave it.
                If strManejoArchivo = "0" Then
                    img_cliente.Src = f_str_fotoDesdeArchivoLogo(ter_tercero.cs_str_table,
                                                                 intIdTercero)
                Else
                    img_cliente.Src = f_str_fotoDesdeBDLogo(ter_tercero.cs_str_table,
                                                                         intIdTercero)
                End If
            Else
                ' Relies on s_inicializarDRP having bound and selected an item in drpEmpresa on
                ' the same request.
                lbl_empresa.Text = drpEmpresa.SelectedItem.Text
                lbl_empresaT.Text = drpEmpresa.SelectedItem.Text

                img_clienteT.Src = "~/images/interfaz/logoEmpresa.png"
                img_cliente.Src = "~/images/interfaz/logoEmpresa.png"

            End If


            ' The CSS class reflects whether the current company is a leaf node: "usuario" for a
            ' leaf, "agencia" otherwise.
            If f_bln_empresaActualEsHoja() Then
                lbl_empresa.CssClass = "usuario"
                lbl_empresaT.CssClass = "usuario"
            Else
                lbl_empresa.CssClass = "agencia"
                lbl_empresaT.CssClass = "agencia"
            End If

            'PARA CAMBIAR EL ICONO DEL CARGO
            If imgCargo.Src = "../../images/personajes/imagen-usuario.jpg" Then
                ' Reached only while imgCargo still shows the default picture. The user's own
                ' principal photo wins; otherwise the image is looked up by job position, and when
                ' a_bol_sexo is False the folder becomes "personajesf", e.g.
                ' "../../images/personajesf/jefe.png". If neither lookup finds anything, the
                ' default stays.
                Dim imgEncontrar As String = f_str_imagenPrincipalUsuario(usr.a_int_id)
                If imgEncontrar <> "" Then
                    imgCargo.Src = imgEncontrar
                    imgCargoT.Src = imgEncontrar
                Else
                    imgEncontrar = f_str_nombreImagen(usr.a_int_id_cargo)
                    If imgEncontrar <> "" Then
                        imgCargo.Src = "../../images/personajes" & IIf(usr.a_bol_sexo, "", "f") & "/" & imgEncontrar
                        imgCargoT.Src = "../../images/personajes" & IIf(usr.a_bol_sexo, "", "f") & "/" & imgEncontrar
                    End If
                End If
            End If
            ' With only one selectable company, the labels replace the dropdowns, and the company
            ' name and logo are set again from the single item or the linked third party.
            If drpEmpresa.Items.Count = 1 Then

                If (tmp_spf.a_bol_paraProveedor = True Or tmp_spf.a_bol_paraCliente = True) Then
                    lbl_empresa.Text = strNombreEmpresa
                    lbl_empresaT.Text = strNombreEmpresa

                    If strManejoArchivo = "0" Then
                        img_cliente.Src = f_str_fotoDesdeArchivoLogo(ter_tercero.cs_str_table,
                                                                                     intIdTercero)
                    Else
                        img_cliente.Src = f_str_fotoDesdeBDLogo(ter_tercero.cs_str_table,
                                                                             intIdTercero)
                    End If
                Else
                    lbl_empresa.Text = drpEmpresa.Items(0).Text
                    lbl_empresaT.Text = drpEmpresa.Items(0).Text
                    ' Only img_cliente is reset to the default logo in this case.
                    img_cliente.Src = "~/images/interfaz/logoEmpresa.png"
                End If

                lbl_empresa.Visible = True
                lbl_empresaT.Visible = True
                drpEmpresa.Visible = False
                drpEmpresaT.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches ../../plantillas/cargos for files named "&lt;idCargo&gt;_&lt;image&gt;" and returns
    ''' the part after the first underscore. For cargo 12, "12_gerente.png" returns "gerente.png",
    ''' but "12_jefe_area.png" returns only "jefe". Files whose first segment isn't numeric are
    ''' skipped, the first match in GetFiles order wins, and "" means no match.
    ''' </summary>
    Public Function f_str_nombreImagen(ByVal p_int_idCargo As Integer) As String
        Dim aryRutaFoto As String()
        Dim strNombre As String
        For Each strRuta As String In System.IO.Directory.GetFiles(Server.MapPath("../../plantillas/cargos"))
            ' Splitting on both separators yields the bare file name whatever the path style.
            aryRutaFoto = (strRuta.Split("\"c, "/"c))
            strNombre = aryRutaFoto(strRuta.Split("\"c, "/"c).Length - 1)
            If IsNumeric(strNombre.Split("_")(0)) Then
                aryRutaFoto = (strRuta.Split("\"c, "/"c))
                strNombre = aryRutaFoto(strRuta.Split("\"c, "/"c).Length - 1)

                ' Compares a string with an Integer under implicit conversion, so the prefix is
                ' matched as a number, not as text.
                If (strNombre.Split("_")(0)) = p_int_idCargo Then
                    Return strNombre.Split("_")(1)
                End If
            End If
        Next

        Return ""

    End Function

    ''' <summary>
    ''' Stores the chosen company code and its leaf flag in session, then redirects to the same raw
    ''' URL so the whole page rebuilds for that company as a fresh GET; Response.Redirect ends the
    ''' current response.
    ''' </summary>
    Protected Sub drpEmpresa_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drpEmpresa.SelectedIndexChanged
        Session("samm_eid") = drpEmpresa.SelectedValue
        Session("samm_nodoHoja") = Aplicacion.f_bol_esEmpresaHoja(drpEmpresa.SelectedValue)
        Response.Redirect(Request.RawUrl)
    End Sub
    ''' <summary>
    ''' Lists the companies available from the user's company, showing "empresa" and keeping
    ''' "codigo" as the value, then selects the current company. Setting SelectedValue to a code not
    ''' in the bound list throws.
    ''' </summary>
    Private Sub s_inicializarDRP()

        drpEmpresa.DataSource = New Aplicacion().f_dtt_listadoEmpresas(f_str_empresaUsuario())
        drpEmpresa.DataTextField = "empresa"
        drpEmpresa.DataValueField = "codigo"
        drpEmpresa.DataBind()

        drpEmpresa.SelectedValue = f_str_empresaActual()
    End Sub

    ''' <summary>
    ''' Returns the user's principal photo path or URL, or "" when none is found, choosing the
    ''' storage source from the general file-handling parameter.
    ''' </summary>
    Private Function f_str_imagenPrincipalUsuario(ByVal p_id As Integer) As String
        Dim str_res As String = ""
        Dim strManejoArchivo As String = Aplicacion.f_str_parametroGeneral(enu_config.manejoArchivos.ToString, "general", f_str_empresaActual(gen_archivo.cs_str_table))

        If (strManejoArchivo = "0") Then
            str_res = f_str_fotoDesdeArchivo(seg_usuario.cs_str_table,
                                             p_id)
        Else
            str_res = f_str_fotoDesdeBD(seg_usuario.cs_str_table,
                                             p_id)
        End If

        Return str_res
    End Function

    ''' <summary>
    ''' Returns the first file listed in the record's "principal" folder, as a path relative to the
    ''' page. The result is "" when the listing is Nothing or empty.
    ''' </summary>
    Private Function f_str_fotoDesdeArchivo(ByVal p_str_tabla As String,
                                            ByVal p_int_id As Integer) As String
        Dim str_res As String = ""
        Dim dtt_res As DataTable
        Dim str_rutaPrincipal As String = "../../archivos/" & p_str_tabla & "/" & p_int_id & "/principal/"
        dtt_res = f_dtt_archivosXcarpeta(str_rutaPrincipal, Nothing)

        If dtt_res IsNot Nothing Then
            If dtt_res.Rows.Count > 0 Then
                str_res = str_rutaPrincipal & dtt_res.Rows(0)("archivo")
            End If
        End If

        Return str_res
    End Function

    ''' <summary>
    ''' Same lookup in the "principalLogo" folder, but an empty folder yields the default company
    ''' logo. A Nothing listing still yields "", which leaves the image source empty.
    ''' </summary>
    Private Function f_str_fotoDesdeArchivoLogo(ByVal p_str_tabla As String,
                                            ByVal p_int_id As Integer) As String
        Dim str_res As String = ""
        Dim dtt_res As DataTable
        Dim str_rutaPrincipal As String = "../../archivos/" & p_str_tabla & "/" & p_int_id & "/principalLogo/"
        dtt_res = f_dtt_archivosXcarpeta(str_rutaPrincipal, Nothing)

        If dtt_res IsNot Nothing Then
            If dtt_res.Rows.Count > 0 Then
                str_res = str_rutaPrincipal & dtt_res.Rows(0)("archivo")
            Else
                str_res = "~/images/interfaz/logoEmpresa.png"
            End If
        End If

        Return str_res
    End Function

    ''' <summary>
    ''' Finds the record's file row flagged esPrincipal and builds a URL under the site's
    ''' /archivos/temp/ folder named "&lt;id&gt;_&lt;archivo&gt;"; id 57 with "foto.png" gives site
    ''' + "/archivos/temp/57_foto.png". Only the first row is used, and "" means no flagged file.
    ''' </summary>
    Private Function f_str_fotoDesdeBD(ByVal p_str_tabla As String,
                                       ByVal p_int_id As Integer) As String
        Dim str_res As String = ""
        Dim dtt_archivo As DataTable
        Dim oArchivo As gen_archivo

        dtt_archivo = gen_archivo.f_dttgen_archivos("tabla='" & p_str_tabla & "' and idObjeto=" & p_int_id & " and esPrincipal=1",
                                                      "",
                                                        "id,archivo,descripcion",
                                                        f_str_empresaActual(gen_archivo.cs_str_table))

        If dtt_archivo.Rows.Count > 0 Then
            oArchivo = New gen_archivo(CInt(dtt_archivo.Rows(0)("id")), -1)
            ' The row is reloaded through gen_archivo to get its stored file name, and the query
            ' rows are then handed to s_validarArchivosEnTemporal.
            str_res = f_str_sitioWeb() + "/archivos/temp/" + oArchivo.a_int_id.ToString + "_" + oArchivo.a_str_archivo

            Call s_validarArchivosEnTemporal(dtt_archivo)
        End If

        Return str_res
    End Function

    ''' <summary>
    ''' Logo variant of f_str_fotoDesdeBD: it matches files coded 'ARC_CB' and falls back to the
    ''' default company logo when none exist.
    ''' </summary>
    Private Function f_str_fotoDesdeBDLogo(ByVal p_str_tabla As String,
                                       ByVal p_int_id As Integer) As String
        Dim str_res As String = ""
        Dim dtt_archivo As DataTable
        Dim oArchivo As gen_archivo

        dtt_archivo = gen_archivo.f_dttgen_archivos("tabla='" & p_str_tabla & "' and idObjeto=" & p_int_id & " and archivo_codigo='ARC_CB'",
                                                      "",
                                                        "id,archivo,descripcion",
                                                        f_str_empresaActual(gen_archivo.cs_str_table))

        If dtt_archivo.Rows.Count > 0 Then
            oArchivo = New gen_archivo(CInt(dtt_archivo.Rows(0)("id")), -1)
            str_res = f_str_sitioWeb() + "/archivos/temp/" + oArchivo.a_int_id.ToString + "_" + oArchivo.a_str_archivo

            Call s_validarArchivosEnTemporal(dtt_archivo)
        Else
            str_res = "~/images/interfaz/logoEmpresa.png"
        End If

        Return str_res
    End Function

    ''' <summary>
    ''' Sub-rutina que contiene los metodos llamados para 
    ''' obtener y cargar los controles correspondientes al estatus de la versión actual y detalle del mismo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sub_obtenerDatosVersion()
        ' The installed version is the "versionbd" general parameter of the current company.
        Dim strVersionActual = Aplicacion.f_str_parametroGeneral("versionbd", "general", f_str_empresaActual)

        ' Si la variable de session traerá la respuesta del webservice se ejectura la consulta, en caso de que no sea la primera vez ya se tiene la información en sesión
        If (Session("jsonDetalleVersion") Is Nothing) Then
            Dim reader = New AppSettingsReader()
            ' AppSettingsReader.GetValue throws when the key is absent from appSettings; an empty
            ' value skips the remote call.
            Dim urlApiQUAVAVAN As String = reader.GetValue("urlApiQUAVAVAN", GetType(String))

            If (urlApiQUAVAVAN <> String.Empty) Then
                ' The license and version are joined with "|", ASCII-encoded and Base64-encoded,
                ' then URL-encoded so that "+", "/" and "=" survive as part of the URL path.
                Dim bytes = System.Text.Encoding.ASCII.GetBytes(f_str_licencia(True) + "|" + strVersionActual)
                Dim strParametro As String = HttpContext.Current.Server.UrlEncode(Convert.ToBase64String(bytes, 0, bytes.Length))

                Dim responseService As String
                Dim serviceNotificacion = New samm_logica.samm_notificacion.WebServices()
                ' The setting is concatenated directly with "api/...", so urlApiQUAVAVAN must end
                ' with "/".
                responseService = serviceNotificacion.f_str_consumirSAMMAPI("GET", urlApiQUAVAVAN + "api/actualizacion/validarVersion/" + strParametro, String.Empty, False, Nothing)

                ' Se valida que la consulta al servicio haya sido exitosa
                If (serviceNotificacion.m_bol_exitoso = True) Then
                    Dim respuesta As JObject = JObject.Parse(responseService)

                    ' Only responses carrying "VersionLiberada" are cached, because
                    ' s_inicializarDetalleVersion reads that key without checking it.
                    If (respuesta.Item("VersionLiberada") IsNot Nothing) Then
                        ' Se guarda json en variable de sesion para poder traler la información de manera rapida
                        Session("jsonDetalleVersion") = responseService
                    End If

                End If
            End If
        End If

        ' Runs whether or not the remote call happened, so the error branch below covers an
        ' unconfigured URL and failed calls.
        s_inicializarDetalleVersion(strVersionActual)
    End Sub

    ''' <summary>
    ''' Sub-rutina que permite realizar todos los comentarios y carga de controles de detalle de versión
    ''' cuando es llamada
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub s_inicializarDetalleVersion(ByVal p_str_versionActual As String)
        ' The versions are compared as exact strings, so "3.2" and "3.20" count as different and
        ' show the outdated indicator.
        Dim strEstadoVersion As String

        ' Se valida que el usuario o licencia tenga esta infomación en sesión para la version liberada
        If (Session("jsonDetalleVersion") IsNot Nothing) Then
            Dim respuestaSesion As JObject = JObject.Parse(Session("jsonDetalleVersion"))
            strEstadoVersion = respuestaSesion.Item("VersionLiberada").ToString
            ' Cuando la variable actual y liberada son igual entonces la versión es corriente
            If (p_str_versionActual = strEstadoVersion) Then
                bti_detalleVersion_updated.Visible = True
                bti_detalleVersion_outdated.Visible = False
            Else
                'Si es el caso de que la versión liberada y actual no son iguales
                bti_detalleVersion_updated.Visible = False
                bti_detalleVersion_outdated.Visible = True
            End If

            ' Se crea el texto que contiene el número de la última versión
            Me.lbl_versionLiberada.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas", "versionliberadadetalleversion")
            ' Se ingresa el valor correspondiente a la última versión
            Me.lbl_versionLiberadaValor.Text = strEstadoVersion

            ' Se realiza la parametrización del lbl_verDetalleVersionCliente
            Me.lbl_verDetalleVersionCliente.Visible = True
            Me.lbl_verDetalleVersionCliente.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas", "verEstadoVersion")
            ' The JSON text of "DetalleVersionCliente" and the labels object are inserted directly
            ' as script arguments, so both must form valid JavaScript expressions for the click to
            ' work.
            Me.lbl_verDetalleVersionCliente.Attributes.Add("onclick", "mostrarEstadoVersion(" & respuestaSesion.Item("DetalleVersionCliente").ToString() & ", " & f_job_camposDetalleVersion & ");")

            ' Se realiza la parametrización del lbl_verDetalleMejoras
            Me.lbl_verDetalleMejoras.Visible = True
            Me.lbl_verDetalleMejoras.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas", "verMejorasDetalleVersion")
            ' "SolicitudesAcercaQUAVAVAN" is passed the same way to mostrarMejoras.
            Me.lbl_verDetalleMejoras.Attributes.Add("onclick", "mostrarMejoras(" & respuestaSesion.Item("SolicitudesAcercaQUAVAVAN").ToString() & ");")

        Else
            ' Without cached data the control shows the outdated indicator and an error message,
            ' hides the released-version labels and leaves both detail links in their markup
            ' state.
            bti_detalleVersion_updated.Visible = False
            bti_detalleVersion_outdated.Visible = True

            ' Se oculta el texto que contiene el número de la última versión
            Me.lbl_versionLiberada.Visible = False
            ' Se oculta el valor correspondiente a la última versión
            Me.lbl_versionLiberadaValor.Visible = False
            ' Se ingresa el mensaje de error de la consulta de versión
            Me.lbl_mensajeError.Visible = True
            Me.lbl_mensajeError.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas", "mensajeErrorDetalleVersionDetalleVersion")
        End If

        ' Se crea el texto que contiene el número de la versión que se está usando
        Me.lbl_versionActual.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas", "versionActualDetalleVersion")
        ' Se ingresa el valor correspondiente a la versión actual
        Me.lbl_versionActualValor.Text = p_str_versionActual

        ' Se ingresa paramétro de titulo de detalle
        Me.lblBocadilloVers.Text = f_str_textoDesdeArchivoRecurso("res_etiquetas", "tituloDetalleVersion")
    End Sub


    ''' <summary>
    ''' Builds a JSON object of localized labels that is passed as the second argument of
    ''' mostrarEstadoVersion. The keys, including "soporteAcivo" as spelled, reach the client
    ''' unchanged, so renaming one changes what the script receives.
    ''' </summary>
    Private Function f_job_camposDetalleVersion() As String
        Dim jsonMensajes As New JObject()

        jsonMensajes.Add("horas", f_str_textoDesdeArchivoRecurso("res_etiquetas", "horasDetalleVersion"))
        jsonMensajes.Add("soporteAcivo", f_str_textoDesdeArchivoRecurso("res_etiquetas", "soporteActivoDetalleVersion"))
        jsonMensajes.Add("fechaVencimiento", f_str_textoDesdeArchivoRecurso("res_etiquetas", "fechaVencimientoDetalleVersion"))

        Return jsonMensajes.ToString()
    End Function


#End Region
End Class
