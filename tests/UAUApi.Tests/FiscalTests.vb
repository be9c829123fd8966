Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class FiscalTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The fiscal service codes listed are the active ones, each with its number.</summary>
    <Fact>
    Public Sub CodigosDeServicoFiscalSoOsAtivos()
        api.Executar("INSERT INTO CodigoServicoFiscal (Descr_csf, AtInat_csf) VALUES ('Servico 7000 ativo', 0), ('Servico 7000 inativo', 1)")
        Dim numero = CStr(api.Executar("SELECT Num_csf FROM CodigoServicoFiscal WHERE Descr_csf = 'Servico 7000 ativo'"))

        Dim codigos = JArray.Parse(api.Postar("Fiscal/BuscarCodigoServicoFiscal", "{}"))

        Assert.Equal({numero & " Servico 7000 ativo"}, codigos.Where(Function(c) CStr(c("Descricao")).StartsWith("Servico 7000")).Select(Function(c) $"{c("Codigo")} {c("Descricao")}"))
    End Sub
End Class
