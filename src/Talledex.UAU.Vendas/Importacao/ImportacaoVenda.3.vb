' Turns rows of the sales-import staging tables into Venda objects: parcels, receipts, extensions,
' tax discounts, cost discounts and conditional discounts. Each ConsultaTabelaTemporaria* method
' builds a filtered SELECT on the table that TabelaImportacao gives for one sheet constant. It
' opens that query as a forward-only, read-only recordset on the shared UAUADODBUtil.Cnuau
' connection. The matching Preencher* method walks the recordset, fills every writable property
' through PreencherPropriedadeComValorCampoTabelaTemp with that sheet's column dictionary, then
' adjusts or normalizes some fields. All Preencher* methods that receive a recordset close it in
' Finally, except PreencherParcelasDeUmaVenda. Validation problems go into _inconsistencias
' instead of being thrown.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Recebimentos.Services
Imports Talledex.UAU.Vendas.ContratosVendas.Services.Interfaces
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.Servicos
Imports Talledex.UAU.VendasProxy.Interfaces
Imports Newtonsoft.Json
Imports UAUADODB

Namespace Importacao
    Partial Public Class ImportacaoVenda

#Region "Region - Classes auxiliares"



#End Region

#Region "Region - Métodos privados"
        ''' <summary>
        ''' Builds one parcel from the current row only and neither advances nor closes rsParcela,
        ''' so the caller owns the cursor and its loop. A row with missing custas fields is still
        ''' returned; the problems are only recorded in _inconsistencias.
        ''' </summary>
        Public Function PreencherParcelasDeUmaVenda(ByVal empresa As Short, ByVal obra As String, numeroVenda As Integer,
                                       ByVal rsParcela As Recordset) As Venda.Parcela
            Try
                ' At end of file there is no row to read, so Nothing is returned before any
                ' property access, which would otherwise fail on an empty recordset.
                If rsParcela.EOF Then
                    Return Nothing
                End If

                Dim parcela As New Venda.Parcela

                ' Reflection visits every public property, but only settable ones are filled;
                ' read-only properties keep whatever the Parcela type computes.
                For Each propriedade As System.Reflection.PropertyInfo In parcela.GetType.GetProperties()
                    If propriedade.CanWrite = True Then
                        PreencherPropriedadeComValorCampoTabelaTemp(parcela,
                                                                 propriedade,
                                                                 rsParcela,
                                                                PLAN_CONTASRECEBER,
                                                                DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_CONTASRECEBER))
                    End If
                Next

                ' Runs after the reflection fill so it works on the values just read from the row,
                ' and before the checks below.
                TratarCamposTextoParcela(parcela)

                ' An origin of 0 means the parcel is its own origin, e.g. NumeroParcelaGeral 7
                ' with OrigemParcela 0 ends with OrigemParcela 7; a non-zero imported origin is
                ' kept.
                If parcela.OrigemParcela.Equals(0) Then
                    parcela.OrigemParcela = parcela.NumeroParcelaGeral
                End If
                ' Every parcel type other than "0" gets MIP insurance, e.g. "1" or "2" become MIP
                ' while "0" keeps whatever the fill set.
                If (parcela.TipoParcela.Equals("0") = False) Then
                    parcela.TipoSeguro = EnumeradoresVenda.TipoDeSeguro.MIP
                End If

                ' For types "1" and "2" eight columns are required. They are tested on the raw
                ' recordset values, not on the filled properties, so a DBNull is caught whatever
                ' the property received. Each missing column adds its own message, so one row can
                ' add up to eight entries.
                If (parcela.TipoParcela.ToString.Equals("1") Or parcela.TipoParcela.ToString.Equals("2")) Then

                    If (System.DBNull.Value.Equals(rsParcela.Fields("NumCtp_prc").Value)) Then

                        _inconsistencias.Add($"Planilha: [{PLAN_CONTASRECEBER}] - Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - O campo [NumCtp_prc] não pode estar vazio quando [Tipo_prc] = 1 (custas)")
                    End If
                    If (System.DBNull.Value.Equals(rsParcela.Fields("CobrarMulta_prc").Value)) Then

                        _inconsistencias.Add($"Planilha: [{PLAN_CONTASRECEBER}] - Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - O campo [CobrarMulta_prc] não pode estar vazio quando [Tipo_prc] = 1 (custas)")
                    End If
                    If (System.DBNull.Value.Equals(rsParcela.Fields("CobrarJurosAtr_prc").Value)) Then

                        _inconsistencias.Add($"Planilha: [{PLAN_CONTASRECEBER}] - Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - O campo [CobrarJurosAtr_prc] não pode estar vazio quando [Tipo_prc] = 1 (custas)")
                    End If
                    If (System.DBNull.Value.Equals(rsParcela.Fields("CobrarTxAdm_prc").Value)) Then

                        _inconsistencias.Add($"Planilha: [{PLAN_CONTASRECEBER}] - Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - O campo [CobrarTxAdm_prc] não pode estar vazio quando [Tipo_prc] = 1 (custas)")
                    End If
                    If (System.DBNull.Value.Equals(rsParcela.Fields("CobrarImposto_prc").Value)) Then

                        _inconsistencias.Add($"Planilha: [{PLAN_CONTASRECEBER}] - Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - O campo [CobrarImposto_prc] não pode estar vazio quando [Tipo_prc] = 1 (custas)")
                    End If
                    If (System.DBNull.Value.Equals(rsParcela.Fields("CobrarCorrecao_prc").Value)) Then

                        _inconsistencias.Add($"Planilha: [{PLAN_CONTASRECEBER}] - Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - O campo [CobrarCorrecao_prc] não pode estar vazio quando [Tipo_prc] = 1 (custas)")
                    End If
                    If (System.DBNull.Value.Equals(rsParcela.Fields("RepassarLocador_prc").Value)) Then

                        _inconsistencias.Add($"Planilha: [{PLAN_CONTASRECEBER}] - Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - O campo [RepassarLocador_prc] não pode estar vazio quando [Tipo_prc] = 1 (custas)")
                    End If
                    If (System.DBNull.Value.Equals(rsParcela.Fields("OrigemCusta_prc").Value)) Then

                        _inconsistencias.Add($"Planilha: [{PLAN_CONTASRECEBER}] - Empresa: {empresa}, Obra: {obra}, Venda: {numeroVenda} - O campo [OrigemCusta_prc] não pode estar vazio quando [Tipo_prc] = 1 (custas)")
                    End If

                End If

                ' Set after the fill, so any group number present in the sheet is overridden and
                ' every imported parcel starts in group 0.
                parcela.NumeroDoGrupoDaParcela = 0

                Return (parcela)

            Catch ex As Exception
                ' Bare Throw rethrows the original exception with its stack trace intact.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Selects the receipt rows of a single parcel, keyed by company, work, sale, parcel
        ''' number, general parcel number and type. Numeric keys are inserted as they are and string
        ''' keys are quoted with doubled apostrophes. The forward-only cursor can be read once,
        ''' front to back, which is how PreencherRecebimentos consumes it.
        ''' </summary>
        Private Function ConsultaTabelaTemporariaRecebimentos(ByVal empresa As Integer, ByVal obra As String, ByVal NumeroVenda As Integer, ByVal numeroParcela As Integer, ByVal numeroParcelaGeral As Integer, ByVal tipoParcela As String) As Recordset
            Dim rsRecebimento As New Recordset()
            Dim filtro As String = String.Empty

            Try
                ' Doubling apostrophes keeps string keys inside their quotes, e.g. an obra value
                ' of O'1 becomes 'O''1' in the WHERE clause.
                filtro = $" WHERE Empresa_Rpd = {empresa}" & _
                         $" AND Obra_Rpd = '{Replace(obra, "'", "''")}'" & _
                         $" AND NumVend_Rpd = {NumeroVenda}" & _
                         $" AND NumParc_Rpd = {numeroParcela}" & _
                         $" AND NumParcGer_Rpd = {numeroParcelaGeral}" & _
                         $" AND Tipo_Rpd = '{Replace(tipoParcela, "'", "''")}'" & _
                         $" ORDER BY NumParc_Rpd"

                ' The filter string starts with a space, so appending it right after the table
                ' name still forms valid SQL.
                rsRecebimento.Open($"SELECT * FROM {TabelaImportacao(PLAN_RECEBIMENTOS)}{filtro}", UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                Return rsRecebimento

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Converts every remaining row into a Recebimento; an empty recordset gives an empty list.
        ''' The recordset is closed in Finally whether the loop succeeds or fails, so the caller
        ''' must not touch it afterwards.
        ''' </summary>
        Public Function PreencherRecebimentos(ByVal rsRecebimentos As Recordset, dataRecebimento As Date) As List(Of Venda.Recebimento)
            Dim recebimentos As New List(Of Venda.Recebimento)
            Try
                Dim recebimento As Venda.Recebimento

                Do While rsRecebimentos.EOF = False
                    recebimento = New Venda.Recebimento
                    ' Zeroed before the fill, so they stay 0 unless the sheet's dictionary maps a
                    ' column onto them.
                    recebimento.Numero = 0
                    recebimento.Contador = 0

                    For Each propriedade As System.Reflection.PropertyInfo In recebimento.GetType.GetProperties()
                        If propriedade.CanWrite = True Then
                            PreencherPropriedadeComValorCampoTabelaTemp(recebimento, propriedade, rsRecebimentos, PLAN_RECEBIMENTOS, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_RECEBIMENTOS))
                        End If
                    Next

                    ' Only a type "C" receipt that already has a date keeps it; every other case
                    ' takes dataRecebimento. For example, "C" with a date keeps its own, "C"
                    ' without a date and any other type both get dataRecebimento. Trim lets a
                    ' padded "C " still match.
                    If Trim(recebimento.Tipo) <> "C" OrElse Not recebimento.Data.HasValue Then
                        recebimento.Data = dataRecebimento
                    End If

                    ' Called after the date decision, which already trimmed Tipo for its own
                    ' comparison.
                    RemoveEspacoEmBrancoRecebimento(recebimento)

                    ' Depositado follows BancoDeposito: Nothing or 0 gives Nao, any other value
                    ' such as 5 gives Sim. The IsNothing test comes first so Equals is never
                    ' called on a missing value.
                    If (IsNothing(recebimento.BancoDeposito) = True OrElse (recebimento.BancoDeposito.Equals(0UI))) Then
                        recebimento.Depositado = EnumeradoresVenda.SimNao.Nao
                    Else
                        recebimento.Depositado = EnumeradoresVenda.SimNao.Sim
                    End If

                    recebimentos.Add(recebimento)

                    ' Advancing here is what ends the loop; without it EOF never becomes true.
                    rsRecebimentos.MoveNext()
                Loop

                Return recebimentos
            Catch ex As Exception
                Throw
            Finally
                ' Closing in Finally releases the cursor even when the fill throws midway.
                rsRecebimentos.Close()
                rsRecebimentos = Nothing


            End Try
        End Function

        ''' <summary>
        ''' Same query shape as the receipts query, applied to the extensions sheet and its _ProR
        ''' columns, with the same six keys and apostrophe doubling.
        ''' </summary>
        Private Function ConsultaTabelaTemporariaProrrogacao(ByVal empresa As Integer, ByVal obra As String, ByVal NumeroVenda As Integer, ByVal numeroParcela As Integer, ByVal numeroParcelaGeral As Integer, ByVal tipoParcela As String) As Recordset
            Dim rsProrrogacao As New Recordset()
            Dim filtro As String = String.Empty

            Try
                filtro = $" WHERE Empresa_ProR = {empresa}" & _
                         $" AND Obra_ProR = '{Replace(obra, "'", "''")}'" & _
                         $" AND NumVend_ProR = {NumeroVenda}" & _
                         $" AND NumParc_ProR = {numeroParcela}" & _
                         $" AND NumParcGer_ProR = {numeroParcelaGeral}" & _
                         $" AND Tipo_ProR = '{Replace(tipoParcela, "'", "''")}'" & _
                         $" ORDER BY NumParc_ProR"

                rsProrrogacao.Open($"SELECT * FROM {TabelaImportacao(PLAN_PRORROGACOES)}{filtro}", UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                Return rsProrrogacao

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The recordset is closed in Finally, on success or on error.
        ''' </summary>
        Private Function PreencherProrrogacoesDaParcela(rsProrrogacoes As Recordset) As List(Of Venda.ProrrogacaoDaParcela)
            ' An empty recordset gives an empty list. There is no Catch here, so an error leaves
            ' the method straight after Finally has closed the recordset.
            Dim prorrogacoes As New List(Of Venda.ProrrogacaoDaParcela)
            Dim prorrogacao As Venda.ProrrogacaoDaParcela

            Try
            Do While (rsProrrogacoes.EOF = False)
                prorrogacao = New Venda.ProrrogacaoDaParcela

                ' Unlike the other fillers, no text normalization follows, so extension values
                ' stay exactly as the helper assigns them.
                For Each propriedade As System.Reflection.PropertyInfo In prorrogacao.GetType.GetProperties()


                    If propriedade.CanWrite = True Then
                        PreencherPropriedadeComValorCampoTabelaTemp(prorrogacao, propriedade, rsProrrogacoes, PLAN_PRORROGACOES, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_PRORROGACOES))

                    End If
                Next

                prorrogacoes.Add(prorrogacao)
                ' Moving to the next row is required for the EOF test to end the loop.
                rsProrrogacoes.MoveNext()

            Loop
            Finally
            rsProrrogacoes.Close()
            rsProrrogacoes = Nothing
            End Try


            ' Reached only when the loop completes; on an exception the method exits from inside
            ' the Try.
            Return prorrogacoes
        End Function

        ''' <summary>
        ''' Same six keys as the other per-parcel queries, but the type column here is TipoParc_Vdi.
        ''' String.Format puts a space between table and filter, so the filter's own leading space
        ''' only doubles it, which SQL ignores.
        ''' </summary>
        Private Function ConsultaTabelaTemporariaDescontoDeImposto(ByVal empresa As Integer, ByVal obra As String, ByVal NumeroVenda As Integer, ByVal numeroParcela As Integer, ByVal numeroParcelaGeral As Integer, ByVal tipoParcela As String) As Recordset
            Dim rsDescontoDeImposto As New Recordset()
            Dim filtro As String = String.Empty

            Try
                filtro = $" WHERE Empresa_Vdi = {empresa}" & _
                         $" AND Obra_Vdi = '{Replace(obra, "'", "''")}'" & _
                         $" AND NumVend_Vdi = {NumeroVenda}" & _
                         $" AND NumParc_Vdi = {numeroParcela}" & _
                         $" AND NumParcGer_Vdi = {numeroParcelaGeral}" & _
                         $" AND TipoParc_Vdi = '{Replace(tipoParcela, "'", "''")}'" & _
                         $" ORDER BY NumParc_Vdi"

                rsDescontoDeImposto.Open(String.Format("SELECT * FROM {0} {1}", TabelaImportacao(PLAN_VENDADESCONTOIMPOSTO), filtro), UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Return rsDescontoDeImposto

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Fills one DescontoDeImposto per row and closes the recordset in Finally. CAP and
        ''' HistoricoLancamentoContabil both go through TrocarCaracteresEspeciaisDoTexto, but with
        ''' different second arguments, 0 and 4, so the two fields can be treated differently.
        ''' </summary>
        Public Function PreencherDescontosDeImpostosDaParcela(ByVal rsDescontosDeImposto As Recordset) As List(Of Venda.DescontoDeImposto)
            Dim descontosDeImposto As New List(Of Venda.DescontoDeImposto)
            Try
                Dim descontoDeImposto As Venda.DescontoDeImposto

                Do While rsDescontosDeImposto.EOF = False
                    descontoDeImposto = New Venda.DescontoDeImposto

                    For Each propriedade As System.Reflection.PropertyInfo In descontoDeImposto.GetType.GetProperties()
                        If propriedade.CanWrite = True Then
                            PreencherPropriedadeComValorCampoTabelaTemp(descontoDeImposto, propriedade, rsDescontosDeImposto, PLAN_VENDADESCONTOIMPOSTO, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_VENDADESCONTOIMPOSTO))
                        End If
                    Next

                    ' IsNullOrWhiteSpace already covers Nothing; empty or blank values are left
                    ' unchanged rather than passed to the converter.
                    If descontoDeImposto.CAP IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(descontoDeImposto.CAP) Then
                        descontoDeImposto.CAP = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(descontoDeImposto.CAP, 0)
                    End If

                    If descontoDeImposto.HistoricoLancamentoContabil IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(descontoDeImposto.HistoricoLancamentoContabil) Then
                        descontoDeImposto.HistoricoLancamentoContabil =
                            MetodosGerais.TrocarCaracteresEspeciaisDoTexto(descontoDeImposto.HistoricoLancamentoContabil, 4)
                    End If

                    ' Added only after normalization, so the list holds the converted texts.
                    descontosDeImposto.Add(descontoDeImposto)
                    rsDescontosDeImposto.MoveNext()
                Loop

                Return descontosDeImposto
            Catch ex As Exception
                Throw
            Finally
                rsDescontosDeImposto.Close()
                rsDescontosDeImposto = Nothing

            End Try
        End Function


        ''' <summary>
        ''' Selects the cost-discount rows of one parcel using the _Dct columns, with the same keys,
        ''' quoting and ordering as the other per-parcel queries.
        ''' </summary>
        Private Function ConsultaTabelaTemporariaDescontoDeCustas(ByVal empresa As Integer, ByVal obra As String, ByVal NumeroVenda As Integer, ByVal numeroParcela As Integer, ByVal numeroParcelaGeral As Integer, ByVal tipoParcela As String) As Recordset
            Dim rsDescontoDeCustas As New Recordset()
            Dim filtro As String = String.Empty

            Try
                filtro = $" WHERE  Empresa_Dct    = {empresa}" &
                         $"    AND Obra_Dct       = '{Replace(obra, "'", "''")}'" &
                         $" AND NumVend_Dct = {NumeroVenda}" &
                         $" AND NumParc_Dct = {numeroParcela}" &
                         $" AND NumParcGer_Dct = {numeroParcelaGeral}" &
                         $" AND Tipo_Dct = '{Replace(tipoParcela, "'", "''")}'" &
                         $" ORDER BY NumParc_Dct"

                rsDescontoDeCustas.Open(String.Format("SELECT * FROM {0} {1}", TabelaImportacao(PLAN_DESCONTOCUSTAS), filtro), UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Return rsDescontoDeCustas

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Fills one DescontoDeCustas per row and closes the recordset in Finally. UsuarioCadastro
        ''' uses TrocarCaracteresEspeciais, while CapRepasse and Observacao use the Texto variant
        ''' with arguments 0 and 4.
        ''' </summary>
        Public Function PreencherDescontosDeCustasDaParcela(ByVal rsDescontoDeCusta As Recordset) As List(Of Venda.DescontoDeCustas)
            Dim descontosDeCustas As New List(Of Venda.DescontoDeCustas)
            Try

                Dim desconto As Venda.DescontoDeCustas

                Do While rsDescontoDeCusta.EOF = False
                    desconto = New Venda.DescontoDeCustas

                    For Each propriedade As System.Reflection.PropertyInfo In desconto.GetType.GetProperties()
                        If propriedade.CanWrite = True Then
                            PreencherPropriedadeComValorCampoTabelaTemp(desconto, propriedade, rsDescontoDeCusta, PLAN_DESCONTOCUSTAS, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_DESCONTOCUSTAS))
                        End If
                    Next

                    ' Each text field is converted only when it has visible content; Nothing,
                    ' empty and blank values pass through untouched.
                    If desconto.UsuarioCadastro IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(desconto.UsuarioCadastro) Then
                        desconto.UsuarioCadastro = MetodosGerais.TrocarCaracteresEspeciais(desconto.UsuarioCadastro)
                    End If
                    If desconto.CapRepasse IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(desconto.CapRepasse) Then
                        desconto.CapRepasse = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(desconto.CapRepasse, 0)
                    End If
                    If desconto.Observacao IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(desconto.Observacao) Then
                        desconto.Observacao = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(desconto.Observacao, 4)
                    End If

                    descontosDeCustas.Add(desconto)
                    ' Advancing per row lets the EOF test end the loop; each row becomes a
                    ' separate discount in the list.
                    rsDescontoDeCusta.MoveNext()
                Loop

                Return (descontosDeCustas)
            Catch ex As Exception
                Throw
            Finally
                rsDescontoDeCusta.Close()
                rsDescontoDeCusta = Nothing

            End Try
        End Function

        ''' <summary>
        ''' No ORDER BY here; the filler below reads only the first returned row, so when several
        ''' rows match, which one is used depends on the database.
        ''' </summary>
        Private Function ConsultaTabelaTemporariaDescontoCondicional(ByVal empresa As Integer, ByVal obra As String, ByVal NumeroVenda As Integer, ByVal numeroParcela As Integer, ByVal numeroParcelaGeral As Integer, ByVal tipoParcela As String) As Recordset
            Dim rsDescontoCondicional As New Recordset()
            Dim filtro As String = String.Empty

            Try
                filtro = $" WHERE Empresa_Dcv = {empresa}" &
                         $" AND Obra_Dcv = '{Replace(obra, "'", "''")}'" &
                         $" AND NumVend_Dcv = {NumeroVenda}" &
                         $" AND NumParc_Dcv = {numeroParcela}" &
                         $" AND NumParcGer_Dcv = {numeroParcelaGeral}" &
                         $" AND Tipo_Dcv = '{Replace(tipoParcela, "'", "''")}'"

                rsDescontoCondicional.Open(String.Format("SELECT * FROM {0} {1}", TabelaImportacao(PLAN_DESCONTOCONDICIONALVINCULADO), filtro), UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                Return (rsDescontoCondicional)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns at most one conditional discount, built from the first row; any further rows are
        ''' ignored, and Nothing is returned when the recordset is empty. The recordset is closed in
        ''' Finally on every path, including both returns.
        ''' </summary>
        Public Function PreencherDescontoCondicionalDaParcela(ByVal rsDescontoCondicional As Recordset) As Venda.DescontoCondicional
            Dim descontoCondicional As New Venda.DescontoCondicional
            Try

                If (rsDescontoCondicional.EOF = False) Then
                    descontoCondicional = New Venda.DescontoCondicional

                    For Each propriedade As System.Reflection.PropertyInfo In descontoCondicional.GetType.GetProperties()
                        If propriedade.CanWrite = True Then
                            PreencherPropriedadeComValorCampoTabelaTemp(descontoCondicional, propriedade, rsDescontoCondicional, PLAN_DESCONTOCONDICIONALVINCULADO, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_DESCONTOCONDICIONALVINCULADO))
                        End If
                    Next

                    ' Only the user field is normalized, and only when it has visible content.
                    If descontoCondicional.Usuario IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(descontoCondicional.Usuario) Then
                        descontoCondicional.Usuario = MetodosGerais.TrocarCaracteresEspeciais(descontoCondicional.Usuario)
                    End If

                    Return (descontoCondicional)

                Else
                    Return (Nothing)
                End If

            Catch ex As Exception
                Throw
            Finally
                rsDescontoCondicional.Close()
                rsDescontoCondicional = Nothing


            End Try
        End Function

        ''' <summary>
        ''' Unlike the per-parcel queries, this one filters by company, work and sale only, so it
        ''' returns every received row of the sale ordered by parcel number. The cursor is
        ''' forward-only and read-only, and the caller must close it.
        ''' </summary>
        Private Function ConsultaTabelaTemporariaRecebidas(ByVal empresa As Integer, ByVal obra As String, ByVal NumeroVenda As Integer) As Recordset
            Dim rsRecebidas As New Recordset()
            Dim filtro As String = String.Empty

            Try
                filtro = $" WHERE Empresa_Rec = {empresa}" &
                         $" AND Obra_Rec = '{Replace(obra, "'", "''")}' AND NumVend_Rec = {NumeroVenda}" &
                         $" ORDER BY NumParc_Rec"

                ' The filter begins with a space, so it attaches directly to the table name from
                ' TabelaImportacao(PLAN_RECEBIDAS).
                rsRecebidas.Open($"SELECT * FROM {TabelaImportacao(PLAN_RECEBIDAS)}{filtro}", UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                Return rsRecebidas

            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region
    End Class
End Namespace
