' Declares no members; AutoDual requests a dual COM class interface over inherited
' _TabIndicadorOperacao.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabIndicadorOperacao
	Inherits _TabIndicadorOperacao

End Class
