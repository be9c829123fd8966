' Lists the pending material and service items of one purchase order for approval on mobile, and
' returns nothing when the user lacks approval permission. Each method sets up two repository
' queries. One reads material quotation rows joined to InsumosGeral and Pedidos, the other reads
' service quotation rows joined to Pedidos and Composicoes, and both project onto the same
' fourteen aliased columns. Their generated SQL is joined with UNION ALL inside an outer SELECT
' that adds Row and AprovacaoSeqUsuario. The rows come back as ItensPedidosDTO, pass through
' RetornarListaItemPedidoPendenteValidadaMob with the user, department and role, and are re-sorted
' by Row; the first method returns them as a DataSet, the second as the list itself.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Xml.XPath

Imports Talledex.UAU.DAL
Imports Talledex
Imports Talledex.UAU.Repositorio

Partial Public Class GerItensPedidos

#Region "Métodos e Funçoes Públicas"
#Region " Registrar "
#Region " Consultas "


    ''' <summary>
    ''' Returns a DataSet built from the validated item list. It stays the empty DataSet created
    ''' below, with no tables, when permission is denied, the query finds nothing or validation
    ''' discards every item, so callers must check for tables before reading.
    ''' </summary>
    Public Function ConsultarItensPedidosPendentesPorPedidoMob(
            empresa As String,
            obra As String,
            pedido As String,
            usuario As String,
            departamento As String,
            cargo As String) As DataSet

        Dim ItensCot_temp As New Repositorio.ItensCot_temp
        Dim ItensCotServ_temp As New Repositorio.ItensCotServ_temp
        ' Pedidos is not queried itself here; it only supplies the Tipo_ped condition attached to
        ' the material query.
        Dim Pedidos As New Repositorio.Pedidos

        Dim parameter As WhereParameter
        Dim strSQL As String

        Dim Itens As New List(Of ItensPedidosDTO)
        Dim ds As New DataSet

        Try

            ' Permission is checked first so no SQL is built or run for a user who fails it; in
            ' that case the empty DataSet is returned as is.
            Dim TemPermissaoUsuario = Me.ValidarPermissaoAprovacaoPedido(usuario)

            If Not TemPermissaoUsuario Then
                Return ds
            End If

            ' Material branch. Its column list must match the service branch below in count and
            ' order, because UNION ALL pairs columns by position and takes the result names from
            ' the first SELECT.
            With ItensCot_temp

                .Query.AddResultColumn("Insumo_temp", "CodItem")
                .Query.AddResultColumn("Unid_temp", "UnidItem")
                .Query.AddResultColumn("QtdeCot_temp", "QtdeItem")
                .Query.AddResultColumn("PrecoOrc_temp", "PrecoItem")
                .Query.AddResultColumn("DtEntrega_temp", "DtEntregaItem")
                ' NULL fills the service start-date slot here, and the service branch does the
                ' same at DtEntregaItem, so each row carries only the date its kind has.
                .Query.AddResultColumn("NULL", "DtInicioServItem")
                .Query.AddResultColumn("Empresa_temp", "EmpresaItem")
                .Query.AddResultColumn("Obra_temp", "ObraItem")
                ' The line total is computed in SQL and rounded to two places; for example, 2.5
                ' times 4.333 gives 10.8325, returned as 10.83.
                .Query.AddResultColumn("ROUND((QtdeCot_temp * PrecoOrc_temp), 2)", "ValrTotalItem")
                .Query.AddResultColumn("Descr_ins", "DescItem")
                .Query.AddResultColumn("ItemPed_Temp", "NumItemPed")
                .Query.AddResultColumn("Tipo_ped")
                ' Turns the numeric order type into a label. Any Tipo_ped not listed in the WHEN
                ' clauses yields NULL for DescTipoPed.
                .Query.AddResultColumn("CASE WHEN Tipo_ped = 0 THEN '0 - Material regular'
                                             WHEN Tipo_ped = 1  THEN '1 - Material adiant. contrato'
                                             WHEN Tipo_ped = 3  THEN '3 - Patrimônio'
                                             WHEN Tipo_ped = 4  THEN '4 - Material contrato'
                                             WHEN Tipo_ped = 6  THEN '6 - Material emergencial'
                                             WHEN Tipo_ped = 7  THEN '7 - Manutenção de patrimônio' 
                                             WHEN Tipo_ped = 9  THEN '9 - Material regularização' 
                                             WHEN Tipo_ped = 10 THEN '10 - Material complemento' 

                                      END", "DescTipoPed")
                .Query.AddResultColumn("Cod_ped")

                ' Inner joins drop quotation rows whose input code has no InsumosGeral match, or
                ' whose company, site and order number have no Pedidos row.
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").Insumo_temp.JoinColumn = "Cod_ins"

                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"

                ' The Tipo_ped condition belongs to the joined Pedidos table, so it is taken from
                ' a Pedidos where-object with TearOff and attached to this query explicitly rather
                ' than through .Where.
                parameter = Pedidos.Where.TearOff.Tipo_ped
                parameter.UseParameter = False
                parameter.Operator = WhereParameter.Operand.Like
                parameter.Value = 8
                .Query.AddWhereParemeter(parameter)

                ' The filters below are combined with AND when GenerateSQL("AND") runs. Each sets
                ' UseParameter to False, and its value is prepared here as literal SQL text.
                .Where.Cotacao_temp.Value = 0
                .Where.Cotacao_temp.UseParameter = False

                .Where.Excluido_temp.Value = 0
                .Where.Excluido_temp.UseParameter = False

                ' IN takes the value as a comma-separated list, so material rows in stage 6 or 7
                ' qualify, while the service branch accepts stage 7 only.
                .Where.Estagio_temp.Operator = WhereParameter.Operand.In

                .Where.Estagio_temp.Value = "6, 7"
                .Where.Estagio_temp.UseParameter = False

                ' A null argument becomes an empty string, and each single quote is doubled before
                ' the value is wrapped in quotes; for example, AB'C becomes 'AB''C'. Obra and
                ' pedido get the same treatment here and in the service branch.
                .Where.Empresa_temp.Value = String.Format("'{0}'", If(empresa, String.Empty).Replace("'", "''"))
                .Where.Empresa_temp.UseParameter = False

                .Where.Obra_temp.Value = String.Format("'{0}'", If(obra, String.Empty).Replace("'", "''"))
                .Where.Obra_temp.UseParameter = False

                .Where.NumPedido_temp.Value = String.Format("'{0}'", If(pedido, String.Empty).Replace("'", "''"))
                .Where.NumPedido_temp.UseParameter = False

                .Where.Cotada_temp.Operator = WhereParameter.Operand.Like
                .Where.Cotada_temp.Value = 2
                .Where.Cotada_temp.UseParameter = False

                .Where.Confirmado_temp.Value = 0
                .Where.Confirmado_temp.UseParameter = False

            End With

            ' Service branch. It uses the same fourteen output columns in the same order, with
            ' NULL in DtEntregaItem and NumItemPed.
            With ItensCotServ_temp

                .Query.AddResultColumn("Serv_ServTemp", "CodItem")
                .Query.AddResultColumn("Unid_ServTemp", "UnidItem")
                .Query.AddResultColumn("QtdeCot_ServTemp", "QtdeItem")
                .Query.AddResultColumn("PrecoOrc_ServTemp", "PrecoItem")
                .Query.AddResultColumn("NULL", "DtEntregaItem")
                .Query.AddResultColumn("DtInicio_ServTemp", "DtInicioServItem")
                .Query.AddResultColumn("Empresa_ServTemp", "EmpresaItem")
                .Query.AddResultColumn("Obra_ServTemp", "ObraItem")
                .Query.AddResultColumn("ROUND((QtdeCot_ServTemp * PrecoOrc_ServTemp), 2)", "ValrTotalItem")
                ' COALESCE supplies the fixed text 'Serviço Excluido' whenever descr_comp comes
                ' back NULL.
                .Query.AddResultColumn("COALESCE(descr_comp, 'Serviço Excluido')", "DescItem")
                .Query.AddResultColumn("NULL", "NumItemPed")
                .Query.AddResultColumn("Tipo_ped")
                ' Service order types have their own label set, so a material type number reaching
                ' this CASE would give NULL, and the reverse holds for the material CASE.
                .Query.AddResultColumn("CASE WHEN Tipo_ped = 2 THEN '2 - Serviço regular'
                                             WHEN Tipo_ped = 11  THEN '11 - Serviço emergencial'
                                             WHEN Tipo_ped = 12  THEN '12 - Serviço regularização'
                                             WHEN Tipo_ped = 13  THEN '13 - Serviço complemento'                                
                                      END", "DescTipoPed")
                .Query.AddResultColumn("Cod_ped")

                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_ServTemp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_ServTemp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_ServTemp.JoinColumn = "Cod_ped"

                ' Composicoes is joined on the service code to supply descr_comp for the
                ' description column.
                .Joins.Add("Composicoes", JoinParameter.enumJoinType.RightJoin)
                .Joins("Composicoes").Serv_ServTemp.JoinColumn = "Cod_comp"

                ' The material branch requires Cotacao_temp to equal 0, but services only require
                ' a non-null Cotacao_ServTemp.
                .Where.Cotacao_ServTemp.Operator = WhereParameter.Operand.IsNotNull
                .Where.Cotacao_ServTemp.UseParameter = False

                .Where.Excluido_Servtemp.Value = 0
                .Where.Excluido_Servtemp.UseParameter = False

                .Where.Estagio_ServTemp.Operator = WhereParameter.Operand.Like
                .Where.Estagio_ServTemp.Value = 7
                .Where.Estagio_ServTemp.UseParameter = False

                .Where.Cotada_ServTemp.Operator = WhereParameter.Operand.Like
                .Where.Cotada_ServTemp.Value = 2
                .Where.Cotada_ServTemp.UseParameter = False

                .Where.Confirmado_ServTemp.Value = 0
                .Where.Confirmado_ServTemp.UseParameter = False

                ' Company, site and order number are quoted exactly as in the material branch, so
                ' both halves of the union select the same order.
                .Where.Empresa_ServTemp.Value = String.Format("'{0}'", If(empresa, String.Empty).Replace("'", "''"))
                .Where.Empresa_ServTemp.UseParameter = False

                .Where.Obra_ServTemp.Value = String.Format("'{0}'", If(obra, String.Empty).Replace("'", "''"))
                .Where.Obra_ServTemp.UseParameter = False

                .Where.NumPedido_ServTemp.Value = String.Format("'{0}'", If(pedido, String.Empty).Replace("'", "''"))
                .Where.NumPedido_ServTemp.UseParameter = False

            End With

            ' The outer wrapper numbers the combined rows into Row by descending Cod_ped and adds
            ' a constant AprovacaoSeqUsuario of 1 to every row. Rows sharing a Cod_ped get numbers
            ' in no guaranteed order.
            strSQL = "SELECT * FROM(SELECT *,ROW_NUMBER() OVER(ORDER BY Cod_ped DESC) AS Row, 1 AS AprovacaoSeqUsuario FROM("
            ' The SQL text is produced only here, after all result columns, joins and filters have
            ' been set on each builder.
            strSQL += ItensCot_temp.Query.GenerateSQL("AND")
            strSQL += " UNION ALL "
            strSQL += ItensCotServ_temp.Query.GenerateSQL("AND")
            strSQL += ") AS CONSULTA) AS CONSULTA"

            ' A fresh Pedidos repository executes the combined statement and returns the rows as
            ' ItensPedidosDTO objects.
            Itens = New Repositorio.Pedidos().ToList(Of ItensPedidosDTO)(strSQL)

            If Itens.Count > 0 Then

                ' The validator receives the user, department and role and returns the items that
                ' remain. It may return fewer items, so the count is checked again before
                ' conversion.
                Itens = Me.RetornarListaItemPedidoPendenteValidadaMob(
                    Itens,
                    usuario,
                    departamento,
                    cargo)

                If Itens.Count > 0 Then

                    ' Sorting by Row restores the numbering produced in SQL, whatever order
                    ' validation left. Gaps in Row from removed items do not affect OrderBy.
                    Itens = Itens.OrderBy(Function(item) item.Row).ToList

                    ' Conversion runs only when items remain; otherwise ds keeps its empty initial
                    ' value.
                    Dim converter As New DataSetConverter
                    ds = converter.ListToDataSet(Itens)

                End If

            End If

            ' Returns either the converted DataSet or the empty one created at the start.
            Return ds

        Catch ex As Exception
            ' Throw without an argument rethrows the original exception with its stack trace
            ' intact; nothing is handled or logged here.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the same query and validation as ConsultarItensPedidosPendentesPorPedidoMob but returns
    ''' the sorted DTO list directly. An empty list stands for no permission, no rows, or nothing
    ''' left after validation.
    ''' </summary>
    Public Function ConsultarItensPedidosPendentesPorPedidoMob2(
            empresa As String,
            obra As String,
            pedido As String,
            usuario As String,
            departamento As String,
            cargo As String) As List(Of ItensPedidosDTO)

        Dim ItensCot_temp As New Repositorio.ItensCot_temp
        Dim ItensCotServ_temp As New Repositorio.ItensCotServ_temp
        Dim Pedidos As New Repositorio.Pedidos

        Dim parameter As WhereParameter
        Dim strSQL As String

        Dim Itens As New List(Of ItensPedidosDTO)

        Try

            ' As in the DataSet version, permission is checked before any SQL is built, and the
            ' empty list is returned when the check fails.
            Dim TemPermissaoUsuario = Me.ValidarPermissaoAprovacaoPedido(usuario)

            If Not TemPermissaoUsuario Then
                Return Itens
            End If

            ' The material branch has the same columns, joins and filters as in the first method.
            ' The two methods return the same items only while these blocks stay in step.
            With ItensCot_temp

                .Query.AddResultColumn("Insumo_temp", "CodItem")
                .Query.AddResultColumn("Unid_temp", "UnidItem")
                .Query.AddResultColumn("QtdeCot_temp", "QtdeItem")
                .Query.AddResultColumn("PrecoOrc_temp", "PrecoItem")
                .Query.AddResultColumn("DtEntrega_temp", "DtEntregaItem")
                .Query.AddResultColumn("NULL", "DtInicioServItem")
                .Query.AddResultColumn("Empresa_temp", "EmpresaItem")
                .Query.AddResultColumn("Obra_temp", "ObraItem")
                .Query.AddResultColumn("ROUND((QtdeCot_temp * PrecoOrc_temp), 2)", "ValrTotalItem")
                .Query.AddResultColumn("Descr_ins", "DescItem")
                .Query.AddResultColumn("ItemPed_Temp", "NumItemPed")
                .Query.AddResultColumn("Tipo_ped")
                .Query.AddResultColumn("CASE WHEN Tipo_ped = 0 THEN '0 - Material regular'
                                             WHEN Tipo_ped = 1 THEN '1 - Material adiant. contrato'
                                             WHEN Tipo_ped = 3 THEN '3 - Patrimônio'
                                             WHEN Tipo_ped = 4 THEN '4 - Material contrato'
                                             WHEN Tipo_ped = 6 THEN '6 - Material emergencial'
                                             WHEN Tipo_ped = 7 THEN '7 - Manutenção de patrimônio'
                                             WHEN Tipo_ped = 9 THEN '9 - Material regularização'
                                             WHEN Tipo_ped = 10 THEN '10 - Material complemento'
                                    END", "DescTipoPed")
                .Query.AddResultColumn("Cod_ped")

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").Insumo_temp.JoinColumn = "Cod_ins"

                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"

                ' The Tipo_ped condition is torn off the Pedidos where-object, as in the first
                ' method.
                parameter = Pedidos.Where.TearOff.Tipo_ped
                parameter.UseParameter = False
                parameter.Operator = WhereParameter.Operand.Like
                parameter.Value = 8
                .Query.AddWhereParemeter(parameter)

                .Where.Cotacao_temp.Value = 0
                .Where.Cotacao_temp.UseParameter = False

                .Where.Excluido_temp.Value = 0
                .Where.Excluido_temp.UseParameter = False

                .Where.Estagio_temp.Operator = WhereParameter.Operand.In

                .Where.Estagio_temp.Value = "6, 7"
                .Where.Estagio_temp.UseParameter = False

                .Where.Empresa_temp.Value = String.Format("'{0}'", If(empresa, String.Empty).Replace("'", "''"))
                .Where.Empresa_temp.UseParameter = False

                .Where.Obra_temp.Value = String.Format("'{0}'", If(obra, String.Empty).Replace("'", "''"))
                .Where.Obra_temp.UseParameter = False

                .Where.NumPedido_temp.Value = String.Format("'{0}'", If(pedido, String.Empty).Replace("'", "''"))
                .Where.NumPedido_temp.UseParameter = False

                .Where.Cotada_temp.Operator = WhereParameter.Operand.Like
                .Where.Cotada_temp.Value = 2
                .Where.Cotada_temp.UseParameter = False

                .Where.Confirmado_temp.Value = 0
                .Where.Confirmado_temp.UseParameter = False

            End With

            ' The service branch is aligned column for column with the material branch, so UNION
            ' ALL can pair them by position.
            With ItensCotServ_temp

                .Query.AddResultColumn("Serv_ServTemp", "CodItem")
                .Query.AddResultColumn("Unid_ServTemp", "UnidItem")
                .Query.AddResultColumn("QtdeCot_ServTemp", "QtdeItem")
                .Query.AddResultColumn("PrecoOrc_ServTemp", "PrecoItem")
                .Query.AddResultColumn("NULL", "DtEntregaItem")
                .Query.AddResultColumn("DtInicio_ServTemp", "DtInicioServItem")
                .Query.AddResultColumn("Empresa_ServTemp", "EmpresaItem")
                .Query.AddResultColumn("Obra_ServTemp", "ObraItem")
                .Query.AddResultColumn("ROUND((QtdeCot_ServTemp * PrecoOrc_ServTemp), 2)", "ValrTotalItem")
                .Query.AddResultColumn("COALESCE(descr_comp, 'Serviço Excluido')", "DescItem")
                .Query.AddResultColumn("NULL", "NumItemPed")
                .Query.AddResultColumn("Tipo_ped")
                .Query.AddResultColumn("CASE WHEN Tipo_ped = 2 THEN '2 - Serviço regular'
                                             WHEN Tipo_ped = 11 THEN '11 - Serviço emergencial'
                                             WHEN Tipo_ped = 12 THEN '12 - Serviço regularização'
                                             WHEN Tipo_ped = 13 THEN '13 - Serviço complemento'
                                    END", "DescTipoPed")
                .Query.AddResultColumn("Cod_ped")

                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_ServTemp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_ServTemp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_ServTemp.JoinColumn = "Cod_ped"

                .Joins.Add("Composicoes", JoinParameter.enumJoinType.RightJoin)
                .Joins("Composicoes").Serv_ServTemp.JoinColumn = "Cod_comp"

                .Where.Cotacao_ServTemp.Operator = WhereParameter.Operand.IsNotNull
                .Where.Cotacao_ServTemp.UseParameter = False

                .Where.Excluido_Servtemp.Value = 0
                .Where.Excluido_Servtemp.UseParameter = False

                .Where.Estagio_ServTemp.Operator = WhereParameter.Operand.Like
                .Where.Estagio_ServTemp.Value = 7
                .Where.Estagio_ServTemp.UseParameter = False

                .Where.Cotada_ServTemp.Operator = WhereParameter.Operand.Like
                .Where.Cotada_ServTemp.Value = 2
                .Where.Cotada_ServTemp.UseParameter = False

                .Where.Confirmado_ServTemp.Value = 0
                .Where.Confirmado_ServTemp.UseParameter = False

                .Where.Empresa_ServTemp.Value = String.Format("'{0}'", If(empresa, String.Empty).Replace("'", "''"))
                .Where.Empresa_ServTemp.UseParameter = False

                .Where.Obra_ServTemp.Value = String.Format("'{0}'", If(obra, String.Empty).Replace("'", "''"))
                .Where.Obra_ServTemp.UseParameter = False

                .Where.NumPedido_ServTemp.Value = String.Format("'{0}'", If(pedido, String.Empty).Replace("'", "''"))
                .Where.NumPedido_ServTemp.UseParameter = False

            End With

            ' The same outer wrapper assigns Row by descending Cod_ped and fixes
            ' AprovacaoSeqUsuario at 1.
            strSQL = "SELECT * FROM(SELECT *,ROW_NUMBER() OVER(ORDER BY Cod_ped DESC) AS Row, 1 AS AprovacaoSeqUsuario FROM("
            strSQL += ItensCot_temp.Query.GenerateSQL("AND")
            strSQL += " UNION ALL "
            strSQL += ItensCotServ_temp.Query.GenerateSQL("AND")
            strSQL += ") AS CONSULTA) AS CONSULTA"

            Itens = New Repositorio.Pedidos().ToList(Of ItensPedidosDTO)(strSQL)

            If Itens.Count > 0 Then

                ' Items are validated against the same user, department and role rules as in the
                ' DataSet version.
                Itens = Me.RetornarListaItemPedidoPendenteValidadaMob(
                    Itens,
                    usuario,
                    departamento,
                    cargo)

                If Itens.Count > 0 Then
                    ' Sorting by Row makes the list follow the SQL numbering; it is skipped when
                    ' validation left nothing.
                    Itens = Itens.OrderBy(Function(item) item.Row).ToList
                End If

            End If

            ' Returns either the empty list created at the start or the validated, sorted items.
            Return Itens

        Catch ex As Exception
            ' Rethrows the exception unchanged, as in the first method.
            Throw
        End Try

    End Function
#End Region
#End Region
#End Region

End Class
