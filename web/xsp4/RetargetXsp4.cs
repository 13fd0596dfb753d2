// Copia el xsp4.exe de Debian (xsp 4.2) apuntando sus referencias a Mono.Security.Protocol.Tls (que Mono 6.8
// ya no trae) al ensamblado XspTls.dll de esta carpeta. El resto de xsp4 queda como está.
// Uso: mono RetargetXsp4.exe <xsp4.exe original> <xsp4.exe de salida>
using System;
using System.Linq;
using Mono.Cecil;

static class RetargetXsp4
{
    static void Main(string[] args)
    {
        var ensamblado = AssemblyDefinition.ReadAssembly(args[0]);
        var modulo = ensamblado.MainModule;
        var tls = new AssemblyNameReference("XspTls", new Version(0, 0, 0, 0));
        modulo.AssemblyReferences.Add(tls);
        int cambiados = 0;
        foreach (var tipo in modulo.GetTypeReferences().Where(t => t.Namespace == "Mono.Security.Protocol.Tls"))
        {
            tipo.Scope = tls;
            cambiados++;
        }
        // Sin firma y con otra versión, para que el dominio de la aplicación no cargue el del GAC.
        ensamblado.Name.PublicKey = new byte[0];
        ensamblado.Name.HasPublicKey = false;
        ensamblado.Name.Version = new Version(4, 2, 0, 1);
        modulo.Attributes &= ~ModuleAttributes.StrongNameSigned;
        ensamblado.Write(args[1]);
        Console.WriteLine("xsp4: " + cambiados + " referencias a Mono.Security.Protocol.Tls -> XspTls");
    }
}
