Namespace Global.capadatos
    ''' <summary>
    ''' Data access shared by the logic classes: the tables of App_Data/samm.xml, read once and kept.
    ''' </summary>
    Public Class samm_datos
        Private Shared s_dts_datos As DataSet
        Private Shared ReadOnly s_obj_bloqueo As New Object

        ''' <summary>
        ''' The rows of p_str_tabla that match p_str_filtro (DataTable.Select syntax), in the order
        ''' p_str_orden, with the columns of p_str_columnas ("" for all); with a company, only its rows.
        ''' </summary>
        Public Shared Function f_dtt_consultar(ByVal p_str_tabla As String,
                                               ByVal p_str_filtro As String,
                                               ByVal p_str_orden As String,
                                               ByVal p_str_columnas As String,
                                               Optional ByVal p_str_empresa As String = Nothing) As DataTable
            SyncLock s_obj_bloqueo
                If s_dts_datos Is Nothing Then
                    s_dts_datos = New DataSet()
                    s_dts_datos.ReadXml(Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data", "samm.xml"), XmlReadMode.ReadSchema)
                End If

                Dim dtt_res As DataTable = s_dts_datos.Tables(p_str_tabla).Clone()
                For Each drw As DataRow In s_dts_datos.Tables(p_str_tabla).Select(p_str_filtro, p_str_orden)
                    If p_str_empresa Is Nothing OrElse drw("codigo_empresa").Equals(p_str_empresa) Then
                        dtt_res.ImportRow(drw)
                    End If
                Next

                If p_str_columnas = "" Then
                    Return dtt_res
                End If
                Return dtt_res.DefaultView.ToTable(False, p_str_columnas.Split(","c))
            End SyncLock
        End Function

        ''' <summary>
        ''' The row of p_str_tabla whose id is p_int_id, Nothing when there is none.
        ''' </summary>
        Public Shared Function f_drw_porId(ByVal p_str_tabla As String, ByVal p_int_id As Integer) As DataRow
            For Each drw As DataRow In f_dtt_consultar(p_str_tabla, "", "", "").Rows
                If CInt(drw("id")) = p_int_id Then
                    Return drw
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace
