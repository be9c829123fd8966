' The fiscal entries import (043 Fiscal, 066 GerLancamentoFiscalImp) checks the document against its XSD
' (Importacao.ArquivosImportacao.LancFiscal_XSD) before it reads it.
Imports System.Xml
Imports Talledex.UAU.Fiscal

Public Class FiscalTests

    <Fact>
    Public Sub XsdDosLancamentosAceitaOsSerializadosERecusaUmValorQueNaoENumero()
        Dim lancamentos As New Importacao.Lancamentos
        lancamentos.listaLancamentoFiscal.Add(New Importacao.LancamentoFiscal With {.Empresa = 1, .Data = "31/01/2024", .VALOR = 10.5D, .CONTA = "1.1", .Obra = "OB1", .HISTORICO = "Aluguel"})
        Dim texto As New IO.StringWriter
        Using escritor = XmlWriter.Create(texto, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            Call New Serialization.XmlSerializer(GetType(Importacao.Lancamentos)).Serialize(escritor, lancamentos)
        End Using
        Dim xml As String = texto.ToString()

        Using gerenciador As New GerLancamentoFiscalImp
            Dim valido = gerenciador.ValidaXMLcomXSD(xml)
            Assert.True(valido.Sucesso, valido.Mensagem)
            Assert.Contains("<Valor>10.5</Valor>", xml)
            Assert.False(gerenciador.ValidaXMLcomXSD(xml.Replace("<Valor>10.5</Valor>", "<Valor>dez</Valor>")).Sucesso)
        End Using
    End Sub
End Class
