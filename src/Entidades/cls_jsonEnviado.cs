/*
 * cls_jsonEnviado describes a batch body with token, codes, user and cls_Archivo files.
 * cls_Respuesta is the two-string result ObtenerDocumentoporLote returns.
 */
using System.Collections.Generic;

namespace GestorDocumental.Entidades
{

    public class cls_jsonEnviado
    {
        public string token { get; set; }
        public string codigoSistema { get; set; }
        public string codigoTipoTramite { get; set; }
        public string codigoTramite { get; set; }
        public List<cls_Archivo> archivos { get; set; }
        public string usuario { get; set; }

    }


    public class cls_Respuesta
    {
        public string Resultado { get; set; }
        public string CodigoDevolucion { get; set; }
    }

}
