Imports System.Reflection

' Ayuda de las pruebas: cierra los MsgBox que abra el formulario mientras corre una acción y guarda sus
' textos, para que una prueba no quede esperando a un usuario.
Public Module Dialogos
    Public Function CerrandoMensajes(accion As Action) As List(Of String)
        Dim mensajes As New List(Of String)
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           Dim campo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           mensajes.Add(CStr(campo.GetValue(f)))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Stop()
        End Try
        Return mensajes
    End Function

    ' Deja que el bucle de mensajes procese lo pendiente (Load, temporizadores, BackgroundWorker).
    Public Sub Esperar(milisegundos As Integer)
        Dim fin = DateTime.Now.AddMilliseconds(milisegundos)
        While DateTime.Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub
End Module
