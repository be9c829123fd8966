' Holds the state shared by the devolução deletion steps and checks whether an installment of a
' payment process has a given confirmation, failing when it does.
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

Public Class ExclusaoDevolucaoMaterial

    Public Property ParamExclusaoFechamentoMes() As New ParamExclusaoFechamentoMes
    Public Property ListSIMesReaberto As New List(Of SIMesReaberto)
    Public Property PossuiMesObraFechado As Boolean

    Public Property Sistema As String
    Public Property Usuario As String
    Public Property ControlaEstoque As Boolean

    ''' <summary>
    ''' Distinct "empresa|date" keys added during deletions and returned joined by the list
    ''' overload; nothing here clears the list, so it grows for the instance's lifetime.
    ''' </summary>
    Private Property EmpresasDatasProcLancContabilTempoReal As New List(Of String)

    Dim gerExclusaoDevolucaoMaterial As New GerExclusaoDevolucaoMaterial

    ''' <summary>
    ''' Fails with a message when the installment has the given confirmation (for example 'V' for
    ''' value); otherwise returns success.
    ''' </summary>
    Public Function ProcessoEstaConfirmado(empresa As Short,
                                           obra As String,
                                           processo As Integer,
                                           parcela As Integer,
                                           confirmacao As Char) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Try
            If gerExclusaoDevolucaoMaterial.ProcessoEstaConfirmado(empresa, obra, processo, parcela, confirmacao) Then
                resultado.Mensagem = "Não será possível excluir desconto/acréscimo em um processo com confirmação de Valor."
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
