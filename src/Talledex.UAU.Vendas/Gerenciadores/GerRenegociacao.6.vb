' Reads the indexer plans of a sale or of a sale model, writes renegotiated data back to the
' Vendas and VendasSeguro tables, and formats a sale's new installment parameters as a text table.
' Each method builds SQL text in a StringBuilder, concatenating values directly and doubling
' single quotes in string literals, then passes it to a repository object's LoadSqlRecordset or
' ExecuteSql. The two private update routines take the same DTOAssistenteRenegociacao, which
' identifies the sale by Empresa, Obra and NumeroVenda. The catch blocks only rethrow.
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports UAUADODB.CommandTypeEnum
Imports UAUADODB.AffectEnum
Imports UAUADODB.RecordsetClass
Imports UAUADODB.CursorLocationEnum
Imports UAUADODB.LockTypeEnum
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text

Namespace Gerenciadores

Partial Public Class GerRenegociacao

    ''' <summary>
    ''' Returns the indexer plan rows of one sale, with each row's index type taken from Indices;
    ''' because of the inner join, a plan whose index code has no Indices row is left out.
    ''' </summary>
    Public Function ConsultarPlanosIndexadoresDaVenda(ByVal empresa As Integer, ByVal obra As String, ByVal numeroVenda As Integer) As Recordset

        Dim sql As New System.Text.StringBuilder()
        Dim planoIdx As New PlanoIndexador
        Try

            With sql
                .Append("SELECT PlanoIndexador.GrupoIdx_pidx, PlanoIndexador.Data_pidx, PlanoIndexador.IdxReaj_pidx, Indices.Tipo_idx ")
                .Append("FROM   PlanoIndexador ")
                .Append("       INNER JOIN Indices  ON  Indices.Cod_idx = PlanoIndexador.IdxReaj_pidx ")
                .Append("WHERE  Empresa_pidx = " & empresa)
                ' Doubling quotes keeps the literal intact, so an obra value of A'B is sent as
                ' 'A''B'.
                .Append("       AND ObraVen_pidx = '" & Replace(obra, "'", "''") & "'")
                .Append("       AND NumVen_pidx = " & numeroVenda)
            End With

            ' The PlanoIndexador instance serves only to run the query and hand back its
            ' recordset.
            Return planoIdx.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so callers see the failure as
            ' if there were no Try block.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same shape as the sale query, but keyed only by the sale model number; it also returns
    ''' QtdDifMesesDtContr_MvIdx.
    ''' </summary>
    Public Function ConsultarPlanosIndexadoresDoModeloDeVenda(ByVal numeroModeloVenda As Short) As Recordset

        Dim sql As New System.Text.StringBuilder()
        Dim modVenPlanoIdx As New ModVenPlanoIdx
        Try

            With sql

                .Append("SELECT ModVenPlanoIdx.NumPlano_MvIdx, ModVenPlanoIdx.DataIni_MvIdx, ModVenPlanoIdx.CodIdx_MvIdx, Indices.Tipo_idx, QtdDifMesesDtContr_MvIdx ")
                .Append("FROM   ModVenPlanoIdx ")
                .Append("       INNER JOIN Indices  ON  Indices.Cod_idx = ModVenPlanoIdx.CodIdx_MvIdx ")
                .Append("WHERE  NumMven_MvIdx = " & numeroModeloVenda)

            End With

            Return modVenPlanoIdx.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Overwrites the parameter, CRM, fiscal, insurance and billing columns of the single Vendas
    ''' row that matches the DTO's sale number, obra and company, in one UPDATE statement.
    ''' </summary>
    Private Sub AtualizarVendas(ByVal dtoVenda As DTOAssistenteRenegociacao)

        Dim sql As New System.Text.StringBuilder
        Dim repVenda As New Repositorio.Vendas

        Try

            With sql

                ' Str always writes a period as the decimal separator, whatever the culture;
                ' percentages are stored as fractions, so 2 becomes 0.02.
                .Append(" UPDATE Vendas SET Vendas.Juros_Ven = " & Str(dtoVenda.Parametros.PercentualJurosAtraso / 100) & ",")
                .Append(" Multa_Ven = " & Str(CDbl(dtoVenda.Parametros.Multa) / 100) & ",")
                .Append(" JurContrato_Ven = " & dtoVenda.Parametros.ContinuarCobrandoJurosContratualAoAtrasarParcela & ",")
                ' The flag becomes 1 when the DTO carries at least one indexer plan, and 0 when
                ' the list is empty.
                .Append(" PlanoIndexador_Ven = " & IIf(dtoVenda.PlanosIndexadores.Count > 0, 1, 0) & ",")
                .Append(" ReajusteAnual_Ven = " & dtoVenda.Parametros.PossuiReajusteAnual & ",")
                .Append(" GerarResiduo_Ven = " & dtoVenda.Parametros.GerarResiduo & ",")
                .Append(" RetroagirIdx_Ven = " & dtoVenda.Parametros.QuantidadeMesesRetroagirCorrecao & ",")

                ' A Date holding its default value (CDate(Nothing)) is treated as "no date" and
                ' written as NULL; other dates become a quoted MM/dd/yyyy literal.
                .Append(" DataBaseResiduo_Ven = " & IIf(dtoVenda.DataBaseResiduo = CDate(Nothing), "NULL", "'" & Strings.Format(dtoVenda.DataBaseResiduo, "MM/dd/yyyy") & "'") & ",")
                ' This column is the inverse of the pro-rata correction setting: 0 when that
                ' setting is nonzero and 1 when it is 0.
                .Append(" Adiantamento_Ven = " & IIf(dtoVenda.Parametros.PossuiCorrecaoProRata <> 0, 0, 1) & ",")

                ' Desconto_Ven, and Acrescimo_Ven below, are added to rather than replaced, both
                ' by dtoVenda.Acrescimo, so running this update twice adds the amount twice.
                .Append(" Desconto_Ven = Desconto_Ven + " & Str(dtoVenda.Acrescimo) & ",")
                .Append(" CarenciaAtraso_Ven = " & dtoVenda.Parametros.CarenciaAtraso & ",")
                .Append(" Acrescimo_Ven = Acrescimo_Ven + " & Str(dtoVenda.Acrescimo) & ",")
                .Append(" CorrecaoAtr_Ven = " & dtoVenda.Parametros.PossuiCorrecaoPorAtraso & ",")
                .Append(" CorrecaoProRata_Ven = " & dtoVenda.Parametros.PossuiCorrecaoProRata & ",")
                ' A code of 0 means "none" and is stored as NULL; the same applies to the purpose
                ' code on the next line.
                .Append(" CodDvg_Ven = " & IIf(dtoVenda.CRM.CodigoDeDivulgacao = 0, "NULL", Trim(dtoVenda.CRM.CodigoDeDivulgacao)) & ",")
                .Append(" NumFin_Ven = " & IIf(dtoVenda.CRM.CodigoDeFinalidade = 0, "NULL", Trim(dtoVenda.CRM.CodigoDeFinalidade)) & ",")
                ' The contract anniversary column is reset to 0 on every update.
                .Append(" AniversarioContr_Ven = 0,")
                ' Any nonzero setting is stored as 1, so these flag columns only ever receive 0 or
                ' 1.
                .Append(" CobrarTaxaBol_Ven = " & IIf(dtoVenda.Parametros.CobrarTaxaDeBoleto = 0, 0, 1) & ",")

                'Capitalização/Provisão
                .Append(" CapProvisaoCurto_Ven = '" & Replace(dtoVenda.CapProvisaoCurto, "'", "''") & "',")
                .Append(" ValProvisaoCurto_Ven = " & Str(dtoVenda.Fiscal.ValorProvisaoCurto) & ",")
                .Append(" CapProvisaoLongo_Ven = '" & Replace(dtoVenda.CapProvisaoLongo, "'", "''") & "',")
                .Append(" ValProvisaoLongo_Ven = " & Str(dtoVenda.Fiscal.ValorProvisaoLongo) & ",")

                .Append(" CobrarJurosRecPosChave_Ven = " & dtoVenda.Parametros.CobrarJurosPosChave & ",")
                .Append(" AntecipaCorrecao_Ven = " & dtoVenda.Parametros.AnteciparCorrecao & ",")
                .Append(" CarenciaAtrasoCorrecao_Ven = " & dtoVenda.Parametros.DiasCarenciaCorrecaoPorAtraso & ",")

                .Append(" DataIniContrato_Ven = " & IIf(dtoVenda.Cobranca.DataInicioContrato = CDate(Nothing), "NULL", "'" & Strings.Format(dtoVenda.Cobranca.DataInicioContrato, "MM/dd/yyyy") & "'") & ",")
                .Append(" DataFimContrato_Ven = " & IIf(dtoVenda.Cobranca.DataFimContrato = CDate(Nothing), "NULL", "'" & Strings.Format(dtoVenda.Cobranca.DataFimContrato, "MM/dd/yyyy") & "'") & ",")

                'Seguro
                .Append(" NomeSegIncendio_ven = " & IIf(dtoVenda.NomeSeguroIncendio <> "", "'" & Replace(dtoVenda.NomeSeguroIncendio, "'", "''") & "'", "NULL") & ",")
                .Append(" ApoliceSegIncendio_ven = " & IIf(dtoVenda.ApoliceSeguroIncendio <> "", "'" & Replace(dtoVenda.ApoliceSeguroIncendio, "'", "''") & "'", "NULL") & ",")
                .Append(" ValSegIncendio_ven = " & Str(dtoVenda.ValorSeguroIncendio) & ",")
                .Append(" DataVencSegIncendio_ven = " & IIf(dtoVenda.DataVencimentoSeguroIncendio = CDate(Nothing), "NULL", "'" & Strings.Format(dtoVenda.DataVencimentoSeguroIncendio, "MM/dd/yyyy") & "'") & ",")

                .Append(" MultaFracionada_ven = " & IIf(dtoVenda.Parametros.CobrarMultaFracionada = 0, 0, 1) & ",")

                .Append(" AntecipaJurosLinear_ven = " & IIf(dtoVenda.Parametros.AnteciparJurosLinear = 0, 0, 1) & ",")

                ' Appending "" turns Nothing into an empty string, so a missing or empty period is
                ' written as NULL.
                .Append(" PeriodoMesReajuste_ven = " & IIf(dtoVenda.Parametros.PeriodoDeReajuste & "" = "", "NULL", dtoVenda.Parametros.PeriodoDeReajuste) & ",")

                .Append(" HistLanc_ven = " & IIf(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilVenda) = "", "NULL", "'" & Replace(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilVenda), "'", "''") & "'") & ",")
                .Append(" HistLancRec_ven = " & IIf(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilParcela) = "", "NULL", "'" & Replace(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilParcela), "'", "''") & "'") & ",")
                ' This is the last item that ends with its own comma, so every clause after it
                ' must start with a comma.
                .Append(" HistLancJurosCorrecao_ven = " & IIf(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilJurosCorrecao) = "", "NULL", "'" & Replace(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilJurosCorrecao), "'", "''") & "'"))

                .Append(" , JuroAtrasoMensal_ven = " & IIf(dtoVenda.Parametros.CobrarJurosPorAtrasoMensal = 0, 0, 1))

                .Append(" , ZerarCorrecaoNegativa_ven = " & IIf(dtoVenda.Parametros.ZerarCorrecaoNegativa = 0, 0, 1))

                .Append(" , CorrecaoCrescente_ven = " & IIf(dtoVenda.Parametros.CorrecaoCrescente = 0, 0, 1))

                .Append(" , CorrecaoAtrasoPerson_ven = " & IIf(dtoVenda.Parametros.CobrarCorrecaoMaisProrataMesRecebimento = 0, 0, 1))

                .Append(" , SPEDPisCofins_ven = " & IIf(dtoVenda.Fiscal.EnviarSpedPisCofins = 0, 0, 1))

                .Append(" , Atividade_ven = " & dtoVenda.CRM.Atividade)

                .Append(" , ValProvisaoCurtoCessao_ven = " & Str(dtoVenda.Fiscal.ValorProvisaoCurtoCessao))
                .Append(" , ValProvisaoLongoCessao_ven = " & Str(dtoVenda.Fiscal.ValorProvisaoLongoCessao))

                .Append(" , ContratoCEF_ven = " & IIf(dtoVenda.CRM.ContratoCaixaEconomicaFederal = String.Empty, "NULL", "'" & Replace(dtoVenda.CRM.ContratoCaixaEconomicaFederal, "'", "''") & "'"))

                .Append(", JurosAnual_Ven = " & dtoVenda.Parametros.CobrarJurosAnual)

                .Append(", PeriodoMesJuros_ven = " & dtoVenda.Parametros.PeriodoCobrancaDeJuros)

                .Append(", ValPrestServico_ven = " & Str(dtoVenda.ValorPrestacaoDeServicos))

                .Append(", AnteciparCorrecaoProxPer_ven = " & dtoVenda.Parametros.AnteciparCorrecaoProximoPeriodo)

                .Append(", RET_ven = " & IIf(dtoVenda.Fiscal.TributadoPeloRet = True, 1, 0))

                .Append(", NumRet_ven = " & IIf(dtoVenda.Fiscal.TributacaoRET & "" = "", "NULL", dtoVenda.Fiscal.TributacaoRET))

                .Append(", NumCsf_ven = " & IIf(dtoVenda.Fiscal.CodigoServico & "" = "", "NULL", dtoVenda.Fiscal.CodigoServico))

                .Append(", UtilizarDescUltimaParc_ven = " & IIf(dtoVenda.Cobranca.UtilizarDescontoUltimaParcela = 0, 0, 1))

                ' The three key columns together pick out exactly one sale; dates and numbers
                ' earlier in the SET list are written unquoted, apart from the date literals.
                .Append(" WHERE  Vendas.Num_Ven     = " & dtoVenda.NumeroVenda)
                .Append("    AND Vendas.Obra_Ven    ='" & Replace(dtoVenda.Obra, "'", "''") & "'")
                .Append("    AND Vendas.Empresa_Ven = " & dtoVenda.Empresa)

            End With

            repVenda.ExecuteSql(sql.ToString())

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the sale's insurance set: it deletes every VendasSeguro row of the sale, then
    ''' inserts one row for each item in dtoSeguro.Seguros. An empty list leaves the sale with no
    ''' insurance rows.
    ''' </summary>
    Private Sub AtualizarSeguros(ByVal dtoSeguro As DTOAssistenteRenegociacao)

        Dim sql As New System.Text.StringBuilder
        Dim repVendasSeguro As New VendasSeguro

        Try

            'DELETA
            With sql
                .Append(" DELETE  FROM VendasSeguro ")
                .Append(" WHERE Empresa_vseg = " & dtoSeguro.Empresa)
                .Append("   And Obra_vseg = '" & Replace(dtoSeguro.Obra, "'", "''") & "'")
                .Append("   AND NumVend_vseg = " & dtoSeguro.NumeroVenda)
            End With
            repVendasSeguro.ExecuteSql(sql.ToString())

            For Each dtoVendasSeguro As DTOAssistenteVendaSeguro In dtoSeguro.Seguros

                ' The builder still holds the DELETE text or the previous INSERT, so it is cleared
                ' before each new statement.
                sql.Clear()

                'INSERT
                With sql

                    .Append(" INSERT INTO VendasSeguro ")
                    .Append(" (Empresa_vseg, Obra_vseg, NumVend_vseg, Tipo_vseg, PorTaxa_vseg, Valor_vseg, UsrCad_vseg, DataCad_vseg, Cap_vseg) ")
                    .Append(" VALUES ")
                    .Append("(" & dtoSeguro.Empresa & ", '" & Replace(dtoSeguro.Obra, "'", "''") & "', " & dtoSeguro.NumeroVenda & ", " & dtoVendasSeguro.TipoDeSeguro & ", ")
                    ' The insurance value is stored as a fraction of 100, so 5 becomes 0.05; the
                    ' registration date is sent as MM/dd/yyyy.
                    .Append(dtoVendasSeguro.TipoDoValorDoSeguro & ", " & Str(dtoVendasSeguro.ValorSeguro / 100) & ", '" & Replace(dtoVendasSeguro.UsuarioDeCadastro, "'", "''") & "', '" & Strings.Format(dtoVendasSeguro.DataDeCadastro, "MM/dd/yyyy") & "', '" & Replace(dtoVendasSeguro.Cap, "'", "''") & "')")

                    repVendasSeguro.ExecuteSql(sql.ToString())

                End With
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds a tab-separated text block: a title line, a header of column labels, a dash
    ''' underline, then one line per installment row returned by
    ''' GerVenda.MontarComentarioNovaParcela.
    ''' </summary>
    Public Function MontarComentarioNovosDaParcela(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer) As String
        ' The new recordset is replaced by the one that GerVenda returns.
        Dim rs As Recordset = New RecordsetClass
        Dim gerVen As GerVenda = New GerVenda
        Dim sb As New System.Text.StringBuilder
        Try
            rs = gerVen.MontarComentarioNovaParcela(empresa, obra, numVenda)
            sb.Append(vbCrLf + "*** Novos Parâmetros  da(s) Parcela(s) ***" + vbCrLf)
            ' The length of each label sets the width of its column, so the trailing spaces in
            ' labels such as "Valor    " deliberately widen those columns.
            Dim aCabec As String() = {"Tipo", "Parc", "Valor    ", "Tx 1ª juros", "Freq. ", "Índice", "Amort.", "Dt Parc.  ", "Dt 1ª juros. ", "Dt Reaj.  ", "Juros no mês/dia da data de juros", "Dt 2ª juros", "Tx 2ª juros", "Dias de carência multa/juros", "Dias de carência corr. atraso", "Cobrar juros pró-rata", "Cobrar juros pró-rata 1º mês"}
            Dim nCpo As Integer
            Dim sCab As New System.Text.StringBuilder
            For nCpo = 0 To UBound(aCabec)
                ' The underline matches each label's length, for example "Tipo" gets "----".
                sCab.Append(StrDup(Len(aCabec(nCpo)), "-") & vbTab)
                sb.Append(aCabec(nCpo) & vbTab)
            Next
            sb.Append(vbCrLf & sCab.ToString & vbCrLf)

            Dim sValor As String
            While Not rs.EOF
                ' The loop runs from 1 because Choose picks its argument by 1-based position; the
                ' matching label is aCabec(nCpo - 1).
                For nCpo = 1 To UBound(aCabec) + 1
                    sCab.Clear()
                    ' sCab is reused here only as a blank buffer whose length carries the current
                    ' column's width.
                    sCab.Append(Space(Len(aCabec(nCpo - 1))))
                    ' Choose is an ordinary function, so all seventeen fields are read for every
                    ' column. Appending "" turns null second-interest values into empty text, and
                    ' the two pro-rata flags are shown as "1 - Sim" or "0 - Não".
                    sValor = Choose(nCpo, rs.Fields("Tipo_vlp").Value, rs.Fields("NumParc_vlp").Value, rs.Fields("Valor_vlp").Value, rs.Fields("Juros_vlp").Value, rs.Fields("Como_vlp").Value, rs.Fields("IdxReaj_vlp").Value, rs.Fields("Amort_vlp").Value, rs.Fields("DtParc_vlp").Value, rs.Fields("DtJuros_vlp").Value, rs.Fields("DtReaj_vlp").Value, rs.Fields("DtJurosComJuros_vlp").Value, rs.Fields("DataSegJuros_vlp").Value & "", rs.Fields("PorcSegJuros_vlp").Value & "", rs.Fields("CarenciaAtraso_vlp").Value, rs.Fields("CarenciaAtrasoCorrecao_vlp").Value, IIf(rs.Fields("CobrarJurosProRata_vlp").Value, "1 - Sim", "0 - Não"), IIf(rs.Fields("CobrarJurosProRataPrimeiroMes_vlp").Value, "1 - Sim", "0 - Não"))

                    ' LSet pads short values with spaces and cuts long ones to the column width,
                    ' so a Tipo value of "Mensal" under the 4-character "Tipo" becomes "Mens".
                    sValor = LSet(sValor, sCab.Length)
                    sb.Append(sValor & vbTab)
                Next
                sb.Append(vbCrLf)
                ' The loop ends at EOF; if the recordset is empty, the result holds only the title
                ' and the header lines.
                rs.MoveNext()
            End While
            Return sb.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class

End Namespace
