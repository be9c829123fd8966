Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

''' <summary>
''' Bank entries (EntSaiEmpAplic) created by supply operations. An entry already matched to a bank
''' statement (DataExtratoAud_es filled) is not deleted.
''' </summary>
Public Class GerConciliacaoBancaria

    ''' <summary>
    ''' Deletes every bank entry of a material return. Nothing is deleted when one of them is
    ''' already reconciled.
    ''' </summary>
    Public Function ExcluirControleFinanceiroPorDevolucao(ByVal numeroDevolucao As Integer, ByVal usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim entradas As New EntSaiEmpAplic

        Try
            resultado.Sucesso = True
            With entradas
                .Where.NumDev_es.Value = numeroDevolucao
                .Query.Load("AND")
            End With

            While Not entradas.DefaultView.EOF
                If Not entradas.IsColumnNull(EntSaiEmpAplic.ColumnNames.DataExtratoAud_es) Then
                    resultado.Sucesso = False
                    resultado.Mensagem = String.Format("O controle financeiro {0} da devolução {1} já está conciliado e não pode ser excluído.", entradas.Num_es, numeroDevolucao)
                    Return resultado
                End If
                entradas.DefaultView.MoveNext()
            End While

            Using exclusao As New EntSaiEmpAplic
                exclusao.ExcluirPorNumeroDevolucao(numeroDevolucao)
            End Using

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
