' Returns the account row that matches both key columns as a DataSet, building the equality query
' with an AND between the conditions and closing the reader in Finally once ToDataSet has read it.
Partial Public Class RepositorioPOO


#Region "Classe Schema PlanoContas"
	
	Public Function PesquisarPlanoContasSchemaPelaPk(ByVal NumMsc_plc As Short, ByVal Conta_plc As String) As DataSet
		Dim idrGeneric As IDataReader
		Dim ids As DataSet
		Dim query As _PlanoContas.PlanoContasQuery

		query = New _PlanoContas.PlanoContasQuery( Nothing )
		query.NumMsc_plc.Equal( NumMsc_plc )
		query.AddAndCondition()
		query.Conta_plc.Equal( Conta_plc )
		idrGeneric = Me.PesquisarDataReader(query)
		Try
			ids = Me.ToDataSet(idrGeneric)
		Finally
			idrGeneric.Close()
		End Try

		Return ids
	End Function

#End Region

End Class
