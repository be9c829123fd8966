' Handles phone records and person records for the person manager, with several changes also
' writing an LGPD audit entry. The phone methods work on PesTel row sets through their DefaultView
' cursor and filter. ValidarTelefonePessoa pads the input and checks the in-memory list before the
' stored data. GravarTelefones syncs a person's stored phones with a supplied list: it stops if
' encryption is active, calls ExcluirTelefones to remove stored phones missing from the list, then
' updates matches one by one and inserts new ones in one batch. The person methods insert with a
' MAX+1 code, update through a parameterized UPDATE, change status, load by key and delete.
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.GT1000.Seguranca
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Seguranca
Imports Talledex.UAU.Repositorio.Security


Partial Public Class GerPessoas
    Inherits _GerPessoas
    Implements IDisposable

#Region "Propriedades/Atributos"
#End Region

#Region "Métodos de Pessoa Telefone"


    ''' <summary>
    ''' Builds the key "person-DDD-number" and scans PesTelefone's view from its first row,
    ''' rebuilding the same key for each row. DDD and NumeroFone must already be padded to 4 and 11
    ''' digits, as ValidarTelefonePessoa does, or no row can match. Example: code -1, DDD "0031",
    ''' number "00987654321" gives "0-0031-00987654321". The cursor stays on the matching row, or at
    ''' EOF when none matches.
    ''' </summary>
    Public Function ExisteTelefonePessoaAtual(PesTelefone As PesTel, CodigoPessoa As Integer, DDD As String, NumeroFone As String) As Boolean
        Try
            Dim fone As String = ""
            If Not PesTelefone.DefaultView Is Nothing Then
                ' IIf turns a negative code, such as the optional default -1, into 0 before the
                ' comparison.
                fone = IIf(CodigoPessoa < 0, 0, CodigoPessoa) & "-" & DDD & "-" & NumeroFone
                If Not PesTelefone.DefaultView.EOF Then
                    PesTelefone.DefaultView.MoveFirst()
                End If
                Do While Not PesTelefone.DefaultView.EOF
                    ' Stored DDD and number are padded the same way, so a stored 31 matches an
                    ' input "0031". A stored value that is not numeric makes Long.Parse throw.
                    If (PesTelefone.DefaultView.Fields("Pes_tel").Value & "-" & Long.Parse(PesTelefone.DefaultView.Fields("Ddd_tel").Value).ToString("0000") & "-" & Long.Parse(PesTelefone.DefaultView.Fields("Fone_tel").Value).ToString("00000000000")).Equals(fone) Then
                        Return True
                    End If
                    PesTelefone.DefaultView.MoveNext()
                Loop
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The order of the checks sets the priority: a phone already in the supplied list returns
    ''' PessoaAtual even if another person also has it. Example: DDD "31" becomes "0031" and
    ''' "987654321" becomes "00987654321". Input that is not numeric makes Long.Parse throw, and the
    ''' exception is thrown again to the caller.
    ''' </summary>
    Public Function ValidarTelefonePessoa(DDD As String, NumeroFone As String, PesTel As PesTel, Optional CodigoPessoa As Integer = -1) As EnumTelefonePessoa

        Try
            'COMPLETANDO OS ZEROS A ESQUERDA PARA COMPARAÇÃO
            DDD = Long.Parse(DDD).ToString("0000")
            NumeroFone = Long.Parse(NumeroFone).ToString("00000000000")
            If ExisteTelefonePessoaAtual(PesTel, CodigoPessoa, DDD, NumeroFone) Then
                Return EnumTelefonePessoa.PessoaAtual
            ElseIf Me.ExisteTelefonePessoa(NumeroFone, DDD, CodigoPessoa, False, EnumTipoComparacao.Diferente) Then
                Return EnumTelefonePessoa.OutraPessoa
            Else
                Return EnumTelefonePessoa.Nenhum
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Deletes a single phone. A successful ExisteCriptografiaAtiva result means encryption is
    ''' active for the person. In that case nothing is deleted, and the result comes back
    ''' unsuccessful with the check's message.
    ''' </summary>
    Public Function ExcluirTelefone(infoTel As PesTelInfo) As ResultadoExecucao
        Dim resultadoExecuacao As New ResultadoExecucao()
        Dim resultadoEstaComCriptografia As New ResultadoExecucao()
        Try
            'por enquanto, não vamos excluir telefone com criptografia ativa
            resultadoExecuacao.Sucesso = True
            Using repo As New Repositorio.PesTel()
                Using objLogAuditoria As New LogAuditoriaLgpd()
                    ' Every encryption check in this class passes 0 as the second argument.
                    resultadoEstaComCriptografia = objLogAuditoria.ExisteCriptografiaAtiva(infoTel.Pes_tel, 0)
                    If resultadoEstaComCriptografia.Sucesso Then
                        resultadoExecuacao.Sucesso = False
                        resultadoExecuacao.AddMensagem(resultadoEstaComCriptografia.Mensagem)
                        Return resultadoExecuacao
                    End If

                    'Se já foi auditado anteriormente e não há redundância, realiza a exclusão
                    repo.Delete(infoTel)
                    ' The log is written only after Delete returns without throwing.
                    objLogAuditoria.GravarLog(Talledex.UAU.Seguranca.LGPD.enTipoAcao.Exclusao, ContextoUsoLGPD.PessoasTelefone, infoTel.Pes_tel)
                End Using
            End Using
        Catch ex As Exception
            resultadoExecuacao.AddMensagem("Ocorreu um erro ao tentar salvar o telefone")
            resultadoExecuacao.Sucesso = False
            ' The bare Throw keeps the original stack trace, so the caller receives the exception
            ' rather than this result.
            Throw
        End Try
        Return resultadoExecuacao

    End Function

    ''' <summary>
    ''' Walks the stored phones of CodigoPessoa. For each one it filters the supplied list to that
    ''' DDD/number pair, and if no row remains it deletes the stored phone and logs the deletion.
    ''' Stored phones absent from the supplied list are removed. Like the other phone writes, it
    ''' refuses to run when encryption is active.
    ''' </summary>
    Public Function ExcluirTelefones(CodigoPessoa As Integer, PesTelefone As PesTel) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao()
        Try
            'por enquanto, não vamos exluir telefone com criptografia ativa
            resultado.Sucesso = True

            Using objLogAuditoria As New LogAuditoriaLgpd()
                Dim resultadoEstaComCriptografia As ResultadoExecucao = objLogAuditoria.ExisteCriptografiaAtiva(CodigoPessoa, 0)
                If resultadoEstaComCriptografia.Sucesso Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(resultadoEstaComCriptografia.Mensagem)
                    Return resultado
                End If
            End Using

            ' The loop relies on the view returned by ConsultarTelefonePesPorChave starting at its
            ' first row.
            Dim TelefonePessoa As PesTel = ConsultarTelefonePesPorChave(CodigoPessoa)

            Do While Not TelefonePessoa.DefaultView.EOF
                If Not PesTelefone.DefaultView Is Nothing Then
                    ' The filter is built by joining the raw DDD and number values with no quotes,
                    ' so it compares them as numbers.
                    PesTelefone.DefaultView.Filter = "( Ddd_tel = " & TelefonePessoa.DefaultView.Fields("Ddd_tel").Value & " AND " & _
                                                          "Fone_tel" & " = " & TelefonePessoa.DefaultView.Fields("Fone_tel").Value & " )"
                End If


                ' RowCount is read after the filter is applied, so zero means the supplied list
                ' lacks this DDD/number pair. The filter stays in place after the loop ends.
                If PesTelefone.RowCount = 0 Then
                    'Se já foi auditado anteriormente e não há redundância, realiza a exclusão
                    Using Tel As New PesTel()
                        ' The arguments to Delete are the DDD, the number and the person code,
                        ' which together identify the row.
                        Tel.Delete(TelefonePessoa.DefaultView.Fields("Ddd_tel").Value, TelefonePessoa.DefaultView.Fields("Fone_tel").Value, TelefonePessoa.DefaultView.Fields("Pes_tel").Value)
                    End Using
                    Using objLogAuditoria As New LogAuditoriaLgpd()
                        objLogAuditoria.GravarLog(Talledex.UAU.Seguranca.LGPD.enTipoAcao.Exclusao, ContextoUsoLGPD.PessoasTelefone, CInt(TelefonePessoa.DefaultView.Fields("Pes_tel").Value))
                    End Using
                End If

                TelefonePessoa.DefaultView.MoveNext()
            Loop

        Catch ex As Exception
            resultado.AddMensagem("Houve falha ao tentar excluir 1 ou mais telefones")
            resultado.Sucesso = False
            Throw
        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Returns early without changes when encryption is active. Otherwise it loads the stored
    ''' phones, deletes the ones missing from the list, and then, for each row of the list, updates
    ''' it if it is already stored or queues it for insert.
    ''' </summary>
    Public Function GravarTelefones(CodigoPessoa As Integer, pesTelefones As PesTel) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao()
        Try
            resultado.Sucesso = True
            Dim TelefonePessoa As New PesTel()

            Dim TelefonePessoaIns As New PesTel()
            Dim PesTelInfo As PesTelInfo

            Using objLogAuditoria = New LogAuditoriaLgpd()
                Dim resultadoEstaComCriptografia As ResultadoExecucao = objLogAuditoria.ExisteCriptografiaAtiva(CodigoPessoa, 0)
                If resultadoEstaComCriptografia.Sucesso Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(resultadoEstaComCriptografia.Mensagem)
                    Return resultado
                End If
            End Using

            ' Replaces the empty PesTel created above with the person's stored phones. Each row of
            ' the list is then matched against these.
            TelefonePessoa = ConsultarTelefonePesPorChave(CodigoPessoa)

            ' The cursor is rewound only when the list has rows.
            If pesTelefones.RowCount > 0 Then
                pesTelefones.DefaultView.MoveFirst()
            End If

            'Excluir os telefones da pessoa que não estão na lista informada
            resultado = ExcluirTelefones(CodigoPessoa, pesTelefones)

            ' Or evaluates both operands. If the view is Nothing, the deletions have already been
            ' done and nothing is inserted.
            If Not (resultado.Sucesso) Or pesTelefones.DefaultView Is Nothing Then
                Return resultado
            End If

            ' ExcluirTelefones leaves the list filtered to the last stored phone it checked.
            ' Clearing the filter makes all rows visible again for the loop.
            pesTelefones.DefaultView.Filter = ""

            While (Not pesTelefones.DefaultView.EOF)

                ' Filters the stored phones to the current pair, so RowCount below decides between
                ' insert and update.
                TelefonePessoa.DefaultView.Filter = "( Ddd_tel = " & pesTelefones.DefaultView.Fields("Ddd_tel").Value & " AND " & _
                                                           "Fone_tel" & " = " & pesTelefones.DefaultView.Fields("Fone_tel").Value & " )"

                PesTelInfo = New PesTelInfo()
                PesTelInfo.Pes_tel = CodigoPessoa
                PesTelInfo.Ddd_tel = pesTelefones.DefaultView.Fields("Ddd_tel").Value
                PesTelInfo.Fone_tel = pesTelefones.DefaultView.Fields("Fone_tel").Value
                'INSERIR
                If (pesTelefones.DefaultView.Fields("Ram_tel").Value).Equals(DBNull.Value) Then
                    ' A DBNull extension is written with SetColumnNull rather than assigned, so
                    ' the column stays null.
                    PesTelInfo.SetColumnNull(PesTelInfo.ColumnNames.Ram_tel)
                Else
                    PesTelInfo.Ram_tel = pesTelefones.DefaultView.Fields("Ram_tel").Value
                End If

                PesTelInfo.Tipo_tel = pesTelefones.DefaultView.Fields("Tipo_tel").Value
                If (pesTelefones.DefaultView.Fields("Principal_tel").Value).Equals(DBNull.Value) Then
                    PesTelInfo.SetColumnNull(PesTelInfo.ColumnNames.Principal_tel)
                Else
                    PesTelInfo.Principal_tel = pesTelefones.DefaultView.Fields("Principal_tel").Value
                End If

                'Se o telefone não existir no banco, inclui
                If (TelefonePessoa.RowCount = 0) Then
                    ' New rows build up in TelefonePessoaIns and are written together after the
                    ' loop. Updates, by contrast, go through AlterarPesTel row by row at once.
                    TelefonePessoaIns.AddNew(PesTelInfo)
                    TelefonePessoaIns.DefaultView.Filter = ""
                Else
                    AlterarPesTel(PesTelInfo)
                End If

                pesTelefones.DefaultView.MoveNext()

            End While

            'Só salva se teve inserção no loop acima
            If (TelefonePessoaIns.RowCount > 0) Then
                ' The batch is saved only when at least one row was added.
                TelefonePessoaIns.Save(False)
                TelefonePessoaIns.DefaultView.Filter = ""
            End If

        Catch ex As Exception
            resultado.AddMensagem("Houve falha ao tentar gravar telefones")
            resultado.Sucesso = False
            Throw
        End Try
        Return resultado
    End Function

#End Region

    ''' <summary>
    ''' Has no declared return type, so it returns a boxed Boolean. The result is True only when
    ''' Delete completes, and any exception gives False instead of being thrown.
    ''' </summary>
    Public Function ExcluirPessoa(CodigoPessoa As Integer)
        Try
            Using fornec As New Talledex.UAU.Repositorio.Pessoas
                fornec.Delete(CInt(CodigoPessoa))
            End Using
        Catch ex As Exception
            'não deixa apresentação da exceção, senão não continua avaliando as outras s condições
            Return False
        End Try
        Return True
    End Function

    Public Function InserirPessoas(Info As Talledex.UAU.Repositorio.PessoasInfo) As Integer

        Try
            Dim codigoNovaPessoa As Integer

            ' The new code is the highest cod_pes plus one, for example 121 when the highest is
            ' 120. The XLOCK hint asks for an exclusive lock while the maximum is read.
            Dim strSql As String = "SELECT MAX(ISNULL(cod_pes,0)+1) [MaxPes] FROM Pessoas (XLOCK)"
            ' Uses its own repository instance just to run the query. The insert below uses a
            ' separate instance.
            codigoNovaPessoa = (New Repositorio.Pessoas).ExecuteSql(strSql).Fields("MaxPes").Value

            Dim repositorioPessoas As New Repositorio.Pessoas
            Info.Cod_pes = codigoNovaPessoa
            repositorioPessoas.Insert(Info)

            'Grava log de auditoria para inserção da pessoa;
            Dim objLogAuditoria = New LogAuditoriaLgpd()
            ' The inclusion is logged under the new code only after Insert returns.
            objLogAuditoria.GravarLog(Talledex.UAU.Seguranca.LGPD.enTipoAcao.Inclusao, ContextoUsoLGPD.CadastroPessoa, Info.Cod_pes)

            Return codigoNovaPessoa
        Catch ex As Exception

            Throw

        End Try
    End Function
    ''' <summary>
    ''' Overwrites every listed column of the row matched by Cod_pes, so each optional field that is
    ''' Nothing or null on pesInfo is written as NULL. AtInat_pes is not part of this UPDATE, and
    ''' AlterarStatus is the method that changes it. An Alteracao audit entry follows the update.
    ''' </summary>
    Public Sub AlterarPessoas(pesInfo As PessoasInfo)

        Dim script As New StringBuilder
        Dim repostorioPessoas As New Repositorio.Pessoas
        Dim parameters As New System.Collections.Specialized.ListDictionary
        Try

            parameters.Add(_Pessoas.Parameters.Cod_pes, pesInfo.Cod_pes)
            parameters.Add(_Pessoas.Parameters.Nome_pes, pesInfo.Nome_pes)
            parameters.Add(_Pessoas.Parameters.Tipo_pes, pesInfo.Tipo_pes)
            parameters.Add(_Pessoas.Parameters.Cpf_pes, pesInfo.Cpf_pes)

            If pesInfo.IsColumnNull("Dtnasc_pes") Then
                parameters.Add(_Pessoas.Parameters.Dtnasc_pes, DBNull.Value)
            Else
                ' .Date drops the time part of the birth date.
                parameters.Add(_Pessoas.Parameters.Dtnasc_pes, pesInfo.Dtnasc_pes.Date)
            End If

            If pesInfo.NomeFant_Pes Is Nothing Then
                parameters.Add(_Pessoas.Parameters.NomeFant_Pes, DBNull.Value)
            Else
                parameters.Add(_Pessoas.Parameters.NomeFant_Pes, pesInfo.NomeFant_Pes)
            End If

            If pesInfo.InscrMunic_pes Is Nothing Then
                parameters.Add(_Pessoas.Parameters.InscrMunic_pes, DBNull.Value)
            Else
                parameters.Add(_Pessoas.Parameters.InscrMunic_pes, pesInfo.InscrMunic_pes)
            End If

            If pesInfo.Inscrest_pes Is Nothing Then
                parameters.Add(_Pessoas.Parameters.Inscrest_pes, DBNull.Value)
            Else
                parameters.Add(_Pessoas.Parameters.Inscrest_pes, pesInfo.Inscrest_pes)
            End If

            If pesInfo.Email_pes Is Nothing Then
                parameters.Add(_Pessoas.Parameters.Email_pes, DBNull.Value)
            Else
                parameters.Add(_Pessoas.Parameters.Email_pes, pesInfo.Email_pes)
            End If

            If pesInfo.EndWWW_pes Is Nothing Then
                parameters.Add(_Pessoas.Parameters.EndWWW_pes, DBNull.Value)
            Else
                parameters.Add(_Pessoas.Parameters.EndWWW_pes, pesInfo.EndWWW_pes)
            End If

            parameters.Add(_Pessoas.Parameters.DataAlt_pes, pesInfo.DataAlt_pes)
            parameters.Add(_Pessoas.Parameters.UsrAlt_pes, pesInfo.UsrAlt_pes)

            If pesInfo.IsColumnNull("Status_pes") Then
                parameters.Add(_Pessoas.Parameters.Status_pes, DBNull.Value)
            Else
                parameters.Add(_Pessoas.Parameters.Status_pes, pesInfo.Status_pes)
            End If

            If pesInfo.IsColumnNull("Login_pes") Then
                parameters.Add(_Pessoas.Parameters.Login_pes, DBNull.Value)
            Else
                parameters.Add(_Pessoas.Parameters.Login_pes, pesInfo.Login_pes)
            End If

            If pesInfo.IsColumnNull("Senha_pes") Then
                parameters.Add(_Pessoas.Parameters.Senha_pes, DBNull.Value)
            Else
                parameters.Add(_Pessoas.Parameters.Senha_pes, pesInfo.Senha_pes)
            End If


            ' QuerySource supplies the table name for the UPDATE. Only the parameter names go into
            ' the SQL text, while the values travel in the parameters dictionary.
            script.Append("UPDATE " & repostorioPessoas.QuerySource() & " SET ")

            script.Append(Repositorio._Pessoas.ColumnNames.Nome_pes & " = " & _Pessoas.Parameters.Nome_pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.Tipo_pes & " = " & _Pessoas.Parameters.Tipo_pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.Cpf_pes & " = " & _Pessoas.Parameters.Cpf_pes.Name & ", ")
            script.Append(_Pessoas.ColumnNames.Dtnasc_pes & " = " & _Pessoas.Parameters.Dtnasc_pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.NomeFant_Pes & " = " & _Pessoas.Parameters.NomeFant_Pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.InscrMunic_pes & " = " & _Pessoas.Parameters.InscrMunic_pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.Inscrest_pes & " = " & _Pessoas.Parameters.Inscrest_pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.Email_pes & " = " & _Pessoas.Parameters.Email_pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.EndWWW_pes & " = " & _Pessoas.Parameters.EndWWW_pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.UsrAlt_pes & " = " & _Pessoas.Parameters.UsrAlt_pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.Status_pes & " = " & _Pessoas.Parameters.Status_pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.Login_pes & " = " & _Pessoas.Parameters.Login_pes.Name & ", ")
            script.Append(Repositorio._Pessoas.ColumnNames.Senha_pes & " = " & _Pessoas.Parameters.Senha_pes.Name & ", ")
            ' The last assignment ends without a comma so the WHERE clause follows valid SQL.
            script.Append(Repositorio._Pessoas.ColumnNames.DataAlt_pes & " = " & _Pessoas.Parameters.DataAlt_pes.Name & " ")

            script.Append(" WHERE " & _Pessoas.ColumnNames.Cod_pes & " = " & _Pessoas.Parameters.Cod_pes.Name)

            repostorioPessoas.ExecuteSql(script.ToString, parameters)

            ' This log uses LGPD.LogAuditoria, while the other methods use LogAuditoriaLgpd. It
            ' runs only after ExecuteSql returns.
            Using logAuditoria As New LGPD.LogAuditoria
                logAuditoria.GravarLog(LGPD.enTipoAcao.Alteracao, ContextoUsoLGPD.CadastroPessoa, pesInfo.Cod_pes)
            End Using

        Catch ex As Exception

            Throw

        Finally

            ' The Finally block only clears the local references.
            If repostorioPessoas IsNot Nothing Then repostorioPessoas = Nothing

            If script IsNot Nothing Then script = Nothing

            If parameters IsNot Nothing Then parameters = Nothing

        End Try
    End Sub
    ''' <summary>
    ''' Sets only AtInat_pes on the row matched by codPes. Unlike the other person updates, it
    ''' writes no audit log.
    ''' </summary>
    Public Sub AlterarStatus(InativarPes As EnumAtInatPes, codPes As Integer)

        Dim script As New StringBuilder
        Dim repostorioPessoas As New Repositorio.Pessoas
        Dim parameters As New System.Collections.Specialized.ListDictionary

        Try
            parameters.Add(_Pessoas.Parameters.AtInat_pes, InativarPes)
            parameters.Add(_Pessoas.Parameters.Cod_pes, codPes)


            script.Append("UPDATE " & repostorioPessoas.QuerySource() & " SET ")
            script.Append(_Pessoas.ColumnNames.AtInat_pes & " = " & _Pessoas.Parameters.AtInat_pes.Name)
            script.Append(" WHERE " & _Pessoas.ColumnNames.Cod_pes & " = " & _Pessoas.Parameters.Cod_pes.Name)
            repostorioPessoas.ExecuteSql(script.ToString, parameters)

        Catch ex As Exception

            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Returns the repository after LoadByPrimaryKey, so the caller reads the person from it.
    ''' </summary>
    Public Function ConsultarPessoasPorChave(Cod_Pes As Integer) As Talledex.UAU.Repositorio.Pessoas

        Try
            Dim repositorioPessoas As New Talledex.UAU.Repositorio.Pessoas
            repositorioPessoas.LoadByPrimaryKey(Cod_Pes)
            Return repositorioPessoas
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
