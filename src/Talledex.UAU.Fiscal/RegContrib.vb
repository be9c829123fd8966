' Describes the fixed-width layout of one taxpayer record: 36 fields laid end to end from column 1
' to column 687, each one a LayoutRegistro object. The class implements IRegistroBase by fixing
' Nivel at 1 and TipoReg at "Contrib" in its constructor. The same constructor builds every field
' layout, so a new instance is complete as soon as it exists. Each field takes its order number,
' name, description, a boolean, a width, a sixth argument (0 for every field here), a start
' column, an end column and a content type. Any code that reads or writes this record depends on
' those positions.
#Region "Imports"

Imports Talledex.UAU.Comp

#End Region

''' <summary>
''' Holds no record data, only the field layouts. Values are kept elsewhere and placed by each
''' LayoutRegistro's start and end columns.
''' </summary>
Public Class RegContrib
    Implements IRegistroBase

#Region "Implementação de IRegistroBase"
    ''' <summary>
    ''' Set to 1 by the constructor. The setter is public, so callers can change it later.
    ''' </summary>
    Public Property Nivel As Integer Implements IRegistroBase.Nivel

    ''' <summary>
    ''' Set to "Contrib" by the constructor. The setter is public, so callers can change it later.
    ''' </summary>
    Public Property TipoReg As String Implements IRegistroBase.TipoReg
#End Region

    ''' <summary>
    ''' Builds all 36 layouts in column order. The first argument runs from 1 to 36, and each field
    ''' starts one column after the previous one ends, so there are no gaps or overlaps. If you
    ''' change a width, the start and end of every later field must shift to match.
    ''' </summary>
    Public Sub New()

        ' Nivel and TipoReg are assigned before the field layouts, so they are already set once
        ' the object exists.
        Nivel = 1
        TipoReg = "Contrib"

        ' The width always equals end minus start plus one. Here that is 2 - 1 + 1 = 2.
        TpReg = New LayoutRegistro(1, "TpReg", "Tipo de Registro=88", True, 2, 0, 1, 2, LayoutRegistro.TipoCampo.Numerico)
        SubTipo = New LayoutRegistro(2, "SubTipo", "Subtipo de Registro=10", True, 2, 0, 3, 4, LayoutRegistro.TipoCampo.Numerico)
        Periodicidade = New LayoutRegistro(3, "Periodicidade", "Periodicidade (1- Mensal)", True, 1, 0, 5, 5, LayoutRegistro.TipoCampo.Numerico)
        ' The description gives the MMAAAA format, and the 6 columns span 6 to 11 (11 - 6 + 1 =
        ' 6). The field is Numerico, so the value is six digits with no separator.
        PeriodoReferencia = New LayoutRegistro(4, "PeriodoReferencia", "Período de Referência da Declaração (MMAAAA)", True, 6, 0, 6, 11, LayoutRegistro.TipoCampo.Numerico)
        TipoDeclaracao = New LayoutRegistro(5, "TipoDeclaracao", "Tipo de Declaração: 01-Normal, 02-Substitutiva, 03-Baixa", True, 2, 0, 12, 13, LayoutRegistro.TipoCampo.Numerico)
        SemMovimento = New LayoutRegistro(6, "SemMovimento", "Declaração Sem Movimento: 1-Sim (Sem Movimento), 0-Não (Com Movimento)", True, 1, 0, 14, 14, LayoutRegistro.TipoCampo.Numerico)
        IncEstadual = New LayoutRegistro(7, "IncEstadual", "Inscrição Estadual", True, 9, 0, 15, 23, LayoutRegistro.TipoCampo.Numerico)
        CNPJ = New LayoutRegistro(8, "CNPJ", "CNPJ", True, 14, 0, 24, 37, LayoutRegistro.TipoCampo.Numerico)
        ' The two widest fields sit next to each other. RazaoSocial spans 38 to 167 (167 - 38 + 1
        ' = 130), and NomeFantasia spans 168 to 297.
        RazaoSocial = New LayoutRegistro(9, "RazaoSocial", "Razão Social", True, 130, 0, 38, 167, LayoutRegistro.TipoCampo.Alfanumerico)
        NomeFantasia = New LayoutRegistro(10, "NomeFantasia", "Nome de Fantasia", True, 130, 0, 168, 297, LayoutRegistro.TipoCampo.Alfanumerico)
        ' TpLogradouro is the only field built with the boolean set to False. Every other field
        ' passes True.
        TpLogradouro = New LayoutRegistro(11, "TpLogradouro", "Tipo de Logradouro", False, 5, 0, 298, 302, LayoutRegistro.TipoCampo.Alfanumerico)
        Logradouro = New LayoutRegistro(12, "Logradouro", "Nome do Logradouro", True, 60, 0, 303, 362, LayoutRegistro.TipoCampo.Alfanumerico)
        Numero = New LayoutRegistro(13, "Numero", "Número do Imóvel", True, 8, 0, 363, 370, LayoutRegistro.TipoCampo.Numerico)
        Complemento = New LayoutRegistro(14, "Complemento", "Complemento", True, 30, 0, 371, 400, LayoutRegistro.TipoCampo.Alfanumerico)
        Bairro = New LayoutRegistro(15, "Bairro", "Bairro", True, 30, 0, 401, 430, LayoutRegistro.TipoCampo.Alfanumerico)
        CodMunicipio = New LayoutRegistro(16, "CodMunicipio", "Código do Município", True, 6, 0, 431, 436, LayoutRegistro.TipoCampo.Numerico)
        UF = New LayoutRegistro(17, "UF", "Unidade da Federação", True, 2, 0, 437, 438, LayoutRegistro.TipoCampo.Alfanumerico)
        ' CEP is declared as Alfanumerico even though it is 8 digits wide.
        CEP = New LayoutRegistro(18, "CEP", "Código de Endereçamento Postal", True, 8, 0, 439, 446, LayoutRegistro.TipoCampo.Alfanumerico)
        DDD = New LayoutRegistro(19, "DDD", "DDD do Fone", True, 5, 0, 447, 451, LayoutRegistro.TipoCampo.Alfanumerico)
        Fone = New LayoutRegistro(20, "Fone", "Fone", True, 10, 0, 452, 461, LayoutRegistro.TipoCampo.Numerico)
        Email = New LayoutRegistro(21, "Email", "E-Mail do Contribuinte", True, 60, 0, 462, 521, LayoutRegistro.TipoCampo.Alfanumerico)
        ' The single-column code fields from 522 to 526 each hold one digit, with the values
        ' listed in their descriptions.
        TpTrib = New LayoutRegistro(22, "TpTrib", "Tipo de Tributação do Imposto: 1: Lucro Presumido, 2:Simples, 3: Lucro Real", True, 1, 0, 522, 522, LayoutRegistro.TipoCampo.Numerico)
        ForEscrituracao = New LayoutRegistro(23, "ForEscrituracao", "Forma de Escrituração do Imposto: 1: Caixa, 2: Escrituração Contábil", True, 1, 0, 523, 523, LayoutRegistro.TipoCampo.Numerico)
        TpContribuinte = New LayoutRegistro(24, "TpContribuinte", "Tipo Contribuinte: 0: nada, 1: rural, 2: Serviço, 3: Extração Mineral", True, 1, 0, 524, 524, LayoutRegistro.TipoCampo.Numerico)
        SemReceitas = New LayoutRegistro(25, "SemReceitas", "Declaração Sem Receitas: 1: sim, 0: não ", True, 1, 0, 525, 525, LayoutRegistro.TipoCampo.Numerico)
        ' The name string passed here is "SemServico", which differs from the property name
        ' SemServicoA. Anything that looks the field up by name sees "SemServico".
        SemServicoA = New LayoutRegistro(26, "SemServico", "Declaração Sem Serviço: 1: sim 0: não", True, 1, 0, 526, 526, LayoutRegistro.TipoCampo.Numerico)
        ContadorCRC = New LayoutRegistro(27, "ContadorCRC", "CRC do Contador", True, 7, 0, 527, 533, LayoutRegistro.TipoCampo.Alfanumerico)
        UFContador = New LayoutRegistro(28, "UFContador", "UF do Contador", True, 2, 0, 534, 535, LayoutRegistro.TipoCampo.Alfanumerico)
        NomeContador = New LayoutRegistro(29, "NomeContador", "Nome do Contador", True, 60, 0, 536, 595, LayoutRegistro.TipoCampo.Alfanumerico)
        ' These two contact fields use Telefone, while the taxpayer's DDD is Alfanumerico and
        ' Fone is Numerico.
        DDDContador = New LayoutRegistro(30, "DDDContador", "DDD do Fone do contador", True, 5, 0, 596, 600, LayoutRegistro.TipoCampo.Telefone)
        FoneContador = New LayoutRegistro(31, "FoneContador", "Fone do Contador", True, 10, 0, 601, 610, LayoutRegistro.TipoCampo.Telefone)
        EmailContador = New LayoutRegistro(32, "EmailContador", "E-Mail do Contador", True, 60, 0, 611, 670, LayoutRegistro.TipoCampo.Alfanumerico)
        CnpjCpfContador = New LayoutRegistro(33, "CnpjCpfContador", "CNPJ/CPF do contador", True, 14, 0, 671, 684, LayoutRegistro.TipoCampo.Alfanumerico)
        TrocaMun = New LayoutRegistro(34, "TrocaMun", "Troca de Município", True, 1, 0, 685, 685, LayoutRegistro.TipoCampo.Alfanumerico)
        SemOpCC = New LayoutRegistro(35, "SemOpCC", "Sem Operações com Cartões de Crédito/ Débito: 1: sim 0: não", True, 1, 0, 686, 686, LayoutRegistro.TipoCampo.Numerico)
        ' SemServicoM ends at column 687, so the full record is 687 characters wide.
        SemServicoM = New LayoutRegistro(36, "SemServicoM", "(Mensal) - Declaração Sem Serviço: 1: sim 0: não", True, 1, 0, 687, 687, LayoutRegistro.TipoCampo.Numerico)

    End Sub
#Region "Campos"
    ''' <summary>
    ''' The constructor assigns every property below. The setters are public, so a caller can
    ''' replace a field's layout after construction without the other positions being checked.
    ''' </summary>
    Public Property TpReg As LayoutRegistro
    Public Property SubTipo As LayoutRegistro
    Public Property Periodicidade As LayoutRegistro
    Public Property PeriodoReferencia As LayoutRegistro
    Public Property TipoDeclaracao As LayoutRegistro
    Public Property SemMovimento As LayoutRegistro
    Public Property IncEstadual As LayoutRegistro
    Public Property CNPJ As LayoutRegistro
    Public Property RazaoSocial As LayoutRegistro
    Public Property NomeFantasia As LayoutRegistro
    Public Property TpLogradouro As LayoutRegistro
    Public Property Logradouro As LayoutRegistro
    Public Property Numero As LayoutRegistro
    Public Property Complemento As LayoutRegistro
    Public Property Bairro As LayoutRegistro
    Public Property CodMunicipio As LayoutRegistro
    Public Property UF As LayoutRegistro
    Public Property CEP As LayoutRegistro
    Public Property DDD As LayoutRegistro
    Public Property Fone As LayoutRegistro
    Public Property Email As LayoutRegistro
    Public Property TpTrib As LayoutRegistro
    Public Property ForEscrituracao As LayoutRegistro
    Public Property TpContribuinte As LayoutRegistro
    Public Property SemReceitas As LayoutRegistro
    Public Property SemServicoA As LayoutRegistro
    Public Property ContadorCRC As LayoutRegistro
    Public Property UFContador As LayoutRegistro
    Public Property NomeContador As LayoutRegistro
    Public Property DDDContador As LayoutRegistro
    Public Property FoneContador As LayoutRegistro
    Public Property EmailContador As LayoutRegistro
    Public Property CnpjCpfContador As LayoutRegistro
    Public Property TrocaMun As LayoutRegistro
    Public Property SemOpCC As LayoutRegistro
    Public Property SemServicoM As LayoutRegistro
#End Region
End Class
