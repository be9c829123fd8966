' Declares no members; AutoDual gives COM callers a dual interface over _TarefaAcServicoFunc.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TarefaAcServicoFunc
	Inherits _TarefaAcServicoFunc

End Class
