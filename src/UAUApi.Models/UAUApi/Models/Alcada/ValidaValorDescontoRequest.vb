' Input for ValidaValorDesconto: a company, a login, an EnumTipoAlcada kind, a Double amount and
' an obra code, with no validation of its own.
Namespace UAUApi.Models.Alcada
    Public Class ValidaValorDescontoRequest
        Public Property i_empresa As Int32
        Public Property slogin_usr As String
        Public Property tp_alcada As EnumTipoAlcada
        Public Property dvlr_informado As Double
        Public Property sObra As String
    End Class

End Namespace
