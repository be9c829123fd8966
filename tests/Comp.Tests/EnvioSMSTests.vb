' SMS gateway clients (004 EnvioSMS_*): how a gateway's reply is read.
Public Class EnvioSMSTests

    ' The gateway's reply for a message it took: {"status":"OK","cod_status":"0010","mensagem":"Envio realizado!",...}.
    ' The status makes it Ok and the description is the gateway's own "mensagem" text.
    <Fact>
    Public Sub RespostaOkDoGatewayCiberCloudEhLidaComoEnviada()
        Dim envio As New Talledex.UAU.Comp.EnvioSMS_CiberCloud(New Talledex.UAU.Comp.ConfiguraSMS())

        Dim retorno = envio.TratarMensagemRetorno("{""status"":""OK"",""cod_status"":""0010"",""mensagem"":""Envio realizado!"",""aguardando_aprovacao"":""0"",""nao_aprovados"":""0""}")

        Assert.Equal(Talledex.UAU.Comp.Enumeradores.TipoMensagem.Ok, retorno.TipoMsg)
        Assert.Equal("Envio realizado!", retorno.Descricao)
    End Sub
End Class
