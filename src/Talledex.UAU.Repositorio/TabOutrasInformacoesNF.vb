' Declares no members; AutoDual requests a dual COM class interface over inherited
' _TabOutrasInformacoesNF.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabOutrasInformacoesNF
	Inherits _TabOutrasInformacoesNF

End Class
