' Adapts GerIntegracaoSPC to the IInadimplenciaProxy interface. One GerIntegracaoSPC instance,
' created with the proxy, serves every call. The two list methods copy each item into an
' IInadimplenciaPopUpDTO obtained from the service factory. ExecutarEnvioNegativacaoIntegradoras
' copies each overdue installment into a DTOParcelaInadimplencia before handing over the batch.
' The remaining methods forward their arguments directly, and ConsultarConfigGerais reads
' configuration through a fresh GerConfiguracoesUAU.
Imports Talledex.UAU.ConfigInadimplencia.Interfaces
Imports Talledex.UAU.ConfigInadimplencia.Proxy
Imports Talledex.UAU.Comp.IntegracaoSpc
Imports Talledex.UAU.Comp.Integracao.Inadimplencia

Namespace ProxyComponentes.IntegracaoSpcProxy
    Friend Class InadimplenciaProxy
        Implements UAU.ConfigInadimplencia.Proxy.IInadimplenciaProxy

        ''' <summary>
        ''' The field initializer runs when the proxy is constructed, so all methods of one proxy
        ''' share this manager. Because it is declared with Dim, the field is private.
        ''' </summary>
        Dim _gerIntegracaoSPC As New GerIntegracaoSPC

        Public Function ListarNaturezaInclusao(url As String, operador As String, senha As String) As List(Of IInadimplenciaPopUpDTO) Implements UAU.ConfigInadimplencia.Proxy.IInadimplenciaProxy.ListarNaturezaInclusao
            Try
                ' Each item keeps only its Id and Descricao, copied into a factory-built interface
                ' instance, so callers never see the manager's item type. ToList runs the whole
                ' projection inside the Try before returning.
                Return _gerIntegracaoSPC.ListarNaturezaInclusao(url, operador, senha).Select(Function(x)
                                                                                                Dim result = UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of IInadimplenciaPopUpDTO)()
                                                                                                result.Id = x.Id
                                                                                                result.Descricao = x.Descricao
                                                                                                Return result
                                                                                            End Function).ToList()
            Catch ex As Exception
                ' Rethrows with the original stack trace, so the Catch adds no handling of its
                ' own.
                Throw
            End Try
        End Function

        Public Function ListarMotivoExclusao(url As String, operador As String, senha As String) As List(Of IInadimplenciaPopUpDTO) Implements UAU.ConfigInadimplencia.Proxy.IInadimplenciaProxy.ListarMotivoExclusao
            Try
                ' Applies the same Id and Descricao mapping to the exclusion reasons returned by
                ' the manager.
                Return _gerIntegracaoSPC.ListarMotivoExclusao(url, operador, senha).Select(Function(x)
                                                                                               Dim result = UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of IInadimplenciaPopUpDTO)()
                                                                                               result.Id = x.Id
                                                                                               result.Descricao = x.Descricao
                                                                                               Return result
                                                                                           End Function).ToList()
            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Function ExisteParcelaEnviadaSPC(empresa As Short, obra As String, numVenda As Integer, numParc As Integer, numParcGer As Integer, tipoParc As String, codTitular As Integer) As Boolean Implements IInadimplenciaProxy.ExisteParcelaEnviadaSPC
            ' Forwards all seven installment keys unchanged and returns the manager's answer.
            Return Me._gerIntegracaoSPC.ExisteParcelaEnviadaSPC(empresa, obra, numVenda, numParc, numParcGer, tipoParc, codTitular)
        End Function

        Public Function ProcessarBaixaNegativacaoIntegradoras(usuario As String, empresa As Short, obra As String, numVenda As Integer) As String Implements IInadimplenciaProxy.ProcessarBaixaNegativacaoIntegradoras
            ' Delegates to the manager's ProcessarEnvioNegativacaoIntegradoras with the same four
            ' arguments and returns its string unchanged.
            Return Me._gerIntegracaoSPC.ProcessarEnvioNegativacaoIntegradoras(usuario, empresa, obra, numVenda)
        End Function

        Public Sub ExecutarDesmarcarBaixaAutomaticaParcelas(empresa As Short, obra As String, numVenda As Integer) Implements IInadimplenciaProxy.ExecutarDesmarcarBaixaAutomaticaParcelas
            ' Forwards empresa, obra and numVenda to the manager, with no result returned.
            Me._gerIntegracaoSPC.ExecutarDesmarcarBaixaAutomaticaParcelas(empresa, obra, numVenda)
        End Sub

        Public Function ExecutarEnvioNegativacaoIntegradoras(usuario As String, resultado As List(Of UAU.Dal.Interfaces.Dto.IParcelaEmAtrasoDTO), enviadoPara As Integer) As String Implements IInadimplenciaProxy.ExecutarEnvioNegativacaoIntegradoras
            ' Converts every IParcelaEmAtrasoDTO into a concrete DTOParcelaInadimplencia. ToList
            ' builds the list eagerly and keeps the input order.
            Dim coresultado = resultado.Select(Function(x)
                                                   ' Cod_pes is filled from Cliente_CVen, the same
                                                   ' source as Cliente_CVen itself. The single
                                                   ' enviadoPara argument is stamped on every row, and
                                                   ' Chave is carried over as ChaveOrdenar.
                                                   Dim dto As New DTOParcelaInadimplencia() With {.Acao = x.Acao,
                                                                                                  .ValorPago = x.ValorPago,
                                                                                                  .Empresa_prc = x.Empresa_prc,
                                                                                                  .Obra_Prc = x.Obra_Prc,
                                                                                                  .NumVend_prc = x.NumVend_prc,
                                                                                                  .Cliente_CVen = x.Cliente_CVen,
                                                                                                  .Cod_pes = x.Cliente_CVen,
                                                                                                  .Nome_pes = x.Nome_pes,
                                                                                                  .Data_Prc = x.Data_Prc,
                                                                                                  .Valor_Prc = x.Valor_Prc,
                                                                                                  .Tipo_Prc = x.Tipo_Prc,
                                                                                                  .NumParc_Prc = x.NumParc_Prc,
                                                                                                  .NumParcGer_Prc = x.NumParcGer_Prc,
                                                                                                  .Descr_obr = x.Descr_obr,
                                                                                                  .Desc_emp = x.Desc_emp,
                                                                                                  .EnviadoPara_spc = enviadoPara,
                                                                                                  .Data_Ven = x.Data_Ven,
                                                                                                  .Tipo_CVen = x.Tipo_Cven,
                                                                                                  .DiasDeAtraso = x.DiasDeAtraso,
                                                                                                  .ChaveOrdenar = x.Chave,
                                                                                                  .RegraUtilizada = x.RegraUtilizada}
                                                   ' Optional dates and users are copied only when
                                                   ' present. For example, when DataCad_spc has no
                                                   ' value, dto.DataCad_spc keeps whatever default
                                                   ' DTOParcelaInadimplencia gives it.
                                                   If x.DataCad_spc.HasValue Then
                                                       dto.DataCad_spc = x.DataCad_spc.Value
                                                   End If
                                                   If x.UsrCad_spc IsNot Nothing Then
                                                       dto.UsrCad_spc = x.UsrCad_spc
                                                   End If
                                                   If x.DataBaixa_spc.HasValue Then
                                                       dto.DataBaixa_spc = x.DataBaixa_spc.Value
                                                   End If
                                                   If x.UsrBaixa_spc IsNot Nothing Then
                                                       dto.UsrBaixa_spc = x.UsrBaixa_spc
                                                   End If
                                                   ' Status, number and new contract id are copied
                                                   ' unconditionally, whatever their values.
                                                   dto.Status_spc = x.Status_spc
                                                   dto.Num_spc = x.Num_spc
                                                   dto.NovoIdContrato_spc = x.NovoIdContrato_spc
                                                   Return dto
                                               End Function).ToList()

            ' The converted list goes to the manager together with the user, and the manager's
            ' string result is returned as is.
            Return Me._gerIntegracaoSPC.ExecutarEnvioNegativacaoIntegradoras(usuario, coresultado)
        End Function


        ''' <summary>
        ''' Consultar Tabela de Configuração UAU.
        ''' </summary>
        ''' <param name="item">Nome do Item Grupo</param>
        ''' <param name="configuracao">Nome do item de configuração</param>
        ''' <returns>Dados configuração</returns>
        Public Function ConsultarConfigGerais(item As String, configuracao As String) As String Implements IInadimplenciaProxy.ConsultarConfigGerais
            Try

                Dim ger As New GerConfiguracoesUAU()
                ' Always passes "-1" as the third argument, so callers choose only the group item
                ' and the configuration name.
                Return ger.ConsultarConfigGerais(item, configuracao, "-1")
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
