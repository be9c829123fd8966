Imports Talledex.UAU.DAL

''' <summary>
''' Public members and enum values are exposed to COM callers, so renumbering an enum changes
''' what those callers send.
''' </summary>
<ComClass()>
Public Class GerLocalAtendimento

#Region "[ENUMERADOR]"

    ''' <summary>
    ''' Enumerador para definir o tipo de ordenação da consulta
    ''' </summary>
    Public Enum EnumOrderLocalAtendimento

        ''' <summary>
        ''' These values choose the ORDER BY in the query methods. NumLocalDESC is the only
        ''' descending option.
        ''' </summary>
        NumLocal = 0
        DataCadLocal = 1
        Descricao = 2
        NumLocalDESC = 3

    End Enum

    ''' <summary>
    ''' Enumerador para definir o tipo de status
    ''' </summary>
    Public Enum EnumStatusLocalAtendimento As Byte

        ''' <summary>
        ''' These are the values stored in AtInat_Lca.
        ''' </summary>
        Ativo = 0
        Inativo = 1

    End Enum

    ''' <summary>
    ''' Enumerador para definir o tipo de status da consulta
    ''' </summary>
    Public Enum EnumConsultaStatusLocalAtendimento As Byte

        Ativo = 0
        Inativo = 1
        Todos = 2

    End Enum

#End Region

#Region "[CABEÇALHOS DE ROTINAS]"

    ''' <summary>
    ''' Grava uma Local de Atendimento no BD.
    ''' </summary>
    ''' <param name="oLocalAtendimentoInfo">Dados da Local de Atendimento.</param>
    Public Sub GravarLocalAtendimento(ByVal oLocalAtendimentoInfo As Repositorio.LocalAtendimentoInfo)

        Dim Num_Lca As Int16
        Dim tr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim oGerNumControl As New GerNumControl()

        Try
            tr.BeginTransaction()

            ' The generated number must fit in Int16 (-32768 to 32767). Otherwise Parse throws
            ' and the whole insert is rolled back.
            Num_Lca = Int16.Parse(oGerNumControl.GeraNumControl("LocalAtendimento-", 0).ToString) 'Recupera um numero para o local de atendimento
            oLocalAtendimentoInfo.Num_Lca = Num_Lca

            InserirLocalAtendimento(oLocalAtendimentoInfo)

            tr.CommitTransaction()
        Catch ex As Exception
            tr.RollbackTransaction()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Altera os dados da Local de Atendimento.
    ''' </summary>
    ''' <param name="Num_Lca">Identificador da Local de Atendimento.</param>
    ''' <param name="Descr_Lca">Descrição da Local de Atendimento.</param>
    ''' <param name="AtInat_Lca">Status da Local de Atendimento.</param>
    Public Sub AlterarDadosLocalAtendimento(ByVal Num_Lca As Int16, ByVal Descr_Lca As String, ByVal AtInat_Lca As Byte)

        Dim oLocalAtendimento As New Repositorio.LocalAtendimento()
        Dim oLocalAtendimentoInfo As New Repositorio.LocalAtendimentoInfo()
        Dim tr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            tr.BeginTransaction()

            ' Called without a number, so the whole table is locked for the edit, not just the
            ' row being changed.
            TravarTabelaLocalAtendimento()

            oLocalAtendimento = ConsultarLocalAtendimentoPorChave(EnumOrderLocalAtendimento.NumLocal, EnumConsultaStatusLocalAtendimento.Todos, Num_Lca)

            oLocalAtendimentoInfo.Num_Lca = Num_Lca
            oLocalAtendimentoInfo.Descr_Lca = Descr_Lca
            oLocalAtendimentoInfo.AtInat_Lca = AtInat_Lca
            ' The creation date and user are copied from the stored record because Alter
            ' writes every field. The record must exist, since these fields are read with no
            ' EOF check.
            oLocalAtendimentoInfo.DataCad_Lca = CDate(oLocalAtendimento.DefaultView.Fields("DataCad_Lca").Value)
            oLocalAtendimentoInfo.UsrCad_Lca = CStr(oLocalAtendimento.DefaultView.Fields("UsrCad_Lca").Value)

            oLocalAtendimento.Alter(oLocalAtendimentoInfo)

            tr.CommitTransaction()
        Catch ex As Exception
            tr.RollbackTransaction()

            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Exclui uma Local de Atendimento através da chave primária.
    ''' </summary>
    ''' <param name="Num_Lca">Identificador da Local de Atendimento.</param>
    Public Function ExcluirLocalAtendimentoPorChave(ByVal Num_Lca As Integer) As Boolean

        Dim tr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim oLocalAtendimentoErp As String

        Try
            ' The function returns True only after commit. A failure, including a usage found
            ' by the check, rethrows after rollback instead of returning False.
            ExcluirLocalAtendimentoPorChave = False

            tr.BeginTransaction()

            ' Only this location's row is locked, and this happens before the usage check. The
            ' row stays held while the queue and prospect tables are read and the delete runs.
            TravarTabelaLocalAtendimento(Num_Lca)

            oLocalAtendimentoErp = ConsultarConsistenciaLocalAtendimento(Num_Lca)

            If oLocalAtendimentoErp <> "" Then
                ' Thrown inside the Try, so it passes through the rollback below before
                ' reaching the caller.
                Throw New ExceptionValidacaoUAU(oLocalAtendimentoErp)
            End If

            ExcluirLocalAtendimento(Num_Lca)

            tr.CommitTransaction()

            ExcluirLocalAtendimentoPorChave = True
        Catch ex As Exception
            tr.RollbackTransaction()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma coleção de entidades com base nos critérios de ordenação e filtragem
    ''' </summary>
    ''' <param name="EnumOrder">Define o tipo de ordenação para a consulta. As opções são: NumLocal, DataCadLocal, Descricao e NumLocalDESC</param>
    ''' <param name="EnumConsStatusLocalAtendimento">Define o status da consulta. As opções são: Ativo, Inativo e Todos</param>
    ''' <returns>Retorna uma coleção de entidades</returns>
    Public Function ConsultarLocalAtendimento(ByVal EnumOrder As EnumOrderLocalAtendimento,
                                              ByVal EnumConsStatusLocalAtendimento As EnumConsultaStatusLocalAtendimento
                                              ) As Repositorio.LocalAtendimento


        Try
            Dim oLocalAtendimento As New Repositorio.LocalAtendimento()

            ' An order value outside the enum adds no ORDER BY, so rows come back in the
            ' database's own order.
            Select Case EnumOrder
                Case EnumOrderLocalAtendimento.NumLocal
                    oLocalAtendimento.Query.AddOrderBy("Num_Lca", DAL.WhereParameter.Dir.ASC)

                Case EnumOrderLocalAtendimento.DataCadLocal
                    oLocalAtendimento.Query.AddOrderBy("DataCad_Lca", DAL.WhereParameter.Dir.ASC)

                Case EnumOrderLocalAtendimento.Descricao
                    oLocalAtendimento.Query.AddOrderBy("Descr_Lca", DAL.WhereParameter.Dir.ASC)

                Case EnumOrderLocalAtendimento.NumLocalDESC
                    oLocalAtendimento.Query.AddOrderBy("Num_Lca", DAL.WhereParameter.Dir.DESC)

            End Select

            Select Case EnumConsStatusLocalAtendimento
                Case EnumConsultaStatusLocalAtendimento.Ativo
                    oLocalAtendimento.Where.AtInat_Lca.Operator = DAL.WhereParameter.Operand.Equal
                    oLocalAtendimento.Where.AtInat_Lca.Value = EnumStatusLocalAtendimento.Ativo

                Case EnumConsultaStatusLocalAtendimento.Inativo
                    oLocalAtendimento.Where.AtInat_Lca.Operator = DAL.WhereParameter.Operand.Equal
                    oLocalAtendimento.Where.AtInat_Lca.Value = EnumStatusLocalAtendimento.Inativo

                ' Unlike the lookup by key, no status filter is applied here, so rows with any
                ' stored status are returned.
                Case EnumConsultaStatusLocalAtendimento.Todos
                    'Nao deverá ser utilizado filtro

            End Select

            ' All conditions set on Where are combined with AND.
            oLocalAtendimento.Query.Load("AND")

            Return oLocalAtendimento
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma coleção de entidades com base nos critérios de ordenação, filtragem e chave primária.
    ''' </summary>
    ''' <param name="EnumOrder">Define o tipo de ordenação para a consulta. As opções são: NumLocal, DataCadLocal, Descricao e NumLocalDESC</param>
    ''' <param name="EnumConsStatusLocalAtendimento">Define o status da consulta. As opções são: Ativo, Inativo e Todos</param>
    ''' <param name="Num_Lca">Identificador da Local de Atendimento. Se for 0, retorna apenas o primeiro registro.</param>
    ''' <returns>Retorna uma coleção de entidades</returns>
    Public Function ConsultarLocalAtendimentoPorChave(ByVal EnumOrder As EnumOrderLocalAtendimento,
                                                      ByVal EnumConsStatusLocalAtendimento As EnumConsultaStatusLocalAtendimento,
                                                      ByVal Num_Lca As Integer
                                                      ) As Repositorio.LocalAtendimento

        Try
            Dim oLocalAtendimento As New Repositorio.LocalAtendimento()

            ' A number of 0 applies no key filter and returns only the first row in the chosen
            ' order.
            If Num_Lca = 0 Then
                oLocalAtendimento.Query.Top = 1
            Else
                oLocalAtendimento.Where.Num_Lca.Operator = DAL.WhereParameter.Operand.Equal
                oLocalAtendimento.Where.Num_Lca.Value = Num_Lca
            End If

            Select Case EnumConsStatusLocalAtendimento
                Case EnumConsultaStatusLocalAtendimento.Ativo
                    oLocalAtendimento.Where.AtInat_Lca.Operator = DAL.WhereParameter.Operand.Equal
                    oLocalAtendimento.Where.AtInat_Lca.Value = EnumStatusLocalAtendimento.Ativo

                Case EnumConsultaStatusLocalAtendimento.Inativo
                    oLocalAtendimento.Where.AtInat_Lca.Operator = DAL.WhereParameter.Operand.Equal
                    oLocalAtendimento.Where.AtInat_Lca.Value = EnumStatusLocalAtendimento.Inativo

                Case EnumConsultaStatusLocalAtendimento.Todos
                    oLocalAtendimento.Where.AtInat_Lca.Operator = DAL.WhereParameter.Operand.In
                    ' Builds the IN list from the two stored values, giving "0, 1". Rows with
                    ' any other status are excluded here.
                    oLocalAtendimento.Where.AtInat_Lca.Value = EnumStatusLocalAtendimento.Ativo & ", " & EnumStatusLocalAtendimento.Inativo

            End Select

            ' Only the results are sorted. When the number is 0 the sort also decides which
            ' single row Top 1 returns.
            Select Case EnumOrder
                Case EnumOrderLocalAtendimento.NumLocal
                    oLocalAtendimento.Query.AddOrderBy("Num_Lca", DAL.WhereParameter.Dir.ASC)

                Case EnumOrderLocalAtendimento.DataCadLocal
                    oLocalAtendimento.Query.AddOrderBy("DataCad_Lca", DAL.WhereParameter.Dir.ASC)

                Case EnumOrderLocalAtendimento.Descricao
                    oLocalAtendimento.Query.AddOrderBy("Descr_Lca", DAL.WhereParameter.Dir.ASC)

                Case EnumOrderLocalAtendimento.NumLocalDESC
                    oLocalAtendimento.Query.AddOrderBy("Num_Lca", DAL.WhereParameter.Dir.DESC)

            End Select

            oLocalAtendimento.Query.Load("AND")

            Return oLocalAtendimento
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma coleção de entidades com base na Chave Primária
    ''' </summary>
    ''' <param name="codigo">Define o número do Local de Atendimento</param>
    ''' <returns>Retorna uma coleção de entidades contendo apenas um registro</returns>
    Public Function ConsultarLocalAtendimentoPorChave(ByVal codigo As Integer) As Repositorio.LocalAtendimento

        Dim oLocalAtendimento As New Repositorio.LocalAtendimento()

        Try
            ' The number must fit in Int16, otherwise CShort throws OverflowException.
            oLocalAtendimento.LoadByPrimaryKey(CShort(codigo))

            Return oLocalAtendimento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o status do Local de Atendimento.
    ''' </summary>
    ''' <param name="Num_Lca">Identificador do Local de Atendimento.</param>
    Public Function ConsultarStatusLocalAtendimento(ByVal Num_Lca As Integer) As Byte

        Try
            ' This stays 1 (Inativo) when no location has this number.
            ConsultarStatusLocalAtendimento = 1
            Dim oLocalAtendimento As Repositorio.LocalAtendimento = New Repositorio.LocalAtendimento()

            ' Only the status column is fetched.
            oLocalAtendimento.Query.AddResultColumn("AtInat_Lca")

            oLocalAtendimento.Where.Num_Lca.Operator = DAL.WhereParameter.Operand.Equal
            oLocalAtendimento.Where.Num_Lca.Value = Num_Lca

            oLocalAtendimento.Query.Load("AND")

            If (Not oLocalAtendimento.DefaultView.EOF) Then
                Return CByte(oLocalAtendimento.DefaultView.Fields("AtInat_Lca").Value)

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "[ROTINAS PRIVADAS]"

    ''' <summary>
    ''' Trava a tabela de Locais de Atendimento.
    ''' </summary>
    ''' <param name="Num_Lca">Identificador da Local de Atendimento.</param>
    Private Sub TravarTabelaLocalAtendimento(Optional ByVal Num_Lca As Integer = -1)

        Dim oLocalAtendimento As New Repositorio.LocalAtendimento()
        Dim strBuilder As New System.Text.StringBuilder

        ' Updating the status column to itself changes no data. Inside the caller's
        ' transaction it still takes update locks on the matching rows until commit or
        ' rollback, so concurrent edits and deletes of those rows have to wait.
        strBuilder.Append($"UPDATE {oLocalAtendimento.QuerySource}")
        strBuilder.Append(" SET AtInat_Lca = AtInat_Lca")

        ' The default of -1 means no filter, so every row of the table is locked. Any other
        ' value locks only that location.
        If Not Num_Lca.Equals(-1) Then
            strBuilder.Append($" WHERE Num_Lca = {Num_Lca}")
        End If

        oLocalAtendimento.ExecuteSql(strBuilder.ToString)
    End Sub

    ''' <summary>
    ''' Retorna mensagem de consistência para o Local de Atendimento.
    ''' </summary>
    ''' <param name="Num_Lca">Identificador da Local de Atendimento</param>
    ''' <returns>Caso não haja consistência, retornará um valor padrão. Caso contrário, irá retornar uma mensagem de alerta.</returns>
    Private Function ConsultarConsistenciaLocalAtendimento(ByVal Num_Lca As Integer) As String

        ' An empty result means no usage was found and the location may be deleted. Any text
        ' becomes the validation message raised by the delete.
        Dim strConcatena As String = ""

        Try
            Dim oLocalAtendimentoFila As New Repositorio.LocalAtendimentoFila()
            ' Only the first matching queue is read, so the message names a single queue even
            ' if several use the location.
            oLocalAtendimentoFila.Query.Top = 1
            oLocalAtendimentoFila.Where.NumLca_std.Operator = DAL.WhereParameter.Operand.Equal
            oLocalAtendimentoFila.Where.NumLca_std.Value = Num_Lca
            oLocalAtendimentoFila.Query.Load("AND")

            If Not oLocalAtendimentoFila.DefaultView.EOF Then
                Dim oLocalAtendimento As New Repositorio.LocalAtendimento()
                oLocalAtendimento = ConsultarLocalAtendimentoPorChave(EnumOrderLocalAtendimento.NumLocal,
                                                                      EnumConsultaStatusLocalAtendimento.Todos, Num_Lca)

                strConcatena = "O local de atendimento " & Num_Lca & " - " & oLocalAtendimento.DefaultView.Fields("Descr_Lca").Value &
                    " não poderá ser excluído." & Environment.NewLine & Environment.NewLine & "Ele é utilizado na fila de atendimento: " & oLocalAtendimentoFila.DefaultView.Fields("Num_std").Value &
                    " - " & oLocalAtendimentoFila.DefaultView.Fields("Descr_std").Value & "."
            End If

            ' A service queue takes precedence. When one is found its message is returned and
            ' prospects are not checked.
            If Trim(strConcatena) <> "" Then
                Return Trim(strConcatena)
            End If

            Dim oProspect As New Repositorio.Prospect()
            ' Only the first matching prospect is read and named in the message.
            oProspect.Query.Top = 1
            oProspect.Where.NumLca_ppt.Operator = DAL.WhereParameter.Operand.Equal
            oProspect.Where.NumLca_ppt.Value = Num_Lca
            oProspect.Query.Load("AND")

            If Not oProspect.DefaultView.EOF Then
                Dim oLocalAtendimento As New Repositorio.LocalAtendimento()
                oLocalAtendimento = ConsultarLocalAtendimentoPorChave(EnumOrderLocalAtendimento.NumLocal,
                                                                      EnumConsultaStatusLocalAtendimento.Todos, Num_Lca)

                strConcatena = "O local de atendimento " & Num_Lca & " - " & oLocalAtendimento.DefaultView.Fields("Descr_Lca").Value &
                    " não poderá ser excluído." & Environment.NewLine & Environment.NewLine & "Ele é utilizado pelo prospect: " & oProspect.DefaultView.Fields("Num_ppt").Value &
                    " - " & oProspect.DefaultView.Fields("Nome_ppt").Value & "."
            End If

            Return Trim(strConcatena)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insere um Local de Atendimento no banco.
    ''' </summary>
    ''' <param name="info">Estrutura com os dados do Local de Atendimento.</param>
    Private Sub InserirLocalAtendimento(ByVal info As Repositorio.LocalAtendimentoInfo)
        Try
            Dim oLocalAtendimento As New Repositorio.LocalAtendimento()

            oLocalAtendimento.Insert(info)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exclui um Local de Atendimento no banco.
    ''' </summary>
    ''' <param name="Num_Lca">Identificador da Local de Atendimento.</param>
    Private Sub ExcluirLocalAtendimento(ByVal Num_Lca As Integer)

        Try
            Dim oLocalAtendimento As New Repositorio.LocalAtendimento()

            ' The delete key is narrowed to Int16, so numbers outside -32768 to 32767 throw
            ' before anything is deleted.
            oLocalAtendimento.Delete(CShort(Num_Lca))
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Altera os dados de um Local de Atendimento no banco.
    ''' </summary>
    ''' <param name="oLocalAtendimentoInfo">Estrutura com os dados que devem ser alterados.</param>
    ''' <remarks>
    ''' Os dados enviados devem estar todos corretamente preenchidos, inclusive campos que não estão sendo alterados
    ''' para evitar problemas.
    ''' </remarks>
    Private Sub AlterarLocalAtendimento(ByVal oLocalAtendimentoInfo As Repositorio.LocalAtendimentoInfo)

        ' The record is written as given, so the caller must fill every field, including the
        ' creation data, or those fields are overwritten.
        Dim oLocalAtendimento As New Repositorio.LocalAtendimento()

        Try
            oLocalAtendimento.Alter(oLocalAtendimentoInfo)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
