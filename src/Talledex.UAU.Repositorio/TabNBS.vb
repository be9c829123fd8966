' Declares no members; AutoDual gives COM callers a dual interface over _TabNBS.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabNBS
	Inherits _TabNBS

End Class
