' Looks up, saves, validates and deletes establishment records that belong either to a company
' alone or to a company plus one of its obras, and builds the SQL text used for eSocial queries
' and the S-1005 event. Saving goes through GravarEstabelecimeto. It inserts a new row, or it
' hands off to AlterarEstabelecimento, which reads the stored row before altering it so that
' GravarComentarioAlteracaoEstabelecimento can record an old-versus-new comment.
' ValidaDadosEstabelecimento collects every rule failure into one ResultadoExecucao, and
' ExclusaoEstabelecimento deletes only after ValidaExclusaoEstabelecimento succeeds. The only
' instance state is the lazily built CamposESocial list and the dispose flag.
Imports System.Text
Imports System.ComponentModel

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.GerObras
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Comp.Seguranca

''' <summary>
''' ComClass exposes the public members to COM callers, so changing a public signature also changes
''' what those callers see.
''' </summary>
<ComClass()>
Public Class GerEstabelecimentosEmpresa

    Implements System.IDisposable

    ''' <summary>
    ''' Joins a company code and an obra code into one key, for example company 12 and obra "A01"
    ''' become "12|A01". It also separates the column texts handed to DevolveMensagensEmColunas.
    ''' </summary>
    Protected Const Separador As String = "|"

    ''' <summary>
    ''' Backing field for CamposESocial. It stays Nothing until that property is first read.
    ''' </summary>
    Private _CamposESocial As System.Collections.Generic.List(Of String)

    ''' <summary>
    ''' Set by Dispose(Boolean). Nothing else in the class reads it apart from that method's own
    ''' check.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Retorna o nome Enumerador da Coluna Tratado na View pela "Regra de Negócio" IDS 9709
    ''' </summary>
    Public Enum ETipoCAEPF
        ''' <summary>
        ''' The numeric values 1 to 3 are the stored codes, and each Description holds the display
        ''' text. RetornarNomeEnumColuna maps the TipoCaepf_Est column to this enum by name.
        ''' </summary>
        <Description("Contribuinte individual")>
        ContribuinteIndividual = 1

        <Description("Produtor rural")>
        ProdutorRural = 2

        <Description("Segurado especial")>
        SeguradoEspecial = 3
    End Enum


    ''' <summary>
    ''' Inscription types for eSocial. IsObraCNO compares the view's tpInsc column with 4, which is
    ''' the CNO member here.
    ''' </summary>
    Public Enum ETipoInscricaoESocial
        <Description("CNPJ")>
        CNPJ = 1

        <Description("CPF")>
        CPF = 2

        <Description("CAEPF")>
        CAEPF = 3

        <Description("CNO")>
        CNO = 4

        <Description("CGC")>
        CGC = 5

        <Description("CEI")>
        CEI = 6
    End Enum
    ''' <summary>
    ''' RetornarNomeEnumColuna maps the IndSubstPatrObra_Est column to this enum by name.
    ''' </summary>
    Public Enum ETipoSubstituicaoPatronal
        <Description("Contribuição patronal substituída")>
        Substituida = 1

        <Description("Contribuição patronal não substituída")>
        NaoSubstituida = 2
    End Enum
    ''' <summary>
    ''' Define no save se uma obra NÃO é/foi mudada, se foi mudada para ser departamento ou se foi mudada para ser propria
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum MudancaObra
        ''' <summary>
        ''' The values 0, 1 and 2 have the same numbers as the mudanca codes that
        ''' ValidaEmpresaOuObraNoEstabelecimento tests. There, 0 uses the obra's stored department
        ''' flag and 1 forces it to True.
        ''' </summary>
        SemMudanca = 0
        MudandoParaDepartamento = 1
        MudandoParaPropria = 2
    End Enum
    ''' <summary>
    ''' Returns the enum type name, as text, for the two columns that are shown through an enum. For
    ''' example, "TipoCaepf_Est" gives "ETipoCAEPF". Any other column gives an empty string, so
    ''' callers can tell that no enum applies.
    ''' </summary>
    Public Function RetornarNomeEnumColuna(ByVal nomeColuna As String) As Object
        Dim toReturn As Object

        Select Case nomeColuna
            Case "TipoCaepf_Est"
                toReturn = "ETipoCAEPF"
            Case "IndSubstPatrObra_Est"
                toReturn = "ETipoSubstituicaoPatronal"
            Case Else : toReturn = String.Empty

        End Select
        Return toReturn
    End Function

    ''' <summary>
    ''' Retorna as Aliquotas Aceitas sem Processo Judicial
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AliquotasRATValidasSemProcesso() As Double()
        ' RAT rates that need no judicial process. ValidaDadosEstabelecimento rejects any other
        ' AliqGilRat_Est unless NumProcRat_Est is filled, and lists these values in its message. A
        ' new array is built on every call.
        Return {1.0, 2.0, 3.0}

    End Function
    ''' <summary>
    ''' Fields whose change counts as an eSocial change. VerificarSeExisteAlteracaoDeCamposESocial
    ''' passes them as the comparison list. The list is built once per instance on first read and is
    ''' then shared by later calls.
    ''' </summary>
    Friend ReadOnly Property CamposESocial As System.Collections.Generic.List(Of String)
        Get
            If IsNothing(_CamposESocial) Then
                _CamposESocial = New System.Collections.Generic.List(Of String)(New String() {"Num_Est",
                    "CodEmp_Est", "CodObr_Est", "DataInicio_Est", "DataTermino_Est", "CodAtvEco_Est",
                    "AliqGilRat_Est", "Fap_Est", "TipoCaepf_Est", "IndSubstPatrObra_Est",
                    "NumProcFap_Est", "NumProcRat_Est", "NumProcAprendiz_Est", "NumProcPCD_Est", "EnviaFAPeSocial_Est"})
            End If

            Return _CamposESocial
        End Get
    End Property

#Region "Consultas"

    ''' <summary>
    ''' Loads the company-level establishment. The value returned by ConsultarPorEmpresa replaces
    ''' the object created on the line before.
    ''' </summary>
    Public Function ConsultarEstabelecimentoEmpresa(ByVal codigoEmpresa As Integer) As Estabelecimento
        Dim oEstabelecimentos As Estabelecimento = New Estabelecimento()
        oEstabelecimentos = oEstabelecimentos.ConsultarPorEmpresa(codigoEmpresa, True)
        Return oEstabelecimentos

    End Function

    ''' <summary>
    ''' Looks up the establishment for one obra of a company. The obra code is passed through
    ''' unchanged.
    ''' </summary>
    Public Function ConsultarEstabelecimentoPorEmpresaObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String) As Estabelecimento
        Return New Estabelecimento().ConsultarPorObra(codigoEmpresa, codigoObra)
    End Function

    ''' <summary>
    ''' Prefers an obra-level establishment and falls back to the company-level one. For example,
    ''' company 5 with obra "X" and no row for that obra returns company 5's record.
    ''' </summary>
    Public Function ConsultarEstabelecimentoPorEmpresaOuObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String) As Estabelecimento

        Dim oEstabelecimentos As Estabelecimento = New Estabelecimento()
        ' The same instance is returned in both branches, so the caller receives whatever that
        ' object holds after its last load.
        If oEstabelecimentos.ConsultarPorObra(codigoEmpresa, codigoObra).RowCount > 0 Then
            Return oEstabelecimentos
        End If
        oEstabelecimentos.ConsultarPorEmpresa(codigoEmpresa, True)
        Return oEstabelecimentos

    End Function

    ''' <summary>
    ''' Loads one establishment by its Num_Est key. Callers check RowCount before using the row.
    ''' </summary>
    Public Function ConsultarEstabelecimentoPorChave(ByVal numeroEstabelecimento As Integer) As Estabelecimento

        Dim oEstabelecimentos As Estabelecimento = New Estabelecimento()
        oEstabelecimentos.LoadByPrimaryKey(numeroEstabelecimento)
        Return oEstabelecimentos

    End Function

    ''' <summary>
    ''' Consulta todas as empresas e obras que possuam a mesma raiz da empresa de lotação do funcionário, e que tenham estabelecimento. 
    ''' </summary>
    ''' <param name="NumCAPRH"></param>
    ''' <param name="DataReferencia"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarEmpresasEObrasComMesmaRAIZDaEmpresaLotacaoDoFuncionarioQueTenhamEstabelecimento(NumCAPRH As Integer, DataReferencia As String) As String

        ' Fills the {0} and {1} placeholders of the shared template with the employee number and
        ' the first day of DataReferencia's month in database format. Any day inside a month
        ' resolves to that month's first day. The result has no WHERE clause, so callers append
        ' one.
        Dim strConsultaEmpresas As StringBuilder = New StringBuilder

        ' AppendFormat treats every brace as a placeholder, so the template must keep its only
        ' braces as {0} and {1}.
        strConsultaEmpresas.AppendFormat(ConsultarEmpresasEObrasComMesmaRAIZDaEmpresaQueTenhamEstabelecimento(True), NumCAPRH,
                                        MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(DataReferencia)), False))

        Return strConsultaEmpresas.ToString()

    End Function
    ''' <summary>
    ''' Função que verifica o funcionário dado se existe Estabelecimento para determinada empresa e/ou obra.
    ''' </summary>
    ''' <param name="empresa">código da empresa de pesquisa</param>
    ''' <param name="obra">código da obra de pesquisa</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValidarEstabelecimentoFuncionarioNoTempo(numCapRH As Integer, dataReferencia As Date, empresa As Short, Optional obra As String = "") As Boolean
        ' Returns True when at least one company or obra that shares the CNPJ root of the
        ' employee's company for that month has an establishment matching the filter.
        Dim consulta As StringBuilder = New StringBuilder
        ' Doubles single quotes so the obra code can sit inside a SQL string literal. For example,
        ' O'1 becomes O''1.
        Dim obraSql As String = Replace(obra, "'", "''")

        consulta.Append(ConsultarEmpresasEObrasComMesmaRAIZDaEmpresaLotacaoDoFuncionarioQueTenhamEstabelecimento(numCapRH, dataReferencia))

        ' Three filters are possible: company and obra together, company alone when no obra is
        ' given, or obra alone when empresa is not positive. For example, empresa 3 with obra "A1"
        ' adds "WHERE codigo_emp = 3 AND cod_obr = 'A1'".
        If empresa > 0 AndAlso Not String.IsNullOrEmpty(obra) Then
            consulta.AppendLine($"WHERE codigo_emp = {empresa} AND cod_obr = '{obraSql}'")
        ElseIf empresa > 0 Then
            consulta.AppendLine($"WHERE codigo_emp = {empresa} ")
        Else
            consulta.AppendLine($"WHERE cod_obr = '{obraSql}'")
        End If
        ' The Empresas repository only runs the raw SQL. The answer depends on the row count
        ' alone, and Using disposes the repository afterwards.
        Using repository As Empresas = New Empresas
            repository.LoadFromSqlRepository(consulta.ToString())
            Return repository.RowCount > 0
        End Using

    End Function

    ''' <summary>
    ''' Consulta todas as empresas e obras que possuam a mesma raiz da empresa 
    ''' e verifica se é estabelecimento.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Símbolos para serem substituídos no string.                                      
    ''' {0} - Número da empresa de lotação do funcionário 
    ''' {1} - Data de referência da folha de pagamento</remarks>
    Public Function ConsultarEmpresasEObrasComMesmaRAIZDaEmpresaQueTenhamEstabelecimento(adicionarInnerParaBuscarPorFuncionarioNoTempo As Boolean) As String
        ' Builds a query over vwInfoEstabelecimentoObra joined to companies, with one output row
        ' per establishment location. When the flag is True, companies are narrowed to those
        ' sharing a CNPJ root with the employee's payroll company, and the text then contains {0}
        ' and {1} for the caller to fill. When the flag is False, the text has no placeholders and
        ' covers every company with an establishment.
        Dim consulta As StringBuilder = New StringBuilder

        With consulta
            .AppendLine("SELECT EmpresasRAIZ.codigo_emp, EmpresasRAIZ.CEP_emp,")
            .AppendLine("       Obras.descr_obr, Obras.cod_obr,")
            .AppendLine("       CASE")
            .AppendLine("           WHEN Obras.Cod_obr IS NULL")
            .AppendLine("            THEN EmpresasRAIZ.Desc_emp")
            .AppendLine("            ELSE Obras.descr_obr")
            .AppendLine("        END AS DescricaoLocal ")
            .AppendLine("      FROM vwInfoEstabelecimentoObra")
            .AppendLine("  INNER JOIN (")
            .AppendLine("    SELECT Empresas.codigo_emp, Empresas.Desc_emp, Empresas.CEP_emp FROM Empresas")
            ' This inner join is the only place that needs the employee number and the payroll
            ' date. It is added only when the flag is set.
            If adicionarInnerParaBuscarPorFuncionarioNoTempo Then
                .AppendLine("    INNER JOIN (")
                .AppendLine("      SELECT CapRhEmpresa.*, Empresas.CGC_emp FROM CapRhEmpresa ")
                .AppendLine("          INNER JOIN Empresas ON ")
                .AppendLine("                CapRhEmpresa.Empresa_CapEmp = Empresas.codigo_emp")
                .AppendLine("           WHERE   CapRhEmpresa.NumCapRh_CapEmp = {0}")
                .AppendLine("             AND   CapRhEmpresa.DataFolha_CapEmp = {1}")
                .AppendLine("                      ) AS EmpFunc")
                ' Matching the first eight characters of CGC_emp compares the CNPJ root, so all
                ' branches of the same legal entity are kept.
                .AppendLine("                    ON SUBSTRING(EmpFunc.CGC_emp,1,8) = SUBSTRING(Empresas.CGC_emp,1,8)")
            End If

            .AppendLine("          )AS EmpresasRAIZ")
            .AppendLine("        ON vwInfoEstabelecimentoObra.Empresa = EmpresasRAIZ.codigo_emp")
            ' The LEFT JOIN keeps company-level establishments, whose Obra is NULL. For those rows
            ' the CASE above falls back to the company description as DescricaoLocal.
            .AppendLine("  LEFT JOIN Obras    ON vwInfoEstabelecimentoObra.Empresa = Obras.Empresa_obr")
            .AppendLine("       AND vwInfoEstabelecimentoObra.Obra    = Obras.cod_obr")
        End With

        Return consulta.ToString()
    End Function

#End Region
    ''' <summary>
    ''' Rotina que monta a consulta SQL para retornar a descrição 
    ''' da atividade econômica.
    ''' </summary>
    ''' <returns>retorna a string da query</returns>
    Public Function MontaConsultaAtividadeEconomica() As String

        ' Fixed query listing economic activities ordered by code. It takes no parameters.
        Dim strSQL As StringBuilder = New StringBuilder()

        Try
            With strSQL
                .AppendLine("SELECT Codigo_aec")
                .AppendLine("       ,Descricao_aec")
                .AppendLine("       FROM AtividadeEconomica")
                .AppendLine("ORDER BY Codigo_aec")

            End With

            Return strSQL.ToString()

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Grava o Estabelecimento
    ''' </summary>
    ''' <param name="info"></param>
    ''' <remarks></remarks>
    Public Sub GravarEstabelecimeto(ByRef info As Talledex.UAU.Repositorio.EstabelecimentoInfo)

        ' Saves an establishment by inserting it or updating it. The lookup is by company alone
        ' when CodObr_Est is empty, and by company and obra otherwise, so each key can hold at
        ' most one row through this path. Because info is ByRef, the caller sees the stamped user,
        ' the stamped time and, on update, the existing Num_Est.
        Try

            Dim oEstabelecimentos As Estabelecimento

            If String.IsNullOrEmpty(info.CodObr_Est) Then
                oEstabelecimentos = Me.ConsultarEstabelecimentoEmpresa(info.CodEmp_Est)
            Else
                oEstabelecimentos = Me.ConsultarEstabelecimentoPorEmpresaObra(info.CodEmp_Est, info.CodObr_Est)
            End If

            ' The user and time are stamped before the branch, so both insert and update record
            ' them.
            info.UsrAlt_Est = Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
            info.DataAlt_Est = Date.Now

            If oEstabelecimentos.RowCount = 0 Then
                oEstabelecimentos.Insert(info)
            Else
                ' Copying the existing key makes the update target the stored row. It also lets
                ' AlterarEstabelecimento reload the previous version by that key.
                info.Num_Est = oEstabelecimentos.Num_Est
                Me.AlterarEstabelecimento(info)
            End If


        Catch ex As Exception
            Throw ex
        End Try


    End Sub
    ''' <summary>
    ''' Realiza a exclusão do estabelecimento
    ''' </summary>
    ''' <param name="numeroEstabelecimento">chave do estabelecimento</param>
    ''' <remarks></remarks>
    Public Function ExclusaoEstabelecimento(ByVal numeroEstabelecimento As Integer, Optional eSocial As Boolean = False) As ResultadoExecucao
        ' Loads the row by key, runs the deletion rules and deletes only on success. The
        ' validation result is returned in either case, so callers read Sucesso and Mensagem to
        ' learn why nothing was deleted.
        Try

            Dim result As ResultadoExecucao = New ResultadoExecucao()
            Dim oEstabelecimentos As Estabelecimento = Me.ConsultarEstabelecimentoPorChave(numeroEstabelecimento)
            Dim infoEstab As EstabelecimentoInfo = oEstabelecimentos.GetInfoData()

            ' ValidaExclusaoEstabelecimento checks permission against UsrAlt_Est, so it must hold
            ' the current user before validation runs.
            infoEstab.UsrAlt_Est = Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU

            Dim resultadoValidacao As ResultadoExecucao = Me.ValidaExclusaoEstabelecimento(infoEstab, eSocial)

            If resultadoValidacao.Sucesso Then
                oEstabelecimentos.Delete(infoEstab)
            End If

            Return resultadoValidacao

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Efetua a alteração do estabelecimento
    ''' </summary>
    ''' <param name="infoEstabelecimento"></param>
    ''' <remarks></remarks>
    Private Sub AlterarEstabelecimento(ByVal infoEstabelecimento As EstabelecimentoInfo)

        ' Reads the stored row before Alter runs. Reading it afterwards would make the old and new
        ' values equal, and then no change comment would be written.
        Dim infoReal As EstabelecimentoInfo = New EstabelecimentoInfo()

        Try
            infoReal = Me.ConsultarEstabelecimentoPorChave(infoEstabelecimento.Num_Est).GetInfoData()
            Using oestabeleci As Estabelecimento = New Estabelecimento()
                oestabeleci.Alter(infoEstabelecimento)
            End Using

            GravarComentarioAlteracaoEstabelecimento(infoEstabelecimento, infoReal)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#Region "Validação"

    ''' <summary>
    ''' Returns an empty string when the check passes or when the obra does not exist. Otherwise it
    ''' returns a message naming empresaObraDe. A mudanca of 0 takes the obra's stored
    ''' ObraTipoDepart_Obr flag, and any other value sets the flag to (mudanca = 1).
    ''' </summary>
    Public Function ValidaEmpresaOuObraNoEstabelecimento(empresa As Integer, obra As String, empresaObraDe As String, Optional mudanca As Byte = 0) As String

        Dim oGerObras As GerObras = New GerObras()
        Try

            Dim obraRH As Obras = oGerObras.ConsultarObras(empresa, obra)

            If (obraRH.RowCount = 0) Then Return String.Empty

            Dim isobra As Boolean = If(mudanca = 0, obraRH.ObraTipoDepart_Obr, mudanca = 1)

            ' When the flag is True, the lookup uses an empty obra code and so finds the
            ' company-level establishment. Otherwise it uses the obra's own establishment.
            Dim estabelecimento As Estabelecimento = Me.ConsultarEstabelecimentoPorEmpresaObra(empresa, If(isobra, String.Empty, obra))

            If (estabelecimento.RowCount = 0) Then
                Return String.Format("É necessário que a {0} de {1} possua um estabelecimento cadastrado{2}!", If(isobra, "obra", "empresa"), empresaObraDe, String.Empty)
            End If

            ' Reloads the found row by its primary key before its start date is read.
            estabelecimento = Me.ConsultarEstabelecimentoPorChave(estabelecimento.Num_Est)

            ' A NULL start date or Date.MinValue both count as not started. In that case the
            ' message gains " e iniciado".
            If estabelecimento.IsColumnNull("DataInicio_Est") OrElse (estabelecimento.GetColumn("DataInicio_Est") = Date.MinValue) Then
                Return String.Format("É necessário que a {0} de {1} possua um estabelecimento cadastrado{2}!", If(isobra, "obra", "empresa"), empresaObraDe, " e iniciado")
            Else
                Return String.Empty
            End If

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Verifica se existe uma obra pertença à empresa que esteja com funcionário lotado sem ter estabelecimento vinculado ao CEI da obra.
    ''' </summary>
    ''' <param name="codEmpresa">Código da Empresa</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValideEstabelecimentoDasObrasDaEmpresa(ByVal codEmpresa As Integer) As ResultadoExecucao
        ' Runs ValidaEmpresaOuObraNoEstabelecimento with mudanca 0 for every obra of the company
        ' that has employees. It gathers the failing obras into a table under a header and fails
        ' with that text. It succeeds when no obra has employees or when every obra passes.
        Try
            Dim obras As Obras = New Obras
            Dim mensagens As StringBuilder = New StringBuilder
            Dim mensagem As StringBuilder = New StringBuilder
            Dim CalculoFolha As GerCalculoFolha = New GerCalculoFolha
            Dim resultadoValidacao As ResultadoExecucao = New ResultadoExecucao With {.Sucesso = True}

            Using componente As GerObras = New GerObras
                obras = componente.ConsultarObrasComFuncionarios(codEmpresa.ToString())
            End Using

            If obras.RowCount = 0 Then
                Return resultadoValidacao
            End If

            While Not obras.DefaultView.EOF

                Dim mensagemEstabelecimento As String = Me.ValidaEmpresaOuObraNoEstabelecimento(codEmpresa, obras.Cod_obr, String.Empty)
                If Not String.IsNullOrEmpty(mensagemEstabelecimento.Trim()) Then
                    ' Uses the same column widths "8;20" and the same total of 190 as the header
                    ' row below, so the code and description columns line up.
                    mensagens.Append(CalculoFolha.DevolveMensagensEmColunas($"{obras.Cod_obr}{Separador}{obras.Descr_obr}", "8;20", 190))
                End If
                obras.MoveNext()
            End While

            ' Empty accumulated text means every obra passed.
            If String.IsNullOrEmpty(mensagens.ToString()) Then
                Return resultadoValidacao
            End If

            With mensagem
                .AppendLine("As seguintes obras da empresa possuem funcionários mas estão sem estabelecimento vinculado: ")
                .AppendLine(String.Empty)
                .Append(CalculoFolha.DevolveMensagensEmColunas($"Código{Separador}Descrição", "8;20", 190))
                .Append(mensagens.ToString())
                .AppendLine($"{vbNewLine}Para as obras do tipo 'Departamento', a empresa deve ter estabelecimento cadastrado e iniciado, e para as obras que não são 'Departamento', é necessário ter estabelecimento cadastrado e iniciado na obra.")
            End With

            resultadoValidacao.Sucesso = False
            resultadoValidacao.Mensagem = mensagem.ToString()

            Return resultadoValidacao
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Regras de negócio para validação dos dados de um objeto estabelecimento
    ''' </summary>
    ''' <param name="info">objeto a ser validado</param>
    ''' <returns>resultado da execução</returns>
    ''' <remarks></remarks>
    Public Function ValidaDadosEstabelecimento(ByRef info As EstabelecimentoInfo) As ResultadoExecucao

        Try

            ' Collects every broken rule as a separate message instead of stopping at the first
            ' one. Sucesso is derived only at the end from the message count. Because info is
            ' ByRef, the caller keeps the same object.
            Dim retorno As ResultadoExecucao = New ResultadoExecucao()
            Dim empresa As EmpRH = New EmpRH()
            Dim infobd As EstabelecimentoInfo = New EstabelecimentoInfo()
            Dim resultado As ResultadoExecucao = New ResultadoExecucao()
            Dim DtoDatas As DTOValidacaoTabelasESocial = New DTOValidacaoTabelasESocial()
            Dim chave As String

            Dim geraProcessoESocial As GerProcessoESocial = New GerProcessoESocial

            empresa.LoadByPrimaryKey(info.CodEmp_Est)

            If empresa.RowCount = 0 Then
                retorno.AddMensagem("- Há campos não informados no cadastro da empresa que são obrigatórios. Verifique!")
            End If

            ' For a new record, where Num_Est is not positive, infobd stays a blank info. It then
            ' serves as the baseline for the change and start-date checks below.
            infobd = New EstabelecimentoInfo()

            If info.Num_Est > 0 Then
                infobd = Me.ConsultarEstabelecimentoPorChave(info.Num_Est).GetInfoData()
            End If

            With info
                ' The validity-period checks run only when a start date is given.
                If Not .IsColumnNull(.ColumnNames().DataInicio_Est) Then
                    If Not .IsColumnNull(.ColumnNames().DataInicio_Est) Then
                        DtoDatas.DataInicio = .DataInicio_Est
                    End If
                    If Not .IsColumnNull(.ColumnNames().DataTermino_Est) Then
                        DtoDatas.DataFim = .DataTermino_Est
                    End If
                    DtoDatas.Empresa = .CodEmp_Est
                    ' The S-1005 validity period is checked only when an eSocial field differs
                    ' from the stored row. The check is keyed by "empresa" or "empresa|obra".
                    If Me.VerificarSeExisteAlteracaoDeCamposESocial(info, infobd) Then
                        chave = RetornaChaveRegistro(info.CodEmp_Est, info.CodObr_Est)
                        ' When exactly one of the stored and new records has an end date, and the
                        ' start date is unchanged, the period checked starts at the new end date.
                        ' For example, a stored start S with no end, edited to start S and end E,
                        ' is checked from E.
                        If (infobd.IsColumnNull(infobd.ColumnNames().DataTermino_Est) AndAlso Not info.IsColumnNull(info.ColumnNames().DataTermino_Est)) OrElse (Not infobd.IsColumnNull(infobd.ColumnNames().DataTermino_Est) AndAlso info.IsColumnNull(info.ColumnNames().DataTermino_Est)) Then
                            If infobd.DataInicio_Est.Equals(info.DataInicio_Est) Then
                                DtoDatas.DataInicio = DtoDatas.DataFim
                            End If
                        End If
                        resultado = New GerESocialEventos().PeriodoValidade(DtoDatas, chave, Repositorio.TipoEvento.EnumeradorEventosEsocial.S1005.Codigo)

                        If Not resultado.Sucesso Then
                            retorno.AddMensagem($"- {resultado.Mensagem}")
                        End If
                    End If
                    'Se já há data de inicio, faz essa verificação:
                    If Not infobd.IsColumnNull(infobd.ColumnNames().DataInicio_Est) AndAlso
                            infobd.DataInicio_Est <> Nothing AndAlso
                           (CDate(infobd.DataInicio_Est) <> .DataInicio_Est _
                            And Not info.IsColumnNull(.ColumnNames().DataTermino_Est)) Then
                        ' Once a record has a stored start date, the start may change only if the
                        ' new data carries no end date.
                        retorno.AddMensagem("- Para alterar a data de início é necessário excluir a data de término.")
                    End If
                End If

                ' A rate outside 1, 2 or 3 is accepted only with a RAT process number. For
                ' example, 2.5 with no NumProcRat_Est adds this message.
                If Not .IsColumnNull(.ColumnNames().AliqGilRat_Est) _
                                        AndAlso Not AliquotasRATValidasSemProcesso.Contains(.AliqGilRat_Est) _
                                        AndAlso .IsColumnNull(.ColumnNames().NumProcRat_Est) Then

                    ' The valid rates are listed with "," between them and "ou" before the last
                    ' one.
                    retorno.AddMensagem("- O campo RAT/SAT deve ser igual a  " & MensagemUtil.RetornarItensVetorSeparador(AliquotasRATValidasSemProcesso, ",", "ou") _
                                        & " ou se a alíquota informada for diferente da definida na legislação vigente para o CNAE informado, número do processo deverá ser informado.")
                End If

                If Not .IsColumnNull(.ColumnNames().Fap_Est) Then
                    ' FAP must lie between 0.5 and 2, inclusive, unless a FAP process number is
                    ' present. For example, 0.4 with no process adds the three message lines.
                    If (.Fap_Est < 0.5 Or .Fap_Est > 2) AndAlso .IsColumnNull(.ColumnNames().NumProcFap_Est) Then
                        retorno.AddMensagem("- O FAP informado deve corresponder aquele definido pelo órgão governamental competente para o estabelecimento. ")
                        retorno.AddMensagem("    Deve ser um número maior ou igual a 0,5000 e menor ou igual a 2,0000. ")
                        retorno.AddMensagem("    A divergência só é permitida se houver processo informado. ")
                    End If
                End If

                ' An apprentice or PCD process number must exist in the eSocial process records,
                ' as checked by GerProcessoESocial.
                If Not .IsColumnNull(.ColumnNames().NumProcAprendiz_Est) AndAlso Not geraProcessoESocial.VerificaSeProcessoExistePorNumProcesso(.NumProcAprendiz_Est) Then
                    retorno.AddMensagem("- O número do processo do menor aprendiz é inválido!")
                End If

                If Not .IsColumnNull(.ColumnNames().NumProcPCD_Est) AndAlso Not geraProcessoESocial.VerificaSeProcessoExistePorNumProcesso(.NumProcPCD_Est) Then
                    retorno.AddMensagem("- O número do processo do PCD é inválido!")
                End If

                ' The CEI or CNPJ uniqueness check adds its messages to the same result.
                resultado = ValidarSeEmpresaOuObraPodemSerVinculadosAoEstabelecimento(info)
                If Not resultado.Sucesso Then
                    retorno.AddMensagem(resultado.Mensagem)
                End If

            End With

            ' Sucesso is True only when no rule above added a message.
            retorno.Sucesso = retorno.QuantidadeMensagens = 0

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Obra branch: a CNO in CEI_obr is required, and every obra returned for the same CEI and CNPJ
    ''' root that already has an establishment adds a failure. Company branch: every company
    ''' returned by ConsultaEmpresaPorCNPJ that already has a company-level establishment adds a
    ''' failure.
    ''' </summary>
    Private Function ValidarSeEmpresaOuObraPodemSerVinculadosAoEstabelecimento(infoEstabelecimento As EstabelecimentoInfo) As ResultadoExecucao

        Dim oGerObras As GerObras = New GerObras
        Dim oGerEmpresas As GerEmpresas = New GerEmpresas()
        Dim oObras As Obras = New Obras()
        Dim oEstabelecimentos As Estabelecimento = New Estabelecimento()
        Dim retorno As ResultadoExecucao = New ResultadoExecucao With {.Sucesso = True}
        Dim rst As UAUADODB.Recordset

        With infoEstabelecimento
            'Validação na obra
            If Not .IsColumnNull(.ColumnNames().CodObr_Est) Then
                oObras = oGerObras.ConsultarObraChave(.CodEmp_Est, .CodObr_Est)

                ' An empty CEI_obr marks the result as failed, but the lookup by CEI below still
                ' runs.
                If String.IsNullOrEmpty(oObras.CEI_obr) Then
                    retorno.Sucesso = False
                    retorno.AddMensagem("- Para vincular estabelecimento na obra, é necessário informar o CNO da obra. ")
                End If

                rst = oGerObras.ConsultaObrasPorCEIeRaizCNPJ(oObras.CEI_obr, .CodEmp_Est)

                ' With one matching obra or none, the loop is skipped and the result so far is
                ' returned.
                If rst.RecordCount <= 1 Then Return retorno

                While Not rst.EOF
                    Dim oEstabelecimentoObraValido As Estabelecimento = Me.ConsultarEstabelecimentoPorEmpresaObra(CInt(rst.Fields("Empresa_obr").Value), CStr(rst.Fields("cod_obr").Value))
                    If oEstabelecimentoObraValido.RowCount > 0 Then
                        retorno.Sucesso = False
                        retorno.AddMensagem($"- Identificador CEI usado na empresa {rst.Fields("Empresa_obr").Value} e obra {rst.Fields("cod_obr").Value}, já com estabelecimento vinculado.")
                    End If
                    rst.MoveNext()
                End While
            Else
                'Validação na empresa
                rst = oGerEmpresas.ConsultaEmpresaPorCNPJ(.CodEmp_Est)

                ' When no company matches the CNPJ, the result is returned with Sucesso still
                ' True.
                If rst.RecordCount = 0 Then Return retorno

                While Not rst.EOF
                    Dim oEstabelecimentoEmpresaValido As Estabelecimento = Me.ConsultarEstabelecimentoPorEmpresaObra(CInt(rst.Fields("Codigo_emp").Value), "")
                    If oEstabelecimentoEmpresaValido.RowCount > 0 Then
                        retorno.Sucesso = False
                        retorno.AddMensagem($"- Já existe estabelecimento vinculado na empresa {rst.Fields("Codigo_emp").Value}, para este CNPJ.")
                    End If
                    rst.MoveNext()
                End While
            End If
        End With

        Return retorno
    End Function


    ''' <summary>
    ''' Valida permissão do usuário na empresa.
    ''' </summary>
    ''' <param name="usuario">usuário a ser pesquisado</param>
    ''' <param name="tipoPermissao">tipo de permissão</param>
    ''' <returns>validação</returns>
    ''' <remarks></remarks>
    Private Function ValidaPermissaoEstabelecimeto(usuario As String, tipoPermissao As EnumPermissaoUAU) As ResultadoExecucao

        ' Checks the user's permission of the given type against the code "GEEMP". A denial copies
        ' MensValidacao into the result and sets Sucesso to False.
        Try

            Dim retorno As ResultadoExecucao = New ResultadoExecucao()
            Dim geraPermissao As GerPermissoes = New GerPermissoes()
            Dim validade As ValidadePermissao = New ValidadePermissao()

            retorno.Sucesso = True

            validade = geraPermissao.UsuarioPossuiPermissao(usuario, "GEEMP", tipoPermissao)

            If Not validade.TemPermissao Then

                retorno.AddMensagem(validade.MensValidacao)
                retorno.Sucesso = False

            End If

            Return retorno

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Valida se existe lotação tributária e funcionario lotado na empresa/obra para o estabelecimento
    ''' </summary>
    ''' <param name="info">objeto do estabelecimento a ser validado</param>
    ''' <returns>resultado da execução</returns>
    ''' <remarks></remarks>
    Private Function ValidaExclusaoEstabelecimento(ByVal info As EstabelecimentoInfo, eSocial As Boolean) As ResultadoExecucao

        ' Checks permission first, and the later checks run only when it passes. With eSocial set,
        ' any employee still allocated to the obra, or to the company, blocks deletion. Next, a
        ' tax allocation (lotação tributária) for the company, or for an obra whose Tomador_Orh is
        ' 0, also blocks it. Mensagem is assigned rather than appended, so when both checks fail
        ' the lotação message is the one returned.
        Try

            Dim retorno As ResultadoExecucao = New ResultadoExecucao()
            Dim obras As Obras = New Obras()
            Dim lotacao As LotacaoTributaria = New LotacaoTributaria()
            Dim infoLotacao As LotacaoTributariaInfo = New LotacaoTributariaInfo()
            Dim gerObra As GerObras = New GerObras()
            Dim infoObraRH As ObraRHInfo = New ObraRHInfo()
            Dim CapacitacaoRH As CapacitacaoRH = New CapacitacaoRH()
            Dim rescisao As Rescisao = New Rescisao()
            Dim strWhere As String = ""
            Dim UltFilhoVariacao As Ferias = New Ferias()

            retorno = ValidaPermissaoEstabelecimeto(info.UsrAlt_Est, EnumPermissaoUAU.Exclusao)

            If retorno.Sucesso Then

                If eSocial Then

                    If Not info.IsColumnNull(info.ColumnNames.CodObr_Est) Then
                        With CapacitacaoRH
                            .Query.AddResultColumn("Num_CapRH", "Num_CapRH")

                            .Joins.Add("Obras", JoinParameter.enumJoinType.INNER)
                            .Joins("Obras").Empresa_CapRH.JoinColumn = "Empresa_obr"
                            .Joins("Obras").Obra_CapRH.JoinColumn = "Cod_obr"


                            ' Derived table of terminations with no reinstatement, meaning
                            ' NumReintegracao_Res is NULL or 0. It is left-joined to employees on
                            ' Num_CapRH.
                            strWhere = "SELECT NumCapRH_Res FROM Rescisao WHERE NumReintegracao_Res IS NULL OR NumReintegracao_Res = 0"
                            .Joins.Add(strWhere, "Rescisao", JoinParameter.enumJoinType.LEFT_OUTER, True)
                            .Joins("Rescisao").Num_CapRH.JoinColumn = "NumCapRH_Res"

                            .Where.Empresa_CapRH.Value = info.CodEmp_Est
                            .Where.Obra_CapRH.Value = info.CodObr_Est

                            ' Limits the search to obras whose status is Andamento or
                            ' TerminoFinanceiro, passed as a comma list of the enum values. The
                            ' condition is built on a separate Obras object and then attached to
                            ' this query.
                            obras.Where.Status_obr.Operator = WhereParameter.Operand.In_
                            obras.Where.Status_obr.Value = $"{GerObras.EnumStatusObra.Andamento.GetHashCode()},{GerObras.EnumStatusObra.TerminoFinanceiro.GetHashCode()}"
                            .Query.AddWhereParemeter(obras.Where.Status_obr)

                            rescisao.Where.NumCapRH_Res.Operator = WhereParameter.Operand.NotEqual
                            .Query.AddWhereParemeter(rescisao.Where.NumCapRH_Res)

                            ' Load("AND") combines every condition with AND. A single returned row
                            ' is enough to block deletion.
                            .Query.Load("AND")

                            If .RowCount > 0 Then
                                retorno.Sucesso = False
                                retorno.Mensagem = "Existe funcionário lotado nesta obra para este estabelecimento. Exclusão não realizada!"

                            End If
                        End With
                    Else
                        ' Company-level establishment: same search with the company join only and
                        ' no obra status filter.
                        With CapacitacaoRH
                            .Query.AddResultColumn("Num_CapRH", "Num_CapRH")

                            .Joins.Add("Empresas", JoinParameter.enumJoinType.INNER)
                            .Joins("Empresas").Empresa_CapRH.JoinColumn = "Codigo_emp"

                            strWhere = "SELECT NumCapRH_Res FROM Rescisao WHERE NumReintegracao_Res IS NULL OR NumReintegracao_Res = 0"
                            .Joins.Add(strWhere, "Rescisao", JoinParameter.enumJoinType.LEFT_OUTER, True)
                            .Joins("Rescisao").Num_CapRH.JoinColumn = "NumCapRH_Res"

                            .Where.Empresa_CapRH.Value = info.CodEmp_Est

                            rescisao.Where.NumCapRH_Res.Operator = WhereParameter.Operand.NotEqual
                            .Query.AddWhereParemeter(rescisao.Where.NumCapRH_Res)

                            .Query.Load("AND")

                            If .RowCount > 0 Then
                                retorno.Sucesso = False
                                retorno.Mensagem = "Existe funcionário lotado nesta empresa para este estabelecimento. Exclusão não realizada!"

                            End If

                        End With

                    End If
                End If

                ' A company-level establishment cannot be deleted while any tax allocation exists
                ' for that company.
                If info.IsColumnNull(info.ColumnNames.CodObr_Est) Then
                    infoLotacao = lotacao.ConsultarPorEmpresa(info.CodEmp_Est)
                    If Not IsNothing(infoLotacao) Then
                        retorno.Sucesso = False
                        retorno.Mensagem = "Existe lotação tributária para essa empresa. Exclusão não realizada!"

                    End If
                Else
                    infoLotacao = lotacao.ConsultarPorEmpresaObra(info.CodEmp_Est, info.CodObr_Est)

                    ' For an obra, an existing allocation blocks deletion only when the obra's RH
                    ' record has Tomador_Orh equal to 0. AndAlso skips the ConsultarObraRH call
                    ' when no allocation exists.
                    If Not IsNothing(infoLotacao) AndAlso gerObra.ConsultarObraRH(infoLotacao.EmpObr_LotTrib, infoLotacao.CodObr_LotTrib).GetInfoData().Tomador_Orh = 0 Then
                        retorno.Sucesso = False
                        retorno.Mensagem = "Existe lotação tributária para essa obra. Exclusão não realizada!"
                    End If
                End If
            End If

            Return retorno


        Catch ex As Exception
            Throw ex

        End Try

    End Function
#End Region
    ''' <summary>
    ''' Builds the event key: "12" when no obra is given, or "12|A01" with one.
    ''' ValidaDadosEstabelecimento passes it to PeriodoValidade.
    ''' </summary>
    Public Function RetornaChaveRegistro(CodigoEmpresa As String, CodigoObra As String) As String

        If String.IsNullOrEmpty(CodigoObra) Then
            Return String.Concat(
                CodigoEmpresa)
        Else
            Return CodigoEmpresa & Separador & CodigoObra
        End If


    End Function

    ''' <summary>
    ''' True when the comparison over the CamposESocial fields returns any text, meaning at least
    ''' one of those fields differs.
    ''' </summary>
    Private Function VerificarSeExisteAlteracaoDeCamposESocial(infoAtual As EstabelecimentoInfo, infoBD As EstabelecimentoInfo) As Boolean
        Try
            Return Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(infoAtual, infoBD, Me.CamposESocial))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the old-versus-new text for the change comment, using only the fields and labels in
    ''' CamposParaComentariosEstabelecimento, with lines separated by vbCrLf. Note that the helper
    ''' receives the new object first and the origin second.
    ''' </summary>
    Public Function ComparaPropriedadesAlteradasDosObjetos(ByVal objetoOrigem As Talledex.UAU.DAL.Info, ByVal objetoNovo As Talledex.UAU.DAL.Info) As String
        Try
            Return ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(objetoNovo, objetoOrigem, CamposParaComentariosEstabelecimento, vbCrLf, 26, True)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Decides whether an edit should create a pending eSocial event. It returns True when the
    ''' stored row is missing, when the first comparison (given listaCompararChave) reports True,
    ''' when FAP changed and EnviaFAPeSocial_Est was set before, or when the RAT rate changed and a
    ''' RAT process existed before.
    ''' </summary>
    Public Function VerificaSeHouveAlteracaoDosCamposDoEstabelecimentoParaGeracaoDoEventoPendente(infoAnterior As Repositorio.EstabelecimentoInfo) As Boolean

        ' DataAlt_Est and UsrAlt_Est are stamped on every save, so they sit in this list together
        ' with the FAP and RAT key fields.
        Dim listaCompararChave As List(Of String) = New List(Of String)(New String() {"Fap_Est", "AliqGilRat_Est", "DataAlt_Est", "UsrAlt_Est"})
        Dim lstCampoProcessoFap As List(Of String) = New List(Of String)(New String() {"Fap_Est"})
        Dim lstCamposProcessoRat As List(Of String) = New List(Of String)(New String() {"AliqGilRat_Est"})

        Dim scrInfo As Global.Talledex.UAU.Repositorio.Estabelecimento = New Global.Talledex.UAU.Repositorio.Estabelecimento()

        Try

            scrInfo = Me.ConsultarEstabelecimentoPorChave(infoAnterior.Num_Est)

            If scrInfo.RowCount = 0 Then Return True

            Dim info As EstabelecimentoInfo = scrInfo.GetInfoData()

            'Alterou algum campo do grupo de evento?
            If ComparacaoObjetos.ComparaPropriedadesDosObjetosComListaAIgnorar(info, infoAnterior, listaCompararChave) Then Return True

            'Sabemos que alterou a chave. Mas ja havia processo cadastrado?
            If Not infoAnterior.IsColumnNull(infoAnterior.ColumnNames.EnviaFAPeSocial_Est) AndAlso Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(info, infoAnterior, lstCampoProcessoFap)) Then Return True
            If Not infoAnterior.IsColumnNull(infoAnterior.ColumnNames.NumProcRat_Est) AndAlso Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(info, infoAnterior, lstCamposProcessoRat)) Then Return True

            Return False

        Catch ex As Exception

            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Verifica se a Obra é uma CNO - No evento S-1005 deve ser informada apenas a matriz 
    ''' para o tipo de inscrição CNO, indicando se os impactos da parametrização do 
    ''' estabelecimento serão herdados pelas obras.
    ''' </summary>
    ''' <param name="empresa">Codigo da Empresa</param>
    ''' <param name="obra">Codigo da Obra</param>
    ''' <param name="dataEvento">Data do evento</param>
    Public Function IsObraCNO(empresa As Integer, obra As String, dataEvento As Date) As Boolean
        ' Returns True only when the view has a row for the company and obra, dataEvento is on or
        ' after the fixed cutoff date, and the first row's tpInsc equals 4. The CapacitacaoRH
        ' repository only runs the raw query here.
        Try
            Dim capRH As Repositorio.CapacitacaoRH = New Repositorio.CapacitacaoRH()
            Dim consulta As New StringBuilder
            Dim obraSql As String = Replace(obra, "'", "''")
            consulta.AppendLine($"SELECT tpInsc FROM vwInfoEstabelecimentoObra WHERE Empresa={empresa} AND Obra='{obraSql}'")
            capRH.loadDefaultView(consulta.ToString())
            If capRH.RowCount > 0 AndAlso (dataEvento >= New Date(2022, 4, 1) And capRH.GetColumn("tpInsc") = 4) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Retorna a chave do anexo do estabelecimento
    ''' </summary>
    ''' <returns></returns>     
    Public Function RetornarChaveAnexoEstabelecimento(CodigoEmpresa As Integer, CodigoObra As String) As String
        ' Builds the key for the attached comment. For example, obra " A01 " in company 12 gives
        ' "OBRA A01-12", and no obra gives "EMPRESA 12". The obra code is trimmed.
        If Not String.IsNullOrEmpty(CodigoObra) Then
            Return $"OBRA {CodigoObra.Trim()}-{CodigoEmpresa}"
        Else
            Return $"EMPRESA {CodigoEmpresa}"
        End If
    End Function

    ''' <summary>
    ''' Faz a comparação das propriedades dos objetos e retorna um dicionário com o campo e rótulo que deve ter sido alterado
    ''' para gerar o texto de comentário
    ''' </summary>
    ''' <returns></returns>                    
    Private Function CamposParaComentariosEstabelecimento() As System.Collections.Generic.Dictionary(Of String, String)
        ' Maps field names to the labels shown in the change comment. Fields missing from this map
        ' never appear in that comment, even when they change. A new dictionary is built on each
        ' call.
        Return New Dictionary(Of String, String) From
                        {
                          {"CodAtvEco_Est", "CNAE principal"},
                          {"AliqGilRat_Est", "Percentual RAT"},
                          {"Fap_Est", "Percentual FAP"},
                          {"DataInicio_Est", "Data de início"},
                          {"DataTermino_Est", "Data de término"},
                          {"IndSubstPatrObra_Est", "Subs. patronal"},
                          {"NumProcFap_Est", "Proc. FAP"},
                          {"NumProcRat_Est", "Proc. RAT"},
                          {"TipoCaepf_Est", "Tipo de CAEPF"},
                          {"NumProcAprendiz_Est", "Proc. menor aprendiz"},
                          {"NumProcPCD_Est", "Proc. PCD"},
                          {"EnviaFAPeSocial_Est", "Enviar FAP ao eSocial"}
                        }
    End Function

    ''' <summary>
    ''' Monta o texto de comentário de alteração nas parametrizações do estabelecimento e o salva
    ''' </summary>
    ''' <param name="infoAtual"></param>
    ''' <param name="infoAnterior"></param>
    ''' <remarks></remarks>
    Private Sub GravarComentarioAlteracaoEstabelecimento(infoAtual As EstabelecimentoInfo, infoAnterior As EstabelecimentoInfo)
        ' Writes nothing when either object is Nothing or when no labelled field changed.
        If IsNothing(infoAtual) OrElse IsNothing(infoAnterior) Then Return

        Dim usMensagem As New MensagemUtil
        Dim labels As String = "Parametrizações anteriores:|Parametrizações atuais:"

        Dim mensagemDeAlteracao = Me.ComparaPropriedadesAlteradasDosObjetos(infoAnterior, infoAtual)

        If String.IsNullOrEmpty(mensagemDeAlteracao) Then Return

        ' Lays out a heading, the two column titles and the changed fields in two columns 38 wide.
        ' The "|" in labels separates the two titles, just as Separador does for rows elsewhere.
        Dim textoComentario As String = usMensagem.DevolveMensagensEmColunas(String.Concat("**** Alterações no estabelecimento ****", vbCrLf, labels, vbCrLf, mensagemDeAlteracao), "38;38", 190)

        Dim anexos As New GerAnexo
        Dim codigoAnexo As Object = Me.RetornarChaveAnexoEstabelecimento(infoAtual.CodEmp_Est, infoAtual.CodObr_Est)
        ' The comment gets the company code when CodObr_Est is not Nothing, and 0 otherwise.
        Dim codigoEmpresa As Integer = If(Not IsNothing(infoAtual.CodObr_Est), infoAtual.CodEmp_Est, 0)
        ' The comment is inserted before AtualizarVinculos runs for the same key. The GerAnexo
        ' instance is disposed at the end.
        anexos.InserirComentario(GerAnexo.TipoComentario.Interna, codigoAnexo, textoComentario, Date.Now, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, codigoEmpresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
        anexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, codigoAnexo, codigoEmpresa, True)
        anexos.Dispose()
    End Sub

    ''' <summary>
    ''' Consulta o estabelecimento utilizado no evento de geração do S1005
    ''' </summary>
    ''' <param name="infoEventoPendente">Objeto do TipoEvetoInfo</param>
    ''' <param name="codigoEmpresa">Número da empresa</param>
    ''' <param name="codigoObra">Número da obra</param>
    ''' <returns>Retorna o objeto para geração do arquivo XML do S1005</returns>
    Public Function ConsultarEstabelecimentoGeracaoS1005(infoEventoPendente As Repositorio.EventoPendenteInfo, codigoEmpresa As Integer, codigoObra As String) As Repositorio.Estabelecimento
        ' Builds the S-1005 data for one company, or for one company and obra, from
        ' vwInfoEstabelecimentoObra joined to EmpRh. The validity dates come from
        ' GerESocialEventos and go into the query as literals. aliqRat is sent only when a RAT
        ' process number exists, fap only when EnviaFAPeSocial_Est equals Sim, and blank
        ' apprentice or PCD process numbers become NULL.
        Try
            Dim estabelecimento As New Estabelecimento
            Dim strConsultaEstabelecimentoES5005 As New StringBuilder
            Dim DatasValidade As DtoDatasValidadeEvento = New GerESocialEventos().RetornarDatasDeValidadeEvento(infoEventoPendente, codigoEmpresa, codigoObra)

            ' An unset Date equals Nothing, which is Date.MinValue, so it becomes the SQL literal
            ' NULL. Set dates become a quoted dd/MM/yyyy string.
            Dim dataInicioChave As String = If(DatasValidade.DataInicioChave = Nothing, "NULL", $"'{DatasValidade.DataInicioChave:dd/MM/yyyy}'")
            Dim dataTerminoChave As String = If(DatasValidade.DataTerminoChave = Nothing, "NULL", $"'{DatasValidade.DataTerminoChave:dd/MM/yyyy}'")
            Dim dataInicioNova As String = If(DatasValidade.DataInicioNova = Nothing, "NULL", $"'{DatasValidade.DataInicioNova:dd/MM/yyyy}'")
            Dim dataFimNova As String = If(DatasValidade.DataTerminoNova = Nothing, "NULL", $"'{DatasValidade.DataTerminoNova:dd/MM/yyyy}'")
            With strConsultaEstabelecimentoES5005
                .AppendLine("SELECT tpInsc ")
                .AppendLine("       ,nrInsc ")
                .AppendLine("       ,CNPJEmp ")
                .AppendLine("       ,cnaePrep ")
                .AppendLine("       ,CASE WHEN COALESCE(nrProcRAT, '') <> ''")
                .AppendLine("		      THEN CONVERT(NUMERIC(18,4), aliqRat)")
                .AppendLine("             ELSE NULL")
                .AppendLine("        END AS aliqRat")
                .AppendLine($"       ,CASE WHEN EnviaFAPeSocial_Est = {CInt(Repositorio.EnumSimNao.Sim)}")
                .AppendLine("		       THEN CONVERT(NUMERIC(18,4), fap)")
                .AppendLine("              ELSE NULL")
                .AppendLine("        END AS fap")
                .AppendLine("       ,tpProcRAT ")
                .AppendLine("       ,nrProcRAT ")
                .AppendLine("       ,codSuspRAT ")
                .AppendLine("       ,tpProcFAP ")
                .AppendLine("       ,nrProcFAP ")
                .AppendLine("       ,codSuspFAP ")
                .AppendLine("       ,tpCaepf ")
                .AppendLine("       ,indSubstPatrObra ")
                .AppendLine("       ,CASE WHEN COALESCE(nrProcJudApr, '') <> ''")
                .AppendLine("		      THEN nrProcJudApr")
                .AppendLine("             ELSE NULL")
                .AppendLine("        END AS nrProcJudApr")
                .AppendLine("       ,CASE WHEN COALESCE(nrProcJudPCD, '') <> ''")
                .AppendLine("		      THEN nrProcJudPCD")
                .AppendLine("             ELSE NULL")
                .AppendLine("        END AS nrProcJudPCD")
                .AppendLine($",{dataInicioChave} AS iniValidChave")
                .AppendLine($",{dataTerminoChave}    AS fimValidChave")
                .AppendLine($",{dataInicioNova}      AS iniValid")
                .AppendLine($",{dataFimNova}         AS fimValid")
                .AppendLine("       FROM vwInfoEstabelecimentoObra ")
                .AppendLine(" INNER JOIN EmpRh AS emp ON emp.Empresa_erh = vwInfoEstabelecimentoObra.Empresa ")
                .AppendLine($"     WHERE Empresa = {codigoEmpresa}")
                ' An empty obra code selects the company-level row, the one whose Obra is NULL.
                If String.IsNullOrEmpty(codigoObra) Then
                    .AppendLine("    AND Obra IS NULL")
                Else
                    Dim codigoObraSql As String = Replace(codigoObra, "'", "''")
                    .AppendLine($"   AND Obra = '{codigoObraSql}'")
                End If
            End With
            estabelecimento.LoadFromSqlRepository(strConsultaEstabelecimentoES5005.ToString())
            Return estabelecimento
        Catch ex As Exception
            Throw ex
        End Try

    End Function


#Region "IDisposable Support"

    ''' <summary>
    ''' Only records that disposal happened. No other member of the class is released here.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)

        If Not Me.disposedValue Then
        End If

        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Forwards to Dispose(True), which sets the flag.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose

        Dispose(True)
    End Sub

#End Region

End Class
