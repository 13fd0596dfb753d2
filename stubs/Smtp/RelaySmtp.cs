// Sustituto del relé SMTP (smtp.sendgrid.net, puerto 587) al que envían la consola de prueba
// (src/Program.cs) y las notificaciones del servicio web (LogicaNegocio.clsNotificacionesLO).
// No reenvía nada: atiende SMTP con STARTTLS y AUTH (PLAIN y LOGIN) como lo usa MailKit, comprueba
// el usuario y la contraseña configurados en relay.conf y guarda cada mensaje recibido como un
// fichero .eml en la carpeta "buzon" (por defecto /tmp/smtp_buzon), con el sobre en cabeceras X-Relay-*.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Security;
using System.Net.Sockets;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Threading;

namespace RelaySmtp
{
    class Configuracion
    {
        public string Direccion = "127.0.0.1";
        public int Puerto = 587;
        public string Buzon = "/tmp/smtp_buzon";
        public string Certificado;
        public string Clave;
        public Dictionary<string, string> Usuarios = new Dictionary<string, string>();

        public static Configuracion Leer(string ruta)
        {
            Configuracion conf = new Configuracion();
            foreach (string linea in File.ReadAllLines(ruta))
            {
                string texto = linea.Trim();
                if (texto.Length == 0 || texto.StartsWith("#")) continue;
                int igual = texto.IndexOf('=');
                if (igual < 0) continue;
                string nombre = texto.Substring(0, igual).Trim();
                string valor = texto.Substring(igual + 1).Trim();
                switch (nombre)
                {
                    case "direccion": conf.Direccion = valor; break;
                    case "puerto": conf.Puerto = int.Parse(valor); break;
                    case "buzon": conf.Buzon = valor; break;
                    case "certificado": conf.Certificado = valor; break;
                    case "clave": conf.Clave = valor; break;
                    case "usuario":
                        int dosPuntos = valor.IndexOf(':');
                        conf.Usuarios[valor.Substring(0, dosPuntos)] = valor.Substring(dosPuntos + 1);
                        break;
                }
            }
            return conf;
        }
    }

    class Programa
    {
        static void Main(string[] args)
        {
            string rutaConf = args.Length > 0 ? args[0] : Path.Combine(AppContext.BaseDirectory, "relay.conf");
            Configuracion conf = Configuracion.Leer(rutaConf);
            X509Certificate2 certificado = X509Certificate2.CreateFromPemFile(conf.Certificado, conf.Clave);
            Directory.CreateDirectory(conf.Buzon);

            TcpListener escucha = new TcpListener(IPAddress.Parse(conf.Direccion), conf.Puerto);
            escucha.Start();
            Console.WriteLine("Relé SMTP escuchando en " + conf.Direccion + ":" + conf.Puerto + ", buzón " + conf.Buzon);

            while (true)
            {
                TcpClient cliente = escucha.AcceptTcpClient();
                Sesion sesion = new Sesion(cliente, conf, certificado);
                new Thread(sesion.Atender) { IsBackground = true }.Start();
            }
        }
    }

    class Sesion
    {
        const string NombreServidor = "smtp.sendgrid.net";
        static int contadorMensajes;

        readonly TcpClient cliente;
        readonly Configuracion conf;
        readonly X509Certificate2 certificado;
        Stream flujo;
        StreamReader lector;
        bool conTls;
        string usuario;
        string remitente;
        List<string> destinatarios = new List<string>();

        public Sesion(TcpClient cliente, Configuracion conf, X509Certificate2 certificado)
        {
            this.cliente = cliente;
            this.conf = conf;
            this.certificado = certificado;
        }

        public void Atender()
        {
            try
            {
                cliente.ReceiveTimeout = 300000;
                flujo = cliente.GetStream();
                lector = new StreamReader(flujo, Encoding.Latin1, false);
                Responder("220 " + NombreServidor + " ESMTP rele sustituto");
                string linea;
                while ((linea = lector.ReadLine()) != null)
                {
                    if (!Procesar(linea)) break;
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine("Sesión terminada con error: " + ex.Message);
            }
            finally
            {
                cliente.Close();
            }
        }

        bool Procesar(string linea)
        {
            int espacio = linea.IndexOf(' ');
            string orden = (espacio < 0 ? linea : linea.Substring(0, espacio)).ToUpperInvariant();
            string argumento = espacio < 0 ? "" : linea.Substring(espacio + 1).Trim();
            Console.WriteLine("C: " + (orden == "AUTH" ? "AUTH ..." : linea));

            switch (orden)
            {
                case "EHLO":
                    Reiniciar();
                    Responder("250-" + NombreServidor);
                    Responder("250-8BITMIME");
                    Responder(conTls ? "250 AUTH PLAIN LOGIN" : "250 STARTTLS");
                    break;
                case "HELO":
                    Reiniciar();
                    Responder("250 " + NombreServidor);
                    break;
                case "STARTTLS":
                    if (conTls) { Responder("503 5.5.1 TLS ya activo"); break; }
                    Responder("220 2.0.0 Listo para TLS");
                    SslStream ssl = new SslStream(flujo, false);
                    ssl.AuthenticateAsServer(certificado, false, false);
                    flujo = ssl;
                    lector = new StreamReader(flujo, Encoding.Latin1, false);
                    conTls = true;
                    usuario = null;
                    Reiniciar();
                    break;
                case "AUTH":
                    Autenticar(argumento);
                    break;
                case "MAIL":
                    if (usuario == null) { Responder("530 5.7.0 Autenticacion necesaria"); break; }
                    remitente = Direccion(argumento);
                    destinatarios.Clear();
                    Responder("250 2.1.0 Remitente aceptado");
                    break;
                case "RCPT":
                    if (remitente == null) { Responder("503 5.5.1 Falta MAIL FROM"); break; }
                    destinatarios.Add(Direccion(argumento));
                    Responder("250 2.1.5 Destinatario aceptado");
                    break;
                case "DATA":
                    if (destinatarios.Count == 0) { Responder("503 5.5.1 Falta RCPT TO"); break; }
                    Responder("354 Envie el mensaje; termine con <CRLF>.<CRLF>");
                    string fichero = Guardar(LeerMensaje());
                    Responder("250 2.0.0 Mensaje guardado " + Path.GetFileName(fichero));
                    Reiniciar();
                    break;
                case "RSET":
                    Reiniciar();
                    Responder("250 2.0.0 Ok");
                    break;
                case "NOOP":
                    Responder("250 2.0.0 Ok");
                    break;
                case "QUIT":
                    Responder("221 2.0.0 Adios");
                    return false;
                default:
                    // VRFY, EXPN, HELP and any other command outside this switch get 500 here,
                    // whereas RFC 5321 counts VRFY among the commands every SMTP receiver must
                    // implement.
                    Responder("500 5.5.2 Orden no reconocida");
                    break;
            }
            return true;
        }

        void Autenticar(string argumento)
        {
            if (!conTls) { Responder("530 5.7.0 Ejecute STARTTLS primero"); return; }
            if (usuario != null) { Responder("503 5.5.1 Ya autenticado"); return; }

            string[] partes = argumento.Split(new[] { ' ' }, 2, StringSplitOptions.RemoveEmptyEntries);
            string mecanismo = partes.Length > 0 ? partes[0].ToUpperInvariant() : "";
            string inicial = partes.Length > 1 ? partes[1] : null;
            string nombre, contrasena;

            if (mecanismo == "PLAIN")
            {
                string respuesta = inicial ?? Pedir("");
                if (respuesta == null) return;
                // authzid \0 authcid \0 contraseña
                string[] campos = Decodificar(respuesta).Split('\0');
                if (campos.Length != 3) { Responder("501 5.5.2 Respuesta PLAIN mal formada"); return; }
                nombre = campos[1];
                contrasena = campos[2];
            }
            else if (mecanismo == "LOGIN")
            {
                string respuestaUsuario = inicial ?? Pedir("VXNlcm5hbWU6");
                if (respuestaUsuario == null) return;
                string respuestaClave = Pedir("UGFzc3dvcmQ6");
                if (respuestaClave == null) return;
                nombre = Decodificar(respuestaUsuario);
                contrasena = Decodificar(respuestaClave);
            }
            else
            {
                Responder("504 5.5.4 Mecanismo no admitido");
                return;
            }

            string esperada;
            if (conf.Usuarios.TryGetValue(nombre, out esperada) && esperada == contrasena)
            {
                usuario = nombre;
                Console.WriteLine("Autenticado: " + nombre);
                Responder("235 2.7.0 Autenticacion correcta");
            }
            else
            {
                Console.WriteLine("Credenciales rechazadas para: " + nombre);
                Responder("535 5.7.8 Credenciales no validas");
            }
        }

        // Envía un reto 334 y devuelve la respuesta del cliente; null si la cancela con "*".
        string Pedir(string reto)
        {
            Responder("334 " + reto);
            string respuesta = lector.ReadLine();
            if (respuesta == null || respuesta.Trim() == "*")
            {
                Responder("501 5.7.0 Autenticacion cancelada");
                return null;
            }
            return respuesta.Trim();
        }

        static string Decodificar(string base64)
        {
            return Encoding.UTF8.GetString(Convert.FromBase64String(base64));
        }

        // "FROM:<a@b> SIZE=10" -> "a@b"
        static string Direccion(string argumento)
        {
            int abre = argumento.IndexOf('<');
            int cierra = argumento.IndexOf('>', abre + 1);
            if (abre >= 0 && cierra > abre) return argumento.Substring(abre + 1, cierra - abre - 1);
            int dosPuntos = argumento.IndexOf(':');
            return argumento.Substring(dosPuntos + 1).Trim();
        }

        string LeerMensaje()
        {
            StringBuilder mensaje = new StringBuilder();
            string linea;
            while ((linea = lector.ReadLine()) != null && linea != ".")
            {
                if (linea.StartsWith(".")) linea = linea.Substring(1);
                mensaje.Append(linea).Append("\r\n");
            }
            return mensaje.ToString();
        }

        string Guardar(string mensaje)
        {
            int numero = Interlocked.Increment(ref contadorMensajes);
            string nombre = DateTime.UtcNow.ToString("yyyyMMddHHmmssfff") + "_" + numero.ToString("D4") + ".eml";
            string ruta = Path.Combine(conf.Buzon, nombre);
            string sobre = "X-Relay-Usuario: " + usuario + "\r\n"
                + "X-Relay-Remitente: " + remitente + "\r\n"
                + "X-Relay-Destinatarios: " + string.Join(", ", destinatarios) + "\r\n";
            // Se escribe aparte y se renombra, para que quien lea el buzón nunca vea un mensaje a medias.
            File.WriteAllText(ruta + ".tmp", sobre + mensaje, Encoding.Latin1);
            File.Move(ruta + ".tmp", ruta);
            Console.WriteLine("Mensaje guardado: " + ruta);
            return ruta;
        }

        void Reiniciar()
        {
            remitente = null;
            destinatarios = new List<string>();
        }

        void Responder(string texto)
        {
            byte[] datos = Encoding.ASCII.GetBytes(texto + "\r\n");
            flujo.Write(datos, 0, datos.Length);
            flujo.Flush();
        }
    }
}
