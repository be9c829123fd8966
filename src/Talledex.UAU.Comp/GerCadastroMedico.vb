''' <summary>
''' Manages doctor registration records through the repository's CadastroMedico object. It lists
''' doctors and looks them up by CRM number and UF, and saves a record by inserting or updating it
''' inside a transaction. It deletes a record only after checking that no ASO, leave, toxicological
''' exam or CAT record uses it. GravarCadastroMedico runs ValidarGravacaoDadosMedico, then a key
''' lookup, then the insert or update helper, while ExcluirCadastroMedico runs ValidarExclusaoMedico
''' first. Outcomes come back as ResultadoExecucao, and database errors are rethrown to the caller.
''' </summary>
<ComClass()> _
Public Class GerCadastroMedico
    Implements IDisposable

#Region "Enumerador"
    ''' <summary>
    ''' Each read builds a new EnumeradorBase, so compare these by their code (1 for CRM, 2 for CRO,
    ''' 3 for RMS) rather than by reference.
    ''' </summary>
    Public ReadOnly Property OrgaoDeClasseCRM() As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Conselho Regional de Medicina - CRM")
        End Get
    End Property

    Public ReadOnly Property OrgaoDeClasseCRO() As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Conselho Regional de Odontologia - CRO")
        End Get
    End Property

    Public ReadOnly Property OrgaoDeClasseRMS() As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "Registro do Ministério da Saúde - RMS")
        End Get
    End Property

#End Region

#Region "Consultar"
    ''' <summary>
    ''' Loads the row whose primary key is the CRM number plus UF pair. GravarCadastroMedico treats
    ''' a RowCount of 0 on the result as not yet registered.
    ''' </summary>
    Public Function ConsultarCadastroMedicoPorChave(ByVal crmMed As String, ByVal ufCRMMed As String) As Talledex.UAU.Repositorio.CadastroMedico
        Try
            Using infoCadastroMedico As New Talledex.UAU.Repositorio.CadastroMedico
                infoCadastroMedico.LoadByPrimaryKey(crmMed, ufCRMMed)
                Return (infoCadastroMedico)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each non-empty argument adds one Where filter on its column. For example, numCRM "123" alone
    ''' filters by CRM only, and leaving all three empty loads the table with no filter.
    ''' </summary>
    Public Function ConsultarCadastroMedicoPorOpcao(Optional ByVal numCRM As String = "", Optional ByVal ufcMed As String = "",
                                                   Optional ByVal nacaocMed As String = "") As Talledex.UAU.Repositorio.CadastroMedico
        Dim infoCadastroMedico As New Talledex.UAU.Repositorio.CadastroMedico
        Try

            With infoCadastroMedico

                If numCRM <> "" Then
                    .Where.CRM_cMed.Value = numCRM
                End If
                If ufcMed <> "" Then
                    .Where.UF_cMed.Value = ufcMed
                End If
                If nacaocMed <> "" Then
                    .Where.Nacao_cMed.Value = nacaocMed
                End If

                .Query.Load()

            End With
            Return (infoCadastroMedico)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarMedicosAso() As Talledex.UAU.Repositorio.CadastroMedico
        Dim infoMedico As New Talledex.UAU.Repositorio.CadastroMedico
        Try
            With infoMedico
                ' No filter is set, so every doctor is loaded, ordered by name ascending.
                .Query.AddOrderBy("Nome_cMed", DAL.WhereParameter.Dir.ASC)
                .Query.Load()

            End With
            Return (infoMedico)

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Gravar"
    Public Function GravarCadastroMedico(ByVal infoCadastroMedico As Talledex.UAU.Repositorio.CadastroMedicoInfo) As ResultadoExecucao
        Dim dalCadastroMedico As New Talledex.UAU.Repositorio.CadastroMedico
        Dim resultado As New ResultadoExecucao
        Dim transacao As DAL.TransactionMgr = Nothing
        Try

            resultado.Sucesso = True

            ' A missing record fails with no message, unlike validation failures, which carry one.
            If infoCadastroMedico Is Nothing = True Then
                resultado.Sucesso = False
                Return resultado
            End If

            ' Replaces the result object, so the Sucesso set above is discarded and the
            ' validation's outcome and message are what the caller sees.
            resultado = ValidarGravacaoDadosMedico(infoCadastroMedico)

            If resultado.Sucesso = False Then
                Return resultado
            End If

            Dim infoCadastroMed As Talledex.UAU.Repositorio.CadastroMedico = ConsultarCadastroMedicoPorChave(infoCadastroMedico.CRM_cMed, infoCadastroMedico.UF_cMed)

            transacao = DAL.TransactionMgr.ThreadTransactionMgr()
            transacao.BeginTransaction()

            ' No row for this CRM and UF means a new doctor. Otherwise the stored row is altered
            ' with the given record.
            If infoCadastroMed.RowCount = 0 Then
                InserirCadastroMedico(infoCadastroMedico)
            Else
                AlterarCadastroMedico(infoCadastroMedico)
            End If

            transacao.CommitTransaction()

            Return resultado

        Catch ex As Exception
            ' transacao is still Nothing when the failure happened before a transaction was
            ' obtained, such as during the key lookup, so rollback is only attempted once one
            ' exists.
            If transacao IsNot Nothing Then
                transacao.RollbackTransaction()
            End If
            resultado.AddMensagem("Erro ao gravar registro:" & vbNewLine & ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insert and Alter each use a fresh repository object that is disposed as soon as the call
    ''' returns.
    ''' </summary>
    Private Sub InserirCadastroMedico(ByVal infoCadastroMedico As Talledex.UAU.Repositorio.CadastroMedicoInfo)
        Try
            Using dalCadastroMedico As New Talledex.UAU.Repositorio.CadastroMedico
                dalCadastroMedico.Insert(infoCadastroMedico)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub AlterarCadastroMedico(ByVal infoCadastroMedico As Talledex.UAU.Repositorio.CadastroMedicoInfo)
        Try
            Using dalCadastroMedico As New Talledex.UAU.Repositorio.CadastroMedico
                dalCadastroMedico.Alter(infoCadastroMedico)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Excluir"
    ''' <summary>
    ''' Runs all four link checks without stopping at the first and adds one message per link found.
    ''' For example, a doctor used in both an ASO and a CAT gets two messages.
    ''' </summary>
    Public Function ValidarExclusaoMedico(ByVal crmMedico As String, UFCrm As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerLicFunc As New GerLicFunc
        Dim gerExameTox As New GerExameToxicologico
        Dim gerASO As New GerAso
        Dim gerCAT As New GerCat

        If gerASO.VerificarSeMedicoPossuiAsoVinculado(crmMedico, UFCrm) Then
            resultado.AddMensagem("O Médico não pode ser excluído pois já foi utilizado no ASO!")
        End If

        If gerLicFunc.VerificarSeMedicoPossuiAfastamentoVinculado(crmMedico, UFCrm) Then
            resultado.AddMensagem("O Médico não pode ser excluído pois já foi utilizado no afastamento!")
        End If

        If gerExameTox.VerificarSeMedicoPossuiExameToxicologicoVinculado(crmMedico, UFCrm) Then
            resultado.AddMensagem("O Médico não pode ser excluído pois já foi utilizado no cadastro de exame toxicológico!")
        End If

        If gerCAT.VerificarSeMedicoPossuiCATVinculada(crmMedico, UFCrm) Then
            resultado.AddMensagem("O Médico não pode ser excluído pois já foi utilizado no cadastro de CAT!")
        End If

        ' Success is derived from the message count, so it is True only when none of the checks
        ' added a message.
        resultado.Sucesso = resultado.QuantidadeMensagens = 0

        Return (resultado)
    End Function

    Public Function ExcluirCadastroMedico(ByVal crmMedico As String, UFCrm As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            resultado = ValidarExclusaoMedico(crmMedico, UFCrm)

            ' Deletion by CRM and UF happens only when validation passed. Otherwise the validation
            ' result is returned with its messages untouched.
            If resultado.Sucesso = True Then
                Using dal As New Talledex.UAU.Repositorio.CadastroMedico
                    dal.Delete(crmMedico, UFCrm)
                End Using
            End If

            Return resultado

        Catch ex As Exception
            Throw ex

        End Try

    End Function
#End Region

#Region "Validações"
    ''' <summary>
    ''' Checks CRM, name and UF in that order and returns at the first empty one, so only one
    ''' message is ever reported. VB's = treats a Nothing string as equal to "", so unset fields
    ''' also fail.
    ''' </summary>
    Public Function ValidarGravacaoDadosMedico(ByVal infoCadastroMedico As Talledex.UAU.Repositorio.CadastroMedicoInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try

            resultado.Sucesso = True

            If infoCadastroMedico.CRM_cMed = "" Then
                resultado.Mensagem = "O campo CRM do médico deve ser preenchido!"
                resultado.Sucesso = False
                Return resultado
            End If

            If infoCadastroMedico.Nome_cMed = "" Then
                resultado.Mensagem = "O campo nome do médico deve ser preenchido!"
                resultado.Sucesso = False
                Return resultado
            End If

            If infoCadastroMedico.UF_cMed = "" Then
                resultado.Mensagem = "O campo UF do CRM deve ser selecionado!"
                resultado.Sucesso = False
                Return resultado
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    Private disposedValue As Boolean = False

    Public Sub Dispose() Implements IDisposable.Dispose
        'Ajuste do Código para esse Dispose. Não insira ai o Clean-up

        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Only records that disposal happened and releases no resources here. Derived classes may
    ''' override it to add their own clean-up.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True

    End Sub

End Class
