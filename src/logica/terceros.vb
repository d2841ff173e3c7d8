Imports capadatos

Namespace Global.samm_logica
    ''' <summary>
    ''' Contacts of third parties (clients and providers), table ter_contacto.
    ''' </summary>
    Public Class ter_contacto
        ''' <summary>
        ''' Hands every argument to samm_datos.f_dtt_consultar on table ter_contacto, so the filter
        ''' uses DataTable.Select syntax and a company of Nothing lifts the company restriction; a
        ''' table missing from samm.xml makes the lookup fail.
        ''' </summary>
        Public Shared Function f_dttter_contactos(ByVal p_str_filtro As String,
                                                  ByVal p_str_orden As String,
                                                  ByVal p_str_columnas As String,
                                                  ByVal p_str_empresa As String) As DataTable
            Return samm_datos.f_dtt_consultar("ter_contacto", p_str_filtro, p_str_orden, p_str_columnas, p_str_empresa)
        End Function
    End Class

    ''' <summary>
    ''' Third parties (clients and providers), table ter_tercero.
    ''' </summary>
    Public Class ter_tercero
        Public Const cs_str_table As String = "ter_tercero"

        ''' <summary>
        ''' Same delegation for ter_tercero. The columns string is split on commas without trimming,
        ''' so names must come without spaces around them or ToTable will not find them.
        ''' </summary>
        Public Shared Function f_dttter_terceros(ByVal p_str_filtro As String,
                                                 ByVal p_str_orden As String,
                                                 ByVal p_str_columnas As String,
                                                 ByVal p_str_empresa As String) As DataTable
            Return samm_datos.f_dtt_consultar(cs_str_table, p_str_filtro, p_str_orden, p_str_columnas, p_str_empresa)
        End Function
    End Class

    ''' <summary>
    ''' Files kept in the database, table gen_archivo; tabla and idObjeto name the row they belong to.
    ''' </summary>
    Public Class gen_archivo
        ''' <summary>
        ''' The only table name used by this class, and also the one samm_web uses to look up the
        ''' files it writes to archivos/temp.
        ''' </summary>
        Public Const cs_str_table As String = "gen_archivo"

        Public a_int_id As Integer
        ''' <summary>
        ''' Only the file's name is kept; the stored bytes in contenido are not read here.
        ''' </summary>
        Public a_str_archivo As String

        ''' <summary>
        ''' An id with no row makes f_drw_porId return Nothing, and indexing that row then throws
        ''' instead of building an empty object.
        ''' </summary>
        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_idUsuarioActual As Integer)
            a_int_id = p_int_id
            a_str_archivo = samm_datos.f_drw_porId(cs_str_table, p_int_id)("archivo").ToString()
        End Sub

        ''' <summary>
        ''' Filtered query over every gen_archivo row of the company; callers narrow it to one
        ''' object's files through the filter on tabla and idObjeto.
        ''' </summary>
        Public Shared Function f_dttgen_archivos(ByVal p_str_filtro As String,
                                                 ByVal p_str_orden As String,
                                                 ByVal p_str_columnas As String,
                                                 ByVal p_str_empresa As String) As DataTable
            Return samm_datos.f_dtt_consultar(cs_str_table, p_str_filtro, p_str_orden, p_str_columnas, p_str_empresa)
        End Function
    End Class
End Namespace
