' Reads and maintains the physical-control record (ControleFisicoOrcamento) linked to a CurvaABC
' row, together with its items and their history rows, through repository entities and raw SQL.
' Lookups start from the active CurvaABC of a company and obra and follow its Num_abc to the
' control record. Single-row inserts, changes and deletes go straight to the repository entities.
' Bulk item saving has a required order: CriarTabTempAuxItensControleFisico creates the global
' temp table and stores its name, and InserirListaItensControleFisico then uses that table for
' updates and drops it. Progress of the bulk save is reported through the ObrasEventos object held
' in this class.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.ContratosObras
Imports Talledex.UAU.DAL
Imports talledex.UAU.ERP15.Contexts.ObrasContext.GerComprasNamespace.CompraNamespace
Imports talledex.UAU.ERP15.Contexts.ObrasContext.PedidoCompraNamespace.FaturamentoDiretoNamespace
Imports talledex.UAU.ERP15.Contexts.ObrasContext.PedidoCompraNamespace.Mapping
Imports talledex.UAU.ERP15.Contexts.ObrasContext.PedidoCompraNamespace.PedidoDaObraNamespace
Imports talledex.UAU.R5.Contexts.ObrasContext
Imports talledex.UAU.R5.Contexts.ObrasContext.ObraNamespace
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json

<ComClass()>
Partial Public Class GerControleFisicoOrcamento
    ' The interface _GerControleFisicoOrcamento that ComClass declares is implemented by the class already; a class can't inherit it.
#If False Then
    Inherits _GerControleFisicoOrcamento
#End If
    Implements IDisposable

    Public listaInsumosParaValidarLFF As New List(Of DTOInsumosValidarLFF)
    Public listaInsumosDescParaValidarLFF As New List(Of DTOInsumosValidarLFF)

#Region "Eventos"

    ''' <summary>
    ''' Progress sink for the bulk item save, which calls onExecutarAcao on this field directly.
    ''' Assigning another ObrasEventos through the property before the save sends the progress there
    ''' instead.
    ''' </summary>
    Dim EventosStatusProcessamentoControleFisicoValue As New Obras.Eventos.ObrasEventos

    Public Property EventosStatusProcessamentoControleFisico() As Talledex.UAU.Obras.Eventos.ObrasEventos
        Get
            Return EventosStatusProcessamentoControleFisicoValue
        End Get
        Set(ByVal value As Talledex.UAU.Obras.Eventos.ObrasEventos)
            EventosStatusProcessamentoControleFisicoValue = value
        End Set
    End Property

#End Region

#Region "Propriedades Conjunto"
    Private _listaConsumoEmProcessos As New List(Of Talledex.UAU.Obras.ControleFisicoMod.Classes.InsumoCompraConsumo)
    Private _listaConsumoEmPedidos As New List(Of Talledex.UAU.Obras.ControleFisicoMod.Classes.InsumoCompraConsumo)
    Private _listaConsumoEmContratos As New List(Of Talledex.UAU.Obras.ControleFisicoMod.Classes.InsumoCompraConsumo)

    Private _listaConvUnidEspec As New List(Of Talledex.UAU.Repositorio.ConversaoUnidEspecificaInfo)

    Private _listaConvUnid As New List(Of Talledex.UAU.Repositorio.ConversaoUnidInfo)

    ''' <summary>
    ''' Name of the global temp table, built as "##" plus a GUID with its hyphens removed.
    ''' CriarTabTempAuxItensControleFisico sets it, and the update path, the UPDATE join and the
    ''' drop all read it, so that method must run before InserirListaItensControleFisico.
    ''' </summary>
    Private _tabTempItensContFisico As String

    Private _listaItensControleFisicoOrcamento As New List(Of Talledex.UAU.Repositorio.ItensControleFisicoOrcamentoInfo)


    ''' <summary>
    ''' Only appends to the in-memory list and writes nothing to the database. The Catch just
    ''' rethrows the exception unchanged.
    ''' </summary>
    Public Sub AdicionarItemControleFisico(item As Talledex.UAU.Repositorio.ItensControleFisicoOrcamentoInfo)
        Try
            Me._listaItensControleFisicoOrcamento.Add(item)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    Private _blnutilizaFatDiretoNaLista As Boolean
    Public Property blnutilizaFatDiretoNaLista As Boolean
        Get
            Return _blnutilizaFatDiretoNaLista
        End Get
        Set(value As Boolean)
            _blnutilizaFatDiretoNaLista = value
        End Set
    End Property

    ''' <summary>
    ''' Filters by company, obra and the Ativa flag, joined with AND. No match returns a new empty
    ''' CurvaABCInfo rather than Nothing, one match returns its data, and two or more throw, since
    ''' only one active curve per company and obra is expected.
    ''' </summary>
    Public Function ConsultarCurvaAbcAtiva(empresa As Integer, codigoObra As String) As Talledex.UAU.Repositorio.CurvaABCInfo
        Dim objCurvaABC As New Talledex.UAU.Repositorio.CurvaABC
        Dim infoCurvaABC As New Talledex.UAU.Repositorio.CurvaABCInfo
        Try
            With objCurvaABC
                .Where.EmpresaOrc_abc.Value = empresa
                .Where.ObraOrc_abc.Value = codigoObra
                .Where.AtInat_abc.Value = Enumeradores.EnumCurvaABCAtInat.Ativa
                .Query.Load("AND")
            End With
            If objCurvaABC.RowCount = 1 Then
                infoCurvaABC = objCurvaABC.GetInfoData()
            ElseIf objCurvaABC.RowCount > 1 Then
                Throw New Exception("Foi encontrada mais de uma curva ABC ativa pra mesma empresa e obra. Inconsitência de dados!")
            End If
            Return infoCurvaABC
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Chains the active-curve lookup to ConsultarControleFisicoPorCurvaABC. When no active curve
    ''' exists, the number comes from an empty CurvaABCInfo, and the next method only queries when
    ''' that number is positive; otherwise it returns an empty info object.
    ''' </summary>
    Public Function ConsultarControleFisicoPorEmpresaObra(codigoEmpresa As Integer, codigoObra As String) As Talledex.UAU.Repositorio.ControleFisicoOrcamentoInfo
        Dim infoCurvaABC As New Talledex.UAU.Repositorio.CurvaABCInfo
        Dim objControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamento
        Dim infoControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamentoInfo
        Try
            infoCurvaABC = ConsultarCurvaAbcAtiva(codigoEmpresa, codigoObra)
            Return ConsultarControleFisicoPorCurvaABC(infoCurvaABC.Num_abc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the repository query for this insumo and tipoControle returns at least one row.
    ''' </summary>
    Public Function VerificarInsumoControleFisicoTipoFinanceiro(empresa As Short, obra As String, insumo As String, tipoControle As Byte) As Boolean
        Dim objItensControleFisico As New Talledex.UAU.Repositorio.ItensControleFisicoOrcamento
        Try
            Return ConsultarItensControleFisicoOrcamentoPorInsumoTipoFinanceiro(empresa, obra, insumo, tipoControle).RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Joins the control record to CurvaABC and filters by company, obra and budget code. Unlike
    ''' the two-argument overload, it doesn't require the curve to be active. Single quotes in the
    ''' obra are doubled so they stay inside the SQL literal: A'B becomes 'A''B'.
    ''' </summary>
    Public Function ConsultarControleFisicoPorEmpresaObra(codigoEmpresa As Integer, codigoObra As String, codigoOrcamento As Integer) As Talledex.UAU.Repositorio.ControleFisicoOrcamentoInfo
        Dim infoCurvaABC As New Talledex.UAU.Repositorio.CurvaABCInfo
        Dim objControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamento
        Dim infoControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamentoInfo
        Try
            Dim strSql As String = String.Format("SELECT ControleFisicoOrcamento.*
                      FROM ControleFisicoOrcamento
                     INNER JOIN CurvaABC 
                        ON Num_abc = NumAbc_cfo
                     WHERE CurvaABC.EmpresaOrc_abc = {0}
                       AND CurvaABC.ObraOrc_abc    = '{1}'
                       AND CurvaABC.CodOrc_abc     = {2} ", codigoEmpresa, Replace(codigoObra, "'", "''"), codigoOrcamento)
            objControleFisico.loadDefaultView(strSql)
            Return objControleFisico.GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Skips the query for zero or negative numbers, so callers get a new empty info object instead
    ''' of an error.
    ''' </summary>
    Public Function ConsultarControleFisicoPorCurvaABC(numeroCurvaAbc As Integer) As Talledex.UAU.Repositorio.ControleFisicoOrcamentoInfo
        Dim infoCurvaABC As New Talledex.UAU.Repositorio.CurvaABCInfo
        Dim objControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamento
        Dim infoControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamentoInfo
        Try
            If numeroCurvaAbc > 0 Then
                With objControleFisico
                    .Where.NumAbc_cfo.Value = numeroCurvaAbc
                    .Query.Load("AND")
                End With
                infoControleFisico = objControleFisico.GetInfoData()
            End If
            Return infoControleFisico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded entity itself with no positive-number guard, so the caller can inspect
    ''' RowCount or every matching row instead of a single info object.
    ''' </summary>
    Public Function ConsultarControleFisPorCurvaABC(numeroCurvaAbc As Integer) As Talledex.UAU.Repositorio.ControleFisicoOrcamento
        Dim infoCurvaABC As New Talledex.UAU.Repositorio.CurvaABCInfo
        Dim objControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamento
        Try
            With objControleFisico
                .Where.NumAbc_cfo.Value = numeroCurvaAbc
                .Query.Load("AND")
            End With
            Return objControleFisico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' New records are always created active (AtInat_cfo = 1). Unlike the other write methods, a
    ''' failure here isn't thrown. It is returned as Sucesso = False with a message that uses the
    ''' inner exception's text when one exists.
    ''' </summary>
    Public Function InserirControleFisico(identificadorCurvaAbc As Integer) As Talledex.UAU.Comp.ResultadoExecucao
        Dim infoControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamentoInfo
        Dim objControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamento
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Try
            infoControleFisico.NumAbc_cfo = identificadorCurvaAbc
            infoControleFisico.AtInat_cfo = 1
            objControleFisico.Insert(infoControleFisico)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.AddMensagem("Falha ao inserir a controle fisico!" & If(ex.InnerException Is Nothing, ex.Message, ex.InnerException.ToString()))
            resultado.Sucesso = False
            Return resultado
        End Try
    End Function

    Public Function AlterarControleFisico(infoControleFisico As Talledex.UAU.Repositorio.ControleFisicoOrcamentoInfo) As Talledex.UAU.Comp.ResultadoExecucao
        Dim objControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamento
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Try
            objControleFisico.Alter(infoControleFisico)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function InserirItemControelFisico(item As Talledex.UAU.Repositorio.ItensControleFisicoOrcamentoInfo) As Talledex.UAU.Comp.ResultadoExecucao
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim objItensControleFisico As New Talledex.UAU.Repositorio.ItensControleFisicoOrcamento
        Try
            objItensControleFisico.Insert(item)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Although named numCfo, the parameter is used as the item key. The item's justification
    ''' history rows (NumIcfo_histEx) are deleted first so no history rows are left pointing to a
    ''' removed item. The item row is deleted only after that.
    ''' </summary>
    Public Function excluirItemControelFisico(numCfo As Integer) As Talledex.UAU.Comp.ResultadoExecucao
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim objItensControleFisico As New Talledex.UAU.Repositorio.ItensControleFisicoOrcamento
        Try
            ExcluirHistJustItemControleFisico(numCfo)
            objItensControleFisico.Delete(numCfo)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every history row whose Num_hicfo equals the given value through a filtered delete
    ''' query. It doesn't touch the item row.
    ''' </summary>
    Public Function ExcluirHistItemControleFisico(NumIcfo As Integer) As Talledex.UAU.Comp.ResultadoExecucao
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim objHistItens As New Talledex.UAU.Repositorio.HistItensControleFisicoOrcamento
        Try
            objHistItens.Where.Num_hicfo.Value = NumIcfo
            objHistItens.Query.DeleteFromQuery("AND")
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ExcluirHistJustItemControleFisico(NumIcfo As Integer)
        Dim objHistJust As New Talledex.UAU.Repositorio.HistJustExtrapolamentoLFF
        Try
            objHistJust.Where.NumIcfo_histEx.Value = NumIcfo
            objHistJust.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function alterarItemControelFisico(item As Talledex.UAU.Repositorio.ItensControleFisicoOrcamentoInfo) As Talledex.UAU.Comp.ResultadoExecucao
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim objItensControleFisico As New Talledex.UAU.Repositorio.ItensControleFisicoOrcamento
        Try
            objItensControleFisico.Alter(item)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes only the control record by its key. Its items and their history rows are left for
    ''' the caller to remove.
    ''' </summary>
    Public Function ExcluirControleFisicoOrcamento(NumCf As Integer) As Talledex.UAU.Comp.ResultadoExecucao
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim objControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamento
        Try
            objControleFisico.Delete(NumCf)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upserts a whole item list for one control record. Rows already stored for that record are
    ''' matched by insumo code. Matched items are bulk-copied into the temp table and applied by one
    ''' UPDATE join, and the others are bulk-inserted into ItensControleFisicoOrcamento. The
    ''' caller's item objects are modified: NumCfo_icfo is set, and Num_icfo is set for matched
    ''' items. Errors come back as Sucesso = False, not as exceptions. Either way the temp table is
    ''' dropped afterwards, so it has to be recreated before the next call.
    ''' </summary>
    Private Function InserirListaItensControleFisico(numeroControleFisico As Integer, listaItensControleFisico As List(Of Talledex.UAU.Repositorio.ItensControleFisicoOrcamentoInfo)) As Talledex.UAU.Comp.ResultadoExecucao
        Dim itemControleFisico As Talledex.UAU.Repositorio.ItensControleFisicoOrcamentoInfo
        Dim objControleFisico As New Talledex.UAU.Repositorio.ControleFisicoOrcamento
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim contador, total As Integer
        Dim fator As Integer = 1
        Dim intervalo As Integer
        Dim dtItensInserir As New DataTable
        Dim dtItensAtualizar As New DataTable
        Dim converter As New Talledex.UAU.Comp.DataSetConverter
        Dim bulk As New Talledex.UAU.Comp.UAUBulkApi("")
        Dim listaItensExistentes As List(Of Talledex.UAU.Repositorio.ItensControleFisicoOrcamentoInfo)
        Dim indice As Integer
        Try
            ' Both tables take their columns from the Info type, so
            ' MontarDataRowItensControleFisicoOrcamento can fill rows of either table the same
            ' way.
            dtItensInserir = converter.CriarDataTableVazio(GetType(Talledex.UAU.Repositorio.ItensControleFisicoOrcamentoInfo))
            dtItensAtualizar = converter.CriarDataTableVazio(GetType(Talledex.UAU.Repositorio.ItensControleFisicoOrcamentoInfo))
            ' Only Num_icfo and CodIns_icfo are kept from the stored rows, because matching needs
            ' only the code and updating needs only the key.
            listaItensExistentes = consultarItensControleFisicoPorControleFisico(numeroControleFisico).GetDataSet().Tables(0).AsEnumerable() _
                .Select(Function(item As DataRow) New Talledex.UAU.Repositorio.ItensControleFisicoOrcamentoInfo With {
                            .Num_icfo = CInt(item("num_icfo")),
                            .CodIns_icfo = CStr(item("CodIns_icfo"))}).ToList()
            contador = 0
            total = listaItensControleFisico.Count
            ' CInt rounds half to even, which sets how often progress fires. For 25 items, 2.5
            ' becomes 2, so progress fires at items 2, 4 and so on up to 24. For 35 items, 3.5
            ' becomes 4. With 5 or fewer items, the interval is 0 and the counter never equals it,
            ' so no progress is raised.
            intervalo = CInt(total / 10)
            For Each itemControleFisico In listaItensControleFisico
                itemControleFisico.NumCfo_icfo = numeroControleFisico
                ' FindIndex returns the first stored row with the same insumo code. A match takes
                ' that row's Num_icfo so the UPDATE join can find it; -1 means a new item.
                indice = listaItensExistentes.FindIndex(Function(itemExistente) itemExistente.CodIns_icfo = itemControleFisico.CodIns_icfo)
                If indice > -1 Then
                    itemControleFisico.Num_icfo = listaItensExistentes(indice).Num_icfo
                    dtItensAtualizar.Rows.Add(MontarDataRowItensControleFisicoOrcamento(dtItensAtualizar, itemControleFisico))
                Else
                    dtItensInserir.Rows.Add(MontarDataRowItensControleFisicoOrcamento(dtItensInserir, itemControleFisico))
                End If
                contador = contador + 1
                ' fator moves the next target to the following multiple of the interval. With an
                ' interval of 3, progress fires at items 3, 6, 9 and so on.
                If contador = fator * intervalo Then
                    EventosStatusProcessamentoControleFisicoValue.onExecutarAcao("Inserindo/ atualizando o item " & itemControleFisico.CodIns_icfo & " com controle  físico", contador, total)
                    fator = fator + 1
                End If
            Next
            ' New rows go straight into the real table, and changed rows go only into the temp
            ' table. The temp rows reach the real table only through the UPDATE that follows, so
            ' this order matters.
            bulk.BulkInsert(dtItensInserir, "ItensControleFisicoOrcamento", Nothing, Nothing, True)
            bulk.BulkInsert(dtItensAtualizar, _tabTempItensContFisico, Nothing, Nothing, True)
            AtualizarDadosItenssControleFisicoPelaTemp(_tabTempItensContFisico)
            ExcluirTabTempAuxItensControleFisico()
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            ' Dropping the temp table is attempted again on failure, and any error from the drop
            ' is swallowed so the message returned is the original failure.
            Try
                ExcluirTabTempAuxItensControleFisico()
            Catch
            End Try
            resultado.AddMensagem("Falha ao inserir a controle fisico!" & vbCrLf & ex.Message)
            resultado.Sucesso = False
            Return resultado
        End Try
    End Function

    ''' <summary>
    ''' Copies the changeable columns from the temp table onto rows with the same Num_icfo.
    ''' DataCadastro_icfo, Quem_icfo, CodIns_icfo and NumCfo_icfo are not copied, so stored creation
    ''' data and the insumo code stay as they were. The table name is put into the SQL as given.
    ''' </summary>
    Private Sub AtualizarDadosItenssControleFisicoPelaTemp(tabTemp As String)
        Dim objSql As New Talledex.UAU.DAL.SqlClientEntity
        Try
            Dim strSql As String = String.Format("UPDATE ItensControleFisicoOrcamento
                       SET NumIabc_icfo = temp.NumIabc_icfo,
                           QuantidadeEmPedido_icfo = temp.QuantidadeEmPedido_icfo,
                           QuantidadeComprasRealizadas_icfo = temp.QuantidadeComprasRealizadas_icfo,
                           DataAlteracaoVinculo_icfo = temp.DataAlteracaoVinculo_icfo,
                           QuemAlterou_icfo = temp. QuemAlterou_icfo,
                           NumJusPadrao_icfo = temp.NumJusPadrao_icfo,
                           quantidadeEmContrato_icfo = temp.quantidadeEmContrato_icfo,
                           TipoControle_icfo = temp.TipoControle_icfo,
                           Anexos_icfo = temp.Anexos_icfo
                      FROM ItensControleFisicoOrcamento
                     INNER JOIN {0} AS temp
                        ON ItensControleFisicoOrcamento.Num_icfo = temp.Num_icfo ", tabTemp)
            objSql.ExecuteSql(strSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each call makes a new GUID-based name and overwrites the stored one. The existence check
    ''' drops any leftover table with that name before CREATE. The "##" prefix makes it a SQL Server
    ''' global temp table, visible to other sessions, so the bulk copy and the UPDATE can reach it
    ''' even if they use different connections. The columns follow the item fields used by the
    ''' update join.
    ''' </summary>
    Public Sub CriarTabTempAuxItensControleFisico()
        Dim objSystemInfo As New Talledex.UAU.Comp.SystemInformation
        Dim objSql As New Talledex.UAU.DAL.SqlClientEntity
        Dim converter As New Talledex.UAU.Comp.DataSetConverter
        Try
            _tabTempItensContFisico = String.Format("##{0}", Replace(objSystemInfo.GetGuid(), "-", ""))
            objSql.ExecuteSql(String.Format("IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DROP TABLE {1}", _tabTempItensContFisico, _tabTempItensContFisico), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            objSql.ExecuteSql(String.Format("CREATE TABLE {0}
                           ([Num_icfo]  int ,
                            [NumIabc_icfo]  int ,
                            [NumCfo_icfo]  int ,
                            [CodIns_icfo]  varchar(10) ,
                            [DataCadastro_icfo]  datetime ,
                            [Quem_icfo]  varchar(8) ,
                            [QuantidadeEmPedido_icfo]  numeric(22, 10) ,
                            [QuantidadeComprasRealizadas_icfo]  numeric(22, 10) ,
                            [DataAlteracaoVinculo_icfo]  datetime ,
                            [QuemAlterou_icfo]  varchar(8) ,
                            [NumJusPadrao_icfo]  int ,
                            [QuantidadeEmContrato_icfo]  numeric(22, 10) ,
                            [TipoControle_icfo]  tinyint,
                            [Anexos_icfo]  tinyint)", _tabTempItensContFisico), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The OBJECT_ID check makes the drop a no-op when the table is already gone, so the success
    ''' path and the failure path of the bulk save can both call it.
    ''' </summary>
    Public Sub ExcluirTabTempAuxItensControleFisico()
        Dim objSql As New Talledex.UAU.DAL.SqlClientEntity
        Try
            objSql.ExecuteSql(String.Format("IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DROP TABLE {1}", _tabTempItensContFisico, _tabTempItensContFisico), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
