Imports capadatos
Imports samm_logica

Namespace Global
    ''' <summary>
    ''' What the web pages share: the signed-in user, the current company, texts and the site's files.
    ''' </summary>
    Public Module samm_web
        ''' <summary>The signed-in user's id: the name of the forms ticket.</summary>
        Public Function f_int_usuarioActual() As Integer
            Return CInt(HttpContext.Current.User.Identity.Name)
        End Function

        Public Function f_str_empresaUsuario() As String
            Return samm_datos.f_drw_porId(seg_usuario.cs_str_table, f_int_usuarioActual())("codigo_empresa").ToString()
        End Function

        ''' <summary>
        ''' The company chosen in the header's list (Session "samm_eid"), else the user's company.
        ''' p_str_tabla names the table the caller is about to read; the answer does not depend on it.
        ''' </summary>
        Public Function f_str_empresaActual(Optional ByVal p_str_tabla As String = "") As String
            If HttpContext.Current.Session("samm_eid") IsNot Nothing Then
                Return HttpContext.Current.Session("samm_eid").ToString()
            End If
            Return f_str_empresaUsuario()
        End Function

        Public Function f_bln_empresaActualEsHoja() As Boolean
            If HttpContext.Current.Session("samm_nodoHoja") IsNot Nothing Then
                Return CBool(HttpContext.Current.Session("samm_nodoHoja"))
            End If
            Return Aplicacion.f_bol_esEmpresaHoja(f_str_empresaActual())
        End Function

        ''' <summary>The text under p_str_clave in the global resource file p_str_archivo.</summary>
        Public Function f_str_textoDesdeArchivoRecurso(ByVal p_str_archivo As String, ByVal p_str_clave As String) As String
            Return CStr(HttpContext.GetGlobalResourceObject(p_str_archivo, p_str_clave))
        End Function

        ''' <summary>
        ''' The files of the folder at the page-relative p_str_ruta that match p_str_patron (Nothing for
        ''' all), as a column archivo with each file's name; Nothing when the folder does not exist.
        ''' </summary>
        Public Function f_dtt_archivosXcarpeta(ByVal p_str_ruta As String, ByVal p_str_patron As String) As DataTable
            Dim str_carpeta As String = HttpContext.Current.Server.MapPath(p_str_ruta)
            If Not Directory.Exists(str_carpeta) Then
                Return Nothing
            End If

            Dim dtt_res As New DataTable()
            dtt_res.Columns.Add("archivo")
            For Each str_archivo As String In Directory.GetFiles(str_carpeta, If(p_str_patron, "*"))
                dtt_res.Rows.Add(Path.GetFileName(str_archivo))
            Next
            Return dtt_res
        End Function

        ''' <summary>The site's base URL, from the current request, with no trailing "/".</summary>
        Public Function f_str_sitioWeb() As String
            Dim req As HttpRequest = HttpContext.Current.Request
            Return req.Url.GetLeftPart(UriPartial.Authority) & req.ApplicationPath.TrimEnd("/"c)
        End Function

        ''' <summary>
        ''' Writes the content of each gen_archivo listed (by its id) to archivos/temp/&lt;id&gt;_&lt;archivo&gt;
        ''' under the site's root, unless that file is there already.
        ''' </summary>
        Public Sub s_validarArchivosEnTemporal(ByVal p_dtt_archivos As DataTable)
            Dim str_carpeta As String = Path.Combine(HttpRuntime.AppDomainAppPath, "archivos", "temp")
            Directory.CreateDirectory(str_carpeta)

            For Each drw As DataRow In p_dtt_archivos.Rows
                Dim drw_archivo As DataRow = samm_datos.f_drw_porId(gen_archivo.cs_str_table, CInt(drw("id")))
                Dim str_ruta As String = Path.Combine(str_carpeta, drw_archivo("id").ToString() & "_" & drw_archivo("archivo").ToString())
                If Not File.Exists(str_ruta) Then
                    File.WriteAllBytes(str_ruta, CType(drw_archivo("contenido"), Byte()))
                End If
            Next
        End Sub

        ''' <summary>
        ''' The installation's licence code, as Web.config's appSettings "licencia" keeps it.
        ''' </summary>
        Public Function f_str_licencia(ByVal p_bol_comoSeGuarda As Boolean) As String
            Return ConfigurationManager.AppSettings("licencia")
        End Function
    End Module
End Namespace
