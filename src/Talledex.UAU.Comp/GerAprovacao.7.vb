' Decides and records approval-control settings for a company, optionally scoped to a work site
' ("obra"), within a class that inherits from DtoAprovacao. One method reads the sequence-control
' flag, trying the obra-specific setting first and then the company-wide one. Another builds a
' readable audit text of a control change and stores it as an internal comment keyed by company,
' obra and approval type. Two helpers work on comma-separated keys: one subtracts one company list
' from another, the other reports approval types that were selected more than once.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Collections.Generic
Imports System.Linq


Partial Public Class GerAprovacao
    Inherits DtoAprovacao
    Implements IDisposable

    Public Function VerificarEmpresaControlaSequenciaEstruturaAprovacao(ByVal empresa As Int16, ByVal tipoAprovacao As Integer, Optional obra As String = "") As ResultadoExecucao

        Try

            Dim strSQL As New Text.StringBuilder
            Dim rs As New UAUADODB.Recordset
            Dim aprovEmpresa As New Repositorio.AprovEmpresa
            Dim resultado As New ResultadoExecucao

            ' The lookup runs in two stages: the obra-specific setting wins when it exists, and
            ' only when it returns no rows is the builder cleared and reused for the company-wide
            ' rows, where Obra_ApEmp IS NULL.
            If Not String.IsNullOrEmpty(obra) Then

                ' The UNION joins rows set up by department (AprovEmpDepartamento) with rows set
                ' up by approval structure (FaixaAprovacao), so either kind of setup counts. UNION
                ' also merges duplicate flag values. empresa and tipoAprovacao are numeric, so
                ' they are concatenated directly, while obra is quoted with its single quotes
                ' doubled.
                strSQL.Append("SELECT ControlarSeq_ApEmp")
                strSQL.Append(" FROM AprovEmpresa AE1")
                strSQL.Append(" INNER JOIN AprovEmpDepartamento AED1")
                strSQL.Append(" ON AED1.Num_ApEmpDep = AE1.Num_ApEmp")
                strSQL.Append(" WHERE AE1.Empresa_ApEmp = " & empresa & " And AE1.Tipo_ApEmp = " & tipoAprovacao)
                strSQL.Append("   AND AE1.Obra_ApEmp = '" & obra.Replace("'", "''") & "'")
                strSQL.Append(" UNION ")
                strSQL.Append(" SELECT ControlarSeq_ApEmp")
                strSQL.Append(" FROM AprovEmpresa ")
                strSQL.Append(" INNER JOIN FaixaAprovacao ON FaixaAprovacao.NumEstAp_faixaAp = AprovEmpresa.NumEstruturaAprovacao_ApEmp ")
                strSQL.Append(" WHERE AprovEmpresa.Empresa_ApEmp = " & empresa & "  And AprovEmpresa.Tipo_ApEmp = " & tipoAprovacao)
                strSQL.Append("   AND AprovEmpresa.Obra_ApEmp = '" & obra.Replace("'", "''") & "'")

                rs = aprovEmpresa.LoadSqlRecordset(strSQL.ToString())
                If rs.RecordCount > 0 Then
                    ' Only the first returned row is read, and its ControlarSeq_ApEmp value
                    ' becomes the result's Sucesso.
                    resultado.Sucesso = rs.Fields("ControlarSeq_ApEmp").Value
                    Return resultado
                Else
                    ' The builder must be cleared here, or the company-wide query below would be
                    ' appended onto the obra query text.
                    strSQL.Clear()
                End If

            End If

            strSQL.Append("SELECT ControlarSeq_ApEmp")
            strSQL.Append(" FROM AprovEmpresa AE1")
            strSQL.Append(" INNER JOIN AprovEmpDepartamento AED1")
            strSQL.Append(" ON AED1.Num_ApEmpDep = AE1.Num_ApEmp")
            strSQL.Append(" WHERE AE1.Empresa_ApEmp = " & empresa & " And AE1.Tipo_ApEmp = " & tipoAprovacao)
            strSQL.Append("   AND AE1.Obra_ApEmp IS NULL ")
            strSQL.Append(" UNION ")
            strSQL.Append(" SELECT ControlarSeq_ApEmp")
            strSQL.Append(" FROM AprovEmpresa ")
            strSQL.Append(" INNER JOIN FaixaAprovacao ON FaixaAprovacao.NumEstAp_faixaAp = AprovEmpresa.NumEstruturaAprovacao_ApEmp ")
            strSQL.Append(" WHERE AprovEmpresa.Empresa_ApEmp = " & empresa & "  And AprovEmpresa.Tipo_ApEmp = " & tipoAprovacao)
            strSQL.Append("   AND AprovEmpresa.Obra_ApEmp IS NULL ")

            rs = aprovEmpresa.LoadSqlRecordset(strSQL.ToString())
            ' When neither stage finds a row, Sucesso keeps the value the new ResultadoExecucao
            ' was created with.
            If rs.RecordCount > 0 Then
                resultado.Sucesso = rs.Fields("ControlarSeq_ApEmp").Value

            End If

            Return resultado

        Catch ex As Exception
            Throw

        End Try

    End Function
    Public Function GravarAnexoAlteracaoControleAprovacao(ByVal novoRegistro As Boolean, ByVal empresa As Integer, ByVal tipoAprovacao As Byte, ByVal usuarioLogado As String, ByVal oldNumEstruturaAp As Integer, ByVal oldValorControle As Boolean, ByVal newNumEstruturaAp As Integer, ByVal newValorControle As Boolean, Optional ByVal departamentos As String = "", Optional ByVal acaoDepartamento As Byte = 0, Optional ByVal obra As String = "", Optional controleAlterado As Integer = 1) As ResultadoExecucao

        Try
            Dim anexoB As New GerAnexo
            Dim dadosCom As String = String.Empty
            Dim ResultadoExecucao As New ResultadoExecucao

            Dim TextoOldValorControle As String = ""
            Dim TextoNewValorControle As String = ""

            Dim GerEstruturaAprovacao As New Repositorio.EstruturaAprovacao

            Dim GerEstruturaApr As New GerEstruturaAprovacao

            Dim GerDepartamento As New GerDepartamento

            ' controleAlterado chooses the wording: 1 describes sequence control and 2 describes
            ' automatic process generation. Any other value leaves both texts empty, so only the
            ' structure or department part is logged.
            If controleAlterado = 1 Then
                TextoOldValorControle = If(oldValorControle, " com controle de sequência.", " sem controle de sequência.")
                TextoNewValorControle = If(newValorControle, " com controle de sequência.", " sem controle de sequência.")
            ElseIf controleAlterado = 2 Then
                TextoOldValorControle = If(oldValorControle, " com geração de processo automática.", " sem geração de processo automática.")
                TextoNewValorControle = If(newValorControle, " com geração de processo automática.", " sem geração de processo automática.")
            End If


            ' The branches are checked in order. A new record logs only the new setting. A change
            ' of structure or flag logs the old and new settings. Only when neither applies and
            ' both structure numbers are 0 can a department add or remove be logged.
            If novoRegistro Then
                dadosCom = "Inserido cadastro de controle de aprovação." & vbNewLine & "* Controle de aprovação:  "

                ' A structure number above 0 means control by approval structure, and its
                ' description is fetched by number. 0 or less is written as control by department.
                If newNumEstruturaAp > 0 Then
                    dadosCom = dadosCom & "Estrutura de aprovação [" & newNumEstruturaAp & " - " & GerEstruturaApr.ConsultarEstruturaAprovacao(newNumEstruturaAp).Descricao_EstAp & "]" & TextoNewValorControle
                Else
                    dadosCom = dadosCom & "Por departamento" & TextoNewValorControle
                End If

            ElseIf oldNumEstruturaAp <> newNumEstruturaAp Or oldValorControle <> newValorControle Then
                dadosCom = "- Alteração no cadastro do controle de aprovação." & vbNewLine & "* Controle de aprovação anterior: "

                If oldNumEstruturaAp > 0 Then
                    dadosCom = dadosCom & "Estrutura de aprovação [" & oldNumEstruturaAp & " - " & GerEstruturaApr.ConsultarEstruturaAprovacao(oldNumEstruturaAp).Descricao_EstAp & "]" & TextoOldValorControle & vbNewLine
                Else
                    dadosCom = dadosCom & "Por departamento" & TextoOldValorControle & vbNewLine
                End If
                dadosCom = dadosCom & "* Novo controle de aprovação: "
                If newNumEstruturaAp > 0 Then
                    dadosCom = dadosCom & "Estrutura de aprovação [" & newNumEstruturaAp & " - " & GerEstruturaApr.ConsultarEstruturaAprovacao(newNumEstruturaAp).Descricao_EstAp & "]" & TextoNewValorControle
                Else
                    dadosCom = dadosCom & "Por departamento" & TextoNewValorControle

                End If

            ElseIf oldNumEstruturaAp = 0 And newNumEstruturaAp = 0 Then
                ' acaoDepartamento 0 means the listed departments were added, and any other value
                ' means they were removed. When departamentos is empty, dadosCom stays empty and
                ' nothing is stored.
                If Not String.IsNullOrEmpty(departamentos) Then


                    dadosCom = "Alteração no cadastro do controle de aprovação por departamento." & vbNewLine

                    If acaoDepartamento = 0 Then
                        dadosCom = dadosCom & "* Alteração: Adicionado o(s) departamento(s) [" & departamentos & "]."
                    Else
                        dadosCom = dadosCom & "* Alteração: Removido o(s) departamento(s) [" & departamentos & "]."
                    End If


                End If

            End If

            If Not String.IsNullOrEmpty(dadosCom) Then

                ' The comment key is upper-cased. For example, company 5 and type 1 give
                ' "APROVEMPRESA 5-1", and with obra "abc" the key is "APROVEMPRESAOBRA 5-ABC-1".
                ' AtualizarVinculos is then called with the same key, right after the insert.
                If obra = "" Then
                    anexoB.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("APROVEMPRESA " & empresa & "-" & tipoAprovacao), dadosCom, DateTime.Now, usuarioLogado, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    anexoB.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("APROVEMPRESA " & empresa & "-" & tipoAprovacao), empresa, True)
                Else
                    anexoB.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("APROVEMPRESAOBRA " & empresa & "-" & obra & "-" & tipoAprovacao), dadosCom, DateTime.Now, usuarioLogado, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    anexoB.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("APROVEMPRESAOBRA " & empresa & "-" & obra & "-" & tipoAprovacao), empresa, True)
                End If

            End If

            ' Sucesso is set to True even when no comment was stored. Errors reach the caller only
            ' as rethrown exceptions.
            ResultadoExecucao.Sucesso = True
            Return ResultadoExecucao

        Catch ex As Exception
            Throw

        End Try

    End Function
    Public Function MontarEmpresasSelecionadasAprovacaoDpto(ByVal empresa As String, ByVal empObra As String) As String

        Dim EmpresaList As New List(Of String)
        Dim EmpresaObraList As New List(Of String)
        Dim resultados As New List(Of String)

        Try
            ' Both inputs are split on commas without trimming, so "1, 2" gives the element " 2",
            ' which does not match "2".
            EmpresaList = empresa.Split(",").ToList
            EmpresaObraList = empObra.Split(",").ToList

            ' Except is a set difference that also removes repeated entries. For example, empresa
            ' "1,2,3,2" with empObra "2" gives "1,3".
            resultados = EmpresaList.Except(EmpresaObraList).ToList

            Dim strEmpresas As String = String.Empty

            For Each emp In resultados
                strEmpresas += emp.ToString + ","
            Next

            ' This removes the trailing comma added by the loop. It is skipped when nothing
            ' remains, so an empty difference returns an empty string.
            If Not strEmpresas.Equals(String.Empty) Then strEmpresas = Mid(strEmpresas, 1, strEmpresas.Length - 1).ToString

            MontarEmpresasSelecionadasAprovacaoDpto = strEmpresas

        Catch ex As Exception
            Throw

        End Try

    End Function

    Public Function VerificarTipoDeAprovacaoRepetido(strChaveValidacao As String) As ResultadoExecucao

        Try

            Dim Retorno As New ResultadoExecucao

            Retorno.Sucesso = True

            ' Each comma-separated entry is one selected record's approval type, which may be
            ' wrapped in "|" characters that are stripped before the type is matched.
            Dim lista As List(Of String) = strChaveValidacao.Split(",").ToList

            ' The LINQ query groups identical entries, orders them by entry and keeps each group's
            ' count. For example, "|1|,|1|,|2|" gives |1| with count 2 and |2| with count 1.
            Dim listaReturnList As List(Of tipo) = (From item In lista
                                                    Group item By tp = item Into itens = Group
                                                 Order By tp
                                                 Select New tipo With {.qtde = itens.Count, .tp = tp, .tipoAprov = Replace(tp, "|", "")}).ToList

            If listaReturnList.Count > 0 Then
                Retorno.AddMensagem(String.Format("Entre os registros selecionados para a duplicação, para tipos de controle de aprovação listados abaixo tem mais de um registro selecionado, devendo ser selecionado apenas um registro para o tipo desejado.", UsuarioLogado))
            End If

            Retorno.AddMensagem("")

            ' Only types counted more than once are reported, each with a fixed description for
            ' types 0 to 6. Any repeated type, including one outside that range, sets Sucesso to
            ' False. In the example above, only the line for type 1 is added.
            For Each obj In listaReturnList
                If obj.qtde > 1 Then
                    Select Case obj.tipoAprov
                        Case 0
                            Retorno.AddMensagem("0 - Aprovação de contrato de serviço/material.")
                        Case 1
                            Retorno.AddMensagem("1 - Aprovação de pedido de material.")
                        Case 2
                            Retorno.AddMensagem("2 - Aprovação de medição.")
                        Case 3
                            Retorno.AddMensagem("3 - Aprovação de simulação de compra.")
                        Case 4
                            Retorno.AddMensagem("4 - Aprovação de planejamento.")
                        Case 5
                            Retorno.AddMensagem("5 - Aprovação de confirmação de cotação.")
                        Case 6
                            Retorno.AddMensagem("6 - Aprovação de pedido extrapolado.")
                    End Select
                    Retorno.Sucesso = False
                End If
            Next

            Return Retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
