' Keeps the reference price list rules for mandatory fields, list comments and item taxes.
' GravarCampoObrigatorio turns screen labels into table and column names and stores each mandatory
' field once per list. For a tax option it also stores a second row for the tax value column.
' BuscarCamposObrigatorios reads these rows back and merges each tax's percentage and value rows
' into one line, and ExcluirCamposObrigatoriosPorChave deletes single rows.
' RecalcularValoresImpostos works out the other half of an edited tax pair, and PreencherImpostos
' copies tax figures from a supplier's final item rows onto a list item.
Imports Talledex.UAU.Comp.Suprimentos
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Repositorio

Partial Public Class GerListaPrecoReferencia

    ''' <summary>
    ''' AcordoCorp is an alias that shares AcordoCorporativo's value, so the two names compare equal
    ''' and convert to the same integer.
    ''' </summary>
    Public Enum EnumTipoListaPreco
        Basica
        AcordoCorporativo
        AcordoCorp = AcordoCorporativo
    End Enum

    Public Enum EnumAltListaForn
        Email
        Status
        ValorMinFOB
        ValorMinCIF
        DataInicial
        DataFinal
        Contato
        FoneContato
    End Enum

    Public Enum EnumTipoImpostoAlterado
        IPIeICMS
        DifAliICMS
    End Enum

    Public Enum EnumAltItemLista
        Qtde
        Preco
        Observacao
    End Enum

    ''' <summary>
    ''' The numbers are explicit and skip 2 and 3, so code that stores or compares these members as
    ''' integers must use exactly these values, not their positions.
    ''' </summary>
    Public Enum EnumTipoValorImpostoAlterado
        PercIPI = 0
        ValorIPI = 1

        PercICMS = 4
        ValorICMS = 5

        PercDifAliqICMS = 6
        ValorDifAliqICMS = 7
    End Enum

    Public Enum EnumAltItemListaForn
        Preco
        QtdeMin
        Multiplo
        DiasEntrega
        Frete
        Observacao
        PrecoFinal 'Permite que atualize somente o preço final (para caso da lista de referencia estar sendo alterada como direta)
    End Enum

    ''' <summary>
    ''' Both lists start empty, so callers can add to them without a null check; nothing here keeps
    ''' their lengths in step.
    ''' </summary>
    Public Class ComentariosCores
        Public comentarios As List(Of String) = New List(Of String)()
        Public coresBackground As List(Of String) = New List(Of String)()
    End Class

    ''' <summary>
    ''' An unknown table or field label ends the method without saving anything or raising an error.
    ''' An existing row is left as it is, so its description and user are not updated.
    ''' </summary>
    Public Sub GravarCampoObrigatorio(numLista As Integer, tabela As String, campo As String, descricao As String, usuario As String)
        Dim camposObrigatorios As New ListaPrecoReferenciaInfoObrigatorias()
        Dim campoObrigatorio As New ListaPrecoReferenciaInfoObrigatoriasInfo()
        Dim camposImpostoObrigatorio As New ListaPrecoReferenciaInfoObrigatoriasInfo()

        Try
            Dim nomeTabela As String
            Dim nomeCampo As String

            ' Labels must match exactly, including the numeric prefix, accents and spacing, or the
            ' Case Else returns.
            Select Case tabela
                Case "1 - Fornecedores"
                    nomeTabela = "ListaPrecoReferForn"
                    Select Case campo
                        Case "1 - Preço mínimo CIF"
                            nomeCampo = "ValorMinPedCIF_lprf"
                        Case "2 - Preço mínimo FOB"
                            nomeCampo = "ValorMinPedFOB_lprf"
                        Case "3 - Fone do contato"
                            nomeCampo = "FoneContato_lprf"
                        Case Else
                            Return
                    End Select
                Case "2 - Itens por fornecedor"
                    nomeTabela = "ItensListaPrecoReferForn"
                    Select Case campo
                        Case "1 - Múltiplo"
                            nomeCampo = "Multiplo_ilprf"
                        Case "2 - Observação"
                            nomeCampo = "Observacao_ilprf"
                        Case "3 - Quantidade mínima"
                            nomeCampo = "QtdeMinima_ilprf"
                        Case "4 - IPI (Percentual e valor)"
                            nomeCampo = "PorcIPI_ilprf"
                            ' Each tax option keeps its percentage column as the main row and puts
                            ' the matching value column on a second record, so one choice marks
                            ' both columns as mandatory.
                            camposImpostoObrigatorio.Campo_lprio = "ValorIPI_ilprf"
                        Case "5 - ICMS (Percentual e valor)"
                            nomeCampo = "PorcICMS_ilprf"
                            camposImpostoObrigatorio.Campo_lprio = "ValorICMS_ilprf"
                        Case "6 - Dif. Aliquota (Percentual e valor)"
                            nomeCampo = "PorcDifICMS_ilprf"
                            camposImpostoObrigatorio.Campo_lprio = "ValorDifICMS_ilprf"
                        Case "7 - Valor total"
                            nomeCampo = "ValorTotal"
                        Case "8 - Especificação"
                            nomeCampo = "Especi_ins"
                            ' This option overrides the table set above, so its row is stored
                            ' under InsumosSGQ instead of ItensListaPrecoReferForn.
                            nomeTabela = "InsumosSGQ"
                        Case "9 - Tipo de Frete"
                            nomeCampo = "TipoFrete_ilprf"
                        Case "10 - Código da lista"
                            nomeCampo = "NumLista_ilprf"
                        Case "11 - Código do fornecedor"
                            nomeCampo = "CodForn_ilprf"
                        Case Else
                            Return
                    End Select
                Case Else
                    Return
            End Select

            campoObrigatorio.NumLista_lprio = numLista
            campoObrigatorio.Tabela_lprio = nomeTabela
            campoObrigatorio.Campo_lprio = nomeCampo
            ' The tax companion row passes the same description through the same helper, so both
            ' rows hold identical text.
            campoObrigatorio.Descricao_lprio = MetodosGerais.TrocarCaracteresEspeciais(descricao)
            campoObrigatorio.DataCad_lprio = Date.Now
            campoObrigatorio.UsrCad_lprio = usuario

            ' The key order is field, list, table. A row that already exists for this key is
            ' treated as done, which makes repeated calls harmless.
            If Not camposObrigatorios.LoadByPrimaryKey(campoObrigatorio.Campo_lprio, campoObrigatorio.NumLista_lprio, campoObrigatorio.Tabela_lprio) Then
                camposObrigatorios.AddNew(campoObrigatorio)
                camposObrigatorios.Save()
            End If

            'Campos de impostos
            If Not String.IsNullOrEmpty(camposImpostoObrigatorio.Campo_lprio) Then
                camposImpostoObrigatorio.NumLista_lprio = numLista
                camposImpostoObrigatorio.Tabela_lprio = nomeTabela
                camposImpostoObrigatorio.Descricao_lprio = MetodosGerais.TrocarCaracteresEspeciais(descricao)
                ' The companion reuses the main row's timestamp instead of calling Date.Now again.
                ' BuscarCamposObrigatorios groups by date, so matching timestamps let the
                ' percentage and value rows merge into one line.
                camposImpostoObrigatorio.DataCad_lprio = campoObrigatorio.DataCad_lprio
                camposImpostoObrigatorio.UsrCad_lprio = usuario

                If Not camposObrigatorios.LoadByPrimaryKey(camposImpostoObrigatorio.Campo_lprio, camposImpostoObrigatorio.NumLista_lprio, camposImpostoObrigatorio.Tabela_lprio) Then
                    ' A fresh collection is created so that the save holds only the companion row
                    ' and none of the state from the earlier load and insert.
                    camposObrigatorios = New ListaPrecoReferenciaInfoObrigatorias()
                    camposObrigatorios.AddNew(camposImpostoObrigatorio)
                    camposObrigatorios.Save()
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The comment key is built from the list number, for example list 42 gives
    ''' "LISTAPRECOREFERENCIA 42". The comment is stored as internal, under the current user, with
    ''' group selection.
    ''' </summary>
    Public Sub GravarAnexoListaPrecoReferencia(numLista As Integer, strComentario As String)
        Dim anexoBiz As New GerAnexo()
        Dim chaveComentario As String

        Try
            chaveComentario = String.Format("LISTAPRECOREFERENCIA {0}", numLista)
            anexoBiz.InserirComentario(GerAnexo.TipoComentario.Interna, chaveComentario, strComentario, DateTime.Now, UAUInfra.ContextoSeguranca.UsuarioUAU, 0,, GerAnexo.TipoSelecaoComentario.Grupo)
            ' The links are refreshed with the same key after the insert, so the new comment is in
            ' place when they are updated.
            anexoBiz.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveComentario, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The three conditions are combined with AND, so only the row matching list, table and field
    ''' exactly is deleted. A tax saved by GravarCampoObrigatorio has two rows, percentage and
    ''' value, and each needs its own call.
    ''' </summary>
    Public Sub ExcluirCamposObrigatoriosPorChave(numLista As Integer, tabela As String, campo As String)
        Dim campoObrigatorio As New ListaPrecoReferenciaInfoObrigatorias()

        Try
            With campoObrigatorio
                .Where.NumLista_lprio.Value = numLista
                .Where.Tabela_lprio.Value = tabela
                .Where.Campo_lprio.Value = campo
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new item with all six tax inputs copied, then recomputes only the counterpart of
    ''' the edited figure. precoItem is treated as a price that already includes IPI. Combinations
    ''' not handled below, such as IPIeICMS with PercDifAliqICMS, return the inputs unchanged.
    ''' </summary>
    Public Function RecalcularValoresImpostos(tipoImpostoAlterado As EnumTipoImpostoAlterado, tipoValorAlterado As EnumTipoValorImpostoAlterado, precoItem As Double, percIPI As Double, valorIPI As Double, percICMS As Double, valorICMS As Double, percDifICMS As Double, valorDifICMS As Double, precoSemIPI As Double) As ItensListaPrecoReferFornInfo
        Dim item As New ItensListaPrecoReferFornInfo
        Dim baseCalculo As Double

        item.PorcIPI_ilprf = percIPI
        item.ValorIPI_ilprf = valorIPI
        item.PorcICMS_ilprf = percICMS
        item.ValorICMS_ilprf = valorICMS
        item.PorcDifICMS_ilprf = percDifICMS
        item.ValorDifICMS_ilprf = valorDifICMS

        Select Case tipoImpostoAlterado
            Case EnumTipoImpostoAlterado.IPIeICMS

                Select Case tipoValorAlterado
                    Case EnumTipoValorImpostoAlterado.PercIPI
                        ' IPI is taken out of a price that includes it. For example, price 110 at
                        ' 10% gives 110*10/110 = 10, leaving a base of 100, and ICMS at 18% on
                        ' that base is 18.
                        item.ValorIPI_ilprf = precoItem * percIPI / (100 + percIPI)
                        baseCalculo = precoItem - item.ValorIPI_ilprf

                        ' A negative base is clamped to zero, so ICMS and the rate difference come
                        ' out as 0 and never negative.
                        If baseCalculo < 0 Then
                            baseCalculo = 0
                        End If

                        item.ValorICMS_ilprf = baseCalculo * (percICMS / 100)
                        item.ValorDifICMS_ilprf = baseCalculo * (percDifICMS / 100)

                    Case EnumTipoValorImpostoAlterado.ValorIPI
                        baseCalculo = precoItem - valorIPI

                        If baseCalculo < 0 Then
                            baseCalculo = 0
                        End If

                        ' Turns an IPI value into a percentage of the net base. For example, price
                        ' 110 with IPI 10 gives base 100 and 10%. A zero base returns 0 to avoid
                        ' dividing by zero.
                        item.PorcIPI_ilprf = If(baseCalculo > 0, valorIPI / baseCalculo * 100, 0)
                        item.ValorICMS_ilprf = baseCalculo * (percICMS / 100)
                        item.ValorDifICMS_ilprf = baseCalculo * (percDifICMS / 100)

                    Case EnumTipoValorImpostoAlterado.PercICMS
                        ' Both ICMS cases use the caller's precoSemIPI rather than deriving it
                        ' from precoItem, and they leave IPI and the rate difference untouched.
                        ' For example, 100 at 18% gives 18, and a value of 18 on 100 gives 18%.
                        item.ValorICMS_ilprf = precoSemIPI * (percICMS / 100)

                    Case EnumTipoValorImpostoAlterado.ValorICMS
                        item.PorcICMS_ilprf = If(precoSemIPI > 0, valorICMS / precoSemIPI * 100, 0)
                End Select

            Case EnumTipoImpostoAlterado.DifAliICMS
                ' The rate difference uses price minus the IPI value passed in, clamped at zero.
                ' For example, 110 - 10 = 100, so 5% gives 5 and a value of 5 gives 5%.
                baseCalculo = precoItem - valorIPI
                If baseCalculo < 0 Then
                    baseCalculo = 0
                End If
                Select Case tipoValorAlterado
                    Case EnumTipoValorImpostoAlterado.PercDifAliqICMS
                        item.ValorDifICMS_ilprf = baseCalculo * (percDifICMS / 100)
                    Case EnumTipoValorImpostoAlterado.ValorDifAliqICMS
                        item.PorcDifICMS_ilprf = If(baseCalculo > 0, valorDifICMS / baseCalculo * 100, 0)
                End Select

        End Select

        Return item

    End Function

    ''' <summary>
    ''' Changes the item passed in and returns that same object. Nothing is loaded when
    ''' FornecOrigem_ilpr is 0, so the item comes back as it was.
    ''' </summary>
    Public Function PreencherImpostos(itensLista As ItensListaPrecoReferenciaInfo) As ItensListaPrecoReferenciaInfo
        Dim itensBiz As New ItensListaPrecoReferForn()
        Dim itensFornFinalBiz As New ItensListaPrecoReferFornFinal

        Try
            If itensLista.FornecOrigem_ilpr <> 0 Then
                ' Single quotes in the item code are doubled before going into the SQL text. The
                ' list number and supplier code are inserted as numbers.
                itensFornFinalBiz.LoadFromSqlRepository(
                    String.Format("SELECT ff.*
											FROM ItensListaPrecoReferFornFinal ff
											INNER JOIN ItensListaPrecoReferForn f ON f.Num_ilprf = ff.NumIlprf_ilprff
											WHERE f.NumLista_ilprf = {0}
												AND f.CodForn_ilprf = {1}
												AND f.CodIns_ilprf = '{2}'",
                        itensLista.NumLista_ilpr, itensLista.FornecOrigem_ilpr, Replace(itensLista.CodIns_ilpr, "'", "''")))

                If itensFornFinalBiz.RowCount > 0 Then
                    ' Appending an empty string makes a null field read as blank, so each tax is
                    ' copied only when the supplier's final row has a value. Otherwise the item
                    ' keeps its current figure.
                    If Trim(CStr(itensFornFinalBiz.DefaultView.Fields("PorcIPI_ilprff").Value & "")) <> "" Then
                        itensLista.PorcIPI_ilprf = itensFornFinalBiz.PorcIPI_ilprff
                    End If
                    If Trim(CStr(itensFornFinalBiz.DefaultView.Fields("ValorIPI_ilprff").Value & "")) <> "" Then
                        itensLista.ValorIPI_ilprf = itensFornFinalBiz.ValorIPI_ilprff
                    End If
                    If Trim(CStr(itensFornFinalBiz.DefaultView.Fields("PorcICMS_ilprff").Value & "")) <> "" Then
                        itensLista.PorcICMS_ilprf = itensFornFinalBiz.PorcICMS_ilprff
                    End If
                    If Trim(CStr(itensFornFinalBiz.DefaultView.Fields("ValorICMS_ilprff").Value & "")) <> "" Then
                        itensLista.ValorICMS_ilprf = itensFornFinalBiz.ValorICMS_ilprff
                    End If
                    If Trim(CStr(itensFornFinalBiz.DefaultView.Fields("PorcDifICMS_ilprff").Value & "")) <> "" Then
                        itensLista.PorcDifICMS_ilprf = itensFornFinalBiz.PorcDifICMS_ilprff
                    End If
                    If Trim(CStr(itensFornFinalBiz.DefaultView.Fields("ValorDifICMS_ilprff").Value & "")) <> "" Then
                        itensLista.ValorDifICMS_ilprf = itensFornFinalBiz.ValorDifICMS_ilprff
                    End If
                End If
            End If

            Return itensLista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tax column names are replaced by IPI, ICMS or DifICMS before grouping, so a percentage row
    ''' and a value row saved together come back as one line. If their user, date or description
    ''' differ, they stay as two lines. Results are ordered by table, then by registration date.
    ''' </summary>
    Public Function BuscarCamposObrigatorios(numLista As Integer) As UAUrecordset
        Dim camposObrigatorios As New ListaPrecoReferenciaInfoObrigatorias()

        Try
            With camposObrigatorios
                Return .LoadSqlRecordset(
                    String.Format("select * from (
									SELECT
										NumLista_lprio,
										CASE 
											WHEN Campo_lprio = 'PorcIPI_ilprf'  OR Campo_lprio = 'ValorIPI_ilprf' THEN 'IPI'
											WHEN Campo_lprio = 'PorcICMS_ilprf' OR Campo_lprio = 'ValorICMS_ilprf' THEN 'ICMS'
											WHEN Campo_lprio = 'PorcDifICMS_ilprf' OR Campo_lprio = 'ValorDifICMS_ilprf' THEN 'DifICMS'
											ELSE Campo_lprio
										END AS Campo_lprio,
										Tabela_lprio,
										UsrCad_lprio,
										DataCad_lprio,
										Descricao_lprio
									FROM ListaPrecoReferenciaInfoObrigatorias 
									where NumLista_lprio = {0}) obrigatorios
										group by NumLista_lprio, Campo_lprio, Tabela_lprio, UsrCad_lprio, DataCad_lprio, Descricao_lprio
										order by NumLista_lprio, Tabela_lprio, DataCad_lprio
									", numLista))
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
