' Turns each receivables-registration transmission into a COM-callable method: the method resolves
' an IRegistroRecebiveis service through CriarInstanciaObjeto, calls one transmission on it, and
' converts the reply into a ResultadoExecucao. Most replies are a list of strings whose item 0 is
' the status and item 1 is the message. TrasmitirAlteracaoParametrosParcela instead receives a
' single string that is empty on success. The class has no fields, so calls share no state here,
' and service exceptions reach the caller unchanged whether or not a method has a Try block, since
' every Catch only rethrows.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.RegistroRecebiveis.Interfaces
Imports Talledex.UAU.Repositorio


Namespace Integracoes.RegistroRecebiveis
<ComClass()>
Public Class RegistroRecebiveis

    ''' <summary>
    ''' Sends new sales. Sucesso is assigned only on a "true" reply, so on any other status it keeps
    ''' whatever value a new ResultadoExecucao starts with.
    ''' </summary>
    Public Function TransmitirNovaVenda() As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
            Dim retorno As List(Of String) = servico.TransmitirNovasVendas
            ' UCase on both sides makes the check case-insensitive: a reply ("TRUE", "ok") or
            ' ("True", "ok") marks success, while ("false", "erro") or ("1", "") does not. A list
            ' with fewer than two items throws when it is indexed.
            If UCase(retorno(0)) = UCase("true") Then
                resultadoExecucao.Sucesso = True
            End If
            ' The message in item 1 is recorded on success and failure alike.
            resultadoExecucao.AddMensagem(retorno(1).ToString)
            Return resultadoExecucao
        Catch ex As Exception
            ' A bare Throw rethrows the same exception and keeps its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same reply handling as TransmitirNovaVenda, applied to the TransmitirVendasRenegociacao
    ''' call.
    ''' </summary>
    Public Function TransmitirRenegociacaoVenda() As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
            Dim retorno As List(Of String) = servico.TransmitirVendasRenegociacao
            If UCase(retorno(0)) = UCase("true") Then
                resultadoExecucao.Sucesso = True
            End If
            resultadoExecucao.AddMensagem(retorno(1).ToString)
            Return resultadoExecucao
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets Sucesso in both branches, so the result does not rely on ResultadoExecucao's initial
    ''' value. The missing Try block changes no behaviour, because the other methods' Catch blocks
    ''' only rethrow.
    ''' </summary>
    Public Function TransmitirEmpreendimentoAtualizado() As ResultadoExecucao
        Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
        Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
        Dim retorno As List(Of String) = servico.TransmitirEmpreendimentoAtualizado
        If UCase(retorno(0)) = UCase("true") Then
            resultadoExecucao.Sucesso = True
        Else
            resultadoExecucao.Sucesso = False
        End If
        resultadoExecucao.AddMensagem(retorno(1).ToString)

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Same explicit two-branch handling of Sucesso as TransmitirEmpreendimentoAtualizado.
    ''' </summary>
    Public Function TransmitirQuadraTorreAtualizado() As ResultadoExecucao
        Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
        Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
        Dim retorno As List(Of String) = servico.TransmitirQuadraTorreAtualizado
        If UCase(retorno(0)) = UCase("true") Then
            resultadoExecucao.Sucesso = True
        Else
            resultadoExecucao.Sucesso = False
        End If
        resultadoExecucao.AddMensagem(retorno(1).ToString)

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Same explicit two-branch handling of Sucesso as TransmitirEmpreendimentoAtualizado.
    ''' </summary>
    Public Function TransmitirUnidadeAtualizado() As ResultadoExecucao
        Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
        Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
        Dim retorno As List(Of String) = servico.TransmitirUnidadeAtualizado
        If UCase(retorno(0)) = UCase("true") Then
            resultadoExecucao.Sucesso = True
        Else
            resultadoExecucao.Sucesso = False
        End If
        resultadoExecucao.AddMensagem(retorno(1).ToString)

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Same reply handling as TransmitirNovaVenda, applied to the TransmitirVendaDistrato call.
    ''' </summary>
    Public Function TransmitirDistratoVenda() As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
            Dim retorno As List(Of String) = servico.TransmitirVendaDistrato
            If UCase(retorno(0)) = UCase("true") Then
                resultadoExecucao.Sucesso = True
            End If
            resultadoExecucao.AddMensagem(retorno(1).ToString)
            Return resultadoExecucao
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same status and message handling as TransmitirNovaVenda. The outcome comes only from the
    ''' TransmitirParcelasRecebidas reply.
    ''' </summary>
    Public Function TransmitirParcelasRecebidas() As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim baixaParcelas As RegistroRecebiveisUnidade
            baixaParcelas = New RegistroRecebiveisUnidade
            Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
            Dim retorno As List(Of String) = servico.TransmitirParcelasRecebidas
            If UCase(retorno(0)) = UCase("true") Then
                resultadoExecucao.Sucesso = True
            End If
            resultadoExecucao.AddMensagem(retorno(1).ToString)
            Return resultadoExecucao
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' This is the only method that takes arguments. empresa, obra and venda are forwarded as
    ''' strings and numMapa as an Integer, with no parsing or validation here.
    ''' </summary>
    Public Function TransmitirExclusaoVenda(empresa As String, obra As String, venda As String, numMapa As Integer) As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
            Dim retorno As List(Of String) = servico.TransmitirExclusaoVenda(empresa, obra, venda, numMapa)
            If UCase(retorno(0)) = UCase("true") Then
                resultadoExecucao.Sucesso = True
            End If
            resultadoExecucao.AddMensagem(retorno(1).ToString)
            Return resultadoExecucao
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same reply handling as TransmitirNovaVenda, applied to the
    ''' TransmitirParcelasRecebidasParcialmente call.
    ''' </summary>
    Public Function TransmitirParcelasRecebidasParcialmente() As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
            Dim retorno As List(Of String) = servico.TransmitirParcelasRecebidasParcialmente
            If UCase(retorno(0)) = UCase("true") Then
                resultadoExecucao.Sucesso = True
            End If
            resultadoExecucao.AddMensagem(retorno(1).ToString)
            Return resultadoExecucao
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' The service here returns one String rather than a list, so no item indexing can fail.
    ''' </summary>
    Public Function TrasmitirAlteracaoParametrosParcela() As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
            Dim retorno As String = servico.TransmitirAlteracaoParametrosParcela
            ' This service returns a single message, empty when the transmission succeeded.
            If String.IsNullOrEmpty(retorno) Then
                resultadoExecucao.Sucesso = True
            End If
            ' The reply goes to AddMensagem as it is, including the empty or Nothing value that
            ' means success.
            resultadoExecucao.AddMensagem(retorno)
            Return resultadoExecucao
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets Sucesso in both branches like TransmitirEmpreendimentoAtualizado, but inside a Try
    ''' whose Catch only rethrows.
    ''' </summary>
    Public Function TransmitirContratoVendaAtualizado() As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
            Dim servico As IRegistroRecebiveis = CriarInstanciaObjeto(Of IRegistroRecebiveis)()
            Dim retorno As List(Of String) = servico.TransmitirContratoVendaAtualizado
            If UCase(retorno(0)) = UCase("true") Then
                resultadoExecucao.Sucesso = True
            Else
                resultadoExecucao.Sucesso = False
            End If
            resultadoExecucao.AddMensagem(retorno(1).ToString)
            Return resultadoExecucao
        Catch ex As Exception

            Throw
        End Try
    End Function


End Class
End Namespace
