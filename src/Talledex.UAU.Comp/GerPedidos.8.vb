' Builds and runs the SQL that lists the services a construction order can draw from, and turns
' each result row into a ServicoSelecionado value. The query merges three sources into one result:
' general compositions, approved budget lines and planning entries. ConsultarServicosPedido only
' assembles the query text for a company and site. ExecutarConsultaServicosPedido hands that text
' to the data layer, and ObterServicoPedido walks the returned recordset into a list, so the three
' form one call chain with no shared state. The file also declares plain data carriers for insumo
' rows with stock, order item keys and order info, plus the class's Dispose pair, which only sets
' a flag.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Imports UAUADODB


Partial Public Class GerPedidos
    Implements System.IDisposable

    ''' <summary>
    ''' Value type carrying one insumo row together with its stock figure. Every member is a plain
    ''' get/set property over a private field, so copies made by assignment or by insertion into a
    ''' list are independent of each other.
    ''' </summary>
    Structure InsumoGeralComQtdeEstoque
        Private _AnexosIns As String
        Private _CodIns As String
        Private _DescrIns As String
        Private _CodUnUnIns As String
        ''' <summary>
        ''' The only numeric member of the structure; the quantity kept in Qdade_ins is a String,
        ''' and neither value is converted into the other here.
        ''' </summary>
        Private _QtdeEstoque As Decimal
        Private _CapIns As String
        Private _CategIns As String


        ''' <summary>
        ''' Tipo do insumo (00 - Geral, 01 - Específico, 02 - Patrimonio, 03 - Locação)
        ''' </summary>
        Private _tipoInsumo As String

        Private _tipoItemSelecionado As String

        Private _numPatrimonio As String
        Private _numManutPatrimonio As String
        Private _numItemManutPatrimonio As String
        ''' <summary>
        ''' Deposit code and deposit description are separate fields; setting one does not fill the
        ''' other.
        ''' </summary>
        Private _codDepIns As String
        Private _descDepIns As String
        Private _Qdade_ins As String

        Public Property AnexosIns As String
            Get
                Return _AnexosIns
            End Get
            Set(value As String)
                _AnexosIns = value
            End Set
        End Property

        Public Property CodIns As String
            Get
                Return _CodIns
            End Get

            Set(value As String)
                _CodIns = value
            End Set
        End Property

        Public Property DescrIns As String
            Get
                Return _DescrIns
            End Get
            Set(value As String)
                _DescrIns = value
            End Set
        End Property

        Public Property CodUnUnIns As String
            Get
                Return _CodUnUnIns
            End Get
            Set(value As String)
                _CodUnUnIns = value
            End Set
        End Property

        Public Property QtdeEstoque As Decimal
            Get
                Return _QtdeEstoque
            End Get
            Set(value As Decimal)
                _QtdeEstoque = value
            End Set
        End Property

        Public Property CategIns As String
            Get
                Return _CategIns
            End Get

            Set(value As String)
                _CategIns = value
            End Set
        End Property

        Public Property tipoInsumo As String
            Get
                Return _tipoInsumo
            End Get
            Set(value As String)
                _tipoInsumo = value
            End Set
        End Property

        Public Property tipoItemSelecionado As String
            Get
                Return _tipoItemSelecionado
            End Get
            Set(value As String)
                _tipoItemSelecionado = value
            End Set
        End Property

        Public Property numPatrimonio As String
            Get
                Return _numPatrimonio
            End Get
            Set(value As String)
                _numPatrimonio = value
            End Set
        End Property

        Public Property numManutPatrimonio As String
            Get
                Return _numManutPatrimonio
            End Get
            Set(value As String)
                _numManutPatrimonio = value
            End Set
        End Property

        Public Property numItemManutPatrimonio As String
            Get
                Return _numItemManutPatrimonio
            End Get
            Set(value As String)
                _numItemManutPatrimonio = value
            End Set
        End Property

        Public Property codDepIns As String
            Get
                Return _codDepIns
            End Get
            Set(value As String)
                _codDepIns = value
            End Set
        End Property
        Public Property descDepIns As String
            Get
                Return _descDepIns
            End Get
            Set(value As String)
                _descDepIns = value
            End Set
        End Property
        Public Property Qdade_ins As String
            Get
                Return _Qdade_ins
            End Get
            Set(value As String)
                _Qdade_ins = value
            End Set
        End Property

    End Structure


#Region "Métodos para geração de pedidos de obras"

    ''' <summary>
    ''' Row shape produced by ObterServicoPedido: one instance per line of the merged services
    ''' query. Money and quantity are Decimal; every key or label is a String, empty rather than
    ''' Nothing for the columns read with an empty-string fallback.
    ''' </summary>
    Public Structure ServicoSelecionado

        Private _CodServ As String
        Private _descrServ As String
        Private _codUnServ As String
        Private _qdadeServ As Decimal
        Private _precoServ As Decimal
        ''' <summary>
        ''' Line total as returned by the query. Budget rows use the sheet's total cost, planning
        ''' rows use price times quantity, and general rows use composition production times the
        ''' summed price.
        ''' </summary>
        Private _totalPl As Decimal
        Private _capServ As String
        Private _contratoServ As String
        Private _produtoServ As String
        Private _itemPlServ As String
        Private _numOrcaServ As String
        Private _origemServ As String
        ''' <summary>
        ''' Month of the planning entry as month/year text, or empty for rows that do not come from
        ''' planning.
        ''' </summary>
        Private _mesPlServ As String
        ''' <summary>
        ''' Filled from the constant TipoPedido column of the query, so every service loaded here
        ''' carries "2".
        ''' </summary>
        Private _tipoPedido As String

        Public Property CodServ As String
            Get
                Return _CodServ
            End Get
            Set(value As String)
                _CodServ = value
            End Set
        End Property

        Public Property descrServ As String
            Get
                Return _descrServ
            End Get
            Set(value As String)
                _descrServ = value
            End Set
        End Property

        Public Property codUnServ As String
            Get
                Return _codUnServ
            End Get
            Set(value As String)
                _codUnServ = value
            End Set
        End Property

        Public Property qdadeServ As Decimal
            Get
                Return _qdadeServ
            End Get
            Set(value As Decimal)
                _qdadeServ = value
            End Set
        End Property

        Public Property precoServ As Decimal
            Get
                Return _precoServ
            End Get
            Set(value As Decimal)
                _precoServ = value
            End Set
        End Property

        Public Property totalPl As Decimal
            Get
                Return _totalPl
            End Get
            Set(value As Decimal)
                _totalPl = value
            End Set
        End Property

        Public Property capServ As String
            Get
                Return _capServ
            End Get
            Set(value As String)
                _capServ = value
            End Set
        End Property

        Public Property contratoServ As String
            Get
                Return _contratoServ
            End Get
            Set(value As String)
                _contratoServ = value
            End Set
        End Property

        Public Property produtoServ As String
            Get
                Return _produtoServ
            End Get
            Set(value As String)
                _produtoServ = value
            End Set
        End Property

        Public Property itemPlServ As String
            Get
                Return _itemPlServ
            End Get
            Set(value As String)
                _itemPlServ = value
            End Set
        End Property

        Public Property numOrcaServ As String
            Get
                Return _numOrcaServ
            End Get
            Set(value As String)
                _numOrcaServ = value
            End Set
        End Property

        Public Property origemServ As String
            Get
                Return _origemServ
            End Get
            Set(value As String)
                _origemServ = value
            End Set
        End Property

        Public Property mesPlServ As String
            Get
                Return _mesPlServ
            End Get
            Set(value As String)
                _mesPlServ = value
            End Set
        End Property

        Public Property tipoPedido As String
            Get
                Return _tipoPedido
            End Get
            Set(value As String)
                _tipoPedido = value
            End Set
        End Property

    End Structure

    ''' <summary>
    ''' Returns, without executing it, the SQL text that lists candidate services for company
    ''' empresa and site obra, optionally narrowed by filtro.
    ''' </summary>
    Public Function ConsultarServicosPedido(empresa As Integer, obra As String, Optional filtro As String = "") As String

        ' Accumulates the outer SELECT, the three UNION branches and the closing WHERE and ORDER
        ' BY in that order. The outer select renames columns to the names that ObterServicoPedido
        ' later reads.
        Dim Mensagem As New Text.StringBuilder

        Try
            ' The outer query sets TipoPedido to the literal 2 and projects the derived table
            ' TabComp. For the UNION to be valid, its three branches must all return the same
            ' thirteen columns in the same order, from ContratoPl_Comp through Origem.
            Mensagem.AppendFormat("SELECT    2  AS TipoPedido,
                                        TabComp.ContratoPl_Comp  AS contratoServ,
                                        TabComp.ProdPl_Comp      AS produtoServ,
                                        TabComp.Item_Comp        AS itemPlServ,
                                        TabComp.numOrcaServ,
                                        TabComp.Cod_comp         AS codServ,
                                        TabComp.Descr_comp       AS descrServ,
                                        TabComp.Unid_comp        AS codUnServ,
                                        TabComp.Qtde             AS qdadeServ,
                                        TabComp.Preco            AS precoServ,
                                        TabComp.Total,
                                        TabComp.Cap_Comp         AS capServ,
                                        TabComp.MesPlServ,
                                        TabComp.Origem           AS OrigemServ
                                FROM   ( ")
            'SERVIÇOS INICIAIS

            Mensagem.AppendFormat(" SELECT  NULL                   AS ContratoPl_Comp,
                                        NULL                   AS ProdPl_Comp,
                                        NULL                   AS Item_Comp,
                                        NULL                   AS numOrcaServ,
                                        Cod_comp,
                                        Descr_comp,
                                        Unid_comp,
                                        CAST(1 AS NUMERIC(18, 6)) AS Qtde,
                                        ISNULL(SUM(Preco), 0)  AS Preco,
                                        ISNULL((Prod_comp * SUM(Preco)), 0) AS Total,
                                        Cap_Comp,
                                        NULL                   AS MesPlServ,
                                        '0 - Composição geral' AS Origem
                                FROM   (
                                        SELECT Cod_comp,
                                                Descr_comp,
                                                Unid_comp,
                                                Prod_comp,
                                                Cap_Comp,
                                                Status_comp,
                                                (
                                                    CASE 
                                                        WHEN (Tipo_ins = 1 AND Encargo_ins = 1) THEN (
                                                                Coef_cins * (
                                                                    SELECT SUM(
                                                                                COALESCE(CompInsGeral.coef_cins, 0) 
                                                                                * COALESCE(Ins.Preco_ins, 0)
                                                                            ) PrecoMao
                                                                    FROM   CompInsGeral
                                                                            INNER JOIN 
                                                                                InsumosGeral Ins
                                                                                ON  CompInsGeral.Ins_cins = 
                                                                                    Ins.Cod_ins
                                                                    WHERE  Comp_cins = 
                                                                            Composicoes.Cod_comp
                                                                            AND tipo_ins = 1
                                                                            AND encargo_ins = 0
                                                                )
                                                            )
                                                        ELSE (Coef_cins * Preco_ins)
                                                    END
                                                ) AS Preco
                                        FROM   Composicoes
                                                LEFT JOIN CompInsGeral
                                                    ON  Cod_Comp = comp_cins
                                                LEFT JOIN InsumosGeral
                                                    ON  CompInsGeral.Ins_cins = InsumosGeral.Cod_ins
                                        WHERE  AtInat_comp = 0
                                                AND Status_comp = 1
                                    )                      AS TblDados
                            GROUP BY Cod_comp, Descr_comp, Unid_comp, Prod_comp, Cap_Comp, Status_Comp
            ")

            ' The general-composition branch above covers active compositions (AtInat_comp = 0,
            ' Status_comp = 1), priced as the sum of coefficient times insumo price. Labor-charge
            ' insumos (Tipo_ins 1 with Encargo_ins 1) instead multiply their coefficient by the
            ' composition's labor cost without charges. Example: labor at coefficient 2 and price
            ' 10 plus labor at 1 and 5 gives 25, so a charge coefficient of 0.5 adds 12.5. Qtde is
            ' fixed at 1, and Total is Prod_comp times the summed price. UNION, not UNION ALL,
            ' drops rows identical in every column.
            Mensagem.AppendFormat("   UNION ")

            'SERVIÇOS INCLUIDOS NO orçamento

            Mensagem.AppendFormat(String.Format("   SELECT NULL         AS ContratoPl_Comp,
                                  NULL                AS ProdPl_Comp,
                                  item_pla            AS Item_Comp,
                                  NumOrca_pla         AS numOrcaServ,
                                  Serv_pla            AS Cod_comp,
                                  Descr_pla           AS Descr_comp,
                                  Unid_pla            AS Unid_comp,
                                  Qdade_pla           AS Qtde,
                                  CustoUnit_pla       AS Preco,
                                  CustoTot_pla        AS Total,
                                  Cap_Comp,
                                  NULL                AS MesPlServ,
                                  '1 - Orçamento' AS     Origem
                           FROM   Planilha
                                  INNER JOIN OrcamentoAprov 
                                       ON  OrcamentoAprov.Empresa_OrcAp = Planilha.Empresa_pla
                                       AND OrcamentoAprov.Obra_OrcAp = Planilha.Obra_pla
                                       AND OrcamentoAprov.CodOrc_OrcAp = Planilha.NumOrca_pla
                                  LEFT JOIN Composicoes
                                       ON  Planilha.Serv_pla = Composicoes.Cod_Comp
                           WHERE  Empresa_pla = {0}
                                  AND Obra_pla = '{1}'
                                  AND Serv_pla <> '-1'
                                  AND OrcamentoAprov.UsrDel_OrcAp IS NULL
                ", empresa, Replace(obra, "'", "''")))

            ' The budget branch above takes sheet lines whose budget has an approval row for the
            ' same company, site and number with a null UsrDel_OrcAp, skipping service code '-1'.
            ' Its price and total come straight from the sheet, and Cap_Comp is null when no
            ' composition matches. The planning branch below prices each service as the sum of
            ' coefficient times price over its CompIns rows for the same month, and its total is
            ' that price times Qdade_pls. A planned service with no CompIns row for its month is
            ' dropped by the inner join.
            Mensagem.AppendFormat("   UNION ")

            'Serviços Inicias Alterados Planejamento

            Mensagem.AppendFormat(String.Format(" SELECT Contrato_pls          AS ContratoPl_Comp,
                                      Prod_pls               AS ProdPl_Comp,
                                      Item_pls               AS Item_Comp,
                                      NULL                   AS numOrcaServ,
                                      Serv_pls               AS Cod_comp,
                                      Descr_plt              AS Descr_comp,
                                      Unid_plt               AS Unid_comp,
                                      Qdade_pls              AS Qtde,
                                      COALESCE(SUM(Coef_Cins * Preco_Cins), 0) AS Preco,
                                      (COALESCE((SUM(Coef_Cins * Preco_Cins)), 0) * Qdade_pls) AS 
                                      Total,
                                      Cap_Comp,
                                      Mes_pls                AS MesPlServ,
                                      '2 - Planejamento' AS     Origem
                               FROM   PlanTotal
                                      INNER JOIN PlanServ WITH(NOLOCK)
                                           ON  PlanTotal.Empresa_plt = PlanServ.Empresa_pls
                                           AND PlanTotal.Obra_plt = PlanServ.Obra_pls
                                           AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
                                           AND PlanTotal.Prod_plt = PlanServ.Prod_pls
                                           AND PlanTotal.Item_plt = PlanServ.Item_pls
                                           AND PlanTotal.Serv_plt = PlanServ.Serv_pls
                                      LEFT JOIN Composicoes
                                           ON  PlanTotal.Serv_plt = Composicoes.Cod_Comp
                                      INNER JOIN CompIns
                                           ON  PlanServ.Empresa_pls = CompIns.Empresa_cins
                                           AND PlanServ.Obra_pls = CompIns.Obra_cins
                                           AND PlanServ.Contrato_pls = CompIns.Contrato_cins
                                           AND PlanServ.Prod_pls = CompIns.Prod_cins
                                           AND PlanServ.Item_pls = CompIns.Item_cins
                                           AND PlanServ.Serv_pls = CompIns.Comp_cins
                                           AND PlanServ.Mes_pls = CompIns.Mes_cins
                               WHERE  Empresa_plt = {0}
                                      AND Obra_plt = '{1}'
                               GROUP BY Prod_pls, Contrato_pls, Item_pls, Serv_pls, Descr_plt, Unid_plt, Qdade_pls, Cap_Comp, Mes_pls
                        ", empresa, Replace(obra, "'", "''")))

            ' Closes the derived table; the filter and ordering refer to it by its alias TabComp.
            Mensagem.AppendFormat(") AS TabComp ")

            ' An empty filtro, the default, adds no WHERE clause, so every row of the union is
            ' returned.
            If filtro <> "" Then
                ' Prefix match on code or description: filtro "AB" keeps rows whose code or
                ' description starts with AB. Single quotes are doubled, as for obra, so a quote
                ' in the text does not end the SQL literal.
                Mensagem.Append(String.Format("WHERE TabComp.Cod_comp LIKE '{0}%' OR TabComp.Descr_comp LIKE '{1}%'", Replace(filtro, "'", "''"), Replace(filtro, "'", "''")))
            End If

            ' General and budget rows have nulls in the contract and product columns, and SQL
            ' Server sorts nulls first in ascending order. Within equal keys, the digit prefix of
            ' Origem puts general before budget before planning.
            Mensagem.AppendFormat("ORDER BY TabComp.ContratoPl_Comp, TabComp.ProdPl_Comp, TabComp.numOrcaServ, TabComp.Item_Comp, TabComp.Cod_comp, TabComp.Origem")

            Return Mensagem.ToString

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Runs the text from ConsultarServicosPedido as a text command with no parameter object and
    ''' returns the recordset the data layer produces.
    ''' </summary>
    Public Function ExecutarConsultaServicosPedido(empresa As Integer, obra As String, Optional filtro As String = "") As Recordset

        ' A new data-access entity is created on each call; none is kept on the instance.
        Dim sqlInstance As New Talledex.UAU.DAL.SqlClientEntity

        Try


            Return sqlInstance.LoadSqlRecordset(ConsultarServicosPedido(empresa, obra, filtro), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    '''' <summary>
    '''' Retorna a lista de serviços que irão compor o pedido
    '''' </summary>
    Public Function ObterServicoPedido(empresa As Integer, obra As String, Optional filtro As String = "") As List(Of ServicoSelecionado)

        ' Result list; it stays empty when the query returns no rows.
        Dim listServicoSelecionado As New List(Of ServicoSelecionado)
        Dim Rst As New Recordset
        ' One structure is reused across iterations. Because it is a value type, each Add stores a
        ' copy, so later assignments do not change items already in the list. Every field is
        ' reassigned on each row, so no value carries over from the previous row.
        Dim servico As New ServicoSelecionado
        Try

            Rst = ExecutarConsultaServicosPedido(empresa, obra, filtro)


            ' Forward read of the recordset: the loop stops at EOF, and MoveNext at the end of
            ' each pass advances it. Without MoveNext the loop would never leave the first row.
            Do While Not Rst.EOF

                ' Fields are looked up by name, and ADO field names are not case-sensitive, so
                ' CodServ matches the codServ alias and total matches Total.
                servico.CodServ = CStr(Rst.Fields("CodServ").Value)
                servico.descrServ = CStr(Rst.Fields("DescrServ").Value)
                ' Concatenating "" turns a DBNull into an empty string before CStr converts the
                ' value.
                servico.capServ = CStr(Rst.Fields("capServ").Value & "")
                servico.codUnServ = CStr(Rst.Fields("codUnServ").Value & "")
                servico.contratoServ = CStr(Rst.Fields("contratoServ").Value & "")
                servico.itemPlServ = CStr(Rst.Fields("itemPlServ").Value & "")
                servico.numOrcaServ = CStr(Rst.Fields("numOrcaServ").Value & "")
                servico.produtoServ = CStr(Rst.Fields("produtoServ").Value & "")
                servico.origemServ = CStr(Rst.Fields("origemServ").Value)
                ' The general and planning branches wrap price and total in ISNULL or COALESCE, so
                ' those rows yield 0 there rather than null.
                servico.precoServ = CDec(Rst.Fields("PrecoServ").Value)
                servico.qdadeServ = CDec(Rst.Fields("qdadeServ").Value)
                servico.totalPl = CDec(Rst.Fields("total").Value)

                ' Only planning rows carry a month; the other branches select NULL, which becomes
                ' an empty string.
                If IsDBNull(Rst.Fields("mesPlServ").Value) = True Then
                    servico.mesPlServ = ""
                Else
                    ' Formats the value as a two-digit month, a slash and a four-digit year,
                    ' dropping the day.
                    servico.mesPlServ = Format(CDate(Rst.Fields("mesPlServ").Value), "MM/yyyy")
                End If

                ' Always the literal 2 from the outer select, stored as the text "2".
                servico.tipoPedido = CStr(Rst.Fields("TipoPedido").Value)

                listServicoSelecionado.Add(servico)

                Rst.MoveNext()

            Loop

            ' List order follows the query's ORDER BY.
            Return listServicoSelecionado

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Groups four values: insumo, order type, emergency flag and unit item. As a structure, it is
    ''' compared field by field through ValueType.Equals, so two instances with equal parts are
    ''' equal.
    ''' </summary>
    Structure ChaveItemPedido

        Public Property InsumoPedido As String

        Public Property TipoPedido As Byte

        Public Property ItemPedidoEmergencial As Byte

        Public Property ItemPedidoUnidade As String

        ''' <summary>
        ''' Sets all four auto-properties at once. A structure still has its parameterless default
        ''' constructor, which leaves the strings Nothing and the bytes 0.
        ''' </summary>
        Sub New(InsumoPedido As String, TipoPedido As Byte, ItemPedidoEmergencial As Byte, ItemPedidoUnidade As String)
            Me.InsumoPedido = InsumoPedido
            Me.TipoPedido = TipoPedido
            Me.ItemPedidoEmergencial = ItemPedidoEmergencial
            Me.ItemPedidoUnidade = ItemPedidoUnidade
        End Sub

    End Structure

    ''' <summary>
    ''' Reference type pairing an order record with a selected order type.
    ''' </summary>
    Public Class InfoPedido

        ''' <summary>
        ''' Initialized inline, so a new InfoPedido holds a PedidosInfo instance rather than Nothing
        ''' until a caller replaces it.
        ''' </summary>
        Public Property Pedido As PedidosInfo = New PedidosInfo()

        ''' <summary>
        ''' A Byte that is 0 until it is set.
        ''' </summary>
        Public Property tipoPedidoSelecionado As Byte

    End Class

#End Region

#Region " IDisposable Support "
    ' O Visual Basic adicionou esse código para implementar adequadamente o modelo descartável Friend.

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        ' The flag is set on every call, so later calls see the instance as already disposed.
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Public entry of the dispose pattern; it routes through the overridable Dispose(True) path.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza no método Dispose(ByVal disposing As Boolean) acima.
        Dispose(True)
        ' Tells the garbage collector that no finalizer needs to run for this instance after
        ' disposal.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
