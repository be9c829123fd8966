' Turns changes to members of a commission structure into audit comments and reads structure
' members back from the repository. The two CrieComentarioIntegranteEstrutura overloads build the
' text, and CrieChaveComentarioIntegrante builds the key that groups comments per structure.
' InsiraComentarioIntegranteEstruturaComissao writes one comment inside the thread's transaction.
' The two loop methods walk a loaded HierarquiaIntegrante recordset and call it once per row. The
' Obtenha methods load the six hierarchy columns that those loops and comment builders read.
Imports System.Text
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerEstruturaDeComissao
    Implements IDisposable

    ''' <summary>
    ''' The numeric values decide which overload builds the text: Insersao and Exclusao use the
    ''' single-member form, and the two Alteracao values use the before/after form.
    ''' </summary>
    Public Enum EnumTipoComentarioIntegranteEstruturaComissao
        Insersao = 1
        Exclusao = 2
        Alteracao_Integrante = 3
        Alteracao_Superior = 4
    End Enum

    Private _inconsistencia As String = String.Empty

    Public ReadOnly Property Inconsistencia As String
        Get
            Return _inconsistencia
        End Get
    End Property

    ''' <summary>
    ''' Builds the text for an inserted or removed member from one record. It returns an empty
    ''' string when the member has no person code or the type is one of the Alteracao values, and
    ''' callers treat empty text as "nothing to record".
    ''' </summary>
    Public Function CrieComentarioIntegranteEstrutura(ByRef Integrante As HierarquiaIntegranteInfo, Tipo As EnumTipoComentarioIntegranteEstruturaComissao) As String
        Dim retorno As New StringBuilder

        Try
            If Integrante.IsColumnNull(Integrante.ColumnNames.CodPes_hqi) Then
                Return String.Empty
            End If

            Select Case Tipo
                Case EnumTipoComentarioIntegranteEstruturaComissao.Insersao
                    ' A null superior person marks a root member, so only the member's own person
                    ' and role are printed. For example, person 10 with role 3 gives "INTEGRANTE
                    ' INSERIDO:  Pessoa: [10]   Cargo: [3]   |   INTEGRANTE RAIZ.".
                    If Integrante.IsColumnNull(Integrante.ColumnNames.CodPesSuper_hqi) Then
                        retorno.AppendFormat("{0}:  Pessoa: [{1}]   Cargo: [{2}]   |   INTEGRANTE RAIZ.", "INTEGRANTE INSERIDO", Integrante.CodPes_hqi, Integrante.CodCargo_hqi)
                    Else
                        retorno.AppendFormat("{0}:  Pessoa: [{1}]   Cargo: [{2}]   |   Pessoa Superior: [{3}]   Cargo Superior: [{4}].", "INTEGRANTE INSERIDO", Integrante.CodPes_hqi, Integrante.CodCargo_hqi, Integrante.CodPesSuper_hqi, Integrante.CodCargoSuper_hqi)
                    End If

                Case EnumTipoComentarioIntegranteEstruturaComissao.Exclusao
                    If Integrante.IsColumnNull(Integrante.ColumnNames.CodPesSuper_hqi) Then
                        retorno.AppendFormat("{0}:  Pessoa: [{1}]   Cargo: [{2}]   |   INTEGRANTE RAIZ.", "INTEGRANTE REMOVIDO", Integrante.CodPes_hqi, Integrante.CodCargo_hqi)
                    Else
                        retorno.AppendFormat("{0}:  Pessoa: [{1}]   Cargo: [{2}]   |   Pessoa Superior: [{3}]   Cargo Superior: [{4}].", "INTEGRANTE REMOVIDO", Integrante.CodPes_hqi, Integrante.CodCargo_hqi, Integrante.CodPesSuper_hqi, Integrante.CodCargoSuper_hqi)
                    End If

                Case Else
                    Return String.Empty

            End Select

            Return retorno.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the before/after text for a changed member or a changed superior. Both records must
    ''' carry a person code, otherwise the result is empty. Insersao and Exclusao also give an empty
    ''' string here.
    ''' </summary>
    Public Function CrieComentarioIntegranteEstrutura(IntegranteAnterior As HierarquiaIntegranteInfo, IntegranteNovo As HierarquiaIntegranteInfo, Tipo As EnumTipoComentarioIntegranteEstruturaComissao) As String
        Dim retorno As New StringBuilder

        Try
            If IntegranteAnterior.IsColumnNull(IntegranteAnterior.ColumnNames.CodPes_hqi) OrElse IntegranteNovo.IsColumnNull(IntegranteNovo.ColumnNames.CodPes_hqi) Then
                Return String.Empty
            End If

            Select Case Tipo
                Case EnumTipoComentarioIntegranteEstruturaComissao.Alteracao_Integrante
                    ' Whether the root layout is used depends only on the previous record's
                    ' superior, and the new record then also prints as root.
                    If IntegranteAnterior.IsColumnNull(IntegranteAnterior.ColumnNames.CodPesSuper_hqi) Then
                        retorno.AppendFormat("INTEGRANTE ALTERADO: Pessoa: [{0}]   Cargo: [{1}]   |   INTEGRANTE RAIZ" & vbNewLine & "PELO INTEGRANTE:     Pessoa: [{2}]   Cargo: [{3}]   |   INTEGRANTE RAIZ." _
                                             , IntegranteAnterior.CodPes_hqi, IntegranteAnterior.CodCargo_hqi, IntegranteNovo.CodPes_hqi, IntegranteNovo.CodCargo_hqi)
                    Else
                        retorno.AppendFormat("INTEGRANTE ALTERADO: Pessoa: [{0}]   Cargo: [{1}]   |   Pessoa Superior: [{2}]   Cargo Superior: [{3}]" & vbNewLine & "PELO INTEGRANTE:     Pessoa: [{4}]   Cargo: [{5}]   |   Pessoa Superior: [{6}]   Cargo Superior: [{7}]." _
                                             , IntegranteAnterior.CodPes_hqi, IntegranteAnterior.CodCargo_hqi, IntegranteAnterior.CodPesSuper_hqi, IntegranteAnterior.CodCargoSuper_hqi, IntegranteNovo.CodPes_hqi, IntegranteNovo.CodCargo_hqi, IntegranteNovo.CodPesSuper_hqi, IntegranteNovo.CodCargoSuper_hqi)
                    End If

                Case EnumTipoComentarioIntegranteEstruturaComissao.Alteracao_Superior
                    ' Only the superior columns come from the new record. The member's own person
                    ' and role are always taken from the previous record.
                    retorno.AppendFormat("INTEGRANTE:   Pessoa: [{0}]   Cargo: [{1}]" & vbNewLine &
                                         "SUPERIOR ANTERIOR: Pessoa: [{2}]   Cargo: [{3}]" & vbNewLine &
                                         "NOVO SUPERIOR:     Pessoa: [{4}]   Cargo: [{5}]." _
                                         , IntegranteAnterior.CodPes_hqi, IntegranteAnterior.CodCargo_hqi, IntegranteAnterior.CodPesSuper_hqi, IntegranteAnterior.CodCargoSuper_hqi, IntegranteNovo.CodPesSuper_hqi, IntegranteNovo.CodCargoSuper_hqi)
                Case Else
                    Return String.Empty
            End Select

            Return retorno.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' All comments for one structure share this key, for example structure 15 gives
    ''' "ESTRUTURACOMISS 15".
    ''' </summary>
    Public Function CrieChaveComentarioIntegrante(CodigoEstruturaComissao As Integer) As String
        Return "ESTRUTURACOMISS " & CodigoEstruturaComissao
    End Function

    ''' <summary>
    ''' Chooses the overload from the comment type, then stores the text as an internal comment
    ''' linked under the structure key. For Insersao and Exclusao, IntegranteNovo is never read, so
    ''' Nothing is accepted.
    ''' </summary>
    Public Sub InsiraComentarioIntegranteEstruturaComissao(ByRef IntegranteAnterior As HierarquiaIntegranteInfo, ByRef IntegranteNovo As HierarquiaIntegranteInfo, TipoComentario As EnumTipoComentarioIntegranteEstruturaComissao, UsuarioLogado As String)
        Dim comp As New GerAnexo
        ' Uses the transaction bound to the current thread rather than opening a new one, so this
        ' work joins whatever that manager tracks for the thread.
        Dim transaction As UAU.DAL.TransactionMgr = UAU.DAL.TransactionMgr.ThreadTransactionMgr
        Try
            Dim Texto As String

            If TipoComentario = EnumTipoComentarioIntegranteEstruturaComissao.Insersao OrElse TipoComentario = EnumTipoComentarioIntegranteEstruturaComissao.Exclusao Then
                Texto = Me.CrieComentarioIntegranteEstrutura(IntegranteAnterior, TipoComentario)
            Else
                Texto = Me.CrieComentarioIntegranteEstrutura(IntegranteAnterior, IntegranteNovo, TipoComentario)
            End If

            ' Leaving the Try before BeginTransaction means an empty text starts no transaction
            ' and writes nothing.
            If String.IsNullOrEmpty(Texto) Then Exit Try

            ' The key comes from the previous record's structure code, even for the two-record
            ' types.
            Dim CodigoComentario = Me.CrieChaveComentarioIntegrante(IntegranteAnterior.CodHrq_hqi)

            ' Inserting the comment and updating its links run in one transaction, so a failure in
            ' either rolls back both.
            transaction.BeginTransaction()
            comp.InserirComentario(GerAnexo.TipoComentario.Interna, CodigoComentario, Texto, Date.Now, UsuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            comp.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, CodigoComentario, 0UI, True)
            transaction.CommitTransaction()
        Catch ex As Exception
            transaction.RollbackTransaction()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Records one removal comment per row, starting at the recordset's current position and moving
    ''' forward until EOF. Each row gets its own transaction inside
    ''' InsiraComentarioIntegranteEstruturaComissao, so rows already written stay committed if a
    ''' later row fails.
    ''' </summary>
    Public Sub InsiraComentarioIntegranteRemovido(ListaDeIntegrantes As Repositorio.HierarquiaIntegrante, UsuarioLogado As String)
        Try
            ' The loop reads EOF from the underlying recordset, which requires DefaultView to be a
            ' UAUADODB.RecordsetClass. Any other type makes the cast throw.
            Do While Not CType(ListaDeIntegrantes.DefaultView, UAUADODB.RecordsetClass).EOF
                Dim IntegranteAnterior As HierarquiaIntegranteInfo, IntegranteNovo As HierarquiaIntegranteInfo
                IntegranteAnterior = ListaDeIntegrantes.GetInfoData
                IntegranteNovo = Nothing

                Me.InsiraComentarioIntegranteEstruturaComissao(IntegranteAnterior, IntegranteNovo, EnumTipoComentarioIntegranteEstruturaComissao.Exclusao, UsuarioLogado)
                ListaDeIntegrantes.MoveNext()
            Loop
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Used when the children of a member get a new superior person. Each child row is read twice,
    ''' and only the superior person on the second copy is replaced before an Alteracao_Superior
    ''' comment is written.
    ''' </summary>
    Public Sub InsiraComentarioParaFilhosIntegranteAlterado(ListaDeIntegrantesFilhos As HierarquiaIntegrante, CodigoPessoaNovoSuperior As Integer, UsuarioLogado As String)
        Try
            Do While Not CType(ListaDeIntegrantesFilhos.DefaultView, UAUADODB.RecordsetClass).EOF
                Dim IntegranteAnterior As HierarquiaIntegranteInfo, IntegranteNovo As HierarquiaIntegranteInfo
                IntegranteAnterior = ListaDeIntegrantesFilhos.GetInfoData
                IntegranteNovo = ListaDeIntegrantesFilhos.GetInfoData
                ' Only the superior person changes. The superior role printed as the new one is
                ' whatever the loaded row already holds.
                IntegranteNovo.CodPesSuper_hqi = CodigoPessoaNovoSuperior

                Me.InsiraComentarioIntegranteEstruturaComissao(IntegranteAnterior, IntegranteNovo, EnumTipoComentarioIntegranteEstruturaComissao.Alteracao_Superior, UsuarioLogado)
                ListaDeIntegrantesFilhos.MoveNext()
            Loop
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads the members of one structure whose person codes match CodigosPessoa, which is passed
    ''' as the value for the Em operand. A null or empty string returns Nothing instead of an empty
    ''' repository, so callers must check for Nothing before looping.
    ''' </summary>
    Public Function ObtenhaListaIntegrantesPorPessoa(CodigoEstruturaComissao As Integer, CodigosPessoa As String) As HierarquiaIntegrante
        Dim retorno As New HierarquiaIntegrante

        Try
            If String.IsNullOrEmpty(CodigosPessoa) Then Return Nothing

            ' These six columns are the ones the comment builders and the loop methods read.
            ' Dropping one would leave that field missing in the text.
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodHrq_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodCargo_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodPes_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodHrqSuper_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodCargoSuper_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodPesSuper_hqi)

            retorno.Query.AddWhereParemeter(UAU.DAL.WhereParameter.Conj.[And], retorno.ColumnNames.CodHrq_hqi, SqlDbType.Int, UAU.DAL.WhereParameter.Operand.Igual, CodigoEstruturaComissao)
            retorno.Query.AddWhereParemeter(UAU.DAL.WhereParameter.Conj.[And], retorno.ColumnNames.CodPes_hqi, SqlDbType.Int, UAU.DAL.WhereParameter.Operand.Em, CodigosPessoa)
            ' Both where parameters are combined with AND, so rows must match the structure and
            ' the person filter.
            retorno.Query.Load("AND")

            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Finds the direct children of a member: rows in the same structure whose superior person
    ''' equals the member's person. The result can feed
    ''' InsiraComentarioParaFilhosIntegranteAlterado.
    ''' </summary>
    Public Function ObtenhaFilhosDoIntegrante(Integrante As HierarquiaIntegranteInfo) As Repositorio.HierarquiaIntegrante
        Dim retorno As New HierarquiaIntegrante

        Try
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodHrq_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodCargo_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodPes_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodHrqSuper_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodCargoSuper_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodPesSuper_hqi)

            retorno.Query.AddWhereParemeter(UAU.DAL.WhereParameter.Conj.[And], retorno.ColumnNames.CodHrq_hqi, SqlDbType.Int, UAU.DAL.WhereParameter.Operand.Igual, Integrante.CodHrq_hqi)
            retorno.Query.AddWhereParemeter(UAU.DAL.WhereParameter.Conj.[And], retorno.ColumnNames.CodPesSuper_hqi, SqlDbType.Int, UAU.DAL.WhereParameter.Operand.Igual, Integrante.CodPes_hqi)
            retorno.Query.Load("AND")

            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks up one member by structure and person.
    ''' </summary>
    Public Function ObtenhaIntegrantePorPessoa(CodigoEstruturaComissao As Integer, CodigoPessoa As Integer) As HierarquiaIntegranteInfo
        Dim retorno As New HierarquiaIntegrante

        Try
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodHrq_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodCargo_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodPes_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodHrqSuper_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodCargoSuper_hqi)
            retorno.Query.AddResultColumn(retorno.ColumnNames.CodPesSuper_hqi)

            retorno.Query.AddWhereParemeter(UAU.DAL.WhereParameter.Conj.[And], retorno.ColumnNames.CodHrq_hqi, SqlDbType.Int, UAU.DAL.WhereParameter.Operand.Igual, CodigoEstruturaComissao)
            retorno.Query.AddWhereParemeter(UAU.DAL.WhereParameter.Conj.[And], retorno.ColumnNames.CodPes_hqi, SqlDbType.Int, UAU.DAL.WhereParameter.Operand.Igual, CodigoPessoa)
            retorno.Query.Load("AND")

            ' Only an exact single match is returned. Zero rows, or more than one row for the same
            ' person, both give Nothing.
            If retorno.RowCount = 1 Then
                Return retorno.GetInfoData
            End If

            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds no result columns and only filters by structure code. A structure is considered to have
    ''' members as soon as one row is loaded.
    ''' </summary>
    Public Function EstruturaDeComissaoTemIntegrante(CodHrqItgr As String) As Boolean
        Dim Integrantes As New Repositorio.HierarquiaIntegrante

        Try
            Integrantes.Query.AddWhereParemeter(UAU.DAL.WhereParameter.Conj.[And], Integrantes.ColumnNames.CodHrq_hqi, SqlDbType.Int, UAU.DAL.WhereParameter.Operand.Igual, CodHrqItgr)
            Integrantes.Query.Load("AND")

            Return Integrantes.RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are held, so disposing only sets the flag, and repeated calls have no
        ' further effect.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        ' There is no finalizer work, and suppressing finalization keeps the runtime from queuing
        ' the object for it.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
