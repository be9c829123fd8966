' Adds nothing to _VendasFinanciamentoImobiliario; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendasFinanciamentoImobiliario
    Inherits _VendasFinanciamentoImobiliario

End Class
