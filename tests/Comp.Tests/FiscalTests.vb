' The fiscal entries import (043 Fiscal, 066 GerLancamentoFiscalImp) checks the document against its XSD
' (Importacao.ArquivosImportacao.LancFiscal_XSD) before it reads it. A product line of an incoming
' invoice (066 ItensNotasFiscaisEntProduto.Validar) or of an outgoing one (ItensNotasFiscaisProduto.Validar)
' with an ICMS base must carry an ICMS rate. A note added to an electronic invoice (066 GerNotaFiscal) goes
' below the one it already holds. A refused service line keeps the invoice refused when a valid line follows it;
' dropping an incoming invoice's other obligations keeps its observations; a CT-e event is written with its detail.
' Asking only for the SQL that unlinks invoice instalments deletes nothing; the IRPJ/CSLL sum of earlier quarters runs
' under the Brazilian culture; an NF-e key built from a number with leading zeros keeps 44 digits. A manifest's
' taxpayer note is stored whole.
Imports System.Xml
Imports Talledex.UAU.Fiscal

<Collection("Banco")>
Public Class FiscalTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub XsdDosLancamentosAceitaOsSerializadosERecusaUmValorQueNaoENumero()
        Dim lancamentos As New Importacao.Lancamentos
        lancamentos.listaLancamentoFiscal.Add(New Importacao.LancamentoFiscal With {.Empresa = 1, .Data = "31/01/2024", .VALOR = 10.5D, .CONTA = "1.1", .Obra = "OB1", .HISTORICO = "Aluguel"})
        Dim texto As New IO.StringWriter
        Using escritor = XmlWriter.Create(texto, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            Call New Serialization.XmlSerializer(GetType(Importacao.Lancamentos)).Serialize(escritor, lancamentos)
        End Using
        Dim xml As String = texto.ToString()

        Using gerenciador As New GerLancamentoFiscalImp
            Dim valido = gerenciador.ValidaXMLcomXSD(xml)
            Assert.True(valido.Sucesso, valido.Mensagem)
            Assert.Contains("<Valor>10.5</Valor>", xml)
            Assert.False(gerenciador.ValidaXMLcomXSD(xml.Replace("<Valor>10.5</Valor>", "<Valor>dez</Valor>")).Sucesso)
        End Using
    End Sub

    ''' <summary>
    ''' Validating a product line of an incoming invoice: a line with an ICMS base of 100 and no ICMS
    ''' rate is refused with the rule's message, and the same line with a rate of 18 is not.
    ''' </summary>
    <Fact>
    Public Sub ItemDeProdutoComBaseDeICMSSemAliquotaERecusado()
        Dim item As New ClassesDeNegocio.NFEntrada.ItensNotasFiscaisEntProduto With {
            .NumProd_infep = "16300", .Qtde_infep = 2, .ValUnit_infep = 50, .ValTotProd_infep = 100,
            .Tipo_infep = "M", .ValBaseIcms_Infep = 100, .PorcICMS_Infep = 0}
        Const regra As String = "Se existir base de ICMS deverá existir alíquota de ICMS para o produto [16300]"

        Dim semAliquota = item.Validar("RC", "GO", "GO", False, False, 3)
        Assert.False(semAliquota.Sucesso)
        Assert.Contains(regra, semAliquota.Mensagem)

        item.PorcICMS_Infep = 18
        Dim comAliquota = item.Validar("RC", "GO", "GO", False, False, 3)
        Assert.True(comAliquota.Sucesso, comAliquota.Mensagem)
    End Sub

    ''' <summary>
    ''' Validating the product lines of an outgoing invoice: a line with an ICMS base of 100 and no ICMS
    ''' rate gets the rule's message, and the same line with a rate of 18 does not.
    ''' </summary>
    <Fact>
    Public Sub ItemDeProdutoDaNotaDeSaidaComBaseDeICMSSemAliquotaERecusado()
        Dim nota As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        nota.xw.Especie_nf = "RC"
        Dim item As New ClassesDeNegocio.NFSaida.ItensNotasFiscaisProduto With {
            .NumProd_infp = "16301", .ValBaseIcms_Infp = 100, .PorcICMS_Infp = 0}
        Const regra As String = "Se existir base de ICMS deverá existir alíquota de ICMS para o produto 16301"

        Dim semAliquota = item.Validar(nota, New List(Of ClassesDeNegocio.NFSaida.ItensNotasFiscaisProduto) From {item}, "GO", "GO", 3)
        Assert.False(semAliquota.Sucesso)
        Assert.Contains(regra, semAliquota.Mensagem)

        item.PorcICMS_Infp = 18
        Assert.DoesNotContain(regra, item.Validar(nota, New List(Of ClassesDeNegocio.NFSaida.ItensNotasFiscaisProduto) From {item}, "GO", "GO", 3).Mensagem)
    End Sub

    ''' <summary>
    ''' 066 GerNotaFiscal.AtualizarObservacaoServicoNfe, which the NF-e services (TalledexNfeServicos, the CC-e) call with
    ''' the tax authority's answer and no route of the API reaches: the note of outgoing electronic invoice 24600 of company
    ''' 24600 that holds "Primeira" becomes "Primeira", a blank line, then "Segunda".
    ''' </summary>
    <Fact>
    Public Sub ObservacaoDaNotaEletronicaAcrescentadaAbaixoDaExistente()
        _banco.Executar("INSERT INTO NotaFiscalElet (Empresa_nfe, NumNf_nfe, ObsNFe_nfe) VALUES (24600, 24600, 'Primeira')")

        Call New GerNotaFiscal().AtualizarObservacaoServicoNfe(24600, 24600, "Segunda", TipoNotaFiscais.Saida)

        Assert.Equal("Primeira" & vbNewLine & vbNewLine & "Segunda", CStr(_banco.Consultar("SELECT ObsNFe_nfe FROM NotaFiscalElet WHERE Empresa_nfe = 24600 AND NumNf_nfe = 24600")))
    End Sub

    ''' <summary>
    ''' Validating the service lines of an outgoing invoice (066 ItensNotaFiscalServico.Validar): the first line
    ''' has no quantity and the second is valid; the first line's message stays and the invoice is refused.
    ''' </summary>
    <Fact>
    Public Sub ItemDeServicoSemQuantidadeContinuaRecusadoComOutroItemValidoDepois()
        Dim nota As New ClassesDeNegocio.NFSaida.NotaFiscalSaida
        nota.xw.Especie_nf = "RC"
        Dim semQtde As New ClassesDeNegocio.NFSaida.ItensNotaFiscalServico With {
            .NumServ_inf = "S1", .Qtde_inf = 0, .ValUnit_inf = 10, .ValTotServ_inf = 10, .Tipo_inf = "S"}
        Dim valido As New ClassesDeNegocio.NFSaida.ItensNotaFiscalServico With {
            .NumServ_inf = "S2", .Qtde_inf = 1, .ValUnit_inf = 10, .ValTotServ_inf = 10, .Tipo_inf = "S"}

        Dim resultado = semQtde.Validar(nota, New List(Of ClassesDeNegocio.NFSaida.ItensNotaFiscalServico) From {semQtde, valido}, "GO", "GO")

        Assert.False(resultado.Sucesso)
        Assert.Contains("A quantidade deve ser informada para o serviço S1", resultado.Mensagem)
    End Sub

    ''' <summary>
    ''' Dropping the other obligations of an incoming invoice (066 DTONotaFiscalEntrada.DeletarOutraObrigacao)
    ''' keeps its observation entries.
    ''' </summary>
    <Fact>
    Public Sub ExcluirOutrasObrigacoesMantemAsObservacoesDaNotaDeEntrada()
        Dim dto As New DTONotaFiscalEntrada
        dto.AddObsLancFiscal(New NotaFiscalEntObsLancInfoExt With {.NumNfe_nfeol = 7})
        dto.AddOutraObrigacao(1, 7, 1, 1, "RJ010001", "", 0, 0, 0, 0)

        dto.DeletarOutraObrigacao()

        Assert.Single(dto.ListaObsLanc)
        Assert.Empty(dto.ListaObsLanc(0).OutrasObrigacoes)
    End Sub

    ''' <summary>
    ''' A CT-e event (066 TEventoCTe, which EventoArquivoCte sends to the tax authority) is written with its detEvento
    ''' element.
    ''' </summary>
    <Fact>
    Public Sub EventoDoCTeEscreveODetalhe()
        Dim evento As New CTe.Classes.Serializar.TEventoCTe With {.infEventoSpecified = True}
        evento.infEvento.detEventoSpecified = True
        Dim texto As New IO.StringWriter

        Call New Serialization.XmlSerializer(GetType(CTe.Classes.Serializar.TEventoCTe)).Serialize(texto, evento)

        Assert.Contains("detEvento", texto.ToString())
    End Sub

    ''' <summary>
    ''' 066 GerNotaFiscal.ExcluirVinculoNotaVendaParcelaPorChave with executar False returns the DELETE text
    ''' and leaves the instalment link in place.
    ''' </summary>
    <Fact>
    Public Sub ExcluirVinculoSemExecutarSoDevolveOComando()
        _banco.Executar("INSERT INTO VinculoNotaVendaParcela (Empresa_vnvp, ObraVend_vnvp, NumVend_vnvp, TipoParc_vnvp, NumParc_vnvp, NumParcGer_vnvp) VALUES (24601, 'OB1', 1, 'P', 3, 1)")

        Dim comando As String = New GerNotaFiscal().ExcluirVinculoNotaVendaParcelaPorChave(24601, "OB1", 1, "'|P|3|1|'", False)

        Assert.StartsWith("DELETE", comando.Trim())
        Assert.Equal(1, CInt(_banco.Consultar("SELECT COUNT(*) FROM VinculoNotaVendaParcela WHERE Empresa_vnvp = 24601")))
    End Sub

    ''' <summary>
    ''' 066 GerApuracaoIRPJCSLL.ConsultarReceitaOperacionalAnterior under pt-BR sums the earlier quarter whose
    ''' base percentages match.
    ''' </summary>
    <Fact>
    Public Sub ReceitaOperacionalAnteriorSomadaComCulturaBrasileira()
        _banco.Executar("INSERT INTO ApuracaoIRPJCSLL (Empresa_aic, Ano_aic, Periodo_aic) VALUES (24602, 2024, 1)")
        _banco.Executar("INSERT INTO ApuracaoIRPJCSLLValor (NumAic_aicv, Mes_aicv, ValRecOperacional_aicv, ValExclusao_aicv, PorcBaseIRPJ_aicv, PorcBaseCSLL_aicv) SELECT Num_aic, 1, 1000, 100, 1.6, 2.88 FROM ApuracaoIRPJCSLL WHERE Empresa_aic = 24602")
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Try
            Assert.Equal(900.0, New GerApuracaoIRPJCSLL().ConsultarReceitaOperacionalAnterior(24602, 2024, 2, 1.6, 2.88))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ''' <summary>
    ''' 066 ValidacoesNotaFiscal.ValidaChaveNFe, told to ignore leading zeros, builds a 44-digit key with the
    ''' number in nine digits.
    ''' </summary>
    <Fact>
    Public Sub ChaveDaNFeComZerosAEsquerdaTem44Digitos()
        Dim mensagem As String = ""
        Dim chave As String = ""

        Assert.True(New Validacoes.ValidacoesNotaFiscal().ValidaChaveNFe(mensagem, "52", "2024-01-15", "12345678000195", "55", "1", "0000000123", "1", 77, chave, DesconsideraZeroEsq:=True), mensagem)
        Assert.Equal(44, chave.Length)
        Assert.Equal("000000123", chave.Substring(25, 9))
    End Sub

    ''' <summary>
    ''' A manifest's note for the taxpayer (078 ManifestoEletronico, as 066 GerMDFEletronico.GravarDados saves it) is
    ''' stored whole, not cut at twenty characters.
    ''' </summary>
    <Fact>
    Public Sub ObservacaoDoContribuinteDoManifestoGravadaInteira()
        Dim observacao As String = "Carga conferida na saida e lacrada pelo motorista"
        Dim manifesto As New Talledex.UAU.Repositorio.ManifestoEletronico
        manifesto.AddNew()
        manifesto.Empresa_me = 24602
        manifesto.Num_me = 1
        manifesto.InfoAdicionaisContribuinte_me = observacao
        manifesto.Save()

        Assert.Equal(observacao, CStr(_banco.Consultar("SELECT InfoAdicionaisContribuinte_me FROM ManifestoEletronico WHERE Empresa_me = 24602")))
    End Sub
End Class
