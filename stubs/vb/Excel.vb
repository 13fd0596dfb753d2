' Stand-in for Microsoft Excel's interop types (Microsoft.Office.Interop.Excel), which need Excel
' installed on Windows. Only what Consultas_Select_GD.ImportaRango calls: opening a workbook and
' reading the names of its worksheets (from the .xlsx package; other formats give no sheets).
Imports System.IO.Compression

Namespace Microsoft.Office.Interop.Excel
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Open(ruta As String) As Workbook
            Dim libro As New Workbook
            If ruta.ToLower().EndsWith(".xlsx") Then
                Using zip As ZipArchive = ZipFile.OpenRead(ruta)
                    Dim entrada = zip.GetEntry("xl/workbook.xml")
                    If entrada IsNot Nothing Then
                        Using flujo = entrada.Open()
                            For Each hoja In XDocument.Load(flujo).Descendants().Where(Function(x) x.Name.LocalName = "sheet")
                                libro.Worksheets.Add(New Worksheet With {.Name = hoja.Attribute("name").Value})
                            Next
                        End Using
                    End If
                End Using
            End If
            Return libro
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New List(Of Worksheet)

        Public Sub Close(guardarCambios As Boolean)
        End Sub
    End Class

    Public Class Worksheet
        Public Property Name As String
    End Class
End Namespace
