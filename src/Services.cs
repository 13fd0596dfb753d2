/*
 * Exposes SOAP web methods that first check the caller's user and password through ValidaToken and
 * then work on documents tied to a reference and library. The rows come from stored procedures in
 * the environment's database, and each document's content is fetched as base64 through the Aura
 * helper. The documents are then posted as JSON to an external API, zipped and integrated into
 * another library, or returned one at a time as base64. Two further public methods email every
 * pending procedure and log each failed send. Static helpers clean file and process names, and the
 * SqlCommand field is shared by the document methods of one instance.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Services;
using System.Net.Http;
using System.Text;
using System.IO;
using Newtonsoft.Json;
using System.Data;
using System.Data.SqlClient;
using GestorDocumental.Entidades;
using TokenServices;
using System.Threading.Tasks;
using System.Globalization;
using System.Text.RegularExpressions;

namespace GestorDocumental
{
    [WebService(Namespace = "http://tempuri.org/")]
    [WebServiceBinding(ConformsTo = WsiProfiles.BasicProfile1_1)]
    [System.ComponentModel.ToolboxItem(false)]
    public class Services : System.Web.Services.WebService
    {
        /// <summary>
        /// Shared by the document web methods, which each set its type, text and connection before
        /// use and add their own parameters; ValidaToken declares its own local command, so
        /// validating never changes this one's parameters mid-call.
        /// </summary>
        private SqlCommand command = new SqlCommand();
        private clsConexion objConexion = new clsConexion();
        cls_Token objToken = new cls_Token();
        /// <summary>
        /// m_ConsultarDocumento returns a document's content as a base64 string by id and
        /// environment, and m_IntegrarDocumentos stores bytes under a process, library and file
        /// name and returns a string result.
        /// </summary>
        cls_FuncionesAura Aura = new cls_FuncionesAura();

        /// <summary>
        /// Loads every document of a reference in a library, decodes each to bytes and posts them
        /// in one JSON body to the external batch endpoint, returning that endpoint's response; a
        /// caught exception yields a response with resultadoCorrecto false and the exception text
        /// in mensaje.
        /// </summary>
        [WebMethod]
        public cls_ApiResponse m_GuardarDocumentosPorLote(string pm_Referencia,
                                                          string pm_IdBiblioteca,
                                                          string pm_codigoSistema,
                                                          string pm_CodigoTipoTramite,
                                                          string pm_nombreProceso,
                                                          string pm_Usuario,
                                                          string pm_Pass,
                                                          string pm_Ambiente)
        {
            cls_ApiResponse respuesta = new cls_ApiResponse();
            string nombreProceso;
            clsConexion objAcceso = new clsConexion();

            // For the 20Bis and VUI_ZF procedure types the process code is the cleaned process
            // name alone; for any other type it is the raw name plus the reference, so name Proc
            // with reference R1 gives Proc/R1. This runs before the try, so an exception from
            // EliminaCaracteres, such as for a null name, is not turned into respuesta.
            if (pm_CodigoTipoTramite == "20Bis" || pm_CodigoTipoTramite == "VUI_ZF")
            {
                pm_nombreProceso = EliminaCaracteres(pm_nombreProceso);
                nombreProceso = pm_nombreProceso;
            }
            else
            {
                nombreProceso = pm_nombreProceso + "/" + pm_Referencia;
            }

            try
            {
                var validaToken = ValidaToken(pm_Usuario, pm_Pass, pm_Ambiente);

                // ValidaToken returns the exact string True on success and an explanatory or error
                // text otherwise, which is appended to the message below.
                if (validaToken == "True")
                {
                    List<cls_Archivo> listaDocumentos = new List<cls_Archivo>();
                    command.CommandType = CommandType.StoredProcedure;
                    command.CommandText = "sp_DatosDocumentos_Proceso";
                    command.Connection = objAcceso.m_ObtenerConexionAmbiente();
                    command.Parameters.Add("@Referencia", SqlDbType.NVarChar).Value = pm_Referencia;
                    command.Parameters.Add("@IdBiblioteca", SqlDbType.NVarChar).Value = pm_IdBiblioteca;
                    SqlDataReader lector = command.ExecuteReader();
                    while (lector.Read())
                    {
                        // Each row yields one attachment: the stored name without extension and
                        // cleaned by ObtenerNombre, the extension as a separate field, and the
                        // content fetched by document id and decoded from base64; a malformed
                        // base64 string throws FormatException and ends the whole batch in the
                        // catch.
                        int idDocumento = Convert.ToInt32(lector["ID"]);

                        cls_Archivo adjunto = new cls_Archivo()
                        {
                            nombre = ObtenerNombre(lector["Nombre"].ToString()),
                            extension = lector["Extension"].ToString(),
                            archivo = Convert.FromBase64String(Aura.m_ConsultarDocumento(idDocumento, pm_Ambiente))
                        };
                        listaDocumentos.Add(adjunto);
                    }
                    // Parameters are cleared because command is a field reused by the other web
                    // methods; left in place, the next method's parameters would be added
                    // alongside these.
                    command.Parameters.Clear();

                    objAcceso.m_ObtenerConexionAmbiente().Close();

                    // The token sent to the API comes from Parametros.token, not from the user and
                    // password checked above, and usuario is sent empty.
                    cls_jsonEnviado jsonEnviado = new cls_jsonEnviado()
                    {
                        token = Parametros.token,
                        codigoSistema = pm_codigoSistema,
                        codigoTipoTramite = pm_CodigoTipoTramite,
                        codigoTramite = nombreProceso,
                        usuario = ""
                    };
                    jsonEnviado.archivos = listaDocumentos;

                    var jsonBody = JsonConvert.SerializeObject(jsonEnviado);
                    var apiService = new EnviaDatos();
                    // Task.Run moves the async API call to the thread pool so this synchronous web
                    // method can block on Wait; an exception inside the call surfaces as an
                    // AggregateException and reaches the catch below.
                    var task = Task.Run<cls_ApiResponse>(async () => await apiService.GuardarDocumentoporLote(jsonBody));
                    task.Wait();

                    respuesta = task.Result;
                }
                else
                {
                    respuesta.mensaje = "Error al validar Token:" + validaToken;
                }

            }
            catch (Exception ex)
            {
                respuesta.resultadoCorrecto = false;
                respuesta.mensaje = "Error:" + ex;
            }

            return respuesta;
        }

        /// <summary>
        /// Resolves the reference to a process id through sp_NombreProceso and asks the external
        /// API for that process's documents in the library, returning its result; an unknown
        /// reference yields CodigoDevolucion Referencia No valida. Here the non-special process
        /// code joins the name with pm_ReferenciaOrigen rather than pm_Referencia.
        /// </summary>
        [WebMethod]
        public cls_Respuesta m_ObtenerDocumentoporLote(string pm_Ambiente,
                                                       string pm_Referencia,
                                                       string pm_IdBiblioteca,
                                                       string pm_codigoSistema,
                                                       string pm_CodigoTipoTramite,
                                                       string pm_nombreProceso,
                                                       string pm_ReferenciaOrigen,
                                                       string pm_Usuario,
                                                       string pm_Pass)
        {
            cls_Respuesta respuesta = new cls_Respuesta();
            clsConexion objAcceso = new clsConexion();
            string nombreProceso;
            int idProceso;
            
            if (pm_CodigoTipoTramite == "20Bis" || pm_CodigoTipoTramite == "VUI_ZF")
            {
                pm_nombreProceso = EliminaCaracteres(pm_nombreProceso);
                nombreProceso = pm_nombreProceso;
            }
            else
            {
                nombreProceso = pm_nombreProceso + "/" + pm_ReferenciaOrigen;
            }

            try
            {
                string validaToken = ValidaToken(pm_Usuario, pm_Pass, pm_Ambiente);
                if (validaToken == "True")
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.CommandText = "sp_NombreProceso";
                    command.Connection = objAcceso.m_ObtenerConexionAmbiente();
                    command.Parameters.Add("@Referencia", SqlDbType.NVarChar).Value = pm_Referencia;
                    SqlDataReader lector = command.ExecuteReader();

                    if (!lector.HasRows)
                    {
                        respuesta.CodigoDevolucion = "Referencia No valida";
                    }
                    else
                    {
                        // Only the first row is used; further rows for the same reference are
                        // ignored.
                        lector.Read();
                        idProceso = Convert.ToInt32(lector["IdProceso"]);
                        var apiService = new EnviaDatos();
                        var task = Task.Run<cls_Respuesta>(async () => await apiService.ObtenerDocumentoporLote(pm_Ambiente, pm_IdBiblioteca, pm_codigoSistema, pm_CodigoTipoTramite, idProceso, nombreProceso));
                        task.Wait();

                        respuesta = task.Result;
                    }

                    objAcceso.m_ObtenerConexionAmbiente().Close();
                }
                else
                {
                    respuesta.CodigoDevolucion = "Error al validar Token:" + validaToken;
                }


            }
            catch (Exception ex)
            {
                respuesta.CodigoDevolucion = "Error: " + ex;
            }

            return respuesta;
        }

        /// <summary>
        /// Reads every document of the reference in the source library, packs them into one zip
        /// named after the reference and integrates that zip into the destination library under the
        /// process of the rows read; Resultado holds what the integration returns.
        /// </summary>
        [WebMethod]
        public cls_Respuesta m_ComprimirArchivos(string pm_Ambiente,
                                                 string pm_Referencia,
                                                 string pm_IdBiblioteca,
                                                 string pm_IdBibliotecaDestino,
                                                 string pm_Usuario,
                                                 string pm_Pass)
        {
            cls_Respuesta respuesta = new cls_Respuesta();
            clsConexion objAcceso = new clsConexion();
            int idProceso = 0;
            try
            {
                string validaToken = ValidaToken(pm_Usuario, pm_Pass, pm_Ambiente);
                if (validaToken == "True")
                {
                    List<cls_Archivo> listaDocumentos = new List<cls_Archivo>();
                    command.CommandType = CommandType.StoredProcedure;
                    command.CommandText = "sp_DatosDocumentos_Proceso";
                    command.Connection = objAcceso.m_ObtenerConexionAmbiente();
                    command.Parameters.Add("@Referencia", SqlDbType.NVarChar).Value = pm_Referencia;
                    command.Parameters.Add("@IdBiblioteca", SqlDbType.NVarChar).Value = pm_IdBiblioteca;
                    SqlDataReader lector = command.ExecuteReader();
                    while (lector.Read())
                    {
                        // idProceso is overwritten by each row, so the zip goes to the process of
                        // the last row; with no rows it stays 0 and an empty zip is still built
                        // and integrated.
                        idProceso = Convert.ToInt32(lector["IdProceso"]);
                        int idDocumento = Convert.ToInt32(lector["ID"]);

                        // Unlike m_GuardarDocumentosPorLote, the stored name is used unchanged
                        // here, and it becomes the entry name inside the zip.
                        cls_Archivo adjunto = new cls_Archivo()
                        {
                            nombre = lector["Nombre"].ToString(),
                            archivo = Convert.FromBase64String(Aura.m_ConsultarDocumento(idDocumento, pm_Ambiente))
                        };

                        listaDocumentos.Add(adjunto);
                    }
                    command.Parameters.Clear();

                    objAcceso.m_ObtenerConexionAmbiente().Close();

                    byte[] bytes;
                    using (var memoria = new MemoryStream())
                    {
                        // leaveOpen is true so disposing the archive, which writes the zip's
                        // central directory, does not dispose memoria; ToArray is read only after
                        // that inner using ends, otherwise the bytes would be an incomplete zip.
                        using (var archiveZip = new System.IO.Compression.ZipArchive(memoria, System.IO.Compression.ZipArchiveMode.Create, true))
                        {
                            foreach (var archivo in listaDocumentos)
                            {
                                using (var stream = archiveZip.CreateEntry(archivo.nombre, System.IO.Compression.CompressionLevel.Optimal).Open())
                                {
                                    stream.Write(archivo.archivo, 0, archivo.archivo.Length);
                                }
                            }

                        }

                        bytes = memoria.ToArray();
                    }

                    string nombreArchivo = pm_Referencia + ".zip";

                    // Convert.ToInt32 throws FormatException for a non-numeric destination
                    // library, which the catch turns into an Error: code.
                    respuesta.Resultado = Aura.m_IntegrarDocumentos(idProceso, pm_Ambiente, bytes, nombreArchivo, Convert.ToInt32(pm_IdBibliotecaDestino));
                    respuesta.CodigoDevolucion = "Consulta realizada";
                }
                else
                {
                    respuesta.CodigoDevolucion = "Error al validar Token: " + validaToken;
                }

            }
            catch (Exception ex)
            {
                respuesta.CodigoDevolucion = "Error: " + ex;
            }

            return respuesta;
        }

        /// <summary>
        /// Returns the first document found for a reference and library as name, extension and
        /// base64 content, with CodigoDevolucion telling which case happened; m_Consulta relies on
        /// this to fetch content.
        /// </summary>
        [WebMethod]
        public cls_DocumentoString m_ObtieneDocumentoBase64(string pm_Ambiente,
                                                            string pm_Referencia,
                                                            string pm_IdBiblioteca,
                                                            string pm_Usuario,
                                                            string pm_Pass)
        {
            cls_DocumentoString respuesta = new cls_DocumentoString();
            clsConexion objAcceso = new clsConexion();

            // Starting every field as an empty string means the caller sees empty strings, not
            // nulls, in any field this method does not fill.
            respuesta.Nombre = "";
            respuesta.Extension = "";
            respuesta.Contenido = "";
            respuesta.CodigoDevolucion = "";
            try
            {
                string validaToken = ValidaToken(pm_Usuario, pm_Pass, pm_Ambiente);
                if (validaToken == "True")
                {
                    command.CommandType = CommandType.StoredProcedure;
                    command.CommandText = "sp_DatosDocumentoProceso";
                    command.Connection = objAcceso.m_ObtenerConexionAmbiente();
                    command.Parameters.Add("@Referencia", SqlDbType.NVarChar).Value = pm_Referencia;
                    command.Parameters.Add("@IdBiblioteca", SqlDbType.NVarChar).Value = pm_IdBiblioteca;
                    SqlDataReader lector = command.ExecuteReader();

                    // HasRows is checked before Read so an empty result gets its own message; when
                    // rows exist only the first is read.
                    if (!lector.HasRows)
                    {
                        respuesta.CodigoDevolucion = "No se encontró documento";
                    }
                    else if (lector.Read())
                    {
                        int idDocumento = Convert.ToInt32(lector["ID"]);

                        respuesta.Nombre = lector["Nombre"].ToString();
                        respuesta.Extension = lector["Extension"].ToString();
                        respuesta.Contenido = Aura.m_ConsultarDocumento(idDocumento, pm_Ambiente);
                        respuesta.CodigoDevolucion = "Consulta Realizada";
                    }
                    command.Parameters.Clear();

                    objAcceso.m_ObtenerConexionAmbiente().Close();
                }
                else
                {
                    respuesta.CodigoDevolucion = "Error al validar Token: " + validaToken;
                }

            }
            catch (Exception ex)
            {
                respuesta.CodigoDevolucion = "Error: " + ex;
            }

            return respuesta;
        }

        /// <summary>
        /// Copies one document into a process: it fetches the document through
        /// m_ObtieneDocumentoBase64, decodes it and integrates it under pm_Idproceso and
        /// pm_IdBiblioteca in pm_Ambiente, returning the integration result, or the lookup's code
        /// when no content came back.
        /// </summary>
        [WebMethod]
        public string m_Consulta(string pm_Ambiente,
                                 string pm_Referencia,
                                 int pm_IdBiblioteca,
                                 int pm_Idproceso,
                                 string pm_Usuario,
                                 string pm_Pass)
        {
            string respuesta = "";

            clsConexion objAcceso = new clsConexion();

            // The lookup below uses these fixed library and environment values, not pm_Ambiente or
            // pm_IdBiblioteca, which reach only the integration call.
            string idBiblioteca = "2088";
            string ambiente = "DES";

            try
            {
                string validaToken = ValidaToken(pm_Usuario, pm_Pass, pm_Ambiente);
                if (validaToken == "True")
                {
                    // The credentials are passed on, so m_ObtieneDocumentoBase64 validates them a
                    // second time.
                    cls_DocumentoString resp = m_ObtieneDocumentoBase64(ambiente, pm_Referencia, idBiblioteca, pm_Usuario, pm_Pass);

                    // Empty content means the lookup failed or found nothing, and its
                    // CodigoDevolucion is returned as the result instead.
                    if (!string.IsNullOrEmpty(resp?.Contenido))
                    {
                        byte[] documentoByte = Convert.FromBase64String(resp.Contenido);
                        respuesta = Aura.m_IntegrarDocumentos(pm_Idproceso, pm_Ambiente, documentoByte, resp.Nombre, pm_IdBiblioteca);
                    }
                    else
                    {
                        respuesta = resp.CodigoDevolucion;
                    }
                }
                else
                {
                    respuesta = "Error al validar Token: " + validaToken;
                }

            }
            catch (Exception ex)
            {
                respuesta = "Error: " + ex;
            }

            return respuesta;

        }

        /// <summary>
        /// Strips the extension after the last dot, then removes accents and replaces characters
        /// unfit for file names. Example: Acción, año.pdf becomes Acción, año, then Accion, ano,
        /// then Accion__ano, since the space and the comma each become an underscore; a name with
        /// no dot is kept whole, and .pdf becomes empty.
        /// </summary>
        public static string ObtenerNombre(string nombreArchivo)
        {
            string nombreSinExtension = nombreArchivo;

            // Obteniendo el nombre sin extensión
            int indiceExtension = nombreArchivo.LastIndexOf('.');
            if (indiceExtension != -1)
            {
                nombreSinExtension = nombreArchivo.Substring(0, indiceExtension);
            }

            // Eliminando los tildes del nombre
            nombreSinExtension = RemoveDiacritics(nombreSinExtension);

            // Eliminar caracteres inválidos
            nombreSinExtension = RemoveInvalidFileNameChars(nombreSinExtension);

            return nombreSinExtension;
        }

        // Método para eliminar caracteres inválidos en nombres de archivos de Windows y sustituirlos por "_"
        private static string RemoveInvalidFileNameChars(string fileName)
        {
            // Obtener los caracteres inválidos en nombres de archivos de Windows
            char[] invalidFileNameChars = Path.GetInvalidFileNameChars();

            // Reemplazar cada caracter inválido por "_"
            foreach (char invalidChar in invalidFileNameChars)
            {
                // Path.GetInvalidFileNameChars depends on the running platform; the replacements
                // after the loop also turn spaces, commas and # into underscores and Ñ or ñ into N
                // or n even where the system allows them.
                fileName = fileName.Replace(invalidChar, '_');
            }

            // Eliminar espacios adicionales y reemplazarlos por "_"
            fileName = fileName.Replace(' ', '_');

            // Reemplazar "Ñ" por "N" y "ñ" por "n"
            fileName = fileName.Replace('Ñ', 'N');
            fileName = fileName.Replace('ñ', 'n');

            // Reemplazar coma por "_"
            fileName = fileName.Replace(',', '_');

            // Reemplazar "#" por "_"
            fileName = fileName.Replace('#', '_');

            return fileName;
        }

        // Método para eliminar acentos de un texto
        private static string RemoveDiacritics(string text)
        {
            // FormD splits an accented letter into its base letter followed by a combining mark,
            // such as ó into o plus an acute accent; the loop drops those NonSpacingMark
            // characters and FormC recomposes what remains, so ó becomes o and ñ becomes n.
            string normalizedString = text.Normalize(NormalizationForm.FormD);
            StringBuilder stringBuilder = new StringBuilder();

            foreach (char c in normalizedString)
            {
                UnicodeCategory unicodeCategory = CharUnicodeInfo.GetUnicodeCategory(c);
                if (unicodeCategory != UnicodeCategory.NonSpacingMark)
                {
                    stringBuilder.Append(c);
                }
            }

            return stringBuilder.ToString().Normalize(NormalizationForm.FormC);
        }

        /// <summary>
        /// Keeps only ASCII letters, digits, &amp;, /, space and hyphen, then cuts the result to
        /// 255 characters; for example Año #1, ok becomes Ao 1 ok. Accented letters are dropped,
        /// not converted, and a null input makes Regex.Replace throw ArgumentNullException.
        /// </summary>
        public static string EliminaCaracteres(string input)
        {
            // Aplicar la expresión regular para filtrar caracteres no permitidos
            string output = Regex.Replace(input, "[^a-zA-Z0-9&/ -]", "");

            // Asegurarnos de que el string no exceda los 255 caracteres
            if (output.Length > 255)
            {
                output = output.Substring(0, 255);
            }

            return output;
        }

        /// <summary>
        /// Checks a user and password with SP_Verificar and returns the string True only when the
        /// Mensaje column equals exactly Credenciales válidas. and the valido column parses as
        /// true; a mismatch returns Credenciales No válidas, and any exception, including an empty
        /// result, returns Error: with the exception text.
        /// </summary>
        public string ValidaToken(string pm_Usuario, string pm_Clave, string pm_Ambiente)
        {
            SqlCommand command = new SqlCommand();
            clsConexion objAcceso = new clsConexion();
            string resultado = "vacio";

            try
            {
                command.CommandType = CommandType.StoredProcedure;
                command.CommandText = "SP_Verificar";
                command.Connection = objAcceso.m_ObtenerConexionAmbiente();

                // Parámetros para el procedimiento almacenado
                command.Parameters.AddWithValue("@Usuario", pm_Usuario);
                command.Parameters.AddWithValue("@Contraseña", pm_Clave);

                command.ExecuteNonQuery();

                SqlDataReader rdr;
                rdr = command.ExecuteReader();
                rdr.Read();

                string mensaje = rdr["Mensaje"].ToString();
                // Convert.ToBoolean on a string accepts only True or False in any letter case; a
                // value such as 1 or 0 throws FormatException and ends in the catch.
                Boolean valido = Convert.ToBoolean(rdr["valido"].ToString());

                objAcceso.m_ObtenerConexionAmbiente().Close();

                if (mensaje.Equals("Credenciales válidas.") && valido != false)
                {
                    resultado = "True";
                }
                else
                {
                    resultado = "Credenciales No válidas";

                }

                return resultado;
            }
            catch (Exception ex)
            {

                return "Error:" + ex;
            }

        }

        /// <summary>
        /// Emails each procedure returned by m_ListarTramitesNotificacion at the first valid
        /// address in its email field and returns counts. Records without a valid address are
        /// logged and skipped; send failures are logged but counted neither as sent nor skipped, so
        /// 10 records with 2 bad addresses and 1 failed send report total 10, sent 7 and skipped 2.
        /// </summary>
        public string m_EnvioNotificacionMasivaUsuario()
        {
            LogicaNegocio.clsLogLO objLog = new LogicaNegocio.clsLogLO();
            int total = 0;
            int enviados = 0;
            int omitidosPorCorreo = 0;

            try
            {
                LogicaNegocio.clsTramiteLO objTramite = new LogicaNegocio.clsTramiteLO();
                List<Entidades.clsTramite> lstTramites = objTramite.m_ListarTramitesNotificacion();

                total = lstTramites.Count;

                foreach (Entidades.clsTramite tr in lstTramites)
                {
                  
                    string correoOriginal = tr.correoElectronico?.Trim();
                    string correoValido = ObtenerPrimerCorreoValido(correoOriginal);

                    if (string.IsNullOrEmpty(correoValido))
                    {
                        omitidosPorCorreo++;
                        objLog.m_GenerarLog(
                            "m_EnvioNotificacionMasivaUsuario",
                            "Correo inválido detectado: " + correoOriginal
                            + " | Referencia: " + tr.referencia
                            + " | Cliente: " + tr.nombreCliente
                            + " | URL: " + tr.url,
                            "Error: Correo con formato inválido",
                            "No se envió correo debido a formato incorrecto"
                        );
                        continue;
                    }

                    // The per-record try keeps one failed send from stopping the loop; errors
                    // outside it, such as from listing the procedures, reach the outer catch.
                    try
                    {
                        LogicaNegocio.clsNotificacionesLO objNotificacion = new LogicaNegocio.clsNotificacionesLO();
                        objNotificacion.m_EnviarCorreoNotificacion(
                            correoValido,
                            tr.referencia,
                            tr.nombreCliente,
                            tr.url
                        );

                        enviados++; 
                    }
                    catch (Exception ex)
                    {
                        objLog.m_GenerarLog(
                            "m_EnvioNotificacionMasivaUsuario",
                            "Correo: " + correoValido
                            + " | Referencia: " + tr.referencia
                            + " | Cliente: " + tr.nombreCliente
                            + " | URL: " + tr.url,
                            ex.ToString(),
                            "Error al intentar enviar correo"
                        );
                    }
                }

                return string.Format(
                    "Método finalizado. Total registros: {0}, Correos enviados: {1}, Registros omitidos por correo inválido: {2}",
                    total,
                    enviados,
                    omitidosPorCorreo
                );

            }
            catch (Exception ex)
            {
                return "Error:" + ex;
            }
        }
        private string ObtenerPrimerCorreoValido(string correos)
        {
            if (string.IsNullOrWhiteSpace(correos))
                return null;

            string[] lista = correos.Split(new char[] { ',', ';' }, StringSplitOptions.RemoveEmptyEntries);

            foreach (string item in lista)
            {
                string correo = item.Trim();

                try
                {
                    new System.Net.Mail.MailAddress(correo);
                    return correo; 
                }
                catch
                {
                    continue;
                }
            }

            return null; 
        }


        /// <summary>
        /// Emails the signing URL of each procedure listed by m_ListarTramitesUrlfirma, after first
        /// calling m_ListarTramitesUrlfirma_Simulacion; addresses are passed as stored without the
        /// check the other notification method applies, and each failed send is logged without
        /// stopping the loop.
        /// </summary>
        public string m_EnvioNotificacionMasivaUrl()
        {
            try
            {
                LogicaNegocio.clsTramiteLO objTramite = new LogicaNegocio.clsTramiteLO();
                objTramite.m_ListarTramitesUrlfirma_Simulacion();
                List<Entidades.cls_TramiteFirma> lstTramites = objTramite.m_ListarTramitesUrlfirma();
                foreach (Entidades.cls_TramiteFirma tr in lstTramites)
                {
                    try
                    {
                        LogicaNegocio.clsNotificacionesLO objNotificacion = new LogicaNegocio.clsNotificacionesLO();
                        objNotificacion.m_EnviarCorreoUrlFirmas(tr.correoElectronico, tr.referencia, tr.nombreUsuario, tr.url);
                    }
                    catch (Exception ex)
                    {
                        new LogicaNegocio.clsLogLO().m_GenerarLog(
                            "m_EnvioNotificacionMasivaUrl",
                            "Correo: " + tr.correoElectronico + " | Referencia: " + tr.referencia + " | URL: " + tr.url,
                            ex.ToString(),
                            "Error al intentar enviar correo"
                        );
                    }
                }

                return "Método finalizado";
            }
            catch (Exception ex)
            {
                return "Error:" + ex;
            }
        }
    }
}
