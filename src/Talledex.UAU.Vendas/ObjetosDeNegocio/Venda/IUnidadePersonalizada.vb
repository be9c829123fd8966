' Identifies a unit by code, company, number and a string obra.
Namespace ObjetosDeNegocio.Venda
Public Interface IUnidadePersonalizada
    Property Codigo As Integer
    Property Empresa As Integer
    Property Numero As Integer
    Property Obra As String
End Interface
End Namespace
