using System;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;

namespace GestorDocumental.Entidades
{
    public class clsConexion
    {
        // Cadena de conexión
        private string connectionString;

        // Objeto de conexión principal
        private SqlConnection conexion;

        /// <summary>
        /// Throws NullReferenceException when the "Cadena" connection string is absent from
        /// configuration.
        /// </summary>
        public clsConexion()
        {
            connectionString = ConfigurationManager.ConnectionStrings["Cadena"].ConnectionString;
            conexion = new SqlConnection(connectionString);
        }

        /// <summary>
        /// Abre y retorna la conexión. Si ya está abierta, la cierra.
        /// </summary>
        public SqlConnection m_ObtenerConexionAmbiente(string pm_Ambiente = null)
        {
            try
            {
                // The same connection object serves every call, so successive calls alternate
                // between opening and closing it.
                if (conexion.State == ConnectionState.Open)
                    conexion.Close();
                else
                    conexion.Open();
            }
            catch (Exception)
            {
                // Any failure to open returns null instead of throwing.
                return null;
            }

            return conexion;
        }
    }
}
