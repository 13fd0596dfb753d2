' Start screen that opens one of two document forms, passing on this form's auth id and permission
' list, and then hides itself.
Namespace GestorDocumental
Public Class PantallaInicio

    ''' <summary>
    ''' Must be set before either button is clicked, since both handlers copy it into the new form.
    ''' </summary>
    Public _auth_id As String
    Public id_acceso As Integer

    Public _permisos As ArrayList

    Private Sub PantallaInicio_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click
        Dim _form As New Gest_Docum
        _form._auth_id = _auth_id
        _form._permisos = _permisos
        _form.Show()
        Me.Hide()
    End Sub

    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        Dim _form As New Gestor_Documental
        _form._auth_id = _auth_id
        _form._permisos = _permisos
        _form.Show()
        ' The window is maximized only after Show.
        _form.WindowState = FormWindowState.Maximized
        Me.Hide()
    End Sub

End Class
End Namespace
