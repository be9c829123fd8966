using System;
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices;

// As informações gerais sobre um assembly são controladas pelo seguinte 
// conjunto de atributos. Altere estes valores de atributo para modificar a informação
// associada a um assembly.

// Revisão
//      10     -> Major
//      4      -> Minor
//      9      -> Status 3 - Somente homologação | 9 - Pode Funcionar em Produção
//      311    -> Fase
//      0      -> do Bug

[assembly: AssemblyVersion("10.6.0.749")]
[assembly: AssemblyFileVersion("10.6.0.749")]

[assembly: AssemblyTitle("WebHook.WebhookService")]
[assembly: AssemblyDescription("")]
[assembly: AssemblyConfiguration("")]
[assembly: AssemblyCompany("")]
[assembly: AssemblyProduct("WebHook.WebhookService")]
[assembly: AssemblyCopyright("Copyright ©  2008-2014")]
[assembly: AssemblyTrademark("")]
[assembly: AssemblyCulture("")]

// Definir ComVisible como false torna os tipos neste assembly invisíveis 
// para componentes COM. Caso seja necessário acessar um tipo neste assembly a partir de 
// COM, defina o atributo ComVisible como true nesse tipo.
[assembly: ComVisible(false)]

// O GUID a seguir será destinado à ID de typelib se este projeto for exposto para COM
[assembly: Guid("f0bbb23b-cce7-4041-93bc-6ad7cd335c7c")]
