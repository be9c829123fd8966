Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAUApi.Models.Cotacao

Namespace Cotacao
    ''' <summary>
    ''' The quotation counts that the mobile summary (MobileController.QuantidadeProcessosUAUAprovacao)
    ''' shows: quotations the user has to approve and quotation confirmations pending per obra.
    ''' </summary>
    Public Class CotacaoController
        Inherits ApiController

        ''' <summary>
        ''' The number of quotations of the user's approval query (column Quantidade of
        ''' GerCotacao.ContaCotacoesMob); 0 when it returns no row.
        ''' </summary>
        Public Function ContaCotacoesMob(loginUsuario As String) As Integer
            Dim dados As BusinessEntity = New GerCotacao().ContaCotacoesMob(loginUsuario)
            If dados.RowCount = 0 Then Return 0
            Return CInt(dados.GetColumn("Quantidade"))
        End Function

        ''' <summary>
        ''' The number of quotation confirmations pending for the user, in the companies and obras of
        ''' listaEmpObras ("empresa|obra" joined by commas; all of them when the list is empty).
        ''' A department given must be one of the user's lotações.
        ''' </summary>
        Public Function ConsultarQuantidadeCotacaoPendentePorObraMob(request As ConsultarQuantidadeCotacaoPendentePorObraRequest) As Integer
            If Not String.IsNullOrEmpty(request.codigoDepartamento) Then
                Dim lotacao = New GerUsuarios().ValidarDepartamentoCargoExisteLotacaoUsuario(request.loginUsuario, request.codigoDepartamento, request.codigoCargo)
                If Not lotacao.Sucesso Then Throw New ApiValidateException("O usuário não está lotado no departamento/cargo informado.")
            End If

            Dim empresaObras As String = String.Empty
            If request.listaEmpObras IsNot Nothing AndAlso request.listaEmpObras.Count > 0 Then
                empresaObras = String.Join(",", request.listaEmpObras.Select(Function(x) x.empresa & "|" & x.obra))
            End If

            Return New GerSimulacao().ConsultarQuantidadeCotacaoPendentePorObra(empresaObras, request.loginUsuario, request.codigoDepartamento, request.codigoCargo)
        End Function
    End Class
End Namespace
