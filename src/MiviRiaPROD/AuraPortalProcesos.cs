using System.ComponentModel;
using System.Web.Services;
using System.Web.Services.Description;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

namespace GestorDocumental.MiviRiaPROD
{
    /// <summary>
    /// Cliente SOAP del servicio de procesos del portal (entorno PROD). Url y CookieContainer los
    /// pone cls_FuncionesAura; aquí solo están las dos operaciones que llama.
    /// </summary>
    [WebServiceBinding(Name = "AuraPortalProcesosSoap", Namespace = "http://tempuri.org/")]
    [DesignerCategory("code")]
    public class AuraPortalProcesos : SoapHttpClientProtocol
    {
        /// <summary>
        /// Vincula el documento al proceso bajo el término de biblioteca. Devuelve el código del
        /// portal (0 correcto, negativo en error).
        /// </summary>
        [SoapDocumentMethod("http://tempuri.org/PanelDocIntegrar", RequestNamespace = "http://tempuri.org/", ResponseNamespace = "http://tempuri.org/", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Wrapped)]
        public int PanelDocIntegrar(int IdProceso, int IdTerminoBiblioteca, [XmlElement(DataType = "base64Binary")] byte[] Contenido, string NombreDocumento, int Opciones)
        {
            object[] resultados = Invoke("PanelDocIntegrar", new object[] { IdProceso, IdTerminoBiblioteca, Contenido, NombreDocumento, Opciones });
            return (int)resultados[0];
        }

        /// <summary>
        /// Devuelve el documento integrado como XML (BibliotecaDocumentosIntegrados con los datos
        /// en base64, o Errores con el código).
        /// </summary>
        [SoapDocumentMethod("http://tempuri.org/PanelDocIntegradoArrayString", RequestNamespace = "http://tempuri.org/", ResponseNamespace = "http://tempuri.org/", Use = SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Wrapped)]
        public string PanelDocIntegradoArrayString(int IdDocumento)
        {
            object[] resultados = Invoke("PanelDocIntegradoArrayString", new object[] { IdDocumento });
            return (string)resultados[0];
        }
    }
}
