''' <summary>
''' Carries filter settings as auto-implemented properties with no logic or validation: separate Sim
''' and Nao booleans for each of six criteria, an Integer Banco, five string criteria, and two
''' Double bounds, ValorEntreInicial and ValorEntreFinal, whose order nothing enforces.
''' </summary>
Public Class FiltroAvancadoProcessosDTO

    Property DvqDiaSim As Boolean
    Property DvqValorSim As Boolean
    Property DvqQuantidadeSim As Boolean
    Property DvqDiaNao As Boolean
    Property DvqValorNao As Boolean
    Property DvqQuantidadeNao As Boolean
    Property Banco As Integer
    Property TipoEmissao As String
    Property FormaPagamento As String
    Property TipoPagamento As String
    Property Origem As String
    Property Prioridade As String
    Property ValorEntreInicial As Double
    Property ValorEntreFinal As Double
    Property CodigoBarrasSim As Boolean
    Property CopiaColaSim As Boolean
    Property NotaFiscalSim As Boolean
    Property CodigoBarrasNao As Boolean
    Property CopiaColaNao As Boolean
    Property NotaFiscalNao As Boolean
End Class
