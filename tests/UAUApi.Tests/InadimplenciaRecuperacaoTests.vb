<Collection("Api")>
Public Class InadimplenciaRecuperacaoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A sale overdue past an active stage's days opens a recovery under the next number, from its most overdue installment.
    ''' </summary>
    <Fact>
    Public Sub VendaEmAtrasoAbreRecuperacaoPelaParcelaMaisAtrasada()
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('', 2003, 'R2003')")
        api.Executar("INSERT INTO InadimpEtapaGeral (Num_ieg, DiasAtraso_ieg, TituloEtapa_ieg, Descr_ieg, UsrCad_ieg, DataCad_ieg, AtInat_ieg) VALUES (2003, 30, 'Cobrança', 'Ligar ao cliente', '', '2024-01-01', 0)")
        api.Executar("INSERT INTO ContasReceber (NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, Data_Prc, Valor_Prc) VALUES (1, 'P', 1, 2003, 'R2003', 2003, '2024-01-10', 1000), (2, 'P', 2, 2003, 'R2003', 2003, '2024-02-10', 1000)")

        Dim codigo = CInt(api.Postar("InadimplenciaRecuperacao/InseriParcelaInadimplente", "{""empresa"":2003,""obra"":""R2003"",""venda"":2003}"))

        Assert.True(codigo > 0)
        Assert.Equal(1, CInt(api.Executar($"SELECT NumParc_iep FROM InadimpRecup WHERE Num_iep = {codigo} AND Empresa_iep = 2003 AND Obra_iep = 'R2003' AND NumVend_iep = 2003")))
    End Sub
End Class
