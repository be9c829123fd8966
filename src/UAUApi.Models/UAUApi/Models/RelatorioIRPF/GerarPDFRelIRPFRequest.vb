' Request with a List(Of Object) vendasobras_empresa, an Integer ano_base and a Boolean flag.
Namespace UAUApi.Models.RelatorioIRPF

	Public Class GerarPDFRelIRPFRequest

		Public Property vendasobras_empresa As List(Of Object)
		Public Property ano_base As Integer
		Public Property naomostradados_venda As Boolean

	End Class

End Namespace
