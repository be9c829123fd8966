' Carries four filter values: codigo_empresa plus three strings, codigo_obra, codigo_patrimonio
' and descricao_patrimonio.
Namespace UAUApi.Models.Equipamento
    Public Class ConsultarPatrimonioEquipamentoPorEmpresaObraCodigoEDescricaoPatrimonioRequest
        ''' <summary>
        ''' Typed Integer here, wider than the Short used by the empresa-and-obra request.
        ''' </summary>
        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String
        Public Property codigo_patrimonio As String
        Public Property descricao_patrimonio As String
    End Class
End Namespace
