Imports capadatos

Namespace Global.samm_logica
    ''' <summary>
    ''' Names of the application's settings; each name is its gen_parametro.parametro.
    ''' </summary>
    Public Enum enu_config
        manejoArchivos
    End Enum

    Public Class Aplicacion
        ''' <summary>
        ''' The application's assembly version.
        ''' </summary>
        Public Shared Function f_str_version() As String
            Return GetType(Aplicacion).Assembly.GetName().Version.ToString()
        End Function

        ''' <summary>
        ''' The valor of the company's gen_parametro row with that parametro and grupo, "" when there is none.
        ''' </summary>
        Public Shared Function f_str_parametroGeneral(ByVal p_str_parametro As String,
                                                      ByVal p_str_grupo As String,
                                                      ByVal p_str_empresa As String) As String
            For Each drw As DataRow In samm_datos.f_dtt_consultar("gen_parametro", "", "", "", p_str_empresa).Rows
                If drw("parametro").Equals(p_str_parametro) AndAlso drw("grupo").Equals(p_str_grupo) Then
                    Return drw("valor").ToString()
                End If
            Next
            Return ""
        End Function

        ''' <summary>
        ''' True when no company has p_str_codigo as its parent.
        ''' </summary>
        Public Shared Function f_bol_esEmpresaHoja(ByVal p_str_codigo As String) As Boolean
            For Each drw As DataRow In samm_datos.f_dtt_consultar("gen_empresa", "", "", "").Rows
                If drw("codigo_padre").Equals(p_str_codigo) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Columns codigo and empresa of p_str_empresa and of every company below it, at any depth.
        ''' </summary>
        Public Function f_dtt_listadoEmpresas(ByVal p_str_empresa As String) As DataTable
            Dim dtt_empresas As DataTable = samm_datos.f_dtt_consultar("gen_empresa", "", "", "")
            Dim dtt_res As DataTable = dtt_empresas.Clone()
            Dim lst_codigos As New List(Of Object) From {p_str_empresa}

            ' Each company listed brings in those whose parent it is.
            Dim int_i As Integer = 0
            While int_i < lst_codigos.Count
                For Each drw As DataRow In dtt_empresas.Rows
                    If drw("codigo").Equals(lst_codigos(int_i)) Then
                        dtt_res.ImportRow(drw)
                    ElseIf drw("codigo_padre").Equals(lst_codigos(int_i)) Then
                        lst_codigos.Add(drw("codigo"))
                    End If
                Next
                int_i += 1
            End While

            Return dtt_res.DefaultView.ToTable(False, "codigo", "empresa")
        End Function
    End Class
End Namespace
