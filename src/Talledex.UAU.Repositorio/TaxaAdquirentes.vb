' Declares no members; AutoDual gives COM callers a dual interface over _TaxaAdquirentes.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TaxaAdquirentes
	Inherits _TaxaAdquirentes

End Class
