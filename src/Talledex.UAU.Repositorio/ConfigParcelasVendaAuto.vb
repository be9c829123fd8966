' Exposes _ConfigParcelasVendaAuto to COM clients as an auto-dual class with no added members.
Imports Microsoft.VisualBasic
Imports System


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigParcelasVendaAuto
	Inherits _ConfigParcelasVendaAuto
	
End Class
