' These GerDistrato methods query VendaDistrato rows keyed by company, project, sale number and
' history number. The first two fill the VendaDistrato entity's Where filters, request
' MAX(Num_vdd) under the alias NumeroDistrato and load with "AND". One turns that maximum into the
' next number; the other limits rows to StatusAprov_vdd = 0 to decide approval.
' ValidaUltimoAditivo builds its own SQL joined to VendaHist, runs it through ExecuteSql and
' closes the recordset in Finally. Each call creates its own entity, so no filter state carries
' between calls.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

Namespace Gerenciadores
Partial Public Class GerDistrato
    ''' <summary>
    ''' Retorna o próximo número de distrato
    ''' </summary>
    ''' <param name="Empresa">Código da empresa do distrato</param>
    ''' <param name="Obra">Código da obra do distrato</param>
    ''' <param name="NumeroVenda">Número da venda do distrato</param>
    ''' <param name="NumeroHistorico">Número do histórico do distrato</param>
    ''' <returns>Retorna o proximo numero de distrato (MAX(Num_vdd)+1) para 
    ''' o empresa, obra, e histórico informado. Caso não exista ainda um distrato 
    ''' para o empresa, obra, e histórico informado retornará 1 (um)</returns>
    Public Function ProximoNumeroDistrato(ByVal Empresa As Int16,
                                          ByVal Obra As String,
                                          ByVal NumeroVenda As Integer,
                                          ByVal NumeroHistorico As Integer) As Int16
        ' A new entity per call keeps these Where and Aggregate settings from reaching any other
        ' query.
        Dim businessEntDistrato As New VendaDistrato
        Dim MaxDistrato As Int16
        Try
            businessEntDistrato.Where.Empresa_vdd.Value = Empresa
            businessEntDistrato.Where.Obra_vdd.Value = Obra
            businessEntDistrato.Where.NumVend_vdd.Value = NumeroVenda
            businessEntDistrato.Where.NumVhist_vdd.Value = NumeroHistorico
            ' The MAX aggregate with an alias lets GetColumn read the result under the name
            ' NumeroDistrato rather than Num_vdd.
            businessEntDistrato.Aggregate.Num_vdd.Function = AggregateParameter.Func.Max
            businessEntDistrato.Aggregate.Num_vdd.Alias = "NumeroDistrato"

            ' Passing "AND" makes all four Where values apply together, so the maximum covers only
            ' one sale history.
            businessEntDistrato.Query.Load("AND")
            ' When the load returns no row or a null MAX, numbering starts at 1 for this company,
            ' project, sale and history.
            If Not businessEntDistrato.DefaultView.EOF AndAlso Not IsDBNull(businessEntDistrato.GetColumn("NumeroDistrato")) Then
                ' The stored maximum plus one is the next number: a MAX of 4 gives 5. A MAX of
                ' 32767 gives 32768, which is outside Int16, so CShort throws OverflowException.
                MaxDistrato = CShort(businessEntDistrato.GetColumn("NumeroDistrato") + 1)
            Else
                MaxDistrato = 1
            End If

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its stack trace, so
            ' this Catch adds nothing beyond that.
            Throw
        End Try
        ' MaxDistrato is reached only after one of the two branches has set it, because every
        ' exception is rethrown.
        Return MaxDistrato
    End Function
    ''' <summary>
    ''' Retorna se todos distratos para o histório informados estão aprovados
    ''' </summary>
    ''' <param name="Empresa">Código da empresa do distrato</param>
    ''' <param name="Obra">Código da obra do distrato</param>
    ''' <param name="NumeroVenda">Número da venda do distrato</param>
    ''' <param name="NumeroHistorico">Número do histórico do distrato</param>
    ''' <returns>Retorna True se não houver distrato não aprovado para a empresa, obra, venda e histórico informados</returns>
    Public Function TodosDistratosAprovados(ByVal Empresa As Int16,
                                            ByVal Obra As String,
                                            ByVal NumeroVenda As Integer,
                                            ByVal NumeroHistorico As Integer) As Boolean
        Dim businessEntDistrato As New VendaDistrato
        Try
            businessEntDistrato.Where.Empresa_vdd.Value = Empresa
            businessEntDistrato.Where.Obra_vdd.Value = Obra
            businessEntDistrato.Where.NumVend_vdd.Value = NumeroVenda
            businessEntDistrato.Where.NumVhist_vdd.Value = NumeroHistorico
            ' Only rows whose StatusAprov_vdd is 0 are kept, so the MAX below is over those rows
            ' alone.
            businessEntDistrato.Where.StatusAprov_vdd.Value = 0
            businessEntDistrato.Aggregate.Num_vdd.Function = AggregateParameter.Func.Max
            businessEntDistrato.Aggregate.Num_vdd.Alias = "NumeroDistrato"

            businessEntDistrato.Query.Load("AND")
            ' With no matching row the MAX is NULL and the result is True. Any matching row with a
            ' nonzero Num_vdd gives False. A stored Num_vdd of 0 also counts as True. Unlike
            ' ProximoNumeroDistrato, there is no EOF check before GetColumn.
            Return (IsDBNull(businessEntDistrato.GetColumn("NumeroDistrato")) OrElse businessEntDistrato.GetColumn("NumeroDistrato") = 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se naõ existe nenhum aditivo de distrato 
    ''' para os dados do distrato que está sendo excluido ou estornado
    ''' </summary>
    Public Function ValidaUltimoAditivo(
                                        ByVal empresa As Int16,
                                        ByVal obra As String,
                                        ByVal numeroVenda As Integer,
                                        ByVal numeroHistorico As Integer,
                                        ByVal numeroDistrato As Int16) As Boolean
        Dim rst As Recordset
        ' The entity gets no filters here; it serves only as the way to call ExecuteSql.
        Dim businessEntDistrato As New VendaDistrato

        Dim sql As String
        ' The outer WHERE picks one distrato row through its VendaHist row. If that row has
        ' TipoAditivo_vdd 0, QtDistrato counts every other distrato of the same sale history.
        ' Otherwise it counts other rows with TipoAditivo_vdd 1, but only when this row's Num_vdd
        ' is below the history's MAX. With rows 1 (type 0), 2 and 3 (type 1): checking 3 gives 0
        ' because 3 < 3 fails; checking 2 counts row 3 and gives 1; checking 1 counts rows 2 and 3
        ' and gives 2. A null obra becomes an empty string, and single quotes in it are doubled
        ' before it goes into the text. The numeric arguments are formatted straight into the SQL.
        sql = "SELECT CASE WHEN TipoAditivo_vdd = 0 THEN -- Contrato original  " & vbCrLf &
                 "                 ISNULL(  " & vbCrLf &
                 "                     (  " & vbCrLf &
                 "                         SELECT COUNT(1)  " & vbCrLf &
                 "                         FROM   VendaDistrato v  " & vbCrLf &
                 "                         WHERE  v.Empresa_vdd = VendaDistrato.Empresa_vdd  " & vbCrLf &
                 "                                AND v.Obra_vdd = VendaDistrato.Obra_vdd  " & vbCrLf &
                 "                                AND v.NumVend_vdd = VendaDistrato.NumVend_vdd  " & vbCrLf &
                 "                                AND v.NumVhist_vdd = VendaDistrato.NumVhist_vdd  " & vbCrLf &
                 "                                AND v.Num_vdd <> vendadistrato.Num_vdd  " & vbCrLf &
                 "                     ),  " & vbCrLf &
                 "                     0  " & vbCrLf &
                 "                 )  " & vbCrLf &
                 "            -- ADITIVO DE DISTRATO  " & vbCrLf &
                 "            ELSE ISNULL(  " & vbCrLf &
                 "                     (  " & vbCrLf &
                 "                         SELECT COUNT(1)  " & vbCrLf &
                 "                         FROM   VendaDistrato v  " & vbCrLf &
                 "                         WHERE  v.Empresa_vdd = VendaDistrato.Empresa_vdd  " & vbCrLf &
                 "                                AND v.Obra_vdd = VendaDistrato.Obra_vdd  " & vbCrLf &
                 "                                AND v.NumVend_vdd = VendaDistrato.NumVend_vdd  " & vbCrLf &
                 "                                AND v.NumVhist_vdd = VendaDistrato.NumVhist_vdd  " & vbCrLf &
                 "                                AND v.Num_vdd <> vendadistrato.Num_vdd  " & vbCrLf &
                 "                                AND v.TipoAditivo_vdd = 1  " & vbCrLf &
                 "                                AND vendadistrato.Num_vdd < (  " & vbCrLf &
                 "                                        SELECT MAX(NUM_VDD)  " & vbCrLf &
                 "                                        FROM   VENDADISTRATO VD  " & vbCrLf &
                 "                                        WHERE  VD.Empresa_vdd = V.Empresa_vdd  " & vbCrLf &
                 "                                               AND VD.Obra_vdd = V.Obra_vdd  " & vbCrLf &
                 "                                               AND V.NumVend_vdd = VD.NumVend_vdd  " & vbCrLf &
                 "                                               AND V.NumVhist_vdd = VD.numVhist_vdd  " & vbCrLf &
                 "                                    )  " & vbCrLf &
                 "                     ),  " & vbCrLf &
                 "                     0  " & vbCrLf &
                 "                 )  " & vbCrLf &
                 "       END [QtDistrato]  " & vbCrLf &
                 "       --Empresa_vdd, Obra_vdd, NumVend_vdd, NumVhist_vdd, Num_vdd  " & vbCrLf &
                 "FROM   VendaDistrato  " & vbCrLf &
                 "       INNER JOIN VendaHist  " & vbCrLf &
                 "            ON  VendaDistrato.Empresa_vdd = VendaHist.Empresa_vhist  " & vbCrLf &
                 "            AND VendaDistrato.Obra_vdd = VendaHist.Obra_vhist  " & vbCrLf &
                 "            AND VendaDistrato.NumVend_vdd = VendaHist.NumVend_vhist  " & vbCrLf &
                 "            AND VendaDistrato.NumVhist_vdd = VendaHist.Num_vhist  " & vbCrLf &
                 String.Format(" WHERE  VendaHist.Empresa_vhist = {0}", empresa) & vbCrLf &
                 String.Format(" AND VendaHist.Obra_vhist = '{0}'  ", If(obra, String.Empty).Replace("'", "''")) & vbCrLf &
                 String.Format("       AND VendaHist.NumVend_vhist = {0}  ", numeroVenda) & vbCrLf &
                 String.Format("       AND VendaHist.Num_vhist = {0} ", numeroHistorico) & vbCrLf &
                 String.Format("       AND VendaDistrato.Num_vdd = {0}", numeroDistrato)


        ' ExecuteSql runs before the Try, so if it throws there is no recordset to close.
        rst = businessEntDistrato.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
        Try
            ' EOF means no distrato matched the five keys, which returns True. Otherwise True only
            ' when no later distrato or addendum was counted.
            Return rst.EOF OrElse rst.Fields("QtDistrato").Value = 0
        Finally
            ' Finally closes the recordset after the Return value is computed, and also when
            ' reading the field throws.
            rst.Close()
        End Try
    End Function


End Class
End Namespace
