// Sustituto de: el servidor SQL Server al que el servicio web (src/Services.cs, LogicaNegocio/clsTramiteLO.cs)
// llega con System.Data.SqlClient y la cadena de conexión "Cadena".
// Habla el protocolo TDS 7.x en lo que SqlClient usa: PRELOGIN sin cifrado, LOGIN7, llamadas RPC a
// procedimientos almacenados (y lotes SQL de texto), y devuelve conjuntos de resultados, RETURNSTATUS y errores.
// Cada llamada RPC se pasa a MariaDB como CALL del procedimiento del mismo nombre con los mismos parámetros,
// en la base de datos y con el usuario y la contraseña del LOGIN7.
// Uso: mono SqlServerTds.exe [puerto TDS, 1433] [servidor MariaDB, 127.0.0.1] [puerto MariaDB, 3306]
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using MySqlConnector;

namespace SqlServerTds
{
    public static class Program
    {
        public static string ServidorMariaDB = "127.0.0.1";
        public static int PuertoMariaDB = 3306;

        public static void Main(string[] args)
        {
            int puerto = args.Length > 0 ? int.Parse(args[0]) : 1433;
            if (args.Length > 1) ServidorMariaDB = args[1];
            if (args.Length > 2) PuertoMariaDB = int.Parse(args[2]);

            // Listens only on the loopback address, while SQL Server can accept connections on any
            // network interface.
            var escucha = new TcpListener(IPAddress.Loopback, puerto);
            escucha.Start();
            Console.WriteLine("Sustituto TDS escuchando en 127.0.0.1:" + puerto + " -> MariaDB " + ServidorMariaDB + ":" + PuertoMariaDB);
            while (true)
            {
                TcpClient cliente = escucha.AcceptTcpClient();
                var hilo = new Thread(() => new Sesion(cliente).Atender());
                hilo.IsBackground = true;
                hilo.Start();
            }
        }
    }

    /// <summary>Una conexión TDS de un cliente, con su conexión a MariaDB.</summary>
    public class Sesion
    {
        const byte PaqueteLote = 0x01, PaqueteRpc = 0x03, PaqueteRespuesta = 0x04, PaqueteAtencion = 0x06,
                   PaqueteLogin7 = 0x10, PaquetePrelogin = 0x12;
        const ushort DoneFinal = 0x0000, DoneMas = 0x0001, DoneError = 0x0002, DoneCuenta = 0x0010, DoneAtencion = 0x0020;
        internal static readonly byte[] Intercalacion = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

        readonly TcpClient cliente;
        readonly NetworkStream flujo;
        MySqlConnection mariadb;
        int tamanoPaquete = 4096;
        uint versionTds = 0x74000004;
        byte idPaquete = 1;

        public Sesion(TcpClient cliente)
        {
            this.cliente = cliente;
            flujo = cliente.GetStream();
        }

        public void Atender()
        {
            try
            {
                while (true)
                {
                    byte tipo;
                    byte[] datos = LeerMensaje(out tipo);
                    if (datos == null) break;
                    switch (tipo)
                    {
                        case PaquetePrelogin: ResponderPrelogin(); break;
                        case PaqueteLogin7: if (!ResponderLogin(datos)) return; break;
                        case PaqueteRpc: ResponderRpc(datos); break;
                        case PaqueteLote: ResponderLote(datos); break;
                        case PaqueteAtencion:
                            {
                                var r = new Escritor();
                                r.Done(0xFD, DoneAtencion, 0, 0);
                                Enviar(r);
                                break;
                            }
                        default:
                            Console.WriteLine("Paquete TDS no atendido: 0x" + tipo.ToString("X2"));
                            return;
                    }
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine("Sesión terminada: " + ex.Message);
            }
            finally
            {
                mariadb?.Dispose();
                cliente.Close();
            }
        }

        // ---- paquetes ----

        byte[] LeerMensaje(out byte tipo)
        {
            tipo = 0;
            var mensaje = new MemoryStream();
            while (true)
            {
                byte[] cabecera = LeerExacto(8);
                if (cabecera == null) return null;
                tipo = cabecera[0];
                byte estado = cabecera[1];
                int largo = (cabecera[2] << 8) | cabecera[3];
                byte[] cuerpo = LeerExacto(largo - 8);
                if (cuerpo == null) return null;
                mensaje.Write(cuerpo, 0, cuerpo.Length);
                if ((estado & 0x01) != 0) return mensaje.ToArray();
            }
        }

        byte[] LeerExacto(int n)
        {
            var b = new byte[n];
            int leidos = 0;
            while (leidos < n)
            {
                int r = flujo.Read(b, leidos, n - leidos);
                if (r <= 0) return null;
                leidos += r;
            }
            return b;
        }

        void Enviar(Escritor respuesta)
        {
            byte[] datos = respuesta.ToArray();
            int maximo = tamanoPaquete - 8;
            int pos = 0;
            do
            {
                int n = Math.Min(maximo, datos.Length - pos);
                bool ultimo = pos + n >= datos.Length;
                var paquete = new byte[n + 8];
                paquete[0] = PaqueteRespuesta;
                paquete[1] = (byte)(ultimo ? 0x01 : 0x00);
                paquete[2] = (byte)((n + 8) >> 8);
                paquete[3] = (byte)((n + 8) & 0xFF);
                paquete[6] = idPaquete++;
                Buffer.BlockCopy(datos, pos, paquete, 8, n);
                flujo.Write(paquete, 0, paquete.Length);
                pos += n;
            } while (pos < datos.Length);
            flujo.Flush();
        }

        // ---- PRELOGIN y LOGIN7 ----

        void ResponderPrelogin()
        {
            // Opciones: VERSION, ENCRYPTION (2 = no admitido), INSTOPT, THREADID, MARS.
            var opciones = new List<KeyValuePair<byte, byte[]>>
            {
                new KeyValuePair<byte, byte[]>(0x00, new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }),
                new KeyValuePair<byte, byte[]>(0x01, new byte[] { 0x02 }),
                new KeyValuePair<byte, byte[]>(0x02, new byte[] { 0x00 }),
                new KeyValuePair<byte, byte[]>(0x03, new byte[0]),
                new KeyValuePair<byte, byte[]>(0x04, new byte[] { 0x00 }),
            };
            var r = new Escritor();
            int desplazamiento = opciones.Count * 5 + 1;
            foreach (var o in opciones)
            {
                r.Byte(o.Key);
                r.UShortBE((ushort)desplazamiento);
                r.UShortBE((ushort)o.Value.Length);
                desplazamiento += o.Value.Length;
            }
            r.Byte(0xFF);
            foreach (var o in opciones) r.Bytes(o.Value);
            Enviar(r);
        }

        bool ResponderLogin(byte[] d)
        {
            uint version = BitConverter.ToUInt32(d, 4);
            if (version >= 0x72000000) versionTds = version;
            int paquete = BitConverter.ToInt32(d, 8);
            string usuario = CadenaLogin(d, 40, false);
            string clave = CadenaLogin(d, 44, true);
            string baseDatos = CadenaLogin(d, 68, false);

            var r = new Escritor();
            try
            {
                var cadena = new MySqlConnectionStringBuilder
                {
                    Server = Program.ServidorMariaDB,
                    Port = (uint)Program.PuertoMariaDB,
                    UserID = usuario,
                    Password = clave,
                    Database = baseDatos,
                    AllowUserVariables = true,
                    CharacterSet = "utf8mb4",
                };
                mariadb = new MySqlConnection(cadena.ConnectionString);
                mariadb.Open();
            }
            catch (MySqlException ex)
            {
                // The MariaDB error text is appended to the login failure, while SQL Server sends
                // only the generic "Login failed" message.
                r.Error(18456, 1, 14, "Login failed for user '" + usuario + "'. " + ex.Message, "");
                r.Done(0xFD, DoneError, 0, 0);
                Enviar(r);
                return false;
            }

            if (paquete >= 512 && paquete <= 32767) tamanoPaquete = paquete;
            // The old database is always reported as master, while SQL Server reports the database
            // that was actually in use before.
            r.EnvChange(1, baseDatos, "master");
            r.EnvChangeBytes(7, Intercalacion, new byte[0]);
            r.EnvChange(4, tamanoPaquete.ToString(CultureInfo.InvariantCulture), "4096");

            // LOGINACK
            var ack = new Escritor();
            ack.Byte(1);
            ack.Byte((byte)(versionTds >> 24)); ack.Byte((byte)(versionTds >> 16)); ack.Byte((byte)(versionTds >> 8)); ack.Byte((byte)versionTds);
            ack.BVarChar("Microsoft SQL Server");
            ack.Bytes(new byte[] { 15, 0, 0x07, 0xD0 });
            r.Byte(0xAD);
            r.UShort((ushort)ack.Length);
            r.Bytes(ack.ToArray());
            r.Done(0xFD, DoneFinal, 0, 0);
            Enviar(r);
            return true;
        }

        static string CadenaLogin(byte[] d, int posicion, bool esClave)
        {
            int desplazamiento = BitConverter.ToUInt16(d, posicion);
            int caracteres = BitConverter.ToUInt16(d, posicion + 2);
            var b = new byte[caracteres * 2];
            Buffer.BlockCopy(d, desplazamiento, b, 0, b.Length);
            if (esClave)
            {
                for (int i = 0; i < b.Length; i++)
                {
                    int x = b[i] ^ 0xA5;
                    b[i] = (byte)(((x & 0x0F) << 4) | (x >> 4));
                }
            }
            return Encoding.Unicode.GetString(b);
        }

        // ---- RPC y lotes ----

        void ResponderRpc(byte[] d)
        {
            var l = new Lector(d);
            l.SaltarCabeceras();
            string procedimiento;
            ushort largoNombre = l.UShort();
            if (largoNombre == 0xFFFF)
                procedimiento = "#" + l.UShort();
            else
                procedimiento = l.Unicode(largoNombre);
            l.UShort(); // opciones

            var parametros = new List<object>();
            while (!l.Fin && l.Mirar() != 0xFF && l.Mirar() != 0x80)
            {
                // Parameter names and the status byte are ignored, so arguments bind by position
                // and output parameters are never returned, while SQL Server binds by name and
                // sends output values back.
                l.Unicode(l.Byte()); // nombre del parámetro (se pasa por posición)
                l.Byte(); // estado
                parametros.Add(l.ValorParametro());
            }

            var r = new Escritor();
            try
            {
                string nombre = procedimiento;
                int punto = nombre.LastIndexOf('.');
                if (punto >= 0) nombre = nombre.Substring(punto + 1);
                nombre = nombre.Trim('[', ']');
                if (nombre.StartsWith("#"))
                    throw new InvalidOperationException("Procedimiento del sistema no admitido: " + procedimiento);

                var marcas = new List<string>();
                using (var cmd = mariadb.CreateCommand())
                {
                    for (int i = 0; i < parametros.Count; i++)
                    {
                        marcas.Add("@p" + i);
                        cmd.Parameters.AddWithValue("@p" + i, parametros[i] ?? DBNull.Value);
                    }
                    cmd.CommandText = "CALL `" + nombre.Replace("`", "``") + "`(" + string.Join(", ", marcas) + ")";
                    EscribirResultados(cmd, r, 0xFF);
                }
                // RETURNSTATUS is always 0, while SQL Server returns the value of the procedure's
                // RETURN statement.
                r.Byte(0x79); r.Int(0);
                r.Done(0xFE, DoneFinal, 0x00E0, 0);
            }
            catch (Exception ex) when (ex is MySqlException || ex is InvalidOperationException)
            {
                // Every failure is reported as error 50000 with severity 16, not with SQL Server's
                // own error number and severity.
                r.Error(50000, 1, 16, ex.Message, procedimiento);
                r.Done(0xFE, DoneError, 0x00E0, 0);
            }
            Enviar(r);
        }

        void ResponderLote(byte[] d)
        {
            var l = new Lector(d);
            l.SaltarCabeceras();
            string texto = l.Unicode((d.Length - l.Posicion) / 2);
            var r = new Escritor();
            try
            {
                using (var cmd = mariadb.CreateCommand())
                {
                    // The batch text reaches MariaDB as it is, so T-SQL that MariaDB does not
                    // understand fails, while SQL Server would run it.
                    cmd.CommandText = texto;
                    EscribirResultados(cmd, r, 0xFD);
                }
                r.Done(0xFD, DoneFinal, 0, 0);
            }
            catch (MySqlException ex)
            {
                r.Error(50000, 1, 16, ex.Message, "");
                r.Done(0xFD, DoneError, 0, 0);
            }
            Enviar(r);
        }

        /// <summary>Cada conjunto de resultados de MariaDB como COLMETADATA, ROW y DONE(IN_PROC).</summary>
        static void EscribirResultados(MySqlCommand cmd, Escritor r, byte tokenDone)
        {
            using (var lector = cmd.ExecuteReader())
            {
                do
                {
                    if (lector.FieldCount == 0) continue;
                    int n = lector.FieldCount;
                    var filas = new List<object[]>();
                    while (lector.Read())
                    {
                        var fila = new object[n];
                        lector.GetValues(fila);
                        filas.Add(fila);
                    }
                    var columnas = new Columna[n];
                    for (int i = 0; i < n; i++)
                        columnas[i] = new Columna(lector.GetName(i), lector.GetFieldType(i), filas, i);

                    r.Byte(0x81);
                    r.UShort((ushort)n);
                    foreach (var c in columnas) c.EscribirMetadatos(r);
                    foreach (var fila in filas)
                    {
                        r.Byte(0xD1);
                        for (int i = 0; i < n; i++) columnas[i].EscribirValor(r, fila[i]);
                    }
                    r.Done(tokenDone, (ushort)(DoneMas | DoneCuenta), 0x00C1, filas.Count);
                } while (lector.NextResult());
            }
        }
    }

    /// <summary>Columna de resultado y su tipo TDS.</summary>
    class Columna
    {
        enum Clase { Entero4, Entero8, Bit, Flotante, FechaHora, Texto, Binario }

        readonly string nombre;
        readonly Clase clase;
        readonly bool maximo;

        public Columna(string nombre, Type tipo, List<object[]> filas, int indice)
        {
            this.nombre = nombre;
            if (tipo == typeof(int) || tipo == typeof(short) || tipo == typeof(ushort) || tipo == typeof(byte) || tipo == typeof(sbyte)) clase = Clase.Entero4;
            else if (tipo == typeof(long) || tipo == typeof(uint) || tipo == typeof(ulong)) clase = Clase.Entero8;
            else if (tipo == typeof(bool)) clase = Clase.Bit;
            else if (tipo == typeof(double) || tipo == typeof(float) || tipo == typeof(decimal)) clase = Clase.Flotante;
            else if (tipo == typeof(DateTime)) clase = Clase.FechaHora;
            else if (tipo == typeof(byte[])) clase = Clase.Binario;
            else clase = Clase.Texto;

            foreach (var fila in filas)
            {
                object v = fila[indice];
                if (v is DBNull) continue;
                if (clase == Clase.Binario && ((byte[])v).Length > 8000) maximo = true;
                if (clase == Clase.Texto && Texto(v).Length > 4000) maximo = true;
            }
        }

        static string Texto(object v)
        {
            return Convert.ToString(v, CultureInfo.InvariantCulture);
        }

        public void EscribirMetadatos(Escritor r)
        {
            r.UInt(0);
            // Every column is marked nullable and has user type 0, while SQL Server reports each
            // column's real nullability.
            r.UShort(0x0001); // admite nulos
            switch (clase)
            {
                case Clase.Entero4: r.Byte(0x26); r.Byte(4); break;
                case Clase.Entero8: r.Byte(0x26); r.Byte(8); break;
                case Clase.Bit: r.Byte(0x68); r.Byte(1); break;
                case Clase.Flotante: r.Byte(0x6D); r.Byte(8); break;
                case Clase.FechaHora: r.Byte(0x6F); r.Byte(8); break;
                case Clase.Binario: r.Byte(0xA5); r.UShort(maximo ? (ushort)0xFFFF : (ushort)8000); break;
                default: r.Byte(0xE7); r.UShort(maximo ? (ushort)0xFFFF : (ushort)8000); r.Bytes(Sesion.Intercalacion); break;
            }
            r.BVarChar(nombre);
        }

        public void EscribirValor(Escritor r, object v)
        {
            bool nulo = v == null || v is DBNull;
            switch (clase)
            {
                case Clase.Entero4:
                    if (nulo) r.Byte(0); else { r.Byte(4); r.Int(Convert.ToInt32(v)); }
                    break;
                case Clase.Entero8:
                    if (nulo) r.Byte(0); else { r.Byte(8); r.Bytes(BitConverter.GetBytes(Convert.ToInt64(v))); }
                    break;
                case Clase.Bit:
                    if (nulo) r.Byte(0); else { r.Byte(1); r.Byte(Convert.ToBoolean(v) ? (byte)1 : (byte)0); }
                    break;
                case Clase.Flotante:
                    if (nulo) r.Byte(0); else { r.Byte(8); r.Bytes(BitConverter.GetBytes(Convert.ToDouble(v))); }
                    break;
                case Clase.FechaHora:
                    if (nulo) r.Byte(0);
                    else
                    {
                        DateTime f = (DateTime)v;
                        r.Byte(8);
                        r.Int((f.Date - new DateTime(1900, 1, 1)).Days);
                        r.UInt((uint)Math.Round(f.TimeOfDay.TotalMilliseconds * 0.3));
                    }
                    break;
                case Clase.Binario:
                    r.Variable(nulo ? null : (byte[])v, maximo);
                    break;
                default:
                    r.Variable(nulo ? null : Encoding.Unicode.GetBytes(Texto(v)), maximo);
                    break;
            }
        }
    }

    /// <summary>Lee los campos de un mensaje del cliente (little-endian).</summary>
    class Lector
    {
        readonly byte[] d;
        public int Posicion;

        public Lector(byte[] d) { this.d = d; }
        public bool Fin => Posicion >= d.Length;
        public byte Mirar() => d[Posicion];
        public byte Byte() => d[Posicion++];
        public ushort UShort() { ushort v = BitConverter.ToUInt16(d, Posicion); Posicion += 2; return v; }
        public uint UInt() { uint v = BitConverter.ToUInt32(d, Posicion); Posicion += 4; return v; }
        public byte[] Bytes(int n) { var b = new byte[n]; Buffer.BlockCopy(d, Posicion, b, 0, n); Posicion += n; return b; }
        public string Unicode(int caracteres) => Encoding.Unicode.GetString(Bytes(caracteres * 2));

        /// <summary>ALL_HEADERS (TDS 7.2 y posteriores): longitud total incluida ella misma.</summary>
        public void SaltarCabeceras()
        {
            if (d.Length >= 4)
            {
                uint total = BitConverter.ToUInt32(d, 0);
                if (total >= 4 && total <= d.Length) Posicion = (int)total;
            }
        }

        /// <summary>TYPE_INFO y valor de un parámetro RPC, en el tipo .NET que corresponde.</summary>
        public object ValorParametro()
        {
            byte tipo = Byte();
            switch (tipo)
            {
                case 0x26: // INTN
                    {
                        Byte();
                        int n = Byte();
                        if (n == 0) return null;
                        byte[] b = Bytes(n);
                        switch (n) { case 1: return (int)b[0]; case 2: return (int)BitConverter.ToInt16(b, 0); case 4: return BitConverter.ToInt32(b, 0); default: return BitConverter.ToInt64(b, 0); }
                    }
                case 0x68: // BITN
                    {
                        Byte();
                        int n = Byte();
                        return n == 0 ? null : (object)(Bytes(n)[0] != 0);
                    }
                case 0x6D: // FLTN
                    {
                        Byte();
                        int n = Byte();
                        if (n == 0) return null;
                        byte[] b = Bytes(n);
                        return n == 4 ? (double)BitConverter.ToSingle(b, 0) : BitConverter.ToDouble(b, 0);
                    }
                case 0xE7: // NVARCHAR
                case 0xEF: // NCHAR
                    {
                        ushort maximo = UShort();
                        Bytes(5);
                        byte[] b = maximo == 0xFFFF ? Plp() : Corto();
                        return b == null ? null : Encoding.Unicode.GetString(b);
                    }
                case 0xA7: // VARCHAR
                case 0xAF: // CHAR
                    {
                        ushort maximo = UShort();
                        Bytes(5);
                        byte[] b = maximo == 0xFFFF ? Plp() : Corto();
                        // VARCHAR and CHAR parameters are decoded as UTF-8 and their collation is
                        // ignored, while SQL Server uses the code page of the collation.
                        return b == null ? null : Encoding.UTF8.GetString(b);
                    }
                case 0xA5: // VARBINARY
                case 0xAD: // BINARY
                    {
                        ushort maximo = UShort();
                        return maximo == 0xFFFF ? Plp() : Corto();
                    }
                default:
                    // This exception is not caught in ResponderRpc, so an unsupported parameter
                    // type, such as datetime, decimal or uniqueidentifier, ends the whole session,
                    // while SQL Server accepts these types.
                    throw new InvalidOperationException("Tipo de parámetro TDS no admitido: 0x" + tipo.ToString("X2"));
            }
        }

        byte[] Corto()
        {
            ushort n = UShort();
            return n == 0xFFFF ? null : Bytes(n);
        }

        byte[] Plp()
        {
            ulong total = BitConverter.ToUInt64(d, Posicion);
            Posicion += 8;
            if (total == ulong.MaxValue) return null;
            var m = new MemoryStream();
            while (true)
            {
                uint trozo = UInt();
                if (trozo == 0) break;
                m.Write(Bytes((int)trozo), 0, (int)trozo);
            }
            return m.ToArray();
        }
    }

    /// <summary>Compone el flujo de tokens de una respuesta (little-endian salvo donde se indica).</summary>
    public class Escritor
    {
        readonly MemoryStream m = new MemoryStream();

        public int Length => (int)m.Length;
        public byte[] ToArray() => m.ToArray();
        public void Byte(byte b) => m.WriteByte(b);
        public void Bytes(byte[] b) => m.Write(b, 0, b.Length);
        public void UShort(ushort v) => Bytes(BitConverter.GetBytes(v));
        public void UShortBE(ushort v) { Byte((byte)(v >> 8)); Byte((byte)v); }
        public void Int(int v) => Bytes(BitConverter.GetBytes(v));
        public void UInt(uint v) => Bytes(BitConverter.GetBytes(v));

        public void BVarChar(string s) { Byte((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
        public void USVarChar(string s) { UShort((ushort)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

        public void Done(byte token, ushort estado, ushort comando, long filas)
        {
            Byte(token);
            UShort(estado);
            UShort(comando);
            Bytes(BitConverter.GetBytes(filas));
        }

        public void EnvChange(byte tipo, string nuevo, string viejo)
        {
            var e = new Escritor();
            e.Byte(tipo); e.BVarChar(nuevo); e.BVarChar(viejo);
            Byte(0xE3); UShort((ushort)e.Length); Bytes(e.ToArray());
        }

        public void EnvChangeBytes(byte tipo, byte[] nuevo, byte[] viejo)
        {
            var e = new Escritor();
            e.Byte(tipo); e.Byte((byte)nuevo.Length); e.Bytes(nuevo); e.Byte((byte)viejo.Length); e.Bytes(viejo);
            Byte(0xE3); UShort((ushort)e.Length); Bytes(e.ToArray());
        }

        public void Error(int numero, byte estado, byte gravedad, string mensaje, string procedimiento)
        {
            if (mensaje.Length > 4000) mensaje = mensaje.Substring(0, 4000);
            if (procedimiento.Length > 128) procedimiento = procedimiento.Substring(0, 128);
            var e = new Escritor();
            e.Int(numero); e.Byte(estado); e.Byte(gravedad);
            e.USVarChar(mensaje); e.BVarChar("127.0.0.1"); e.BVarChar(procedimiento); e.Int(1);
            Byte(0xAA); UShort((ushort)e.Length); Bytes(e.ToArray());
        }

        /// <summary>Valor de longitud variable: USHORT + datos, o PLP (tipos MAX) en trozos.</summary>
        public void Variable(byte[] datos, bool plp)
        {
            if (!plp)
            {
                if (datos == null) { UShort(0xFFFF); return; }
                UShort((ushort)datos.Length); Bytes(datos);
                return;
            }
            if (datos == null) { Bytes(BitConverter.GetBytes(ulong.MaxValue)); return; }
            Bytes(BitConverter.GetBytes((ulong)datos.Length));
            if (datos.Length > 0) { UInt((uint)datos.Length); Bytes(datos); }
            UInt(0);
        }
    }
}
