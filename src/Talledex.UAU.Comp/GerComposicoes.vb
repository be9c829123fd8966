' Reads and writes compositions (Composicoes) and their item links (CompInsGeral) through the DAL
' entities, either with entity queries or with hand-built SQL passed to loadDefaultView. Writes
' follow a fixed chain: a Gravar method normalizes or validates its inputs with a Validar method,
' returns the ResultadoExecucao at once when Mensagem is set, then builds an Info object with a
' Montar method and hands it to an Inserir or Atualizar method. Validation calls the read methods
' here and on other Ger classes to check that codes exist, are not already taken, and that the
' composition is not confirmed (Status_comp = 1). Most string values placed in SQL have their
' single quotes doubled, while the filter, price column and date parameters are inserted verbatim
' and must already be SQL text. Apart from the dispose flag the class keeps no state between
' calls.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' Marked with ComClass, so its public methods are exposed to COM clients as well as to .NET
''' callers; each method creates its own entities, so calls do not depend on one another.
''' </summary>
<Microsoft.VisualBasic.ComClass()> Public Class GerComposicoes
    Implements IDisposable

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls
    ''' <summary>
    '''     This code added by Visual Basic to correctly implement the disposable pattern.</summary>
    ''' <remarks>
    '''     Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) below.</remarks>
    Public Sub Dispose() Implements IDisposable.Dispose

        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Loads only the row whose primary key equals strCodigo, so the result has zero or one row;
    ''' ValidarDadosComposicao, ValidarDadosCompInsGeral and the Alterar methods test RowCount or
    ''' Status_comp on it to decide whether the code exists or is confirmed.
    ''' </summary>
    Public Function ConsultarComposicoesPorChave(ByVal strCodigo As String) As Composicoes
        Try
            Using r As New Composicoes

                r.LoadByPrimaryKey(strCodigo)
                Return r

            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads NumCsf_comp, runs it through MetodosGerais.Dbl and then CInt to get an Int32. An
    ''' unknown composition code also yields 0, so a caller cannot tell a missing composition from
    ''' one whose stored code is 0.
    ''' </summary>
    Public Function RetornaCodServFiscalComposicao(ByVal codComposicao As String) As Int32
        Try
            Using comp As New Composicoes
                comp.LoadByPrimaryKey(codComposicao)
                If comp.RowCount <> 0 Then
                    RetornaCodServFiscalComposicao = CInt(MetodosGerais.Dbl(comp.GetColumn("NumCsf_comp")))
                Else
                    RetornaCodServFiscalComposicao = 0
                End If
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Unlike most methods here, the argument is not quote-doubled, so it is placed verbatim
    ''' between the quotes of the IN list; to query several codes the caller must pass them already
    ''' joined with "','".
    ''' </summary>
    Public Function ConsultarComposicoesPorChaves(ByVal codigosComposicoes As String) As Composicoes
        Try

            Dim composicoes As New Composicoes

            ' For codigosComposicoes = "C1','C2" the clause becomes IN ('C1','C2'); for a single
            ' "C1" it becomes IN ('C1').
            composicoes.loadDefaultView($"SELECT * FROM Composicoes WHERE Cod_comp IN ('{codigosComposicoes}')")
            Return composicoes

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the subset of codigos that exist as Cod_comp, delegating the grouping of keys and
    ''' the collection of results to MetodosGerais.PreCarregarCodigos with a loader and the key
    ''' column name.
    ''' </summary>
    Public Function ConsultarCodigosExistentes(ByVal codigos As IEnumerable(Of String)) As HashSet(Of String)

        ' Whatever key string PreCarregarCodigos hands to this loader lands unchanged inside the
        ' IN ('...') list of ConsultarComposicoesPorChaves, and the loader returns the loaded rows
        ' as a DataTable for the "Cod_comp" column to be read from.
        Return MetodosGerais.PreCarregarCodigos(codigos, Function(chaves)
                                                             Return ConsultarComposicoesPorChaves(chaves).GetDataTable("")
                                                         End Function, "Cod_comp")

    End Function

    ''' <summary>
    ''' Loads the composition with the given code plus a computed ProdEquip column used by the
    ''' compositions grid.
    ''' </summary>
    Public Function ConsultarComposicoesPorComposicao(ByVal composicao As String) As Composicoes
        'Grid - Grade Tela - Composições
        Try
            Using compos As New Composicoes
                ' ProdEquip falls back to 1 when Prod_comp is NULL, so a composition with no team
                ' production still shows 1; otherwise it shows the stored Prod_comp.
                compos.Query.AddResultExpression(" IsNull(Prod_comp, 1 ) AS ProdEquip ")
                compos.Where.Cod_comp.Value = composicao
                compos.Query.Load("AND")
                Return compos
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns Descr_comp for the code, or an empty string when no composition has that key;
    ''' exceptions are rethrown rather than turned into "".
    ''' </summary>
    Public Function BuscarDescrComposicoes(ByVal codigoComp As String) As String
        Try
            'Funcão para retornar a descrição dado o codigo de comp
            Dim comp As New Composicoes
            comp.LoadByPrimaryKey(codigoComp)
            If comp.RowCount > 0 Then
                BuscarDescrComposicoes = comp.Descr_comp
            Else
                'Houve erro na consulta
                BuscarDescrComposicoes = ""
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads every row of Composicoes with no filter or ordering.
    ''' </summary>
    Public Function ConsultarTodasComposicoes() As Composicoes
        Try
            Using comp As New Composicoes
                comp.LoadAll()
                Return comp
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Flat holder for one child line of a composition; its property names match the columns
    ''' selected by ConsultarFilhosCompInsGeralPorServico, which come from InsumosGeral,
    ''' CompInsGeral, UnidInsumoGeral, Composicoes and InsumoOrca.
    ''' </summary>
    Public Class FilhoComposicao
        Private _Prod_comp As Int32
        Private _CivilPes_comp As Byte
        Private _Descr_ins As String
        Private _Mao_ins As Byte
        Private _Encargo_ins As Byte
        Private _Tipo_ins As Byte
        Private _Tvenc_ins As String
        Private _preco_ins As Double
        Private _moeda_ins As String
        Private _dtcot_ins As Date
        Private _Compra_ins As Int32
        Private _Antec_ins As Int32
        Private _Util_ins As Int32
        Private _NCompra_ins As Int32
        Private _Est_ins As Byte
        Private _TPagto_ins As Byte
        Private _Categ_ins As String
        Private _G1G2_ins As Byte
        Private _Cap_ins As String
        Private _Tcompra_ins As String
        Private _NTVenc_ins As Int32
        Private _DtVenc_ins As Byte
        Private _precoImProd_ins As Double
        Private _Anexos_ins As Int32
        'CompInsGeral
        Private _Ins_cins As String
        Private _comp_cins As String
        Private _coef_cins As Double
        Private _Tins_cins As Byte
        Private _IntExt_cins As String
        Private _coefProd_cins As Double
        Private _coefImProd_cins As Double
        Private _DMT_cins As Double
        'UnidInsumoGeral
        Private _CodUn_UnIns As String
        Private _Unid_cins As String

        ''' <summary>
        ''' Unit of the insumo inside a specific budget; in ConsultarFilhosCompInsGeralPorServico it
        ''' comes from a left join on InsumoOrca and is NULL when the insumo is not in that budget.
        ''' </summary>
        Private _CodUn_InsO As String

        Public Property Prod_comp As Int32
            Get
                Return _Prod_comp
            End Get
            Set(ByVal Value As Int32)
                _Prod_comp = Value
            End Set
        End Property
        Public Property CivilPes_comp As Byte
            Get
                Return _CivilPes_comp
            End Get
            Set(ByVal Value As Byte)
                _CivilPes_comp = Value
            End Set
        End Property
        Public Property Descr_ins As String
            Get
                Return _Descr_ins
            End Get
            Set(ByVal Value As String)
                _Descr_ins = Value
            End Set
        End Property
        Public Property Mao_ins As Byte
            Get
                Return _Mao_ins
            End Get
            Set(ByVal Value As Byte)
                _Mao_ins = Value
            End Set
        End Property
        Public Property Encargo_ins As Byte
            Get
                Return _Encargo_ins
            End Get
            Set(ByVal Value As Byte)
                _Encargo_ins = Value
            End Set
        End Property
        Public Property Tipo_ins As Byte
            Get
                Return _Tipo_ins
            End Get
            Set(ByVal Value As Byte)
                _Tipo_ins = Value
            End Set
        End Property
        Public Property Tvenc_ins As String
            Get
                Return _Tvenc_ins
            End Get
            Set(ByVal Value As String)
                _Tvenc_ins = Value
            End Set
        End Property
        Public Property preco_ins As Double
            Get
                Return _preco_ins
            End Get
            Set(ByVal Value As Double)
                _preco_ins = Value
            End Set
        End Property
        Public Property moeda_ins As String
            Get
                Return _moeda_ins
            End Get
            Set(ByVal Value As String)
                _moeda_ins = Value
            End Set
        End Property
        Public Property dtcot_ins As Date
            Get
                Return _dtcot_ins
            End Get
            Set(ByVal Value As Date)
                _dtcot_ins = Value
            End Set
        End Property
        Public Property Compra_ins As Int32
            Get
                Return _Compra_ins
            End Get
            Set(ByVal Value As Int32)
                _Compra_ins = Value
            End Set
        End Property
        Public Property Antec_ins As Int32
            Get
                Return _Antec_ins
            End Get
            Set(ByVal Value As Int32)
                _Antec_ins = Value
            End Set
        End Property
        Public Property Util_ins As Int32
            Get
                Return _Util_ins
            End Get
            Set(ByVal Value As Int32)
                _Util_ins = Value
            End Set
        End Property
        Public Property NCompra_ins As Int32
            Get
                Return _NCompra_ins
            End Get
            Set(ByVal Value As Int32)
                _NCompra_ins = Value
            End Set
        End Property
        Public Property Est_ins As Byte
            Get
                Return _Est_ins
            End Get
            Set(ByVal Value As Byte)
                _Est_ins = Value
            End Set
        End Property
        Public Property TPagto_ins As Byte
            Get
                Return _TPagto_ins
            End Get
            Set(ByVal Value As Byte)
                _TPagto_ins = Value
            End Set
        End Property
        Public Property Categ_ins As String
            Get
                Return _Categ_ins
            End Get
            Set(ByVal Value As String)
                _Categ_ins = Value
            End Set
        End Property
        Public Property G1G2_ins As Byte
            Get
                Return _G1G2_ins
            End Get
            Set(ByVal Value As Byte)
                _G1G2_ins = Value
            End Set
        End Property
        Public Property Cap_ins As String
            Get
                Return _Cap_ins
            End Get
            Set(ByVal Value As String)
                _Cap_ins = Value
            End Set
        End Property
        Public Property Tcompra_ins As String
            Get
                Return _Tcompra_ins
            End Get
            Set(ByVal Value As String)
                _Tcompra_ins = Value
            End Set
        End Property
        Public Property NTVenc_ins As Int32
            Get
                Return _NTVenc_ins
            End Get
            Set(ByVal Value As Int32)
                _NTVenc_ins = Value
            End Set
        End Property
        Public Property DtVenc_ins As Byte
            Get
                Return _DtVenc_ins
            End Get
            Set(ByVal Value As Byte)
                _DtVenc_ins = Value
            End Set
        End Property
        Public Property precoImProd_ins As Double
            Get
                Return _precoImProd_ins
            End Get
            Set(ByVal Value As Double)
                _precoImProd_ins = Value
            End Set
        End Property
        Public Property Anexos_ins As Int32
            Get
                Return _Anexos_ins
            End Get
            Set(ByVal Value As Int32)
                _Anexos_ins = Value
            End Set
        End Property
        Public Property Ins_cins As String
            Get
                Return _Ins_cins
            End Get
            Set(ByVal Value As String)
                _Ins_cins = Value
            End Set
        End Property
        Public Property comp_cins As String
            Get
                Return _comp_cins
            End Get
            Set(ByVal Value As String)
                _comp_cins = Value
            End Set
        End Property
        Public Property coef_cins As Double
            Get
                Return _coef_cins
            End Get
            Set(ByVal Value As Double)
                _coef_cins = Value
            End Set
        End Property
        Public Property Tins_cins As Byte
            Get
                Return _Tins_cins
            End Get
            Set(ByVal Value As Byte)
                _Tins_cins = Value
            End Set
        End Property
        Public Property IntExt_cins As String
            Get
                Return _IntExt_cins
            End Get
            Set(ByVal Value As String)
                _IntExt_cins = Value
            End Set
        End Property
        Public Property coefProd_cins As Double
            Get
                Return _coefProd_cins
            End Get
            Set(ByVal Value As Double)
                _coefProd_cins = Value
            End Set
        End Property
        Public Property coefImProd_cins As Double
            Get
                Return _coefImProd_cins
            End Get
            Set(ByVal Value As Double)
                _coefImProd_cins = Value
            End Set
        End Property
        Public Property DMT_cins As Double
            Get
                Return _DMT_cins
            End Get
            Set(ByVal Value As Double)
                _DMT_cins = Value
            End Set
        End Property
        Public Property CodUn_UnIns As String
            Get
                Return _CodUn_UnIns
            End Get
            Set(ByVal Value As String)
                _CodUn_UnIns = Value
            End Set
        End Property
        Public Property Unid_cins As String
            Get
                Return _Unid_cins
            End Get
            Set(ByVal Value As String)
                _Unid_cins = Value
            End Set
        End Property
        Public Property CodUn_InsO As String
            Get
                Return _CodUn_InsO
            End Get
            Set(ByVal Value As String)
                _CodUn_InsO = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Loads one composition with all its columns plus the columns of its fiscal application, its
    ''' fiscal service code and the NCM description, through three left joins so the composition row
    ''' is returned even when none of the related rows exist.
    ''' </summary>
    Public Function ConsultarDadosComposicaoPorCodigo(ByVal codigoComposicao As String) As Composicoes
        Try
            Dim composicoes As New Composicoes

            With composicoes
                .Query.AddResultExpression("Composicoes.*")
                .Query.AddResultExpression("AplicacaoProdInsumo.*")
                .Query.AddResultExpression("CodigoServicoFiscal.*")

                .Query.AddResultColumn("Descr_ncm")

                ' NumApi_comp is joined to Num_api, and the extra join condition restricts the
                ' match to AplicacaoProdInsumo rows with Tipo_api = 1; because it is a join
                ' condition, a composition whose application has another type still comes back,
                ' with those columns empty.
                .Joins.Add("AplicacaoProdInsumo", JoinParameter.enumJoinType.Left)
                .Joins("AplicacaoProdInsumo").NumApi_comp.JoinColumn = "Num_api"
                With .Joins("AplicacaoProdInsumo").AddJoinCondition(.Joins("AplicacaoProdInsumo"), AplicacaoProdInsumo.Parameters.Tipo_api, WhereParameter.Operand.Equal)
                    .UseParameter = True
                    .Value = 1
                End With

                .Joins.Add("CodigoServicoFiscal", JoinParameter.enumJoinType.Left)
                .Joins("CodigoServicoFiscal").NumCsf_comp.JoinColumn = "Num_csf"

                ' Joined only to fetch Descr_ncm, the single column added from TabNCM, matching
                ' NCM_comp to Codigo_ncm.
                .Joins.Add("TabNCM", JoinParameter.enumJoinType.Left)
                .Joins("TabNCM").NCM_comp.JoinColumn = "Codigo_ncm"

                .Where.Cod_comp.Value = codigoComposicao
                .Query.Load("AND")

            End With
            Return composicoes
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the norm-control rows linked to a composition: ControleNormas is inner-joined to
    ''' VincControleNormas on Num_ContNorma = NumContNorma_vnt and filtered by the link's
    ''' composition code, so norms without a link to this code are excluded.
    ''' </summary>
    Public Function ConsultarNormaPorComposicao(ByVal codigoComposicao As String) As ControleNormas
        Try

            Dim controleNormas As New ControleNormas
            ' This VincControleNormas entity is never loaded; it exists only to build the
            ' CodComposicoes_vnt where parameter that is then attached to the ControleNormas
            ' query.
            Dim vinculoComposicao As New VincControleNormas

            With controleNormas
                .Joins.Add("VincControleNormas", JoinParameter.enumJoinType.Inner)
                .Joins("VincControleNormas").Num_ContNorma.JoinColumn = "NumContNorma_vnt"

                With vinculoComposicao
                    ' With UseParameter off the value goes into the SQL text as written, so it is
                    ' wrapped in quotes here with inner quotes doubled; for example AB'1 becomes
                    ' 'AB''1'.
                    .Where.CodComposicoes_vnt.Value = "'" & Replace(codigoComposicao, "'", "''") & "'"
                    .Where.CodComposicoes_vnt.UseParameter = False
                End With

                .Query.AddWhereParemeter(vinculoComposicao.Where.CodComposicoes_vnt)
                .Query.Load()
            End With

            Return controleNormas

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds the purchase-process history for one service or insumo code: each process item with
    ''' its supplier, company, work site, locations, freight type, quotation type and
    ''' corporate-agreement flag, optionally limited by user permission and by date.
    ''' </summary>
    Public Function ConsultarHistoricoProcessosServico(ByVal servico As String, Optional ByVal dataInicial As String = "", Optional ByVal dataFinal As String = "", Optional ByVal usuarioLogado As String = "") As Itens_Proc
        Dim itensProc As Itens_Proc

        itensProc = New Itens_Proc
        Dim strSql As String

        Try

            ' SubTotal is quantity times unit price per item, e.g. 4 × 12.5 = 50; tipoFrete maps
            ' TemFrete_Ocp 0 to '0', 1, 2 or 3 to '1' and anything else, including no purchase
            ' order, to NULL; OcpAcordoCorp is 1 only when NumAc_Ocp is non-zero.
            strSql =
            "Select DISTINCT Pessoas.nome_pes As nome_pes, Itens_Proc.UnidProc_Item As Unid_temp, " &
            "Itens_Proc.QtdeProc_Item As QtdeSimu_Simc, Itens_Proc.ValUnitProc_Item  As Preco_Simc, " &
            "Itens_Proc.QtdeProc_Item * Itens_Proc.ValUnitProc_Item As SubTotal, " &
            "vwDadosProc.NumProc_dproc As n_processo, vwDadosProc.DataProc_dproc As Dt_Processo, " &
            "vwDadosProc.Empresa_dproc As Codigo_Emp, vwDadosProc.Obra_dproc As Obra_Simc, Empresas.Desc_emp As Desc_emp, " &
            "Obras.descr_obr As Descr_Obr, COALESCE(PesEndereco.UF_pend, '') AS UF_Forn, " &
            "COALESCE(PesEndereco.Cidade_pend, '') As Cidade_pend , " &
            " COALESCE(Obras.uf_obr, '') AS UF_Obr," &
            " COALESCE(Obras.cid_obr, '') AS Cid_Obr," &
            "
                     CASE WHEN oc.TemFrete_Ocp = 0 THEN '0' WHEN oc.TemFrete_Ocp IN (1, 2, 3) THEN '1' ELSE NULL END tipoFrete," &
            "
                     Cotacao.Tipo_cot As TipoCotacao," &
            "
                     CASE WHEN (ISNULL(NumAc_Ocp,0)) = 0 THEN 0 ELSE 1 END AS OcpAcordoCorp," &
            "
                     oc.NumAc_Ocp"

            ' The purchase order and the supplier's address are left joins, so processes without
            ' an order or without an address of Tipo_pend 0 still appear, with empty strings for
            ' the COALESCEd location columns.
            strSql += " FROM Itens_Proc INNER JOIN Empresas On Empresas.Codigo_emp = Empresa_Item " &
                "INNER JOIN Obras On Obras.cod_obr = Itens_Proc.ObraProc_Item And Obras.Empresa_obr = Empresa_Item " &
                "INNER JOIN vwDadosProc On vwDadosProc.Empresa_dproc = Itens_Proc.Empresa_item " &
                "INNER JOIN Pessoas On Pessoas.cod_pes = vwDadosProc.CodForn_dproc " &
                " LEFT JOIN OrdemCompra AS oc" &
                " ON oc.Empresa_Ocp = Empresa_dproc" &
                " AND oc.Obra_Ocp = Obra_dproc" &
                " AND oc.NumeroOC_Ocp = NumOc_dproc " &
                " LEFT JOIN PesEndereco ON PesEndereco.CodPes_pend = Pessoas.cod_pes " &
                " AND PesEndereco.Tipo_pend = 0 " &
                " "

            ' Adds the user's work-site link and the permission setting only when a user is given;
            ' the WHERE clause added further down refers to these aliases under the same
            ' condition, so both blocks must stay paired.
            If Not String.IsNullOrEmpty(usuarioLogado) Then
                strSql = strSql &
                " LEFT JOIN ObrUsr " &
                " ON ObrUsr.Emp_uo = Empresa_dproc " &
                " AND ObrUsr.Obr_uo = Obra_dproc " &
                " AND ObrUsr.Usr_uo = '" & Replace(usuarioLogado, "'", "''") & "'" &
                " OUTER APPLY(SELECT Valor_cfg FROM ConfigGerais WHERE Configuracao_cfg = 'WPermissaoObrasVisualizarProcHistPrecos') AS ConfigUtilizarPermissaoObra "
            End If

            ' Must come after the OrdemCompra join because it matches Num_cot against
            ' oc.NumCot_Ocp; a process without an order therefore gets a NULL TipoCotacao.
            strSql = strSql & " LEFT JOIN Cotacao
	                        ON Cotacao.Empresa_cot = Empresa_dproc
		                        AND Cotacao.Num_cot = oc.NumCot_Ocp"

            ' servico is quote-doubled; the two join-like predicates tie each item to its own
            ' process row in vwDadosProc by work site and process number.
            strSql = strSql &
            " WHERE " &
            " Itens_Proc.CodInsProc_Item = '" & Replace(servico, "'", "''") & "' AND Itens_Proc.ObraProc_Item = vwDadosProc.Obra_dproc" &
            " AND Itens_Proc.NumProc_Item = vwDadosProc.NumProc_dproc "

            ' A row is kept when the setting is 'Sim' and the user is linked to the site, or when
            ' the setting is missing or 'Nao'; with 'Sim' and no ObrUsr row the row is dropped,
            ' and any other setting value drops every row.
            If Not String.IsNullOrEmpty(usuarioLogado) Then
                strSql = strSql &
                "  " &
                "AND ((ConfigUtilizarPermissaoObra.Valor_cfg = 'Sim' " &
                "AND ObrUsr.Obr_uo IS NOT NULL) " &
                "OR ISNULL(ConfigUtilizarPermissaoObra.Valor_cfg,'Nao') = 'Nao') "
            End If

            ' Both dates are inserted verbatim, so they must already be SQL date literals with
            ' their quotes. Both set gives a BETWEEN range, only dataFinal gives an upper bound,
            ' and only dataInicial applies no date filter at all.
            If dataInicial <> "" And dataFinal <> "" Then
                strSql &= " AND vwDadosProc.DataProc_dproc BETWEEN " & dataInicial & " AND " & dataFinal & " "
            ElseIf dataInicial = "" And dataFinal <> "" Then
                strSql &= " AND vwDadosProc.DataProc_dproc <= " & dataFinal & " "
            End If

            ' DISTINCT in the select removes duplicate rows that the joins can produce, such as
            ' several ObrUsr matches.
            itensProc.loadDefaultView(strSql)

            Return itensProc

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads every CompInsGeral link of the composition through the entity query, without joining
    ''' insumo data.
    ''' </summary>
    Public Function ConsultarCompInsGeralPorServico(ByVal servico As String) As CompInsGeral
        Try
            Dim cp As New CompInsGeral
            cp.Where.Comp_cins.Value = servico
            cp.Query.Load("AND")
            Return cp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the composition's items with description, active flag and default unit; the inner join
    ''' drops links whose Ins_cins has no InsumosGeral row.
    ''' </summary>
    Public Function ConsultarCompInsGeralPorComposicao(ByVal servico As String) As CompInsGeral
        Dim strSql As New System.Text.StringBuilder
        Dim segueComp As New Talledex.UAU.DAL.SqlClientEntity
        Try
            Dim seq As New CompInsGeral

            strSql.Append(" SELECT Ins_cins, Descr_ins, AtInat_ins, CodUn_UnIns ")
            strSql.Append("   FROM CompInsGeral ")
            strSql.Append("  INNER JOIN InsumosGeral On (Ins_cins = Cod_ins) ")
            ' Only the unit flagged Padrao_UnIns = 1 is joined, and as a left join, so an insumo
            ' without a default unit still appears with CodUn_UnIns NULL.
            strSql.Append("   LEFT JOIN UnidInsumoGeral On UnidInsumoGeral.CodIns_UnIns = InsumosGeral.Cod_ins ")
            strSql.Append("    And UnidInsumoGeral.Padrao_UnIns = 1 ")
            strSql.Append("  WHERE Comp_cins='" & Replace(servico, "'", "''") & "'")

            seq.loadDefaultView(strSql.ToString)

            Return seq
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Searches compositions by description, treating each space in the input as a wildcard.
    ''' </summary>
    Public Function ConsultarComposicaoPorDescricao(ByVal descricao As String) As Composicoes
        Dim strSql As New System.Text.StringBuilder
        Dim segueComp As New Talledex.UAU.DAL.SqlClientEntity
        Try
            Dim comp As New Composicoes

            strSql.Append(" Select * From Composicoes As c ")
            ' For descricao = "bloco d'agua" the quote is doubled first and the space replaced
            ' next, giving LIKE '%bloco%d''agua%', which matches descriptions containing "bloco"
            ' followed later by "d'agua".
            strSql.Append("  WHERE c.Descr_comp Like '%" & Replace(Replace(descricao, "'", "''"), " ", "%") & "%'")

            comp.loadDefaultView(strSql.ToString)

            Return comp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns compositions with their user, fiscal, CAP, NCM and category descriptions resolved
    ''' through left joins, so a composition missing any of these still appears with NULL
    ''' description columns.
    ''' </summary>
    Public Function ConsultarComposicaoComFiltro(ByVal filtro As String) As Composicoes
        Dim strSql As New System.Text.StringBuilder
        Dim segueComp As New Talledex.UAU.DAL.SqlClientEntity
        Try
            Dim comp As New Composicoes

            strSql.AppendLine("SELECT * FROM (
                                SELECT Cod_comp, Descr_comp, Unid_comp, Prod_comp, Obrig_comp, Acab_comp, Custo_comp, Status_comp, UsrCad_comp, CivilPes_comp, 
	                                   AtInat_comp, DataCad_comp, UsrAlt_comp, DataAlt_comp, Anexos_Comp, Categ_comp, Cap_Comp, NCM_comp, CapEstorno_comp, 
	                                   NumApi_comp, NumCsf_comp, CEST_comp, CapTransacaoFin_comp, CategMovFin_comp, u.Nome_usr NomeUsuarioAlterou, u2.Nome_usr NomeUsuarioCadastrou,
		                               api.Descr_api DescricaoAplicacaoFiscal, c2.Desc_cger DescricaoCAP, c3.Desc_cger DescricaoCAPEstorno, cdmf.Desc_cmf DescricaoCategoriaMovFinanceira,
                                       csf.Descr_csf DescricaoServicoFiscal, tn.Descr_ncm DescricaoNCM, cdc.Desc_cger DescricaoCategoriaComposicao
                                FROM Composicoes As c
                                LEFT JOIN Usuarios AS u ON u.Login_usr = c.UsrAlt_comp
                                LEFT JOIN Usuarios AS u2 ON u2.Login_usr = c.UsrCad_comp
                                LEFT JOIN AplicacaoProdInsumo AS api ON api.Num_api = c.NumApi_comp
                                LEFT JOIN CAP AS c2 ON c2.Codigo_cger = c.Cap_Comp
                                LEFT JOIN CAP AS c3 ON c3.Codigo_cger = c.CapEstorno_comp
                                LEFT JOIN CategoriasDeMovFin AS cdmf ON cdmf.Codigo_cmf = c.CategMovFin_comp
                                LEFT JOIN CodigoServicoFiscal AS csf ON csf.Num_csf = c.NumCsf_comp
                                LEFT JOIN TabNCM AS tn ON tn.Codigo_ncm = c.NCM_comp
                                LEFT JOIN CategoriasDeComposicao AS cdc ON cdc.Codigo_cger = c.Categ_comp ")

            ' filtro is appended verbatim inside the inner query, so it can use the inner aliases
            ' (c, u, api, csf and the others) and must be valid SQL; whitespace only means no
            ' filter, and a filtro of Nothing throws at Trim.
            If filtro.Trim <> "" Then
                strSql.AppendLine($"WHERE {filtro}")
            End If

            ' Wrapping the joined query as a derived table named c lets callers read the computed
            ' description columns by their alias names.
            strSql.AppendLine(") AS c")

            comp.loadDefaultView(strSql.ToString)

            Return comp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Expands a composition down through its auxiliary compositions and returns the plain insumos
    ''' at every level with coefficients multiplied along the path, plus the composition's direct
    ''' insumos.
    ''' </summary>
    Public Function ConsultarCompInsGeralPorComposicaoIncluindoComposicaoAuxiliar(ByVal servico As String) As CompInsGeral
        Dim strSql As New System.Text.StringBuilder
        Dim segueComp As New Talledex.UAU.DAL.SqlClientEntity
        Try
            Dim seq As New CompInsGeral

            ' The anchor takes the composition's Tins_cins = 1 items; each recursion step takes
            ' their children and multiplies coefficients, rounding to NUMERIC(18,2) at each level.
            ' Example: auxiliary A with coefficient 2.5 holding insumo X at 0.4 yields X at 1.00,
            ' nivel 1. Only Tins_cins = 0 rows leave the CTE, and the direct insumos come from the
            ' second branch with nivel 0 and unrounded coefficients. A cycle of compositions makes
            ' SQL Server stop at its recursion limit with an error.
            strSql.Append($"WITH cte AS (
                            SELECT cg.Ins_cins, CAST(cg.Coef_cins AS NUMERIC(18,2)) Coef_cins, cg.Tins_cins, ISNULL(ig.Preco_ins, 0) Preco_ins, 0 nivel 
                            FROM CompinsGeral cg
                            OUTER APPLY (SELECT Preco_ins FROM InsumosGeral WHERE InsumosGeral.Cod_ins = cg.Ins_cins) ig
                            WHERE cg.Comp_cins = '{Replace(servico, "'", "''")}'
                            AND cg.Tins_cins = 1
                            UNION ALL
                            SELECT cg2.Ins_cins, CAST(cg2.Coef_cins * cte.Coef_cins AS NUMERIC(18,2)) Coef_cins, cg2.Tins_cins, ISNULL(ig.Preco_ins, 0), cte.nivel+1 
                            FROM CompinsGeral cg2
                            OUTER APPLY (SELECT Preco_ins FROM InsumosGeral WHERE InsumosGeral.Cod_ins = cg2.Ins_cins) ig
                            INNER JOIN cte ON cte.Ins_cins = cg2.Comp_cins  
                        )
                        SELECT Ins_cins, Coef_cins, Preco_ins, Tins_cins, nivel
                        FROM cte
                        WHERE Tins_cins = 0
                        UNION ALL
                        SELECT cg.Ins_cins, cg.Coef_cins, ig.preco_ins, cg.Tins_cins, 0 nivel 
                        FROM CompinsGeral cg
                        INNER JOIN InsumosGeral ig ON cg.Ins_cins = ig.Cod_ins
                        WHERE cg.Comp_cins = '{Replace(servico, "'", "''")}'
                        AND cg.Tins_cins = 0")

            seq.loadDefaultView(strSql.ToString)

            Return seq
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the single link identified by the composition and insumo pair; RowCount tells whether
    ''' the pair already exists.
    ''' </summary>
    Public Function ConsultarCompInsGeralPorChave(ByVal servico As String, ByVal insumo As String) As CompInsGeral
        Try
            Dim cp As New CompInsGeral
            cp.LoadByPrimaryKey(servico, insumo)
            Return cp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the children of a composition with the insumo, default unit and budget unit data named
    ''' in FilhoComposicao, restricted to compositions of the given civil or heavy type.
    ''' </summary>
    Public Function ConsultarFilhosCompInsGeralPorServico(ByVal empresa As Int32,
                        ByVal obra As String,
                        ByVal orcamento As Int32,
                        ByVal servico As String,
                        ByVal tipoComposicao As Byte,
                        ByVal campoPreco As String) As CompInsGeral
        Dim strSql As New System.Text.StringBuilder
        Dim segueComp As New Talledex.UAU.DAL.SqlClientEntity
        Try

            Dim cp As New CompInsGeral
            strSql.Append(" SELECT ")
            strSql.Append(" CompInsGeral.comp_cins, CompInsGeral.ins_cins, CompInsGeral.coef_cins, CompInsGeral.Tins_cins, InsumosGeral.Tvenc_ins, ")
            ' campoPreco is inserted verbatim as a SQL expression and aliased Preco_ins, so the
            ' caller chooses which price column or expression feeds the price; an invalid
            ' expression fails when the query runs.
            strSql.Append(campoPreco & " AS Preco_ins, InsumosGeral.moeda_ins, UnidInsumoGeral.CodUn_UnIns, InsumosGeral.dtcot_ins, InsumosGeral.Compra_ins, ")
            strSql.Append(" InsumosGeral.Antec_ins, InsumosGeral.Util_ins, InsumosGeral.NCompra_ins, InsumosGeral.Est_ins, InsumosGeral.TPagto_ins, InsumosGeral.Categ_ins, ")
            strSql.Append(" CompInsGeral.IntExt_cins, InsumosGeral.G1G2_ins, InsumosGeral.Cap_ins, InsumosGeral.Mao_ins, InsumosGeral.Encargo_ins, InsumosGeral.Tcompra_ins, ")
            strSql.Append(" InsumosGeral.NTVenc_ins, InsumosGeral.DtVenc_ins, InsumosGeral.Tipo_ins, CompInsGeral.coefProd_cins, CompInsGeral.coefImProd_cins, CompInsGeral.DMT_cins, CompInsGeral.Unid_cins, ")
            strSql.Append(" InsumosGeral.precoImProd_ins, CivilPes_comp, InsumosGeral.Anexos_ins, Composicoes.Prod_comp, InsumoOrca.CodUn_InsO, InsumosGeral.Descr_ins ")
            strSql.Append(" FROM CompInsGeral")
            strSql.Append(" INNER JOIN Composicoes  ON CompInsGeral.Comp_cins = Composicoes.Cod_comp ")
            strSql.Append(" LEFT OUTER JOIN dbo.InsumosGeral ")
            strSql.Append(" On  dbo.CompInsGeral.Ins_cins = dbo.InsumosGeral.Cod_ins")
            strSql.Append(" Left OUTER JOIN dbo.UnidInsumoGeral")
            strSql.Append(" On  dbo.InsumosGeral.Cod_ins = dbo.UnidInsumoGeral.CodIns_UnIns")
            strSql.Append(" AND UnidInsumoGeral.Padrao_UnIns = 1")
            ' The budget join carries empresa, obra and orcamento in its ON clause rather than in
            ' WHERE, so children not present in that budget are kept, with CodUn_InsO NULL.
            strSql.Append(" LEFT OUTER JOIN InsumoOrca  ")
            strSql.Append(" On  Empresa_InsO =  " & empresa)
            strSql.Append(" AND Obra_InsO = '" & Replace(obra, "'", "''") & "'")
            strSql.Append(" AND CodOrc_InsO = " & orcamento)
            strSql.Append(" AND CodIns_InsO = Ins_cins ")
            ' Because quotes are doubled, only one code can be passed: an input of A','B becomes
            ' the single literal 'A'',''B'.
            strSql.Append(" WHERE Comp_cins IN ('" & Replace(servico, "'", "''") & "')")
            ' tipoComposicao must equal CivilPes_comp of the parent composition, otherwise no rows
            ' are returned.
            strSql.Append("   AND civilPes_comp = " & tipoComposicao)
            cp.loadDefaultView(strSql.ToString)
            Return cp
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Creates a composition: normalizes the inputs, validates them, then inserts the Composicoes
    ''' row and its ComposicoesSGQ row. A validation failure returns the ResultadoExecucao with
    ''' Mensagem set and nothing written.
    ''' </summary>
    Public Function GravarComposicoes(
                        ByVal codigo As String,
                        ByVal descricao As String,
                        ByVal unidade As String,
                        ByVal prodEquipe As Integer,
                        ByVal tipoCusto As String,
                        ByVal civilPes As Byte,
                        ByVal categoria As String,
                        ByVal cap As String,
                        ByVal usuario As String) As ResultadoExecucao
        'Deve ser utilizada função privada para validar os dados de entrada e retornar a mensagem de erro caso existir, funções públicas não devem ter lógica de validação, pois são compartilhadas para todos os projetos 

        Dim resul As New ResultadoExecucao
        Dim composicoes As New Composicoes

        Try
            'Removendo espaços em branco do código de composição
            codigo = Replace(MetodosGerais.TrocarCaracteresEspeciais(codigo), " ", "")
            descricao = MetodosGerais.TrocarCaracteresEspeciais(descricao)
            unidade = MetodosGerais.TrocarCaracteresEspeciais(unidade)
            tipoCusto = MetodosGerais.TrocarCaracteresEspeciais(tipoCusto)
            categoria = MetodosGerais.TrocarCaracteresEspeciais(categoria)
            cap = MetodosGerais.TrocarCaracteresEspeciais(cap)
            usuario = Replace(MetodosGerais.TrocarCaracteresEspeciais(usuario), " ", "")

            ' Validation runs on the normalized values, so the length and existence checks see
            ' exactly what will be inserted.
            resul = ValidarDadosComposicao(codigo, descricao, unidade, prodEquipe, tipoCusto, civilPes, categoria, cap, usuario)

            If resul.Mensagem <> "" Then
                Return resul
            End If

            ' The composition row is inserted before its SGQ row; they are separate calls, so an
            ' exception in the second propagates after the first row is already written.
            InserirComposicoes(MontarInfoComposicoes(codigo, descricao, unidade, prodEquipe, tipoCusto, civilPes, categoria, cap, usuario))

            ' The SGQ record is always created with FVS control off and empty text fields.
            InserirComposicoesSGQ(MontarInfoComposicoesSGQ(codigo, False))

            resul.Sucesso = True
            Return resul

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks every field for the new-composition path and returns Sucesso True only when no check
    ''' set Mensagem. Each failing check assigns Mensagem rather than appending, so when several
    ''' fail the returned text is that of the last failing check in the order below.
    ''' </summary>
    Public Function ValidarDadosComposicao(
                ByVal codigo As String,
                ByVal descricao As String,
                ByVal unidade As String,
                ByVal prodEquipe As Integer,
                ByVal tipoCusto As String,
                ByVal civilPes As Byte,
                ByVal categoria As String,
                ByVal cap As String,
                ByVal usuario As String) As ResultadoExecucao

        Dim resul As New ResultadoExecucao

        Try
            'Aqui vem todas as validacoes de gravar
            If codigo <> "" Then
                ' Length is measured after Trim, up to 10 characters; within that limit the code
                ' must be free in both the composition and the insumo catalogs, since either match
                ' is rejected.
                If Len(Trim(codigo)) > 10 Then
                    resul.Mensagem = "O código da composição está em formato inválido, deve ter o tamanho máximo de 10."
                Else
                    If Me.ConsultarComposicoesPorChave(codigo).RowCount > 0 Then
                        resul.Mensagem = "O código '" & codigo & "' já existe no cadastro de composições."
                    End If
                    Dim ig As New GerInsumosGeral
                    If ig.ConsultarInsumosGeralPorChave(codigo).RowCount > 0 Then
                        resul.Mensagem = "O código '" & codigo & "' já existe no cadastro de insumos."
                    End If
                End If
            Else
                resul.Mensagem = "Código da composição não informado."
            End If


            If descricao <> "" Then
                If Len(Trim(descricao)) > 255 Then
                    resul.Mensagem = "A descrição da composição está em formato inválido, deve ter o tamanho máximo de 255."
                End If
            Else
                resul.Mensagem = "Descrição da composição não informada."
            End If

            ' Up to 5 characters; the unit must exist, and AtInat_Un = 1 marks it inactive and
            ' rejects it.
            If unidade <> "" Then
                If Len(Trim(unidade)) > 5 Then
                    resul.Mensagem = "O código da unidade está em formato inválido, deve ter o tamanho máximo de 5."
                Else
                    Dim u As New GerUnidade
                    Dim un As New Unidade
                    un = u.ConsultarUnidadesPorCodigoUnidade(unidade)
                    If un.RowCount = 0 Then
                        resul.Mensagem = "A unidade '" & unidade & "' informada não existe."
                    ElseIf un.AtInat_Un = 1 Then
                        resul.Mensagem = "A unidade '" & unidade & "' informada está inativa."
                    End If
                End If
            Else
                resul.Mensagem = "Unidade da composição não informada."
            End If

            ' Any value from 1 upward passes; 0 or a negative value is rejected.
            If prodEquipe < 1 Then
                resul.Mensagem = "A produção de equipe está em formato inválido, deve ser numérico e maior que zero."
            End If

            ' Exactly "D" or "I" is accepted; the second test also rejects any other single
            ' letter, and its message replaces the length message for longer values.
            If tipoCusto <> "" Then
                If Len(Trim(tipoCusto)) > 1 Then
                    resul.Mensagem = "O tipo de custo está em formato inválido, deve ter o tamanho um."
                End If
                If tipoCusto <> "D" And tipoCusto <> "I" Then
                    resul.Mensagem = "O tipo de custo deve ser D-Direto ou I-Indireto."
                End If
            Else
                resul.Mensagem = "O tipo de custo da composição não informado, D-Direto ou I-Indireto."
            End If

            ' Byte cannot be negative, so this limits civilPes to 0 (civil) or 1 (heavy).
            If civilPes > 1 Then
                resul.Mensagem = "O tipo civil ou pesada deve ser 0-Civil ou 1-Pesada."
            End If

            If categoria <> "" Then
                If Len(Trim(categoria)) > 30 Then
                    resul.Mensagem = "A categoria está em formato inválido, deve ter o tamanho máximo de 30."
                Else
                    Dim cat As New GerCategorias
                    If cat.ConsultarCategComposicaoPorChave(categoria).RowCount = 0 Then
                        resul.Mensagem = "A categoria '" & categoria & "' informada não existe."
                    End If
                End If
            Else
                resul.Mensagem = "Código da categoria não informado."
            End If

            ' Up to 30 characters and the CAP must be found by ConsultarCAP with 0 and
            ' EnumStatus.Ambos as its other arguments.
            If cap <> "" Then
                If Len(Trim(cap)) > 30 Then
                    resul.Mensagem = "O CAP está em formato inválido, deve ter o tamanho máximo de 30."
                Else
                    Dim cp As New GerCategorias
                    If cp.ConsultarCAP(cap, 0, EnumStatus.Ambos).RowCount = 0 Then
                        resul.Mensagem = "O CAP '" & cap & "' informado não existe."
                    End If
                End If
            Else
                resul.Mensagem = "Código do CAP não informado."
            End If

            ' Up to 8 characters and the login must exist in the user catalog.
            If usuario <> "" Then
                If Len(Trim(usuario)) > 8 Then
                    resul.Mensagem = "O usuário está em formato inválido, deve ter o tamanho máximo de 8."
                Else
                    Dim u As New GerUsuarios
                    If u.ConsultarUsuarioPorChave(usuario).RowCount = 0 Then
                        resul.Mensagem = "O usuário '" & usuario & "' informado não existe."
                    End If
                End If
            Else
                resul.Mensagem = "Código de usuário não informado."
            End If

            If resul.Mensagem = "" Then
                resul.Sucesso = True
            End If

        Catch ex As Exception
            Throw
        End Try
        Return resul

    End Function
    ''' <summary>
    ''' Inserts one link row from an Info object built by MontarInfoCompInsGeral; errors propagate
    ''' as exceptions, so the result is only ever returned with Sucesso True.
    ''' </summary>
    Public Function InserirCompInsGeral(ByVal InfoCompInsGeral As CompInsGeralInfo) As ResultadoExecucao

        Dim resul As New ResultadoExecucao
        Dim compInsGeral As New CompInsGeral

        Try

            compInsGeral.Insert(InfoCompInsGeral)
            resul.Sucesso = True
            Return resul
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Writes a modified link row through Alter; used by both Alterar methods after they have
    ''' copied the current row with GetInfoData.
    ''' </summary>
    Public Function AtualizarCompInsGeral(ByVal InfoCompInsGeral As CompInsGeralInfo) As ResultadoExecucao

        Dim resul As New ResultadoExecucao
        Dim compInsGeral As New CompInsGeral

        Try

            compInsGeral.Alter(InfoCompInsGeral)
            resul.Sucesso = True
            Return resul
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Builds the Info object for a new link. The optional heavy-composition values default to 0
    ''' and civil, and the unit is looked up from the insumo's default unit.
    ''' </summary>
    Public Function MontarInfoCompInsGeral(ByVal codComposicao As String,
                                        ByVal codInsumo As String,
                                        ByVal tipoItem As Byte,
                                        ByVal coeficiente As Double,
                                        ByVal preco As Double,
                                        Optional ByVal coefProd As Double = 0,
                                        Optional ByVal coefImProd As Double = 0,
                                        Optional ByVal dMT As Double = 0,
                                        Optional ByVal civilPesada As Byte = CivilPes.Civil
                                        ) As CompInsGeralInfo
        Dim InfoCompInsGeral As New CompInsGeralInfo

        Try

            InfoCompInsGeral.Comp_cins = codComposicao
            InfoCompInsGeral.Ins_cins = codInsumo
            InfoCompInsGeral.Coef_cins = coeficiente
            InfoCompInsGeral.Tins_cins = tipoItem
            InfoCompInsGeral.Preco_cins = preco
            ' Every link created through this method is marked "E" in IntExt_cins.
            InfoCompInsGeral.IntExt_cins = "E"
            InfoCompInsGeral.CoefProd_cins = coefProd
            InfoCompInsGeral.CoefImProd_cins = coefImProd
            InfoCompInsGeral.DMT_cins = dMT
            InfoCompInsGeral.CivilPes_cins = civilPesada
            ' When the insumo has no default unit this receives the four-letter text NULL, not
            ' Nothing.
            InfoCompInsGeral.Unid_cins = BuscarUnidadePadraoInsGeral(codInsumo)
            Return InfoCompInsGeral

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Returns the insumo's default unit code, or the text "NULL" when no row is found or the code
    ''' is empty.
    ''' </summary>
    Public Function BuscarUnidadePadraoInsGeral(ByVal codInsumo As String) As String

        Dim GUnid As New GerUnidade
        Dim InsumosGeral As New InsumosGeral
        Try

            InsumosGeral = GUnid.ConsultarUnidadePadraoInsumo(codInsumo)

            Dim unidadePadrao As String

            If InsumosGeral.RowCount > 0 Then

                unidadePadrao = InsumosGeral.GetColumn("CodUn_UnIns")

            Else
                unidadePadrao = "NULL"
            End If

            ' Covers an existing row whose CodUn_UnIns is empty, so both missing cases produce the
            ' same "NULL" text.
            If unidadePadrao = "" Then
                unidadePadrao = "NULL"
            End If

            Return unidadePadrao
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Adds a civil item to a composition: validates the pair and inserts with zero heavy
    ''' coefficients and civil type.
    ''' </summary>
    Public Function GravarCompInsGeral(ByVal codComposicao As String,
                                        ByVal codInsumo As String,
                                        ByVal tipoItem As Byte,
                                        ByVal coeficiente As Double,
                                        ByVal preco As Double
                                        ) As ResultadoExecucao


        Dim resul As New ResultadoExecucao
        Try

            resul = ValidarDadosCompInsGeral(codComposicao, codInsumo, tipoItem)

            If resul.Mensagem <> "" Then
                Return resul
            End If

            ' Returns InserirCompInsGeral's result directly, which has Sucesso True; validation
            ' messages were already returned above.
            resul = InserirCompInsGeral(MontarInfoCompInsGeral(codComposicao, codInsumo, tipoItem, coeficiente, preco))

            Return resul

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Adds an item to a heavy composition with productive and unproductive coefficients and DMT.
    ''' </summary>
    Public Function GravarCompInsGeralPesada(ByVal codComposicao As String,
                                        ByVal codInsumo As String,
                                        ByVal tipoItem As Byte,
                                        ByVal coeficiente As Double,
                                        ByVal preco As Double,
                                        ByVal coefProd As Double,
                                        ByVal coefImProd As Double,
                                        ByVal dMT As Double
                                        ) As ResultadoExecucao


        Dim resul As New ResultadoExecucao

        Try

            ' The coefficients are passed ByRef, and the validator resets all three to 0 unless
            ' the composition is heavy and tipoItem is 0, so the insert below uses the cleaned
            ' values.
            resul = ValidarDadosCompInsGeralPesada(codComposicao, codInsumo, tipoItem, coefProd, coefImProd, dMT)

            If resul.Mensagem <> "" Then
                Return resul
            End If

            ' The link is marked Pesada even when the parent composition is civil; in that case
            ' its three heavy values were zeroed by the validator.
            resul = InserirCompInsGeral(MontarInfoCompInsGeral(codComposicao, codInsumo, tipoItem, coeficiente, preco, coefProd, coefImProd, dMT, CivilPes.Pesada))

            Return resul

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Validates adding an insumo to a composition; unlike ValidarDadosComposicao it appends every
    ''' message on its own line, so all problems are reported together.
    ''' </summary>
    Public Function ValidarDadosCompInsGeral(ByVal codComposicao As String,
                                         ByVal codInsumo As String,
                                         ByVal tipoItem As Byte) As ResultadoExecucao

        Dim resul As New ResultadoExecucao
        Dim msgErro As String = ""
        Dim composicao As New Composicoes
        Dim insumo As New InsumosGeral

        Try

            If codComposicao <> "" Then
                ' The composition must exist and must not be confirmed (Status_comp = 1); the code
                ' must also pass MetodosGerais.ValidarCodigo, whose message is appended.
                composicao = Me.ConsultarComposicoesPorChave(codComposicao)
                If composicao.RowCount = 0 Then
                    msgErro = msgErro & "O código '" & codComposicao & "' não existe no cadastro de composições. " & vbNewLine
                ElseIf composicao.Status_comp = 1 Then
                    msgErro = msgErro & "A composição '" & codComposicao & "' não pode ser alterada, pois está confirmada! " & vbNewLine
                End If

                msgErro = msgErro & MetodosGerais.ValidarCodigo(codComposicao, False, "", False).Mensagem
                If msgErro <> "" Then
                    msgErro = msgErro & vbNewLine
                End If
            Else
                msgErro = msgErro & "Código da composição não informado." & vbNewLine
            End If

            If codInsumo <> "" Then
                Dim ig As New GerInsumosGeral
                insumo = ig.ConsultarInsumosGeralPorChave(codInsumo)
                If insumo.RowCount = 0 Then
                    msgErro = msgErro & "O código '" & codInsumo & "' não existe no cadastro de insumos gerais. " & vbNewLine
                End If
                msgErro = msgErro & MetodosGerais.ValidarCodigo(codInsumo, False, "", False).Mensagem
                If msgErro <> "" Then
                    msgErro = msgErro & vbNewLine
                End If
            Else
                msgErro = msgErro & "Código do insumo geral não informado." & vbNewLine
            End If

            ' The duplicate-link check runs only when both codes passed, so it never queries with
            ' a missing or invalid code.
            If msgErro = "" Then
                If Me.ConsultarCompInsGeralPorChave(codComposicao, codInsumo).RowCount > 0 Then
                    msgErro = msgErro & "O insumo '" & codInsumo & "' já está vinculado à composição geral '" & codComposicao & "'. " & vbNewLine
                End If
            End If

            If msgErro <> "" Then
                resul.Mensagem = msgErro
                resul.Sucesso = False
            Else
                resul.Sucesso = True
            End If

            Return resul

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same checks as ValidarDadosCompInsGeral, then the heavy-composition rules on the
    ''' coefficients, which may also be reset through the ByRef parameters.
    ''' </summary>
    Public Function ValidarDadosCompInsGeralPesada(ByVal codComposicao As String,
                                        ByVal codInsumo As String,
                                        ByVal tipoItem As Byte,
                                        ByRef coefProd As Double,
                                        ByRef coefImProd As Double,
                                        ByRef dMT As Double) As ResultadoExecucao

        Dim resul As New ResultadoExecucao
        Dim msgErro As String = ""
        Dim composicao As New Composicoes
        Dim insumo As New InsumosGeral

        Try

            If codComposicao <> "" Then
                composicao = Me.ConsultarComposicoesPorChave(codComposicao)
                If composicao.RowCount = 0 Then
                    msgErro = msgErro & "O código '" & codComposicao & "' não existe no cadastro de composições. " & vbNewLine
                ElseIf composicao.Status_comp = 1 Then
                    msgErro = msgErro & "A composição '" & codComposicao & "' não pode ser alterada, pois está confirmada! " & vbNewLine
                End If

                msgErro = msgErro & MetodosGerais.ValidarCodigo(codComposicao, False, "", False).Mensagem
                If msgErro <> "" Then
                    msgErro = msgErro & vbNewLine
                End If
            Else
                msgErro = msgErro & "Código da composição não informado." & vbNewLine
            End If

            If codInsumo <> "" Then
                Dim ig As New GerInsumosGeral
                insumo = ig.ConsultarInsumosGeralPorChave(codInsumo)
                If insumo.RowCount = 0 Then
                    msgErro = msgErro & "O código '" & codInsumo & "' não existe no cadastro de insumos gerais. " & vbNewLine
                End If
                msgErro = msgErro & MetodosGerais.ValidarCodigo(codInsumo, False, "", False).Mensagem
                If msgErro <> "" Then
                    msgErro = msgErro & vbNewLine
                End If
            Else
                msgErro = msgErro & "Código do insumo geral não informado." & vbNewLine
            End If

            If msgErro = "" Then
                If Me.ConsultarCompInsGeralPorChave(codComposicao, codInsumo).RowCount > 0 Then
                    msgErro = msgErro & "O insumo '" & codInsumo & "' já está vinculado à composição geral '" & codComposicao & "'. " & vbNewLine
                End If
            End If

            If msgErro <> "" Then
                resul.Mensagem = msgErro
                resul.Sucesso = False
                ' Returning here leaves the ByRef coefficients unchanged, which does not matter
                ' because the caller stops on any message.
                Return resul
            End If

            'Tipo: 0 - Mão de Obra; 1 - Material; 2 - Equipamento; 3 - Serviço; 4 - Cond. Acabamento; 5 - Transporte; 6 - Mat. Elétrico; 7 - Mat. Hidráulico; 8 - Mat. Outros
            If composicao.CivilPes_comp = CivilPes.Pesada And tipoItem = 0 Then
                If coefProd <> 0 Or coefImProd <> 0 Then
                    ' Non-zero productive or unproductive coefficients need an insumo of type 2 or
                    ' 5 that is not an encargo.
                    If (insumo.Tipo_ins <> 2 And insumo.Tipo_ins <> 5) Or insumo.Encargo_ins = 1 Then
                        msgErro = msgErro & "O insumo '" & codInsumo & "', pertencente a composição '" & codComposicao & "', está com o coeficiente produtivo ou improdutivo incorreto, pois não é dos tipos equipamento ou transporte, ou o insumo é um encargo!" & vbNewLine
                    ElseIf (coefProd + coefImProd) > 1 Then
                        msgErro = msgErro & "O insumo '" & codInsumo & "', pertencente a composição '" & codComposicao & "', está com a soma dos coeficientes produtivo ou improdutivo maior que 1 (um)!" & vbNewLine
                    End If
                End If
                ' A non-zero DMT is allowed only for a type 5 insumo that is not an encargo.
                If dMT <> 0 Then
                    If (insumo.Tipo_ins <> 5 Or insumo.Encargo_ins = 1) Then
                        msgErro = msgErro & "O Insumo '" & codInsumo & "', pertencente a composição '" & codComposicao & "', está com o DMT incorreto, pois não é do tipo transporte ou é um encargo!"
                    End If
                End If
            Else
                coefProd = 0
                coefImProd = 0
                dMT = 0
            End If

            If msgErro <> "" Then
                resul.Mensagem = msgErro
                resul.Sucesso = False
            Else
                resul.Sucesso = True
            End If

            Return resul

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Changes the coefficient, price, productive and unproductive coefficients and DMT of an
    ''' existing heavy link, keeping its other stored columns.
    ''' </summary>
    Public Function AlterarCompInsGeralPesada(ByVal codComposicao As String,
                                         ByVal codInsumo As String,
                                         ByVal coeficiente As Double,
                                         ByVal preco As Double,
                                         ByVal coefProd As Double,
                                         ByVal coefImProd As Double,
                                         ByVal dMT As Double) As ResultadoExecucao

        Dim resul As New ResultadoExecucao
        Dim CompInsGeralPesada As New CompInsGeral
        Dim InfoCompInsGeralPesada As New CompInsGeralInfo

        Try

            CompInsGeralPesada = Me.ConsultarCompInsGeralPorChave(codComposicao, codInsumo)

            ' The link must exist and its composition must not be confirmed; otherwise the message
            ' is returned with Sucesso False and nothing is written.
            If CompInsGeralPesada.RowCount = 0 Then
                resul.Mensagem = "O insumo '" & codInsumo & "' não existe na composição geral '" & codComposicao & "'."
            ElseIf Me.ConsultarComposicoesPorChave(codComposicao).Status_comp = 1 Then
                resul.Mensagem = "A composição '" & codComposicao & "' não pode ser alterada, pois está confirmada!"
            End If

            If resul.Mensagem <> "" Then
                resul.Sucesso = False
                Return resul
            End If


            ' The heavy test uses the link's own CivilPes_cins, not the composition's
            ' CivilPes_comp.
            If CompInsGeralPesada.CivilPes_cins = CivilPes.Pesada Then

                Dim GInsGeral As New GerInsumosGeral
                Dim InsumosGeral As New InsumosGeral
                InsumosGeral = (GInsGeral.ConsultarInsumosGeralPorChave(codInsumo))
                ' Stricter than insertion: on update the insumo must be a non-encargo type 2 or 5
                ' even when all coefficients are zero.
                If InsumosGeral.Encargo_ins = 1 Or (InsumosGeral.Tipo_ins <> 2 And InsumosGeral.Tipo_ins <> 5) Then
                    resul.Mensagem = "O Insumo '" & codInsumo & "', pertencente a composição '" & codComposicao & "' é um encargo ou não é um equipamento ou transporte!"
                    resul.Sucesso = False
                    Return resul
                End If

                ' Only a positive DMT is checked here; DMT is allowed solely for type 5.
                If dMT > 0 And InsumosGeral.Tipo_ins <> 5 Then
                    resul.Mensagem = "O Insumo '" & codInsumo & "', pertencente a composição '" & codComposicao & "' não é um transporte e não pode ter DMT informado!"
                    resul.Sucesso = False
                    Return resul
                End If

                ' Starting from the current row means fields not overwritten below keep their
                ' stored values when Alter writes the Info object back.
                InfoCompInsGeralPesada = CompInsGeralPesada.GetInfoData

                InfoCompInsGeralPesada.Coef_cins = coeficiente
                InfoCompInsGeralPesada.CoefProd_cins = coefProd
                InfoCompInsGeralPesada.CoefImProd_cins = coefImProd
                InfoCompInsGeralPesada.DMT_cins = dMT
                InfoCompInsGeralPesada.Preco_cins = preco

                resul = AtualizarCompInsGeral(InfoCompInsGeralPesada)
            Else
                resul.Mensagem = "A composição '" & codComposicao & "' não é uma composição pesada!"
            End If


            If resul.Mensagem <> "" Then
                resul.Sucesso = False
            End If

            Return resul

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Changes only the coefficient and price of an existing link, after the same existence and
    ''' confirmed-composition checks as the heavy version, without any type rules.
    ''' </summary>
    Public Function AlterarCompInsGeral(ByVal codComposicao As String,
                                         ByVal codInsumo As String,
                                         ByVal coeficiente As Double,
                                         ByVal preco As Double) As ResultadoExecucao

        Dim resul As New ResultadoExecucao
        Dim compInsGeral As New CompInsGeral
        Dim infoCompInsGeral As New CompInsGeralInfo

        Try

            compInsGeral = Me.ConsultarCompInsGeralPorChave(codComposicao, codInsumo)

            If compInsGeral.RowCount = 0 Then
                resul.Mensagem = "O insumo '" & codInsumo & "' não existe na composição geral '" & codComposicao & "'."
            ElseIf Me.ConsultarComposicoesPorChave(codComposicao).Status_comp = 1 Then
                resul.Mensagem = "A composição '" & codComposicao & "' não pode ser alterada, pois está confirmada!"
            End If

            If resul.Mensagem <> "" Then
                resul.Sucesso = False
                Return resul
            End If

            infoCompInsGeral = compInsGeral.GetInfoData

            infoCompInsGeral.Coef_cins = coeficiente
            infoCompInsGeral.Preco_cins = preco

            resul = AtualizarCompInsGeral(infoCompInsGeral)

            If resul.Mensagem <> "" Then
                resul.Sucesso = False
            End If

            Return resul

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Inserts the composition row built by MontarInfoComposicoes; failures surface as exceptions,
    ''' so the returned result always has Sucesso True.
    ''' </summary>
    Public Function InserirComposicoes(ByVal InfoComposicoes As ComposicoesInfo) As ResultadoExecucao
        Dim resul As New ResultadoExecucao
        Dim composicoes As New Composicoes
        Try

            composicoes.Insert(InfoComposicoes)
            resul.Sucesso = True
            Return resul

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Writes a modified composition through Alter; nothing else in this class calls it.
    ''' </summary>
    Public Function AtualizarComposicoes(ByVal InfoComposicoes As ComposicoesInfo) As ResultadoExecucao

        Dim resul As New ResultadoExecucao
        Dim composicoes As New Composicoes
        Try

            composicoes.Alter(InfoComposicoes)
            resul.Sucesso = True
            Return resul

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fills the fields of a new composition: the caller's values, and fixed defaults for the rest.
    ''' </summary>
    Public Function MontarInfoComposicoes(ByVal codigo As String,
                                        ByVal descricao As String,
                                        ByVal unidade As String,
                                        ByVal prodEquipe As Double,
                                        ByVal tipoCusto As String,
                                        ByVal CivilPes As Byte,
                                        ByVal categoria As String,
                                        ByVal cap As String,
                                        ByVal usuario As String) As ComposicoesInfo
        Dim InfoComposicoes As New ComposicoesInfo

        Try

            With InfoComposicoes
                .Cod_comp = codigo
                .Descr_comp = descricao
                .Unid_comp = unidade
                ' prodEquipe arrives as Double here although GravarComposicoes passes an Integer,
                ' which widens without loss.
                .Prod_comp = prodEquipe
                .Obrig_comp = 0
                .Acab_comp = 0
                .Custo_comp = tipoCusto
                ' New compositions start unconfirmed (Status_comp 0), which the CompInsGeral
                ' validators require before items can be added or changed.
                .Status_comp = 0
                .UsrCad_comp = usuario
                .CivilPes_comp = CivilPes
                .AtInat_comp = 0
                ' Creation and last change get the same user and the same date, Date.Today, which
                ' carries no time part.
                .DataCad_comp = Date.Today
                .UsrAlt_comp = usuario
                .DataAlt_comp = Date.Today
                .Anexos_Comp = 0
                .Categ_comp = categoria
                .Cap_Comp = cap
            End With

            Return InfoComposicoes

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Inserts the quality-management row; GravarComposicoes calls it right after the composition
    ''' insert.
    ''' </summary>
    Public Function InserirComposicoesSGQ(ByVal InfoComposicoesSGQ As ComposicoesSGQInfo) As ResultadoExecucao
        Dim resul As New ResultadoExecucao
        Dim composicoesSGQ As New ComposicoesSGQ
        Try

            composicoesSGQ.Insert(InfoComposicoesSGQ)
            resul.Sucesso = True
            Return resul

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the quality-management record for a composition with empty text fields, Verifi_comp 0
    ''' and the given FVS control flag.
    ''' </summary>
    Public Function MontarInfoComposicoesSGQ(ByVal codigo As String, ByVal controlarFVS As Boolean) As ComposicoesSGQInfo
        Dim InfoComposicoesSGQ As New ComposicoesSGQInfo

        Try

            With InfoComposicoesSGQ
                .CodComp_comp = codigo
                .Crite_comp = ""
                .Tipo_comp = ""
                .Iden_comp = ""
                .Orienta_comp = ""
                .Obs_comp = ""
                .Verifi_comp = 0
                .Controlar_Comp = controlarFVS
            End With

            Return InfoComposicoesSGQ

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
