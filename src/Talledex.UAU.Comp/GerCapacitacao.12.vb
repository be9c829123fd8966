' Manages employee transfers and admission data in the RH records. ExcluiCapRHTransferencia undoes
' a transfer: it restores the origin company and site on CapacitacaoRH, its clone records and the
' work contract, deletes pending events, restores the paying company and site from the transfer's
' FichaFunc occurrence, deletes that occurrence and the transfer, reopens the transfer that
' remains and logs an internal comment. Transfer occurrences are found through the key from
' MontaChaveOcorrenciaDaTransferencia, matched in SQL against the first {...} segment of
' Descricao_FFunc. The other methods validate transfer and succession fields, check registration
' numbers, query pending leaves and rewrite admission data with direct SQL.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerCapacitacao

    ''' <summary>
    ''' Each step writes through its own DAL call as soon as it runs, so the order below decides
    ''' which data each later step can still read.
    ''' </summary>
    Public Sub ExcluiCapRHTransferencia(ByVal info As CapRHTransferenciaInfo, ByVal usuarioLogado As String)

        Dim oInfoCapRH As New CapacitacaoRHInfo
        Dim oInfoCapRHContratoTrabalho As New CapRHContratoTrabalhoInfo
        Dim oInfoTransferenciaUltima As CapRHTransferenciaInfo
        Dim oDalTransferenciaUltima As New CapRHTransferencia

        Try
            'CapRH 
            Using oDalCapRh As New CapacitacaoRH
                ' The current record is loaded first so that only company, site and (for type 1)
                ' registration change while every other column is written back as it was.
                oDalCapRh.LoadByPrimaryKey(info.NumCapRH_CapRhTra)
                oInfoCapRH = oDalCapRh.GetInfoData()

                oInfoCapRH.Empresa_CapRH = info.EmpOrigem_CapRhTra
                oInfoCapRH.Obra_CapRH = info.ObraOrigem_CapRhTra

                ' The registration is restored only for type 1 transfers with a non-empty origin
                ' registration; otherwise the current registration stays. Type 1 is also the case
                ' where validation requires a termination reason and a destination admission type.
                If (info.TipoTrans_CapRhTra = 1) AndAlso (Not String.IsNullOrEmpty(info.MatriculaOrigem_CapRhTra)) Then
                    oInfoCapRH.MatFunc_CapRh = info.MatriculaOrigem_CapRhTra
                End If

                ' The clone update that follows receives the first day of the month of
                ' DataInicio_CapRhTra, not the exact transfer date.
                oDalCapRh.Alter(oInfoCapRH)
            End Using

            'CapRHEmpresa (cadastro de clonagem)
            AlterarCapRHEmpresaComDataMaiorOuIgual(info.NumCapRH_CapRhTra, info.EmpOrigem_CapRhTra, info.ObraOrigem_CapRhTra, RetornaInicioFimMes(TipoDataRetorno.InicioMes, info.DataInicio_CapRhTra))

            'Contrato de trabalho do Funcionario
            If (info.TipoTrans_CapRhTra = 1) Then
                Using oDalCRHContrato As New CapRHContratoTrabalho
                    oDalCRHContrato.LoadByPrimaryKey(info.NumCapRH_CapRhTra)
                    oInfoCapRHContratoTrabalho = oDalCRHContrato.GetInfoData()

                    ' Only the admission type is reverted to the origin value; the rest of the
                    ' contract row is saved unchanged.
                    oInfoCapRHContratoTrabalho.TpAdmissao_CapRhCT = info.TipoAdmOrigem_CapRhTra

                    oDalCRHContrato.Alter(oInfoCapRHContratoTrabalho)
                End Using
            End If

            ' Every pending event of this employee is deleted, whatever its date or origin, since
            ' the filter is only the CapRH number.
            Using daoEvenPend As New EventoPendente
                daoEvenPend.Where.NumCapRH_evtp.Value = info.NumCapRH_CapRhTra
                daoEvenPend.Query.Load()
                For Each infoEventoPendente As EventoPendenteInfo In daoEvenPend.ToList(Of EventoPendenteInfo)()
                    daoEvenPend.Delete(infoEventoPendente)
                Next
            End Using

            ' This must run before ExcluirOcorrenciaDeTransferenciaPorChaveObservacao, because it
            ' reads the paying company and site from the very occurrence that the next call
            ' deletes.
            Call GravaEmpObraPgtoAnteriorTransferencia(CStr(info.NumCapRH_CapRhTra), CStr(info.NumSeq_CapRhTra))

            ExcluirOcorrenciaDeTransferenciaPorChaveObservacao(CStr(info.NumCapRH_CapRhTra), CStr(info.NumSeq_CapRhTra))

            oDalTransferenciaUltima.Delete(info)

            ' The variable is reused for whatever ConsultaUltimaTransferencia returns after the
            ' delete. That transfer gets DataTermino cleared so it is open again. With no transfer
            ' left (RowCount 0), nothing is changed.
            oDalTransferenciaUltima = ConsultaUltimaTransferencia(info.NumCapRH_CapRhTra)
            If oDalTransferenciaUltima.RowCount > 0 Then
                oInfoTransferenciaUltima = oDalTransferenciaUltima.GetInfoData()
                oInfoTransferenciaUltima.SetColumnNull(oInfoTransferenciaUltima.ColumnNames.DataTermino_CapRhTra)
                oDalTransferenciaUltima.Alter(oInfoTransferenciaUltima)
            End If
            Dim objGerAnexo As New GerAnexo
            ' The text reports the move as destination to origin, e.g. "Movido da empresa : 2"
            ' then "Para a empresa    : 1" for a transfer from company 1 to 2.
            Dim sComentarioInf = " EXCLUSÃO DA TRANSFERÊNCIA COM SUCESSO " & vbCrLf & " * Funcionário retornado para a empresa de origem *" & vbCrLf & String.Format("    - Movido da empresa : {0}", info.EmpDestino_CapRhTra) & vbCrLf & String.Format("    - Para a empresa    : {0}", info.EmpOrigem_CapRhTra)
            ' The comment is attached to the key "CAPACITACAORH " plus the employee number and
            ' stamped with the current time and the given user.
            objGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, "CAPACITACAORH " & info.NumCapRH_CapRhTra, sComentarioInf, Date.Now, usuarioLogado)

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace. Nothing in this method undoes the
            ' writes already made by earlier steps.
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes FichaFunc rows across the whole table whose text between the first "{" and the first
    ''' "}" equals the key. Example: employee 123, sequence 2 gives "{TRANSFERÊNCIA - [123 2]}" (25
    ''' chars). In "abc {TRANSFERÊNCIA - [123 2]} x", "{" is at 5 and "}" at 29, so
    ''' SUBSTRING(…,5,25) returns the key. A row without "{" yields an empty substring and does not
    ''' match.
    ''' </summary>
    Public Sub ExcluirOcorrenciaDeTransferenciaPorChaveObservacao(ByVal capRhTransferencia As String, NumSequencia As String)

        Dim chaveObservacaoTransferencia As String
        Dim SQL As New System.Text.StringBuilder
        Dim daoFichaFunc As New FichaFunc

        Try
            chaveObservacaoTransferencia = MontaChaveOcorrenciaDaTransferencia(capRhTransferencia, NumSequencia)
            With SQL

                .AppendLine("DELETE FROM FichaFunc WHERE SUBSTRING(Descricao_FFunc,")
                .AppendLine("                            CHARINDEX('{',Descricao_FFunc,1),")
                ' Single quotes in the key are doubled so it stays one SQL string literal. Only
                ' the first brace pair of a description is compared, so a key in a later pair is
                ' not found.
                .AppendLine("                            CHARINDEX('}',Descricao_FFunc,1)-CHARINDEX('{',Descricao_FFunc,1)+1) = " & String.Format("'{0}'", chaveObservacaoTransferencia.Replace("'", "''")))

            End With

            daoFichaFunc.ExecuteSql(SQL.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Finds one occurrence matching the transfer key and reads the paying company and site stored
    ''' in it as &lt;empPgto&gt; and &lt;obraPgto&gt; tags. If both are present, it writes them back
    ''' as EmpresaProc and ObraProc. With no matching row it does nothing.
    ''' </summary>
    Private Sub GravaEmpObraPgtoAnteriorTransferencia(ByVal numCapRH As String, NumSequencia As String)

        Dim chaveObservacaoTransferencia As String
        Dim empPgto As String
        Dim obraPgto As String
        Dim SQL As New System.Text.StringBuilder
        Dim daoFichaFunc As New FichaFunc
        Dim oInfoCapRH As CapacitacaoRHInfo

        Try
            chaveObservacaoTransferencia = MontaChaveOcorrenciaDaTransferencia(numCapRH, NumSequencia)
            With SQL

                .AppendLine("SELECT TOP 1 Descricao_FFunc FROM FichaFunc WHERE SUBSTRING(Descricao_FFunc,")
                .AppendLine("                            CHARINDEX('{',Descricao_FFunc,1),")
                .AppendLine("                            CHARINDEX('}',Descricao_FFunc,1)-CHARINDEX('{',Descricao_FFunc,1)+1) = " & String.Format("'{0}'", chaveObservacaoTransferencia.Replace("'", "''")))

            End With

            ' TOP 1 has no ORDER BY, so when several rows share the key, the database picks the
            ' one that is read.
            daoFichaFunc.loadDefaultView(SQL.ToString())
            If daoFichaFunc.RowCount > 0 Then
                empPgto = BuscarChaveArquivoXML(daoFichaFunc.Descricao_FFunc, "<empPgto>", "</empPgto>")
                ' The site is upper-cased before saving. The company is kept as text until the
                ' CShort below.
                obraPgto = BuscarChaveArquivoXML(daoFichaFunc.Descricao_FFunc, "<obraPgto>", "</obraPgto>").ToUpper

                ' If either tag is missing or empty, the method returns without touching
                ' CapacitacaoRH.
                If empPgto.Length = 0 OrElse obraPgto.Length = 0 Then
                    Exit Sub
                End If

                'Selecionando capacitação
                Using oDalCapRh As New CapacitacaoRH
                    ' The DAL is disposed right after loading. Only the detached info object is
                    ' used afterwards, and it is saved through AlterarCapacitacao.
                    oDalCapRh.LoadByPrimaryKey(numCapRH)
                    oInfoCapRH = oDalCapRh.GetInfoData()
                End Using

                ' CShort turns e.g. "12" into 12. Non-numeric text or a value beyond the Short
                ' range throws, and the Catch rethrows it.
                oInfoCapRH.EmpresaProc_CapRh = CShort(empPgto)
                oInfoCapRH.ObraProc_CapRh = obraPgto
                'Gravando dados seguintes
                AlterarCapacitacao(oInfoCapRH)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Gathers one line per missing or invalid field in sTexto and, if any exist, sets Sucesso to
    ''' False with a single combined message. It never throws for invalid data. The employee record
    ''' is loaded first because the admission-date check and the intern/salary-type rule read it.
    ''' </summary>
    Public Function ValidaInfoCapRHTransferencia(ByVal oTransferenciaInfo As CapRHTransferenciaInfo) As ResultadoExecucao

        Try


            Dim oDalCRH As New CapacitacaoRH
            Dim objTransResultado As ResultadoExecucao = New ResultadoExecucao
            Dim sTexto As String = String.Empty

            oDalCRH.LoadByPrimaryKey(oTransferenciaInfo.NumCapRH_CapRhTra)

            objTransResultado.Sucesso = True

            With oTransferenciaInfo

                If .IsColumnNull("NumCapRH_CapRhTra") Then
                    sTexto = sTexto & "Código da transferência" & vbCrLf
                End If

                If .IsColumnNull("NumSeq_CapRhTra") Then
                    sTexto = sTexto & "Número da sequência da transferência" & vbCrLf
                End If

                If .IsColumnNull("EmpOrigem_CapRhTra") Then
                    sTexto = sTexto & "Empresa de origem" & vbCrLf
                End If

                If .IsColumnNull("ObraOrigem_CapRhTra") Then
                    sTexto = sTexto & "Obra de origem" & vbCrLf
                End If

                If .IsColumnNull("EmpDestino_CapRhTra") Then
                    sTexto = sTexto & "Empresa de destino" & vbCrLf
                End If

                If .IsColumnNull("ObraDestino_CapRhTra") Then
                    sTexto = sTexto & "Obra destino" & vbCrLf
                End If

                ' The comparison with 0 is late-bound under Option Strict Off. Or, unlike OrElse,
                ' evaluates both sides, so GetValueColumn runs even when the column is null. A
                ' value of 0 or below counts as missing.
                If .TipoTrans_CapRhTra = 1 AndAlso (.IsColumnNull("MotivoDeslig_CapRhTra") Or Not .GetValueColumn("MotivoDeslig_CapRhTra") > 0) Then
                    sTexto = sTexto & "Motivo de desligamento" & vbCrLf
                End If

                If .IsColumnNull("DataInicio_CapRhTra") Then
                    sTexto = sTexto & "Data de transferência" & vbCrLf
                Else
                    ' The transfer date must be strictly after the admission date; the same day is
                    ' rejected.
                    If .DataInicio_CapRhTra <= oDalCRH.DtAdimissao_CapRH Then
                        sTexto = sTexto & "Data de transferência deve ser maior que a data de admissão" & vbCrLf
                    End If
                End If

                ' Admission types are required only when the employee is not an intern and
                ' TipoSal_CapRh is neither 8 nor 9. The destination type is needed only for type 1
                ' transfers.
                If oDalCRH.Estagiario_CapRH = False AndAlso oDalCRH.TipoSal_CapRh <> 9 AndAlso oDalCRH.TipoSal_CapRh <> 8 Then
                    'QUANDO O FUNCIONARIO NÂO É ESTAGIÁRIO, O CAMPO TIPO DE ADMISSÂO É OBRIGATÓRIO. 

                    If .IsColumnNull("TipoAdmOrigem_CapRhTra") Or Not .GetValueColumn("TipoAdmOrigem_CapRhTra") > 0 Then
                        sTexto = sTexto & "Tipo de admissão da origem" & vbCrLf
                    End If

                    If .TipoTrans_CapRhTra = 1 AndAlso (.IsColumnNull("TipoAdmDestino_CapRhTra") Or Not .GetValueColumn("TipoAdmDestino_CapRhTra") > 0) Then
                        sTexto = sTexto & "Tipo de admissão do destino" & vbCrLf
                    End If
                End If

                ' A null observation is accepted. Only text longer than 255 characters is flagged.
                If Not .IsColumnNull("Observacao_CapRhTra") AndAlso .Observacao_CapRhTra.Length > 255 Then
                    sTexto = sTexto & "Observação pode conter até 255 caracteres" & vbCrLf
                End If

            End With

            If sTexto.Length > 0 Then
                objTransResultado.Sucesso = False
                ' For example, missing origin site and start date give the header line followed by
                ' "Obra de origem" and "Data de transferência", each on its own line.
                objTransResultado.AddMensagem("Verificar os seguintes campos de transferência: " & vbCrLf & sTexto)
            End If

            Return objTransResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the error lines joined by newlines, or an empty string when everything passes.
    ''' Callers treat empty as valid.
    ''' </summary>
    Public Function ValidarCamposSucessaoNaAdmissao(ByVal numCapRH As Integer,
                                                    ByVal empresa As Integer,
                                                    ByVal empresaAnterior As Integer,
                                                    ByVal matricula As String,
                                                    ByVal matriculaAnterior As String,
                                                    ByVal dataTransferecia As Date) As String
        Try
            Dim sbErros As New System.Text.StringBuilder
            Dim gerEmpresa As New GerEmpresas
            Dim validaMesFechado As Boolean = False

            ''Validar data de admissao
            Dim info As CapRHContratoTrabalho
            info = ConsultarCapRhContratoTrabalhoPorCodigo(numCapRH)
            ' Dates are compared as yyyy-MM-dd text, so the time of day is ignored. The
            ' closed-month check is skipped only when a contract row exists and its DataAlt day
            ' equals the transfer day.
            If (info.RowCount > 0) Then
                If (Format(dataTransferecia, "yyyy-MM-dd") <> Format(info.DataAlt_CapRhCT, "yyyy-MM-dd")) Then
                    validaMesFechado = True
                End If
            Else
                validaMesFechado = True
            End If

            ' The closed-month check uses the first day of the transfer month for the destination
            ' company.
            If (validaMesFechado) AndAlso gerEmpresa.VerificaSeEmMesFechado(empresa,
                                                                            RetornaInicioFimMes(TipoDataRetorno.InicioMes, dataTransferecia)) Then
                sbErros.AppendLine("Data de transferência dentro do mês aberto")
            End If

            ' In VB string comparison Nothing and "" are equal, so both null and empty previous
            ' registrations are caught here.
            If (matriculaAnterior = vbNullString) Then
                sbErros.AppendLine("Matrícula anterior")
            Else
                'DTP-6212
                'Verifica se matrícula anterior é válida, ou seja, se nenhum outro funcionário possui cadastro com esse mesmo número de matrícula.
                If (VerificarMatricula(0, empresaAnterior, matriculaAnterior) = False) Then
                    ' VerificarMatricula receives 0 as the record number. A False result means the
                    ' previous registration already exists under the origin company's CNPJ root.
                    sbErros.AppendLine(String.Format("Matrícula anterior diferente de '{0}', pois outro funcionário tem cadastro com esse número", matriculaAnterior))
                End If

                'DTP-6212
                'Matrícula anterior não pode ser a mesma matrícula atual
                If (matriculaAnterior = matricula) Then
                    sbErros.AppendLine("Matrícula anterior diferente da matrícula atual")
                End If

                ' This check runs in addition to the two above, so one bad value can produce
                ' several error lines.
                If Not ValidaMatriculaFuncionario(matriculaAnterior).Sucesso Then
                    sbErros.AppendLine("Matrícula anterior maior que zero")
                End If
            End If

            ' The message is added when SeCNPJMesmaRaiz returns True for the origin and
            ' destination companies.
            If (gerEmpresa.SeCNPJMesmaRaiz(empresaAnterior, empresa)) Then
                sbErros.AppendLine("A empresa de origem com a raiz do CNPJ diferente da empresa de destino")
            End If

            Return sbErros.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when both queries come back at EOF, that is, no row uses this registration
    ''' under the company's CNPJ root. Any row from the transfer query or from the CapacitacaoRH
    ''' query gives False. The probe object carries company, registration, the given record number
    ''' and CodPes 0.
    ''' </summary>
    Public Function VerificarMatricula(ByVal numCapRH As Integer,
                                       ByVal empresa As Integer,
                                       ByVal matricula As String) As Boolean

        Try
            ''------------------------------------------------------------------
            'DTP-6205
            Dim daoCapRh As New CapacitacaoRHInfo

            Dim recFuncEmpresa As New Recordset

            daoCapRh.Empresa_CapRH = empresa
            daoCapRh.MatFunc_CapRh = matricula
            daoCapRh.Num_CapRH = numCapRH
            daoCapRh.CodPes_CapRH = 0

            'NO-16760 - [Erro ao definir matrícula de funcionário.]
            If ConsultaMatriculaTransferenciaPorRaizCNPJ(daoCapRh).EOF() Then

                ''NO-16916 - [Validação de matrícula diverge do UAU Desktop]
                'Verifica se existe o numero da matricula da empresa na tabela CapacitacaoRH
                If ValidaMatriculaPorRaizDeCNPJ(daoCapRh).EOF() Then
                    'Não existe matricula para a empresa na tabela CapacitacaoRH
                    Return True
                Else
                    'Existe matricula para a empresa na tabela CapacitacaoRH 
                    Return False
                End If

            Else
                Return False
            End If

            ''------------------------------------------------------------------

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the key that links a transfer to its FichaFunc occurrence, e.g. ("123","2") gives
    ''' "{TRANSFERÊNCIA - [123 2]}". Both SQL lookups above compare against this exact text, so
    ''' changing the format stops existing occurrences from being found or deleted.
    ''' </summary>
    Public Function MontaChaveOcorrenciaDaTransferencia(ByVal numCapRh As String, ByVal numSeq As String) As String
        MontaChaveOcorrenciaDaTransferencia = "{" & "TRANSFERÊNCIA" & " - " & "[" & numCapRh & " " & numSeq & "]" & "}"
    End Function

    ''' <summary>
    ''' Returns the employee's leaves that are still open at dataEntrada, meaning the return date is
    ''' after it or empty, together with person, admission and company data.
    ''' </summary>
    Public Function ConsultarAfastamentoTemporarioPendente(ByVal numCapRh As Integer, ByVal dataEntrada As Date) As Recordset

        Dim daoLicFunc As New LicFunc
        Dim sbSQL As New System.Text.StringBuilder

        Try
            With sbSQL

                .AppendLine("DECLARE @DataEntrada AS DATETIME")
                ' numCapRh is placed into a SMALLINT variable, so values above 32767 make the SET
                ' fail in SQL.
                .AppendLine("DECLARE @NumCapRh AS SMALLINT")
                .AppendLine(String.Format("SET @DataEntrada = {0}", MetodosGerais.FormatarDataBD(dataEntrada, False)))
                .AppendLine(String.Format("SET @NumCapRh = {0} ", numCapRh))

                .AppendLine("SELECT NumCapRH_LF ")
                .AppendLine("       ,Num_LF ")
                .AppendLine("       ,DataIni_LF ")
                .AppendLine("       ,DataRet_LF ")
                .AppendLine("       ,CodPes_CapRH ")
                .AppendLine("       ,dtAdimissao_CapRH ")
                .AppendLine("       ,nome_pes ")
                .AppendLine("       ,DtInicioF2_empes ")
                .AppendLine("       ,Empresa_CapEmp ")
                .AppendLine("       ,DataFolha_CapEmp ")
                .AppendLine("       ,DtInicioF2_empes ")
                .AppendLine("FROM   LicFunc	")
                .AppendLine("       INNER JOIN CapacitacaoRH ON  LicFunc.NumCapRH_LF = CapacitacaoRH.Num_CapRH ")
                .AppendLine("       INNER JOIN Pessoas ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH ")
                .AppendLine("       LEFT JOIN CapRhEmpresa ON CapRhEmpresa.NumCapRh_CapEmp = CapacitacaoRH.Num_CapRH ")
                ' DATEADD(MONTH, DATEDIFF(MONTH, 0, d), 0) truncates the entry date to the first
                ' day of its month, matching the monthly DataFolha row.
                .AppendLine("				  AND CapRhEmpresa.DataFolha_CapEmp =  DATEADD(MONTH, DATEDIFF(MONTH, 0, @DataEntrada), 0) ")
                .AppendLine("       LEFT JOIN EmpresaESocial ON EmpresaESocial.Empresa_empes = CapRhEmpresa.Empresa_CapEmp ")
                .AppendLine("WHERE  NumCapRH_LF = @NumCapRh")
                ' This WHERE test on a left-joined column drops rows without a matching
                ' CapRhEmpresa/EmpresaESocial, because a comparison with NULL is never true. The
                ' eSocial start date must also be strictly before the entry date.
                .AppendLine("       AND DtInicioF2_empes < @DataEntrada ")
                .AppendLine("	    AND (DataRet_LF > @DataEntrada OR DataRet_LF IS NULL) ")

            End With

            Return daoLicFunc.LoadSqlRecordset(sbSQL.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each of these three wrappers opens its own FichaFunc DAL inside Using, so it is disposed
    ''' even when the call throws.
    ''' </summary>
    Public Sub InserirFichaFunc(ByVal infoFichaFunc As FichaFuncInfo)

        Try
            Using daoFichaFunc As New FichaFunc

                daoFichaFunc.Insert(infoFichaFunc)

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub AlteraFichaFunc(ByVal infoFichaFunc As FichaFuncInfo)

        Try
            Using daoFichaFunc As New FichaFunc

                daoFichaFunc.Alter(infoFichaFunc)

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluiFichaFunc(ByVal infoFichaFunc As FichaFuncInfo)

        Try
            Using daoFichaFunc As New FichaFunc

                daoFichaFunc.Delete(infoFichaFunc)

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Reads the current company and site first so the change occurrence can show the old values.
    ''' Then it updates CapRhEmpresa, rewrites the admission occurrence text, inserts a change
    ''' occurrence, updates CapacitacaoRH by direct SQL and, if given, the educational entity on the
    ''' contract. Returns True or throws.
    ''' </summary>
    Public Function AlterarEmpresaObraAdmissao(ByVal numCapRh As String, ByVal empresaLotacao As String, ByVal obraLotacao As String, ByVal dataCancelamento As Date, ByVal empresaPgto As String, ByVal obraPgto As String, ByVal empresaAdm As String, ByVal obraAdm As String, ByVal matricula As String, ByVal funcao As String, ByVal cargo As String, ByVal contabiliza As Byte, ByVal entidadeEducativa As String, ByVal horaTrab As String, ByVal horaSemanal As String, ByVal horario As String, ByVal jornada As String, ByVal quadroHor As String, ByVal tipoOcor_Admissao As Integer, ByVal tipoOcor_MudancaEmpObra As Integer) As Boolean

        Dim SQL As New System.Text.StringBuilder
        Dim SQLOcor As New System.Text.StringBuilder
        Dim daoCRH As New CapacitacaoRH
        Dim daoFichaFunc As New FichaFuncInfo
        Dim daoFichaFuncAdmissao As New FichaFunc
        Try
            daoCRH = ConsultarCapacitacaoRHPelaChave(numCapRh)

            ' These values must be read before the UPDATE below, which overwrites them.
            Dim empresaAnterior As Integer = daoCRH.Empresa_CapRH
            Dim obraAnterior As String = daoCRH.Obra_CapRH

            'SUP-6829 - 15/10/2018
            'Durante a admissão, alterar a empresa/obra de lotação da tabela capRhEmpresa
            'somente se o mês estiver aberto.
            AlterarCapRHEmpresaPorFuncionario(numCapRh, empresaLotacao, obraLotacao)

            SQL.Clear()
            'Alterando a descrição da ficha funcional do funcionário
            daoFichaFuncAdmissao = ConsultaFichaFuncPorChave(numCapRh, tipoOcor_Admissao, 1)
            If daoFichaFuncAdmissao.RowCount > 0 Then
                daoFichaFunc = daoFichaFuncAdmissao.GetInfoData()
                daoFichaFunc.Descricao_FFunc = TextoOcorrenciaAdmissao(numCapRh, daoCRH.DtAdimissao_CapRH, matricula, empresaLotacao, obraLotacao)
                AlteraFichaFunc(daoFichaFunc)
            End If


            'Inserir uma nova ficha (Mudança de Empresa/Obra de Trabalho)
            With SQLOcor
                .AppendLine("OCORRÊNCIA DE ALTERAÇÃO DE EMPRESA/OBRA DE LOTAÇÃO")
                ' For example: "ESTAVA NA EMPRESA 1 OBRA A01 PARA A EMPRESA 2 OBRA B02".
                .AppendLine(String.Format("ESTAVA NA EMPRESA {0} OBRA {1} PARA A EMPRESA {2} OBRA {3}", empresaAnterior, obraAnterior, empresaLotacao, obraLotacao))
            End With
            ' The change occurrence is dated with dataCancelamento and is inserted on every call,
            ' even when company and site are unchanged.
            GravaFichaOcorrencia(numCapRh, dataCancelamento, SQLOcor.ToString, tipoOcor_MudancaEmpObra, "", "", "", 0, 0)

            With SQL

                .AppendLine("UPDATE CapacitacaoRH ")
                .AppendLine("SET ")
                ' Numeric fields pass through ValorNumericoSql, which throws on empty or
                ' non-numeric text. This happens after the CapRhEmpresa and occurrence writes
                ' above have already run. Text fields get their single quotes doubled.
                .AppendLine(String.Format("   Empresa_CapRH = {0}, ", ValorNumericoSql(empresaLotacao)))
                .AppendLine(String.Format("   EmpresaProc_CapRh = {0}, ", ValorNumericoSql(empresaPgto)))
                .AppendLine(String.Format("   EmpAdmissao_CapRH = {0}, ", ValorNumericoSql(empresaAdm)))
                .AppendLine(String.Format("   Obra_CapRH = '{0}', ", obraLotacao.Replace("'", "''")))
                .AppendLine(String.Format("   ObraProc_CapRh = '{0}', ", obraPgto.Replace("'", "''")))
                .AppendLine(String.Format("   ObraAdmissao_CapRH = '{0}',  ", obraAdm.Replace("'", "''")))
                .AppendLine(String.Format("   MatFunc_CapRh = '{0}',  ", matricula.Replace("'", "''")))
                ' Function, regime and timetable accept an empty string and are written as NULL.
                ' The other numeric fields do not accept empty text.
                .AppendLine(String.Format("   NumFunc_CapRh = {0},  ", If(funcao.Length = 0, "NULL", ValorNumericoSql(funcao))))
                .AppendLine(String.Format("   CodCargo_CapRH = '{0}',  ", cargo.Replace("'", "''")))
                ' contabiliza is a Byte, so its formatted value is always a plain integer.
                .AppendLine(String.Format("   ContabilizaPagadora_CapRh = {0},  ", contabiliza))
                .AppendLine(String.Format("   HoraTrab_CapRH = {0},  ", ValorNumericoSql(horaTrab)))
                .AppendLine(String.Format("   HoraTrabSem_CapRH = {0},  ", ValorNumericoSql(horaSemanal)))
                .AppendLine(String.Format("   NumHor_CapRH = {0},  ", ValorNumericoSql(horario)))
                .AppendLine(String.Format("   RegimeJornada_CapRh = {0},  ", If(jornada.Length = 0, "NULL", ValorNumericoSql(jornada))))
                .AppendLine(String.Format("   NumHorTr_CapRh = {0}  ", If(quadroHor.Length = 0, "NULL", ValorNumericoSql(quadroHor))))
                .AppendLine(String.Format("WHERE Num_CapRH = {0}", ValorNumericoSql(numCapRh)))

            End With
            daoCRH.ExecuteSql(SQL.ToString)

            SQL.Clear()

            'Entidade Educativa 
            If entidadeEducativa <> "" Then
                ' The education company is set to the new lotação company, not the paying or
                ' admission one.
                With SQL

                    .AppendLine("UPDATE CapRHContratoTrabalho ")
                    .AppendLine("SET ")
                    .AppendLine(String.Format("   NumEntEduc_CapRhCT = {0}, ", ValorNumericoSql(entidadeEducativa)))
                    .AppendLine(String.Format("   EmpEduc_CapRhCT = {0} ", ValorNumericoSql(empresaLotacao)))
                    .AppendLine(String.Format("WHERE NumCapRH_CapRhCT = {0}", ValorNumericoSql(numCapRh)))

                End With
                daoCRH.ExecuteSql(SQL.ToString)
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Parses with the invariant culture, allowing surrounding spaces, a leading sign and a dot as
    ''' decimal point. " -12.50 " becomes "-12.50", while "1,5", "1e3" and Nothing throw
    ''' ArgumentException. The returned text holds only a sign, digits and a dot.
    ''' </summary>
    Private Shared Function ValorNumericoSql(ByVal valor As String) As String
        Dim numero As Decimal
        Dim estilo As System.Globalization.NumberStyles = System.Globalization.NumberStyles.AllowLeadingWhite Or
                                                          System.Globalization.NumberStyles.AllowTrailingWhite Or
                                                          System.Globalization.NumberStyles.AllowLeadingSign Or
                                                          System.Globalization.NumberStyles.AllowDecimalPoint
        If valor Is Nothing OrElse Not Decimal.TryParse(valor, estilo, System.Globalization.CultureInfo.InvariantCulture, numero) Then
            Throw New ArgumentException(String.Format("Valor numérico inválido: '{0}'", valor))
        End If
        Return numero.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Builds a single line such as "OCORRÊNCIA DE ADMISSÃO - DATA ADMISSÃO: &lt;dd/MM/yyyy&gt;,
    ''' RH: 123, MATRÍCULA: 456, EMPRESA: 1, OBRA: A01". AlterarEmpresaObraAdmissao stores it as the
    ''' admission occurrence description.
    ''' </summary>
    Public Function TextoOcorrenciaAdmissao(ByVal numCapRH As String, ByVal data As Date, ByVal matricula As String, ByVal empresa As String, ByVal obra As String) As String
        'Define o texto da observação da ocorrencia de admissao para o funcionario 
        Try
            Dim sbTexto As New System.Text.StringBuilder

            sbTexto.Append(String.Format("OCORRÊNCIA DE ADMISSÃO - DATA ADMISSÃO: {0}", Format(data, "dd/MM/yyyy")))
            sbTexto.Append(String.Format(", RH: {0}", numCapRH))
            sbTexto.Append(String.Format(", MATRÍCULA: {0}", matricula))
            sbTexto.Append(String.Format(", EMPRESA: {0}", empresa))
            sbTexto.Append(String.Format(", OBRA: {0}", obra))

            Return sbTexto.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
