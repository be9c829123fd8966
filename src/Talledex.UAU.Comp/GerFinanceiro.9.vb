' Reads financial data for processes by building SQL as text and loading it into repository
' objects. BuscaNumeroDaParcela works out the next installment number of a process from the
' highest number already in use. PreencherTipoEmissao builds the list of issue types and, when
' asked, adds one bordero entry per work the user has. ConsultarTributoVincProcPorParcela loads
' the taxes linked to one installment. Each method rethrows any failure unchanged.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Dal.Interfaces.Infra
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Repositorio
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp.Financeiro.Models

Partial Public Class GerFinanceiro

#Region " ConsultarNumeroParcela "

    Public Function BuscaNumeroDaParcela(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer,
                                     ByVal medicao As Integer, ByVal contrato As Integer, ByVal ordemCompra As Integer,
                                     ByVal consultarSomenteParcProc As Boolean) As Integer


        Dim sbQuery = New StringBuilder()
        Dim parcProc = New Parc_Proc
        ' Single quotes are doubled so the work code stays inside its SQL literal. Nothing is
        ' passed on as it is, and String.Format writes it as empty text, giving ''.
        Dim obraSql = If(obra Is Nothing, obra, obra.Replace("'", "''"))
        Try

            ' The outer MAX takes the largest of each source's maximum. COALESCE turns the case
            ' where all are NULL into 0, so a process with no installments gets 1. If the highest
            ' numbers found are 3 and 5, the result is 6.
            sbQuery.Append(String.Format(" SELECT COALESCE(MAX(Parcelas.NumParc), 0) + 1 AS NumParc
                            FROM (SELECT MAX(NumParc_Proc) AS NumParc
                                    FROM Parc_Proc
                                   WHERE Empresa_proc = {0}
                                     AND Obra_Proc = '{1}'
                                     AND Num_Proc = {2}", empresa, obraSql, processo))

            ' When the flag is false, three more sources also count: installments in paid
            ' accounts, measurement installments and the purchase order's history. Measurement
            ' installments are matched on medicao and contrato, not on the work. The new number
            ' then clashes with none of these sources.
            If Not consultarSomenteParcProc Then
                sbQuery.Append(String.Format("UNION SELECT MAX(NumParc_Pag) AS NumParc
                                        FROM ContasPagas
                                       WHERE Empresa_Pag = {0}
                                         AND ObraProc_Pag = '{1}'
                                         AND NumProc_Pag = {2} 
                                UNION SELECT MAX(NumParc_Proc) AS NumParc
                                        FROM ParcProcMedicao
                                       WHERE Empresa_proc = {3}
                                         AND Num_Proc = {4}
                                         AND CodMed_Proc = {5}
                                         AND Contrato_Proc = {6} 
                                UNION SELECT MAX(NumParc_Hpro) AS  NumParc
                                        FROM HistoricoProcesso
                                       WHERE Empresa_Hpro = {7}
                                         AND Obra_Hpro = '{8}'
                                         AND NumProc_Hpro = {9}
                                         AND NumOc_Hpro = {10}) AS Parcelas", empresa, obraSql, processo, empresa, processo _
                                         , medicao, contrato, empresa, obraSql, processo, ordemCompra))
            Else
                ' Only the Parc_Proc subquery is kept, and this closes its derived table.
                sbQuery.Append(") AS Parcelas")
            End If

            parcProc.loadDefaultView(sbQuery.ToString())
            ' The aggregate query always returns exactly one row, so the column is read straight
            ' from the loaded view.
            Dim numParcela = CInt(parcProc.GetColumn("NumParc"))
            'Retorna o número da Parcela
            Return numParcela
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function PreencherTipoEmissao(ByVal empresa As Short, ByVal usuario As String, ByVal listarBorderos As Boolean) As String()
        Dim dados = New List(Of String)()
        Dim ObrUsr = New ObrUsr()
        Try
            ' These three options always come first, in this order, ahead of any bordero entries.
            dados.Add("Débito Eletrônico")
            dados.Add("Débito C/C")
            dados.Add("Cheque Avulso")
            If listarBorderos Then
                dados.Add("Borderô Banco")
                With ObrUsr
                    .Joins.Add("Obras", JoinParameter.enumJoinType.Inner)
                    .Joins("Obras").Emp_uo.JoinColumn = "Empresa_obr"
                    .Joins("Obras").Obr_uo.JoinColumn = "Cod_obr"
                    .Where.Usr_uo.Value = usuario
                    .Where.Emp_uo.Value = empresa
                    ' Only works whose Status_obr is 0, 1 or 3 are listed. Ordering by Obr_uo
                    ' returns the bordero entries in work-code order.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Status_obr", SqlDbType.TinyInt, WhereParameter.Operand.IN_, "0,1,3")
                    .Query.AddOrderBy("Obr_uo", WhereParameter.Dir.ASC)
                    .Query.Load("AND")
                    ' Each loaded row adds one entry built from its work code, in the form
                    ' "Borderô - " followed by the code.
                    While Not .DefaultView.EOF
                        dados.Add("Borderô - " & .Obr_uo)
                        .MoveNext()
                    End While
                End With
            End If


            Return dados.ToArray()
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "TributoVincProc"
    Public Function ConsultarTributoVincProcPorParcela(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer,
                                                        ByVal parcela As Integer) As UAU.Repositorio.TributoVincProc

        Dim objTributo As New UAU.Repositorio.TributoVincProc
        Dim sbQuery As New StringBuilder()

        Try
            ' The SQL text comes from MontaConsultaTributoVincProc for this single installment and
            ' is loaded as it is.
            sbQuery.Append(MontaConsultaTributoVincProc(empresa, obra, processo, parcela))
            objTributo.loadDefaultView(sbQuery.ToString())
            Return objTributo

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
