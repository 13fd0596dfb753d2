/*
 * Gives the program one proxy object for the Micro_servicios SOAP contract, where every operation
 * appears twice, as a blocking method and as a Task method. Both forms simply forward their
 * arguments to the channel that ClientBase creates on first use and keeps for the life of this
 * object. No method checks, converts or retries anything, so a service fault, a timeout or a
 * channel left faulted by an earlier call reaches the caller unchanged. The caller has to close or
 * abort the client when done with it.
 */
namespace GestorDocumental.VUI_Documento
{
    /// <summary>
    /// Cliente WCF de Micro_servicios. Toma el punto final de la configuración (system.serviceModel,
    /// contrato "VUI_Documento.Micro_serviciosSoap") y pasa cada llamada al canal.
    /// </summary>
    public class Micro_serviciosSoapClient : System.ServiceModel.ClientBase<Micro_serviciosSoap>, Micro_serviciosSoap
    {
        /// <summary>
        /// Takes no binding or address, so ClientBase looks up the endpoint for the contract in the
        /// application configuration; with no matching endpoint, construction throws.
        /// </summary>
        public Micro_serviciosSoapClient()
        {
        }

        public string m_NumeroSemana()
        {
            // base.Channel is created on first access and shared by all methods of this instance;
            // once one call faults it, later calls on the same instance fail as well.
            return base.Channel.m_NumeroSemana();
        }

        public System.Threading.Tasks.Task<string> m_NumeroSemanaAsync()
        {
            // The Task comes straight from the channel with no await here, so its result, fault or
            // cancellation is exactly what the channel reports; the same holds for every Async
            // method below.
            return base.Channel.m_NumeroSemanaAsync();
        }

        public cls_Response_NPS m_Calculo_NPS(string pm_Ambiente, string pm_FechaInicial, string pm_FechaFinal, string pm_UsuarioToken, string pm_PassToken)
        {
            // The token user and password travel as plain parameters in the message body,
            // protected only by whatever security the configured binding applies.
            return base.Channel.m_Calculo_NPS(pm_Ambiente, pm_FechaInicial, pm_FechaFinal, pm_UsuarioToken, pm_PassToken);
        }

        public System.Threading.Tasks.Task<cls_Response_NPS> m_Calculo_NPSAsync(string pm_Ambiente, string pm_FechaInicial, string pm_FechaFinal, string pm_UsuarioToken, string pm_PassToken)
        {
            return base.Channel.m_Calculo_NPSAsync(pm_Ambiente, pm_FechaInicial, pm_FechaFinal, pm_UsuarioToken, pm_PassToken);
        }

        public cls_EncuestaSinContestar m_EncuestaSinConstestar(System.DateTime pm_FechaInicial, System.DateTime pm_FechaFinal, string pm_IdClaseProceso)
        {
            // The member name has to stay exactly as declared in Micro_serviciosSoap, because this
            // class implements that interface member by member.
            return base.Channel.m_EncuestaSinConstestar(pm_FechaInicial, pm_FechaFinal, pm_IdClaseProceso);
        }

        public System.Threading.Tasks.Task<cls_EncuestaSinContestar> m_EncuestaSinConstestarAsync(System.DateTime pm_FechaInicial, System.DateTime pm_FechaFinal, string pm_IdClaseProceso)
        {
            return base.Channel.m_EncuestaSinConstestarAsync(pm_FechaInicial, pm_FechaFinal, pm_IdClaseProceso);
        }

        public cls_EncuestaRepetida m_EncuestaRepetida(System.DateTime pm_FechaInicial, System.DateTime pm_FechaFinal)
        {
            return base.Channel.m_EncuestaRepetida(pm_FechaInicial, pm_FechaFinal);
        }

        public System.Threading.Tasks.Task<cls_EncuestaRepetida> m_EncuestaRepetidaAsync(System.DateTime pm_FechaInicial, System.DateTime pm_FechaFinal)
        {
            return base.Channel.m_EncuestaRepetidaAsync(pm_FechaInicial, pm_FechaFinal);
        }

        public string m_EliminarCaracter(string pm_cadena, string pm_caracter)
        {
            return base.Channel.m_EliminarCaracter(pm_cadena, pm_caracter);
        }

        public System.Threading.Tasks.Task<string> m_EliminarCaracterAsync(string pm_cadena, string pm_caracter)
        {
            return base.Channel.m_EliminarCaracterAsync(pm_cadena, pm_caracter);
        }

        public string m_Reemplazar_Caracter(string pm_cadena, string pm_caracter, string pm_reemplaza)
        {
            return base.Channel.m_Reemplazar_Caracter(pm_cadena, pm_caracter, pm_reemplaza);
        }

        public System.Threading.Tasks.Task<string> m_Reemplazar_CaracterAsync(string pm_cadena, string pm_caracter, string pm_reemplaza)
        {
            return base.Channel.m_Reemplazar_CaracterAsync(pm_cadena, pm_caracter, pm_reemplaza);
        }

        public string m_ObtenerFechaEnLetras(System.DateTime pm_fecha)
        {
            return base.Channel.m_ObtenerFechaEnLetras(pm_fecha);
        }

        public System.Threading.Tasks.Task<string> m_ObtenerFechaEnLetrasAsync(System.DateTime pm_fecha)
        {
            return base.Channel.m_ObtenerFechaEnLetrasAsync(pm_fecha);
        }

        public string m_ObtenerFechaHoraEnLetras(System.DateTime pm_fecha, string horaMinuto)
        {
            return base.Channel.m_ObtenerFechaHoraEnLetras(pm_fecha, horaMinuto);
        }

        public System.Threading.Tasks.Task<string> m_ObtenerFechaHoraEnLetrasAsync(System.DateTime pm_fecha, string horaMinuto)
        {
            return base.Channel.m_ObtenerFechaHoraEnLetrasAsync(pm_fecha, horaMinuto);
        }

        public string m_ObtenerCantidadEnLetras(decimal pm_numero)
        {
            return base.Channel.m_ObtenerCantidadEnLetras(pm_numero);
        }

        public System.Threading.Tasks.Task<string> m_ObtenerCantidadEnLetrasAsync(decimal pm_numero)
        {
            return base.Channel.m_ObtenerCantidadEnLetrasAsync(pm_numero);
        }

        public string m_ObtenerNumerosDeCadena(string cadena)
        {
            return base.Channel.m_ObtenerNumerosDeCadena(cadena);
        }

        public System.Threading.Tasks.Task<string> m_ObtenerNumerosDeCadenaAsync(string cadena)
        {
            return base.Channel.m_ObtenerNumerosDeCadenaAsync(cadena);
        }

        public string m_ObtenerToken(string pm_Ambiente, string pm_Usuario, string pm_Clave)
        {
            return base.Channel.m_ObtenerToken(pm_Ambiente, pm_Usuario, pm_Clave);
        }

        public System.Threading.Tasks.Task<string> m_ObtenerTokenAsync(string pm_Ambiente, string pm_Usuario, string pm_Clave)
        {
            return base.Channel.m_ObtenerTokenAsync(pm_Ambiente, pm_Usuario, pm_Clave);
        }

        public bool m_ValidarToken(string pm_Ambiente, string pm_Token)
        {
            // The bool comes straight from the service's reply; this client adds no local check of
            // the token.
            return base.Channel.m_ValidarToken(pm_Ambiente, pm_Token);
        }

        public System.Threading.Tasks.Task<bool> m_ValidarTokenAsync(string pm_Ambiente, string pm_Token)
        {
            return base.Channel.m_ValidarTokenAsync(pm_Ambiente, pm_Token);
        }

        public m_IntegrarDocumentosResponse m_IntegrarDocumentos(m_IntegrarDocumentosRequest request)
        {
            // Unlike the other operations, this one takes and returns message-contract objects;
            // the service's text answer is in the m_IntegrarDocumentosResult field of the
            // response.
            return base.Channel.m_IntegrarDocumentos(request);
        }

        public System.Threading.Tasks.Task<m_IntegrarDocumentosResponse> m_IntegrarDocumentosAsync(m_IntegrarDocumentosRequest request)
        {
            return base.Channel.m_IntegrarDocumentosAsync(request);
        }

        public string m_IntegrarDocumentosRuta(string pm_Ambiente, string pm_name, int pm_IDBliblioteca, int idProceso, string rutaDelArchivo)
        {
            // Only the path string is sent; nothing on this side opens or reads the file at
            // rutaDelArchivo.
            return base.Channel.m_IntegrarDocumentosRuta(pm_Ambiente, pm_name, pm_IDBliblioteca, idProceso, rutaDelArchivo);
        }

        public System.Threading.Tasks.Task<string> m_IntegrarDocumentosRutaAsync(string pm_Ambiente, string pm_name, int pm_IDBliblioteca, int idProceso, string rutaDelArchivo)
        {
            return base.Channel.m_IntegrarDocumentosRutaAsync(pm_Ambiente, pm_name, pm_IDBliblioteca, idProceso, rutaDelArchivo);
        }
    }
}
