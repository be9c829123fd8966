<Collection("Api")>
Public Class ProspectTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A prospect's document is saved under the prospect number the request gives.</summary>
    <Fact>
    Public Sub DocumentoDoProspectEGravadoComONumeroDoPedido()
        api.Postar("Prospect/GravarDocumentoProspect", "{""prospectdoc_info"": {""numProspect"": 41, ""tipoProspect"": 1, ""registro"": ""MG-123"", " &
                   """usuarioAlterou"": ""ana""}, ""atualizardocumento_pessoas"": false, ""usuario_logado"": ""ana""}")
        Assert.Equal("MG-123", api.Executar("SELECT Registro_ppd FROM ProspectDoc WHERE NumPpt_ppd = 41 AND Tipo_ppd = 1"))
    End Sub
End Class
