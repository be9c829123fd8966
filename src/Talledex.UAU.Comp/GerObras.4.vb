' Reads and writes data about construction sites through the repository entities: responsible
' people, mirrored sale settings, HR records, site lists, supplies and budget settings, follow-up
' flags, and planned cost limits. Each method creates a fresh entity, sets result columns, filters
' and ordering, loads it, and returns the entity, its default-view recordset, its info data or a
' converted list. Every catch rethrows unchanged, so errors reach the caller.
' AlterarValorLimiteDaObraAutomaticamente chains the limit methods in a fixed order: read the
' latest approval, compute the missing amount, update the control row, then insert a new approval
' row.
#Region "Imports"

Imports Talledex.UAU.Repositorio
Imports System.Text
#End Region

Partial Public Class GerObras
    Implements IDisposable

#Region "Obra Responsável"

    ''' <summary>
    ''' Note the argument order of LoadByPrimaryKey: person code, then company, then site, which
    ''' differs from this method's parameter order. The result is the loaded row's info data.
    ''' </summary>
    Public Function ConsultarObraResponsavelPorChave(ByVal empresa_oresp As Integer, ByVal obra_oresp As String, ByVal codresp_oresp As Integer) As ObraResponsavelInfo
        Try

            Dim oObraResponsavel As New ObraResponsavel

            oObraResponsavel.LoadByPrimaryKey(codresp_oresp, empresa_oresp, obra_oresp)

            Return oObraResponsavel.GetInfoData

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so this Try
            ' adds no handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per responsible person of the site, ordered by person code ascending. Both
    ''' joins are left joins, so a responsible row is kept even when the person or role lookup finds
    ''' nothing. Nome_pes or Descr_cad is then null.
    ''' </summary>
    Public Function ConsultarObraResponsavel(ByVal empresa_oresp As Integer, ByVal obra_oresp As String) As UAUADODB.Recordset

        Try

            Dim oObraResponsavel As New ObraResponsavel

            With oObraResponsavel

                .Query.AddResultColumn("Empresa_oresp")
                .Query.AddResultColumn("Obra_oresp")
                .Query.AddResultColumn("CodPes_oresp")
                .Query.AddResultColumn("CodCargo_oresp")
                .Query.AddResultColumn("RespPrincipal_oresp")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Descr_cad")

                ' CodPes_oresp is matched to Cod_pes in Pessoas. This join supplies the Nome_pes
                ' result column, and the Cargos join below supplies Descr_cad.
                .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Pessoas").CodPes_oresp.JoinColumn = "Cod_pes"

                .Joins.Add("Cargos", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cargos").CodCargo_oresp.JoinColumn = "Cod_cad"

                ' Company and site are both set as filters, so only responsible rows of that one
                ' site are loaded.
                .Where.Empresa_oresp.Value = empresa_oresp
                .Where.Obra_oresp.Value = obra_oresp

                .Query.AddOrderBy("CodPes_oresp", DAL.WhereParameter.Dir.ASC)

                'carrega
                .Query.Load()

                ' The caller gets the entity's DefaultView recordset over the loaded rows, not the
                ' entity itself.
                Return .DefaultView

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the SQL text by hand. Pessoas is joined twice, as p1 for the original seller and p2
    ''' for the destination seller, so each gets its own name column. The company is an Integer and
    ''' is formatted straight into the text.
    ''' </summary>
    Public Function ConsultarObraVendaEspelho(ByVal empresa_oresp As Integer, ByVal obra_oresp As String) As UAUADODB.Recordset

        Try

            Dim vRecord As UAUADODB.Recordset

            Dim sql As New StringBuilder
            Dim objObraResponsavel As New ObraResponsavel

            sql.AppendLine(" Select ObraVendaEspelho.Empresa_ove, ObraVendaEspelho.Obra_ove,")
            sql.AppendLine(" ObraVendaEspelho.VendedorObraOriginal_ove, p1.nome_pes As NomeVendedorObraOriginal_ove,")
            sql.AppendLine("        ObraVendaEspelho.EmpresaDestino_ove, ObraVendaEspelho.ObraDestino_ove,")
            sql.AppendLine("        ObraVendaEspelho.VendedorDestino_ove, p2.nome_pes As NomeVendedorDestino_ove,")
            sql.AppendLine("        ObraVendaEspelho.ModeloVendaDestino_ove, ModeloVenda.Descricao_Mven,")
            sql.AppendLine("        ObraVendaEspelho.ProdutoDestino_ove, PrdSrv.Descricao_psc")
            sql.AppendLine(" From ObraVendaEspelho")
            sql.AppendLine(" Left Join Pessoas p1")
            sql.AppendLine("     On p1.cod_pes = ObraVendaEspelho.VendedorObraOriginal_ove")
            sql.AppendLine(" Left Join Pessoas p2")
            sql.AppendLine("     On p2.cod_pes = ObraVendaEspelho.VendedorDestino_ove")
            sql.AppendLine(" Left Join ModeloVenda")
            sql.AppendLine("     On ModeloVenda.Num_Mven = ObraVendaEspelho.ModeloVendaDestino_ove")
            sql.AppendLine(" Left Join PrdSrv")
            sql.AppendLine("     On PrdSrv.NumProd_psc = ObraVendaEspelho.ProdutoDestino_ove")
            sql.AppendFormat(" WHERE Empresa_ove = {0}", empresa_oresp)
            ' A Nothing site code becomes an empty string, and single quotes are doubled, so a
            ' quote in the code cannot end the literal early.
            sql.AppendFormat(" And Obra_ove = '{0}'", If(obra_oresp, "").Replace("'", "''"))

            'Carrega
            vRecord = objObraResponsavel.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            Return vRecord

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Counts the responsible rows of the site that are flagged as principal. For example, two
    ''' flagged rows give TotalReg 2, so the result is True, and zero rows give False.
    ''' </summary>
    Public Function ExisteResponsavelPrincipal(ByVal empresa_oresp As Integer, ByVal obra_oresp As String) As Boolean
        Try
            Dim oOrbResp As New ObraResponsavel
            With oOrbResp

                .Query.AddResultColumn("COUNT(*)", "TotalReg")

                .Where.Empresa_oresp.Value = empresa_oresp
                .Where.Obra_oresp.Value = obra_oresp
                .Where.RespPrincipal_oresp.Value = 1

                'Carrega
                .Query.Load()

                ' COUNT(*) always returns one row, so the TotalReg field exists even when nothing
                ' matches.
                Return (.DefaultView.Fields("TotalReg").Value > 0)

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' The Using block disposes the ObraRH entity after the insert, including when Insert throws.
    ''' </summary>
    Public Sub InserirObraRH(infoObrRH As ObraRHInfo)
        Try
            Using oObraRH As New ObraRH
                oObraRH.Insert(infoObrRH)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub AlterarObraRH(infoObrRH As ObraRHInfo)
        Try
            Using oObraRH As New ObraRH
                oObraRH.Alter(infoObrRH)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the ObraRH row described by the given info, with the same Using disposal as the
    ''' insert and update.
    ''' </summary>
    Public Sub EcluirObraRH(infoObrRH As ObraRHInfo)
        Try
            Using oObraRH As New ObraRH
                oObraRH.Delete(infoObrRH)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both filters are optional. A company of 0 or less skips the company filter. An empty site
    ''' code skips the site filter, and in VB a Nothing string also compares equal to "". With both
    ''' skipped, every ObraRH row is loaded. The returned entity is not disposed here, so the caller
    ''' owns it.
    ''' </summary>
    Public Function ConsultarObraRH(empresa As Integer, obra As String) As ObraRH

        Dim oObraRH As New ObraRH

        Try
            If empresa > 0 Then
                oObraRH.Where.Empresa_Orh.Value = empresa
            End If

            If obra <> "" Then
                oObraRH.Where.Obra_Orh.Value = obra
            End If

            oObraRH.Query.Load()

            Return oObraRH
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike ConsultarObraRH, both filters are always applied, so a 0 company or empty code is
    ''' searched for literally.
    ''' </summary>
    Public Function ConsultarObras(empresa As Integer, obra As String) As Obras

        Dim oObra As New Obras

        Try

            oObra.Where.Empresa_obr.Value = empresa
            oObra.Where.Cod_obr.Value = obra

            oObra.Query.Load()

            Return oObra
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only builds and returns SQL text; nothing is executed here. The empresa argument is a
    ''' comma-separated list of company codes.
    ''' </summary>
    Public Function RetornarConsultaObrasPorEmpresas(ByVal empresa As String) As String

        Try

            Dim query As String = "SELECT Obras.Empresa_obr,
                               Empresas.Desc_emp,
                               Obras.CodGrupo_obr,
                               Obras.Cod_obr,
                               Obras.descr_obr,
                               Obras.dtini_obr,
                               Obras.dtfim_obr,
                               obras.uf_obr
                        FROM   Obras
                               INNER JOIN Empresas
                                    ON  Empresas.Codigo_emp = Obras.Empresa_obr
                        WHERE "

            ' Each item is parsed as an integer and written back in invariant form. For example, "
            ' 1, 02" becomes "1,2", giving "Empresas.Codigo_emp IN (1,2) AND ". A non-numeric or
            ' empty item, as in "1,,2", throws a FormatException instead of reaching the SQL.
            If Not String.IsNullOrEmpty(empresa) Then
                Dim codigos As New List(Of String)
                For Each item As String In empresa.Split(","c)
                    codigos.Add(Integer.Parse(item, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
                Next
                query &= String.Format("Empresas.Codigo_emp IN ({0}) AND ", String.Join(",", codigos))
            End If

            ' The status condition is always appended, so the WHERE ends complete whether or not
            ' the company clause was added. It keeps status values below 1, plus the value 3.
            query &= " (Status_obr < 1
                               OR  Status_obr = 3)"

            Return query

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the fixed column set for rows whose AtInat_obr is 0, ordered by company and then by
    ''' site code. It converts the first table of the data set into Obra objects.
    ''' </summary>
    Public Function ObterObras() As List(Of Obra)

        Dim oObras As New Obras
        Dim resultado As New List(Of Obra)

        Dim converter As DataSetConverter = New DataSetConverter()

        Try

            With oObras
                .Query.AddResultColumn("Cod_obr")
                .Query.AddResultColumn("Empresa_obr")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Status_obr")
                .Query.AddResultColumn("Ender_obr")
                .Query.AddResultColumn("Fone_obr")
                .Query.AddResultColumn("Fisc_obr")
                .Query.AddResultColumn("Dtini_obr")
                .Query.AddResultColumn("Dtfim_obr")
                .Query.AddResultColumn("TipoObra_obr")
                .Query.AddResultColumn("EnderEntr_obr")
                .Query.AddResultColumn("CEI_obr")
                .Query.AddResultColumn("DataCad_obr")
                .Query.AddResultColumn("DataAlt_obr")
                .Query.AddResultColumn("UsrCad_obr")

                .Where.AtInat_obr.Value = 0

                .Query.AddOrderBy("Empresa_obr", DAL.WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Cod_obr", DAL.WhereParameter.Dir.ASC)

                .Query.Load()

                ' The DataSetConverter maps the loaded table's columns onto Obra. The empty list
                ' created above is only a starting value, since a failure rethrows before the
                ' final Return.
                resultado = converter.DataTableToList(Of Obra)(.GetDataSet.Tables(0))

            End With

        Catch ex As Exception
            Throw
        End Try

        Return resultado

    End Function

#Region "IDisposable Support"
    ' Este código é adicionado por Visual Basic para implementar corretamente o padrão Descartável.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the disposedValue flag changes here; the disposing branch releases nothing.
        If Not Me.disposedValue AndAlso disposing Then

        End If
        Me.disposedValue = True
    End Sub

    ' Este código é adicionado por Visual Basic para implementar corretamente o padrão Descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).'
        Dispose(True)
        ' Tells the garbage collector not to run a finalizer for this instance, since Dispose has
        ' already run.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Obra - Suprimentos"
    ''' <summary>
    ''' Loads by company and site. The entity is returned even when no row is found, and callers
    ''' such as GravarObraSuprimentos check RowCount to choose between insert and update.
    ''' </summary>
    Public Function ConsultarObraSuprimentosPorChave(codigoEmpresa As Int16, codigoObra As String) As ObraSuprimentos
        Try

            Dim oObraSuprimentos As New ObraSuprimentos

            oObraSuprimentos.LoadByPrimaryKey(codigoEmpresa, codigoObra)

            Return oObraSuprimentos

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Obra - Orcamento"
    ''' <summary>
    ''' Same pattern as the supplies lookup, but for budget settings. GravarObraOrcamento relies on
    ''' RowCount of the returned entity.
    ''' </summary>
    Public Function ConsultarObraOrcamentoPorChave(codigoEmpresa As Int16, codigoObra As String) As ObraOrcamento
        Try

            Dim oObraOrcamento As New ObraOrcamento

            oObraOrcamento.LoadByPrimaryKey(codigoEmpresa, codigoObra)

            Return oObraOrcamento

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Follow Up na Requisição"

    ''' <summary>
    ''' Because the filter already requires the flag to equal 1, any row found has the flag set. The
    ''' result is True when the site has such a row and False otherwise.
    ''' </summary>
    Public Function VerificarSeObraUtilizaFollowUP(empresa As Int16, obra As String) As Boolean
        Dim os As New ObraSuprimentos

        Try
            With os
                .Query.AddResultColumn("HabilitarFollowUP_obrSup", "HabilitarFollowUP_obrSup")

                .Where.Empresa_obrSup.Value = empresa
                .Where.Obra_obrSup.Value = obra
                .Where.HabilitarFollowUP_obrSup.Value = 1
                .Where.HabilitarFollowUP_obrSup.Operator = DAL.WhereParameter.Operand.Equal
                .Query.Load()

                If .DefaultView.RecordCount > 0 Then
                    Return CBool(.DefaultView.Fields("HabilitarFollowUP_obrSup").Value)
                Else
                    Return False
                End If
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Has no company or site filter, so it returns True when at least one site's supplies settings
    ''' have follow-up enabled.
    ''' </summary>
    Public Function ConsultarObrasParametrizadasFollowUP() As Boolean
        Dim oObraSuprimentos As New ObraSuprimentos

        Try
            With oObraSuprimentos
                .Query.AddResultColumn("HabilitarFollowUP_obrSup", "HabilitarFollowUP_obrSup")
                .Where.HabilitarFollowUP_obrSup.Value = 1
                .Where.HabilitarFollowUP_obrSup.Operator = DAL.WhereParameter.Operand.Equal

                .Query.Load()

                If .DefaultView.RecordCount > 0 Then
                    Return CBool(.DefaultView.Fields("HabilitarFollowUP_obrSup").Value)
                Else
                    Return False
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same check as above, but against the site group configuration table instead of individual
    ''' sites.
    ''' </summary>
    Public Function ConsultarGruposObrasParametrizadasFollowUP() As Boolean
        Dim gp As New ConfigSuprimentosGruposDeObra

        Try
            With gp
                .Query.AddResultColumn("HabilitarFollowUP_csgo", "HabilitarFollowUP_csgo")
                .Where.HabilitarFollowUP_csgo.Value = 1
                .Where.HabilitarFollowUP_csgo.Operator = DAL.WhereParameter.Operand.Equal

                .Query.Load()

                If .DefaultView.RecordCount > 0 Then
                    Return CBool(.DefaultView.Fields("HabilitarFollowUP_csgo").Value)
                Else
                    Return False
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upsert by key: an existing row is altered, otherwise the info is inserted. Sucesso is set
    ''' True only after the write. Because errors are rethrown, the method either returns success or
    ''' throws, never a False result.
    ''' </summary>
    Public Function GravarObraSuprimentos(Info As ObraSuprimentosInfo) As ResultadoExecucao
        Dim oObraSuprimentos As New ObraSuprimentos
        Dim res As New ResultadoExecucao
        res.Sucesso = False

        Try

            oObraSuprimentos = ConsultarObraSuprimentosPorChave(Info.Empresa_obrSup, Info.Obra_obrSup)

            If oObraSuprimentos.RowCount > 0 Then
                oObraSuprimentos.Alter(Info)
            Else
                oObraSuprimentos.Insert(Info)
            End If
            res.Sucesso = True

            Return res
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Same upsert as GravarObraSuprimentos, but for budget settings keyed by company and site.
    ''' </summary>
    Public Function GravarObraOrcamento(oObraOrcamentoInfo As ObraOrcamentoInfo) As ResultadoExecucao

        Dim oObraOrcamento As New ObraOrcamento
        Dim oResult As New ResultadoExecucao

        Try

            oObraOrcamento = ConsultarObraOrcamentoPorChave(oObraOrcamentoInfo.Empresa_obrOrc, oObraOrcamentoInfo.Obra_obrOrc)

            If oObraOrcamento.RowCount > 0 Then
                oObraOrcamento.Alter(oObraOrcamentoInfo)
            Else
                oObraOrcamento.Insert(oObraOrcamentoInfo)
            End If

            oResult.Sucesso = True

            Return oResult
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Sucesso False and writes nothing when the site has no approval row. Otherwise it
    ''' raises both the control row's limit and a new approval's limit by the same amount. For
    ''' example, with a latest approval and control limit of 1000, valorLimiteSomar 0 and a cost of
    ''' 1200, the difference is 200. The control row becomes 1200, and a new approval row is
    ''' inserted with 1200.
    ''' </summary>
    Public Function AlterarValorLimiteDaObraAutomaticamente(codEmpresa As Int32, codObra As String, valorLimiteSomar As Double, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim oResult As New ResultadoExecucao
            Dim oAprovacaoValorLimitePlanejadoInfo As New AprovacaoValorLimitePlanejadoInfo
            Dim oControleValorLimitePlanejadoInfo As New ControleValorLimitePlanejadoInfo
            Dim oAprovacao As AprovacaoValorLimitePlanejado = New AprovacaoValorLimitePlanejado
            Dim numControl As New GerNumControl

            oResult.Sucesso = False

            oAprovacao = CType(ConsultarUltimoValorLimitePlanejadoPorObra(codEmpresa, codObra), AprovacaoValorLimitePlanejado)

            If oAprovacao.RowCount > 0 Then

                If valorLimiteSomar = 0 Then
                    ' A zero amount means "cover the current overrun". If cost does not exceed the
                    ' limit, the difference is 0, and the rows are still written with an unchanged
                    ' limit.
                    valorLimiteSomar = RetornarDiferencaEntreCustoEValorLimiteDaObra(codEmpresa, codObra)
                End If

                ' The new approval starts as a copy of the latest one, so company, site and
                ' control number carry over. Only the limit, date, user and number change below.
                oAprovacaoValorLimitePlanejadoInfo = CType(oAprovacao, AprovacaoValorLimitePlanejado).GetInfoData

                ' The control row is found through the control number stored on the latest
                ' approval. It is then updated before the new approval is inserted.
                oControleValorLimitePlanejadoInfo = CType(ConsultarControleValorLimitePorObra(codEmpresa, codObra, oAprovacaoValorLimitePlanejadoInfo.NumCvlp_avlp), ControleValorLimitePlanejado).GetInfoData
                oControleValorLimitePlanejadoInfo.ValorLimite_cvlp += valorLimiteSomar
                AlterarControleValorLimite(oControleValorLimitePlanejadoInfo)

                'altera aproval
                oAprovacaoValorLimitePlanejadoInfo.ValorLimite_avlp += valorLimiteSomar
                oAprovacaoValorLimitePlanejadoInfo.DataAprov_avlp = Date.Now
                oAprovacaoValorLimitePlanejadoInfo.UsrAprov_avlp = usuarioLogado

                ' The new row gets a fresh number from GerNumControl instead of the one copied
                ' from the latest approval.
                oAprovacaoValorLimitePlanejadoInfo.Num_avlp = numControl.GeraNumControl("AprovacaoValorLimitePlanejado", 0)
                InserirValorLimiteDaObra(oAprovacaoValorLimitePlanejadoInfo)

                oResult.Sucesso = True
            End If

            Return oResult

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarDiferencaEntreCustoEValorLimiteDaObra(empresa As Short, obra As String) As Double
        Try
            Dim control As New ControleValorLimitePlanejado
            ' SUM() OVER() repeats the total of the matching control rows on every row, so each
            ' row carries the whole limit, and TOP 1 keeps one such row so the cost rows are not
            ' repeated once per control row. The CROSS APPLY drops the site when it has no such
            ' control row, and the outer WHERE returns no row when cost does not exceed the limit.
            ' Both cases end in 0 below. Single quotes in the site code are doubled, and the
            ' company goes in as a number.
            Dim query As String = String.Format("SELECT CustoTotalOriginal - valorLmite diff 
                    FROM (
	                        SELECT VwCalculoCusto.Empresa_cins,
                                   VwCalculoCusto.Obra_cins,
                                   ISNULL(SUM(CustoTotalOriginal), 0) CustoTotalOriginal, 
                                   ISNULL(valorLmite.ValorLimite_cvlp, 0) valorLmite
	                        FROM   VwCalculoCusto
	                        CROSS APPLY (SELECT TOP 1 SUM(ValorLimite_cvlp) OVER() ValorLimite_cvlp,
					                            TipoControle_cvlp,
					                            Status_cvlp,
					                            Num_cvlp
			                            FROM   ControleValorLimitePlanejado
			                            WHERE  Empresa_cvlp = VwCalculoCusto.Empresa_cins
				                        AND Obra_cvlp = VwCalculoCusto.Obra_cins
				                        AND ControleValorLimitePlanejado.TipoControle_cvlp = 1 
                                                    AND ControleValorLimitePlanejado.Status_cvlp = 1) valorLmite
                            WHERE VwCalculoCusto.Empresa_cins = {0}
                            AND VwCalculoCusto.Obra_cins = '{1}'
	                        GROUP BY VwCalculoCusto.Empresa_cins, VwCalculoCusto.Obra_cins, valorLmite.ValorLimite_cvlp
                        ) LIMITE 
                        WHERE CustoTotalOriginal > valorLmite", empresa, If(obra, "").Replace("'", "''"))

            ' Runs the query through the entity's loadDefaultView. The single result column is
            ' read back by its alias diff.
            Call control.loadDefaultView(query)

            ' OrElse stops the check when there is no row, so GetColumn is only read when a row
            ' exists.
            If control.RowCount = 0 OrElse control.GetColumn("diff") < 0 Then
                Return 0
            End If

            ' For example, cost rows summing to 1500 against a control limit of 1000 return 500.
            Return CDbl(control.GetColumn("diff"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts the given approval info as a new row through a fresh AprovacaoValorLimitePlanejado
    ''' entity.
    ''' </summary>
    Public Sub InserirValorLimiteDaObra(infoValorLimite As AprovacaoValorLimitePlanejadoInfo)
        Try
            Call (New AprovacaoValorLimitePlanejado).Insert(infoValorLimite)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates the control row described by the given info through a fresh
    ''' ControleValorLimitePlanejado entity.
    ''' </summary>
    Public Sub AlterarControleValorLimite(infoControleValor As ControleValorLimitePlanejadoInfo)
        Try
            Call (New ControleValorLimitePlanejado).Alter(infoControleValor)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Top 1 with approval date descending returns the most recent approval of the site. When two
    ''' approvals share the same date, which one comes back is not fixed. With no approvals, the
    ''' entity has RowCount 0.
    ''' </summary>
    Public Function ConsultarUltimoValorLimitePlanejadoPorObra(codEmpresa As Int32, codObra As String) As AprovacaoValorLimitePlanejado
        Try
            Dim oAprovacao As New AprovacaoValorLimitePlanejado
            oAprovacao.Query.Top = 1

            With oAprovacao
                .Where.Empresa_avlp.Value = codEmpresa
                .Where.Obra_avlp.Value = codObra
                .Query.AddOrderBy("DataAprov_avlp", DAL.WhereParameter.Dir.DESC)

                Call .Query.Load()
            End With

            Return oAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The primary key order is company, then control number, then site, which differs from this
    ''' method's parameter order.
    ''' </summary>
    Public Function ConsultarControleValorLimitePorObra(codEmpresa As Int32, codObra As String, numControle As Int32) As ControleValorLimitePlanejado
        Try
            Dim oControle As New ControleValorLimitePlanejado

            oControle.LoadByPrimaryKey(codEmpresa, numControle, codObra)

            Return oControle
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
