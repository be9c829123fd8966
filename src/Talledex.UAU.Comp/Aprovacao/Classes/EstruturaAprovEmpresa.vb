' Loads approval structures for a logged-in user from the database and regroups them into nested
' Hashtables for the approval flow. Each Consulta method builds a SQL query that joins approval
' setup tables to the user's UsrLot rows and returns an ADO Recordset. The matching Monta method
' then walks that recordset and nests each row by company, or by "company|obra", down to the
' approval sequence. The EmpObra variants take a comma-separated company/obra list, which
' MontarListaEmpresaObraString can build. The helpers turn tables back into strings, map approval
' types to column or setting names, and validate numeric SQL values.
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Aprovacao.Classes

    ''' <summary>
    ''' Each query and builder method works only from its arguments and creates its own AprovEmpresa
    ''' repository. One instance can serve any number of calls, and the four properties below are
    ''' not read by these methods.
    ''' </summary>
    Public Class EstruturaAprovEmpresa
        Implements IDisposable

        Private codigoEmpresaValue As Short
        Private codigoEmpresaObraValue As String
        Private controlarSequenciaValue As Boolean
        Private numEstruturaAprovacaoValue As Integer

        Public Property CodigoEmpresa() As Short
            Get
                Return codigoEmpresaValue
            End Get
            Set(ByVal value As Short)
                codigoEmpresaValue = value
            End Set
        End Property

        Public Property CodigoEmpresaObra() As String
            Get
                Return codigoEmpresaObraValue
            End Get
            Set(ByVal value As String)
                codigoEmpresaObraValue = value
            End Set
        End Property

        Public Property ControlarSequencia() As Boolean
            Get
                Return controlarSequenciaValue
            End Get
            Set(ByVal value As Boolean)
                controlarSequenciaValue = value
            End Set
        End Property

        Public Property NumEstruturaAprovacao() As Integer
            Get
                Return numEstruturaAprovacaoValue
            End Get
            Set(ByVal value As Integer)
                numEstruturaAprovacaoValue = value
            End Set
        End Property

#Region "Faixa de Valores"

        ''' <summary>
        ''' Returns the value-range approval rows that the user may approve for the listed companies
        ''' and approval type. Feed the result to MontaListaEstruturaAprovacaoFaixaDeValores. Any
        ''' error is rethrown with Throw, which keeps the original stack trace.
        ''' </summary>
        Public Function ConsultaEstruturaAprovacaoFaixaDeValores(ByVal usuarioLogado As String, ByVal listaEmpresas As String, ByVal tipoAprovacao As String, Optional departamento As String = "", Optional cargo As String = "") As Recordset

            Try
                ' The query text is built by repeated += on an Object that starts as a String, so
                ' every piece is concatenated as a string.
                Dim sql As Object = String.Empty
                Dim rsRetorno As New Recordset
                Dim repositorioEstruturaAprovacao As New AprovEmpresa

                'Obter o menor nivel de aprovacao com base no cadastro de movimento
                sql += String.Format(" SELECT AprovEmpresa.Empresa_ApEmp, AprovEmpresa.Tipo_ApEmp, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp,")
                sql += String.Format(" FaixaAprovacao.ValorInicial_faixaAp, FaixaAprovacao.ValorFinal_faixaAp, FaixaAprovDepartamento.Sequencia_fApDep,")
                sql += String.Format(" FaixaAprovDepartamento.CodCadDepartamentos_fApDep, FaixaAprovDepartamento.CodCadCargos_fApDep")
                sql += String.Format(" FROM AprovEmpresa ")
                sql += String.Format(" INNER JOIN FaixaAprovacao ON FaixaAprovacao.NumEstAp_faixaAp = AprovEmpresa.NumEstruturaAprovacao_ApEmp ")

                sql += String.Format(" INNER JOIN FaixaAprovDepartamento ON FaixaAprovDepartamento.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp")
                sql += String.Format(" AND FaixaAprovDepartamento.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp")
                ' Joining UsrLot keeps only ranges whose department and cargo both match a UsrLot
                ' row for this user. If the user has no matching row, the recordset is empty.
                sql += String.Format(" INNER JOIN UsrLot UT1 ")
                ' Single quotes in the user name are doubled so that the value stays inside its
                ' quoted SQL literal.
                sql += String.Format(" ON UT1.User_ul =  '" & Replace(usuarioLogado, "'", "''") & "' AND UT1.Depto_ul = FaixaAprovDepartamento.CodCadDepartamentos_fApDep")
                sql += String.Format(" AND UT1.Cargo_ul = FaixaAprovDepartamento.CodCadCargos_fApDep")
                ' Company codes and the type go through ListaNumerica and ValorNumerico. Any
                ' non-numeric item throws before the query is sent. For example, " 1, 02" becomes
                ' "1,2".
                sql += String.Format(" WHERE AprovEmpresa.Empresa_ApEmp IN (" & ListaNumerica(listaEmpresas) & ")  AND AprovEmpresa.Tipo_ApEmp = " & ValorNumerico(tipoAprovacao))

                ' In VB, comparing a String with Nothing treats Nothing as "", so the default ""
                ' adds no filter. The cargo filter is applied only together with a department, and
                ' an empty cargo then matches only an empty CodCadCargos value.
                If (departamento <> Nothing) Then
                    sql += String.Format(" AND FaixaAprovDepartamento.CodCadDepartamentos_fApDep = '" & Replace(departamento, "'", "''") & "' ")
                    sql += String.Format(" AND FaixaAprovDepartamento.CodCadCargos_fApDep = '" & Replace(cargo, "'", "''") & "' ")
                End If

                ' The sort puts each company's rows in structure, range and sequence order. The
                ' builder keeps the first row it meets for each sequence, so this order decides
                ' which row is kept.
                sql += String.Format(" ORDER BY AprovEmpresa.Empresa_ApEmp, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp, FaixaAprovDepartamento.Sequencia_fApDep ASC")

                rsRetorno = repositorioEstruturaAprovacao.LoadSqlRecordset(sql)

                Return rsRetorno

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Builds company -&gt; structure number -&gt; range number -&gt; sequence -&gt;
        ''' EstruturaAprovUsuario from the range recordset. The recordset is passed ByRef and is
        ''' left at EOF afterwards. An empty recordset gives an empty Hashtable.
        ''' </summary>
        Public Function MontaListaEstruturaAprovacaoFaixaDeValores(ByRef rsEstruturaAprovacao As Recordset) As Hashtable

            Try

                Dim hashTableEstruturaAprovacao As New Hashtable
                Dim estruturaAprovacao As EstruturaAprovUsuario

                ' MoveFirst runs only when there are rows, which rewinds a recordset that may
                ' already have been read.
                If (rsEstruturaAprovacao.RecordCount > 0) Then
                    rsEstruturaAprovacao.MoveFirst()
                    Do While (rsEstruturaAprovacao.EOF = False)
                        estruturaAprovacao = New EstruturaAprovUsuario
                        With estruturaAprovacao
                            .CodigoEmpresa = rsEstruturaAprovacao.Fields("Empresa_ApEmp").Value
                            .NumeroEstruturaAprov = rsEstruturaAprovacao.Fields("NumEstAp_faixaAp").Value
                            .NumeroFaixaAprov = rsEstruturaAprovacao.Fields("Num_FaixaAp").Value
                            .ValorInicialFaixaAprov = rsEstruturaAprovacao.Fields("ValorInicial_faixaAp").Value
                            .ValorFinalFaixaAprov = rsEstruturaAprovacao.Fields("ValorFinal_faixaAp").Value
                            .SequenciaAprovacao = rsEstruturaAprovacao.Fields("Sequencia_fApDep").Value
                            .CodDepAprovacao = rsEstruturaAprovacao.Fields("CodCadDepartamentos_fApDep").Value
                            .CodCargoAprovacao = rsEstruturaAprovacao.Fields("CodCadCargos_fApDep").Value

                            Dim hashEstruturaAprovacao As Hashtable
                            Dim hashNumEstrAprovacao As Hashtable
                            Dim hashNumFaixaAprovacao As Hashtable

                            ' Each level is created on first sight of its key and then fetched
                            ' again from its parent. This lets later rows of the same company,
                            ' structure or range reuse the table that already exists.
                            If Not hashTableEstruturaAprovacao.ContainsKey(.CodigoEmpresa) Then
                                hashEstruturaAprovacao = New Hashtable
                                hashTableEstruturaAprovacao.Add(.CodigoEmpresa, hashEstruturaAprovacao)
                            End If
                            hashEstruturaAprovacao = CType(hashTableEstruturaAprovacao.Item(.CodigoEmpresa), Hashtable)

                            'Inclui a estrutura
                            If Not hashEstruturaAprovacao.ContainsKey(.NumeroEstruturaAprov) Then
                                hashNumEstrAprovacao = New Hashtable
                                hashEstruturaAprovacao.Add(.NumeroEstruturaAprov, hashNumEstrAprovacao)
                            End If
                            hashNumEstrAprovacao = CType(hashEstruturaAprovacao.Item(.NumeroEstruturaAprov), Hashtable)

                            'Inclui a faixa
                            If Not hashNumEstrAprovacao.ContainsKey(.NumeroFaixaAprov) Then
                                hashNumFaixaAprovacao = New Hashtable
                                hashNumEstrAprovacao.Add(.NumeroFaixaAprov, hashNumFaixaAprovacao)
                            End If
                            hashNumFaixaAprovacao = CType(hashNumEstrAprovacao.Item(.NumeroFaixaAprov), Hashtable)

                            'Include o usuário para aprovação
                            If Not hashNumFaixaAprovacao.ContainsKey(.SequenciaAprovacao) Then
                                ' A repeated sequence inside the same range is ignored. For
                                ' example, with rows (company 1, structure 10, range 2, sequence
                                ' 1) read twice, only the first EstruturaAprovUsuario is stored.
                                hashNumFaixaAprovacao.Add(.SequenciaAprovacao, estruturaAprovacao)
                            End If

                        End With
                        ' Without MoveNext the loop would never reach EOF.
                        rsEstruturaAprovacao.MoveNext()
                    Loop
                End If

                MontaListaEstruturaAprovacaoFaixaDeValores = hashTableEstruturaAprovacao

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

#Region "Estrutura de aprovacao por departamento"

        ''' <summary>
        ''' Returns the department-based approval rows for the user, the listed companies and the
        ''' approval type, sorted by company and sequence. Pass the result to
        ''' MontaListaEstruturaAprovacaoPorDepartamento.
        ''' </summary>
        Public Function ConsultaEstruturaAprovacaoPorDepartamento(ByVal usuarioLogado As String, ByVal listaEmpresas As String, ByVal tipoAprovacao As String, Optional departamento As String = "") As Recordset

            Try
                Dim sql As Object = String.Empty
                Dim rsRetorno As New Recordset
                Dim repositorioEstruturaAprovacao As New AprovEmpresa

                'Obter o menor nivel de aprovacao com base no cadastro de movimento
                sql += String.Format("SELECT AE1.Empresa_ApEmp, AED1.Sequencia_ApEmpDep,AED1.CodDep_ApEmpDep, AE1.Tipo_ApEmp, AE1.ControlarSeq_ApEmp")
                sql += String.Format(" FROM AprovEmpresa AE1")
                sql += String.Format(" INNER JOIN AprovEmpDepartamento AED1")
                ' Each company setup row is joined to its department steps through Num_ApEmp.
                sql += String.Format(" ON AED1.Num_ApEmpDep = AE1.Num_ApEmp  ")
                sql += String.Format(" INNER JOIN UsrLot UT1 ")
                ' Only the department is matched against UsrLot here; cargo plays no part in this
                ' structure.
                sql += String.Format(" ON UT1.User_ul =  '" & Replace(usuarioLogado, "'", "''") & "' AND UT1.Depto_ul = AED1.CodDep_ApEmpDep")
                sql += String.Format(" WHERE AE1.Empresa_ApEmp IN (" & ListaNumerica(listaEmpresas) & ")  AND AE1.Tipo_ApEmp = " & ValorNumerico(tipoAprovacao))

                ' An empty or omitted department adds no filter. A given department limits the
                ' rows to that single department code.
                If (departamento <> Nothing) Then
                    sql += String.Format(" AND AED1.CodDep_ApEmpDep = '" & Replace(departamento, "'", "''") & "' ")
                End If

                ' The sort by sequence means the lowest sequence is read first for each company.
                sql += String.Format(" ORDER BY AE1.Empresa_ApEmp, AED1.Sequencia_ApEmpDep ASC ")

                rsRetorno = repositorioEstruturaAprovacao.LoadSqlRecordset(sql)

                Return rsRetorno

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Builds company -&gt; sequence -&gt; EstruturaAprovUsuario. Only company, department and
        ''' sequence are copied from each row, so the range fields of each entry keep their
        ''' defaults.
        ''' </summary>
        Public Function MontaListaEstruturaAprovacaoPorDepartamento(ByRef rsEstruturaAprovacao As Recordset) As Hashtable

            Try

                Dim hashTableEstruturaAprovacao As New Hashtable
                Dim estruturaAprovacao As EstruturaAprovUsuario

                If (rsEstruturaAprovacao.RecordCount > 0) Then
                    rsEstruturaAprovacao.MoveFirst()
                    Do While (rsEstruturaAprovacao.EOF = False)
                        estruturaAprovacao = New EstruturaAprovUsuario
                        With estruturaAprovacao
                            .CodigoEmpresa = rsEstruturaAprovacao.Fields("Empresa_ApEmp").Value

                            .CodDepAprovacao = rsEstruturaAprovacao.Fields("CodDep_ApEmpDep").Value
                            .SequenciaAprovacao = rsEstruturaAprovacao.Fields("Sequencia_ApEmpDep").Value

                            Dim hashEstruturaAprovacao As Hashtable

                            ' The company table is created once and then reused for every later
                            ' row of that company.
                            If Not hashTableEstruturaAprovacao.ContainsKey(.CodigoEmpresa) Then
                                hashEstruturaAprovacao = New Hashtable
                                hashTableEstruturaAprovacao.Add(.CodigoEmpresa, hashEstruturaAprovacao)
                            End If
                            hashEstruturaAprovacao = CType(hashTableEstruturaAprovacao.Item(.CodigoEmpresa), Hashtable)

                            'Incluir o usuário para aprovação
                            If Not hashEstruturaAprovacao.ContainsKey(.SequenciaAprovacao) Then
                                ' When two departments share a sequence for the same company, the
                                ' one that comes first in the sorted recordset is kept.
                                hashEstruturaAprovacao.Add(.SequenciaAprovacao, estruturaAprovacao)
                            End If

                        End With
                        rsEstruturaAprovacao.MoveNext()
                    Loop
                End If

                MontaListaEstruturaAprovacaoPorDepartamento = hashTableEstruturaAprovacao

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Maps an approval type to the ObraAprovacoes column name that the EmpObra queries test
        ''' with "&gt;= 0". Any type not listed returns an empty string.
        ''' </summary>
        Public Function retornaColunaNumAprovObra(ByVal tipoAprovacao As EnTipoAprovacaoDepto) As String
            Dim NumAprovObra As String = String.Empty
            Try
                Select Case tipoAprovacao
                    Case EnTipoAprovacaoDepto.ContratoServMat
                        NumAprovObra = "NumAprovContrato_oa"

                    Case EnTipoAprovacaoDepto.PedidoCompra
                        NumAprovObra = "NumAprovItemPedido_oa"

                    Case EnTipoAprovacaoDepto.PedidoExtrapolado
                        NumAprovObra = "NumAprovItemExtrapolado_oa"

                    Case EnTipoAprovacaoDepto.Medicao
                        NumAprovObra = "NumAprovMedicao_oa"

                    Case EnTipoAprovacaoDepto.ConfirmacaoCotacao
                        NumAprovObra = "NumAprovSimulacao_oa"

                    Case EnTipoAprovacaoDepto.Planejamento
                        NumAprovObra = "NumAprovSolicitacaoPlan_oa"

                    Case EnTipoAprovacaoDepto.RequisicaoCompra
                        NumAprovObra = "NumAprovItemReqCompra_oa"

                    Case EnTipoAprovacaoDepto.FechamentoCompra
                        NumAprovObra = "NumAprovFechaCompra_oa"

                    Case EnTipoAprovacaoDepto.FaturamentoDireto
                        NumAprovObra = "NumAprovFaturamentoDireto_oa"

                End Select

                Return NumAprovObra

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Maps an approval type to a configuration name string. Any type not listed returns an
        ''' empty string.
        ''' </summary>
        Public Function RetornaConfiguracaoAprovEmpresa(ByVal tipoAprovacao As EnTipoAprovacaoDepto) As String
            Dim configuracao As String = String.Empty

            Try
                Select Case tipoAprovacao
                    Case EnTipoAprovacaoDepto.ContratoServMat
                        configuracao = "WstrAprovacaoContrato"

                    Case EnTipoAprovacaoDepto.PedidoCompra
                        configuracao = "WstrConfirmaCot"

                    Case EnTipoAprovacaoDepto.PedidoExtrapolado
                        configuracao = "WAprovacaoPedidoExtrapolado"

                    Case EnTipoAprovacaoDepto.Medicao
                        configuracao = "WstrAprovacaoMedicao"

                    Case EnTipoAprovacaoDepto.ConfirmacaoCotacao
                        configuracao = "WConfCotacao"

                    Case EnTipoAprovacaoDepto.Planejamento
                        configuracao = "WstrAprovacaoPlanejamento"

                    Case EnTipoAprovacaoDepto.RequisicaoCompra
                        configuracao = "WAprovacaoRequisicaoCompra"

                    Case EnTipoAprovacaoDepto.FechamentoCompra
                        configuracao = "WAprovacaoFechamentoCompra"

                    Case EnTipoAprovacaoDepto.FaturamentoDireto
                        configuracao = "WAprovacaoFaturamentoDireto"

                End Select

                Return configuracao

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

#Region "Faixa de Valores - EmpresaObra"

        ''' <summary>
        ''' Same as the value-range query, but driven by a "company|obra" list. Each row also
        ''' carries the EMP.Empresa and EMP.Obra it matched, so one company can appear once per
        ''' obra. DISTINCT removes duplicate rows that the joins repeat.
        ''' </summary>
        Public Function ConsultaEstruturaAprovacaoFaixaDeValoresEmpObra(ByVal usuarioLogado As String, ByVal listaEmpresasObras As String, ByVal tipoAprovacao As String, Optional departamento As String = "", Optional cargo As String = "") As Recordset

            Try
                Dim sql As Object = String.Empty
                Dim rsRetorno As New Recordset
                Dim repositorioEstruturaAprovacao As New AprovEmpresa

                'Obter o menor nivel de aprovacao com base no cadastro de movimento
                sql += String.Format(" SELECT DISTINCT AprovEmpresa.Empresa_ApEmp, AprovEmpresa.Tipo_ApEmp, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp,")
                sql += String.Format(" FaixaAprovacao.ValorInicial_faixaAp, FaixaAprovacao.ValorFinal_faixaAp, FaixaAprovDepartamento.Sequencia_fApDep,")
                sql += String.Format(" FaixaAprovDepartamento.CodCadDepartamentos_fApDep, FaixaAprovDepartamento.CodCadCargos_fApDep, EMP.Empresa, EMP.Obra")
                sql += String.Format(" FROM AprovEmpresa ")
                sql += String.Format(" INNER JOIN FaixaAprovacao ON FaixaAprovacao.NumEstAp_faixaAp = AprovEmpresa.NumEstruturaAprovacao_ApEmp ")
                sql += String.Format(" INNER JOIN FaixaAprovDepartamento ON FaixaAprovDepartamento.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp")
                sql += String.Format(" AND FaixaAprovDepartamento.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp")
                sql += String.Format(" INNER JOIN UsrLot UT1 ")
                sql += String.Format(" ON UT1.User_ul =  '" & Replace(usuarioLogado, "'", "''") & "' AND UT1.Depto_ul = FaixaAprovDepartamento.CodCadDepartamentos_fApDep")
                sql += String.Format(" AND UT1.Cargo_ul = FaixaAprovDepartamento.CodCadCargos_fApDep")
                ' dbo.fn_ListEmpObr splits the list on ',' into rows with Empresa and Obra
                ' columns. The list is passed as one quoted literal with its single quotes
                ' doubled.
                sql += String.Format(" INNER JOIN dbo.fn_ListEmpObr('" & Replace(listaEmpresasObras, "'", "''") & "',',') AS EMP")
                sql += String.Format(" ON AprovEmpresa.Empresa_ApEmp = EMP.Empresa ")
                ' The type still goes through ValorNumerico, and a non-numeric type throws here.
                sql += String.Format(" WHERE AprovEmpresa.Tipo_ApEmp = " & ValorNumerico(tipoAprovacao))
                ' A setup row is taken when its obra equals the listed obra. A company-wide row
                ' with a NULL obra is taken only if no setup of the same type exists for that
                ' company and obra.
                sql += String.Format("   AND ((AprovEmpresa.Obra_ApEmp = EMP.obra")
                sql += String.Format("    OR (AprovEmpresa.Obra_ApEmp Is NULL ")
                sql += String.Format("   AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)")

                ' The check is a string comparison with "9". For any other value, the type is
                ' converted to EnTipoAprovacaoDepto and its ObraAprovacoes column is tested with
                ' ">= 0" to exclude obras that have a value in that column.
                If (tipoAprovacao <> "9") Then
                    sql += String.Format("   AND NOT EXISTS(Select NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = empresa And oa.Obra_oa = obra And " + retornaColunaNumAprovObra(CType(tipoAprovacao, EnTipoAprovacaoDepto)) + " >= 0))))")
                Else
                    ' For type "9", only the three groups opened above are closed. The other
                    ' branch closes those three plus its own NOT EXISTS, so both branches leave
                    ' the parentheses balanced.
                    sql += String.Format("   )))")
                End If

                ' These filters come after every group is closed, so they apply to both the
                ' obra-specific rows and the company-wide rows.
                If (departamento <> Nothing) Then
                    sql += String.Format(" And FaixaAprovDepartamento.CodCadDepartamentos_fApDep = '" & Replace(departamento, "'", "''") & "' ")
                    sql += String.Format(" AND FaixaAprovDepartamento.CodCadCargos_fApDep = '" & Replace(cargo, "'", "''") & "' ")
                End If

                sql += String.Format(" ORDER BY AprovEmpresa.Empresa_ApEmp, FaixaAprovacao.NumEstAp_faixaAp, FaixaAprovacao.Num_FaixaAp, FaixaAprovDepartamento.Sequencia_fApDep ASC")

                rsRetorno = repositorioEstruturaAprovacao.LoadSqlRecordset(sql)

                Return rsRetorno

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Same nesting as the value-range builder, but the top key is "empresa|obra" instead of
        ''' the company code. Each obra in the list therefore gets its own structure tree.
        ''' </summary>
        Public Function MontaListaEstruturaAprovacaoFaixaDeValoresEmpObra(ByRef rsEstruturaAprovacao As Recordset) As Hashtable

            Try

                Dim hashTableEstruturaAprovacao As New Hashtable
                Dim estruturaAprovacao As EstruturaAprovUsuario

                If (rsEstruturaAprovacao.RecordCount > 0) Then
                    rsEstruturaAprovacao.MoveFirst()
                    Do While (rsEstruturaAprovacao.EOF = False)
                        estruturaAprovacao = New EstruturaAprovUsuario
                        With estruturaAprovacao
                            .CodigoEmpresa = rsEstruturaAprovacao.Fields("Empresa_ApEmp").Value
                            .NumeroEstruturaAprov = rsEstruturaAprovacao.Fields("NumEstAp_faixaAp").Value
                            .NumeroFaixaAprov = rsEstruturaAprovacao.Fields("Num_FaixaAp").Value
                            .ValorInicialFaixaAprov = rsEstruturaAprovacao.Fields("ValorInicial_faixaAp").Value
                            .ValorFinalFaixaAprov = rsEstruturaAprovacao.Fields("ValorFinal_faixaAp").Value
                            .SequenciaAprovacao = rsEstruturaAprovacao.Fields("Sequencia_fApDep").Value
                            .CodDepAprovacao = rsEstruturaAprovacao.Fields("CodCadDepartamentos_fApDep").Value
                            .CodCargoAprovacao = rsEstruturaAprovacao.Fields("CodCadCargos_fApDep").Value
                            ' The key comes from the EMP columns, not Empresa_ApEmp. For example,
                            ' empresa 3 with obra A10 gives "3|A10", even when the matched setup
                            ' row was company-wide.
                            .CodigoEmpresaObra = rsEstruturaAprovacao.Fields("empresa").Value & "|" & rsEstruturaAprovacao.Fields("obra").Value

                            Dim hashEstruturaAprovacao As Hashtable
                            Dim hashNumEstrAprovacao As Hashtable
                            Dim hashNumFaixaAprovacao As Hashtable

                            ' A company with two listed obras gets two separate top-level entries,
                            ' such as "3|A10" and "3|B20".
                            If Not hashTableEstruturaAprovacao.ContainsKey(.CodigoEmpresaObra) Then
                                hashEstruturaAprovacao = New Hashtable
                                hashTableEstruturaAprovacao.Add(.CodigoEmpresaObra, hashEstruturaAprovacao)
                            End If
                            hashEstruturaAprovacao = CType(hashTableEstruturaAprovacao.Item(.CodigoEmpresaObra), Hashtable)

                            'Inclui a estrutura
                            If Not hashEstruturaAprovacao.ContainsKey(.NumeroEstruturaAprov) Then
                                hashNumEstrAprovacao = New Hashtable
                                hashEstruturaAprovacao.Add(.NumeroEstruturaAprov, hashNumEstrAprovacao)
                            End If
                            hashNumEstrAprovacao = CType(hashEstruturaAprovacao.Item(.NumeroEstruturaAprov), Hashtable)

                            'Inclui a faixa
                            If Not hashNumEstrAprovacao.ContainsKey(.NumeroFaixaAprov) Then
                                hashNumFaixaAprovacao = New Hashtable
                                hashNumEstrAprovacao.Add(.NumeroFaixaAprov, hashNumFaixaAprovacao)
                            End If
                            hashNumFaixaAprovacao = CType(hashNumEstrAprovacao.Item(.NumeroFaixaAprov), Hashtable)

                            'Include o usuário para aprovação
                            If Not hashNumFaixaAprovacao.ContainsKey(.SequenciaAprovacao) Then
                                hashNumFaixaAprovacao.Add(.SequenciaAprovacao, estruturaAprovacao)
                            End If

                        End With
                        rsEstruturaAprovacao.MoveNext()
                    Loop
                End If

                MontaListaEstruturaAprovacaoFaixaDeValoresEmpObra = hashTableEstruturaAprovacao

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

#Region "Estrutura de aprovacao por departamento - EmpresaObra"

        ''' <summary>
        ''' Department-based query for a "company|obra" list. It uses the same obra and company-wide
        ''' rule, and the same type "9" branch, as ConsultaEstruturaAprovacaoFaixaDeValoresEmpObra.
        ''' </summary>
        Public Function ConsultaEstruturaAprovacaoPorDepartamentoEmpObra(ByVal usuarioLogado As String, ByVal listaEmpresasObras As String, ByVal tipoAprovacao As String, Optional departamento As String = "") As Recordset

            Try
                Dim sql As Object = String.Empty
                Dim rsRetorno As New Recordset
                Dim repositorioEstruturaAprovacao As New AprovEmpresa

                'Obter o menor nivel de aprovacao com base no cadastro de movimento
                sql += String.Format("SELECT empresa, obra, Empresa_ApEmp, AED1.Sequencia_ApEmpDep, AED1.CodDep_ApEmpDep, AE1.Tipo_ApEmp, AE1.ControlarSeq_ApEmp")
                sql += String.Format(" FROM AprovEmpresa AE1")
                sql += String.Format(" INNER JOIN AprovEmpDepartamento AED1")
                sql += String.Format(" ON AED1.Num_ApEmpDep = AE1.Num_ApEmp ")
                sql += String.Format(" INNER JOIN UsrLot UT1 ")
                sql += String.Format(" ON UT1.User_ul =  '" & Replace(usuarioLogado, "'", "''") & "' AND UT1.Depto_ul = AED1.CodDep_ApEmpDep")
                sql += String.Format(" INNER JOIN dbo.fn_ListEmpObr('" & Replace(listaEmpresasObras, "'", "''") & "',',') AS EMP")
                sql += String.Format(" ON AE1.Empresa_ApEmp = EMP.Empresa ")
                sql += String.Format(" WHERE AE1.Tipo_ApEmp = " & ValorNumerico(tipoAprovacao))
                sql += String.Format("   AND ((AE1.Obra_ApEmp = EMP.obra")
                sql += String.Format("    OR (AE1.Obra_ApEmp Is NULL ")
                sql += String.Format("   AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = empresa And ap2.Obra_ApEmp = obra And ap2.Tipo_ApEmp = AE1.Tipo_ApEmp)")

                ' The same parenthesis layout as the value-range EmpObra query. The two branches
                ' must keep the same number of closing parentheses.
                If (tipoAprovacao <> "9") Then
                    sql += String.Format("   AND NOT EXISTS(Select NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = empresa And oa.Obra_oa = obra And " + retornaColunaNumAprovObra(CType(tipoAprovacao, EnTipoAprovacaoDepto)) + " >= 0))))")
                Else
                    sql += String.Format("   )))")
                End If

                If (departamento <> Nothing) Then
                    sql += String.Format(" AND AED1.CodDep_ApEmpDep = '" & Replace(departamento, "'", "''") & "' ")
                End If

                sql += String.Format(" ORDER BY AE1.Empresa_ApEmp, AED1.Sequencia_ApEmpDep ASC ")

                rsRetorno = repositorioEstruturaAprovacao.LoadSqlRecordset(sql)

                Return rsRetorno

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Builds "empresa|obra" -&gt; sequence -&gt; EstruturaAprovUsuario from the department
        ''' EmpObra recordset. As in the other builders, the first row wins for each sequence and
        ''' the recordset ends at EOF.
        ''' </summary>
        Public Function MontaListaEstruturaAprovacaoPorDepartamentoEmpObra(ByRef rsEstruturaAprovacao As Recordset) As Hashtable

            Try

                Dim hashTableEstruturaAprovacao As New Hashtable
                Dim estruturaAprovacao As EstruturaAprovUsuario

                If (rsEstruturaAprovacao.RecordCount > 0) Then
                    rsEstruturaAprovacao.MoveFirst()
                    Do While (rsEstruturaAprovacao.EOF = False)
                        estruturaAprovacao = New EstruturaAprovUsuario
                        With estruturaAprovacao
                            .CodigoEmpresa = rsEstruturaAprovacao.Fields("Empresa_ApEmp").Value
                            .CodDepAprovacao = rsEstruturaAprovacao.Fields("CodDep_ApEmpDep").Value
                            .SequenciaAprovacao = rsEstruturaAprovacao.Fields("Sequencia_ApEmpDep").Value
                            ' Field names are looked up by name in the ADO Fields collection, so
                            ' "Empresa" reads the empresa column selected by the query.
                            .CodigoEmpresaObra = rsEstruturaAprovacao.Fields("Empresa").Value & "|" & rsEstruturaAprovacao.Fields("Obra").Value

                            Dim hashEstruturaAprovacao As Hashtable

                            If Not hashTableEstruturaAprovacao.ContainsKey(.CodigoEmpresaObra) Then
                                hashEstruturaAprovacao = New Hashtable
                                hashTableEstruturaAprovacao.Add(.CodigoEmpresaObra, hashEstruturaAprovacao)
                            End If
                            hashEstruturaAprovacao = CType(hashTableEstruturaAprovacao.Item(.CodigoEmpresaObra), Hashtable)

                            'Incluir o usuário para aprovação
                            If Not hashEstruturaAprovacao.ContainsKey(.SequenciaAprovacao) Then
                                hashEstruturaAprovacao.Add(.SequenciaAprovacao, estruturaAprovacao)
                            End If

                        End With
                        rsEstruturaAprovacao.MoveNext()
                    Loop
                End If

                MontaListaEstruturaAprovacaoPorDepartamentoEmpObra = hashTableEstruturaAprovacao

            Catch ex As Exception
                Throw
            End Try

        End Function
#End Region

        ''' <summary>
        ''' Joins the top-level keys of an approval table into one string, in the Hashtable's own
        ''' enumeration order. A Nothing table, or one with no keys, gives "".
        ''' </summary>
        Public Function casoAprovacaoToString(ByVal casoDeAprovacao As Hashtable, Optional divisorEspecifico As String = "") As String

            Dim retorno As String
            Dim chave As Object

            Try

                retorno = ""

                If Not IsNothing(casoDeAprovacao) Then
                    For Each chave In casoDeAprovacao.Keys
                        ' Only whether divisorEspecifico is non-empty matters; its text is never
                        ' written. With keys 1 and 2 the result is "1|,2|" instead of "1,2".
                        If divisorEspecifico <> "" Then
                            retorno = retorno & chave.ToString & "|,"
                        Else
                            retorno = retorno & chave.ToString & ","
                        End If
                    Next

                    ' Drops the one trailing comma left by the loop. The guard avoids a negative
                    ' length on an empty string.
                    If retorno <> "" Then
                        retorno = Mid(retorno, 1, Len(retorno) - 1)
                    End If
                End If

                casoAprovacaoToString = retorno

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Drops the empty items of a comma-separated list, such as those left by cases that found
        ''' nothing or by a trailing comma. For example, ",1|A,,2|B," gives "1|A,2|B".
        ''' </summary>
        Public Function RemoverItensVazios(lista As String) As String
            Return String.Join(",", lista.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))
        End Function

        ''' <summary>
        ''' Runs fn_listempobr over the "company|obra" list, keeps only the pairs whose company is
        ''' in listaEmpresas, and returns them again as "empresa|obra" items separated by commas.
        ''' </summary>
        Public Function MontarListaEmpresaObraString(listaEmpresas As String, listaEmpresasObras As String) As String

            Try
                Dim sqlString As Object = String.Empty
                Dim rsRetorno = New Recordset
                Dim repositorioEstruturaAprovacao As New AprovEmpresa
                Dim empresa As Short
                Dim obra As String = String.Empty
                Dim retorno As String = ""

                ' Company codes pass through ListaNumerica, so a non-numeric company item throws
                ' before the query runs.
                sqlString += String.Format("SELECT * FROM fn_listempobr('" & Replace(listaEmpresasObras, "'", "''") & "', ',' ) AS EmpObr WHERE EmpObr.Empresa IN (" & ListaNumerica(listaEmpresas) & ")")

                rsRetorno = repositorioEstruturaAprovacao.LoadSqlRecordset(sqlString)

                If rsRetorno.RecordCount > 0 Then

                    Do While rsRetorno.EOF = False

                        ' A NULL company becomes 0, and a NULL obra becomes "". For example,
                        ' company 5 with no obra gives the item "5|".
                        empresa = If(Not IsDBNull(rsRetorno.Fields("Empresa").Value), Convert.ToInt16(rsRetorno.Fields("Empresa").Value), 0)
                        obra = If(IsDBNull(rsRetorno.Fields("obra").Value), "", rsRetorno.Fields("obra").Value)

                        'Se obra for "", não significa aprovação por obra
                        retorno = retorno & empresa & "|" & obra & ","

                        ' The loop starts at the current record without MoveFirst, relying on the
                        ' recordset just loaded being at its first row.
                        rsRetorno.MoveNext()
                    Loop
                End If

                ' Removes the trailing comma, so "1|A,2|," becomes "1|A,2|".
                If retorno <> "" Then
                    retorno = Mid(retorno, 1, Len(retorno) - 1)
                End If

                MontarListaEmpresaObraString = retorno

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Trims the value, parses it as a Long with invariant culture, and writes it back in
        ''' canonical form. For example, " 007 " gives "7" and "-3" gives "-3". Text that is not a
        ''' whole number throws FormatException, a value past the Long range throws
        ''' OverflowException, and Nothing fails on Trim.
        ''' </summary>
        Private Shared Function ValorNumerico(ByVal valor As String) As String
            Return Long.Parse(valor.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Validates each comma-separated item with ValorNumerico and skips blank items. For
        ''' example, " 1, 2,,3" gives "1,2,3", and Nothing or "" gives "".
        ''' </summary>
        Private Shared Function ListaNumerica(ByVal lista As String) As String
            Dim itens As New System.Collections.Generic.List(Of String)
            If lista Is Nothing Then Return String.Empty
            For Each item As String In lista.Split(","c)
                If item.Trim() <> "" Then itens.Add(ValorNumerico(item))
            Next
            Return String.Join(",", itens.ToArray())
        End Function

#Region "Dispose"
        ''' <summary>
        ''' Only suppresses finalization, because the class keeps no field that needs releasing.
        ''' Using blocks around an instance just end with this call.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            GC.SuppressFinalize(Me)
        End Sub

#End Region

    End Class

End Namespace
