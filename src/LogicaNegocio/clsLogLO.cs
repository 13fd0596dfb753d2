/*
 * Appends a star-delimited, timestamped entry describing a method, its data, an optional result
 * and an error to a per-day text file in the configured log folder. If that write throws, a
 * one-line note with the exception message goes to a fixed file in the system temp folder instead,
 * and any failure there is swallowed so callers never receive an exception.
 */
using System;
using System.IO;

namespace GestorDocumental.LogicaNegocio
{
    public class clsLogLO
    {
        public void m_GenerarLog(string pm_metodo, string pm_datos, string pm_error, string pm_resultado = "")
        {
            try
            {
                DateTime fecha = DateTime.Now;
                // The day, month and two-digit year format gives one file per day, so all entries
                // from the same day append to the same file.
                String strFecha = fecha.ToString("ddMMyy");
                String strNomArchivo = "Log" + strFecha + ".txt";

                // File.AppendText creates the file if it is missing; the using block disposes the
                // writer so the entry is flushed and the file released before the next call.
                using (StreamWriter sw = File.AppendText(Path.Combine(Parametros.v_RutaFisicaArchivoLogServer, strNomArchivo)))
                {
                    sw.WriteLine("**********************************************************");
                    sw.WriteLine("Fecha y hora: " + fecha);
                    sw.WriteLine("Método: " + pm_metodo);
                    sw.WriteLine("Datos de registro: " + pm_datos);

                    // The Resultado line is written only when a non-empty result is passed, so the
                    // default empty argument omits it.
                    if (!string.IsNullOrEmpty(pm_resultado))
                    {
                        sw.WriteLine("Resultado: " + pm_resultado);
                    }

                    sw.WriteLine("Error: " + pm_error);
                    sw.WriteLine("**********************************************************");
                    sw.WriteLine(" ");
                }
            }
            catch (Exception ex)
            {
                // Si falla la creación del log, intentar ubicación alternativa
                try
                {
                    // Only the exception message is kept here; the method, data and error of the
                    // original entry are not recorded.
                    string backupPath = Path.Combine(Path.GetTempPath(), "LogErrorBackup.txt");
                    File.AppendAllText(backupPath,
                        $"[{DateTime.Now}] Error en m_GenerarLog: {ex.Message}{Environment.NewLine}"
                    );
                }
                catch
                {
                    // En caso de error crítico, al menos no detener la ejecución
                }
            }
        }
    }
}
