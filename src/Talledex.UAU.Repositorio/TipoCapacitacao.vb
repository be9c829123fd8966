' Declares no members; AutoDual gives COM callers a dual interface over _TipoCapacitacao.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoCapacitacao
	Inherits _TipoCapacitacao

End Class
