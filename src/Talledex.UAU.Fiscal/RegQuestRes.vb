' Describes the layout of one 360-position fixed-width line and holds no line data of its own. The
' line carries a 4-position type code, a 15-position declaration sequence, eight one-character
' flags, two blocks of eight 15-position amounts (entries and exits for the state, other states,
' abroad and a total), blank padding and a 5-position line number. The constructor builds a new
' LayoutRegistro for every field of each instance. Each layout gets an index, a name, a
' description, a width, one further numeric argument, a start, an end and a numeric or
' alphanumeric kind. TipoReg and Nivel are exposed through IRegistroBase, so the class can be
' handled through that interface.
Imports Talledex.UAU.Comp

''' <summary>
''' Describes one fixed-width line as a set of field layouts. Each field runs from its start to its
''' end position, both inclusive, so end = start + width - 1. Each start is the previous field's end
''' + 1. Widening any field means shifting every later start and end.
''' </summary>
Public Class RegQuestRes
    Implements IRegistroBase

    ''' <summary>
    ''' The default "QuestRes" comes from the initializer, which runs before the constructor body. A
    ''' caller can still overwrite it through the setter.
    ''' </summary>
    Public Property [TipoReg] As String = "QuestRes" Implements IRegistroBase.TipoReg
    ''' <summary>
    ''' Not set here, so it stays 0 unless a caller assigns it.
    ''' </summary>
    Public Property [Nivel] As Integer Implements IRegistroBase.Nivel
    ''' <summary>
    ''' Every layout property below has a public setter. A layout assigned after construction
    ''' replaces the one the constructor built, so its start and end must still fit between its
    ''' neighbours.
    ''' </summary>
    Public Property [Tipo] As LayoutRegistro
    ''' <summary>
    ''' Positions 5 to 19 follow directly after Tipo, which ends at 4.
    ''' </summary>
    Public Property [NumSeqDeclaracao] As LayoutRegistro
    Public Property [RegimeRegistro] As LayoutRegistro
    Public Property [OperacaoServicoIcms] As LayoutRegistro
    Public Property [OperacaoServicoNaoRegistrada] As LayoutRegistro
    Public Property [IndustriaComercioAgro] As LayoutRegistro
    Public Property [EnergiaTransporteComunicacao] As LayoutRegistro
    Public Property [AgroPesqueiraSemNota] As LayoutRegistro
    Public Property [ContribuinteDispensadoIE] As LayoutRegistro
    Public Property [ContribuinteRecolherIcmsDev] As LayoutRegistro
    Public Property [EntAnoBaseEstadoRG] As LayoutRegistro
    Public Property [EntAnoBaseOutroEstadoRG] As LayoutRegistro
    Public Property [EntAnoBaseExteriorRG] As LayoutRegistro
    ''' <summary>
    ''' This total sits at 73 to 87 like any other amount. The layout only places it and computes
    ''' nothing from the three amounts before it.
    ''' </summary>
    Public Property [TotalEntAnoBaseRG] As LayoutRegistro
    Public Property [SaidaAnoBaseEstadoRG] As LayoutRegistro
    Public Property [SaidaAnoBaseOutroEstadoRG] As LayoutRegistro
    Public Property [SaidaAnoBaseExteriorRG] As LayoutRegistro
    Public Property [TotalSaidaAnoBaseRG] As LayoutRegistro
    ''' <summary>
    ''' The goods-specific block starts at 148, one past the end of TotalSaidaAnoBaseRG at 147.
    ''' </summary>
    Public Property [EntAnoBaseEstadoREM] As LayoutRegistro
    Public Property [EntAnoBaseOutroEstadoREM] As LayoutRegistro
    Public Property [EntAnoBaseExteriorREM] As LayoutRegistro
    Public Property [TotalEntAnoBaseREM] As LayoutRegistro
    Public Property [SaidaAnoBaseEstadoREM] As LayoutRegistro
    Public Property [SaidaAnoBaseOutroEstadoREM] As LayoutRegistro
    Public Property [SaidaAnoBaseExteriorREM] As LayoutRegistro
    Public Property [TotalSaidaAnoBaseREM] As LayoutRegistro
    ''' <summary>
    ''' Filler is the only field whose width depends on the others. It absorbs the space left
    ''' between the last amount and NumLinha.
    ''' </summary>
    Public Property [Filler] As LayoutRegistro
    ''' <summary>
    ''' NumLinha ends at 360, so that is the full length of the line.
    ''' </summary>
    Public Property [NumLinha] As LayoutRegistro

    ''' <summary>
    ''' The constructor builds every layout once, in line order. The properties are therefore never
    ''' Nothing after New, unless a caller later sets one to Nothing.
    ''' </summary>
    Public Sub New()

        ' The class names no base class, so this calls the Object constructor and adds nothing to
        ' the layout.
        MyBase.New()

        ' The first argument numbers the fields 1 to 28 in line order. Keep it consecutive when
        ' inserting a field.
        Tipo = New LayoutRegistro(1, "TipoRegistro", "Valor Fixo: 0200", True, 4, 0, 1, 4, LayoutRegistro.TipoCampo.Numerico)
        ' The width matches the position span: 5 + 15 - 1 = 19.
        NumSeqDeclaracao = New LayoutRegistro(2, "NumSeqDeclaracao", " Numero Sequencial da Declaração. Valor Fixo: 000000000000001", True, 15, 0, 5, 19, LayoutRegistro.TipoCampo.Numerico)
        ' Fields 3 to 10 are one-character flags at positions 20 to 27. Each takes only the
        ' letters listed in its description.
        RegimeRegistro = New LayoutRegistro(3, "RegimeRegistro", "N = Normal, Estimativa e Outros;S = Simples Nacional", True, 1, 0, 20, 20, LayoutRegistro.TipoCampo.Alfanumerico)
        ' The flags advance by one position each. This one takes 21, right after RegimeRegistro at
        ' 20, and the last flag takes 27.
        OperacaoServicoIcms = New LayoutRegistro(4, "OperacaoServicoIcms", "Apresentou Movimento de Operações com Mercadorias ou Prestação de Serviços alcançada pela incidência do ICMS. S = Sim; N = Não", True, 1, 0, 21, 21, LayoutRegistro.TipoCampo.Alfanumerico)
        OperacaoServicoNaoRegistrada = New LayoutRegistro(5, "OperacaoServicoNaoRegistrada", "Praticou Operações ou Prestações não registradas ou não acobertadas por documentação fiscal. S = Sim; N = Não", True, 1, 0, 22, 22, LayoutRegistro.TipoCampo.Alfanumerico)
        IndustriaComercioAgro = New LayoutRegistro(6, "IndustriaComercioAgro", "Indústria, Comércio, Produção Agropecuária, Extração Vegetal ou Atividade Pesqueira. S = Sim; N = Não", True, 1, 0, 23, 23, LayoutRegistro.TipoCampo.Alfanumerico)
        EnergiaTransporteComunicacao = New LayoutRegistro(7, "EnergiaTransporteComunicacao", "Geração de Energia Elétrica, Prestação de Serviço de Transporte, de Comunicação e Fornecimento de Água Natural e de Gás. S = Sim; N = Não", True, 1, 0, 24, 24, LayoutRegistro.TipoCampo.Alfanumerico)
        AgroPesqueiraSemNota = New LayoutRegistro(8, "AgroPesqueiraSemNota", "Produtos Agropecuários ou da Atividade Pesqueira adquiridos por nota fiscal do próprio adquirente e não do fornecedor. S = Sim; N = Não", True, 1, 0, 25, 25, LayoutRegistro.TipoCampo.Alfanumerico)
        ContribuinteDispensadoIE = New LayoutRegistro(9, "ContribuinteDispensadoIE", "Contribuinte autorizado a possuir estabelecimento dispensado de inscrição estadual. S = Sim; N = Não", True, 1, 0, 26, 26, LayoutRegistro.TipoCampo.Alfanumerico)
        ContribuinteRecolherIcmsDev = New LayoutRegistro(10, "ContribuinteRecolherIcmsDev", "Contribuinte autorizado a recolher ICMS devido nas operações praticadas por revendedores autônomos. S = Sim; N = Não", True, 1, 0, 27, 27, LayoutRegistro.TipoCampo.Alfanumerico)
        ' The amount fields carry 2 in the argument after the width, where every other field
        ' carries 0. Each takes 15 positions, e.g. 28 + 15 - 1 = 42.
        EntAnoBaseEstadoRG = New LayoutRegistro(11, "EntAnoBaseEstadoRG", "Entradas no Ano-Base - Estado (Ficha Resumo Geral)", True, 15, 2, 28, 42, LayoutRegistro.TipoCampo.Numerico)
        EntAnoBaseOutroEstadoRG = New LayoutRegistro(12, "EntAnoBaseOutroEstadoRG", "Entradas no Ano-Base - Outros Estados (Ficha Resumo Geral)", True, 15, 2, 43, 57, LayoutRegistro.TipoCampo.Numerico)
        EntAnoBaseExteriorRG = New LayoutRegistro(13, "EntAnoBaseExteriorRG", "Entradas no Ano-Base - Exterior (Ficha Resumo Geral)", True, 15, 2, 58, 72, LayoutRegistro.TipoCampo.Numerico)
        TotalEntAnoBaseRG = New LayoutRegistro(14, "TotalEntAnoBaseRG", "Total de Entradas no Ano-Base (Ficha Resumo Geral)", True, 15, 2, 73, 87, LayoutRegistro.TipoCampo.Numerico)
        ' Exits begin at 88, one past the entry total ending at 87. Each half of the block spans 4
        ' × 15 = 60 positions, from 28 to 87 and from 88 to 147.
        SaidaAnoBaseEstadoRG = New LayoutRegistro(15, "SaidaAnoBaseEstadoRG", "Saídas no Ano-Base - Estado (Ficha Resumo Geral)", True, 15, 2, 88, 102, LayoutRegistro.TipoCampo.Numerico)
        SaidaAnoBaseOutroEstadoRG = New LayoutRegistro(16, "SaidaAnoBaseOutroEstadoRG", "Saídas no Ano-Base - Outros Estados (Ficha Resumo Geral)", True, 15, 2, 103, 117, LayoutRegistro.TipoCampo.Numerico)
        SaidaAnoBaseExteriorRG = New LayoutRegistro(17, "SaidaAnoBaseExteriorRG", "Saídas no Ano-Base - Exterior (Ficha Resumo Geral)", True, 15, 2, 118, 132, LayoutRegistro.TipoCampo.Numerico)
        TotalSaidaAnoBaseRG = New LayoutRegistro(18, "TotalSaidaAnoBaseRG", "Total de Saidas no Ano-Base (Ficha Resumo Geral)", True, 15, 2, 133, 147, LayoutRegistro.TipoCampo.Numerico)
        ' The goods-specific block repeats the same eight amounts from position 148 to 267, so
        ' positions in one block line up with the other.
        EntAnoBaseEstadoREM = New LayoutRegistro(19, "EntAnoBaseEstadoREM", "Entradas no Ano-Base - Estado (Ficha Resumo Específico Mercadorias)", True, 15, 2, 148, 162, LayoutRegistro.TipoCampo.Numerico)
        ' The start follows the same step as in the first block: 148 + 15 = 163. Each REM field
        ' sits 120 positions after its RG counterpart, e.g. 43 + 120 = 163.
        EntAnoBaseOutroEstadoREM = New LayoutRegistro(20, "EntAnoBaseOutroEstadoREM", "Entradas no Ano-Base - Outros Estados (Ficha Resumo Específico Mercadorias)", True, 15, 2, 163, 177, LayoutRegistro.TipoCampo.Numerico)
        EntAnoBaseExteriorREM = New LayoutRegistro(21, "EntAnoBaseExteriorREM", "Entradas no Ano-Base - Exterior (Ficha Resumo Específico Mercadorias)", True, 15, 2, 178, 192, LayoutRegistro.TipoCampo.Numerico)
        TotalEntAnoBaseREM = New LayoutRegistro(22, "TotalEntAnoBaseREM", "Total de Entradas no Ano-Base (Ficha Resumo Específico Mercadorias)", True, 15, 2, 193, 207, LayoutRegistro.TipoCampo.Numerico)
        SaidaAnoBaseEstadoREM = New LayoutRegistro(23, "SaidaAnoBaseEstadoREM", "Saídas no Ano-Base - Estado (Ficha Resumo Específico Mercadorias)", True, 15, 2, 208, 222, LayoutRegistro.TipoCampo.Numerico)
        SaidaAnoBaseOutroEstadoREM = New LayoutRegistro(24, "SaidaAnoBaseOutroEstadoREM", "Saídas no Ano-Base - Outros Estados (Ficha Resumo Específico Mercadorias)", True, 15, 2, 223, 237, LayoutRegistro.TipoCampo.Numerico)
        SaidaAnoBaseExteriorREM = New LayoutRegistro(25, "SaidaAnoBaseExteriorREM", "Saídas no Ano-Base - Exterior (Ficha Resumo Específico Mercadorias)", True, 15, 2, 238, 252, LayoutRegistro.TipoCampo.Numerico)
        ' The block ends at 267 = 148 + 8 × 15 - 1, which is why Filler starts at 268.
        TotalSaidaAnoBaseREM = New LayoutRegistro(26, "TotalSaidaAnoBaseREM", "Total de Saidas no Ano-Base (Ficha Resumo Específico Mercadorias)", True, 15, 2, 253, 267, LayoutRegistro.TipoCampo.Numerico)
        ' Pads from 268 to 355 (268 + 88 - 1). Its width must shrink by whatever width is added to
        ' the fields before it.
        Filler = New LayoutRegistro(27, "Filler", "Preencher com espaços em branco", True, 88, 0, 268, 355, LayoutRegistro.TipoCampo.Alfanumerico)
        ' The start is 356 = 355 + 1, right after Filler. Summing every width gives the same end:
        ' 4 + 15 + 8 + 16 × 15 + 88 + 5 = 360.
        NumLinha = New LayoutRegistro(28, "NumLinha", "Número da linha", True, 5, 0, 356, 360, LayoutRegistro.TipoCampo.Numerico)

    End Sub

End Class
