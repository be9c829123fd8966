' Reads and writes employee hour bank data by building SQL text, running it through repository
' objects and returning either a recordset or the loaded repository object for the caller to
' inspect. The compensation flow has two paths. ListarDadosCompensacao loads balances and hands
' them to CalcularSaldoHoras. GravarCompensacaoDeHoras validates first, then
' PrepararLancamentosDeCompensacao builds entries, each numbered by CalcularSequenciaCapRhBH.
' Entry signs follow one rule across the file: type 1 counts as negative and any other type as
' positive when ConsultarLancamentosPorBancoHoras sums them. Every method rethrows exceptions
' unchanged.
Imports Talledex.UAU.Comp.Folha.BancoHoras
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports UAUADODB

Partial Public Class GerBancoHoras

''' <summary>
''' Returns one row per employee record and payroll month inside the validity of the given bank. A
''' month falls inside when it lies between InicioVigencia_bch and TerminoVigencia_bch, and a null
''' end means the bank is open-ended. Horaslancadas is the net of status 0 entries for that record
''' and month, with type 1 subtracted. For example, 3 hours of type 0 and 1.5 of type 1 give 1.5. It
''' is rounded to 6 places, and 0 when there are none. OUTER APPLY looks for a union link through
''' the current union and through the union history. Rows with no link are removed by the WHERE
''' clause.
''' </summary>
Public Function ConsultarLancamentosPorBancoHoras(codBancoHoras As Integer) As Recordset
    Dim cr As New CapacitacaoRH
    Dim strSQL As New StringBuilder
    Try
        strSQL.Append(String.Format("SELECT CapacitacaoRH.CodPes_CapRH,
                                Pessoas.nome_pes,
                                CapacitacaoRH.Empresa_CapRH,
                                CapacitacaoRH.Obra_CapRH,
                                Empresas.Desc_emp,
                                Obras.descr_obr,
                                CapRHBancoHoras.DataFolha_CapRhBH,
                                LimiteHora_bch,
                                Sindicato.CodigoSind_Sind,
                                PesSind.NomeSindicato,
                                ROUND(ISNULL((
                                    SELECT SUM(
                                                CASE 
                                                    WHEN crh.TipoLanc_CapRhBH = 1 THEN -1
                                                    ELSE 1
                                                END * crh.Quantidade_CapRhBH
                                            )                AS Qtdelancada
                                    FROM   CapRHBancoHoras  AS crh
                                    WHERE  crh.StatusBanco_CapRhBH = 0
                                            AND NumCapRh_CapRhBH = CapRHBancoHoras.NumCapRh_CapRhBH
                                            AND crh.DataFolha_CapRhBH = CapRHBancoHoras.DataFolha_CapRhBH
                                ),0), 6)       AS Horaslancadas,
                                TabLancHistoSindicato.DataInicioVincSind,
                                TabLancHistoSindicato.DataTerminoVincSind,
                                TablancHistoSindicato.Num_bhs,
                                TerminoVigencia_bch,
                                TabBancoHoras.Codigo_bch,
                                TabBancoHoras.Descricao_bch
                        FROM   CapacitacaoRH
                                INNER JOIN CapRHBancoHoras
                                    ON  CapRHBancoHoras.NumCapRh_CapRhBH = CapacitacaoRH.Num_CapRH
                                INNER JOIN Pessoas
                                    ON  CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes
                                INNER JOIN Empresas
                                    ON  CapacitacaoRH.Empresa_CapRH = Empresas.Codigo_Emp
                                INNER JOIN Obras
                                    ON  Obras.Empresa_obr = Empresas.Codigo_emp
                                    AND Obras.Cod_Obr = CapacitacaoRH.Obra_CapRH
                                LEFT JOIN Sindicato
                                    ON  Sindicato.CodPes_Sind = CapacitacaoRH.CodPesSind_CapRh
                                LEFT JOIN (
                                        SELECT pessoas.nome_pes  AS NomeSindicato,
                                                pessoas.cod_pes   AS CodPesSindicato
                                        FROM   Pessoas
                                    )  AS PesSind
                                    ON  Sindicato.CodPes_Sind = PesSind.CodPesSindicato     
                                INNER JOIN (
                                        SELECT bh.Codigo_bch,
                                                bh.Descricao_bch,
                                                bh.InicioVigencia_bch,
                                                TerminoVigencia_bch,
                                                bh.LimiteHora_bch
                                        FROM   BancoHoras  AS bh
                                        WHERE  bh.Codigo_bch = {0}
                                    )  AS TabBancoHoras
                                    ON  DataFolha_CapRhBH BETWEEN InicioVigencia_bch AND ISNULL(TerminoVigencia_bch, DataFolha_CapRhBH)
                                OUTER APPLY(SELECT Top 1 bhs.DataInicio_bhs AS DataInicioVincSind,
                                                    bhs.DataTermino_bhs AS DataTerminoVincSind,
                                                    bhs.CodBch_bhs AS codBancoHR,
                                                    bhs.Num_bhs
                                              FROM  BancoHoraSindicato bhs
                                             WHERE  bhs.CodSind_bhs = CapacitacaoRH.CodPesSind_CapRh
                                               AND  bhs.CodBch_bhs = TabBancoHoras.Codigo_bch
                                               AND  DataFolha_CapRhBH BETWEEN DataInicio_bhs AND ISNULL(DataTermino_bhs, DataFolha_CapRhBH)  
                                            UNION 
                                            SELECT Top 1 bhs.DataInicio_bhs AS DataInicioVincSind,
                                                    bhs.DataTermino_bhs AS DataTerminoVincSind,
                                                    bhs.CodBch_bhs AS codBancoHR,
                                                    bhs.Num_bhs
                                                FROM CapRhHistorico AS crh
                                                INNER JOIN BancoHoraSindicato AS bhs
                                                ON crh.CodSind_CapRhHist = bhs.CodSind_bhs
                                              WHERE crh.NumCapRH_CapRhHist = CapacitacaoRH.Num_CapRH 
                                                AND bhs.CodBch_bhs = TabBancoHoras.Codigo_bch
                                                AND DataFolha_CapRhBH BETWEEN DataInicio_bhs AND ISNULL(DataTermino_bhs,DataFolha_CapRhBH)) AS TabLancHistoSindicato                            
                           WHERE TabLancHistoSindicato.codBancoHR IS NOT NULL
                        GROUP BY
                                CapacitacaoRH.CodPes_CapRH,
                                Pessoas.nome_pes,
                                CapRHBancoHoras.DataFolha_CapRhBH,
                                CapRHBancoHoras.NumCapRh_CapRhBH,
                                CapacitacaoRH.Empresa_CapRH,
                                Empresas.Desc_emp,
                                CapacitacaoRH.Obra_CapRH,
                                Obras.descr_obr,
                                LimiteHora_bch,
                                TabLancHistoSindicato.DataInicioVincSind,
                                TabLancHistoSindicato.DataTerminoVincSind,
                                TablancHistoSindicato.Num_bhs,
                                Sindicato.CodigoSind_Sind,
                                PesSind.NomeSindicato,
                                TerminoVigencia_bch,
                                TabBancoHoras.Codigo_bch,
                                TabBancoHoras.Descricao_bch ", codBancoHoras))

        ' cr only runs the text. The caller receives the recordset.
        Return cr.LoadSqlRecordset(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText)
    Catch ex As Exception
        ' Throw with no argument rethrows the same exception and keeps its stack trace.
        Throw
    End Try
End Function

''' <summary>
''' Returns the start date of the earliest bank that begins strictly after the given date, converted
''' with ToString. It returns an empty string when no later bank exists. For example, with banks
''' starting 01/01 and 01/07, passing 01/01 returns the 01/07 date.
''' </summary>
Public Function ConsultarProximaDataInicioBancoHoras(dataInicioBancoAnterior As Date) As String
    Dim bh As New BancoHoras
    Dim strSql As New StringBuilder
    Try
        ' The date is written month-first inside quotes, so the server must read the literal as
        ' month/day/year.
        strSql.Append(String.Format("SELECT TOP 1 bh2.InicioVigencia_bch
                           FROM BancoHoras AS bh2
                          WHERE bh2.InicioVigencia_bch > '{0}'
                         ORDER BY InicioVigencia_bch", dataInicioBancoAnterior.ToString("MM/dd/yyyy")))

        bh.LoadSqlRecordset(strSql.ToString(), Nothing, CommandTypeEnum.adCmdText)
        If bh.RowCount > 0 Then
            Return bh.InicioVigencia_bch.ToString
        Else
            Return ""
        End If
    Catch ex As Exception
        Throw
    End Try
End Function

''' <summary>
''' Returns every bank linked to the union and company whose link has no end date, ordered by start
''' date. The caller counts the rows through RowCount on the returned object.
''' </summary>
Public Function ConsultaSeExistemDoisBancoHoraSindSemDataTermino(dataReferencia As Date, sindicato As Integer, empresa As Integer) As BancoHoras
    Dim bh As New BancoHoras
    Dim sql As New StringBuilder
    Try
        sql.Append(String.Format(" SELECT bh2.*
                            FROM BancoHoras AS bh2
                        INNER JOIN BancoHoraSindicato AS bhs
                            ON bhs.CodBch_bhs = bh2.Codigo_bch
                           WHERE bhs.CodSind_bhs = {0}
                             AND bhs.CodEmp_bhs = {1}
                             AND bhs.DataTermino_bhs IS NULL
                        ORDER BY InicioVigencia_bch", sindicato, empresa))
        bh.loadDefaultView(sql.ToString)
        Return bh

    Catch ex As Exception
        Throw
    End Try

End Function

''' <summary>
''' Loads the links of a union and company whose period overlaps the range from inicio to fim.
''' </summary>
Public Function ConsultaBancoHorasSindicaPorVigencia(NumSind As Integer, codSind As Integer, codEmpresa As Integer, inicio As String, fim As String) As BancoHoraSindicato
    Dim bhs As New BancoHoraSindicato
    Dim sql As New StringBuilder
    Try

        sql.Append("SELECT * FROM   BancoHoraSindicato")
        sql.Append(String.Format(" WHERE  CodSind_bhs        = {0}", codSind))
        sql.Append(String.Format("       AND CodEmp_bhs     = {0}", codEmpresa))
        ' A zero NumSind excludes nothing. A nonzero one leaves out that link, so a link being
        ' edited does not match itself.
        If (NumSind <> 0) Then
            sql.Append(String.Format(" And Num_bhs <> {0}", NumSind))
        End If
        ' inicio and fim are inserted without quotes, so the caller must pass them as complete SQL
        ' date literals. The branches match a link that ends inside the range, starts inside it,
        ' or starts before it and is open or ends after it. For example, a link from 01/03 with no
        ' end meets a range of 01/01 to 30/06 through the start-inside branch.
        sql.Append(String.Format("       AND (((DataTermino_bhs BETWEEN {0} AND {1})", inicio, fim))
        sql.Append(String.Format(vbTab & vbTab & vbTab & "OR( DataTermino_bhs IS NULL AND DataTermino_bhs >= {0})", fim))
        sql.Append(String.Format(vbTab & vbTab & vbTab & "OR( DataInicio_bhs BETWEEN {0} AND {1})", inicio, fim))
        sql.Append(String.Format(vbTab & vbTab & vbTab & "OR (DataInicio_bhs <= {0} AND (DataTermino_bhs IS NULL OR DataTermino_bhs >= {1} ))))", inicio, fim))
        bhs.loadDefaultView(sql.ToString)
        Return bhs

    Catch ex As Exception
        Throw
    End Try

End Function

''' <summary>
''' Finds employee records that have any of the given rubric codes in the three calculation tables.
''' codRubricas goes into the IN list as it stands, so the caller passes a comma-separated list such
''' as "10,20". UNION drops duplicate record and rubric pairs, and the combined columns take the
''' first select's names.
''' </summary>
Public Function ConsultaCalculoPorRubrica(codRubricas As String) As Recordset
    Dim sql As New StringBuilder
    Dim cr As New CapacitacaoRH
    Try
        sql.Append(" SELECT Empresa_CapRH, tab.Rubrica, tab.NumCapRH_PDC, Pessoas.cod_pes, Pessoas.nome_pes FROM ( ")
        sql.Append(" " & vbTab & "SELECT NumCapRH_PDC, CodProvDesc_PDC AS Rubrica FROM ProvDescCalc ")
        sql.Append(" " & vbTab & "UNION ")
        sql.Append(" " & vbTab & "SELECT NumCapRH_PDCM, CodProvDesc_PDCM AS Rubrica ")
        sql.Append(" " & vbTab & "  FROM ProvDescCalcMes ")
        sql.Append(" " & vbTab & "UNION ")
        sql.Append(" " & vbTab & "SELECT NumCapRH_PdRes, CodProvDesc_PdRes AS Rubrica FROM ProvDescRescisao ")
        sql.Append(" ) AS tab ")
        sql.Append(" INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = tab.NumCapRH_PDC ")
        sql.Append(" INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH ")
        sql.Append(String.Format(" WHERE tab.Rubrica IN ({0}) ", codRubricas))

        ' Each row carries the company, the rubric, the record number, the person code and the
        ' name.
        Return cr.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)
    Catch ex As Exception
        Throw
    End Try
End Function

''' <summary>
''' Returns False when the record does not exist or has no union. Otherwise the answer comes from
''' SindicatoEstaNoBancoDeHoras.
''' </summary>
Public Function SindicatoDoFuncionarioEstaNoBancoDeHoras(numCap As Integer) As Boolean
    Try
        Using cr As New CapacitacaoRH
            cr.Query.AddResultColumn("CodPesSind_CapRh")
            cr.Where.Num_CapRH.Value = numCap
            cr.Where.CodPesSind_CapRh.Operator = WhereParameter.Operand.IsNotNull
            ' "AND" joins the record number condition and the not-null union condition.
            cr.Query.Load("AND")

            If cr.RowCount > 0 Then
                Return SindicatoEstaNoBancoDeHoras(cr.CodPesSind_CapRh, cr.EmpresaProc_CapRh)
            End If
            Return False
        End Using

    Catch ex As Exception
        Throw
    End Try
End Function

''' <summary>
''' True when at least one union link exists for this union and company, whatever its dates.
''' </summary>
Public Function SindicatoEstaNoBancoDeHoras(codPesSind_CapRh As Integer, empresa As Integer) As Boolean
    Try
        Using banco As New BancoHoraSindicato

            banco.Query.AddResultColumn("CodEmp_bhs")
            banco.Where.CodSind_bhs.Value = codPesSind_CapRh
            banco.Where.CodEmp_bhs.Value = empresa

            banco.Query.Load("AND")
            Return banco.RowCount > 0

        End Using

    Catch ex As Exception
        Throw
    End Try
End Function

''' <summary>
''' The key is the record number plus the sequence, the same pair that CalcularSequenciaCapRhBH
''' numbers.
''' </summary>
Public Function ConsultaLancamentoPorchave(numCapRh As Integer, numSequencia As Integer) As CapRHBancoHoras
    Dim crh As New CapRHBancoHoras

    Try
        crh.LoadByPrimaryKey(numCapRh, numSequencia)
        Return crh
    Catch ex As Exception
        Throw
    End Try
End Function

''' <summary>
''' Loads the balances of a company/work and starting payroll month, maps each row to an entity and
''' passes the list to CalcularSaldoHoras.
''' </summary>
Public Function ListarDadosCompensacao(empresaObra As String, mesFolhaInicial As String) As List(Of EntidadeBancoDeHora)

    Dim reposit As New CapRHBancoHoras
    Dim listaCompensacaoHoras As List(Of EntidadeBancoDeHora)
    Dim listaPrincipal As New List(Of EntidadeBancoDeHora)
    Dim ger As New GerBancoHoras

    Try
        'pesquisa o saldo
        listaPrincipal = (From p In ger.ConsultarFuncionarioBH(empresaObra, mesFolhaInicial, "", "", "", False).GetDataSet().Tables(0).AsEnumerable()
                          Select New EntidadeBancoDeHora() With {
                              .NumCapRH = CInt(p("Num_CapRH")),
                              .Sequencia = CInt(p("numSeq_capRHBh")),
                              .NumFuncCapRH = CInt(p("CodPes_CapRH")),
                              .CodFuncionario = CInt(p("CodFuncionario")),
                              .NomeFuncionario = CStr(p("nome_pes")),
                              .CodBancoHora = CInt(p("codigo_bch")),
                              .Admissao = CStr(p("Admissao_CapRH")),
                              .Empresa = CInt(p("Empresa_CapRH")),
                              .DescEmpresa = CStr(p("desc_emp")),
                              .Obra = CStr(p("Obra_CapRH")),
                              .DescObra = CStr(p("Descr_obr")),
                              .CodPesSindCapRh = CInt(p("CodPesSind_CapRh")),
                              .MesFolha = CStr(p("dataFolha_Lanc")),
                              .MatriculaFuncionario = CStr(p("Matricula_CapRH")),
                              .Saldo = CStr(p("saldo"))
                              }).ToList()


        ' This step collapses identical rows and drops zero balances.
        listaCompensacaoHoras = CalcularSaldoHoras(listaPrincipal)

    Catch ex As Exception
        Throw
    End Try

    Return listaCompensacaoHoras

End Function

''' <summary>
''' Grouping by every field makes rows that are identical in all fields collapse into one. For
''' example, two identical rows with Saldo "2:30" become a single row.
''' </summary>
Public Function CalcularSaldoHoras(listaCompensacaoHoras As List(Of EntidadeBancoDeHora)) As List(Of EntidadeBancoDeHora)

    Dim convData As New ConversaoDatas

    Try

        'Filtra o próximo lançamento futuro
        listaCompensacaoHoras = (From item In listaCompensacaoHoras
                                 Group By item.NumCapRH, item.Sequencia, item.NumFuncCapRH, item.CodFuncionario, item.NomeFuncionario,
                                          item.CodBancoHora, item.Admissao, item.Empresa, item.DescEmpresa, item.Obra, item.DescObra,
                                          item.CodPesSindCapRh, item.MesFolha, item.MatriculaFuncionario, item.Saldo Into Group
                                 Select New EntidadeBancoDeHora With {
                                     .NumCapRH = NumCapRH,
                                     .Sequencia = Sequencia,
                                     .NumFuncCapRH = NumFuncCapRH,
                                     .CodFuncionario = CodFuncionario,
                                     .NomeFuncionario = NomeFuncionario,
                                     .CodBancoHora = CodBancoHora,
                                     .Admissao = Admissao,
                                     .Empresa = Empresa,
                                     .DescEmpresa = DescEmpresa,
                                     .Obra = Obra,
                                     .DescObra = DescObra,
                                     .CodPesSindCapRh = CodPesSindCapRh,
                                     .MesFolha = MesFolha,
                                     .MatriculaFuncionario = MatriculaFuncionario,
                                     .Saldo = Saldo
                                     }).ToList

        'Tira os dados que estão com saldo 0:00
        listaCompensacaoHoras = listaCompensacaoHoras.FindAll(Function(x) Not x.Saldo.Equals("0:00"))

    Catch ex As Exception
        Throw
    End Try

    Return listaCompensacaoHoras

End Function

''' <summary>
''' Returns the validation message when validation fails. Otherwise it writes the prepared entries
''' and returns the same message, which may be empty.
''' </summary>
Public Function GravarCompensacaoDeHoras(listaCompensacaoHoras As List(Of EntidadeBancoDeHora), usuario As String) As String

    Dim resultado As New ResultadoExecucao
    Dim valid As New ValidacoesBancoDeHora
    Dim rep As New CapRHBancoHoras
    Dim bh As New GerBancoHoras

    Dim retorno As String

    Try
        'Executa as validações
        resultado = valid.ValidarCompensacaoHoras(listaCompensacaoHoras, usuario)

        If Not resultado.Sucesso Then
            Return resultado.Mensagem
        End If

        ' Only items whose Compensar is not "0" become rows.
        rep = PrepararLancamentosDeCompensacao(listaCompensacaoHoras, usuario)

        ' When every item was skipped, nothing is written.
        If rep.RowCount > 0 Then
            bh.GravarCompensacaoDeHoras(rep)
        End If

        retorno = resultado.Mensagem

    Catch ex As Exception
        Throw
    End Try

    Return retorno

End Function

''' <summary>
''' Builds one compensating entry per item to be compensated, with status 1 and the current user and
''' time.
''' </summary>
Public Function PrepararLancamentosDeCompensacao(listaCompensacaoHoras As List(Of EntidadeBancoDeHora), usuario As String) As CapRHBancoHoras

    Dim rep As New CapRHBancoHoras
    Dim recLanc As New CapRHBancoHorasInfo
    Dim convData As New ConversaoDatas
    Dim CodigoTotal As Byte = 1 'positivo
    Dim qtdCompCorreta As String = ""

    Try
        For Each ob As EntidadeBancoDeHora In listaCompensacaoHoras

            If "0".Equals(ob.Compensar) Then
                Continue For
            End If

            ' A balance containing "-" gets type 0, which ConsultarLancamentosPorBancoHoras adds.
            ' Any other balance gets type 1, which it subtracts. Either way the entry pulls the
            ' balance toward zero.
            If ob.Saldo.Contains("-") Then
                CodigoTotal = 0
            Else
                CodigoTotal = 1
            End If

            recLanc.NumCapRh_CapRhBH = ob.NumCapRH
            recLanc.NumSeq_CapRhBH = CalcularSequenciaCapRhBH(ob.NumCapRH)
            recLanc.DataFolha_CapRhBH = ob.MesFolha
            recLanc.TipoLanc_CapRhBH = CodigoTotal
            With recLanc
                'Formata no padar XX:XX
                qtdCompCorreta = ob.Compensar
                ' The character third from the end is checked against code 58. When it is not 58,
                ' a colon goes before the last two digits. For example, "230" becomes "2:30" and
                ' "1045" becomes "10:45". "2:30" is left as it is.
                If Asc(Left(Right(ob.Compensar, 3), 1)) <> 58 Then
                    qtdCompCorreta = ob.Compensar.Insert(ob.Compensar.Length - 2, ":")
                End If

                ' The quantity is converted from the colon form built above, not from the raw
                ' input.
                .Quantidade_CapRhBH = convData.ConverterHorasStringParaDecimal(qtdCompCorreta)

                ' The hours are everything before the last three characters. For example, "10:45"
                ' gives 10.
                .HorasLanc_CapRhBH = Fix(CInt(Left(qtdCompCorreta, Len(qtdCompCorreta) - 3)))
                ' This yields the last two characters of the raw input as minutes. For "10:45",
                ' "10"+"45" gives "1045", whose last two characters are "45". For "1045", "1"+"45"
                ' gives "145", which also yields "45".
                .MinutosLanc_CapRhBH = CByte(Right(Left(ob.Compensar, Len(ob.Compensar) - 3) + Right(ob.Compensar, 2), 2))
                ' ConsultarLancamentosPorBancoHoras sums only status 0 entries, so these status 1
                ' entries do not count toward its Horaslancadas.
                .StatusBanco_CapRhBH = 1
                .DataAlt_CapRhBH = DateTime.Now
                .UsrAlt_CapRhBH = usuario
                ' The union bank link is looked up from the record and the payroll month of the
                ' item.
                .NumBhs_CapRhBH = ObtenhaCodigoBancoDeHorasSindicatoVigente(ob.NumCapRH, CDate(ob.MesFolha), False)
            End With
            rep.AddNew(recLanc)
        Next

        Return rep

    Catch ex As Exception
        Throw
    End Try

End Function

''' <summary>
''' The next sequence is the largest existing sequence for the record plus one, so gaps are never
''' filled. For example, existing 1, 2 and 5 give 6.
''' </summary>
Public Function CalcularSequenciaCapRhBH(NumCapRhBH As Integer) As Integer
    Try
        Dim rep As New CapRHBancoHoras
        Dim sql As New StringBuilder

        sql.Append(String.Format("
                        SELECT MAX(NumSeq_CapRhBH) AS NumSeq_CapRhBh FROM CapRHBancoHoras AS crh
                        WHERE crh.NumCapRh_CapRhBH = {0}", NumCapRhBH))

        rep.loadDefaultView(sql.ToString)
        Return rep.NumSeq_CapRhBH + 1

    Catch ex As Exception
        Throw
    End Try
End Function

End Class
