' Keeps reference price lists, their excluded works and items, per-supplier price lists, and
' supplier item final prices with their taxes. Most saves are upserts: a by-key lookup runs first,
' and its RowCount decides between Alter and Insert. Supplier final prices follow a fixed order.
' RetornarInfoAtualizarPrecoFinalTabItensListasForn builds the record and recomputes taxes, then
' GravarItensListaPrecoReferFornFinal stores it and may refresh quote dates. Each Catch only
' rethrows, so failures reach the caller with their original stack, except where
' ConfirmarListaPrecoReferenciaForn turns them into messages.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

<ComClass()>
Partial Public Class GerListaPrecoReferencia

    ''' <summary>
    ''' Instance field, so whatever is added to it stays for the life of this object and is shared
    ''' by every call made on the same instance.
    ''' </summary>
    Private _colunasCalculadas As New List(Of Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer))

#Region "Lista de preço de referência"

    ''' <summary>
    ''' Returns the entity whether or not a row was found, so callers must test RowCount before
    ''' reading fields, as GravarListaPrecoReferencia does.
    ''' </summary>
    Public Function ConsultarListaPrecoReferenciaPorChave(ByVal numeroLista As Integer) As ListaPrecoReferencia
        Try
            Dim objInfo As New ListaPrecoReferencia

            objInfo.LoadByPrimaryKey(numeroLista)

            Return objInfo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upsert keyed on Info.NumLista_lpr: an existing row is altered and its own number returned,
    ''' otherwise the value returned by Insert is passed back to the caller.
    ''' </summary>
    Public Function GravarListaPrecoReferencia(ByVal Info As ListaPrecoReferenciaInfo) As Integer

        Try
            Dim objInfo As ListaPrecoReferencia
            objInfo = ConsultarListaPrecoReferenciaPorChave(Info.NumLista_lpr)
            ' RowCount comes from the LoadByPrimaryKey inside
            ' ConsultarListaPrecoReferenciaPorChave, so zero means no list with that number exists
            ' yet.
            If objInfo.RowCount > 0 Then
                objInfo.Alter(Info)
                Return objInfo.NumLista_lpr
            Else
                Return objInfo.Insert(Info)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes only the list row itself; excluded-work links and mandatory fields have their own
    ''' removal methods in this class.
    ''' </summary>
    Public Sub ExcluirListaPrecoReferencia(ByVal numeroLista As Integer)

        Try
            Dim objInfo As New ListaPrecoReferencia

            objInfo.Delete(numeroLista)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes every mandatory-info row of the given list in one statement; a list with no such
    ''' rows simply affects nothing.
    ''' </summary>
    Public Sub ExcluirCamposObrigatoriosPorListaPreco(numeroLista As Integer)
        Dim sql As New Text.StringBuilder
        Dim objSqlClientEntity As New SqlClientEntity

        Try
            ' numeroLista is an Integer, so formatting it straight into the SQL text yields only
            ' digits and needs no quoting.
            sql.AppendLine(String.Format("DELETE FROM ListaPrecoReferenciaInfoObrigatorias
                             WHERE NumLista_lprio = {0}", numeroLista))

            objSqlClientEntity.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the excluded works of a list with the company and work descriptions added as extra
    ''' result columns.
    ''' </summary>
    Public Function ConsultaObrasExcluidasListaPreco(ByVal numLista As Integer) As ListaPrecoReferenciaObrasExcluidas
        Try
            Dim objInfo As New ListaPrecoReferenciaObrasExcluidas()

            objInfo.Query.AddResultExpression("Desc_emp")
            objInfo.Query.AddResultExpression("Descr_obr")

            ' Inner joins drop any link whose company or work has no matching row in Empresas or
            ' Obras, so such links never appear in the result.
            objInfo.Joins.Add("Empresas", JoinParameter.enumJoinType.INNER)
            objInfo.Joins("Empresas").Empresa_lproe.JoinColumn = "Codigo_emp"

            objInfo.Joins.Add("Obras", JoinParameter.enumJoinType.INNER)
            ' Obras is matched on both company and work code, because a work code alone is only
            ' identified within its company.
            objInfo.Joins("Obras").Empresa_lproe.JoinColumn = "Empresa_obr"
            objInfo.Joins("Obras").Obra_lproe.JoinColumn = "Cod_obr"

            objInfo.Where.NumLista_lproe.Value = numLista
            ' With UseParameter off the list number is written into the query text instead of
            ' being bound, which is harmless here since it is an Integer.
            objInfo.Where.NumLista_lproe.UseParameter = False

            objInfo.Query.Load()

            Return objInfo

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ListaPrecoReferenciaObrasExcluidasPorChave(ByVal numLista As Integer, empresa As Short, obra As String) As ListaPrecoReferenciaObrasExcluidas

        Try
            Dim objInfo As New ListaPrecoReferenciaObrasExcluidas

            ' The key order is company, list, work, which differs from this method's parameter
            ' order, so arguments are rearranged here.
            objInfo.LoadByPrimaryKey(empresa, numLista, obra)

            Return objInfo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Parses "company|work" pairs and links each one to the price list as an excluded work,
    ''' skipping pairs that are already linked.
    ''' </summary>
    Public Sub VincularObrasComRestricaoNaListaPreco(ByVal listaObrasExcluidas As String, ByVal numListapreco As Integer, ByVal usuario As String)
        Try
            Dim arrayListaObras As String()
            Dim arrayObra As String()

            ' Comma is the separator when any comma is present, otherwise space; for example
            ' "1|A01,2|B07" yields two pairs, (1, "A01") and (2, "B07").
            If InStr(listaObrasExcluidas, ",") > 0 Then
                arrayListaObras = Split(listaObrasExcluidas, ",")
            Else
                arrayListaObras = Split(listaObrasExcluidas, " ")
            End If

            ' Only the first element is checked for a pipe; if it has none, nothing at all is
            ' inserted.
            If InStr(arrayListaObras(0), "|") > 0 Then
                For i As Integer = 0 To UBound(arrayListaObras)
                    ' arrayObra(0) must convert to Short or CShort throws, and an element without
                    ' a pipe leaves arrayObra(1) out of range; either exception propagates and
                    ' stops the loop, keeping pairs already inserted.
                    arrayObra = Split(arrayListaObras(i), "|")

                    Dim infoListaPrecoReferenciaObrasExcluidas As New ListaPrecoReferenciaObrasExcluidasInfo
                    infoListaPrecoReferenciaObrasExcluidas.NumLista_lproe = numListapreco
                    infoListaPrecoReferenciaObrasExcluidas.Empresa_lproe = CShort(arrayObra(0))
                    infoListaPrecoReferenciaObrasExcluidas.Obra_lproe = arrayObra(1)
                    ' Each pair gets its own timestamp taken at the moment it is built.
                    infoListaPrecoReferenciaObrasExcluidas.DataCad_lproe = DateTime.Now
                    infoListaPrecoReferenciaObrasExcluidas.UsrCad_lproe = usuario

                    Dim objListaPrecoReferenciaObrasExcluidas As New ListaPrecoReferenciaObrasExcluidas()
                    objListaPrecoReferenciaObrasExcluidas.LoadByPrimaryKey(CShort(arrayObra(0)), numListapreco, arrayObra(1))

                    ' Inserting only when the key lookup finds no row makes repeated calls with
                    ' the same string add no duplicates.
                    If objListaPrecoReferenciaObrasExcluidas.RowCount = 0 Then
                        objListaPrecoReferenciaObrasExcluidas.Insert(infoListaPrecoReferenciaObrasExcluidas)
                    End If
                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' All three Where fields are set, so only the single link for this company, work and list is
    ''' deleted.
    ''' </summary>
    Public Sub ExcluirVinculoObrasComRestricaoNaListaPreco(ByVal empresa As Short, ByVal obra As String, ByVal numListapreco As Integer)
        Try
            Dim objListaPrecoReferenciaObrasExcluidas As New ListaPrecoReferenciaObrasExcluidas
            With objListaPrecoReferenciaObrasExcluidas
                .Where.Empresa_lproe.Value = empresa
                .Where.Obra_lproe.Value = obra
                .Where.NumLista_lproe.Value = numListapreco
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the list number is filtered, so every excluded-work link of that list is deleted at
    ''' once.
    ''' </summary>
    Public Sub ExcluirVinculosObrasComRestricaoPorListaPreco(ByVal numListapreco As Integer)
        Try
            Dim objListaPrecoReferenciaObrasExcluidas As New ListaPrecoReferenciaObrasExcluidas
            With objListaPrecoReferenciaObrasExcluidas
                .Where.NumLista_lproe.Value = numListapreco
                .Query.DeleteFromQuery()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Itens lista de preço de referência"

    ''' <summary>
    ''' Key order is material code then list number; the entity is returned even when empty, and
    ''' RowCount tells the two cases apart.
    ''' </summary>
    Public Function ConsultarItensListaPrecoReferenciaPorChave(ByVal codigoInsumo As String, ByVal numeroLista As Integer) As ItensListaPrecoReferencia
        Try
            Dim objInfo As New ItensListaPrecoReferencia
            objInfo.LoadByPrimaryKey(codigoInsumo, numeroLista)

            Return objInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upsert of a list item; callers get either a result with Sucesso True or the rethrown
    ''' exception, never a result with Sucesso False.
    ''' </summary>
    Public Function GravarItensListaPrecoReferencia(ByVal Info As ItensListaPrecoReferenciaInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            Dim objInfo As ItensListaPrecoReferencia = ConsultarItensListaPrecoReferenciaPorChave(Info.CodIns_ilpr, Info.NumLista_ilpr)
            If objInfo.RowCount > 0 Then
                objInfo.Alter(Info)
            Else
                objInfo.Insert(Info)
            End If

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates every supplier row of the list, not one supplier, setting status (1 unless given),
    ''' the altering user and the server's current date.
    ''' </summary>
    Public Sub FinalizarListaPrecoFornecedores(numListaPreco As Integer, usuario As String, Optional status As Byte = 1)
        Dim objSqlClientEntity As New SqlClientEntity

        Try
            ' Apostrophes in the user name are doubled so the name stays a single SQL literal; for
            ' example ab'c is written as 'ab''c'.
            Dim sql As String = String.Format("UPDATE ListaPrecoReferForn
                       SET Status_lprf = {0}, 
                           UsrAlt_lprf = '{1}',
	                       DataAlt_lprf = GETDATE()	                       
                     WHERE NumLista_lprf = {2}", status, Replace(usuario, "'", "''"), numListaPreco)

            objSqlClientEntity.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ExcluirItensListaPrecoReferencia(ByVal codigoInsumo As String, ByVal numeroLista As Integer) As ResultadoExecucao
        Try
            Dim objInfo As New ItensListaPrecoReferencia
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = False

            objInfo.Delete(codigoInsumo, numeroLista)

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, without saving, the final-price record for one supplier item, with its IPI, ICMS and
    ''' ICMS differential figures recalculated for the new price.
    ''' </summary>
    Public Function RetornarInfoAtualizarPrecoFinalTabItensListasForn(ByVal numeroLista As Integer, ByVal codigoInsumo As String, ByVal CodForn As Integer, ByVal DblPrecoFinal As Double, Optional ByVal alterandoPrecoInicial As Boolean = False) As ItensListaPrecoReferFornFinalInfo
        Dim objInfo As New ItensListaPrecoReferForn
        Dim objInfoFinal As New ItensListaPrecoReferFornFinal

        Try
            ' Key order here is supplier, material, list; the loaded supplier item supplies the
            ' tax figures used below.
            objInfo.LoadByPrimaryKey(CodForn, codigoInsumo, numeroLista)

            Dim objInfoItensListaPrecoReferForn As ItensListaPrecoReferFornInfo = objInfo.GetInfoData()

            ' The final row is reached through the supplier item's Num_ilprf; the material code
            ' has its apostrophes doubled while the two integers go in as digits.
            objInfoFinal.LoadFromSqlRepository("SELECT ff.*
																	FROM ItensListaPrecoReferFornFinal ff
																	INNER JOIN ItensListaPrecoReferForn f ON f.Num_ilprf = ff.NumIlprf_ilprff
																	WHERE f.NumLista_ilprf = " & numeroLista & "
																	  AND f.CodForn_ilprf = " & CodForn & "
																	  AND f.CodIns_ilprf = '" & Replace(codigoInsumo, "'", "''") & "'")

            Dim objInfoInstance As ItensListaPrecoReferFornFinalInfo

            ' With no final row yet, a new record is seeded from the supplier item's tax
            ' percentages and values and linked to it through NumIlprf_ilprff.
            If objInfoFinal.RowCount = 0 Then
                objInfoInstance = New ItensListaPrecoReferFornFinalInfo
                objInfoInstance.NumIlprf_ilprff = objInfoItensListaPrecoReferForn.Num_ilprf
                objInfoInstance.PorcIPI_ilprff = objInfoItensListaPrecoReferForn.PorcIPI_ilprf
                objInfoInstance.ValorIPI_ilprff = objInfoItensListaPrecoReferForn.ValorIPI_ilprf
                objInfoInstance.PorcICMS_ilprff = objInfoItensListaPrecoReferForn.PorcICMS_ilprf
                objInfoInstance.ValorICMS_ilprff = objInfoItensListaPrecoReferForn.ValorICMS_ilprf
                objInfoInstance.PorcDifICMS_ilprff = objInfoItensListaPrecoReferForn.PorcDifICMS_ilprf
                objInfoInstance.ValorDifICMS_ilprff = objInfoItensListaPrecoReferForn.ValorDifICMS_ilprf
            Else
                objInfoInstance = objInfoFinal.GetInfoData
            End If

            ' When the initial price is being changed, tax figures are copied from the supplier
            ' item again, overwriting those kept on an existing final row.
            If alterandoPrecoInicial Then
                objInfoInstance.PorcIPI_ilprff = objInfoItensListaPrecoReferForn.PorcIPI_ilprf
                objInfoInstance.ValorIPI_ilprff = objInfoItensListaPrecoReferForn.ValorIPI_ilprf
                objInfoInstance.PorcICMS_ilprff = objInfoItensListaPrecoReferForn.PorcICMS_ilprf
                objInfoInstance.ValorICMS_ilprff = objInfoItensListaPrecoReferForn.ValorICMS_ilprf
                objInfoInstance.PorcDifICMS_ilprff = objInfoItensListaPrecoReferForn.PorcDifICMS_ilprf
                objInfoInstance.ValorDifICMS_ilprff = objInfoItensListaPrecoReferForn.ValorDifICMS_ilprf
            End If

            objInfoInstance.PrecoFinal_ilprff = DblPrecoFinal
            ' The altering user comes from the current security context, not from a parameter, and
            ' the date is the local clock at build time.
            objInfoInstance.UsrAlt_ilprff = Talledex.UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
            objInfoInstance.Data_ilprff = DateTime.Now

            ' The first two arguments pick which tax group and which value are treated as changed,
            ' and the current final price and tax fields go in unchanged.
            Dim objResultadoInfoItensListaPrecoReferForn As ItensListaPrecoReferFornInfo = RecalcularValoresImpostos(GerListaPrecoReferencia.EnumTipoImpostoAlterado.IPIeICMS, GerListaPrecoReferencia.EnumTipoValorImpostoAlterado.PercIPI, objInfoInstance.PrecoFinal_ilprff, objInfoInstance.PorcIPI_ilprff, objInfoInstance.ValorIPI_ilprff, objInfoInstance.PorcICMS_ilprff, objInfoInstance.ValorICMS_ilprff, objInfoInstance.PorcDifICMS_ilprff, objInfoInstance.ValorDifICMS_ilprff, 0)
            ' A DBNull in any recalculated field is stored as 0, so the returned record never
            ' carries DBNull in its six tax fields.
            objInfoInstance.PorcIPI_ilprff = If(IsDBNull(objResultadoInfoItensListaPrecoReferForn.PorcIPI_ilprf), 0, objResultadoInfoItensListaPrecoReferForn.PorcIPI_ilprf)
            objInfoInstance.ValorIPI_ilprff = If(IsDBNull(objResultadoInfoItensListaPrecoReferForn.ValorIPI_ilprf), 0, objResultadoInfoItensListaPrecoReferForn.ValorIPI_ilprf)
            objInfoInstance.PorcICMS_ilprff = If(IsDBNull(objResultadoInfoItensListaPrecoReferForn.PorcICMS_ilprf), 0, objResultadoInfoItensListaPrecoReferForn.PorcICMS_ilprf)
            objInfoInstance.ValorICMS_ilprff = If(IsDBNull(objResultadoInfoItensListaPrecoReferForn.ValorICMS_ilprf), 0, objResultadoInfoItensListaPrecoReferForn.ValorICMS_ilprf)
            objInfoInstance.PorcDifICMS_ilprff = If(IsDBNull(objResultadoInfoItensListaPrecoReferForn.PorcDifICMS_ilprf), 0, objResultadoInfoItensListaPrecoReferForn.PorcDifICMS_ilprf)
            objInfoInstance.ValorDifICMS_ilprff = If(IsDBNull(objResultadoInfoItensListaPrecoReferForn.ValorDifICMS_ilprf), 0, objResultadoInfoItensListaPrecoReferForn.ValorDifICMS_ilprf)

            Return objInfoInstance
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the two-step order: build the record with recalculated taxes, then persist it through
    ''' GravarItensListaPrecoReferFornFinal.
    ''' </summary>
    Public Sub AtualizarPrecoFinalTabItensListasForn(ByVal numeroLista As Integer, ByVal codigoInsumo As String, ByVal CodForn As Integer, ByVal DblPrecoFinal As Double, Optional ByVal alterandoPrecoInicial As Boolean = False)
        Try
            Dim objInfo As ItensListaPrecoReferFornFinalInfo = RetornarInfoAtualizarPrecoFinalTabItensListasForn(numeroLista, codigoInsumo, CodForn, DblPrecoFinal, alterandoPrecoInicial)

            'Atualiza informações na tabela de preços finais dos itens da lista de preços de referência por fornecedor
            GravarItensListaPrecoReferFornFinal(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Lista de preço de referência fornecedor"

    ''' <summary>
    ''' Key order is supplier then list number; an empty entity means that supplier has no copy of
    ''' the list.
    ''' </summary>
    Public Function ConsultarListaPrecoReferenciaFornPorChave(ByVal codigoFornecedor As Integer, ByVal numeroLista As Integer) As ListaPrecoReferForn
        Try
            Dim objInfo As New ListaPrecoReferForn
            objInfo.LoadByPrimaryKey(codigoFornecedor, numeroLista)

            Return objInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The entity created with New is replaced by the lookup result, whose RowCount then decides
    ''' between Alter and Insert.
    ''' </summary>
    Public Function GravarListaPrecoReferenciaForn(ByVal Info As ListaPrecoReferFornInfo) As ResultadoExecucao
        Dim objInfo As New ListaPrecoReferForn
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            objInfo = ConsultarListaPrecoReferenciaFornPorChave(Info.CodForn_lprf, Info.NumLista_lprf)
            If objInfo.RowCount > 0 Then
                objInfo.Alter(Info)
            Else
                objInfo.Insert(Info)
            End If

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Marks a supplier's copy of a list as confirmed (status 1) and reports the outcome as a
    ''' message instead of throwing when the save fails.
    ''' </summary>
    Public Function ConfirmarListaPrecoReferenciaForn(ByVal codFornecedor As Integer, ByVal numListaPrecoReferenciaForn As Integer, ByVal UsrAltIlprf As String, Optional ByVal verificarStatusListaPrincipal As Boolean = False) As ResultadoExecucao
        Dim objInfo As New ListaPrecoReferForn
        Dim resultado As New ResultadoExecucao
        Dim objInfoInstance As New ListaPrecoReferFornInfo

        Try
            resultado.Sucesso = False
            'Carrega informações da lista de preço de referência por forn
            objInfo = ConsultarListaPrecoReferenciaFornPorChave(codFornecedor, numListaPrecoReferenciaForn)

            ' A supplier list that is not found is reported with the same "excluded" message used
            ' when the main list's status is -1.
            If objInfo.RowCount > 0 Then
                objInfoInstance = objInfo.GetInfoData

                objInfoInstance.Status_lprf = 1
                objInfoInstance.UsrAlt_lprf = UsrAltIlprf
                objInfoInstance.DataAlt_lprf = DateTime.Now

                If verificarStatusListaPrincipal Then
                    ' Confirmation goes ahead only when the main list's status is 0; -1 yields the
                    ' excluded message and any other value the blocked message.
                    Dim status As Integer = ConsultarStatusListaPrecoReferencia(numListaPrecoReferenciaForn)

                    If status = 0 Then
                        ' Alter failures are caught here and turned into Sucesso False with a
                        ' technical-problem message, so they never reach the outer rethrow.
                        Try
                            objInfo.Alter(objInfoInstance)

                            resultado.Sucesso = True
                            resultado.Mensagem = "Confirmadas as alterações sobre a lista de preços referência.$"
                        Catch exc As Exception
                            resultado.Sucesso = False
                            resultado.Mensagem = "Impossível proceder com a confirmação das alterações realizadas por problemas técnicos$"
                        End Try
                    Else
                        resultado.Sucesso = False

                        If status = -1 Then
                            resultado.Mensagem = "Impossível proceder com a confirmação da lista de preços referência pois resulta excluída.$"
                        Else
                            resultado.Mensagem = "Impossível proceder com a confirmação da lista de preços referência pois resulta bloqueada.$"
                        End If
                    End If
                Else
                    ' Without the status check the save is attempted directly, with the same
                    ' handling of Alter failures.
                    Try
                        objInfo.Alter(objInfoInstance)

                        resultado.Sucesso = True
                        resultado.Mensagem = "Confirmadas as alterações sobre a lista de preços referência.$"
                    Catch exc As Exception
                        resultado.Sucesso = False
                        resultado.Mensagem = "Impossível proceder com a confirmação das alterações realizadas por problemas técnicos$"
                    End Try
                End If
            Else
                resultado.Sucesso = False
                resultado.Mensagem = "Impossível proceder com a confirmação da lista de preços referência pois resulta excluída.$"
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes one supplier's copy of the list by its two-part key; Sucesso is True whenever Delete
    ''' returns without throwing.
    ''' </summary>
    Public Function ExcluirListaPrecoReferenciaForn(ByVal codigoFornecedor As Integer, ByVal numeroLista As Integer) As ResultadoExecucao
        Try
            Dim objInfo As New ListaPrecoReferForn
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = False

            objInfo.Delete(codigoFornecedor, numeroLista)

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Itens lista de preço de referência forn"

    ''' <summary>
    ''' Argument order must match the key order supplier, material, list used by LoadByPrimaryKey.
    ''' </summary>
    Public Function ConsultarItensListaPrecoReferFornPorChave(ByVal codigoFornecedor As Integer, ByVal codigoInsumo As String, ByVal numeroLista As Integer) As ItensListaPrecoReferForn
        Try
            Dim objInfo As New ItensListaPrecoReferForn
            objInfo.LoadByPrimaryKey(codigoFornecedor, codigoInsumo, numeroLista)

            Return objInfo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upsert of a supplier item keyed on supplier, material and list, with the same
    ''' success-or-exception contract as the other Gravar methods.
    ''' </summary>
    Public Function GravarItensListaPrecoReferForn(ByVal Info As ItensListaPrecoReferFornInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = False

            Dim objInfo As ItensListaPrecoReferForn = ConsultarItensListaPrecoReferFornPorChave(Info.CodForn_ilprf, Info.CodIns_ilprf, Info.NumLista_ilprf)
            If objInfo.RowCount > 0 Then
                objInfo.Alter(Info)
            Else
                objInfo.Insert(Info)
            End If

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upserts a final-price record by its own number Num_ilprff and calls AtualizarDataCotItensLPR
    ''' for the linked supplier item when the price calls for it.
    ''' </summary>
    Public Function GravarItensListaPrecoReferFornFinal(ByVal Info As ItensListaPrecoReferFornFinalInfo) As ResultadoExecucao
        Try
            Dim objInfo As New ItensListaPrecoReferFornFinal
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = False

            ' Num_ilprff is numeric, so concatenating it into the SQL text adds only digits.
            objInfo.LoadFromSqlRepository("SELECT * FROM ItensListaPrecoReferFornFinal WHERE Num_ilprff = " & Info.Num_ilprff)
            If objInfo.RowCount > 0 Then
                objInfo.Alter(Info)

                ' On update, AtualizarDataCotItensLPR runs only when the incoming price differs
                ' from the PrecoFinal_ilprff held by the entity after Alter.
                If Info.PrecoFinal_ilprff <> objInfo.PrecoFinal_ilprff Then
                    AtualizarDataCotItensLPR(Info.NumIlprf_ilprff)
                End If
            Else
                objInfo.Insert(Info)

                ' On insert, a price of 0 skips AtualizarDataCotItensLPR, while a price such as
                ' 12.5 triggers it for NumIlprf_ilprff.
                If Info.PrecoFinal_ilprff <> 0 Then
                    AtualizarDataCotItensLPR(Info.NumIlprf_ilprff)
                End If
            End If

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
