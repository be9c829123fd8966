' Reads and writes stock issues (Saida), the SI apportionment rows tied to them (SiSaida) and
' requisition items (ItensRequisicoes), all through one COM-visible class. Most methods either set
' filters on a repository's Where members and call Load or DeleteFromQuery, or build SQL text and
' run it through loadDefaultView or a SqlClientEntity; query methods hand the loaded repository or
' recordset back for the caller to read. Text values inlined into SQL go through TratarAspas, and
' numbers go through Str or a comma-to-dot replace, so the SQL sees a dot as the decimal
' separator. The only state kept between calls is _listaSiSaida: a caller clears it, fills it with
' adicionarSiSaidaParaAjuste and then calls AjustarSaidaComSiSaida, which compares the list's
' total with the issue's total and moves stored SiSaida prices by cents. Most methods rethrow
' whatever exception they catch.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB.RecordsetClass
Imports Talledex.UAU.Repositorio.Saida
Imports System.Text

''' <summary>
''' The ComClass attribute exposes the public members below to COM clients, so changing a public
''' signature changes what those clients see.
''' </summary>
<Microsoft.VisualBasic.ComClass()> Public Class GerSaida

    ''' <summary>
    ''' Untyped list that holds the SiSaidaInfo rows queued for AjustarSaidaComSiSaida; somaSiSaida
    ''' iterates it as SiSaidaInfo, so any other item type would fail with an invalid cast there. It
    ''' lives for the lifetime of this instance and is only emptied by limparListaSiSaidaParaAjuste.
    ''' </summary>
    Private _listaSiSaida As New ArrayList()


    ''' <summary>
    ''' Inserts one SiSaida row through the repository and returns the Num_sisai read back from the
    ''' same Info object, so the returned number is whatever Info carries once Insert has finished
    ''' with it.
    ''' </summary>
    Public Function InserirSiSaida(ByVal Info As Talledex.UAU.Repositorio.SiSaidaInfo) As Integer

        Try

            Dim iSiSaida As New Talledex.UAU.Repositorio.SiSaida
            iSiSaida.Insert(Info)

            Return Info.Num_sisai

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Deletes the SiSaida row whose number is Num_SiSai through the repository's Delete.
    ''' </summary>
    Public Sub ExcluirSiSaida(ByVal Num_SiSai As Integer)

        Try

            Dim iSiSaida As New Repositorio.SiSaida
            iSiSaida.Delete(Num_SiSai)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Removes every SiSaida row that belongs to one issue of one company, whatever its process,
    ''' insumo or PL month; if nothing matches, the delete simply affects no rows.
    ''' </summary>
    Public Sub ExcluirSiSaidaPorEmpresaENumSaida(ByVal empresa As Short, ByVal numSaida As Integer)

        Dim iSiSaida As New Talledex.UAU.Repositorio.SiSaida

        Try

            With iSiSaida
                .Where.Empresa_sisai.Value = empresa
                .Where.NumSai_sisai.Value = numSaida
                .Query.DeleteFromQuery()
            End With

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Removes the SiSaida rows for a single process insumo within one PL month of an obra, leaving
    ''' that insumo's other months and the issue rows themselves in place.
    ''' </summary>
    Public Sub ExcluirSiSaidaProcessoInsumoMes(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal insumoProc As String, ByVal mesPl As String)

        Dim iSiSaida As New Talledex.UAU.Repositorio.SiSaida

        Try

            With iSiSaida

                .Where.Empresa_sisai.Value = empresa
                .Where.Obra_sisai.Value = obra
                .Where.NumProc_sisai.Value = processo
                .Where.InsumoProc_sisai.Value = insumoProc
                .Where.PLMes_sisai.Value = mesPl

                .Query.DeleteFromQuery()
            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites the four quantity and value columns of one SiSaida row, identified by Num_SiSai,
    ''' with a hand-built UPDATE statement rather than the repository's Alter.
    ''' AjustarSaidaComSiSaida calls it each time it shifts a row's price by one cent.
    ''' </summary>
    Public Sub AlterarSiSaida(ByVal Num_SiSai As Integer,
                      ByVal QtdeSaida_sisai As Double,
                      ByVal Qtde_sisai As Double,
                      ByVal Preco_sisai As Double,
                      ByVal Total_sisai As Double)
        Dim iSiSaida As New Talledex.UAU.Repositorio.SiSaida
        Dim sSql As String = ""
        Try
            ' ToString follows the current culture, so a value such as 12,5 under a comma-decimal
            ' culture is turned into 12.5 before it is placed in the SQL text; without the replace
            ' the comma would split the SET list.
            sSql = "UPDATE " & iSiSaida.QuerySource +
                   " SET Qtde_sisai = " + Qtde_sisai.ToString.Replace(",", ".") +
                   " ,Preco_sisai = " + Preco_sisai.ToString.Replace(",", ".") +
                   " ,Total_sisai = " + Total_sisai.ToString.Replace(",", ".") +
                   " ,QtdeSaida_sisai = " + QtdeSaida_sisai.ToString.Replace(",", ".") +
                   "WHERE Num_sisai = " + Num_SiSai.ToString
            iSiSaida.ExecuteSql(sSql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Saves an existing SiSaida row through the repository's Alter. Sucesso only becomes True
    ''' after Alter returns; when Alter fails, the exception is rethrown, so callers receive either
    ''' a successful result or an exception and never a result with Sucesso False.
    ''' </summary>
    Public Function AtualizarSiSaida(ByVal Info As Talledex.UAU.Repositorio.SiSaidaInfo) As Talledex.UAU.Comp.ResultadoExecucao
        Dim iSiSaida As New Talledex.UAU.Repositorio.SiSaida
        Dim Resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Resultado.Sucesso = False
        Try

            iSiSaida.Alter(Info)

            Resultado.Sucesso = True
            Return Resultado

        Catch ex As Exception
            Throw

        End Try

    End Function
    ''' <summary>
    ''' Verifica se existe saida sem SI aprovada no mes para algum insumo do processo
    ''' </summary>
    ''' <param name="Empresa">Empresa criteria</param>
    ''' <param name="Obra">Obra criteria</param>
    ''' <param name="MesPl">MesPl criteria</param>
    ''' <returns>Booleano</returns>
    Public Function VerificarNecessidadeCriarSISaida(ByVal Empresa As Integer, ByVal Obra As String, ByVal MesPl As String) As Boolean
        ' Answers whether SI rows still have to be created for an obra and PL month. If any
        ' SiSaida row already exists for that company, obra and month, the answer is False;
        ' otherwise it looks for requisition items of that month linked to stock-controlled issues
        ' of the obra and returns True only if at least one exists. For example, a month with no
        ' SiSaida and one such requisition item gives True.
        Try
            'Buscar os processos do mês com SISaia
            Dim iSiSaida As New Repositorio.SiSaida

            With iSiSaida
                ' Only the row number is selected because the first query serves only to test
                ' whether any row exists.
                .Query.AddResultColumn("Num_sisai")
                .Where.Empresa_sisai.Value = Empresa
                .Where.Obra_sisai.Value = Obra
                .Where.PLMes_sisai.Value = MesPl
                .Query.Load()

                'Buscar os processso com saida no mes sem SISaida aprovada
                If .DefaultView.EOF Then
                    Dim iItensRequisicoes As New Repositorio.ItensRequisicoes

                    With iItensRequisicoes
                        .Query.AddResultColumn("NumRequisicao_ireq")
                        ' The inner join to Saida keeps only requisition items that have a
                        ' matching issue; the four JoinColumn assignments below pair company,
                        ' process, requisition number, and the item's NumEst with the issue
                        ' number.
                        .Joins.Add("Saida", JoinParameter.enumJoinType.Inner)

                        .Joins("Saida").Empresa_ireq.JoinColumn = "Empresa_sai"
                        .Joins("Saida").NumProc_ireq.JoinColumn = "NumProc_sai"
                        .Joins("Saida").NumRequisicao_ireq.JoinColumn = "NumRequisicao_Sai"
                        .Joins("Saida").NumEst_ireq.JoinColumn = "NumSai_sai"

                        .Where.Empresa_ireq.Value = Empresa
                        .Where.MESPL_IREQ.Value = MesPl
                        ' Conditions on the joined Saida columns are added by column name through
                        ' AddWhereParemeter and combined with AND, requiring a stock-controlled
                        ' issue (ControlaEst_sai equal to 1) belonging to the requested obra.
                        .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "ControlaEst_sai", System.Data.SqlDbType.Int, WhereParameter.Operand.Igual, 1)
                        .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Obra_sai", System.Data.SqlDbType.VarChar, WhereParameter.Operand.Igual, Obra)
                        .Query.Load()

                        If Not .DefaultView.EOF Then
                            Return True
                        Else
                            Return False
                        End If
                    End With
                Else
                    Return False
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every issue of a company and obra for one process and process insumo. The filled
    ''' repository is returned even when nothing matched, so callers test RowCount or EOF.
    ''' </summary>
    Public Function ConsultarSaidaPorItemProcSi(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer, ByVal codigoInsumoProcesso As String) As Talledex.UAU.Repositorio.Saida

        Dim Saida As New Talledex.UAU.Repositorio.Saida

        Try

            With Saida
                .Where.Empresa_sai.Value = codigoEmpresa
                .Where.Obra_sai.Value = codigoObra
                .Where.NumProc_sai.Value = numeroProcesso
                .Where.Ins_sai.Value = codigoInsumoProcesso
                .Query.Load()
            End With

            Return Saida

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads the SiSaida rows of one process insumo across all PL items and months; an empty result
    ''' comes back as an empty repository, not Nothing.
    ''' </summary>
    Public Function ConsultarSiSaidaPorItemProcSi(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer, ByVal codigoInsumoProcesso As String) As Talledex.UAU.Repositorio.SiSaida

        Dim SiSaida As New Talledex.UAU.Repositorio.SiSaida

        Try

            With SiSaida
                .Where.Empresa_sisai.Value = codigoEmpresa
                .Where.Obra_sisai.Value = codigoObra
                .Where.NumProc_sisai.Value = numeroProcesso
                .Where.InsumoProc_sisai.Value = codigoInsumoProcesso
                .Query.Load()
            End With

            Return SiSaida

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads all SiSaida rows of one issue; AjustarSaidaComSiSaida walks these rows, in the order
    ''' they are loaded, when it spreads a difference.
    ''' </summary>
    Public Function ConsultarSiSaidaPorSaida(ByVal codigoEmpresa As Integer, ByVal numeroSaida As Integer) As Talledex.UAU.Repositorio.SiSaida

        Dim SiSaida As New Talledex.UAU.Repositorio.SiSaida

        Try

            With SiSaida
                .Where.Empresa_sisai.Value = codigoEmpresa
                .Where.NumSai_sisai.Value = numeroSaida
                .Query.Load()
            End With

            Return SiSaida

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads SiSaida rows by the full SI key: process, process insumo, PL item, product, contract,
    ''' service, PL insumo and month. Here the month arrives as a String, while
    ''' ConsultarSiSaidaPorChaveItemProcSi takes the same key with the month as a Date.
    ''' </summary>
    Public Function ConsultarSiSaidaPorSIeProcesso(ByVal empresa As Integer,
                                                   ByVal obra As String,
                                                   ByVal processo As Integer,
                                                   ByVal insumoProc As String,
                                                   ByVal item As String,
                                                   ByVal produto As Integer,
                                                   ByVal contrato As Integer,
                                                   ByVal servico As String,
                                                   ByVal insumoPL As String,
                                                   ByVal mesPL As String) As Talledex.UAU.Repositorio.SiSaida

        Dim SiSaida As New Talledex.UAU.Repositorio.SiSaida

        Try

            With SiSaida
                .Where.Empresa_sisai.Value = empresa
                .Where.Obra_sisai.Value = obra
                .Where.NumProc_sisai.Value = processo
                .Where.InsumoProc_sisai.Value = insumoProc
                .Where.Item_sisai.Value = item
                .Where.Prod_sisai.Value = produto
                .Where.Contrato_sisai.Value = contrato
                .Where.Comp_sisai.Value = servico
                .Where.InsumoPL_sisai.Value = insumoPL
                .Where.PLMes_sisai.Value = mesPL
                .Query.Load()
            End With

            Return SiSaida

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reconciles the stored SiSaida rows of one issue with the issue's own value. It does nothing,
    ''' and reports success, unless the queued list has more than one row. Its first row supplies
    ''' the company and issue number; the issue total is compared with somaSiSaida over the queued
    ''' list, and the difference is absorbed one cent at a time across the stored rows. Two passes
    ''' run for each direction: first over rows whose total is off from their expected share, then
    ''' over rows in order. Once the difference reaches zero it returns immediately.
    ''' </summary>
    Public Function AjustarSaidaComSiSaida() As ResultadoExecucao

        Dim resultado As New ResultadoExecucao

        Try

            resultado.Sucesso = True

            If _listaSiSaida.Count > 1 Then

                Dim infoSiSaida As Repositorio.SiSaidaInfo = _listaSiSaida.Item(0)

                ' Both lookups are keyed on the first queued row, so the queued rows are expected
                ' to belong to the same company and issue.
                Dim saida As Repositorio.Saida = Me.ConsultarSaidaPorChave(infoSiSaida.Empresa_sisai, infoSiSaida.NumSai_sisai)

                If saida.RowCount = 0 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Não foi encontrado Saída para ajustar SiSaida!")
                    Return resultado
                End If

                Dim siSaidas As SiSaida = Me.ConsultarSiSaidaPorSaida(infoSiSaida.Empresa_sisai, infoSiSaida.NumSai_sisai)

                If siSaidas.RowCount = 0 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Não foi encontrado SiSaida para ajustar!")
                    Return resultado
                End If

                ' Quantity times unit price is passed through the current culture's currency
                ' format and converted back to Double, so the issue total is compared at currency
                ' precision.
                Dim totalSaida As Double = Format(saida.Qtde_sai * saida.ValPrecoUnit_sai, "c")
                ' The SiSaida side is summed from the queued list, not from the rows just loaded,
                ' so the rows the caller queued decide the size of the difference that is spread.
                Dim totalSiSaida As Double = Me.somaSiSaida()

                Dim diferenca As Double = 0.0
                Dim valor As Double

                ' The SiSaida total is higher, so prices have to come down. For example, a queued
                ' sum of 100.03 against an issue total of 100.00 gives a difference of 0.03, which
                ' means three one-cent reductions.
                If totalSiSaida > totalSaida Then

                    diferenca = totalSiSaida - totalSaida
                    ' FormatNumber returns a string rounded to two decimals; assigning it back to
                    ' the Double converts it, which strips the floating noise left by the
                    ' subtraction.
                    diferenca = FormatNumber(diferenca, 2)

                    ' First pass: only rows whose total is above their expected share of the issue
                    ' value are lowered.
                    While Not siSaidas.DefaultView.EOF

                        infoSiSaida = siSaidas.GetInfoData()

                        valor = infoSiSaida.QtdeSaida_sisai * saida.ValPrecoUnit_sai
                        ' The expected share is shifted down by half a cent before it is rounded
                        ' to two decimals. For example, 3 × 3.3333 = 9.9999 becomes 9.9949 and
                        ' then 9.99, so a row stored at 10.00 counts as too high and is lowered.
                        valor = FormatNumber(valor - 0.005, 2)

                        If infoSiSaida.Total_sisai > valor Then

                            infoSiSaida.Preco_sisai = infoSiSaida.Preco_sisai - 0.01
                            ' Total takes the same value as the lowered price, while Qtde_sisai is
                            ' passed on unchanged. Rows built by MontarInsertSiSaida with a G1G2
                            ' other than 1 carry a quantity of 1, and for those rows price and
                            ' total are the same number.
                            infoSiSaida.Total_sisai = infoSiSaida.Preco_sisai
                            ' Math.Round keeps the running difference at exact cents. Without it,
                            ' repeated subtraction of 0.01 in binary floating point leaves tails
                            ' such as 0.0199999…, and the test for zero below would never match.
                            diferenca = Math.Round(diferenca - 0.01, 2)

                            infoSiSaida.Total_sisai = FormatNumber(infoSiSaida.Total_sisai, 2)
                            infoSiSaida.Preco_sisai = FormatNumber(infoSiSaida.Preco_sisai, 2)

                            ' Each adjusted row is written at once through AlterarSiSaida, so rows
                            ' already saved stay changed even if a later step throws.
                            Me.AlterarSiSaida(infoSiSaida.Num_sisai, infoSiSaida.QtdeSaida_sisai, infoSiSaida.Qtde_sisai, infoSiSaida.Preco_sisai, infoSiSaida.Total_sisai)

                            If diferenca = 0.0 Then
                                resultado.Sucesso = True
                                Return resultado
                            End If

                        End If

                        siSaidas.DefaultView.MoveNext()

                    End While

                    ' Second pass: the view is rewound and every row, taken in order, is lowered
                    ' by a cent while any difference remains, whatever its expected share.
                    siSaidas.DefaultView.MoveFirst()

                    While Not siSaidas.DefaultView.EOF

                        infoSiSaida = siSaidas.GetInfoData()

                        If diferenca > 0.0 Then


                            infoSiSaida.Preco_sisai = infoSiSaida.Preco_sisai - 0.01
                            infoSiSaida.Total_sisai = infoSiSaida.Preco_sisai
                            diferenca = Math.Round(diferenca - 0.01, 2)

                            infoSiSaida.Total_sisai = FormatNumber(infoSiSaida.Total_sisai, 2)
                            infoSiSaida.Preco_sisai = FormatNumber(infoSiSaida.Preco_sisai, 2)

                            Me.AlterarSiSaida(infoSiSaida.Num_sisai, infoSiSaida.QtdeSaida_sisai, infoSiSaida.Qtde_sisai, infoSiSaida.Preco_sisai, infoSiSaida.Total_sisai)

                            If diferenca = 0.0 Then
                                resultado.Sucesso = True
                                Return resultado
                            End If

                        End If

                        siSaidas.DefaultView.MoveNext()

                    End While

                End If

                ' The SiSaida total is lower, so prices go up, mirroring the branch above. At most
                ' one of the two branches can run, because the first one changes neither total.
                If totalSiSaida < totalSaida Then

                    diferenca = totalSaida - totalSiSaida
                    diferenca = FormatNumber(diferenca, 2)

                    While Not siSaidas.DefaultView.EOF

                        infoSiSaida = siSaidas.GetInfoData()

                        valor = infoSiSaida.QtdeSaida_sisai * saida.ValPrecoUnit_sai
                        ' Here the expected share is rounded with no half-cent shift, so a row is
                        ' raised only when its total is strictly below quantity times the issue's
                        ' unit price at two decimals.
                        valor = FormatNumber(valor, 2)

                        If infoSiSaida.Total_sisai < valor Then

                            infoSiSaida.Preco_sisai = infoSiSaida.Preco_sisai + 0.01
                            infoSiSaida.Total_sisai = infoSiSaida.Preco_sisai
                            diferenca = Math.Round(diferenca - 0.01, 2)

                            infoSiSaida.Total_sisai = FormatNumber(infoSiSaida.Total_sisai, 2)
                            infoSiSaida.Preco_sisai = FormatNumber(infoSiSaida.Preco_sisai, 2)

                            Me.AlterarSiSaida(infoSiSaida.Num_sisai, infoSiSaida.QtdeSaida_sisai, infoSiSaida.Qtde_sisai, infoSiSaida.Preco_sisai, infoSiSaida.Total_sisai)

                            If diferenca = 0.0 Then
                                resultado.Sucesso = True
                                Return resultado
                            End If

                        End If

                        siSaidas.DefaultView.MoveNext()

                    End While

                    ' Rewinds for the second raising pass, which adds a cent to each row in order
                    ' until the difference is used up.
                    siSaidas.DefaultView.MoveFirst()

                    While Not siSaidas.DefaultView.EOF

                        infoSiSaida = siSaidas.GetInfoData()

                        If diferenca > 0.0 Then


                            infoSiSaida.Preco_sisai = infoSiSaida.Preco_sisai + 0.01
                            infoSiSaida.Total_sisai = infoSiSaida.Preco_sisai
                            diferenca = Math.Round(diferenca - 0.01, 2)

                            infoSiSaida.Total_sisai = FormatNumber(infoSiSaida.Total_sisai, 2)
                            infoSiSaida.Preco_sisai = FormatNumber(infoSiSaida.Preco_sisai, 2)

                            Me.AlterarSiSaida(infoSiSaida.Num_sisai, infoSiSaida.QtdeSaida_sisai, infoSiSaida.Qtde_sisai, infoSiSaida.Preco_sisai, infoSiSaida.Total_sisai)

                            If diferenca = 0.0 Then
                                resultado.Sucesso = True
                                Return resultado
                            End If

                        End If

                        siSaidas.DefaultView.MoveNext()

                    End While

                End If

            End If

            ' Reached when the list holds one row or none, when the totals are equal, or when both
            ' passes end with some difference left; in every one of these cases Sucesso stays
            ' True.
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds up quantity times price over the queued rows, rounding each product to two decimals
    ''' before adding it. For example, 2 × 1.234 contributes 2.47 rather than 2.468, so the sum is
    ''' built on the same cent basis the adjustment works in.
    ''' </summary>
    Private Function somaSiSaida() As Double

        Try

            Dim totalSiSaida As Double = 0.0

            For Each sisai As Repositorio.SiSaidaInfo In _listaSiSaida

                totalSiSaida = totalSiSaida + FormatNumber(sisai.Qtde_sisai * sisai.Preco_sisai, 2)

            Next

            Return totalSiSaida

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads one issue by company and issue number. When no issue matches, RowCount is 0, which
    ''' AjustarSaidaComSiSaida and GravarSaida test to choose their path.
    ''' </summary>
    Public Function ConsultarSaidaPorChave(ByVal codigoEmpresa As Integer, ByVal NumSai_sai As Integer) As Talledex.UAU.Repositorio.Saida

        Dim Saida As New Talledex.UAU.Repositorio.Saida

        Try
            Saida.LoadByPrimaryKey(codigoEmpresa, NumSai_sai)
            Return Saida

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Queues one SiSaida row for the next AjustarSaidaComSiSaida call. The list is not checked for
    ''' duplicates, so adding the same row twice counts its value twice in somaSiSaida.
    ''' </summary>
    Public Sub adicionarSiSaidaParaAjuste(ByVal infoSiSaida As Repositorio.SiSaidaInfo)

        Try

            _listaSiSaida.Add(infoSiSaida)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Empties the queue. Call it before collecting rows for a new issue, otherwise rows from the
    ''' earlier issue stay in the sum and in the choice of which issue is adjusted.
    ''' </summary>
    Public Sub limparListaSiSaidaParaAjuste()

        Try

            _listaSiSaida.Clear()

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Same full-key lookup as ConsultarSiSaidaPorSIeProcesso, but the PL month is taken as a Date
    ''' and the filters are assigned in a different order.
    ''' </summary>
    Public Function ConsultarSiSaidaPorChaveItemProcSi(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer,
                                                       ByVal codigoInsumoProcesso As String, ByVal codigoContratoPL As Integer, ByVal codigoProdutoPL As Integer,
                                                       ByVal codigoItemPL As String, ByVal mesPL As Date,
                                                       ByVal codigoComposicaoPL As String, ByVal codigoInsumoPL As String) As Talledex.UAU.Repositorio.SiSaida
        Dim siSaida As New Talledex.UAU.Repositorio.SiSaida

        Try

            With siSaida
                .Where.Empresa_sisai.Value = codigoEmpresa
                .Where.Obra_sisai.Value = codigoObra
                .Where.NumProc_sisai.Value = numeroProcesso
                .Where.InsumoProc_sisai.Value = codigoInsumoProcesso
                .Where.Contrato_sisai.Value = codigoContratoPL
                .Where.Prod_sisai.Value = codigoProdutoPL
                .Where.Item_sisai.Value = codigoItemPL
                .Where.PLMes_sisai.Value = mesPL
                .Where.Comp_sisai.Value = codigoComposicaoPL
                .Where.InsumoPL_sisai.Value = codigoInsumoPL
                .Query.Load()
            End With

            Return siSaida

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Lists requisitions with their company, obra and the name of the person who collected them,
    ''' restricted to the company and obra pairs given in strEmpresaObra and to a registration date
    ''' range.
    ''' </summary>
    Public Function ConsultarRequisicoesPorPeriodo(ByVal strEmpresaObra As String, Optional ByVal dataInicial As String = "", Optional ByVal dataFinal As String = "", Optional ByVal retornaSqlParaFiltro As Boolean = False) As Talledex.UAU.Repositorio.Requisicoes
        Dim requisicoes As New Talledex.UAU.Repositorio.Requisicoes
        Try

            With requisicoes
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Obra_req")
                .Query.AddResultColumn("NumRequisicao_req")
                .Query.AddResultColumn("Obs_req")
                .Query.AddResultColumn("UsrCad_req")
                .Query.AddResultColumn("DataCad_req")
                .Query.AddResultColumn("NumReqEmp_Req")
                .Query.AddResultColumn("CodPesRetirou_Req")
                .Query.AddResultColumn("Nome_pes")

                ' Empresas is an inner join, so requisitions without a matching company are
                ' dropped; Obras and Pessoas are left joins, so a missing obra or person only
                ' leaves their columns empty.
                .Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").Empresa_req.JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", JoinParameter.enumJoinType.Left)
                .Joins("Obras").Empresa_req.JoinColumn = "Empresa_obr"
                .Joins("Obras").Obra_req.JoinColumn = "Cod_obr"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                .Joins("Pessoas").CodPesRetirou_Req.JoinColumn = "Cod_pes"

                ' The column argument opens an EXISTS subquery over fn_listempobr, called with
                ' strEmpresaObra and ',' as its arguments, and the final argument closes it, so a
                ' requisition passes only if its company and obra appear among the pairs the
                ' function returns.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "EXISTS (SELECT * FROM fn_listempobr('" + TratarAspas(strEmpresaObra) + "',',') WHERE Empresa_req = empresa AND Obra_req", _
                                            Data.SqlDbType.VarChar, WhereParameter.Operand.Igual, "", "obra)")

                ' The first DataCad_req condition sets the lower bound; TearOff below adds a
                ' second condition on the same column for the upper bound, so both limits apply
                ' together. UseParameter is switched off for both.
                .Where.DataCad_req.Operator = WhereParameter.Operand.Maior_Ou_Igual_A
                .Where.DataCad_req.Value = dataInicial
                .Where.DataCad_req.UseParameter = False

                With .Where.TearOff.DataCad_req
                    .Operator = WhereParameter.Operand.Menor_Ou_Igual_A
                    .Value = dataFinal
                    .UseParameter = False
                End With

                ' When retornaSqlParaFiltro is True, no ORDER BY is added and nothing is loaded:
                ' the repository comes back with its columns, joins and filters set but no rows.
                If Not retornaSqlParaFiltro Then
                    .Query.AddOrderBy("Codigo_emp", WhereParameter.Dir.ASC)
                    .Query.AddOrderBy("Desc_emp", WhereParameter.Dir.ASC)
                    .Query.AddOrderBy("Obra_req", WhereParameter.Dir.ASC)
                    .Query.AddOrderBy("NumRequisicao_req", WhereParameter.Dir.ASC)
                    .Query.AddOrderBy("UsrCad_req", WhereParameter.Dir.ASC)
                    .Query.AddOrderBy("DataCad_req", WhereParameter.Dir.ASC)

                    .Query.Load()
                End If

            End With

            Return requisicoes

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Loads the requisition items of one process and insumo that are linked to an issue of the
    ''' given obra; the inner join to Saida drops items without a matching issue. The process number
    ''' is taken as a String here.
    ''' </summary>
    Public Function ConsultarItensDaRequisicaoPorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal processo As String, ByVal insumo As String) As Talledex.UAU.Repositorio.ItensRequisicoes

        Dim itensReq As New Talledex.UAU.Repositorio.ItensRequisicoes

        Try

            With itensReq
                .Joins.Add("Saida", JoinParameter.enumJoinType.Inner)
                .Joins("Saida").Empresa_ireq.JoinColumn = "Empresa_sai"
                .Joins("Saida").NumProc_ireq.JoinColumn = "NumProc_sai"
                .Joins("Saida").NumRequisicao_ireq.JoinColumn = "NumRequisicao_Sai"
                .Joins("Saida").NumEst_ireq.JoinColumn = "NumSai_sai"

                .Where.Empresa_ireq.Value = empresa
                .Where.NumProc_ireq.Value = processo
                .Where.Ins_ireq.Value = insumo

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Obra_sai", Data.SqlDbType.VarChar, WhereParameter.Operand.Igual, obra)
                .Query.Load()
            End With

            Return itensReq

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads requisition items by company, process, insumo, the issue number held in NumEst_ireq
    ''' and the requisition number; it usually narrows to the items tied to one issue.
    ''' </summary>
    Public Function ConsultarItensDaRequisicaoPorSaida(ByVal empresa As Integer, ByVal processo As Integer, ByVal insumo As String, ByVal numeroEst As Integer, ByVal numeroReq As Integer) As Talledex.UAU.Repositorio.ItensRequisicoes

        Dim itensReq As New Talledex.UAU.Repositorio.ItensRequisicoes

        Try

            With itensReq
                .Where.Empresa_ireq.Value = empresa
                .Where.NumProc_ireq.Value = processo
                .Where.Ins_ireq.Value = insumo
                .Where.NumEst_ireq.Value = numeroEst
                .Where.NumRequisicao_ireq.Value = numeroReq

                .Query.Load()
            End With

            Return itensReq

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Loads the items of one requisition, with unit, insumo description and decimal-place
    ''' settings, but only if the requisition's company and obra appear in strEmpresaObra. Unlike
    ''' ConsultarRequisicoesPorPeriodo, this method always loads; retornaSqlParaFiltro only drops
    ''' the ORDER BY.
    ''' </summary>
    Public Function ConsultarItensDaRequisicaoPorObra(ByVal strEmpresaObra As String, ByVal numeroRequisicao As Integer, Optional ByVal retornaSqlParaFiltro As Boolean = False) As Talledex.UAU.Repositorio.ItensRequisicoes

        Dim itensReq As New Talledex.UAU.Repositorio.ItensRequisicoes

        Try

            ' ValTotal is computed as quantity times price in SQL. The unit comes from the process
            ' item when present and falls back to the insumo's own unit. The decimal-place columns
            ' come from DadosProcParam and are NULL when that left join finds no row.
            Dim sSQL As String = "SELECT numRequisicao_req, NumReqEmp_Req, NumItem_ireq, MesPL_ireq, Ins_ireq, NumProc_ireq, " +
                                 "NumOC_ireq, NumCot_ireq, Qtde_ireq, ValPreco_ireq, Qtde_ireq * ValPreco_ireq AS ValTotal, " +
                                 "COALESCE(UnidProc_item, Unid_ins)  AS Unid_ireq, NumEst_ireq, Status_ireq, Descr_ins, " &
                                 "CasaDecQtde_ProcPar AS CasaDecQtde, CasaDecPreco_ProcPar AS CasaDecPreco"

            sSQL += " FROM ItensRequisicoes " +
                    "INNER JOIN Requisicoes ON  Requisicoes.Empresa_req = ItensRequisicoes.Empresa_ireq " +
                    "AND Requisicoes.NumRequisicao_req = ItensRequisicoes.NumRequisicao_ireq " +
                    "LEFT JOIN DadosProcParam ON  Empresa_ProcPar = ItensRequisicoes.Empresa_ireq " +
                        "AND Obra_ProcPar = Requisicoes.Obra_req " +
                        "AND NumProc_ProcPar = ItensRequisicoes.NumProc_ireq " +
                    "LEFT JOIN (Saida " +
                        "INNER JOIN Itens_Proc ON Empresa_sai = Empresa_item " +
                        "AND Obra_sai = ObraProc_item " +
                        "AND NumProc_sai = NumProc_item " +
                        "AND Ins_sai = CodInsProc_item) " +
                        "ON  Empresa_sai = Empresa_ireq " +
                        "AND NumRequisicao_sai = NumRequisicao_ireq " +
                        "AND NumSai_sai = NumEst_ireq " +
                    "LEFT JOIN InsumosGeral ON  Ins_ireq = Cod_ins"

            ' Joining the function's output as a derived table limits the rows to the listed
            ' company and obra pairs, the same way the EXISTS filter does in
            ' ConsultarRequisicoesPorPeriodo.
            sSQL += " INNER JOIN ( SELECT * FROM fn_ListEmpObr('" + TratarAspas(strEmpresaObra) + "' , ',')) AS  EmpObras ON Requisicoes.Empresa_req = Empresa " & _
                    " AND Requisicoes.Obra_Req = Obra"

            sSQL += " WHERE  NumRequisicao_ireq = " & numeroRequisicao & ""

            If Not retornaSqlParaFiltro Then
                sSQL += " ORDER BY NumItem_ireq"
            End If

            itensReq.loadDefaultView(sSQL)

            Return itensReq

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Summarises a process's issues with one row per combination of quotation, purchase order,
    ''' insumo, unit price and stock-control flag, summing the quantity. For example, two issues of
    ''' the same insumo at the same price with quantities 2 and 3 come back as a single row with 5.
    ''' </summary>
    Public Function ConsultarSaidaPorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Talledex.UAU.Repositorio.Saida

        Dim saidaProcesso As New Talledex.UAU.Repositorio.Saida
        Try

            With saidaProcesso

                .Query.AddResultColumn("NumCot_sai")
                .Query.AddResultColumn("NumOC_sai")
                .Query.AddResultColumn("Ins_sai")
                .Query.AddResultColumn("ValPrecoUnit_sai")
                .Query.AddResultColumn("ControlaEst_sai")
                ' COALESCE turns a NULL sum into 0, and the alias keeps the column name Qtde_sai,
                ' so the result reads like an ordinary issue row.
                .Query.AddResultColumn("COALESCE(SUM(Qtde_sai),0)", "Qtde_sai")

                .Where.Empresa_sai.Value = empresa
                .Where.Obra_sai.Value = obra
                .Where.NumProc_sai.Value = processo

                .Query.AddGroupBy("NumCot_sai")
                .Query.AddGroupBy("NumOC_sai")
                .Query.AddGroupBy("Ins_sai")
                .Query.AddGroupBy("ValPrecoUnit_sai")
                .Query.AddGroupBy("ControlaEst_sai")

                .Query.Load()
            End With

            Return saidaProcesso

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Deletes every issue of a process in an obra. It returns True whenever the delete does not
    ''' throw, including when no rows matched.
    ''' </summary>
    Public Function ExcluirSaidaPorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Boolean

        Dim saidaProcesso As New Talledex.UAU.Repositorio.Saida
        Try

            With saidaProcesso
                .Where.Empresa_sai.Value = empresa
                .Where.Obra_sai.Value = obra
                .Where.NumProc_sai.Value = processo
                .Query.DeleteFromQuery()
                Return True
            End With

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Saves an issue by key, updating it when ConsultarSaidaPorChave finds the row and inserting
    ''' it otherwise. The repository created at declaration is replaced by the lookup result, and
    ''' that loaded instance performs the Alter or Insert.
    ''' </summary>
    Public Function GravarSaida(ByVal Info As Talledex.UAU.Repositorio.SaidaInfo) As Talledex.UAU.Comp.ResultadoExecucao

        Dim Saida As New Talledex.UAU.Repositorio.Saida
        Dim Resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Resultado.Sucesso = False

        Try

            Saida = ConsultarSaidaPorChave(Info.Empresa_sai, Info.NumSai_sai)

            If (Saida.RowCount > 0) Then
                Saida.Alter(Info)
            Else
                Saida.Insert(Info)
            End If

            Resultado.Sucesso = True
            Return Resultado

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Subtracts qtde from the stored quantity of one issue. Str writes the number with a dot
    ''' whatever the culture. A blank or all-space local leaves the location filter out, so every
    ''' location of the issue is reduced; local must not be Nothing, because Trim is called on it.
    ''' </summary>
    Public Sub GravarSaida(ByVal empresa As Short, ByVal numSaida As Integer, ByVal local As String, ByVal qtde As Double)

        Dim sSql As String = String.Empty
        Dim sql As New DAL.SqlClientEntity

        Try

            sSql = String.Format("UPDATE Saida  
                     SET Qtde_sai = Qtde_sai - {0}
                     WHERE NumSai_sai = {1}
                     AND Empresa_sai = {2}", Str(qtde), numSaida, empresa)

            If local.Trim <> "" Then
                sSql += String.Format(" AND CodLocArm_Sai = '{0}'", TratarAspas(local))
            End If

            sql.ExecuteSql(sSql)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Saves a requisition item, updating it when the key lookup finds a row and inserting it
    ''' otherwise, in the same way as the GravarSaida overload that takes a SaidaInfo.
    ''' </summary>
    Public Function GravarItensDaRequisicao(ByVal Info As Talledex.UAU.Repositorio.ItensRequisicoesInfo) As Talledex.UAU.Comp.ResultadoExecucao

        Dim ItensReq As New Talledex.UAU.Repositorio.ItensRequisicoes
        Dim Resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Resultado.Sucesso = False

        Try

            ItensReq = ConsultarItensDaRequisicaoPorChave(Info.Empresa_ireq, Info.NumItem_ireq, Info.NumRequisicao_ireq)

            If (ItensReq.RowCount > 0) Then
                ItensReq.Alter(Info)
            Else
                ItensReq.Insert(Info)
            End If

            Resultado.Sucesso = True
            Return Resultado

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads one requisition item by company, item number and requisition number, in that argument
    ''' order; RowCount is 0 when the item does not exist.
    ''' </summary>
    Public Function ConsultarItensDaRequisicaoPorChave(ByVal empresa As Integer, ByVal numeroItem As Integer, ByVal numeroReq As Integer) As Talledex.UAU.Repositorio.ItensRequisicoes

        Dim itensReq As New Talledex.UAU.Repositorio.ItensRequisicoes
        Try
            itensReq.LoadByPrimaryKey(empresa, numeroItem, numeroReq)
            Return itensReq

        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Deletes the issues of a process insumo in an obra whose quantity is exactly 0, and returns
    ''' True once the delete call completes.
    ''' </summary>
    Public Function ExcluirSaidaZerada(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As Boolean

        Try

            Dim saida As New Talledex.UAU.Repositorio.Saida
            With saida
                .Where.Empresa_sai.Value = empresa
                .Where.Obra_sai.Value = obra
                .Where.NumProc_sai.Value = processo
                .Where.Ins_sai.Value = insumo
                .Where.Qtde_sai.Value = 0
                .Query.DeleteFromQuery()

                Return True
            End With

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Deletes the zero-quantity rows of one issue and returns whatever DeleteFromQuery reports,
    ''' unlike the Boolean overload above.
    ''' </summary>
    Public Function ExcluirSaidaZerada(ByVal empresa As Short, ByVal numSaida As Integer) As Integer

        Dim siSaida As New Talledex.UAU.Repositorio.Saida

        Try

            With siSaida
                .Where.Empresa_sai.Value = empresa
                .Where.NumSai_sai.Value = numSaida
                .Where.Qtde_sai.Value = 0

                Return .Query.DeleteFromQuery()
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes the requisition items of a process insumo whose quantity is 0. The obra is compared
    ''' through a scalar subquery that reads it from the item's own requisition.
    ''' </summary>
    Public Function ExcluirItensRequisicaoZerada(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As Boolean

        Try

            Dim itensReq As New Talledex.UAU.Repositorio.ItensRequisicoes
            With itensReq
                .Where.Empresa_ireq.Value = empresa
                .Where.NumProc_ireq.Value = processo
                .Where.Ins_ireq.Value = insumo
                .Where.Qtde_ireq.Value = 0
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(SELECT Obra_req FROM Requisicoes WHERE Empresa_req = Empresa_ireq AND NumRequisicao_req = NumRequisicao_ireq)", _
                                            Data.SqlDbType.VarChar, WhereParameter.Operand.Igual, obra)
                .Query.DeleteFromQuery()

                Return True
            End With
        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Valida se o mês PL da ItensRequisição e SiSaida são iguais
    ''' </summary>
    ''' <param name="empresa">Empresa key</param>
    ''' <param name="obra">Obra Key</param>
    ''' <param name="processo">Processo Key</param>
    ''' <param name="insumo">InsumoProc key (Opcional)</param>
    ''' <returns></returns>
    Public Function ValidarMesSISaidaIgualMesReq(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As ResultadoExecucao

        ' Flags SI rows whose month no longer has a matching open requisition item. It lists
        ' SiSaida groups on stock-controlled issues for which no item with status 0 shares the
        ' month, insumo, issue and process, adds one message per group and sets Sucesso to False
        ' if there is at least one. An empty insumo checks every insumo of the process.
        Try

            Dim siSaida As New SiSaida
            Dim SQL As New StringBuilder
            Dim Resultado As New ResultadoExecucao

            Resultado.Sucesso = True

            SQL.Append("SELECT SiSaida.Empresa_sisai ")
            SQL.Append("      ,SiSaida.Obra_sisai ")
            SQL.Append("      ,SiSaida.NumProc_sisai ")
            SQL.Append("      ,SiSaida.InsumoProc_sisai ")
            SQL.Append("      ,SiSaida.PLMes_sisai  ")
            SQL.Append(" FROM SiSaida")
            SQL.Append(" INNER JOIN Saida As s ")
            SQL.Append(" On  SiSaida.Empresa_sisai = s.Empresa_sai ")
            SQL.Append(" And SiSaida.Obra_sisai = s.Obra_sai ")
            SQL.Append(" And SiSaida.NumSai_sisai = s.NumSai_sai ")
            SQL.Append(" And SiSaida.NumProc_sisai = s.NumProc_sai ")

            SQL.Append(" LEFT JOIN ItensRequisicoes ")
            SQL.Append(" On  Empresa_sisai = Empresa_ireq ")
            SQL.Append(" And PlMes_sisai = MesPL_ireq ")
            SQL.Append(" And InsumoProc_sisai = Ins_ireq ")
            SQL.Append(" And NumSai_sisai = NumEst_ireq ")
            SQL.Append(" And NumProc_sisai = NumProc_ireq ")
            SQL.Append(" And status_ireq = 0 ")

            ' The left join combined with this IS NULL test keeps only the SiSaida rows for which
            ' no requisition item matched at all.
            SQL.Append(" WHERE  ItensRequisicoes.MESPL_IREQ Is NULL ")
            SQL.Append("   And s.ControlaEst_sai = 1 ")
            SQL.Append(String.Format("  And Empresa_sisai = {0} ", empresa))
            SQL.Append(String.Format("  And Obra_sisai = '{0}' ", TratarAspas(obra)))
            SQL.Append(String.Format("  And NumProc_sisai = {0} ", processo))
            If Not String.IsNullOrEmpty(insumo) Then
                SQL.Append(String.Format("  And InsumoProc_sisai = '{0}' ", TratarAspas(insumo)))
            End If
            SQL.Append(" GROUP BY SiSaida.Empresa_sisai ")
            SQL.Append("         ,SiSaida.Obra_sisai ")
            SQL.Append("         ,SiSaida.NumProc_sisai ")
            SQL.Append("         ,SiSaida.InsumoProc_sisai ")
            SQL.Append("         ,SiSaida.PLMes_sisai  ")

            siSaida.loadDefaultView(SQL.ToString)

            If siSaida.RowCount > 0 Then
                While Not siSaida.DefaultView.EOF
                    ' The month is printed as MM/yyyy, and each message names the company, obra,
                    ' process and insumo of the group, so several groups produce several separate
                    ' messages.
                    Resultado.AddMensagem(String.Format("Quantidade aplicada no mês {0} ficará menor que as SI's aprovadas para o insumo.", siSaida.PLMes_sisai.ToString("MM/yyyy")) + vbCrLf +
                                          String.Format("Empresa: {0} ", empresa) + vbCrLf +
                                          String.Format("Obra: {0}", obra) + vbCrLf +
                                          String.Format("Processo: {0}", processo) + vbCrLf +
                                          String.Format("Insumo: {0}", siSaida.InsumoProc_sisai) + vbCrLf)
                    siSaida.DefaultView.MoveNext()
                End While

                Resultado.Sucesso = False
            End If

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the requisition quantity applied to one PL item of an obra in one month, counted
    ''' through issues that have SiSaida rows. An empty insumoPL leaves out the PL insumo filter,
    ''' and a numeroProcesso of 0 or less covers every process.
    ''' </summary>
    Public Function RetornarValorAplicadoItemPorSi(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer,
                                                   ByVal contrato As Integer, ByVal item As String, ByVal servico As String,
                                                   ByVal insumoPL As String, ByVal mesPL As String, Optional ByVal numeroProcesso As Integer = 0) As Double

        Try

            Dim siSaida As New SiSaida
            Dim SQL As New StringBuilder
            Dim Resultado As New ResultadoExecucao

            Resultado.Sucesso = True

            ' COALESCE makes the sum 0 instead of NULL when nothing matches, so the aggregate row
            ' always carries a number for the Dbl conversion below.
            SQL.Append("SELECT COALESCE(SUM(Qtde_ireq), 0) AS QtdeAplic ")
            SQL.Append("FROM SAIDA ")
            SQL.Append("INNER Join Itensrequisicoes ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq ")
            SQL.Append("AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq ")
            SQL.Append("AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq ")
            SQL.Append("AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq ")
            SQL.Append("INNER JOIN SiSaida ON Empresa_sisai = empresa_sai AND Obra_sisai = Obra_sai AND saida.NumSai_sai = sisaida.NumSai_sisai ")
            SQL.Append(String.Format("WHERE Empresa_sisai = {0} ", empresa))
            SQL.Append(String.Format("AND Obra_sisai = '{0}' ", TratarAspas(obra)))
            SQL.Append(String.Format("AND Prod_sisai = {0} ", produto))
            SQL.Append(String.Format("AND Contrato_sisai = {0} ", contrato))
            SQL.Append(String.Format("AND Item_sisai = '{0}' ", TratarAspas(item)))
            SQL.Append(String.Format("AND Comp_sisai = '{0}' ", TratarAspas(servico)))
            If Not String.IsNullOrEmpty(insumoPL) Then
                SQL.Append(String.Format("AND InsumoPL_sisai = '{0}' ", TratarAspas(insumoPL)))
            End If
            SQL.Append(String.Format("AND PLMes_sisai = {0} ", FormatarDataBD(mesPL, False)))
            If numeroProcesso > 0 Then
                SQL.Append(String.Format("AND NumProc_sisai = {0} ", numeroProcesso))
            End If

            siSaida.loadDefaultView(SQL.ToString)

            Return Dbl(siSaida.GetColumn("QtdeAplic"))

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads the issues tied to one material return number, with no company filter.
    ''' </summary>
    Public Function ConsultarSaidaPorDevolucaoMaterial(ByVal numeroDevolucao As Integer) As Talledex.UAU.Repositorio.Saida
        Try

            Dim saida As New Talledex.UAU.Repositorio.Saida

            With saida
                .Where.NumDev_sai.Value = numeroDevolucao
                .Query.Load()

                Return saida
            End With

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Loads the columns of one issue together with its requisition items. The company and issue
    ''' filters sit in the ON clause; for an inner join this selects the same rows a WHERE clause
    ''' would.
    ''' </summary>
    Public Function ConsultarSaidaComItensRequisicoesPorEmpresaENumeroSaida(ByVal empresa As Short, ByVal numeroSaida As Integer) As Talledex.UAU.Repositorio.Saida
        Dim saida As New Talledex.UAU.Repositorio.Saida
        Dim sSql As String = String.Empty

        Try

            sSql = String.Format("SELECT * 
                    FROM Saida AS s 
                    INNER JOIN ItensRequisicoes AS ir 
                    ON s.Empresa_sai = ir.Empresa_ireq
                    AND s.NumProc_sai = ir.NumProc_ireq
                    AND s.NumRequisicao_Sai = ir.NumRequisicao_ireq
                    AND s.NumSai_sai = ir.NumEst_ireq 
                    AND s.Empresa_sai = {0}
                    AND s.NumSai_sai = {1}", empresa, numeroSaida)

            saida.loadDefaultView(sSql)

            Return saida

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, from the central-warehouse transfers of one issue, a comma-separated list of quoted
    ''' process-company-obra codes, such as 'P-E-O', 'P2-E-O'. Left then cuts off the trailing comma
    ''' and space; with no transfers it returns an empty string.
    ''' </summary>
    Public Function VerificarRetornarSaida(ByVal empresa As Short, ByVal numeroSaida As Integer) As String

        Dim processosSaida As String = String.Empty
        Dim gerAlmoxCentral As New GerAlmoxCentral

        Try

            Dim almoxCentral As Repositorio.TransfAlmoxCentral = gerAlmoxCentral.ConsultarAlmoxCentralEmpresaOrigem(empresa, numeroSaida, -1, -1, "", "")

            While Not almoxCentral.DefaultView.EOF
                processosSaida += String.Format("'{0}-{1}-{2}', ", almoxCentral.NumProc_ItemAlmC, almoxCentral.Empresa_ItemAlmC, almoxCentral.ObraProc_ItemAlmC)
                almoxCentral.DefaultView.MoveNext()
            End While

            If processosSaida.Length <> 0 Then
                processosSaida = Left(processosSaida, processosSaida.Length - 2)
            End If

            Return processosSaida

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes the obra's SiSaida rows whose matching ItemProcSI row has a zero quantity, limited
    ''' to insumos whose G1G2_ins is 1. The DELETE … FROM … JOIN form lets the join decide which
    ''' SiSaida rows go.
    ''' </summary>
    Public Sub ExcluirSiSaidaQtdeZero(ByVal empresa As Short, ByVal obra As String)

        Dim SQL As New StringBuilder
        Dim sql1 As New DAL.SqlClientEntity

        Try

            SQL.AppendLine(String.Format("   DELETE FROM SiSaida
                                FROM Sisaida
                                INNER JOIN ItemProcSi 
                                    ON  SiSaida.PLMes_sisai = ItemProcSI.PLMes_itsi 
                                    AND SiSaida.Contrato_sisai = ItemProcSI.Contrato_itsi 
                                    AND SiSaida.Comp_sisai = ItemProcSI.Comp_itsi 
                                    AND SiSaida.InsumoPL_sisai = ItemProcSI.InsumoPL_itsi 
                                    AND SiSaida.InsumoProc_sisai = ItemProcSI.InsumoProc_itsi 
                                    AND SiSaida.Item_sisai = ItemProcSI.Item_itsi 
                                    AND SiSaida.Prod_sisai = ItemProcSI.Prod_itsi 
                                    AND SiSaida.Empresa_sisai = ItemProcSI.Empresa_itsi 
                                    AND SiSaida.Obra_sisai = ItemProcSI.Obra_itsi 
                                    AND SiSaida.NumProc_sisai = ItemProcSI.NumProc_itsi
                                INNER JOIN Insumos 
                                    ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi 
                                    AND Insumos.Obra_ins = ItemProcSI.Obra_itsi  
                                    AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                WHERE Empresa_itsi = {0}
                                    AND Obra_itsi = '{1}'
                                    AND CAST(Qtde_itsi AS NUMERIC(18,6)) = 0
                                    AND G1G2_ins = 1 ", empresa, TratarAspas(obra)))

            sql1.ExecuteSql(SQL.ToString)


        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Returns, without running it, a SELECT of the distinct process and insumo pairs of one issue.
    ''' ExcluirSiSaidaInsumoProcesso embeds this text as a derived table.
    ''' </summary>
    Public Function RetornarSqlConsultaInsumoProcessoSaida(ByVal empresa As Short, ByVal obra As String, ByVal numeroSaida As Integer) As String
        Dim SQL As New StringBuilder

        Try

            SQL.AppendLine(String.Format("   SELECT DISTINCT NumProc_sai AS Processo, Ins_sai AS Insumo 
                                FROM Saida
                                WHERE Empresa_sai = {0}
                                AND Obra_sai = '{1}'
                                AND NumSai_sai = {2} ", empresa, TratarAspas(obra), numeroSaida))

            Return SQL.ToString

        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Deletes, for one month, the SiSaida rows of the obra whose process and insumo appear on the
    ''' given issue; the SiSaida rows do not have to belong to that issue. The month argument is
    ''' reduced to day 1 of its month and written as MM/dd/yyyy.
    ''' </summary>
    Public Sub ExcluirSiSaidaInsumoProcesso(ByVal empresa As Short, ByVal obra As String, ByVal numeroSaida As Integer, ByVal mesPl As Date)

        Dim SQL As New StringBuilder
        Dim sql1 As New DAL.SqlClientEntity

        Try

            Dim sqlInsumoProcesso As String = Me.RetornarSqlConsultaInsumoProcessoSaida(empresa, obra, numeroSaida)

            SQL.AppendLine(String.Format("   DELETE From SiSaida
                                From SiSaida
                                INNER Join ( {0} ) As Saida
                                    ON NumProc_sisai = Processo
                                 And InsumoProc_sisai = Insumo
                                WHERE Empresa_sisai = {1}
                                AND Obra_sisai = '{2}'
                                AND PLMes_sisai = ' {3}' ", sqlInsumoProcesso, empresa, TratarAspas(obra), New Date(mesPl.Year, mesPl.Month, 1).ToString("MM/dd/yyyy")))

            sql1.ExecuteSql(SQL.ToString)


        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Lists, per issue number and in issue order, the summed quantity of the month's SiSaida rows
    ''' that have a zero price, limited to insumos whose G1G2_ins is 2. Any day passed in mesPl is
    ''' moved to the first of its month.
    ''' </summary>
    Public Function BuscarSiSaidaPrecoZero(ByVal empresa As Short, ByVal obra As String, ByVal mesPl As Date) As Talledex.UAU.Repositorio.SiSaida

        Dim siSaida As New Talledex.UAU.Repositorio.SiSaida
        Dim SQL As New StringBuilder

        Try

            SQL.AppendLine(String.Format(" SELECT NumSai_sisai, SUM(QtdeSaida_sisai) AS QtdeSai
                             FROM SiSaida
                             INNER JOIN Insumos
                                 ON Empresa_ins = Empresa_sisai
                                 AND Obra_ins = Obra_sisai
                                 AND Cod_ins = InsumoPL_sisai
                             WHERE Empresa_sisai = {0}
                                 AND PLMes_sisai = '{1}' 
                                 AND Obra_sisai = '{2}'
                                 And Preco_sisai = 0 AND G1G2_ins = 2
                             GROUP BY NumSai_sisai
                             ORDER BY NumSai_sisai ", empresa, New Date(mesPl.Year, mesPl.Month, 1).ToString("MM/dd/yyyy"), TratarAspas(obra)))

            siSaida.loadDefaultView(SQL.ToString)

            Return siSaida

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Sums ValDiferenca_sisai for one process insumo of an obra. ISNULL together with the
    ''' aggregate gives exactly one row, with 0 when nothing matches.
    ''' </summary>
    Public Function ConsultarTotalValDiferencaSiSaida(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal insumoProc As String) As Talledex.UAU.Repositorio.SiSaida

        Dim siSaida As New Talledex.UAU.Repositorio.SiSaida
        Dim SQL As New StringBuilder

        Try

            SQL.AppendLine(String.Format(" SELECT ISNULL(SUM(ValDiferenca_sisai), 0) AS TotalSiSaida
                        FROM SiSaida
                        WHERE Empresa_sisai = {0}
                        AND NumProc_sisai = {1}
                        AND InsumoProc_sisai = '{2}'
                        AND Obra_sisai = '{3}' ", empresa, processo, TratarAspas(insumoProc), TratarAspas(obra)))

            siSaida.loadDefaultView(SQL.ToString)

            Return siSaida

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Grows the priced SiSaida rows of one issue in proportion to their share of qtdeSaiPorItem;
    ''' rows with price 0 are left alone. SQL Server evaluates the SET expressions on the pre-update
    ''' values, so the price is also computed from the old quantity. For example, old 4,
    ''' qtdeSaiPorItem 2, qtdeSai 1 and unit price 2.5 give quantity 6 and price 15. A
    ''' qtdeSaiPorItem of 0 makes the division fail.
    ''' </summary>
    Public Sub AtualizarQtdePrecoSaida(ByVal empresa As Short, ByVal numSiSaida As Integer, ByVal qtdeSai As Double, ByVal qtdeSaiPorItem As Double, ByVal ValPrecoUnit_sai As Double)

        Dim SQL As New StringBuilder
        Dim sql1 As New DAL.SqlClientEntity

        Try

            SQL.AppendLine(String.Format(" UPDATE SiSaida
                              Set QtdeSaida_sisai = QtdeSaida_sisai + ({0} * (QtdeSaida_sisai / {1}))
                              , Preco_sisai = (QtdeSaida_sisai + ( {2} * (QtdeSaida_sisai / {3}))) * {4} 
                              From SiSaida
                              Where Empresa_sisai = {5}
                              And NumSai_sisai = {6}
                              And Preco_sisai > 0 ", Str(qtdeSai), Str(qtdeSaiPorItem), Str(qtdeSai), Str(qtdeSaiPorItem), Str(ValPrecoUnit_sai), empresa, numSiSaida))

            sql1.ExecuteSql(SQL.ToString)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Rounds the stored price of every SiSaida row of one issue to two decimals by casting it to
    ''' NUMERIC(18,2); for example, 3.456 becomes 3.46.
    ''' </summary>
    Public Sub FormatarPrecoSiSaida(ByVal empresa As Short, ByVal numSaida As Integer)

        Dim SQL As New StringBuilder
        Dim sql1 As New DAL.SqlClientEntity

        Try

            SQL.AppendLine(String.Format(" UPDATE SiSaida
                              SET Preco_sisai = CAST(Preco_sisai AS NUMERIC(18,2))
                              From SiSaida
                              Where Empresa_sisai = {0}
                              And NumSai_sisai = {1} ", empresa, numSaida))

            sql1.ExecuteSql(SQL.ToString)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Returns True if the obra has at least one requisition item for this process insumo in the
    ''' given month that is tied to a stock-controlled issue. mesPl is parsed with CDate, so it has
    ''' to be a date string the current culture can read.
    ''' </summary>
    Public Function VerificaExisteAplicacaoEstoqueNoMes(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal insumoProc As String, ByVal mesPl As String) As Boolean

        Dim itensReq As New Talledex.UAU.Repositorio.ItensRequisicoes

        Try

            itensReq.loadDefaultView(String.Format("SELECT ItensRequisicoes.NumProc_ireq  
                                            FROM SAIDA 
                                      INNER JOIN Itensrequisicoes 
                                              ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq 
                                             AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq 
                                             AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq 
                                             AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq 
                                           WHERE Empresa_sai = {0}
                                             AND Obra_sai = '{1}' 
                                             AND MesPL_ireq =  {2}
                                             AND Ins_ireq = '{3}' 
                                             AND NumProc_sai = {4}
                                             AND ControlaEst_sai = 1", empresa, TratarAspas(obra), FormatarDataBD(CDate(mesPl), False), TratarAspas(insumoProc), processo))

            Return If(itensReq.RowCount > 0, True, False)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns, as an ADO recordset, the vwSaidaSI rows of an obra for one month. The month string
    ''' is parsed with CDate and written as MM/dd/yyyy; a saida of -1, the default, leaves out the
    ''' issue filter.
    ''' </summary>
    Public Function ConsultarAplicacaoPorSI(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String, Optional saida As Int64 = -1) As UAUADODB.Recordset
        Try

            Dim sql As New DAL.SqlClientEntity
            Dim sSql As String = String.Format("SELECT vwSaidaSI.* FROM vwSaidaSI
                   WHERE Empresa_saisi = {0}
                         AND Obra_saisi = '{1}'
                         AND PlMes_saisi = '{2}'", empresa, TratarAspas(obra), Format(CDate(mes), "MM/dd/yyyy"))

            If saida <> -1 Then
                sSql &= String.Format(" AND NumSai_saisi = {0}", saida)
            End If

            Dim rs As UAUADODB.Recordset = sql.LoadSqlRecordset(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            Return rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, without executing it, the INSERT for one SiSaida row. When G1G2 is 1 the converted
    ''' quantity and the price are stored as given, with no remainder. Otherwise the row gets
    ''' quantity 1, a price equal to the budget amount rounded to cents away from zero, and the
    ''' rounding remainder in ValDiferenca_sisai. For example, 12.3456 becomes price 12.35 with
    ''' remainder -0.0044, so total plus remainder gives back 12.3456.
    ''' </summary>
    Public Function MontarInsertSiSaida(Empresa_sisai As Integer, Obra_sisai As String, NumSai_sisai As Integer,
                                        NumProc_sisai As Integer, PLMes_sisai As Date, InsumoProc_sisai As String,
                                        Item_sisai As String, Prod_sisai As Integer, Contrato_sisai As Integer,
                                        Comp_sisai As String, InsumoPL_sisai As String, QtdeSaida_sisai As Double,
                                        QtdeSaida_sisaiSemConv As Double, VerbaSaida_sisai As Double,
                                        Preco_sisai As Double, G1G2 As Byte) As String

        Dim sSql As String
        Const decCasas As Integer = 2

        Try
            Dim qtdeSisai, precoSiSai, valorVerba As Double

            ' QtdeSaida_sisai in the table is filled from the unconverted quantity, while the
            ' converted QtdeSaida_sisai argument feeds only Qtde_sisai when G1G2 is 1.
            Dim dQtdeSaida As Double = Dec(QtdeSaida_sisaiSemConv)

            If G1G2 = 1 Then
                qtdeSisai = Dec(QtdeSaida_sisai)
                precoSiSai = Dec(Preco_sisai)
                valorVerba = 0.0
            Else
                qtdeSisai = 1
                precoSiSai = Math.Round(Dec(VerbaSaida_sisai), decCasas, MidpointRounding.AwayFromZero)
                valorVerba = Dec(VerbaSaida_sisai) - Dec(precoSiSai)
            End If

            ' Total_sisai is written as quantity times price, computed here, so the stored total
            ' always agrees with the stored pair.
            sSql = String.Format("INSERT INTO SiSaida([Empresa_sisai],[Obra_sisai],[NumSai_sisai],[NumProc_sisai],[InsumoProc_sisai],[Item_sisai],[Prod_sisai],[Contrato_sisai],[Comp_sisai]
                                       ,[InsumoPL_sisai],[PLMes_sisai],[QtdeSaida_sisai],[Qtde_sisai],[Preco_sisai],[Total_sisai],[ValDiferenca_sisai]) 
                   VALUES({0},'{1}',{2},{3},'{4}','{5}'
                        ,{6},{7},'{8}','{9}','{10}'
                        ,{11},{12},{13},{14},{15})",
                                     Empresa_sisai, TratarAspas(Obra_sisai), NumSai_sisai, NumProc_sisai,
                                     TratarAspas(InsumoProc_sisai), TratarAspas(Item_sisai), Prod_sisai, Contrato_sisai, TratarAspas(Comp_sisai),
                                     TratarAspas(InsumoPL_sisai), Format(PLMes_sisai, "MM/dd/yyyy"), Str(dQtdeSaida), Str(qtdeSisai),
                                     Str(precoSiSai), Str(qtdeSisai * precoSiSai), Str(valorVerba))

            Return sSql
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta as saídas do mês cuja quantidade de saídas seja diferente da quantidade total de SI Saída
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="mes"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarSaidaComSiSaidaDiferente(empresa As Integer, obra As String, mes As String) As UAUADODB.Recordset

        ' Lists the month's stock-controlled issues whose SiSaida rows do not match them. An issue
        ' is listed when it has no SiSaida quantity or value, when quantities differ by more than
        ' 0.02, when values differ by more than 0.005, or when the OUTER APPLY finds a PL item
        ' whose SiSaida value exceeds the ItemProcSI price by 0.02 or more. For example, quantity
        ' 10 at 2.00 against SiSaida values summing to 19.99 differs by 0.01, so the issue is
        ' listed.
        Try
            Dim sql As New DAL.SqlClientEntity
            Dim sSql As String = String.Format("SELECT Empresa_sai, Obra_sai, NumProc_sai, NumSai_sai, MesPL_ireq, 
                              Qtde_sai, COALESCE(SUM(QtdeSaida_sisai), 0) AS TotalSiSai, 
                              Qtde_sai * ValPrecoUnit_sai AS TotalSai, COALESCE(SUM(Total_sisai + ValDiferenca_sisai),0) AS TotalSiSaiValor      
                        FROM Saida          
                            INNER JOIN ItensRequisicoes          
                            ON Empresa_sai = Empresa_ireq          
			                AND NumRequisicao_Sai = NumRequisicao_ireq          
			                AND Ins_sai = Ins_ireq          
			                AND NumSai_sai = NumEst_ireq          
			                AND NumProc_sai = NumProc_ireq          
	                        LEFT JOIN SiSaida
	                        ON Empresa_sisai = Empresa_sai
	                        AND Obra_sisai = Obra_sai                       
	                        AND PLMes_sisai = MesPl_ireq 
	                        AND NumProc_sisai = NumProc_sai 
	                        AND NumSai_sisai = NumSai_sai
	                        AND InsumoProc_sisai = Ins_sai
                            OUTER APPLY(SELECT SiSaida2.Empresa_sisai
                                          FROM SiSaida AS SiSaida2
                                    INNER JOIN ItemProcSI               AS ips
                                            ON  ips.Empresa_itsi = SiSaida2.Empresa_sisai
                                           AND ips.Obra_itsi = SiSaida2.Obra_sisai
                                           AND ips.NumProc_itsi = SiSaida2.NumProc_sisai
                                           AND ips.InsumoProc_itsi = SiSaida2.InsumoProc_sisai
                                           AND ips.Item_itsi = SiSaida2.Item_sisai
                                           AND ips.Prod_itsi = SiSaida2.Prod_sisai
                                           AND ips.Contrato_itsi = SiSaida2.Contrato_sisai
                                           AND ips.Comp_itsi = SiSaida2.Comp_sisai
                                           AND ips.InsumoPL_itsi = SiSaida2.InsumoPL_sisai
                                           AND ips.PLMes_itsi = SiSaida2.PLMes_sisai            
                                         WHERE SiSaida2.Empresa_sisai = SiSaida.Empresa_sisai
                                           AND SiSaida2.Obra_sisai = SiSaida.Obra_sisai
                                           AND SiSaida2.NumProc_sisai = SiSaida.NumProc_sisai
                                           AND SiSaida2.InsumoProc_sisai = SiSaida.InsumoProc_sisai
                                           AND SiSaida2.Item_sisai = SiSaida.Item_sisai
                                           AND SiSaida2.Prod_sisai = SiSaida.Prod_sisai
                                           AND SiSaida2.Contrato_sisai = SiSaida.Contrato_sisai
                                           AND SiSaida2.Comp_sisai = SiSaida.Comp_sisai
                                           AND SiSaida2.InsumoPL_sisai = SiSaida.InsumoPL_sisai
                                           AND SiSaida2.PLMes_sisai = SiSaida.PLMes_sisai GROUP BY   Preco_itsi,Empresa_sisai       
                                        HAVING COALESCE(SUM(SiSaida2.Total_sisai + SiSaida2.ValDiferenca_sisai), 0) - Preco_itsi >= 0.02) AS SiSaidMes
			            WHERE Empresa_sai = {0}          
			                AND Obra_sai = '{1}'          
			                AND ControlaEst_sai = 1          
			                AND Status_ireq = 0          
			                AND MesPL_ireq = '{2}'       
		            GROUP BY Empresa_sai, Obra_sai, NumProc_sai, NumSai_sai, MesPL_ireq, Qtde_sai, Qtde_sai * ValPrecoUnit_sai
                        HAVING (COALESCE(SUM(QtdeSaida_sisai), 0) > 0 AND ABS(CAST(Qtde_sai AS NUMERIC(18,4)) - CAST(COALESCE(SUM(QtdeSaida_sisai), 0) AS NUMERIC(18,4))) > 0.02)
	                        OR (COALESCE(SUM(QtdeSaida_sisai), 0) = 0)
                            OR (COALESCE(SUM(Total_sisai + ValDiferenca_sisai),0) > 0 AND ABS(CAST(Qtde_sai * ValPrecoUnit_sai AS NUMERIC(18,4)) - CAST(COALESCE(SUM(Total_sisai + ValDiferenca_sisai),0) AS NUMERIC(18,4))) > 0.005)
	                        OR (COALESCE(SUM(Total_sisai + ValDiferenca_sisai),0) = 0) 
                            OR (MAX(SiSaidMes.Empresa_sisai) > 0) ",
                                     empresa, TratarAspas(obra), Format(CDate(mes), "MM/dd/yyyy"))

            Dim rs As UAUADODB.Recordset = sql.LoadSqlRecordset(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o valor maximo que pode ser transferido de custo para uma apropriação.
    ''' Verifica se já existe alguma SiSaida para o item, quando Sim, é diminuido o valor já aplicado
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="processo">Processo</param>
    ''' <param name="mes">Mês da PL</param>
    ''' <param name="insumoProc">InsumoProc</param>
    ''' <param name="insumoPl">InsumoPL</param>
    ''' <param name="codServico">Serviço</param>
    ''' <param name="item">Item</param>
    ''' <param name="produto">Produto</param>
    ''' <param name="contrato">Contrato</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarValorMaxTransfCustoComSaida(empresa As Short, obra As String, processo As Integer, mes As DateTime, insumoProc As String,
                                                         insumoPl As String, codServico As String, item As String, produto As Integer, contrato As Integer,
                                                         total As Double, valorDigitado As Double, g1g2 As Byte, casasDecimaisQTDE As Integer) As Double

        ' Caps the amount a user types for an SI transfer at what is still available. When g1g2 is
        ' 1 it subtracts the quantities already in SiSaida from total; otherwise it subtracts the
        ' values already stored. For example, total 10, 3.4567 already used and 2 quantity
        ' decimals give 6.54, so a typed 7 returns 6.54 and a typed 5 returns 5.
        Dim sql As New DAL.SqlClientEntity
        Dim rs As UAUADODB.Recordset
        Dim SQL1 As New System.Text.StringBuilder

        Try

            If g1g2 = 1 Then
                SQL1.AppendLine(" SELECT coalesce(sum(qtdeSaida_sisai), 0) total_sisai ")
            Else
                SQL1.AppendLine(" SELECT coalesce(sum(total_sisai), 0) total_sisai ")
            End If

            ' The month is written as yyyy-MM-dd here, not in the MM/dd/yyyy form the other
            ' queries in this class use.
            SQL1.AppendLine(String.Format(" FROM SiSaida
                                WHERE NumProc_sisai = {0}
                                  AND Empresa_sisai =  {1}
                                  AND Obra_sisai = '{2}'
                                  AND InsumoProc_sisai = '{3}'
                                  AND InsumoPL_sisai = '{4}'
                                  AND Comp_sisai = '{5}'
                                  AND Item_sisai = '{6}'
                                  AND Prod_sisai = {7}
                                  AND Contrato_sisai = {8}
                                  AND PLMes_sisai = '{9}'", processo, empresa, TratarAspas(obra), TratarAspas(insumoProc), TratarAspas(insumoPl), TratarAspas(codServico), TratarAspas(item), produto, contrato, mes.ToString("yyyy-MM-dd")))

            rs = sql.LoadSqlRecordset(SQL1.ToString)

            ' When the recordset reports no rows, the typed value is returned unchanged, without
            ' any cap.
            If rs.RecordCount = 0 Then
                Return valorDigitado
            Else
                Dim valorMax = total - Dbl(rs.Fields("total_sisai").Value)
                If g1g2 = 1 Then
                    ' Only quantities are truncated, so the cap never allows a fraction of a unit
                    ' beyond the configured number of decimals; values are compared unrounded.
                    valorMax = ArredondarParaBaixo(valorMax, casasDecimaisQTDE)
                End If
                If valorDigitado > valorMax Then
                    Return valorMax
                Else
                    Return valorDigitado
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Truncates toward negative infinity at the given number of decimals by scaling, flooring and
    ''' scaling back. For example, 6.5433 with 2 decimals gives 654.33, then 654, then 6.54; a
    ''' negative value such as -1.234 gives -1.24.
    ''' </summary>
    Private Function ArredondarParaBaixo(valor As Double, qtdCasasDecimais As Integer) As Double
        Dim fator As Double = 10 ^ qtdCasasDecimais
        Return Math.Floor(valor * fator) / fator
    End Function

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal; for example,
    ''' D'Agua becomes D''Agua.
    ''' </summary>
    Private Function TratarAspas(ByVal valor As String) As String
        Return Replace(valor, "'", "''")
    End Function

End Class
