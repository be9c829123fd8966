' Reads, validates, saves and deletes toxicology exam records keyed by a CapacitacaoRH number plus
' a per-employee sequence, and writes change history as attachment comments. Saving runs
' GravarExameToxicologico, then ValidaExameToxicologico and its lookup queries, then a primary-key
' load; an existing row is altered and a missing one is inserted with the next sequence. An exam
' that has a linked CAGED row is rejected by both save and delete. The codes "RECUSA00000000000"
' and "PENDENTE000000000" loosen the uniqueness and required-field rules. The class keeps no
' state: every method builds its own repository entity, so calls can come in any order.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text

''' <summary>
''' ComClass exposes the public members to COM clients as well as .NET callers.
''' </summary>
<ComClass()>
Public Class GerExameToxicologico
    Implements IDisposable

    ''' <summary>
    ''' Returns every exam whose NumCapRH_Etx matches strNumCapRH, with the employee, company, site,
    ''' laboratory and doctor data joined in. The caller reads the rows from the returned entity,
    ''' which may hold zero rows.
    ''' </summary>
    Public Function RetornarExameToxicologicoPorFuncionarios(strNumCapRH As String) As ExameToxicologico
        Try

            Dim oExameToxicologico As New ExameToxicologico

            With oExameToxicologico
                .Query.AddResultColumn("NumCapRH_Etx")
                .Query.AddResultColumn("Sequencia_Etx")
                ' Pessoas is joined twice, once as the employee and once under the alias
                ' Laboratorio, so each result expression qualifies its table to keep the two
                ' Cod_pes and Nome_pes columns apart.
                .Query.AddResultExpression("[Pessoas].[Cod_pes]", "CodFuncionario")
                .Query.AddResultExpression("[Pessoas].[Nome_pes]", "Funcionario")
                .Query.AddResultExpression("[CapacitacaoRH].[Empresa_capRH]", "EmpresaFunc")
                .Query.AddResultExpression("[CapacitacaoRH].[Obra_capRH]", "ObraFunc")
                .Query.AddResultColumn("CodigoExame_Etx")
                .Query.AddResultColumn("DataExame_Etx")
                .Query.AddResultExpression("[Laboratorio].[Cod_pes]", "CodLaboratorio")
                .Query.AddResultExpression("[Laboratorio].[Nome_pes]", "Laboratorio")
                .Query.AddResultColumn("Nome_cMed")
                .Query.AddResultColumn("DataCad_Etx")
                .Query.AddResultColumn("UsrCad_Etx")
                .Query.AddResultColumn("CodPesLaboratorio_Etx")
                .Query.AddResultColumn("Anexos_Etx")

                ' The inner joins drop any exam with no matching CapacitacaoRH row, or whose
                ' CapacitacaoRH row has no matching person.
                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.Inner)
                .Joins("CapacitacaoRH").NumCapRH_Etx.JoinColumn = "Num_CapRH"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                ' Pessoas is joined through CapacitacaoRH.CodPes_CapRH, not through a column of
                ' the exam, so this row is the employee the capacitation belongs to.
                .Joins("Pessoas").AddJoinCondition(.Joins("CapacitacaoRH"), _CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                ' The left join with the alias Laboratorio keeps exams that have no laboratory;
                ' their CodLaboratorio and Laboratorio columns come back null.
                .Joins.Add("Pessoas", "Laboratorio", JoinParameter.enumJoinType.Left, False)
                .Joins("Laboratorio").CodPesLaboratorio_Etx.JoinColumn = "Cod_pes"

                ' The doctor is matched on CRM and UF together, because the same CRM number can
                ' occur in different states; this is a left join, so exams with no doctor are
                ' still returned.
                .Joins.Add("CadastroMedico", JoinParameter.enumJoinType.Left)
                .Joins("CadastroMedico").CRMcMed_Etx.JoinColumn = "CRM_cMed"
                .Joins("CadastroMedico").UFcMed_Etx.JoinColumn = "UF_cMed"

                ' The string is passed unchanged as the value of an In comparison, unlike the
                ' integer Equal filters in the other lookups.
                .Where.NumCapRH_Etx.Operator = WhereParameter.Operand.[In]
                .Where.NumCapRH_Etx.Value = strNumCapRH
                ' "AND" combines all the Where conditions that were set into one filter.
                .Query.Load("AND")
            End With

            Return oExameToxicologico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads one exam by employee and sequence with the same joins as the lookup above. It also
    ''' returns CRMcMed_Etx and UFcMed_Etx but not Anexos_Etx, and it names the company and site
    ''' columns differently.
    ''' </summary>
    Public Function RetornarExameToxicologicoPorFuncionarioESequencia(NumCapRH As Integer, Sequencia As Integer) As ExameToxicologico
        Try

            Dim oExameToxicologico As New ExameToxicologico

            With oExameToxicologico
                .Query.AddResultColumn("NumCapRH_Etx")
                .Query.AddResultColumn("Sequencia_Etx")
                .Query.AddResultExpression("[CapacitacaoRH].[Empresa_CapRh]", "Empresa_CapRH")
                .Query.AddResultExpression("[CapacitacaoRH].[Obra_CapRh]", "Obra_CapRh")
                .Query.AddResultExpression("[Pessoas].[Cod_pes]", "CodFuncionario")
                .Query.AddResultExpression("[Pessoas].[Nome_pes]", "Funcionario")
                .Query.AddResultColumn("CodigoExame_Etx")
                .Query.AddResultColumn("DataExame_Etx")
                .Query.AddResultExpression("[Laboratorio].[Cod_pes]", "CodLaboratorio")
                .Query.AddResultExpression("[Laboratorio].[Nome_pes]", "Laboratorio")
                .Query.AddResultColumn("Nome_cMed")
                .Query.AddResultColumn("CRMcMed_Etx")
                .Query.AddResultColumn("UFcMed_Etx")
                .Query.AddResultColumn("DataCad_Etx")
                .Query.AddResultColumn("UsrCad_Etx")
                .Query.AddResultColumn("CodPesLaboratorio_Etx")

                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.Inner)
                .Joins("CapacitacaoRH").NumCapRH_Etx.JoinColumn = "Num_CapRH"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                .Joins("Pessoas").AddJoinCondition(.Joins("CapacitacaoRH"), _CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                .Joins.Add("Pessoas", "Laboratorio", JoinParameter.enumJoinType.Left, False)
                .Joins("Laboratorio").CodPesLaboratorio_Etx.JoinColumn = "Cod_pes"

                .Joins.Add("CadastroMedico", JoinParameter.enumJoinType.Left)
                .Joins("CadastroMedico").CRMcMed_Etx.JoinColumn = "CRM_cMed"
                .Joins("CadastroMedico").UFcMed_Etx.JoinColumn = "UF_cMed"

                .Where.NumCapRH_Etx.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRH_Etx.Value = NumCapRH
                .Where.Sequencia_Etx.Operator = WhereParameter.Operand.Equal
                .Where.Sequencia_Etx.Value = Sequencia
                .Query.Load("AND")
            End With

            Return oExameToxicologico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The result is the highest sequence an employee already has. If the employee has no exams,
    ''' Nothing converts to 0 for an Integer return, so InserirExameToxicologico then assigns
    ''' sequence 1.
    ''' </summary>
    Public Function RetornarMaiorSequenciaExameToxicologicoPorFuncionario(NumCapRH As Integer) As Integer
        Try

            Dim oExameToxicologico As New ExameToxicologico

            With oExameToxicologico
                .Query.AddResultColumn("Sequencia_Etx")

                .Where.NumCapRH_Etx.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRH_Etx.Value = NumCapRH

                ' Sorting descending puts the largest Sequencia_Etx in the current row right after
                ' Load, so reading the first row is enough.
                .Query.AddOrderBy("Sequencia_Etx", WhereParameter.Dir.DESC)
                .Query.Load("AND")
                If .RowCount > 0 Then
                    Return .Sequencia_Etx
                Else
                    Return Nothing
                End If
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The entity comes back whether or not the key exists, so callers check RowCount.
    ''' GravarExameToxicologico uses that check to choose between update and insert.
    ''' </summary>
    Public Function RetornarExameToxicologicoPorChave(NumCapRh As Integer, Sequencia As Integer) As ExameToxicologico
        Try
            Dim oExameToxicologico As New ExameToxicologico
            oExameToxicologico.LoadByPrimaryKey(NumCapRh, Sequencia)
            Return oExameToxicologico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True if any exam uses CodigoExame. A positive Sequencia excludes rows with that
    ''' sequence, whichever employee they belong to; a value of 0 or less excludes nothing.
    ''' </summary>
    Public Function ConsultarExameToxicologicoPorCodigoExame(CodigoExame As String, Sequencia As Integer) As Boolean
        Try
            Dim oExameToxicologico As New ExameToxicologico
            With oExameToxicologico
                .Where.CodigoExame_Etx.Operator = WhereParameter.Operand.Equal
                .Where.CodigoExame_Etx.Value = CodigoExame
                If Sequencia > 0 Then
                    .Where.Sequencia_Etx.Operator = WhereParameter.Operand.NotEqual
                    .Where.Sequencia_Etx.Value = Sequencia
                End If
                .Query.Load("AND")
            End With

            If oExameToxicologico.RowCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the code belongs to any row other than the one being saved. For example,
    ''' if "ABC" exists only on (10, 2), saving (10, 2) returns False, while saving (10, 0) or (11,
    ''' 2) returns True.
    ''' </summary>
    Private Function ExisteOutroExameComCodigo(NumCapRH As Integer, CodigoExame As String, Sequencia As Integer) As Boolean
        Try
            Dim oExames As New ExameToxicologico
            With oExames
                .Where.CodigoExame_Etx.Operator = WhereParameter.Operand.Equal
                .Where.CodigoExame_Etx.Value = CodigoExame
                .Query.Load("AND")
                While Not .DefaultView.EOF
                    ' A Sequencia of 0 or less marks a record not yet inserted, so any existing
                    ' row with the code counts as a conflict.
                    If .NumCapRH_Etx <> NumCapRH OrElse Sequencia <= 0 OrElse .Sequencia_Etx <> Sequencia Then Return True
                    .DefaultView.MoveNext()
                End While
            End With
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Matches the exact code for one employee and ignores sequence. GravarExameToxicologico uses
    ''' it with the pending code to block a second pending exam for the same employee.
    ''' </summary>
    Public Function ConsultarExameToxicologicoPorFuncionarioECodigoExame(NumCapRH As Integer, CodigoExame As String) As Boolean
        Try
            Dim oExameToxicologico As New ExameToxicologico
            With oExameToxicologico
                .Where.NumCapRH_Etx.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRH_Etx.Value = NumCapRH
                .Where.CodigoExame_Etx.Operator = WhereParameter.Operand.Equal
                .Where.CodigoExame_Etx.Value = CodigoExame

                .Query.Load("AND")

                If .RowCount > 0 Then
                    Return True
                Else
                    Return False
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the employee already has an exam on the same date. A positive Sequencia
    ''' excludes the record being edited so that it does not collide with itself.
    ''' </summary>
    Public Function ConsultarExameToxicologicoPorFuncionarioEDataDoExame(NumCapRh As Integer, Sequencia As Integer, DataExame As Date) As Boolean
        Try
            Dim oExameToxicologico As New ExameToxicologico
            With oExameToxicologico
                .Where.NumCapRH_Etx.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRH_Etx.Value = NumCapRh
                .Where.DataExame_Etx.Operator = WhereParameter.Operand.Equal
                .Where.DataExame_Etx.Value = DataExame
                If Sequencia > 0 Then
                    .Where.Sequencia_Etx.Operator = WhereParameter.Operand.NotEqual
                    .Where.Sequencia_Etx.Value = Sequencia
                End If
                .Query.Load("AND")
            End With

            If oExameToxicologico.RowCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the CAGED rows linked to one exam through NumCapRH_caged and SequenciaEtx_caged. A
    ''' non-empty result locks the exam against both change and deletion.
    ''' </summary>
    Public Function RetornarCAGEDFuncionarioPorSequencia(NumCapRh As Integer, SequenciaCAGED As Integer) As CAGED
        Try
            Dim oCaged As New CAGED
            With oCaged
                .Where.NumCapRH_caged.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRH_caged.Value = NumCapRh
                .Where.SequenciaEtx_caged.Operator = WhereParameter.Operand.Equal
                .Where.SequenciaEtx_caged.Value = SequenciaCAGED

                .Query.Load("AND")

                Return oCaged
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificarSeMedicoPossuiExameToxicologicoVinculado(crmMedico As String, UFMedico As String) As Boolean
        Try
            ' The LicFunc repository serves here only to run a raw query against the
            ' ExameToxicologico table.
            Using oLicFunc As New Repositorio.LicFunc
                With oLicFunc
                    ' Single quotes are doubled so that each value stays inside its SQL string
                    ' literal.
                    Dim strCrmMedico As String = Replace(crmMedico, "'", "''")
                    Dim strUFMedico As String = Replace(UFMedico, "'", "''")
                    .LoadFromSqlRepository($"SELECT 1 FROM ExameToxicologico WHERE CRMcMed_Etx = '{strCrmMedico}' AND UFcMed_Etx = '{strUFMedico}'", Nothing)

                    ' Any exam row with this CRM and UF pair counts as a link. Only existence is
                    ' returned, not a count.
                    Return (.RowCount > 0)
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sucesso stays False on every early return. A Nothing argument returns with no message and no
    ''' field, and a validation failure passes the validator's message and field straight through.
    ''' </summary>
    Public Function GravarExameToxicologico(oExameToxAtual As ExameToxicologicoInfo) As ResultadoExecucao
        Try
            Dim oResultado As New ResultadoExecucao
            Dim oResultadoValidaDados As New ResultadoExecucao
            Dim oExameToxBD As New Repositorio.ExameToxicologico
            Dim oCagedBD As New Repositorio.CAGED

            oResultado.Sucesso = False

            If oExameToxAtual Is Nothing Then Return oResultado

            oResultadoValidaDados = ValidaExameToxicologico(oExameToxAtual)
            If Not oResultadoValidaDados.Sucesso Then
                oResultado.Mensagem = oResultadoValidaDados.Mensagem
                oResultado.CampoValidado = oResultadoValidaDados.CampoValidado

                Return oResultado
            End If

            ' The key lookup decides the path: a row that already exists is updated, and a missing
            ' one is inserted.
            oExameToxBD = Me.RetornarExameToxicologicoPorChave(oExameToxAtual.NumCapRH_Etx, oExameToxAtual.Sequencia_Etx)

            If oExameToxBD.RowCount > 0 Then
                oCagedBD = Me.RetornarCAGEDFuncionarioPorSequencia(oExameToxBD.NumCapRH_Etx, oExameToxBD.Sequencia_Etx)

                If oCagedBD.RowCount > 0 Then
                    ' Mensagem starts empty, so it ends up as "Empresa/Obra - M/YYYY" from the
                    ' linked CAGED row. The month is not zero-padded because it is an Integer.
                    ' CampoValidado "CAGED" tells the caller that the exam is locked.
                    oResultado.Mensagem = oResultado.Mensagem & oCagedBD.Empresa_Caged & "/" & oCagedBD.Obra_caged & " - " & oCagedBD.Data_caged.Month & "/" & oCagedBD.Data_caged.Year
                    oResultado.CampoValidado = "CAGED"
                    Return oResultado
                Else
                    AlteraExameToxicologico(oExameToxAtual)
                End If
            Else
                ' Only new records go through this check, so an existing pending exam can still be
                ' edited. Another pending exam cannot be added while one is stored for the
                ' employee.
                If Me.ConsultarExameToxicologicoPorFuncionarioECodigoExame(oExameToxAtual.NumCapRH_Etx, "PENDENTE000000000") Then
                    oResultado.Mensagem = "Não é possível inserir novo exame, pois já existe um exame pendente cadastrado!"
                    oResultado.CampoValidado = "SituacaoExame"
                    Return oResultado
                Else
                    InserirExameToxicologico(oExameToxAtual)
                End If
            End If

            oResultado.Sucesso = True

            Return oResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub InserirExameToxicologico(oExameTox As Repositorio.ExameToxicologicoInfo)
        Try
            Dim oExameToxDAL As New Repositorio.ExameToxicologico

            ' The sequence is computed just before Insert as the current maximum plus one. Any
            ' value already in Sequencia_Etx is overwritten on the caller's object.
            oExameTox.Sequencia_Etx = RetornarMaiorSequenciaExameToxicologicoPorFuncionario(oExameTox.NumCapRH_Etx) + 1

            oExameToxDAL.Insert(oExameTox)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlteraExameToxicologico(oExameTox As Repositorio.ExameToxicologicoInfo)
        Try
            Dim oExameToxDAL As New Repositorio.ExameToxicologico

            ' The update goes through the repository's Alter using the key fields already on the
            ' info object. No CAGED or existence check is made here; GravarExameToxicologico has
            ' done both before calling.
            oExameToxDAL.Alter(oExameTox)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure. CampoValidado names the field
    ''' the caller should focus, so only one problem is reported per call.
    ''' </summary>
    Private Function ValidaExameToxicologico(oExameTox As Repositorio.ExameToxicologicoInfo) As ResultadoExecucao
        Try
            Dim oResultado As New ResultadoExecucao
            Dim oControlador As New GerExameToxicologico
            Dim oExameToxBD As New Repositorio.ExameToxicologico
            Dim oCagedBD As New Repositorio.CAGED

            oResultado.Sucesso = False

            ' A NumCapRH_Etx of 0 means no employee was chosen.
            If oExameTox.NumCapRH_Etx = 0 Then
                oResultado.Mensagem = "Favor selecionar o funcionário!"
                oResultado.CampoValidado = "Funcionario"
                Return oResultado
            End If

            If String.IsNullOrEmpty(oExameTox.CodigoExame_Etx) Then
                oResultado.Mensagem = "Favor informar o código de exame!"
                oResultado.CampoValidado = "CodExame"
                Return oResultado
            End If

            ' Both sentinel codes are exactly 17 characters long, so they pass this length limit.
            If Len(oExameTox.CodigoExame_Etx) > 17 Then
                oResultado.Mensagem = "O tamanho máximo informado no código do exame deve ser dezessete caracteres!"
                oResultado.CampoValidado = "CodExame"
                Return oResultado
            End If

            ' ExisteOutroExameComCodigo is called only for codes that are neither sentinel, so any
            ' number of refusal or pending exams may share their code.
            If oExameTox.CodigoExame_Etx <> "RECUSA00000000000" And
               oExameTox.CodigoExame_Etx <> "PENDENTE000000000" AndAlso ExisteOutroExameComCodigo(oExameTox.NumCapRH_Etx, oExameTox.CodigoExame_Etx, oExameTox.Sequencia_Etx) Then
                oResultado.Mensagem = "Favor informar outro código de exame, pois esse já está sendo utilizado!"
                oResultado.CampoValidado = "CodExame"
                Return oResultado
            End If

            ' For a Date, Nothing is the default value, so an unset exam date is caught here.
            If oExameTox.DataExame_Etx = Nothing Then
                oResultado.Mensagem = "Favor informar a data de exame!"
                oResultado.CampoValidado = "DataExame"
                Return oResultado
            End If

            ' The message is left empty, so a caller can identify this case only through
            ' CampoValidado "DataExameFunc".
            If ConsultarExameToxicologicoPorFuncionarioEDataDoExame(oExameTox.NumCapRH_Etx, oExameTox.Sequencia_Etx, oExameTox.DataExame_Etx) Then
                oResultado.Mensagem = ""
                oResultado.CampoValidado = "DataExameFunc"
                Return oResultado
            End If

            ' A laboratory is required unless the code is the refusal sentinel. A pending exam
            ' still needs one.
            If oExameTox.IsColumnNull("CodPesLaboratorio_Etx") AndAlso oExameTox.CodigoExame_Etx <> "RECUSA00000000000" Then
                oResultado.Mensagem = "Favor selecionar o laboratório responsável pelo exame!"
                oResultado.CampoValidado = "Laboratorio"
                Return oResultado
            End If

            ' A doctor's CRM is required only for real exam codes; both sentinel codes skip this
            ' check.
            If String.IsNullOrEmpty(oExameTox.CRMcMed_Etx) AndAlso oExameTox.CodigoExame_Etx <> "RECUSA00000000000" And
                                                                   oExameTox.CodigoExame_Etx <> "PENDENTE000000000" Then
                oResultado.Mensagem = " Favor informar o médico responsável!"
                oResultado.CampoValidado = "CodMedico"
                Return oResultado
            End If

            oResultado.Sucesso = True

            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletion is refused when a CAGED row is linked, reporting company, site and the full CAGED
    ''' date separated by 20 spaces. Otherwise the exam's attachments are removed first and then the
    ''' exam row itself.
    ''' </summary>
    Public Function ExcluirExameToxicologico(oExameTox As Repositorio.ExameToxicologicoInfo) As ResultadoExecucao
        Try
            Dim oResultado As New ResultadoExecucao
            Dim oExameToxBD As New Repositorio.ExameToxicologico
            Dim oCagedBD As New Repositorio.CAGED

            oResultado.Sucesso = False

            oCagedBD = RetornarCAGEDFuncionarioPorSequencia(oExameTox.NumCapRH_Etx, oExameTox.Sequencia_Etx)

            If oCagedBD.RowCount > 0 Then
                oResultado.Mensagem = oCagedBD.Empresa_Caged & "/" & oCagedBD.Obra_caged & Space(20) & oCagedBD.Data_caged
                oResultado.CampoValidado = "CAGED"
                Return oResultado
            End If

            With oExameToxBD
                Using oGerAnexo = New GerAnexo
                    ' The attachment key "EXAMETOXICOLOGICO n-s" has the same form that GravaAnexo
                    ' uses for alteration comments, so those comments are removed with the exam.
                    Call oGerAnexo.ExcluirAnexos("EXAMETOXICOLOGICO " & oExameTox.NumCapRH_Etx & "-" & oExameTox.Sequencia_Etx, 0, True, Nothing)
                End Using
                oExameToxBD.Delete(oExameTox)
            End With

            oResultado.Sucesso = True
            Return oResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a labelled audit text and stores it as an internal comment. For "Alteração",
    ''' oExameToxAlterado must be supplied, because its IsColumnNull is called without a Nothing
    ''' check; its values fill the "previous" column.
    ''' </summary>
    Public Sub GravaAnexo(oExameToxAtual As Repositorio.ExameToxicologicoInfo, strNomeDoMedicoAtual As String, strNomeDoLaboratorioAtual As String,
                          strUsuarioLogado As String, AlteracaoOuExclusao As String, strTela As String,
                          Optional oExameToxAlterado As Repositorio.ExameToxicologicoInfo = Nothing, Optional strNomeDoMedicoAnterior As String = "",
                          Optional strNomeDoLaboratorioAnterior As String = "")
        Try
            Dim strNomeComentario As String
            Dim oGerAnexo As New GerAnexo
            Dim strMensagem As String
            Dim oUtils As New GerCalculoFolha
            Dim strDescriptionLaboratorioAlterado As String = ""
            Dim intLaboratorioAlterado As String = ""
            Dim intLaboratorioAtual As String = ""
            Dim strCrmMedicoAtual As String = ""
            Dim strUfMedicoAtual As String = ""
            Dim strCrmMedicoAlterado As String = ""
            Dim strUfMedicoAlterado As String = ""


            ' A previous laboratory name longer than 25 characters is cut to 20, while shorter
            ' ones are padded to 20 and never cut. For example, 30 characters become 20, 22 stay
            ' at 22 and 8 become 20.
            If Not IsNothing(strNomeDoLaboratorioAnterior) Then
                If strNomeDoLaboratorioAnterior.ToString.Length > 25 Then
                    strDescriptionLaboratorioAlterado = strNomeDoLaboratorioAnterior.Substring(0, 20)
                Else
                    strDescriptionLaboratorioAlterado = strNomeDoLaboratorioAnterior.PadRight(20)
                End If
            End If

            ' Name parameters passed as Nothing are turned into empty strings so that the
            ' concatenations and PadRight calls below get a string.
            If IsNothing(strNomeDoMedicoAnterior) Then strNomeDoMedicoAnterior = ""
            If IsNothing(strNomeDoMedicoAtual) Then strNomeDoMedicoAtual = ""
            If IsNothing(strNomeDoLaboratorioAtual) Then strNomeDoLaboratorioAtual = ""

            ' Null columns are left as empty strings instead of being read. The laboratory code is
            ' kept as a string so that it can be padded.
            If Not oExameToxAtual.IsColumnNull("CRMcMed_Etx") Then strCrmMedicoAtual = oExameToxAtual.CRMcMed_Etx
            If Not oExameToxAtual.IsColumnNull("UFcMed_Etx") Then strUfMedicoAtual = oExameToxAtual.UFcMed_Etx
            If Not oExameToxAtual.IsColumnNull("CodPesLaboratorio_Etx") Then intLaboratorioAtual = oExameToxAtual.CodPesLaboratorio_Etx

            strMensagem = " " & vbNewLine

            strMensagem &= "Usuário:|" & strUsuarioLogado & vbNewLine
            strMensagem &= "Data:|" & Date.Now & vbNewLine

            strMensagem &= strTela.PadRight(20) & ":|" & AlteracaoOuExclusao & " de exame toxicológico" & vbNewLine & vbNewLine

            ' Only the exact text "Alteração" produces the two-column before/after layout. Any
            ' other value writes just the current data under a comment named after the
            ' CapacitacaoRH number, without the sequence.
            If AlteracaoOuExclusao = "Alteração" Then

                strNomeComentario = "EXAMETOXICOLOGICO " & oExameToxAtual.NumCapRH_Etx & "-" & oExameToxAtual.Sequencia_Etx

                If Not oExameToxAlterado.IsColumnNull("CRMcMed_Etx") Then strCrmMedicoAlterado = oExameToxAlterado.CRMcMed_Etx
                If Not oExameToxAlterado.IsColumnNull("UFcMed_Etx") Then strUfMedicoAlterado = oExameToxAlterado.UFcMed_Etx
                If Not oExameToxAlterado.IsColumnNull("CodPesLaboratorio_Etx") Then intLaboratorioAlterado = oExameToxAlterado.CodPesLaboratorio_Etx

                ' Each line puts '|' between the label and its values, and the text is laid out by
                ' DevolveMensagensEmColunas below.
                strMensagem &= "Parâmetros anteriores: " & Space(23) & "|" &
                                Space(23) & "Parâmetros atuais: " & vbNewLine

                strMensagem &= "Data do exame:|" & Format(oExameToxAlterado.DataExame_Etx, "dd/MM/yyyy") & "|" & Format(oExameToxAtual.DataExame_Etx, "dd/MM/yyyy") & vbNewLine
                strMensagem &= "Nome do médico:|" & strNomeDoMedicoAnterior.PadRight(20) & "|" & strNomeDoMedicoAtual & vbNewLine
                strMensagem &= "CRM/UF do médico:|" & strCrmMedicoAlterado & "/" & strUfMedicoAlterado & "|" & strCrmMedicoAtual & "/" & strUfMedicoAtual & vbNewLine
                ' Padding the previous code to 17, the maximum code length, keeps the current code
                ' aligned in the next column.
                strMensagem &= "Código do exame:|" & oExameToxAlterado.CodigoExame_Etx.PadRight(17) & "|" & oExameToxAtual.CodigoExame_Etx & vbNewLine
                strMensagem &= "Código laboratório:|" & intLaboratorioAlterado.PadRight(10) & "|" & intLaboratorioAtual & vbNewLine
                strMensagem &= "Nome laboratório:|" & strDescriptionLaboratorioAlterado & "|" & strNomeDoLaboratorioAtual
            Else

                strNomeComentario = "CAPACITACAORH " & oExameToxAtual.NumCapRH_Etx

                strMensagem &= "Data do exame:|" & Format(oExameToxAtual.DataExame_Etx, "dd/MM/yyyy") & vbNewLine &
                               "Nome do médico:|" & strNomeDoMedicoAtual & vbNewLine &
                               "CRM/UF do médico:|" & strCrmMedicoAtual & "/" & strUfMedicoAtual & vbNewLine &
                               "Código do exame:|" & oExameToxAtual.CodigoExame_Etx & vbNewLine &
                               "Código laboratório:|" & intLaboratorioAtual & vbNewLine &
                               "Nome laboratório:|" & strNomeDoLaboratorioAtual
            End If

            ' The formatter receives the width list "23;25" and the value 190. The comment is
            ' written only if it returns text.
            strMensagem = oUtils.DevolveMensagensEmColunas(strMensagem, "23;25", 190)

            If Not String.IsNullOrEmpty(strMensagem) Then
                ' The comment name is upper-cased for both the insert and the link update so that
                ' the two calls refer to the same key.
                Call oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase(strNomeComentario), strMensagem, Date.Now, strUsuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                Call oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase(strNomeComentario), "", True)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the exam data of one CapacitacaoRH number with a ready-built "observacao" text that
    ''' combines exam code, date, laboratory document and doctor CRM/UF.
    ''' </summary>
    Public Function ConsultaDadosObservacoesGeracaoEvento(numeroCapacitacao As Integer) As ExameToxicologico
        Dim sql As New StringBuilder
        Dim oExameToxicologico = New ExameToxicologico
        Try
            With sql
                .AppendLine("    SELECT ExT.NumCapRH_Etx ")
                .AppendLine("         , ExT.CodigoExame_Etx ")
                .AppendLine("         , ExT.DataExame_Etx ")
                .AppendLine("         , ExT.CodPesLaboratorio_Etx ")
                .AppendLine("         , ExT.CRMcMed_Etx ")
                .AppendLine("         , ExT.UFcMed_Etx ")

                ' Pessoas is joined on CodPesLaboratorio_Etx, so cod_pes, nome_pes and cpf_pes
                ' here belong to the laboratory, not to the employee.
                .AppendLine("         , Pessoas.cod_pes ")
                .AppendLine("         , Pessoas.nome_pes ")
                .AppendLine("         , Pessoas.cpf_pes ")
                .AppendLine("         , CadMed.CRM_cMed ")
                .AppendLine("         , CadMed.UF_cMed ")
                .AppendLine("         , CadMed.Nome_cMed ")
                ' In SQL Server, concatenating with + yields NULL if any part is NULL, so an exam
                ' without a laboratory or doctor gets a NULL observacao.
                .AppendLine("         , 'CÓDIGO EXAME - ' + CONVERT(VARCHAR, ExT.CodigoExame_Etx) + ' - DATA EXAME - ' + CONVERT(VARCHAR, ExT.DataExame_Etx, 103) + ' - CNPJ LABORATÓRIO - ' + Pessoas.cpf_pes + ' - CRM - ' + CadMed.CRM_cMed + ' - UF - ' + CadMed.UF_cMed as observacao")

                .AppendLine("      FROM ExameToxicologico ExT ")

                .AppendLine("INNER JOIN CapacitacaoRH")
                .AppendLine("        ON Num_CapRH = ExT.NumCapRH_Etx ")
                .AppendLine("INNER JOIN Empresas")
                .AppendLine("        ON Empresa_CapRH = Codigo_emp ")
                ' The inner join on EmpRH returns an exam once for each EmpRH row of the company
                ' whose DataInicio_erh is on or before the exam date. Exams dated before every
                ' start date are dropped.
                .AppendLine("INNER JOIN EmpRH")
                .AppendLine("        ON Empresa_CapRH = Empresa_erh")
                .AppendLine("       AND Ext.DataExame_Etx >= DataInicio_erh")

                .AppendLine(" LEFT JOIN Pessoas")
                .AppendLine("        ON Pessoas.cod_pes = ExT.CodPesLaboratorio_Etx ")

                .AppendLine(" LEFT JOIN CadastroMedico CadMed")
                .AppendLine("        ON CadMed.CRM_cMed = ExT.CRMcMed_Etx")
                .AppendLine("       AND CadMed.UF_cMed  = ExT.UFcMed_Etx ")

                ' numeroCapacitacao is an Integer, so only its digits enter the interpolated SQL
                ' text.
                .AppendLine($"    WHERE ExT.NumCapRH_Etx = {numeroCapacitacao}")
            End With

            With oExameToxicologico
                .LoadFromSqlRepository(sql.ToString, Nothing)
            End With

            Return oExameToxicologico
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "IDisposable Members"
    ''' <summary>
    ''' The class holds no fields, so Dispose only suppresses finalization; it exists so that
    ''' instances can be used in a Using block.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
