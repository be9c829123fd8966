''' <summary>
''' The tables the business objects join, by the name Joins.Add and Joins(alias) take: the
''' QuerySource of each table class.
''' </summary>
Public NotInheritable Class CodeBO
    Public Const Cargos As String = "Cargos"
    Public Const Empresas As String = "Empresas"
    Public Const Parcelas As String = "Parcelas"
    Public Const Pessoas As String = "Pessoas"
    Public Const PrdSrv As String = "PrdSrv"
    Public Const PropostaComissao As String = "PropostaComissao"
    Public Const PropostaComissaoParcelamento As String = "PropostaComissaoParcelamento"
    Public Const TipoVenc As String = "TipoVenc"
End Class
