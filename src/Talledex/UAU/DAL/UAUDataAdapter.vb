Imports System.Collections.Generic
Imports Talledex.UAU.DAL.UAUADODB


Namespace UAU.DAL
    ''' <summary>
    ''' Holds one ADO command per operation type. Fill reads through the select command;
    ''' ExecuteCommand writes either the pending rows of a recordset or one Info object through the
    ''' insert, update or delete command.
    ''' </summary>
    Public Class UAUDataAdapter
        ''' <summary>
        ''' InsertCommand The Insert command. 
        ''' </summary>
        ''' <remarks></remarks>
        Private cmdInsert As Command
        ''' <summary>
        ''' UpdateCommnad.The Update command.
        ''' </summary>
        ''' <remarks></remarks>
        Private cmdUpdate As Command
        ''' <summary>
        ''' DeleteCommand.The Delete command.
        ''' </summary>
        ''' <remarks></remarks>
        Private cmdDelete As Command
        ''' <summary>
        ''' SelectCommand.The Select command.
        ''' </summary>
        ''' <remarks></remarks>
        Private cmdSelect As Command
        ''' <summary>
        ''' Armazena o número de campos existentes na busca.
        ''' </summary>
        ''' <remarks>Usado no método Fill para definir o check cruzado</remarks>
        Private CountFill As List(Of String)

        ''' <summary>
        ''' Gera uma chave unica para controle de contagem de campos no método fill
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Garante thread safe e multiplos processos.</remarks>
        Private Function ChaveCountFill() As String
            ' The key is the process id followed directly by the managed thread id, with no
            ' separator. For example, process 1234 and thread 5 give "12345".
            Return String.Format("{0}{1}", System.Diagnostics.Process.GetCurrentProcess.Id, System.Threading.Thread.CurrentThread.ManagedThreadId)
        End Function

        ''' <summary>
        ''' Transfere os registros obtidos na fonte de dados para o recordset especificado no parâmetro RS.
        ''' </summary>
        ''' <param name="rs"></param>
        ''' <returns>Retorna o numero de registro selecionado.</returns>
        ''' <remarks>Utilização para vincular em componentes bases V.B
        ''' Para gerar corretamente os cabeçalhos do Grid, não usar select *, 
        ''' deve-se especificar os nomes dos campos ex.: Select campo1, campo2, campo3, .... from tabela 
        ''' </remarks>
        Public Function Fill(ByRef Rs As UAUrecordset) As Integer
            Try
                ' Rs is ByRef, so a caller that passes Nothing gets back the recordset created
                ' here.
                If Rs Is Nothing Then
                    Rs = New UAUrecordset
                End If

                ' Throws unless the select command already has an open connection.
                VerificaConexao(Me.SelectCommand.ActiveConnection)

                ' Locks the command first and then its connection, so fills that share either one
                ' run one at a time. Any other code that locks both must take them in this same
                ' order, or the two can deadlock.
                SyncLock (Me.SelectCommand)
                    SyncLock (Me.SelectCommand.ActiveConnection)
                        '---- Para evitar conflito de conexão e comandos nos componentes 
                        '     Compartilhados de TreeView 
                        Try
                            ' Busca os dados no data source e os transmite pelo RecordSet
                            Rs.Open(Me.SelectCommand, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockBatchOptimistic)
                        Catch ex As Exception
                            Throw
                        End Try

                        'Tirar o ActivConection do comando
                        Rs.ActiveConnection = Nothing
                        ' Detaching both sides leaves a disconnected, static, batch-optimistic
                        ' recordset whose edits stay pending until ExecuteCommand. The command
                        ' needs a connection again before the next Fill, or VerificaConexao
                        ' throws.
                        Me.SelectCommand.ActiveConnection = Nothing
                        ' Vincula Comando MyCommand ao Recordset Myrecordset
                        Rs.MyCommand = SelectCommand

                        ' RecordCount is read while the locks are still held. With a static cursor
                        ' it is the full row count.
                        Return Rs.RecordCount
                    End SyncLock
                End SyncLock

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Runs the chosen command once for each pending row of RS. Pending rows are those added,
        ''' changed or deleted. A missing or empty RS throws. Resync happens only for inserts when
        ''' both nomeTabela and campoIdentity are given.
        ''' </summary>
        Public Sub ExecuteCommand(ByVal RS As UAUrecordset, ByVal typeCmd As TypeCommand, _
                                  Optional ByVal habilitaResyncCommand As Boolean = False, _
                                  Optional ByVal nomeTabela As String = Nothing, _
                                  Optional ByVal campoIdentity As String = Nothing)
            Try
                If Not RS Is Nothing AndAlso RS.RecordCount > 0 Then
                    Try

                        Dim contaReg As Integer = 0
                        Dim tmpCount As Integer = 0
                        '--- Aplica filtro para trabalhar apenas 
                        '--- com registros que sofrerao alteracoes
                        RS.Filter = FilterGroupEnum.adFilterPendingRecords

                        ' Starts at the first pending row under the filter just set. The filter is
                        ' still set on RS when this method returns.
                        RS.MoveFirst()
                        Dim cmd As Command = Nothing
                        While Not RS.EOF
                            ' The same command object is reused for every row; only its parameter
                            ' values change.
                            cmd = GetCommand(typeCmd)

                            If Not cmd Is Nothing Then
                                PrepareCommandParameters(cmd, RS)
                            End If

                            cmd.Execute()

                            ' The new identity is read from the parameter named "@" plus
                            ' campoIdentity, so the insert command must declare a parameter with
                            ' exactly that name.
                            If (habilitaResyncCommand AndAlso typeCmd = TypeCommand.insertCmd) AndAlso (Not String.IsNullOrEmpty(nomeTabela)) AndAlso (Not String.IsNullOrEmpty(campoIdentity)) Then
                                tmpCount = CInt(cmd.Parameters("@" & campoIdentity).Value)
                                RS.UpdateBatch(AffectEnum.adAffectCurrent)
                                ' Resync runs this Resync Command against Unique Table to refresh
                                ' the current row. For example, identity 42 gives "WHERE
                                ' <campoIdentity> = 42".
                                RS.Properties("Resync Command").Value = "SELECT * " & _
                                                                        "FROM " & nomeTabela & _
                                                                        " WHERE " & campoIdentity & " = " & tmpCount.ToString
                                RS.Properties("Unique Table").Value = nomeTabela

                                ' The shared connection is attached only for the resync and then
                                ' removed, so the recordset stays disconnected, as it was after
                                ' Fill.
                                RS.ActiveConnection = UAUADODBUtil.Cnuau
                                RS.Resync(AffectEnum.adAffectCurrent, ResyncEnum.adResyncAllValues)
                                RS.ActiveConnection = Nothing

                            End If

                            RS.MoveNext()


                        End While
                    Catch acessoA As OleDb.OleDbException
                        Throw acessoA
                    Catch ex As Exception
                        Throw
                    End Try
                Else
                    ' A missing or empty recordset is an error here, not a no-op.
                    Throw New Exception("O parametro RS não deve foi instanciado ou não possui registros.")
                End If
            Catch ex As Exception
                Dim Msg As String = ex.Message
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Fills the command's parameters from classeInfo, executes it once, and stores it back
        ''' under the same type.
        ''' </summary>
        Public Sub ExecuteCommand(ByVal classeInfo As Info, ByVal typeCmd As TypeCommand)
            Try
                Dim cmd As Command = Nothing
                cmd = GetCommand(typeCmd)
                If Not cmd Is Nothing Then

                    PrepareCommandParameters(cmd, classeInfo)

                End If
                cmd.Execute()
                ' An output parameter (the identity an insert's SELECT hands back) goes back into the Info.
                For Each parametro As Parameter In cmd.Parameters
                    If parametro.Direction = ParameterDirectionEnum.adParamOutput OrElse parametro.Direction = ParameterDirectionEnum.adParamInputOutput Then
                        classeInfo.SetValueColumn(parametro.Name.Replace("@", ""), parametro.Value)
                    End If
                Next
                SetCommand(cmd, typeCmd)
            Catch
                Throw
            End Try

        End Sub


        ''' <summary>
        ''' The Delete command.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Property DeleteCommand() As Command
            Get
                Return _DeleteCommand
            End Get
            Set(ByVal value As Command)
                _DeleteCommand = value
            End Set
        End Property


        ''' <summary>
        ''' The Insert command. 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Property InsertCommand() As Command
            Get
                Return _InsertCommand
            End Get
            Set(ByVal value As Command)
                _InsertCommand = value
            End Set
        End Property

        ''' <summary>
        ''' The Select command.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Property SelectCommand() As Command
            Get
                Return _SelectCommand
            End Get
            Set(ByVal value As Command)
                _SelectCommand = value
            End Set
        End Property


        ''' <summary>
        ''' The Update command.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Property UpdateCommand() As Command
            Get
                Return _UpdateCommand
            End Get
            Set(ByVal value As Command)
                _UpdateCommand = value
            End Set
        End Property

        Private _DeleteCommand As Command

        Private _InsertCommand As Command

        Private _SelectCommand As Command

        Private _UpdateCommand As Command

        ''' <summary>
        ''' Returns Nothing when the command of that type was never set, or when typeCmd is not one
        ''' of the four values.
        ''' </summary>
        Public Function GetCommand(ByVal typeCmd As TypeCommand) As Command
            Try
                Dim cmd As Command = Nothing
                Select Case typeCmd
                    Case TypeCommand.insertCmd
                        cmd = InsertCommand
                    Case TypeCommand.updateCmd
                        cmd = UpdateCommand
                    Case TypeCommand.deleteCmd
                        cmd = DeleteCommand
                    Case TypeCommand.selectCmd
                        cmd = SelectCommand
                End Select
                Return cmd
            Catch
                Throw
            End Try
        End Function

        Public Sub SetCommand(ByVal cmd As Command, ByVal typeCmd As TypeCommand)
            Try
                Select Case typeCmd
                    Case TypeCommand.insertCmd
                        InsertCommand = cmd
                    Case TypeCommand.updateCmd
                        UpdateCommand = cmd
                    Case TypeCommand.deleteCmd
                        DeleteCommand = cmd
                    Case TypeCommand.selectCmd
                        SelectCommand = cmd
                End Select
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Throws only for Nothing or a closed connection; any other state passes.
        ''' </summary>
        Private Sub VerificaConexao(ByVal Conexao As Connection)
            If Conexao Is Nothing OrElse Conexao.State = ObjectStateEnum.adStateClosed Then
                Throw New Exception("Para uso no componente UAU o UAUDAtaAdapter não deve ser usado sem q a conexão ja esteja aberta. Antes de utilizar este método utilize método Enlist de um objeto TransactionManager")
            End If
        End Sub
        ''' <summary>
        ''' Procedimento responsavel por popular os parametros de Comando para execução.
        ''' </summary>
        ''' <param name="Cmd">Comando utilizado para execução</param>
        ''' <param name="RsDados">RecordSet com dados a serem atualizados.</param> 
        ''' <remarks></remarks>
        Private Sub PrepareCommandParameters(ByRef Cmd As Command, ByRef RsDados As UAUrecordset)
            Try
                ' Atualiza informações apenas se existir dados
                If Not Microsoft.VisualBasic.Command Is Nothing AndAlso _
                    Not RsDados Is Nothing Then
                    Dim cancelaBatch As Boolean = False
                    ' ADO does not allow the field values of a deleted row to be read. The
                    ' deletion is therefore cancelled so its values can fill the parameters, and
                    ' it is reapplied at the end.
                    If RsDados.Status = RecordStatusEnum.adRecDeleted Then
                        '--- Para realizar os updates esta propriedade tem que estar DESABILITADA
                        '    somente deixa HABILITADO depois que o UPDATE foi concluido 
                        RsDados.CancelBatch(AffectEnum.adAffectCurrent)
                        cancelaBatch = True
                    End If

                    ' Matching ignores case and strips every "@" from the parameter name. The
                    ' first matching field wins. A parameter with no matching field keeps the
                    ' value it had from the previous row.
                    For Each parametro As Parameter In Cmd.Parameters

                        ' Remove o caracter especial "@" do nome dos parametros
                        Dim nomeParam As String = parametro.Name.Replace("@", "")

                        For Each campo As UAUADODB.Field In RsDados.Fields

                            ' Caso encontre um campo no Recordset com o mesmo nome do paramento do 
                            ' SP, atualiza o mesmo com o valor corrente do campo.
                            If campo.Name.ToLower() = nomeParam.ToLower() Then

                                parametro.Value = campo.Value
                                Exit For
                            End If
                        Next
                    Next

                    ' Restores the deletion cancelled above, so the row is still pending as
                    ' deleted.
                    If cancelaBatch Then RsDados.Delete(AffectEnum.adAffectCurrent)
                End If
            Catch
                Throw
            End Try

        End Sub

        Private Sub PrepareCommandParameters(ByRef cmd As Command, ByRef classeInfo As Info)
            Try
                ' Atualiza informações apenas se existir dados
                If Not Microsoft.VisualBasic.Command Is Nothing AndAlso _
                    Not classeInfo Is Nothing Then
                    Dim nomeParam As String = String.Empty
                    For Each parametro As Parameter In cmd.Parameters
                        ' Remove o caracter especial "@" do nome dos parametros
                        nomeParam = parametro.Name.Replace("@", "")
                        ' Null columns are sent as DBNull. Columns are looked up by the parameter
                        ' name without "@", so Info column names must match those names.
                        If classeInfo.IsColumnNull(nomeParam) Then
                            parametro.Value = DBNull.Value
                        Else
                            parametro.Value = classeInfo.GetValueColumn(nomeParam)
                        End If
                    Next
                End If
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Values start at 1. A value of 0, or any other unlisted value, selects no command.
        ''' </summary>
        Public Enum TypeCommand
            insertCmd = 1
            updateCmd = 2
            deleteCmd = 3
            selectCmd = 4
        End Enum
    End Class

End Namespace
