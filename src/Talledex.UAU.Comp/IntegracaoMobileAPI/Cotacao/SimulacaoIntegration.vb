' Serves mobile-API requests about purchase quote simulations: approving a simulation, listing who
' approved it, and reading its companies, suppliers, items, instalments and delivery records.
' Approval and simulation filtering are handed to the GerSimulacao instance held in a field. The
' read methods build a SQL string and pass it to a repository's generic ToList, which maps the
' rows into DTOs. Most read queries wrap an inner query from the GerCotacao field in a derived
' table named TabDados and rename its columns, so the outer SELECT only reshapes what the inner
' query returns. Instalment reads go through DtoDadosAprovacaoSimulacao, which is filled before it
' is listed.
Imports Talledex.UAU.DAL

Namespace IntegracaoMobileAPI.Cotacao
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class SimulacaoIntegration
        ''' <summary>
        ''' Created once per instance; AprovarSimulacao and ConsultaSimulacoes reach the approval
        ''' and filtering logic through it.
        ''' </summary>
        Private _GerSimulacao As New GerSimulacao
        ''' <summary>
        ''' Supplies the inner SQL that every private Query builder except the delivery one wraps,
        ''' through one of its ...Mob methods.
        ''' </summary>
        Private _GerCotacao As New GerCotacao()

        ''' <summary>
        ''' Returns the ResultadoExecucao from AprovaSimulacaoCompraMobile, or a failed one carrying
        ''' a message when the department/cargo check rejects the user; tipoConfirmacaoCotServ
        ''' defaults to -1 and is forwarded unchanged.
        ''' </summary>
        Public Function AprovarSimulacao(simulacao As Cotacao.DTOs.AprovarSimulacaoDTO, Optional tipoConfirmacaoCotServ As Integer = -1) As ResultadoExecucao
            Try
                Dim _resultadoExecucao = New ResultadoExecucao()
                Dim simulacaoInfo As New Repositorio.SimulacoesInfo
                Dim gerUsuario As New Comp.GerUsuarios

                ' The lotacao check runs only when a department is given, so a null or empty
                ' Departamento skips it and approval proceeds whatever Cargo holds.
                If Not [String].IsNullOrEmpty(simulacao.Departamento) Then
                    ' On this early return AprovaSimulacaoCompraMobile is never reached.
                    If Not gerUsuario.ValidarDepartamentoCargoExisteLotacaoUsuario(simulacao.Usuario, simulacao.Departamento, simulacao.Cargo).Sucesso Then
                        _resultadoExecucao.Sucesso = False
                        _resultadoExecucao.AddMensagem("Usuário não pertence ao departamento/cargo informado.")
                        Return _resultadoExecucao
                    End If
                End If

                ' Only these fields of SimulacoesInfo are filled: the two general-quote numbers
                ' are fixed at 0, while the quote number, simulation number and total come from
                ' the DTO.
                simulacaoInfo.Empresa_sml = simulacao.Empresa
                simulacaoInfo.NumCotG_sml = 0
                simulacaoInfo.NumSmlG_sml = 0
                simulacaoInfo.NumCot_sml = simulacao.CodigoCotacao
                simulacaoInfo.Numero_Sml = simulacao.NumeroSimulacao
                simulacaoInfo.ValorTot_Sml = simulacao.TotalSimulacao

                ' The login is upper-cased before it is passed on, and the second and fifth
                ' arguments are fixed at 1 on this path.
                _resultadoExecucao = _GerSimulacao.AprovaSimulacaoCompraMobile(simulacaoInfo, 1, simulacao.Usuario.ToUpper(), simulacao.TipoCotacao, 1, simulacao.ValorTransporte, simulacao.Departamento, simulacao.Cargo, simulacao.CodigoJustificativa, simulacao.ObservacaoJustificativa, tipoConfirmacaoCotServ)

                Return _resultadoExecucao
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Lists the users recorded in AprovacaoSimulacao for one quote, simulation and company,
        ''' with each login's name taken from usuarios.
        ''' </summary>
        Public Function RetornaUsuariosQueAprovaram(cotacao As Integer, simulacao As Integer, empresa As Integer) As List(Of Cotacao.DTOs.UsuarioAprovacaoDTO)
            Dim usuariosAprovaram As Repositorio.Simulacoes = New Repositorio.Simulacoes()
            Dim str = New System.Text.StringBuilder()
            ' The aliases Empresa, Simulacao, Cotacao, Usuario and NomeUsuario are the column
            ' names that ToList receives when it builds UsuarioAprovacaoDTO.
            str.AppendLine("SELECT Empresa_apsim AS Empresa, ")
            str.AppendLine("       NumSim_apsim AS Simulacao, ")
            str.AppendLine("       NumCot_apsim AS Cotacao, ")
            str.AppendLine("       UsrAprov_apsim AS Usuario, ")
            str.AppendLine("       Nome_usr AS NomeUsuario ")
            str.AppendLine("FROM   AprovacaoSimulacao  ")
            str.AppendLine("       INNER JOIN usuarios  ")
            ' Inner join, so an approval whose login has no matching usuarios row is left out of
            ' the result.
            str.AppendLine("            ON  Login_usr = UsrAprov_apsim ")
            ' The integers are written straight into the text: for cotacao 10, simulacao 2 and
            ' empresa 1 this line reads WHERE NumCot_apsim = 10 AND NumSim_apsim = 2 AND
            ' Empresa_apsim = 1.
            str.AppendLine($"WHERE  NumCot_apsim = {cotacao} AND NumSim_apsim = {simulacao} AND Empresa_apsim = {empresa} ")

            Return usuariosAprovaram.ToList(Of Cotacao.DTOs.UsuarioAprovacaoDTO)(str.ToString())
        End Function

        ''' <summary>
        ''' Delegates entirely to FiltraSimulacoesAPP, with False as its sixth argument;
        ''' permiteAprovacaoForaSequencia defaults to False.
        ''' </summary>
        Public Function ConsultaSimulacoes(Usuario As String, CodigoCotacao As Integer, SeCotacaoGeral As Boolean, CodigoEmpresa As Integer, TipoCotacao As Integer, departamento As String, cargo As String, Optional permiteAprovacaoForaSequencia As Boolean = False) As List(Of SimulacaoDTO)
            Try
                Dim simulacoes As New List(Of SimulacaoDTO)
                Return _GerSimulacao.FiltraSimulacoesAPP(Usuario, CodigoCotacao, SeCotacaoGeral, CodigoEmpresa, TipoCotacao, False, departamento, cargo, permiteAprovacaoForaSequencia)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' empresa defaults to -1 and is forwarded unchanged through QueryConsultaEmpresas into the
        ''' inner query.
        ''' </summary>
        Public Function ConsultaEmpresasSimulacao(simulacao As Integer, tipoCotacao As Integer, cotacao As Integer, seCotacaoGeral As Boolean, Optional empresa As Integer = -1) As List(Of Cotacao.DTOs.EmpresaSimulacaoDTO)
            Try
                Dim empresas As New List(Of Cotacao.DTOs.EmpresaSimulacaoDTO)
                Dim repNegociacao As Repositorio.Simulacoes = New Repositorio.Simulacoes()
                Return repNegociacao.ToList(Of Cotacao.DTOs.EmpresaSimulacaoDTO)(QueryConsultaEmpresas(simulacao, tipoCotacao, cotacao, seCotacaoGeral, empresa))
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' codEmpresa defaults to -1 and is forwarded unchanged through QueryConsultaFornecedores
        ''' to the inner supplier query.
        ''' </summary>
        Public Function ConsultaFornecedores(NumSimulacao As Integer, tipoCotacao As Integer, codCotacao As Integer, seCotacaoGeral As Boolean, Optional codEmpresa As Integer = -1) As List(Of Cotacao.DTOs.FornecedorSimulacaoDTO)
            Try
                Dim repGerSimulacao As New Repositorio.Simulacoes()
                Return repGerSimulacao.ToList(Of Cotacao.DTOs.FornecedorSimulacaoDTO)(QueryConsultaFornecedores(NumSimulacao, tipoCotacao, codCotacao, seCotacaoGeral, codEmpresa))
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the simulation's instalments, then keeps only the grouped entries for one
        ''' supplier.
        ''' </summary>
        Public Function BuscarParcelasSimulacaoPorFornecedor(empresa As Integer, cotacao As Integer, simulacao As Integer, fornecedor As Integer) As List(Of Cotacao.DTOs.ParcelaSimulacaoDTO)
            Try
                Dim listaParcelas As New List(Of DtoDadosAprovacaoSimulacao.ParcCotSimulacao)
                Dim parcelasConfirmacao As New Repositorio.ParcCotConf
                Dim conDadosAprovacaoSimulacao As New DtoDadosAprovacaoSimulacao()
                Dim ds As New DataSet

                ' Fills conDadosAprovacaoSimulacao for this company, quote and simulation; the
                ' listing call below runs on that same object, so the two calls must stay in this
                ' order.
                conDadosAprovacaoSimulacao.MontarListaParcelasSimulacao(empresa, cotacao, simulacao)

                ' Each grouped entry becomes one DTO; Vencimento and Valor go through
                ' ValidaValorInfo, so a null column yields Nothing instead of a value.
                Return conDadosAprovacaoSimulacao.ListarParcelasSimulacaoAgrupadasFornecedor(fornecedor).Select(Function(x) New Cotacao.DTOs.ParcelaSimulacaoDTO() With {
                .Numero = x._ParcCotConfInfo.Parcela_parc,
                .Vencimento = ValidaValorInfo(x._ParcCotConfInfo, "Dtvenc_parc"),
                .Valor = ValidaValorInfo(x._ParcCotConfInfo, "ValorVenc_parc")
            }).ToList()
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Works like the supplier variant but returns the grouped instalments without filtering by
        ''' supplier.
        ''' </summary>
        Public Function BuscarParcelasSimulacao(empresa As Integer, cotacao As Integer, simulacao As Integer) As List(Of Cotacao.DTOs.ParcelaSimulacaoDTO)
            Try
                Dim listaParcelas As New List(Of DtoDadosAprovacaoSimulacao.ParcCotSimulacao)
                Dim parcelasConfirmacao As New Repositorio.ParcCotConf
                Dim conDadosAprovacaoSimulacao As New DtoDadosAprovacaoSimulacao()

                conDadosAprovacaoSimulacao.MontarListaParcelasSimulacao(empresa, cotacao, simulacao)

                ' Same mapping as above: Numero is read directly, and the date and amount may come
                ' back as Nothing.
                Return conDadosAprovacaoSimulacao.ListarParcelasSimulacaoAgrupadas().Select(Function(x) New Cotacao.DTOs.ParcelaSimulacaoDTO() With {
                .Numero = x._ParcCotConfInfo.Parcela_parc,
                .Vencimento = ValidaValorInfo(x._ParcCotConfInfo, "Dtvenc_parc"),
                .Valor = ValidaValorInfo(x._ParcCotConfInfo, "ValorVenc_parc")
            }).ToList()
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Runs the company-level item query and maps each row to ItemSimulacaoDTO.
        ''' </summary>
        Public Function ConsultaItensSimulacaoPorEmpresas(simulacao As Integer, tipoCotacao As Integer, cotacao As Integer, seCotacaoGeral As Boolean, empresa As Integer) As List(Of Cotacao.DTOs.ItemSimulacaoDTO)
            Try
                Dim repRepresentante As Repositorio.Simulacoes = New Repositorio.Simulacoes()
                Dim itens As New List(Of Cotacao.DTOs.ItemSimulacaoDTO)
                Return repRepresentante.ToList(Of Cotacao.DTOs.ItemSimulacaoDTO)(QueryConsultaItensSimulacaoPorEmpresa(simulacao, tipoCotacao, cotacao, seCotacaoGeral, empresa))
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Same mapping as the company variant, except that fornecedor is also passed into the
        ''' inner query.
        ''' </summary>
        Public Function ConsultaItensSimulacaoPorFornecedor(fornecedor As Integer, simulacao As Integer, tipoCotacao As Integer, cotacao As Integer, seCotacaoGeral As Boolean, empresa As Integer) As List(Of Cotacao.DTOs.ItemSimulacaoDTO)
            Try
                Dim repRepresentante As Repositorio.Simulacoes = New Repositorio.Simulacoes()
                Dim itens As New List(Of Cotacao.DTOs.ItemSimulacaoDTO)
                Return repRepresentante.ToList(Of Cotacao.DTOs.ItemSimulacaoDTO)(QueryConsultaItensSimulacaoPorFornecedor(fornecedor, simulacao, tipoCotacao, cotacao, seCotacaoGeral, empresa))
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads delivery records for one company, quote and supplier through the Entrega
        ''' repository.
        ''' </summary>
        Public Function ConsultaItensDadosEntrega(empresa As Integer, numCot As Integer, codForn As Integer) As List(Of Cotacao.DTOs.ItemDadoEntregaDTO)
            Try
                Dim repEntrega As New Repositorio.Entrega()
                Dim entregas As New List(Of Cotacao.DTOs.ItemDadoEntregaDTO)
                Return repEntrega.ToList(Of Cotacao.DTOs.ItemDadoEntregaDTO)(QueryConsultaItensDadosEntrega(empresa, numCot, codForn))
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Wraps the inner company query as derived table TabDados, renames its columns and adds
        ''' the quote and simulation numbers as constant columns; the inner query is requested with
        ''' True as its last argument.
        ''' </summary>
        Private Function QueryConsultaEmpresas(simulacao As Integer, tipoCotacao As Integer, cotacao As Integer, seCotacaoGeral As Boolean, Optional empresa As Integer = -1) As String
            Try
                Dim str = New System.Text.StringBuilder()
                str.AppendLine("SELECT TabDados.CodEmpresa		    AS CodigoEmpresa,")
                str.AppendLine("       TabDados.Desconto			AS Desconto,")
                str.AppendLine("       TabDados.DifAliqICMS		AS DifAliqICMS,")
                str.AppendLine("       TabDados.NomeEmpresa		AS NomeEmpresa,")
                str.AppendLine("       TabDados.Quantidade			AS Quantidade,")
                str.AppendLine("       TabDados.SubTotal	        AS SubTotal,")
                str.AppendLine("       TabDados.Total				AS Total,")
                str.AppendLine("       TabDados.TotalComDifICMS	AS TotalComDifICMS,")
                str.AppendLine("       TabDados.ValorTransp	    AS ValorTransporte,")
                ' These constants repeat on every row: with cotacao 10 and simulacao 2, each row
                ' carries Cotacao = 10 and Simulacao = 2.
                str.AppendLine($"       {cotacao}		            AS Cotacao,")
                str.AppendLine($"       {simulacao}	            AS Simulacao")
                str.AppendLine("FROM   (")
                ' The inner query must return every TabDados column named above, such as
                ' CodEmpresa and ValorTransp, or the outer SELECT fails.
                str.AppendLine(_GerCotacao.QueryConsultaEmpresasMob(simulacao, tipoCotacao, cotacao, seCotacaoGeral, empresa, True))
                str.AppendLine("       ) AS TabDados")
                Return str.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Supplier counterpart of QueryConsultaEmpresas: it uses the same wrapping, is keyed on
        ''' CodFornecedor and also exposes Condicao.
        ''' </summary>
        Private Function QueryConsultaFornecedores(simulacao As Integer, tipoCotacao As Integer, cotacao As Integer, seCotacaoGeral As Boolean, Optional empresa As Integer = -1) As String
            Try
                Dim str = New System.Text.StringBuilder()
                str.AppendLine("SELECT TabDados.CodFornecedor		AS CodigoFornecedor,")
                str.AppendLine("       TabDados.Condicao			AS Condicao,")
                str.AppendLine("       TabDados.Desconto			AS Desconto,")
                str.AppendLine("       TabDados.DifAliqICMS		AS DifAliqICMS,")
                str.AppendLine("       TabDados.NomeFornecedor		AS NomeFornecedor,")
                str.AppendLine("       TabDados.Quantidade			AS Quantidade,")
                str.AppendLine("       TabDados.SubTotal	        AS SubTotal,")
                str.AppendLine("       TabDados.Total				AS Total,")
                str.AppendLine("       TabDados.TotalComDifICMS	AS TotalComDifICMS,")
                str.AppendLine("       TabDados.ValorTransp	    AS ValorTransporte,")
                str.AppendLine($"       {cotacao}		            AS Cotacao,")
                str.AppendLine($"       {simulacao}	            AS Simulacao")
                str.AppendLine("FROM   (")
                str.AppendLine(_GerCotacao.QueryConsultaFornecedoresMob(simulacao, tipoCotacao, cotacao, seCotacaoGeral, empresa))
                str.AppendLine("       ) AS TabDados")
                Return str.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Item query per company: only Insumo and CodEmpresa are renamed, the other columns keep
        ''' their inner names, and Simulacao is added as a constant.
        ''' </summary>
        Private Function QueryConsultaItensSimulacaoPorEmpresa(simulacao As Integer, tipoCotacao As Integer, cotacao As Integer, seCotacaoGeral As Boolean, empresa As Integer) As String
            Try
                Dim str = New System.Text.StringBuilder()
                str.AppendLine("SELECT TabDados.Insumo		        AS Codigo,")
                str.AppendLine("       TabDados.Descricao,")
                str.AppendLine("       TabDados.Preco,")
                str.AppendLine("       TabDados.Quantidade,")
                str.AppendLine("       TabDados.Total,")
                str.AppendLine("       TabDados.Unidade,")
                str.AppendLine("       TabDados.CasaDecPreco,")
                str.AppendLine("       TabDados.CasaDecQuantidade,")
                str.AppendLine("       TabDados.PrecoMeta,")
                str.AppendLine("       TabDados.TotalMeta,")
                str.AppendLine("       TabDados.Fornecedor,")
                str.AppendLine("       TabDados.Cotacao,")
                str.AppendLine("       TabDados.Obra,")
                str.AppendLine("       TabDados.CodEmpresa         AS CodigoEmpresa,")
                str.AppendLine($"       {simulacao}	            AS Simulacao")
                str.AppendLine("FROM   (")
                str.AppendLine(_GerCotacao.QueryConsultaItensEmpresaMob(simulacao, tipoCotacao, cotacao, seCotacaoGeral, empresa))
                str.AppendLine("       ) AS TabDados")
                Return str.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Has the same outer SELECT as the company item query; only the inner query differs, and
        ''' it receives fornecedor first.
        ''' </summary>
        Private Function QueryConsultaItensSimulacaoPorFornecedor(fornecedor As Integer, simulacao As Integer, tipoCotacao As Integer, cotacao As Integer, seCotacaoGeral As Boolean, empresa As Integer) As String
            Try
                Dim str = New System.Text.StringBuilder()
                str.AppendLine("SELECT TabDados.Insumo		        AS Codigo,")
                str.AppendLine("       TabDados.Descricao,")
                str.AppendLine("       TabDados.Preco,")
                str.AppendLine("       TabDados.Quantidade,")
                str.AppendLine("       TabDados.Total,")
                str.AppendLine("       TabDados.Unidade,")
                str.AppendLine("       TabDados.CasaDecPreco,")
                str.AppendLine("       TabDados.CasaDecQuantidade,")
                str.AppendLine("       TabDados.PrecoMeta,")
                str.AppendLine("       TabDados.TotalMeta,")
                str.AppendLine("       TabDados.Fornecedor,")
                str.AppendLine("       TabDados.Cotacao,")
                str.AppendLine("       TabDados.Obra,")
                str.AppendLine("       TabDados.CodEmpresa         AS CodigoEmpresa,")
                str.AppendLine($"       {simulacao}	            AS Simulacao")
                str.AppendLine("FROM   (")
                str.AppendLine(_GerCotacao.QueryConsultaItensFornecedorMob(fornecedor, simulacao, tipoCotacao, cotacao, seCotacaoGeral, empresa))
                str.AppendLine("       ) AS TabDados")
                Return str.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Unlike the other builders, this one reads Entrega directly with no inner query and
        ''' returns Num_ent and DataEntrega_ent.
        ''' </summary>
        Private Function QueryConsultaItensDadosEntrega(empresa As Integer, codCotacao As Integer, codForn As Integer) As String
            Try
                Dim str = New System.Text.StringBuilder()

                str.AppendLine("SELECT e.Num_ent, e.DataEntrega_ent ")
                str.AppendLine("FROM   Entrega AS e ")
                str.AppendLine($"WHERE  e.Empresa_ent = {empresa} ")
                str.AppendLine($"       AND e.NumCot_ent = {codCotacao} ")
                str.AppendLine($"       AND e.CodForn_ent = {codForn} ")
                ' Only rows whose CondPag_ent equals 1 are returned.
                str.AppendLine("       AND e.CondPag_ent = 1 ")

                Return str.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Looks up column v by name on the instalment record and returns the result as Object:
        ''' Nothing when IsColumnNull reports the column null, otherwise the value from
        ''' GetValueColumn.
        ''' </summary>
        Private Function ValidaValorInfo(info As Repositorio.ParcCotConfInfo, v As String) As Object
            Try
                If info.IsColumnNull(v) Then
                    Return Nothing
                Else
                    Return info.GetValueColumn(v)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class

End Namespace
