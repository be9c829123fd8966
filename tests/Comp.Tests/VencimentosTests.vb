' The business day of a due date (004 GerTipoVencimento, used by the payment and discount calculations) on the
' stand-in: weekends and the national, state and municipal holidays are skipped, a fixed holiday every year.
<Collection("Banco")>
Public Class VencimentosTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub DataUtilPulaFimDeSemanaEFeriadosNacionalEstadualEMunicipal()
        _banco.Executar("INSERT INTO Cidades (Num_cid, CodNacao_cid, DescUF_cid) VALUES (10, 'BR', 'GO')")
        _banco.Executar("INSERT INTO Cidades (Num_cid, CodNacao_cid, DescUF_cid) VALUES (11, 'BR', 'SP')")
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, NumCid_emp) VALUES (61, 11)")
        ' 25/12 is fixed (any year); 26/12/2024 is a holiday of GO, 27/12/2024 of city 10.
        _banco.Executar("INSERT INTO FeriadoNacional (CodNacao_FerNac, DataFeriado_FerNac, Fixo_FerNac) VALUES ('BR', '2000-12-25', 1)")
        _banco.Executar("INSERT INTO FeriadoEstadual (CodNacao_FerEst, DescUf_FerEst, DataFeriado_FerEst, Fixo_FerEst) VALUES ('BR', 'GO', '2024-12-26', 0)")
        _banco.Executar("INSERT INTO FeriadoMunicipal (NumCid_FerMun, DataFeriado_FerMun, Fixo_FerMun) VALUES (10, '2024-12-27', 0)")

        Using vencimentos As New Talledex.UAU.Comp.GerTipoVencimento
            ' General holidays (type 0): Wednesday to Friday are holidays, then the weekend.
            Assert.Equal(#12/30/2024#, vencimentos.RetornaDataUtil(#12/25/2024#))
            Assert.Equal(#12/24/2024#, vencimentos.RetornaDataUtil(#12/25/2024#, 0, 0, "", 1))
            ' The company's holidays (type 1): its city is in SP, so only the national one counts.
            Assert.Equal(#12/26/2024#, vencimentos.RetornaDataUtil(#12/25/2024#, 1, 61))
        End Using
    End Sub

    ''' <summary>
    ''' A site's municipal holiday is no business day also when the same instance (the installment calculation keeps one
    ''' for the whole process) was asked just before about another site of the company, which has no holiday.
    ''' </summary>
    <Fact>
    Public Sub FeriadoDaObraValeDepoisDeOutraObraDaEmpresa()
        _banco.Executar("INSERT INTO Cidades (Num_cid, CodNacao_cid, DescUF_cid) VALUES (65001, 'H5', 'H5'), (65002, 'H5', 'H5')")
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, NumCid_emp) VALUES (32763, 65001)")
        _banco.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, NumCid_obr) VALUES (32763, 'H5X', 65001), (32763, 'H5Y', 65002)")
        ' 04/06/2031, a Wednesday, is a holiday of site H5Y's city only.
        _banco.Executar("INSERT INTO FeriadoMunicipal (NumCid_FerMun, DataFeriado_FerMun, Fixo_FerMun) VALUES (65002, '2031-06-04', 0)")

        Using vencimentos As New Talledex.UAU.Comp.GerTipoVencimento
            Assert.Equal(#6/4/2031#, vencimentos.RetornaDataUtil(#6/4/2031#, 2, 32763, "H5X"))
            Assert.Equal(#6/5/2031#, vencimentos.RetornaDataUtil(#6/4/2031#, 2, 32763, "H5Y"))
        End Using
    End Sub
End Class
