''' <summary>
''' Classe DTO da Tb_Sml
''' </summary>
Public Class smlDTO
    ''' <summary>
    ''' Plain auto-properties with no validation; each keeps its type's default (0, Nothing or
    ''' Date.MinValue) until assigned.
    ''' </summary>
    Public Property Aprovada_sml As Integer
    Public Property DescOrigem As String
    Public Property ObraCotacao As String
    Public Property Tipo As String
    Public Property origem_sml As Integer
    Public Property Desconto_Sml As Integer
    Public Property Numero_Sml As Integer
    Public Property NumCot_sml As Integer
    Public Property NumCotG_Sml As Integer
    Public Property Empresa_Sml As Integer
    Public Property Tipo_cot As Integer
    ''' <summary>
    ''' ConfirmacaoSmlAuto and condicaoPagamento are Byte, so they hold only 0 to 255, and
    ''' converting a larger number into them raises an overflow.
    ''' </summary>
    Public Property ConfirmacaoSmlAuto As Byte
    Public Property Data_Sml As Date
    Public Property Descricao_cot As String
    Public Property Desc_emp As String
    Public Property SubTotalPrecoMeta As Double
    Public Property Total As Double
    Public Property TotalPrecoMeta As Double
    Public Property DifAliqICMS As Double
    Public Property PosicaoDoAprovador As Integer
    Public Property DiasTotais As Integer
    Public Property DiasAprovacao As Integer
    Public Property ValTransp As Double
    Public Property ValorTot_Sml As Double
    Public Property condicaoPagamento As Byte

End Class
