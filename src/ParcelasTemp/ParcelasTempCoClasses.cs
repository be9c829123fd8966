namespace ParcelasTemp
{
    using System.Runtime.InteropServices;

    // Coclass interfaces of the ParcelasTemp type library, as the type library importer writes
    // them: each carries the GUID of its default interface and names its coclass, so "new X()"
    // creates the coclass.

    [ComImport, Guid("268D517E-4DFC-4BFF-AFC8-463C8E6C24C7"), CoClass(typeof(IAplicativoUAUClass))]
    public interface IAplicativoUAU : _IAplicativoUAU
    {
    }

    [ComImport, Guid("B1F901E0-F0BD-48FA-804B-596AEB828BCD"), CoClass(typeof(IBoletoUAUClass))]
    public interface IBoletoUAU : _IBoletoUAU
    {
    }

    [ComImport, Guid("CC3D21DE-5B8A-4E78-AA3C-DA159855B82A"), CoClass(typeof(RelDemonstrativoClass))]
    public interface RelDemonstrativo : _RelDemonstrativo
    {
    }

    [ComImport, Guid("2518D5EC-3118-4647-8A6A-31A82EA1B856"), CoClass(typeof(RelDemonstrativoIRPFClass))]
    public interface RelDemonstrativoIRPF : _RelDemonstrativoIRPF
    {
    }

    [ComImport, Guid("D950CB96-0880-4FD9-80AD-E9B10C923CA0"), CoClass(typeof(RotinasGeralClass))]
    public interface RotinasGeral : _RotinasGeral
    {
    }

    [ComImport, Guid("69755D81-6719-49F7-8CD6-D1E093837BDF"), CoClass(typeof(clsModuloUAUClass))]
    public interface clsModuloUAU : _clsModuloUAU
    {
    }

    [ComImport, Guid("E2F403FD-5A0D-4301-B944-53D726CD4B87"), CoClass(typeof(clsUAUConnectionClass))]
    public interface clsUAUConnection : _clsUAUConnection, __clsUAUConnection_Event
    {
    }

    /// <summary>
    /// Event side of clsUAUConnection (source interface __clsUAUConnection).
    /// </summary>
    [ComVisible(false)]
    public interface __clsUAUConnection_Event
    {
    }

    /// <summary>
    /// Class interface of clsBoletoUAU; its members are declared on clsBoletoUAUClass.
    /// </summary>
    public interface _clsBoletoUAU
    {
    }

    public interface clsBoletoUAU : _clsBoletoUAU
    {
    }
}
