Imports GestorDocumental

' Reglas de texto en las que se apoyan las colas y la clasificación del formulario de subida.
Public Class PruebasTexto
    <Fact>
    Public Sub CodigoEmpleado_LeeElCodigoEntreParentesisOMenosUno()
        Using frm As New Gestor_Documental()
            Assert.Equal(5647, frm.codigo_empleado("(5647) GARCIA, ANA"))
            Assert.Equal(-1, frm.codigo_empleado("GARCIA, ANA"))
        End Using
    End Sub
End Class
