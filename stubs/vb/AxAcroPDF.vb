' Stand-in for Adobe Reader's ActiveX control (AxAcroPDFLib.AxAcroPDF), which needs Windows, COM and
' Adobe Reader. It is a plain control with the members the forms use: it shows which file it was given.
Imports System.ComponentModel

Namespace AxAcroPDFLib
    Public Class AxAcroPDF
        Inherits Label
        Implements ISupportInitialize

        Private _src As String = ""

        Public Sub New()
            TextAlign = ContentAlignment.MiddleCenter
            BorderStyle = BorderStyle.FixedSingle
        End Sub

        ' Ruta del documento que se visualiza.
        Public Property src As String
            Get
                Return _src
            End Get
            Set(value As String)
                _src = value
                Text = "Visor PDF (sustituto): " & value
            End Set
        End Property

        ' Estado del control ActiveX guardado por el diseñador; aquí no se usa.
        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
