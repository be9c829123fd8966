' The slips of a sale for reprinting (043 BoletoServices/ConsultarBoletosReimpressao, 004's GerBoleto): result columns
' given as "Boleto].[Column" and a tear-off comparison given no value, on the stand-in; the detail record of Itau's automatic
' debit file (018's GerBoleto); a slip's message added to a message set that holds one
' (004's GerBoleto.MontarMensagens).
<Collection("Banco")>
Public Class BoletosTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub BoletosDaVendaParaReimpressaoTrazemOBoletoDaParcela()
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (15, 'Quinze')")
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (15, 'BL1', 'Bloco')")
        _banco.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (341, 'Itau')")
        _banco.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven) VALUES (15, 'BL1', 5, 120, 0)")
        _banco.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (900, 341, 1, 'P', 1, 15, 'BL1', 5)")
        _banco.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, NossoNum_Bol, ValDoc_Bol, DataVenc_bol, OrigemBoleto_bol) VALUES (900, 341, '0900', 150, '2030-01-10', 0)")

        Dim boletos = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(New Talledex.UAU.Comp.Boletos.GerBoleto().ConsultarBoletosClientePorVenda(15, "BL1", 5, False))
        Dim boleto = boletos.Rows.Cast(Of DataRow)().Single()
        Assert.Equal("0900 Itau Bloco", String.Join(" ", boleto("NossoNum_Bol"), boleto("Nome_banco"), boleto("Descr_obr")))
    End Sub

    ''' <summary>
    ''' A booklet of a digital intermediary's slips that the intermediary does not give (none answers here: no address is
    ''' set) stands in the reprint summary of GerBoleto.ImprimirCarneIntermediario as a failure of its company.
    ''' </summary>
    <Fact>
    Public Sub CarneDoIntermediarioQueNaoVemConstaComoFalhaNoResumo()
        _banco.Executar("INSERT INTO IntermediarioDigitalCob (Empresa_pcb, Num_pcb, NumIntermediario_idc) VALUES (46100, 7, 1)")
        _banco.Executar("INSERT INTO IntermediarioDigitalCobCredenciamento (Id_idc, Chave_idcc, Valor_idcc) SELECT Id_idc, 'chave', 'k46100' FROM IntermediarioDigitalCob WHERE Empresa_pcb = 46100")
        _banco.Executar("INSERT INTO IntermediarioDigitalCobCredenciamento (Id_idc, Chave_idcc, Valor_idcc) SELECT Id_idc, 'credencial', 'c46100' FROM IntermediarioDigitalCob WHERE Empresa_pcb = 46100")

        Dim resumo As String = Nothing
        Call New Talledex.UAU.Comp.Boletos.GerBoleto().ImprimirCarneIntermediario("46100|Eva|1||||||7|Empresa 46100|B4610|46101||946100", IO.Path.GetTempPath(), resumo)

        Assert.Contains("Falha - Empresa: Empresa 46100", resumo)
    End Sub

    ''' <summary>
    ''' DTOBoletoEnvioBradesco.nuCPFCNPJCompleto: an 11-digit CPF is split into its 9 base digits, the branch "0000"
    ''' and its 2 check digits; a 14-digit CNPJ still splits 8 + 4 + 2.
    ''' </summary>
    <Fact>
    Public Sub CpfCompletoDoBoletoBradescoSeparaNoveDigitosEOsDoisDeControle()
        Dim boleto As New Talledex.UAU.Comp.DTOs.DTOBoletoEnvioBradesco()
        boleto.nuCPFCNPJCompleto = "12345678909"
        Assert.Equal("123456789 0000 09", String.Join(" ", boleto.nuCPFCNPJ, boleto.filialCPFCNPJ, boleto.ctrlCPFCNPJ))

        boleto.nuCPFCNPJCompleto = "12345678000195"
        Assert.Equal("12345678 0001 95", String.Join(" ", boleto.nuCPFCNPJ, boleto.filialCPFCNPJ, boleto.ctrlCPFCNPJ))
    End Sub

    ''' <summary>
    ''' The detail record (segment A) of Itau's automatic debit file (018 GerBoleto.DetalheDebitoAutomaticoItau): of an account
    ''' with no check digit it still has 240 positions, and the amount of 150.25 stands in positions 120 to 134 in cents.
    ''' </summary>
    <Fact>
    Public Sub DetalheDoDebitoAutomaticoItauDeContaSemDigitoTem240Posicoes()
        Dim linha = New Talledex.UAU.Vendas.Gerenciadores.GerBoleto().DetalheDebitoAutomaticoItau("1234", "56789", "", "Cliente", #1/10/2030#, "12345678000195", "0", "1", "900", 150.25, 0)
        Assert.Equal("240 000000000015025", $"{linha.Length} {linha.Substring(119, 15)}")
    End Sub

    ''' <summary>
    ''' GerBoleto.MontarMensagens given a message set that already holds a message adds the slip's message after it: both
    ''' are in the set and in the assembled text.
    ''' </summary>
    <Fact>
    Public Sub MensagensDoBoletoSomamANovaAsQueJaVieram()
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31655, 'Emp 31655')")
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (31655, 'M3165', 'Vila 31655')")
        _banco.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (31658, 'Lia')")
        _banco.Executar("INSERT INTO Bancos (Numero_banco, Nome_banco) VALUES (31656, 'Banco 31656')")
        _banco.Executar("INSERT INTO Parcelas (Tipo_par, Descricao_par) VALUES ('M9', 'Mensal')")
        _banco.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, ClienteVen_Bol, Empresa_bol) VALUES (31657, 31656, 31658, 31655)")
        _banco.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, ValorPar_Rea) VALUES (31657, 31656, 3, 'M9', 1, 31655, 'M3165', 7, 100)")
        _banco.Executar("INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, TotParcGrupo_prc) VALUES (3, 'M9', 1, 31655, 'M3165', 7, '2024-02-10', 12)")

        Dim anterior As New Talledex.UAU.Comp.Boletos.GerBoleto.Mensagem
        For Each campo In GetType(Talledex.UAU.Comp.Boletos.GerBoleto.Mensagem).GetProperties().Where(Function(p) p.PropertyType Is GetType(String) AndAlso p.CanWrite)
            campo.SetValue(anterior, "1234")
        Next
        Dim mensagens = New Talledex.UAU.Comp.Boletos.GerBoleto().MontarMensagens(31655, 31656, "31657", False,
            New Talledex.UAU.Comp.Boletos.GerBoleto.MensagensBoleto With {.ArrayMensagem = {anterior}})

        Assert.Equal(2, mensagens.ArrayMensagem.Length)
        Assert.Contains("M3165", mensagens.ArrayMensagem(1).CodigoObra)
        Assert.Contains("M3165", mensagens.MensagemMontada)
    End Sub
End Class

