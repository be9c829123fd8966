Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices
Imports UAUADODB

''' <summary>
''' COM-visible component that reads and writes the Programas, FormulariosUau and ProgramaFormulario
''' tables. Every method passes any failure on to the caller.
''' </summary>
<ComClass()> _
Public Class GerControlePermissoes
    Implements IDisposable

#Region "Inicializacao"
    Private disposedValue As Boolean
#End Region

#Region "Programas"

    ''' <summary>
    ''' Consulta um programa por chave
    ''' </summary>
    ''' <param name="codigoPrograma">codigoPrograma</param>
    ''' <returns>Um programa da interface do UAU</returns>
    Public Function ConsultarPrograma(ByVal codigoPrograma As String) As Repositorio.Programas

        Dim programasRepo As New Repositorio.Programas

        Try
            programasRepo.LoadByPrimaryKey(codigoPrograma)
            Return programasRepo
        Catch ex As Exception
            Throw ex
        Finally
            If Not programasRepo Is Nothing Then
                ' Clearing the local in Finally does not touch the object already returned, so the
                ' caller still receives the loaded repository.
                programasRepo = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Consulta programas por AtInat_prg
    ''' </summary>
    ''' <param name="situacao">Enum de tipos: Ativo ou Desativado</param>
    ''' <returns>Lista de programas que são do tipo Ativo ou Desativado</returns>
    Public Function ConsultarProgramasPorSituacao(ByVal situacao As EnumStatusAtivoInativo) As Repositorio.Programas
        Try
            Dim programasRepo As New Repositorio.Programas()
            ' Only AtInat_prg is filtered, so every program with that situation is returned.
            programasRepo.Where.AtInat_prg.Value = situacao
            programasRepo.Query.Load()

            Return programasRepo

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Insere um novo programa
    ''' </summary>
    ''' <param name="dadosProgramas">Informações para inserir o programa</param>
    Public Sub InserirPrograma(ByVal dadosProgramas As ProgramasInfo)
        Dim programasRepo As New Repositorio.Programas

        Try
            programasRepo.Insert(dadosProgramas)

        Catch ex As Exception
            Throw ex
        Finally
            If Not programasRepo Is Nothing Then
                programasRepo = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Insere uma lista de Programas que ainda não existem no banco
    ''' </summary>
    ''' <param name="listaProgramas">Lista de Programas a serem inseridos na tabela</param>
    Public Sub InserirListaProgramas(ByVal listaProgramas As List(Of ProgramasInfo))

        Try
            Dim programasRepo As New Repositorio.Programas
            ' An empty list inserts nothing. A list that is Nothing fails at the loop, and the
            ' exception is rethrown to the caller.
            For Each programa As ProgramasInfo In listaProgramas
                ' Each code is looked up before its insert, so codes already in the table are
                ' skipped and only new ones are added. A RowCount of zero here means the code is
                ' not yet in the table.
                If ConsultarPrograma(programa.Cod_prg).RowCount = 0 Then
                    InserirPrograma(programa)
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Altera um programa existente
    ''' </summary>
    ''' <param name="dadosProgramas">Informações para servir de base para alterar</param>
    Public Sub AlterarPrograma(ByVal dadosProgramas As ProgramasInfo)
        Dim programasRepo As New Repositorio.Programas
        Dim sql As New System.Text.StringBuilder

        Try
            ' Single quotes in each text value are doubled so the value stays inside its SQL
            ' string literal. For example, Caixa d'agua is written as Caixa d''agua.
            sql.AppendLine("UPDATE Programas SET Tit_prg = '" & Replace(dadosProgramas.Tit_prg, "'", "''") & "' ")
            sql.AppendLine(", Seq_prg = '" & Replace(dadosProgramas.Seq_prg, "'", "''") & "' ")
            sql.AppendLine(", Obs_prg = '" & Replace(dadosProgramas.Obs_prg, "'", "''") & "' ")
            ' AtInat_prg is appended without quotes, so it is written as a number.
            sql.AppendLine(", AtInat_prg = " & dadosProgramas.AtInat_prg)
            ' Cod_prg only picks the row and is not changed. If no row has this code, the UPDATE
            ' changes nothing and raises no error.
            sql.AppendLine(" WHERE Cod_prg = '" & Replace(dadosProgramas.Cod_prg, "'", "''") & "' ")


            programasRepo.ExecuteSql(sql.ToString())
        Catch ex As Exception
            Throw ex
        Finally
            If Not programasRepo Is Nothing Then
                programasRepo = Nothing
            End If
        End Try
    End Sub

#End Region

#Region "FormulariosUau"

    ''' <summary>
    ''' Consulta todos os formulários do Uau
    ''' </summary>
    ''' <returns>Lista de formularios</returns>
    Public Function ConsultarTodosFormulariosUau() As Repositorio.FormulariosUau
        Dim formulariosUauRepo As New Repositorio.FormulariosUau

        Try
            With formulariosUauRepo
                ' Only Cod_frm and Descr_frm are loaded, sorted by Descr_frm ascending.
                .Query.AddResultColumn("Cod_frm")
                .Query.AddResultColumn("Descr_frm")
                .Query.AddOrderBy("Descr_frm", WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return formulariosUauRepo
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Consulta um formulário por chave
    ''' </summary>
    ''' <param name="codigoFormulario">Deve ser informado o codigo do formulário para ser consultado </param>
    ''' <returns>Dados de um formulario informado por parametro</returns>
    Public Function ConsultarFormulariosUau(ByVal codigoFormulario As String) As Repositorio.FormulariosUau

        Dim formulariosUauRepo As New Repositorio.FormulariosUau

        Try
            formulariosUauRepo.LoadByPrimaryKey(codigoFormulario)
            Return formulariosUauRepo
        Catch ex As Exception
            Throw ex
        Finally
            If Not formulariosUauRepo Is Nothing Then
                formulariosUauRepo = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Consulta formularios por AtInat_frm
    ''' </summary>
    ''' <param name="situacao">Numero que representa o enumerador</param>
    ''' <returns>Lista de formularios ativos ou desativados</returns>
    Public Function ConsultarFormulariosPorSituacao(ByVal situacao As EnumStatusAtivoInativo) As FormulariosUau
        Try
            Dim formulariosUauRepo As New FormulariosUau()
            ' Only AtInat_frm is filtered, so every form with that situation is returned.
            formulariosUauRepo.Where.AtInat_frm.Value = situacao
            formulariosUauRepo.Query.Load()

            Return formulariosUauRepo

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Insere um formulário na tabela 
    ''' </summary>
    ''' <param name="dadosFormulario">Informações para inserir o formulário na tabela</param>
    Public Sub InserirFormulariosUau(ByVal dadosFormulario As FormulariosUauInfo)
        Dim formulariosUauRepo As New Repositorio.FormulariosUau

        Try
            formulariosUauRepo.Insert(dadosFormulario)
        Catch ex As Exception
            Throw ex
        Finally
            If Not formulariosUauRepo Is Nothing Then
                formulariosUauRepo = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Insere uma lista de formulários que ainda não existem no banco
    ''' </summary>
    ''' <param name="listaFormularios">Lista para ser insrido no banco</param>
    Public Sub InserirListaFormulariosUau(ByVal listaFormularios As List(Of FormulariosUauInfo))

        Try
            Dim formulariosUauRepo As New Repositorio.FormulariosUau
            For Each formulario As FormulariosUauInfo In listaFormularios
                ' Uses the same rule as InserirListaProgramas: a form is inserted only when the
                ' lookup by Cod_frm finds no row.
                If ConsultarFormulariosUau(formulario.Cod_frm).RowCount = 0 Then
                    InserirFormulariosUau(formulario)
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera um formulário da tabela 
    ''' </summary>
    ''' <param name="dadosFormulario">Informações para servir de base para alterar</param>
    Public Sub AlterarFormulariosUau(ByVal dadosFormulario As FormulariosUauInfo)
        Dim formulariosUauRepo As New Repositorio.FormulariosUau
        Dim sql As New System.Text.StringBuilder
        Try
            ' Only Descr_frm and AtInat_frm change. Cod_frm only picks the row, and AtInat_frm is
            ' appended unquoted as a number.
            sql.AppendLine("UPDATE FormulariosUau SET Descr_frm = '" & Replace(dadosFormulario.Descr_frm, "'", "''") & "' ")
            sql.AppendLine(", AtInat_frm = " & dadosFormulario.AtInat_frm)
            sql.AppendLine(" WHERE Cod_frm = '" & Replace(dadosFormulario.Cod_frm, "'", "''") & "' ")
            formulariosUauRepo.ExecuteSql(sql.ToString())

        Catch ex As Exception
            Throw ex
        Finally
            If Not formulariosUauRepo Is Nothing Then
                formulariosUauRepo = Nothing
            End If
        End Try
    End Sub

#End Region

#Region "ProgramaFormulario"

    ''' <summary>
    ''' Consulta programa formulario por chave
    ''' </summary>
    ''' <param name="dadosProgramaFormulario">Parâmetros referente a chave Codigo do programa, codigo do formulário, acao, codigo da tabela do banco de dados, tipo</param>
    ''' <returns>Dados de programa de formulario</returns>
    Public Function ConsultarProgramaFormulario(ByVal dadosProgramaFormulario As ProgramaFormularioInfo) As ProgramaFormulario
        Dim programaFormularioRepo As New ProgramaFormulario
        Try
            With programaFormularioRepo
                ' All five key fields are applied as filters, so the result holds only rows
                ' matching that exact combination and can be empty.
                .Where.CodPrg_pfrm.Value = dadosProgramaFormulario.CodPrg_pfrm
                .Where.CodFrm_pfrm.Value = dadosProgramaFormulario.CodFrm_pfrm
                .Where.Acao_pfrm.Value = dadosProgramaFormulario.Acao_pfrm
                .Where.CodEvFrm_pfrm.Value = dadosProgramaFormulario.CodEvFrm_pfrm
                .Where.Tipo_pfrm.Value = dadosProgramaFormulario.Tipo_pfrm

                .Query.Load()
                Return programaFormularioRepo
            End With
        Catch ex As Exception
            Throw ex
        Finally
            If Not programaFormularioRepo Is Nothing Then
                programaFormularioRepo = Nothing
            End If
        End Try
    End Function


    ''' <summary>
    ''' Insere um as informações na tabela programa formularios
    ''' </summary>
    ''' <param name="dadosProgramaFormulario">Informações para inserir</param>
    Public Sub InserirProgramaFormulario(ByVal dadosProgramaFormulario As ProgramaFormularioInfo)
        Dim programaFormularioRepo As New ProgramaFormulario

        Try

            programaFormularioRepo.Insert(dadosProgramaFormulario)

        Catch ex As Exception
            Throw ex
        Finally
            If Not programaFormularioRepo Is Nothing Then
                programaFormularioRepo = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Altera um registro existente de permissões de programa formulário
    ''' </summary>
    ''' <param name="dadosProgramaFormulario">Informações para servir de base para alterar</param>
    Public Sub AlterarProgramaFormulario(ByVal dadosProgramaFormulario As ProgramaFormularioInfo)

        Dim programaFormularioRepo As New ProgramaFormulario
        Dim sql As New System.Text.StringBuilder
        Try
            ' Only Atividade_pfrm is changed. The five key columns in the WHERE pick the row and
            ' stay unchanged, and a key matching no row updates nothing.
            sql.AppendLine("UPDATE ProgramaFormulario SET Atividade_pfrm = '" & Replace(dadosProgramaFormulario.Atividade_pfrm, "'", "''") & "'")
            sql.AppendLine(" WHERE CodPrg_pfrm = '" & Replace(dadosProgramaFormulario.CodPrg_pfrm, "'", "''") & "'")
            sql.AppendLine(" AND CodFrm_pfrm = '" & Replace(dadosProgramaFormulario.CodFrm_pfrm, "'", "''") & "'")
            ' Acao_pfrm and Tipo_pfrm are appended unquoted as numbers, while the three code
            ' columns are quoted text with doubled quotes.
            sql.AppendLine(" AND Acao_pfrm = " & dadosProgramaFormulario.Acao_pfrm)
            sql.AppendLine(" AND CodEvFrm_pfrm = '" & Replace(dadosProgramaFormulario.CodEvFrm_pfrm, "'", "''") & "'")
            sql.AppendLine(" AND Tipo_pfrm = " & dadosProgramaFormulario.Tipo_pfrm)

            programaFormularioRepo.ExecuteSql(sql.ToString())

        Catch ex As Exception
            Throw ex
        Finally
            If Not programaFormularioRepo Is Nothing Then
                programaFormularioRepo = Nothing
            End If
            If Not sql Is Nothing Then
                sql = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Exclui um registro existente de programa formulario
    ''' </summary>
    ''' <param name="dadosProgramaFormulario">Informações sobre o programa formulário que será excluído</param>
    Public Sub ExcluirProgramaFormulario(ByVal dadosProgramaFormulario As ProgramaFormularioInfo)
        Dim programaFormularioRepo As New ProgramaFormulario

        Try
            programaFormularioRepo.Delete(dadosProgramaFormulario)
        Catch ex As Exception
            Throw ex
        Finally
            If Not programaFormularioRepo Is Nothing Then
                programaFormularioRepo = Nothing
            End If
        End Try
    End Sub

#End Region

#Region "Implementacoes de [_GerControlePermissoes]"
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            ' O chamado por usuários.
            If disposing Then
                ' Liberar outros recursos (objetos gerenciados)
            End If
            ' O espaço para liberar seus próprios recursos (objetos não gerenciados)
            ' os grandes campos definidos para null.
        End If
        ' Nothing is released here, and the flag is set even when already true, so Dispose can be
        ' called any number of times.
        Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)


        ' Tells the runtime not to run a finalizer for this object once Dispose has run.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
