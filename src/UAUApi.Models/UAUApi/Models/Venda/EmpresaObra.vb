' Element of listaEmpresaObra, validated through EmpresaObraValidation.
Namespace UAUApi.Models.Venda
<FluentValidation.Attributes.Validator(GetType(EmpresaObraValidation))>
Public Class EmpresaObra
    ''' <summary>
    ''' This is nullable, so an absent code stays Nothing rather than zero.
    ''' </summary>
    Public Property codigoEmpresa As Short?
    Public Property codigoObra As String
End Class
End Namespace
