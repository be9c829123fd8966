' Reads and rewrites planned-sale rows in the PlanVenProd table and the linked PlanRecProd,
' VendaPlanejParametro and Insumos tables, building each SQL statement as a string in which text
' values have their single quotes doubled. AtualizarVPInterna finds an unsold PlanVenProd row for
' a contract, product, work, month and input, then passes that row's key to AtualizarVpVendida.
' AtualizarVpVendida either splits the row into a sold copy and a reduced remainder or marks the
' whole row as sold, and then calls AtualizarNumVenVPs. VerificarNecessidadeGerarVpVendaInterna
' and ExcluirPlanVendProdSemVendaDeSINaoInterna check for and remove such rows for one input.
' AdicionarComando and ExecutarComandos share the class-level _listaComando list: statements must
' be queued first, and the execute call runs them and then empties the list.
#Region "Imports"

Imports System
Imports System.Text
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAU.Dal.Interfaces
Imports Talledex.UAU.DAL
Imports System.Linq
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema.UAUInfra

#End Region

Partial Public Class GerVP

#Region "Propriedades"

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Returns one row per PlanVen entry (product and contract) for the given company, work and
    ''' month, with TotVen summing the matching PlanVenProd quantities. Because of the LEFT JOIN, a
    ''' PlanVen entry with no PlanVenProd rows still appears, and COALESCE makes its TotVen 0 rather
    ''' than NULL.
    ''' </summary>
    Private Function ConsultarTotalPlanVenProdMesFechamento(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date) As UAUADODB.Recordset

        Dim rst As UAUADODB.Recordset

        Try
            rst = New UAUADODB.RecordsetClass
            Dim blla As New DAL.SqlClientEntity
            Dim strSql As String
            Dim wc As System.Collections.Specialized.ListDictionary

            ' Only the work code is quoted and has its quotes doubled; the company is a Short and
            ' goes in as a number, and FormatarDataBD supplies the month literal.
            strSql = String.Format("SELECT SUM(COALESCE(PlanVenProd.qdade_pv, 0)) AS TotVen, PlanVen.Empresa_plv, 
                           PlanVen.Obra_plv, PlanVen.Mes_plv, PlanVen.Prod_plv, PlanVen.Contrato_plv 
                      FROM PlanVen 
                 LEFT JOIN PlanVenProd 
                        ON PlanVen.Empresa_plv = PlanVenProd.Empresa_pv 
                       AND PlanVen.Obra_plv = PlanVenProd.Obra_pv 
                       AND PlanVen.Mes_plv = PlanVenProd.Mes_pv 
                       AND PlanVen.Prod_plv = PlanVenProd.Prod_pv 
                       AND PlanVen.Contrato_plv = PlanVenProd.Contrato_pv 
                     WHERE PlanVen.Empresa_plv = {0}
                       AND PlanVen.Obra_plv = '{1}'
                       AND PlanVen.Mes_plv = {2}
                    GROUP BY PlanVen.Empresa_plv, PlanVen.Obra_plv, PlanVen.Mes_plv, 
                             PlanVen.Prod_plv, PlanVen.Contrato_plv", empresa, Replace(obra, "'", "''"), FormatarDataBD(mes))

            rst = blla.LoadSqlRecordset(strSql.ToString(), wc)

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace unchanged, so callers
            ' see the data layer's error directly.
            Throw
        End Try

        Return rst

    End Function

    ''' <summary>
    ''' Both bounds are exclusive, so 999999999999.99 passes while 1000000000000 and -1000000000000
    ''' fail.
    ''' </summary>
    Private Function EstaNoIntervaloDeValores(ByVal valor As Decimal) As Boolean
        Return valor > -1.0E+12 AndAlso valor < 1.0E+12
    End Function

    ''' <summary>
    ''' Packs queued statements into chunks, appending each statement with a trailing ";" to the
    ''' last chunk. A new chunk is started only when the list is empty or the last chunk already
    ''' holds 20000 characters or more.
    ''' </summary>
    Private Sub AdicionarComando(ByVal comandoSQL As String)
        If _listaComando.Count = 0 Then
            _listaComando.Add(comandoSQL & ";")
            Return
        End If
        Dim comandoAtual As String = _listaComando.Item(_listaComando.Count - 1)
        ' The length is checked before appending, so a chunk can go past the limit by one
        ' statement. For example, a 19,990-character chunk takes a 500-character statement and
        ' becomes 20,491, and the next statement then opens a new chunk.
        If comandoAtual.Length >= 20000 Then
            _listaComando.Add(comandoSQL & ";")
            Return
        End If
        _listaComando.Item(_listaComando.Count - 1) = comandoAtual & comandoSQL & ";"
    End Sub

    ''' <summary>
    ''' Runs everything queued by AdicionarComando, either statement by statement or one chunk per
    ''' call, and clears _listaComando only after every execution has returned. If an execution
    ''' throws, the list keeps all of its chunks, including those that already ran.
    ''' </summary>
    Private Function ExecutarComandos(ByVal executarIndividualmente As Boolean) As ResultadoExecucao

        Try

            Dim bllEntidade As New SqlClientEntity
            Dim resultado As New ResultadoExecucao
            Dim contador As Integer = 1

            If executarIndividualmente = True Then

                For Each Comando As String In _listaComando
                    ' Splitting undoes the chunking. The trailing ";" that AdicionarComando adds
                    ' leaves an empty last piece, which this filter drops along with pieces that
                    ' are exactly a line break, so "A;B;" runs A and then B.
                    Dim listaComandosSQL As List(Of String) = Comando.Split(";"c).Where(Function(x) Not String.IsNullOrEmpty(x) And x <> vbCrLf).ToList
                    For Each comandoSQL As String In listaComandosSQL
                        bllEntidade.ExecuteSql(comandoSQL)
                    Next
                Next
                _listaComando.Clear()

                resultado.Sucesso = True
                Return resultado

            End If

            For Each Comando As String In _listaComando

                ' The progress message receives a 1-based chunk index and the total number of
                ' chunks, so three chunks report 1 of 3, then 2 of 3, then 3 of 3.
                _EventosAcoesValue.onExecutarAcao("Executando comandos de atualização da SI (" & contador.ToString & ")",
                                                  contador,
                                                  _listaComando.Count)
                bllEntidade.ExecuteSql(Comando)

                contador += 1

            Next

            _listaComando.Clear()

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Returns True straight away when the input exists in Insumos with an empty or NULL
    ''' EmpTransF_ins. Otherwise it returns True only when no unsold PlanVenProd row (QtdeVen_pv =
    ''' 0) matches the given keys. An input with no row in Insumos falls through to the second
    ''' query.
    ''' </summary>
    Public Function VerificarNecessidadeGerarVpVendaInterna(ByVal empresaSi As Short,
                                                 ByVal obraSi As String,
                                                 ByVal insumoSi As String,
                                                 ByVal produto As Integer,
                                                 ByVal contrato As Integer,
                                                 ByVal obraItem As String,
                                                 ByVal mesSi As Date) As Boolean
        Dim comando As New StringBuilder
        Dim rst As New UAUADODB.RecordsetClass
        Dim bllEntidade As New SqlClientEntity

        Try
            comando.Append(
                String.Format("SELECT Insumos.EmpTransF_ins
                           FROM Insumos
                          WHERE Empresa_ins = {0}
                            AND Obra_ins = '{1}'
                            AND Cod_ins = '{2}'
                            AND (EmpTransF_ins IS NULL 
                             OR EmpTransF_ins = '')",
                empresaSi,
                Replace(obraSi, "'", "''"),
                Replace(insumoSi, "'", "''")))

            Dim dad As DAL.UAUrecordset = bllEntidade.LoadSqlRecordset(comando.ToString)
            ' The builder is cleared so that the second query does not get appended to the first
            ' one.
            comando.Clear()
            If dad.EOF = False Then
                Return True
            End If

            ' Plano_pv is compared with "=" rather than LIKE, so the asterisk is part of the
            ' stored plan value: work "OB1" matches only the plan "OB1*". The same escaped work
            ' code fills both ObraSI_pv and the plan.
            comando.Append(
                String.Format("SELECT PlanVenProd.EmpresaSi_pv
                               FROM PlanVenProd
                              WHERE EmpresaSI_pv = {0}
                                AND ObraSI_pv = '{1}'
                                AND Prod_pv = {2}
                                AND Contrato_pv = {3}
                                AND Plano_pv ='{4}*'
                                AND Obra_pv = '{5}'
                                AND Mes_pv = '{6}'
                                AND InsumoSI_pv = '{7}'
                                AND QtdeVen_pv = 0",
                 empresaSi,
                Replace(obraSi, "'", "''"),
                produto,
                contrato,
                Replace(obraSi, "'", "''"),
                Replace(obraItem, "'", "''"),
                mesSi.ToString("MM/dd/yyyy"),
                Replace(insumoSi, "'", "''")))

            dad = bllEntidade.LoadSqlRecordset(comando.ToString)

            ' EOF means no unsold row was found, which gives True; if a row exists, the result is
            ' False.
            Return dad.EOF

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the PlanVenProd rows for one input that have no matching PlanRecProd row (the LEFT
    ''' JOIN with the IS NULL test). The row must also have no sold quantity and no sale number, and
    ''' its input must exist in Insumos with an empty EmpTransF_ins. The INNER JOIN keeps rows whose
    ''' input is missing from Insumos.
    ''' </summary>
    Public Sub ExcluirPlanVendProdSemVendaDeSINaoInterna(ByVal empresaSi As Short,
                                                         ByVal obraSi As String,
                                                         ByVal insumoSi As String)
        Dim planVenProd As New PlanVenProd
        Dim rowsAffected As Integer
        Try
            planVenProd.ExecuteSql(String.Format("DELETE p
                                    FROM PlanVenProd p 
                                    LEFT JOIN PlanRecProd pr
                                        ON pr.Empresa_pr = p.Empresa_pv
                                        AND pr.Obra_pr = p.Obra_pv
	                                    and pr.Mes_pr = p.Mes_pv
                                        AND pr.Prod_pr = p.Prod_pv
                                        AND pr.Contrato_pr = p.Contrato_pv
                                        AND pr.Plano_pr = p.Plano_pv
	                                    and pr.Venda_pr = p.NVen_pv
                                        AND pr.DtVen_Pr = p.DtVen_pv
                                    INNER JOIN Insumos I
	                                    ON p.EmpresaSi_pv = i.Empresa_ins
	                                    AND p.Obrasi_pv = i.obra_ins
	                                    AND p.InsumoSI_pv = i.cod_ins 
                                    WHERE pr.Empresa_pr IS NULL
                                    AND ISNULL(i.EmpTransF_ins, '') = ''
                                    AND p.QtdeVen_pv = 0 
                                    AND p.NumVenda_pv IS NULL
                                    AND p.EmpresaSi_pv = {0}
                                    AND p.obrasi_pv = '{1}'
                                    AND p.insumosi_pv = '{2}'", empresaSi, Replace(obraSi, "'", "''"), Replace(insumoSi, "'", "''")), , , rowsAffected)
            ' The affected-row count comes back through the fourth ExecuteSql argument, and a log
            ' entry is written only when at least one row was deleted.
            If rowsAffected > 0 Then
                UAULogger.LogInformation($"Excluído {rowsAffected} registros de PlanVenProd do insumo {insumoSi} ")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the first unsold row found for the contract, product, selling work, month and input,
    ''' with the plan "work*" as in VerificarNecessidadeGerarVpVendaInterna. If no row is found, it
    ''' returns Sucesso = False with a message and changes nothing. strMesCins goes through
    ''' Date.Parse, so a string that cannot be read as a date raises an exception.
    ''' </summary>
    Public Function AtualizarVPInterna(ByVal lngContratoI As Integer,
                                       ByVal lngProdutoI As Integer,
                                       ByVal strComObra As String,
                                       ByVal strVenObra As String,
                                       ByVal intEmpresacins As Integer,
                                       ByVal strMesCins As String,
                                       ByVal strInsCins As String,
                                       ByVal decQtdeSi As Double,
                                       ByVal decValorSi As Double,
                                       ByVal lngNumVenda As Integer,
                                       ByVal bytG1G2 As Byte) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao
            Dim blla As New SqlClientEntity
            Dim strSql As String
            Dim rst As UAUADODB.Recordset

            decQtdeSi = CDec(decQtdeSi)
            decValorSi = CDec(decValorSi)

            resultado.Sucesso = True

            strSql = " SELECT PlanVenProd.* FROM PlanVenProd" &
                    " WHERE Contrato_pv = " & Trim(lngContratoI) &
                    "  AND Prod_pv = " & lngProdutoI &
                    "  AND Plano_pv ='" & Replace(strComObra, "'", "''") & "*' " &
                    " AND Obra_pv = '" & Replace(Trim(strVenObra), "'", "''") & "' " &
                    " AND EmpresaSI_pv = " & intEmpresacins &
                    "  AND ObraSI_pv = '" & Replace(strComObra, "'", "''") & "'" &
                    "  AND Mes_pv = '" & Date.Parse(strMesCins).ToString("MM/dd/yyyy") & "'" &
                    "  AND InsumoSI_pv = '" & Replace(strInsCins, "'", "''") & "'" &
                    "  AND QtdeVen_pv = 0 "

            rst = blla.LoadSqlRecordset(strSql)

            If rst.EOF Then

                resultado.Mensagem = "UAUGeral.Alerta Não há VP disponível!"
                resultado.Sucesso = False
                Return resultado

            End If

            ' With bytG1G2 = 1, the quantity and value are passed as quantity and price. With any
            ' other value, the quantity becomes ArredN of quantity times value with 2, and the
            ' price is -99999, which keeps the existing Preco_pv. For example, bytG1G2 = 2 with
            ' quantity 3 and value 12.5 passes 37.5. The month is formatted as "MM/yyyy" and
            ' converted implicitly to the Date parameter.
            resultado = AtualizarVpVendida(rst.Fields("Empresa_pv").Value, rst.Fields("Obra_pv").Value,
                   Format(rst.Fields("Mes_pv").Value, "MM/yyyy"), rst.Fields("Prod_pv").Value,
                   rst.Fields("Contrato_pv").Value, rst.Fields("Plano_pv").Value,
                   rst.Fields("NVen_pv").Value, rst.Fields("DtVen_pv").Value,
                   lngNumVenda,
                   CDec(If(bytG1G2 = 1, decQtdeSi, ArredN((decQtdeSi * decValorSi), 2))), CDec(If(bytG1G2 = 1, decValorSi, -99999)))
            Return resultado

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads the PlanVenProd row by its full key (company, work, month, product, contract, plan,
    ''' NVen and DtVen) and records a sale of decQtdeVen against it. If the row holds more than
    ''' decQtdeVen, the row is split; otherwise the whole row becomes the sale. A decPrecoVen of
    ''' -99999 leaves the price as it is.
    ''' </summary>
    Public Function AtualizarVpVendida(ByVal lngEmp As Integer, ByVal strObra As String, ByVal strMes As Date, ByVal intProduto As Integer,
                                     ByVal intContrato As Integer, ByVal strPlano As String, ByVal lngNVen As Integer, ByVal dtDataVen As Date,
                                     ByVal lngNumVenda As Integer, ByVal decQtdeVen As Double, Optional ByVal decPrecoVen As Double = -99999) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao
            Dim blla As New SqlClientEntity

            Dim strSql As String
            Dim rst As UAUADODB.Recordset
            Dim lngNvenVp As Integer = 1
            Dim blldalPlanVenProd As PlanVenProd
            Dim listVp As New List(Of Vp)

            decQtdeVen = CDec(decQtdeVen)

            resultado.Sucesso = False

            strSql = " Select * " &
                " FROM PlanVenProd " &
                " WHERE Empresa_pv = " & lngEmp &
                "  And Obra_pv = '" & Replace(strObra, "'", "''") & "' " &
                "  AND Mes_pv = '" & Format(strMes, "MM/dd/yyyy") & "'" &
                "  AND Prod_pv = " & intProduto &
                "  AND Contrato_pv = " & intContrato &
                "  AND Plano_pv = '" & Replace(strPlano, "'", "''") & "' " &
                "  AND NVen_pv = " & lngNVen &
                "  AND DtVen_pv = '" & Format(dtDataVen, "MM/dd/yyyy") & "'"

            rst = blla.LoadSqlRecordset(strSql)

            ' With Qdade_pv 10 and a sale of 4, this branch inserts a 4-unit sold row and reduces
            ' the original to 6. A sale of 10 or more takes the Else branch instead.
            If rst.Fields("Qdade_pv").Value > decQtdeVen Then

                ' The new row gets one more than the NVen_pv returned by RetornarNumVenVPs, or 1
                ' when that call returns no rows.
                blldalPlanVenProd = RetornarNumVenVPs(lngEmp, strObra, intProduto, intContrato, strMes)
                If blldalPlanVenProd.RowCount <> 0 Then

                    lngNvenVp = blldalPlanVenProd.NVen_pv + 1
                    lngNvenVp = blldalPlanVenProd.NVen_pv + 1

                End If

                ' The row is copied from the original but gets the new NVen, today as its DtVen,
                ' decQtdeVen as both Qdade_pv and QtdeVen_pv, the current user and the sale
                ' number. Str always writes "." as the decimal separator, so the numeric literals
                ' do not depend on culture.
                strSql = " INSERT INTO PlanVenProd " &
                                "    (Empresa_pv, Obra_pv, Mes_pv, Prod_pv, Contrato_pv, " &
                                "     Plano_pv, NVen_pv, DtVen_pv, Qdade_pv, Preco_pv, " &
                                "    QtdeVen_pv, ObraSi_pv, InsumoSI_pv, Anexos_pv, UsrCad_pv, DataCad_pv, " &
                                "     EmpresaSi_pv, NumVenda_pv) " &
                                "(SELECT Empresa_pv, Obra_pv, Mes_pv, Prod_pv, Contrato_pv, " &
                                "     Plano_pv, " & lngNvenVp &
                                " AS NVen_pv, " & FormatarDataBD(Date.Now) & ", " & Str(decQtdeVen) &
                                " AS qdade_pv, " &
                                If(decPrecoVen = -99999, "Preco_pv", Str(decPrecoVen)) & " AS Preco_pv, " &
                                "    " & Str(decQtdeVen) & " AS QtdeVen_pv, ObraSi_pv, " &
                                "    InsumoSI_pv, Anexos_pv, '" & Replace(ContextoSeguranca.UsuarioUAU, "'", "''") & "', " & FormatarDataBD(Date.Now) & ", " &
                                "     EmpresaSi_pv, " & lngNumVenda &
                                "FROM PlanVenProd" &
                                " WHERE Empresa_pv = " & lngEmp &
                                "  AND Obra_pv = '" & Replace(strObra, "'", "''") & "'" &
                                "  AND Mes_pv = '" & Format(strMes, "MM/dd/yyyy") & "'" &
                                "  AND Prod_pv = " & intProduto &
                                "  AND Contrato_pv = " & intContrato &
                                "  AND Plano_pv = '" & Replace(strPlano, "'", "''") & "'" &
                                "  AND DtVen_pv = '" & Format(dtDataVen, "MM/dd/yyyy") & "'" &
                                "  AND NVen_pv = " & lngNVen & ")"

                blla.ExecuteSql(strSql)

                ' Copies the original's VendaPlanejParametro rows under the new NVen with today's
                ' date, matching the key just given to the new PlanVenProd row.
                strSql = " INSERT INTO VendaPlanejParametro " &
                         "     (Empresa_vpp, Obra_vpp, Mes_vpp, Prod_vpp, Contrato_vpp, " &
                         "     Nven_vpp, Plano_vpp, DataVen_vpp, Num_vpp, NumParcela_vpp, " &
                         "     TipoPar_vpp, DataInicio_vpp, DataJuros_vpp, DataReaj_vpp, FixarData_vpp, " &
                         "     PorcTipoParc_vpp, CodFreq_vpp, PossuiReaj_vpp, PorcJuros_vpp, AmortTipo_vpp, " &
                         "     CodIdx_vpp, DtJurosComJuros_vpp) SELECT Empresa_vpp, Obra_vpp, Mes_vpp, Prod_vpp, Contrato_vpp, " &
                         "     " & lngNvenVp &
                         " AS Nven_vpp, Plano_vpp, " & FormatarDataBD(Date.Now) & ", Num_vpp, NumParcela_vpp, " &
                         "     TipoPar_vpp, DataInicio_vpp, DataJuros_vpp, DataReaj_vpp, FixarData_vpp, " &
                         "     PorcTipoParc_vpp, CodFreq_vpp, PossuiReaj_vpp, PorcJuros_vpp, AmortTipo_vpp, " &
                         "     CodIdx_vpp, DtJurosComJuros_vpp " &
                         "FROM VendaPlanejParametro" &
                         " WHERE Empresa_vpp = " & lngEmp &
                         "  AND Obra_vpp = '" & Replace(strObra, "'", "''") & "' " &
                         "  AND Mes_vpp = '" & Format(strMes, "MM/dd/yyyy") & "'" &
                         "  AND Prod_vpp = " & intProduto &
                         "  AND Contrato_vpp = " & intContrato &
                         "  AND Nven_vpp = " & lngNVen &
                         "  AND Plano_vpp = '" & Replace(strPlano, "'", "''") & "' " &
                         "  AND DataVen_vpp = '" & Format(dtDataVen, "MM/dd/yyyy") & "'"

                blla.ExecuteSql(strSql)

                ' The remainder keeps its original key, loses the sold quantity and is reset to
                ' unsold (QtdeVen_pv = 0).
                strSql = " UPDATE PlanVenProd " &
                         " SET Qdade_pv = Qdade_pv - " & Str(decQtdeVen) &
                         " , QtdeVen_pv = 0 " &
                         " WHERE Empresa_pv = " & lngEmp &
                         "  AND Obra_pv = '" & Replace(strObra, "'", "''") & "'" &
                         "  AND mes_pv = '" & Format(strMes, "MM/dd/yyyy") & "'" &
                         "  AND prod_pv = " & intProduto &
                         "  AND contrato_pv = " & intContrato &
                         "  AND Plano_pv = '" & Replace(strPlano, "'", "''") & "'" &
                         "  AND DtVen_pv = '" & Format(dtDataVen, "MM/dd/yyyy") & "'" &
                         "  AND NVen_pv = " & lngNVen

                blla.ExecuteSql(strSql)

                ' The factor uses Qdade_pv from rst, which was read before the UPDATE, so it
                ' reflects the quantity before the split. With 10 and 4 the factor is 0.6, and
                ' Valor_Pr and ValorReaj_Pr shrink to 60%. The factor is passed through ArredN
                ' with 5.
                strSql = " UPDATE PlanRecProd " &
                            " SET Valor_Pr = Valor_Pr * " &
                            Str(ArredN(1 - decQtdeVen / rst.Fields("Qdade_pv").Value, 5)) &
                            " , ValorReaj_Pr = ValorReaj_Pr * " &
                        Str(ArredN(1 - decQtdeVen / rst.Fields("Qdade_pv").Value, 5)) &
                        " WHERE Empresa_pr = " & lngEmp &
                        "  AND Obra_pr = '" & Replace(strObra, "'", "''") & "'" &
                        "  AND mes_pr = '" & Format(strMes, "MM/dd/yyyy") & "'" &
                        "  AND prod_pr = " & intProduto &
                        "  AND contrato_pr = " & intContrato &
                        "  AND Plano_pr = '" & Replace(strPlano, "'", "''") & "'" &
                        "  AND DtVen_pr = '" & Format(dtDataVen, "MM/dd/yyyy") & "'" &
                        "  AND Venda_pr = " & lngNVen
                blla.ExecuteSql(strSql)

            Else

                ' The whole row is marked as sold: Qdade_pv and QtdeVen_pv both become the sold
                ' quantity, so a larger sale also raises Qdade_pv.
                strSql = " UPDATE PlanVenProd " &
                        " SET Qdade_pv = " & Str(decQtdeVen) &
                        " , QtdeVen_pv = " & Str(decQtdeVen) &
                        " , NumVenda_pv = " & lngNumVenda &
                    If(decPrecoVen = -99999, ", Preco_pv = Preco_pv ", ", Preco_pv = " & Str(decPrecoVen)) &
                     " WHERE Empresa_pv = " & lngEmp &
                     "  AND Obra_pv = '" & Replace(strObra, "'", "''") & "'" &
                     "  AND mes_pv = '" & Format(strMes, "MM/dd/yyyy") & "'" &
                     "  AND prod_pv = " & intProduto &
                     "  AND contrato_pv = " & intContrato &
                     "  AND Plano_pv = '" & Replace(strPlano, "'", "''") & "'" &
                     "  AND DtVen_pv = '" & Format(dtDataVen, "MM/dd/yyyy") & "'" &
                     "  AND NVen_pv = " & lngNVen

                blla.ExecuteSql(strSql)

                ' With the row fully sold, its PlanRecProd rows are removed instead of scaled.
                strSql = " DELETE FROM PlanRecProd " &
                         " WHERE Empresa_pr = " & lngEmp &
                         "  AND Obra_pr = '" & Replace(strObra, "'", "''") & "'" &
                         "  AND mes_pr = '" & Format(strMes, "MM/dd/yyyy") & "'" &
                         "  AND prod_pr = " & intProduto &
                         "  AND contrato_pr = " & intContrato &
                         "  AND Plano_pr = '" & Replace(strPlano, "'", "''") & "'" &
                         "  AND DtVen_pr = '" & Format(dtDataVen, "MM/dd/yyyy") & "'" &
                         "  AND Venda_pr = " & lngNVen

                blla.ExecuteSql(strSql)

            End If

            ' Both branches end here, and the company, work, product, contract and month of the
            ' touched row are passed to AtualizarNumVenVPs.
            listVp.Add(New Vp With {
                         .EmpresatransfPlVp = lngEmp,
                         .ObraTransfPlVp = strObra,
                         .ProdutoTransfPlVp = intProduto,
                         .ContratoTransfPlVp = intContrato,
                         .MesPlVp = strMes
                         })

            AtualizarNumVenVPs(listVp, True)

            ' Success is reached only if every statement above ran without throwing; any exception
            ' is rethrown to the caller.
            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region


End Class
