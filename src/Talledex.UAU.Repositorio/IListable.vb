' Runs a query through CarregarConsulta, then exposes the loaded records and their count.
Imports Talledex.UAU.DAL

Public Interface IListable
    ReadOnly Property QuantidadeRegistros() As Integer
    ReadOnly Property Registros() As UAUrecordset
    Sub CarregarConsulta(query As String)
End Interface
