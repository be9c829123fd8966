' The approvals a works group sets (025 GerParametrizacoesGrupo.AtualizarConfiguracoesAprovacoesDaObra): when the
' number of confirmations an order item needs changes, the items of the group's works not yet in a quotation are
' left to be confirmed when confirmations remain, and confirmed at once, with an approval in the user's name, when
' none is needed; then, where the works recalculate delivery dates, the item's date moves to the input's purchase
' lead time and the change is logged in the user's name. A change to an order item is logged as an internal comment
' under the item's key.
Imports Talledex.UAU.Repositorio

<Collection("Banco")>
Public Class ParametrizacoesGrupoTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    Private Sub AtualizarGrupo(ByVal empresa As Integer, ByVal grupo As String, ByVal confirmacoes As Byte)
        _banco.Executar($"INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, CodGrupo_obr) VALUES ({empresa}, 'GA01', 'Obra', '{grupo}');
                          INSERT INTO ObraSuprimentos (Empresa_obrSup, Obra_obrSup, RecalculaDataEnt_obrSup) VALUES ({empresa}, 'GA01', 1);
                          INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Compra_ins) VALUES ('IG{empresa}', 'Cimento', 'sc', 5);
                          INSERT INTO ItensCot_temp (Empresa_temp, Obra_temp, Insumo_temp, NumPedido_temp, ItemPed_Temp, Cotacao_temp, Estagio_temp,
                                                     Excluido_temp, Cotada_temp, Confirmado_temp, PercExtrapolado_temp, DtEntrega_temp)
                          VALUES ({empresa}, 'GA01', 'IG{empresa}', 10, 1, 0, 0, 0, 0, 0, 0, '{Date.Today:yyyy-MM-dd}')")
        Dim config As New ConfigAprovacaoGruposDeObraInfo With {.CodGrpObra_caeo = grupo, .UtilizarAprovacoes_caeo = 1,
                                                                 .NumAprovacaoItensPedido_caeo = confirmacoes, .AlterarParcialContAprov_caeo = 0}
        Using grupos As New Talledex.UAU.Obras.GerParametrizacoesGrupo
            Assert.True(grupos.AtualizarConfiguracoesAprovacoesDaObra(config, "ANA").Sucesso)
        End Using
    End Sub

    <Fact>
    Public Sub ItemDoPedidoFicaAConfirmarQuandoOGrupoPedeConfirmacoes()
        AtualizarGrupo(731, "GRP1", 2)
        Assert.Equal(0, CInt(_banco.Consultar("SELECT Confirmado_temp FROM ItensCot_temp WHERE Empresa_temp = 731")))
        Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM AprovacaoPedMat WHERE Empresa_ApPedM = 731")))
    End Sub

    <Fact>
    Public Sub ItemDoPedidoEConfirmadoAprovadoERecalculadoPeloUsuarioQuandoOGrupoNaoPedeConfirmacao()
        AtualizarGrupo(732, "GRP2", 0)
        Assert.Equal(1, CInt(_banco.Consultar("SELECT Confirmado_temp FROM ItensCot_temp WHERE Empresa_temp = 732")))
        Assert.Equal("ANA", _banco.Consultar("SELECT UsrAprov_ApPedM FROM AprovacaoPedMat WHERE Empresa_ApPedM = 732 AND NumPedido_ApPedM = 10"))
        Assert.Equal(Date.Today.AddDays(5), CDate(_banco.Consultar("SELECT DtEntrega_temp FROM ItensCot_temp WHERE Empresa_temp = 732")))
        Assert.Equal("ANA", _banco.Consultar("SELECT User_Com FROM Comentario WHERE NumDoc_Com = 'ITEMPEDIDOMAT GA01-IG732-10-1' AND Empresa_Com = 732"))
    End Sub

    <Fact>
    Public Sub AlteracaoDoItemDoPedidoFicaComoComentarioInternoNaChaveDoItem()
        Using grupos As New Talledex.UAU.Obras.GerParametrizacoesGrupo
            Assert.True(grupos.GravaComentarioAlteracaoItensPedido(1, 6, "ACME", "BETA", 734, "GA01", "INS1", "Pedido", 15, "ANA", 2))
        End Using
        Assert.Equal(2, CInt(_banco.Consultar("SELECT Tipo_Com FROM Comentario WHERE NumDoc_Com = 'ITEMPEDIDOMAT GA01-INS1-15-2' AND Empresa_Com = 734")))
    End Sub
End Class
