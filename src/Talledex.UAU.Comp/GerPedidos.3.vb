' Handles order items and their justifications. It defines a DataTable row layout, works out an
' item price and copies DataTable rows into SQL Server session temporary tables. It also reads the
' excluded flag of temporary quotation items and reads and writes item justifications and the
' standard justifications they reference. Queries are built on Talledex.UAU.Repositorio objects
' through the DAL's Where, Joins and Query members and run with Query.Load, while writes pass Info
' objects straight to Insert, Alter or Delete. CriarTabelaRetornoSi and
' InserirValoresNasTemporariasDePedidos share one column layout, so a table built by the first can
' be filled and passed to the second with OrigemInsert 0. Every method rethrows errors unchanged.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Partial Public Class GerPedidos

    ''' <summary>
    ''' Column names and types here must match what InserirValoresNasTemporariasDePedidos reads when
    ''' OrigemInsert is 0. Renaming one breaks that insert.
    ''' </summary>
    Public Function CriarTabelaRetornoSi() As DataTable
        Try

            ' The table starts with no rows. Money columns are Double, while Empresa, Produto and
            ' Contrato are Integer and are later written to SQL unquoted.
            Dim TabRegistro = New DataTable()
            TabRegistro.Columns.Add("Empresa", GetType(Integer))
            TabRegistro.Columns.Add("Obra", GetType(String))
            TabRegistro.Columns.Add("Insumo", GetType(String))
            TabRegistro.Columns.Add("DescInsumo", GetType(String))
            TabRegistro.Columns.Add("VerbaSolicitada", GetType(Double))
            TabRegistro.Columns.Add("VerbaPendente", GetType(Double))
            TabRegistro.Columns.Add("VerbaCotacao", GetType(Double))
            TabRegistro.Columns.Add("VerbaContrato", GetType(Double))
            TabRegistro.Columns.Add("Servico", GetType(String))
            TabRegistro.Columns.Add("DescServico", GetType(String))
            TabRegistro.Columns.Add("Item", GetType(String))
            TabRegistro.Columns.Add("Produto", GetType(Integer))
            TabRegistro.Columns.Add("Contrato", GetType(Integer))
            ' Mes is kept as text, so the insert writes it as a quoted string rather than as a
            ' date.
            TabRegistro.Columns.Add("Mes", GetType(String))
            TabRegistro.Columns.Add("Obs", GetType(String))
            TabRegistro.Columns.Add("PrecoItem", GetType(Double))

            ' Assigning to the function name sets the return value that is returned when the Try
            ' block ends.
            CriarTabelaRetornoSi = TabRegistro

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the unit price for an input: the latest target price recorded for InsumoPedido, or
    ''' otherwise the last purchase price. Empresa is used only by the last-purchase fallback,
    ''' because the target price lookup is by input alone.
    ''' </summary>
    Public Function ConsultaPrecoItemDoPedido(Empresa As Integer, InsumoPedido As String) As Double
        Try
            Dim ObjGerCot As New GerCotacao
            Dim ObjGerPrecoMeta As New GerPrecoMeta
            Dim ObjPrecoMeta As New PrecoMeta
            Dim PrecoItemPedido As Double = 0

            ObjPrecoMeta = ObjGerPrecoMeta.ConsultaUltimoPrecoMetaPorInsumo(InsumoPedido)

            ' A target price takes precedence. The last purchase price is consulted only when no
            ' target price row exists for the input.
            If ObjPrecoMeta.DefaultView.RecordCount > 0 Then
                PrecoItemPedido = ObjPrecoMeta.DefaultView("PrecoMeta_precoMeta").Value
            Else
                PrecoItemPedido = ObjGerCot.ConsultarPrecoUltimaCompra(Empresa, InsumoPedido)
            End If
            Return PrecoItemPedido
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' OrigemInsert 0 fills #tabsipedido from rows shaped like CriarTabelaRetornoSi. Any other
    ''' value fills #tabvinccotacao and expects ItemPed, NumPed, NumCot, ValorVinc, InsPed and
    ''' DescIns columns instead. Names starting with # are SQL Server temporary tables, so they must
    ''' already exist in the session ExecuteSql runs in. Each row is sent as its own INSERT, and an
    ''' empty table sends nothing.
    ''' </summary>
    Public Sub InserirValoresNasTemporariasDePedidos(OrigemInsert As Byte, TabRegistro As DataTable)
        Try
            Dim rowTabRegistro As DataRow
            Dim columnsString As String
            Dim valuesString As String
            Dim sql As String
            ' ObjItemPedSI only carries ExecuteSql. No ItemPedSI data is read or written through
            ' it.
            Dim ObjItemPedSI As New ItemPedSI

            ' Each row is turned into one statement and run before the next row is read. A failure
            ' stops the loop at that row and is rethrown.
            For Each rowTabRegistro In TabRegistro.Rows
                If OrigemInsert = 0 Then
                    columnsString = "empresa,obra,insumo,descinsumo " +
                    ",verbasolicitada,verbapendente,verbacotacao,verbacontrato,servico" +
                    ", descservico ,item ,produto ,contrato ,mes ,obs ,precoitem"
                    ' Single quotes inside text columns are doubled so a quote in a description
                    ' does not end the SQL string literal early.
                    valuesString = rowTabRegistro.Item("Empresa") & ",'" & Replace(Convert.ToString(rowTabRegistro.Item("Obra")), "'", "''") & "','" & Replace(Convert.ToString(rowTabRegistro.Item("Insumo")), "'", "''") & "','" & Replace(Convert.ToString(rowTabRegistro.Item("DescInsumo")), "'", "''") &
                        "'," & Str(rowTabRegistro.Item("VerbaSolicitada")) & "," &
                        Str(CDec(rowTabRegistro.Item("VerbaPendente")) - CDec(rowTabRegistro.Item("VerbaCotacao")) - CDec(rowTabRegistro.Item("VerbaContrato"))) & "," &
                        Str(rowTabRegistro.Item("VerbaCotacao")) & "," & Str(rowTabRegistro.Item("VerbaContrato")) & ",'" &
                        Replace(Convert.ToString(rowTabRegistro.Item("Servico")), "'", "''") & "','" & Replace(Convert.ToString(rowTabRegistro.Item("DescServico")), "'", "''") & "','" &
                        Replace(Convert.ToString(rowTabRegistro.Item("Item")), "'", "''") & "'," & rowTabRegistro.Item("Produto") & "," & rowTabRegistro.Item("Contrato") &
                        ",'" & Replace(Convert.ToString(rowTabRegistro.Item("Mes")), "'", "''") & "','" & Replace(Convert.ToString(rowTabRegistro.Item("Obs")), "'", "''") & "'," & Str(rowTabRegistro.Item("PrecoItem"))
                    ' verbapendente is not copied from the row. It receives VerbaPendente minus
                    ' VerbaCotacao minus VerbaContrato, so 100, 30 and 20 store 50. Str always
                    ' writes a period as the decimal separator whatever the current culture, so
                    ' the SQL stays valid in comma locales. It also puts a leading space before
                    ' non-negative values, which SQL ignores.
                    sql = "INSERT INTO #tabsipedido(" + columnsString + ") VALUES (" + valuesString + ")"
                Else
                    columnsString = "itemped, numped, numcot, valorvinc, insped, descins"
                    ' ItemPed, NumPed and NumCot go in unquoted, so they must hold numbers.
                    ' ValorVinc goes through Str to get a period decimal separator, and the two
                    ' text columns are quoted with single quotes doubled.
                    valuesString = rowTabRegistro.Item("ItemPed") & "," &
                        rowTabRegistro.Item("NumPed") & "," &
                        rowTabRegistro.Item("NumCot") & "," &
                        Str(rowTabRegistro.Item("ValorVinc")) & ",'" &
                        Replace(Convert.ToString(rowTabRegistro.Item("InsPed")), "'", "''") & "','" &
                        Replace(Convert.ToString(rowTabRegistro.Item("DescIns")), "'", "''") & "'"
                    sql = "INSERT INTO #tabvinccotacao(" + columnsString + ") VALUES (" + valuesString + ")"
                End If
                ' One INSERT per row means N rows cost N round trips through ExecuteSql.
                ObjItemPedSI.ExecuteSql(sql)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function VerificarStatusExcluidoDoPedido(Empresa As Integer, Obra As String, Pedido As Integer, ItemPedido As Integer, Insumo As String) As Integer
        Try
            Dim ObjItemPedido As New ItensCot_temp

            ' Matches the temporary quotation item on company, work, order number, item number and
            ' input, all compared for equality, and reads only Excluido_temp.
            With ObjItemPedido
                .Query.AddResultColumn("Excluido_temp")
                .Where.Empresa_temp.Value = Empresa
                .Where.Empresa_temp.Operator = WhereParameter.Operand.Equal
                .Where.Obra_temp.Value = Obra
                .Where.Obra_temp.Operator = WhereParameter.Operand.Equal
                .Where.NumPedido_temp.Value = Pedido
                .Where.NumPedido_temp.Operator = WhereParameter.Operand.Equal
                .Where.ItemPed_Temp.Value = ItemPedido
                .Where.ItemPed_Temp.Operator = WhereParameter.Operand.Equal
                .Where.Insumo_temp.Value = Insumo
                .Where.Insumo_temp.Operator = WhereParameter.Operand.Equal

                .Query.Load()
            End With

            ' A missing temporary item returns 0, the same value as a stored 0, so callers cannot
            ' tell the two apart. Only the first matching row is read.
            If ObjItemPedido.DefaultView.RecordCount > 0 Then
                Return ObjItemPedido.DefaultView("Excluido_temp").Value
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the justifications recorded for one order item. Each row has the justification
    ''' number, user, creation date and time as separate text columns, the text, and the description
    ''' and type of the standard justification it uses.
    ''' </summary>
    Public Function ConsultarJustificativasDosItensDoPedido(CodEmpresa As Integer, CodObra As String, NumeroPedido As Integer, CodigoItem As String, NumeroItem As Integer) As JustificativaItensCot
        Try
            Dim ObjJustificativas As New JustificativaItensCot


            With ObjJustificativas
                .Query.AddResultColumn("Num_jus")
                .Query.AddResultColumn("UsrCad_jus")
                ' SQL Server style 103 formats the date as dd/mm/yyyy, and style 108 on the next
                ' line gives hh:mi:ss.
                .Query.AddResultExpression("CONVERT(VARCHAR, DataCad_jus, 103)", "DataJustificativa")
                .Query.AddResultExpression("CONVERT(VARCHAR, DataCad_jus, 108)", "HoraJustificativa")
                .Query.AddResultColumn("Justificativa_jus")
                .Query.AddResultColumn("Descricao_jp")
                .Query.AddResultColumn("NumJustificativaPadrao_jus")
                .Query.AddResultColumn("Tipo_jp")
                ' The inner join means a justification whose standard justification row is missing
                ' is not returned.
                .Joins.Add("JustificativasPadrao", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("JustificativasPadrao").NumJustificativaPadrao_jus.JoinColumn = "Num_jp"
                ' UseParameter is set to False on the integer keys Empresa_jus, NumPedido_jus and
                ' ItemPed_jus, while the text keys Obra_jus and Insumo_jus keep the default.
                .Where.Empresa_jus.Value = CodEmpresa
                .Where.Empresa_jus.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_jus.UseParameter = False
                .Where.Obra_jus.Value = CodObra
                .Where.Obra_jus.Operator = WhereParameter.Operand.Equal
                .Where.NumPedido_jus.Value = NumeroPedido
                .Where.NumPedido_jus.Operator = WhereParameter.Operand.Equal
                .Where.NumPedido_jus.UseParameter = False
                .Where.Insumo_jus.Value = CodigoItem
                .Where.Insumo_jus.Operator = WhereParameter.Operand.Equal
                .Where.ItemPed_jus.Value = NumeroItem
                .Where.ItemPed_jus.Operator = WhereParameter.Operand.Equal
                .Where.ItemPed_jus.UseParameter = False

                ' The loaded repository object itself is returned, so the caller reads the rows
                ' from it.
                .Query.Load()
            End With

            Return ObjJustificativas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passes infoJus straight to the repository insert. Nothing here checks that the standard
    ''' justification it references exists or is active.
    ''' </summary>
    Public Sub InserirJustificativaItemPedido(infoJus As Repositorio.JustificativaItensCotInfo)
        Try
            Dim ObjTabelaJust As New Repositorio.JustificativaItensCot

            ObjTabelaJust.Insert(infoJus)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletion uses whatever key fields infoJus carries; the method adds no filters of its own.
    ''' </summary>
    Public Sub DeletarJustificativaItemPedido(infoJus As Repositorio.JustificativaItensCotInfo)
        Try
            Dim ObjTabelaJust As New Repositorio.JustificativaItensCot

            ObjTabelaJust.Delete(infoJus)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists standard justifications with a DescTipoJustificativa label built from Tipo_jp. Types 0
    ''' to 5 get a fixed label, and any other type falls to the ELSE branch and shows only its
    ''' number, so Tipo_jp 7 gives "7".
    ''' </summary>
    Public Function BuscarJustificativasPadrao(Status As Integer) As JustificativasPadrao
        Try
            Dim ObjJusPadrao As New JustificativasPadrao

            With ObjJusPadrao
                .Query.AddResultExpression("CASE WHEN Tipo_jp = 0 THEN '0 - Exclusão/Reprovação de itens do pedido' " &
                                     "     WHEN Tipo_jp = 1 THEN '1 - Reativação de itens do pedido' " &
                                     "     WHEN Tipo_jp = 2 THEN '2 - Aprovação fora da sequência' " &
                                     "     WHEN Tipo_jp = 3 THEN '3 - Aprovação de controle físico/financeiro' " &
                                     "     WHEN Tipo_jp = 4 THEN '4 - Aplicação de material' " &
                                     "     WHEN Tipo_jp = 5 THEN '5 - Pagamento fat. direto' " &
                                     "     ELSE CONVERT(VARCHAR(2),Tipo_jp) END ", "DescTipoJustificativa")

                ' A Status of 0 or 1 filters on AtivoInativo_jp. Any Status of 2 or more returns
                ' every standard justification regardless of that flag.
                If Status < 2 Then
                    .Where.AtivoInativo_jp.Value = Status
                    .Where.AtivoInativo_jp.Operator = WhereParameter.Operand.Equal
                    .Where.AtivoInativo_jp.UseParameter = False
                End If

                .Query.Load()
            End With

            Return ObjJusPadrao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' GravarJustificativaPadrao, ExcluirJustificativaPadrao and AlterarJustificativaPadrao hand
    ''' the Info object to Insert, Delete and Alter without checks of their own.
    ''' </summary>
    Public Sub GravarJustificativaPadrao(infoJusPadrao As Repositorio.JustificativasPadraoInfo)
        Try
            Dim objTabelaJusPadrao As New Repositorio.JustificativasPadrao

            objTabelaJusPadrao.Insert(infoJusPadrao)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' ValidarVinculoJustificPadraoComJustificativaPedido lists order items that still use a
    ''' standard justification, so it can be called before this delete.
    ''' </summary>
    Public Sub ExcluirJustificativaPadrao(infoJusPadrao As Repositorio.JustificativasPadraoInfo)
        Try
            Dim objTabelaJusPadrao As New Repositorio.JustificativasPadrao

            objTabelaJusPadrao.Delete(infoJusPadrao)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AlterarJustificativaPadrao(infoJusPadrao As Repositorio.JustificativasPadraoInfo)
        Try
            Dim objTabelaJusPadrao As New Repositorio.JustificativasPadrao

            objTabelaJusPadrao.Alter(infoJusPadrao)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Info data of the standard justification whose key is CodigoJusPadrao.
    ''' </summary>
    Public Function BuscarJustificativaPorChave(CodigoJusPadrao As Integer) As Repositorio.JustificativasPadraoInfo
        Try
            Dim objTabelaJusPadrao As New Repositorio.JustificativasPadrao
            Dim infoJusPadrao As New Repositorio.JustificativasPadraoInfo

            ' The record is read by its primary key, and its data is returned from the loaded
            ' table object.
            objTabelaJusPadrao.LoadByPrimaryKey(CodigoJusPadrao)

            Return objTabelaJusPadrao.GetInfoData()

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarUltimoCodigoDaJustificativaPadrao() As Integer
        Try
            Dim ObjJusPadrao As New JustificativasPadrao

            With ObjJusPadrao
                ' MAX over an empty table still returns one row holding NULL, which is why the
                ' check below tests both RowCount and IsDBNull.
                .Aggregate.Num_jp.Function = AggregateParameter.Func.Max
                .Aggregate.Num_jp.Alias = "NumJusPadrao"
                .Query.Load()
            End With

            ' Returns the highest Num_jp, or 0 when the query yields no rows or no maximum.
            If ObjJusPadrao.RowCount > 0 AndAlso Not IsDBNull(ObjJusPadrao.GetColumn("NumJusPadrao")) Then
                Return ObjJusPadrao.GetColumn("NumJusPadrao")
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same label expression as BuscarJustificativasPadrao, so both lists describe types
    ''' the same way.
    ''' </summary>
    Public Function BuscarJustificativaPadraoAtivaPorTipo(TipoJustificativa As Integer) As JustificativasPadrao
        Try
            Dim ObjJusPadrao As New JustificativasPadrao

            With ObjJusPadrao

                .Query.AddResultExpression("CASE WHEN Tipo_jp = 0 THEN '0 - Exclusão/Reprovação de itens do pedido' " &
                                     "     WHEN Tipo_jp = 1 THEN '1 - Reativação de itens do pedido' " &
                                     "     WHEN Tipo_jp = 2 THEN '2 - Aprovação fora da sequência' " &
                                     "     WHEN Tipo_jp = 3 THEN '3 - Aprovação de controle físico/financeiro' " &
                                     "     WHEN Tipo_jp = 4 THEN '4 - Aplicação de material' " &
                                     "     WHEN Tipo_jp = 5 THEN '5 - Pagamento fat. direto' " &
                                     "     ELSE CONVERT(VARCHAR(2),Tipo_jp) END ", "DescTipoJustificativa")

                ' Tipo_jp and AtivoInativo_jp are both equality filters with UseParameter False,
                ' so the result holds only standard justifications of that type whose flag is 0.
                .Where.Tipo_jp.Value = TipoJustificativa
                .Where.Tipo_jp.Operator = WhereParameter.Operand.Equal
                .Where.Tipo_jp.UseParameter = False

                ' Only rows with AtivoInativo_jp equal to 0 are returned.
                .Where.AtivoInativo_jp.Value = 0
                .Where.AtivoInativo_jp.Operator = WhereParameter.Operand.Equal
                .Where.AtivoInativo_jp.UseParameter = False

                .Query.Load()
            End With

            Return ObjJusPadrao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns up to 10 order items, with company and work descriptions, whose justifications use
    ''' standard justification NumJustificPadrao. An empty result means no item justification
    ''' references it.
    ''' </summary>
    Public Function ValidarVinculoJustificPadraoComJustificativaPedido(NumJustificPadrao As Integer) As JustificativaItensCot
        Try
            Dim ObjJustificActive As New JustificativaItensCot

            With ObjJustificActive
                ' Up to 10 rows is enough to show the user where a standard justification is in
                ' use. Grouping collapses several justifications on the same order item into one
                ' row.
                .Query.Top = 10
                .Query.AddResultColumn("Empresa_jus")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Obra_jus")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("NumPedido_jus")
                .Query.AddResultColumn("Insumo_jus")
                ' An item code may be an input or a composition, so both are left joined. The
                ' input description wins when both exist. Descr_ins and Descr_comp are grouped
                ' because they feed this expression.
                .Query.AddResultExpression("COALESCE(Descr_ins, Composicoes.Descr_comp)", "Descr_ins")
                .Joins.Add("InsumosGeral", DAL.JoinParameter.enumJoinType.LeftOuter)
                .Joins("InsumosGeral").Insumo_jus.JoinColumn = "Cod_ins"
                .Joins.Add("Composicoes", DAL.JoinParameter.enumJoinType.LeftOuter)
                .Joins("Composicoes").Insumo_jus.JoinColumn = "Cod_comp"
                ' Inner joins drop justifications whose company or work has no matching record.
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").Empresa_jus.JoinColumn = "Codigo_emp"
                .Joins.Add("Obras", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Obras").Empresa_jus.JoinColumn = "Empresa_obr"
                .Joins("Obras").Obra_jus.JoinColumn = "Cod_obr"

                ' The standard justification number is the only filter, and it keeps the default
                ' UseParameter setting.
                .Where.NumJustificativaPadrao_jus.Value = NumJustificPadrao
                .Where.NumJustificativaPadrao_jus.Operator = WhereParameter.Operand.Equal


                .Query.AddGroupBy("Empresa_jus")
                .Query.AddGroupBy("Desc_emp")
                .Query.AddGroupBy("Obra_jus")
                .Query.AddGroupBy("Descr_obr")
                .Query.AddGroupBy("NumPedido_jus")
                .Query.AddGroupBy("Insumo_jus")
                .Query.AddGroupBy("Descr_ins")
                .Query.AddGroupBy("Descr_comp")

                .Query.Load()
            End With

            Return ObjJustificActive

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GravarItemPedSi(Info As ItemPedSIInfo) As ResultadoExecucao
        Try
            ' ObjBuscarPedSi is used only for the existence check, and the write goes through the
            ' separate ObjTabelaSi instance.
            Dim ObjTabelaSi As New ItemPedSI
            Dim ObjBuscarPedSi As New ItemPedSI
            Dim ResultExec As New ResultadoExecucao With {.Sucesso = False}

            ' This is an upsert keyed on Num_PedSi: an existing record is altered, otherwise a new
            ' one is inserted.
            ObjBuscarPedSi.LoadByPrimaryKey(Info.Num_PedSi)

            If ObjBuscarPedSi.RowCount > 0 Then
                ObjTabelaSi.Alter(Info)
            Else
                ObjTabelaSi.Insert(Info)
            End If

            ' Failures propagate as exceptions, so a returned result always has Sucesso set to
            ' True.
            With ResultExec
                .Sucesso = True
            End With

            Return ResultExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the ItemPedSI record that Info identifies, without first checking that it exists.
    ''' </summary>
    Public Sub ExcluirItemPedSI(Info As ItemPedSIInfo)
        Try
            Dim ObjTabelaSi As New ItemPedSI

            ObjTabelaSi.Delete(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
