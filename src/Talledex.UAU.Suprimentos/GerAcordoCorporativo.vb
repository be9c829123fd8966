' Manages corporate purchase agreements. It builds SQL text or loaded entities for agreements,
' items, excluded works and approvals, and it writes audit comments listing old and new values
' before rows change. Material tax edits are buffered in _listImpostos, read back with the pending
' values overlaid, and persisted in one pass. GerarAcordoCorporativoPorLista turns the approved
' rows of a reference price list into one agreement per supplier inside the thread transaction,
' and can also refresh target prices. Per-UF item and service flags are kept in step on approval
' or deletion, through two lazily filled caches and the shared _comandosSQL batch.
Imports System.Text
Imports System.Globalization
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Obras

''' <summary>
''' The ComClass attribute exposes the public members of this class to COM clients, so changing a
''' public signature changes the COM interface those clients bind to.
''' </summary>
<ComClass()>
Public Class GerAcordoCorporativo
    ''' <summary>
    ''' Pending material-item tax edits, one entry per Num_aci, because
    ''' AdicionarOuAtualizarListaImpostosAcordo replaces values on a match instead of appending.
    ''' Nothing in the class clears it, so entries stay for the life of the instance.
    ''' GravarListaImpostosDoAcordoCorporativo writes every entry it holds each time it runs.
    ''' </summary>
    Private _listImpostos As New List(Of AcordoCorporativoInsumosInfo)
    ''' <summary>
    ''' Cache of rows from the two per-UF flag tables (code, UF, flag, item type). It is filled only
    ''' when empty, by MontarListaCompInsEmAcordoCorporativoUF, and the UF passed on that first fill
    ''' decides which rows it holds. Later calls on the same instance reuse it without reloading.
    ''' </summary>
    Private Property _listaCompInsEmAcordoCorporativoUF As New List(Of CompInsEmAcordoCorporativoUF)
    ''' <summary>
    ''' Cache of every material and service code in every agreement, with the agreement number, its
    ''' delivery UF and type 0 or 1. It is filled once, when empty, by
    ''' MontarListaCompInsEmAcordoCorporativo. It is used to tell whether another agreement for the
    ''' same UF still has an item.
    ''' </summary>
    Private Property _listaCompInsEmAcordoCorporativo As New List(Of CompInsEmAcordoCorporativo)
    ''' <summary>
    ''' Shared batch of SQL commands. AtualizarDadosAcordoCorporativoUFPorAcordo and
    ''' GravarHistoricoDeAlteracaoUsoEmAcordoCorporativo append to it, and it runs when
    ''' ExecutarComandos is called, so commands queued by one method run together with those queued
    ''' by the other.
    ''' </summary>
    Private Property _comandosSQL As New ComandosSQLNoQuery

    ''' <summary>
    ''' Upserts a pending tax edit keyed by Num_aci. A new key appends the object passed in. An
    ''' existing key copies only the price and the six IPI, ICMS and ICMS-differential fields onto
    ''' the stored entry, so fields such as QtdeMinima_aci keep the values from the first call.
    ''' Example: adding Num_aci 7 with price 100 and then again with price 120 leaves one entry,
    ''' with price 120.
    ''' </summary>
    Public Sub AdicionarOuAtualizarListaImpostosAcordo(insumoAcordo As AcordoCorporativoInsumosInfo)
        Try
            If _listImpostos.Count = 0 OrElse _listImpostos.FindIndex(Function(x) x.Num_aci = insumoAcordo.Num_aci) = -1 Then
                _listImpostos.Add(insumoAcordo)
            Else
                ' This branch runs only after FindIndex found the same Num_aci, so this lookup
                ' always finds the entry and FirstOrDefault does not return Nothing here.
                Dim acordoCorpInfo = _listImpostos.Where(Function(x) x.Num_aci = insumoAcordo.Num_aci).FirstOrDefault()
                acordoCorpInfo.Preco_aci = insumoAcordo.Preco_aci
                acordoCorpInfo.PorcIPI_aci = insumoAcordo.PorcIPI_aci
                acordoCorpInfo.ValorIPI_aci = insumoAcordo.ValorIPI_aci
                acordoCorpInfo.PorcICMS_aci = insumoAcordo.PorcICMS_aci
                acordoCorpInfo.ValorICMS_aci = insumoAcordo.ValorICMS_aci
                acordoCorpInfo.PorcDifICMS_aci = insumoAcordo.PorcDifICMS_aci
                acordoCorpInfo.ValorDifICMS_aci = insumoAcordo.ValorDifICMS_aci
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace. The same
            ' Try/Catch rethrow pattern wraps most members of this class and adds no handling.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a recordset for one item with the pending values overlaid, so a screen can show
    ''' edits that are not yet saved. If Num_aci is not in the pending list, it returns an empty
    ''' recordset of the AcordoCorporativoInsumos table, from a query whose condition 1=0 matches no
    ''' row.
    ''' </summary>
    Public Function ObterImpostoDoAcordoApartirDaLista(numAci As Integer) As UAUADODB.Recordset
        Dim acordoCorpInsumos As New AcordoCorporativoInsumos
        Dim recAcordoInsumo As New UAUADODB.Recordset
        Dim impostoSelecionado As AcordoCorporativoInsumosInfo
        Try

            impostoSelecionado =
                _listImpostos.Where(Function(x) x.Num_aci = numAci).FirstOrDefault()

            If impostoSelecionado Is Nothing Then
                Return acordoCorpInsumos.LoadSqlRecordset("Select * from acordoCorporativoInsumos where 1=0")
            End If

            ' ValorUnitSemIPI and ValorTotalSemIPI are computed here from the pending values and
            ' written into the SQL as literals. InvariantCulture keeps the decimal point a dot
            ' whatever the thread culture. Example: price 110, IPI 10 and minimum quantity 5 give
            ' 100 and 500. The supplier UF comes through a left join on its address row with
            ' Tipo_pend = 0, so it is null when that row is absent.
            Dim consulta = String.Format(
                "SELECT Preco_aci, PorcIPI_aci, ValorIPI_aci, 
					{0} AS ValorUnitSemIPI, 
					{1} AS ValorTotalSemIPI, 
					PorcICMS_aci, ValorICMS_aci, PorcDifICMS_aci, ValorDifICMS_aci, QtdeMinima_aci, PesEndereco.UF_pend, AcordoCorporativo.UFEntrega_ac
					FROM AcordoCorporativoInsumos 
								   INNER JOIN AcordoCorporativo ON Num_ac = NumAc_aci
								   INNER JOIN Pessoas ON cod_pes = CodForn_ac
								   LEFT JOIN PesEndereco ON CodPes_pend = cod_pes
								   AND Tipo_pend = 0
					WHERE Num_aci = {2}",
				(impostoSelecionado.Preco_aci - impostoSelecionado.ValorIPI_aci).ToString(CultureInfo.InvariantCulture), ((impostoSelecionado.Preco_aci - impostoSelecionado.ValorIPI_aci) * impostoSelecionado.QtdeMinima_aci).ToString(CultureInfo.InvariantCulture), numAci)

            ' The loaded row still carries the stored tax values, and the assignments that follow
            ' replace them with the pending ones so that they agree with the two computed columns.
            ' QtdeMinima_aci comes from the pending entry, which holds the quantity from the first
            ' time that Num_aci was added.
            Dim recImposto = acordoCorpInsumos.LoadSqlRecordset(consulta)
            recImposto.Fields("Preco_aci").Value = impostoSelecionado.Preco_aci
            recImposto.Fields("PorcIPI_aci").Value = impostoSelecionado.PorcIPI_aci
            recImposto.Fields("ValorIPI_aci").Value = impostoSelecionado.ValorIPI_aci
            recImposto.Fields("PorcICMS_aci").Value = impostoSelecionado.PorcICMS_aci
            recImposto.Fields("ValorICMS_aci").Value = impostoSelecionado.ValorICMS_aci
            recImposto.Fields("PorcDifICMS_aci").Value = impostoSelecionado.PorcDifICMS_aci
            recImposto.Fields("ValorDifICMS_aci").Value = impostoSelecionado.ValorDifICMS_aci
            recImposto.Fields("QtdeMinima_aci").Value = impostoSelecionado.QtdeMinima_aci

            Return recImposto

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Persists every pending tax edit. For each entry it reads the stored row for the same
    ''' agreement, item and freight type, builds an audit text, and then writes the entry. Entries
    ''' with no stored row for that agreement and item are skipped, so this method updates rows and
    ''' never inserts them.
    ''' </summary>
    Public Sub GravarListaImpostosDoAcordoCorporativo()

        Dim acordoCorpInsumos = New AcordoCorporativoInsumos

        Try
            For Each item In _listImpostos
                Dim acordoCorpInsumosConsulta As AcordoCorporativoInsumos
                Dim acordoCorpInsumosInfo As AcordoCorporativoInsumosInfo
                Dim comentario As String


                ' The lookup uses the pending item's own freight type, so the row of that freight
                ' variant is the one compared and written.
                acordoCorpInsumosConsulta = ConsultarInsumoAcordoCorporativoPorCodInsumo(item.NumAc_aci, item.CodIns_aci, item.TipoFrete_aci)
                If acordoCorpInsumosConsulta.RowCount > 0 Then

                    acordoCorpInsumosInfo = acordoCorpInsumosConsulta.GetInfoData()

                    ' The stored row receives the pending price and tax values while its other
                    ' fields keep their stored values, so the audit text built next can only
                    ' report price and tax differences.
                    acordoCorpInsumosInfo.Preco_aci = item.Preco_aci
                    acordoCorpInsumosInfo.PorcIPI_aci = item.PorcIPI_aci
                    acordoCorpInsumosInfo.ValorIPI_aci = item.ValorIPI_aci
                    acordoCorpInsumosInfo.PorcICMS_aci = item.PorcICMS_aci
                    acordoCorpInsumosInfo.ValorICMS_aci = item.ValorICMS_aci
                    acordoCorpInsumosInfo.PorcDifICMS_aci = item.PorcDifICMS_aci
                    acordoCorpInsumosInfo.ValorDifICMS_aci = item.ValorDifICMS_aci

                    ' The audit text must be built before Alter.
                    ' MontarDadosInsumosAlteradosAcordoCorporativo rereads the stored row for the
                    ' old values, and after the write both sides would match and nothing would be
                    ' reported.
                    comentario = MontarDadosInsumosAlteradosAcordoCorporativo(acordoCorpInsumosInfo)
                    ' An empty text means nothing changed, so no comment is stored. Otherwise the
                    ' text goes under the agreement's comment key, with a fixed heading and the
                    ' logged-in user from the security context.
                    If comentario <> "" Then GravarComentarioAlteracaoAcordoCorporativo(item.NumAc_aci, "MATERIAL DO ACORDO CORPORATIVO" & vbCrLf & comentario, UAUInfra.ContextoSeguranca.UsuarioUAU)

                    ' The object written is the pending entry from the list, not the merged row
                    ' above, which only feeds the audit text.
                    acordoCorpInsumos.Alter(item)

                End If
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' ' <summary>
    ''' ' Monta a consulta sql para retornar os fornecedores que possuem acordos corporativos.
    ''' ' </summary>
    ''' ' <returns></return>
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function MontarConsultaFornecedoresPorAcordosCorporativos() As String
        Try
            ' Builds the SQL, without running it, for suppliers that have at least one agreement,
            ' joining Cod_pes to CodForn_ac. Distinct is needed because the inner join repeats a
            ' supplier once for each of its agreements.
            Dim pessoa As New Pessoas

            pessoa.Query.Distinct = True
            pessoa.Joins.Add("AcordoCorporativo", JoinParameter.enumJoinType.Inner)
            pessoa.Joins("AcordoCorporativo").Cod_pes.JoinColumn = "CodForn_ac"

            Return pessoa.Query.GenerateSQL()
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' ' <summary>
    ''' ' Monta a consulta sql para retornar os acordos corporativos.
    ''' ' </summary>
    ''' ' <param name="statusAcordo">0 - Ativo. 1 - Inativo. Qualquer outro valor traz todos os acordos.</param>
    ''' ' <param name="codigosFornecedores">Códigos dos fornecedores (Cod_pes) separados por vírgula.</param>
    ''' ' <param name="codigosCategorias">Códigos de categorias para filtrar os acordos que possuem insumos com determinadas categorias (CategGeral), separados por vírgula.</param>
    ''' ' <returns></return>
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function MontarConsultaAcordosCorporativos(statusAcordo As Byte, codigosFornecedores As String, codigosCategorias As String) As String

        Try
            ' Builds SQL for agreements with their supplier and any linked reference price list.
            ' The price-list joins are left joins, so an agreement with no list still appears, and
            ' one linked to several lists appears once per link. Each filter is optional: aux
            ' starts as WHERE and becomes AND after the first filter used. Example: status 0 and
            ' suppliers "12,15" give WHERE AtInat_ac = 0 AND CodForn_ac IN ('12','15'). Status 5
            ' with no other filter gives no WHERE at all.
            Dim sql As New StringBuilder
            Dim aux As String = ""

            sql.Append(" SELECT AcordoCorporativo.*, 
                                    Pessoas.*, 
                                    ListaPrecoReferencia.NumLista_lpr, 
                                    ListaPrecoReferencia.Objeto_lpr, 
                                    ListaPrecoReferencia.Descricao_lpr 
                                FROM AcordoCorporativo 
                        INNER JOIN Pessoas ON cod_pes = AcordoCorporativo.CodForn_ac
                            LEFT JOIN AcordoListaPrecoReferencia
	                            ON Num_ac = NumAc_aclpr
	                        LEFT JOIN ListaPrecoReferencia
	                            ON NumLista_lpr = NumLista_aclpr")

            aux = " WHERE "

            'Se for passado um status diferente de ativo (0) ou inativo (1) não filtra por status
            If statusAcordo = 0 Or statusAcordo = 1 Then
                sql.Append(aux & " AtInat_ac = " & statusAcordo)
                aux = " AND "
            End If

            If Not String.IsNullOrEmpty(codigosFornecedores) Then
                ' Supplier codes go through MontarListaValoresIn, which quotes each value and
                ' doubles any inner quotes before the value reaches the IN list.
                sql.Append(aux & " CodForn_ac IN (" & MontarListaValoresIn(codigosFornecedores) & ")")
                aux = " AND "
            End If

            If Not String.IsNullOrEmpty(codigosCategorias) Then

                ' Keeps an agreement when at least one of its material items has a category in the
                ' list. Services are not checked, so an agreement with only services never passes
                ' this filter. aux is not advanced here because no filter follows.
                sql.Append(aux & " EXISTS( SELECT NULL FROM AcordoCorporativoInsumos 
	                                                        INNER JOIN InsumosGeral ON Cod_ins = AcordoCorporativoInsumos.CodIns_aci
	                                                        WHERE NumAc_aci = AcordoCorporativo.Num_ac	
	                                                        AND Categ_ins IN (" & MontarListaValoresIn(codigosCategorias) & "))")

            End If

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' ' <summary>
    ''' ' Monta a consulta sql para retornar os insumos que estão em um acordo corporativo pelo número do acordo.
    ''' ' </summary>
    ''' ' <returns></return>
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function MontarConsultaInsumosAcordoPorNumeroAcordoCorporativo(numeroAcordoCorp As Integer) As String
        Try
            ' Builds the SQL, without running it, for the material items of one agreement.
            ' Description, category and status columns come from an inner join with InsumosGeral,
            ' so items whose code has no InsumosGeral row are left out. Only SQL text is returned,
            ' and the agreement number is set with UseParameter turned off.
            Dim acordoCorpInsumosExc As New AcordoCorporativoInsumos

            acordoCorpInsumosExc.Query.AddResultExpression("Descr_ins")
            acordoCorpInsumosExc.Query.AddResultExpression("Categ_ins")
            acordoCorpInsumosExc.Query.AddResultExpression("Conf_ins")
            acordoCorpInsumosExc.Query.AddResultExpression("AtInat_ins")

            acordoCorpInsumosExc.Joins.Add("InsumosGeral", JoinParameter.enumJoinType.Inner)
            acordoCorpInsumosExc.Joins("InsumosGeral").CodIns_aci.JoinColumn = "Cod_ins"

            acordoCorpInsumosExc.Where.NumAc_aci.Value = numeroAcordoCorp
            acordoCorpInsumosExc.Where.NumAc_aci.UseParameter = False

            Return acordoCorpInsumosExc.Query.GenerateSQL()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' ' <summary>
    ''' ' Monta a consulta sql para retornar os serviços que estão em um acordo corporativo pelo número do acordo.
    ''' ' </summary>
    ''' ' <returns></return>
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function MontarConsultaServicosAcordoPorNumeroAcordoCorporativo(numeroAcordoCorp As Integer) As String
        Try
            ' Same pattern as the material query, for services joined to Composicoes on
            ' CodServ_acs = Cod_comp. Services with no Composicoes row are left out.
            Dim acordoCorpServicosExc As New AcordoCorporativoServicos

            acordoCorpServicosExc.Query.AddResultExpression("Descr_comp")
            acordoCorpServicosExc.Query.AddResultExpression("Categ_comp")
            acordoCorpServicosExc.Query.AddResultExpression("Status_comp")
            acordoCorpServicosExc.Query.AddResultExpression("AtInat_comp")

            acordoCorpServicosExc.Joins.Add("Composicoes", JoinParameter.enumJoinType.Inner)
            acordoCorpServicosExc.Joins("Composicoes").CodServ_acs.JoinColumn = "Cod_comp"

            acordoCorpServicosExc.Where.NumAc_acs.Value = numeroAcordoCorp
            acordoCorpServicosExc.Where.NumAc_acs.UseParameter = False

            Return acordoCorpServicosExc.Query.GenerateSQL()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' ' <summary>
    ''' ' Consulta os insumos que estão em um acordo corporativo.
    ''' ' </summary>
    ''' ' <returns></return>
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Private Function ConsultarInsumosEmAcordoCorporativo(Optional codInsumo As String = "") As AcordoCorporativoInsumos
        Try
            ' Loads material items with their InsumosGeral columns and the delivery UF of their
            ' agreement. A blank or whitespace code adds no filter and loads the items of every
            ' agreement. A given code loads that item across all agreements.
            Dim acordoCorpInsumosExc As New AcordoCorporativoInsumos

            With acordoCorpInsumosExc
                .Query.AddResultExpression("Descr_ins")
                .Query.AddResultExpression("Categ_ins")
                .Query.AddResultExpression("Conf_ins")
                .Query.AddResultExpression("AtInat_ins")
                .Query.AddResultExpression("UFEntrega_ac")

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.Inner)
                .Joins("InsumosGeral").CodIns_aci.JoinColumn = "Cod_ins"

                .Joins.Add("AcordoCorporativo", JoinParameter.enumJoinType.Inner)
                .Joins("AcordoCorporativo").NumAc_aci.JoinColumn = "Num_ac"

                If Trim(codInsumo) <> "" Then
                    .Where.CodIns_aci.Value = codInsumo
                End If

                .Query.Load()
            End With

            Return acordoCorpInsumosExc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' ' <summary>
    ''' ' Consulta os insumos que estão em um acordo corporativo.
    ''' ' </summary>
    ''' ' <returns></return>
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function ConsultarInsumosEmAcordoCorporativoPorAcordo(numAcordo As Integer) As AcordoCorporativoInsumos
        ' Loads the materials and services of agreements as one list, using the shared column
        ' names CodInsumo, UFEntrega, NumeroAcordo and Tipo. Tipo 0 is material and 1 is service,
        ' matching the Insumo and Servico members of EnumTipoItemAcordoCorporativo. A number of 0
        ' or less skips the filter and returns every agreement, which
        ' MontarListaCompInsEmAcordoCorporativo relies on by passing 0.
        Dim sql As String
        Dim acordoCorpInsumosExc As New AcordoCorporativoInsumos

        Try

            sql = "SELECT * 
                           FROM (
                                 SELECT AcordoCorporativoInsumos.CodIns_aci   AS CodInsumo,
	                            AcordoCorporativo.UFEntrega_ac      As UFEntrega,
                                        AcordoCorporativoInsumos.NumAc_aci    AS NumeroAcordo,
                                        0                                     AS Tipo
	                     FROM AcordoCorporativoInsumos
                                 INNER JOIN AcordoCorporativo ON AcordoCorporativo.Num_ac = AcordoCorporativoInsumos.NumAc_aci
                                 UNION ALL
                                 SELECT AcordoCorporativoServicos.CodServ_acs AS CodInsumo,
                                        AcordoCorporativo.UFEntrega_ac        AS UFEntrega,
                                        AcordoCorporativoServicos.NumAc_acs   AS NumeroAcordo,
                                        1                                   AS Tipo
                                 FROM AcordoCorporativoServicos
                                 INNER JOIN AcordoCorporativo ON AcordoCorporativo.Num_ac = AcordoCorporativoServicos.NumAc_acs
                                ) AS ItensAcordo "

            If numAcordo > 0 Then sql = sql & String.Format(" WHERE NumeroAcordo = {0}", numAcordo)

            acordoCorpInsumosExc.loadDefaultView(sql)

            Return acordoCorpInsumosExc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' ' <summary>
    ''' ' Monta a consulta sql para retornar as obras excluídas em acordo corporativo.
    ''' ' </summary>
    ''' ' <returns></return>
    Public Function MontarConsultaObrasExcluidasAcordoCorporativo(numeroAcordoCorp As Integer) As String
        Try
            ' Builds the SQL, without running it, for the works excluded from one agreement. Obras
            ' is joined on both company and work code, so a row appears only when that exact pair
            ' exists. Company and work descriptions are added as result columns.
            Dim acordoCorpExc As New AcordoCorporativoObrasExcluidas

            acordoCorpExc.Query.AddResultExpression("Desc_emp")
            acordoCorpExc.Query.AddResultExpression("Descr_obr")

            acordoCorpExc.Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
            acordoCorpExc.Joins("Empresas").Empresa_acoe.JoinColumn = "Codigo_emp"

            acordoCorpExc.Joins.Add("Obras", JoinParameter.enumJoinType.Inner)
            acordoCorpExc.Joins("Obras").Empresa_acoe.JoinColumn = "Empresa_obr"
            acordoCorpExc.Joins("Obras").Obra_acoe.JoinColumn = "Cod_obr"

            acordoCorpExc.Where.NumAc_acoe.Value = numeroAcordoCorp
            acordoCorpExc.Where.NumAc_acoe.UseParameter = False

            Return acordoCorpExc.Query.GenerateSQL()
        Catch ex As Exception
            Throw
        End Try
    End Function

    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function ConsultarAprovacoesPorAcordoCorporativo(numeroAcordoCorp As Integer) As AprovacaoAcordoCorporativo
        Try
            ' Loads every approval row whose NumAc_aac equals the given agreement number.
            Dim aprovacaoCorpExc As New AprovacaoAcordoCorporativo

            aprovacaoCorpExc.Where.NumAc_aac.Value = numeroAcordoCorp
            aprovacaoCorpExc.Where.NumAc_aac.UseParameter = False
            aprovacaoCorpExc.Query.Load()

            Return aprovacaoCorpExc
        Catch ex As Exception
            Throw
        End Try
    End Function
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function ConsultarInsumosAcordosCorporativosPorUFEntrega(UFEntrega As String, empresa As Integer, obra As String, descInsumoFiltro As String) As InsumosGeral
        Try
            ' Lists the materials and services a work can buy through agreements valid today for
            ' one delivery UF, as one UNION ALL result with material-style column names and
            ' TipoItem 0 or 1. Both halves require Confirmado_ac = 1, AtInat_ac = 0 and a period
            ' containing today. Both halves drop agreements that exclude this company and work.
            ' Services take their values from the _acs columns, with every tax column 0, no stock
            ' or category data, and UtilizaEmLFF 0.
            Dim insumos As New InsumosGeral
            Dim sql As New StringBuilder
            Dim gerenciadorInsumos As New GerInsumosGeral


            ' The material half uses the agreement item's unit when set, and otherwise the
            ' InsumosGeral unit row with Padrao_UnIns = 1. Only items with AtInat_ins = 0 and
            ' Conf_ins = 1 appear. UtilizaEmLFF is 1 when the subquery built by GerInsumosGeral
            ' for this company and work returns the item, and 0 otherwise. Text values pass
            ' through EscaparAspas and dates through FormatarDataBD.
            sql.Append(
String.Format("SELECT Cod_ins
                               ,Descr_ins
                               ,ISNULL(AcordoCorporativoInsumos.Unid_aci, UnidInsumoGeral.CodUn_UnIns) AS CodUn_UnIns
                               ,Cap_ins
                               ,Num_aci
                               ,NumAc_aci
                               ,CodIns_aci
                               ,Preco_aci
                               ,DiasEntrega_aci
                               ,QtdeMinima_aci
                               ,TipoFrete_aci
                               ,Observacao_aci
                               ,Unid_aci
                               ,Multiplo_aci
                               ,PorcIPI_aci
                               ,ValorIPI_aci
                               ,PorcICMS_aci
                               ,ValorICMS_aci
                               ,PorcDifICMS_aci
                               ,ValorDifICMS_aci
                               ,AcordoCorporativo.CodForn_ac
                               ,AcordoCorporativo.UFEntrega_ac
                               ,AcordoCorporativo.Objeto_ac
                               ,Pessoas.nome_pes
                               ,est_ins
                               ,CodDeprec_ins
                               ,Categ_ins
                               ,CategMovFin_ins
                               ,Anexos_ins
                               ,0 AS TipoItem
                               ,CASE
				                    WHEN EmLFF.CodIns_icfo IS NULL THEN 0
				                    ELSE 1
			                    END UtilizaEmLFF
                           FROM InsumosGeral
                     INNER JOIN AcordoCorporativoInsumos
                             ON AcordoCorporativoInsumos.CodIns_aci = InsumosGeral.Cod_ins 
                     INNER JOIN AcordoCorporativo
                             ON AcordoCorporativo.Num_ac = AcordoCorporativoInsumos.NumAc_aci
                     INNER JOIN Pessoas
                             ON Pessoas.cod_pes = AcordoCorporativo.CodForn_ac
                     INNER JOIN UnidInsumoGeral
                             ON InsumosGeral.Cod_ins = UnidInsumoGeral.CodIns_UnIns
                     LEFT JOIN ({0}) EmLFF ON EmLFF.CodIns_icfo = Cod_ins
                          WHERE UnidInsumoGeral.Padrao_UnIns = 1
                            AND InsumosGeral.AtInat_ins = 0
                            AND InsumosGeral.Conf_ins = 1
                            AND AcordoCorporativo.Confirmado_ac = 1
                            AND AcordoCorporativo.AtInat_ac = 0
                            AND AcordoCorporativo.DataInicio_ac <= {1} 
                            AND AcordoCorporativo.DataTermino_ac >= {2}
                            AND AcordoCorporativo.UFEntrega_ac = '{3}'
                            AND NOT EXISTS(SELECT NULL 
                                             FROM AcordoCorporativoObrasExcluidas
                                            WHERE AcordoCorporativoObrasExcluidas.NumAc_acoe = AcordoCorporativo.Num_ac
                                              AND AcordoCorporativoObrasExcluidas.Empresa_acoe = {4}
                                              AND AcordoCorporativoObrasExcluidas.Obra_acoe = '{5}')", gerenciadorInsumos.MontarSQLInsumosEmListaFisicoFinanceiro(empresa, obra, ""),
                                              FormatarDataBD(DateTime.Today),
                                              FormatarDataBD(DateTime.Today),
                                              EscaparAspas(UFEntrega),
                                              empresa,
                                              EscaparAspas(obra)))
            ' The description filter is used as a LIKE pattern exactly as given, so the caller
            ' supplies any wildcards, for example '%CIMENTO%'. It must be appended before UNION
            ' ALL so that it lands in the WHERE of the material half.
            If Not String.IsNullOrEmpty(descInsumoFiltro) Then
                sql.AppendLine(String.Format(" AND InsumosGeral.Descr_ins LIKE '{0}'", EscaparAspas(descInsumoFiltro)))
            End If
            sql.AppendLine(" UNION ALL ")
            ' Placeholder numbers restart at {0} here because this String.Format has its own
            ' argument list, without the physical-financial subquery.
            sql.AppendLine(String.Format(" SELECT Composicoes.Cod_comp AS Cod_ins
                                   ,Composicoes.Descr_comp AS Descr_ins
                                   ,Composicoes.Unid_comp AS CodUn_UnIns
                                   ,Composicoes.Cap_Comp AS Cap_ins
                                   ,Num_acs AS Num_aci
                                   ,NumAc_acs AS NumAc_aci
                                   ,CodServ_acs AS CodIns_aci
                                   ,Preco_acs AS Preco_aci
                                   ,DiasEntrega_acs AS DiasEntrega_aci
                                   ,QtdeMinima_acs AS QtdeMinima_aci
                                   ,TipoFrete_acs AS TipoFrete_aci
                                   ,Observacao_acs AS Observacao_aci
                                   ,Unid_acs AS Unid_aci
                                   ,Multiplo_acs AS Multiplo_aci
                                   ,0 PorcIPI_aci
                                   ,0 ValorIPI_aci
                                   ,0 PorcICMS_aci
                                   ,0 ValorICMS_aci
                                   ,0 PorcDifICMS_aci
                                   ,0 ValorDifICMS_aci
                                   ,AcordoCorporativo.CodForn_ac
                                   ,AcordoCorporativo.UFEntrega_ac
                                   ,AcordoCorporativo.Objeto_ac
                                   ,Pessoas.nome_pes
                                   ,0 AS est_ins
                                   ,'' AS CodDeprec_ins
                                   ,'' AS Categ_ins
                                   ,CategMovFin_comp AS CategMovFin_ins
                                   ,Anexos_Comp AS Anexos_ins
                                   ,1 AS TipoItem
                                   ,0 UtilizaEmLFF
                              FROM Composicoes
                        INNER JOIN AcordoCorporativoServicos
                                ON AcordoCorporativoServicos.CodServ_acs = Composicoes.Cod_comp 
                        INNER JOIN AcordoCorporativo
                                ON AcordoCorporativo.Num_ac = AcordoCorporativoServicos.NumAc_acs
                        INNER JOIN Pessoas
                                ON Pessoas.cod_pes = AcordoCorporativo.CodForn_ac
                             WHERE Composicoes.AtInat_comp = 0
                               AND Composicoes.Status_comp = 1
                               AND AcordoCorporativo.Confirmado_ac = 1
                               AND AcordoCorporativo.AtInat_ac = 0
                               AND AcordoCorporativo.DataInicio_ac <= {0} 
                               AND AcordoCorporativo.DataTermino_ac >= {1}
                               AND AcordoCorporativo.UFEntrega_ac = '{2}'
                               AND NOT EXISTS(SELECT NULL 
                                                FROM AcordoCorporativoObrasExcluidas
                                               WHERE AcordoCorporativoObrasExcluidas.NumAc_acoe = AcordoCorporativo.Num_ac
                                                 AND AcordoCorporativoObrasExcluidas.Empresa_acoe = {3}
                                                 AND AcordoCorporativoObrasExcluidas.Obra_acoe = '{4}')",
                                              FormatarDataBD(DateTime.Today),
                                              FormatarDataBD(DateTime.Today),
                                              EscaparAspas(UFEntrega),
                                              empresa,
                                              EscaparAspas(obra)))
            If Not String.IsNullOrEmpty(descInsumoFiltro) Then
                ' The same pattern is matched against the service description, so one filter value
                ' narrows both halves of the union.
                sql.AppendLine(String.Format(" AND Composicoes.Descr_comp LIKE '{0}'", EscaparAspas(descInsumoFiltro)))
            End If
            insumos.loadDefaultView(sql.ToString)

            Return insumos
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' ' <summary>
    ''' ' Busca acordos corporativos por número do acordo .
    ''' ' </summary>
    ''' ' <returns></return>
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function BuscarAcordoCorporativoPorNumAcordo(numeroAcordo As Object) As String
        Try
            ' Builds SQL for one agreement with its supplier name. A left join on CodServ_acs adds
            ' the freight service description, which is null when no freight service is set. The
            ' number is concatenated into the text as given.
            ' AtualizarDadosAcordoCorporativoUFPorAcordo runs this query to read the agreement's
            ' delivery UF.
            Dim sql As New StringBuilder

            sql.Append("SELECT AcordoCorporativo.*, Nome_pes, Descr_comp 
                            FROM AcordoCorporativo 
                            INNER JOIN Pessoas ON cod_pes = AcordoCorporativo.CodForn_ac
                            LEFT JOIN Composicoes on CodServFrete_ac = Cod_comp
                            WHERE Num_ac = " & numeroAcordo)
            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' ' <summary>
    ''' ' Verifica se o insumo está com as mesmas informações em um acordo corporativo.
    ''' ' </summary>
    ''' ' <returns></return>
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function ConsultarInsumoAcordoCorporativoPorCodInsumo(numeroAcordoCorp As Integer, insumo As String, tipoFreteInsumo As Byte) As AcordoCorporativoInsumos
        Try
            ' Loads an agreement's row for an item and a freight type. When none matches, it
            ' repeats the query on a fresh entity without the freight filter, so the row returned
            ' can carry a different TipoFrete_aci than the one asked for. Example: an item stored
            ' only with freight 0 (CIF) and asked for with 1 (FOB) returns the CIF row. A fresh
            ' entity is needed because the first one still holds the freight condition.
            Dim acordoCorpInsumosExc As New AcordoCorporativoInsumos

            acordoCorpInsumosExc.Where.NumAc_aci.Value = numeroAcordoCorp
            acordoCorpInsumosExc.Where.CodIns_aci.Value = insumo
            acordoCorpInsumosExc.Where.TipoFrete_aci.Value = tipoFreteInsumo

            acordoCorpInsumosExc.Query.Load()

            If acordoCorpInsumosExc.RowCount = 0 Then
                acordoCorpInsumosExc = New AcordoCorporativoInsumos

                acordoCorpInsumosExc.Where.NumAc_aci.Value = numeroAcordoCorp
                acordoCorpInsumosExc.Where.CodIns_aci.Value = insumo
                acordoCorpInsumosExc.Query.Load()
            End If

            Return acordoCorpInsumosExc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' ' <summary>
    ''' ' Verifica se o serviço está com as mesmas informações em um acordo corporativo.
    ''' ' </summary>
    ''' ' <returns></return>
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function ConsultarServicoAcordoCorporativoPorCodServico(numeroAcordoCorp As Integer, servico As String, tipoFreteServico As Byte) As AcordoCorporativoServicos
        Try
            ' Service counterpart of the material lookup, with the same fallback to any freight
            ' type when the exact one is missing.
            Dim acordoCorpServicosExc As New AcordoCorporativoServicos

            acordoCorpServicosExc.Where.NumAc_acs.Value = numeroAcordoCorp
            acordoCorpServicosExc.Where.CodServ_acs.Value = servico
            acordoCorpServicosExc.Where.TipoFrete_acs.Value = tipoFreteServico

            acordoCorpServicosExc.Query.Load()

            If acordoCorpServicosExc.RowCount = 0 Then
                acordoCorpServicosExc = New AcordoCorporativoServicos

                acordoCorpServicosExc.Where.NumAc_acs.Value = numeroAcordoCorp
                acordoCorpServicosExc.Where.CodServ_acs.Value = servico
                acordoCorpServicosExc.Query.Load()
            End If

            Return acordoCorpServicosExc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' ' <summary>
    ''' ' Grava um comentário com as informações dos campos excluídos.
    ''' ' </summary>
    ''' ' <param name="numAcordo"></param>
    ''' ' <param name="conteudoAnexo">Informações alteradas pelo usuários que serão exibidas no comentário.</param>
    ''' ' <param name="usuario">Usuário UAU de login logado.</param>
    Public Sub GravarComentarioAlteracaoAcordoCorporativo(ByVal numAcordo As Integer, conteudoAnexo As String, usuario As String)

        ' Stores a free-text comment under the key "ACORDOCORPORATIVO" plus the agreement number,
        ' timestamped now and attributed to the given user. It then refreshes the comment links
        ' for that same key. Blank or whitespace text stores nothing.
        Dim chave As String
        Dim gerenciadorAnexo As New GerAnexo()

        Try
            If Not String.IsNullOrWhiteSpace(conteudoAnexo.ToString()) Then
                chave = String.Format("ACORDOCORPORATIVO {0}", numAcordo)

                gerenciadorAnexo.InserirComentario(GerAnexo.TipoComentario.Comentario, chave, conteudoAnexo, Date.Now(), usuario, 0, Nothing)
                gerenciadorAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chave)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' ' <summary>
    ''' ' Exclui o vínculo da lista de preços com o acordo corporativo que foi excluído.
    ''' ' </summary>
    ''' ' <param name="numAcordo">Número do acordo corporativo.</param>
    ''' ' <param name="usuario">Usuário que está realizando a exclusão do acordo corporativo.</param>
    Public Sub ExcluirVinculoListaPrecoComAcordoExcluido(numAcordo As Integer, usuario As String)
        ' When a deleted agreement had been generated from a reference price list, records a
        ' comment on that list naming the agreement, the supplier and the object, and then deletes
        ' the link row. An agreement with no link returns at once, without any comment.
        Dim textoComentario As New StringBuilder
        Dim gerenciadorAnexo As New GerAnexo()
        Dim acordoListaPreco As New AcordoListaPrecoReferencia()
        Dim acordoCorp As New AcordoCorporativo()
        Dim fornecedor As New Pessoas()
        Dim chave As String

        Try
            acordoListaPreco.Where.NumAc_aclpr.Value = numAcordo
            acordoListaPreco.Query.Load()

            If acordoListaPreco.RowCount = 0 Then Exit Sub

            ' The agreement and its supplier are loaded only to fill the comment text.
            acordoCorp.LoadByPrimaryKey(numAcordo)
            fornecedor.LoadByPrimaryKey(acordoCorp.CodForn_ac)

            ' The comment goes under the price list's key, built from the link's NumLista_aclpr,
            ' so it shows on the list rather than on the deleted agreement.
            chave = String.Format("LISTAPRECOREFERENCIA {0}", acordoListaPreco.NumLista_aclpr)

            textoComentario.Append("Foi realizada a exclusão de um acordo corporativo que foi gerado a partir desta lista de preços.")
            textoComentario.AppendLine(" ")
            textoComentario.AppendLine(" ")
            textoComentario.AppendLine(String.Format("Número do acordo: {0}", numAcordo))
            textoComentario.AppendLine(String.Format("Fornecedor: {0} - {1}", fornecedor.Cod_pes, fornecedor.Nome_pes))
            textoComentario.AppendLine(String.Format("Objeto: {0}", acordoCorp.Objeto_ac))

            gerenciadorAnexo.InserirComentario(GerAnexo.TipoComentario.Comentario, chave, textoComentario.ToString(), Date.Now(), usuario, 0, Nothing)
            gerenciadorAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chave)

            ' Deletion comes last, after the list number has been read from the link row for the
            ' key above.
            acordoListaPreco.Delete(acordoListaPreco.GetInfoData)
        Catch erro As Exception
            Throw erro
        End Try

    End Sub

    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function MontarDadosAlteradosAcordoCorporativo(acordoAlterado As AcordoCorporativoInfo) As String

        ' Builds the audit text for an edit of an agreement header by comparing the stored row
        ' with the edited info. Each changed field gets one block: a heading, the old value, the
        ' new value and a blank line. It returns an empty string when the agreement is not found
        ' or when no field differs.
        Dim acordoCorpAlterado As New AcordoCorporativo
        Dim textoComentario As New StringBuilder
        Dim numAcordo As Integer

        Try
            numAcordo = acordoAlterado.Num_ac
            acordoCorpAlterado.ConsultarPorChave(numAcordo)

            If acordoCorpAlterado.RowCount = 0 Then
                Return textoComentario.ToString()
            End If

            ' The two minimum order values are reread from the raw columns through Dbl and
            ' assigned back, so the comparisons below use these converted numbers.
            acordoCorpAlterado.ValorMinPedFOB_ac = Dbl(acordoCorpAlterado.GetColumn("ValorMinPedFOB_ac"))
            acordoCorpAlterado.ValorMinPedCIF_ac = Dbl(acordoCorpAlterado.GetColumn("ValorMinPedCIF_ac"))

            'Objeto
            If Trim(acordoCorpAlterado.Objeto_ac) <> Trim(acordoAlterado.Objeto_ac) Then
                ' Text fields are compared after Trim, so a change that only adds or removes
                ' surrounding spaces is not reported.
                textoComentario.AppendLine("O campo objeto do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {acordoCorpAlterado.Objeto_ac}.")
                textoComentario.AppendLine($"Novo valor: {acordoAlterado.Objeto_ac}.")
                textoComentario.AppendLine()
            End If

            'Tipo do acordo
            If Trim(acordoCorpAlterado.TipoAcordo_ac) <> Trim(acordoAlterado.TipoAcordo_ac) Then
                ' Agreement types are shown with labels: 0 is Material, 1 is Serviço, and any
                ' other value is Misto.
                textoComentario.AppendLine("O campo tipo do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {IIf(acordoCorpAlterado.TipoAcordo_ac = 0, "0 - Material", IIf(acordoCorpAlterado.TipoAcordo_ac = 1, "1 - Serviço", "2 - Misto"))}.")
                textoComentario.AppendLine($"Novo valor: {IIf(acordoAlterado.TipoAcordo_ac = 0, "0 - Material", IIf(acordoAlterado.TipoAcordo_ac = 1, "1 - Serviço", "2 - Misto"))}.")
                textoComentario.AppendLine()
            End If

            'Fornecedor
            If acordoCorpAlterado.CodForn_ac <> acordoAlterado.CodForn_ac Then
                Dim gerenciadorPessoas As New GerPessoas

                ' Supplier codes are compared as numbers. Both names are looked up through
                ' GerPessoas only when the codes differ.
                textoComentario.AppendLine("O campo fornecedor do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {acordoCorpAlterado.CodForn_ac} - {gerenciadorPessoas.ConsultarDescricaoPessoa(acordoCorpAlterado.CodForn_ac)}.")
                textoComentario.AppendLine($"Novo valor: {acordoAlterado.CodForn_ac} - {gerenciadorPessoas.ConsultarDescricaoPessoa(acordoAlterado.CodForn_ac)}.")
                textoComentario.AppendLine()
            End If

            'Vigência
            If acordoCorpAlterado.DataInicio_ac <> acordoAlterado.DataInicio_ac Or acordoCorpAlterado.DataTermino_ac <> acordoAlterado.DataTermino_ac Then
                ' Start and end dates share one block, which is reported when either date differs.
                ' Both dates are shown as dd/MM/yyyy after Date.Parse.
                textoComentario.AppendLine("O campo período do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {Date.Parse(acordoCorpAlterado.DataInicio_ac).ToString("dd/MM/yyyy")} a {Date.Parse(acordoCorpAlterado.DataTermino_ac).ToString("dd/MM/yyyy")}.")
                textoComentario.AppendLine($"Novo valor: {Date.Parse(acordoAlterado.DataInicio_ac).ToString("dd/MM/yyyy")} a {Date.Parse(acordoAlterado.DataTermino_ac).ToString("dd/MM/yyyy")}.")
                textoComentario.AppendLine()
            End If

            'Valor Mínimo Líquido CIF
            If acordoCorpAlterado.ValorMinPedCIF_ac <> acordoAlterado.ValorMinPedCIF_ac Then
                ' Minimum order amounts are shown with two decimals through FormatNumber.
                textoComentario.AppendLine("O campo valor mínimo CIF do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {FormatNumber(acordoCorpAlterado.ValorMinPedCIF_ac, 2)}.")
                textoComentario.AppendLine($"Novo valor: {FormatNumber(acordoAlterado.ValorMinPedCIF_ac, 2)}.")
                textoComentario.AppendLine()
            End If

            'Valor Mínimo Líquido FOB
            If acordoCorpAlterado.ValorMinPedFOB_ac <> acordoAlterado.ValorMinPedFOB_ac Then
                textoComentario.AppendLine("O campo valor mínimo FOB do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {FormatNumber(acordoCorpAlterado.ValorMinPedFOB_ac, 2)}.")
                textoComentario.AppendLine($"Novo valor: {FormatNumber(acordoAlterado.ValorMinPedFOB_ac, 2)}.")
                textoComentario.AppendLine()
            End If

            'E-mail
            If Trim(acordoCorpAlterado.Email_ac) <> Trim(acordoAlterado.Email_ac) Then
                textoComentario.AppendLine("O campo e-mail do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {acordoCorpAlterado.Email_ac}.")
                textoComentario.AppendLine($"Novo valor: {acordoAlterado.Email_ac}.")
                textoComentario.AppendLine()
            End If

            'Contato
            If Trim(acordoCorpAlterado.Contato_ac) <> Trim(acordoAlterado.Contato_ac) Then
                textoComentario.AppendLine("O campo contato do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {acordoCorpAlterado.Contato_ac}.")
                textoComentario.AppendLine($"Novo valor: {acordoAlterado.Contato_ac}.")
                textoComentario.AppendLine()
            End If

            'UF
            If Trim(acordoCorpAlterado.UFEntrega_ac) <> Trim(acordoAlterado.UFEntrega_ac) Then
                textoComentario.AppendLine("O campo UF do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {acordoCorpAlterado.UFEntrega_ac}.")
                textoComentario.AppendLine($"Novo valor: {acordoAlterado.UFEntrega_ac}.")
                textoComentario.AppendLine()
            End If

            'Dias pagamento após emissão da NF
            If acordoCorpAlterado.DiasPagamento_ac <> acordoAlterado.DiasPagamento_ac Then
                textoComentario.AppendLine("O campo dias para pagamento após a emissão da NF do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {acordoCorpAlterado.DiasPagamento_ac}.")
                textoComentario.AppendLine($"Novo valor: {acordoAlterado.DiasPagamento_ac}.")
                textoComentario.AppendLine()
            End If

            'Serviço de frete
            If Trim(acordoCorpAlterado.CodServFrete_ac) <> acordoAlterado.CodServFrete_ac Then
                ' The old value's description is always looked up. A new value of Nothing prints
                ' Vazio instead of a looked-up description.
                Dim gerenciadorComposicoes As New GerComposicoes

                textoComentario.AppendLine("O campo serviço de frete do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {acordoCorpAlterado.CodServFrete_ac} - {gerenciadorComposicoes.BuscarDescrComposicoes(acordoCorpAlterado.CodServFrete_ac)}.")
                If Not IsNothing(acordoAlterado.CodServFrete_ac) Then
                    textoComentario.AppendLine($"Novo valor: {acordoAlterado.CodServFrete_ac} - {gerenciadorComposicoes.BuscarDescrComposicoes(acordoAlterado.CodServFrete_ac)}.")
                Else
                    textoComentario.AppendLine($"Novo valor: Vazio.")
                End If
                textoComentario.AppendLine()
            End If

            'Controla estoque
            If acordoCorpAlterado.ControlaEst_ac <> acordoAlterado.ControlaEst_ac Then
                ' The stock and delivery-tracking flags print 0 as Não and any other value as Sim.
                ' The active flag further down prints 0 as Ativo and any other value as Inativo.
                textoComentario.AppendLine("O campo controle de estoque do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {acordoCorpAlterado.ControlaEst_ac} - {IIf(acordoCorpAlterado.ControlaEst_ac = 0, "Não", "Sim")}.")
                textoComentario.AppendLine($"Novo valor: {acordoAlterado.ControlaEst_ac} - {IIf(acordoAlterado.ControlaEst_ac = 0, "Não", "Sim")}.")
                textoComentario.AppendLine()
            End If

            'Acompanhar entrega
            If acordoCorpAlterado.AcompEntrega_ac <> acordoAlterado.AcompEntrega_ac Then
                textoComentario.AppendLine("O campo acompanhar entrega do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {acordoCorpAlterado.AcompEntrega_ac} - {IIf(acordoCorpAlterado.AcompEntrega_ac = 0, "Não", "Sim")}.")
                textoComentario.AppendLine($"Novo valor: {acordoAlterado.AcompEntrega_ac} - {IIf(acordoAlterado.AcompEntrega_ac = 0, "Não", "Sim")}.")
                textoComentario.AppendLine()
            End If

            'Ativo/Inativo
            If acordoCorpAlterado.AtInat_ac <> acordoAlterado.AtInat_ac Then
                textoComentario.AppendLine("O campo ativo/inativo do acordo corporativo foi alterado.")
                textoComentario.AppendLine($"Valor antigo: {acordoCorpAlterado.AtInat_ac} - {IIf(acordoCorpAlterado.AtInat_ac = 0, "Ativo", "Inativo")}.")
                textoComentario.AppendLine($"Novo valor: {acordoAlterado.AtInat_ac} - {IIf(acordoAlterado.AtInat_ac = 0, "Ativo", "Inativo")}.")
                textoComentario.AppendLine()
            End If

            Return textoComentario.ToString
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function MontarDadosInsumosAlteradosAcordoCorporativo(insumosAcordoAlteradoInfo As AcordoCorporativoInsumosInfo) As String

        ' Builds the audit text for one material item by comparing the stored row with the edited
        ' info. Each difference gives one "- field" line, under a heading with the item code and
        ' description. It returns an empty string when no stored row exists or when nothing
        ' differs.
        Dim acordoCorpInsumosAlterado As New AcordoCorporativoInsumos
        Dim acordoCorpInsumosAlteradoInfo As New AcordoCorporativoInsumosInfo
        Dim gerenciadorInsumos As New GerInsumosGeral
        Dim comentario As New StringBuilder
        Dim comentarioCompleto As New StringBuilder

        Try
            ' The lookup uses the edited freight type and falls back to any freight type. So when
            ' only the freight type changed, the old row is still found and the change is
            ' reported. Example: a row stored with 0 and edited to 1 gives "Tipo frete: Valor
            ' antigo: 0 - CIF" and "Novo valor: 1 - FOB".
            acordoCorpInsumosAlterado = ConsultarInsumoAcordoCorporativoPorCodInsumo(insumosAcordoAlteradoInfo.NumAc_aci, insumosAcordoAlteradoInfo.CodIns_aci, insumosAcordoAlteradoInfo.TipoFrete_aci)

            If acordoCorpInsumosAlterado.RowCount > 0 Then
                acordoCorpInsumosAlteradoInfo = acordoCorpInsumosAlterado.GetInfoData()

                'Unidade
                If Trim(acordoCorpInsumosAlteradoInfo.Unid_aci) <> Trim(insumosAcordoAlteradoInfo.Unid_aci) Then
                    comentario.AppendLine($"- Unidade: Valor antigo: {acordoCorpInsumosAlteradoInfo.Unid_aci}.   Novo valor: {insumosAcordoAlteradoInfo.Unid_aci}.")
                End If

                'Qtde Mínima
                If acordoCorpInsumosAlteradoInfo.QtdeMinima_aci <> insumosAcordoAlteradoInfo.QtdeMinima_aci Then
                    comentario.AppendLine($"- Quantidade mínima: Valor antigo: {FormatNumber(acordoCorpInsumosAlteradoInfo.QtdeMinima_aci, 2)}.   Novo valor: {FormatNumber(insumosAcordoAlteradoInfo.QtdeMinima_aci, 2)}.")
                End If

                'Múltiplo
                Dim multiplo As Double
                ' A null stored multiple counts as 0. A stored null with a new 0 reports nothing,
                ' while a new 5 reports old 0.00 and new 5.00.
                If Not acordoCorpInsumosAlteradoInfo.IsColumnNull("Multiplo_aci") Then
                    multiplo = acordoCorpInsumosAlteradoInfo.Multiplo_aci
                End If

                If multiplo <> insumosAcordoAlteradoInfo.Multiplo_aci Then
                    comentario.AppendLine($"- Múltiplo: Valor antigo: {FormatNumber(multiplo, 2)}.   Novo valor: {FormatNumber(insumosAcordoAlteradoInfo.Multiplo_aci, 2)}.")
                End If

                'Preço
                If acordoCorpInsumosAlteradoInfo.Preco_aci <> insumosAcordoAlteradoInfo.Preco_aci Then
                    comentario.AppendLine($"- Preço: Valor antigo: {FormatNumber(acordoCorpInsumosAlteradoInfo.Preco_aci, 2)}.   Novo valor: {FormatNumber(insumosAcordoAlteradoInfo.Preco_aci, 2)}.")
                End If

                'Dias para entrega
                If acordoCorpInsumosAlteradoInfo.DiasEntrega_aci <> insumosAcordoAlteradoInfo.DiasEntrega_aci Then
                    comentario.AppendLine($"- Dias para entrega: Valor antigo: {acordoCorpInsumosAlteradoInfo.DiasEntrega_aci}.   Novo valor: {insumosAcordoAlteradoInfo.DiasEntrega_aci}.")
                End If

                'Tipo de frete
                If acordoCorpInsumosAlteradoInfo.TipoFrete_aci <> insumosAcordoAlteradoInfo.TipoFrete_aci Then
                    comentario.AppendLine($"- Tipo frete: Valor antigo: {acordoCorpInsumosAlteradoInfo.TipoFrete_aci} - {If(acordoCorpInsumosAlteradoInfo.TipoFrete_aci = 0, "CIF", "FOB")}.   Novo valor: {insumosAcordoAlteradoInfo.TipoFrete_aci} - {If(insumosAcordoAlteradoInfo.TipoFrete_aci = 0, "CIF", "FOB")}.")
                End If

                'Observação
                If Trim(acordoCorpInsumosAlteradoInfo.Observacao_aci) <> Trim(insumosAcordoAlteradoInfo.Observacao_aci) Then
                    comentario.AppendLine($"- Observação: Valor antigo: {acordoCorpInsumosAlteradoInfo.Observacao_aci}.    Novo valor: {insumosAcordoAlteradoInfo.Observacao_aci}.")
                End If

                'Impostos
                'IPI
                If Trim(acordoCorpInsumosAlteradoInfo.PorcIPI_aci) <> Trim(insumosAcordoAlteradoInfo.PorcIPI_aci) Then
                    ' Tax fields are compared as their trimmed text forms, and their values are
                    ' printed unformatted, unlike the price and quantity lines above.
                    comentario.AppendLine($"- % IPI: Valor antigo: {acordoCorpInsumosAlteradoInfo.PorcIPI_aci}.    Novo valor: {insumosAcordoAlteradoInfo.PorcIPI_aci}.")
                End If

                If Trim(acordoCorpInsumosAlteradoInfo.ValorIPI_aci) <> Trim(insumosAcordoAlteradoInfo.ValorIPI_aci) Then
                    comentario.AppendLine($"- Valor IPI: Valor antigo: {acordoCorpInsumosAlteradoInfo.ValorIPI_aci}.    Novo valor: {insumosAcordoAlteradoInfo.ValorIPI_aci}.")
                End If

                'ICMS
                If Trim(acordoCorpInsumosAlteradoInfo.PorcICMS_aci) <> Trim(insumosAcordoAlteradoInfo.PorcICMS_aci) Then
                    comentario.AppendLine($"- % ICMS: Valor antigo: {acordoCorpInsumosAlteradoInfo.PorcICMS_aci}.    Novo valor: {insumosAcordoAlteradoInfo.PorcICMS_aci}.")
                End If

                If Trim(acordoCorpInsumosAlteradoInfo.ValorICMS_aci) <> Trim(insumosAcordoAlteradoInfo.ValorICMS_aci) Then
                    comentario.AppendLine($"- Valor ICMS: Valor antigo: {acordoCorpInsumosAlteradoInfo.ValorICMS_aci}.    Novo valor: {insumosAcordoAlteradoInfo.ValorICMS_aci}.")
                End If

                'Dif. Aliq ICMS
                If Trim(acordoCorpInsumosAlteradoInfo.PorcDifICMS_aci) <> Trim(insumosAcordoAlteradoInfo.PorcDifICMS_aci) Then
                    comentario.AppendLine($"- % Dif. ICMS: Valor antigo: {acordoCorpInsumosAlteradoInfo.PorcDifICMS_aci}.    Novo valor: {insumosAcordoAlteradoInfo.PorcDifICMS_aci}.")
                End If

                If Trim(acordoCorpInsumosAlteradoInfo.ValorDifICMS_aci) <> Trim(insumosAcordoAlteradoInfo.ValorDifICMS_aci) Then
                    comentario.AppendLine($"- Valor Dif. ICMS: Valor antigo: {acordoCorpInsumosAlteradoInfo.ValorDifICMS_aci}.    Novo valor: {insumosAcordoAlteradoInfo.ValorDifICMS_aci}.")
                End If

            End If

            ' The heading is added only when at least one field line exists, so the caller gets an
            ' empty string rather than a heading with no lines.
            If Not String.IsNullOrWhiteSpace(comentario.ToString()) Then
                comentarioCompleto.AppendLine($"O(s) seguinte(s) campo(s) do insumo {insumosAcordoAlteradoInfo.CodIns_aci} - {gerenciadorInsumos.BuscarDescrInsumosGeral(insumosAcordoAlteradoInfo.CodIns_aci)} do acordo corporativo foi alterado.")
                comentarioCompleto.AppendLine(comentario.ToString())
            End If

            Return comentarioCompleto.ToString()
        Catch erro As Exception
            Throw erro
        End Try
    End Function
    'QUANDO UTILIZAR VERIFICAR SE O USO ESTA IGUAL EM: UAU6CompWeb1\Controllers\Suprimentos\AcordoCorporativoController.vb
    Public Function MontarDadosServicosAlteradosAcordoCorporativo(servicosAcordoAlteradoInfo As AcordoCorporativoServicosInfo) As String

        ' Service counterpart of the material audit text. It uses the same fields and rules
        ' without the tax fields, and the description is looked up through GerComposicoes.
        Dim acordoCorpServicosAlterado As New AcordoCorporativoServicos
        Dim acordoCorpServicosAlteradoInfo As New AcordoCorporativoServicosInfo
        Dim gerenciadorComposicoes As New GerComposicoes
        Dim comentario As New StringBuilder
        Dim comentarioCompleto As New StringBuilder

        Try
            acordoCorpServicosAlterado = ConsultarServicoAcordoCorporativoPorCodServico(servicosAcordoAlteradoInfo.NumAc_acs, servicosAcordoAlteradoInfo.CodServ_acs, servicosAcordoAlteradoInfo.TipoFrete_acs)

            If acordoCorpServicosAlterado.RowCount > 0 Then
                acordoCorpServicosAlteradoInfo = acordoCorpServicosAlterado.GetInfoData()

                'Unidade
                If Trim(acordoCorpServicosAlteradoInfo.Unid_acs) <> Trim(servicosAcordoAlteradoInfo.Unid_acs) Then
                    comentario.AppendLine($"- Unidade: Valor antigo: {acordoCorpServicosAlteradoInfo.Unid_acs}.   Novo valor: {servicosAcordoAlteradoInfo.Unid_acs}.")
                End If

                'Qtde Mínima
                If acordoCorpServicosAlteradoInfo.QtdeMinima_acs <> servicosAcordoAlteradoInfo.QtdeMinima_acs Then
                    comentario.AppendLine($"- Quantidade mínima: Valor antigo: {FormatNumber(acordoCorpServicosAlteradoInfo.QtdeMinima_acs, 2)}.   Novo valor: {FormatNumber(servicosAcordoAlteradoInfo.QtdeMinima_acs, 2)}.")
                End If

                'Múltiplo
                Dim multiplo As Double
                ' A null stored multiple counts as 0, as in the material version.
                If Not acordoCorpServicosAlteradoInfo.IsColumnNull("Multiplo_acs") Then
                    multiplo = acordoCorpServicosAlteradoInfo.Multiplo_acs
                End If

                If multiplo <> servicosAcordoAlteradoInfo.Multiplo_acs Then
                    comentario.AppendLine($"- Múltiplo: Valor antigo: {FormatNumber(multiplo, 2)}.   Novo valor: {FormatNumber(servicosAcordoAlteradoInfo.Multiplo_acs, 2)}.")
                End If

                'Preço
                If acordoCorpServicosAlteradoInfo.Preco_acs <> servicosAcordoAlteradoInfo.Preco_acs Then
                    comentario.AppendLine($"- Preço: Valor antigo: {FormatNumber(acordoCorpServicosAlteradoInfo.Preco_acs, 2)}.   Novo valor: {FormatNumber(servicosAcordoAlteradoInfo.Preco_acs, 2)}.")
                End If

                'Dias para entrega
                If acordoCorpServicosAlteradoInfo.DiasEntrega_acs <> servicosAcordoAlteradoInfo.DiasEntrega_acs Then
                    comentario.AppendLine($"- Dias para entrega: Valor antigo: {acordoCorpServicosAlteradoInfo.DiasEntrega_acs}.   Novo valor: {servicosAcordoAlteradoInfo.DiasEntrega_acs}.")
                End If

                'Tipo de frete
                If acordoCorpServicosAlteradoInfo.TipoFrete_acs <> servicosAcordoAlteradoInfo.TipoFrete_acs Then
                    comentario.AppendLine($"- Tipo frete: Valor antigo: {acordoCorpServicosAlteradoInfo.TipoFrete_acs} - {If(acordoCorpServicosAlteradoInfo.TipoFrete_acs = 0, "CIF", "FOB")}.   Novo valor: {servicosAcordoAlteradoInfo.TipoFrete_acs} - {If(servicosAcordoAlteradoInfo.TipoFrete_acs = 0, "CIF", "FOB")}.")
                End If

                'Observação
                If Trim(acordoCorpServicosAlteradoInfo.Observacao_acs) <> Trim(servicosAcordoAlteradoInfo.Observacao_acs) Then
                    comentario.AppendLine($"- Observação: Valor antigo: {acordoCorpServicosAlteradoInfo.Observacao_acs}.    Novo valor: {servicosAcordoAlteradoInfo.Observacao_acs}.")
                End If

            End If

            If Not String.IsNullOrWhiteSpace(comentario.ToString()) Then
                comentarioCompleto.AppendLine($"O(s) seguinte(s) campo(s) do serviço {servicosAcordoAlteradoInfo.CodServ_acs} - {gerenciadorComposicoes.BuscarDescrComposicoes(servicosAcordoAlteradoInfo.CodServ_acs)} do acordo corporativo foi alterado.")
                comentarioCompleto.AppendLine(comentario.ToString())
            End If

            Return comentarioCompleto.ToString()
        Catch erro As Exception
            Throw erro
        End Try
    End Function

    ''' <summary>
    ''' Writes an Excel template with four sheets to the given path and returns the outcome reported
    ''' by ArquivoExcel.
    ''' </summary>
    Public Function GerarModeloExcelAcordoCorporativo(path As String) As ResultadoExecucao
        Try
            Dim descricoesColunas As New List(Of String)
            Dim tabelas As String
            Dim colunas As String
            Dim arquivo As New Comp.Utilitarios.Excel.ArquivoExcel

            ' Sheet names are separated by |. The column string below uses the same | split, in
            ' the same sheet order, with commas between the columns of one sheet.
            tabelas = "Acordo|InsumosAcordo|ServicosAcordo|ObrasExcluidasAcordo"

            ' The four column groups hold 15, 16, 9 and 3 columns, 43 in all. This matches the 43
            ' descriptions added below in the same order, so adding or moving a column means
            ' adding or moving its description at the same position.
            colunas = New StringBuilder().Append("IdChave, Fornecedor, Objeto, DataInicial, DataFinal, UfEntrega, ValorMinimoCIF, ValorMinimoFOB, DiasPagto, Contato, Email, CodigoServicoFrete, ControlarEstoque, AcompanharEntrega, TipoAcordo").
                                                 Append("|IdChave, CodigoItem, Unidade, QtdeMinima, Multiplo, Preco, DiasEntrega, TipoFrete, Observacao, UsarComoPrecoMeta, PorcIPI, ValorIPI, PorcICMS, ValorICMS, PorcDifICMS, ValorDifICMS").
                                                 Append("|IdChave, CodigoItem, Unidade, QtdeMinima, Multiplo, Preco, DiasEntrega, TipoFrete, Observacao").
                                                 Append("|IdChave, CodEmpresa, CodObra").ToString()

            ' Descriptions for the Acordo sheet, one per column from IdChave to TipoAcordo.
            descricoesColunas.Add("Identificador numérico do acordo corporativo.")
            descricoesColunas.Add("Código do fornecedor.")
            descricoesColunas.Add("Descrição das informações principais do acordo (objeto).")
            descricoesColunas.Add("Data inicial do período do acordo corporativo (dd/mm/aaaa).")
            descricoesColunas.Add("Data final do período do acordo corporativo (dd/mm/aaaa).")
            descricoesColunas.Add("Código UF para entrega.")
            descricoesColunas.Add("Valor mínimo CIF (por conta do vendedor).")
            descricoesColunas.Add("Valor mínimo FOB (por conta do comprador).")
            descricoesColunas.Add("Quantidade de dias para pagamento após a entrega.")
            descricoesColunas.Add("Contato do fornecedor. Exemplo: Telefone, e-mail, nome, etc.")
            descricoesColunas.Add("E-mail do fornecedor.")
            descricoesColunas.Add("Código do serviço para geração do pedido de frete.")
            descricoesColunas.Add("Se deseja controlar estoque dos insumos do processo de pagamento. Sendo 0 (Não) ou 1 (Sim).")
            descricoesColunas.Add("Se deseja acompanhar entrega dos insumos do processo de pagamento. Sendo 0 (Não) ou 1 (Sim).")
            descricoesColunas.Add("Tipo do acordo corporativo. Sendo 0 (Material), 1 (Serviço) ou 2 (Misto).")

            ' Descriptions for the material-items sheet. Its target-price and tax columns have no
            ' counterpart in the services sheet.
            descricoesColunas.Add("Identificador numérico do acordo corporativo (deve ser o mesmo usado na planilha 'Acordo'.")
            descricoesColunas.Add("Código do item (insumo).")
            descricoesColunas.Add("Unidade do item.")
            descricoesColunas.Add("Quantidade mínima do item. Deve ser múltipla do valor múltiplo informado.")
            descricoesColunas.Add("Múltiplo: A quantidade mínima deve ser múltipla do valor múltiplo informado.")
            descricoesColunas.Add("Preço do item.")
            descricoesColunas.Add("Quantidade de dias para a entrega.")
            descricoesColunas.Add("Tipo de frete. Sendo 0 (CIF) ou 1 (FOB).")
            descricoesColunas.Add("Observação do item.")
            descricoesColunas.Add("Se irá usar como preço meta. Sendo 0 (Não) ou 1 (Sim).")
            descricoesColunas.Add("Porcentagem do IPI. O valor deve ser menor que 100%.")
            descricoesColunas.Add("Valor do IPI.")
            descricoesColunas.Add("Porcentagem do ICMS. O valor deve ser menor que 100%.")
            descricoesColunas.Add("Valor do ICMS.")
            descricoesColunas.Add("Porcentagem do diferencial do ICMS. O valor deve ser menor que 100%.")
            descricoesColunas.Add("Valor do diferencial do ICMS.")

            ' Descriptions for the services sheet, which has the first nine material columns
            ' without the target-price and tax columns.
            descricoesColunas.Add("Identificador numérico do acordo corporativo (deve ser o mesmo usado na planilha 'Acordo'.")
            descricoesColunas.Add("Código do item (serviço).")
            descricoesColunas.Add("Unidade do item.")
            descricoesColunas.Add("Qtde mín. do item: A quantidade mínima deve ser múltipla do valor múltiplo informado.")
            descricoesColunas.Add("Múltiplo: A quantidade mínima deve ser múltipla do valor múltiplo informado.")
            descricoesColunas.Add("Preço do item.")
            descricoesColunas.Add("Quantidade de dias para a entrega.")
            descricoesColunas.Add("Tipo de frete. Sendo 0 (CIF) ou 1 (FOB).")
            descricoesColunas.Add("Observação do item.")

            ' Descriptions for the excluded-works sheet: the agreement id, the company and the
            ' work.
            descricoesColunas.Add("Identificador numérico do acordo corporativo (deve ser o mesmo usado na planilha 'Acordo').")
            descricoesColunas.Add("Código da empresa que não irá participar do acordo.")
            descricoesColunas.Add("Código da obra que não irá participar do acordo.")

            Return arquivo.GerarModeloSemDependenciaExcel(path, tabelas, colunas, descricoesColunas)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Key of an item row already validated during an Excel import: the sheet's agreement id, the
    ''' item code and the freight type. The same item can therefore appear once per freight type in
    ''' one agreement.
    ''' </summary>
    Private Class ItemRepetido
        Public Property idChave As Integer
        Public Property codItem As String
        Public Property tipoFrete As Integer
    End Class

    ''' <summary>
    ''' Key of an excluded-work row already validated: the sheet's agreement id, the company code
    ''' and the work code.
    ''' </summary>
    Private Class ObraRepetida
        Public Property idChave As Integer
        Public Property codEmpresa As Integer
        Public Property codObra As String
    End Class

    'Itens de insumos ou serviços que já foram validados durante a importação do arquivo
    Dim listaItensRepetidos As New List(Of ItemRepetido)
    ''' <summary>
    ''' Both lists belong to the instance and nothing here clears them, so duplicates are detected
    ''' across everything validated through the same instance.
    ''' </summary>
    Dim listaObrasRepetidas As New List(Of ObraRepetida)


    ''' <summary>
    ''' One approved row of a reference price list. It carries both the item values and the
    ''' list-level agreement values, which are copied onto every row. GerarAcordoCorporativoPorLista
    ''' groups these rows by FornecedorOrigem and takes the agreement-level fields of each group
    ''' from its first row.
    ''' </summary>
    Public Class ItemParaAcordo
        Public Property FornecedorOrigem As Integer
        Public Property CodigoInsumo As String
        Public Property Preco As Double
        Public Property DiasEntrega As Integer
        Public Property QtdeMinima As Double
        Public Property TipoFrete As Byte
        Public Property Observacao As String
        Public Property Unidade As String
        Public Property Multiplo As Double
        Public Property DataInicio As DateTime
        Public Property DataTermino As DateTime
        Public Property ValorMinPedCIF As Double
        Public Property Contato As String
        Public Property Email As String
        Public Property ValorMinPedFOB As Double
        Public Property UFEntrega As String
        Public Property DiasPagamento As Integer
        Public Property RegraDiaspgto As Byte
        Public Property CodServFrete As String
        Public Property ControlaEst As Byte
        Public Property AcompanhaEntrega As Byte
        Public Property Objeto As String
        Public Property PorcIPI As Double
        Public Property ValorIPI As Double
        Public Property PorcICMS As Double
        Public Property ValorICMS As Double
        Public Property PorcDifICMS As Double
        Public Property ValorDifICMS As Double
        Public Property ControlaPrecoMeta As Boolean
    End Class

    ''' <summary>
    ''' True when a key with the same agreement id, code and freight type has already been added.
    ''' Callers pair this with AdicionarItemRepetidosValidacaoExcel to flag a repeated row.
    ''' </summary>
    Public Function ExisteItemNaListaRepetido(idChave As Integer, codItem As String, tipoFrete As Integer) As Boolean
        Return listaItensRepetidos.FindIndex(Function(x)
                                                 Return x.codItem = codItem And
                                                        x.idChave = idChave And
                                                        x.tipoFrete = tipoFrete
                                             End Function) > -1
    End Function

    ''' <summary>
    ''' Appends without checking, so callers test ExisteItemNaListaRepetido first to keep one entry
    ''' per key.
    ''' </summary>
    Public Sub AdicionarItemRepetidosValidacaoExcel(idChave As Integer, codItem As String, tipoFrete As Integer)
        Dim novoItem As New ItemRepetido

        novoItem.idChave = idChave
        novoItem.codItem = codItem
        novoItem.tipoFrete = tipoFrete

        listaItensRepetidos.Add(novoItem)
    End Sub

    ''' <summary>
    ''' Same test for excluded works, on agreement id, company code and work code.
    ''' </summary>
    Public Function ExisteAObraNaListaRepetido(idChave As Integer, codEmpresa As Integer, codObra As String) As Boolean
        Return listaObrasRepetidas.FindIndex(Function(x)
                                                 Return x.idChave = idChave And
                                                        x.codEmpresa = codEmpresa And
                                                        x.codObra = codObra
                                             End Function) > -1
    End Function

    ''' <summary>
    ''' Appends without checking; it is paired with ExisteAObraNaListaRepetido.
    ''' </summary>
    Public Sub AdicionarObrasRepetidosValidacaoExcel(idChave As Integer, codEmpresa As Integer, codObra As String)
        Dim novaObra As New ObraRepetida

        novaObra.idChave = idChave
        novaObra.codEmpresa = codEmpresa
        novaObra.codObra = codObra

        listaObrasRepetidas.Add(novaObra)
    End Sub

    ''' <summary>
    ''' Generates agreements from a reference price list. It loads the approved rows, makes one
    ''' agreement per supplier with its material items, and optionally updates target prices. It
    ''' then copies the list's excluded works, links each agreement to the list with a comment, and
    ''' sets the list status. The writes sit between BeginTransaction and CommitTransaction. An
    ''' empty list or any exception rolls back. The result message lists the generated agreement
    ''' numbers.
    ''' </summary>
    Public Function GerarAcordoCorporativoPorLista(numeroLista As Integer) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao

        Dim gerListaPreco As New GerListaPrecoReferencia
        Dim listaPreco As New ListaPrecoReferencia
        Dim obrasExcluidasLista As New ListaPrecoReferenciaObrasExcluidas
        Dim listaPrecoReferFim As New ListaPrecoReferencia
        Dim acordoCorpObrasExcluidasColc As AcordoCorporativoObrasExcluidas
        Dim acordoCorpObrasExcluidasLinha As New AcordoCorporativoObrasExcluidasInfo
        Dim acordoListaPreco As New AcordoListaPrecoReferencia
        Dim acordoListaPrecoInfo As New AcordoListaPrecoReferenciaInfo
        Dim acordoInfo As New AcordoCorporativoInfo
        Dim acordoCorp As New AcordoCorporativo
        Dim insumoAcordoInfo As New AcordoCorporativoInsumosInfo
        Dim insumosAcordo As AcordoCorporativoInsumos

        Dim itemsParaAcordo As List(Of ItemParaAcordo)
        Dim itemsAgrupadosPorFornecedor As List(Of IGrouping(Of Integer, ItemParaAcordo))
        Dim NumAcordoGerado As Integer
        Dim quantidadeGerados As Integer
        Dim MensagemAcordos As String = ""
        ' Begin, commit and rollback are all called on this one manager, taken from the current
        ' thread. The empty-list path and the Catch both roll back.
        Dim tran As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim DescricaoAcordo As String
        Dim definicoesComentarioAcordo As String

        Try
            resultado.Sucesso = False
            ' The list header is read before the transaction begins. It supplies the target-price
            ' flag, number and description used for each group, and it is the object whose status
            ' is changed at the end.
            listaPreco = gerListaPreco.ConsultarListaPrecoReferenciaPorChave(numeroLista)

            tran.BeginTransaction()

            ' Each approved row becomes an ItemParaAcordo. Nullable columns fall back to 0, to an
            ' empty string, or to Nothing for the freight service code. Supplier, item code,
            ' price, unit, dates, UF, payment days and object are assigned directly.
            itemsParaAcordo = (From item In gerListaPreco.ConsultarItensAprovadosPorFornecedorListaPrecoReferencia(numeroLista).GetDataSet.Tables(0)
                               Select New ItemParaAcordo With {
                                   .FornecedorOrigem = item("FornecOrigem_ilpr"),
                                   .CodigoInsumo = item("CodIns_ilprf"),
                                   .Preco = item("Preco_ilpr"),
                                   .DiasEntrega = If(IsDBNull(item("DiasEntrega_ilprf")), 0, item("DiasEntrega_ilprf")),
                                   .QtdeMinima = If(IsDBNull(item("QtdeMinima_ilprf")), 0, item("QtdeMinima_ilprf")),
                                   .TipoFrete = If(IsDBNull(item("TipoFrete_ilprf")), 0, item("TipoFrete_ilprf")),
                                   .Observacao = If(IsDBNull(item("Observacao_ilprf")), "", item("Observacao_ilprf")),
                                   .Unidade = item("Unidade_ilpr"),
                                   .Multiplo = If(IsDBNull(item("Multiplo_ilprf")), 0, item("Multiplo_ilprf")),
                                   .DataInicio = item("Datainicio_lprf"),
                                   .DataTermino = item("DataTermino_lprf"),
                                   .ValorMinPedCIF = If(IsDBNull(item("ValorMinPedCIF_lprf")), 0, item("ValorMinPedCIF_lprf")),
                                   .Contato = If(IsDBNull(item("Contato_lprf")), "", item("Contato_lprf")),
                                   .Email = If(IsDBNull(item("Email_lprf")), "", item("Email_lprf")),
                                   .ValorMinPedFOB = If(IsDBNull(item("ValorMinPedFOB_lprf")), 0, item("ValorMinPedFOB_lprf")),
                                   .UFEntrega = item("UFEntrega_lpr"),
                                   .DiasPagamento = item("DiasPagamento_lpr"),
                                   .RegraDiaspgto = If(IsDBNull(item("RegraDiasPgto_lpr")), 0, item("RegraDiasPgto_lpr")),
                                   .CodServFrete = If(IsDBNull(item("CodServFrete_lpr")), Nothing, item("CodServFrete_lpr")),
                                   .ControlaEst = If(IsDBNull(item("ControlaEst_lpr")), 0, item("ControlaEst_lpr")),
                                   .AcompanhaEntrega = If(IsDBNull(item("AcompEntrega_lpr")), 0, item("AcompEntrega_lpr")),
                                   .Objeto = item("Objeto_lpr"),
                                   .PorcIPI = If(IsDBNull(item("PorcIPI_ilprf")), 0, item("PorcIPI_ilprf")),
                                   .ValorIPI = If(IsDBNull(item("ValorIPI_ilprf")), 0, item("ValorIPI_ilprf")),
                                   .PorcICMS = If(IsDBNull(item("PorcICMS_ilprf")), 0, item("PorcICMS_ilprf")),
                                   .ValorICMS = If(IsDBNull(item("ValorICMS_ilprf")), 0, item("ValorICMS_ilprf")),
                                   .PorcDifICMS = If(IsDBNull(item("PorcDifICMS_ilprf")), 0, item("PorcDifICMS_ilprf")),
                                   .ValorDifICMS = If(IsDBNull(item("ValorDifICMS_ilprf")), 0, item("ValorDifICMS_ilprf")),
                                   .ControlaPrecoMeta = If(IsDBNull(item("ControlaPrecoMeta_Ins")), 0, item("ControlaPrecoMeta_Ins"))}).ToList()

            ' No approved rows: Sucesso stays False, two messages explain why, and the transaction
            ' is rolled back before returning.
            If itemsParaAcordo.Count = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem($"Lista de preço referência: {numeroLista}")
                resultado.AddMensagem("A lista não contém itens aptos para a geração do acordo corporativo. Verifique se os itens estão com quantidade ou preço zerados.")
                tran.RollbackTransaction()
                Return resultado
            End If

            ' One agreement is made per supplier. Example: rows from suppliers 10, 10 and 25 give
            ' two groups and two agreements, the first with two items.
            itemsAgrupadosPorFornecedor = itemsParaAcordo.GroupBy(Function(item) item.FornecedorOrigem).ToList()

            For Each grupo In itemsAgrupadosPorFornecedor

                ' acordoInfo is one object reused for every group, so each field is set again on
                ' each pass. The agreement-level values come from the group's first row.
                acordoInfo.CodForn_ac = grupo.First().FornecedorOrigem
                acordoInfo.DataInicio_ac = grupo.First().DataInicio
                acordoInfo.DataTermino_ac = grupo.First().DataTermino
                acordoInfo.UFEntrega_ac = grupo.First().UFEntrega
                acordoInfo.ValorMinPedCIF_ac = grupo.First().ValorMinPedCIF
                acordoInfo.DiasPagamento_ac = grupo.First().DiasPagamento
                acordoInfo.RegraDiasPgto_ac = grupo.First().RegraDiaspgto
                acordoInfo.Contato_ac = grupo.First().Contato
                acordoInfo.Email_ac = grupo.First().Email
                ' Each generated agreement starts with AtInat_ac 0 and Confirmado_ac 0. The
                ' listing by delivery UF returns only agreements with Confirmado_ac = 1, so new
                ' agreements do not appear there.
                acordoInfo.AtInat_ac = 0
                acordoInfo.UsrCad_ac = UAUInfra.ContextoSeguranca.UsuarioUAU
                acordoInfo.DataCad_ac = Date.Now
                acordoInfo.Confirmado_ac = 0
                acordoInfo.CodServFrete_ac = grupo.First().CodServFrete
                acordoInfo.ControlaEst_ac = grupo.First().ControlaEst
                acordoInfo.AcompEntrega_ac = grupo.First().AcompanhaEntrega
                acordoInfo.ValorMinPedFOB_ac = grupo.First().ValorMinPedFOB
                acordoInfo.Objeto_ac = grupo.First().Objeto

                DescricaoAcordo = grupo.First().Objeto

                acordoCorp.Inserir(acordoInfo)

                ' The number read from acordoInfo right after Inserir becomes the key for this
                ' agreement's items, excluded works, list link and comment.
                NumAcordoGerado = acordoInfo.Num_ac

                ' Numbers are collected as "n, " and the trailing separator is cut at the end.
                ' Example: "101, 102, " trims to a length of 9, and its first 8 characters, "101,
                ' 102", are shown.
                MensagemAcordos &= String.Format("{0}, ", NumAcordoGerado)

                quantidadeGerados += 1

                insumosAcordo = New AcordoCorporativoInsumos

                ' One info object is reused for every item, and the fields listed below are set
                ' again before each Inserir.
                For Each item In grupo
                    insumoAcordoInfo.NumAc_aci = NumAcordoGerado
                    insumoAcordoInfo.CodIns_aci = item.CodigoInsumo
                    insumoAcordoInfo.Preco_aci = item.Preco
                    insumoAcordoInfo.DiasEntrega_aci = item.DiasEntrega
                    insumoAcordoInfo.QtdeMinima_aci = item.QtdeMinima
                    insumoAcordoInfo.TipoFrete_aci = item.TipoFrete
                    insumoAcordoInfo.Observacao_aci = item.Observacao
                    insumoAcordoInfo.Unid_aci = item.Unidade
                    insumoAcordoInfo.Multiplo_aci = item.Multiplo
                    insumoAcordoInfo.PorcIPI_aci = item.PorcIPI
                    insumoAcordoInfo.ValorIPI_aci = item.ValorIPI
                    insumoAcordoInfo.PorcICMS_aci = item.PorcICMS
                    insumoAcordoInfo.ValorICMS_aci = item.ValorICMS
                    insumoAcordoInfo.PorcDifICMS_aci = item.PorcDifICMS
                    insumoAcordoInfo.ValorDifICMS_aci = item.ValorDifICMS

                    insumosAcordo.Inserir(insumoAcordoInfo)
                Next

                ' Target prices are updated only when the list's AtualizarPrecoMeta_lpr is 1, and
                ' only for the items of this supplier group.
                If listaPreco.AtualizarPrecoMeta_lpr = 1 Then
                    AtualizarPrecoMetaInsumosGeral(grupo.ToList(), listaPreco.NumLista_lpr, listaPreco.Descricao_lpr, NumAcordoGerado, grupo.First().Objeto, UAUInfra.ContextoSeguranca.UsuarioUAU)
                End If

                'Obras Excluidas
                obrasExcluidasLista = gerListaPreco.ConsultaObrasExcluidasListaPreco(numeroLista)
                ' The list's excluded works are queried again for each group and copied into a
                ' fresh collection. Each agreement therefore gets its own copy of every exclusion,
                ' saved in one Save call.
                acordoCorpObrasExcluidasColc = New AcordoCorporativoObrasExcluidas

                For Each item As DataRow In obrasExcluidasLista.GetDataSet.Tables(0).Rows
                    acordoCorpObrasExcluidasLinha.NumAc_acoe = NumAcordoGerado
                    acordoCorpObrasExcluidasLinha.Obra_acoe = item("Obra_lproe")
                    acordoCorpObrasExcluidasLinha.Empresa_acoe = item("Empresa_lproe")
                    acordoCorpObrasExcluidasLinha.DataCad_acoe = Date.Now
                    acordoCorpObrasExcluidasLinha.UsrCad_acoe = UAUInfra.ContextoSeguranca.UsuarioUAU
                    acordoCorpObrasExcluidasColc.AddNew(acordoCorpObrasExcluidasLinha)
                Next

                acordoCorpObrasExcluidasColc.Save()

                ' Salvar relação da lista com o acordo
                acordoListaPrecoInfo.NumAc_aclpr = acordoInfo.Num_ac
                acordoListaPrecoInfo.NumLista_aclpr = numeroLista
                ' ExcluirVinculoListaPrecoComAcordoExcluido later reads this link to find the list
                ' of a deleted agreement.
                acordoListaPreco.Insert(acordoListaPrecoInfo)

                definicoesComentarioAcordo = $"Acordo corporativo gerado a partir da lista de preço referência '{numeroLista} - {DescricaoAcordo}'."

                ' Each agreement gets a comment naming the list number and the object of the
                ' group's first row.
                GravarComentarioAlteracaoAcordoCorporativo(NumAcordoGerado, definicoesComentarioAcordo, UAUInfra.ContextoSeguranca.UsuarioUAU)
            Next

            ' This runs only after every group has succeeded. The list's Status_lpr is set to 3
            ' and saved through a separate entity inside the same transaction.
            listaPreco.Status_lpr = 3
            listaPrecoReferFim.Alter(listaPreco.GetInfoData)

            tran.CommitTransaction()

            resultado.Sucesso = True
            resultado.AddMensagem($"Lista de preço referência: {numeroLista}")
            ' The label is plural when more than one agreement was generated.
            resultado.AddMensagem($"{If(quantidadeGerados > 1, "Acordos corporativos", "Acordo corporativo")}: {MensagemAcordos.Substring(0, Trim(MensagemAcordos).Length - 1)}" & vbCrLf & vbCrLf)
            Return resultado
        Catch
            ' Any failure rolls back every agreement generated so far before the exception is
            ' rethrown.
            tran.RollbackTransaction()
            resultado.Mensagem = "Lista de preço referência: " & numeroLista
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Brings target prices in line with the items of one supplier group. For each item, it queues
    ''' an update setting ControlaPrecoMeta_Ins to 1 when the item did not have it. It then updates
    ''' or inserts the target price matched on item, supplier, unit and UF, and queues an item
    ''' comment describing what changed. All queued commands run together at the end.
    ''' </summary>
    Private Sub AtualizarPrecoMetaInsumosGeral(itensParaAcordo As List(Of ItemParaAcordo), numLista As Integer, descLista As String, numAcordo As Integer, objetoAcordo As String, usuario As String)

        Dim listaPrecoMeta As List(Of PrecoMetaInfo)
        Dim gerenciadorAnexo As New GerAnexo
        Dim textoComentario As New StringBuilder
        Dim indexPrecoMeta As Integer
        Dim chaveComentario As String
        Dim gerenciadorInsumos As New GerInsumosGeral
        Dim comandosSQL As New ComandosSQLNoQuery
        Dim atualizarPrecoMeta As Boolean

        Try
            _comandosSQL = New ComandosSQLNoQuery
            ' The existing target prices for every item of the group are loaded in one query, so
            ' each item is matched in memory rather than with its own query.
            listaPrecoMeta = MontarListaPrecoMetaInsumos(itensParaAcordo)

            Dim gerenciadorPessoas As New GerPessoas
            ' The supplier name is read once, from the first item, since every item in a group
            ' shares FornecedorOrigem.
            Dim nomeFornecedor As String = gerenciadorPessoas.ConsultarDescricaoPessoa(itensParaAcordo.First.FornecedorOrigem)

            For Each item In itensParaAcordo
                textoComentario.Clear()
                atualizarPrecoMeta = False

                'Adiciona SQL para atualizar a propriedade 'Controla Preço Meta = 1'.
                If Not item.ControlaPrecoMeta Then
                    comandosSQL.AdicionarComando($"UPDATE InsumosGeral SET ControlaPrecoMeta_Ins = 1 WHERE Cod_ins = '{EscaparAspas(item.CodigoInsumo)}'")
                    textoComentario.AppendLine("Campo alterado: Controla preço meta")
                    textoComentario.AppendLine("Valor anterior: 0 - Não")
                    textoComentario.AppendLine("Valor atual: 1 - Sim")
                    textoComentario.AppendLine(" ")
                End If

                ' The match uses all four keys: item code and unit as text, supplier as a number,
                ' and UF against DescUf_PrecoMeta.
                indexPrecoMeta = listaPrecoMeta.FindIndex(Function(itemPrecoMeta)
                                                              Return itemPrecoMeta.Insumo_PrecoMeta = item.CodigoInsumo And
                                                              itemPrecoMeta.CodPes_PrecoMeta = item.FornecedorOrigem And
                                                              itemPrecoMeta.Unid_PrecoMeta = item.Unidade And
                                                              itemPrecoMeta.DescUf_PrecoMeta = item.UFEntrega
                                                          End Function)

                'Se o preço meta para o item com o mesmo insumo, fornecedor, unidade origem e Uf destino não existir, então cadastra o preço meta.
                If indexPrecoMeta <> -1 Then
                    'Se já existe um preço meta então atualiza ele
                    If Dec(listaPrecoMeta(indexPrecoMeta).PrecoMeta_PrecoMeta) <> Dec(item.Preco) Or
                    listaPrecoMeta(indexPrecoMeta).DataInicio_PrecoMeta.ToString("dd/MM/yyyy") <> item.DataInicio.ToString("dd/MM/yyyy") Or
                    listaPrecoMeta(indexPrecoMeta).DataTermino_PrecoMeta.ToString("dd/MM/yyyy") <> item.DataTermino.ToString("dd/MM/yyyy") Then

                        ' Prices are compared as Decimal and dates as dd/MM/yyyy text, so a
                        ' time-of-day difference alone does not trigger an update. Example: a
                        ' stored start at 14:00 on the same day as the item's start counts as
                        ' equal.
                        comandosSQL.AdicionarComando(MontarSqlUpdatePrecoMeta(listaPrecoMeta(indexPrecoMeta).Num_PrecoMeta, item.Preco, item.DataInicio, item.DataTermino))

                        textoComentario.AppendLine("Atualização do preço meta")
                        atualizarPrecoMeta = True
                    End If
                Else
                    ' No match means there is no target price for that item, supplier, unit and
                    ' UF, so one is inserted with this item's price and period.
                    comandosSQL.AdicionarComando(MontarSqlInsertPrecoMeta(item, UAUInfra.ContextoSeguranca.UsuarioUAU))

                    textoComentario.AppendLine("Cadastro do preço meta")
                    atualizarPrecoMeta = True
                End If

                If atualizarPrecoMeta Then

                    textoComentario.AppendLine("Dados preço meta:")
                    textoComentario.AppendLine($"Fornecedor: {item.FornecedorOrigem} - {nomeFornecedor}")
                    textoComentario.AppendLine($"Unidade: {item.Unidade}")
                    textoComentario.AppendLine($"UF: {item.UFEntrega}")
                    textoComentario.AppendLine(" ")

                End If

                ' The text is empty only when neither the flag nor the target price changed. Such
                ' items get no comment and no anexo update.
                If Not String.IsNullOrEmpty(textoComentario.ToString()) Then

                    textoComentario.AppendLine("Local da alteração : Geração do acordo corp. através da lista de preço referência")
                    textoComentario.AppendLine($"Lista de preço: {numLista}")
                    textoComentario.AppendLine($"Descrição: {descLista}")
                    textoComentario.AppendLine($"Número acordo: {numAcordo}")
                    textoComentario.AppendLine($"Objeto: {objetoAcordo}")

                    ' The comment is stored on the item, under "Insumo " plus its code, with the
                    ' list, agreement and object appended. The item's anexo column is updated in
                    ' the same batch.
                    chaveComentario = $"Insumo {item.CodigoInsumo}"

                    comandosSQL.AdicionarComando(gerenciadorAnexo.GerarSqlInserirComentario(usuario, 0, GerAnexo.TipoComentario.Comentario, chaveComentario, textoComentario.ToString()))
                    comandosSQL.AdicionarComando(gerenciadorInsumos.MontarUpdateAtualizaAnexosInsumoGeral(item.CodigoInsumo))
                End If
            Next

            ' Commands run in the order they were queued: for each item in turn, its flag update,
            ' its target-price write and its comment.
            comandosSQL.ExecutarComandos("PrecoMeta", True)
        Catch
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Builds the update for one target price. Str formats the price with a dot as decimal
    ''' separator whatever the culture, and with a leading space for non-negative values; for
    ''' example, Str(12.5) gives " 12.5".
    ''' </summary>
    Private Function MontarSqlUpdatePrecoMeta(numPrecoMeta As Integer, preco As Double, dataInicio As Date, dataTermino As Date) As String
        Try
            Return $"UPDATE PrecoMeta
                       SET DataInicio_PrecoMeta = {FormatarDataBD(dataInicio)},
                           DataTermino_PrecoMeta = {FormatarDataBD(dataTermino)},
                           PrecoMeta_PrecoMeta = {Str(preco)} 
                     WHERE Num_PrecoMeta = {numPrecoMeta} "

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts a target price from one item. Unit, UF, item code, supplier, dates and price come
    ''' from the item. The user name is escaped, DataAlt uses the database server time, and the
    ''' remaining columns take the literal values shown.
    ''' </summary>
    Private Function MontarSqlInsertPrecoMeta(dadosItem As ItemParaAcordo, usuario As String) As String

        Try
            Return $" INSERT INTO PrecoMeta (Unid_PrecoMeta,
                                            CodNacao_PrecoMeta,
                                            DescUf_PrecoMeta,
                                            DataInicio_PrecoMeta,
                                            DataTermino_PrecoMeta,
                                            Tipo_PrecoMeta,
                                            TipoItemProc_PrecoMeta,
                                            Insumo_PrecoMeta,
                                            CodPes_PrecoMeta,
                                            PrecoMeta_PrecoMeta,
                                            UsrAlt_PrecoMeta,
                                            DataAlt_PrecoMeta,
                                            TornarAutomatico_PrecoMeta,
                                            TipoPM_PrecoMeta,
                                            PrecoMetaFOB_PrecoMeta,
                                            Origem_PrecoMeta,
                                            DescrOrigem_PrecoMeta
                                        )
                                        VALUES (
    
                                            '{EscaparAspas(dadosItem.Unidade)}',
                                            'BRA',
                                            '{EscaparAspas(dadosItem.UFEntrega)}',
                                            {FormatarDataBD(dadosItem.DataInicio)},
                                            {FormatarDataBD(dadosItem.DataTermino)},
                                            1,
                                            0,
                                            '{EscaparAspas(dadosItem.CodigoInsumo)}',
                                            {dadosItem.FornecedorOrigem},
                                            {Str(dadosItem.Preco)},
                                            '{EscaparAspas(usuario)}',
                                            GETDATE(),
                                            0,
                                            0,
                                            0,
                                            6,
                                            'Origem do preço: Geração do acordo através da lista de preço referência'
                                        )"
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a SQL string literal. Example: CAIXA D'ÁGUA
    ''' becomes CAIXA D''ÁGUA. Nothing is returned unchanged, and when interpolated it yields an
    ''' empty string.
    ''' </summary>
    Private Function EscaparAspas(valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into quoted SQL values for an IN clause. Each part is trimmed.
    ''' A part already wrapped in single quotes is unwrapped and its doubled quotes undone, and then
    ''' every part is escaped and quoted exactly once. Example: 12, '15', 'D''Água' becomes
    ''' '12','15','D''Água'. An empty part yields '', and a comma inside a value splits it. Both
    ''' callers check for empty input before calling this.
    ''' </summary>
    Private Function MontarListaValoresIn(valores As String) As String
        Dim itens = valores.Split(","c).
            Select(Function(v) v.Trim()).
            Select(Function(v) If(v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'"), v.Substring(1, v.Length - 2).Replace("''", "'"), v)).
            Select(Function(v) $"'{EscaparAspas(v)}'")
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' Converts the target-price query for the group into a list of PrecoMetaInfo.
    ''' </summary>
    Private Function MontarListaPrecoMetaInsumos(itensParaAcordo As List(Of ItemParaAcordo)) As List(Of PrecoMetaInfo)
        Dim listaPrecoMeta As New List(Of PrecoMetaInfo)
        Try

            Return ConsultarPrecoMetaInsumos(itensParaAcordo).GetToList(Of PrecoMetaInfo)
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Selects the target prices matching any (supplier, item, unit, UF) tuple of the group by
    ''' joining PrecoMeta to an inline VALUES table. Example tuple: ('10','CIM01','UN','SC'). Every
    ''' value, the supplier code included, is written as a quoted text literal. The groups passed in
    ''' come from GroupBy and are never empty, so the VALUES list always has at least one row.
    ''' </summary>
    Private Function ConsultarPrecoMetaInsumos(itensParaAcordo As List(Of ItemParaAcordo)) As PrecoMeta

        Dim precoMetaConsulta As New PrecoMeta
        Dim sql As New StringBuilder

        Try
            Dim items As String

            items = String.Join(",", itensParaAcordo.Select(Function(i) $"('{i.FornecedorOrigem}','{EscaparAspas(i.CodigoInsumo)}','{EscaparAspas(i.Unidade)}','{EscaparAspas(i.UFEntrega)}')"))

            sql.Append($" SELECT P.*
                            FROM PrecoMeta p
                            INNER JOIN (
                                VALUES
                                    {items}
                            ) AS val (Fornecedor, Insumo, Unidade, UF)
                                ON p.CodPes_PrecoMeta  = val.Fornecedor
                               AND p.Insumo_PrecoMeta = val.Insumo
                               AND p.Unid_PrecoMeta   = val.Unidade
                               AND p.DescUf_PrecoMeta = val.UF
                             ")

            precoMetaConsulta.loadDefaultView(sql.ToString())

            Return precoMetaConsulta
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every per-UF flag row of one material code, across all UFs.
    ''' </summary>
    Public Function ConsultarAcordoCorporativoInsumosUFPorInsumo(codigoInsumo As String) As AcordoCorporativoInsumosUF

        Dim acordoUF As New AcordoCorporativoInsumosUF

        Try
            acordoUF.Where.CodIns_aciuf.Value = codigoInsumo
            acordoUF.Query.Load()

            Return acordoUF

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the per-UF flag row of one material code for one UF.
    ''' </summary>
    Public Function ConsultarAcordoCorporativoInsumosUFPorInsumoUF(codigoInsumo As String, UF As String) As AcordoCorporativoInsumosUF

        Dim acordoUF As New AcordoCorporativoInsumosUF

        Try
            acordoUF.Where.CodIns_aciuf.Value = codigoInsumo
            acordoUF.Where.UF_aciuf.Value = UF
            acordoUF.Query.Load()

            Return acordoUF

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Service counterpart, for one service code and one UF.
    ''' </summary>
    Public Function ConsultarAcordoCorporativoServicoUFPorServicoUF(codigoServico As String, UF As String) As AcordoCorporativoServicosUF

        Dim acordoUF As New AcordoCorporativoServicosUF

        Try
            acordoUF.Where.CodServ_acsuf.Value = codigoServico
            acordoUF.Where.UF_acsuf.Value = UF
            acordoUF.Query.Load()

            Return acordoUF

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the agreements that contain a material code, with the supplier name, one row per
    ''' agreement because of Distinct. When todasUF is True, the UF argument is ignored and every UF
    ''' is returned. Rows are ordered by delivery UF and then by agreement number. The supplier join
    ''' is a left join, so an agreement keeps its row even without a matching person.
    ''' </summary>
    Public Function ConsultarAcordoCorporativoPorInsumoEUFEntrega(codigoInsumo As String, UFEntrega As String, todasUF As Boolean) As AcordoCorporativo
        Dim acordoCorp As New AcordoCorporativo

        Try
            With acordoCorp

                .Query.AddResultExpression("Nome_pes")
                .Query.Distinct = True

                .Joins.Add("AcordoCorporativoInsumos", JoinParameter.enumJoinType.Inner)
                .Joins("AcordoCorporativoInsumos").Num_ac.JoinColumn = "NumAc_aci"
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                .Joins("Pessoas").CodForn_ac.JoinColumn = "Cod_pes"

                If Not todasUF Then
                    .Where.UFEntrega_ac.Value = UFEntrega
                End If

                ' The item code filter is added as a typed VarChar parameter and combined with AND
                ' with the optional UF filter.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND, "Codins_aci", SqlDbType.VarChar, WhereParameter.Operand.EQUAL, codigoInsumo)

                .Query.AddOrderBy("UFEntrega_ac", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Num_ac", WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return acordoCorp
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service counterpart. It joins AcordoCorporativoServicos and filters on CodServ_acs, with the
    ''' same UF and ordering rules.
    ''' </summary>
    Public Function ConsultarAcordoCorporativoPorServicoEUFEntrega(codigoServico As String, UFEntrega As String, todasUF As Boolean) As AcordoCorporativo
        Dim acordoCorp As New AcordoCorporativo

        Try
            With acordoCorp

                .Query.AddResultExpression("Nome_pes")
                .Query.Distinct = True

                .Joins.Add("AcordoCorporativoServicos", JoinParameter.enumJoinType.Inner)
                .Joins("AcordoCorporativoServicos").Num_ac.JoinColumn = "NumAc_acs"
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
                .Joins("Pessoas").CodForn_ac.JoinColumn = "Cod_pes"

                If Not todasUF Then
                    .Where.UFEntrega_ac.Value = UFEntrega
                End If

                .Query.AddWhereParemeter(WhereParameter.Conj.AND, "CodServ_acs", SqlDbType.VarChar, WhereParameter.Operand.EQUAL, codigoServico)

                .Query.AddOrderBy("UFEntrega_ac", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Num_ac", WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return acordoCorp
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every per-UF flag row of one service code.
    ''' </summary>
    Public Function ConsultarAcordoCorporativoServicoUfPorServico(codigoServico As String) As AcordoCorporativoServicosUF
        Dim acordoUF As New AcordoCorporativoServicosUF

        Try
            acordoUF.Where.CodServ_acsuf.Value = codigoServico
            acordoUF.Query.Load()

            Return acordoUF
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Updates the per-UF flag tables for the items of one agreement when it is approved or
    ''' deleted, optionally limited to one item code. It reads the agreement's delivery UF and fills
    ''' the two caches if they are empty. It queues inserts, deletes and history comments in
    ''' _comandosSQL, then runs the batch once. Nothing is queued or run when the agreement is not
    ''' found.
    ''' </summary>
    Public Function AtualizarDadosAcordoCorporativoUFPorAcordo(numAcordo As Integer, acaoAcordo As EnumAcoesAcordoCorporativo, Optional codigoCompIns As String = "") As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim acordoCorpo As New AcordoCorporativo
        Dim index As Integer
        Dim emAcordo As Byte
        Dim executarComandos As Boolean
        Dim ufDoAcordo As String
        Dim strOrigem As String
        Dim listInsumosEmAcordoCorporativo As List(Of CompInsEmAcordoCorporativo) = New List(Of CompInsEmAcordoCorporativo)

        Try
            'Sempre vai retornar apenas 1 registro pois o acordo tem apenas 1 UF
            acordoCorpo.loadDefaultView(BuscarAcordoCorporativoPorNumAcordo(numAcordo))

            executarComandos = False
            If acordoCorpo.RowCount > 0 Then
                ufDoAcordo = acordoCorpo.GetColumn("UFEntrega_ac")
                ' The caches are filled only when empty. The flag cache therefore holds the UF of
                ' the first call on this instance, and neither cache sees the rows written by this
                ' call's batch.
                If _listaCompInsEmAcordoCorporativoUF.Count = 0 Then MontarListaCompInsEmAcordoCorporativoUF(ufDoAcordo)
                If _listaCompInsEmAcordoCorporativo.Count = 0 Then MontarListaCompInsEmAcordoCorporativo()

                executarComandos = True

                If Trim(codigoCompIns) <> "" Then
                    ' Codes are compared in upper case, so an item filter of cim01 matches CIM01.
                    listInsumosEmAcordoCorporativo = _listaCompInsEmAcordoCorporativo.FindAll(Function(x) x.numAcordoCorporativo = numAcordo AndAlso UCase(x.compIns) = UCase(codigoCompIns))
                Else
                    listInsumosEmAcordoCorporativo = _listaCompInsEmAcordoCorporativo.FindAll(Function(x) x.numAcordoCorporativo = numAcordo)
                End If

                For Each item In listInsumosEmAcordoCorporativo
                    strOrigem = ""
                    ' index points at the cached flag row for this code, UF and type, matched
                    ' case-insensitively, or is -1 when no such row exists.
                    index = _listaCompInsEmAcordoCorporativoUF.FindIndex(Function(x) UCase(x.compIns) = UCase(item.compIns) AndAlso UCase(x.UF) = UCase(ufDoAcordo) AndAlso x.tipo = item.tipo)
                    Select Case acaoAcordo
                        Case EnumAcoesAcordoCorporativo.Aprovar
                            ' Approval only creates missing rows, with flag 2, which the history
                            ' text shows as "2 - Acordos". Items that already have a row for the
                            ' UF keep their flag, whatever its value.
                            If index = -1 Then
                                emAcordo = 2
                                strOrigem = $"Aprovação do acordo corporativo - Código: {numAcordo}."
                                ' The code is stored in upper case. IIf yields True here because
                                ' this branch runs only when index is -1, so the insert form is
                                ' built.
                                _comandosSQL.AdicionarComando(MontarInsertUpdateAcordoCorporativoUF(UCase(item.compIns), ufDoAcordo, emAcordo, UAUInfra.ContextoSeguranca.UsuarioUAU, IIf(index = -1, True, False), item.tipo))
                                ' The history comment is queued with execution turned off, so it
                                ' runs in the same batch as the insert.
                                GravarHistoricoDeAlteracaoUsoEmAcordoCorporativo(item.compIns, ufDoAcordo, emAcordo, item.tipo, False, strOrigem)
                            End If
                        Case EnumAcoesAcordoCorporativo.Excluir
                            ' On deletion, the UF row is removed only if no other agreement for the
                            ' same UF has the item and the row's flag is 2. Flags 0 and 1 are left
                            ' untouched.
                            If _listaCompInsEmAcordoCorporativo.FindIndex(Function(x) UCase(x.compIns) = UCase(item.compIns) AndAlso x.numAcordoCorporativo <> numAcordo AndAlso x.tipo = item.tipo AndAlso UCase(x.UFDoAcordo) = UCase(ufDoAcordo)) = -1 Then
                                If index > -1 Then
                                    ' Example: item A is in agreements 5 and 8, both for UF SC.
                                    ' Deleting 5 finds A in 8 in the cache, so the SC row is kept.
                                    ' Had no other SC agreement held A, a delete would be queued
                                    ' only if the row's flag were 2.
                                    If _listaCompInsEmAcordoCorporativoUF(index).emAcordo = 2 Then _comandosSQL.AdicionarComando(MontarDeleteAcordoCorporativoUF(UCase(item.compIns), ufDoAcordo, item.tipo))
                                End If
                            End If
                    End Select
                Next
            End If

            If executarComandos Then
                ' The batch runs once, after the loop, so the inserts, deletes and history
                ' comments queued for every item go together.
                _comandosSQL.ExecutarComandos("AtualizarTabelasAcordoCorporativosUF", True)
            End If

            Return resultado

        Catch
            Throw
        End Try
    End Function

    'Consulta na AcordoCorporativo e na ANDO com AcordoCorporativo
    Private Function ConsultarCompInsEmAcordoCorporativoUF(Optional UF As String = "") As UAUADODB.Recordset
        ' Reads both per-UF flag tables as one recordset with the columns Codigo, UF, EmAcordo and
        ' Tipo, where Tipo is 0 for material and 1 for service. GROUP BY collapses duplicate rows
        ' with the same code, UF and flag. The optional UF filter is escaped.
        Dim sql As String
        Dim acordoUF As New AcordoCorporativoInsumosUF

        Try
            sql = $"SELECT * FROM (SELECT CodIns_aciuf  As Codigo,
	                                          UF_aciuf       As UF,
	                                          EmAcordo_aciuf As EmAcordo,
	                                          0               As Tipo
                                       FROM AcordoCorporativoInsumosUF
                                       GROUP BY CodIns_aciuf,UF_aciuf,EmAcordo_aciuf
                                       UNION ALL 
                                       SELECT CodServ_acsuf  As Codigo,
	                                           UF_acsuf       As UF,
	                                           EmAcordo_acsuf As EmAcordo,
	                                           1              As Tipo
                                       FROM AcordoCorporativoServicosUF
                                       GROUP BY CodServ_acsuf, UF_acsuf, EmAcordo_acsuf) As TabAcordoCorporativoUF "

            If Trim(UF) <> "" Then sql = sql & $"WHERE UF = '{EscaparAspas(UF)}'"

            Return acordoUF.LoadSqlRecordset(sql)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Refills the flag cache. The UF filter is applied through the recordset's Filter property
    ''' rather than in SQL, so every UF is read first; a blank UF keeps every row.
    ''' </summary>
    Private Sub MontarListaCompInsEmAcordoCorporativoUF(Optional UF As String = "")
        Dim rec As UAUADODB.Recordset
        Try
            _listaCompInsEmAcordoCorporativoUF.Clear()

            rec = ConsultarCompInsEmAcordoCorporativoUF()
            If Trim(UF) <> "" Then rec.Filter = $"UF = '{UF}'"
            While Not rec.EOF
                ' EmAcordo is converted to Byte. Tipo is assigned to the enum property directly,
                ' so 0 and 1 become Insumo and Servico.
                _listaCompInsEmAcordoCorporativoUF.Add(New CompInsEmAcordoCorporativoUF() With {.compIns = rec.Fields("Codigo").Value,
                                                                                                .UF = rec.Fields("UF").Value,
                                                                                                .emAcordo = Convert.ToByte(rec.Fields("EmAcordo").Value),
                                                                                                .tipo = rec.Fields("Tipo").Value})
                rec.MoveNext()
            End While
        Catch
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Refills the agreement-item cache with every material and service of every agreement; passing
    ''' 0 turns off the agreement filter.
    ''' </summary>
    Private Sub MontarListaCompInsEmAcordoCorporativo()
        Dim rec As UAUADODB.Recordset
        Try
            _listaCompInsEmAcordoCorporativo.Clear()

            rec = ConsultarInsumosEmAcordoCorporativoPorAcordo(0).UAURecordset
            While Not rec.EOF
                _listaCompInsEmAcordoCorporativo.Add(New CompInsEmAcordoCorporativo() With {.compIns = rec.Fields("CodInsumo").Value,
                                                                                             .UFDoAcordo = rec.Fields("UFEntrega").Value,
                                                                                             .numAcordoCorporativo = rec.Fields("NumeroAcordo").Value,
                                                                                             .tipo = rec.Fields("Tipo").Value})
                rec.MoveNext()
            End While
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the insert or the update for one per-UF flag row, choosing the materials or services
    ''' table by type. Misto matches no case and returns an empty string. The timestamp goes through
    ''' text style 120 and back, which drops milliseconds. The update matches on code and UF only.
    ''' </summary>
    Public Function MontarInsertUpdateAcordoCorporativoUF(codigo As String, ufAcordo As String, emAcordo As Byte, usuario As String, blnInsert As Boolean, tipo As EnumTipoItemAcordoCorporativo) As String
        Dim sql As String = ""
        Try
            Select Case tipo
                Case EnumTipoItemAcordoCorporativo.Insumo
                    If blnInsert Then
                        sql = $"INSERT INTO AcordoCorporativoInsumosUF (CodIns_aciuf,UF_aciuf,EmAcordo_aciuf, Usr_aciuf, Data_aciuf)
                                    VALUES('{EscaparAspas(codigo)}', '{EscaparAspas(ufAcordo)}', {emAcordo}, '{EscaparAspas(usuario)}', CONVERT(DATETIME, CONVERT(VARCHAR(19), GETDATE(), 120)))"
                    Else
                        sql = $"UPDATE AcordoCorporativoInsumosUF SET EmAcordo_aciuf = {emAcordo} , Usr_aciuf = '{EscaparAspas(usuario)}' , Data_aciuf = CONVERT(DATETIME, CONVERT(VARCHAR(19), GETDATE(), 120)) 
                                    WHERE CodIns_aciuf = '{EscaparAspas(codigo)}' AND UF_aciuf = '{EscaparAspas(ufAcordo)}'"
                    End If
                Case EnumTipoItemAcordoCorporativo.Servico
                    If blnInsert Then
                        sql = $"INSERT INTO AcordoCorporativoServicosUF (CodServ_acsuf,UF_acsuf,EmAcordo_acsuf, Usr_acsuf, Data_acsuf)
                                    VALUES('{EscaparAspas(codigo)}', '{EscaparAspas(ufAcordo)}', {emAcordo}, '{EscaparAspas(usuario)}', CONVERT(DATETIME, CONVERT(VARCHAR(19), GETDATE(), 120)))"
                    Else
                        sql = $"UPDATE AcordoCorporativoServicosUF SET EmAcordo_acsuf = {emAcordo} , Usr_acsuf = '{EscaparAspas(usuario)}' , Data_acsuf = CONVERT(DATETIME, CONVERT(VARCHAR(19), GETDATE(), 120)) 
                                    WHERE CodServ_acsuf = '{EscaparAspas(codigo)}' AND UF_acsuf = '{EscaparAspas(ufAcordo)}'"
                    End If
            End Select

            Return sql
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the delete of one per-UF flag row for a code and a UF. Misto matches no case and
    ''' returns an empty string.
    ''' </summary>
    Public Function MontarDeleteAcordoCorporativoUF(codigo As String, ufAcordo As String, tipo As EnumTipoItemAcordoCorporativo) As String
        Dim sql As String = ""
        Try
            Select Case tipo
                Case EnumTipoItemAcordoCorporativo.Insumo
                    sql = $"DELETE FROM AcordoCorporativoInsumosUF WHERE CodIns_aciuf = '{EscaparAspas(codigo)}' AND UF_aciuf = '{EscaparAspas(ufAcordo)}'"
                Case EnumTipoItemAcordoCorporativo.Servico
                    sql = $"DELETE FROM AcordoCorporativoServicosUF WHERE CodServ_acsuf = '{EscaparAspas(codigo)}' AND UF_acsuf = '{EscaparAspas(ufAcordo)}'"
            End Select

            Return sql
        Catch
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Insumo is 0 and Servico is 1, the same numbers the SQL unions put in Tipo, which is why
    ''' cached rows and enum values are compared directly.
    ''' </summary>
    Public Enum EnumTipoItemAcordoCorporativo
        Insumo
        Servico
        Misto
    End Enum

    ''' <summary>
    ''' Queues a history comment on an item or service describing a change of its per-UF flag,
    ''' together with the update of its anexo field. The batch runs only when blnExecutarComando is
    ''' True; otherwise the commands wait in _comandosSQL for the caller's batch.
    ''' </summary>
    Public Sub GravarHistoricoDeAlteracaoUsoEmAcordoCorporativo(codigo As String, UF As String, valorAtualizado As Byte, tipo As EnumTipoItemAcordoCorporativo, blnExecutarComando As Boolean, strOrigem As String)
        Dim textoComentario As String
        Dim gerenciadorAnexo As New GerAnexo()

        Try
            ' An empty flag cache is filled for this UF only. A cache already filled by an earlier
            ' call is used as it is.
            If _listaCompInsEmAcordoCorporativoUF.Count = 0 Then MontarListaCompInsEmAcordoCorporativoUF(UF)
            ' When the item/UF row is in the cached list, its flag is the previous value shown.
            ' Otherwise the previous value is shown as Vazio.
            Dim index As Integer = _listaCompInsEmAcordoCorporativoUF.FindIndex(Function(x) x.compIns = codigo AndAlso x.UF = UF AndAlso x.tipo = tipo)
            ' The heading says insumo for Insumo and serviço for any other type. The comment key
            ' uses "Insumo " or "CompGeral " by the same test, so Misto is filed as a service.
            textoComentario = $"Identificar controle de {If(tipo = EnumTipoItemAcordoCorporativo.Insumo, "insumo", "serviço")} por acordo corporativo" & vbCrLf
            textoComentario &= $"UF: {UF}" & vbCrLf
            ' Flag labels: 1 is Sim, 0 is Não, and any other value is Acordos. Example: a row
            ' inserted on approval with flag 2 prints "Valor atual: 2 - Acordos".
            textoComentario &= "Valor anterior: " & If(index < 0, "Vazio", If(_listaCompInsEmAcordoCorporativoUF(index).emAcordo = 1, "1 - Sim", If(_listaCompInsEmAcordoCorporativoUF(index).emAcordo = 0, "0 - Não", "2 - Acordos"))) & vbCrLf
            textoComentario &= "Valor atual: " & If(valorAtualizado = 1, "1 - Sim", If(valorAtualizado = 0, "0 - Não", "2 - Acordos")) & vbCrLf
            textoComentario &= $"Origem: {strOrigem}" & vbCrLf
            _comandosSQL.AdicionarComando(gerenciadorAnexo.GerarSqlInserirComentario(UAUInfra.ContextoSeguranca.UsuarioUAU, 0, GerAnexo.TipoComentario.Comentario, $"{If(tipo = EnumTipoItemAcordoCorporativo.Insumo, "Insumo ", "CompGeral ")}{codigo}", textoComentario))
            ' The anexo field update targets the same key as the comment queued just before it.
            _comandosSQL.AdicionarComando(gerenciadorAnexo.MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo(GerAnexo.TipoAnexo.Comentario, $"{If(tipo = EnumTipoItemAcordoCorporativo.Insumo, "Insumo ", "CompGeral ")}{codigo}", "", GerAnexo.TipoAtualizacaoAnexo.Adiciona, False))
            If blnExecutarComando Then _comandosSQL.ExecutarComandos("GravarHistoricoDeAlteracaoUsoEmAcordoCorporativo", True)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an update that resets flag 1 to 0 on material UF rows when no agreement for that UF
    ''' still contains the item. OUTER APPLY counts the item's agreement rows with the same delivery
    ''' UF, and a count of 0 qualifies. Example: item A, flagged 1 for SC with no SC agreement item
    ''' left, becomes 0. Rows with flag 0 or 2 are not touched.
    ''' </summary>
    Private Function MontarUpdateAtualizarVinculoEmAcordo(usuario As String) As String
        Try
            Return $"UPDATE AcordoCorporativoInsumosUF
                           SET AcordoCorporativoInsumosUF.EmAcordo_aciuf = 0,
                               AcordoCorporativoInsumosUF.Data_aciuf = CONVERT(DATETIME, CONVERT(VARCHAR(19), GETDATE(), 120)),
	                            AcordoCorporativoInsumosUF.Usr_aciuf = '{EscaparAspas(usuario)}'
                           FROM AcordoCorporativoInsumosUF
                           OUTER APPLY (
	                           SELECT COUNT(*) qtdeRegistros 
	                           FROM AcordoCorporativoInsumos aci
	                           INNER JOIN AcordoCorporativo ac
		                           ON ac.Num_ac = aci.NumAc_aci
	                           WHERE aci.CodIns_aci = AcordoCorporativoInsumosUF.CodIns_aciuf	
	                           AND ac.UFEntrega_ac = AcordoCorporativoInsumosUF.UF_aciuf
                           ) itens 
                           WHERE AcordoCorporativoInsumosUF.EmAcordo_aciuf = 1
                           AND itens.qtdeRegistros = 0 "
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the material codes of one agreement, aliased CodInsumo and NumeroAcordo. Within this
    ''' class, only ValidarTipoAcordoCorporativo uses it, and only for its row count.
    ''' </summary>
    Private Function ConsultarMateriaisEmAcordoCorporativoPorAcordo(numAcordo As Integer) As AcordoCorporativoInsumos
        Dim sql As String
        Dim acordoCorpInsumosExc As New AcordoCorporativoInsumos
        Try
            sql = $"SELECT AcordoCorporativoInsumos.CodIns_aci  As CodInsumo,
	                               AcordoCorporativoInsumos.NumAc_aci  As NumeroAcordo
	                        FROM AcordoCorporativoInsumos 
                            WHERE NumAc_aci = {numAcordo} "

            acordoCorpInsumosExc.loadDefaultView(sql)

            Return acordoCorpInsumosExc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Services counterpart, with the service codes also aliased as CodInsumo.
    ''' </summary>
    Private Function ConsultarServicosEmAcordoCorporativoPorAcordo(numAcordo As Integer) As AcordoCorporativoServicos
        Dim sql As String
        Dim acordoCorpServicosExc As New AcordoCorporativoServicos
        Try
            sql = $"SELECT AcordoCorporativoServicos.CodServ_acs  As CodInsumo,
	                               AcordoCorporativoServicos.NumAc_acs  As NumeroAcordo
	                        FROM AcordoCorporativoServicos 
                            WHERE NumAc_acs = {numAcordo} "

            acordoCorpServicosExc.loadDefaultView(sql)

            Return acordoCorpServicosExc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that a requested agreement type fits the items the agreement already has and its
    ''' stock setting. The stored content is classified as -1 (no items), 0 (materials only), 1
    ''' (services only) or 2 (both). Sucesso is False with a message on a mismatch, and True
    ''' otherwise.
    ''' </summary>
    Public Function ValidarTipoAcordoCorporativo(numAcordo As Integer, tipo As EnumTipoItemAcordoCorporativo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim acordoCorpMaterialExc As New AcordoCorporativoInsumos
        Dim acordoCorpServicosExc As New AcordoCorporativoServicos
        Dim tipoDoAcordo As Integer = -1
        Dim acordo As New AcordoCorporativo

        Try
            resultado.Sucesso = False
            acordoCorpMaterialExc = ConsultarMateriaisEmAcordoCorporativoPorAcordo(numAcordo)
            acordoCorpServicosExc = ConsultarServicosEmAcordoCorporativoPorAcordo(numAcordo)

            If acordoCorpMaterialExc.RowCount > 0 Then tipoDoAcordo = 0
            ' Trace: materials only gives 0; materials and services give 0 and then 2; services
            ' only gives 1; no items leaves -1.
            If acordoCorpServicosExc.RowCount > 0 And tipoDoAcordo = 0 Then
                tipoDoAcordo = 2
            ElseIf acordoCorpServicosExc.RowCount > 0 Then
                tipoDoAcordo = 1
            End If

            ' Content 2 accepts only Misto, content 0 rejects Servico, content 1 rejects Insumo,
            ' and content -1 accepts any type. Example: an agreement with only materials asked to
            ' become Servico gets the message pointing to type 0 or 2.
            If tipoDoAcordo = 2 And (tipo = EnumTipoItemAcordoCorporativo.Insumo Or tipo = EnumTipoItemAcordoCorporativo.Servico) Then
                resultado.Mensagem = "O acordo deve ser do tipo 2 - Misto, pois possui itens de material e serviço."
                Return resultado
            ElseIf tipoDoAcordo = 0 And tipo = EnumTipoItemAcordoCorporativo.Servico Then
                resultado.Mensagem = "O acordo deve ser do tipo 0 - Material ou 2 - Misto, pois não possui itens do tipo 1 - Serviço."
                Return resultado
            ElseIf tipoDoAcordo = 1 And tipo = EnumTipoItemAcordoCorporativo.Insumo Then
                resultado.Mensagem = "O acordo deve ser do tipo 1 - Serviço ou 2 - Misto, pois não possui itens do tipo 0 - Material."
                Return resultado
            End If

            acordo.LoadByPrimaryKey(numAcordo)

            ' An agreement with ControlaEst_ac = 1 cannot take the service type. This check runs
            ' only after the content rules pass, and only when the agreement row exists.
            If acordo.RowCount <> 0 AndAlso (tipo = EnumTipoItemAcordoCorporativo.Servico And acordo.ControlaEst_ac = 1) Then
                resultado.Mensagem = "O acordo foi configurado para controlar estoque, portanto não poderá ser do tipo serviço."
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado
        Catch
            Throw
        End Try

    End Function

    Public Function MontarConsultaDetalhesImpostosItemMaterialPorAcordoCorporativo(numItemAcordo As Integer) As String

        Try
            ' Builds SQL that derives the unit and total values without IPI in the database, from
            ' stored values, treating nulls as 0. Example: price 110, IPI 10 and minimum quantity
            ' 5 give 100 and 500. These are the same two computed columns as in
            ' ObterImpostoDoAcordoApartirDaLista, but taken from stored data rather than from
            ' pending edits.
            Return "SELECT PorcIPI_aci, 
                                  ValorIPI_aci, 
                                  (COALESCE(Preco_aci, 0)  - COALESCE(ValorIPI_aci, 0) ) AS ValorUnitSemIPI, 
                                  (COALESCE(Preco_aci, 0)  - COALESCE(ValorIPI_aci, 0) ) * COALESCE(QtdeMinima_aci, 0)  AS ValorTotalSemIPI,
                                  PorcICMS_aci, 
                                  ValorICMS_aci, 
                                  PesEndereco.UF_pend, 
                                  AcordoCorporativo.UFEntrega_ac, 
                                  COALESCE(QtdeMinima_aci, 0) AS QtdeMinima_aci, 
                                  PorcDifICMS_aci, 
                                  ValorDifICMS_aci
                           FROM AcordoCorporativoInsumos 
                           INNER JOIN AcordoCorporativo ON Num_ac = NumAc_aci
                           INNER JOIN Pessoas ON cod_pes = CodForn_ac
                           LEFT JOIN PesEndereco ON CodPes_pend = cod_pes
                           AND Tipo_pend = 0" &
                           $" WHERE Num_aci = {numItemAcordo} "

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the supplier's UF, from its address row with Tipo_pend = 0, and the agreement's
    ''' delivery UF. The left join leaves UF_pend null when that address row is missing.
    ''' </summary>
    Public Function ConsultarUFAcordoCorporativoEFornecedor(numAcordo As Integer) As UAUADODB.Recordset

        Dim sql As String
        Dim entidadeSql As New SqlClientEntity
        Dim recUF As New UAUADODB.Recordset


        Try
            ' Lógica de Escolha do Imposto p/ Fornecedor:
            ' Se a UF origem do fornecedor for diferente da UF de destino = Aliq. Inter
            ' Se a UF origem do fornecedor for igual a UF de destino = Aliq. Interna

            sql = $" SELECT PesEndereco.UF_pend, 
                                    AcordoCorporativo.UFEntrega_ac
                               FROM AcordoCorporativo
                               INNER JOIN Pessoas ON cod_pes = CodForn_ac
                                LEFT JOIN PesEndereco ON CodPes_pend = cod_pes
                                 AND Tipo_pend = 0
                              WHERE Num_ac = {numAcordo}"

            Return entidadeSql.LoadSqlRecordset(sql)

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Atualiza os impostos de um insumo em um acordo corporativo.
    ''' </summary>
    ''' <param name="numAcordo">Número do acordo corporativo</param>
    ''' <param name="codigoItem"></param>
    ''' <param name="tipoFrete"></param>
    Public Sub AtualizarImpostoInsumoAcordoCorporativo(numAcordo As Integer, codigoItem As String, tipoFrete As Byte)
        Try
            ' Recomputes and writes the tax values of one stored material item from its own price
            ' and percentages, as if the IPI percentage had just been entered. Example: price 110
            ' with IPI 10%, ICMS 18% and differential 5% gives IPI 10, a base of 100, ICMS 18 and
            ' differential 5. The lookup falls back to any freight type, and with no row nothing
            ' is written.
            Dim acordoCorpInsumos As AcordoCorporativoInsumos

            'Consulta o insumo com esse tipo de frete (CIF/FOB)
            acordoCorpInsumos = ConsultarInsumoAcordoCorporativoPorCodInsumo(numAcordo, codigoItem, tipoFrete)
            If acordoCorpInsumos.RowCount > 0 Then

                'Atualiza o insumo
                Dim itemInfo As AcordoCorporativoInsumosInfo

                itemInfo = acordoCorpInsumos.GetInfoData()

                ' Nothing becomes 0 for the Double parameter precoSemIPI; the PercIPI branch does
                ' not read it.
                itemInfo = CalcularImpostoAcordoCorporativo(itemInfo,
                                                                     EnumTipoImpostoAlterado.IPIeICMS,
                                                                     EnumTipoValorImpostoAlterado.PercIPI,
                                                                     itemInfo.Preco_aci,
                                                                     itemInfo.PorcIPI_aci,
                                                                     itemInfo.ValorIPI_aci,
                                                                     itemInfo.PorcICMS_aci,
                                                                     itemInfo.ValorICMS_aci,
                                                                     itemInfo.PorcDifICMS_aci,
                                                                     itemInfo.ValorDifICMS_aci,
                                                                     Nothing)

                acordoCorpInsumos.Alter(itemInfo)

            End If

        Catch
            Throw
        End Try
    End Sub

    Public Enum EnumTipoImpostoAlterado
        IPIeICMS
        DifAliICMS
    End Enum

    ''' <summary>
    ''' The values are 0, 1, 4, 5, 6 and 7, because PercICMS is set to 4. Callers passing numbers
    ''' must use these values; 2 and 3 match no member.
    ''' </summary>
    Public Enum EnumTipoValorImpostoAlterado
        PercIPI
        ValorIPI
        PercICMS = 4
        ValorICMS
        PercDifAliqICMS
        ValorDifAliqICMS
    End Enum

    ''' <summary>
    ''' Aprovar is 1 and Excluir is 2. AtualizarDadosAcordoCorporativoUFPorAcordo acts only on these
    ''' two.
    ''' </summary>
    Public Enum EnumAcoesAcordoCorporativo
        Aprovar = 1
        Excluir
    End Enum

    ''' <summary>
    ''' Value type held in the flag cache. Entries are located with FindIndex and read by position.
    ''' </summary>
    Private Structure CompInsEmAcordoCorporativoUF
        Public Property tipo As EnumTipoItemAcordoCorporativo
        Public Property numAcordoCorporativo As Integer
        Public Property compIns As String
        Public Property UF As String
        Public Property emAcordo As Byte
    End Structure

    ''' <summary>
    ''' Value type held in the agreement-item cache, filled from the union of agreement materials
    ''' and services.
    ''' </summary>
    Private Structure CompInsEmAcordoCorporativo
        Public Property tipo As EnumTipoItemAcordoCorporativo
        Public Property numAcordoCorporativo As Integer
        Public Property compIns As String
        Public Property UFDoAcordo As String
    End Structure


    ''' <summary>
    ''' Applies edited tax values to a stored material item and recalculates the dependent ones,
    ''' returning the result without writing it. The passed values are copied onto the row first,
    ''' and then the one named by tipoValorAlterado drives the calculation. Preco_aci stays as
    ''' stored, and precoItem only feeds the formulas. With no stored row, an empty info object is
    ''' returned.
    ''' </summary>
    Public Function RecalcularValoresImpostosItemMaterial(numAcordo As Integer, codigoItem As String,
                                                          tipoFrete As Byte,
                                                          tipoImpostoAlterado As EnumTipoImpostoAlterado,
                                                          tipoValorAlterado As EnumTipoValorImpostoAlterado,
                                                          precoItem As Double, percIPI As Double, valorIPI As Double, percICMS As Double,
                                                          valorICMS As Double, percDifICMS As Double, valorDifICMS As Double, precoSemIPI As Double) As AcordoCorporativoInsumosInfo

        Dim acordoCorpInsumos As AcordoCorporativoInsumos
        Dim itemInfo As New AcordoCorporativoInsumosInfo

        Try
            'Consulta o insumo com esse tipo de frete (CIF/FOB)
            acordoCorpInsumos = ConsultarInsumoAcordoCorporativoPorCodInsumo(numAcordo, codigoItem, tipoFrete)
            If acordoCorpInsumos.RowCount > 0 Then

                itemInfo = acordoCorpInsumos.GetInfoData()

                itemInfo.PorcIPI_aci = percIPI
                itemInfo.ValorIPI_aci = valorIPI
                itemInfo.PorcICMS_aci = percICMS
                itemInfo.ValorICMS_aci = valorICMS
                itemInfo.PorcDifICMS_aci = percDifICMS
                itemInfo.ValorDifICMS_aci = valorDifICMS

                itemInfo = CalcularImpostoAcordoCorporativo(itemInfo, tipoImpostoAlterado, tipoValorAlterado, precoItem,
                                                            percIPI, valorIPI, percICMS,
                                                            valorICMS, percDifICMS, valorDifICMS, precoSemIPI)

            End If

            Return itemInfo

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Cálculo de Impostos de um item de material em um acordo corporativo.
    ''' Atualiza o campo passado como parâmetro como o valor alterado, o outro calcula.
    ''' </summary>
    ''' <param name="tipoImpostoAlterado"></param>
    ''' <param name="tipoValorAlterado"></param>
    ''' <param name="precoItem"></param>
    ''' <param name="percIPI"></param>
    ''' <param name="valorIPI"></param>
    ''' <param name="percICMS"></param>
    ''' <param name="valorICMS"></param>
    ''' <param name="percDifICMS"></param>
    ''' <param name="valorDifICMS"></param>
    Private Function CalcularImpostoAcordoCorporativo(insumosAcordoInfo As AcordoCorporativoInsumosInfo,
                                                      tipoImpostoAlterado As EnumTipoImpostoAlterado,
                                                      tipoValorAlterado As EnumTipoValorImpostoAlterado,
                                                      precoItem As Double, percIPI As Double, valorIPI As Double, percICMS As Double,
                                                      valorICMS As Double, percDifICMS As Double, valorDifICMS As Double, precoSemIPI As Double) As AcordoCorporativoInsumosInfo

        ' Changes only the fields tied to the value named by tipoValorAlterado within the group
        ' named by tipoImpostoAlterado, and returns the same info object. A value that does not
        ' belong to the chosen group leaves the object unchanged.
        Dim valorSemIPI As Double

        Try

            Select Case tipoImpostoAlterado

                Case EnumTipoImpostoAlterado.IPIeICMS

                    Select Case tipoValorAlterado
                        Case EnumTipoValorImpostoAlterado.PercIPI

                            ' IPI is treated as included in the price: value = price × rate / (100
                            ' + rate). Example: price 110 at 10% gives 1100 / 110 = 10 and a base
                            ' of 100. ICMS 18% and differential 5% on that base give 18 and 5. The
                            ' ICMS and differential percentages are left as they are in the info.
                            insumosAcordoInfo.ValorIPI_aci = Dbl(precoItem) * Dbl(percIPI) / (100 + Dbl(percIPI))
                            valorSemIPI = Dbl(precoItem) - Dbl(insumosAcordoInfo.ValorIPI_aci)

                            insumosAcordoInfo.ValorICMS_aci = (valorSemIPI * Dbl(percICMS)) / 100
                            insumosAcordoInfo.ValorDifICMS_aci = (valorSemIPI * Dbl(percDifICMS)) / 100

                            insumosAcordoInfo.PorcIPI_aci = percIPI

                        Case EnumTipoValorImpostoAlterado.ValorIPI

                            ' A value not smaller than the price is ignored, and the item keeps the
                            ' values it had on entry. The percentage is then derived against the
                            ' base without IPI, not the gross price. Example: price 110 with IPI
                            ' 10 gives 10 / 100 = 10%.
                            If Dbl(valorIPI) < Dbl(precoItem) Then

                                valorSemIPI = Dbl(precoItem) - Dbl(valorIPI)
                                insumosAcordoInfo.PorcIPI_aci = (Dbl(valorIPI) / Dbl(valorSemIPI)) * 100

                                insumosAcordoInfo.ValorICMS_aci = (valorSemIPI * Dbl(percICMS)) / 100
                                insumosAcordoInfo.ValorDifICMS_aci = (valorSemIPI * Dbl(percDifICMS)) / 100

                                insumosAcordoInfo.ValorIPI_aci = valorIPI

                            End If

                        Case EnumTipoValorImpostoAlterado.PercICMS

                            ' ICMS uses the base without IPI passed in by the caller, not one
                            ' derived here. The IPI and differential values are left unchanged.
                            insumosAcordoInfo.ValorICMS_aci = (Dbl(precoSemIPI) * Dbl(percICMS)) / 100
                            insumosAcordoInfo.PorcICMS_aci = percICMS

                        Case EnumTipoValorImpostoAlterado.ValorICMS

                            ' A value above the base is ignored. Example: base 100 with ICMS 18
                            ' gives 18%, while ICMS 120 on base 100 leaves the item as it was.
                            If Dbl(valorICMS) <= Dbl(precoSemIPI) Then
                                insumosAcordoInfo.PorcICMS_aci = (Dbl(valorICMS) / Dbl(precoSemIPI)) * 100
                                insumosAcordoInfo.ValorICMS_aci = valorICMS
                            End If

                    End Select


                Case EnumTipoImpostoAlterado.DifAliICMS
                    ' The base here is the passed price minus the passed IPI value, not the stored
                    ' IPI value.
                    valorSemIPI = Dbl(precoItem) - Dbl(valorIPI)

                    Select Case tipoValorAlterado
                        Case EnumTipoValorImpostoAlterado.PercDifAliqICMS

                            ' Example: price 110, IPI 10 and a differential of 5% give a
                            ' differential value of 5.
                            insumosAcordoInfo.ValorDifICMS_aci = (valorSemIPI * Dbl(percDifICMS)) / 100
                            insumosAcordoInfo.PorcDifICMS_aci = percDifICMS

                        Case EnumTipoValorImpostoAlterado.ValorDifAliqICMS

                            ' Example: price 110, IPI 10 and a differential value of 5 give 5 /
                            ' 100 × 100 = 5%.
                            insumosAcordoInfo.PorcDifICMS_aci = (valorDifICMS / valorSemIPI) * 100
                            insumosAcordoInfo.ValorDifICMS_aci = valorDifICMS

                    End Select

            End Select

            Return insumosAcordoInfo
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds SQL for the service UF rows of one UF, as seen by one work. Flags other than 2 are
    ''' returned as stored. A flag of 2 becomes 1 when at least one agreement for that UF with
    ''' Confirmado_ac = 1 contains the service and does not exclude this company and work; otherwise
    ''' it becomes 0. Example: a service in agreements 7 and 9, where 7 excludes the work, resolves
    ''' to 1 through 9; if only 7 had it, it resolves to 0.
    ''' </summary>
    Public Function MontaSQLAcordoCorporativoServicosUF(empresa As Integer, obra As String, ufobra As String) As String
        Try
            ' NOT EXISTS correlates on the agreement item number, so it removes only items whose
            ' own agreement lists this company and work as excluded. GROUP BY reduces the applied
            ' rows to one per service and UF, so each flag row appears once.
            Return $" SELECT acsu.UF_acsuf,acsu.CodServ_acsuf,
											CASE
												WHEN acsu.EmAcordo_acsuf = 2 THEN COALESCE(RegrasAcordo.EmAcordo, 0)
												ELSE acsu.EmAcordo_acsuf
											END AS EmAcordo_acsuf
										 FROM AcordoCorporativoServicosUF acsu
										 OUTER APPLY (SELECT acs.CodServ_acs, ac.UFEntrega_ac , 1 As EmAcordo
													   FROM AcordoCorporativoServicos acs
														 INNER JOIN AcordoCorporativo ac 
														 ON ac.Num_ac = acs.NumAc_acs 
														 AND ac.Confirmado_ac = 1  
														 AND ac.UFEntrega_ac =  '{EscaparAspas(ufobra)}'
														 WHERE NOT EXISTS (
																			 SELECT 1
																			 FROM AcordoCorporativoServicos acs2
																			 INNER JOIN AcordoCorporativo ac2
																			 ON ac2.Num_ac = acs2.NumAc_acs
																			 AND ac2.Confirmado_ac = 1
																			 AND ac2.UFEntrega_ac = '{EscaparAspas(ufobra)}'
																			 INNER JOIN AcordoCorporativoObrasExcluidas acoe
																			 ON ac2.Num_ac = acoe.NumAc_acoe
																			 AND acoe.Empresa_acoe =  {empresa}
																			 AND acoe.Obra_acoe =  '{EscaparAspas(obra)}'
																			 WHERE acs2.CodServ_acs = acs.CodServ_acs
																			  AND acs2.Num_acs = acs.Num_acs
																		    )
																 AND acs.CodServ_acs = acsu.CodServ_acsuf
																 GROUP BY acs.CodServ_acs, ac.UFEntrega_ac) AS RegrasAcordo 					
															   WHERE acsu.UF_acsuf =   '{EscaparAspas(ufobra)}'"

        Catch
            Throw
        End Try
    End Function
End Class
