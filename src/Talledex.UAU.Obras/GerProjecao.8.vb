' Reads and writes the projection rows of a requisition, which are keyed by company, construction
' site, requisition number and installment number. It also checks whether a financial movement
' category appears in the requisition projection parameters. Writes go through an upsert: a row is
' loaded by its full key, then altered if it was found and inserted if not. Deletes work either on
' one record or on every installment of a requisition. Each method rethrows any exception
' unchanged, so callers see a false Sucesso only in the object's initial state and never in a
' returned result.
Option Explicit On
Option Strict On
Option Compare Binary

Imports System.Transactions
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers
Imports Infra = Talledex.UAU.DAL.Base.Services.Log
Imports System.Drawing.Drawing2D
Imports UAUADODB
Imports Newtonsoft.Json
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Aspose.Cells

Partial Public Class GerProjecao


#Region " Métodos - Repositorio - RequisiçãoProjecao (Valores a projetar de empenho) "

    ''' <summary>
    ''' Consulta que verifica qual rubrica contém vínculo com tipo de origem.
    ''' Deverá ganhar uma valorização para a posição do código/cod container.
    ''' </summary>
    Public Function PossuiVinculoCatMovFinancParametrosProjecaoRequisicao(ByVal codCatMovFinanc As String) As Boolean
        Dim repParamProjecao As New RequisicaoParametrosProjecao
        Try
            With repParamProjecao
                ' The category code is bound as a query parameter rather than placed in the query
                ' text.
                .Where.CategMovFin_rpp.Value = codCatMovFinanc
                .Where.CategMovFin_rpp.UseParameter = True
                .Query.Load("AND")

                ' Any matching parameter row counts as a link, so one row or many give the same
                ' True.
                If .RowCount > 0 Then
                    Return True
                End If

                Return False
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarRequisicaoProjecaoPorChave(ByVal codigoEmpresa As Integer, codigoObra As String, numeroRequisicao As Integer, numeroParcela As Integer) As RequisicaoProjecao
        Dim repRequisicaoProjecao As New RequisicaoProjecao

        Try
            'Request 64907 - Necessário para consulta em COML355 e COML347
            With repRequisicaoProjecao
                ' The key is passed as company, installment, requisition, site, which differs from
                ' this method's own argument order. A company code outside the Int16 range makes
                ' CType throw OverflowException.
                .LoadByPrimaryKey(CType(codigoEmpresa, Int16), numeroParcela, numeroRequisicao, codigoObra)
            End With

            Return repRequisicaoProjecao
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function GravarRequisicaoProjecao(ByVal Info As RequisicaoProjecaoInfo) As ResultadoExecucao
        Dim rep As New RequisicaoProjecao
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = False
            ' Using the key lookup lets the same call serve both new and existing installments, so
            ' callers do not need to check first.
            rep = ConsultarRequisicaoProjecaoPorChave(Info.Empresa_ReqProj, Info.Obra_ReqProj, Info.NumPedReq_ReqProj, Info.NumParc_ReqProj)
            'Request 64907 - Necessário para consulta em COML355 e COML347
            If rep.RowCount > 0 Then
                ' RowCount greater than zero means the key already exists, so the row is updated
                ' instead of duplicated.
                rep.Alter(Info)
            Else
                rep.Insert(Info)
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExcluirRequisicaoProjecao(ByVal Info As RequisicaoProjecaoInfo) As ResultadoExecucao
        Try
            Dim rep As New RequisicaoProjecao
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = False
            rep.Delete(Info)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' With no installment filter, every installment of the requisition is returned, for example
    ''' installments 1 to 3 of requisition 10.
    ''' </summary>
    Public Function ConsultarRequisicaoProjecao(ByVal codigoEmpresa As Integer, codigoObra As String, numPedReq As Integer) As RequisicaoProjecao
        Dim repRequisicaoProjecao As New RequisicaoProjecao

        Try
            'Request 64907 - Necessário para consulta em COML355 e COML347
            With repRequisicaoProjecao.Where
                .Empresa_ReqProj.Value = codigoEmpresa
                ' Only the site code is sent as a parameter; the numeric company and requisition
                ' values are written into the query directly.
                .Empresa_ReqProj.UseParameter = False
                .Obra_ReqProj.Value = codigoObra
                .Obra_ReqProj.UseParameter = True
                .NumPedReq_ReqProj.Value = numPedReq
                .NumPedReq_ReqProj.UseParameter = False
            End With
            repRequisicaoProjecao.Query.Load("AND")

            Return repRequisicaoProjecao
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ExcluirRequisicaoProjecaoPorEmpresa(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numPedReq As Integer) As ResultadoExecucao
        Dim rep As New RequisicaoProjecao
        Dim result As New ResultadoExecucao : result.Sucesso = False
        Try

            'Request 64907 - Necessário para consulta em COML355 e COML347
            With rep
                .Where.Empresa_ReqProj.Value = codEmpresa
                .Where.Obra_ReqProj.Value = codObra
                .Where.NumPedReq_ReqProj.Value = numPedReq
                ' The delete covers every installment that matches company, site and requisition,
                ' not a single row.
                .Query.DeleteFromQuery("AND")
                result.Sucesso = True
                Return result
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
