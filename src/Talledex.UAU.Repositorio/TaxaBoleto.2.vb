' Declares no members; AutoDual gives COM callers a dual interface over _TaxaBoleto.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TaxaBoleto
	Inherits _TaxaBoleto

End Class
