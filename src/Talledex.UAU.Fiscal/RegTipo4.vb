''' <summary>
''' Describes the fixed-width layout of a type 4 detail record. The constructor tags the record with
''' TipoReg "04" and builds one Comp.LayoutRegistro per field. Each layout carries an ordinal, a
''' name, a description, a flag, a width, a second count, start and end columns, and a field kind.
''' The properties expose these layouts, and RegTipo9 declares totals over records of this type.
''' </summary>
Public Class RegTipo4
    Implements Comp.IRegistroBase

    Public Property Nivel As Integer Implements Comp.IRegistroBase.Nivel
    Public Property TipoReg As String Implements Comp.IRegistroBase.TipoReg

    ''' <summary>
    ''' Nivel is not set here, so it keeps the Integer default of 0. Only TipoReg is fixed, and
    ''' every field layout is created new, so each RegTipo4 owns its own LayoutRegistro instances.
    ''' </summary>
    Public Sub New()
        Me.TipoReg = "04"

        ' Ordinals run 1 to 33 in declaration order, and each field starts one column past the
        ' previous field's end, so the columns stay contiguous: Tipo takes column 1, TipoDocumento
        ' 2 to 3, and Serie 4 to 8. Inserting or widening a field means shifting the start and end
        ' of every later field.
        Me.Tipo = New Comp.LayoutRegistro(1, "Tipo", "Tipo", True, 1, 0, 1, 1, Comp.LayoutRegistro.TipoCampo.Numerico)

        ' The width argument matches the column span: 3 - 2 + 1 = 2.
        Me.TipoDocumento = New Comp.LayoutRegistro(2, "TipoDocumento", " Tipo do documento.", True, 2, 0, 2, 3, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.Serie = New Comp.LayoutRegistro(3, "Serie", "Série do Documento", False, 5, 0, 4, 8, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        ' Twelve columns, 9 through 20 (20 - 9 + 1 = 12).
        Me.NumeroDocumento = New Comp.LayoutRegistro(4, "NumeroDocumento", "Numero do Documento", True, 12, 0, 9, 20, Comp.LayoutRegistro.TipoCampo.Numerico)

        ' DataServico and DataPagamentoNota are both 8 columns wide and marked Alfanumerico rather
        ' than Numerico.
        Me.DataServico = New Comp.LayoutRegistro(5, "DataServico", "Data da prestação dos serviços", True, 8, 0, 21, 28, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.SituacaoNFTS = New Comp.LayoutRegistro(6, "SituacaoNFTS", "Situação da NFTS", True, 1, 0, 29, 29, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.TributacaoServico = New Comp.LayoutRegistro(7, "TributacaoServico", "Tributação do Servico", True, 1, 0, 30, 30, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        ' The second count is 2 only here, in ValorDeducoes and in Aliquota, and 0 everywhere
        ' else. ValorServico spans columns 31 to 45 (45 - 31 + 1 = 15), the same width RegTipo9
        ' gives its service and deduction totals.
        Me.ValorServico = New Comp.LayoutRegistro(8, "ValorServico", "Valor dos Serviço", True, 15, 2, 31, 45, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.ValorDeducoes = New Comp.LayoutRegistro(9, "ValorDeducoes", "Valor das Deduções", True, 15, 2, 46, 60, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.CodigoServico = New Comp.LayoutRegistro(10, "CodigoServico", "Código do Serviço", True, 5, 0, 61, 65, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.CodigoSubitemLista = New Comp.LayoutRegistro(11, "CodigoSubitemLista", "Código do Subitem da lista de serviços", False, 4, 0, 66, 69, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        ' Aliquota is 4 columns, 70 to 73, with the same second count of 2 as the two money
        ' fields.
        Me.Aliquota = New Comp.LayoutRegistro(12, "Aliquota", "Percentual da Alíquota", True, 4, 2, 70, 73, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.IssRetido = New Comp.LayoutRegistro(13, "IssRetido", "Indicador ISS Retido", True, 1, 0, 74, 74, Comp.LayoutRegistro.TipoCampo.Numerico)

        ' IndicadorCpfCnpj occupies the single column 75, directly before the 14-column CpfCnpj
        ' block at 76 to 89.
        Me.IndicadorCpfCnpj = New Comp.LayoutRegistro(14, "IndicadorCpfCnpj", "Indicador CPF/CNPJ", True, 1, 0, 75, 75, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.CpfCnpj = New Comp.LayoutRegistro(15, "CpfCnpj", "Num. CPF/CNPJ", True, 14, 0, 76, 89, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.InscricaoMunicipal = New Comp.LayoutRegistro(16, "InscricaoMunicipal", "Num. Inscrição Municipal", False, 8, 0, 90, 97, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        ' RazaoSocial and Email are 75 columns each (172 - 98 + 1 = 75).
        Me.RazaoSocial = New Comp.LayoutRegistro(17, "RazaoSocial", "Razão Social", False, 75, 0, 98, 172, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.TipoEndereco = New Comp.LayoutRegistro(18, "TipoEndereco", "Tipo do Endereço", False, 3, 0, 173, 175, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.Endereco = New Comp.LayoutRegistro(19, "Endereco", "Endereço", False, 50, 0, 176, 225, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.NumeroEndereco = New Comp.LayoutRegistro(20, "NumeroEndereco", "Num. do Endereço", False, 10, 0, 226, 235, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.ComplementoEndereco = New Comp.LayoutRegistro(21, "ComplementoEndereco", "Complemento do Endereço", False, 30, 0, 236, 265, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.Bairro = New Comp.LayoutRegistro(22, "Bairro", "Bairro do Endereço", False, 30, 0, 266, 295, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.Cidade = New Comp.LayoutRegistro(23, "Cidade", "Cidade do Endereço", False, 50, 0, 296, 345, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.UF = New Comp.LayoutRegistro(24, "UF", "UF do Endereço", False, 2, 0, 346, 347, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.CEP = New Comp.LayoutRegistro(25, "CEP", "CEP do Endereço", False, 8, 0, 348, 355, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.Email = New Comp.LayoutRegistro(26, "Email", "Email do Prestador", False, 75, 0, 356, 430, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.TipoNFTS = New Comp.LayoutRegistro(27, "TipoNFTS", "Tipo de NFTS", False, 1, 0, 431, 431, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.RegimeTributacao = New Comp.LayoutRegistro(28, "RegimeTributacao", "Regime de Tributação", True, 1, 0, 432, 432, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.DataPagamentoNota = New Comp.LayoutRegistro(29, "DataPagamentoNota", "Data de Pagamento da Nota", False, 8, 0, 433, 440, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.CadastroINSS = New Comp.LayoutRegistro(30, "CadastroINSS", "Cadastro Específico do INSS", False, 12, 0, 441, 452, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.NumeroInscricaoObra = New Comp.LayoutRegistro(31, "NumeroInscricaoObra", "Número de inscrição da obra", False, 12, 0, 453, 464, Comp.LayoutRegistro.TipoCampo.Numerico)

        ' CampoReservado1 fills 200 columns, 465 to 664, so DiscriminacaoServicos begins right
        ' after it at 665.
        Me.CampoReservado1 = New Comp.LayoutRegistro(32, "CampoReservado1", "Campo Reservado", False, 200, 0, 465, 664, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

        Me.DiscriminacaoServicos = New Comp.LayoutRegistro(33, "DiscriminacaoServicos", "Discriminação dos Servicos", False, 500, 0, 665, 1165, Comp.LayoutRegistro.TipoCampo.Alfanumerico)

    End Sub

    ''' <summary>
    ''' Each property holds the layout built in the constructor, and the public setter lets callers
    ''' replace a field's layout afterwards.
    ''' </summary>
    Public Property Tipo As Comp.LayoutRegistro

    Public Property TipoDocumento As Comp.LayoutRegistro

    Public Property Serie As Comp.LayoutRegistro

    Public Property NumeroDocumento As Comp.LayoutRegistro

    Public Property DataServico As Comp.LayoutRegistro

    Public Property SituacaoNFTS As Comp.LayoutRegistro

    Public Property TributacaoServico As Comp.LayoutRegistro

    Public Property ValorServico As Comp.LayoutRegistro

    Public Property ValorDeducoes As Comp.LayoutRegistro

    Public Property CodigoServico As Comp.LayoutRegistro

    Public Property CodigoSubitemLista As Comp.LayoutRegistro

    Public Property Aliquota As Comp.LayoutRegistro

    Public Property IssRetido As Comp.LayoutRegistro

    Public Property IndicadorCpfCnpj As Comp.LayoutRegistro

    Public Property CpfCnpj As Comp.LayoutRegistro

    Public Property InscricaoMunicipal As Comp.LayoutRegistro

    Public Property RazaoSocial As Comp.LayoutRegistro

    Public Property TipoEndereco As Comp.LayoutRegistro

    Public Property Endereco As Comp.LayoutRegistro

    Public Property NumeroEndereco As Comp.LayoutRegistro

    Public Property ComplementoEndereco As Comp.LayoutRegistro

    Public Property Bairro As Comp.LayoutRegistro

    Public Property Cidade As Comp.LayoutRegistro

    Public Property UF As Comp.LayoutRegistro

    Public Property CEP As Comp.LayoutRegistro

    Public Property Email As Comp.LayoutRegistro

    Public Property TipoNFTS As Comp.LayoutRegistro

    Public Property RegimeTributacao As Comp.LayoutRegistro

    Public Property DataPagamentoNota As Comp.LayoutRegistro

    Public Property CadastroINSS As Comp.LayoutRegistro

    Public Property NumeroInscricaoObra As Comp.LayoutRegistro

    Public Property CampoReservado1 As Comp.LayoutRegistro

    ''' <summary>
    ''' DiscriminacaoServicos is the last field of the record, ordinal 33.
    ''' </summary>
    Public Property DiscriminacaoServicos As Comp.LayoutRegistro
End Class
