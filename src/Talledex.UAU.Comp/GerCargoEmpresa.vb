' Manages the links between cargos and empresas (CargoEmpresa rows) and their history rows
' (HistoricoCargoEmpresa), checking each save against the state of eSocial S1030 events. A save
' runs ValidarDadosCargoEmpresa, then ValidarCargoEmpresa, then a primary-key load that decides
' between Alter and Insert. When an event is confirmed, PreparaHistoricoCargo reads the current
' CargoEmpresa row and routes by the event's action to InclusaoDeHistorico, AlteracaoDeHistorico
' or AjustarHistoricoFuncaoAposEventoExclusao, and each of these writes through
' GravarHistoricoCargo. Duplication depends on instance state: AdicionaEmpresaNaLista and
' AdicionaCargosNaLista fill two lists that DuplicarCargos later crosses pair by pair. Deletion
' first checks permission and existing history, then removes attachments and the row.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Log
Imports System.Text
Imports Talledex.UAU.Comp.Seguranca

''' <summary>
''' Marked for COM use. The only per-instance state is the two duplication lists and the disposed
''' flag, so one instance can serve many unrelated calls, but the lists carry over from one
''' duplication run to the next.
''' </summary>
<ComClass()> _
Public Class GerCargoEmpresa
    Implements IDisposable

    ''' <summary>
    ''' Same character that RetornaChaveRegistroS1030 puts between the company code and the cargo
    ''' code.
    ''' </summary>
    Protected Const Separador As String = "|"
    ''' <summary>
    ''' Stays Nothing until the first AdicionaCargosNaLista call, and DuplicarCargos reads Nothing
    ''' as no selection. Nothing in the class clears it, so adding the same code twice lists it
    ''' twice.
    ''' </summary>
    Private _listaCargos As List(Of CargosInfo)
    ''' <summary>
    ''' Same lifecycle as _listaCargos. It is created lazily by AdicionaEmpresaNaLista, only
    ''' companies found by key are added, and no duplicate check is made.
    ''' </summary>
    Private _listaEmpresas As List(Of EmpresasInfo)
    ''' <summary>
    ''' Set by Dispose(Boolean). No resource is released alongside it.
    ''' </summary>
    Private disposedValue As Boolean

#Region " Métodos Públicos "

    ''' <summary>
    ''' Faz uma consulta de CargoEmpresa pela chave primaria.
    ''' </summary>	
    ''' <param name="codigoCargo">Campo CodCargo_CarEmp da tabela CargoEmpresa.</param>
    ''' <param name="codigoEmpresa">Campo CodEmp_CarEmp da tabela CargoEmpresa.</param> 
    Public Function ConsultarCargoEmpresaChave(ByVal codigoCargo As String, ByVal codigoEmpresa As Integer) As Repositorio.CargoEmpresa
        ' The caller tells whether the link exists by checking RowCount on the returned object,
        ' because an empty result is returned rather than Nothing.
        Dim cargoemp As New Repositorio.CargoEmpresa()
        Try
            ' CShort narrows the company code to Short, so a code outside the Short range throws
            ' OverflowException before any query runs.
            cargoemp.LoadByPrimaryKey(codigoCargo, CShort(codigoEmpresa))

            Return cargoemp

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack intact. The same pattern
            ' is used in most methods here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz uma consulta de CargoEmpresa pela empresa e cargo.
    ''' </summary>	
    ''' <param name="codigoCargo">Campo CodCargo_CarEmp da tabela CargoEmpresa.</param>
    Public Function ConsultarCargoEmpresa(ByVal codigoCargo As String, Optional ByVal empresa As Integer = -1) As Repositorio.CargoEmpresa
        ' Returns joined rows with columns from CargoEmpresa, Cargos and Empresas for one cargo,
        ' across every company or a single company.
        Dim cargoemp As New Repositorio.CargoEmpresa()
        Try
            With cargoemp
                'Código da empresa
                .Query.AddResultColumn("Codigo_emp")
                'Descrição da empresa
                .Query.AddResultColumn("Desc_emp")
                'Código do Cargo
                .Query.AddResultColumn("Cod_cad")
                'Descrição DO CARGO empresa.
                .Query.AddResultColumn("Descr_cad")
                'Código CBO do CARGO empresa.
                .Query.AddResultColumn("CodCbo_Cad")
                'Atributos  DO CARGO empresa.
                .Query.AddResultColumn("Atributos_cad")
                'Código DO CARGO empresa.
                .Query.AddResultColumn("CodCargo_CarEmp")
                ' The link's own company key and description, as opposed to the joined Empresas
                ' columns above.
                .Query.AddResultColumn("CodEmp_CarEmp")
                .Query.AddResultColumn("Descr_CarEmp")
                'Código CBO do CARGO empresa.
                .Query.AddResultColumn("CodCbo_CarEmp")
                'Data inicio  DO CARGO empresa.
                .Query.AddResultColumn("DataInicio_CarEmp")
                'Data termino  DO CARGO empresa.
                .Query.AddResultColumn("DataTermino_CarEmp")
                'Atributos_ativo_inativo DO CARGO empresa.
                .Query.AddResultColumn("AtInat_CarEmp")
                ' Attachment column of the link, with no joined counterpart.
                .Query.AddResultColumn("Anexos_CarEmp")
                'Campos Auditoria
                .Query.AddResultColumn("UsrAlt_CarEmp")
                .Query.AddResultColumn("DataAlt_CarEmp")
                ' Inner joins mean a CargoEmpresa row is left out when its cargo or company has no
                ' matching row in Cargos or Empresas.
                .Joins.Add("Cargos", Talledex.UAU.DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Cargos").CodCargo_CarEmp.JoinColumn = "Cod_cad"

                .Joins.Add("Empresas", Talledex.UAU.DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").CodEmp_CarEmp.JoinColumn = "Codigo_emp"

                ' The cargo filter is always applied. No operator is set, so it uses whatever
                ' default the Where parameter carries.
                .Where.CodCargo_CarEmp.Value = codigoCargo
                ' -1 is the sentinel for every company. For example, empresa 5 restricts to
                ' company 5, while the default returns all companies linked to the cargo. Because
                ' of the sentinel, a company code of -1 can't be asked for.
                If empresa <> -1 Then
                    .Where.CodEmp_CarEmp.Operator = Talledex.UAU.DAL.WhereParameter.Operand.Equal
                    .Where.CodEmp_CarEmp.Value = empresa
                End If


                ' Sorting by company ascending gives a stable, company-ordered list whatever the
                ' join order would produce.
                .Query.AddOrderBy(CargoEmpresa.ColumnNames.CodEmp_CarEmp, WhereParameter.Dir.ASC)

                ' The query runs only here. Columns, joins and filters set above are just
                ' accumulated until Load.
                .Query.Load()
            End With

            Return cargoemp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz uma consulta de CargoEmpresa
    ''' </summary>	
    Public Function ConsultarEmpresaCargo() As Repositorio.CargoEmpresa
        ' Same column list and joins as ConsultarCargoEmpresa, but with no filter, so it returns
        ' every cargo-company link in the database ordered by company.
        Dim cargoemp As New Repositorio.CargoEmpresa()
        Try
            With cargoemp
                'Código da empresa
                .Query.AddResultColumn("Codigo_emp")
                'Descrição da empresa
                .Query.AddResultColumn("Desc_emp")
                'Código do Cargo
                .Query.AddResultColumn("Cod_cad")
                'Descrição DO CARGO empresa.
                .Query.AddResultColumn("Descr_cad")
                'Código CBO do CARGO empresa.
                .Query.AddResultColumn("CodCbo_Cad")
                'Atributos  DO CARGO empresa.
                .Query.AddResultColumn("Atributos_cad")
                'Código DO CARGO empresa.
                .Query.AddResultColumn("CodCargo_CarEmp")
                .Query.AddResultColumn("CodEmp_CarEmp")
                .Query.AddResultColumn("Descr_CarEmp")
                'Código CBO do CARGO empresa.
                .Query.AddResultColumn("CodCbo_CarEmp")
                'Data inicio  DO CARGO empresa.
                .Query.AddResultColumn("DataInicio_CarEmp")
                'Data termino  DO CARGO empresa.
                .Query.AddResultColumn("DataTermino_CarEmp")
                'Atributos_ativo_inativo DO CARGO empresa.
                .Query.AddResultColumn("AtInat_CarEmp")
                .Query.AddResultColumn("Anexos_CarEmp")
                'Campos Auditoria
                .Query.AddResultColumn("UsrAlt_CarEmp")
                .Query.AddResultColumn("DataAlt_CarEmp")

                ' Inner joins again drop links whose cargo or company row is missing.
                .Joins.Add("Cargos", Talledex.UAU.DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Cargos").CodCargo_CarEmp.JoinColumn = "Cod_cad"

                .Joins.Add("Empresas", Talledex.UAU.DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").CodEmp_CarEmp.JoinColumn = "Codigo_emp"

                .Query.AddOrderBy(CargoEmpresa.ColumnNames.CodEmp_CarEmp, WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return cargoemp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Grava o cargo empresa
    ''' </summary>	
    ''' <param name="infoCargoEmpresa">Objeto CargoEmpresa a ser gravado.</param>
    ''' <param name="usuarioLogado">Usuário logado.</param> 
    Public Function GravarCargoEmpresa(ByVal infoCargoEmpresa As CargoEmpresaInfo, Optional ByVal usuarioLogado As String = "") As ResultadoExecucao
        ' Returns early with the first failing validation's result, so nothing is written unless
        ' both validations pass.
        Dim cargoemp As New CargoEmpresa()
        Dim Resultado As ResultadoExecucao
        Try

            ' Field validation runs first, so ValidarCargoEmpresa, which loads the company and
            ' queries events by these keys, only sees a filled cargo code and company.
            Resultado = ValidarDadosCargoEmpresa(infoCargoEmpresa)
            If Not (Resultado.Sucesso) Then
                Return Resultado
            End If
            Resultado = ValidarCargoEmpresa(infoCargoEmpresa)
            If Not (Resultado.Sucesso) Then
                Return Resultado
            End If
            'Consulta se o cargo existe pela chave primaria
            cargoemp = ConsultarCargoEmpresaChave(infoCargoEmpresa.CodCargo_CarEmp, infoCargoEmpresa.CodEmp_CarEmp)

            'Preenchemos informações de Auditoria.
            If usuarioLogado <> "" Then
                ' An empty usuarioLogado keeps whatever UsrAlt_CarEmp the caller already set on
                ' the info object.
                infoCargoEmpresa.UsrAlt_CarEmp = usuarioLogado
            End If

            ' The change date is always overwritten with the current time, even on insert.
            infoCargoEmpresa.DataAlt_CarEmp = Date.Now

            ' RowCount 0 means no link exists yet for this cargo and company, so the row is
            ' inserted.
            If cargoemp.RowCount > 0 Then
                'alteração
                cargoemp.Alter(infoCargoEmpresa)
            Else
                'inclusão
                cargoemp.Insert(infoCargoEmpresa)
            End If

            ' Returns the successful result from ValidarCargoEmpresa. Any outcome of Alter or
            ' Insert other than an exception is not reflected in it.
            Return Resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validação dos dados do Cargo
    ''' </summary>	
    ''' <param name="infoCargoEmpresa">Objeto Cargo a ser gravado.</param>	 
    Public Function ValidarDadosCargoEmpresa(ByVal infoCargoEmpresa As Repositorio.CargoEmpresaInfo) As ResultadoExecucao
        ' Both checks always run, so messages accumulate. For example, an empty cargo code
        ' together with a null company yields two messages and Sucesso False.
        Dim Resultado As New ResultadoExecucao()
        Try
            Resultado.Sucesso = True
            With infoCargoEmpresa
                'validar campo codigo
                If String.IsNullOrEmpty(.CodCargo_CarEmp) Then
                    Resultado.AddMensagem("O preenchimento do código do cargo é obrigatório.")
                    Resultado.Sucesso = False
                End If
                'validar campo empresa
                If .IsColumnNull(CargoEmpresa.ColumnNames.CodEmp_CarEmp) Then
                    Resultado.AddMensagem("O preenchimento do código da empresa é obrigatório")
                    Resultado.Sucesso = False
                End If
            End With
            Return Resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta de um cargo da empresa
    ''' </summary>	
    ''' <param name="codigo">Campo  CodCargo_CarEmp da tabela CargoEmpresa.</param>	 
    Public Function ConsultarCargoEmpresaPorID(ByVal codigo As String, ByVal empresa As Integer) As Repositorio.CargoEmpresa

        ' Same key lookup as ConsultarCargoEmpresaChave but without the Try block.
        ' ValidarCargoEmpresa uses it to fetch the stored version of the row being saved.
        Dim cargoEmpresa As New Repositorio.CargoEmpresa()

        cargoEmpresa.LoadByPrimaryKey(codigo, CShort(empresa))

        Return cargoEmpresa

    End Function

    ''' <summary>
    ''' Valida os dados do cargo empresa.
    ''' </summary>	
    ''' <param name="infoCargoEmpresa">Objeto CargoEmpresa a ser gravado.</param>
    Private Function ValidarCargoEmpresa(ByVal infoCargoEmpresa As CargoEmpresaInfo) As ResultadoExecucao
        ' Two kinds of checks. When a start date is given and an eSocial-relevant field differs
        ' from the stored row, the S1030 validity period is checked. Then, only for companies
        ' flagged to send eSocial, the save is blocked if an S1030 exclusion is pending or a sent
        ' event still awaits its return.
        Dim resultado As New ResultadoExecucao()
        Dim ResultValidacao As New ResultadoExecucao()
        Dim EventoPendente As New EventoPendente()
        Dim cargoEmpresaAnterior As New CargoEmpresaInfo()
        Dim Empresa As New EmpRH()
        Dim validarGerEsocialEvento As New DTOValidacaoTabelasESocial()
        Dim chaveRegistro As String
        Try
            resultado.Sucesso = True
            ' The company row is loaded up front because its EnviarESocial_erh flag decides below
            ' whether the pending-event checks run at all.
            Empresa.LoadByPrimaryKey(infoCargoEmpresa.CodEmp_CarEmp)

            ' Starts from an empty info object. When the incoming cargo code is missing, the
            ' change comparison then sees every stored column as null, so any filled incoming
            ' field counts as a change.
            cargoEmpresaAnterior = New CargoEmpresaInfo()

            With infoCargoEmpresa
                If Not .IsColumnNull(.ColumnNames.CodCargo_CarEmp) AndAlso
                    Not String.IsNullOrEmpty(.CodCargo_CarEmp) Then
                    ' Fetches the currently stored version of the same cargo and company, so the
                    ' comparison below is between what is being saved and what exists.
                    cargoEmpresaAnterior = ConsultarCargoEmpresaPorID(.CodCargo_CarEmp, .CodEmp_CarEmp).GetInfoData()
                End If

                ' Without a start date the whole period validation is skipped, and the method goes
                ' straight to the company-flag checks.
                If Not .IsColumnNull(.ColumnNames.DataInicio_CarEmp) Then

                    If Not .IsColumnNull(.ColumnNames.DataInicio_CarEmp) Then
                        validarGerEsocialEvento.DataInicio = .DataInicio_CarEmp
                    End If

                    ' The end date is optional. With a null DataTermino_CarEmp, DataFim is left as
                    ' the DTO's own default.
                    If Not .IsColumnNull(.ColumnNames.DataTermino_CarEmp) Then
                        validarGerEsocialEvento.DataFim = .DataTermino_CarEmp
                    End If

                    validarGerEsocialEvento.Empresa = .CodEmp_CarEmp

                    ' The period is checked only when one of the compared fields actually changed,
                    ' so saving an unchanged row never triggers the S1030 period check.
                    If Me.VerificarSeExisteAlteracaoDeCamposESocial(infoCargoEmpresa, cargoEmpresaAnterior) Then

                        'pega chave do evento
                        chaveRegistro = RetornaChaveRegistroS1030(infoCargoEmpresa.CodEmp_CarEmp, infoCargoEmpresa.CodCargo_CarEmp)

                        ' Any failure from PeriodoValidade stops validation at once and copies its
                        ' message into this result.
                        ResultValidacao = New GerESocialEventos().PeriodoValidade(validarGerEsocialEvento, chaveRegistro, TipoEvento.EnumeradorEventosEsocial.S1030.Codigo)

                        If Not ResultValidacao.Sucesso Then
                            resultado.Sucesso = False
                            resultado.AddMensagem(ResultValidacao.Mensagem)
                            Return resultado
                        End If

                    End If

                End If

            End With

            ' No company row means there is nothing to check against eSocial, so the result stays
            ' successful.
            If Empresa.DefaultView.EOF Then
                Return resultado
            End If

            ' A null or false EnviarESocial_erh means the company doesn't send eSocial, so pending
            ' events don't block the save.
            If Empresa.IsColumnNull(Empresa.ColumnNames.EnviarESocial_erh) Then
                Return resultado
            End If

            If Not Empresa.EnviarESocial_erh Then
                Return resultado
            End If

            ' Blocks the save when an S1030 exclusion with the same key and start date is still
            ' waiting to be sent.
            If EventoPendente.ExisteEventoPendentePelaAcao(infoCargoEmpresa.CodEmp_CarEmp, TipoEvento.EnumeradorEventosEsocial.S1030.Codigo, EnumeradorAcaoEvento.ExcluirEvento, infoCargoEmpresa.DataInicio_CarEmp, RetornaChaveRegistroS1030(infoCargoEmpresa.CodEmp_CarEmp, infoCargoEmpresa.CodCargo_CarEmp)) Then
                resultado.Mensagem = "Não foi possivel gravar o registro, pois existe evento de exclusão aguardando envio."
                resultado.Sucesso = False
            End If

            ' Both checks run. If both match, this message replaces the previous one, because
            ' Mensagem is assigned rather than added.
            If EventoPendente.ExisteEventoEnviadoPor_Tipo_IdRegistro_Empresa(infoCargoEmpresa.CodEmp_CarEmp, TipoEvento.EnumeradorEventosEsocial.S1030.Codigo, RetornaChaveRegistroS1030(infoCargoEmpresa.CodEmp_CarEmp, infoCargoEmpresa.CodCargo_CarEmp)) Then
                resultado.Mensagem = "Não foi possivel gravar o registro, pois existe evento aguardando retorno Empresa."
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the event record key from company and cargo. For example, company 12 and cargo ADM01
    ''' give 12|ADM01.
    ''' </summary>
    Public Function RetornaChaveRegistroS1030(ByVal codigoEmpresa As Integer, ByVal codigoCargo As String) As String
        Return String.Format("{0}|{1}", codigoEmpresa, codigoCargo)
    End Function

    ''' <summary>
    ''' Faz uma consulta da tabela de histórico.
    ''' </summary>	
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="codigoCargo">Código do cargo.</param>
    ''' <param name="Numero">número do histórico</param>
    ''' <returns>Objeto contendo o resultado da consulta.</returns>
    Public Function ConsultarHistoricoCargoEmpresa(ByVal empresa As Integer, ByVal codigoCargo As String, Optional ByVal Numero As Integer = -1) As Repositorio.HistoricoCargoEmpresa
        ' Returns the history rows of one cargo in one company, joined to Cargos and Empresas,
        ' newest number first. ExcluiCargoEmpresa uses it to refuse deletion when any history
        ' exists.
        Dim historicoCargo As New Repositorio.HistoricoCargoEmpresa()
        Try
            With historicoCargo
                'Código da empresa
                .Query.AddResultColumn("Codigo_emp")
                'Descrição da empresa
                .Query.AddResultColumn("Desc_emp")
                'Atributos do cargo
                .Query.AddResultColumn("Atributos_cad")
                'Coluna que retorna o numero da ocorrencia
                .Query.AddResultColumn("Num_HCarEmp")
                'Código do Cargo
                .Query.AddResultColumn("CodCargo_HCarEmp")
                .Query.AddResultColumn("CodEmp_HCarEmp")
                'Descrição DO CARGO empresa.
                .Query.AddResultColumn("Descr_HCarEmp")
                'Data inicio  DO CARGO empresa.
                .Query.AddResultColumn("DataInicio_HCarEmp")
                'Data termino  DO CARGO empresa.
                .Query.AddResultColumn("DataTermino_HCarEmp")
                'Código CBO do cargo
                .Query.AddResultColumn("CodCbo_HCarEmp")
                'Atributos_ativo_inativo DO CARGO empresa.
                .Query.AddResultColumn("AtInat_HCarEmp")
                .Query.AddResultColumn("Anexos_HCarEmp")
                'Campos Auditoria
                .Query.AddResultColumn("UsrAlt_HCarEmp")
                .Query.AddResultColumn("DataAlt_HCarEmp")
                'Dados sobre o evento
                .Query.AddResultColumn("CodEvento_HCarEmp")
                .Query.AddResultColumn("Acao_HCarEmp")

                .Joins.Add("Cargos", Talledex.UAU.DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Cargos").CodCargo_HCarEmp.JoinColumn = "Cod_cad"

                .Joins.Add("Empresas", Talledex.UAU.DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").CodEmp_HCarEmp.JoinColumn = "Codigo_emp"

                ' Concatenating String.Empty turns a Nothing cargo code into an empty string, so
                ' the filter then matches an empty code instead of receiving Nothing.
                .Where.CodCargo_HCarEmp.Value = codigoCargo & String.Empty
                .Where.CodEmp_HCarEmp.Operator = Talledex.UAU.DAL.WhereParameter.Operand.Equal
                .Where.CodEmp_HCarEmp.Value = empresa
                ' -1 means every history number. Any other value narrows the result to at most
                ' that one entry.
                If Numero <> -1 Then
                    .Where.Num_HCarEmp.Operator = Talledex.UAU.DAL.WhereParameter.Operand.Equal
                    .Where.Num_HCarEmp.Value = Numero
                End If

                ' Descending by number puts the most recent history entry first.
                .Query.AddOrderBy(HistoricoCargoEmpresa.ColumnNames.Num_HCarEmp, WhereParameter.Dir.DESC)

                .Query.Load()

            End With

            Return historicoCargo

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


#Region " Métodos Públicos - Utilizados na Manutenção de Cargos Duplicar "
    ''' <summary>
    ''' Faz uma consulta de HistoricoCargoEmpresa pela chave primaria.
    ''' </summary>	
    ''' <param name="codigo">Campo Codigo da tabela HistoricoCargoEmpresa.</param>
    Public Function ConsultarHistoricoCargoEmpresaChave(ByVal codigo As Integer) As Repositorio.HistoricoCargoEmpresa
        ' History rows are keyed by Num_HCarEmp alone, so cargo and company are not needed for
        ' this lookup.
        Dim cargoemp As New Repositorio.HistoricoCargoEmpresa()
        Try
            cargoemp.LoadByPrimaryKey(codigo)

            Return cargoemp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Grava o historico do cargo 
    ''' </summary>	
    ''' <param name="infoHistoricoCargo">Objeto HistoricoCargoEmpresa a ser gravado.</param>
    ''' <param name="usuario">Usuário logado</param> 
    Public Function GravarHistoricoCargo(ByVal infoHistoricoCargo As HistoricoCargoEmpresaInfo, Optional ByVal usuario As String = "") As ResultadoExecucao
        ' Upserts a history row keyed by Num_HCarEmp: an existing number is altered, any other is
        ' inserted. No field validation runs here.
        Dim Resultado As New ResultadoExecucao()
        Dim historicoCargo As New HistoricoCargoEmpresa()
        Try
            ' Sucesso becomes True only after Alter or Insert returns. Any failure reaches the
            ' caller as an exception rather than as a False result.
            Resultado.Sucesso = False
            'Consulta se o historico do cargo existe pela chave primaria
            historicoCargo = ConsultarHistoricoCargoEmpresaChave(infoHistoricoCargo.Num_HCarEmp)

            infoHistoricoCargo.DataAlt_HCarEmp = Date.Now
            ' An empty usuario leaves UsrAlt_HCarEmp as set on the info object, which is how
            ' callers that omit the user keep the value from MontaInfoHistorico.
            If usuario <> "" Then
                infoHistoricoCargo.UsrAlt_HCarEmp = usuario
            End If

            If historicoCargo.RowCount > 0 Then
                'alteração
                historicoCargo.Alter(infoHistoricoCargo)
            Else
                'inclusão
                historicoCargo.Insert(infoHistoricoCargo)
            End If

            Resultado.Sucesso = True
            Return Resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validação dos dados do Cargo Historico
    ''' </summary>	
    ''' <param name="infoHistoricoCargo">Objeto Cargo Historico a ser gravado.</param>	 
    Private Function ValidarDadosHistoricoCargo(ByVal infoHistoricoCargo As Repositorio.HistoricoCargoEmpresaInfo) As ResultadoExecucao
        ' Collects one message per missing field. Success is then derived from whether any message
        ' text was added, not from flags set per check.
        Dim Resultado As New ResultadoExecucao()
        Try
            Resultado.Sucesso = True
            With infoHistoricoCargo
                'validar campo codigo
                If String.IsNullOrEmpty(.CodCargo_HCarEmp) Then
                    Resultado.AddMensagem("O preenchimento do código referente ao cargo e obrigatório")
                End If
                'validar campo empresa
                If .CodEmp_HCarEmp <= 0 Then
                    Resultado.AddMensagem("O preenchimento do código referente a empresa e obrigatório")
                End If
                'validar campo código Cbo
                If String.IsNullOrEmpty(.CodCbo_HCarEmp) Then
                    Resultado.AddMensagem("O preenchimento do código referente ao CBO e obrigatório")
                End If
                'validar descrição do cargo
                If String.IsNullOrEmpty(.Descr_HCarEmp) Then
                    Resultado.AddMensagem("O preenchimento da descrição do cargo e obrigatória")
                End If
                'validar data de inicio do cargo
                If .DataInicio_HCarEmp = CDate("") Then
                    Resultado.AddMensagem("O preenchimento da data de início e obrigatória")
                End If
            End With
            ' Failure is decided from the accumulated message text, so every check above only
            ' needs to add a message.
            If Not String.IsNullOrEmpty(Resultado.Mensagem) Then
                Resultado.Sucesso = False
            End If
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Entry point after an eSocial event for a cargo is confirmed. It reads the current
    ''' CargoEmpresa row for the event's company and the given cargo code, then updates history
    ''' according to the event's action.
    ''' </summary>
    Public Function PreparaHistoricoCargo(ByVal confirmado As Talledex.UAU.Repositorio.EventoConfirmadoInfo, ByVal codigo As String, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim cargoEmpresa As New CargoEmpresaInfo
            Dim DataTermino As Nullable(Of Date)
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True

            If Not confirmado.IsColumnNull("DataTermino_evtc") Then
                DataTermino = confirmado.DataTermino_evtc
            End If



            ' The history is always built from the current CargoEmpresa row, not from values
            ' carried by the event.
            cargoEmpresa = ConsultarCargoEmpresaChave(codigo, confirmado.CodEmp_evtc).GetInfoData()

            ' With no current row there is nothing to record, and a successful result is returned
            ' without touching history.
            If IsNothing(cargoEmpresa) Then
                Return resultado
            Else
                ' An action other than the three below matches no Case and returns the initial
                ' successful result with no history change.
                Select Case confirmado.AcaoEvento_evtc
                    Case Repositorio.EnumeradorAcaoEvento.IncluirEvento 'Novo histórico
                        ' Adds a new history entry, closing or adjusting the previous open one
                        ' first.
                        resultado = Me.InclusaoDeHistorico(cargoEmpresa, usuarioLogado, confirmado)


                    Case Repositorio.EnumeradorAcaoEvento.AlterarEvento 'Alterar data de término do ultimo historico
                        ' Rewrites the history entry that matches the event's period.
                        resultado = AlteracaoDeHistorico(cargoEmpresa, usuarioLogado, confirmado)

                    Case Repositorio.EnumeradorAcaoEvento.ExcluirEvento ' Ajustar Historico apos exclusão
                        ' Re-stamps the matching history entry with the exclusion event's number
                        ' and action.
                        resultado = AjustarHistoricoFuncaoAposEventoExclusao(cargoEmpresa, usuarioLogado, confirmado)


                End Select

            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the new entry from the current row. It is inserted only when
    ''' ValidaDataTerminoUltimoHistorico allows it. A refusal yields Sucesso False with no message,
    ''' although that check may already have updated the previous entry.
    ''' </summary>
    Private Function InclusaoDeHistorico(ByVal infoCargoEmpresa As CargoEmpresaInfo, ByVal usuario As String, ByVal evento As EventoConfirmadoInfo) As ResultadoExecucao
        Try
            Dim infoHistorico As New HistoricoCargoEmpresaInfo
            Dim resultadoOperacao As New ResultadoExecucao

            infoHistorico = MontaInfoHistorico(infoCargoEmpresa, usuario, evento)

            ' Must run before the write, because it may close the previous open entry and it
            ' decides whether a new entry is needed at all.
            If ValidaDataTerminoUltimoHistorico(infoCargoEmpresa.CodCargo_CarEmp, infoCargoEmpresa.CodEmp_CarEmp, infoHistorico) Then
                resultadoOperacao = GravarHistoricoCargo(infoHistorico, usuario)
            Else
                resultadoOperacao.Sucesso = False
            End If

            Return resultadoOperacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a fresh entry from the current row. When a non-excluded history with the event's
    ''' start date, and end date if given, already exists, it reuses that entry's number so the save
    ''' alters it instead of inserting.
    ''' </summary>
    Private Function AlteracaoDeHistorico(ByVal infoCargoEmpresa As CargoEmpresaInfo, ByVal usuario As String, ByVal evento As EventoConfirmadoInfo) As ResultadoExecucao
        Try
            Dim infoHistorico As New HistoricoCargoEmpresaInfo
            Dim ultimoHistorico As New HistoricoCargoEmpresaInfo
            Dim historicoCargoEmpresa As New HistoricoCargoEmpresa
            Dim resultadoOperacao As New ResultadoExecucao
            Dim DataTermino As Nullable(Of Date)

            DataTermino = Nothing

            ' The event's end date is passed on only when present. Nothing means the lookup below
            ' ignores the end date entirely.
            If Not evento.IsColumnNull("DataTermino_evtc") Then
                DataTermino = CType(evento.DataTermino_evtc, Date)
            End If

            infoHistorico = MontaInfoHistorico(infoCargoEmpresa, usuario, evento)

            ultimoHistorico = ConsultarUltimoHistoricoValidoPorData(infoCargoEmpresa.CodCargo_CarEmp, infoCargoEmpresa.CodEmp_CarEmp, evento.DataInicio_evtc, DataTermino)

            If Not IsNothing(ultimoHistorico) AndAlso
                    MetodosGerais.Dbl(ultimoHistorico.GetValueColumn("Num_HCarEmp")) > 0 Then
                infoHistorico.Num_HCarEmp = ultimoHistorico.Num_HCarEmp
            End If

            ' No user is passed, so UsrAlt_HCarEmp keeps what MontaInfoHistorico set from usuario.
            resultadoOperacao = GravarHistoricoCargo(infoHistorico)

            Return resultadoOperacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the non-excluded history entry matching the event's company, start date and optional
    ''' end date. It writes the exclusion event's number and action onto it and saves it, which
    ''' alters that row because its number comes from the database.
    ''' </summary>
    Public Function AjustarHistoricoFuncaoAposEventoExclusao(ByVal infoCargoEmpresa As CargoEmpresaInfo, ByVal usuario As String, ByVal evento As EventoConfirmadoInfo) As ResultadoExecucao
        Dim t = TransactionMgr.ThreadTransactionMgr()
        Try

            Dim infoHistorico As New HistoricoCargoEmpresaInfo
            Dim historicoCargoEmpresa As New HistoricoCargoEmpresa()
            Dim resultadoOperacao As New ResultadoExecucao
            Dim DataTermino As Nullable(Of Date)

            DataTermino = Nothing

            If Not evento.IsColumnNull("DataTermino_evtc") Then
                DataTermino = CType(evento.DataTermino_evtc, Date)
            End If

            ' The company comes from the event here, not from infoCargoEmpresa as in
            ' AlteracaoDeHistorico.
            infoHistorico = ConsultarUltimoHistoricoValidoPorData(infoCargoEmpresa.CodCargo_CarEmp, evento.CodEmp_evtc, evento.DataInicio_evtc, DataTermino)

            ' When nothing matches, no write happens and the fresh, untouched result object is
            ' returned.
            If Not IsNothing(infoHistorico) Then
                infoHistorico.CodEvento_HCarEmp = evento.NumSeq_evtc
                infoHistorico.Acao_HCarEmp = evento.AcaoEvento_evtc
                resultadoOperacao = GravarHistoricoCargo(infoHistorico)
            End If

            Return resultadoOperacao

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Maps the current CargoEmpresa row plus the event's action and number onto a new history
    ''' info. Num_HCarEmp is not set here.
    ''' </summary>
    Private Function MontaInfoHistorico(ByVal infoCargoEmpresa As CargoEmpresaInfo, ByVal usuario As String, ByVal evento As EventoConfirmadoInfo) As HistoricoCargoEmpresaInfo
        Try
            Dim infoHistorico As New HistoricoCargoEmpresaInfo
            With infoHistorico
                .CodCargo_HCarEmp = infoCargoEmpresa.CodCargo_CarEmp
                .CodEmp_HCarEmp = infoCargoEmpresa.CodEmp_CarEmp
                .DataAlt_HCarEmp = Now
                .Acao_HCarEmp = evento.AcaoEvento_evtc
                .CodEvento_HCarEmp = evento.NumSeq_evtc
                .DataInicio_HCarEmp = infoCargoEmpresa.DataInicio_CarEmp
                .AtInat_HCarEmp = infoCargoEmpresa.AtInat_CarEmp
                .CodCbo_HCarEmp = infoCargoEmpresa.CodCbo_CarEmp
                ' Attachments are never carried into history.
                .SetColumnNull(.ColumnNames.Anexos_HCarEmp)

                ' Optional columns are first nulled and then filled only when the source has a
                ' value, so a null source column stays null in history.
                .SetColumnNull(.ColumnNames.Descr_HCarEmp)
                If Not infoCargoEmpresa.IsColumnNull(infoCargoEmpresa.ColumnNames.Descr_CarEmp) Then
                    .Descr_HCarEmp = infoCargoEmpresa.Descr_CarEmp
                End If

                .SetColumnNull(.ColumnNames.DataTermino_HCarEmp)
                If Not infoCargoEmpresa.IsColumnNull(infoCargoEmpresa.ColumnNames.DataTermino_CarEmp) Then
                    .DataTermino_HCarEmp = infoCargoEmpresa.DataTermino_CarEmp
                End If

                ' A null or empty user leaves the audit user null.
                .SetColumnNull(.ColumnNames.UsrAlt_HCarEmp)
                If Not String.IsNullOrEmpty(usuario) Then
                    .UsrAlt_HCarEmp = usuario
                End If
            End With
            Return infoHistorico

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Compara a data de término do ultimo histórico com a data de inicio 
    ''' do novo histórico
    ''' </summary>	
    ''' <param name="infoHistoricoNovo">Objeto Cargo Historico a ser gravado.</param>
    ''' <returns>Boolean.</returns> 
    Private Function ValidaDataTerminoUltimoHistorico(ByVal codigoCargo As String,
                                                      ByVal codigoEmpresa As Integer,
                                                      ByVal infoHistoricoNovo As Repositorio.HistoricoCargoEmpresaInfo) _
                                                      As Boolean
        ' Looks at the most recent history entry by number. Only when that entry is still open
        ' (null end date) can the new entry be refused or the old one closed. With no entry, or a
        ' latest entry that has an end date, it returns True.
        Try
            Dim historicoCargoEmpresa As New HistoricoCargoEmpresa
            Dim historicoMontado As New HistoricoCargoEmpresaInfo
            Dim gerEmpresa As New GerEmpresas()

            historicoMontado = ConsultarUltimoHistoricoCargoEmpresa(codigoCargo, codigoEmpresa)

            If Not historicoMontado Is Nothing AndAlso
                    historicoMontado.IsColumnNull(historicoMontado.ColumnNames.DataTermino_HCarEmp) Then

                ' Same start date means the new entry duplicates the open one. If the new entry
                ' has an end date, that date is copied onto the open entry. Either way no new row
                ' is inserted.
                If historicoMontado.DataInicio_HCarEmp = infoHistoricoNovo.DataInicio_HCarEmp Then
                    If Not infoHistoricoNovo.IsColumnNull(infoHistoricoNovo.ColumnNames.DataTermino_HCarEmp) Then
                        historicoMontado.DataTermino_HCarEmp = infoHistoricoNovo.DataTermino_HCarEmp
                        GravarHistoricoCargo(historicoMontado)
                        Return False
                    Else
                        Return False
                    End If
                Else
                    ' A later start closes the open entry. For example, a new start on the first
                    ' of month M+3 sets the old end date to the first of month M+2, one month
                    ' earlier.
                    If infoHistoricoNovo.DataInicio_HCarEmp > historicoMontado.DataInicio_HCarEmp Then
                        ' Closing is allowed only when the new start is after the date that
                        ' GerEmpresas.RetornaMesFechado returns for the company. Otherwise the
                        ' insert is refused.
                        If infoHistoricoNovo.DataInicio_HCarEmp > gerEmpresa.RetornaMesFechado(codigoEmpresa) Then
                            historicoMontado.DataTermino_HCarEmp = DateAdd(DateInterval.Month, -1, infoHistoricoNovo.DataInicio_HCarEmp)
                            GravarHistoricoCargo(historicoMontado)
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        'A data é menor que a última inserida
                        Return True
                    End If
                End If

            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o último histórico de cargo empresa.
    ''' </summary>
    ''' <param name="codigoCargo">Código do cargo.</param>
    ''' <param name="codigoEmpresa">Código da empresa</param>.
    ''' <returns>Objeto HistoricoCargoEmpresaInfo.</returns>
    Public Function ConsultarUltimoHistoricoCargoEmpresa(ByVal codigoCargo As String,
                                                         ByVal codigoEmpresa As Integer) _
                                                         As HistoricoCargoEmpresaInfo
        ' Returns the highest-numbered history entry of the cargo in the company, whatever its
        ' action, or Nothing when there is none.
        Try
            Dim hisCargoEmpresa As New HistoricoCargoEmpresa
            Dim sql As New StringBuilder()

            sql.AppendLine("SELECT TOP 1 *")
            sql.AppendLine("FROM HistoricoCargoEmpresa")
            ' Single quotes are doubled so a quote inside the cargo code stays part of the string
            ' literal. The company is an Integer and is inlined without quotes.
            sql.AppendLine(String.Format("WHERE CodCargo_HCarEmp = '{0}'", Replace(codigoCargo, "'", "''")))
            sql.AppendLine(String.Format("AND CodEmp_HCarEmp = {0}", codigoEmpresa))
            sql.AppendLine("ORDER BY Num_HCarEmp DESC ")

            ' loadDefaultView runs the hand-built SQL instead of the query builder.
            hisCargoEmpresa.loadDefaultView(sql.ToString)

            If hisCargoEmpresa.RowCount > 0 Then
                Return hisCargoEmpresa.GetInfoData()
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o último histórico de cargo empresa não excluído com a data de início
    ''' inferior a data de inicio informada. 
    ''' </summary>
    ''' <param name="codigoCargo">Código do cargo</param>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <returns>Objeto HistoricoCargoEmpresaInfo</returns>
    Public Function ConsultarUltimoHistoricoValidoAnterior(ByVal codigoCargo As String,
                                                           ByVal codigoEmpresa As Integer,
                                                           ByVal dataInicio As Date) _
                                                           As HistoricoCargoEmpresaInfo
        ' Returns the highest-numbered entry whose start is strictly before dataInicio, leaving
        ' out rows with Acao_HCarEmp 3, or Nothing.
        Try
            Dim hisCargoEmpresa As New HistoricoCargoEmpresa
            Dim sql As New StringBuilder()

            With sql
                .AppendLine("SELECT TOP 1 *")
                .AppendLine("FROM HistoricoCargoEmpresa ")
                .AppendLine("WHERE Acao_HCarEmp <> 3")
                .AppendLine("AND CodEmp_HCarEmp = " & codigoEmpresa)
                .AppendLine(String.Format("AND CodCargo_HCarEmp = '{0}'", Replace(codigoCargo, "'", "''")))

                ' The date is written as month/day/year text inside quotes and compared as a date
                ' literal by the database.
                .AppendLine(String.Format("AND DataInicio_HCarEmp < '{0}'",
                                           Format(dataInicio, "MM/dd/yyyy")))
                .AppendLine("ORDER BY Num_HCarEmp DESC")
            End With

            hisCargoEmpresa.loadDefaultView(sql.ToString)

            If hisCargoEmpresa.RowCount > 0 Then
                Return hisCargoEmpresa.GetInfoData()
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o último histórico válido de HistoricoCargoEmpresa pela data de inicio e data 
    ''' de término, ambas como parâmetro sendo que a data de termino é opcional.
    ''' </summary>
    ''' <param name="codigoCargo">Código do Cargo.</param>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="dataInicio">Data de Inicio.</param>
    ''' <param name="dataTermino">Data de término.</param>
    Public Function ConsultarUltimoHistoricoValidoPorData(ByVal codigoCargo As String,
                                                          ByVal codigoEmpresa As Integer,
                                                          ByVal dataInicio As Date,
                                                          ByVal dataTermino As Nullable(Of Date)) _
                                                          As HistoricoCargoEmpresaInfo
        ' Matches the start date exactly and leaves out rows whose action is ExcluirEvento. The
        ' newest number wins when several rows match.
        Try
            Dim hisCargoEmpresa As New HistoricoCargoEmpresa
            With hisCargoEmpresa
                'Retorna somente o primeiro resultado
                .Query.Top = 1
                .Where.CodEmp_HCarEmp.Value = codigoEmpresa
                .Where.CodCargo_HCarEmp.Value = codigoCargo
                .Where.DataInicio_HCarEmp.Value = dataInicio
                .Where.Acao_HCarEmp.Operator = WhereParameter.Operand.NotEqual
                .Where.Acao_HCarEmp.Value = CInt(EnumeradorAcaoEvento.ExcluirEvento)

                ' With no dataTermino, the end date is not filtered at all, so rows with any end
                ' date, or none, still match.
                If Not IsNothing(dataTermino) Then
                    .Where.DataTermino_HCarEmp.Value = dataTermino
                End If

                .Query.AddOrderBy(HistoricoCargoEmpresa.ColumnNames.Num_HCarEmp, WhereParameter.Dir.DESC)

                .Query.Load()
            End With

            If hisCargoEmpresa.RowCount > 0 Then
                Return hisCargoEmpresa.GetInfoData()
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cosulta se o período de vigencia do funcionário para uma determinada competencia
    ''' para que a validação do eSocial possa ser feita.
    ''' </summary>
    ''' <param name="codigoCargo">Código do cargo.</param>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="dataInicio">Data de inicio.</param>
    Public Function ConsultaHistoricoNoPeriodo(ByVal codigoCargo As String,
                                               ByVal codigoEmpresa As Integer,
                                               ByVal dataInicio As Date) _
                                               As HistoricoFuncaoEmpresa
        ' Finds the history entry in force on dataInicio: started on or before it, and either
        ' ended on or after it or still open. Rows with Acao_HCarEmp 3 are left out, and the
        ' highest number wins.
        Try
            Dim historico As New HistoricoFuncaoEmpresa
            Dim sql As New StringBuilder

            With sql
                .AppendLine("SELECT TOP 1 *")
                .AppendLine("FROM HistoricoCargoEmpresa ")
                .AppendLine("WHERE Acao_HCarEmp <> 3")
                .AppendLine("AND CodEmp_HCarEmp = " & codigoEmpresa)
                .AppendLine(String.Format("AND CodCargo_HCarEmp = '{0}'", Replace(codigoCargo, "'", "''")))
                ' The opening parenthesis here is closed at the end of the next line, so both date
                ' conditions form one group.
                .AppendLine(String.Format("AND (DataInicio_HCarEmp <= '{0}'",
                                            Format(dataInicio, "MM/dd/yyyy")))
                .AppendLine(String.Format("AND (DataTermino_HCarEmp >= '{0}' OR DataTermino_HCarEmp IS NULL)",
                                            Format(dataInicio, "MM/dd/yyyy")) & ")")
                .AppendLine("ORDER BY Num_HCarEmp DESC")
            End With

            historico.loadDefaultView(sql.ToString)

            If historico.RowCount > 0 Then
                ' Returns the loaded object itself rather than an info copy, or Nothing when no
                ' row qualifies.
                Return historico
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Faz uma consulta da tabela de histórico de homologação p/ eSocial.
    ''' </summary>	
    ''' <returns>Objeto contendo o resultado da consulta.</returns>
    Public Function ConsultarHistoricoHomologacaoPorEmpresa(ByVal codigoEmpresa As Integer) As Repositorio.HistoricoCargoEmpresa
        ' Returns every history row of the company whose event, joined on company and event
        ' number, belongs to TipoAmbiente 2.
        Dim historicoCargo As New Repositorio.HistoricoCargoEmpresa()
        Try
            ' Used only as a holder for the TipoAmbiente_evtp where parameter that is applied to
            ' the joined view.
            Dim eventopendente As New Repositorio.EventoPendente()
            With historicoCargo
                'Antigo EventosEsocial
                .Joins.Add("VW_EventosESocial", Talledex.UAU.DAL.JoinParameter.enumJoinType.Inner)
                ' The join needs both columns, because event numbers are matched within the same
                ' company.
                .Joins("VW_EventosESocial").CodEmp_HCarEmp.JoinColumn = "CodEmp_evtp"
                .Joins("VW_EventosESocial").CodEvento_HCarEmp.JoinColumn = "NumSeq_evtp"

                .Where.CodEmp_HCarEmp.Value = codigoEmpresa
                'Tipo Ambiente 2 = homologação eSocial
                eventopendente.Where.TipoAmbiente_evtp.Value = 2

                ' Attaches the filter to the joined view, so it restricts VW_EventosESocial
                ' columns rather than HistoricoCargoEmpresa ones.
                .Query.AddWhereParemeter("VW_EventosESocial", eventopendente.Where.TipoAmbiente_evtp)

                .Query.Load()
            End With

            Return historicoCargo

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region " Métodos Públicos - Utilizados Manutenção de Cargos Duplicar "
    ''' <summary>
    ''' Adiciona empresa na lista para duplicar.
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo_Emp de Empresa</param>
    Public Sub AdicionaEmpresaNaLista(ByVal codigoEmpresa As Integer)
        Try
            Dim empresa As New Talledex.UAU.Repositorio.Empresas
            Dim gerEmpresa As New Talledex.UAU.Comp.GerEmpresas

            ' The list is created before the lookup, so after any call it is non-empty or empty
            ' but never Nothing, even when the company doesn't exist.
            If _listaEmpresas Is Nothing Then
                _listaEmpresas = New List(Of EmpresasInfo)
            End If
            empresa = gerEmpresa.ConsultarEmpresaChave(codigoEmpresa)
            ' Only companies found by key are added, and each is stored as an info copy for
            ' DuplicarCargos.
            If empresa.RowCount > 0 Then
                _listaEmpresas.Add(empresa.GetInfoData())
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Utilizado na Manutenção de Cargos.
    ''' Adiciona cargo na lista para Duplicar.
    ''' </summary>
    ''' <param name="CodigoCargo">Codigo_Cargo</param>
    Public Sub AdicionaCargosNaLista(ByVal CodigoCargo As String)
        Try
            Dim cargo As New Talledex.UAU.Repositorio.Cargos
            Dim cargoInfo As New CargosInfo
            ' Created before the lookup, so a failed lookup still leaves an empty list rather than
            ' Nothing.
            If _listaCargos Is Nothing Then
                _listaCargos = New List(Of CargosInfo)
            End If
            cargoInfo = cargo.ConsultarCargoPorChave(CodigoCargo)
            ' A cargo code that isn't found is skipped silently.
            If Not cargoInfo Is Nothing Then
                _listaCargos.Add(cargoInfo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Duplica os cargos para outras empresas.
    ''' </summary>
    ''' <param name="dataInicio">Data de inicio do cargo.</param>
    ''' <param name="dataTermino">Data de término do cargo</param>
    ''' <param name="usuario">Usuário</param>
    ''' <returns>Resultado da Execução do processo de duplicação.</returns>
    Public Function DuplicarCargos(ByVal dataInicio As String,
                                   ByVal dataTermino As String,
                                   ByVal usuario As String) As ResultadoExecucao

        ' Saves one CargoEmpresa link per listed company and listed cargo through
        ' GravarCargoEmpresa. For example, 2 companies and 3 cargos give 6 saves, each validated
        ' separately.
        Try
            Dim cargoEmpresa As New Talledex.UAU.Repositorio.CargoEmpresaInfo
            Dim resultado As New ResultadoExecucao
            Dim gerEmpresa As New Talledex.UAU.Comp.GerEmpresas

            ' Only a Nothing list is rejected. A list that exists but is empty passes, the loops
            ' then do nothing, and the result is success.
            If _listaCargos Is Nothing Then
                resultado.Sucesso = False
                resultado.Mensagem = "Não foram selecionadas cargos para duplicar."
                Return resultado
            End If
            If _listaEmpresas Is Nothing Then
                resultado.Sucesso = False
                resultado.Mensagem = "Não foram selecionadas empresas para duplicar os cargos."
                Return resultado
            End If
            ' Only an empty start string is rejected here. A non-empty text that is not a date
            ' makes CDate throw inside the loop.
            If dataInicio = "" Then
                resultado.Sucesso = False
                resultado.Mensagem = "O preenchimento do período de início é obrigatório."
                Return resultado
            End If

            resultado.Sucesso = True
            For Each empresa In _listaEmpresas
                For Each cargo In _listaCargos
                    ' One info object is reused for every pair, so each field is reassigned on
                    ' every iteration.
                    With cargoEmpresa
                        .CodCargo_CarEmp = cargo.Cod_cad
                        .CodEmp_CarEmp = empresa.Codigo_emp
                        .DataInicio_CarEmp = CDate(dataInicio)
                        .Descr_CarEmp = cargo.Descr_cad
                        .CodCbo_CarEmp = cargo.CodCbo_Cad
                        ' The end date is nulled before it is optionally set, so an empty
                        ' dataTermino always gives an open-ended link.
                        .SetColumnNull(CargoEmpresa.ColumnNames.DataTermino_CarEmp)
                        If Not String.IsNullOrEmpty(dataTermino) Then
                            .DataTermino_CarEmp = CDate(dataTermino)
                        End If
                        ' Every duplicated link is saved with AtInat_CarEmp 0 and no attachments.
                        .AtInat_CarEmp = 0
                        .SetColumnNull(CargoEmpresa.ColumnNames.Anexos_CarEmp)
                        .UsrAlt_CarEmp = usuario
                        .DataAlt_CarEmp = Date.Now
                    End With
                    ' Failures of every pair are gathered into resultado, so any failed pair
                    ' makes the whole run report failure with its messages.
                    Dim resultadoPar As ResultadoExecucao = Me.GravarCargoEmpresa(cargoEmpresa, usuario)
                    ' A failing pair doesn't stop the loop, and the remaining pairs are still
                    ' saved.
                    If Not resultadoPar.Sucesso Then
                        resultado.Sucesso = False
                        resultado.AddMensagem(resultadoPar.Mensagem)
                        ' For example, cargo ADM01 described as Analista failing for company 5
                        ' named Matriz adds "Erro ao duplicar o cargo ADM01 (Analista) para a
                        ' empresa 5 (Matriz).".
                        resultado.AddMensagem(String.Format("Erro ao duplicar o cargo {0} para a empresa {1}.", cargoEmpresa.CodCargo_CarEmp & " (" & cargoEmpresa.Descr_CarEmp & ")", CInt(cargoEmpresa.CodEmp_CarEmp) & " (" & empresa.Desc_emp & ")"))
                    End If
                Next
            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Compares six columns: cargo code, company, description, CBO, start date and end date. It
    ''' returns True at the first difference. AtInat and attachments are not compared, so changing
    ''' only those doesn't trigger the eSocial period check.
    ''' </summary>
    Private Function VerificarSeExisteAlteracaoDeCamposESocial(ByVal infoAtual As CargoEmpresaInfo,
                                                               ByVal infoBD As CargoEmpresaInfo) As Boolean
        Try
            With infoAtual

                ' And binds tighter than Or, so this is true exactly when one side is null and the
                ' other isn't.
                If .IsColumnNull(.ColumnNames.CodCargo_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.CodCargo_CarEmp) Or
                        Not .IsColumnNull(.ColumnNames.CodCargo_CarEmp) And
                     infoBD.IsColumnNull(infoBD.ColumnNames.CodCargo_CarEmp) Then
                    ' When both sides are non-null, AndAlso compares values only after both null
                    ' checks pass. For example, stored Analista against new Analista Sr returns
                    ' True, while two nulls fall through to the next column.
                    Return True
                ElseIf Not .IsColumnNull(.ColumnNames.CodCargo_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.CodCargo_CarEmp) AndAlso
                    .CodCargo_CarEmp <> infoBD.CodCargo_CarEmp Then
                    Return True
                End If

                If .IsColumnNull(.ColumnNames.CodEmp_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.CodEmp_CarEmp) Or
                        Not .IsColumnNull(.ColumnNames.CodEmp_CarEmp) And
                     infoBD.IsColumnNull(infoBD.ColumnNames.CodEmp_CarEmp) Then
                    Return True
                ElseIf Not .IsColumnNull(.ColumnNames.CodEmp_CarEmp) And
                    Not infoBD.IsColumnNull(infoBD.ColumnNames.CodEmp_CarEmp) AndAlso
                    .CodEmp_CarEmp <> infoBD.CodEmp_CarEmp Then
                    Return True
                End If

                If .IsColumnNull(.ColumnNames.Descr_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.Descr_CarEmp) Or
                        Not .IsColumnNull(.ColumnNames.Descr_CarEmp) And
                     infoBD.IsColumnNull(infoBD.ColumnNames.Descr_CarEmp) Then
                    Return True
                ElseIf Not .IsColumnNull(.ColumnNames.Descr_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.Descr_CarEmp) AndAlso
                    .Descr_CarEmp <> infoBD.Descr_CarEmp Then
                    Return True
                End If

                If .IsColumnNull(.ColumnNames.CodCbo_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.CodCbo_CarEmp) Or
                        Not .IsColumnNull(.ColumnNames.CodCbo_CarEmp) And
                     infoBD.IsColumnNull(infoBD.ColumnNames.CodCbo_CarEmp) Then
                    Return True
                ElseIf Not .IsColumnNull(.ColumnNames.CodCbo_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.CodCbo_CarEmp) AndAlso
                    .CodCbo_CarEmp <> infoBD.CodCbo_CarEmp Then
                    Return True
                End If

                If .IsColumnNull(.ColumnNames.DataInicio_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.DataInicio_CarEmp) Or
                        Not .IsColumnNull(.ColumnNames.DataInicio_CarEmp) And
                     infoBD.IsColumnNull(infoBD.ColumnNames.DataInicio_CarEmp) Then
                    Return True
                ElseIf Not .IsColumnNull(.ColumnNames.DataInicio_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.DataInicio_CarEmp) AndAlso
                    .DataInicio_CarEmp <> infoBD.DataInicio_CarEmp Then
                    Return True
                End If

                If .IsColumnNull(.ColumnNames.DataTermino_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.DataTermino_CarEmp) Or
                        Not .IsColumnNull(.ColumnNames.DataTermino_CarEmp) And
                     infoBD.IsColumnNull(infoBD.ColumnNames.DataTermino_CarEmp) Then
                    Return True
                ElseIf Not .IsColumnNull(.ColumnNames.DataTermino_CarEmp) And
                     Not infoBD.IsColumnNull(infoBD.ColumnNames.DataTermino_CarEmp) AndAlso
                    .DataTermino_CarEmp <> infoBD.DataTermino_CarEmp Then
                    Return True
                End If

            End With

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui os dados da tabela CargoEmpresa
    ''' </summary>	
    ''' <param name="empresa">Campo CodEmp_CarEmp da tabela CargoEmpresa.</param>
    ''' <param name="codigoCargo">Campo CodCargo_CarEmp da tabela CargoEmpresa.</param> 
    Public Function ExcluiCargoEmpresa(ByVal empresa As Integer,
                                       ByVal codigoCargo As String,
                                       ByVal usuario As String) _
                                       As ResultadoExecucao
        ' Deletion needs the exclusion permission on FLDADOSFUNCIONARIO and no history entries for
        ' the cargo in the company. Only then are attachments and the row removed.
        Try
            Dim resultado As New ResultadoExecucao
            Dim perm As New GerPermissoes()
            Dim validarPermissao As New Seguranca.ValidadePermissao()
            Dim infoHCEmp As New HistoricoCargoEmpresa

            resultado.Sucesso = True

            ' The permission check comes first, so a user without permission gets only the
            ' permission message and no history query runs.
            validarPermissao = perm.UsuarioPossuiPermissao(usuario, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Exclusao)

            If Not validarPermissao.TemPermissao Then
                resultado.Sucesso = False
                resultado.AddMensagem(validarPermissao.MensValidacao)
                Return resultado
            End If
            ' Any history entry, whatever its number or action, blocks the deletion.
            If Me.ConsultarHistoricoCargoEmpresa(empresa, codigoCargo).RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Existe histórico do cargo no eSocial. Não é possível excluir este evento!")
                Return resultado
            End If

            ExcluirCargoEmpresa(empresa, codigoCargo, usuario)

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui os dados da tabela CargoEmpresa
    ''' </summary>
    Public Sub ExcluirCargoEmpresa(ByVal empresa As Integer,
                                   ByVal codCargo As String,
                                   ByVal usuario As String)
        ' Performs no permission or history check itself. Those live in ExcluiCargoEmpresa, so
        ' direct callers skip them.
        Dim cargoEmp As New CargoEmpresa()
        Try
            Using cAnexo As New GerAnexo
                ' Attachments are found by a key built from cargo and company, for example
                ' CARGOEMPRESA ADM01-5, and are removed before the row itself.
                cAnexo.ExcluirAnexos("CARGOEMPRESA " & codCargo.ToString & "-" & empresa.ToString, 0, True, Nothing)
            End Using
            ' CShort narrows the company again, so a code outside the Short range throws here
            ' after the attachments were already removed.
            cargoEmp.Delete(codCargo, CShort(empresa))
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "IDisposable Support"

    ''' <summary>
    ''' Only records that the object was disposed. There is nothing else to release.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    ''' <summary>
    ''' Passes True to Dispose(Boolean), which just sets disposedValue.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

End Class
