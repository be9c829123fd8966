' Manages educational-entity records, each tied to a person and an establishment. Lookups return
' an EntidadeEducativa filled through its own load methods or from SQL text built here; some
' methods only return SQL text for the caller to run. Saving and deleting pass through a
' validation chain: the GEEMP permission for the requested operation comes first, then, for saves,
' a duplicate check on the person and establishment pair. The write runs only when the resulting
' ResultadoExecucao reports success. Transfer lookup chains three queries to map an employee's
' entity in the origin company to the same person's entity in the destination company.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text

<ComClass()>
Public Class GerEntidadesEducativas
    Implements IDisposable

    ''' <summary>
    ''' The object is returned whether or not LoadByPrimaryKey matched a row; elsewhere in this
    ''' class RowCount is what tells a found row from an empty result.
    ''' </summary>
    Function ConsultarEntidadePorID(ByVal numeroEntidade As Integer) As EntidadeEducativa
        Try
            Dim GerEntidades As New EntidadeEducativa
            GerEntidades.LoadByPrimaryKey(numeroEntidade)
            Return GerEntidades
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPorPessoasEEstabelecimento(ByVal codigoPessoa As Integer,
                                                        ByVal codigoEstabelecimento As Integer) As EntidadeEducativa
        Try
            ' ValidaDadosEntidade uses this same person and establishment lookup to detect
            ' duplicates.
            Return New EntidadeEducativa().ConsultarPorPessoa(codigoPessoa,
                                                              codigoEstabelecimento)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the query text but does not run it: entity columns plus the person's nome_pes,
    ''' filtered on the entity's person code. The integer is formatted straight into the text, so 57
    ''' gives "WHERE CodPes_educ = 57".
    ''' </summary>
    Public Function MontaConsultaVinculoEntidadeEducativaEPessoa(ByVal CodigoPessoaEntidadeEducativa As Integer) As String
        Dim SQL As New StringBuilder

        Try
            With SQL
                .AppendLine("SELECT nome_pes")
                .AppendLine("	   ,EntidadeEducativa.*")
                .AppendLine("	   FROM EntidadeEducativa")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("        ON EntidadeEducativa.CodPes_educ = Pessoas.cod_pes")
                .AppendLine(String.Format("WHERE CodPes_educ = {0}", CodigoPessoaEntidadeEducativa))
            End With
            Return SQL.ToString()
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarEntidadesGeracaoS1005(ByVal numeroEstabelecimento As Short) As EntidadeEducativa

        Try

            Dim GerEntidades As New EntidadeEducativa
            Dim SQL As New StringBuilder

            ' DISTINCT collapses repeated document numbers, so a person linked under several
            ' entity numbers at this establishment yields one nrInsc row.
            SQL.AppendLine("    SELECT DISTINCT")
            SQL.AppendLine("           Pessoas.cpf_pes AS nrInsc")
            SQL.AppendLine("      FROM EntidadeEducativa")
            SQL.AppendLine("INNER JOIN Pessoas ")
            SQL.AppendLine("        ON Pessoas.cod_pes = EntidadeEducativa.CodPes_educ      ")
            SQL.AppendLine("    WHERE EntidadeEducativa.NumEst_educ = {0} ".FormatCurrentCulture(numeroEstabelecimento))

            ' The loaded object carries only the nrInsc column, not the full entity row.
            GerEntidades.LoadFromSqlRepository(SQL.ToString)
            Return GerEntidades

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns 0 when the employee's training record has no entity, and -1 when that entity number
    ''' is not found in the origin company or its person has no entity in the destination company.
    ''' Otherwise it returns the destination entity's Numero_educ. Example: entity 3 in the origin
    ''' company belongs to person 120, and the destination company has entity 8 for person 120, so
    ''' the result is 8.
    ''' </summary>
    Public Function ValidarERetornarEntidadeEducativaDestinoTransferencia(ByVal NumCapRh As Integer,
                                                                          ByVal codigoEmpresaOrigem As Integer,
                                                                          ByVal codigoEmpresaDestino As Integer) As Integer

        Try

            Dim numeroEntidadeEducativaDestinoTransferencia As Integer = New GerCapacitacao().ConsultarNumeroEntidadeEducativaDoFuncionario(NumCapRh)

            If numeroEntidadeEducativaDestinoTransferencia = 0 Then
                Return numeroEntidadeEducativaDestinoTransferencia
            End If

            ' The narrowing CType to Short throws an OverflowException for values above 32767, and
            ' the catch rethrows it.
            Dim EntidadeEducativaOrigemTransferencia As EntidadeEducativa = ConsultarEntidadeEducativaPorEmpresaENumero(CType(codigoEmpresaOrigem, Short), CType(numeroEntidadeEducativaDestinoTransferencia, Short))

            ' The origin row must exist before its CodPes_educ can be used to search the
            ' destination company.
            If EntidadeEducativaOrigemTransferencia.RowCount = 0 Then
                Return -1
            End If

            Dim EntidadeEducativaDestinoTransferencia As EntidadeEducativa = ConsultarEntidadeEducativaPorEmpresaEPessoaEntidade(CType(codigoEmpresaDestino, Short), EntidadeEducativaOrigemTransferencia.CodPes_educ)

            Return If(EntidadeEducativaDestinoTransferencia.RowCount = 0, -1, EntidadeEducativaDestinoTransferencia.Numero_educ)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' The company filter reaches the entity through its establishment (NumEst_educ = Num_Est).
    ''' Only the three key columns are loaded, which is all the transfer lookup reads.
    ''' </summary>
    Public Function ConsultarEntidadeEducativaPorEmpresaENumero(ByVal codigoEmpresa As Int16, ByVal numeroEntidadeEducativa As Int16) As EntidadeEducativa

        Dim SQL As New StringBuilder
        Dim EntidadeEducativa As New EntidadeEducativa

        Try

            SQL.AppendLine("SELECT EntidadeEducativa.CodPes_educ, EntidadeEducativa.NumEst_educ, EntidadeEducativa.Numero_educ")
            SQL.AppendLine("       FROM EntidadeEducativa ")
            SQL.AppendLine(" INNER JOIN Estabelecimento ON NumEst_educ = Num_Est")
            SQL.AppendLine("     WHERE CodEmp_Est = {0}".FormatCurrentCulture(codigoEmpresa))
            SQL.AppendLine("       AND Numero_educ = {0}".FormatCurrentCulture(numeroEntidadeEducativa))

            EntidadeEducativa.LoadFromSqlRepository(SQL.ToString())

            Return EntidadeEducativa

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same join as the lookup by number, but matched on the person code. The transfer lookup uses
    ''' it to find the same person's counterpart entity in another company.
    ''' </summary>
    Public Function ConsultarEntidadeEducativaPorEmpresaEPessoaEntidade(ByVal codigoEmpresa As Int16,
                                                                        ByVal codigoPessoaEntidade As Integer) As EntidadeEducativa

        Dim SQL As New StringBuilder
        Dim EntidadeEducativa As New EntidadeEducativa

        Try

            SQL.AppendLine("SELECT EntidadeEducativa.CodPes_educ, EntidadeEducativa.NumEst_educ, EntidadeEducativa.Numero_educ")
            SQL.AppendLine("       FROM  EntidadeEducativa ")
            SQL.AppendLine(" INNER JOIN  Estabelecimento ON NumEst_educ = Num_Est")
            SQL.AppendLine("      WHERE  CodEmp_Est  = {0}".FormatCurrentCulture(codigoEmpresa))
            SQL.AppendLine("        AND  CodPes_educ = {0}".FormatCurrentCulture(codigoPessoaEntidade))

            EntidadeEducativa.LoadFromSqlRepository(SQL.ToString())

            Return EntidadeEducativa

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' info is ByRef and is stamped with user and time before validation, so the caller sees
    ''' UsrAlt_educ and DataAlt_educ set even when the save is refused.
    ''' </summary>
    Public Function GravarEntidade(ByRef info As EntidadeEducativaInfo, ByVal usuario As String) As ResultadoExecucao
        Try
            Dim SaveEntidade As New ResultadoExecucao
            Dim Entidade As New EntidadeEducativa
            info.UsrAlt_educ = usuario
            info.DataAlt_educ = Now

            Entidade.LoadByPrimaryKey(info.GetValueColumn(Entidade.ColumnNames.Numero_educ))
            ' Existence decides both the permission and the write. No row for this Numero_educ
            ' means an insert checked against Inclusao; a found row means an update checked
            ' against Alteracao.
            Dim novo As Boolean = (Entidade.RowCount = 0)
            SaveEntidade = Me.ValidaGravacaoEntidade(info, IIf(novo, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao))
            If SaveEntidade.Sucesso Then
                If novo Then
                    Entidade.Insert(info)
                Else
                    Entidade.Alter(info)
                End If
            End If
            Return SaveEntidade
        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Function ExclusaoEntidade(ByVal numeroEntidade As Integer, ByVal usuario As String) As ResultadoExecucao
        Try
            Dim DeleteEntidade As New ResultadoExecucao
            Dim Entidade As New EntidadeEducativa

            ' The stored row is copied into an info object carrying the deleting user, because
            ' ValidaExclusaoEntidade reads the user from that object.
            Entidade.LoadByPrimaryKey(numeroEntidade)
            Dim infoEntidade As EntidadeEducativaInfo = Entidade.GetInfoData()
            infoEntidade.UsrAlt_educ = usuario

            DeleteEntidade = Me.ValidaExclusaoEntidade(infoEntidade)

            If DeleteEntidade.Sucesso Then
                Entidade.Delete(infoEntidade)
            End If
            Return DeleteEntidade
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Fails when ConsultarPorPessoa finds an entity for the same person and establishment that is
    ''' not the record being saved. A new record with a null Numero_educ collides with any match. An
    ''' edit collides only with a different number: saving entity 5 passes if the match is 5 and
    ''' fails if it is 7.
    ''' </summary>
    Public Function ValidaDadosEntidade(ByRef info As EntidadeEducativaInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim Ent As New EntidadeEducativa
            ' Sucesso starts False so the early return carries failure together with the message.
            resultado.Sucesso = False
            Ent = Ent.ConsultarPorPessoa(info.CodPes_educ, info.NumEst_educ)
            If Ent.RowCount > 0 AndAlso (info.IsColumnNull(info.ColumnNames.Numero_educ) OrElse Ent.Numero_educ <> info.Numero_educ) Then
                resultado.AddMensagem("Entidade já cadastrada para o estabelecimento!")
                Return resultado
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Permission is checked first, and the data check runs only when it passes, so a refused user
    ''' never triggers the duplicate query.
    ''' </summary>
    Private Function ValidaGravacaoEntidade(ByRef info As EntidadeEducativaInfo, ByVal tipoPermissao As EnumPermissaoUAU) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            resultado = Me.ValidaPermissaoEntidade(info.UsrAlt_educ, tipoPermissao)
            If Not resultado.Sucesso Then
                Return resultado
            End If
            resultado = ValidaDadosEntidade(info)
            If Not resultado.Sucesso Then
                Return resultado
            End If
            ' Success is rebuilt with messages cleared, so a passing result carries no leftover
            ' text from the checks.
            resultado.Sucesso = True
            resultado.LimparMensagem()
            Return resultado
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' The check is made against the GEEMP program name for the given operation. On denial, the
    ''' permission check's own message is copied into the result.
    ''' </summary>
    Private Function ValidaPermissaoEntidade(ByVal usuario As String, ByVal tipoPermissao As EnumPermissaoUAU) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim cPermissao As New GerPermissoes
            Dim validarPermissao As New Seguranca.ValidadePermissao
            resultado.Sucesso = True
            validarPermissao = cPermissao.UsuarioPossuiPermissao(usuario, ProgramasPermUAU.GEEMP.ToString, tipoPermissao)
            If Not validarPermissao.TemPermissao Then
                resultado.AddMensagem(validarPermissao.MensValidacao)
                resultado.Sucesso = False
            End If
            Return resultado
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Deletion checks only the Exclusao permission; no data rules are applied.
    ''' </summary>
    Private Function ValidaExclusaoEntidade(ByVal info As EntidadeEducativaInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            resultado = Me.ValidaPermissaoEntidade(info.UsrAlt_educ, EnumPermissaoUAU.Exclusao)
            If Not resultado.Sucesso Then
                Return resultado
            End If
            resultado.Sucesso = True
            resultado.LimparMensagem()
            Return resultado
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Builds the validity window for the S1005 event check from the establishment being saved.
    ''' Start and end dates are copied only when not null, the company comes from CodEmp_Est, and
    ''' the registry key is built from company plus CodObr_Est. When Num_Est is above 0, the stored
    ''' record is loaded for comparison; otherwise an empty info stands in for it.
    ''' </summary>
    Public Function ValidaPeriodoFechamentoEntidadeEducativa(ByVal infoEstabelecimento As EstabelecimentoInfo) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim ValidacaoTabelasESocial As New DTOValidacaoTabelasESocial
        Dim chaveRegistroEstabelecimento As String
        Dim infoEstabelecimentoConsultado As New EstabelecimentoInfo
        Dim GerEstabelecimento As New GerEstabelecimentosEmpresa

        Try

            resultado.Sucesso = True
            infoEstabelecimentoConsultado = New EstabelecimentoInfo
            If infoEstabelecimento.Num_Est > 0 Then
                infoEstabelecimentoConsultado = GerEstabelecimento.ConsultarEstabelecimentoPorChave(infoEstabelecimento.Num_Est).GetInfoData
            End If
            With infoEstabelecimento
                If Not .IsColumnNull(.ColumnNames.DataInicio_Est) Then
                    ValidacaoTabelasESocial.DataInicio = .DataInicio_Est
                End If
                If Not .IsColumnNull(.ColumnNames.DataTermino_Est) Then
                    ValidacaoTabelasESocial.DataFim = .DataTermino_Est
                End If
                ValidacaoTabelasESocial.Empresa = .CodEmp_Est
                chaveRegistroEstabelecimento = GerEstabelecimento.RetornaChaveRegistro(.CodEmp_Est, .CodObr_Est)
            End With
            ' True when exactly one of the stored and incoming end dates is null, that is, when an
            ' end date is being added or removed. If the start date is also unchanged, DataInicio
            ' is replaced by DataFim, so the checked window starts at the end date rather than the
            ' original start.
            If (infoEstabelecimentoConsultado.IsColumnNull(infoEstabelecimentoConsultado.ColumnNames.DataTermino_Est) _
            AndAlso Not infoEstabelecimento.IsColumnNull(infoEstabelecimento.ColumnNames.DataTermino_Est)) _
            OrElse (Not infoEstabelecimentoConsultado.IsColumnNull(infoEstabelecimentoConsultado.ColumnNames.DataTermino_Est) _
            AndAlso infoEstabelecimento.IsColumnNull(infoEstabelecimento.ColumnNames.DataTermino_Est)) Then
                If infoEstabelecimentoConsultado.DataInicio_Est.Equals(infoEstabelecimento.DataInicio_Est) Then
                    ValidacaoTabelasESocial.DataInicio = ValidacaoTabelasESocial.DataFim
                End If
            End If

            ' The outcome comes entirely from PeriodoValidade with the S1005 event code; the
            ' earlier Sucesso value is replaced.
            resultado = New GerESocialEventos().PeriodoValidade(ValidacaoTabelasESocial, chaveRegistroEstabelecimento, Repositorio.TipoEvento.EnumeradorEventosEsocial.S1005.Codigo)

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns query text listing legal persons that are not inactive, have a document and are not
    ''' yet linked to an entity at the given establishment, ordered by name. GetHashCode on these
    ''' enums yields their underlying integer values for the comparisons.
    ''' </summary>
    Public Function RetornarConsultaDePessoasComCnpjFormatadoNaoVinculadasComoEntidadeEducativa(ByVal codigoEstabelecimento As Short) As String

        Try

            Dim SQL As New StringBuilder

            SQL.AppendLine("SELECT pessoas.cod_pes,")
            SQL.AppendLine("       Pessoas.nome_pes, ")
            ' Masks a 14-character document as NN.NNN.NNN/NNNN-NN, so 11222333444455 becomes
            ' 11.222.333/4444-55. RIGHT always takes the last two characters, so other lengths
            ' produce overlapping or missing pieces.
            SQL.AppendLine("       LEFT(CPF_PES, 2) + '.' + SUBSTRING(CPF_PES, 3, 3) + '.' + SUBSTRING(CPF_PES, 6, 3) + '/' + SUBSTRING(CPF_PES, 9, 4) + '-' + RIGHT(CPF_PES, 2) AS cnpjFormatado")
            SQL.AppendLine("  FROM Pessoas ")
            SQL.AppendLine(String.Format("WHERE tipo_pes = {0} ", GerPessoas.EnumTipoPessoa.Juridica.GetHashCode))
            SQL.AppendLine(String.Format("  AND AtInat_pes <> {0} ", EnumStatus.Inativos.GetHashCode))
            SQL.AppendLine("   AND cpf_pes IS NOT NULL ")
            SQL.AppendLine("   AND Cod_pes NOT IN ")
            SQL.AppendLine("   (")
            SQL.AppendLine("        SELECT CodPes_educ")
            SQL.AppendLine("          FROM EntidadeEducativa")
            SQL.AppendLine("    INNER JOIN Estabelecimento")
            SQL.AppendLine("            ON NumEst_educ = Num_Est")
            SQL.AppendLine(String.Format("        WHERE Num_Est = {0}", codigoEstabelecimento))
            SQL.AppendLine("   )")
            SQL.AppendLine("ORDER  BY Nome_pes")

            Return SQL.ToString()

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns query text for the establishment's entities with person name and document. CONVERT
    ''' turns the numeric cod_pes into text so it can be joined with the name, giving values like
    ''' "120 - name".
    ''' </summary>
    Public Function RetornarConsultaDeEntidadesEducativasDoEstabelecimento(ByVal codigoEstabelecimento As Short) As String

        Dim SQL As New StringBuilder

        SQL.AppendLine("    SELECT CodPes_educ, ")
        SQL.AppendLine("           NumEst_educ, ")
        SQL.AppendLine("           Numero_educ, ")
        SQL.AppendLine("           DataAlt_educ, ")
        SQL.AppendLine("           UsrAlt_educ, ")
        SQL.AppendLine("           Anexos_educ, ")
        SQL.AppendLine("           Nome_pes, ")
        SQL.AppendLine("           Cpf_pes, ")
        SQL.AppendLine("           CONVERT(VARCHAR, Pessoas.cod_pes) + ' - ' + Pessoas.nome_pes AS NomeFormatado ")
        SQL.AppendLine("      FROM EntidadeEducativa ")
        SQL.AppendLine("INNER JOIN Pessoas AS Pessoas ")
        SQL.AppendLine("        ON EntidadeEducativa.CodPes_educ = Pessoas.Cod_pes ")
        SQL.AppendLine(String.Format("    WHERE EntidadeEducativa.NumEst_educ = {0}", codigoEstabelecimento))

        Return SQL.ToString

    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' The class holds no other resources, so Dispose only sets this flag.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Este código é adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
    End Sub
#End Region

End Class
