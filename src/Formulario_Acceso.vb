Imports GestorDocumental.autenticarLDAP
Namespace GestorDocumental
Public Class Formulario_Acceso
    Public usuario As String
    Public contraseña As String
    Public permisos As ArrayList = New ArrayList()
    ''' <summary>
    ''' The same instance is kept for the form's lifetime because id_empleado_auth is read from it
    ''' after a successful login.
    ''' </summary>
    Dim auth = New autenticarLDAP
    Dim cnx As Conexion = New Conexion
    Dim lect As MySqlConnector.MySqlDataReader


    ''' <summary>
    ''' If a user was remembered, the email is filled in and the password gets focus. AcceptButton
    ''' makes Enter start the login.
    ''' </summary>
    Private Sub Formulario_Acceso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If My.Settings.ChkUser Then
            email.Text = My.Settings.StrUser
            Me.password.Select()
            Me.password.Focus()
        Else
            email.Text = ""
        End If
        Me.AcceptButton = btn_autenticar
    End Sub

    Private Sub btn_autenticar_Click(sender As Object, e As EventArgs) Handles btn_autenticar.Click
        ' In VB string comparison, "" equals Nothing, so both fields must be non-empty.
        If email.Text <> Nothing And password.Text <> Nothing Then

            If auth.autenticarUsuarioLDAP("LDAP://", "mail.empresa.example", email.Text, password.Text) Then
                ' This order is required: the permission query needs the employee id set by the
                ' login call, and the main form needs the permissions before it is shown.
                recuperar_permisos()
                Dim frm_gestor = New Gestor_Documental()
                frm_gestor._auth_id = auth.id_empleado_auth
                frm_gestor._permisos = permisos
                My.Settings.ChkUser = True
                My.Settings.StrUser = email.Text
                My.Settings.Save()
                My.Settings.Reload()
                Me.Hide()
                frm_gestor.Show()
                frm_gestor.WindowState = FormWindowState.Maximized
                cnx.cerrarConexion()
            Else
                password.Text = ""
                MsgBox("Error de autenticación, compruebe los datos.", MsgBoxStyle.Exclamation)
            End If
        Else
            password.Text = ""
            MsgBox("Error de autenticación, compruebe que todos los campos estan rellenos.", MsgBoxStyle.Exclamation)
        End If
        ' Runs after every attempt. After a failure, contraseña holds the cleared password.
        usuario = email.Text
        contraseña = password.Text

    End Sub

    ''' <summary>
    ''' Collects permissions granted to the user directly plus those granted through the user's
    ''' roles. The UNION and the GROUP BY leave one row per permission, and each slug is appended to
    ''' permisos.
    ''' </summary>
    Private Sub recuperar_permisos()
        Dim sql As String = "SELECT p.slug 
         FROM(SELECT p.permission_id
              FROM permission_user AS p
              WHERE p.user_id = " & auth.id_empleado_auth & " UNION
              SELECT pr.permission_id
              FROM permission_role AS pr
              WHERE pr.role_id IN (SELECT role_id FROM role_user WHERE user_id = " & auth.id_empleado_auth & ")) AS s
              LEFT JOIN permissions AS p On p.id = s.permission_id
              GROUP BY s.permission_id"
        lect = cnx.consulta(sql)
        While lect.Read
            permisos.Add(lect("slug"))
        End While
        lect.Close()
    End Sub

End Class
End Namespace
