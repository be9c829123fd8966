' Manages the ABC curve of a construction budget: one header row in CurvaABC, keyed by company,
' obra and budget and marked active or inactive, plus one ItensCurvaABC row per insumo, linked by
' NumAbc_iabc. A new curve is recorded in steps. CriarHistoricoCurvaABC inactivates the current
' active header, InserirCurvaABC inserts a new header, CopiarQtdeVinculadaCurvaAbcInativada can
' carry linked quantities from the inactivated curve into the late-bound per-insumo array, and
' GravarItensCurvaABC writes that array as items. The insert and item-writing steps each look up
' the active header again, so they rely on this call order rather than on state kept in the
' object. Progress is reported through a shared ObrasEventos instance, and the other members
' query, check or delete headers and items.
Imports System.Text
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.CurvaABCmod.Classes

''' <summary>
''' ComClass exposes the public members to COM clients, so changing public signatures also changes
''' that interface.
''' </summary>
<ComClass()>
Public Class GerCurvaABC
    Implements IDisposable

#Region "Propriedades"

    '#######################################
    '#                                     #
    '#  DECLARAÇÃO DE PROPRIEDADES         #
    '#                                     #
    '#######################################  

    Public ReadOnly Property EventosAcoesValue As New ObrasEventos

    ''' <summary>
    ''' Backing field for the status events. Every onExecutarAcao call in this class goes through
    ''' it, loops pass the current index and the last index as progress, and ObterCurvaABC hands the
    ''' same instance to each CurvaABCModelo it builds.
    ''' </summary>
    Private EventosStatusProcessamentoCurvaABCValue As New ObrasEventos

    ''' <summary>
    ''' The setter replaces the instance itself, so events raised after the assignment reach only
    ''' handlers attached to the new object.
    ''' </summary>
    Public Property EventosStatusProcessamentoCurvaABC As ObrasEventos
        Get
            Return EventosStatusProcessamentoCurvaABCValue
        End Get
        Set(value As ObrasEventos)
            EventosStatusProcessamentoCurvaABCValue = value
        End Set
    End Property

#End Region

#Region "Atualizar Curva ABC Classe"

    '#######################################
    '#                                     #
    '#  DECLARAÇÃO DE FUNÇÕES              #
    '#                                     #
    '#######################################  

    Public Function CopiarQtdeVinculadaCurvaAbcInativada(curvaABCPorInsumo As Object, numCurvaABCInativada As Integer) As Object
        Try
            Dim itensCurvaABC As New ItensCurvaABC
            Dim i As Integer
            Dim ultimoIndice As Integer
            Dim ultimoIndiceMax As Integer
            Dim controleTotal As Boolean = False

            ' Only a positive number can name an inactivated curve; CriarHistoricoCurvaABC reports
            ' -1 when nothing was inactivated, and with -1 or 0 the old items are never loaded.
            If numCurvaABCInativada > 0 Then
                itensCurvaABC = ConsultarItensCurvaABC(numCurvaABCInativada)
                If Not IsNothing(itensCurvaABC) AndAlso itensCurvaABC.RowCount > 0 Then
                    ' controleTotal stays False when the old curve has no items, and then every
                    ' row keeps a QtdeVinculada of zero.
                    controleTotal = True
                End If
            End If

            If Not IsNothing(curvaABCPorInsumo) Then
                ' Count(1) is the row count, so 5 rows give ultimoIndice 4 and the loop visits
                ' indexes 0 through 4.
                ultimoIndice = curvaABCPorInsumo.Count(1) - 1
                ultimoIndiceMax = curvaABCPorInsumo.Count(2) + 1
                ' Re-dimensions the late-bound array, keeping the row range and setting the column
                ' upper bound one above the current column count, before the loop writes
                ' QtdeVinculada and QtdeValor into each row.
                curvaABCPorInsumo.[ReDim](0, ultimoIndice, 0, ultimoIndiceMax)

                For i = 0 To ultimoIndice

                    'evento de status do processamento
                    EventosStatusProcessamentoCurvaABCValue.onExecutarAcao($"Calculando as quantidades vinculadas aos itens da Curva ABC...", i, ultimoIndice)

                    ' Resets the linked quantity first, so a row with no matching old item, or a
                    ' DBNull value, ends with zero instead of a leftover value.
                    curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.QtdeVinculada) = 0

                    ' Uses And, not AndAlso, so the insumo comparison is evaluated even when
                    ' controleTotal is False; a row is only looked up when it has an insumo code
                    ' and old items exist.
                    If curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.Insumo) <> String.Empty And controleTotal Then

                        itensCurvaABC.Filter = String.Empty
                        ' Single quotes in the code are doubled for the filter expression, so an
                        ' insumo AB'1 becomes 'AB''1'. When several old items share a code, only
                        ' the first visible row is copied.
                        itensCurvaABC.Filter = "CodigoInsumo_iabc = '" & Replace(curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.Insumo), "'", "''") & "'"
                        If Not itensCurvaABC.DefaultView.EOF Then
                            If Not IsDBNull(itensCurvaABC.QuantidadeVinculada_iabc) Then
                                curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.QtdeVinculada) = itensCurvaABC.QuantidadeVinculada_iabc
                            End If
                        End If

                        ' Clears the filter and rewinds the view, so the next row's lookup starts
                        ' from the whole item set.
                        itensCurvaABC.Filter = String.Empty
                        If Not itensCurvaABC.DefaultView.EOF Then
                            itensCurvaABC.DefaultView.MoveFirst()
                        End If
                    End If

                    ' TipoControleIns zero takes the quantity as the control value; any other
                    ' value takes the total. For example, Qtde 10 and Total 250 give QtdeValor 10
                    ' when the type is 0 and 250 otherwise.
                    If curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.TipoControleIns) = 0 Then
                        curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.QtdeValor) = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.Qtde)
                    Else
                        curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.QtdeValor) = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.Total)
                    End If
                Next
            End If

            ' Returns the same array it was given, now changed in place. A Nothing input comes
            ' back as Nothing.
            Return curvaABCPorInsumo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts only the header row, not its items, and needs no active curve to exist for the
    ''' budget yet. Its result is either success or an exception.
    ''' </summary>
    Public Function InserirCurvaABC(empresa As Integer, codObra As String, numOrcamento As Integer, usrLogin As String, distribuidaABC As Byte, Optional descGestao As String = "") As ResultadoExecucao
        Dim _resultado As New ResultadoExecucao
        Dim curvaabc As CurvaABC
        Dim curvaabcinfo As CurvaABCInfo
        Dim activeCurvaABC As Boolean
        Dim gerOrcamento As New GerOrcamento
        Dim _orcamentoTemControleFisico As Boolean

        Try
            'evento de status do processamento
            EventosStatusProcessamentoCurvaABCValue.onExecutarAcao($"Inserindo Curva ABC...")

            activeCurvaABC = True

            'Verifica se já existe curva ABC ativa para o orçamento
            curvaabc = ConsultarCurvaABC(empresa, codObra, numOrcamento, activeCurvaABC)
            ' Any active curve already on file for this company, obra and budget, even a single
            ' one, blocks the insert. CriarHistoricoCurvaABC has to inactivate it first.
            If Not IsNothing(curvaabc) AndAlso curvaabc.RowCount > 0 Then
                Throw New Exception("Falha ao inserir a curva ABC: foi encontrada mais de uma curva ABC ativa para a mesma empresa e obra. Inconsitência de dados!")
            Else
                curvaabcinfo = New CurvaABCInfo
                curvaabc = New CurvaABC

                'Preenche as informações que iremos gravar em curva abc
                With curvaabcinfo
                    .EmpresaOrc_abc = CShort(empresa)
                    .ObraOrc_abc = codObra
                    .CodOrc_abc = numOrcamento
                    .Data_abc = DateTime.Now
                    .Quem_abc = usrLogin

                    'Verifica se o orçamento possui controle físico/financeiro
                    _orcamentoTemControleFisico = gerOrcamento.VerificarControleFisicoOrcamento(empresa, codObra, numOrcamento)

                    'Se o orçamento possui controle fisico, insere a gestão de acordo com o controle físico.
                    If _orcamentoTemControleFisico Then
                        ' The new header is active only when the budget has physical or financial
                        ' control; otherwise it is stored as inactive, and a later
                        ' GravarItensCurvaABC then finds no active header and writes no items.
                        .AtInat_abc = Enumeradores.EnumCurvaABCAtInat.Ativa
                    Else
                        .AtInat_abc = Enumeradores.EnumCurvaABCAtInat.Inativa
                    End If

                    ' When descGestao is empty, DescGestao_abc is left at whatever CurvaABCInfo
                    ' starts with.
                    .Distribuida_abc = distribuidaABC

                    If descGestao = "" Then
                    Else
                        .DescGestao_abc = descGestao
                    End If

                    ' empresa and numOrcamento are passed as Integer on this call.
                    .NumGestao_abc = ObterProximoNumGestao(empresa, codObra, numOrcamento)

                End With

                'Insere a curva abc
                curvaabc.Insert(curvaabcinfo)

                'define o resultado
                _resultado.Sucesso = True
            End If

            ' Sucesso is only set on the path that reached Insert; every failure leaves by
            ' exception.
            Return _resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Public wrapper that takes Short values and widens them to Integer for ObterProximoNumGestao.
    ''' </summary>
    Public Function RetornarProximoNumGestao(empresa As Short, obra As String, numOrc As Short) As Integer
        Return ObterProximoNumGestao(empresa, obra, numOrc)
    End Function

    ''' <summary>
    ''' Numbers gestões per budget by taking the maximum NumGestao_abc across all its headers,
    ''' active or inactive, plus one. A budget with gestões 1 and 2 gets 3, and a budget with no
    ''' headers gets 1 because COALESCE turns the NULL maximum into 0.
    ''' </summary>
    Private Function ObterProximoNumGestao(empresa As Integer, obra As String, numOrc As Integer) As Integer
        Dim qb As New System.Text.StringBuilder
        Dim CurvaABC As New CurvaABC
        Dim numGestao As Integer = 0

        Try
            qb.Append(" SELECT COALESCE(MAX(NumGestao_abc), 0) + 1 AS NumGestao_abc FROM CurvaABC ")
            ' Company and budget are formatted as plain numbers, and quotes in the obra code are
            ' doubled, because the text goes straight into the SQL.
            qb.Append(String.Format(" WHERE EmpresaOrc_abc = {0} AND ObraOrc_abc = '{1}' AND CodOrc_abc = {2} ", empresa, Replace(obra, "'", "''"), numOrc))

            CurvaABC.loadDefaultView(qb.ToString)

            ' The aggregate query returns one row even when nothing matches, so numGestao keeps 0
            ' only if the load returns no row at all.
            If CurvaABC.RowCount > 0 Then
                numGestao = CInt(CurvaABC.DefaultView.Fields("NumGestao_abc").Value)
            End If

            Return numGestao
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function GravarItensCurvaABC(empresa As Integer, codObra As String, numOrcamento As Integer, curvaABCPorInsumo As Object, copiarQtdeVinculada As Boolean) As ResultadoExecucao

        Dim _resultado As New ResultadoExecucao
        Dim _resultadoInt As New ResultadoExecucao
        Dim itensCurvaABCInfo As New ItensCurvaABC
        Dim activeCurvaABC As Boolean
        Dim curvaabc As CurvaABC

        Try

            ' Stays False when the lookup returns Nothing, so that case reports failure without
            ' throwing.
            _resultado.Sucesso = False

            'Verifica se já existe curva ABC ativa para o orçamento
            activeCurvaABC = True
            curvaabc = ConsultarCurvaABC(empresa, codObra, numOrcamento, activeCurvaABC)

            ' Verifica se existe curva ABC ativa para o orçamento
            If Not IsNothing(curvaabc) Then
                ' With no active header, nothing is written and success is returned. This covers
                ' an InserirCurvaABC that stored the header as inactive.
                If curvaabc.RowCount > 0 Then
                    'resultado da pesquisa deve vir só um registro
                    If curvaabc.RowCount > 1 Then
                        ' More than one active header is treated as corrupt data, because the
                        ' items would have no single Num_abc to attach to.
                        Throw New Exception("Falha ao gravar itens da curva ABC: foi encontrada mais de uma curva ABC ativa para a mesma empresa e obra. Inconsitência de dados!")
                    End If

                    'retorna o valor encontrado
                    curvaabc.DefaultView.MoveFirst()

                    ' obtem o numero da curva ABC
                    Dim numCurvaABC As Integer = curvaabc.Num_abc

                    ' Monta a curva ABC por insumo
                    Dim infoItensCurvaABC As List(Of ItensCurvaABCInfo) = ObterItensCurvaABC(curvaABCPorInsumo, numCurvaABC, copiarQtdeVinculada)

                    ' Insere a curva ABC por insumo
                    _resultado = InserirItensCurvaABC(infoItensCurvaABC)

                Else
                    _resultado.Sucesso = True
                    Return _resultado
                End If
            End If

            ' On the normal path this is the result of InserirItensCurvaABC, which reports failure
            ' with a message when the array produced no items.
            Return _resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fills every column with a zero or empty default of the column's type (0D is Decimal, 0.0F is
    ''' Single), so any column the caller does not set still holds a typed value instead of DBNull.
    ''' </summary>
    Private Function CriarDataTableItensCurvaABCRow(tabela As DataTable) As DataRow
        Dim dr As DataRow = tabela.NewRow
        dr("NumAbc_iabc") = 0
        dr("CodUn_iabc") = ""
        dr("CodigoInsumo_iabc") = ""
        dr("Quantidade_iabc") = 0D
        dr("Preco_iabc") = 0D
        dr("QuantidadeVinculada_iabc") = 0D
        dr("PercentualSimples_iabc") = 0.0F
        dr("PercentualAcumulado_iabc") = 0.0F
        dr("QuantidadeImprod_iabc") = 0D
        dr("PrecoImprod_iabc") = 0D
        dr("Total_iabc") = 0D
        dr("QuantValor_iabc") = 0D
        dr("TipoControle_iabc") = 0
        Return dr
    End Function

    ''' <summary>
    ''' The column names here must match the table built by DataSetConverter from ItensCurvaABCInfo;
    ''' a name missing from that table throws when it is assigned.
    ''' </summary>
    Private Function MontarDataRowItensCurvaABC(dt As DataTable, infoABC As ItensCurvaABCInfo) As DataRow
        Try
            Dim dr As DataRow = Me.CriarDataTableItensCurvaABCRow(dt)
            dr("NumAbc_iabc") = infoABC.NumAbc_iabc
            dr("CodUn_iabc") = infoABC.CodUn_iabc
            dr("CodigoInsumo_iabc") = infoABC.CodigoInsumo_iabc
            dr("Quantidade_iabc") = infoABC.Quantidade_iabc
            dr("Preco_iabc") = infoABC.Preco_iabc
            dr("QuantidadeVinculada_iabc") = infoABC.QuantidadeVinculada_iabc
            dr("PercentualSimples_iabc") = infoABC.PercentualSimples_iabc
            dr("PercentualAcumulado_iabc") = infoABC.PercentualAcumulado_iabc
            dr("QuantidadeImprod_iabc") = infoABC.QuantidadeImprod_iabc
            dr("PrecoImprod_iabc") = infoABC.PrecoImprod_iabc
            dr("Total_iabc") = infoABC.Total_iabc
            dr("QuantValor_iabc") = infoABC.QuantValor_iabc
            dr("TipoControle_iabc") = infoABC.TipoControle_iabc
            Return dr
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the item list into a DataTable, builds one INSERT text per row through
    ''' MetodosGerais.BuildInsertCommands, and runs them all through one ComandosSQLNoQuery, which
    ''' receives this object's EventosAcoesValue.
    ''' </summary>
    Private Function InserirItensCurvaABC(listaItensCurvaABCInfo As List(Of ItensCurvaABCInfo)) As ResultadoExecucao
        Dim _resultado As New ResultadoExecucao
        Dim cmd As New ComandosSQLNoQuery
        Dim insert_commands As New List(Of String)
        Dim converter As New DataSetConverter

        Try
            ' verifica se há informações para serem gravadas
            If IsNothing(listaItensCurvaABCInfo) OrElse listaItensCurvaABCInfo.Count = 0 Then
                ' se não tem items, apresenta mensagem
                _resultado.AddMensagem("Falha ao inserir itens da curva ABC: nenhum item a ser gravado na curva ABC ativa para o orçamento com controle físico/financeiro")
                ' Retorna para quem invocou
                Return _resultado
            End If

            ' Num_iabc is left out of the generated table, so the rows and the insert commands
            ' built from them carry no value for that column.
            Dim table = converter.CriarDataTableVazio(GetType(ItensCurvaABCInfo),
                                                      New List(Of String)({"Num_iabc"}))

            ' Rows are added in list order, which is the array's row order from
            ' ObterItensCurvaABC.
            For Each item In listaItensCurvaABCInfo
                table.Rows.Add(Me.MontarDataRowItensCurvaABC(table, item))
            Next

            'Commands
            insert_commands.AddRange(MetodosGerais.BuildInsertCommands(table, "ItensCurvaABC"))

            ' Commands are queued first and executed together below, not run one at a time inside
            ' this loop.
            For Each sql As String In insert_commands
                cmd.AdicionarComando(sql)
            Next

            'Copiando o evento para a classe ComandosSQLNoQuery
            cmd.EventosAcoesValue = EventosAcoesValue

            'Executa o insert. Não evita a exceção, apenas no caso de SQL Server.
            cmd.ExecutarComandos("Inserindo itens da curva ABC...", True)

            ' no final seta o resultado
            _resultado.Sucesso = True
            Return _resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna lista de itens da curva ABC no modelo dado uma coleção de insumos.
    ''' </summary>
    ''' <param name="curvaABCPorInsumo">Estrutura contendo os insumos com informações cadastrais e financeiras</param>
    ''' <returns>Lista de informações da curva ABC por insumo</returns>
    Private Function ObterItensCurvaABC(curvaABCPorInsumo As Object, numABC As Integer, copiarQtdeVinculada As Boolean) As List(Of ItensCurvaABCInfo)
        Try
            Dim itens As New List(Of ItensCurvaABCInfo)
            ' A Nothing array returns an empty list, which InserirItensCurvaABC then reports as a
            ' failure message instead of throwing.
            If Not IsNothing(curvaABCPorInsumo) Then

                Dim itemInfo As ItensCurvaABCInfo
                Dim i As Integer
                Dim ultimoIndice As Integer

                ' Only the first dimension is read for the row count; the columns are addressed by
                ' the EnumCurvaABCPorInsumo positions.
                ultimoIndice = curvaABCPorInsumo.Count(1) - 1

                For i = 0 To ultimoIndice

                    'evento de status do processamento
                    EventosStatusProcessamentoCurvaABCValue.onExecutarAcao($"Preparando para gravar os itens da Curva ABC...", i, ultimoIndice)

                    itemInfo = New ItensCurvaABCInfo
                    itemInfo.NumAbc_iabc = numABC
                    itemInfo.CodigoInsumo_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.Insumo)
                    itemInfo.CodUn_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.Unidade)
                    itemInfo.Quantidade_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.Qtde)
                    ' When copiarQtdeVinculada is False, the linked quantity is stored as 0
                    ' whatever the array holds, so values filled by
                    ' CopiarQtdeVinculadaCurvaAbcInativada are only kept when the caller asks for
                    ' them.
                    If copiarQtdeVinculada Then
                        itemInfo.QuantidadeVinculada_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.QtdeVinculada)
                    Else
                        itemInfo.QuantidadeVinculada_iabc = 0
                    End If
                    itemInfo.QuantidadeImprod_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.QtdeImprod)
                    itemInfo.Preco_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.Preco)
                    itemInfo.PrecoImprod_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.PrecoImprod)
                    itemInfo.PercentualSimples_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.SimplPerc)
                    itemInfo.PercentualAcumulado_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.AculmPerc)
                    itemInfo.Total_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.Total)
                    ' QtdeValor comes from the array as it stands, so it only holds the
                    ' quantity-or-total choice if CopiarQtdeVinculadaCurvaAbcInativada has run on
                    ' the array first.
                    itemInfo.QuantValor_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.QtdeValor)
                    itemInfo.TipoControle_iabc = curvaABCPorInsumo(i, Enumeradores.EnumCurvaABCPorInsumo.TipoControleIns)

                    itens.Add(itemInfo)
                Next
            End If

            Return itens

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inactivates the active header of the budget and stamps DataTermino_abc. The ByRef
    ''' numCurvaABCInativada returns the Num_abc of that header, which
    ''' CopiarQtdeVinculadaCurvaAbcInativada uses as its source.
    ''' </summary>
    Public Function CriarHistoricoCurvaABC(empresa As Integer, codObra As String, numOrcamento As Integer, Optional ByRef numCurvaABCInativada As Integer = -1) As ResultadoExecucao

        Dim _resultado As New ResultadoExecucao
        Dim curvaabc As CurvaABC
        Dim activeCurvaABC As Boolean

        Try

            'evento de status do processamento
            EventosStatusProcessamentoCurvaABCValue.onExecutarAcao($"Criando histórico da Curva ABC...")

            activeCurvaABC = True
            _resultado.Sucesso = True
            ' Starts at -1, so a caller that passes the result on to
            ' CopiarQtdeVinculadaCurvaAbcInativada skips the copy when nothing was inactivated.
            numCurvaABCInativada = -1

            curvaabc = ConsultarCurvaABC(empresa, codObra, numOrcamento, activeCurvaABC)

            ' Verifica se já existe curva ABC ativa para o orçamento
            If Not IsNothing(curvaabc) AndAlso curvaabc.RowCount > 0 Then

                ' Verifica se foram retornadas mais de uma curva ABC
                If curvaabc.RowCount > 1 Then
                    ' Stops before changing anything when the data holds more than one active
                    ' header, so no header is inactivated in that case.
                    Throw New Exception("Falha ao criar histórico da curva ABC: foi encontrada mais de uma curva ABC ativa para a mesma empresa e obra. Inconsitência de dados!")
                End If

                ' retorna a primeira curva encontrada (caso a query tenha retornado vazia, não esta executando o comando abaixo)
                curvaabc.DefaultView.MoveFirst()

                ' Obtem informações da curva ABC ativa, inativando a curva ABC e atualizando a data de termino
                Dim curvaABCInfo As CurvaABCInfo = curvaabc.GetInfoData
                ' Edits a copy of the current row's data read through GetInfoData, and writes it
                ' back with Alter.
                With curvaABCInfo
                    .DataTermino_abc = Date.Now()
                    .AtInat_abc = Enumeradores.EnumCurvaABCAtInat.Inativa
                    curvaabc.Alter(curvaABCInfo)
                    ' Set only after Alter returns, so an exception from Alter leaves the out
                    ' value at -1.
                    numCurvaABCInativada = .Num_abc
                End With

            End If

            Return _resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters by company and obra only, not by budget. No match returns an empty CurvaABCInfo, one
    ''' match returns its data, and more than one throws.
    ''' </summary>
    Public Function ConsultarCurvaAbcAtiva(empresa As Integer, codigoObra As String) As CurvaABCInfo
        Dim curvaAbc As New CurvaABC

        Dim _resultado As New CurvaABCInfo

        Try

            With curvaAbc
                .Where.EmpresaOrc_abc.Value = empresa
                .Where.ObraOrc_abc.Value = codigoObra
                .Where.AtInat_abc.Value = Enumeradores.EnumCurvaABCAtInat.Ativa
                .Query.Load()
            End With

            If curvaAbc.RowCount = 1 Then
                _resultado = curvaAbc.GetInfoData
            ElseIf curvaAbc.RowCount > 1 Then
                Throw New Exception("Foi encontrada mais de uma curva ABC ativa pra mesma empresa e obra. Inconsitência de dados!")
            End If

            Return _resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the active curve's items for a company and obra, joined to InsumosGeral for the
    ''' description and category. With executarQuery False it returns the configured but unloaded
    ''' query, so the caller can change it before loading.
    ''' </summary>
    Public Function ConsultarItensCurvaABCAtivaPorEmpresaObra(empresa As Integer, codObra As String, Optional ByVal executarQuery As Boolean = True) As CurvaABC
        Dim curvaAbc As New CurvaABC

        Try

            With curvaAbc
                .Query.AddResultColumn("NumAbc_iabc")
                .Query.AddResultColumn("Num_iabc")
                .Query.AddResultColumn("CodigoInsumo_iabc")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("CodUn_iabc")
                .Query.AddResultColumn("Categ_ins")
                .Query.AddResultColumn("Quantidade_iabc")
                .Query.AddResultColumn("QuantidadeVinculada_iabc")
                ' Computes the consumed percentage as text: vinculada divided by QuantValor, times
                ' 100, rounded to two decimals, with a percent sign. For example, 25 over 200
                ' gives 12.50%. NULLIF turns a zero QuantValor into NULL, and COALESCE then yields
                ' 0.00% instead of a division error.
                .Query.AddResultColumn("CAST((CAST(COALESCE((ItensCurvaABC.QuantidadeVinculada_iabc / NULLIF(ItensCurvaABC.QuantValor_iabc,0)), 0) * 100 AS NUMERIC(18,2))) AS VARCHAR) + '%'", "PercConsumido_iabc")
                .Query.AddResultColumn("QuantidadeImprod_iabc")
                .Query.AddResultColumn("Preco_iabc")
                .Query.AddResultColumn("PrecoImprod_iabc")
                .Query.AddResultColumn("Total_iabc")
                .Query.AddResultColumn("PercentualSimples_iabc")
                .Query.AddResultColumn("PercentualAcumulado_iabc")
                .Query.AddResultColumn("QuantValor_iabc")
                .Query.AddResultColumn("TipoControle_iabc")
                ' INNER joins drop headers that have no items and items whose insumo code has no
                ' InsumosGeral row.
                .Joins.Add("ItensCurvaABC", JoinParameter.enumJoinType.INNER_JOIN)
                .Joins("ItensCurvaABC").Num_abc.JoinColumn = "NumAbc_iabc"
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.INNER_JOIN)
                .Joins("InsumosGeral").AddJoinCondition(.Joins("ItensCurvaABC"), ItensCurvaABC.Parameters.CodigoInsumo_iabc).JoinColumn = "Cod_ins"
                .Where.EmpresaOrc_abc.Value = empresa
                ' With UseParameter False the values are placed into the SQL text as they are,
                ' which is why the obra code is wrapped in quotes and has its quotes doubled by
                ' hand.
                .Where.EmpresaOrc_abc.UseParameter = False
                .Where.ObraOrc_abc.Value = "'" & Replace(codObra, "'", "''") & "'"
                .Where.ObraOrc_abc.UseParameter = False
                .Where.AtInat_abc.Value = Enumeradores.EnumCurvaABCAtInat.Ativa
                .Where.AtInat_abc.UseParameter = False
                If executarQuery Then
                    .Query.Load()
                End If
            End With

            Return curvaAbc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ObterCurvaABC(empresa As Integer, codObra As String, numOrcamento As Integer, Optional ativa As Boolean = True) As CurvaABCModelo
        Dim _resultado As New ResultadoExecucao
        Dim curvaabc As New CurvaABC
        Dim curvaABCModelo As New CurvaABCModelo

        Try
            'Carrega as informações da curva ABC já cadastrada
            curvaabc = ConsultarCurvaABC(empresa, codObra, numOrcamento, ativa)

            ' Verifica se já existe curva ABC ativa para o orçamento
            If Not IsNothing(curvaabc) AndAlso curvaabc.RowCount > 0 Then

                ' Verifica se foram retornadas mais de uma curva ABC para curvas ObraOrcamento ativas e inativas
                If curvaabc.RowCount > 1 Then
                    ' More than one row is an error only for active curves; for inactive ones the
                    ' first row is used, and because ConsultarCurvaABC sorts by DataTermino_abc
                    ' descending, that is the one with the latest end date.
                    If ativa = True Then
                        Throw New Exception("Foi encontrada mais de uma curva ABC ativa para a mesma empresa e obra. Inconsitência de dados!")
                    End If
                End If

                ' retorna a primeira curva ABC ativa encontrada (caso a query tenha retornado vazia, não esta executando o comando abaixo)
                curvaabc.DefaultView.MoveFirst()

                Dim numCurvaABC As Integer = curvaabc.Num_abc

                'preenche models
                Dim flag As Boolean = True

                ' DBNull columns are mapped to defaults: dates to Nothing, Quem_abc to an empty
                ' string, and Distribuida_abc to Proporcional. When no header matches, the model
                ' returned is the one made by the parameterless constructor.
                curvaABCModelo = New CurvaABCModelo(curvaabc.Num_abc,
                                                    empresa,
                                                    codObra,
                                                    If(IsDBNull(curvaabc.Data_abc), Nothing, curvaabc.Data_abc),
                                                    If(IsDBNull(curvaabc.Quem_abc), String.Empty, curvaabc.Quem_abc),
                                                    If(IsDBNull(curvaabc.DataTermino_abc), Nothing, curvaabc.DataTermino_abc),
                                                    curvaabc.AtInat_abc,
                                                    If(IsDBNull(curvaabc.Distribuida_abc), Enumeradores.EnumCurvaABCDistribuida.Proporcional, CByte(curvaabc.Distribuida_abc)),
                                                    flag,
                                                    EventosStatusProcessamentoCurvaABCValue)
            End If

            'Retorna curvaabcmodelo para a controller
            Return curvaABCModelo

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns every header for the budget in the requested state, even when there are several.
    ''' Callers check RowCount themselves and treat more than one active header as an error.
    ''' </summary>
    Public Function ConsultarCurvaABC(empresa As Integer, codObra As String, numOrcamento As Integer, Optional ativa As Boolean = True) As CurvaABC
        Dim curvaAbc As New CurvaABC

        Try

            With curvaAbc
                .Where.EmpresaOrc_abc.Value = empresa
                .Where.ObraOrc_abc.Value = codObra
                .Where.CodOrc_abc.Value = numOrcamento
                .Where.AtInat_abc.Value = If(ativa, Enumeradores.EnumCurvaABCAtInat.Ativa, Enumeradores.EnumCurvaABCAtInat.Inativa)
                ' Sorting by end date descending puts the most recently closed inactive curve
                ' first.
                .Query.AddOrderBy("DataTermino_abc", WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return curvaAbc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns headers in any state. A call with exactly three arguments resolves to this overload,
    ''' because Visual Basic prefers the candidate that needs no optional parameter.
    ''' </summary>
    Public Function ConsultarCurvaABC(empresa As Integer, codObra As String, numOrcamento As Integer) As CurvaABC
        Dim curvaAbc As New CurvaABC

        Try

            With curvaAbc
                .Where.EmpresaOrc_abc.Value = empresa
                .Where.ObraOrc_abc.Value = codObra
                .Where.CodOrc_abc.Value = numOrcamento
                .Query.Load()
            End With

            Return curvaAbc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads all items of one curve by NumAbc_iabc; an unknown number gives an empty collection.
    ''' </summary>
    Public Function ConsultarItensCurvaABC(numCurvaABC As Integer) As ItensCurvaABC
        Dim itensCurvaAbc As New ItensCurvaABC

        Try

            With itensCurvaAbc
                .Where.NumAbc_iabc.Value = numCurvaABC
                .Query.Load()
            End With

            Return itensCurvaAbc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads a single item by its own key Num_iabc.
    ''' </summary>
    Public Function ConsultarItensCurvaAbcPorChave(numIabc As Integer) As ItensCurvaABC
        Dim itensCurvaAbc As New ItensCurvaABC

        Try

            With itensCurvaAbc
                .Where.Num_iabc.Value = numIabc
                .Query.Load()
            End With

            Return itensCurvaAbc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes every header of the budget with its items, active ones first and then inactive ones,
    ''' deleting each header's items before the header itself.
    ''' </summary>
    Public Sub ExcluirCurvaABCPorOrcamento(empresa As Integer, codObra As String, numOrcamento As Integer)
        Dim _resultado As New ResultadoExecucao
        Dim curvaABC As New CurvaABC
        Dim itensCurvaABC As New ItensCurvaABC
        Dim numCurvaABC As Integer

        'Loop para percorrer curva ABC ativa e inativa. 
        ' Como pode existir mais de uma curva ABC ativa, o loop busca as curvas ativas antes de excluir, evitando que seja excluida uma curva inativa e permaneça a ativa já excluída
        Dim loop1 As Object = {Enumeradores.EnumCurvaABCAtInat.Ativa, Enumeradores.EnumCurvaABCAtInat.Inativa}
        Try
            ' Each stage is turned into the ativa flag with CBool, so a stage whose enum value is
            ' zero queries with ativa False and any other value queries with ativa True.
            For Each etapa As Enumeradores.EnumCurvaABCAtInat In loop1
                'Select para buscar o num_abc de algum dos itens para excluir de itens_curva_abc
                curvaABC = ConsultarCurvaABC(empresa, codObra, numOrcamento, CBool(etapa))
                ' A loaded collection with no rows starts at EOF, so the loop body does not run
                ' for a state with no headers.
                If Not curvaABC Is Nothing Then

                    ' Verifica se já existe curva ABC ativa para o orçamento
                    While Not curvaABC.DefaultView.EOF

                        'busca o numCurvaABC para passar no parâmetro para excluir os itens e a tabela curvaabc
                        numCurvaABC = curvaABC.Num_abc()

                        'exclui itens da tabela itens_curva_abc
                        ExcluirItensCurvaABCPorABC(numCurvaABC)

                        'exclui tabela curvaabc
                        ExcluirCurvaABCPorChave(numCurvaABC)

                        ' Advances within the already loaded header rows; the deletes above run as
                        ' separate operations and do not reload this collection.
                        curvaABC.MoveNext()
                    End While
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ExcluirItensCurvaABCPorABC(numCurvaABC As Integer) As ResultadoExecucao
        Dim _resultado As New ResultadoExecucao
        Dim itensCurvaABC As New ItensCurvaABC

        Try
            _resultado.Sucesso = True

            ' Excluindo itens da curva ABC
            If numCurvaABC > 0 Then
                ' Deletes every item row matching the curve number in one statement. A number of
                ' zero or less deletes nothing and still reports success.
                With itensCurvaABC
                    'adiciona o parametro para exclusao pela chave
                    .Where.NumAbc_iabc.Value = numCurvaABC
                    'executa a exclusao
                    .Query.DeleteFromQuery()
                End With
            End If

            ' retorna o resultado 
            Return _resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExcluirCurvaABCPorChave(numCurvaABC As Integer) As ResultadoExecucao
        Dim _resultado As New ResultadoExecucao
        Dim curvaABC As New CurvaABC

        Try
            _resultado.Sucesso = True

            'Excluindo curva ABC
            If numCurvaABC > 0 Then
                ' Deletes the header by its key. Callers remove the items first, as
                ' ExcluirCurvaABCPorOrcamento does.
                curvaABC.Delete(numCurvaABC)
            End If

            'retorna o resultado
            Return _resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function AlterarItensCurvaAbc(item As ItensCurvaABCInfo) As ResultadoExecucao
        Dim _resultado As New ResultadoExecucao
        Dim itensCurvaABC As New ItensCurvaABC

        Try
            ' Writes the given item data back through Alter; failures come out as exceptions, and
            ' the result is only ever success.
            itensCurvaABC.Alter(item)
            _resultado.Sucesso = True

            Return _resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the headers that match company, obra, budget, state and distribution mode, and
    ''' returns True when the count is above zero.
    ''' </summary>
    Public Function VerificarCurvaABC(empresa As Integer, codObra As String, numOrcamento As Integer, Optional ativa As Boolean = True, Optional distribuidaABC As Byte = 0) As Boolean
        Dim curvaAbc As New CurvaABC

        Try
            Dim _resultado As Boolean = False
            With curvaAbc
                ' declara a coluna para resultado
                .Query.AddResultColumn("COUNT(*)", "Count")

                ' adicionando parâmetros 
                .Where.EmpresaOrc_abc.Value = empresa
                .Where.ObraOrc_abc.Value = codObra
                .Where.CodOrc_abc.Value = numOrcamento
                .Where.AtInat_abc.Value = If(ativa, Enumeradores.EnumCurvaABCAtInat.Ativa, Enumeradores.EnumCurvaABCAtInat.Inativa)
                ' Any distribuidaABC other than 0 is treated as 1, so passing 2 checks the same
                ' mode as passing 1.
                .Where.Distribuida_abc.Value = CType(If(distribuidaABC = 0, 0, 1), Enumeradores.EnumCurvaABCDistribuida)
                ' executa a consulta
                .Query.Load()
            End With
            ' verifica se retornou algum item
            If Not IsNothing(curvaAbc) AndAlso curvaAbc.RowCount > 0 Then
                ' The COUNT(*) aggregate returns one row even when nothing matches, so the value
                ' is read from the Count column rather than judged by RowCount.
                _resultado = (curvaAbc.GetColumn("Count") > 0)
            End If

            Return _resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the insumo appears in Itens_Proc for the company and obra.
    ''' </summary>
    Public Function VerificarInsumoCompradoCurvaABC(empresa As Integer, codObra As String, codInsumo As String) As Boolean
        Dim insumoComprado As New Itens_Proc

        Try
            Dim _resultado As Boolean = False
            With insumoComprado
                ' declara a coluna para resultado
                .Query.AddResultColumn("CodInsProc_Item")
                .Query.AddResultColumn("COUNT(*)", "Count")

                ' adicionando parâmetros 
                .Where.Empresa_item.Value = empresa
                .Where.ObraProc_Item.Value = codObra
                .Where.CodInsProc_Item.Value = codInsumo

                ' Grouping by insumo code yields one row when any Itens_Proc row matches and none
                ' otherwise, so the result depends on RowCount alone and the Count column is not
                ' read.
                .Query.AddGroupBy("CodInsProc_Item")

                ' executa a consulta
                .Query.Load()
            End With

            If Not IsNothing(insumoComprado) AndAlso insumoComprado.RowCount > 0 Then
                _resultado = (insumoComprado.RowCount > 0)
            End If

            Return _resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' The class holds no unmanaged resources; Dispose only suppresses finalization, and the
    ''' ObrasEventos instances are left untouched.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
