' Declares no members; AutoDual requests a dual COM class interface over inherited
' _TabObservacaoLancFiscal.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabObservacaoLancFiscal
	Inherits _TabObservacaoLancFiscal

End Class
