' Declares no members; AutoDual gives COM callers a dual interface over _TipoCombustivel.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoCombustivel
	Inherits _TipoCombustivel

End Class
