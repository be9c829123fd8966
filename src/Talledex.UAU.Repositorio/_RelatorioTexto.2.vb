Partial Public MustInherit Class _RelatorioTexto
	
#Region "DAL-NonEntityProperties"
#End Region

End Class
