' Private query helpers of GerBoleto that build SQL text against Boleto, RecebAuto,
' PropostaRecebAuto and related tables, run it, and return the rows as UAUADODB recordsets. Each
' method takes a boleto type that chooses between sale links (RecebAuto) and proposal links
' (PropostaRecebAuto, reached through PropostaParcela and PropostaVenda). The first finds boletos
' with no link row. The second finds older boletos on parcels that also have a boleto confirmed
' today by the given user. The third finds boletos whose due date is past a configured number of
' days. No state is kept between calls; each call builds a fresh StringBuilder and loader object
' and issues only SELECT statements.
Imports System.Linq

Imports UAU.Dal.Contracts

Imports Talledex.UAU.Infra.WcfHelpers

Imports Talledex.UAU.Interfaces.Infra.UsuarioLogon

Imports Talledex.UAU.Repositorio


Namespace Boletos
    Partial Public Class GerBoleto

#Region " Métodos Privados "

        ''' <summary>
        ''' Returns the SeuNum_Bol and Banco_Bol pair of each boleto that has no matching link row,
        ''' by appending one of three FROM/WHERE tails to a shared SELECT head. Each LEFT JOIN
        ''' followed by an IS NULL test on the joined key keeps only unmatched boletos. The match
        ''' needs both number and bank, so boleto 123 at bank 1 is still returned when the only link
        ''' row is 123 at bank 2.
        ''' </summary>
        Private Function ConsultarBoletoSemVinc(tipoBoleto As EnumeradoresBoleto.TipoBoleto) As UAUADODB.Recordset
            'SELECT SeuNum_Bol, Banco_Bol
            'FROM   Boleto
            '       LEFT JOIN RecebAuto
            '            ON  Boleto.SeuNum_Bol = RecebAuto.SeuNum_Rea
            '            AND Boleto.Banco_Bol  = RecebAuto.Banco_Rea
            '       LEFT JOIN PropostaRecebAuto
            '            ON Boleto.SeuNum_Bol  = PropostaRecebAuto.SeuNum_rea
            '            AND Boleto.Banco_Bol  = PropostaRecebAuto.Banco_Rea
            'WHERE  (RecebAuto.SeuNum_Rea Is Null AND PropostaRecebAuto.SeuNum_Rea Is Null)

            Dim strSQL As New System.Text.StringBuilder()
            ' This Boleto instance runs the SQL and, on the handled error, supplies its
            ' DefaultView as the result.
            Dim ogBoleto As New Boleto
            Try
                With strSQL
                    ' Only the two key columns are selected, so the result identifies boletos
                    ' without carrying their other data.
                    .Append("SELECT SeuNum_Bol, Banco_Bol ")
                    .Append("FROM   Boleto ")

                    ' This tail drops a boleto linked in either RecebAuto or PropostaRecebAuto and
                    ' applies no OrigemBoleto_bol filter, so it covers both origins.
                    If (IsNothing(tipoBoleto)) Then
                        .Append("       LEFT JOIN RecebAuto ")
                        .Append("            ON  Boleto.SeuNum_Bol = RecebAuto.SeuNum_Rea ")
                        .Append("            AND Boleto.Banco_Bol  = RecebAuto.Banco_Rea ")
                        .Append("       LEFT JOIN PropostaRecebAuto ")
                        .Append("            ON Boleto.SeuNum_Bol  = PropostaRecebAuto.SeuNum_rea ")
                        .Append("            AND Boleto.Banco_Bol  = PropostaRecebAuto.Banco_Rea ")
                        .Append("WHERE  (RecebAuto.SeuNum_Rea Is Null AND PropostaRecebAuto.SeuNum_Rea Is Null)")
                    ElseIf tipoBoleto = EnumeradoresBoleto.TipoBoleto.Venda Then
                        ' Sale tail: keeps boletos with OrigemBoleto_bol = 0 and no RecebAuto row
                        ' for the same number and bank; proposal links are not checked here.
                        .Append("       LEFT JOIN RecebAuto ")
                        .Append("            ON Boleto.SeuNum_Bol  = RecebAuto.SeuNum_rea ")
                        .Append("            AND Boleto.Banco_Bol  = RecebAuto.Banco_Rea ")
                        .Append("WHERE  (RecebAuto.SeuNum_Rea IS NULL AND Boleto.OrigemBoleto_bol = 0)")
                    Else
                        ' Every tipoBoleto other than Venda lands here. It keeps boletos with
                        ' OrigemBoleto_bol = 1 and no PropostaRecebAuto row, and RecebAuto is not
                        ' consulted.
                        .Append("       LEFT JOIN PropostaRecebAuto ")
                        .Append("            ON Boleto.SeuNum_Bol  = PropostaRecebAuto.SeuNum_rea ")
                        .Append("            AND Boleto.Banco_Bol  = PropostaRecebAuto.Banco_Rea ")
                        .Append("WHERE  (PropostaRecebAuto.SeuNum_Rea IS NULL AND Boleto.OrigemBoleto_bol = 1)")
                    End If
                End With

                ' The text is complete only after the With block. Every fragment but the final
                ' WHERE ends in a space, so the joined keywords stay separated.
                Return ogBoleto.LoadSqlRecordset(strSQL.ToString())
            Catch ex As Exception
                ' The code is read from the VB Err object rather than from ex. When it matches,
                ' the method returns the Boleto object's DefaultView instead of failing. Any other
                ' error propagates through a bare Throw, keeping its original stack.
                If Err.Number = -2147217873 Then ' Restrição de integridade.
                    Return ogBoleto.DefaultView
                Else
                    Throw
                End If
            End Try
        End Function

        ''' <summary>
        ''' For one user, finds boletos generated on an earlier day that belong to a parcel that
        ''' also has a boleto generated today and confirmed by that user, in companies whose
        ''' WnaoCobParcEmBanco setting is 'Sim'. The query has three layers. RAHoje lists today's
        ''' confirmed parcels. An aggregate keeps those parcels with more than one link row.
        ''' RADifHoje joins back to return the link rows whose boleto was generated on another day.
        ''' Both branches alias the same eight output columns.
        ''' </summary>
        Private Function ConsultaBoletosDuplicadosParaMesmaParcela(ByVal tipo As Byte, ByVal usuarioLogado As String) As UAUADODB.Recordset
            Dim orpRecebAuto As New RecebAuto
            Dim sql As New System.Text.StringBuilder
            Try
                ' Any tipo other than Venda takes the proposal branch.
                If tipo = EnumeradoresBoleto.TipoBoleto.Venda Then
                    ' The output columns come from RADifHoje, not from the grouped parcel, so each
                    ' row names one older boleto by SeuNumero and Banco plus its parcel keys.
                    sql.AppendLine(" SELECT  RADifHoje.SeuNum_Rea As SeuNumero,                 ")
                    sql.AppendLine("         RADifHoje.Banco_Rea As Banco,                      ")
                    sql.AppendLine("         RADifHoje.NumParcPrc_Rea As NumeroParcela,         ")
                    sql.AppendLine("         RADifHoje.TipoPrc_Rea As TipoParcela,              ")
                    sql.AppendLine("         RADifHoje.NumParcGerPrc_Rea As NumeroParcelaGeral, ")
                    sql.AppendLine("         RADifHoje.Empresa_rea As Empresa,                  ")
                    sql.AppendLine("         RADifHoje.ObraPrc_Rea As Obra,                     ")
                    sql.AppendLine("         RADifHoje.NumVendPrc_Rea As NumeroPropostaOuVenda  ")

                    sql.AppendLine(" FROM  (                                                    ")
                    ' This derived table, later aliased RecebAuto, groups RecebAuto rows by the
                    ' six parcel key columns. It is joined to RAHoje first, so only parcels
                    ' touched today are counted.
                    sql.AppendLine("        SELECT  RecebAuto.Empresa_rea,          ")
                    sql.AppendLine("                RecebAuto.ObraPrc_Rea,          ")
                    sql.AppendLine("                RecebAuto.NumVendPrc_Rea,       ")
                    sql.AppendLine("                RecebAuto.NumParcPrc_Rea,       ")
                    sql.AppendLine("                RecebAuto.TipoPrc_Rea,          ")
                    sql.AppendLine("                RecebAuto.NumParcGerPrc_Rea     ")
                    sql.AppendLine("        FROM    RecebAuto                       ")
                    sql.AppendLine("                INNER JOIN (                    ")
                    ' DISTINCT collapses several of today's confirmed rows for one parcel into
                    ' one. Without it, the join would repeat each RecebAuto row and a parcel with
                    ' a single link could reach a count above 1.
                    sql.AppendLine("                    SELECT DISTINCT                             ")
                    sql.AppendLine("                        RecebAutoConfirmado.Empresa_Rea,        ")
                    sql.AppendLine("                        RecebAutoConfirmado.ObraPrc_Rea,        ")
                    sql.AppendLine("                        RecebAutoConfirmado.NumVendPrc_Rea,     ")
                    sql.AppendLine("                        RecebAutoConfirmado.NumParcPrc_Rea,     ")
                    sql.AppendLine("                        RecebAutoConfirmado.TipoPrc_Rea,        ")
                    sql.AppendLine("                        RecebAutoConfirmado.NumParcGerPrc_Rea   ")
                    sql.AppendLine("                    FROM  RecebAutoConfirmado                   ")
                    sql.AppendLine("                            INNER JOIN Boleto                   ")
                    sql.AppendLine("                                ON  RecebAutoConfirmado.SeuNum_Rea = Boleto.SeuNum_Bol  ")
                    sql.AppendLine("                                AND RecebAutoConfirmado.Banco_Rea = Boleto.Banco_Bol    ")
                    sql.AppendLine("                            INNER JOIN ConfigEmpresas                                   ")
                    sql.AppendLine("                                ON  RecebAutoConfirmado.Empresa_Rea = ConfigEmpresas.CodEmp_cfg                 ")
                    ' CONVERT style 103 renders the generation date as dd/mm/yyyy text, which is
                    ' compared with today's date formatted the same way by the application, so
                    ' time of day is ignored. A boleto generated at 00:05 and one generated at
                    ' 23:50 today both match. "Today" comes from the application server's clock.
                    sql.AppendLine("                    WHERE (CONVERT (VARCHAR, Boleto.DataGera_Bol, 103) = '" & Now.ToString("dd/MM/yyyy") & "')  ")
                    ' Doubling each apostrophe keeps the user name inside its string literal; a
                    ' value such as a'b is emitted as 'a''b'.
                    sql.AppendLine("                        AND (RecebAutoConfirmado.UsrCad_Rea = '" & Replace(usuarioLogado, "'", "''") & "')                          ")
                    ' Only confirmed rows with OcorrenciaExclusao_rea = 0 count as today's
                    ' confirmations.
                    sql.AppendLine("                        AND (RecebAutoConfirmado.OcorrenciaExclusao_rea = 0)                                    ")
                    ' Together with the ConfigEmpresas join on the row's company, this limits
                    ' parcels to companies whose WnaoCobParcEmBanco value is 'Sim'. A company with
                    ' no such row, or with any other value, contributes nothing.
                    sql.AppendLine("                        AND (Configuracao_cfg = 'WnaoCobParcEmBanco')                                           ")
                    sql.AppendLine("                        AND (Valor_cfg = 'Sim')                                                                 ")
                    sql.AppendLine("                ) AS RAHoje ")
                    sql.AppendLine("                    ON  RecebAuto.NumParcPrc_Rea = RAHoje.NumParcPrc_Rea ")
                    sql.AppendLine("                    AND RecebAuto.TipoPrc_Rea = RAHoje.TipoPrc_Rea ")
                    sql.AppendLine("                    AND RecebAuto.NumParcGerPrc_Rea = RAHoje.NumParcGerPrc_Rea ")
                    sql.AppendLine("                    AND RecebAuto.Empresa_rea = RAHoje.Empresa_rea ")
                    sql.AppendLine("                    AND RecebAuto.ObraPrc_Rea = RAHoje.ObraPrc_Rea ")
                    sql.AppendLine("                    AND RecebAuto.NumVendPrc_Rea = RAHoje.NumVendPrc_Rea ")
                    sql.AppendLine("        GROUP BY ")
                    sql.AppendLine("            RecebAuto.Empresa_rea, ")
                    sql.AppendLine("            RecebAuto.ObraPrc_Rea, ")
                    sql.AppendLine("            RecebAuto.NumVendPrc_Rea, ")
                    sql.AppendLine("            RecebAuto.NumParcGerPrc_Rea, ")
                    sql.AppendLine("            RecebAuto.TipoPrc_Rea, ")
                    sql.AppendLine("            RecebAuto.NumParcPrc_Rea ")
                    ' A parcel qualifies with more than one RecebAuto row. Example: one boleto
                    ' generated and confirmed today plus two from earlier days gives a count of 3
                    ' and passes; a parcel whose only link is today's boleto counts 1 and is
                    ' dropped.
                    sql.AppendLine("        HAVING (COUNT(RecebAuto.Empresa_rea) > 1)  ")
                    sql.AppendLine("    ) AS RecebAuto ")
                    sql.AppendLine("    INNER JOIN ( ")
                    ' RADifHoje holds every RecebAuto row whose boleto was generated on a day
                    ' other than today. The six-column join below narrows it to qualifying
                    ' parcels, so in the example above the two earlier boletos are returned and
                    ' today's is not.
                    sql.AppendLine("            SELECT  RecebAuto.SeuNum_Rea,           ")
                    sql.AppendLine("                    RecebAuto.Banco_Rea,            ")
                    sql.AppendLine("                    RecebAuto.NumParcPrc_Rea,       ")
                    sql.AppendLine("                    RecebAuto.TipoPrc_Rea,          ")
                    sql.AppendLine("                    RecebAuto.NumParcGerPrc_Rea,    ")
                    sql.AppendLine("                    RecebAuto.Empresa_rea,          ")
                    sql.AppendLine("                    RecebAuto.ObraPrc_Rea,          ")
                    sql.AppendLine("                    RecebAuto.NumVendPrc_Rea,       ")
                    sql.AppendLine("                    Boleto.DataGera_Bol             ")
                    sql.AppendLine("            FROM    RecebAuto                       ")
                    sql.AppendLine("                        INNER JOIN Boleto           ")
                    sql.AppendLine("                            ON  RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol        ")
                    sql.AppendLine("                            AND RecebAuto.Banco_Rea = Boleto.Banco_Bol          ")
                    ' This <> test mirrors the = test in RAHoje with the same formatting, so
                    ' boletos generated today are never returned. RADifHoje has no user filter, so
                    ' older boletos on the parcel are returned whoever created them.
                    sql.AppendLine("            WHERE  (CONVERT (VARCHAR, Boleto.DataGera_Bol, 103) <> '" & Now.ToString("dd/MM/yyyy") & "')  ")
                    sql.AppendLine("             ) AS RADifHoje                                                     ")
                    sql.AppendLine("                ON  RecebAuto.NumParcPrc_Rea = RADifHoje.NumParcPrc_Rea         ")
                    sql.AppendLine("                AND RecebAuto.TipoPrc_Rea = RADifHoje.TipoPrc_Rea               ")
                    sql.AppendLine("                AND RecebAuto.NumParcGerPrc_Rea = RADifHoje.NumParcGerPrc_Rea   ")
                    sql.AppendLine("                AND RecebAuto.Empresa_rea = RADifHoje.Empresa_rea               ")
                    sql.AppendLine("                AND RecebAuto.ObraPrc_Rea = RADifHoje.ObraPrc_Rea               ")
                    sql.AppendLine("                AND RecebAuto.NumVendPrc_Rea = RADifHoje.NumVendPrc_Rea         ")
                Else
                    ' Proposal branch with the same three-layer shape. Parcels are keyed by
                    ' Empresa_pven, Obra_pven and NumProp_pven from PropostaVenda plus the parcel
                    ' number, type and general number from PropostaRecebAuto.
                    sql.AppendLine(" SELECT RADifHoje.SeuNum_Rea As SeuNumero,					            ")
                    sql.AppendLine("        RADifHoje.Banco_Rea As Banco,					                ")
                    sql.AppendLine("        RADifHoje.NumParcPpar_rea As NumeroParcela,					    ")
                    sql.AppendLine("        RADifHoje.TipoPpar_rea As TipoParcela,					        ")
                    sql.AppendLine("        RADifHoje.NumParcGerPpar_rea As NumeroParcelaGeral,			    ")
                    sql.AppendLine("        RADifHoje.Empresa_pven As Empresa,					            ")
                    sql.AppendLine("        RADifHoje.Obra_pven As Obra,					                ")
                    sql.AppendLine("        RADifHoje.NumProp_pven As NumeroPropostaOuVenda                 ")
                    sql.AppendLine(" FROM   (					                                            ")
                    ' Each layer gets Empresa_pven, Obra_pven and NumProp_pven by joining
                    ' PropostaParcela to PropostaVenda and matching the link table on all four
                    ' parcel keys.
                    sql.AppendLine("            SELECT PropostaVenda.Empresa_pven,					        ")
                    sql.AppendLine("                   PropostaVenda.Obra_pven,					            ")
                    sql.AppendLine("                   PropostaVenda.NumProp_pven,					        ")
                    sql.AppendLine("                   PropostaRecebAuto.NumParcPpar_rea,					")
                    sql.AppendLine("                   PropostaRecebAuto.TipoPpar_rea,					    ")
                    sql.AppendLine("                   PropostaRecebAuto.NumParcGerPpar_rea					")
                    sql.AppendLine("            FROM   PropostaVenda 					                    ")
                    sql.AppendLine("                   INNER JOIN PropostaParcela					        ")
                    ' This join is repeated identically in all three layers; an edit here must be
                    ' copied to the others, or the grouped rows and the join-back rows stop lining
                    ' up.
                    sql.AppendLine("                        ON  NumProp_ppar = PropostaVenda.NumProp_pven	")
                    sql.AppendLine("                   INNER JOIN PropostaRecebAuto					        ")
                    sql.AppendLine("                        ON  PropostaRecebAuto.NumProp_rea = PropostaParcela.NumProp_ppar			")
                    sql.AppendLine("                        AND PropostaRecebAuto.TipoPpar_rea = PropostaParcela.Tipo_pPar				")
                    sql.AppendLine("                        AND PropostaRecebAuto.NumParcPpar_rea = PropostaParcela.NumParc_ppar	    ")
                    sql.AppendLine("                        AND PropostaRecebAuto.NumParcGerPpar_rea = PropostaParcela.NumParcGer_ppar	")
                    sql.AppendLine("                   INNER JOIN (					                        ")
                    ' DISTINCT plays the same role as in the sale branch: several confirmed rows
                    ' today for one parcel must not multiply the grouped rows and push a single
                    ' link past the HAVING threshold.
                    sql.AppendLine("                            SELECT DISTINCT PropostaVenda.Empresa_pven,			")
                    sql.AppendLine("                                   PropostaVenda.Obra_pven,				")
                    sql.AppendLine("                                   PropostaVenda.NumProp_pven,			")
                    sql.AppendLine("                                   PropostaRecebAutoConfirmado.NumParcPpar_rea,		")
                    sql.AppendLine("                                   PropostaRecebAutoConfirmado.TipoPpar_rea,		")
                    sql.AppendLine("                                   PropostaRecebAutoConfirmado.NumParcGerPpar_rea	")
                    sql.AppendLine("                            FROM   PropostaVenda					                    ")
                    sql.AppendLine("                                   INNER JOIN PropostaParcela				            ")
                    sql.AppendLine("                                        ON  NumProp_ppar = PropostaVenda.NumProp_pven	")
                    sql.AppendLine("                                   INNER JOIN PropostaRecebAutoConfirmado				")
                    sql.AppendLine("                                        ON  PropostaRecebAutoConfirmado.NumProp_rea = PropostaParcela.NumProp_ppar			")
                    sql.AppendLine("                                        AND PropostaRecebAutoConfirmado.TipoPpar_rea = PropostaParcela.Tipo_pPar		    ")
                    sql.AppendLine("                                        AND PropostaRecebAutoConfirmado.NumParcPpar_rea = PropostaParcela.NumParc_ppar		")
                    sql.AppendLine("                                        AND PropostaRecebAutoConfirmado.NumParcGerPpar_rea = PropostaParcela.NumParcGer_ppar")
                    sql.AppendLine("                                   INNER JOIN Boleto					                                                    ")
                    sql.AppendLine("                                        ON  PropostaRecebAutoConfirmado.SeuNum_rea = Boleto.SeuNum_Bol					    ")
                    sql.AppendLine("                                        AND PropostaRecebAutoConfirmado.Banco_rea = Boleto.Banco_Bol					    ")
                    sql.AppendLine("                                   INNER JOIN ConfigEmpresas					                                            ")
                    sql.AppendLine("                                        ON  PropostaVenda.Empresa_pven = ConfigEmpresas.CodEmp_cfg					        ")
                    ' Same day test and user literal as the sale branch, applied to
                    ' PropostaRecebAutoConfirmado. The company for the configuration join comes
                    ' from PropostaVenda, not from the link row.
                    sql.AppendLine("                            WHERE  (CONVERT(VARCHAR, Boleto.DataGera_Bol, 103) = '" & Now.ToString("dd/MM/yyyy") & "')		")
                    sql.AppendLine("                                   AND (PropostaRecebAutoConfirmado.UsrCad_Rea = '" & Replace(usuarioLogado, "'", "''") & "')					")
                    sql.AppendLine("                                   AND (PropostaRecebAutoConfirmado.OcorrenciaExclusao_rea = 0)					            ")
                    sql.AppendLine("                                   AND (Configuracao_cfg = 'WnaoCobParcEmBanco')				")
                    sql.AppendLine("                                   AND (Valor_cfg = 'Sim')					                    ")
                    sql.AppendLine("                        ) AS RAHoje					                                            ")
                    sql.AppendLine("                        ON  PropostaRecebAuto.NumParcPpar_rea = RAHoje.NumParcPpar_rea			")
                    sql.AppendLine("                        AND PropostaRecebAuto.TipoPpar_rea = RAHoje.TipoPpar_rea				")
                    sql.AppendLine("                        AND PropostaRecebAuto.NumParcGerPpar_rea = RAHoje.NumParcGerPpar_rea	")
                    sql.AppendLine("                        AND PropostaVenda.Empresa_pven = RAHoje.Empresa_pven					")
                    sql.AppendLine("                        AND PropostaVenda.Obra_pven = RAHoje.Obra_pven					        ")
                    sql.AppendLine("                        AND PropostaVenda.NumProp_pven = RAHoje.NumProp_pven					")
                    sql.AppendLine("            GROUP BY					                    ")
                    sql.AppendLine("                   PropostaVenda.Empresa_pven,				")
                    sql.AppendLine("                   PropostaVenda.Obra_pven,					")
                    sql.AppendLine("                   PropostaVenda.NumProp_pven,				")
                    sql.AppendLine("                   PropostaRecebAuto.NumParcGerPpar_rea,	")
                    sql.AppendLine("                   PropostaRecebAuto.TipoPpar_rea,			")
                    sql.AppendLine("                   PropostaRecebAuto.NumParcPpar_rea		")
                    ' A proposal parcel qualifies when more than one PropostaRecebAuto row joins
                    ' to it, matching the sale branch's rule.
                    sql.AppendLine("            HAVING (COUNT(PropostaVenda.Empresa_pven) > 1)	")
                    ' The aggregate is aliased PropostaRecebAuto, shadowing the table name, so the
                    ' ON clause below uses its grouped columns, including Empresa_pven, Obra_pven
                    ' and NumProp_pven.
                    sql.AppendLine("        )       AS PropostaRecebAuto					    ")
                    sql.AppendLine("        INNER JOIN (					                    ")
                    sql.AppendLine("                 SELECT PropostaRecebAuto.SeuNum_Rea,		")
                    sql.AppendLine("                        PropostaRecebAuto.Banco_Rea,		")
                    sql.AppendLine("                        PropostaRecebAuto.NumParcPpar_rea,	")
                    sql.AppendLine("                        PropostaRecebAuto.TipoPpar_rea,		")
                    sql.AppendLine("                        PropostaRecebAuto.NumParcGerPpar_rea,	")
                    sql.AppendLine("                        PropostaVenda.Empresa_pven,				")
                    sql.AppendLine("                        PropostaVenda.Obra_pven,				")
                    sql.AppendLine("                        PropostaVenda.NumProp_pven,				")
                    sql.AppendLine("                        Boleto.DataGera_Bol					    ")
                    sql.AppendLine("                 FROM   PropostaVenda					        ")
                    sql.AppendLine("                        INNER JOIN PropostaParcela				")
                    sql.AppendLine("                             ON  NumProp_ppar = PropostaVenda.NumProp_pven					            ")
                    sql.AppendLine("                        INNER JOIN PropostaRecebAuto					                                ")
                    sql.AppendLine("                             ON  PropostaRecebAuto.NumProp_rea = PropostaParcela.NumProp_ppar			")
                    sql.AppendLine("                             AND PropostaRecebAuto.TipoPpar_rea = PropostaParcela.Tipo_pPar				")
                    sql.AppendLine("                             AND PropostaRecebAuto.NumParcPpar_rea = PropostaParcela.NumParc_ppar		")
                    sql.AppendLine("                             AND PropostaRecebAuto.NumParcGerPpar_rea = PropostaParcela.NumParcGer_ppar	")
                    sql.AppendLine("                        INNER JOIN Boleto					                                            ")
                    sql.AppendLine("                             ON  PropostaRecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol					    ")
                    sql.AppendLine("                             AND PropostaRecebAuto.Banco_Rea = Boleto.Banco_Bol					        ")
                    ' As in the sale branch, only link rows whose boleto was not generated today
                    ' are returned, and no user filter applies at this layer.
                    sql.AppendLine("                 WHERE  (CONVERT(VARCHAR, Boleto.DataGera_Bol, 103) <> '" & Now.ToString("dd/MM/yyyy") & "') ")
                    sql.AppendLine("             )  AS RADifHoje			                                                ")
                    sql.AppendLine("             ON  PropostaRecebAuto.NumParcPpar_rea = RADifHoje.NumParcPpar_rea			")
                    sql.AppendLine("             AND PropostaRecebAuto.TipoPpar_rea = RADifHoje.TipoPpar_rea			    ")
                    sql.AppendLine("             AND PropostaRecebAuto.NumParcGerPpar_rea = RADifHoje.NumParcGerPpar_rea	")
                    sql.AppendLine("             AND PropostaRecebAuto.Empresa_pven = RADifHoje.Empresa_pven				")
                    sql.AppendLine("             AND PropostaRecebAuto.Obra_pven = RADifHoje.Obra_pven					    ")
                    sql.AppendLine("             AND PropostaRecebAuto.NumProp_pven = RADifHoje.NumProp_pven				")
                End If

                Return orpRecebAuto.LoadSqlRecordset(sql.ToString())
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns link rows of boletos whose due date is further in the past than their expiration
        ''' limit: sale links for Venda, proposal links for any other tipo. The limit is the bank
        ''' account's DiasExpiracaoBoleto_banco when set, otherwise the company's Valor_cfg for the
        ''' expiration setting that matches the type. A limit of 0 excludes the boleto.
        ''' </summary>
        Private Function ConsultaBoletosExpirados(ByVal tipo As Byte) As UAUADODB.Recordset
            Dim orpRecebAuto As New RecebAuto
            Dim sql As New System.Text.StringBuilder
            Try
                ' The outer SELECT over a derived table lets the final WHERE use the
                ' DiasExpiracaoBoleto alias, which SQL Server does not accept in the WHERE of the
                ' SELECT that defines it.
                sql.AppendLine(" SELECT * FROM (                                    ")
                sql.AppendLine("    SELECT  SeuNumero,                              ")
                sql.AppendLine("            Banco,                                  ")
                sql.AppendLine("            NumeroParcela,                          ")
                sql.AppendLine("            TipoParcela,                            ")
                sql.AppendLine("            NumeroParcelaGeral,                     ")
                sql.AppendLine("            Empresa,                                ")
                sql.AppendLine("            Obra,                                   ")
                sql.AppendLine("            NumeroPropostaOuVenda,                  ")
                sql.AppendLine("            Boleto.DataVenc_bol,                    ")
                sql.AppendLine("            ConfigEmpresas.Valor_cfg,               ")
                ' ISNULL prefers the account's own day count and falls back to the company value
                ' only when the account column is null. Example: account null and company value 5
                ' gives 5; account 3 gives 3 whatever the company value.
                sql.AppendLine("            ISNULL(CCorrente.DiasExpiracaoBoleto_banco, ConfigEmpresas.Valor_cfg) AS DiasExpiracaoBoleto ")
                ' Boleto drives the query; the link subquery appended next is joined to it by the
                ' ON lines placed after the If block.
                sql.AppendLine("    FROM    Boleto                                                                      ")

                ' Any tipo other than Venda reads proposal links.
                If tipo = EnumeradoresBoleto.TipoBoleto.Venda Then
                    ' Sale links come straight from RecebAuto, renamed to the shared column names
                    ' so the common ON clause and SELECT list fit both branches.
                    sql.AppendLine("                  INNER JOIN (														")
                    sql.AppendLine("                           SELECT RecebAuto.SeuNum_Rea AS SeuNumero,				")
                    sql.AppendLine("                                  RecebAuto.Banco_Rea AS Banco,						")
                    sql.AppendLine("                                  RecebAuto.NumParcPrc_Rea AS NumeroParcela,		")
                    sql.AppendLine("                                  RecebAuto.TipoPrc_Rea AS TipoParcela,				")
                    sql.AppendLine("                                  RecebAuto.NumParcGerPrc_Rea AS 					")
                    sql.AppendLine("                                  NumeroParcelaGeral,								")
                    sql.AppendLine("                                  RecebAuto.Empresa_rea AS Empresa,					")
                    sql.AppendLine("                                  RecebAuto.ObraPrc_Rea AS Obra,					")
                    sql.AppendLine("                                  RecebAuto.NumVendPrc_Rea AS NumeroPropostaOuVenda	")
                    sql.AppendLine("                           FROM   RecebAuto											")
                    sql.AppendLine("                       )  AS RecebAuto	                                            ")
                Else
                    ' Proposal links join PropostaRecebAuto to PropostaParcela and PropostaVenda
                    ' on all four parcel keys, exposing the company, Obra and proposal number
                    ' under the shared names.
                    sql.AppendLine("INNER JOIN (                                                                ")
                    sql.AppendLine("       SELECT PropostaRecebAuto.SeuNum_Rea AS SeuNumero,                    ")
                    sql.AppendLine("              PropostaRecebAuto.Banco_Rea AS Banco,                         ")
                    sql.AppendLine("              PropostaRecebAuto.NumParcPpar_rea AS NumeroParcela,           ")
                    sql.AppendLine("              PropostaRecebAuto.TipoPpar_rea AS TipoParcela,                ")
                    sql.AppendLine("              PropostaRecebAuto.NumParcGerPpar_rea AS NumeroParcelaGeral,   ")
                    sql.AppendLine("              PropostaVenda.Empresa_pven AS Empresa,                        ")
                    sql.AppendLine("              PropostaVenda.Obra_pven AS Obra,                              ")
                    sql.AppendLine("              PropostaVenda.NumProp_pven AS NumeroPropostaOuVenda           ")
                    sql.AppendLine("       FROM   PropostaVenda                                                 ")
                    sql.AppendLine("        INNER JOIN PropostaParcela                                          ")
                    sql.AppendLine("            ON  NumProp_ppar = PropostaVenda.NumProp_pven                   ")
                    sql.AppendLine("        INNER JOIN PropostaRecebAuto                                                    ")
                    sql.AppendLine("            ON  PropostaRecebAuto.NumProp_rea = PropostaParcela.NumProp_ppar            ")
                    sql.AppendLine("            And PropostaRecebAuto.TipoPpar_rea = PropostaParcela.Tipo_pPar              ")
                    sql.AppendLine("            And PropostaRecebAuto.NumParcPpar_rea = PropostaParcela.NumParc_ppar        ")
                    sql.AppendLine("            And PropostaRecebAuto.NumParcGerPpar_rea = PropostaParcela.NumParcGer_ppar  ")
                    sql.AppendLine("   )  AS PropostaRecebAuto                                                              ")
                End If

                ' These ON lines complete whichever INNER JOIN the If block appended. The
                ' unqualified SeuNumero and Banco are the subquery aliases, so both branches must
                ' keep those names.
                sql.AppendLine("                    ON  SeuNumero = Boleto.SeuNum_Bol                                   ")
                sql.AppendLine("                    AND Banco = Boleto.Banco_Bol                                        ")
                ' Because this is an inner join, a boleto whose bank, company and account have no
                ' CCorrente row is never returned.
                sql.AppendLine("                INNER JOIN CCorrente                                                    ")
                sql.AppendLine("                    ON  CCorrente.Numero_banco = Boleto.Banco_Bol                       ")
                sql.AppendLine("                    AND CCorrente.Empresa_banco = Boleto.Empresa_bol                    ")
                sql.AppendLine("                    AND CCorrente.Conta_banco = Boleto.ContaBanco_bol                   ")
                ' The configuration key is chosen by tipo, and the join is inner, so a company
                ' with no row for that key yields nothing even when the account sets its own day
                ' count.
                sql.AppendLine("                INNER JOIN ConfigEmpresas                                               ")
                sql.AppendLine("                    ON  ConfigEmpresas.CodEmp_cfg = Boleto.Empresa_bol                  ")
                sql.AppendLine("                    AND ConfigEmpresas.Configuracao_cfg =  " & IIf(tipo = EnumeradoresBoleto.TipoBoleto.Venda, "'WExcluiBoletoExpirado'", "'WExcluiBoletoPropostaExpirado'"))
                ' Rows whose effective limit is 0 are removed before the date test, so a limit of
                ' 0 means the boleto never expires.
                sql.AppendLine("    WHERE  ISNULL(CCorrente.DiasExpiracaoBoleto_banco,ConfigEmpresas.Valor_cfg) <> 0    ")
                sql.AppendLine(" ) AS BoletosQuePodemExpirar                                                            ")
                ' DATEDIFF counts day boundaries from the due date to now, and the test is strict.
                ' With a limit of 7, a boleto due 8 days ago is returned and one due exactly 7
                ' days ago is not.
                sql.AppendLine(" WHERE  DATEDIFF(DAY, DataVenc_bol, GETDATE()) > DiasExpiracaoBoleto                    ")

                ' A RecebAuto object loads the result for either tipo. Besides the link keys, the
                ' rows carry DataVenc_bol, Valor_cfg and the effective DiasExpiracaoBoleto.
                Return orpRecebAuto.LoadSqlRecordset(sql.ToString())
            Catch ex As Exception
                Throw
            End Try
        End Function


#End Region


    End Class
End Namespace
