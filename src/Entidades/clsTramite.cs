/*
 * Plain data holders with no logic. cls_ApiResponse is the shape EnviaDatos deserializes from the
 * batch API, and its archivos items carry the file bytes. cls_Archivo is the outgoing file shape
 * used by cls_jsonEnviado. The other classes carry procedure, folder or document text fields.
 */
using System.Collections.Generic;

namespace GestorDocumental.Entidades
{
    public class clsTramite
    {
        public string correoElectronico { get; set; }
        public string referencia { get; set; }
        public string nombreProceso { get; set; }
        public string nombreCliente { get; set; }
        public string url { get; set; }
    }

    /// <summary>
    /// resultadoCorrecto decides whether callers use archivos or mensaje. With Newtonsoft.Json,
    /// each byte[] archivo is read from a base64 JSON string.
    /// </summary>
    public class cls_ApiResponse
    {
        public bool resultadoCorrecto { get; set; }
        public int codigoError { get; set; }
        public string mensaje { get; set; }
        public List<cls_ArchivosResponse> archivos { get; set; }
    }

    public class cls_Archivo
    {
        public string nombre { get; set; }
        public string extension { get; set; }
        public byte[] archivo { get; set; }
    }

    public class cls_ArchivosResponse
    {
        public int id { get; set; }
        public string nombre { get; set; }
        public string extension { get; set; }
        public byte[] archivo { get; set; }
    }

    public class cls_Carpeta20bis
    {
        public string Carpeta { get; set; }
        public string año { get; set; }
    }

    public class cls_DocumentoString
    {
        public string Nombre { get; set; }
        public string Extension { get; set; }
        public string Contenido { get; set; }
        public string CodigoDevolucion { get; set; }
    }

}
