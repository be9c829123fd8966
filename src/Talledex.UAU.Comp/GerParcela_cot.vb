' Wraps reads, writes and deletes of quotation instalment rows (Parcela_cot) and simulation
' instalment configuration rows (ParcCotConf), exposing them to COM clients. Each method creates
' its own repository instance, so no database state is shared between calls. DeletaParcela and
' ConsultaParcelasRetornaRecordset treat -1 as "do not filter on this field".
' RetornaSomaValorParcelaCot builds on ConsultarParcelaCot, and MontarInsertParcelaCot returns SQL
' text without running it. RetornarDadosParcelaAGerar is the only method that keeps state between
' calls: it filters a source array by delivery, reads notes through GerSimulacao and gathers the
' rows in an instance list.
Option Explicit On

Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' ComClass exposes the public methods of this class to COM callers, which is why the results are
''' plain recordsets, lists and Booleans.
''' </summary>
<ComClass()> _
Public Class GerParcela_cot

    ''' <summary>
    ''' This list lives as long as the instance. RetornarDadosParcelaAGerar empties it first, so each
    ''' call returns only the rows of its own delivery.
    ''' </summary>
    Private _dadosProcessoAGerarPorEntregaEParcela As New List(Of DadosProcessoAGerarPorEntregaEParcela)

    ''' <summary>
    ''' One row produced by RetornarDadosParcelaAGerar. Delivery comes from source column 49,
    ''' instalment from 50, due date from 5, value from 4, distributed discount from 51 and freight
    ''' from 52. The two note fields come from the ParcCotConf lookup.
    ''' </summary>
    Public Class DadosProcessoAGerarPorEntregaEParcela

        Public Property entrega As Integer
        Public Property parcela As Integer
        Public Property frete As Boolean
        Public Property dataVencimento As DateTime
        Public Property valorParcela As Double
        Public Property descontoRateado As Double
        Public Property obsPgto As String
        Public Property obsEntrega As String

    End Class

    'Tag do Método ou Propriedade: <MPMOP> Insere "Parcela_cot" da Entidade Business Entity: <ROTULO-BE> em Banco de Dados. 
    'Tag do Método ou Propriedade: <MPMOD> Insere "Parcela_cot" da <ROTULO-BE` Business Entity> em Banco de Dados. 
    Public Sub InserirParcela(ByVal Info As Parcela_cotInfo)
        Try
            Dim Inst As New Parcela_cot
            ' Insert receives the whole Parcela_cotInfo. Any failure reaches the caller as an
            ' exception.
            Inst.Insert(Info)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    'Tag do Método ou Propriedade: <MPMOP> Deleta "Parcela_cot" da Entidade Business Entity: <ROTULO-BE> em Banco de Dados. 
    'Tag do Método ou Propriedade: <MPMOD> Deleta "Parcela_cot" da <ROTULO-BE` Business Entity> em Banco de Dados. 
    Public Function DeletaParcelaPorChave(ByVal intEmpresa As Integer, ByVal intForn As Integer, ByVal bytCondPagto As Byte, ByVal intNumCot As Integer, ByVal intNumEntrega As Integer, ByVal intParcela As Integer) As Boolean
        Try
            Dim Inst As New Parcela_cot
            ' The repository key order differs from this method's parameter order: supplier,
            ' payment condition, company, quotation, delivery, instalment. Company and instalment
            ' are narrowed to Short, so a value outside the Short range throws before Delete runs.
            ' The method never returns False, because every failure is rethrown.
            Inst.Delete(intForn, bytCondPagto, CShort(intEmpresa), intNumCot, intNumEntrega, CShort(intParcela))
            Return True
        Catch ex As Exception
            Throw ex
        End Try


    End Function


    Public Sub DeletarParcelaCotPorSimulacao(empresa As Short, cotacao As Integer, simulacao As Integer)
        Dim instParcCotConf As New ParcCotConf
        Try
            ' Removes every ParcCotConf row of one simulation of a quotation, across all suppliers
            ' and payment conditions. The three numbers are written directly into the statement
            ' text.
            instParcCotConf.ExecuteSql($" DELETE FROM ParcCotConf Where Empresa_parc = {empresa} AND NumCot_parc = {cotacao} AND NumSimu_parc = {simulacao} ")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ConsultarItensParcelaPorChave(ByVal intEmpresa As Integer, ByVal intNumParc As Integer, ByVal intCotacao As Integer, ByVal bytCondPagto As Byte, ByVal intForn As Integer, ByVal intNumEnt As Integer) As Parcela_cot
        Try
            Dim Inst As New Parcela_cot
            ' Key order matches DeletaParcelaPorChave. The loaded instance is returned as is, so
            ' the caller reads the row's values from it.
            Inst.LoadByPrimaryKey(intForn, bytCondPagto, CShort(intEmpresa), intCotacao, intNumEnt, CShort(intNumParc))
            Return Inst
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Tag do Método ou Propriedade: <MPMOP> Deleta "Parcela_cot" da Entidade Business Entity: <ROTULO-BE> em Banco de Dados. 
    'Tag do Método ou Propriedade: <MPMOD> Deleta "Parcela_cot" da <ROTULO-BE` Business Entity> em Banco de Dados. 
    Public Function DeletaParcela(
         ByVal intEmpresa As Integer,
         Optional ByVal intForn As Integer = -1,
         Optional ByVal intCondPagto As Integer = -1,
         Optional ByVal intNumCot As Integer = -1,
         Optional ByVal intNumEntrega As Integer = -1,
         Optional ByVal intParcela As Integer = -1
    ) As Boolean

        Try
            Dim strSQL As String
            Dim strWhere As String
            Dim inst As New Parcela_cot
            ' The company is always part of the filter. Each optional argument left at -1 drops
            ' its condition. For example, DeletaParcela(1, intNumCot:=50) runs "DELETE FROM
            ' Parcela_cot WHERE Empresa_parc = 1 AND NumCot_parc = 50". That removes every
            ' supplier, condition, delivery and instalment of quotation 50.
            strWhere = " WHERE Empresa_parc = " & intEmpresa
            If intForn <> -1 Then
                strWhere = strWhere & " AND CodForn_parc = " & intForn
            End If
            If intCondPagto <> -1 Then
                strWhere = strWhere & " AND CondPag_parc = " & intCondPagto
            End If
            If intParcela <> -1 Then
                strWhere = strWhere & " AND Parcela_parc = " & intParcela
            End If
            If intNumCot <> -1 Then
                strWhere = strWhere & " AND NumCot_parc = " & intNumCot
            End If
            If intNumEntrega <> -1 Then
                strWhere = strWhere & " AND NumEnt_parc = " & intNumEntrega
            End If
            strSQL = " DELETE FROM Parcela_cot " & strWhere
            inst.ExecuteSql(strSQL)
            Return True
        Catch ex As Exception
            ' Unlike the other methods here, a failure is reported as False rather than thrown, so
            ' callers must check the result.
            Return False
        End Try


    End Function
    'Tag do Método ou Propriedade: <MPMOP> Atualiza "Parcela_cot" da Entidade Business Entity: <ROTULO-BE> em Banco de Dados. 
    'Tag do Método ou Propriedade: <MPMOD> Atualiza "Parcela_cot" da <ROTULO-BE` Business Entity> em Banco de Dados. 
    Public Sub AtualizaItemParcela(ByVal Info As Parcela_cotInfo)
        Try
            Dim Inst As New Parcela_cot
            ' Alter writes the values held in Info to the row that Info identifies.
            Inst.Alter(Info)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    '''<summary>
    '''Pesquisar "Parcela_cot" da Entidade Business Entity: <ROTULO-BE> em Banco de Dados. 
    ''' </summary>
    ''' <param name="SinalCondPagto">Equal | Greater | GreaterOrEqual | Less | LessOrEqual | NotEqual</param>
    ''' <param name="SinalNumCot">Equal | Greater | GreaterOrEqual | Less | LessOrEqual | NotEqual</param>
    ''' <param name="SinalNumEntrega">Equal | Greater | GreaterOrEqual | Less | LessOrEqual | NotEqual</param>
    ''' <param name="SinalNumParc">Equal | Greater | GreaterOrEqual | Less | LessOrEqual | NotEqual</param>
    Public Function ConsultaParcelasRetornaRecordset(ByVal intEmpresa As Integer,
                                                     Optional ByVal intForn As Integer = -1,
                                                     Optional ByVal intCondPagto As Integer = -1,
                                                     Optional ByVal SinalCondPagto As WhereParameter.Operand = WhereParameter.Operand.Equal,
                                                     Optional ByVal intNumCot As Integer = -1,
                                                     Optional ByVal SinalNumCot As WhereParameter.Operand = WhereParameter.Operand.Equal,
                                                     Optional ByVal intNumEntrega As Integer = -1,
                                                     Optional ByVal SinalNumEntrega As WhereParameter.Operand = WhereParameter.Operand.Equal,
                                                     Optional ByVal intParcela As Integer = -1,
                                                     Optional ByVal SinalNumParc As WhereParameter.Operand = WhereParameter.Operand.Equal) As Recordset

        Try
            Dim Inst As New Parcela_cot
            ' Here even the company is optional: -1 leaves it out, so a call with every argument
            ' at -1 loads the whole table.
            If intEmpresa <> -1 Then
                Inst.Where.Empresa_parc.Value = intEmpresa
            End If
            If intForn <> -1 Then
                Inst.Where.CodForn_parc.Value = intForn
            End If
            If intCondPagto <> -1 Then
                ' Payment condition, quotation, instalment and delivery take the caller's
                ' comparison operator. Supplier is set without one.
                Inst.Where.CondPag_parc.Operator = SinalCondPagto
                Inst.Where.CondPag_parc.Value = intCondPagto
            End If
            If intNumCot <> -1 Then
                Inst.Where.NumCot_parc.Operator = SinalNumCot
                Inst.Where.NumCot_parc.Value = intNumCot
            End If
            If intParcela <> -1 Then
                Inst.Where.Parcela_parc.Operator = SinalNumParc
                Inst.Where.Parcela_parc.Value = intParcela
            End If
            ' Example: intNumEntrega = 2 with SinalNumEntrega = GreaterOrEqual keeps only rows
            ' whose delivery number is 2 or higher.
            If intNumEntrega <> -1 Then
                Inst.Where.NumEnt_parc.Operator = SinalNumEntrega
                Inst.Where.NumEnt_parc.Value = intNumEntrega
            End If
            ' Rows come back sorted by delivery and then by instalment, so consumers can read the
            ' instalments of each delivery in order.
            Inst.Query.AddOrderBy(Talledex.UAU.Repositorio.Parcela_cot.ColumnNames.NumEnt_parc, WhereParameter.Dir.ASC)
            Inst.Query.AddOrderBy(Talledex.UAU.Repositorio.Parcela_cot.ColumnNames.Parcela_parc, WhereParameter.Dir.ASC)
            ' Load("AND") joins every condition set above with AND.
            Inst.Query.Load("AND")
            Return Inst.DefaultView
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function ConsultarParcelaCot(ByVal infoParcelaCot As Parcela_cotInfo, ByVal blnOrderBy As Boolean, ByVal blnGroupBy As Boolean) As Parcela_cot
        Try
            Dim instPC As New Parcela_cot
            With instPC
                ' All five key fields are always applied with equality, with no -1 skipping.
                ' Instalment is not filtered, so every instalment of that delivery is returned.
                .Where.Empresa_parc.Value = infoParcelaCot.Empresa_parc
                .Where.NumCot_parc.Value = infoParcelaCot.NumCot_parc
                .Where.CondPag_parc.Value = infoParcelaCot.CondPag_parc
                .Where.CodForn_parc.Value = infoParcelaCot.CodForn_parc
                .Where.NumEnt_parc.Value = infoParcelaCot.NumEnt_parc
                ' When ordering is requested, rows are sorted by instalment, then due date, then
                ' value.
                If blnOrderBy Then
                    .Query.AddOrderBy(Parcela_cot.ColumnNames.Parcela_parc, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(Parcela_cot.ColumnNames.Dtvenc_parc, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(Parcela_cot.ColumnNames.Valorvenc_parc, WhereParameter.Dir.ASC)
                End If
                If blnGroupBy Then
                    ' Grouping adds only NumEnt_parc as a GROUP BY column.
                    .Query.AddGroupBy(Parcela_cot.ColumnNames.NumEnt_parc)
                End If
                .Query.Load("AND")
            End With
            Return instPC
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function RetornaSomaValorParcelaCot(ByVal infoParcelaCot As Parcela_cotInfo) As Double

        Try
            Dim instParcelaCot As New Parcela_cot
            ' Loads every instalment of the delivery identified by the info key, with no ordering
            ' or grouping.
            instParcelaCot = ConsultarParcelaCot(infoParcelaCot, False, False)
            Dim dblSoma As Double = 0
            ' Adds the current row's Valorvenc_parc and moves on until EOF. With no rows the
            ' result is 0. Example: instalments of 100.50 and 200.25 give 300.75.
            While Not instParcelaCot.DefaultView.EOF
                dblSoma += instParcelaCot.Valorvenc_parc
                instParcelaCot.DefaultView.MoveNext()
            End While
            Return dblSoma
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Sub InserirParcCotConf(ByVal Info As ParcCotConfInfo)
        Try
            Dim Inst As New ParcCotConf
            ' Insert receives the whole ParcCotConfInfo. Any failure reaches the caller as an
            ' exception.
            Inst.Insert(Info)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function ConsultarParcelaSimulaoPorFornecedor(empresa As Integer, cotacao As Integer,
                                                         numSimulacao As Integer, fornecedor As Integer) As Parcela_cot
        Try
            ' The query spreads a supplier's simulated total evenly over the instalments stored
            ' for that quotation, payment condition and supplier. It returns due date, instalment
            ' number and the computed Valorvenc_parc.
            Dim strSql As New StringBuilder
            Dim instPC As New Parcela_cot
            With strSql
                .Append("SELECT Dtvenc_parc,Parcela_parc, ")

                .Append("CASE  ")
                ' Example: a Total of 1000 over 3 instalments gives 333.33 each. Their sum is
                ' 999.99, and the leftover cent is not placed on any instalment. A zero count
                ' yields 0 instead of a division.
                .Append("WHEN QtdeParc > 0 THEN ROUND(Total / QtdeParc, 2) ")
                .Append("ELSE 0 ")
                .Append("END     Valorvenc_parc ")
                .Append("FROM   ( ")

                .Append("SELECT Empresa_Sml, ")
                .Append("( ")
                .Append("    ( ")
                .Append("        SUM( ")
                .Append("            ROUND( ")
                ' Each item's quantity and price are rounded to the quotation's decimal places,
                ' and the product is rounded to 2 places before summing.
                .Append("                ROUND(QtdeSimu_Sim, CasaDecQtde_Cot) * ROUND(Preco_Sim, CasaDecPreco_Cot), ")
                .Append("                2 ")
                .Append("            ) ")
                ' Freight and discount sit outside the SUM and are part of the GROUP BY, so each
                ' is applied once per group rather than once per item.
                .Append("        ) + COALESCE(Transporte.Valor_Trans, 0) ")
                .Append("    ) - COALESCE(Desconto_DescCot, 0) ")
                .Append(")  AS Total, ")

                .Append("Parcela_parc, ")
                .Append("Dtvenc_parc, ")
                .Append("COALESCE( ")
                ' The window COUNT runs after the inner GROUP BY, so it counts the grouped rows,
                ' one per instalment and due date, of each company, quotation, condition and
                ' supplier. When no instalments exist, the single group with a null instalment
                ' gets a count of 1 and receives the whole Total.
                .Append("    COUNT(*) OVER( ")
                .Append("        PARTITION BY Empresa_Sml, ")
                .Append("        NumCot_sml, ")
                .Append("        Condicao_sim, ")
                .Append("        CodForn_Sim ")
                .Append("    ), ")
                .Append("    0 ")
                .Append(")  AS QtdeParc ")

                .Append("FROM   Simulacoes ")
                .Append("INNER JOIN ItensSimulados ")
                .Append("    ON  Simulacoes.Empresa_sml = ItensSimulados.Empresa_Sim ")
                .Append("    AND Simulacoes.NumCot_sml = ItensSimulados.Cotacao_Sim ")
                .Append("    AND Simulacoes.Numero_sml = ItensSimulados.NumSimu_Sim ")
                .Append("INNER JOIN Cotacao ")
                .Append("    ON  Empresa_Sim = Empresa_cot ")
                .Append("    AND Cotacao_Sim = Num_cot ")

                .Append("LEFT JOIN Transporte ")
                .Append("    ON  ItensSimulados.Empresa_Sim = Transporte.Empresa_trans ")
                .Append("    AND ItensSimulados.CodForn_Sim = Transporte.CodForn_trans ")
                .Append("    AND ItensSimulados.Cotacao_Sim = Transporte.NumCot_trans ")
                .Append("    AND itensSimulados.Condicao_Sim = Transporte.CondPag_trans ")
                .Append("LEFT JOIN DescCotacao ")
                .Append("    ON  Empresa_DescCot = ItensSimulados.Empresa_Sim ")
                .Append("    AND CodForn_DescCot = ItensSimulados.CodForn_Sim ")
                .Append("    AND NumCot_DescCot = ItensSimulados.Cotacao_Sim ")
                .Append("    AND NumSim_DescCot = ItensSimulados.NumSimu_Sim ")
                .Append("    AND Condicao_DescCot = ItensSimulados.Condicao_sim ")

                ' The subquery leaves out the delivery number, so an instalment with the same
                ' number and due date across several deliveries collapses into one row. Every item
                ' joins to every instalment, and grouping by instalment then puts the full item
                ' set in each group.
                .Append("LEFT JOIN (SELECT Empresa_parc, NumCot_parc, CondPag_parc, CodForn_parc, Parcela_parc, Dtvenc_parc ")
                .Append("            FROM Parcela_cot ")
                .Append("            GROUP BY Empresa_parc, NumCot_parc, CondPag_parc, CodForn_parc, Parcela_parc, Dtvenc_parc) AS Parcelas ")
                .Append("    ON  Parcelas.Empresa_parc = ItensSimulados.Empresa_Sim ")
                .Append("    AND Parcelas.NumCot_parc = ItensSimulados.Cotacao_Sim ")
                .Append("    AND Parcelas.CondPag_parc = ItensSimulados.Condicao_sim ")
                .Append("    AND Parcelas.CodForn_parc = ItensSimulados.CodForn_Sim ")

                ' Items are filtered by company, quotation, simulation and supplier. Instalments
                ' join only by company, quotation, condition and supplier, not by simulation.
                .Append($"WHERE  ItensSimulados.Empresa_Sim = {empresa} ")
                .Append($"AND ItensSimulados.Cotacao_Sim = {cotacao} ")
                .Append($"AND ItensSimulados.NumSimu_Sim = {numSimulacao} ")
                .Append($"AND ItensSimulados.CodForn_Sim = {fornecedor} ")
                .Append("GROUP BY Empresa_Sml, ItensSimulados.CodForn_Sim,ItensSimulados.Condicao_Sim,Transporte.Valor_trans, ")
                .Append("         NumCot_sml, Desconto_DescCot, Numero_sml, Parcela_parc,Dtvenc_parc ")

                .Append(")    AS Tabela ")

                .Append("ORDER BY Parcela_parc, Dtvenc_parc ")
            End With
            ' loadDefaultView runs the assembled text, and the returned instance exposes the outer
            ' query's three columns.
            instPC.loadDefaultView(strSql.ToString())
            Return instPC
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function MontarInsertParcelaCot(oParcelaCotInfo As Parcela_cotInfo) As String
        Dim strSQL As New StringBuilder
        Try
            ' Only builds the statement, and the caller decides when to run it. Str always uses a
            ' period as the decimal separator whatever the culture, and it prefixes positive
            ' numbers with a space. For example, 1234.5 becomes " 1234.5", which the SQL accepts.
            ' The due date is formatted by MetodosGerais.FormatarDataBD.
            strSQL.Append($"INSERT INTO Parcela_cot (Empresa_parc,NumCot_parc,CondPag_parc,CodForn_parc,Parcela_parc,Dtvenc_parc,Valorvenc_parc,NumEnt_parc)
		                           VALUES ({oParcelaCotInfo.Empresa_parc},
                                         {oParcelaCotInfo.NumCot_parc},
                                         {oParcelaCotInfo.CondPag_parc},
                                         {oParcelaCotInfo.CodForn_parc},
                                         {oParcelaCotInfo.Parcela_parc},
                                         {MetodosGerais.FormatarDataBD(oParcelaCotInfo.Dtvenc_parc, False)},
                                         {Str(oParcelaCotInfo.Valorvenc_parc)},
                                         {oParcelaCotInfo.NumEnt_parc})")
            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarDadosParcelaAGerar(parcelasOrigem As Object, entrega As Integer) As List(Of DadosProcessoAGerarPorEntregaEParcela)
        Dim instParcCotConf As New ParcCotConf
        Dim instgerSimula As New GerSimulacao
        Try
            _dadosProcessoAGerarPorEntregaEParcela.Clear()
            ' parcelasOrigem is late bound. Rows are read from index 0 to the bound its
            ' UpperBound(1) reports, and each row is addressed by its first index and a fixed
            ' column number.
            For itemPrcela As Integer = 0 To parcelasOrigem.UpperBound(1)
                ' Only rows whose column 49 equals the requested delivery are kept. Other rows are
                ' skipped without any lookup.
                If parcelasOrigem(itemPrcela, 49) = entrega Then
                    ' One lookup runs per kept row, passing columns 1, 2 (as text), 39, 40 and 16,
                    ' then the instalment (50) and the delivery (49).
                    instParcCotConf = instgerSimula.ConsultarParcCotComComentFornCot(CInt(parcelasOrigem(itemPrcela, 1)),
                                                                                       CStr(parcelasOrigem(itemPrcela, 2)),
                                                                                       CInt(parcelasOrigem(itemPrcela, 39)),
                                                                                       CInt(parcelasOrigem(itemPrcela, 40)),
                                                                                       CInt(parcelasOrigem(itemPrcela, 16)),
                                                                                       CInt(parcelasOrigem(itemPrcela, 50)),
                                                                                       CInt(parcelasOrigem(itemPrcela, 49)))
                    ' The notes are declared for each row. When a row's lookup finds nothing, that
                    ' row's notes stay empty.
                    Dim obsPgto As String = ""
                    Dim obsEntrega As String = ""
                    ' The notes are read only when the lookup returned at least one row.
                    If instParcCotConf.RowCount > 0 Then
                        obsPgto = instParcCotConf.GetColumn(ParcCotConf.ColumnNames.ObsPgto_cfc)
                        obsEntrega = instParcCotConf.GetColumn(ParcCotConf.ColumnNames.ObsEntrega_cfc)
                    End If
                    With _dadosProcessoAGerarPorEntregaEParcela
                        ' Values from the array are converted implicitly, except the due date,
                        ' which goes through CDate. Freight is False only when column 52 holds
                        ' exactly "Não". Any other value, including an empty one, gives True.
                        .Add(New DadosProcessoAGerarPorEntregaEParcela With {
                        .entrega = parcelasOrigem(itemPrcela, 49),
                        .parcela = parcelasOrigem(itemPrcela, 50),
                        .frete = If(parcelasOrigem(itemPrcela, 52) = "Não", False, True),
                        .dataVencimento = CDate(parcelasOrigem(itemPrcela, 5)),
                        .valorParcela = parcelasOrigem(itemPrcela, 4),
                        .descontoRateado = parcelasOrigem(itemPrcela, 51),
                        .obsPgto = obsPgto,
                        .obsEntrega = obsEntrega
                        })
                    End With
                End If

            Next
            ' ToList hands back a new list, so the Clear at the start of the next call does not
            ' empty what an earlier caller received.
            Return _dadosProcessoAGerarPorEntregaEParcela.ToList()
        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
