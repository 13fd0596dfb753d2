Imports System.DirectoryServices
Namespace GestorDocumental
Public Class autenticarLDAP
    Public id_empleado_auth As Integer
    Public validado As Boolean = False
    Dim cnx As Conexion = New Conexion
    Dim lect As MySqlConnector.MySqlDataReader
    Public Function autenticarUsuarioLDAP(path As String, dominio As String, email As String, contrasena As String) As Boolean
        Dim dc = "dc=empresa,dc=example"
        Dim uid As String = ""
        Dim dominio_real As String = ""

        If email.Contains("@") Then
            Dim array_email() As String = Split(email, "@")
            Dim dominio_email() As String = Split(array_email(1), ".") 'quitar extension
            ' A domain with no dot returns False before any directory contact.
            If dominio_email.Length < 2 Then Return False
            dc = "dc=" & EscaparValorDN(dominio_email(0)) & "," & "dc=" & EscaparValorDN(dominio_email(1))
            uid = (array_email(0))
            dominio_real = dominio_email(0) & "." & dominio_email(1)

        Else
            ' Without "@", the whole text is the uid, and the default base and domain are used.
            uid = (email)
            dominio_real = "empresa.example"
        End If

        Dim username As String = "uid=" & EscaparValorDN(uid) & ",ou=people," & dc
        Dim auth As New DirectoryEntry("LDAP://" & dominio, username, contrasena, AuthenticationTypes.None)
        Try
            ' RefreshCache forces the bind. Wrong credentials throw here, which ends in Return
            ' False.
            auth.RefreshCache()
            validado = True
            ' Underscores and percent signs are escaped so LIKE matches them literally. With
            ' several rows the last one wins. With none, id_empleado_auth keeps its previous
            ' value, which is 0 at first, and True is still returned.
            lect = cnx.consulta("SELECT cod_empleado FROM empleados WHERE email LIKE '" & MySqlConnector.MySqlHelper.EscapeString(uid & "@" & dominio_real).Replace("_", "\_").Replace("%", "\%") & "'")
            While lect.Read
                id_empleado_auth = CInt(Long.Parse(CStr(lect("cod_empleado"))))
            End While
        Catch ex As Exception
            Return False
        Finally
            ' Also runs on the Return False path, so the reader, the connection and the directory
            ' entry are released after failures too.
            If lect IsNot Nothing Then lect.Close()
            cnx.cerrarConexion()
            auth.Dispose()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Puts a backslash before DN special characters, writes NUL as \00, and escapes a leading
    ''' space or "#" and a trailing space. For example, "a,b" becomes "a\,b" and " x" becomes "\ x".
    ''' </summary>
    Private Shared Function EscaparValorDN(valor As String) As String
        Dim sb As New System.Text.StringBuilder()
        For i As Integer = 0 To valor.Length - 1
            Dim c As Char = valor(i)
            Select Case c
                Case ","c, "+"c, """"c, "\"c, "<"c, ">"c, ";"c, "="c
                    sb.Append("\"c).Append(c)
                Case ChrW(0)
                    sb.Append("\00")
                Case Else
                    If (i = 0 AndAlso (c = " "c OrElse c = "#"c)) OrElse (i = valor.Length - 1 AndAlso c = " "c) Then
                        sb.Append("\"c).Append(c)
                    Else
                        sb.Append(c)
                    End If
            End Select
        Next
        Return sb.ToString()
    End Function
End Class
End Namespace
