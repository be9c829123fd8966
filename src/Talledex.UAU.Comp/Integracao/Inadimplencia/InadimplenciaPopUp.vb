' Holds an identifier, a description and an exclusivity flag.
Namespace Integracao.Inadimplencia
	<ComClass()>
	Public Class InadimplenciaPopUp
		Public Property Id As Integer

		Public Property Descricao As String

		Public Property Exclusivo As Boolean
	End Class
End Namespace
