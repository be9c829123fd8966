' Supports payment processes by reading and saving the records tied to them: units, their main
' owners, order items, invoice links, linked and parent processes, service codes, and additions or
' discounts on measurements. Most lookups build SQL text or filter a fresh repository object, load
' it, and return either the object itself or one value taken from its first row, with 0 when
' nothing matches. The saving paths run in layers. The list form of GravarAcresDescMedicao
' compares the screen list with the stored rows and passes each change to the single-record form,
' which updates or inserts by primary key. GravarNotFiscProc stamps the process number on each
' invoice link before saving it. No state is shared between methods, and every Catch rethrows the
' same exception unchanged.
Option Strict Off
Option Explicit On
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Maps each unit number (the key of Unidades) to the person code of its main owner, or to ""
    ''' when no owner row is found. The query runs once per unit. It orders owners by property
    ''' share, highest first, then by name, and keeps only the top one. For example, owners at 60%
    ''' and 40% give the 60% owner, and two owners at 50% give the one whose name sorts first.
    ''' </summary>
    Private Shared Function ObtenhaProprietariosDaUnidadesVenda(EmpresaProp As Object, Unidades As Dictionary(Of Integer, Integer)) As Dictionary(Of Integer, String)
        Dim rsProprietario As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim unidadeProprietario As New Repositorio.UnidadeProprietario
        Dim unidade As KeyValuePair(Of Integer, Integer)
        Dim proprietarios As New Dictionary(Of Integer, String)

        For Each unidade In Unidades
            ' The product filter takes the Value of the current unit, so each unit is looked up
            ' under its own product. The IN list only ever holds the current unit's key.
            Dim sql As Object = String.Format(" Select TOP 1 UnidadeProprietario.Empresa_unp, UnidadeProprietario.Prod_unp,
                                UnidadeProprietario.NumPer_unp, UnidadeProprietario.CodPes_unp, UnidadeProprietario.PorcImovel_unp, Pessoas.Nome_pes                       
                           FROM CustasProprietarioDivisao
                          INNER JOIN CustaProprietarioPagamento
                             ON CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioPagamento.Empresa_cpp
                             AND CustasProprietarioDivisao.Prod_cpd = CustaProprietarioPagamento.Prod_cpp
                             AND CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioPagamento.NumPer_cpp
                             AND CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioPagamento.CodPes_cpp
                             AND CustasProprietarioDivisao.Num_cpd = CustaProprietarioPagamento.NumCpd_cpp
                          INNER JOIN RepassePgto
                             ON CustaProprietarioPagamento.NumRepasseRpp_cpp = RepassePgto.NumRepasse_rpp
                          INNER JOIN UnidadePer
                             ON CustasProprietarioDivisao.Empresa_cpd = UnidadePer.Empresa_unid
                             AND CustasProprietarioDivisao.Prod_Cpd = Unidadeper.Prod_unid
                             AND CustasProprietarioDivisao.NumPer_cpd = UnidadePer.NumPer_unid
                       INNER Join UnidadeProprietario 
                            On UnidadePer.Empresa_Unid = Empresa_unp
                            And UnidadePer.Prod_unid = Prod_unp 
                            And UnidadePer.NumPer_unid = NumPer_unp
                        INNER Join Pessoas 
                            On UnidadeProprietario.CodPes_unp = cod_pes
                        INNER Join PrdSrv 
                            On PrdSrv.NumProd_psc = UnidadePer.Prod_unid
                        WHERE Empresa_unid = {0}
	                        And Prod_unp = {1}
	                        And NumPer_unp IN ({2})
                        GROUP BY UnidadeProprietario.Empresa_unp, UnidadeProprietario.Prod_unp,
                              UnidadeProprietario.NumPer_unp, UnidadeProprietario.CodPes_unp, UnidadeProprietario.PorcImovel_unp, Pessoas.Nome_pes
                        ORDER BY UnidadeProprietario.PorcImovel_unp DESC, Pessoas.Nome_pes", EmpresaProp, unidade.Value, unidade.Key)

            ' The result replaces the recordset on each pass, so the one created at the
            ' declaration is never read.
            rsProprietario = unidadeProprietario.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ' A unit with no owner linked through cost-division, payment and transfer rows still
            ' gets an entry, so the result has one key for every unit passed in.
            If rsProprietario.RecordCount > 0 Then
                ' The key read from the row equals unidade.Key because of the IN filter. Keys of
                ' the input dictionary are unique, so Add does not meet a duplicate.
                proprietarios.Add(rsProprietario.Fields("NumPer_unp").Value, rsProprietario.Fields("CodPes_unp").Value)
            Else
                proprietarios.Add(unidade.Key, "")
            End If
        Next

        Return proprietarios
    End Function

    ''' <summary>
    ''' Returns SQL text without running it. The query lists the distinct units (company, product,
    ''' unit number) reached through the tax-account installments of the given process. The work
    ''' name has its single quotes doubled so it stays inside the string literal. The numeric
    ''' arguments are formatted directly.
    ''' </summary>
    Private Shared Function ObtenhaConsultaObterUnidadesDoProcessoDePagamento(empresa As Integer, obra As String, numeroProcesso As Integer) As String
        Return String.Format("SELECT UnidadePer.Empresa_unid, UnidadePer.Prod_unid,
                        UnidadePer.NumPer_unid
                        FROM ContaTributoParcela
                        INNER JOIN ContaTributo 
	                        ON ContaTributo.Tipo_ct = ContaTributoParcela.TipoCt_ctp
	                        AND ContaTributo.Num_ct = ContaTributoParcela.NumCt_ctp
                        INNER JOIN UnidadePer 
	                        ON UnidadePer.Empresa_unid = ContaTributo.Empresa_ct
	                        AND UnidadePer.Prod_unid = ContaTributo.ProdUnid_ct
	                        AND UnidadePer.NumPer_unid = ContaTributo.NumPerUnid_ct
                        INNER JOIN PrdSrv 
	                        ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid
                        WHERE EmpresaProc_ctp = {0}
                          AND ObraProc_ctp = '{1}'
                          AND NumProc_ctp = {2}
                        GROUP BY UnidadePer.Empresa_unid, UnidadePer.Prod_unid,
                             UnidadePer.NumPer_unid
                              
  ", empresa, Replace(obra, "'", "''"), numeroProcesso)
    End Function

    ''' <summary>
    ''' Returns SQL text for the distinct units reached through owner cost payments grouped under
    ''' the transfer payments of the given process. The join chain is the same one the owner lookup
    ''' above uses.
    ''' </summary>
    Private Shared Function ObtenhaConsultaObterUnidadesDoProcessoDePagamentoVenda(empresa As Integer, obra As String, numeroProcesso As Integer) As String
        Return String.Format("SELECT UnidadePer.Empresa_unid, UnidadePer.Prod_unid,
                        UnidadePer.NumPer_unid
                   FROM CustasProprietarioDivisao
                  INNER JOIN CustaProprietarioPagamento
                     ON CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioPagamento.Empresa_cpp
                    AND CustasProprietarioDivisao.Prod_cpd = CustaProprietarioPagamento.Prod_cpp
                    AND CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioPagamento.NumPer_cpp
                    AND CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioPagamento.CodPes_cpp
                    AND CustasProprietarioDivisao.Num_cpd = CustaProprietarioPagamento.NumCpd_cpp
                  INNER JOIN RepassePgto
                     ON CustaProprietarioPagamento.NumRepasseRpp_cpp = RepassePgto.NumRepasse_rpp
                  INNER JOIN UnidadePer
                     ON CustasProprietarioDivisao.Empresa_cpd = UnidadePer.Empresa_unid
                    AND CustasProprietarioDivisao.Prod_Cpd = Unidadeper.Prod_unid
                    AND CustasProprietarioDivisao.NumPer_cpd = UnidadePer.NumPer_unid
                  WHERE RepassePgto.EmpresaPgto_rpp = {0}
                    AND RepassePgto.ObraPgto_rpp = '{1}'
                    AND RepassePgto.NumProc_rpp = {2}
               GROUP BY UnidadePer.Empresa_unid, UnidadePer.Prod_unid, UnidadePer.NumPer_unid", empresa, Replace(obra, "'", "''"), numeroProcesso)
    End Function

    ''' <summary>
    ''' Filters by company, work and process number and loads the matching rows into a new
    ''' repository object. The caller checks the row count, since a process with no items returns an
    ''' empty object rather than Nothing.
    ''' </summary>
    Public Function ConsultarItemPedProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Repositorio.ItemPedProcesso
        Dim item = New ItemPedProcesso
        Try
            With item
                .Where.Empresa_ItemProc.Value = empresa
                .Where.Obra_ItemProc.Value = obra
                .Where.NumProc_ItemProc.Value = processo
                .Query.Load()
            End With

            Return item
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as ConsultarItemPedProcesso, narrowed further by the input code.
    ''' </summary>
    Public Function ConsultarItemPedProcessoPorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As Repositorio.ItemPedProcesso
        Dim item = New ItemPedProcesso
        Try
            With item
                .Where.Empresa_ItemProc.Value = empresa
                .Where.Obra_ItemProc.Value = obra
                .Where.NumProc_ItemProc.Value = processo
                .Where.Insumo_ItemProc.Value = insumo
                .Query.Load()
            End With

            Return item
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins the process-data view on company, work and process number. This lets the
    ''' purchase-order number, which exists only in the view, be filtered through AddWhereParemeter,
    ''' while company and work are filtered on the item columns.
    ''' </summary>
    Public Function ConsultarItensProcPorOrdemCompra(ByVal empresa As Integer, ByVal obra As String, ByVal ordemCompra As Integer) As Repositorio.Itens_Proc
        Dim item = New Itens_Proc
        Try
            With item
                .Joins.Add("vwDadosProc", JoinParameter.enumJoinType.Cross)
                .Joins("vwDadosProc").Empresa_item.JoinColumn = "Empresa_dproc"
                .Joins("vwDadosProc").ObraProc_Item.JoinColumn = "Obra_dproc"
                .Joins("vwDadosProc").NumProc_Item.JoinColumn = "NumProc_dproc"

                .Where.Empresa_item.Value = empresa
                .Where.ObraProc_Item.Value = obra
                .Query.AddWhereParemeter(WhereParameter.Conj.And, "NumOc_dproc", SqlDbType.Int, WhereParameter.Operand.Igual, ordemCompra)
                .Query.Load()
            End With

            Return item
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the process linked to an invoice number for the given company and work. It keeps only
    ''' processes whose measurement code is neither null nor zero. The result also carries the
    ''' invoice's auxiliary number, and TOP 1 limits it to one row.
    ''' </summary>
    Public Function ConsultarVwDadosProcPorNumeroNF(empresa As Int16, obra As String, numeroNF As Int32) As Dados_Proc

        Dim dadosProc As New Dados_Proc
        Try

            Dim sql = String.Format(" SELECT TOP 1 dp.*, nfe.NumNfAux_nfe
                     FROM Notfisc_Proc AS np
                     INNER JOIN dbo.NotasFiscaisEnt AS nfe
                     ON nfe.Empresa_nfe = np.Empresa_proc AND nfe.Num_nfe = np.NumNfe_Proc
                     INNER JOIN vwDadosProc dp
                     ON dp.Empresa_dproc = np.Empresa_proc
                     AND dp.Obra_dproc = np.Obra_Proc 
                     AND dp.NumProc_dproc = np.Num_Proc
                     WHERE np.Empresa_proc = {0}
                     AND np.Obra_Proc = '{1}'
                     AND np.NumNfe_Proc = {2}
                     AND ISNULL(dp.CodMed_dproc, 0) <> 0", empresa, Replace(obra, "'", "''"), numeroNF)

            dadosProc.loadDefaultView(sql.ToString())

            Return dadosProc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads at most one row holding the process number and auxiliary invoice number. Rows come
    ''' back only if that invoice's process also appears as a parent in ProcVinc.
    ''' </summary>
    Public Function ConsultarProcessoDaNFQuePossuiDescontoVinculado(empresa As Int16, obra As String, numeroNF As Int32) As Repositorio.ProcVinc

        Dim xProcVinc As New Repositorio.ProcVinc
        Try

            Dim sql = String.Format("SELECT TOP 1 np.Num_Proc, nfe.NumNfAux_nfe
                    FROM Notfisc_Proc AS np
                    INNER JOIN dbo.NotasFiscaisEnt AS nfe
                    ON nfe.Empresa_nfe = np.Empresa_proc 
                    AND nfe.Num_nfe = np.NumNfe_Proc
                    INNER JOIN ProcVinc AS pv
                    ON np.Empresa_proc = pv.Empresa_PrVinc
                    AND np.Obra_Proc = pv.Obra_PrVinc
                    AND np.Num_Proc = pv.NumProc_PrVinc
                    WHERE np.Empresa_proc = {0}
                    AND np.Obra_Proc = '{1}'
                    AND np.NumNfe_Proc = {2}", empresa, Replace(obra, "'", "''"), numeroNF)

            xProcVinc.loadDefaultView(sql)

            Return xProcVinc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A tipo of -1 leaves the type filter off, so all types load. For example, passing 1 restricts
    ''' the rows to Tipo_Acd = 1.
    ''' </summary>
    Public Function ConsultarAcresDescMedicao(ByVal empresa As Integer, ByVal processo As Integer, ByVal contrato As Integer, ByVal medicao As Integer, Optional tipo As Integer = -1) As Repositorio.AcresDescMedicao
        Try
            Dim acresDesc = New Repositorio.AcresDescMedicao
            With acresDesc
                .Where.Empresa_Acd.Value = empresa
                .Where.Contrato_Acd.Value = contrato
                .Where.CodMed_Acd.Value = medicao
                .Where.NumProc_Acd.Value = processo

                If tipo <> -1 Then
                    .Where.Tipo_Acd.Value = tipo
                End If

                .Query.Load()
            End With
            Return acresDesc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the next free number for type 1 records of the contract and process. For example, a
    ''' stored maximum of 4 gives 5. When no rows match, MAX is null and ISNULL turns the result
    ''' into 1.
    ''' </summary>
    Public Function ConsultarUltimoDescontoParcMedicao(ByVal empresa As Int16, ByVal contrato As Integer, ByVal processo As Integer) As Integer
        Dim result As Integer
        Dim ultimo As Integer
        Dim item As New ParcProcMedicao
        Try
            ' Starting value if the query somehow returns no row. An aggregate query normally
            ' returns exactly one row.
            ultimo = 1
            item.loadDefaultView(String.Format(" Select ISNULL(MAX(Num_Acd) + 1, 1) As Numero FROM AcresDescMedicao " & _
                                               " WHERE Empresa_Acd = {0}" & _
                                               " And Contrato_Acd = {1}" & _
                                               " And NumProc_Acd = {2}" & _
                                               " And Tipo_Acd = 1 ", empresa, contrato, processo))

            If item.RowCount > 0 Then
                ultimo = MetodosGerais.Dbl(item.GetColumn("Numero"))
            End If

            result = ultimo

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up the process that has the given process registered as its linked child, and returns
    ''' its number. Returns 0 when there is no such link. If several rows match, only the first row
    ''' read is used.
    ''' </summary>
    Public Function BuscarProcessoPai(ByVal Empresa As Short, ByVal Obra As String, ByVal Processo As Integer) As Integer
        Dim item = New Repositorio.ProcVinc

        Dim sqlQuery As New StringBuilder
        Try
            sqlQuery.AppendFormat(" SELECT NumProc_PrVinc" & _
                                  "   FROM ProcVinc" & _
                                  "  WHERE Empresa_PrVinc = {0}" & _
                                  "    AND Obra_PrVinc = '{1}'" & _
                                  "    AND NumProcVinc_prvinc = {2}", Empresa, Replace(Obra, "'", "''"), Processo)

            item.loadDefaultView(sqlQuery.ToString)

            If Not item.DefaultView.EOF Then
                Return CInt(item.GetColumn("NumProc_prvinc"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The LEFT JOIN does not remove rows, so a parameter row is still found when its service code
    ''' has no matching fiscal code. Returns 0 when no row exists or the code column is null.
    ''' </summary>
    Public Function BuscarNumCodigoServicoProcPag(ByVal Empresa As Short, ByVal Obra As String, ByVal Processo As Integer) As Integer
        Dim item = New Repositorio.DadosProcParam

        Dim sqlQuery As New StringBuilder
        Try
            sqlQuery.AppendFormat(" SELECT NumCsf_ProcPar" & _
                                  "  FROM DadosProcParam" & _
                                  "  LEFT JOIN CodigoServicoFiscal " & _
                                  "    ON DadosProcParam.NumCsf_ProcPar = CodigoServicoFiscal.Num_csf " & _
                                  "   WHERE Empresa_ProcPar = {0} " & _
                                  "   AND Obra_ProcPar = '{1}' " & _
                                  "   AND NumProc_ProcPar = {2}", Empresa, Replace(Obra, "'", "''"), Processo)

            item.loadDefaultView(sqlQuery.ToString)

            If Not item.DefaultView.EOF And Not IsDBNull(item.GetColumn("NumCsf_ProcPar")) Then
                Return CInt(item.GetColumn("NumCsf_ProcPar"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the raw recordset of parent process, installment and work for every addition or
    ''' discount row whose child work and child process match the arguments. The result may be
    ''' empty.
    ''' </summary>
    Public Function BuscarProcessoPaiDescontoVinculado(ByVal empresa As Int16, ByVal obra As String, ByVal numProcesso As Integer) As UAUADODB.Recordset
        Dim item As New Repositorio.AcrescDesc_Proc
        Dim sql As New StringBuilder
        Try

            sql.AppendLine("SELECT NumProc_acd, NumParc_acd, Obra_acd ")
            sql.AppendLine("FROM AcrescDesc_Proc")
            sql.AppendFormat("WHERE Empresa_acd = {0}", empresa)
            ' AppendFormat adds no line break. These empty AppendLine calls keep each condition on
            ' its own line, so "= 1" and the next "AND" are not glued into invalid SQL.
            sql.AppendLine("")
            sql.AppendFormat("AND ObraFilho_Acd = '{0}'", Replace(obra, "'", "''"))
            sql.AppendLine("")
            sql.AppendFormat("AND NumProcFilho_Acd = {0}", numProcesso)

            item.loadDefaultView(sql.ToString)

            Return item.DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' LoadByPrimaryKey takes its keys in a different order from this method's parameters:
    ''' measurement, contract, company, installment, process, number, type. Keep that order when
    ''' changing either signature.
    ''' </summary>
    Public Function ConsultarAcresDescMedicaoPorChave(ByVal empresa As Integer, ByVal processo As Integer, ByVal contrato As Integer, ByVal medicao As Integer, parcela As Integer, numeroAc As Integer, tipo As Integer) As Repositorio.AcresDescMedicao
        Try
            Dim acresDesc As New Repositorio.AcresDescMedicao()

            acresDesc.LoadByPrimaryKey(medicao, contrato, empresa, parcela, processo, numeroAc, tipo)

            Return acresDesc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Syncs the stored additions and discounts of the process's contract and measurement with the
    ''' list from the screen. For example, a stored row (installment 1, number 3) that is missing
    ''' from the list is deleted. A listed (1, 2) with value 50 that is already stored is updated in
    ''' the first pass. A listed (2, 1) with value 10 that is not stored is inserted in the second
    ''' pass. A listed item with value 0 that is not stored is ignored.
    ''' </summary>
    Public Function GravarAcresDescMedicao(empresa As Integer, obra As String, processo As Integer, lista As List(Of AcresDescMedicaoInfo)) As ResultadoExecucao
        Try

            Dim r As New ResultadoExecucao With {.Sucesso = True}

            Dim infoAcDesc As New AcresDescMedicaoInfo

            ' Contract and measurement come from the process record. If it does not exist, only
            ' the error message is set and nothing is saved.
            Dim dadosProc = ConsultarDadosProcPorChave(empresa, obra, processo)

            If dadosProc.RowCount > 0 Then

                ' The type argument is left out, so rows of every type load and take part in the
                ' comparison.
                Dim acresDesc = ConsultarAcresDescMedicao(empresa, processo, CType(dadosProc, Dados_Proc).Contrato_Proc, CType(dadosProc, Dados_Proc).CodMed_Proc)

                'Revedo AcresDescMedicao
                Do Until acresDesc.DefaultView.EOF

                    ' Rows are matched on installment, number and mode only. Type is not compared
                    ' here, although the save that follows looks records up by the full key
                    ' including type.
                    infoAcDesc = lista.Find(Function(x) x.NumParc_Acd = acresDesc.NumParc_Acd And
                                                        x.Num_Acd = acresDesc.Num_Acd And
                                                        x.Modo_Acd = acresDesc.Modo_Acd)

                    If infoAcDesc Is Nothing OrElse infoAcDesc.Valor_Acd = 0 Then
                        'Se o registro não existe mais na tela, é excluído
                        acresDesc.Delete(infoAcDesc)
                    Else
                        infoAcDesc.NumProc_Acd = processo
                        ' Calls the single-record overload. The first failure stops the sync and
                        ' is returned as is, leaving earlier changes in place.
                        r = GravarAcresDescMedicao(infoAcDesc)
                        If Not r.Sucesso Then
                            Return r
                        End If
                    End If

                    acresDesc.MoveNext()
                Loop

                'Caso o registro não seja novo e seja de uma medição já existente, é necessario atualizar os itens
                Dim novoRegistro As Boolean = True

                For Each infoAcDesc In lista
                    novoRegistro = True

                    ' The scan is skipped when nothing is stored, so every positive-value list
                    ' item is then treated as new.
                    If acresDesc.RowCount > 0 Then
                        ' The first pass left the cursor at the end of the rows, and each list
                        ' item needs a full scan from the start.
                        acresDesc.DefaultView.MoveFirst()

                        Do Until acresDesc.DefaultView.EOF
                            If acresDesc.NumParc_Acd = infoAcDesc.NumParc_Acd And
                                acresDesc.Num_Acd = infoAcDesc.Num_Acd And
                                acresDesc.Modo_Acd = infoAcDesc.Modo_Acd Then

                                novoRegistro = False
                                Exit Do
                            End If


                            acresDesc.MoveNext()
                        Loop

                    End If

                    ' Items matched in the scan were already saved in the first pass, so only
                    ' unmatched items with a positive value are written here. The result of this
                    ' save is not checked.
                    If novoRegistro And infoAcDesc.Valor_Acd > 0 Then
                        infoAcDesc.NumProc_Acd = processo
                        GravarAcresDescMedicao(infoAcDesc)
                    End If
                Next

            Else
                r.Mensagem = String.Format("O processo {0} Não foi encontrado!", processo.ToString())
            End If

            ' Success depends only on the message being blank, so the missing-process case reports
            ' failure.
            r.Sucesso = r.Mensagem.Trim = ""

            Return r
        Catch e As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Updates the record with the same full key (company, process, contract, measurement,
    ''' installment, number, type) if one exists, otherwise inserts it. Success is true whenever no
    ''' exception is raised.
    ''' </summary>
    Public Function GravarAcresDescMedicao(infoAcDesc As AcresDescMedicaoInfo) As ResultadoExecucao
        Try
            Dim acresDesc As New AcresDescMedicao
            Dim acresDescInfo As New AcresDescMedicaoInfo
            Dim r = New ResultadoExecucao With {.Sucesso = False}
            acresDesc = ConsultarAcresDescMedicaoPorChave(infoAcDesc.Empresa_Acd, infoAcDesc.NumProc_Acd, infoAcDesc.Contrato_Acd, infoAcDesc.CodMed_Acd, infoAcDesc.NumParc_Acd, infoAcDesc.Num_Acd, infoAcDesc.Tipo_Acd)

            If acresDesc.RowCount > 0 Then
                acresDesc.Alter(infoAcDesc)
            Else
                acresDesc.Insert(infoAcDesc)
            End If
            r.Sucesso = True
            Return r
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills an invoice link from its key values. The installment percentage starts at zero.
    ''' </summary>
    Public Function MontarInfoNotfiscProc(empresa As Int16, obra As String, processo As Integer, parcela As Integer, numNfe As Integer) As Notfisc_ProcInfo
        Dim ProcNF As New Notfisc_ProcInfo
        Try
            ProcNF.Empresa_proc = empresa
            ProcNF.Obra_Proc = obra
            ProcNF.Num_Proc = processo
            ProcNF.NumParc_Proc = parcela
            ProcNF.NumNfe_Proc = numNfe
            ProcNF.PorcentParcela_proc = 0

            Return ProcNF

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Needs a process number above zero. It copies that number onto every invoice link before
    ''' saving, so links built before the number existed are saved against the right process. After
    ''' each save it recalculates the percentages for that company and invoice. The save results are
    ''' not checked, and an empty list still counts as success.
    ''' </summary>
    Public Function GravarNotFiscProc(ByVal processo As ProcessoPagamento) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            resultadoExecucao.Sucesso = True

            If processo.Dados_proc.Num_Proc > 0 Then

                For Each infoNotFiscProc As Notfisc_ProcInfo In processo.listaNotFiscProc
                    infoNotFiscProc.Num_Proc = processo.Dados_proc.Num_Proc
                    GravarNotFiscProc(infoNotFiscProc)

                    'Atualizar %
                    AtualizarPorcentagemNotFiscProc(infoNotFiscProc.Empresa_proc, infoNotFiscProc.NumNfe_Proc)

                Next

            Else
                ' A number of zero or below sets the message, so the check below reports failure
                ' without saving anything.
                resultadoExecucao.Mensagem = String.Format("O processo {0} Não foi encontrado!", processo.Dados_proc.Num_Proc.ToString())
            End If
            resultadoExecucao.Sucesso = resultadoExecucao.Mensagem.Trim = ""

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
