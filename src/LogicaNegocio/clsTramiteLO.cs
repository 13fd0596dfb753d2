/*
 * Reads procedure lists from SQL Server stored procedures and maps each row to an entity list.
 * Both database methods share one SqlCommand and one clsConexion per instance.
 * m_ObtenerConexionAmbiente toggles the connection open or closed, and each reader closes it on
 * dispose, so calls work in sequence. The _Simulacion variants return one fixed sample record
 * without touching the database.
 */
using GestorDocumental.Entidades;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace GestorDocumental.LogicaNegocio
{
    public class clsTramiteLO
    {
        /// <summary>
        /// These fields are shared, so each method resets CommandType and CommandText before
        /// running. No parameters are ever added.
        /// </summary>
        private SqlCommand cmdTabla = new SqlCommand();
        clsConexion objConexion = new clsConexion();

        public List<cls_TramiteFirma> m_ListarTramitesUrlfirma()
        {
            List<cls_TramiteFirma> collTramites = new List<cls_TramiteFirma>();
            cmdTabla.CommandType = CommandType.StoredProcedure;
            cmdTabla.CommandText = "Urlfirmas";
            // This call opens the connection only if it is closed. When opening fails it returns
            // null and ExecuteReader throws. CommandBehavior.CloseConnection closes the connection
            // again once the reader is disposed.
            cmdTabla.Connection = objConexion.m_ObtenerConexionAmbiente();
            using SqlDataReader drTabla = cmdTabla.ExecuteReader(CommandBehavior.CloseConnection);
            while (drTabla.Read())
            {
                cls_TramiteFirma objclsTramite = new cls_TramiteFirma();
                // DBNull values become empty strings through ToString().
                objclsTramite.correoElectronico = drTabla["Correo"].ToString();
                objclsTramite.referencia = drTabla["Referencia"].ToString();
                objclsTramite.nombreUsuario = drTabla["Nombre"].ToString();
                objclsTramite.url = drTabla["urlFirma"].ToString();

                collTramites.Add(objclsTramite);
            }
            return collTramites;
        }

        /// <summary>
        /// Returns one fixed record with all four fields set.
        /// </summary>
        public List<cls_TramiteFirma> m_ListarTramitesUrlfirma_Simulacion()
        {
            // SOLO PARA PRUEBAS
            return new List<cls_TramiteFirma>
            {
               new cls_TramiteFirma
             {
                correoElectronico = "usuario.prueba@correo.example",
                referencia = "DEM-1.1_100",
                nombreUsuario = "Usuario de Prueba",
                url = "https://firmas.example/GoSign/Home/Index?idGestion=2903244&firmador=000000000000"
             }
            };
        }

        public List<clsTramite> m_ListarTramitesNotificacion()
        {
            List<clsTramite> collTramites = new List<clsTramite>();
            cmdTabla.CommandType = CommandType.StoredProcedure;
            cmdTabla.CommandText = "sp_ConsultaProcesosConValor";
            cmdTabla.Connection = objConexion.m_ObtenerConexionAmbiente();
            using SqlDataReader drTabla = cmdTabla.ExecuteReader(CommandBehavior.CloseConnection);
            while (drTabla.Read())
            {
                clsTramite objclsTramite = new clsTramite();
                // Only email and reference are read, so nombreCliente and url stay null.
                objclsTramite.correoElectronico = drTabla["MailValue"].ToString();
                objclsTramite.referencia = drTabla["Referencia"].ToString();

                collTramites.Add(objclsTramite);
            }

            return collTramites;
        }

        public List<clsTramite> m_ListarTramitesNotificacion_Simulacion()
        {
            // SOLO PARA PRUEBAS
            return new List<clsTramite>
            {
               new clsTramite
             {
                // Unlike the database version, this one also fills nombreCliente and url.
                correoElectronico = "usuario.prueba@correo.example",
                referencia = "DEM-1.1_100",
                nombreCliente = "Usuario de Prueba",
                url = "No aplica"
             }
            };
        }

    }
}
