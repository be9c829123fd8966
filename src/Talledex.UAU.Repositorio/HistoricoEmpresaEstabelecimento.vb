<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistoricoEmpresaEstabelecimento
    Inherits _HistoricoEmpresaEstabelecimento

#Region " Métodos "

    ''' <summary>
    ''' Consulta o último histórico de homologação de uma empresa de dado E-Social
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da Empresa</param>
    ''' <returns>Lista de objetos de HistoricoEmpresaEstabelecimento com o histórico de homologações da empresa</returns>
    ''' <remarks></remarks>
    Function ConsultarHistoricoHomologacaoPorEmpresa(ByVal codigoEmpresa As Integer) As HistoricoEmpresaEstabelecimento

        Try

            Dim objEventoPendente As New EventoPendente()

            ' Clears earlier Where filters on this instance, so a second call does not stack
            ' company conditions.
            Me.Where.WhereClauseReset()

            ' The inner join keeps only history rows that have a matching eSocial event. It
            ' pairs the company code, and the history's event code with the event's sequence
            ' number.
            Joins.Add("VW_EventosESocial", JoinParameter.enumJoinType.InnerJoin)
            Joins("VW_EventosESocial").CodEmp_HistEmpEst.JoinColumn = objEventoPendente.ColumnNames.CodEmp_evtp
            Joins("VW_EventosESocial").CodEvento_HistEmpEst.JoinColumn = objEventoPendente.ColumnNames.NumSeq_evtp

            Me.Where.CodEmp_HistEmpEst.Value = codigoEmpresa

            ' The environment filter belongs to the joined view, so it goes through
            ' AddWhereParemeter instead of this object's Where.
            objEventoPendente.Where.TipoAmbiente_evtp.Value = Geral.Enumerador.enumTipoAmbiente.Homologacao
            Me.Query.AddWhereParemeter("VW_EventosESocial", objEventoPendente.Where.TipoAmbiente_evtp)

            Me.Query.Load("AND")
            ' Returns this same instance, so the caller shares its filters and cursor.
            Return Me

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui as informações de histórico de homologações das Empresas / Estabelecimentos de tabelas (VW_EventosESocial) onde o parâmetro ambiente foi definido como produção.
    ''' </summary>
    ''' <param name="codEmpresa">Parâmetro que indica o código da empresa que sofreu alterações de ambiente de homologação para produção.</param>
    ''' <returns>Booleano que indica o sucesso da execução do método.</returns>
    ''' <remarks></remarks>
    Public Function ExcluirHistoricoPorEmpresa(ByVal codEmpresa As Integer) As Boolean

#Region "Variáveis"

        Dim objHistoricoEmpresaEstabelecimento As New HistoricoEmpresaEstabelecimento

#End Region

        Try

            ' The query runs on Me, so this object's loaded rows are replaced by the matches.
            objHistoricoEmpresaEstabelecimento = Me.ConsultarHistoricoHomologacaoPorEmpresa(codEmpresa)

            While Not objHistoricoEmpresaEstabelecimento.DefaultView.EOF

                ' A separate instance performs each delete, leaving the iterated rows and
                ' their cursor as they are.
                Using objHistoricoEmpresaEstabelecimentoDelete As New HistoricoEmpresaEstabelecimento
                    objHistoricoEmpresaEstabelecimentoDelete.Delete(objHistoricoEmpresaEstabelecimento.GetInfoData.Num_HistEmpEst)
                End Using

                objHistoricoEmpresaEstabelecimento.DefaultView.MoveNext()

            End While

            ' True whenever no exception occurs, including when no rows matched.
            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
