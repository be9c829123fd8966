' Customer service (043 Atendimento) on the stand-in: the attendance a 004 manager reads and returns from inside
' its Using block, the pendencies of a workflow link with the answers of each step (004 GerPendencia), and the
' occurrence restrictions the automatic update keeps (004 GerOcorrenciaRestricao).
<Collection("Banco")>
Public Class AtendimentoTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub AtendimentoDevolvidoDeDentroDoUsingGuardaSuaLinha()
        ' Atendimento/ConsultarClienteAtendimento reads the client of the attendance it gets back.
        _banco.Executar("INSERT INTO Atendimento (Num_atd, CodPes_atd) VALUES (801, 91)")
        Dim atendimento = New Talledex.UAU.Comp.GerAtendimento().ConsultarAtendimentoPorChave(801)
        Assert.Equal(1, atendimento.RowCount)
        Assert.Equal(91, atendimento.CodPes_atd)
    End Sub

    <Fact>
    Public Sub PendenciasDoVinculoTrazemAsRespostasDoPassoNumaSoColuna()
        ' Link 70: step 1 has two answers, step 2 none; link 71 is another workflow's.
        For Each passo In {(70, 1, "ana", 1), (70, 2, "bia", 2), (71, 1, "ana", 3)}
            _banco.Executar($"INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen) VALUES ('{passo.Item3}', '2024-01-0{passo.Item4}', {passo.Item4}, 'P{passo.Item4}')")
            _banco.Executar($"INSERT INTO PassoWorkflowPend (NumVtwf_pwfp, NumPasso_pwfp, QuemRPen_pwfp, QdoLPen_pwfp, NumPen_pwfp) VALUES ({passo.Item1}, {passo.Item2}, '{passo.Item3}', '2024-01-0{passo.Item4}', {passo.Item4})")
        Next
        For Each resposta In {(1, "Aprovar"), (2, "Corrigir")}
            _banco.Executar($"INSERT INTO PassoWorkflowPendRespostas (NumResp_pwpr, NumVtwf_pwpr, NumPasso_pwpr, TipoResp_pwpr, DescrResp_pwpr) VALUES ({resposta.Item1}, 70, 1, 0, '{resposta.Item2}')")
            _banco.Executar($"INSERT INTO PendenciaPassoWorkflowPendRespostas (NumResp_ppwpr, NumVtwf_ppwpr, NumPasso_ppwpr, TipoResp_ppwpr, QuemRPen_ppwpr, QdoLPen_ppwpr, NumPen_ppwpr) VALUES ({resposta.Item1}, 70, 1, 0, 'ana', '2024-01-01', 1)")
        Next

        ' As the route Atendimento/ConsultarPendenciasPorNumeroVinculo calls it.
        Dim pendencias = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(New Talledex.UAU.Comp.GerPendencia().ConsultarPendencias(70, Nothing, Date.MinValue, 0))
        Assert.Equal({"1 P1   Aprovar | Corrigir", "2 P2 "}, pendencias.Rows.Cast(Of DataRow)().Select(Function(r) $"{r("NumPasso_pwfp")} {r("Desc_pen")} {r("Reposta")}"))
    End Sub

    ''' <summary>
    ''' Changing an occurrence restriction (004 GerOcorrenciaRestricao.AlterarOcorrenciaRestricao, as the automatic update
    ''' calls it for a restriction it already has): the row gets the new description, type and status.
    ''' </summary>
    <Fact>
    Public Sub RestricaoDeOcorrenciaAlteradaGuardaOsNovosDados()
        ' No route of the API reaches this method; only the automatic update of 004 calls it.
        _banco.Executar("INSERT INTO OcorrenciaRestricao (Num_ocr, Descr_ocr, RecDesp_ocr, DataCad_ocr, AtInat_ocr) VALUES (18100, 'Antiga', 'R', '2024-01-01', 0)")
        Dim info As New Talledex.UAU.Repositorio.OcorrenciaRestricaoInfo With {.Num_ocr = 18100, .Descr_ocr = "Nova", .RecDesp_ocr = "D", .AtInat_ocr = 1}

        Call New Talledex.UAU.Comp.GerOcorrenciaRestricao().AlterarOcorrenciaRestricao(info)

        Dim ocorrencia = New Talledex.UAU.Comp.GerOcorrenciaRestricao().ConsultarOcorrenciaRestricao(18100)
        Assert.Equal("Nova D 1", $"{ocorrencia.Descr_ocr} {ocorrencia.RecDesp_ocr} {ocorrencia.AtInat_ocr}")
    End Sub

    ''' <summary>
    ''' A user's view of a release notice (004 GerNovidadesValtevo.VincularUsuarioNovidadeVisualizada, as the 008 notices
    ''' service calls it with the current time) is stored at the hour it happened: a view at 14:30 keeps 14:30.
    ''' </summary>
    <Fact>
    Public Sub NovidadeVisualizadaGuardaAHoraDoDia()
        ' No route of the API reaches this method; the 008 notices service calls it.
        Dim info As New Talledex.UAU.Repositorio.NovidadeVersaoValtevoUsuarioInfo With {
            .NumTarefa_nvau = 17100, .UsrCad_nvau = "nov17100", .DataCad_nvau = New Date(2024, 3, 5, 14, 30, 0), .SincronizadoSuporteNet_nvau = True}

        Call New Talledex.UAU.Comp.GerNovidadesValtevo().VincularUsuarioNovidadeVisualizada(info)

        Assert.Equal(New Date(2024, 3, 5, 14, 30, 0), CDate(_banco.Consultar("SELECT DataCad_nvau FROM NovidadeVersaoValtevoUsuario WHERE NumTarefa_nvau = 17100 AND UsrCad_nvau = 'nov17100'")))
    End Sub

    ''' <summary>
    ''' A ticket linked to every installment of a process (GerAtendimento.VerificarSeProcessosPossuemAtendimentosDiferentes,
    ''' behind the grouping of processes) is not reported as differing.
    ''' </summary>
    <Fact>
    Public Sub TicketLigadoATodasAsParcelasNaoEhDiferente()
        For Each parcela In {1, 2}
            _banco.Executar($"INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, ValorParc_Proc) VALUES (27950, 'A2795', 1, {parcela}, 10)")
            _banco.Executar($"INSERT INTO AtendimentoParcProc (NumAtd_app, Num_app, EmpresaParcProc_app, ObraParcProc_app, NumProc_app, NumParcProc_app) VALUES (27950, {parcela}, 27950, 'A2795', 1, {parcela})")
        Next
        Assert.Equal("", New Talledex.UAU.Comp.GerAtendimento().VerificarSeProcessosPossuemAtendimentosDiferentes(27950, "A2795", "1"))
    End Sub

    ''' <summary>
    ''' Instalments 1 and 2 of a process both linked to ticket 24970 may be grouped (GerFinanceiro.ValidarProcVinculoAtendimento,
    ''' behind the instalment maintenance); adding instalment 3, linked to ticket 24971, is refused.
    ''' </summary>
    <Fact>
    Public Sub ParcelasDoMesmoAtendimentoPodemSerAgrupadas()
        _banco.Executar("INSERT INTO AtendimentoParcProc (NumAtd_app, Num_app, EmpresaParcProc_app, ObraParcProc_app, NumProc_app, NumParcProc_app) " &
                        "VALUES (24970, 1, 24970, '24970', 1, 1), (24970, 2, 24970, '24970', 1, 2), (24971, 1, 24970, '24970', 1, 3)")
        Dim parcela = Function(n As Integer) New Talledex.UAU.Repositorio.Parc_ProcInfo With {.Empresa_proc = 24970, .Obra_Proc = "24970", .Num_Proc = 1, .NumParc_Proc = n}
        Dim ger As New Talledex.UAU.Comp.GerFinanceiro()

        Assert.True(ger.ValidarProcVinculoAtendimento(New List(Of Talledex.UAU.Repositorio.Parc_ProcInfo) From {parcela(1), parcela(2)}).Sucesso)
        Assert.False(ger.ValidarProcVinculoAtendimento(New List(Of Talledex.UAU.Repositorio.Parc_ProcInfo) From {parcela(1), parcela(3)}).Sucesso)
    End Sub
End Class
