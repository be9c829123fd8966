' Computes payment totals and validates payment processes against the database through the
' Parc_Proc, AdiantamentoContrato and Dados_Proc data objects, each loaded from hand-built SQL in
' which the obra text has its single quotes doubled and the integer keys are written inline. Two
' contract queries sum open and paid amounts, combining advance shares weighted by percentage with
' processes tied to contract measurements. ValidarTipoOrigemParaDivisao runs its checks in a fixed
' order, stops at the first failure, and uses GetEnumDescription to turn the document type into
' readable text. The parameterless ValidarProcessoNegativoOuZerado consumes the shared
' _listaProcessoRateio list, checks each process's net parcel total and then empties the list.
#Region " Importações "

Imports System.ComponentModel
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.CompilerServices
Imports Talledex.UAU.BoletoRegistroOnLine.Servicos
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Comp.UAU.Servicos
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DocumentosDigitais
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Pessoas.Services
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.TeldeLin

#End Region

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Sums what is still owed on one contract of a company and obra. The inner UNION ALL merges
    ''' two sources. The first is advances on the contract, where each parcel's net amount (value
    ''' plus addition minus discount) is weighted by the advance percentage Valor_AdCont and rounded
    ''' to two places. The second is processes tied to a contract measurement through vwDadosProc,
    ''' summed unweighted. Only parcels with status 0, 1 or 3 count.
    ''' </summary>
    Public Function ConsultarTotalContasAPagarPorContrato(empresa As Integer,
                                                          obra As String,
                                                          contrato As Integer) As Double

        Dim contasPagar As New Parc_Proc
        Dim SQL As New StringBuilder

        Try

            SQL.AppendLine("Select ISNULL(SUM(VLPgtoCont),0) As VLPgtoCont ")
            SQL.AppendLine("FROM   ( ")
            SQL.AppendLine("           Select pp.Empresa_proc, ")
            SQL.AppendLine("                  pp.Obra_Proc, ")
            SQL.AppendLine("                  ac.Contrato_AdCont, ")
            ' Example: Valor_AdCont 30 on a parcel of 1000 with 50 addition and 10 discount gives
            ' 0.30 * 1040 = 312.
            SQL.AppendLine("                  ROUND(SUM((AC.Valor_AdCont / 100) * (ValorParc_Proc + AcrescParc_Proc - descParc_Proc)),2) As VLPgtoCont ")
            SQL.AppendLine("           FROM   Parc_Proc  As pp ")
            SQL.AppendLine("                  INNER JOIN AdiantamentoContrato As ac ")
            SQL.AppendLine("                       On  pp.Empresa_proc = ac.Empresa_AdCont")
            SQL.AppendLine("                       And pp.Obra_Proc = ac.Obra_AdCont ")
            SQL.AppendLine("                       And pp.Num_Proc = ac.NumProc_AdCont ")
            SQL.AppendLine("           WHERE  pp.StatusParc_proc In (0, 1, 3) ")
            SQL.AppendLine("           GROUP BY ")
            SQL.AppendLine("                  pp.Empresa_proc, ")
            SQL.AppendLine("                  pp.Obra_Proc, ")
            SQL.AppendLine("                  ac.Contrato_AdCont ")
            SQL.AppendLine("           UNION ALL ")
            SQL.AppendLine("           Select pp.Empresa_proc, ")
            SQL.AppendLine("                  pp.Obra_Proc, ")
            SQL.AppendLine("                  vdp.Contrato_dproc, ")
            SQL.AppendLine("                  SUM(ValorParc_Proc + AcrescParc_Proc - descParc_Proc) As VLPgtoCont ")
            SQL.AppendLine("           FROM   Parc_Proc               As pp ")
            SQL.AppendLine("                  INNER JOIN vwDadosProc  As vdp ")
            SQL.AppendLine("                       On  pp.Empresa_proc = vdp.Empresa_dproc ")
            SQL.AppendLine("                       And pp.Obra_Proc = vdp.Obra_dproc ")
            SQL.AppendLine("                       And pp.Num_Proc = vdp.NumProc_dproc ")
            SQL.AppendLine("           WHERE  pp.StatusParc_proc In (0, 1, 3)                        ")
            ' Both the contract and the measurement code must be nonzero, so processes with no
            ' measurement never enter this arm.
            SQL.AppendLine("             And  ISNULL(vdp.Contrato_dproc, 0) > 0 AND ISNULL(vdp.CodMed_dproc, 0) > 0 ")
            SQL.AppendLine("           GROUP BY ")
            SQL.AppendLine("                  pp.Empresa_proc, ")
            SQL.AppendLine("                  pp.Obra_Proc, ")
            SQL.AppendLine("                  vdp.Contrato_dproc ")
            SQL.AppendLine("       ) As Processo ")
            ' The outer filter runs on the derived table, whose column names come from the first
            ' arm of the union, so Contrato_AdCont also filters the contract rows that come from
            ' the vwDadosProc arm.
            SQL.AppendLine($"WHERE  Processo.Empresa_proc = {empresa} ")
            SQL.AppendLine($"       And Processo.Obra_Proc = '{Replace(obra, "'", "''")}' ")
            SQL.AppendLine($"       AND Processo.Contrato_AdCont = {contrato}")

            ' The outer SUM has no GROUP BY and is wrapped in ISNULL(...,0), so the query yields
            ' one row holding 0 when nothing matches; the final Return 0D only covers an empty
            ' result.
            contasPagar.loadDefaultView(SQL.ToString())

            If contasPagar.RowCount > 0 Then

                Return CType(contasPagar.GetColumn("VLPgtoCont"), Double)

            End If

            Return 0D

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Mirrors ConsultarTotalContasAPagarPorContrato over ContasPagas instead of Parc_Proc, so it
    ''' sums amounts already paid on the contract: advance payments weighted by the advance
    ''' percentage plus payments of measurement processes. Unlike the open-amount query there is no
    ''' status filter, and ValorProc_Pag is taken as paid, with no separate addition or discount
    ''' terms.
    ''' </summary>
    Public Function ConsultarTotalContasPagasPorContrato(empresa As Integer,
                                                         obra As String,
                                                         contrato As Integer) As Double

        Dim contasPagas As New Parc_Proc
        Dim SQL As New StringBuilder

        Try

            SQL.AppendLine(" SELECT ISNULL(SUM(VLPgtoCont),0) AS VLPgtoCont ")
            SQL.AppendLine(" FROM   ( ")
            SQL.AppendLine(" SELECT cp.Empresa_pag, ")
            SQL.AppendLine("        cp.ObraProc_Pag, ")
            SQL.AppendLine("        ac.Contrato_AdCont, ")
            SQL.AppendLine("        ROUND(SUM((AC.Valor_AdCont / 100) * cp.ValorProc_Pag),2) AS VLPgtoCont ")
            SQL.AppendLine("   FROM ContasPagas  AS cp ")
            SQL.AppendLine("  INNER JOIN AdiantamentoContrato AS ac ")
            SQL.AppendLine("     ON cp.Empresa_pag = ac.Empresa_AdCont ")
            SQL.AppendLine("    AND cp.ObraProc_Pag = ac.Obra_AdCont ")
            SQL.AppendLine("    AND cp.NumProc_Pag = ac.NumProc_AdCont ")
            SQL.AppendLine(" GROUP BY cp.Empresa_pag, ")
            SQL.AppendLine("          cp.ObraProc_Pag, ")
            SQL.AppendLine("          ac.Contrato_AdCont ")
            SQL.AppendLine(" UNION ALL ")
            SQL.AppendLine(" SELECT cp.Empresa_pag, ")
            SQL.AppendLine("        cp.ObraProc_Pag, ")
            SQL.AppendLine("        vdp.Contrato_dproc, ")
            SQL.AppendLine("        SUM(cp.ValorProc_Pag) AS VLPgtoCont ")
            SQL.AppendLine("   FROM ContasPagas               AS cp ")
            SQL.AppendLine("  INNER JOIN vwDadosProc  AS vdp ")
            SQL.AppendLine("     ON cp.Empresa_pag = vdp.Empresa_dproc ")
            SQL.AppendLine("    AND cp.ObraProc_Pag = vdp.Obra_dproc ")
            SQL.AppendLine("    AND cp.NumProc_Pag = vdp.NumProc_dproc ")
            SQL.AppendLine("  WHERE ISNULL(vdp.Contrato_dproc, 0) > 0 AND ISNULL(vdp.CodMed_dproc, 0) > 0 ")
            SQL.AppendLine(" GROUP BY cp.Empresa_pag, ")
            SQL.AppendLine("          cp.ObraProc_Pag, ")
            SQL.AppendLine("          vdp.Contrato_dproc ")
            SQL.AppendLine(") As Processo ")
            ' As in the open-amount query, Empresa_pag, ObraProc_Pag and Contrato_AdCont are the
            ' column names of the union's first arm and filter rows from both arms.
            SQL.AppendLine($" WHERE  Processo.Empresa_pag = {empresa} ")
            SQL.AppendLine($"   AND Processo.ObraProc_Pag = '{Replace(obra, "'", "''")}' ")
            SQL.AppendLine($"   AND Processo.Contrato_AdCont = {contrato} ")

            contasPagas.loadDefaultView(SQL.ToString())

            If contasPagas.RowCount > 0 Then

                Return CType(contasPagas.GetColumn("VLPgtoCont"), Double)

            End If

            Return 0D

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds the enum field named by the value's ToString and returns its DescriptionAttribute
    ''' text, falling back to that name when the field has no attribute. A numeric value that
    ''' matches no named member makes GetField return Nothing, the attribute call then throws, and
    ''' the catch turns that into an empty string.
    ''' </summary>
    Public Shared Function GetEnumDescription(EnumConstant As [Enum]) As String
        Dim fi As FieldInfo

        Try
            fi = EnumConstant.GetType().GetField(EnumConstant.ToString())

            Dim attributes As DescriptionAttribute() = DirectCast(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())

            If attributes.Length > 0 Then
                Return attributes(0).Description
            Else
                Return EnumConstant.ToString()
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Maps a stored integer to a TipoOrigemProcesso member and returns its description by the same
    ''' reflection steps as the shared overload. Only the members listed in the cases are
    ''' recognized; any other integer is described as Valor00 instead of failing.
    ''' </summary>
    Public Function GetEnumDescription(interoEnumConstant As Integer) As String

        Dim EnumConstant As [Enum]

        Try

            Select Case interoEnumConstant
                Case TipoOrigemProcesso.Valor0
                    EnumConstant = TipoOrigemProcesso.Valor0
                Case TipoOrigemProcesso.Valor1
                    EnumConstant = TipoOrigemProcesso.Valor1
                Case TipoOrigemProcesso.Valor2
                    EnumConstant = TipoOrigemProcesso.Valor2
                Case TipoOrigemProcesso.Valor3
                    EnumConstant = TipoOrigemProcesso.Valor3
                Case TipoOrigemProcesso.Valor4
                    EnumConstant = TipoOrigemProcesso.Valor4
                Case TipoOrigemProcesso.Valor5
                    EnumConstant = TipoOrigemProcesso.Valor5
                Case TipoOrigemProcesso.Valor6
                    EnumConstant = TipoOrigemProcesso.Valor6
                Case TipoOrigemProcesso.Valor7
                    EnumConstant = TipoOrigemProcesso.Valor7
                Case TipoOrigemProcesso.Valor8
                    EnumConstant = TipoOrigemProcesso.Valor8
                Case TipoOrigemProcesso.Valor10
                    EnumConstant = TipoOrigemProcesso.Valor10
                Case TipoOrigemProcesso.Valor11
                    EnumConstant = TipoOrigemProcesso.Valor11
                Case TipoOrigemProcesso.Valor12
                    EnumConstant = TipoOrigemProcesso.Valor12
                Case TipoOrigemProcesso.Valor13
                    EnumConstant = TipoOrigemProcesso.Valor13
                Case TipoOrigemProcesso.Valor14
                    EnumConstant = TipoOrigemProcesso.Valor14
                Case TipoOrigemProcesso.Valor15
                    EnumConstant = TipoOrigemProcesso.Valor15
                Case TipoOrigemProcesso.Valor16
                    EnumConstant = TipoOrigemProcesso.Valor16
                Case TipoOrigemProcesso.Valor17
                    EnumConstant = TipoOrigemProcesso.Valor17
                Case TipoOrigemProcesso.Valor18
                    EnumConstant = TipoOrigemProcesso.Valor18
                Case TipoOrigemProcesso.Valor24
                    EnumConstant = TipoOrigemProcesso.Valor24 'Contrato de material/serviço
                Case TipoOrigemProcesso.Valor26
                    EnumConstant = TipoOrigemProcesso.Valor26 'Processo gerado em ocorrência de reflexo a pagar
                ' Fallback for any number not listed above, so unknown types get the Valor00
                ' description rather than an error.
                Case Else
                    EnumConstant = TipoOrigemProcesso.Valor00
            End Select

            Dim fi As FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())

            Dim attributes As DescriptionAttribute() = DirectCast(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())

            If attributes.Length > 0 Then
                Return attributes(0).Description
            Else
                Return EnumConstant.ToString()
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Decides whether a payment process may be divided by applying its checks in order and
    ''' returning at the first failure. TipoOrigemProcesso and DescTipoOrigemProcesso are ByRef
    ''' outputs that receive the process's document type and its description once the earlier checks
    ''' pass, so the caller can show them even when the type is refused.
    ''' </summary>
    Public Function ValidarTipoOrigemParaDivisao(
        ByVal Empresa As Integer,
        ByVal Obra As String,
        ByVal Processo As Integer,
        Optional ByRef TipoOrigemProcesso As Integer = -1,
        Optional ByRef DescTipoOrigemProcesso As String = "") As ResultadoExecucao

        Dim tipoDocumento As Integer
        Dim validacao As New ResultadoExecucao()
        Dim dadosProc As Dados_Proc
        ' Allowed document types; the list matches the Regra 2 comment below.
        Dim ArrayTiposOrigemProcessoPermitido As Integer() = {0, 1, 2, 8, 10, 26}

        Try

            dadosProc = ConsultarDadosProcessoPorChave(Empresa, Obra, Processo)

            ' A process with no Dados_Proc row is treated as divisible, since there is nothing to
            ' check.
            If dadosProc.RowCount = 0 Then
                validacao.Sucesso = True
                Return validacao
            End If

            ' A link to patrimony blocks division; only the message is set, and Sucesso keeps the
            ' value the new ResultadoExecucao started with.
            If VerificarVinculoPatrimonio(Empresa, Obra, Processo) Then
                validacao.Mensagem = "O processo possui vínculo com patrimônio."
                Return validacao
            End If

            'Regra 1
            If MetodosGerais.Dbl(dadosProc.Contrato_Proc) <> 0 AndAlso MetodosGerais.Dbl(dadosProc.CodMed_Proc) <> 0 Then
                validacao.Mensagem = "Tipo de origem: Processo de pagamento de medição de contrato de material/serviço não permitido."
                Return validacao
            End If

            'Regra 2 - So pode permitir dividir processos com estes tipos de origem:
            ' 0-ADIANTAMENTO TRABALHISTA | 1-EVENTO | 2-SALÁRIO | 8-BENEFÍCIOS | 10-RESCISÃO | 26-REFLEXO 
            'TipoDoc_Proc
            tipoDocumento = dadosProc.TipoDoc_Proc
            ' The outputs are filled before the allowed-type test, so a refusal still reports
            ' which type caused it.
            TipoOrigemProcesso = tipoDocumento
            DescTipoOrigemProcesso = GetEnumDescription(tipoDocumento)

            ' Example: TipoDoc_Proc 8 is in the list and passes; 24 is not and fails, with its
            ' description in the message.
            validacao.Sucesso = Array.Exists(Of Integer)(ArrayTiposOrigemProcessoPermitido, Function(p As Integer) p = tipoDocumento)

            If Not validacao.Sucesso Then
                validacao.Mensagem = "Tipo de origem: " + " " + DescTipoOrigemProcesso + " " + "não permitida."
            Else
                validacao.Mensagem = "Tipo de origem" + ": " + DescTipoOrigemProcesso + "permitida."
            End If

            If Not validacao.Sucesso Then Return validacao

            'Regra 3
            validacao = ValidarSeProcessoDeAdiantamentoGerouExcedenteJaUtilizadoEmMedicoes(Empresa, Obra, Processo)

            Return validacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Blocks division of an advance process whose advances are already linked to contract
    ''' measurements through VincAdiantMedicao. Any row found means such a link exists; success is
    ''' then derived from whether the message stayed blank.
    ''' </summary>
    Private Function ValidarSeProcessoDeAdiantamentoGerouExcedenteJaUtilizadoEmMedicoes(empresa As Integer, obra As String, processo As Integer) As ResultadoExecucao

        Dim adtoContrato As New AdiantamentoContrato
        Dim validacao As New ResultadoExecucao()

        Try

            adtoContrato.loadDefaultView($"SELECT * 
                                                    FROM AdiantamentoContrato AS ac
                                                    INNER JOIN VincAdiantMedicao AS vam 
                                                    ON vam.Contrato_AdMed = ac.Contrato_AdCont 
                                                    AND vam.Empresa_AdMed = ac.Empresa_AdCont 
                                                    AND vam.NumAdiant_AdMed = ac.Num_AdCont
                                                    WHERE ac.Empresa_AdCont = {empresa}
                                                    AND ac.Obra_AdCont = '{Replace(obra, "'", "''")}'
                                                    AND ac.NumProc_AdCont = {processo}
                                                    AND EXISTS (SELECT NULL 
                                                                FROM VincAdiantMedicao AS vam2
                                                                WHERE vam2.Empresa_AdMed = vam.Empresa_AdMed
			                                                    AND vam2.Contrato_AdMed = vam.Contrato_AdMed
			                                                    AND vam2.NumAdiant_AdMed = vam.NumAdiant_AdMed
			                                                    AND vam2.CodMedOrigem_AdMed = vam.CodMedOrigem_AdMed)")

            If adtoContrato.RowCount <> 0 Then validacao.Mensagem = "O processo de adiantamento não poderá ser dividido, pois a partir deste foram gerados valores excedentes já utilizados em outras medições, verifique."

            validacao.Sucesso = (validacao.Mensagem.Trim() = "")

            Return validacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the total of a process's parcels, excluding status 2, either as a net value (value
    ''' minus discount plus addition) or, with retornaValorBruto, as the raw value only. When
    ''' contasPagas is above 0, the paid rows in ContasPagas are added to the open parcels. The
    ''' three ByRef arguments receive the separate sums. When no row comes back the result is -1 and
    ''' those arguments keep their incoming values.
    ''' </summary>
    Public Function ConsultarValorTotalProcesso(codEmpresa As Integer, codObra As String, numProcesso As Integer, Optional contasPagas As Byte = 0, Optional ByRef valorParcProc As Double = -1, Optional ByRef acrescParcProc As Double = -1, Optional ByRef descParcProc As Double = -1, Optional retornaValorBruto As Boolean = False) As Double

        Dim parcProc As New Parc_Proc
        Dim parcProcConsulta As New Parc_Proc
        Dim totalProcesso As Double = -1
        Dim SQL As New StringBuilder
        Dim SQLContasPagas As New StringBuilder
        Dim recordSet As New UAUADODB.Recordset
        Try

            'Verificação dos valores de parcelas do processo
            With parcProc
                .Aggregate.ValorParc_Proc.Function = AggregateParameter.Func.Sum
                .Aggregate.ValorParc_Proc.Alias = "ValorParc_Proc"

                .Aggregate.AcrescParc_Proc.Function = AggregateParameter.Func.Sum
                .Aggregate.AcrescParc_Proc.Alias = "AcrescParc_Proc"

                .Aggregate.DescParc_Proc.Function = AggregateParameter.Func.Sum
                .Aggregate.DescParc_Proc.Alias = "DescParc_Proc"

                .Where.Empresa_proc.Value = codEmpresa
                .Where.Empresa_proc.UseParameter = False

                ' UseParameter False means the values are written into the SQL text, so the obra
                ' string carries its own quotes, with any embedded quotes doubled.
                .Where.Obra_Proc.Value = "'" + Replace(codObra, "'", "''") + "'"
                .Where.Obra_Proc.UseParameter = False

                .Where.Num_Proc.Value = numProcesso
                .Where.Num_Proc.UseParameter = False

                .Where.StatusParc_proc.Operator = WhereParameter.Operand.NotEqual
                .Where.StatusParc_proc.Value = 2
                .Where.StatusParc_proc.UseParameter = False

                If contasPagas > 0 Then

                    ' The aggregate configured above is rendered as SQL text and becomes the first
                    ' arm of a UNION ALL with the paid rows.
                    SQLContasPagas.AppendLine(parcProc.Query.GenerateSQL("AND"))
                    SQLContasPagas.AppendLine(" UNION ALL ")
                    ' Paid rows hold the value already net of addition and discount, so the gross
                    ' value is rebuilt as ValorProc_pag minus addition plus discount. Example:
                    ' paid 95 with 5 addition and 10 discount gives 100, and the net formula later
                    ' returns (100 - 10) + 5 = 95 again.
                    SQLContasPagas.AppendLine(" SELECT SUM(ValorProc_pag - AcrescParc_pag + descParc_pag) AS ValorParc_Proc, SUM(AcrescParc_pag) AS AcrescParc_Proc, SUM(DescParc_pag) AS DescParc_Proc")
                    SQLContasPagas.AppendLine(" FROM ContasPagas")
                    SQLContasPagas.AppendLine(" WHERE Empresa_pag = " & codEmpresa)
                    SQLContasPagas.AppendLine(" AND ObraProc_pag = '" & Replace(codObra, "'", "''") & "'")
                    SQLContasPagas.AppendLine(" AND NumProc_pag = " & numProcesso)

                    ' The outer SELECT adds the open and paid arms into one row with the same
                    ' three column names that the single-source branch reads.
                    SQL.AppendLine("SELECT SUM(ValorParc_Proc) AS ValorParc_Proc, SUM(AcrescParc_Proc) AS AcrescParc_Proc, SUM(DescParc_Proc) AS DescParc_Proc ")
                    SQL.AppendLine(" FROM ( " & SQLContasPagas.ToString() & ") AS Parc_Proc")

                    recordSet = parcProcConsulta.LoadSqlRecordset(SQL.ToString())

                    If Not IsNothing(recordSet) AndAlso recordSet.RecordCount > 0 Then

                        valorParcProc = MetodosGerais.ValC(recordSet.Fields("ValorParc_Proc").Value)
                        acrescParcProc = MetodosGerais.ValC(recordSet.Fields("AcrescParc_Proc").Value)
                        descParcProc = MetodosGerais.ValC(recordSet.Fields("DescParc_Proc").Value)

                        If retornaValorBruto Then
                            ' Assigning the formatted text to the Double rounds the value to two
                            ' decimals. Example: value 1000, discount 50 and addition 10.456 give
                            ' 960.456, formatted as "960.46" and stored as 960.46.
                            totalProcesso = Strings.Format(valorParcProc, "###,###,###,###,##0.00")
                        Else
                            totalProcesso = Strings.Format(((valorParcProc - descParcProc) + acrescParcProc), "###,###,###,###,##0.00")
                        End If

                    End If

                Else

                    ' Without paid rows, the configured aggregate is loaded directly and its sums
                    ' are read from DefaultView.
                    .Query.Load("AND")

                    If .RowCount > 0 Then

                        valorParcProc = MetodosGerais.ValC(CType(parcProc.DefaultView, UAUADODB.Recordset).Fields("ValorParc_Proc").Value)
                        acrescParcProc = MetodosGerais.ValC(CType(parcProc.DefaultView, UAUADODB.Recordset).Fields("AcrescParc_Proc").Value)
                        descParcProc = MetodosGerais.ValC(CType(parcProc.DefaultView, UAUADODB.Recordset).Fields("DescParc_Proc").Value)

                        If retornaValorBruto Then
                            totalProcesso = Strings.Format(valorParcProc, "###,###,###,###,##0.00")
                        Else
                            totalProcesso = Strings.Format(((valorParcProc - descParcProc) + acrescParcProc), "###,###,###,###,##0.00")
                        End If

                    End If

                End If

            End With

            Return totalProcesso

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums the net parcels (value minus discount plus addition) of the process and of every
    ''' process linked to it in ProcVinc. The derived table takes the process itself from the
    ''' NumProc_PrVinc side and its linked processes from NumProcVinc_prvinc, each deduplicated by
    ''' GROUP BY, and both sets are joined to Parc_Proc.
    ''' </summary>
    Private Function ConsultarValorTotalParcelasProcessoComRetencoes(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As Double

        Dim parcProcesso As New Parc_Proc, total_parcela As Double = 0

        Try

            Dim SQL As String

            ' SUM ... OVER() puts the grand total on every returned row, so reading the first row
            ' is enough. When the process has no ProcVinc rows the join returns nothing and the
            ' result stays 0.
            SQL = String.Format("SELECT ISNULL(SUM(pp.ValorParc_Proc - pp.descParc_Proc + pp.AcrescParc_Proc) OVER(), 0) total_parcela
                        FROM   Parc_Proc AS pp WITH(NOLOCK)
                        INNER JOIN (SELECT ProcVinc.Empresa_PrVinc, ProcVinc.Obra_PrVinc, NumProc_prvinc 
			                            FROM ProcVinc 
			                            WHERE Empresa_PrVinc = {0}
			                            AND Obra_PrVinc = '{1}'
			                            AND NumProc_PrVinc = {2}
                                    GROUP BY ProcVinc.Empresa_PrVinc, ProcVinc.Obra_PrVinc, NumProc_prvinc
			                            UNION ALL 
			                        SELECT ProcVinc.Empresa_PrVinc, ProcVinc.Obra_PrVinc, NumProcVinc_prvinc 
			                            FROM ProcVinc 
			                            WHERE Empresa_PrVinc = {3}
			                            AND Obra_PrVinc = '{4}'
			                            AND NumProc_PrVinc = {5}
			                        GROUP BY ProcVinc.Empresa_PrVinc, ProcVinc.Obra_PrVinc, NumProcVinc_prvinc) procs 
                        ON procs.Empresa_PrVinc = pp.Empresa_proc AND procs.Obra_PrVinc = pp.Obra_Proc AND procs.NumProc_prvinc = pp.Num_Proc", codEmpresa, Replace(codObra, "'", "''"), numProcesso, codEmpresa, Replace(codObra, "'", "''"), numProcesso)

            parcProcesso.loadDefaultView(SQL.ToString())

            If parcProcesso.RowCount <> 0 Then total_parcela = CType(parcProcesso.DefaultView, UAUADODB.Recordset).Fields("total_parcela").Value

            Return total_parcela

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the net parcel total of one process, or Nothing when it has no parcels at all, which
    ''' lets callers tell a process without parcels apart from a zero total. The windowed SUM
    ''' repeats the total on each parcel row, and the first row is read.
    ''' </summary>
    Private Function ConsultarValorTotalParcelasProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As Double?

        Dim parcProcesso As New Parc_Proc

        Try

            Dim SQL As String

            SQL = String.Format("SELECT ISNULL(SUM(pp.ValorParc_Proc - pp.descParc_Proc + pp.AcrescParc_Proc) OVER(), 0) total_parcela 
                    FROM Parc_Proc AS pp WITH(NOLOCK)
                    WHERE PP.Empresa_proc = {0} AND PP.Obra_Proc = '{1}' AND pp.Num_Proc = {2}", codEmpresa, Replace(codObra, "'", "''"), numProcesso)

            parcProcesso.loadDefaultView(SQL.ToString())

            If parcProcesso.RowCount = 0 Then Return Nothing

            Return Convert.ToDouble(CType(parcProcesso.DefaultView, UAUADODB.Recordset).Fields("total_parcela").Value)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks each process in _listaProcessoRateio and joins the messages of those that fail,
    ''' separated by blank lines. The list is cleared afterwards, so each call consumes the
    ''' processes gathered since the previous one; an exception skips the Clear and leaves them in
    ''' place.
    ''' </summary>
    Public Function ValidarProcessoNegativoOuZerado() As ResultadoExecucao

        Dim validacao As New ResultadoExecucao()
        Dim mensagem As New StringBuilder

        Try

            For Each processo As ProcessoGerado In _listaProcessoRateio

                validacao = ValidarProcessoNegativoOuZerado(processo.empresa, processo.obra, processo.processo)

                If Not validacao.Sucesso Then

                    mensagem.AppendLine(validacao.Mensagem)
                    mensagem.AppendLine(" ")

                End If

            Next

            ' validacao still holds the last process's result here, so its message is cleared and
            ' replaced by the accumulated text. An empty list, or one with no failures, leaves the
            ' message blank and Sucesso True.
            validacao.LimparMensagem()
            validacao.Mensagem = mensagem.ToString()
            validacao.Sucesso = (validacao.Mensagem.Trim() = "")

            _listaProcessoRateio.Clear()

            Return validacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Passes a process whose net parcel total is above zero, and also one with no parcels, for
    ''' which ConsultarValorTotalParcelasProcesso returns Nothing.
    ''' </summary>
    Private Function ValidarProcessoNegativoOuZerado(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As ResultadoExecucao

        Dim validacao As New ResultadoExecucao()

        Try

            Dim valorLiquidoProc As Double? = ConsultarValorTotalParcelasProcesso(codEmpresa, codObra, numProcesso)

            If IsNothing(valorLiquidoProc) OrElse valorLiquidoProc > 0 Then

                validacao.Sucesso = True
                Return validacao

            End If

            validacao.Mensagem = "O valor líquido do processo com as deduções está negativo/zerado"
            validacao.Mensagem = $"Valor líquido do processo: {Strings.Format(valorLiquidoProc, "N2")}"
            validacao.Mensagem = $"Empresa: {codEmpresa} - Obra: {codObra} - Processo: {numProcesso} "
            validacao.Mensagem = " "

            validacao.Sucesso = (validacao.Mensagem.Trim() = "")

            Return validacao

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
