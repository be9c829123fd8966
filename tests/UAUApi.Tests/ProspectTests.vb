Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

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

    ''' <summary>A batch of one natural person imported from XML: the prospect is saved with its phone and its individual data.</summary>
    <Fact>
    Public Sub ProspectImportadoEGravadoComTelefone()
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, AtInat_Ccm) VALUES (3001, 'Site', 0)")
        Dim xml = "<LoteProspect xmlns=""http://www.erp.example""><ProspectImp><Prospect><Num_ppt>1</Num_ppt><Nome_ppt>Lia Prado</Nome_ppt>" &
            "<Tipo_ppt>0</Tipo_ppt><CPF_ppt>30204050685</CPF_ppt><NumCcm_ppt>3001</NumCcm_ppt></Prospect><PessoasFisica><Sexo_ppf>1</Sexo_ppf>" &
            "<TipoEndEmp_ppf>0</TipoEndEmp_ppf></PessoasFisica><Telefones><ProspectTelImpInfo><Fone_ptl>32223333</Fone_ptl><DDD_ptl>62</DDD_ptl>" &
            "<Tipo_ptl>0</Tipo_ptl><Principal_ptl>1</Principal_ptl></ProspectTelImpInfo></Telefones></ProspectImp></LoteProspect>"

        Assert.Contains("<Sucesso>true</Sucesso>", api.Postar("Prospect/ImportarProspect", JsonConvert.SerializeObject(New With {xml})))
        Dim numero = api.Executar("SELECT Num_ppt FROM Prospect WHERE CPF_ppt = '30204050685' AND Nome_ppt = 'Lia Prado'")
        Assert.Equal("32223333", api.Executar($"SELECT Fone_ptl FROM ProspectTel WHERE NumProsp_ptl = {numero}"))
        Assert.Equal(1, CInt(api.Executar($"SELECT Sexo_ppf FROM ProspectFis WHERE NumPpt_ppf = {numero}")))
    End Sub

    ''' <summary>A prospect's principal address comes back with its own-home flag, a tinyint its query reads through ISNULL.</summary>
    <Fact>
    Public Sub ProspectConsultadoTrazEnderecoPrincipal()
        api.Executar("INSERT INTO Prospect (Num_ppt, Nome_ppt, Tipo_ppt, DataCad_ppt, UsrCad_ppt, NumCcm_ppt) VALUES (3002, 'Rui Costa', 0, '2024-05-02', 'ANA', 3001)")
        api.Executar("INSERT INTO ProspectEndereco (NumPpt_pend, Tipo_pend, Endereco_pend, Cidade_pend, UF_pend, Proprio_pend, TipoEndEmp_pend) VALUES (3002, 0, 'Rua das Flores', 'Anapolis', 'GO', 1, 0)")

        Dim endereco = JObject.Parse(api.Postar("Prospect/ConsultarProspectPorChave", "{""codigoProspect"": 3002}"))("prospectEnderecoPrincipal")
        Assert.Equal("Rua das Flores 1", $"{endereco("logradouro")} {endereco("enderecoProprio")}")
    End Sub
End Class
