Namespace Global.samm_logica.samm_notificacion
    ''' <summary>
    ''' Calls the HTTP services that the application consumes.
    ''' </summary>
    Public Class WebServices
        ''' <summary>Whether the last call's answer came with a success status.</summary>
        Public m_bol_exitoso As Boolean

        ''' <summary>
        ''' Sends the request (with p_str_cuerpo as JSON when it is not empty, and p_obj_credenciales as
        ''' its credentials when p_bol_conCredenciales) and returns the answer's text; a failure sets
        ''' m_bol_exitoso False and returns "".
        ''' </summary>
        Public Function f_str_consumirSAMMAPI(ByVal p_str_metodo As String,
                                              ByVal p_str_url As String,
                                              ByVal p_str_cuerpo As String,
                                              ByVal p_bol_conCredenciales As Boolean,
                                              ByVal p_obj_credenciales As Object) As String
            Try
                Dim req As HttpWebRequest = CType(WebRequest.Create(p_str_url), HttpWebRequest)
                req.Method = p_str_metodo
                If p_bol_conCredenciales Then
                    req.Credentials = CType(p_obj_credenciales, ICredentials)
                End If
                If p_str_cuerpo <> "" Then
                    req.ContentType = "application/json"
                    Using sw As New StreamWriter(req.GetRequestStream())
                        sw.Write(p_str_cuerpo)
                    End Using
                End If

                Using resp As WebResponse = req.GetResponse(), sr As New StreamReader(resp.GetResponseStream())
                    m_bol_exitoso = True
                    Return sr.ReadToEnd()
                End Using
            Catch ex As Exception
                m_bol_exitoso = False
                Return ""
            End Try
        End Function
    End Class
End Namespace
