Imports capadatos

Namespace Global.samm_logica
    ''' <summary>
    ''' A user of the application, a row of seg_usuario.
    ''' </summary>
    Public Class seg_usuario
        Public Const cs_str_table As String = "seg_usuario"

        Public a_int_id As Integer
        Public a_str_nombre As String
        Public a_int_id_perfil As Integer
        Public a_int_id_cargo As Integer
        ''' <summary>True for a man, False for a woman.</summary>
        Public a_bol_sexo As Boolean

        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_idUsuarioActual As Integer)
            Dim drw As DataRow = samm_datos.f_drw_porId(cs_str_table, p_int_id)
            a_int_id = p_int_id
            a_str_nombre = drw("nombre").ToString()
            a_int_id_perfil = CInt(drw("id_perfil"))
            a_int_id_cargo = CInt(drw("id_cargo"))
            a_bol_sexo = CBool(drw("sexo"))
        End Sub
    End Class

    ''' <summary>
    ''' A user profile, a row of seg_perfil.
    ''' </summary>
    Public Class seg_perfil
        Public a_str_perfil As String
        Public a_bol_paraProveedor As Boolean
        Public a_bol_paraCliente As Boolean

        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_idUsuarioActual As Integer)
            Dim drw As DataRow = samm_datos.f_drw_porId("seg_perfil", p_int_id)
            a_str_perfil = drw("perfil").ToString()
            a_bol_paraProveedor = CBool(drw("paraProveedor"))
            a_bol_paraCliente = CBool(drw("paraCliente"))
        End Sub
    End Class

    ''' <summary>
    ''' A signed-in session, a row of seg_sesion.
    ''' </summary>
    Public Class seg_sesion
        Private a_dtm_inicio As Date

        Public Sub New(ByVal p_int_id As Integer, ByVal p_int_idUsuarioActual As Integer)
            a_dtm_inicio = CDate(samm_datos.f_drw_porId("seg_sesion", p_int_id)("inicio"))
        End Sub

        ''' <summary>
        ''' Whole minutes from the session's start to now, plus p_int_minutosAdicionales.
        ''' </summary>
        Public Function f_int_diferenciaMinutos(ByVal p_int_minutosAdicionales As Integer) As Integer
            Return CInt(Int((Now - a_dtm_inicio).TotalMinutes)) + p_int_minutosAdicionales
        End Function
    End Class
End Namespace
