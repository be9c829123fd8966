Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.GerPlanejamento
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports UAUADODB

''' <summary>
''' The transfer list is kept between calls, so a COM client can fill it with
''' AdicionarPlanTransfCusto or with the import, read it back as an array, and export it. Members
''' marked ComVisible(False) use generic lists and are hidden from COM.
''' </summary>
<ComClass()> _
Public Class GerTransferenciaCusto
    Implements IDisposable

    ''' <summary>
    ''' Progress messages go out through this event source: the import raises onExecutarAcao on it
    ''' before reading the spreadsheet, and callers reach it through EventosAcoesValue.
    ''' </summary>
    Private _EventosAcoesValue As New ObrasEventos

    ''' <summary>
    ''' Backing value for the write-only Usuario property. The permission checks of the import use
    ''' the usuario argument passed to ImportarPlanejamentoTransfExcel instead.
    ''' </summary>
    Private usuarioAlteracao As String

    ''' <summary>
    ''' Transfer list shared by the public operations. AdicionarPlanTransfCusto appends to it. The
    ''' import replaces it with the origin's planned insumos and then fills destination fields in
    ''' place. MontarListaInsumoPlanejadoOrigemDest and GerarModeloExcelTransfCustoMassa read it.
    ''' </summary>
    Private _listaPlanTransfCusto As New List(Of PlanejamentoOrigemDestino)
    ''' <summary>
    ''' Column map consulted by getNomeNormalizado. ImportarPlanejamentoTransfExcel and
    ''' MontarListaPlanejadoOrigDestinoExcel reload it from RetornarColunasTransfExcel before they
    ''' look up fields by name.
    ''' </summary>
    Private _camposTransf As New List(Of CampoTransf)

    WriteOnly Property Usuario As String
        Set(ByVal value As String)
            Me.usuarioAlteracao = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the ObrasEventos instance created with the object, so handlers attached to it
    ''' receive the import's progress messages.
    ''' </summary>
    ReadOnly Property EventosAcoesValue As ObrasEventos
        Get
            EventosAcoesValue = Me._EventosAcoesValue
        End Get
    End Property

    ''' <summary>
    ''' Hidden from COM because it exposes a generic List, so COM clients read the list as an array
    ''' through MontarListaInsumoPlanejadoOrigemDest. Setting it replaces the field every other
    ''' member works on. A Nothing value makes AdicionarPlanTransfCusto and the export throw when
    ''' they use the list.
    ''' </summary>
    <ComVisible(False)>
    Property ListaPlanTransfCusto As List(Of PlanejamentoOrigemDestino)
        Get
            Return _listaPlanTransfCusto
        End Get
        Set(value As List(Of PlanejamentoOrigemDestino))
            _listaPlanTransfCusto = value
        End Set
    End Property

    ''' <summary>
    ''' Appends one origin/destination pair built from scalar arguments, which is the COM-friendly
    ''' way to fill the list. No lookup or duplicate check is made. Descriptions, units and G1G2
    ''' fields stay at their defaults, and the same pair can be added twice.
    ''' </summary>
    Public Sub AdicionarPlanTransfCusto(empresa As Integer, obraOrig As String, produtoOrig As Integer, contratoOrig As Integer,
                                        itemOrig As String, servicoOrig As String, insumoOrig As String, insumoDest As String,
                                        servicoDest As String, itemDest As String, contratoDest As Integer, produtoDest As Integer,
                                        obraDest As String)
        Try
            ListaPlanTransfCusto.Add(New PlanejamentoOrigemDestino With
                                     {.Empresa = empresa,
                                      .ObraOrigem = obraOrig,
                                      .ProdutoOrigem = produtoOrig,
                                      .ContratoOrigem = contratoOrig,
                                      .ItemOrigem = itemOrig,
                                      .ServicoOrigem = servicoOrig,
                                      .InsumoOrigem = insumoOrig,
                                      .InsumoDestino = insumoDest,
                                      .ServicoDestino = servicoDest,
                                      .ItemDestino = itemDest,
                                      .ContratoDestino = contratoDest,
                                      .ProdutoDestino = produtoDest,
                                      .ObraDestino = obraDest})

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Array form of ListarInsumoPlanejadoOrigem for COM callers; the Short empresa widens to
    ''' Integer. The result is only returned, and _listaPlanTransfCusto is left as it was.
    ''' </summary>
    Public Function MontarListaInsumoPlanejadoOrigem(empresa As Short, obra As String, produto As Integer, contrato As Integer) As PlanejamentoOrigemDestino()
        Dim repCompIns As New CompIns
        Dim compPlanejamento As New GerPlanejamento
        Try
            Return ListarInsumoPlanejadoOrigem(empresa, obra, produto, contrato).ToArray

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a new array holding the current entries of _listaPlanTransfCusto, for example after
    ''' an import has filled their destination fields. Adding to the list later does not change an
    ''' array already returned.
    ''' </summary>
    Public Function MontarListaInsumoPlanejadoOrigemDest() As PlanejamentoOrigemDestino()
        Try
            Return _listaPlanTransfCusto.ToArray

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the planned insumos of one obra, product and contract and maps each row to an entry
    ''' with only the origin fields set. Destination fields stay empty until the import or
    ''' AdicionarPlanTransfCusto fills them.
    ''' </summary>
    <ComVisible(False)>
    Public Function ListarInsumoPlanejadoOrigem(empresa As Integer, obra As String, produto As Integer, contrato As Integer) As List(Of PlanejamentoOrigemDestino)
        Dim repCompIns As New CompIns
        Dim listaPlanejOrigDest As New List(Of PlanejamentoOrigemDestino)
        Dim compPlanejamento As New GerPlanejamento
        Try
            ' The query text built by RetornarConsultaInsumosPlanejadosProduto is handed to
            ' loadDefaultView. Only the first table of the resulting DataSet is read below.
            repCompIns.loadDefaultView(compPlanejamento.RetornarConsultaInsumosPlanejadosProduto(empresa, obra, produto, contrato, "", False))
            ' Empresa and obra come from the arguments and everything else comes from the row. Mid
            ' keeps only the first character of G1G2_ins, so a value "AB" would become "A".
            Return repCompIns.GetDataSet.Tables(0).AsEnumerable.Select(Function(item) New PlanejamentoOrigemDestino With {
                                                                           .Empresa = empresa,
                                                                           .DescEmpresa = item("Desc_emp"),
                                                                           .ObraOrigem = obra,
                                                                           .DescObraOrigem = item("descr_obr"),
                                                                           .ContratoOrigem = Dbl(item("Contrato_cins")),
                                                                           .ProdutoOrigem = Dbl(item("Prod_cins")),
                                                                           .ItemOrigem = item("Item_cins"),
                                                                           .ServicoOrigem = item("Comp_cins"),
                                                                           .DescServicoOrigem = item("Descr_plt"),
                                                                           .InsumoOrigem = item("Ins_cins"),
                                                                           .DescInsumoOrigem = item("Descr_ins"),
                                                                           .UnidInsumoOrigem = item("Unid_ins"),
                                                                           .G1G2InsumoOrigem = Mid(item("G1G2_ins"), 1, 1)
                                                                       }).ToList

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same query and mapping as ListarInsumoPlanejadoOrigem, but the values land in the
    ''' destination fields. The result is the candidate list that the import matches destination
    ''' cells against, and it is where descriptions, units and G1G2 values are copied from.
    ''' </summary>
    <ComVisible(False)>
    Public Function ListarInsumoPlanejadoDestino(empresa As Integer, obra As String, produto As Integer, contrato As Integer) As List(Of PlanejamentoOrigemDestino)
        Dim repCompIns As New CompIns
        Dim listaPlanejOrigDest As New List(Of PlanejamentoOrigemDestino)
        Dim compPlanejamento As New GerPlanejamento
        Try
            repCompIns.loadDefaultView(compPlanejamento.RetornarConsultaInsumosPlanejadosProduto(empresa, obra, produto, contrato, "", False))
            Return repCompIns.GetDataSet.Tables(0).AsEnumerable.Select(Function(item) New PlanejamentoOrigemDestino With {
                                                                           .Empresa = empresa,
                                                                           .DescEmpresa = item("Desc_emp"),
                                                                           .ObraDestino = obra,
                                                                           .DescObraDestino = item("descr_obr"),
                                                                           .ContratoDestino = Dbl(item("Contrato_cins")),
                                                                           .ProdutoDestino = Dbl(item("Prod_cins")),
                                                                           .ItemDestino = item("Item_cins"),
                                                                           .ServicoDestino = item("Comp_cins"),
                                                                           .DescServicoDestino = item("Descr_plt"),
                                                                           .InsumoDestino = item("Ins_cins"),
                                                                           .DescInsumoDestino = item("Descr_ins"),
                                                                           .UnidInsumoDestino = item("Unid_ins"),
                                                                           .G1G2InsumoDestino = Mid(item("G1G2_ins"), 1, 1)
                                                                       }).ToList

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the inactive planned insumos of the destination obra, product and contract as
    ''' PlanInsumoInfo rows. The cross-check rejects any row whose destination insumo is found here.
    ''' </summary>
    <ComVisible(False)>
    Private Function ListarInsumosPlanInativosDestino(empresa As Integer, obra As String, produto As Integer, contrato As Integer) As List(Of PlanInsumoInfo)
        Dim repPlanInsumo As New PlanInsumo
        Dim compPlanejamento As New GerPlanejamento
        Try
            repPlanInsumo.loadDefaultView(compPlanejamento.RetornarConsultaInsumosPlanejadosInativos(empresa, obra, produto, contrato))
            Return repPlanInsumo.GetToList(Of PlanInsumoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the whole import. An empty sheet returns success without touching the list. Otherwise
    ''' each stage that fails returns its own ResultadoExecucao before the list is updated.
    ''' _listaPlanTransfCusto is already replaced by the origin list once the content checks pass,
    ''' even if the cross-checks fail afterwards.
    ''' </summary>
    Public Function ImportarPlanejamentoTransfExcel(caminho As String, usuario As String) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim compPlanejamento As New GerPlanejamento
        Dim rs As New Recordset
        Dim planejamentoExcelDestino As New List(Of PlanejamentoOrigemDestino)
        Dim planejamentoExcel As New List(Of PlanejamentoOrigemDestino)
        Dim planejamentoOrigemDestIns As New List(Of PlanInsumoInfo)
        Try
            ' Must run first, because every getNomeNormalizado call below searches this list.
            _camposTransf = RetornarColunasTransfExcel()

            _EventosAcoesValue.onExecutarAcao("Carregando excel com os dados do planejamento para transferência de custo em massa")
            ' Loads the spreadsheet at caminho into an ADO recordset; the other arguments are
            ' passed as fixed values.
            rs = compPlanejamento.CarregarRsExcelSemDriverEx(caminho, "", "*", "", 1, "", 0, False, False)

            If rs.RecordCount <> 0 Then
                ' Headers are checked before any cell is read. The lookups that follow address
                ' fields by header name, and a missing column would fail there instead of
                ' producing a message.
                retorno = ValidarFieldsRecordset(_camposTransf, rs)
                If Not retorno.Sucesso Then
                    Return retorno
                End If

                retorno = ValidarCamposPreenchidosPlanTransfExcel(rs)
                If Not retorno.Sucesso Then
                    Return retorno
                End If

                ' The content check walks the recordset to EOF, so it has to be rewound before the
                ' first row is read.
                rs.MoveFirst()
                Dim empresa As Integer = rs.Fields("empresa").Value
                ' The origin key is taken from the first row only; rows naming a different origin
                ' are reported later by ValidarCamposImportacaoPlanTransfExcel. The result
                ' replaces the current transfer list.
                _listaPlanTransfCusto = ListarInsumoPlanejadoOrigem(rs.Fields(getNomeNormalizado("empresa")).Value,
                                                                    rs.Fields(getNomeNormalizado("obraOrigem")).Value,
                                                                    rs.Fields(getNomeNormalizado("produtoOrigem")).Value,
                                                                    rs.Fields(getNomeNormalizado("contratoOrigem")).Value)

                ' Finds the first row whose destination obra, product and contract are all filled,
                ' loads that destination's planned and inactive insumos once, and then stops
                ' looking. If no row has them, both destination lists stay empty.
                While Not rs.EOF
                    If rs.Fields(getNomeNormalizado("produtoDestino")).Value & "" <> "" And
                       rs.Fields(getNomeNormalizado("contratoDestino")).Value & "" <> "" And
                       rs.Fields(getNomeNormalizado("obraDestino")).Value & "" <> "" Then
                        planejamentoExcelDestino = ListarInsumoPlanejadoDestino(rs.Fields(getNomeNormalizado("empresa")).Value,
                                                                                rs.Fields(getNomeNormalizado("obraDestino")).Value,
                                                                                rs.Fields(getNomeNormalizado("produtoDestino")).Value,
                                                                                rs.Fields(getNomeNormalizado("contratoDestino")).Value)

                        planejamentoOrigemDestIns = ListarInsumosPlanInativosDestino(rs.Fields(getNomeNormalizado("empresa")).Value,
                                                                                     rs.Fields(getNomeNormalizado("obraDestino")).Value,
                                                                                     rs.Fields(getNomeNormalizado("produtoDestino")).Value,
                                                                                     rs.Fields(getNomeNormalizado("contratoDestino")).Value)
                        Exit While
                    End If
                    rs.MoveNext()
                End While
                ' Rewinds again because the search leaves the cursor on the matching row or at
                ' EOF.
                rs.MoveFirst()

                ' Converts every row at once. The rows are read by header name, and the function
                ' reloads _camposTransf itself.
                planejamentoExcel = MontarListaPlanejadoOrigDestinoExcel(rs)
                retorno = ValidarCamposImportacaoPlanTransfExcel(_listaPlanTransfCusto, planejamentoExcelDestino,
                                                                 planejamentoExcel, planejamentoOrigemDestIns, usuario)
                If Not retorno.Sucesso Then
                    Return retorno
                End If

                ' Reached only when every cross-check passed; it writes destination fields into
                ' the entries of _listaPlanTransfCusto in place.
                AtualizarListaPlanejadoTransferenciaComExcel(_listaPlanTransfCusto, planejamentoExcelDestino, planejamentoExcel)
            End If

            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the cells of every row without touching the database, collects the offending line
    ''' numbers per rule, and turns them into at most three messages. The recordset is left at EOF.
    ''' </summary>
    Private Function ValidarCamposPreenchidosPlanTransfExcel(rs As Recordset) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim linhasPlanFaltantes As String = ""
        Dim linhasPlanreplicaFaltantes As String = ""
        Dim verificaCadastro As String = ""
        Try
            retorno.Sucesso = True
            Dim pos As Integer = 1

            While Not rs.EOF
                pos = pos + 1
                ' Every origin field is required, and for empresa, product and contract a "0"
                ' counts as blank. For example, a row with contratoOrigem = 0 is listed in the
                ' first message even if everything else is filled.
                If rs.Fields(getNomeNormalizado("Empresa")).Value & "" = "" Or rs.Fields(getNomeNormalizado("Empresa")).Value & "" = "0" Or
                   rs.Fields(getNomeNormalizado("obraOrigem")).Value & "" = "" Or
                   rs.Fields(getNomeNormalizado("produtoOrigem")).Value & "" = "" Or rs.Fields(getNomeNormalizado("produtoOrigem")).Value & "" = "0" Or
                   rs.Fields(getNomeNormalizado("contratoOrigem")).Value & "" = "" Or rs.Fields(getNomeNormalizado("contratoOrigem")).Value & "" = "0" Or
                   rs.Fields(getNomeNormalizado("itemOrigem")).Value & "" = "" Or
                   rs.Fields(getNomeNormalizado("servicoOrigem")).Value & "" = "" Or
                   rs.Fields(getNomeNormalizado("insumoOrigem")).Value & "" = "" Then
                    linhasPlanFaltantes = linhasPlanFaltantes & If(linhasPlanFaltantes <> "", ", ", "") & pos
                End If

                ' A field is tested with IsNumeric only when it has content, so a blank field is
                ' left to the required-field rules. AndAlso binds tighter than Or, so each field
                ' forms its own pair of tests, and each failing row adds its own full sentence.
                If rs.Fields(getNomeNormalizado("Empresa")).Value & "" <> "" AndAlso Not IsNumeric(rs.Fields(getNomeNormalizado("Empresa")).Value) Or
                   rs.Fields(getNomeNormalizado("produtoOrigem")).Value & "" <> "" AndAlso Not IsNumeric(rs.Fields(getNomeNormalizado("produtoOrigem")).Value) Or
                   rs.Fields(getNomeNormalizado("contratoOrigem")).Value & "" <> "" AndAlso Not IsNumeric(rs.Fields(getNomeNormalizado("contratoOrigem")).Value) Or
                   rs.Fields(getNomeNormalizado("produtoDestino")).Value & "" <> "" AndAlso Not IsNumeric(rs.Fields(getNomeNormalizado("produtoDestino")).Value) Or
                   rs.Fields(getNomeNormalizado("contratoDestino")).Value & "" <> "" AndAlso Not IsNumeric(rs.Fields(getNomeNormalizado("contratoDestino")).Value) Then
                    verificaCadastro = verificaCadastro & "Os campos Empresa, Produto de origem, Contrato de origem, Produto de destino e Contrato de destino devem ser numéricos e inteiros. Verifique a linha: " & pos & vbNewLine & vbNewLine
                End If

                ' Destination fields are all-or-nothing: a row is flagged when at least one is
                ' missing and at least one is present. A row with only obraDestino filled is
                ' flagged, and a row with all six blank is accepted. A row with produtoDestino = 0
                ' and the rest blank is also accepted, because 0 does not count as present in the
                ' second group.
                If (rs.Fields(getNomeNormalizado("obraDestino")).Value & "" = "" Or
                    rs.Fields(getNomeNormalizado("produtoDestino")).Value & "" = "" Or rs.Fields(getNomeNormalizado("produtoDestino")).Value & "" = "0" Or
                    rs.Fields(getNomeNormalizado("contratoDestino")).Value & "" = "" Or rs.Fields(getNomeNormalizado("contratoDestino")).Value & "" = "0" Or
                    rs.Fields(getNomeNormalizado("itemDestino")).Value & "" = "" Or
                    rs.Fields(getNomeNormalizado("servicoDestino")).Value & "" = "" Or
                    rs.Fields(getNomeNormalizado("insumoDestino")).Value & "" = "") And
                   (rs.Fields(getNomeNormalizado("obraDestino")).Value & "" <> "" Or
                   (rs.Fields(getNomeNormalizado("produtoDestino")).Value & "" <> "" And rs.Fields(getNomeNormalizado("produtoDestino")).Value & "" <> "0") Or
                   (rs.Fields(getNomeNormalizado("contratoDestino")).Value & "" <> "" And rs.Fields(getNomeNormalizado("contratoDestino")).Value & "" <> "0") Or
                    rs.Fields(getNomeNormalizado("itemDestino")).Value & "" <> "" Or
                    rs.Fields(getNomeNormalizado("servicoDestino")).Value & "" <> "" Or
                    rs.Fields(getNomeNormalizado("insumoDestino")).Value & "" <> "") Then
                    linhasPlanreplicaFaltantes = linhasPlanreplicaFaltantes & If(linhasPlanreplicaFaltantes <> "", ", ", "") & pos
                End If
                rs.MoveNext()
            End While

            ' Line lists are joined with ", ", so a message reads, for example, "2, 5, 9".
            If linhasPlanFaltantes <> "" Then retorno.AddMensagem("É obrigatório informar todos os dados do planejamento de origem. Verifique a(s) linha(s): " & linhasPlanFaltantes & ".")
            If linhasPlanreplicaFaltantes <> "" Then retorno.AddMensagem("Um ou mais campos do planejamento de destino foram informados, sendo assim todos os outros campos também devem ser preenchidos. Verifique as linhas: " & linhasPlanreplicaFaltantes)
            If verificaCadastro <> "" Then retorno.AddMensagem(verificaCadastro)

            ' Assigns the result of a comparison: Sucesso becomes True only when no message was
            ' added above.
            retorno.Sucesso = retorno.Mensagem = ""
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cross-checks the parsed rows against the database and the loaded planning lists. Checks of
    ''' empresa and origin obra and product run on the first row only. Checks of destination obra
    ''' and product run on the first row that names a destination obra. Later rows are compared
    ''' against those anchors. Each kind of problem builds up in its own string, and all of them
    ''' become messages after the loop, so one call reports everything it found.
    ''' </summary>
    Private Function ValidarCamposImportacaoPlanTransfExcel(listaPlanTransf As List(Of PlanejamentoOrigemDestino),
                                                            listaPlanDest As List(Of PlanejamentoOrigemDestino),
                                                            listaPlanejamentoExcel As List(Of PlanejamentoOrigemDestino),
                                                            listaInsumosPlanInativosDest As List(Of PlanInsumoInfo),
                                                            usuario As String) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim planOrigemNaEncontrado As String = ""
        Dim prodOrigemNaEncontrado As String = ""
        Dim planDestinoNaEncontrado As String = ""
        Dim linhasInsumosOrigNaEncontrados As String = ""
        Dim linhasInsumosDestNaEncontrados As String = ""
        Dim linhasInsumosDestInativos As String = ""
        Dim insumosInfoOrigExcel As New List(Of PlanInsumoInfo)
        Dim prodDestinoNaEncontrado As String = ""
        Dim posAtual As Integer = 0
        Dim empresaAnterior As Integer = 0
        Dim obraOrigemAnterior As String = ""
        Dim obraDestinoAnterior As String = ""
        Dim validacoesExcel As String = ""
        Dim produtoOrigAnterior As Integer = 0
        Dim contratoOrigAnterior As Integer = 0
        Dim produtoDestAnterior As Integer = 0
        Dim contratoDestAnterior As Integer = 0
        Dim compPlanejamento As New GerPlanejamento
        Dim repPlanProd As New PlanProd
        Dim repObras As New GerObras
        Dim planejamentoPlanTransf As New List(Of PlanejamentoOrigemDestino)
        Dim G1G2InsumoOrigem As Byte
        Dim verificaCadastro As String = ""
        Dim descObraOrigem As String = ""
        Dim descObraDestino As String = ""
        Dim descTipoObraOrigem As String = ""
        Dim descTipoObraDestino As String = ""

        Try
            ' posAtual starts at 1 and is raised at the top of each iteration, so messages quote
            ' the same line numbers as ValidarCamposPreenchidosPlanTransfExcel.
            posAtual = 1
            For Each planejadoExcel As PlanejamentoOrigemDestino In listaPlanejamentoExcel
                posAtual = posAtual + 1
                ' Once the first row has set the origin anchor, every later row is compared with
                ' it, and rows that do not match are listed as carrying another origin plan.
                If empresaAnterior <> 0 And contratoOrigAnterior <> 0 And produtoOrigAnterior <> 0 And obraOrigemAnterior <> "" Then
                    If Not empresaAnterior = planejadoExcel.Empresa Or
                       obraOrigemAnterior <> planejadoExcel.ObraOrigem Or
                       Not produtoOrigAnterior = planejadoExcel.ProdutoOrigem And Not contratoOrigAnterior = planejadoExcel.ContratoOrigem Then
                        planOrigemNaEncontrado = planOrigemNaEncontrado & If(planOrigemNaEncontrado <> "", ", ", "") & posAtual
                    End If
                End If

                'quando por algum motivo o codigo no excel for posto junto com a sua descricao, a descricao é retirada
                'ex: 010-003 Colocacao de l2 Polimeros
                planejadoExcel.ServicoOrigem = Split(planejadoExcel.ServicoOrigem & " ", " ")(0)
                ' Appending a space before Split turns a null cell into a string and makes sure
                ' element 0 exists. An empty cell yields "", and "ABC DEF" yields "ABC".
                planejadoExcel.InsumoOrigem = Split(planejadoExcel.InsumoOrigem & " ", " ")(0)
                planejadoExcel.ServicoDestino = Split(planejadoExcel.ServicoDestino & " ", " ")(0)
                planejadoExcel.InsumoDestino = Split(planejadoExcel.InsumoDestino & " ", " ")(0)

                ' Runs only for the first row, because empresaAnterior is set at the end of this
                ' block. An unregistered empresa skips the obra checks but still becomes the
                ' anchor, so the block is not repeated.
                If empresaAnterior = 0 Then
                    If Not EmpresaCadastrada(planejadoExcel.Empresa) Then
                        verificaCadastro = verificaCadastro & String.Format("Empresa {0} não está cadastrada. Verifique a linha: ", planejadoExcel.Empresa) & posAtual

                    Else
                        Dim repObraOrigem As New Repositorio.Obras
                        ' Quotes in the obra code are doubled before it goes into the SQL literal.
                        ' Zero rows means the origin obra is not registered.
                        repObraOrigem.loadDefaultView(String.Format("SELECT * FROM Obras WHERE Empresa_obr = {0} And cod_obr = '{1}' ",
                                                                    planejadoExcel.Empresa, Replace(planejadoExcel.ObraOrigem, "'", "''")))

                        If repObraOrigem.RowCount = 0 Then
                            descObraOrigem = descObraOrigem & String.Format("Obra de origem {0} não está cadastrada. Verifique a linha: ", planejadoExcel.ObraOrigem) & posAtual
                        Else
                            ' The InStr test keeps the permission message for one obra from being
                            ' added more than once.
                            If repObras.ConsultarUsuarioAcessoNaObraPorChave(usuario, planejadoExcel.Empresa, planejadoExcel.ObraOrigem).RowCount = 0 AndAlso
                               InStr(validacoesExcel, String.Format("Usuário não tem permissão na obra de origem {0}", planejadoExcel.ObraOrigem)) = 0 Then
                                validacoesExcel = validacoesExcel & String.Format("Usuário não tem permissão na obra de origem {0}. Verifique os campos Empresa e Obra de origem da linha:  ", planejadoExcel.ObraOrigem) & posAtual & vbNewLine & vbNewLine
                            End If

                            ' The origin obra's type description is kept for the comparison with
                            ' the destination obra further down.
                            descTipoObraOrigem = repObras.RetornaDescricaoTipoObra(repObraOrigem.TipoObra_obr)

                            ' Rows whose origin product or contract is -3 skip the
                            ' planning-product lookup.
                            If planejadoExcel.ProdutoOrigem <> -3 And planejadoExcel.ContratoOrigem <> -3 Then
                                Dim repPlanProdOrigem = compPlanejamento.ConsultarPlanProd(planejadoExcel.Empresa, planejadoExcel.ObraOrigem, planejadoExcel.ProdutoOrigem, planejadoExcel.ContratoOrigem)
                                If repPlanProdOrigem.RowCount = 0 Then
                                    ' The message is assigned, not appended, so only one is kept.
                                    ' A non-empty value also turns off the origin insumo lookup
                                    ' below for every remaining row.
                                    prodOrigemNaEncontrado = "Produto de origem não encontrado no planejamento da obra. Verifique os campos de Empresa, Obra de origem, Produto de origem e Contrato de origem informados na linha: " & posAtual
                                End If
                            End If
                        End If
                    End If
                    empresaAnterior = planejadoExcel.Empresa
                    contratoOrigAnterior = planejadoExcel.ContratoOrigem
                    produtoOrigAnterior = planejadoExcel.ProdutoOrigem
                    obraOrigemAnterior = planejadoExcel.ObraOrigem
                End If

                ' Reset for each row so a value from an earlier row is never compared with this
                ' row's destination. 0 means no origin value was found, and it turns off the type
                ' comparison further down.
                G1G2InsumoOrigem = 0
                ' Origin insumos are looked up in listaPlanTransf only while no origin-plan
                ' problem has been recorded. A match supplies the G1G2 value later compared with
                ' the destination's.
                If prodOrigemNaEncontrado = "" And planOrigemNaEncontrado = "" Then
                    planejamentoPlanTransf = listaPlanTransf.Where(
                                             Function(x) x.Empresa = planejadoExcel.Empresa And x.ObraOrigem.ToUpper = planejadoExcel.ObraOrigem.ToUpper And
                                                         produtoOrigAnterior = planejadoExcel.ProdutoOrigem And contratoOrigAnterior = planejadoExcel.ContratoOrigem And
                                                         x.ItemOrigem = planejadoExcel.ItemOrigem And x.ServicoOrigem.ToUpper = planejadoExcel.ServicoOrigem.ToUpper And
                                                         x.InsumoOrigem.ToUpper = planejadoExcel.InsumoOrigem.ToUpper).ToList

                    If planejamentoPlanTransf.Count = 0 Then
                        linhasInsumosOrigNaEncontrados = linhasInsumosOrigNaEncontrados & If(linhasInsumosOrigNaEncontrados <> "", ", ", "") & posAtual
                    Else
                        G1G2InsumoOrigem = planejamentoPlanTransf.FirstOrDefault.G1G2InsumoOrigem
                    End If
                End If

                If insumosInfoOrigExcel.Where(Function(x) x.CodIns_pi = planejadoExcel.InsumoOrigem And
                                                           x.Serv_pi = planejadoExcel.ServicoOrigem And
                                                           x.Item_pi = planejadoExcel.ItemOrigem And
                                                           x.Contrato_pi = planejadoExcel.ContratoOrigem And
                                                           x.Prod_pi = planejadoExcel.ProdutoOrigem).Count <> 0 Then
                    validacoesExcel = validacoesExcel & "O insumo de origem está duplicado na planilha. Verifique os dados da linha: " & posAtual & vbNewLine & vbNewLine
                End If

                ' Once the destination anchor is set, rows with a destination insumo are compared
                ' with it, and rows that do not match are listed as carrying another destination
                ' plan.
                If contratoDestAnterior <> 0 And produtoDestAnterior <> 0 And obraDestinoAnterior <> "" And planejadoExcel.InsumoDestino <> "" Then
                    If obraDestinoAnterior <> planejadoExcel.ObraDestino Or
                       Not produtoDestAnterior = planejadoExcel.ProdutoDestino And Not contratoDestAnterior = planejadoExcel.ContratoDestino Then
                        planDestinoNaEncontrado = planDestinoNaEncontrado & If(planDestinoNaEncontrado <> "", ", ", "") & posAtual
                    End If
                End If

                ' Sets the destination anchor from the first row that names a destination obra, so
                ' this block and its database checks run only once.
                If obraDestinoAnterior = "" And planejadoExcel.ObraDestino <> "" Then
                    contratoDestAnterior = planejadoExcel.ContratoDestino
                    produtoDestAnterior = planejadoExcel.ProdutoDestino
                    obraDestinoAnterior = planejadoExcel.ObraDestino
                    ' Origin obra A with product 1 and destination obra A with product 1 is
                    ' refused; the same obra with product 2 is allowed.
                    If obraOrigemAnterior = obraDestinoAnterior And produtoOrigAnterior = produtoDestAnterior Then
                        validacoesExcel = validacoesExcel & "O produto da obra de destino deve ser diferente do produto da obra de origem. Verifique a linha: " & posAtual & vbNewLine & vbNewLine
                    End If

                    Dim repObraDestino As New Repositorio.Obras
                    repObraDestino.loadDefaultView(String.Format("SELECT * FROM Obras WHERE Empresa_obr = {0} And cod_obr = '{1}' ",
                                                                planejadoExcel.Empresa, Replace(planejadoExcel.ObraDestino, "'", "''")))
                    ' Zero rows means the destination obra is not registered, and the product,
                    ' permission and type checks are then skipped.
                    If repObraDestino.RowCount = 0 Then
                        descObraDestino = descObraDestino & String.Format("Obra de destino {0} não está cadastrada. Verifique os campos Empresa e Obra de destino da linha: ", obraDestinoAnterior) & posAtual

                    Else
                        ' As for the origin, -3 in product or contract skips the lookup. A product
                        ' found with AtInat_ppl = "1" is reported as inactive.
                        If planejadoExcel.ProdutoDestino <> -3 And planejadoExcel.ContratoDestino <> -3 Then
                            repPlanProd = compPlanejamento.ConsultarPlanProd(planejadoExcel.Empresa, planejadoExcel.ObraDestino, planejadoExcel.ProdutoDestino, planejadoExcel.ContratoDestino)
                            If repPlanProd.RowCount = 0 Then
                                prodDestinoNaEncontrado = "Produto de destino não encontrado no planejamento da obra. Verifique os campos de Empresa, Obra de destino, Produto de destino e Contrato de destino informados na linha: " & posAtual

                            ElseIf repPlanProd.GetColumn("AtInat_ppl") & "" = "1" Then
                                prodDestinoNaEncontrado = "Produto de destino está inativo no planejamento da obra. Verifique os campos de Empresa, Obra de destino, Produto de destino e Contrato de destino informados na linha: " & posAtual
                            End If
                        End If

                        ' Permission is checked with the anchor values, that is the first row's
                        ' empresa and the first destination obra.
                        If repObras.ConsultarUsuarioAcessoNaObraPorChave(usuario, empresaAnterior, obraDestinoAnterior).RowCount = 0 AndAlso
                           InStr(validacoesExcel, String.Format("Usuário não tem permissão na obra de destino {0}", obraDestinoAnterior)) = 0 Then
                            validacoesExcel = validacoesExcel & String.Format("Usuário não tem permissão na obra de destino {0}. Verifique os campos Empresa e Obra de destino da linha: ", obraDestinoAnterior) & posAtual & vbNewLine & vbNewLine
                        End If
                        descTipoObraDestino = repObras.RetornaDescricaoTipoObra(repObraDestino.TipoObra_obr)

                        ' Runs only when the origin type is known; if the origin obra was missing,
                        ' descTipoObraOrigem is empty and no comparison is made.
                        If descTipoObraOrigem <> "" And descTipoObraOrigem <> descTipoObraDestino Then
                            descObraDestino &= String.Format("O tipo da obra de destino ({0}) deve ser o mesmo tipo da obra de origem ({1}). Verifique o cadastro da obra de origem ({2}) e da obra de destino ({3}).",
                                                             descTipoObraDestino, descTipoObraOrigem, planejadoExcel.ObraOrigem, planejadoExcel.ObraDestino)
                        End If
                    End If
                End If

                ' Destination insumos are matched only when a destination anchor exists, no
                ' destination-plan problem is recorded and this row has a destination insumo. A
                ' match is then checked against the inactive list, and after that for a G1G2 value
                ' equal to the origin's.
                If obraDestinoAnterior <> "" And prodDestinoNaEncontrado = "" And planDestinoNaEncontrado = "" And
                   planejadoExcel.InsumoDestino <> "" Then
                    planejamentoPlanTransf = listaPlanDest.Where(
                                            Function(x) x.Empresa = planejadoExcel.Empresa And x.ObraDestino.ToUpper = planejadoExcel.ObraDestino.ToUpper And
                                                        produtoDestAnterior = planejadoExcel.ProdutoDestino And contratoDestAnterior = planejadoExcel.ContratoDestino And
                                                        x.ItemDestino = planejadoExcel.ItemDestino And x.ServicoDestino.ToUpper = planejadoExcel.ServicoDestino.ToUpper And
                                                        x.InsumoDestino.ToUpper = planejadoExcel.InsumoDestino.ToUpper).ToList
                    If planejamentoPlanTransf.Count = 0 Then
                        linhasInsumosDestNaEncontrados = linhasInsumosDestNaEncontrados & If(linhasInsumosDestNaEncontrados <> "", ", ", "") & posAtual

                    Else
                        If listaInsumosPlanInativosDest.FindIndex(Function(x) x.Empresa_pi = planejadoExcel.Empresa And
                                                                               x.Obra_pi.ToUpper = planejadoExcel.ObraDestino.ToUpper And
                                                                               x.Prod_pi = planejadoExcel.ProdutoDestino And
                                                                               x.Contrato_pi = planejadoExcel.ContratoDestino And
                                                                               x.Serv_pi.ToUpper = planejadoExcel.ServicoDestino.ToUpper And
                                                                               x.Item_pi = planejadoExcel.ItemDestino And
                                                                               x.CodIns_pi.ToUpper = planejadoExcel.InsumoDestino.ToUpper) <> -1 Then
                            linhasInsumosDestInativos = linhasInsumosDestInativos & If(linhasInsumosDestInativos <> "", ", ", "") & posAtual
                        Else
                            ' The comparison runs only when the origin row supplied a non-zero
                            ' value. The message shows value 1 with the first label and any other
                            ' value with the second.
                            If Not planejamentoPlanTransf.FirstOrDefault.G1G2InsumoDestino = G1G2InsumoOrigem And G1G2InsumoOrigem <> 0 Then
                                validacoesExcel = validacoesExcel & String.Format("O tipo do insumo de destino ({0}) deve ser igual ao tipo do insumo de origem ({1}). Verifique os dados da linha: ",
                                                                                  If(planejamentoPlanTransf.FirstOrDefault.G1G2InsumoDestino = 1, "1 - Qtde.", "2 - Verba"),
                                                                                  If(G1G2InsumoOrigem = 1, "1 - Qtde.", "2 - Verba")) & posAtual & vbNewLine & vbNewLine
                            End If
                        End If
                    End If
                End If

                ' Recorded after the duplicate check so a row is never compared with itself.
                insumosInfoOrigExcel.Add(New PlanInsumoInfo With {
                    .CodIns_pi = planejadoExcel.InsumoOrigem,
                    .Serv_pi = planejadoExcel.ServicoOrigem,
                    .Item_pi = planejadoExcel.ItemOrigem,
                    .Prod_pi = planejadoExcel.ProdutoOrigem,
                    .Contrato_pi = planejadoExcel.ContratoOrigem
                })
            Next

            ' Messages are emitted in a fixed order. Registration problems come first, then obra
            ' problems, then plan mismatches, then missing and inactive insumos, and last the
            ' other per-row checks. Each group is followed by a " " entry that acts as a
            ' separator.
            If verificaCadastro <> "" Then
                retorno.AddMensagem(Trim(verificaCadastro))
                retorno.AddMensagem(" ")
            End If

            If descObraOrigem <> "" Then
                retorno.AddMensagem(Trim(descObraOrigem))
                retorno.AddMensagem(" ")
            End If

            If descObraDestino <> "" Then
                retorno.AddMensagem(Trim(descObraDestino))
                retorno.AddMensagem(" ")
            End If

            If planOrigemNaEncontrado <> "" Then
                retorno.AddMensagem("Foi identificado na planilha mais de um produto planejado de origem. " &
                                    "Verifique os campos de Empresa, Obra de origem, Produto de origem e Contrato de origem na(s) linha(s): " & planOrigemNaEncontrado)
                retorno.AddMensagem(" ")
            End If

            If prodOrigemNaEncontrado <> "" Then
                retorno.AddMensagem(prodOrigemNaEncontrado)
                retorno.AddMensagem(" ")
            End If

            If linhasInsumosOrigNaEncontrados <> "" Then
                retorno.AddMensagem("Um ou mais insumos de origem não foram encontrados no planejamento da obra. Verifique os campos de Empresa, Obra de origem, Produto de origem, Contrato de origem, Item de origem, Serviço de origem e Insumo de origem, na(s) linha(s): " & linhasInsumosOrigNaEncontrados)
                retorno.AddMensagem(" ")
            End If

            If planDestinoNaEncontrado <> "" Then
                retorno.AddMensagem("Foi identificado na planilha mais de um produto planejado de destino. " &
                                    "Verifique os campos de Obra de destino, Produto de destino e Contrato de destino na(s) linha(s): " & planDestinoNaEncontrado)
                retorno.AddMensagem(" ")
            End If

            If prodDestinoNaEncontrado <> "" Then
                retorno.AddMensagem(prodDestinoNaEncontrado)
                retorno.AddMensagem(" ")
            End If

            If linhasInsumosDestNaEncontrados <> "" Then
                retorno.AddMensagem("Um ou mais insumos de destino não foram encontrados no planejamento da obra. Verifique os campos de Empresa, Insumo de destino, Serviço de destino, Item de destino, Contrato de destino,Produto de destino e Obra de destino, na(s) linha(s): " & linhasInsumosDestNaEncontrados)
                retorno.AddMensagem(" ")
            End If

            If linhasInsumosDestInativos <> "" Then
                retorno.AddMensagem("Um ou mais insumos de destino estão inativos no planejamento da obra. Verifique os campos de Empresa, Insumo de destino, Serviço de destino, Item de destino, Contrato de destino,Produto de destino e Obra de destino, na(s) linha(s): " & linhasInsumosDestInativos)
                retorno.AddMensagem(" ")

            End If

            If validacoesExcel <> "" Then
                retorno.AddMensagem(validacoesExcel)
                retorno.AddMensagem(" ")
            End If

            ' Success means no message at all. The " " separators are only added together with a
            ' real message, so they never cause a failure on their own.
            retorno.Sucesso = retorno.Mensagem = ""
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when at least one Empresas row has this code. The value is joined into the query text;
    ''' in the import it has already passed the numeric check of
    ''' ValidarCamposPreenchidosPlanTransfExcel.
    ''' </summary>
    Private Function EmpresaCadastrada(empresa) As Boolean
        Try
            Dim repEmpresa As New Empresas
            repEmpresa.loadDefaultView("SELECT * FROM Empresas WHERE Codigo_emp = " & empresa)

            Return repEmpresa.RowCount <> 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns every recordset row into an entry holding both origin and destination keys as typed in
    ''' the sheet. Destination cells are joined with "" so blank cells become empty strings. Origin
    ''' cells are assigned directly, which relies on the content check having required them.
    ''' </summary>
    <ComVisible(False)>
    Public Function MontarListaPlanejadoOrigDestinoExcel(rs As Recordset) As List(Of PlanejamentoOrigemDestino)
        Try
            ' Reloads the column map so this public function also works when called outside the
            ' import.
            _camposTransf = RetornarColunasTransfExcel()

            Return MetodosGerais.ConverterRecordSetToDataSet(rs).Tables(0).
                        AsEnumerable.Select(Function(item)
                                                Return New PlanejamentoOrigemDestino With {
                                                    .Empresa = item.Item(getNomeNormalizado("empresa")),
                                                    .ObraOrigem = item.Item(getNomeNormalizado("obraOrigem")),
                                                    .ContratoOrigem = Dbl(item.Item(getNomeNormalizado("contratoOrigem"))),
                                                    .ProdutoOrigem = Dbl(item.Item(getNomeNormalizado("produtoOrigem"))),
                                                    .ItemOrigem = item.Item(getNomeNormalizado("itemOrigem")),
                                                    .ServicoOrigem = item.Item(getNomeNormalizado("servicoOrigem")),
                                                    .InsumoOrigem = item.Item(getNomeNormalizado("insumoOrigem")),
                                                    .ObraDestino = item.Item(getNomeNormalizado("obraDestino")) & "",
                                                    .ContratoDestino = Dbl(item.Item(getNomeNormalizado("contratoDestino"))),
                                                    .ProdutoDestino = Dbl(item.Item(getNomeNormalizado("produtoDestino"))),
                                                    .ItemDestino = item.Item(getNomeNormalizado("itemDestino")) & "",
                                                    .ServicoDestino = item.Item(getNomeNormalizado("servicoDestino")) & "",
                                                    .InsumoDestino = item.Item(getNomeNormalizado("insumoDestino")) & ""}
                                            End Function).ToList

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each Excel row with a destination insumo, finds the origin entry with the same key,
    ''' ignoring case in the text fields, and overwrites its destination fields. Codes come from the
    ''' sheet; descriptions, unit and G1G2 come from the planned destination insumo. Rows whose
    ''' origin is not in the list are skipped. Entries are changed in place, so the caller's list
    ''' reflects the update.
    ''' </summary>
    <ComVisible(False)>
    Public Sub AtualizarListaPlanejadoTransferenciaComExcel(listaPlanTransf As List(Of PlanejamentoOrigemDestino), listaPlanDest As List(Of PlanejamentoOrigemDestino), listaPlanejamentoExcel As List(Of PlanejamentoOrigemDestino))
        Try
            Dim pos As Integer
            Dim listaPlanTransfDest As New List(Of PlanejamentoOrigemDestino)

            For Each planExcel In listaPlanejamentoExcel
                If Not String.IsNullOrEmpty(planExcel.InsumoDestino) Then
                    ' FindIndex returns -1 when no origin entry has this key, and the row is then
                    ' ignored.
                    pos = listaPlanTransf.FindIndex(Function(x) x.Empresa = planExcel.Empresa And x.ObraOrigem.ToUpper = planExcel.ObraOrigem.ToUpper And
                                                            x.ProdutoOrigem = planExcel.ProdutoOrigem And x.ContratoOrigem = planExcel.ContratoOrigem And
                                                            x.ItemOrigem = planExcel.ItemOrigem And x.ServicoOrigem.ToUpper = planExcel.ServicoOrigem.ToUpper And
                                                            x.InsumoOrigem.ToUpper = planExcel.InsumoOrigem.ToUpper)
                    If pos <> -1 Then
                        ' The destination details are taken from the first planned insumo with the
                        ' same insumo, service, item, empresa and obra. The obra comparison here is
                        ' case-sensitive.
                        listaPlanTransfDest = listaPlanDest.Where(Function(x) x.InsumoDestino.ToUpper = planExcel.InsumoDestino.ToUpper And
                                                                                x.ServicoDestino.ToUpper = planExcel.ServicoDestino.ToUpper And
                                                                                x.ItemDestino = planExcel.ItemDestino And
                                                                                x.Empresa = planExcel.Empresa And
                                                                                x.ObraDestino = planExcel.ObraDestino).ToList
                        ' Indexing listaPlanTransfDest(0) needs at least one planned destination
                        ' match; with none, it throws ArgumentOutOfRangeException.
                        listaPlanTransf(pos).InsumoDestino = planExcel.InsumoDestino
                        listaPlanTransf(pos).DescInsumoDestino = listaPlanTransfDest(0).DescInsumoDestino
                        listaPlanTransf(pos).ServicoDestino = planExcel.ServicoDestino
                        listaPlanTransf(pos).DescServicoDestino = listaPlanTransfDest(0).DescServicoDestino
                        listaPlanTransf(pos).ItemDestino = planExcel.ItemDestino
                        listaPlanTransf(pos).ContratoDestino = planExcel.ContratoDestino
                        listaPlanTransf(pos).ProdutoDestino = planExcel.ProdutoDestino
                        listaPlanTransf(pos).ObraDestino = planExcel.ObraDestino
                        listaPlanTransf(pos).DescObraDestino = listaPlanTransfDest(0).DescObraDestino
                        listaPlanTransf(pos).UnidInsumoDestino = listaPlanTransfDest(0).UnidInsumoDestino
                        listaPlanTransf(pos).G1G2InsumoDestino = listaPlanTransfDest(0).G1G2InsumoDestino
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Describes one spreadsheet column. NomeOriginal is the lookup key and the recordset field
    ''' name used by MontarFieldsRecordset. NomeNormalizado is the header expected in the sheet.
    ''' Comentario is the text passed as a header when the model is generated. Type and DefinedSize
    ''' define the ADO field.
    ''' </summary>
    Public Class CampoTransf
        Public NomeOriginal As String
        Public NomeNormalizado As String
        Public Comentario As String
        Public [Type] As DataTypeEnum
        Public DefinedSize As Integer

    End Class

    ''' <summary>
    ''' Compares the sheet's field names with each expected NomeNormalizado, ignoring case, in both
    ''' directions: missing expected columns and unknown extra columns each produce messages.
    ''' Because it is Shared, it takes the column list as an argument instead of reading
    ''' _camposTransf.
    ''' </summary>
    Public Shared Function ValidarFieldsRecordset(columnsList As List(Of CampoTransf), rs As Recordset) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim rsColumnsAux As New List(Of String)
        Dim camposAusentes As String = ""
        Dim camposNovos As String = ""
        Try
            For i As Integer = 0 To rs.Fields.Count - 1
                rsColumnsAux.Add(rs.Fields(i).Name)
            Next

            For Each col As CampoTransf In columnsList
                If rsColumnsAux.Where(Function(x) x.ToUpper = col.NomeNormalizado.ToUpper).Count = 0 Then
                    camposAusentes = camposAusentes & If(camposAusentes <> "", ", ", "") & col.NomeNormalizado
                End If
            Next

            For Each campo As String In rsColumnsAux
                If columnsList.Where(Function(x) x.NomeNormalizado.ToUpper = campo.ToUpper).Count = 0 Then
                    ' Wrapping both the list and the name in ", ... ," makes InStr match whole
                    ' entries only. With camposNovos = "Obs, Obs2", searching ", Obs," in ", Obs,
                    ' Obs2," finds it, so Obs is not added twice.
                    If InStr(", " & camposNovos & ",", ", " & campo & ",") = 0 Then
                        camposNovos = camposNovos & If(camposNovos <> "", ", ", "") & campo
                    End If
                End If
            Next

            If camposAusentes <> "" Then
                retorno.AddMensagem("Um ou mais campos obrigatórios não foram encontrados na planilha de planejamento para transferência de custo em massa.")
                retorno.AddMensagem("Campo(s) obrigatório(s) não encontrado(s): " & camposAusentes)
                retorno.AddMensagem(" ")
            End If

            If camposNovos <> "" Then
                retorno.AddMensagem("Um ou mais campos informados na planilha não fazem parte da planilha modelo de importação de planejamento para transferência de custo em massa.")
                retorno.AddMensagem("Campo(s) fora do modelo: " & camposNovos)
                ' Lists the expected headers so the user can compare them with those in the sheet.
                retorno.AddMensagem("Campos do modelo: " & String.Join(", ", columnsList.Select(Function(columns) columns.NomeNormalizado).ToArray))
            End If

            retorno.Sucesso = retorno.Mensagem = ""
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps a NomeOriginal, ignoring case, to the header text the recordset uses, so "obraOrigem"
    ''' gives "Obra origem". If _camposTransf has no such entry, Find returns Nothing and reading
    ''' NomeNormalizado throws NullReferenceException.
    ''' </summary>
    Private Function getNomeNormalizado(originalFieldName As String) As String
        Try
            Return _camposTransf.Find(Function(x) x.NomeOriginal.ToUpper = originalFieldName.ToUpper).NomeNormalizado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Single definition of the 13 columns. Its order is the column order of the generated model,
    ''' NomeNormalizado is the header the import expects, and Type and DefinedSize feed
    ''' MontarFieldsRecordset. Origin columns come first, and destination columns follow in the
    ''' reverse order of their origin counterparts.
    ''' </summary>
    Private Function RetornarColunasTransfExcel() As List(Of CampoTransf)
        Dim campos As New List(Of CampoTransf)
        Try
            campos.Add(New CampoTransf With {.NomeOriginal = "empresa",
                                          .NomeNormalizado = "Empresa",
                                          .Comentario = "Código da empresa",
                                          .Type = DataTypeEnum.adSmallInt,
                                          .DefinedSize = 12})

            campos.Add(New CampoTransf With {.NomeOriginal = "obraOrigem",
                                          .NomeNormalizado = "Obra origem",
                                          .Comentario = "Código da obra do planejamento de origem",
                                          .Type = DataTypeEnum.adVarChar,
                                          .DefinedSize = 5})

            campos.Add(New CampoTransf With {.NomeOriginal = "produtoOrigem",
                                          .NomeNormalizado = "Produto origem",
                                          .Comentario = "Código do produto do planejamento de origem",
                                          .Type = DataTypeEnum.adInteger,
                                          .DefinedSize = 12})

            campos.Add(New CampoTransf With {.NomeOriginal = "contratoOrigem",
                                          .NomeNormalizado = "Contrato origem",
                                          .Comentario = "Código do contrato do planejamento de origem",
                                          .Type = DataTypeEnum.adInteger,
                                          .DefinedSize = 12})

            campos.Add(New CampoTransf With {.NomeOriginal = "itemOrigem",
                                          .NomeNormalizado = "Item origem",
                                          .Comentario = "Código do item do planejamento de origem",
                                          .Type = DataTypeEnum.adVarChar,
                                          .DefinedSize = 50})

            campos.Add(New CampoTransf With {.NomeOriginal = "servicoOrigem",
                                          .NomeNormalizado = "Serviço origem",
                                          .Comentario = "Código do serviço do planejamento de origem",
                                          .Type = DataTypeEnum.adVarChar,
                                          .DefinedSize = 270})

            campos.Add(New CampoTransf With {.NomeOriginal = "insumoOrigem",
                                          .NomeNormalizado = "Insumo origem",
                                          .Comentario = "Código do insumo do planejamento de origem",
                                          .Type = DataTypeEnum.adVarChar,
                                          .DefinedSize = 270})

            campos.Add(New CampoTransf With {.NomeOriginal = "insumoDestino",
                                          .NomeNormalizado = "Insumo destino",
                                          .Comentario = "Código do insumo do planejamento de destino",
                                          .Type = DataTypeEnum.adVarChar,
                                          .DefinedSize = 270})

            campos.Add(New CampoTransf With {.NomeOriginal = "servicoDestino",
                                          .NomeNormalizado = "Serviço destino",
                                          .Comentario = "Código do serviço do planejamento de destino",
                                          .Type = DataTypeEnum.adVarChar,
                                          .DefinedSize = 270})

            campos.Add(New CampoTransf With {.NomeOriginal = "itemDestino",
                                          .NomeNormalizado = "Item destino",
                                          .Comentario = "Código do item do planejamento de destino",
                                          .Type = DataTypeEnum.adVarChar,
                                          .DefinedSize = 50})

            campos.Add(New CampoTransf With {.NomeOriginal = "contratoDestino",
                                          .NomeNormalizado = "Contrato destino",
                                          .Comentario = "Código do contrato do planejamento de destino",
                                          .Type = DataTypeEnum.adInteger,
                                          .DefinedSize = 12})

            campos.Add(New CampoTransf With {.NomeOriginal = "produtoDestino",
                                          .NomeNormalizado = "Produto destino",
                                          .Comentario = "Código do produto do planejamento de destino",
                                          .Type = DataTypeEnum.adInteger,
                                          .DefinedSize = 12})

            campos.Add(New CampoTransf With {.NomeOriginal = "obraDestino",
                                          .NomeNormalizado = "Obra destino",
                                          .Comentario = "Código da obra do planejamento de destino",
                                          .Type = DataTypeEnum.adVarChar,
                                          .DefinedSize = 5})

            Return campos

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The first 13 members follow the column order of RetornarColunasTransfExcel; the rest name
    ''' the description, unit and G1G2 fields.
    ''' </summary>
    Enum enumTransfCustoMassa
        empresa
        ObraOrigem
        ProdutoOrigem
        ContratoOrigem
        ItemOrigem
        ServicoOrigem
        InsumoOrigem
        InsumoDestino
        ServicoDestino
        ItemDestino
        ContratoDestino
        ProdutoDestino
        ObraDestino
        DescEmpresa
        DescObraOrigem
        DescObraDestino
        UniInsumoOrigem
        G1G2InsumoOrigem
        UniInsumoDestino
        G1G2InsumoDestino
    End Enum

    ''' <summary>
    ''' Builds a DataTable with no rows whose columns are the expected headers, plus the list of
    ''' Comentario texts, and hands both to DataSetToExcel. The recordset of _listaPlanTransfCusto
    ''' is built in every case but passed only when gerarModeloComPlan is True; otherwise Nothing
    ''' goes in its place.
    ''' </summary>
    Public Function GerarModeloExcelTransfCustoMassa(caminho As String, gerarModeloComPlan As Boolean) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim ar As New ArquivoExcel
        Dim ds As New DataSet
        Dim dt As DataTable
        Dim headersExcel As New List(Of String)
        Dim campos As New List(Of CampoTransf)
        Dim rs As New Recordset
        Try
            campos = RetornarColunasTransfExcel()

            dt = New DataTable
            For Each columns As CampoTransf In campos
                dt.Columns.Add(columns.NomeNormalizado)
                headersExcel.Add(columns.Comentario)
            Next
            rs = MontarFieldsRecordset(campos, ListaPlanTransfCusto)

            ds.Tables.Add(dt)
            retorno = ar.DataSetToExcel(ds, caminho, If(gerarModeloComPlan, rs, Nothing), headersExcel.ToList(), True, Nothing, Nothing, Nothing, Nothing, Nothing)

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an ADO recordset with one field per column, named after NomeOriginal. It adds one
    ''' record per entry, filling each field from the property whose name matches, ignoring case, so
    ''' field "obraOrigem" receives property ObraOrigem. Properties with no matching field are
    ''' ignored.
    ''' </summary>
    Public Shared Function MontarFieldsRecordset(columnsList As List(Of CampoTransf), listaPlanTransf As List(Of PlanejamentoOrigemDestino)) As Recordset
        Dim rs As New Recordset
        Dim campoRs As String
        Dim valorProp As Object
        Dim proprieades As New List(Of PropertyInfo)
        Try
            For Each col As CampoTransf In columnsList
                Try
                    ' If ADO rejects the declared type or size, the field is appended again as a
                    ' 100-character varchar so the recordset can still be built.
                    rs.Fields.Append(col.NomeOriginal, col.Type, col.DefinedSize, FieldAttributeEnum.adFldIsNullable)
                Catch ex As Exception
                    rs.Fields.Append(col.NomeOriginal.Trim(), DataTypeEnum.adVarChar, 100, FieldAttributeEnum.adFldUpdatable)
                End Try
            Next

            ' With no fields appended, the recordset is not opened and is returned empty.
            If rs.Fields.Count() <> 0 Then
                rs.Open()

                For Each planTransf As PlanejamentoOrigemDestino In listaPlanTransf
                    rs.AddNew()
                    proprieades = planTransf.GetType().GetProperties().ToList

                    For Each prop As PropertyInfo In proprieades
                        For campo As Integer = 0 To rs.Fields.Count - 1
                            campoRs = rs.Fields(campo).Name

                            If UCase(campoRs) = UCase(prop.Name) Then
                                valorProp = prop.GetValue(planTransf, Nothing)
                                ' Values equal to "0" are left unset, so a zero product or
                                ' contract leaves the field null and the cell blank instead of
                                ' showing 0.
                                If valorProp <> "0" Then
                                    rs.Fields(campoRs).Value = valorProp
                                End If
                            End If
                        Next
                    Next
                Next

            End If
            Return rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only suppresses finalization; the method releases nothing itself.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
