Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class FinanceiroTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The banks with an active account of the company that the user is not barred from.</summary>
    <Fact>
    Public Sub BancosDaEmpresaSemContaRestritaAoUsuario()
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (7000, 'Banco Sete'), (7001, 'Banco Restrito'), (7002, 'Banco Inativo')")
        api.Executar("INSERT INTO CCorrente (Numero_banco, Conta_banco, Empresa_banco, AtInat_banco) VALUES (7000, 'C7000', 7000, 0), (7001, 'C7001', 7000, 0), (7002, 'C7002', 7000, 1)")
        api.Executar("INSERT INTO BancoContaUsuarios (Empresa_BcoCont, Conta_BcoCont, Banco_BcoCont, Usuario_BcoCont) VALUES (7000, 'C7001', 7001, 'U7000')")

        Dim bancos = JArray.Parse(api.Postar("Financeiro/ConsultarBancosPorEmpresaUsuario", "{""usuarioLogado"":""U7000"",""empresas"":[7000]}"))

        Assert.Equal({"7000 Banco Sete"}, bancos.Select(Function(b) $"{b("Numero_banco")} {b("Nome_banco")}"))
    End Sub

    ''' <summary>
    ''' The active accounts of one bank in the company that the user is not barred from, each with its payment agreement
    ''' (type P) when it has one; accounts of other banks, inactive or barred ones are left out.
    ''' </summary>
    <Fact>
    Public Sub ContasDoBancoComConvenioDePagamento()
        api.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (13000, 'Banco Treze'), (13001, 'Outro Banco')")
        api.Executar("INSERT INTO CCorrente (Numero_banco, Conta_banco, Empresa_banco, Agencia_banco, Descri_banco, AtInat_banco) VALUES " &
                     "(13000, 'C13000', 13000, 'A1', 'Conta pagamentos', 0), (13000, 'C13001', 13000, 'A1', 'Conta livre', 0), " &
                     "(13000, 'C13002', 13000, 'A1', 'Conta restrita', 0), (13000, 'C13003', 13000, 'A1', 'Conta inativa', 1), (13001, 'C13004', 13000, 'A1', 'Outro banco', 0)")
        api.Executar("INSERT INTO Convenio (Empresa_cnv, Banco_cnv, Agencia_cnv, Conta_cnv, Tipo_cnv, Convenio_cnv) VALUES (13000, 13000, 'A1', 'C13000', 'P', 'CNV13000'), (13000, 13000, 'A1', 'C13001', 'R', 'CNV13001')")
        api.Executar("INSERT INTO BancoContaUsuarios (Empresa_BcoCont, Conta_BcoCont, Banco_BcoCont, Usuario_BcoCont) VALUES (13000, 'C13002', 13000, 'U13000')")

        Dim contas = JArray.Parse(api.Postar("Financeiro/ConsultarContasBanco", "{""usuarioLogado"":""U13000"",""empresas"":[13000],""codBanco"":13000}"))

        Assert.Equal({"13000 C13000 Conta pagamentos CNV13000", "13000 C13001 Conta livre "},
                     contas.Select(Function(c) $"{c("Numero_banco")} {c("Conta_banco")} {c("Descri_banco")} {c("Convenio_cnv")}").OrderBy(Function(c) c))
    End Sub

    ''' <summary>The bank's payment forms of the catalogue, of one form group or of all when the group is 0; bank 453 has all five it lists, its administrative cheque (92) the last.</summary>
    <Fact>
    Public Sub FormasDePagamentoDoBancoPorGrupo()
        Dim formas = JArray.Parse(api.Postar("Financeiro/ConsultarFormasPagamento", "{""CodigoTipo"":2,""Banco"":""246""}"))
        Assert.Equal({"246 30 2 False", "246 31 2 False"}, formas.Select(Function(f) $"{f("Banco")} {f("FormaPgtoEletronico")} {f("Tipo")} {f("HabilitarRiscoSacado")}"))

        Dim todas = JArray.Parse(api.Postar("Financeiro/ConsultarFormasPagamento", "{""Banco"":""246""}"))
        Assert.Equal({"05 TED 0 True", "13 0 False", "19 1 False", "30 2 False", "31 2 False"},
                     todas.Select(Function(f) $"{f("FormaPgtoEletronico")} {If(CStr(f("FormaPgtoEletronico")) = "05", CStr(f("Descricao")) & " ", "")}{f("Tipo")} {f("HabilitarRiscoSacado")}"))
        Assert.Equal({"1", "2", "4", "8", "92 CHEQUE ADM/DTVM"}, JArray.Parse(api.Postar("Financeiro/ConsultarFormasPagamento", "{""Banco"":""453""}")).
            Select(Function(f) If(CStr(f("FormaPgtoEletronico")) = "92", $"92 {f("Descricao")}", CStr(f("FormaPgtoEletronico")))))
    End Sub

    ''' <summary>
    ''' The bank's stored payment types of a form group: a type counts in the group of the catalogue form it is linked to
    ''' (form codes compared as numbers); a type linked only to forms the catalogue does not have is left out.
    ''' </summary>
    <Fact>
    Public Sub TiposDePagamentoDoBancoPeloGrupoDaForma()
        api.Executar("INSERT INTO TipoPagamentoEletronico (Num_tpe, NumBanco_tpe, CodTipo_tpe, DescricaoTipo_tpe, AtInat_tpe) VALUES " &
                     "(13000, 246, 'T13000', 'Titulos', 0), (13001, 246, 'T13001', 'TED', 0), (13002, 246, 'T13002', 'Sem forma', 0)")
        api.Executar("INSERT INTO FormaPagamentoEletronico (Num_fpe, NumBanco_fpe, CodForma_fpe, DescricaoForma_fpe, AtInat_fpe) VALUES " &
                     "(13000, 246, '30', 'Titulos ABC', 0), (13001, 246, '5', 'TED', 0), (13002, 246, '99', 'Fora do catalogo', 0)")
        api.Executar("INSERT INTO TipoFormaPagamentoEletronico (Numtpe_tfpe, Numfpe_tfpe) VALUES (13000, 13000), (13001, 13001), (13002, 13002)")

        Dim nossos = {"T13000", "T13001", "T13002"}
        Dim tipos = JArray.Parse(api.Postar("Financeiro/ConsultarTiposPagamento", "{""Banco"":""246""}"))
        Assert.Equal({"T13000 Titulos 2", "T13001 TED 0"}, tipos.Where(Function(t) nossos.Contains(CStr(t("TipoPgtoEletronico")))).
                     Select(Function(t) $"{t("TipoPgtoEletronico")} {t("Descricao")} {t("Tipo")}"))

        Dim doGrupo = JArray.Parse(api.Postar("Financeiro/ConsultarTiposPagamento", "{""CodigoTipo"":2,""Banco"":""246""}"))
        Assert.Equal({"T13000"}, doGrupo.Select(Function(t) CStr(t("TipoPgtoEletronico"))).Where(Function(t) nossos.Contains(t)))
    End Sub

    ''' <summary>The default payment settings of a work for a bank: its emission type with each of its forms, lowest form first.</summary>
    <Fact>
    Public Sub ConfiguracaoPadraoDePagamentoDaObraNoBanco()
        api.Executar("INSERT INTO ObraConfigPgto (Empresa_ocp, Obra_ocp, Banco_ocp, TipoEmissaoPadrao_ocp) VALUES (13000, 'O1300', 13000, 'Remessa'), (13000, 'O1300', 13001, 'Cheque')")
        api.Executar("INSERT INTO ObraConfigPgtoDebito (Empresa_ocpd, Obra_ocpd, BancoOcp_ocpd, NumForma_ocpd, FormaPgto_ocpd, TipoPgto_ocpd) VALUES " &
                     "(13000, 'O1300', 13000, 2, '30', 1), (13000, 'O1300', 13000, 1, '05', 3), (13000, 'O1300', 13001, 1, '31', 4)")

        Dim config = JArray.Parse(api.Postar("Financeiro/ConsultarConfiguracaoPadraoPgto", "{""empresa"":13000,""obra"":""O1300"",""banco"":""13000""}"))

        Assert.Equal({"05 Remessa 3", "30 Remessa 1"}, config.Select(Function(c) $"{c("FormaPagamento")} {c("TipoEmissaoPadrao")} {c("TipoPagamento")}"))
    End Sub

    ''' <summary>The catalogue's payment forms of a group with no bank asked come from every bank that has forms of that group.</summary>
    <Fact>
    Public Sub FormasDePagamentoDoGrupoSemBanco()
        Dim formas = JArray.Parse(api.Postar("Financeiro/ConsultarFormasPagamento", "{""CodigoTipo"":2}"))

        Assert.All(formas, Sub(f) Assert.Equal(2, CInt(f("Tipo"))))
        Assert.Equal({"246", "748", "21", "70", "77"}, formas.Select(Function(f) CStr(f("Banco"))).Distinct())
    End Sub
End Class
