' Manages health-plan discount entries (PlanoSaudeDescontos rows): it validates them, saves them
' month by month, updates, deletes or unlinks them from payroll calculations, and queries them for
' reports. GravarPlanoSaudeDesconto drives the save path. It checks the beneficiary, walks each
' month of the period and calls ValidarGravarPlanoSaudeDesconto and its helpers for that month.
' Then it either writes a change-history comment and calls UpdatePlanoSaudeDesconto, or calls
' InsertPlanoSaudeDesconto. Deletion goes through ValidarExclusaoPlanoSaudeDesconto, then the
' exclusion history, then DeletePlanoSaudeDesconto. Every validator records its messages with
' AdicionarErroNoDicionario in the instance dictionary _mensagemErro, and RetornarMsgErroVB6 later
' turns everything collected on the same instance into one column-formatted text.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Comp.Enumeradores
Imports System.Text

''' <Enterprise Arquitect - Document manager>
''' <Name>GerPlanoSaudeDesconto</Name>
''' <Description>Classe de lancamento de desconto do plano de saude</Description>
''' <Module>Talledex.UAU.Comp</Module>
''' <Product>UAU</Product>
''' <MBConfig>
''' <ChangePermited></ChangePermited>
''' </MBConfig>
''' <TableProducer GroupName="RH">
''' <Table name="PlanoSaudeDescontos">
''' <Description>Tabela de plano de saude de desconto</Description>
''' <Action type="Select" handle="CP_EnterpriseArquitect_Document_Manager_GetplanoSaudeDesconto">Procedure que carrega o desconto do plano de saude.</Action>
''' </Table>
''' <Table name="PlanoSaude">
''' <Description>Tabela de plano de saude</Description>
''' <Action type="Select" handle="CP_EnterpriseArquitect_Document_Manager_GetPlanoSaude">Procedure que carrega o plano de saude</Action>
''' <Action type="Select" handle="CP_EnterpriseArquitect_Document_Manager_GetPlanoSaudePlanoSaudeEmp">Procedure que carrega o plano de saude junto com o plano de saude empresa</Action>
''' </Table>
''' <Table name="CapacitacaoRH">
''' <Description>Recrutamento e Selecao</Description>
''' <Action type="Select" handle="CP_EnterpriseArquitect_Document_Manager_GetCapacitacaoRH">Procurar os dados da capacitacao available no fichario de funcionario para lancar o desconto do plano de saude.</Action>
''' </Table>
''' </TableProducer>
<ComClass()>
Public Class GerPlanoSaudeDesconto
    Implements IDisposable

#Region " Class Scope "

    ''' <summary>
    ''' Holds the error messages from every validation step, grouped per beneficiary/plan/company
    ''' triple. Nothing in this class removes entries, so messages from all calls on one instance
    ''' accumulate until RetornarMsgErroVB6 formats them. The validators set Sucesso = False
    ''' separately, so this dictionary carries the text and ResultadoExecucao carries only the
    ''' outcome.
    ''' </summary>
    Private _mensagemErro As New Dictionary(Of DadosBeneficiario, List(Of String))

    ''' <summary>
    ''' Serves as the key for _mensagemErro. Being a structure, it compares by value, so two errors
    ''' raised for the same beneficiary code, plan code and company code land in the same message
    ''' list. The missing-beneficiary error uses 0 for all three codes and so forms its own group.
    ''' </summary>
    Private Structure DadosBeneficiario
        Public Property CodigoBeneficiario As Integer
        Public Property CodigoPlano As Integer
        Public Property CodigoEmp As Integer
    End Structure

#End Region

#Region "Metodos Private"

    ''' <summary>
    ''' Grava o historico da exclusão do lançamento de desconto do plano de saude
    ''' </summary>
    ''' <param name="infoPlanoSaudeDesconto"></param>
    ''' <param name="usuarioExclusao"></param>
    ''' <remarks></remarks>
    Private Sub GravarAnexoExclusaoPlanoSaudeDescontosEmPlanoSaudeBeneficiarios(ByVal infoPlanoSaudeDesconto As Repositorio.PlanoSaudeDescontosInfo, ByVal usuarioExclusao As String)

        ' Records an internal comment describing a deleted entry under the beneficiary's
        ' attachment key, so the deletion shows in that beneficiary's history. Only columns that
        ' hold a value are listed, and usuarioExclusao is recorded as the author.
        ' ExcluirPlanoSaudeDesconto calls this before deleting the row, while the values are still
        ' in the info.
        Dim gerAnexo As New GerAnexo

        Try

            ' Builds the key from plan and beneficiary; for example, plan 7 and beneficiary 12
            ' give "PLANOSAUDEBENEFICIARIOS 7-12". The alteration history builds its key the same
            ' way, so both kinds of comment attach to the same beneficiary record.
            Dim chaveAnexo As String = "PLANOSAUDEBENEFICIARIOS " & CStr(infoPlanoSaudeDesconto.CodPlano_psd) & "-" & CStr(infoPlanoSaudeDesconto.CodBen_psd)

            Dim Mensagem As New StringBuilder

            Mensagem.AppendLine("*******Exclusão de registro******")
            Mensagem.AppendLine("Exclusão de lançamento de desconto")

            ' Each block below appends one line only when its column is not null. The two header
            ' lines above are always written, so the comment is never blank even if every column
            ' is null.
            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodPlano_psd) Then
                Mensagem.AppendLine(String.Format("Codigo plano: {0}", infoPlanoSaudeDesconto.CodPlano_psd))
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodBen_psd) Then
                Mensagem.AppendLine(String.Format("Codigo benef: {0}", infoPlanoSaudeDesconto.CodBen_psd))
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodTab_psd) Then
                Mensagem.AppendLine(String.Format("Codigo tabela: {0}", infoPlanoSaudeDesconto.CodTab_psd))
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.MesFolha_psd) Then
                ' Formats the month as MM-yyyy, so only the month and year of MesFolha_psd appear
                ' in the history, not the day.
                Mensagem.AppendLine(String.Format("Mês folha: {0}", Format(infoPlanoSaudeDesconto.MesFolha_psd, "MM-yyyy")))
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Valor_psd) Then
                ' The "N" format uses the current culture's thousands and decimal separators with
                ' two decimal places.
                Mensagem.AppendLine(String.Format("Valor: {0}", infoPlanoSaudeDesconto.Valor_psd.ToString("N")))
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Tipo_psd) Then
                Mensagem.AppendLine(String.Format("Tipo lanc: {0}", infoPlanoSaudeDesconto.Tipo_psd))
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Dirf_psd) Then
                Mensagem.AppendLine(String.Format("Dirf: {0}", infoPlanoSaudeDesconto.Dirf_psd))
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.MesReferencia_psd) Then
                Mensagem.AppendLine(String.Format("Mês ref: {0}", Format(infoPlanoSaudeDesconto.MesReferencia_psd, "MM-yyyy")))
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodEmp_psd) Then
                Mensagem.AppendLine(String.Format("Empresa: {0}", infoPlanoSaudeDesconto.CodEmp_psd))
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.LocalCalculo_psd) Then
                Mensagem.AppendLine(String.Format("Local calculo: {0}", infoPlanoSaudeDesconto.LocalCalculo_psd))
            End If


            ' Records the primary key in the text so the deleted row can still be identified from
            ' the history after it is gone.
            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Numero_psd) Then
                Mensagem.AppendLine(String.Format("Numero(PK): {0}", infoPlanoSaudeDesconto.Numero_psd))
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.NumPsf_psd) Then
                Mensagem.AppendLine(String.Format("Cod. faixa: {0}", infoPlanoSaudeDesconto.NumPsf_psd))
            End If

            If Trim(Mensagem.ToString) = "" Then Return

            ' Inserts the comment as internal and group-selected, stamped with Now and authored by
            ' usuarioExclusao. AtualizarVinculos is then called with the same key and comment
            ' type, so both calls must keep using an identical chaveAnexo.
            gerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chaveAnexo, Mensagem.ToString, Now, usuarioExclusao, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveAnexo, "", True)

        Catch ex As Exception
            ' Rethrows unchanged. Because of this, a failure while writing the history stops
            ' ExcluirPlanoSaudeDesconto before DeletePlanoSaudeDesconto runs.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Grava o historico das alterações do plano de saude
    ''' </summary>
    ''' <param name="infoPlanoSaudeDesconto"></param>
    ''' <remarks></remarks>
    Private Sub GravarAnexoAlteracaoPlanoSaudeDescontosEmPlanoSaudeBeneficiarios(ByVal infoPlanoSaudeDesconto As Repositorio.PlanoSaudeDescontosInfo)

        ' Builds a two-column before/after comment for an entry about to be updated. The "before"
        ' values come from the stored row loaded by Numero_psd, so this must run before
        ' UpdatePlanoSaudeDesconto, as GravarPlanoSaudeDesconto does. After the update, the stored
        ' row would already hold the new values and no difference would be found.
        Dim gerAnexo As New GerAnexo

        Dim chaveAnexo As String = "PLANOSAUDEBENEFICIARIOS " & CStr(infoPlanoSaudeDesconto.CodPlano_psd) & "-" & CStr(infoPlanoSaudeDesconto.CodBen_psd)
        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos
        Dim Mensagem As New StringBuilder

        Try

            ' Loads the stored version of the same entry by primary key; it supplies the
            ' "PARAMETRIZAÇÕES ANTERIORES" column.
            vPlanoSaudeDescontos.LoadByPrimaryKey(infoPlanoSaudeDesconto.Numero_psd)

            Mensagem.AppendLine("*******Alterações efetuadas******")
            Mensagem.AppendLine("Lançamento de desconto")
            ' Writes a header for two columns. LSet pads the old value to 40 characters and the
            ' new value follows, so both line up under these titles.
            Mensagem.AppendLine("PARAMETRIZAÇÕES ANTERIORES:             PARAMETRIZAÇÕES ATUAIS:")

            ' Compares a field only when it is non-null both in the incoming info and in the
            ' stored row, so a value being filled for the first time or cleared is not reported.
            ' The stored row is tested with the info's column-name constant, which names the same
            ' column in both objects.
            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodPlano_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodPlano_psd) Then
                If vPlanoSaudeDescontos.CodPlano_psd <> infoPlanoSaudeDesconto.CodPlano_psd Then
                    ' Example: "Codigo plano: 7" is 15 characters, so LSet adds 25 spaces and the
                    ' new value starts at column 41. An old text longer than 40 characters is cut
                    ' at 40.
                    Mensagem.Append(LSet(String.Format("Codigo plano: {0}", vPlanoSaudeDescontos.CodPlano_psd), 40))
                    Mensagem.AppendLine(String.Format("Codigo plano: {0}", infoPlanoSaudeDesconto.CodPlano_psd))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodBen_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodBen_psd) Then
                If vPlanoSaudeDescontos.CodBen_psd <> infoPlanoSaudeDesconto.CodBen_psd Then
                    Mensagem.Append(LSet(String.Format("Codigo benef: {0}", vPlanoSaudeDescontos.CodBen_psd), 40))
                    Mensagem.AppendLine(String.Format("Codigo benef: {0}", infoPlanoSaudeDesconto.CodBen_psd))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodTab_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodTab_psd) Then
                If vPlanoSaudeDescontos.CodTab_psd <> infoPlanoSaudeDesconto.CodTab_psd Then
                    Mensagem.Append(LSet(String.Format("Codigo tabela: {0}", vPlanoSaudeDescontos.CodTab_psd), 40))
                    Mensagem.AppendLine(String.Format("Codigo tabela: {0}", infoPlanoSaudeDesconto.CodTab_psd))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.MesFolha_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.MesFolha_psd) Then
                If vPlanoSaudeDescontos.MesFolha_psd <> infoPlanoSaudeDesconto.MesFolha_psd Then
                    Mensagem.Append(LSet(String.Format("Mês folha: {0}", Format(vPlanoSaudeDescontos.MesFolha_psd, "MM-yyyy")), 40))
                    Mensagem.AppendLine(String.Format("Mês folha: {0}", Format(infoPlanoSaudeDesconto.MesFolha_psd, "MM-yyyy")))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Valor_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Valor_psd) Then
                If vPlanoSaudeDescontos.Valor_psd <> infoPlanoSaudeDesconto.Valor_psd Then
                    Mensagem.Append(LSet(String.Format("Valor: {0}", vPlanoSaudeDescontos.Valor_psd.ToString("N")), 40))
                    Mensagem.AppendLine(String.Format("Valor: {0}", infoPlanoSaudeDesconto.Valor_psd.ToString("N")))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Tipo_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Tipo_psd) Then
                If vPlanoSaudeDescontos.Tipo_psd <> infoPlanoSaudeDesconto.Tipo_psd Then
                    Mensagem.Append(LSet(String.Format("Tipo: {0}", vPlanoSaudeDescontos.Tipo_psd), 40))
                    Mensagem.AppendLine(String.Format("Tipo: {0}", infoPlanoSaudeDesconto.Tipo_psd))
                End If
            End If

            ' Observation texts are usually long. LSet truncates the old one at 40 characters,
            ' including the label, while the new one is appended in full.
            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Observacao_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Observacao_psd) Then
                If vPlanoSaudeDescontos.Observacao_psd <> infoPlanoSaudeDesconto.Observacao_psd Then
                    Mensagem.Append(LSet(String.Format("Observação: {0}", vPlanoSaudeDescontos.Observacao_psd), 40))
                    Mensagem.AppendLine(String.Format("Observação: {0}", infoPlanoSaudeDesconto.Observacao_psd))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodProvDesc_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodProvDesc_psd) Then
                If vPlanoSaudeDescontos.CodProvDesc_psd <> infoPlanoSaudeDesconto.CodProvDesc_psd Then
                    Mensagem.Append(LSet(String.Format("Rubrica: {0}", vPlanoSaudeDescontos.CodProvDesc_psd), 40))
                    Mensagem.AppendLine(String.Format("Rubrica: {0}", infoPlanoSaudeDesconto.CodProvDesc_psd))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Dirf_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Dirf_psd) Then
                If vPlanoSaudeDescontos.Dirf_psd <> infoPlanoSaudeDesconto.Dirf_psd Then
                    Mensagem.Append(LSet(String.Format("Dirf: {0}", vPlanoSaudeDescontos.Dirf_psd), 40))
                    Mensagem.AppendLine(String.Format("Dirf: {0}", infoPlanoSaudeDesconto.Dirf_psd))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.MesReferencia_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.MesReferencia_psd) Then
                If vPlanoSaudeDescontos.MesReferencia_psd <> infoPlanoSaudeDesconto.MesReferencia_psd Then
                    Mensagem.Append(LSet(String.Format("Mês ref: {0}", Format(vPlanoSaudeDescontos.MesReferencia_psd, "MM-yyyy")), 40))
                    Mensagem.AppendLine(String.Format("Mês ref: {0}", Format(infoPlanoSaudeDesconto.MesReferencia_psd, "MM-yyyy")))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodEmp_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodEmp_psd) Then
                If vPlanoSaudeDescontos.CodEmp_psd <> infoPlanoSaudeDesconto.CodEmp_psd Then
                    Mensagem.Append(LSet(String.Format("Empresa: {0}", vPlanoSaudeDescontos.CodEmp_psd), 40))
                    Mensagem.AppendLine(String.Format("Empresa: {0}", infoPlanoSaudeDesconto.CodEmp_psd))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.LocalCalculo_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.LocalCalculo_psd) Then
                If vPlanoSaudeDescontos.LocalCalculo_psd <> infoPlanoSaudeDesconto.LocalCalculo_psd Then
                    Mensagem.Append(LSet(String.Format("Local calculo: {0}", vPlanoSaudeDescontos.LocalCalculo_psd), 40))
                    Mensagem.AppendLine(String.Format("Local calculo: {0}", infoPlanoSaudeDesconto.LocalCalculo_psd))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Numero_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.Numero_psd) Then
                If vPlanoSaudeDescontos.Numero_psd <> infoPlanoSaudeDesconto.Numero_psd Then
                    Mensagem.Append(LSet(String.Format("Numero: {0}", vPlanoSaudeDescontos.Numero_psd), 40))
                    Mensagem.AppendLine(String.Format("Numero: {0}", infoPlanoSaudeDesconto.Numero_psd))
                End If
            End If

            If Not infoPlanoSaudeDesconto.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.NumPsf_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.NumPsf_psd) Then
                If vPlanoSaudeDescontos.NumPsf_psd <> infoPlanoSaudeDesconto.NumPsf_psd Then
                    Mensagem.Append(LSet(String.Format("Cod. faixa: {0}", vPlanoSaudeDescontos.NumPsf_psd), 40))
                    Mensagem.AppendLine(String.Format("Cod. faixa: {0}", infoPlanoSaudeDesconto.NumPsf_psd))
                End If
            End If

            If Trim(Mensagem.ToString) = "" Then Return

            ' Uses UsrAlt_psd as the author, which SetarInfoPlanoSaudeDesconto fills only for
            ' existing entries (numero_psd > 0); that matches this update-only path. The comment
            ' is written even when no compared field differs, in which case it holds only the
            ' header lines.
            gerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chaveAnexo, Mensagem.ToString, Now, infoPlanoSaudeDesconto.UsrAlt_psd, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            ' Links the comment to the same beneficiary key used for InserirComentario. This call
            ' passes 0 as the third argument, whereas the exclusion history passes an empty
            ' string.
            gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveAnexo, 0, True)

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Writes an event record (key PLANOSAUDEDESCONTO, origin GERPLANOSAUDEDESCONTO, object FOLHA)
    ''' that summarises the entry's plan, beneficiary, month, type, value and Dirf flag. When Evento
    ''' is "UPDATE", it also looks up stored entries for the same beneficiary, plan and MesFolha_psd
    ''' and appends the stored VALOR and DIRF, so the description lists the new values first and the
    ''' stored ones after.
    ''' </summary>
    Private Sub GravarLogEvento(ByVal infoPlanoSaudeDesconto As Repositorio.PlanoSaudeDescontosInfo, ByVal Evento As String)

        Dim vGerEventos As New GerEventos
        Dim vInfoEvento As New Repositorio.EventosInfo
        Dim vMsg As String
        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

        Try
            ' Example: plan 7, beneficiary 12, type 1, value 150 and Dirf True give "PLANO 7 BENEF
            ' 12 MES", then the month as MM/yyyy, then "TIPO 1 VALOR 150 DIRF SIM".
            vMsg = "PLANO " & CStr(infoPlanoSaudeDesconto.CodPlano_psd) & " "
            vMsg = vMsg & "BENEF " & CStr(infoPlanoSaudeDesconto.CodBen_psd) & " "
            vMsg = vMsg & "MES " & Format(infoPlanoSaudeDesconto.MesFolha_psd, "MM/yyyy") & " "
            vMsg = vMsg & "TIPO " & CStr(infoPlanoSaudeDesconto.Tipo_psd) & " "
            vMsg = vMsg & "VALOR " & CStr(infoPlanoSaudeDesconto.Valor_psd) & " "
            ' Dirf_psd is a Boolean, so CStr yields "True" or "False", which Boolean.Parse
            ' accepts; the flag is then written as SIM or NÃO.
            vMsg &= "DIRF " & IIf(Boolean.Parse(CStr(infoPlanoSaudeDesconto.Dirf_psd)), "SIM", "NÃO")

            If Evento = "UPDATE" Then
                With vPlanoSaudeDescontos
                    .Where.CodBen_psd.Value = infoPlanoSaudeDesconto.CodBen_psd
                    .Where.CodPlano_psd.Value = infoPlanoSaudeDesconto.CodPlano_psd
                    .Where.MesFolha_psd.Value = infoPlanoSaudeDesconto.MesFolha_psd

                    ' Combines the three Where values with AND. If several rows match, GetColumn
                    ' reads only the current row, so only one stored value and Dirf are appended.
                    .Query.Load("AND")

                    If .RowCount > 0 Then
                        vMsg &= " VALOR " & CStr(Double.Parse(CStr(.GetColumn("Valor_psd")))) & " "
                        vMsg &= "DIRF " & IIf(Boolean.Parse(CStr(.GetColumn("Dirf_psd"))), "SIM", "NÃO") & " "
                    End If
                End With
            End If

            vInfoEvento.Chave_ev = "PLANOSAUDEDESCONTO"
            With vInfoEvento
                .Data_ev = Now.Date
                .Descricao_ev = vMsg
                .Origem_ev = "GERPLANOSAUDEDESCONTO"
                .Evento_ev = Evento
                ' Keeps only the time of day in Hora_ev: the current time is formatted as HH:mm:ss
                ' and converted back to a Date, while Data_ev holds the date part separately.
                .Hora_ev = CDate(Date.Now.ToString("HH:mm:ss"))
                .Objeto_ev = "FOLHA"
                ' The event user is UsrAlt_psd, which is filled only when
                ' SetarInfoPlanoSaudeDesconto built the info for an existing entry.
                .Usuario_ev = infoPlanoSaudeDesconto.UsrAlt_psd
            End With

            ' Persists the event through GerEventos; any exception goes to the caller unchanged.
            vGerEventos.InserirEventos(vInfoEvento)

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="infoPlanoSaudDesconto"></param>
    ''' <param name="DataInicio"></param>
    ''' <param name="DataFinal"></param>
    ''' <param name="alteracao"></param>
    ''' <param name="LancamentoCoparticipacaoPelaTela"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidarGravarPlanoSaudeDesconto(ByVal infoPlanoSaudDesconto As Repositorio.PlanoSaudeDescontosInfo, _
                                                     ByVal DataInicio As Date, ByVal DataFinal As Date, _
                                                     ByVal alteracao As Boolean, Optional ByVal LancamentoCoparticipacaoPelaTela As Boolean = False) As ResultadoExecucao

        ' Runs all business checks for saving one month of an entry and returns Sucesso = False if
        ' any fails. Most checks record their message and continue, so several problems can be
        ' reported together. Only the conflict with automatic entries and the change of a
        ' calculated coparticipation return at once. DataInicio and DataFinal are ByVal, so
        ' normalising them here leaves the caller's loop dates untouched; alteracao is True when
        ' the entry already exists.
        Dim vResultadoExecucao As New ResultadoExecucao
        Dim vPlanoSaudeBeneficiarios As New Repositorio.PlanoSaudeBeneficiarios
        Dim vCapacitacaoRH As New Repositorio.CapacitacaoRH
        Dim vDependente As New Repositorio.Dependente
        Dim vGerFerias As New ResultadoExecucao
        Dim vPlanoSaude As New Repositorio.PlanoSaude
        Dim vEmpRH As New Repositorio.EmpRH

        ' Starts as success. Any failing check below sets it to False, and nothing in this method
        ' sets it back to True.
        vResultadoExecucao.Sucesso = True
        Try

            ' Keys a missing beneficiary with 0/0/0 rather than the entry's plan and company, so
            ' in the report it appears on a row of its own.
            If infoPlanoSaudDesconto.CodBen_psd = 0 Then
                vResultadoExecucao.Sucesso = False
                AdicionarErroNoDicionario("Informe o beneficiário!", 0, 0, 0)
            End If

            ' A missing plan does not stop validation; the later lookups still run, using plan 0.
            If infoPlanoSaudDesconto.CodPlano_psd = 0 Then
                AdicionarErroNoDicionario("O plano de saúde não foi informado.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                vResultadoExecucao.Sucesso = False
            End If

            ' Accepts a zero value only when Tipo_psd is 3. Example: type 1 with value 0 fails,
            ' while type 3 with value 0 passes.
            If infoPlanoSaudDesconto.Valor_psd = 0 And infoPlanoSaudDesconto.Tipo_psd <> 3 Then
                vResultadoExecucao.Sucesso = False
                AdicionarErroNoDicionario("O valor do desconto não foi informado.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
            End If

            ' The upper bound is inclusive: 100000 passes and 100000.01 fails.
            If infoPlanoSaudDesconto.Valor_psd > 100000 Then
                vResultadoExecucao.Sucesso = False
                AdicionarErroNoDicionario("O valor do desconto não pode ser maior que 100.000,00.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
            End If

            If infoPlanoSaudDesconto.Tipo_psd = 1 Then 'Mensalista

                If DataInicio = "#12:00:00 AM#" Or DataFinal = "#12:00:00 AM#" Then
                    vResultadoExecucao.Sucesso = False
                    AdicionarErroNoDicionario("Período inválido.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                End If

                ' Moves both ends to their month start, so only months are compared. An end on the
                ' 1st of a month paired with a start on the 30th of the same month passes; an end
                ' in February paired with a start in March fails.
                DataInicio = RetornaInicioFimMes(TipoDataRetorno.InicioMes, DataInicio)
                DataFinal = RetornaInicioFimMes(TipoDataRetorno.InicioMes, DataFinal)

                If DataFinal < DataInicio Then
                    vResultadoExecucao.Sucesso = False
                    AdicionarErroNoDicionario("Período inválido.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                End If

            End If

            'Valida a parametrização local calculo do plano de saúde
            If infoPlanoSaudDesconto.LocalCalculo_psd = EnLocalCalculo.ferias Then
                ' Loads the plan only for Férias entries. When the plan itself is set to discount
                ' in the holiday calculation (CalcFerias_pls), separate entries with local Férias
                ' are refused.
                vPlanoSaude.LoadByPrimaryKey(infoPlanoSaudDesconto.CodPlano_psd)
                If vPlanoSaude.CalcFerias_pls Then
                    vResultadoExecucao.Sucesso = False
                    AdicionarErroNoDicionario("Lançamentos com o local de cálculo 'Férias' não são permitidos quando a opção 'Descontar plano de saúde no cálculo das férias' está marcada", _
                                              infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                End If
            End If

            'carrega o beneficiario de saude
            vPlanoSaudeBeneficiarios.LoadByPrimaryKey(infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodBen_psd)

            ' Loads birth date (joined from Pessoas), admission date, dismissal date and situation
            ' for the beneficiary's NumCapRh_psb; these drive the employee checks below. The query
            ' runs even when the beneficiary is a dependent, because the dependent is still tied
            ' to that employee record.
            With vCapacitacaoRH
                'Campos select
                .Query.AddResultColumn("Dtnasc_pes")
                .Query.AddResultColumn("DtAdimissao_CapRH")
                .Query.AddResultColumn("DtDemissao_CapRH")
                .Query.AddResultColumn("CodSitF_CapRH")

                'join com a tabela pessoa
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                .Joins("Pessoas").CodPes_CapRH.JoinColumn = "Cod_pes"

                'Filtros
                .Where.Num_CapRH.Value = vPlanoSaudeBeneficiarios.NumCapRh_psb

                'Executa a pesquisa
                .Query.Load("AND")
            End With

            'Caso o beneficiario seja um dependente
            If vPlanoSaudeBeneficiarios.CodDep_psb > 0 Then
                ' For a dependent beneficiary, loads the dependent's birth date through the
                ' employee code and the dependent's person code. For an employee beneficiary,
                ' vDependente stays empty, which skips the dependent birth check below.
                With vDependente
                    'Campos select
                    .Query.AddResultColumn("Dtnasc_pes")

                    'join com a tabela pessoa
                    .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                    .Joins("Pessoas").CodDepCad_Dep.JoinColumn = "Cod_pes"

                    'Filtros
                    .Where.CodFunc_Dep.Value = vPlanoSaudeBeneficiarios.CodFunc_psb
                    .Where.CodDepCad_Dep.Value = vPlanoSaudeBeneficiarios.CodDep_psb

                    'Executa a pesquisa
                    .Query.Load("AND")
                End With
            End If

            ' Each date check below compares DataInicio, the month being saved, with the month
            ' start of a stored date; a DBNull date skips its check.
            If vCapacitacaoRH.RowCount > 0 Then  'Funcionário

                'Validação admissão do funcionário
                If Not TypeOf vCapacitacaoRH.GetColumn("DtAdimissao_CapRH") Is DBNull Then
                    ' Example: admission on the 20th of May makes May the earliest allowed month,
                    ' so saving April fails and saving May passes.
                    If DataInicio < RetornaInicioFimMes(TipoDataRetorno.InicioMes, vCapacitacaoRH.DtAdimissao_CapRH) Then
                        vResultadoExecucao.Sucesso = False
                        AdicionarErroNoDicionario("O período não pode ser inferior ao mês de admissão do funcionário.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                    End If
                End If

                ' The employee's own birth month is a second lower bound, checked independently of
                ' the admission month.
                If Not TypeOf vCapacitacaoRH.GetColumn("Dtnasc_pes") Is DBNull Then
                    If DataInicio < RetornaInicioFimMes(TipoDataRetorno.InicioMes, CDate(vCapacitacaoRH.GetColumn("Dtnasc_pes"))) Then
                        vResultadoExecucao.Sucesso = False
                        AdicionarErroNoDicionario("O período não pode ser inferior ao mês de nascimento do funcionário.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                    End If
                End If

                ' Applies only when a dismissal date exists. For locals other than Rescisão, the
                ' month being saved may not come after the dismissal month; Rescisão entries may.
                If Not TypeOf vCapacitacaoRH.GetColumn("dtDemissao_CapRH") Is DBNull Then
                    If infoPlanoSaudDesconto.LocalCalculo_psd <> EnLocalCalculo.Rescisao Then
                        If DataInicio > RetornaInicioFimMes(TipoDataRetorno.InicioMes, CDate(vCapacitacaoRH.GetColumn("dtDemissao_CapRH"))) Then
                            vResultadoExecucao.Sucesso = False
                            AdicionarErroNoDicionario("O período não pode ser superior ao mês de demissão do funcionário.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                        End If
                    End If

                    ' When a dismissal date is present, situation code 1 blocks the entry; the
                    ' message asks for situation 7 instead.
                    If vCapacitacaoRH.CodSitF_CapRH = 1 Then
                        vResultadoExecucao.Sucesso = False
                        AdicionarErroNoDicionario("O funcionário deve estar com status ""7-Rescisão complementar"" para o lançamento de descontos.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                    End If

                End If

            End If

            'Validação Nascimento do dependente
            If vDependente.RowCount > 0 Then
                ' Checks dependents against their own birth month; for example, a dependent born
                ' in August cannot have an entry for July of that year.
                If Not TypeOf vDependente.GetColumn("Dtnasc_pes") Is DBNull Then
                    If DataInicio < RetornaInicioFimMes(TipoDataRetorno.InicioMes, CDate(vDependente.GetColumn("Dtnasc_pes"))) Then
                        vResultadoExecucao.Sucesso = False
                        AdicionarErroNoDicionario("O período não pode ser inferior ao mês de nascimento do dependente.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                    End If
                End If
            End If

            'Validação Coparticipação
            If alteracao = False And infoPlanoSaudDesconto.Tipo_psd = EnTipoLancamentoPS.Coparticipacao Then

                'Validação lançamento de coparticipação
                If infoPlanoSaudDesconto.LocalCalculo_psd = EnLocalCalculo.FolhaMensal Then
                    ' Refuses a new coparticipation in the monthly payroll when an automatic entry
                    ' exists for the same plan, beneficiary and month (MesFolha_psd = DataInicio,
                    ' the month start the caller passes). This returns at once, so the later
                    ' checks and their messages are skipped.
                    Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

                    With vPlanoSaudeDescontos
                        .Where.WhereClauseReset()

                        .Where.CodPlano_psd.Value = infoPlanoSaudDesconto.CodPlano_psd
                        .Where.CodBen_psd.Value = infoPlanoSaudDesconto.CodBen_psd
                        .Where.MesFolha_psd.Value = DataInicio
                        ' Only automatic entries conflict; another coparticipation in the same
                        ' month does not block this one.
                        .Where.Tipo_psd.Value = EnTipoLancamentoPS.Automatico

                        .Query.Load("AND")

                        If vPlanoSaudeDescontos.RowCount > 0 Then
                            vResultadoExecucao.Sucesso = False
                            AdicionarErroNoDicionario("Não é permitido incluir lançamento de coparticipação quando existem lançamentos automáticos no mesmo mês folha.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                            Return vResultadoExecucao
                        End If
                    End With
                End If

                'Validação data bloqueio da folha
                vEmpRH.LoadByPrimaryKey(infoPlanoSaudDesconto.CodEmp_psd)
                ' Treats any month before the month of the company's DataMesFolha_erh as closed
                ' for new coparticipations. Example: if that date falls in June, an entry for May
                ' fails and one for June passes; without a company row or date, the check is
                ' skipped.
                If vEmpRH.RowCount > 0 AndAlso Not vEmpRH.IsColumnNull("DataMesFolha_erh") _
                   AndAlso DataInicio < RetornaInicioFimMes(TipoDataRetorno.InicioMes, CDate(vEmpRH.GetColumn("DataMesFolha_erh"))) Then

                    vResultadoExecucao.Sucesso = False
                    AdicionarErroNoDicionario("O período não pode ser mês folha fechado.", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                End If

                'Valida a inclusão de cálculo atualizado
                If infoPlanoSaudDesconto.LocalCalculo_psd <> EnLocalCalculo.Rescisao AndAlso _
                    ValidarPlanoECalculosAtualizados(vPlanoSaudeBeneficiarios.NumCapRh_psb, vPlanoSaudeBeneficiarios.CodPlano_psb, DataInicio) Then
                    ' Outside Rescisão, also refuses a new coparticipation when
                    ' ValidarPlanoECalculosAtualizados finds a calculation already using this
                    ' plan's rubric for the employee and month. The message's second line starts
                    ' with "|||| ", so RetornarMsgErroVB6 places it under the Observação column.
                    vResultadoExecucao.Sucesso = False
                    AdicionarErroNoDicionario("Para realizar o lançamento é preciso recalcular ou excluir o cálculo de folha/rescisão." & vbCrLf & "|||| " & _
                                              "Não foi possível gravar o lançamento porque foi realizada a atualização do plano de saúde com os cálculos.",
                                              infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                End If

            End If

            'Validação Coparticipação
            If alteracao = True And infoPlanoSaudDesconto.Tipo_psd = EnTipoLancamentoPS.Coparticipacao Then

                'Valida a alteração de lançamento vinculado aos cálculos
                Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos
                ' Handles a change to an existing coparticipation. A stored CodProvDesc_psd means
                ' the entry is already linked to a calculation rubric; outside Rescisão such an
                ' entry cannot be changed, and validation stops here.
                vPlanoSaudeDescontos.LoadByPrimaryKey(infoPlanoSaudDesconto.Numero_psd)
                If vPlanoSaudeDescontos.RowCount > 0 And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodProvDesc_psd) Then
                    If infoPlanoSaudDesconto.LocalCalculo_psd <> EnLocalCalculo.Rescisao Then
                        vResultadoExecucao.Sucesso = False
                        AdicionarErroNoDicionario("Não é permitido alterar lançamento de coparticipação vinculado aos cálculos.",
                                                  infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                        Return vResultadoExecucao
                    End If
                End If

            End If

            'Validação dos valores completo vindos da tela de manutenção de faixa (valores so informados na manutenção de lançamentos)
            If infoPlanoSaudDesconto.Tipo_psd = EnTipoLancamentoPS.Coparticipacao Then 'Coparticipação

                ' Checks coparticipations by their reference month, when one is present, against
                ' the beneficiary's enrolment period. MesReferencia_psd still holds the caller's
                ' value, because GravarPlanoSaudeDesconto overwrites it only for other types.
                If infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.MesReferencia_psd) = False Then
                    'valiação do mes de referencia
                    If ValidarDataGravarPlanoSaudeDesconto(infoPlanoSaudDesconto, infoPlanoSaudDesconto.MesReferencia_psd).Sucesso = False Then
                        ' The enrolment check has already recorded its own message, so only the
                        ' outcome is copied here.
                        vResultadoExecucao.Sucesso = False
                    End If
                End If

            ElseIf LancamentoCoparticipacaoPelaTela Then

                'Valida datas
                Dim _vResultadoExecucao As ResultadoExecucao

                'valiação da data de inicio
                _vResultadoExecucao = ValidarDataGravarPlanoSaudeDesconto(infoPlanoSaudDesconto, DataInicio)
                ' For other types entered from the screen, checks both ends of the period. The end
                ' is checked only if the start passed, so a period entirely outside the enrolment
                ' yields one message rather than two.
                If _vResultadoExecucao.Sucesso = False Then
                    vResultadoExecucao.Sucesso = False
                End If

                'valiação da data final
                If _vResultadoExecucao.Sucesso AndAlso ValidarDataGravarPlanoSaudeDesconto(infoPlanoSaudDesconto, DataFinal).Sucesso = False Then
                    vResultadoExecucao.Sucesso = False
                End If

            End If

            Return vResultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Confirms that the beneficiary's enrolment in the plan covers the given date. The query keeps
    ''' the beneficiary when DataInicio_psb is on or before the date and DataTermino_psb is on or
    ''' after it; a null DataTermino_psb is replaced by the start plus 200 years. No row means the
    ''' date falls outside the enrolment.
    ''' </summary>
    Private Function ValidarDataGravarPlanoSaudeDesconto(ByVal infoPlanoSaudDesconto As Repositorio.PlanoSaudeDescontosInfo,
                                                            ByVal Data As DateTime) As ResultadoExecucao

        Dim vResultadoExecucao As New ResultadoExecucao
        Dim vPlanoSaudeBeneficiarios As New Repositorio.PlanoSaudeBeneficiarios
        Dim vStrSql As New StringBuilder
        Dim rst As New RecordsetClass
        vResultadoExecucao.Sucesso = True
        Try

            'Carrega o beneficiário para validação de datas
            vStrSql.Append(" Select * FROM PlanoSaudeBeneficiarios psb ")
            vStrSql.Append(" WHERE psb.Cod_psb = " & CStr(infoPlanoSaudDesconto.CodBen_psd) & " ")
            vStrSql.Append(" And psb.CodPlano_psb = " & CStr(infoPlanoSaudDesconto.CodPlano_psd))
            vStrSql.Append(" And psb.DataInicio_psb <= '" & Format(Data, "yyyy-MM-dd") & "'")
            ' Example: enrolment from the 1st of March with no end date accepts any later date.
            ' With an end on the 10th of June, the 1st of June passes and the 1st of July fails.
            vStrSql.Append(" And Case When DataTermino_psb Is NULL Then DATEADD(YEAR, 200, PSB.DataInicio_psb) Else  DataTermino_psb End >= '" & Format(Data, "yyyy-MM-dd") & "'")

            With vPlanoSaudeBeneficiarios
                ' Runs the text through the beneficiary repository; only the returned recordset's
                ' RecordCount is used.
                rst = .LoadSqlRecordset(vStrSql.ToString, Nothing, CommandTypeEnum.adCmdText)

                If rst.RecordCount = 0 Then

                    'INICIO HISTORIA#143933 -  Validação de datas
                    Dim IsOuFoiCoParticipacao As Boolean
                    ' Picks the wording by type only: coparticipations, which are checked by
                    ' reference month, say "A referência", and other entries say "O período".
                    IsOuFoiCoParticipacao = infoPlanoSaudDesconto.Tipo_psd = EnTipoLancamentoPS.Coparticipacao

                    vResultadoExecucao.Sucesso = False
                    AdicionarErroNoDicionario(String.Format("{0} não pode estar fora da vigência do beneficiário.",
                                                            IIf(IsOuFoiCoParticipacao, "A referência", "O período")),
                                              infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)
                    'FIM 143933
                End If
            End With

        Catch ex As Exception
            Throw
        End Try

        Return vResultadoExecucao

    End Function

    ''' <summary>
    ''' Returns True when some monthly, payroll or rescission calculation for the employee already
    ''' contains a rubric configured for this plan in the given folha month, meaning the plan was
    ''' already carried into the calculations. The first derived table pairs each beneficiary's
    ''' employee, the CapRhEmpresa folha date, the plan and each plan rubric (CodProvDescPD_PlsPd).
    ''' The second gathers rubric, folha date and employee from the three calculation tables.
    ''' </summary>
    Private Function ValidarPlanoECalculosAtualizados(ByVal numCapRH As Integer, ByVal codPlano As Integer, _
                                                      ByVal dataLancamento As Date) As Boolean

        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos
        Dim vSql As New StringBuilder

        Try

            vSql.AppendLine(" SELECT RubricaPlano.NumCapRH, RubricaPlano.DataFolha, RubricaPlano.CodRubrica, RubricaPlano.CodPlano")
            vSql.AppendLine("    FROM ( ")
            vSql.AppendLine("       SELECT DISTINCT ")
            vSql.AppendLine("            PlanoSaudeBeneficiarios.NumCapRh_psb AS NumCapRH,")
            vSql.AppendLine("            CapRhEmpresa.DataFolha_CapEmp AS DataFolha,")
            vSql.AppendLine("            RubricaPlano.CodProvDescPD_PlsPd AS CodRubrica,")
            vSql.AppendLine("            PlanoSaudeBeneficiarios.CodPlano_psb AS CodPlano")
            vSql.AppendLine("       FROM PlanoSaudeBeneficiarios ")
            vSql.AppendLine("            INNER JOIN CapRhEmpresa ON PlanoSaudeBeneficiarios.NumCapRh_psb = CapRHEmpresa.NumCapRh_CapEmp")
            vSql.AppendLine("            INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = PlanoSaudeBeneficiarios.NumCapRh_psb")
            vSql.AppendLine("            INNER JOIN PlanoSaude AS Plano ON Cod_pls = PlanoSaudeBeneficiarios.CodPlano_psb")
            vSql.AppendLine("            INNER JOIN PlanoSaudeEmpresa ON PlanoSaudeEmpresa.Codpls_PlsEmp = Plano.Cod_pls AND PlanoSaudeEmpresa.CodEmp_PlsEmp = CapacitacaoRH.Empresa_CapRH")
            vSql.AppendLine("            INNER JOIN PlanoSaudeProvDesc AS RubricaPlano ON  RubricaPlano.CodPls_PlsPd = PlanoSaudeBeneficiarios.CodPlano_psb")
            vSql.AppendLine("    ) AS RubricaPlano")
            vSql.AppendLine("    INNER JOIN (")
            vSql.AppendLine("       SELECT CodProvDesc_PDCM AS CodRubricaCalculo,")
            vSql.AppendLine("              DataFolha_PDCM AS DataFolhaCalculo,")
            vSql.AppendLine("              NumCapRH_PDCM AS NumCapRHCalculo")
            vSql.AppendLine("       FROM   ProvDescCalcMes")
            vSql.AppendLine("       UNION")
            vSql.AppendLine("       SELECT CodProvDesc_PDC,")
            vSql.AppendLine("              DataFolha_PDC,")
            vSql.AppendLine("              NumCapRH_PDC")
            vSql.AppendLine("       FROM   ProvDescCalc")
            vSql.AppendLine("       UNION")
            vSql.AppendLine("       SELECT CodProvDesc_PdRes,")
            ' Rescission items have no folha date column, so
            ' ConversaoDatas.RetornaSQLparaPrimeiroDiaMes builds, from Rescisao.DataRescisao_Res,
            ' the expression compared with DataFolha. UNION also drops duplicate
            ' rubric/date/employee triples.
            vSql.AppendLine("             " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False) & ",")
            vSql.AppendLine("              NumCapRH_PdRes ")
            vSql.AppendLine("       FROM   ProvDescRescisao")
            vSql.AppendLine("              INNER JOIN Rescisao")
            vSql.AppendLine("                     ON  Rescisao.NumCapRH_Res = ProvDescRescisao.NumCapRH_PdRes")
            vSql.AppendLine("                     AND Rescisao.Num_Res = ProvDescRescisao.NumRes_PdRes")
            vSql.AppendLine("       ) As Calculos On Calculos.CodRubricaCalculo = RubricaPlano.CodRubrica")
            vSql.AppendLine("                     AND Calculos.DataFolhaCalculo = RubricaPlano.DataFolha")
            vSql.AppendLine("                     AND Calculos.NumCapRHCalculo  = RubricaPlano.NumCapRH")
            vSql.AppendLine(String.Format("      WHERE RubricaPlano.NumCapRH  = {0}", numCapRH))
            vSql.AppendLine(String.Format("        AND RubricaPlano.CodPlano  = {0}", codPlano))
            ' Matches only rows whose CapRhEmpresa folha date equals dataLancamento;
            ' ValidarGravarPlanoSaudeDesconto passes DataInicio, which is already at its month
            ' start.
            vSql.AppendLine(String.Format("        AND RubricaPlano.DataFolha = {0}", FormatarDataBD(dataLancamento, False)))

            ' Runs the query through loadDefaultView; only the resulting row count is used.
            vPlanoSaudeDescontos.loadDefaultView(vSql.ToString)

            Return vPlanoSaudeDescontos.RowCount > 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Compares the incoming entry with its stored row and returns False when a relevant field
    ''' differs, True otherwise. Manual entries (Tipo_psd 0) return True without any comparison. A
    ''' field counts only if it is non-null on both sides. Observação changes are ignored for
    ''' coparticipations, and Dirf changes count only for type 3. GravarPlanoSaudeDesconto treats
    ''' False as a reason to demand that no calculation exists in the period.
    ''' </summary>
    Private Function ValidarCamposAlteradosAposCalculo(ByVal infoPlanoSaudDesconto As Repositorio.PlanoSaudeDescontosInfo) As Boolean

        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

        Try

            If infoPlanoSaudDesconto.Tipo_psd = 0 Then Return True

            vPlanoSaudeDescontos.LoadByPrimaryKey(infoPlanoSaudDesconto.Numero_psd)

            ' Starts as True and is only ever set to False, so the order of the checks does not
            ' matter and any single difference decides the result.
            Dim retorno As Boolean = True

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodPlano_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodPlano_psd) Then
                If vPlanoSaudeDescontos.CodPlano_psd <> infoPlanoSaudDesconto.CodPlano_psd Then
                    retorno = False
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodBen_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodBen_psd) Then
                If vPlanoSaudeDescontos.CodBen_psd <> infoPlanoSaudDesconto.CodBen_psd Then
                    retorno = False
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodTab_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodTab_psd) Then
                If vPlanoSaudeDescontos.CodTab_psd <> infoPlanoSaudDesconto.CodTab_psd Then
                    retorno = False
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.MesFolha_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.MesFolha_psd) Then
                If vPlanoSaudeDescontos.MesFolha_psd <> infoPlanoSaudDesconto.MesFolha_psd Then
                    retorno = False
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.Valor_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.Valor_psd) Then
                If vPlanoSaudeDescontos.Valor_psd <> infoPlanoSaudDesconto.Valor_psd Then
                    retorno = False
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.Tipo_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.Tipo_psd) Then
                If vPlanoSaudeDescontos.Tipo_psd <> infoPlanoSaudDesconto.Tipo_psd Then
                    retorno = False
                End If
            End If

            ' Example: changing only the observation text of a coparticipation keeps the result
            ' True, while the same change on a type 1 entry makes it False.
            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.Observacao_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.Observacao_psd) Then
                If vPlanoSaudeDescontos.Observacao_psd <> infoPlanoSaudDesconto.Observacao_psd Then
                    If infoPlanoSaudDesconto.Tipo_psd <> EnTipoLancamentoPS.Coparticipacao Then
                        retorno = False
                    End If
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodProvDesc_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodProvDesc_psd) Then
                If vPlanoSaudeDescontos.CodProvDesc_psd <> infoPlanoSaudDesconto.CodProvDesc_psd Then
                    retorno = False
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.Dirf_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.Dirf_psd) Then
                If vPlanoSaudeDescontos.Dirf_psd <> infoPlanoSaudDesconto.Dirf_psd Then
                    ' Example: switching Dirf on a type 1 entry leaves the result True, while the
                    ' same switch on a type 3 entry returns False.
                    If infoPlanoSaudDesconto.Tipo_psd = 3 Then
                        retorno = False
                    End If
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.MesReferencia_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.MesReferencia_psd) Then
                If vPlanoSaudeDescontos.MesReferencia_psd <> infoPlanoSaudDesconto.MesReferencia_psd Then
                    retorno = False
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodEmp_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.CodEmp_psd) Then
                If vPlanoSaudeDescontos.CodEmp_psd <> infoPlanoSaudDesconto.CodEmp_psd Then
                    retorno = False
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.LocalCalculo_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.LocalCalculo_psd) Then
                If vPlanoSaudeDescontos.LocalCalculo_psd <> infoPlanoSaudDesconto.LocalCalculo_psd Then
                    retorno = False
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.Numero_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.Numero_psd) Then
                If vPlanoSaudeDescontos.Numero_psd <> infoPlanoSaudDesconto.Numero_psd Then
                    retorno = False
                End If
            End If

            If Not infoPlanoSaudDesconto.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.NumPsf_psd) And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudDesconto.ColumnNames.NumPsf_psd) Then
                If vPlanoSaudeDescontos.NumPsf_psd <> infoPlanoSaudDesconto.NumPsf_psd Then
                    retorno = False
                End If
            End If

            Return retorno

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Valida exclusão de plano de desconto
    ''' </summary>
    ''' <param name="infoPlanoSaudeDesconto"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidarExclusaoPlanoSaudeDesconto(ByVal infoPlanoSaudeDesconto As Repositorio.PlanoSaudeDescontosInfo) As ResultadoExecucao

        ' Decides by type whether an entry may be deleted or unlinked. Automatic and monthly
        ' entries are always refused, and a coparticipation is refused once its stored row carries
        ' a calculation rubric. Every other type passes without checks. Both
        ' ExcluirPlanoSaudeDesconto and LimpandoProvDescPlanoSaudeDesconto rely on this result.
        Dim vPlanoSaudeDesconto As New Repositorio.PlanoSaudeDescontos
        Dim vGerCalculoFolha As New GerCalculoFolha
        Dim vGerCalculoRescisao As New GerCalculoRescisao

        Dim vResultadoExecucao As New ResultadoExecucao
        vResultadoExecucao.Sucesso = True

        Try

            With infoPlanoSaudeDesconto

                Select Case .Tipo_psd

                    Case EnTipoLancamentoPS.Automatico, EnTipoLancamentoPS.Mensalista
                        'Não deixa excluir tipo de lançamento mensalista e automático 

                        vResultadoExecucao.Sucesso = False
                        ' The message shows the numeric type and MesFolha_psd as default date
                        ' text, both taken from the incoming info rather than the stored row.
                        AdicionarErroNoDicionario("Lançamento automático do tipo " & .Tipo_psd & " no mês " & .MesFolha_psd & " não pode ser excluído.", .CodBen_psd, .CodPlano_psd, .CodEmp_psd)

                    Case EnTipoLancamentoPS.Coparticipacao
                        'Não deixar excluir lançamento de coparticipação se já existir cálculo 

                        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos
                        ' Carrega o lançamento de co-participação com os valores de cálculo, 
                        ' já que não é possível carregar pela info object pois foi filtrado no registro o número do lançamento pela chave primária.

                        vPlanoSaudeDescontos.LoadByPrimaryKey(infoPlanoSaudeDesconto.Numero_psd)

                        ' Lets the stored row, not the incoming info, decide whether a calculation
                        ' rubric is linked; when no stored row is found, the deletion passes.
                        If vPlanoSaudeDescontos.RowCount > 0 And Not vPlanoSaudeDescontos.IsColumnNull(infoPlanoSaudeDesconto.ColumnNames.CodProvDesc_psd) Then
                            vResultadoExecucao.Sucesso = False
                            AdicionarErroNoDicionario("Não foi possível excluir pois já existe cálculo para coparticipação. Mês " & .MesReferencia_psd, .CodBen_psd, .CodPlano_psd, .CodEmp_psd)
                        End If

                End Select

            End With

            Return vResultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when a stored entry exists with the info's Numero_psd. GravarPlanoSaudeDesconto
    ''' uses this to choose between update (True) and insert (False) and passes it to the validator
    ''' as alteracao.
    ''' </summary>
    Private Function VerificarExisteRegistroPlanoSaudeDesconto(ByVal infoPlanoSaudDesconto As Repositorio.PlanoSaudeDescontosInfo) As Boolean

        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos


        Try
            Dim Controle As Boolean = True

            vPlanoSaudeDescontos.LoadByPrimaryKey(infoPlanoSaudDesconto.Numero_psd)

            If vPlanoSaudeDescontos.RowCount = 0 Then
                Controle = False
            End If

            Return Controle

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Appends the message to the list for its beneficiary/plan/company key, creating the list on
    ''' first use; the same message added twice is kept twice.
    ''' </summary>
    Private Sub AdicionarErroNoDicionario(mensagem As String, codigoBeneficiario As Integer, plano As Integer, empresa As Integer)
        Try
            Dim infoBeneficiario As New DadosBeneficiario With _
                 {.CodigoBeneficiario = codigoBeneficiario, _
                  .CodigoPlano = plano, _
                  .CodigoEmp = empresa}

            If Not _mensagemErro.ContainsKey(infoBeneficiario) Then
                _mensagemErro.Add(infoBeneficiario, New List(Of String))
            End If

            _mensagemErro(infoBeneficiario).Add(mensagem)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Mantém na lista de códigos apenas dígitos, vírgulas, sinais de menos e espaços
    ''' </summary>
    ''' <param name="lista"></param>
    ''' <returns></returns>
    Private Function FiltrarListaCodigos(ByVal lista As String) As String

        ' Returns Nothing unchanged; otherwise drops every character that is not a digit, comma,
        ' minus or space. Example: "1, 2;3a" becomes "1, 23". Callers place the result inside SQL
        ' IN lists.
        If lista Is Nothing Then Return lista

        Dim retorno As New StringBuilder

        For Each caractere As Char In lista
            If Char.IsDigit(caractere) OrElse caractere = ","c OrElse caractere = "-"c OrElse caractere = " "c Then
                retorno.Append(caractere)
            End If
        Next

        Return retorno.ToString

    End Function

    ''' <summary>
    ''' Turns the accumulated _mensagemErro into a pipe-separated table and passes it to
    ''' DevolveMensagensEmColunas with column widths 20;40;15;15;100 and total width 190. For each
    ''' key, it loads the beneficiary, resolves the person to show and writes one row whose
    ''' Observação holds the first message, followed by the key's other messages. With no messages
    ''' collected, an empty text is passed.
    ''' </summary>
    Public Function RetornarMsgErroVB6() As String

        Dim mensagem As New StringBuilder

        Dim msgErro As String
        Dim infoBeneficiario As Repositorio.PlanoSaudeBeneficiarios
        Dim infoPlanoSaudBeneficiario As New Repositorio.PlanoSaudeBeneficiariosInfo
        Dim vGerCalculoFolha As New GerCalculoFolha
        Dim vGerPessoas As New GerPessoas
        Dim codPes As Integer
        Dim nomePessoa As String
        Dim infoCapRH As New Repositorio.CapacitacaoRH
        Dim cabecalho As String

        Try

            For Each item In _mensagemErro
                Dim beneficiado = item.Key
                Dim tabelaErros = item.Value
                infoBeneficiario = New Repositorio.PlanoSaudeBeneficiarios
                ' Loads the beneficiary by the plan and beneficiary codes stored in the key.
                infoBeneficiario.LoadByPrimaryKey(beneficiado.CodigoPlano, beneficiado.CodigoBeneficiario)

                infoPlanoSaudBeneficiario = infoBeneficiario.GetInfoData

                ' A null CodDep_psb means the beneficiary is the employee, whose person code comes
                ' from CapacitacaoRH. Otherwise CodDep_psb is itself a person code, as the joins
                ' on Pessoas.cod_pes in this class show.
                If infoPlanoSaudBeneficiario.IsColumnNull(infoPlanoSaudBeneficiario.ColumnNames.CodDep_psb) Then
                    infoCapRH.LoadByPrimaryKey(infoPlanoSaudBeneficiario.NumCapRh_psb)

                    codPes = infoCapRH.CodPes_CapRH
                Else
                    codPes = infoPlanoSaudBeneficiario.CodDep_psb
                End If

                ' Codes of 0 or less skip the name lookup and show "Não informado".
                If codPes > 0 Then
                    nomePessoa = vGerPessoas.ConsultarPessoasPorChave(codPes).Nome_pes
                Else
                    nomePessoa = "Não informado"
                End If

                ' Writes the header once, before the first row.
                If mensagem.Length = 0 Then
                    mensagem.AppendLine("Cód.benef|Nome|Empresa|Plano|Observação")
                End If

                mensagem.Append(CStr(codPes) & "| " & nomePessoa & "| " & CStr(beneficiado.CodigoEmp) & "| " & CStr(beneficiado.CodigoPlano) & "| ")

                cabecalho = ""
                ' Example: messages A and B for one key produce the row "12| NOME| 1| 7| A" and
                ' then the line "|||| B". The four pipes leave the first four columns empty, so B
                ' sits under Observação.
                tabelaErros.ForEach(Sub(msg)
                                        mensagem.AppendLine(cabecalho & String.Format("{0}", msg))
                                        cabecalho = "|||| "
                                    End Sub)

                ' Disposes each beneficiary collection once its row is built; infoCapRH, by
                ' contrast, is reused across iterations.
                infoBeneficiario.Dispose()

            Next

            'coloca o texto em colunas

            msgErro = vGerCalculoFolha.DevolveMensagensEmColunas(mensagem.ToString(), "20;40;15;15;100", 190)

        Catch ex As Exception
            Throw
        End Try

        Return msgErro

    End Function

#End Region

#Region "Metodos Public"

    ''' <summary>
    ''' Excluir plano de saúde de desconto
    ''' </summary>
    ''' <param name="infoPlanoSaudDesconto"></param>
    ''' <param name="usuarioExclusao"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcluirPlanoSaudeDesconto(infoPlanoSaudDesconto As Repositorio.PlanoSaudeDescontosInfo, ByVal usuarioExclusao As String) As ResultadoExecucao

        ' Deletes one entry after ValidarExclusaoPlanoSaudeDesconto allows it. The order matters:
        ' MesFolha_psd is moved to its month start, the exclusion history is written from the
        ' info, and only then is the row deleted, so a failure in the history step stops the
        ' deletion. It returns the validation result, whose messages are in _mensagemErro.
        Dim vResultadoExecucao As New ResultadoExecucao
        vResultadoExecucao.Sucesso = True

        Try
            'Valida a exclusão
            vResultadoExecucao = ValidarExclusaoPlanoSaudeDesconto(infoPlanoSaudDesconto)


            If vResultadoExecucao.Sucesso Then
                'Retorna o primeiro dia do mes
                infoPlanoSaudDesconto.MesFolha_psd = RetornaInicioFimMes(TipoDataRetorno.InicioMes, infoPlanoSaudDesconto.MesFolha_psd)

                'Grava o historico da exclusão na tabela plano saude beneficiario
                GravarAnexoExclusaoPlanoSaudeDescontosEmPlanoSaudeBeneficiarios(infoPlanoSaudDesconto, usuarioExclusao)


                'Exclui o plano de saude
                Me.DeletePlanoSaudeDesconto(infoPlanoSaudDesconto)
            End If


            Return vResultadoExecucao

        Catch ex As Exception
            Throw
        Finally

        End Try


    End Function

    ''' <summary>
    ''' Plano de saude de desconto
    ''' </summary>
    ''' <param name="infoPlanoSaudDesconto"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LimpandoProvDescPlanoSaudeDesconto(infoPlanoSaudDesconto As Repositorio.PlanoSaudeDescontosInfo) As ResultadoExecucao

        ' Runs the same validation as ExcluirPlanoSaudeDesconto and, when it passes, normalises
        ' MesFolha_psd and writes the info back through UpdatePlanoSaudeDesconto. No column is
        ' cleared in this method; Alter stores whatever values the caller left in the info.
        Dim vResultadoExecucao As New ResultadoExecucao
        vResultadoExecucao.Sucesso = True

        Try
            'Valida a exclusão
            vResultadoExecucao = ValidarExclusaoPlanoSaudeDesconto(infoPlanoSaudDesconto)


            If vResultadoExecucao.Sucesso Then
                'Retorna o primeiro dia do mes
                infoPlanoSaudDesconto.MesFolha_psd = RetornaInicioFimMes(TipoDataRetorno.InicioMes, infoPlanoSaudDesconto.MesFolha_psd)

                'Update no plano plano saude desconto (zerando log do calculo compl)
                Me.UpdatePlanoSaudeDesconto(infoPlanoSaudDesconto)
            End If


            Return vResultadoExecucao

        Catch ex As Exception
            Throw
        Finally

        End Try


    End Function

    ''' <summary>
    ''' Grava todos os lancamentos de desconto do plano de saude
    ''' </summary>
    ''' <param name="infoPlanoSaudDesconto"></param>
    ''' <param name="DataInicio"></param>
    ''' <param name="DataFinal"></param>
    ''' <param name="LancamentoCoparticipacaoPelaTela"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GravarPlanoSaudeDesconto(infoPlanoSaudDesconto As Repositorio.PlanoSaudeDescontosInfo, ByVal DataInicio As DateTime, ByVal DataFinal As DateTime, Optional LancamentoCoparticipacaoPelaTela As Boolean = False) As ResultadoExecucao

        ' Saves one insert or update for every month from DataInicio to DataFinal and returns the
        ' result of the last validation run. It stops at the first failing month. Months already
        ' written in earlier iterations stay written, because nothing here undoes them. Errors are
        ' collected in _mensagemErro for RetornarMsgErroVB6.
        Dim vResultadoExecucao As New ResultadoExecucao

        vResultadoExecucao.Sucesso = True

        Dim vGerPlanoSaude As New GerPlanoSaude
        Dim vPlanoSaudeBencInfo As New Repositorio.PlanoSaudeBeneficiariosInfo
        Dim vPlanoSaudeBenc As New Repositorio.PlanoSaudeBeneficiarios
        Dim vPlanoSaudeBeneficiarios As New GerPlanoSaudeBeneficiarios
        Dim gerPlanoSaudeProvDesc As New GerPlanoSaudeProvDesc
        Dim vControle As Boolean
        ' Passed to the calculation-existence check and then shown in the error message built from
        ' its outcome.
        Dim MesFolhaFechada As String = ""
        'Monta o beneficiario e as parametrizações para levar ao metodo de salvar plano de saude desconto
        'Caso for coparticipaçã, salva o registro
        'caso contrario salva varios registro de acordo com o valor da data inicial e final

        Try
            'Validações gerais
            vPlanoSaudeBenc = vPlanoSaudeBeneficiarios.ConsultarPlanoSaudeBeneficiarioPorCodigo(infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd)

            'Consulta relacao do beneficiário com o plano.
            If vPlanoSaudeBenc.RowCount = 0 Then
                ' Without a beneficiary-plan record, no month is processed; the error is keyed
                ' with the entry's own codes.
                AdicionarErroNoDicionario("Não será possível incluir lançamento, não existe registro do beneficiário", infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)

                vResultadoExecucao.Sucesso = False

                Return vResultadoExecucao
            End If

            ' The NumCapRh_psb from this beneficiary info is what the calculation-existence check
            ' below uses.
            vPlanoSaudeBencInfo = vPlanoSaudeBenc.GetInfoData

            'Retorna o primeiro e ultimo dia do mes
            DataInicio = RetornaInicioFimMes(TipoDataRetorno.InicioMes, DataInicio)
            ' Moves the start to its month start and the end to its month end, so the loop covers
            ' whole months. Example: a start on the 15th of March and an end on the 10th of May
            ' give three iterations: March, April and May.
            DataFinal = RetornaInicioFimMes(TipoDataRetorno.FinalMes, DataFinal)


            While DataInicio <= DataFinal

                ' Re-evaluated every month. After an insert, Numero_psd is set to 0, so the
                ' following month looks up key 0 instead of the row just inserted. For an existing
                ' entry, Numero_psd is unchanged, so every month finds the same row.
                vControle = VerificarExisteRegistroPlanoSaudeDesconto(infoPlanoSaudDesconto)

                ' For non-coparticipation types, the loop month drives the dates: a new entry
                ' takes it as MesFolha_psd, and every entry takes it as MesReferencia_psd.
                ' Coparticipations keep the months supplied by the caller.
                If infoPlanoSaudDesconto.Tipo_psd <> EnTipoLancamentoPS.Coparticipacao Then
                    'Se o registro não foi encontrado é preciso atribuir a data inicio ao mes folha.
                    If vControle = False Then
                        infoPlanoSaudDesconto.MesFolha_psd = DataInicio
                    End If

                    'atribui o mes de referência
                    infoPlanoSaudDesconto.MesReferencia_psd = DataInicio
                End If

                'Só serão validadas as etapas abaixo, se for lançamento de desconto e não for uma alteração.
                'Não é permitido alterar um lançamento já realizado, se já existir cálculo.
                If infoPlanoSaudDesconto.Tipo_psd <> 0 And vControle = True Then

                    ' Refuses an existing non-manual entry whose relevant fields changed
                    ' (ValidarCamposAlteradosAposCalculo returns False) when a calculation exists
                    ' for the employee anywhere from DataInicio to DataFinal. The result of
                    ' VerificarExistenciaNoCalculoNoPeriodoPorFuncionario becomes Sucesso
                    ' directly. Unchanged entries skip this check.
                    If ValidarCamposAlteradosAposCalculo(infoPlanoSaudDesconto) = False Then

                        'Se já existir cálculo no período, não deixar lançar desconto
                        vResultadoExecucao.Sucesso = gerPlanoSaudeProvDesc.VerificarExistenciaNoCalculoNoPeriodoPorFuncionario(vPlanoSaudeBencInfo.NumCapRh_psb, DataInicio, DataFinal, MesFolhaFechada)

                        If vResultadoExecucao.Sucesso = False Then
                            AdicionarErroNoDicionario(String.Format("Não será possível incluir o lançamento, pois existe(m) cálculo(s) gerado(s) no período {0}.", MesFolhaFechada), infoPlanoSaudDesconto.CodBen_psd, infoPlanoSaudDesconto.CodPlano_psd, infoPlanoSaudDesconto.CodEmp_psd)

                            vResultadoExecucao.Sucesso = False

                            Return vResultadoExecucao
                        End If
                    End If

                End If

                'Validações gerais
                vResultadoExecucao = ValidarGravarPlanoSaudeDesconto(infoPlanoSaudDesconto, DataInicio, DataFinal, vControle, LancamentoCoparticipacaoPelaTela)

                ' Gives the validator the current month, the overall end and whether the row
                ' exists. On failure, this month and all later months are skipped. On success, an
                ' existing row gets its history comment before the update, because that comment
                ' reads the stored values the update replaces.
                If vResultadoExecucao.Sucesso = False Then
                    vResultadoExecucao.Sucesso = False

                    Return vResultadoExecucao
                End If

                'Se for alteração
                If vControle Then
                    'historico
                    GravarAnexoAlteracaoPlanoSaudeDescontosEmPlanoSaudeBeneficiarios(infoPlanoSaudDesconto)

                    'Altera
                    Me.UpdatePlanoSaudeDesconto(infoPlanoSaudDesconto)

                Else

                    'Grava novo
                    Me.InsertPlanoSaudeDesconto(infoPlanoSaudDesconto)

                    ' Resets the key after an insert so the next month is saved as a new row by
                    ' the existence check at the top of the loop.
                    infoPlanoSaudDesconto.Numero_psd = 0

                End If

                'Incrementa um mes à data de inicio
                DataInicio = New System.DateTime(DataInicio.Year, DataInicio.Month, 1)
                DataInicio = DateAdd(DateInterval.Month, 1, DataInicio)
                'Retorna o primeiro dia do mes
                DataInicio = RetornaInicioFimMes(TipoDataRetorno.InicioMes, DataInicio)

            End While

            Return vResultadoExecucao

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Grava o plano de saude desconto
    ''' </summary>
    ''' <param name="infoPlanoSaudeDesconto"></param>
    ''' <remarks></remarks>
    Private Sub InsertPlanoSaudeDesconto(infoPlanoSaudeDesconto As Repositorio.PlanoSaudeDescontosInfo)


        ' A thin wrapper: the repository's Insert does the database work, and exceptions are
        ' rethrown unchanged to GravarPlanoSaudeDesconto.
        Dim vPlanoSaudeDesconto As New Repositorio.PlanoSaudeDescontos

        Try

            vPlanoSaudeDesconto.Insert(infoPlanoSaudeDesconto)


        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Salva o plano de saude desconto
    ''' </summary>
    ''' <param name="infoPlanoSaudeDesconto"></param>
    ''' <remarks></remarks>
    Private Sub UpdatePlanoSaudeDesconto(infoPlanoSaudeDesconto As Repositorio.PlanoSaudeDescontosInfo)


        ' Writes the whole info through the repository's Alter. It serves month updates in
        ' GravarPlanoSaudeDesconto, LimpandoProvDescPlanoSaudeDesconto, and the unlinking of
        ' coparticipations in ExcluirLancamentoAutomaticoPlanoSaudeDescontos.
        Dim vPlanoSaudeDesconto As New Repositorio.PlanoSaudeDescontos

        Try

            vPlanoSaudeDesconto.Alter(infoPlanoSaudeDesconto)


        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Excluir plano de saúde de desconto
    ''' </summary>
    ''' <param name="infoPlanoSaudeDesconto"></param>
    ''' <remarks></remarks>
    Private Sub DeletePlanoSaudeDesconto(infoPlanoSaudeDesconto As Repositorio.PlanoSaudeDescontosInfo)

        ' Deletes through the repository using the given info. Callers pass either an info that
        ' passed validation (ExcluirPlanoSaudeDesconto) or rows loaded in
        ' ExcluirLancamentoAutomaticoPlanoSaudeDescontos.
        Dim vPlanoSaudeDesconto As New Repositorio.PlanoSaudeDescontos

        Try

            vPlanoSaudeDesconto.Delete(infoPlanoSaudeDesconto)


        Catch ex As Exception
            Throw
        Finally

        End Try


    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="infoPlanoSaudeTabela"></param>
    ''' <remarks></remarks>
    Private Sub GravandoAnexoPlanoSaudeDescontoEmPlanoSaude(ByVal infoPlanoSaudeTabela As Repositorio.PlanoSaudeTabelasInfo)

        ' Writes a history note on the plan when a plan table's start or end date changes. It
        ' loads the stored PlanoSaudeTabelas row by plan and table code, renders each date as text
        ' ("VAZIO" when null) and adds before/new lines only for dates whose text differs.
        ' GravarAnexoPlanoSaude is called with whatever text was built, which is empty when no
        ' stored table row exists.
        Dim vplanosaude As Repositorio.PlanoSaudeInfo
        Dim vLogplanosaude As String = ""
        Dim vPlanoSaudetabelas As New Repositorio.PlanoSaudeTabelas
        Dim vAntes As String = ""
        Dim vDepois As String = ""
        Dim vGerPlanosaude As New GerPlanoSaude

        Try

            vplanosaude = vGerPlanosaude.ConsultarPlanoSaude(infoPlanoSaudeTabela.CodPlano_pst).GetInfoData

            vLogplanosaude = ""

            With vPlanoSaudetabelas
                .Where.CodPlano_pst.Value = infoPlanoSaudeTabela.CodPlano_pst
                .Where.Cod_pst.Value = infoPlanoSaudeTabela.Cod_pst
                .Query.Load("AND")

                If .RowCount > 0 Then

                    vLogplanosaude = "Alteração Plano Saúde Tabelas" & vbNewLine

                    vAntes = "VAZIO"
                    vDepois = "VAZIO"

                    ' Example: a stored start that is null and a new start that is set produce
                    ' "Data início anterior: VAZIO" followed by the new date's text.
                    If Not TypeOf .GetColumn("DataInicio_pst") Is DBNull Then
                        vAntes = CStr(Convert.ToDateTime(.GetColumn("DataInicio_pst")))
                    End If

                    If Not infoPlanoSaudeTabela.IsColumnNull(infoPlanoSaudeTabela.ColumnNames.DataInicio_pst) Then
                        vDepois = CStr(Convert.ToDateTime(infoPlanoSaudeTabela.DataInicio_pst))
                    End If

                    If vAntes <> vDepois Then
                        vLogplanosaude &= "Data início anterior: " & vAntes & vbNewLine
                        vLogplanosaude &= "Data início novo: " & vDepois & vbNewLine
                    End If

                    vAntes = "VAZIO"
                    vDepois = "VAZIO"

                    If Not TypeOf .GetColumn("DataTermino_pst") Is DBNull Then
                        vAntes = CStr(Convert.ToDateTime(.GetColumn("DataTermino_pst")))
                    End If

                    If Not infoPlanoSaudeTabela.IsColumnNull(infoPlanoSaudeTabela.ColumnNames.DataTermino_pst) Then
                        vDepois = CStr(Convert.ToDateTime(infoPlanoSaudeTabela.DataTermino_pst))
                    End If

                    If vAntes <> vDepois Then
                        vLogplanosaude &= "Data término anterior: " & vAntes & vbNewLine
                        vLogplanosaude &= "Data término novo: " & vDepois & vbNewLine
                    End If

                End If

            End With

            With vGerPlanosaude
                .GravarAnexoPlanoSaude(vplanosaude, vLogplanosaude)
            End With

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    '''  Estrutura o plano de saude a ser salva
    ''' </summary>
    ''' <param name="codProvDesc"></param>
    ''' <param name="dirf"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetarInfoPlanoSaudeDesconto(codigoPlano As Integer, codigoBen As Integer, numero_psd As Integer,
                                                codProvDesc As String, dirf As Integer, tipo_psd As Integer, usuario As String, localCalculo As Integer,
                                                valor As Double, observacao As String, mesFolha As Date, codigoEmpresa As Integer, mesReferencia As Date, codTabela As Integer, codFaixa As Integer,
                                                Optional numCapRH As Integer = 0, Optional NumRes As Integer = 0) As Repositorio.PlanoSaudeDescontosInfo

        ' Builds a PlanoSaudeDescontosInfo from screen values. For a new entry (numero_psd 0 or
        ' less), codTabela, the current time and usuario become the creation data. For an existing
        ' entry, these are copied from the stored row along with its faixa code, and
        ' DataAlt_psd/UsrAlt_psd record the change, so codTabela is ignored for existing entries.
        Dim vPlanoSaudeDescontosInfo As New Repositorio.PlanoSaudeDescontosInfo
        Dim vPlanoSaudeDescontosInfoExistente As New Repositorio.PlanoSaudeDescontosInfo
        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

        Try

            vPlanoSaudeDescontosInfo.CodTab_psd = codTabela
            vPlanoSaudeDescontosInfo.Data_Cad_psd = Now
            vPlanoSaudeDescontosInfo.UsrCad_psd = usuario

            If numero_psd > 0 Then
                vPlanoSaudeDescontos.LoadByPrimaryKey(numero_psd)
                vPlanoSaudeDescontosInfoExistente = vPlanoSaudeDescontos.GetInfoData
                vPlanoSaudeDescontosInfo.CodTab_psd = vPlanoSaudeDescontosInfoExistente.CodTab_psd
                ' Copies the stored faixa only when present; a codFaixa greater than 0 below
                ' overrides it.
                If Not vPlanoSaudeDescontosInfoExistente.IsColumnNull(vPlanoSaudeDescontosInfoExistente.ColumnNames.NumPsf_psd) Then vPlanoSaudeDescontosInfo.NumPsf_psd = vPlanoSaudeDescontosInfoExistente.NumPsf_psd
                vPlanoSaudeDescontosInfo.Data_Cad_psd = vPlanoSaudeDescontosInfoExistente.Data_Cad_psd
                vPlanoSaudeDescontosInfo.UsrCad_psd = vPlanoSaudeDescontosInfoExistente.UsrCad_psd
                vPlanoSaudeDescontosInfo.DataAlt_psd = Now
                vPlanoSaudeDescontosInfo.UsrAlt_psd = usuario
            End If


            With vPlanoSaudeDescontosInfo
                .CodPlano_psd = codigoPlano
                .CodBen_psd = codigoBen
                .Numero_psd = numero_psd
                ' An empty codProvDesc leaves the rubric column unset; otherwise CShort converts
                ' it, and a non-numeric or out-of-range text throws.
                If Len(codProvDesc) > 0 Then .CodProvDesc_psd = CShort(codProvDesc)
                If codFaixa > 0 Then .NumPsf_psd = codFaixa
                ' Any non-zero dirf becomes True. localCalculo is narrowed with CByte, so values
                ' outside 0–255 throw.
                .Dirf_psd = (dirf <> 0)
                .Tipo_psd = tipo_psd
                .LocalCalculo_psd = CByte(localCalculo)
                .Valor_psd = valor
                .Observacao_psd = observacao
                .MesFolha_psd = mesFolha
                ' MesReferencia_psd starts null and is filled only when mesReferencia differs from
                ' the default Date value, so passing Nothing leaves it null.
                .SetColumnNull(.ColumnNames.MesReferencia_psd)
                .CodEmp_psd = CShort(codigoEmpresa)
                If mesReferencia <> Nothing Then .MesReferencia_psd = mesReferencia

                'Preenche o cód. do cálculo quando for Local calculo “Rescisão"
                If localCalculo = EnLocalCalculo.Rescisao And numCapRH <> 0 And NumRes <> 0 Then
                    ' Sets the rescission link only for local Rescisão with both numCapRH and
                    ' NumRes non-zero. NumRes goes through CByte, so values above 255 throw.
                    vPlanoSaudeDescontosInfo.NumCapRHRes_psd = numCapRH
                    vPlanoSaudeDescontosInfo.NumRes_psd = CByte(NumRes)
                End If
            End With

            Return vPlanoSaudeDescontosInfo

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Validar se existe co-parcipação em aberto
    ''' </summary>
    ''' <returns></returns>
    Public Function ValidarCoparticipacoesNaoPagasNoMes(codigoEmpresa As String, mesReferencia As Date) As ResultadoExecucao
        ' Reports beneficiaries that have type 2 (coparticipation) entries for the given month
        ' still without a calculation rubric. codigoEmpresa is a comma list of company codes,
        ' filtered by FiltrarListaCodigos before it goes into the IN clause. Sucesso becomes False
        ' when at least one row is found, and the message is a column-formatted table with one
        ' line per person and company.
        Try

            Dim vPlanoSaude As New Repositorio.PlanoSaude
            Dim ListBor = New StringBuilder
            Dim resultado As New ResultadoExecucao
            Dim mensagemRetorno As New StringBuilder
            Dim rst As New Recordset
            Dim vGerCalculoFolha As New GerCalculoFolha

            resultado.Sucesso = True

            codigoEmpresa = FiltrarListaCodigos(codigoEmpresa)

            ' Shows the dependent as the person when the beneficiary has one (PessoasDep),
            ' otherwise the employee. DISTINCT collapses several entries of the same person and
            ' company into one line.
            ListBor.AppendLine(" SELECT DISTINCT ISNULL(PessoasDep.cod_pes, Pessoas.cod_pes) AS CodPessoa, ISNULL(PessoasDep.nome_pes, Pessoas.nome_pes) AS NomePessoa, CodEmp_psd FROM PlanoSaude ")
            ListBor.AppendLine(" INNER JOIN PlanoSaudeBeneficiarios ON PlanoSaudeBeneficiarios.CodPlano_psb = PlanoSaude.Cod_pls")
            ListBor.AppendLine(" INNER JOIN PlanoSaudeDescontos ON PlanoSaudeDescontos.CodPlano_psd = PlanoSaudeBeneficiarios.CodPlano_psb AND PlanoSaudeDescontos.CodBen_psd = PlanoSaudeBeneficiarios.Cod_psb")
            ListBor.AppendLine(" INNER JOIN CapacitacaoRH ON PlanoSaudeBeneficiarios.NumCapRh_psb = CapacitacaoRH.Num_CapRH")
            ListBor.AppendLine(" INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")
            ListBor.AppendLine(" LEFT JOIN Pessoas PessoasDep ON PessoasDep.cod_pes = PlanoSaudeBeneficiarios.CodDep_psb")
            ' Requires an exact date match, so a mesReferencia on a day other than the stored
            ' month start finds nothing.
            ListBor.AppendLine(" WHERE PlanoSaudeDescontos.MesFolha_psd = " & FormatarDataBD(mesReferencia, False))
            ListBor.AppendLine(" AND PlanoSaudeDescontos.CodProvDesc_psd IS NULL AND PlanoSaudeDescontos.Tipo_psd = 2")
            ListBor.AppendLine(String.Format(" AND PlanoSaudeDescontos.CodEmp_psd IN ({0}) ", codigoEmpresa))

            rst = vPlanoSaude.LoadSqlRecordset(ListBor.ToString, Nothing, CommandTypeEnum.adCmdText)

            If rst.RecordCount > 0 Then

                resultado.Sucesso = False
                mensagemRetorno.AppendLine("Cod.Benef.|Nome|Empresa|Observação")

                While Not rst.EOF
                    mensagemRetorno.AppendLine(rst.Fields("CodPessoa").Value & "| " & rst.Fields("NomePessoa").Value & "| " & rst.Fields("CodEmp_psd").Value & "| Existem lançamentos de co-participação que não foram pagos.")
                    rst.MoveNext()
                End While

                resultado.AddMensagem(vGerCalculoFolha.DevolveMensagensEmColunas(mensagemRetorno.ToString(), "20;40;15;15;100", 190))

            End If

            Return resultado


        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

    ''' <summary>
    ''' consultar plano de saude
    ''' </summary>
    ''' <param name="infoPlanoSaudeDesconto"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarPlanoSaudeDescontoPorChave(infoPlanoSaudeDesconto As Repositorio.PlanoSaudeDescontosInfo) As Repositorio.PlanoSaudeDescontos

        'Retorna o plano de saúde por número de chave primária
        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

        Try

            ' Uses only Numero_psd of the info as the lookup key; the other fields are ignored.
            vPlanoSaudeDescontos.LoadByPrimaryKey(infoPlanoSaudeDesconto.Numero_psd)

            Return vPlanoSaudeDescontos

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Consultar plano de saúde de desconto pelo codigo do plano
    ''' </summary>
    ''' <param name="CodigoPlano"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarPlanoSaudeDescontoPorPlano(CodigoPlano As Integer) As Repositorio.PlanoSaudeDescontos

        'Retorna o plano de saúde por número de codigo Plano
        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

        Try
            With vPlanoSaudeDescontos
                ' Returns all entries of one plan, with no date, type or beneficiary filter.
                .Where.CodPlano_psd.Value = CodigoPlano
                .Query.Load("AND")
            End With

            Return vPlanoSaudeDescontos

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function


    ''' <summary>
    ''' Consultar plano de saúde de desconto pela rubrica de folha/rescisão
    ''' </summary>
    ''' <param name="CodigoPlano"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarPlanoSaudeDescontoPorRubricaFolhaRescisao(CodigoPlano As Integer, CodProvDesc As Integer) As Repositorio.PlanoSaudeDescontos

        'Retorna o plano de saúde por número de codigo Plano
        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

        Try
            With vPlanoSaudeDescontos
                ' Returns only entries whose rubric equals CodProvDesc and is configured as the
                ' plan's folha/rescisão rubric (CodProvDescPD_PlsPd in PlanoSaudeProvDesc); the
                ' Férias variant joins on CodProvDescFer_PlsPd instead.
                .Where.CodPlano_psd.Value = CodigoPlano
                .Where.CodProvDesc_psd.Value = CodProvDesc
                .Joins.Add("PlanoSaudeProvDesc", JoinParameter.enumJoinType.Inner)
                .Joins("PlanoSaudeProvDesc").CodPlano_psd.JoinColumn = "CodPls_PlsPd"
                .Joins("PlanoSaudeProvDesc").CodProvDesc_psd.JoinColumn = "CodProvDescPD_PlsPd"
                .Query.Load("AND")
            End With

            Return vPlanoSaudeDescontos

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Consultar plano de saúde de desconto pela rubrica para o local de calculo ferias
    ''' </summary>
    ''' <param name="CodigoPlano"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarPlanoSaudeDescontoPorRubricaFerias(CodigoPlano As Integer, CodProvDesc As Integer) As Repositorio.PlanoSaudeDescontos

        'Retorna o plano de saúde por número de codigo Plano
        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

        Try
            With vPlanoSaudeDescontos
                ' Works like the folha/rescisão lookup, but the entry's rubric must match the
                ' plan's Férias rubric column.
                .Where.CodPlano_psd.Value = CodigoPlano
                .Where.CodProvDesc_psd.Value = CodProvDesc
                .Joins.Add("PlanoSaudeProvDesc", JoinParameter.enumJoinType.Inner)
                .Joins("PlanoSaudeProvDesc").CodPlano_psd.JoinColumn = "CodPls_PlsPd"
                .Joins("PlanoSaudeProvDesc").CodProvDesc_psd.JoinColumn = "CodProvDescFer_PlsPd"
                .Query.Load("AND")
            End With

            Return vPlanoSaudeDescontos

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Consultar plano de saúde de desconto automatico
    ''' </summary>
    ''' <param name="CodigoPlano"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarPlanoSaudeDescontoAutomatico(CodigoPlano As Integer) As Repositorio.PlanoSaudeDescontos

        'Retorna o plano de saúde por número de codigo Plano
        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

        Try
            With vPlanoSaudeDescontos
                ' A CodigoPlano of 0 or less drops the plan filter, returning every entry of any
                ' plan whose Tipo_psd is not 0, that is, everything except manual entries.
                If CodigoPlano > 0 Then
                    .Where.CodPlano_psd.Value = CodigoPlano
                End If
                .Where.Tipo_psd.Operator = WhereParameter.Operand.Different
                .Where.Tipo_psd.Value = 0
                .Query.Load("AND")
            End With

            Return vPlanoSaudeDescontos

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Consultar plano de saúde de desconto pelo codigo de Beneficiario
    ''' </summary>
    ''' <param name="codBeneficiario"></param>
    ''' <param name="codigoPlano"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarPlanoSaudeDescontoPorBeneficiario(codBeneficiario As Integer, codigoPlano As Integer) As Repositorio.PlanoSaudeDescontos

        'Retorna o plano de saúde por número de codigo Plano
        Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

        Try
            With vPlanoSaudeDescontos
                ' Returns every entry of one beneficiary in one plan, across all months and types.
                .Where.CodPlano_psd.Value = codigoPlano
                .Where.CodBen_psd.Value = codBeneficiario
                .Query.Load("AND")
            End With

            Return vPlanoSaudeDescontos

        Catch ex As Exception
            Throw
        Finally

        End Try


    End Function

    ''' <summary>
    ''' Exclui os lançamentos de saude do tipo 2 (Coparticipação) , 1 (Mensalista), 3 (Automático)
    ''' </summary>
    ''' <param name="codigoFuncionario">Codigo do funcionário.</param>
    ''' <param name="dtmDataFolha">Data da folha.</param>
    ''' <param name="localCalculo">Local de cálculo.</param>
    ''' <param name="intNumRes">Numero da rescisão.</param>
    ''' <remarks></remarks>
    Public Sub ExcluirLancamentoAutomaticoPlanoSaudeDescontos(ByVal codigoFuncionario As Integer, ByVal dtmDataFolha As Date, ByVal localCalculo As Byte, Optional ByVal intNumRes As Integer = 0)

        ' Undoes what a calculation wrote for one employee (NumCapRh_psb = codigoFuncionario),
        ' month and calculation local. It loads entries of types 1, 2 and 3 that carry a rubric
        ' and, for each one, either unlinks it (coparticipation) or deletes it (other types).
        ' Entries without CodProvDesc_psd are never touched.
        Dim objPlanoSaudeDesconto As New Repositorio.PlanoSaudeDescontos
        Dim objPlanoSaudeDescontoInfo As New Repositorio.PlanoSaudeDescontosInfo
        Dim vSql As New StringBuilder
        Try

            vSql.AppendLine("SELECT PlanoSaudeDescontos.* FROM PlanoSaudeDescontos INNER JOIN PlanoSaudeBeneficiarios")
            vSql.AppendLine(" ON PlanoSaudeBeneficiarios.CodPlano_psb = PlanoSaudeDescontos.CodPlano_psd AND Cod_psb = PlanoSaudeDescontos.CodBen_psd")
            ' Moves dtmDataFolha to its month start to match how MesFolha_psd is stored.
            vSql.AppendLine(String.Format(" WHERE MesFolha_psd = {0}", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, dtmDataFolha), False)))
            vSql.AppendLine(String.Format(" AND LocalCalculo_psd = {0}", localCalculo))
            vSql.AppendLine(" AND Tipo_psd IN (1,2,3)")
            vSql.AppendLine(" AND CodProvDesc_psd IS NOT NULL")
            vSql.AppendLine(String.Format(" AND NumCapRh_psb = {0}", codigoFuncionario))

            ' For Rescisão with a rescission number, the rows must also belong to that rescission;
            ' NumCapRHRes_psd is compared with the same employee code.
            If localCalculo = EnLocalCalculo.Rescisao And intNumRes <> 0 Then
                vSql.AppendLine(String.Format(" AND NumCapRHRes_psd = {0}", codigoFuncionario))
                vSql.AppendLine(String.Format(" AND NumRes_psd = {0}", intNumRes))
            End If

            objPlanoSaudeDesconto.loadDefaultView(vSql.ToString)

            If objPlanoSaudeDesconto.RowCount > 0 Then
                While Not objPlanoSaudeDesconto.DefaultView.EOF
                    objPlanoSaudeDescontoInfo = objPlanoSaudeDesconto.GetInfoData

                    ' Keeps a coparticipation instead of deleting it: its rubric, and for Rescisão
                    ' its rescission link, are set to null before the update, so
                    ' ConsultarCoparticipacaoFuncionario, which selects null rubrics, finds it
                    ' again.
                    If objPlanoSaudeDescontoInfo.Tipo_psd = EnTipoLancamentoPS.Coparticipacao Then
                        objPlanoSaudeDescontoInfo.SetColumnNull(objPlanoSaudeDescontoInfo.ColumnNames.CodProvDesc_psd)

                        If localCalculo = EnLocalCalculo.Rescisao Then
                            objPlanoSaudeDescontoInfo.SetColumnNull(objPlanoSaudeDescontoInfo.ColumnNames.NumCapRHRes_psd)
                            objPlanoSaudeDescontoInfo.SetColumnNull(objPlanoSaudeDescontoInfo.ColumnNames.NumRes_psd)
                        End If

                        ' Se o tipo de lançamento for coparticipação, apenas remove o vículo da rubrica do lançamento.
                        Me.UpdatePlanoSaudeDesconto(objPlanoSaudeDescontoInfo)
                    Else
                        ' Deletes type 1 and type 3 entries outright.
                        Me.DeletePlanoSaudeDesconto(objPlanoSaudeDescontoInfo)
                    End If

                    objPlanoSaudeDesconto.DefaultView.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns one row per discount entry of the selected plans between the months of
    ''' PeriodoInicial and PeriodoFinal, with beneficiary, employee, dependent, parentesco and
    ''' company details. The three code lists are filtered and inserted into IN clauses. The plan
    ''' list always goes into the query, while the person and dependent lists are optional filters.
    ''' </summary>
    Public Function ConsultarResumoLancamentosDetalhado(ByVal ListaCodigoPlanoSaude As String, _
                                                        ByVal ListaCodigoPessoa As String, _
                                                        ByVal ListaCodigoDependente As String, _
                                                        ByVal PeriodoInicial As DateTime, _
                                                        ByVal PeriodoFinal As DateTime) As Recordset


        Dim vStrSql As New StringBuilder
        Dim vPlanoSaudeDesconto As New Repositorio.PlanoSaudeDescontos

        Try

            ListaCodigoPlanoSaude = FiltrarListaCodigos(ListaCodigoPlanoSaude)
            ListaCodigoPessoa = FiltrarListaCodigos(ListaCodigoPessoa)
            ListaCodigoDependente = FiltrarListaCodigos(ListaCodigoDependente)

            'Retorna o primeiro dia do mes
            PeriodoInicial = RetornaInicioFimMes(TipoDataRetorno.InicioMes, PeriodoInicial)
            ' Moves both ends to their month start. Because MesFolha_psd is stored at month
            ' starts, the range still includes the final month; for example, the 10th of March to
            ' the 20th of May selects March, April and May.
            PeriodoFinal = RetornaInicioFimMes(TipoDataRetorno.InicioMes, PeriodoFinal)

            vStrSql.Append(" SELECT       DISTINCT PlanoSaudeBeneficiarios.Cod_psb" & vbNewLine)
            ' For beneficiaries without CodFunc_psb, shows the employee's person code instead.
            vStrSql.Append("                          , CASE WHEN PlanoSaudeBeneficiarios.CodFunc_psb IS NULL THEN Pessoas.cod_pes ELSE PlanoSaudeBeneficiarios.CodFunc_psb END AS CodFunc_psb" & vbNewLine)
            vStrSql.Append("                          , Pessoas.nome_pes, PlanoSaudeDescontos.CodPlano_psd" & vbNewLine)
            vStrSql.Append("                          , PlanoSaudeDescontos.CodBen_psd, PlanoSaudeBeneficiarios.CodDep_psb AS CodigoDep, ISNULL(PessoasDep.nome_pes, '') AS NomeDep" & vbNewLine)
            ' Style 103 gives dd/mm/yyyy, and the last seven characters keep mm/yyyy for display.
            vStrSql.Append("                          , RIGHT(CONVERT(CHAR(10), PlanoSaudeBeneficiarios.DataInicio_psb, 103), 7) AS MesInicio" & vbNewLine)
            vStrSql.Append("                          , RIGHT(CONVERT(CHAR(10), PlanoSaudeBeneficiarios.DataTermino_psb, 103), 7) AS MesTermino" & vbNewLine)
            vStrSql.Append("                          , PlanoSaudeBeneficiarios.Perc_psb" & vbNewLine)
            vStrSql.Append("                          , ISNULL(CapacitacaoRH.MatFunc_CapRh,'') AS Matricula" & vbNewLine)
            vStrSql.Append("                          , PlanoSaudeBeneficiarios.DtVencCarteira_psb AS Vencimento" & vbNewLine)
            vStrSql.Append("                          , GrauParentesco.Num_Gpar AS  CodigoParentesco" & vbNewLine)
            vStrSql.Append("                          , PlanoSaudeDescontos.Valor_psd, PlanoSaudeDescontos.UsrCad_psd" & vbNewLine)
            vStrSql.Append("                          , PlanoSaudeDescontos.Data_Cad_psd, PlanoSaudeDescontos.Observacao_psd" & vbNewLine)
            vStrSql.Append("                          , PlanoSaudeDescontos.UsrAlt_psd, PlanoSaudeDescontos.DataAlt_psd" & vbNewLine)
            vStrSql.Append("                          , RIGHT(CONVERT(CHAR(10), PlanoSaudeDescontos.MesFolha_psd, 103), 7) AS MesFolha" & vbNewLine)
            vStrSql.Append("                          , (CASE WHEN PlanoSaudeDescontos.Dirf_psd = 0 THEN 'Não' ELSE 'Sim' END) AS Dirf" & vbNewLine)
            vStrSql.Append("                          , Tipo_psd,MesFolha_psd, PlanoSaude.Cod_pls, PlanoSaude.Descricao_pls" & vbNewLine)
            vStrSql.Append("                          , CAST(PlanoSaudeDescontos.CodBen_psd AS NVARCHAR) + ' - ' + CASE WHEN PlanoSaudeBeneficiarios.CodDep_psb IS NULL THEN  Pessoas.nome_pes ELSE PessoasDep.nome_pes END AS Beneficiario" & vbNewLine)
            vStrSql.Append("                          , PlanoSaudeDescontos.Dirf_psd, PlanoSaudeDescontos.MesReferencia_psd, PlanoSaudeDescontos.LocalCalculo_psd " & vbNewLine)
            vStrSql.Append("                          , PlanoSaudeDescontos.Numero_psd, PlanoSaudeDescontos.CodProvDesc_psd, PlanoSaudeDescontos.CodEmp_psd, PlanoSaudeDescontos.NumRes_psd ,Empresas.Desc_emp " & vbNewLine)
            vStrSql.Append(" FROM            PlanoSaudeBeneficiarios " & vbNewLine)
            vStrSql.Append("                 INNER JOIN PlanoSaude ON PlanoSaudeBeneficiarios.CodPlano_psb = PlanoSaude.Cod_pls " & vbNewLine)
            vStrSql.Append("                 INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = PlanoSaudeBeneficiarios.NumCapRh_psb " & vbNewLine)
            vStrSql.Append("                 INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes " & vbNewLine)
            vStrSql.Append("                 LEFT OUTER JOIN Pessoas AS PessoasDep ON PlanoSaudeBeneficiarios.CodDep_psb = PessoasDep.cod_pes " & vbNewLine)
            vStrSql.Append("                 LEFT OUTER JOIN Dependente ON PlanoSaudeBeneficiarios.CodFunc_psb = Dependente.CodFunc_Dep " & vbNewLine)
            vStrSql.Append("                              AND PlanoSaudeBeneficiarios.CodDep_psb = Dependente.CodDepCad_Dep " & vbNewLine)
            vStrSql.Append("                 LEFT OUTER JOIN GrauParentesco ON GrauParentesco.Num_Gpar = Dependente.NumGPar_Dep " & vbNewLine)
            vStrSql.Append("                 INNER JOIN PlanoSaudeDescontos ON PlanoSaudeDescontos.CodBen_psd = PlanoSaudeBeneficiarios.Cod_psb " & vbNewLine)
            vStrSql.Append("                              AND PlanoSaudeDescontos.CodPlano_psd = PlanoSaudeBeneficiarios.CodPlano_psb  " & vbNewLine)
            vStrSql.Append("                 INNER JOIN Empresas ON Empresas.Codigo_emp = PlanoSaudeDescontos.CodEmp_psd " & vbNewLine)
            vStrSql.Append(" WHERE PlanoSaudeBeneficiarios.CodPlano_psb IN  (" & ListaCodigoPlanoSaude & ") " & vbNewLine)
            vStrSql.Append(" AND PlanoSaudeDescontos.MesFolha_psd >='" & Format(PeriodoInicial, "yyy-MM-dd") & "'" & vbNewLine)
            vStrSql.Append(" AND PlanoSaudeDescontos.MesFolha_psd <='" & Format(PeriodoFinal, "yyy-MM-dd") & "'" & vbNewLine)

            'Possui filtro por beneficiário
            If Trim(ListaCodigoPessoa) <> "" Or Trim(ListaCodigoDependente) <> "" Then

                ' Matches employees by person code only when the beneficiary is not a dependent;
                ' dependents are matched by their own person code. The person list follows a
                ' literal 0: an empty list gives IN (0), and "12,30" gives IN (012,30), which the
                ' database reads as 12 and 30.
                vStrSql.Append(" AND ((Pessoas.Cod_pes IN (0" & ListaCodigoPessoa & ") AND CodDep_psb IS NULL) ")

                If Trim(ListaCodigoDependente) <> "" Then
                    vStrSql.Append(" OR (PlanoSaudeBeneficiarios.CodDep_psb IN (" & ListaCodigoDependente & ")) ")
                End If

                vStrSql.Append(" ) ")

            End If


            Return vPlanoSaudeDesconto.LoadSqlRecordset(vStrSql.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Retorna o resumo de lançamentos agrupado
    ''' </summary>
    ''' <param name="ListaCodigoPlanoSaude">Codigos dos planos de saude selecionados para pesquisa.</param>
    ''' <param name="PeriodoInicial">Periodo inicial de pesquisa.</param>
    ''' <param name="PeriodoFinal">Periodo final de pesquisa.</param>
    ''' <returns>resultados da pesquisa</returns>
    ''' <remarks></remarks>
    Public Function ConsultarResumoLancamentos(ByVal ListaCodigoPlanoSaude As String, _
                                               ByVal ListaCodigoPessoa As String, _
                                               ByVal ListaCodigoDependente As String, _
                                               ByVal PeriodoInicial As DateTime, _
                                               ByVal PeriodoFinal As DateTime) As Recordset

        ' The aggregated form of the detailed query: one row per beneficiary, with its entries in
        ' the period summed by type, under the same plan, person and dependent filters.
        Dim vStrSql As New StringBuilder
        Dim vPlanoSaudeDesconto As New Repositorio.PlanoSaudeDescontos

        Try

            ListaCodigoPlanoSaude = FiltrarListaCodigos(ListaCodigoPlanoSaude)
            ListaCodigoPessoa = FiltrarListaCodigos(ListaCodigoPessoa)
            ListaCodigoDependente = FiltrarListaCodigos(ListaCodigoDependente)

            'Retorna o primeiro dia do mes
            PeriodoInicial = RetornaInicioFimMes(TipoDataRetorno.InicioMes, PeriodoInicial)
            PeriodoFinal = RetornaInicioFimMes(TipoDataRetorno.InicioMes, PeriodoFinal)

            vStrSql.Append(" SELECT        CASE WHEN PlanoSaudeBeneficiarios.CodFunc_psb IS NULL THEN Pessoas.cod_pes ELSE PlanoSaudeBeneficiarios.CodFunc_psb END AS CodFunc_psb" & vbNewLine)
            vStrSql.Append("                         , ISNULL(CapacitacaoRH.MatFunc_CapRh, '') AS Matricula, Pessoas.nome_pes" & vbNewLine)
            vStrSql.Append("                         , PlanoSaudeBeneficiarios.CodDep_psb AS CodigoDep, ISNULL(PessoasDep.nome_pes, '') AS NomeDep" & vbNewLine)
            vStrSql.Append("                         , PlanoSaudeBeneficiarios.DtVencCarteira_psb AS Vencimento, GrauParentesco.Num_Gpar AS  CodigoParentesco" & vbNewLine)
            vStrSql.Append("                         , SUM(Tab.ValorMensalista) AS ValorMensalista, SUM(Tab.ValorCoParticipacao) AS ValorCoParticipacao, SUM(Tab.ValorManual) AS ValorManual" & vbNewLine)
            vStrSql.Append("                         , SUM(Tab.ValorDirf) AS ValorDirf" & vbNewLine)
            vStrSql.Append("                         , PlanoSaudeBeneficiarios.Cod_psb, Tab.CodPlano_psd" & vbNewLine)
            vStrSql.Append("                         , Tab.CodBen_psd " & vbNewLine)
            vStrSql.Append("                         , PlanoSaude.Cod_pls, PlanoSaude.Descricao_pls " & vbNewLine)
            vStrSql.Append(" FROM            PlanoSaudeBeneficiarios " & vbNewLine)
            vStrSql.Append("                         INNER JOIN PlanoSaude ON PlanoSaudeBeneficiarios.CodPlano_psb = PlanoSaude.Cod_pls " & vbNewLine)
            vStrSql.Append("                         INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = PlanoSaudeBeneficiarios.NumCapRh_psb " & vbNewLine)
            vStrSql.Append("                         INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes " & vbNewLine)
            vStrSql.Append("                         LEFT OUTER JOIN Pessoas AS PessoasDep ON PlanoSaudeBeneficiarios.CodDep_psb = PessoasDep.cod_pes " & vbNewLine)
            vStrSql.Append("                         LEFT OUTER JOIN Dependente ON PlanoSaudeBeneficiarios.CodFunc_psb = Dependente.CodFunc_Dep " & vbNewLine)
            vStrSql.Append("                              AND PlanoSaudeBeneficiarios.CodDep_psb = Dependente.CodDepCad_Dep " & vbNewLine)
            vStrSql.Append("                         LEFT OUTER JOIN GrauParentesco ON GrauParentesco.Num_Gpar = Dependente.NumGPar_Dep " & vbNewLine)
            vStrSql.Append("                         INNER JOIN " & vbNewLine)
            ' Puts each entry's value into one column by type (0 manual, 1 mensalista, 2
            ' coparticipação) and also into ValorDirf when Dirf_psd is 1; other types count only
            ' toward ValorDirf. Example: a type 1 entry of 100 with Dirf and a type 2 entry of 30
            ' without give 100 mensalista, 30 coparticipação, 0 manual and 100 Dirf.
            vStrSql.Append("                             (SELECT        CodPlano_psd, CodBen_psd, CASE WHEN Tipo_psd = 0 THEN Valor_psd ELSE 0 END AS ValorManual,  " & vbNewLine)
            vStrSql.Append("                                                         CASE WHEN Tipo_psd = 1 THEN Valor_psd ELSE 0 END AS ValorMensalista,  " & vbNewLine)
            vStrSql.Append("                                                         CASE WHEN Tipo_psd = 2 THEN Valor_psd ELSE 0 END AS ValorCoParticipacao, " & vbNewLine)
            vStrSql.Append("                                                         CASE WHEN Dirf_psd = 1 THEN Valor_psd ELSE 0 END AS ValorDirf " & vbNewLine)
            vStrSql.Append("                               FROM            PlanoSaudeDescontos" & vbNewLine)
            vStrSql.Append("                               WHERE PlanoSaudeDescontos.MesFolha_psd >='" & Format(PeriodoInicial, "yyy-MM-dd") & "'" & vbNewLine)
            vStrSql.Append("                               AND PlanoSaudeDescontos.MesFolha_psd <='" & Format(PeriodoFinal, "yyy-MM-dd") & "'" & vbNewLine)
            vStrSql.Append("                               ) AS Tab " & vbNewLine)
            vStrSql.Append("                              ON Tab.CodBen_psd = PlanoSaudeBeneficiarios.Cod_psb " & vbNewLine)
            vStrSql.Append("                              AND Tab.CodPlano_psd = PlanoSaudeBeneficiarios.CodPlano_psb  " & vbNewLine)
            vStrSql.Append(" WHERE       PlanoSaudeBeneficiarios.CodPlano_psb IN  (" & ListaCodigoPlanoSaude & ") " & vbNewLine)

            'Possui filtro por beneficiário
            If Trim(ListaCodigoPessoa) <> "" Or Trim(ListaCodigoDependente) <> "" Then

                vStrSql.Append(" AND ((Pessoas.Cod_pes IN (0" & ListaCodigoPessoa & ") AND CodDep_psb IS NULL) " & vbNewLine)

                If Trim(ListaCodigoDependente) <> "" Then
                    vStrSql.Append(" OR (PlanoSaudeBeneficiarios.CodDep_psb IN (" & ListaCodigoDependente & ")) " & vbNewLine)
                End If

                vStrSql.Append(" ) ")

            End If

            ' Groups by every non-aggregated column plus a few that are not selected, so rows
            ' split only where those values differ.
            vStrSql.Append(" GROUP BY Tab.CodBen_psd, PlanoSaudeBeneficiarios.CodFunc_psb, PlanoSaudeBeneficiarios.NumCapRh_psb, CapacitacaoRH.MatFunc_CapRh, Pessoas.Cod_Pes," & vbNewLine)
            vStrSql.Append("                          Pessoas.nome_pes, PlanoSaudeBeneficiarios.CodDep_psb, PessoasDep.nome_pes, PlanoSaudeBeneficiarios.DtVencCarteira_psb, " & vbNewLine)
            vStrSql.Append("                          GrauParentesco.Num_Gpar, GrauParentesco.Descricao_Gpar, PlanoSaudeBeneficiarios.Cod_psb, Tab.CodPlano_psd ," & vbNewLine)
            vStrSql.Append("                          PlanoSaude.Cod_pls, PlanoSaude.Descricao_pls " & vbNewLine)

            Return vPlanoSaudeDesconto.LoadSqlRecordset(vStrSql.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

    ''' <summary>
    ''' consultar valor de coparticipacao por beneficiario
    ''' </summary>
    ''' <param name="CodigoBeneficiario"></param>
    ''' <param name="codigoPlano"></param>
    ''' <param name="mesFolha"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarCoparticipacaoFuncionario(CodigoBeneficiario As Integer, codigoPlano As Integer, mesFolha As Date, local As EnLocalCalculo) As Repositorio.PlanoSaudeDescontos

        ' Returns a beneficiary's coparticipations for one folha month and calculation local that
        ' are not yet linked to a rubric (CodProvDesc_psd null), together with the beneficiary's
        ' CodDep_psb. A codigoPlano of 0 or less searches all plans.
        Try

            'Retorna o plano de saúde por número de codigo Plano
            Dim vPlanoSaudeDescontos As New Repositorio.PlanoSaudeDescontos

            With vPlanoSaudeDescontos
                .Where.WhereClauseReset()

                'Seleciona os campos
                .Query.AddResultExpression("PlanoSaudeDescontos.*, PlanoSaudeBeneficiarios.CodDep_psb ")

                'Join com a tabela
                .Joins.Add("PlanoSaudeBeneficiarios", JoinParameter.enumJoinType.Inner)
                .Joins("PlanoSaudeBeneficiarios").CodPlano_psd.JoinColumn = "CodPlano_psb"
                .Joins("PlanoSaudeBeneficiarios").CodBen_psd.JoinColumn = "Cod_psb"

                'Instancia a tabela de beneficiários para o filtro
                Dim vPlanoSaudeBeneficiarios As New Repositorio.PlanoSaudeBeneficiarios
                vPlanoSaudeBeneficiarios.Where.Cod_psb.Value = CodigoBeneficiario
                ' The beneficiary filter belongs to the joined table, so it is built on a separate
                ' PlanoSaudeBeneficiarios Where object and added to this query's parameters.
                .Query.AddWhereParemeter(vPlanoSaudeBeneficiarios.Where.Cod_psb)

                .Where.MesFolha_psd.Value = mesFolha
                .Where.Tipo_psd.Value = EnTipoLancamentoPS.Coparticipacao
                .Where.LocalCalculo_psd.Value = local
                .Where.CodProvDesc_psd.Operator = WhereParameter.Operand.Null

                If codigoPlano > 0 Then
                    .Where.CodPlano_psd.Value = codigoPlano
                End If

                .Query.Load("AND")
            End With

            Return vPlanoSaudeDescontos

        Catch ex As Exception
            Throw
        Finally

        End Try


    End Function


    ''' <summary>
    ''' Checks that a company-plan validity still covers the reference months of the existing
    ''' entries for that plan and company, using their earliest and latest MesReferencia_psd; with
    ''' no entries, it returns True. Example: with entries from March to June, a start in April
    ''' gives False, an end in May gives False, and a start in March with no end gives True.
    ''' </summary>
    Public Function ValidaLancamentosComVigenciaInformada(ByVal infoPlanoSaudeEmp As Repositorio.PlanoSaudeEmpresaInfo) As Boolean

        Dim objPlanoSaudeDesconto As New Repositorio.PlanoSaudeDescontos
        Dim sStrSql As String
        Dim rst As Recordset
        Try

            Dim Valido As Boolean = True

            sStrSql = String.Format("SELECT MIN(MesReferencia_psd) MesReferenciaMin_psd, MAX(MesReferencia_psd) MesReferencia_psd FROM PlanoSaudeDescontos WHERE codplano_psd = {0} AND CodEmp_psd = {1}", infoPlanoSaudeEmp.Codpls_PlsEmp, infoPlanoSaudeEmp.CodEmp_PlsEmp)

            rst = objPlanoSaudeDesconto.LoadSqlRecordset(sStrSql, Nothing, CommandTypeEnum.adCmdText)

            ' Reads the bounds only when a maximum exists; when it does, the minimum is non-null
            ' as well.
            If Not rst.EOF AndAlso Not IsDBNull(rst.Fields("MesReferencia_psd").Value) Then
                'Validação data inicio
                If infoPlanoSaudeEmp.DataInicio_PlsEmp > rst.Fields("MesReferenciaMin_psd").Value Then
                    Valido = False
                End If

                'Validação data termino
                If Not infoPlanoSaudeEmp.IsDataTermino_PlsEmpNull AndAlso infoPlanoSaudeEmp.DataTermino_PlsEmp < rst.Fields("MesReferencia_psd").Value Then
                    Valido = False
                End If
            End If

            Return Valido

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Verificar se o usuario fez alguma inclusao ou alteracao de plano de saude
    ''' </summary>
    ''' <param name="Usuario"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerificarPlanoSaudeDescontoUsuario(Usuario As String) As Boolean

        ' Returns True when any entry was created or last altered by the user; the Or conjunction
        ' on UsrCad_psd joins the two conditions.
        Dim vPlanoSaudeDesconto As New Repositorio.PlanoSaudeDescontos
        Try
            Dim Controle As Boolean = False

            With vPlanoSaudeDesconto
                .Where.UsrAlt_psd.Value = Usuario
                .Where.UsrCad_psd.Conjuction = WhereParameter.Conj.Or
                .Where.UsrCad_psd.Value = Usuario
                .Query.Load("AND")
            End With

            If vPlanoSaudeDesconto.RowCount > 0 Then
                Controle = True
            End If

            Return Controle

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function

#End Region

#Region "IDisposable Support"
    ' To detect redundant calls
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The class holds no resources, so disposing only marks the instance as disposed.
        If Not disposedValue Then
            If disposing Then
            End If
        End If
        disposedValue = True
    End Sub

    ' Do not change or add Overridable to these methods.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Follows the standard dispose pattern; repeated calls only set the flag again.
        Dispose(True)
    End Sub

#End Region

End Class
