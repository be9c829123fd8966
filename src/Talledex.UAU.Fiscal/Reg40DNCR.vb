' Describes the fixed-width layout of record type 40, the record for declared conventional notes.
' The constructor builds one LayoutRegistro per field, giving its place in the line and its
' format. The fields run back to back from position 1 to 1114, with no gaps or overlaps. The class
' also exposes its type code through IRegistroBase and a plain getter, so code that handles many
' record classes can tell them apart.
Imports Talledex.UAU.Comp
Imports System.Runtime.InteropServices

''' <summary>
''' ComClassAttribute exposes the class to COM clients. This relies on the public parameterless
''' constructor below, which is the only constructor the class has.
''' </summary>
<ComClass()>
Public Class Reg40DNCR
    Implements IRegistroBase

    ''' <summary>
    ''' Assigned the Integer 40 in the constructor. The value is implicitly converted and stored as
    ''' the string "40".
    ''' </summary>
    Public Property TipoReg As String Implements IRegistroBase.TipoReg
    Public Property Tipo As LayoutRegistro
    ''' <summary>
    ''' Never set in this class, so it keeps the Integer default of 0 unless a caller assigns it.
    ''' </summary>
    Public Property Nivel As Integer Implements IRegistroBase.Nivel
    Public Property TipoNotaConvencional As LayoutRegistro
    Public Property Serie As LayoutRegistro
    ''' <summary>
    ''' The constructor names this field "NumeroDocumento", so the name string stored in the layout
    ''' differs from the property's spelling.
    ''' </summary>
    Public Property NummeroDocumento As LayoutRegistro
    Public Property DataDeEmissao As LayoutRegistro
    Public Property StatusDaNota As LayoutRegistro
    ''' <summary>
    ''' The layout name given to this field is "IDPrestador", not the property name.
    ''' </summary>
    Public Property IndicadorCpfCnpj As LayoutRegistro
    Public Property CpfCnpj As LayoutRegistro
    Public Property InscricaoMunicipal As LayoutRegistro
    Public Property InscricaoEstadual As LayoutRegistro
    Public Property RazaoSocial As LayoutRegistro
    Public Property TipoEndereco As LayoutRegistro
    Public Property Endereco As LayoutRegistro
    Public Property NumeroEndereco As LayoutRegistro
    Public Property ComplementoEndereco As LayoutRegistro
    Public Property Bairro As LayoutRegistro
    Public Property Cidade As LayoutRegistro
    Public Property UF As LayoutRegistro
    Public Property CEP As LayoutRegistro
    Public Property Telefone As LayoutRegistro
    Public Property Email As LayoutRegistro
    Public Property TipoTributServ As LayoutRegistro
    Public Property Reservado1 As LayoutRegistro
    Public Property OpcaoPeloSimples As LayoutRegistro
    Public Property CodigoServico As LayoutRegistro
    Public Property Reservado2 As LayoutRegistro
    Public Property CodigoBeneficio As LayoutRegistro
    Public Property CodServMunicipal As LayoutRegistro
    Public Property Aliquota As LayoutRegistro
    Public Property ValorDosServicos As LayoutRegistro
    Public Property ValorDasDeducoes As LayoutRegistro
    Public Property Reservado3 As LayoutRegistro
    Public Property ValorDoISS As LayoutRegistro
    Public Property ISSRetido As LayoutRegistro
    Public Property DataDeCompetencia As LayoutRegistro
    Public Property CodObra As LayoutRegistro
    Public Property Anotacoes As LayoutRegistro
    Public Property DiscriminacaoSev As LayoutRegistro
    Public Property CaractereFimLinha As LayoutRegistro

    ''' <summary>
    ''' Builds every field descriptor in sequence order 1 to 38. Each field's start position is one
    ''' past the previous field's end, so changing any length means shifting every later start and
    ''' end.
    ''' </summary>
    Public Sub New()
        TipoReg = 40
        ' Every call here takes its arguments in the same order: sequence number, field name,
        ' description, a Boolean flag, length, decimal places, start position, end position and
        ' field type. For this field, positions 1 to 2 give a length of 2 - 1 + 1 = 2.
        Tipo = New LayoutRegistro(1, "TipoRegistro", "Preenchido com 40 indicando Declaração de notas convencionais", True, 2, 0, 1, 2, LayoutRegistro.TipoCampo.Numerico)
        TipoNotaConvencional = New LayoutRegistro(2, "TipoNotaConvencional", "Tipo da nota convencional", True, 2, 0, 3, 4, LayoutRegistro.TipoCampo.Numerico)
        Serie = New LayoutRegistro(3, "Serie", "Série da nota com 5 posiçoes", False, 5, 0, 5, 9, LayoutRegistro.TipoCampo.Alfanumerico)
        NummeroDocumento = New LayoutRegistro(4, "NumeroDocumento", "Informe do número da nota com 15 posições", True, 15, 0, 10, 24, LayoutRegistro.TipoCampo.Numerico)
        DataDeEmissao = New LayoutRegistro(5, "DataDeEmissao", "Informe a data de emissão da nota AAAAMMDD", True, 8, 0, 25, 32, LayoutRegistro.TipoCampo.Alfanumerico)
        StatusDaNota = New LayoutRegistro(6, "StatusDaNota", "Informe status da nota 1-normal e 2-cancelada", True, 1, 0, 33, 33, LayoutRegistro.TipoCampo.Numerico)
        IndicadorCpfCnpj = New LayoutRegistro(7, "IDPrestador", "Indica o tipo de dados do campo CPF/CNPJ (CPF=1, CNPJ=2,  Vazio=3)", True, 1, 0, 34, 34, LayoutRegistro.TipoCampo.Numerico)
        ' Fourteen positions fit the longer of the two document numbers: 35 + 14 - 1 = 48. The
        ' stored layout name here is "CPFCNPJPrestador".
        CpfCnpj = New LayoutRegistro(8, "CPFCNPJPrestador", "CNPJ do tomador com 14 posições ou CPF com 11", True, 14, 0, 35, 48, LayoutRegistro.TipoCampo.Numerico)
        InscricaoMunicipal = New LayoutRegistro(9, "InscricaoMunicipal", "Inscrição municipal do prestador com 15 posições", False, 15, 0, 49, 63, LayoutRegistro.TipoCampo.Numerico)
        InscricaoEstadual = New LayoutRegistro(10, "InscricaoEstadual", "Inscrição estadual do prestador com 15 posições", False, 15, 0, 64, 78, LayoutRegistro.TipoCampo.Numerico)
        ' This is the widest field before the description field: 79 + 115 - 1 = 193. The next
        ' field therefore starts at 194.
        RazaoSocial = New LayoutRegistro(11, "RazaoSocial", "Nome ou razão social do prestador", True, 115, 0, 79, 193, LayoutRegistro.TipoCampo.Alfanumerico)
        TipoEndereco = New LayoutRegistro(12, "TipoEndereco", "Tipo do endereço do prestador (Rua, Av, ...)", True, 3, 0, 194, 196, LayoutRegistro.TipoCampo.Alfanumerico)
        Endereco = New LayoutRegistro(13, "Endereco", "Endereço do resadTipo do endereço do prestador", True, 125, 0, 197, 321, LayoutRegistro.TipoCampo.Alfanumerico)
        NumeroEndereco = New LayoutRegistro(14, "NumeroEndereco", "Número do endereço do prestador", False, 10, 0, 322, 331, LayoutRegistro.TipoCampo.Alfanumerico)
        ComplementoEndereco = New LayoutRegistro(15, "ComplementoEndereco", "Complemento do endereço do prestador", False, 60, 0, 332, 391, LayoutRegistro.TipoCampo.Alfanumerico)
        Bairro = New LayoutRegistro(16, "Bairro", "Bairro do prestador", True, 72, 0, 392, 463, LayoutRegistro.TipoCampo.Alfanumerico)
        Cidade = New LayoutRegistro(17, "Cidade", "Cidade do Prestador. Se 99 (Fora do País) não será validado.", True, 50, 0, 464, 513, LayoutRegistro.TipoCampo.Alfanumerico)
        UF = New LayoutRegistro(18, "UF", "UF do prestador", True, 2, 0, 514, 515, LayoutRegistro.TipoCampo.Alfanumerico)
        CEP = New LayoutRegistro(19, "CEP", "CEP do prestador", True, 8, 0, 516, 523, LayoutRegistro.TipoCampo.Numerico)
        Telefone = New LayoutRegistro(20, "Telefone", "Telefone de contato do prestador", False, 11, 0, 524, 534, LayoutRegistro.TipoCampo.Alfanumerico)
        Email = New LayoutRegistro(21, "Email", "Email do prestador", False, 80, 0, 535, 614, LayoutRegistro.TipoCampo.Alfanumerico)
        TipoTributServ = New LayoutRegistro(22, "TipoTributServ", "Tributação de Serviços", True, 2, 0, 615, 616, LayoutRegistro.TipoCampo.Numerico)
        ' Reserved fields take their lengths like any other field, so they keep later positions
        ' fixed. Here 617 + 54 - 1 = 670, which places OpcaoPeloSimples at 671.
        Reservado1 = New LayoutRegistro(23, "Reservado1", "Preencher com brancos", False, 54, 0, 617, 670, LayoutRegistro.TipoCampo.Alfanumerico)
        OpcaoPeloSimples = New LayoutRegistro(24, "OpcaoPeloSimples", "Opção pelo Simples Nacional do Prestador de Serviços 0-não e 1-sim", True, 1, 0, 671, 671, LayoutRegistro.TipoCampo.Numerico)
        ' The layout name for this field is "CodServFederal", so it does not match the property
        ' name CodigoServico.
        CodigoServico = New LayoutRegistro(25, "CodServFederal", "Código do Serviço da lista Federal (LC 116). Preencher sem formatação", True, 4, 0, 672, 675, LayoutRegistro.TipoCampo.Numerico)
        Reservado2 = New LayoutRegistro(26, "Reservado2", "Preencher com brancos", False, 11, 0, 676, 686, LayoutRegistro.TipoCampo.Alfanumerico)
        CodigoBeneficio = New LayoutRegistro(27, "CodigoBeneficio", "Se Isenta ou Imune será exigida a o cód. de benefício", False, 3, 0, 687, 689, LayoutRegistro.TipoCampo.Numerico)
        CodServMunicipal = New LayoutRegistro(28, "CodServMunicipal", "Código do Serviço da lista Municipal. Preencher sem formatação", True, 6, 0, 690, 695, LayoutRegistro.TipoCampo.Alfanumerico)
        ' Only this field and the three monetary value fields pass 2 as the decimal-places
        ' argument; every other field passes 0. The length of 5 covers positions 696 to 700.
        Aliquota = New LayoutRegistro(29, "Aliquota", "Valor da Alíquota, incluindo duas casas decimais", True, 5, 2, 696, 700, LayoutRegistro.TipoCampo.Numerico)
        ' The value takes 15 positions including its 2 decimal places, covering 701 to 715.
        ValorDosServicos = New LayoutRegistro(30, "ValorDosServicos", "Valor dos Serviços da nota fiscal, incluindo os centavos", True, 15, 2, 701, 715, LayoutRegistro.TipoCampo.Numerico)
        ValorDasDeducoes = New LayoutRegistro(31, "ValorDasDeducoes", "Valor das Deduções da nota fiscal, incluindo os centavos", False, 15, 2, 716, 730, LayoutRegistro.TipoCampo.Numerico)
        Reservado3 = New LayoutRegistro(32, "Reservado3", "Preencher com brancos", False, 30, 0, 731, 760, LayoutRegistro.TipoCampo.Alfanumerico)
        ValorDoISS = New LayoutRegistro(33, "ValorDoISS", "Valor do ISS da nota fiscal, incluindo os centavos", False, 15, 2, 761, 775, LayoutRegistro.TipoCampo.Numerico)
        ' The name string contains a space, "ISS Retido", unlike the other layout names.
        ISSRetido = New LayoutRegistro(34, "ISS Retido", "Retenção de ISS: 0 - Nota Fiscal sem ISS Retido,1 - ISS Retido.", True, 1, 0, 776, 776, LayoutRegistro.TipoCampo.Numerico)
        DataDeCompetencia = New LayoutRegistro(35, "DataDeCompetencia", "Usar a dt de emissão da NFS qdo ISS não retido e a dt pagamento qdo ISS retido.", True, 8, 0, 777, 784, LayoutRegistro.TipoCampo.Alfanumerico)
        CodObra = New LayoutRegistro(36, "CodObra", vbTab & "Informe CEI(com dv)/CodObra para serviços de construção civil. Se a não possui CEI, digite CO", False, 15, 0, 785, 799, LayoutRegistro.TipoCampo.Alfanumerico)
        Anotacoes = New LayoutRegistro(37, "Anotacoes", "Anotação de Responsabilidade Técnica para serviços de construção civil.", False, 15, 0, 800, 814, LayoutRegistro.TipoCampo.Alfanumerico)
        ' This is the last field built: 815 + 300 - 1 = 1114. That makes 1114 the final position
        ' of the record's content.
        DiscriminacaoSev = New LayoutRegistro(38, "DiscriminacaoSev", "Endereço do resadTipo do endereço do prestador", False, 300, 0, 815, 1114, LayoutRegistro.TipoCampo.Alfanumerico)
    End Sub

    ''' <summary>
    ''' Returns the same value as the TipoReg property, which is "40" unless a caller has reassigned
    ''' it.
    ''' </summary>
    Public Function BuscaTipoReg() As String
        Return TipoReg
    End Function

End Class
