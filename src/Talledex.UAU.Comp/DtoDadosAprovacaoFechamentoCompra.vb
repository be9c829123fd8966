' Records, checks and deletes purchase-closing approvals for a quotation simulation, kept as
' AprovacaoFechamentoCompra rows filtered by company, obra, simulation number and quotation
' number. The DTO carries those identifiers and the purchase value, and several methods cast a
' DtoAprovacao argument back to this type, so callers must pass an instance of it.
' AprovarFechamentoCompraPorUsuario works out how many stages are required, counts the stages
' already stored and refuses a second approval by the same user. It then writes rows through
' GravarAprovacaoFechamentoCompra until the required count is reached. The other methods build
' per-department approval lists, read obra and company settings to decide on automatic approval or
' last-approval processing, and delete unfinished approvals through SQL text or entity filters.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

''' <summary>
''' AutoDual makes the runtime generate a dual COM interface for this class, so COM clients can call
''' its public members by early or late binding.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class DtoDadosAprovacaoFechamentoCompra
    Inherits DtoAprovacao
    Implements IDisposable

    ''' <summary>
    ''' Together with company and obra, this number and NumeroCotacao choose the
    ''' AprovacaoFechamentoCompra rows that the instance-based queries below read or write.
    ''' </summary>
    Public Property NumeroSimulacao() As Integer
    Public Property NumeroCotacao() As Integer
    ''' <summary>
    ''' Purchase value of the simulation. It picks the value band when the required stage count is
    ''' looked up, and when the band's departments are listed.
    ''' </summary>
    Public Property ValorSimulacaoCompra() As Double

    ''' <summary>
    ''' Records the logged user's approval and sets flagSimAprovada when the required stage count is
    ''' reached. The ByRef flag is reset to False first, so a caller never sees a stale True.
    ''' InfoAprovacoes supplies one entry per stage the user signs.
    ''' </summary>
    Public Function AprovarFechamentoCompraPorUsuario(ByVal dadosAprovacao As DtoAprovacao, ByVal InfoAprovacoes As Object, ByRef flagSimAprovada As Boolean) As ResultadoExecucao
        Try
            Dim objAprovacao As New GerAprovacao
            Dim objAprovacao2 As New AprovacaoFechamentoCompra
            Dim InfoAprovacaoFechamento As New AprovacaoFechamentoCompraInfo
            Dim resultado As New ResultadoExecucao
            Dim TotAprovDepto As Integer = 0
            Dim qtdeEtapas As Integer = 0
            Dim totAprovDeptoControleSeq As Integer = 0
            Dim i As Integer = 0


            resultado.Sucesso = False
            flagSimAprovada = False

            ' The value-band count wins whenever it is nonzero. A zero means no band applies, so
            ' the company/obra setting is used instead. A result of zero or less becomes 1, so at
            ' least one stage is always required. Example: band 0, setting 0, so TotAprovDepto =
            ' 1.
            totAprovDeptoControleSeq = objAprovacao.ConsultarNumeroDeAprovacaoPorFaixa(dadosAprovacao.CodigoDaEmpresa, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).CodigoDaObra, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).ValorSimulacaoCompra, EnTipoAprovacaoDepto.FechamentoCompra)
            If (totAprovDeptoControleSeq = 0) Then
                TotAprovDepto = objAprovacao.BuscarNumeroAprovacaoCadEmpresaObra(dadosAprovacao.CodigoDaEmpresa, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).CodigoDaObra, "WAprovacaoFechamentoCompra", EnTipoAprovacaoDepto.FechamentoCompra)
                If TotAprovDepto <= 0 Then
                    TotAprovDepto = 1
                End If
            Else
                TotAprovDepto = totAprovDeptoControleSeq
            End If

            ' The empty user argument drops the user filter, so the loop below counts every stage
            ' already stored for this simulation and quotation.
            objAprovacao2 = ConsultarAprovacaoFechamentoCompra(dadosAprovacao.CodigoDaEmpresa, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).CodigoDaObra, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).NumeroSimulacao, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).NumeroCotacao, "")

            qtdeEtapas = 0

            ' Walks DefaultView to EOF to count the rows. The cursor is left at the end, but the
            ' variable is replaced by a new query straight after.
            Do While Not objAprovacao2.DefaultView.EOF
                qtdeEtapas = qtdeEtapas + 1
                objAprovacao2.DefaultView.MoveNext()
            Loop

            ' The same variable is reused for a query narrowed to the logged user. Any row means
            ' this user has already approved this simulation.
            objAprovacao2 = ConsultarAprovacaoFechamentoCompraPorUsuario(dadosAprovacao.CodigoDaEmpresa, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).NumeroCotacao, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).NumeroSimulacao, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).CodigoDaObra, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).UsuarioLogado)

            If Not objAprovacao2.DefaultView.EOF Then
                ' Returns early with Sucesso False and flagSimAprovada still False. No row is
                ' written.
                Return RetornaMensagemFechamentoCompraNaoAprovado(dadosAprovacao, "O(a) usuário(a) " & dadosAprovacao.UsuarioLogado & " já realizou a aprovação!")
            End If

            ' InfoAprovacoes is late-bound and must be an array whose elements expose
            ' CodCargo_apFC, CodDep_apFC and NumJusAprov_apFC. An empty array gives -1, so the
            ' loop body never runs.
            Dim TotLinhas As Integer = InfoAprovacoes.GetUpperBound(0)

            ' Stops at the end of the array or when the required count is met, whichever comes
            ' first. Example: TotAprovDepto 3, one stage stored, five entries: entries 0 and 1 are
            ' written, and qtdeEtapas ends at 3.
            While i <= TotLinhas AndAlso qtdeEtapas < TotAprovDepto

                ' A fresh Info object is built for each stage, so no field carries over from the
                ' previous entry. Every row gets the same user, and its own Date.Now timestamp.
                InfoAprovacaoFechamento = New AprovacaoFechamentoCompraInfo
                With InfoAprovacaoFechamento
                    .Empresa_apFC = dadosAprovacao.CodigoDaEmpresa
                    .Obra_apFC = CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).CodigoDaObra
                    .NumeroSim_apFC = CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).NumeroSimulacao
                    .NumCot_apFC = CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).NumeroCotacao
                    .UsrAprov_apFC = CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).UsuarioLogado
                    .DataAprov_apFC = Date.Now
                    ' A blank cargo or department code, or a zero justification number, is not
                    ' copied. Those fields keep whatever value a new Info object starts with.
                    If (InfoAprovacoes(i).CodCargo_apFC <> "") Then
                        .CodCargo_apFC = InfoAprovacoes(i).CodCargo_apFC
                    End If
                    If (InfoAprovacoes(i).CodDep_apFC <> "") Then
                        .CodDep_apFC = InfoAprovacoes(i).CodDep_apFC
                    End If
                    If (InfoAprovacoes(i).NumJusAprov_apFC <> 0) Then
                        .NumJusAprov_apFC = InfoAprovacoes(i).NumJusAprov_apFC
                    End If
                End With
                ' Each stage is stored as soon as it is built, before the next array entry is
                ' read.
                GravarAprovacaoFechamentoCompra(InfoAprovacaoFechamento)

                qtdeEtapas = qtdeEtapas + 1

                i = i + 1
            End While

            ' Stages already recorded at or above TotAprovDepto before the loop also set the flag.
            If (qtdeEtapas >= TotAprovDepto) Then
                flagSimAprovada = True
            End If

            ' Sucesso True means the stages were recorded. Whether closing is fully approved is
            ' told only by flagSimAprovada.
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads at most one row by the primary key Num_apFC. The caller tests RowCount to learn
    ''' whether it exists.
    ''' </summary>
    Public Function ConsultarAprovacaoFechamentoCompraPorChave(ByVal numAprov As Integer) As AprovacaoFechamentoCompra
        Dim eAprovacaoFechamentoCompra As New AprovacaoFechamentoCompra()
        Try
            eAprovacaoFechamentoCompra.LoadByPrimaryKey(numAprov)
            Return eAprovacaoFechamentoCompra
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Applies automatic approval when the obra setting, or else the company setting, is "0". It
    ''' then writes an approval row for the user and confirms the closing through GerSimulacao.
    ''' </summary>
    Public Function ConfirmacaoAutomaticaFechamentoCompra(ByVal empresa As Int16, ByVal obra As String, ByVal simulacao As Integer, ByVal cotacao As Integer, ByVal usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim objGerConfiguracoesUAU As GerConfiguracoesUAU
        Dim InfoAprovacaoFechamentoCompra As AprovacaoFechamentoCompraInfo
        Dim dtoAprovacao As DtoDadosAprovacaoFechamentoCompra
        Dim objGerUsuarios As GerUsuarios
        Dim objUsrLot As UsrLot
        Dim ConfiguracaoAprovAutomatica As String
        Dim objObraAprovacoes As ObraAprovacoes
        Dim objSimulacoesConf As SimulacoesConfInfo
        Dim objGerSimulacao As GerSimulacao

        Try
            resultado.Sucesso = False
            objGerConfiguracoesUAU = New GerConfiguracoesUAU
            InfoAprovacaoFechamentoCompra = New AprovacaoFechamentoCompraInfo
            dtoAprovacao = New DtoDadosAprovacaoFechamentoCompra
            objGerUsuarios = New GerUsuarios
            objUsrLot = New UsrLot
            objObraAprovacoes = New ObraAprovacoes
            objSimulacoesConf = New SimulacoesConfInfo
            objGerSimulacao = New GerSimulacao

            ' The company-level setting is read first. Appending "" turns Nothing into an empty
            ' string before Trim.
            ConfiguracaoAprovAutomatica = Trim(objGerConfiguracoesUAU.ConsultaConfigEmpresa(empresa, "WAprovacaoFechamentoCompra", "")) & ""
            objObraAprovacoes = New ObraAprovacoes
            objObraAprovacoes = objObraAprovacoes.ConsultarObraAprovacoesPorChave(empresa, obra)
            ' An obra row with a non-null NumAprovFechaCompra_oa overrides the company value.
            ' Example: company "2" and obra "0" means automatic approval runs.
            If objObraAprovacoes.RowCount > 0 AndAlso Not IsDBNull(objObraAprovacoes.GetColumn("NumAprovFechaCompra_oa")) Then
                ConfiguracaoAprovAutomatica = objObraAprovacoes.NumAprovFechaCompra_oa
            End If
            ''Se estiver configurado para aprovar automaticamente
            If Trim(ConfiguracaoAprovAutomatica) = "0" Then
                ''Montando informações para aprovar automaticamente caso esteja flegado no cadastro de empresa
                InfoAprovacaoFechamentoCompra = New AprovacaoFechamentoCompraInfo
                ' Only the value "0" reaches this block. Any other value, including empty, returns
                ' success without writing anything.
                With InfoAprovacaoFechamentoCompra
                    .Empresa_apFC = empresa
                    .Obra_apFC = obra
                    .NumeroSim_apFC = simulacao
                    .NumCot_apFC = cotacao
                    .UsrAprov_apFC = usuario
                    .DataAprov_apFC = Date.Now()

                    ' Department and cargo come from the user's latest lotação. With no lotação
                    ' row, both fields keep their initial values. A blank cargo is skipped.
                    objUsrLot = objGerUsuarios.ConsultarUltimaLotacaoCadastroUsuario(usuario)
                    If objUsrLot.RowCount > 0 Then
                        .CodDep_apFC = objUsrLot.Depto_ul
                        If Trim(objUsrLot.Cargo_ul) <> "" Then
                            .CodCargo_apFC = objUsrLot.Cargo_ul
                        End If
                    End If
                End With
                ' The approval row is written before confirmation, through a separate DTO instance
                ' created earlier in this method.
                dtoAprovacao.GravarAprovacaoFechamentoCompra(InfoAprovacaoFechamentoCompra)

                ''Montando informações para emitir pedido automaticamente caso esteja flegado no cadastro de empresa
                objSimulacoesConf.Empresa_Smlc = empresa
                objSimulacoesConf.ObraCot_Smlc = obra
                objSimulacoesConf.Numero_Smlc = simulacao
                objSimulacoesConf.Numcot_Smlc = cotacao
                ' Only the four identifying fields are filled before ConfirmaFechamentoCompra is
                ' called.
                objGerSimulacao.ConfirmaFechamentoCompra(objSimulacoesConf)
            End If

            ' Sucesso is True whether or not the automatic path ran, so the result alone does not
            ' tell the caller which happened.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Loads the approvals of one simulation and quotation. Empty obra or user arguments drop those
    ''' filters and widen the result, while company, quotation and simulation are always filtered.
    ''' </summary>
    Public Function ConsultarAprovacaoFechamentoCompraPorUsuario(ByVal empresaAprovacao As Integer,
                                                              ByVal cotacaoAprovacao As Integer,
                                                              ByVal numeroSimulacao As Integer,
                                                              ByVal obraAprovacao As String,
                                                              ByVal usuarioAprovacao As String) As AprovacaoFechamentoCompra

        Dim eAprovacaoFechamentoCompra As New AprovacaoFechamentoCompra()
        Try
            With eAprovacaoFechamentoCompra

                .Where.Empresa_apFC.Value = empresaAprovacao
                .Where.NumCot_apFC.Value = cotacaoAprovacao
                .Where.NumeroSim_apFC.Value = numeroSimulacao

                If Not String.IsNullOrEmpty(obraAprovacao) Then
                    .Where.Obra_apFC.Value = obraAprovacao
                End If

                If Not String.IsNullOrEmpty(usuarioAprovacao) Then
                    .Where.UsrAprov_apFC.Value = usuarioAprovacao
                End If

                ' "AND" joins every Where value set above into one condition.
                .Query.Load("AND")

            End With

            Return eAprovacaoFechamentoCompra

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts or updates one approval row, depending on whether a row with Info.Num_apFC already
    ''' exists.
    ''' </summary>
    Public Function GravarAprovacaoFechamentoCompra(ByVal Info As AprovacaoFechamentoCompraInfo) As ResultadoExecucao
        Dim eAprovacaoFechamentoCompra As New AprovacaoFechamentoCompra
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = False

            ' The lookup uses the key carried in Info. A found row goes through Alter, and no row
            ' leads to Insert.
            eAprovacaoFechamentoCompra = ConsultarAprovacaoFechamentoCompraPorChave(Info.Num_apFC)

            If eAprovacaoFechamentoCompra.RowCount > 0 Then
                eAprovacaoFechamentoCompra.Alter(Info)
            Else
                eAprovacaoFechamentoCompra.Insert(Info)
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Função comum"
    ''' <summary>
    ''' Builds a refusal result whose message lists simulation, company, obra and quotation with
    ''' their descriptions. dadosAprovacao must be this class for the casts to work, and strMotivo
    ''' must not be Nothing because Trim is called on it.
    ''' </summary>
    Public Function RetornaMensagemFechamentoCompraNaoAprovado(ByVal dadosAprovacao As DtoAprovacao, ByVal strMotivo As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim objGerEmpresas As New GerEmpresas
            Dim objGerObras As New GerObras
            Dim strMensagem As New System.Text.StringBuilder

            resultado.Sucesso = False

            strMensagem.AppendLine("Não foi possível confirmar o fechamento da compra.")

            strMensagem.AppendLine("Simulação : " & CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).NumeroSimulacao)
            ' The company and obra descriptions are fetched on every call and cast to _Empresas
            ' and _Obras before their description fields are read.
            strMensagem.AppendLine("Empresa   : " & dadosAprovacao.CodigoDaEmpresa & " - " & CType(objGerEmpresas.ConsultarEmpresaChave(dadosAprovacao.CodigoDaEmpresa), _Empresas).Desc_emp)
            strMensagem.AppendLine("Obra      : " & CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).CodigoDaObra & " - " & CType(objGerObras.ConsultarObraChave(dadosAprovacao.CodigoDaEmpresa, CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).CodigoDaObra), _Obras).Descr_obr)
            strMensagem.AppendLine("Cotação   : " & CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).NumeroCotacao)
            ' The reason line is added only when the trimmed text is not blank.
            If strMotivo.Trim() <> "" Then
                strMensagem.AppendLine("Motivo    : " & strMotivo.Trim)
            End If
            ' Sucesso stays False, so callers treat the result as a refusal carrying this text.
            resultado.AddMensagem(strMensagem.ToString)

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists the departments of a fixed approval structure in load order, each with the user who
    ''' approved it. Repeat approvers are blanked when the structure does not control sequence.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacao(ByVal dadosAprovacao As DtoDadosAprovacaoFechamentoCompra, ByVal EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Dim ListaDepartamentos As New List(Of DtoDepartamento)
        Dim departamentoEstruturaAprovacao As AprovEmpDepartamento
        Dim dtoDepartamentos As DtoDepartamento

        ' The departments come from the structure described by EmpresaAprovacao's info data.
        departamentoEstruturaAprovacao = ConsultarDepartamentoDeAprovacao(EmpresaAprovacao.GetInfoData)

        Dim contador As Integer
        Dim TotalRegistros As Integer
        ' RowCount is read once, and MoveNext advances one row per pass, so each department is
        ' visited exactly once.
        TotalRegistros = departamentoEstruturaAprovacao.RowCount
        contador = 1
        While contador <= TotalRegistros
            dtoDepartamentos = New DtoDepartamento()
            With dtoDepartamentos
                .OrdemAprovacao = departamentoEstruturaAprovacao.GetColumn("Sequencia_ApEmpDep")
                .CodigoDepartamento = departamentoEstruturaAprovacao.GetColumn("CodDep_ApEmpDep")
                .CodigoEmpresa = EmpresaAprovacao.Empresa_ApEmp
                .Departamento = departamentoEstruturaAprovacao.GetColumn("Descr_cad")
                ' IsSequencia comes from the company row, so it is the same for every department
                ' in the list.
                .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")
                .UsuarioAprovacao = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento)
            End With

            ' Finds departments already listed whose approver matches this one, ignoring case.
            Dim ListaRemover = ListaDepartamentos.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(dtoDepartamentos.UsuarioAprovacao)).Select(Function(u) u).ToList()

            ' Example: departments A and B were both approved by "joao" and sequence is not
            ' controlled, so B's approver becomes empty. With sequence controlled, both show
            ' "joao".
            dtoDepartamentos.UsuarioAprovacao = If(ListaRemover.Count > 0 And Not dtoDepartamentos.IsSequencia, String.Empty, dtoDepartamentos.UsuarioAprovacao)

            ListaDepartamentos.Add(dtoDepartamentos)

            departamentoEstruturaAprovacao.MoveNext()
            contador += 1
        End While

        Return ListaDepartamentos
    End Function

    ''' <summary>
    ''' Works like ListarEstruturaDeAprovacao but uses the departments and cargos of the value band
    ''' matching ValorSimulacaoCompra, and matches approvers by department and cargo.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacaoPorFaixaValor(ByVal dadosAprovacao As DtoDadosAprovacaoFechamentoCompra, ByVal EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Try
            Dim ListaDepartamentos As New List(Of DtoDepartamento)
            Dim departamentoEstruturaAprovacao As FaixaAprovDepartamento
            Dim dtoDepartamentos As DtoDepartamento

            ' The band is chosen from the structure's info data and the simulation value.
            departamentoEstruturaAprovacao = ConsultarDepartamentoDeAprovacaoPorFaixaValor(EmpresaAprovacao.GetInfoData, dadosAprovacao.ValorSimulacaoCompra)

            ' Copies the value into the caller's own DTO, which remains changed after this method
            ' returns.
            dadosAprovacao.ValorSolicitado = dadosAprovacao.ValorSimulacaoCompra

            Dim contador As Integer
            Dim TotalRegistros As Integer
            TotalRegistros = departamentoEstruturaAprovacao.RowCount
            contador = 1
            While contador <= TotalRegistros
                dtoDepartamentos = New DtoDepartamento()
                With dtoDepartamentos
                    .CodigoEmpresa = departamentoEstruturaAprovacao.GetColumn("Empresa_ApEmp")
                    .OrdemAprovacao = departamentoEstruturaAprovacao.GetColumn("Sequencia_fApDep")
                    .CodigoDepartamento = departamentoEstruturaAprovacao.GetColumn("CodigoDepartamento")
                    .Departamento = departamentoEstruturaAprovacao.GetColumn("DescDepartamento")
                    .CodigoCargo = departamentoEstruturaAprovacao.GetColumn("CodigoCargo")
                    .DescricaoCargo = departamentoEstruturaAprovacao.GetColumn("DescCargo")
                    .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")

                    ' Passing the cargo narrows the approver lookup to rows with both this
                    ' department and this cargo.
                    .UsuarioAprovacao = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento, .CodigoCargo)
                End With

                Dim ListaRemover = ListaDepartamentos.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(dtoDepartamentos.UsuarioAprovacao)).Select(Function(u) u).ToList()

                dtoDepartamentos.UsuarioAprovacao = If(ListaRemover.Count > 0 And Not dtoDepartamentos.IsSequencia, String.Empty, dtoDepartamentos.UsuarioAprovacao)

                ListaDepartamentos.Add(dtoDepartamentos)

                departamentoEstruturaAprovacao.MoveNext()
                contador += 1
            End While

            Return ListaDepartamentos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the approver recorded for this simulation and department, optionally restricted to a
    ''' cargo. Returns an empty string when no row matches.
    ''' </summary>
    Public Function RecuperarUsuarioDaAprovacao(ByVal dadosAprovacao As DtoAprovacao, ByVal codigoDepto As String, Optional codigoDoCargo As String = "") As String

        Dim objAprov As New AprovacaoFechamentoCompra
        Dim usuario As String = String.Empty

        With objAprov
            .Where.Empresa_apFC.Value = dadosAprovacao.CodigoDaEmpresa
            .Where.Obra_apFC.Value = CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).CodigoDaObra
            .Where.NumeroSim_apFC.Value = CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).NumeroSimulacao
            .Where.NumCot_apFC.Value = CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).NumeroCotacao
            .Where.CodDep_apFC.Value = codigoDepto
            ' A blank cargo leaves the cargo filter unset, so any cargo in the department matches.
            If (Trim(codigoDoCargo) <> "") Then
                .Where.CodCargo_apFC.Value = codigoDoCargo
            End If
            .Query.Load("AND")

            ' Reads UsrAprov_apFC from the row the entity points to after loading. With several
            ' matches, only that one row is used.
            If .RowCount > 0 Then
                usuario = .UsrAprov_apFC
            End If
        End With

        Return usuario

    End Function

    ''' <summary>
    ''' Deletes the stored approvals of every unconfirmed simulation of a company, except for obras
    ''' that have their own structure or their own setting. It reports success through the caller's
    ''' resultado object.
    ''' </summary>
    Public Sub ExcluirAprovacaoNaoConcluida(ByVal codigoEmpresa As Integer, resultado As ResultadoExecucao)

        Dim query As String = String.Empty
        Dim SqlClientEntity As New SqlClientEntity
        Dim qtdeEntities As Integer = 0

        Try
            ' Only simulations with FechamentoAprovado_Smlc = 0 are affected. An obra is skipped
            ' when AprovEmpresa has a type 8 row for it with NumEstruturaAprovacao_ApEmp > 0, or
            ' when ObraAprovacoes holds a NumAprovFechaCompra_oa of 0 or more.
            query = String.Format("DELETE FROM AprovacaoFechamentoCompra
                     FROM AprovacaoFechamentoCompra
                     INNER JOIN SimulacoesConf ON Empresa_Smlc = Empresa_apFC 
                     AND ObraCot_Smlc = Obra_apFC 
                     AND Numero_Smlc = NumeroSim_apFC
                     AND Numcot_Smlc = NumCot_apFC
                     WHERE Empresa_Smlc = {0}  
                     AND FechamentoAprovado_Smlc = 0
                     AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = Empresa_Smlc  And ap2.Obra_ApEmp = ObraCot_Smlc And ap2.Tipo_ApEmp = 8 AND NumEstruturaAprovacao_ApEmp > 0 )
                     AND NOT EXISTS(SELECT NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = Empresa_Smlc And oa.Obra_oa = ObraCot_Smlc And NumAprovFechaCompra_oa >= 0) ", codigoEmpresa)

            ' Runs the text as a plain command, with qtdeEntities passed as the last argument.
            SqlClientEntity.ExecuteSql(query, Nothing, CommandTypeEnum.adCmdText, qtdeEntities)

            ' Set on the object passed in, and reached only when ExecuteSql does not throw.
            resultado.Sucesso = True

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui aprovação de todas simulações de obra não cofirmadas
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluidaPorObra(ByVal codigoEmpresa As Integer,
                                                        ByVal codigoObra As String) As ResultadoExecucao


        ' Unlike ExcluirAprovacaoNaoConcluida, this version filters by one obra and does not
        ' exclude obras with their own structure or setting.
        Try

            Dim resultado As New ResultadoExecucao
            Dim query As String = String.Empty
            Dim SqlClientEntity As New SqlClientEntity
            Dim qtdeEntities As Integer = 0

            ' Nothing becomes an empty string, and single quotes are doubled before the obra code
            ' is placed inside the quoted SQL literal.
            query = String.Format("DELETE FROM AprovacaoFechamentoCompra
                     FROM AprovacaoFechamentoCompra
                     INNER JOIN SimulacoesConf ON Empresa_Smlc = Empresa_apFC 
                     AND ObraCot_Smlc = Obra_apFC 
                     AND Numero_Smlc = NumeroSim_apFC
                     AND Numcot_Smlc = NumCot_apFC
                     WHERE Empresa_Smlc = {0}  
                     AND ObraCot_Smlc = '{1}'
                     AND FechamentoAprovado_Smlc = 0 ", codigoEmpresa, If(codigoObra, String.Empty).Replace("'", "''"))

            SqlClientEntity.ExecuteSql(query, Nothing, CommandTypeEnum.adCmdText, qtdeEntities)

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Função Administrador"

    ''' <summary>
    ''' Deletes approvals matching company, quotation and simulation, narrowed by obra and user only
    ''' when those are given.
    ''' </summary>
    Public Function ExcluirAprovacaoFechamentoCompra(ByVal empresa As Integer, ByVal obra As String, ByVal numCot As Integer, ByVal numSim As Integer, ByVal usuario As String) As ResultadoExecucao
        Try
            Dim objFechamentoCompra As New AprovacaoFechamentoCompra
            Dim resultado As New ResultadoExecucao With {.Sucesso = False}

            With objFechamentoCompra
                .Where.Empresa_apFC.Value = empresa
                .Where.NumCot_apFC.Value = numCot
                .Where.NumeroSim_apFC.Value = numSim

                If Not String.IsNullOrEmpty(obra) Then
                    .Where.Obra_apFC.Value = obra
                End If

                ' An empty user deletes the approvals of every user for this simulation, not only
                ' one user's approval.
                If Not String.IsNullOrEmpty(usuario) Then
                    .Where.UsrAprov_apFC.Value = usuario
                End If

                ' Deletes with the Where values combined by "AND".
                .Query.DeleteFromQuery("AND")
            End With

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the approvals of a simulation together with department and cargo descriptions. The
    ''' column aliases set here are read by other methods in this class.
    ''' </summary>
    Public Function ConsultarAprovacaoFechamentoCompra(ByVal empresa As Integer, ByVal obra As String, ByVal numeroSimulacao As Integer, ByVal numeroCotacao As Integer, Optional ByVal usuario As String = "") As AprovacaoFechamentoCompra
        Dim objAprovacaoFechamentoCompra As New AprovacaoFechamentoCompra
        Try
            With objAprovacaoFechamentoCompra
                ' The "Usuario" and "Num_Aprov" aliases are read by
                ' VerificaNecessidadeExclusaoAprovacoesFechamentoCompra. Status_Conf is the
                ' constant 1 on every row.
                .Query.AddResultColumn("DataAprov_apFC", "Data")
                .Query.AddResultColumn("UsrAprov_apFC", "Usuario")
                .Query.AddResultColumn("CodDep_apFC", "CodDepartamento")
                .Query.AddResultColumn("NumJusAprov_apFC", "NumJustAprov")
                .Query.AddResultColumn("Descr_cad", "DescDepartamento", "Departamentos")
                .Query.AddResultColumn("CodCargo_apFC", "CodCargo")
                .Query.AddResultColumn("Descr_cad", "DescCargo", "Cargos")
                .Query.AddResultColumn("Num_apFC", "Num_Aprov")
                .Query.AddResultColumn("1", "Status_Conf")

                ' Left joins keep a row whose department or role code has no match in
                ' Departamentos or Cargos; its description columns come back empty.
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.leftJoin)
                ' Both Departamentos and Cargos join on Cod_cad and share the column name
                ' Descr_cad, which is why each description gets its own alias above.
                .Joins("Departamentos").CodDep_apFC.JoinColumn = "Cod_cad"

                .Joins.Add("Cargos", JoinParameter.enumJoinType.leftJoin)
                .Joins("Cargos").CodCargo_apFC.JoinColumn = "Cod_cad"

                .Where.Empresa_apFC.Value = empresa
                ' Obra is always filtered here, unlike in
                ' ConsultarAprovacaoFechamentoCompraPorUsuario, so the value passed is used as it
                ' is.
                .Where.Obra_apFC.Value = obra
                .Where.NumeroSim_apFC.Value = numeroSimulacao
                .Where.NumCot_apFC.Value = numeroCotacao
                ' A blank user returns every approver. AprovarFechamentoCompraPorUsuario relies on
                ' this to count the stages already stored.
                If Trim(usuario) <> "" Then
                    .Where.UsrAprov_apFC.Value = usuario
                End If
                .Query.Load("AND")
            End With

            Return objAprovacaoFechamentoCompra

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the stored approvals of a simulation with COUNT(*) in a single loaded row.
    ''' </summary>
    Public Function ConsultarTotalAprovacoesFechamentoCompra(ByVal empresa As Integer, ByVal obra As String, ByVal numeroSimulacao As Integer, ByVal numeroCotacao As Integer) As Integer
        Dim objAprovacaoFechamentoCompra As New AprovacaoFechamentoCompra
        Dim TotAprovacoes As Integer = 0

        Try
            With objAprovacaoFechamentoCompra
                .Query.AddResultColumn("COUNT(*)", "TotAprov")

                .Where.Empresa_apFC.Value = empresa
                .Where.Obra_apFC.Value = obra
                .Where.NumeroSim_apFC.Value = numeroSimulacao
                .Where.NumCot_apFC.Value = numeroCotacao

                .Query.Load("AND")

                ' Returns 0 when the query yields no row.
                If objAprovacaoFechamentoCompra.RowCount > 0 Then
                    TotAprovacoes = objAprovacaoFechamentoCompra.GetColumn("TotAprov")
                End If
            End With

            Return TotAprovacoes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Refuses when the user has already approved, or when the stored count equals qtdeAprov. Both
    ''' refusals set flagPedidoConfirmado to 1 and carry a message.
    ''' </summary>
    Public Function ValidarAprovacaoFechamentoCompra(ByVal empresa As Integer, ByVal obra As String, ByVal numeroSimulacao As Integer, ByVal numeroCotacao As Integer, ByVal usuario As String, ByVal qtdeAprov As Integer, ByRef flagPedidoConfirmado As Byte) As ResultadoExecucao
        Dim eAprovacaoFechamentoCompra As New AprovacaoFechamentoCompra

        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = False

            ' Checked first, so a repeat approver gets the "already approved" message even when
            ' the count is also complete.
            If Not ConsultarAprovacaoFechamentoCompra(empresa, obra, numeroSimulacao, numeroCotacao, usuario).DefaultView.EOF Then
                resultado.Mensagem = "O(a) usuário(a) " & usuario & " já realizou a aprovação!"
                flagPedidoConfirmado = 1
                resultado.Sucesso = False
                Return resultado
            Else
                ' Only an exact match refuses. Example: qtdeAprov 2 with 2 stored is refused, and
                ' with 1 stored it passes.
                If ConsultarTotalAprovacoesFechamentoCompra(empresa, obra, numeroSimulacao, numeroCotacao) = qtdeAprov Then
                    resultado.Mensagem = "O item já possui o número de aprovações necessárias!"
                    flagPedidoConfirmado = 1
                    resultado.Sucesso = False

                    Return resultado
                End If
            End If

            ' On success flagPedidoConfirmado is not touched, so it keeps the value the caller
            ' passed in.
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Decides from obra, company and structure settings whether processing happens on the last
    ''' approval. Automatic approval ("0") always gives False.
    ''' </summary>
    Function ConfigGerarProcUltAprovacao(ByVal empresa As Integer, ByVal obra As String) As Boolean
        Dim objAprovEmpresa As New AprovEmpresa
        Dim objGerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim ConfiguracaoAprovAutomatica As New ConfigEmpresas
        Dim infoObraAprovacoes As New ObraAprovacoes

        Try

            infoObraAprovacoes = infoObraAprovacoes.ConsultarObraAprovacoesPorChave(empresa, obra)
            ' An obra value of "0" gives False at once. A DBNull column concatenated with ""
            ' becomes "", which falls through to the company check.
            If infoObraAprovacoes.RowCount > 0 AndAlso infoObraAprovacoes.GetColumn("NumAprovFechaCompra_oa") & "" = "0" Then
                Return False
            End If

            ' The company configuration is consulted only when the obra has no row or a blank
            ' value. A company Valor_cfg of 0 also gives False.
            If infoObraAprovacoes.RowCount = 0 OrElse infoObraAprovacoes.GetColumn("NumAprovFechaCompra_oa") & "" = "" Then
                ConfiguracaoAprovAutomatica = objGerConfiguracoesUAU.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoFechamentoCompra", 0)
                If ConfiguracaoAprovAutomatica.RowCount > 0 AndAlso ConfiguracaoAprovAutomatica.Valor_cfg = 0 Then
                    Return False
                End If
            End If

            ' The obra-specific structure is tried first, with the company structure of type 8 as
            ' the fallback.
            objAprovEmpresa = ConsultarAprovacaoObra(empresa, obra, EnTipoAprovacaoDepto.FechamentoCompra)
            If objAprovEmpresa.RowCount = 0 Then
                objAprovEmpresa = ConsultarAprovacaoEmpresa(empresa, 8)
            End If
            ' When neither structure exists, the function reaches its end without a Return, so it
            ' yields False, the default Boolean value.
            If objAprovEmpresa.RowCount > 0 Then
                Return objAprovEmpresa.GerarProcUltAprovacao_ApEmp <> 0 ''Flag usadano aprimoramento
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Decides whether approvals may be removed. Origin 0 returns just the permission check.
    ''' Otherwise permission matters only for an approved simulation with sequence control and more
    ''' than one stored approval.
    ''' </summary>
    Public Function VerificaNecessidadeExclusaoAprovacoesFechamentoCompra(ByVal empresa As Integer, ByVal obra As String, ByVal numeroSimulacao As Integer, ByVal NumeroCotacao As Integer, ByVal usuarioLogado As String,
                                                            ByVal usuarioGravado As String, ByVal origemDesaprovacao As Byte) As ResultadoExecucao

        Dim eAprovacoesFechamentoCompra As New AprovacaoFechamentoCompra
        Dim objAprovacao As New GerAprovacao
        Dim objSimulacoesConf As New SimulacoesConf
        Dim ObjSimulacao As New GerSimulacao
        Dim resultado As New ResultadoExecucao

        Try
            Dim UsuarioPossuiPermissao As Boolean

            ' The exclusion permission is checked on every call, before any other condition.
            UsuarioPossuiPermissao = (New GerPermissoes).UsuarioPossuiPermissao(usuarioLogado, empresa, obra, "ALUSUARIOINATREQCOMPRA", EnumPermissaoUAU.Exclusao).TemPermissao

            If origemDesaprovacao = 0 Then
                resultado.Sucesso = UsuarioPossuiPermissao
                Return resultado
            End If

            objSimulacoesConf = ObjSimulacao.ConsultarSimulacoesConf(empresa, NumeroCotacao, obra, numeroSimulacao)
            ' All three must hold: sequence control for this obra, a simulation row, and
            ' FechamentoAprovado_Smlc = 1. Otherwise resultado is returned without Sucesso being
            ' set.
            If objAprovacao.VerificarEmpresaControlaSequenciaEstruturaAprovacao(empresa, EnTipoAprovacaoDepto.FechamentoCompra, obra).Sucesso AndAlso objSimulacoesConf.RowCount > 0 AndAlso objSimulacoesConf.FechamentoAprovado_Smlc = 1 Then
                eAprovacoesFechamentoCompra = ConsultarAprovacaoFechamentoCompra(empresa, obra, numeroSimulacao, NumeroCotacao)
                ' With a single stored approval, this branch is skipped and Sucesso is not set.
                If eAprovacoesFechamentoCompra.RowCount > 1 Then
                    eAprovacoesFechamentoCompra.Sort = "Num_Aprov Desc"
                    ' The approver is read after sorting by the Num_Aprov alias in descending
                    ' order. When that approver, the logged user and the recorded user are the
                    ' same (ignoring case), resultado is returned without Sucesso being set. In
                    ' every other case Sucesso is the permission.
                    If eAprovacoesFechamentoCompra.GetColumn("usuario").ToString.ToUpper = usuarioLogado.ToUpper And usuarioLogado.ToUpper = usuarioGravado.ToUpper Then
                        Return resultado
                    Else
                        resultado.Sucesso = UsuarioPossuiPermissao
                        Return resultado
                    End If
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Dispose"
    ''' <summary>
    ''' Set after the first Dispose call so that later calls do nothing.
    ''' </summary>
    Private disposedValue As Boolean ' Detectar chamadas redundantes

    ' Método disposable padrão acrescentado por Visual Basic para implementar corretamente o padrão Descartável
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        ' No finalizer appears in this class, so this call and Dispose(True) release nothing here.
        GC.SuppressFinalize(Me)
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The disposing branch is empty. Only the flag changes, and it is set whether or not
        ' disposing is True.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub
#End Region

End Class
