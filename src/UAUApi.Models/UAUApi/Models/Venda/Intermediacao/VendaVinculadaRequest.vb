' Identifies an existing sale by company, work and number, with its rules supplied by
' VendaVinculadaRequestValidation.
Imports FluentValidation
Imports FluentValidation.Attributes
Namespace UAUApi.Models.Venda.Intermediacao
  <Validator(GetType(VendaVinculadaRequestValidation))>
  Public Class VendaVinculadaRequest

    Public Property Empresa() As Integer
    Public Property Obra() As String
    Public Property Numero() As Integer

  End Class

End Namespace
