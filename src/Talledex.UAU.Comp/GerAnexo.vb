' Keeps the CampoAnexo_acv columns of linked tables in step with whether Comentario, Pendencia,
' ArquivoVinculado, Questionario or OcorrenciaVinculo records exist for a key constant. For a type
' and key, the class first loads that type's records. It then walks the AnexoChaveVinculo rows for
' the key, reads each target table's current value, and builds a statement that adds or removes
' the type's bit. The value is treated as a bit field: a bit is added only when (value And type)
' differs from type, by adding the type's number, and is removed by subtracting it. Statements
' either run at once through SqlClientEntity or are joined and returned as text for the caller.
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text

<ComClass()>
Partial Public Class GerAnexo
    Implements IDisposable

    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' COM clients create the class through this public parameterless constructor, which ComClass
    ''' needs; it only calls the base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#Region "Métodos"

#Region "Consultas"

    ''' <summary>
    ''' Loads the Comentario rows whose NumDoc_Com equals NumeroDocumento and returns the repository
    ''' holding them, which may contain no rows. Any load error propagates unchanged.
    ''' </summary>
    Public Function ConsultarComentarioPorNumeroDocumento(ByVal NumeroDocumento As String) As Repositorio.Comentario

        Dim repComentario As New Repositorio.Comentario

        Try
            repComentario.Where.NumDoc_Com.Operator = WhereParameter.Operand.Equal
            repComentario.Where.NumDoc_Com.Value = NumeroDocumento
            repComentario.Query.Load()

            Return repComentario
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same load as ConsultarComentarioPorNumeroDocumento but with the Like operand instead of
    ''' Equal, so NumeroDocumento is compared as a pattern and may match zero, one or many rows.
    ''' </summary>
    Public Function ConsultarComentarioComissoesSelecionadas(ByVal NumeroDocumento As String) As Repositorio.Comentario

        Dim repComentario As New Repositorio.Comentario

        Try
            repComentario.Where.NumDoc_Com.Operator = WhereParameter.Operand.Like
            repComentario.Where.NumDoc_Com.Value = NumeroDocumento
            repComentario.Query.Load()

            Return repComentario
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region
    ''' <summary>
    ''' Decides whether the tpAnexo bit should be added or removed for constanteChave, then hands
    ''' the update to MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo. With podeExecutar True the
    ''' statements run; with False the joined SQL is returned. DispId(1) pins this member's dispatch
    ''' ID for late-bound COM callers.
    ''' </summary>
    <DispId(1)>
    Public Function AtualizarVinculos(ByVal tpAnexo As TipoAnexo,
                                      ByVal constanteChave As String,
                                      Optional ByVal empresa As String = "",
                                      Optional ByVal podeExecutar As Boolean = True) As String

        ' An empty or null key gives nothing to look up, so no SQL is built or run.
        If (String.IsNullOrEmpty(constanteChave)) Then Return String.Empty

        Dim sqlDeAtualizacao As String = String.Empty

        Dim tipoAtualizacao As TipoAtualizacaoAnexo
        Dim rst As New UAUrecordset

        Try
            ' For TipoAnexo.Art, or any type the Select does not list, the lookup returns Nothing,
            ' and the method returns an empty string without touching any table.
            rst = ConsultarRegistrosDoTipoDeAnexo(tpAnexo, constanteChave, empresa)
            If rst Is Nothing Then Return sqlDeAtualizacao
            'If tipo anexo block not has any record related with anexoAddValue, then shoul remove AnexoAddValue from table Anexo
            If rst.EOF Then
                tipoAtualizacao = TipoAtualizacaoAnexo.Remove
            Else
                tipoAtualizacao = TipoAtualizacaoAnexo.Adiciona
            End If

            ' The same empresa flows into both the AnexoChaveVinculo lookup and the target-table
            ' queries.
            sqlDeAtualizacao = MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo(tpAnexo, constanteChave, empresa, tipoAtualizacao, podeExecutar)

        Catch ex As Exception
            ' Appends the method name to the message and keeps the original as InnerException. The
            ' helpers below do the same, so a failure deep in the chain carries each step's name.
            Throw New Exception(ex.Message & " - AtualizarVinculos", ex)
        Finally
            ' Only drops the local reference; the recordset is not closed here.
            If rst IsNot Nothing Then
                rst = Nothing
            End If

        End Try

        Return sqlDeAtualizacao

    End Function

#Region "QueryPendencia"
    ''' <summary>
    ''' Selects Pendencia rows whose NumDoc_pen text before the first space equals strConstante. In
    ''' SQL Server, substring(x,0,n) returns n-1 characters, so for 'ABC 123' CHARINDEX gives 4 and
    ''' the prefix is 'ABC'. A number with no space gives CHARINDEX 0 and an empty prefix, so it
    ''' matches only an empty constant. Single quotes are doubled before the value goes into the
    ''' literal.
    ''' </summary>
    Private Function ConsultarPendenciaPorConstante(ByVal strConstante As String) As Recordset
        Dim strsql As String
        Dim rstPendencia As New Recordset
        Try
            strsql = ""
            strsql = "SELECT NumDoc_pen, Empresa_pen FROM pendencia "
            strsql = strsql & "WHERE substring(numdoc_pen,0,CHARINDEX(' ', numdoc_pen))= '" & Replace(strConstante, "'", "''") & "'"
            Dim _dao As New SqlClientEntity
            rstPendencia = _dao.LoadSqlRecordset(strsql)
            Return rstPendencia
        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarPendenciaPorConstante", ex)
        End Try
    End Function
#End Region

#Region "QueryComentario"
    ''' <summary>
    ''' Same prefix match as ConsultarPendenciaPorConstante, applied to NumDoc_Com of Comentario,
    ''' returning the number and company columns.
    ''' </summary>
    Private Function ConsultarComentarioPorConstante(ByVal strConstante As String) As Recordset
        Dim strsql As String
        Dim rstComentario As New Recordset
        Try
            strsql = ""
            strsql = "SELECT NumDoc_Com, Empresa_Com FROM Comentario "
            strsql = strsql & "WHERE substring(NumDoc_Com,0,CHARINDEX(' ', NumDoc_Com))= '" & Replace(strConstante, "'", "''") & "'"
            Dim _dao As New SqlClientEntity
            rstComentario = _dao.LoadSqlRecordset(strsql)
            Return rstComentario
        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarComentarioPorConstante", ex)
        End Try
    End Function
#End Region

#Region "QueryArquivoVinculado"
    ''' <summary>
    ''' Same prefix match, applied to Identificador_arq of ArquivoVinculado.
    ''' </summary>
    Private Function ConsultarArquivoPorConstante(ByVal strConstante As String) As Recordset
        Dim strsql As String
        Dim rstArquivo As New Recordset
        Try
            strsql = ""
            strsql = "SELECT Identificador_arq, Empresa_arq FROM ArquivoVinculado "
            strsql = strsql & "WHERE substring(Identificador_arq,0,CHARINDEX(' ', Identificador_arq))= '" & Replace(strConstante, "'", "''") & "'"
            Dim _dao As New SqlClientEntity
            rstArquivo = _dao.LoadSqlRecordset(strsql)
            Return rstArquivo
        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarArquivoPorConstante", ex)
        End Try
    End Function
#End Region

#Region "QueryOcorrenciaVinculo"
    ''' <summary>
    ''' Same prefix match, applied to NumDoc_ocv of OcorrenciaVinculo.
    ''' </summary>
    Private Function ConsultarOcorrenciaPorConstante(ByVal strConstante As String) As Recordset
        Dim strsql As String
        Dim rstOcorrencia As New Recordset
        Try
            strsql = ""
            strsql = "SELECT NumDoc_ocv, Empresa_ocv FROM OcorrenciaVinculo "
            strsql = strsql & "WHERE substring(NumDoc_ocv,0,CHARINDEX(' ', NumDoc_ocv))= '" & Replace(strConstante, "'", "''") & "'"
            Dim _dao As New SqlClientEntity
            rstOcorrencia = _dao.LoadSqlRecordset(strsql)
            Return rstOcorrencia
        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarOcorrenciaPorConstante", ex)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Refreshes the bits for Pendencia, Comentario, OcorrenciaVinculo and ArquivoVinculado, in
    ''' that order, each with execution switched on. Each lookup uses constanteChave and empresa,
    ''' and only the first row returned is passed on, with its own number and company as the key.
    ''' Questionario is not part of this sequence. A failure in one step stops the later ones, and
    ''' the updates already run are not undone here.
    ''' </summary>
    Public Sub AtualizarTodosVinculosAnexoPorConstanteChave(constanteChave As String, empresa As String)
        Try
            'Update all Pendencia Block where Pendencia.NumDoc_pen like constanteChave
            Dim repPendencia As New Pendencia
            repPendencia = ConsultarPendenciaPorNumDoc(constanteChave, empresa)
            ' Appending "" turns a null field into an empty string, and an empty number makes
            ' AtualizarVinculos return at once.
            If Not repPendencia.DefaultView.EOF Then
                AtualizarVinculos(TipoAnexo.Pendencia, repPendencia.DefaultView.Fields("NumDoc_pen").Value & "",
                                repPendencia.DefaultView.Fields("Empresa_pen").Value & "", True)
            End If

            'Update all Comentario Block where Comentario.NumDoc_com like constanteChave
            Dim repComentario As New Comentario
            repComentario = ConsultarComentarioPorNumDoc(constanteChave, empresa, -1)
            If Not repComentario.DefaultView.EOF Then
                AtualizarVinculos(TipoAnexo.Comentario, repComentario.DefaultView.Fields("NumDoc_Com").Value & "",
                                repComentario.DefaultView.Fields("Empresa_Com").Value & "", True)
            End If

            'Update all OcorrenciaVinculo where OcorrenciaVinculo.NumDoc_ocv like constanteChave
            Dim repOcorrencia As New OcorrenciaVinculo
            repOcorrencia = ConsultarOcorrenciaPorNumDoc(constanteChave, empresa, EnumStatusOcorrenciaVinculo.Ambos)
            If Not repOcorrencia.DefaultView.EOF Then
                AtualizarVinculos(TipoAnexo.Ocorrencia, repOcorrencia.DefaultView.Fields("NumDoc_ocv").Value & "",
                                repOcorrencia.DefaultView.Fields("Empresa_ocv").Value & "", True)
            End If

            Dim repArquivo As New ArquivoVinculado
            repArquivo = ConsultarArquivoPorIdentificador(constanteChave, empresa)
            If Not repArquivo.DefaultView.EOF Then
                AtualizarVinculos(TipoAnexo.Arquivos, repArquivo.DefaultView.Fields("Identificador_arq").Value & "",
                                repArquivo.DefaultView.Fields("Empresa_arq").Value & "", True)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Does in one method what AtualizarVinculos and MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo
    ''' do together, and also covers Questionario. If the type has records for the key, the bit is
    ''' added; if it has none, the bit is removed. Unlike that path, AnexoChaveVinculo is read with
    ''' an empty company, and the key value is trimmed for REGISTRONAOCONFORMIDADE. Returns the
    ''' unexecuted statements joined by ';' without the last one, or an empty string.
    ''' </summary>
    Public Function AtualizarVinculosQuestionario(ByVal EnumTipoAnexo As GerAnexo.TipoAnexo, ByVal strConstChave As String, ByVal strEmpresa As String, ByVal blnPodeExecutar As Boolean) As String

        ' In VB a Nothing string compares equal to "", so a null key also returns empty here.
        If (strConstChave = "") Then
            AtualizarVinculosQuestionario = ""
        Else
            ' For Art the Select loads nothing, so rstTipo stays this new Recordset.
            Dim rstTipo As New UAUADODB.Recordset
            Dim rst As UAUADODB.Recordset
            Dim repAnexoChaveVinculo As New AnexoChaveVinculo
            Dim strValorChave As String
            Dim sbSQL As New StringBuilder
            Try

                Select Case EnumTipoAnexo
                    Case GerAnexo.TipoAnexo.Comentario
                        Dim repComentario As New Comentario
                        repComentario = ConsultarComentarioPorNumDoc(strConstChave, strEmpresa, -1)
                        rstTipo = repComentario.DefaultView
                    Case GerAnexo.TipoAnexo.Pendencia

                        Dim repPendencia As New Pendencia
                        repPendencia = ConsultarPendenciaPorNumDoc(strConstChave, strEmpresa)
                        rstTipo = repPendencia.DefaultView
                    Case GerAnexo.TipoAnexo.Arquivos
                        Dim repArquivoVinculado As New ArquivoVinculado
                        repArquivoVinculado = ConsultarArquivoPorIdentificador(strConstChave, strEmpresa)
                        rstTipo = repArquivoVinculado.DefaultView
                    Case GerAnexo.TipoAnexo.Questionario
                        Dim repQuestionario As New Questionario
                        Dim geQuestionario As New GerQuestionario
                        repQuestionario = geQuestionario.ConsultarQuestionarioPorIdentificador(strConstChave, strEmpresa)
                        rstTipo = repQuestionario.DefaultView
                    Case GerAnexo.TipoAnexo.Ocorrencia
                        Dim repOcorrenciaVinculo As New OcorrenciaVinculo
                        repOcorrenciaVinculo = ConsultarOcorrenciaPorNumDoc(strConstChave, strEmpresa, GerAnexo.EnumStatusOcorrenciaVinculo.Ambos)
                        rstTipo = repOcorrenciaVinculo.DefaultView
                    Case GerAnexo.TipoAnexo.Art
                        'Implementação do pedido 87491
                End Select

                ' The empty second argument differs from
                ' MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo, which passes the company to
                ' ConsultarAnexoChaveVinculo.
                repAnexoChaveVinculo = ConsultarAnexoChaveVinculo(strConstChave, "")
                strValorChave = RetornarConstanteValor(strConstChave, TipoValor.ValorChave, False)

                Dim blnLerAnexo As Boolean
                Dim byValAnexo As Integer = 0
                ' The loop runs once per AnexoChaveVinculo row and advances with MoveNext until it
                ' returns False; with no rows, no SQL is built.
                blnLerAnexo = (repAnexoChaveVinculo.RowCount > 0)
                If RetornarConstanteValor(strConstChave, TipoValor.ConstNormal, False).ToUpper() = "REGISTRONAOCONFORMIDADE" AndAlso strValorChave.LastIndexOf("-") >= 0 Then
                    ' For this constant, the key value loses its last hyphen and everything
                    ' after it; "A-B-C" becomes "A-B". A value with no hyphen is kept whole.
                    strValorChave = strValorChave.Substring(0, strValorChave.LastIndexOf("-"))
                End If
                While blnLerAnexo
                    rst = New UAUADODB.Recordset
                    ' Looks up the target row for this AnexoChaveVinculo entry, using the possibly
                    ' trimmed key value and the company.
                    rst = ConsultarAnexoTabela(repAnexoChaveVinculo.CampoAnexo_acv,
                                                repAnexoChaveVinculo.Tabela_acv,
                                                repAnexoChaveVinculo.Chave_acv,
                                                strValorChave,
                                                repAnexoChaveVinculo.CampoEmpresa_acv,
                                                strEmpresa)

                    ' With no target row for this table there is nothing to update, and the next
                    ' entry is read.
                    If Not rst.EOF Then
                        ' Records in rstTipo mean the type is still linked to the key, so its bit
                        ' must be set. An empty rstTipo leads to the removal branch.
                        If Not rstTipo.EOF Then
                            ' byValAnexo is reset for each table, so a null or zero field leaves
                            ' it at 0 and the bit test below reads it as unset.
                            byValAnexo = 0
                            ' Val of the field text turns null or non-numeric values into 0, so
                            ' CInt only sees a field holding a nonzero number.
                            If Val(rst.Fields(repAnexoChaveVinculo.CampoAnexo_acv).Value & "") <> 0 Then
                                byValAnexo = CInt(rst.Fields(repAnexoChaveVinculo.CampoAnexo_acv).Value)

                            End If

                            ' Adds the bit only when it is not already set. With a type value of 4
                            ' and a field of 3, 3 And 4 is 0, so the statement sets the field to 3
                            ' + 4 = 7. With a field of 7 the test fails and nothing is written, so
                            ' repeated calls never add twice.
                            If (byValAnexo And EnumTipoAnexo) <> EnumTipoAnexo Then

                                sbSQL.Append("Update " & repAnexoChaveVinculo.Tabela_acv & " ")
                                ' Coalesce makes a null column count as 0 in the database,
                                ' matching the 0 used in the test above.
                                sbSQL.Append("Set " & repAnexoChaveVinculo.CampoAnexo_acv & " = Coalesce(" & repAnexoChaveVinculo.CampoAnexo_acv & ",0) + " & CInt(EnumTipoAnexo) & " ")
                                ' The key column expression comes from MontarWhereVinculos; the
                                ' key value and company have their single quotes doubled.
                                sbSQL.Append("where " & MontarWhereVinculos(repAnexoChaveVinculo.Chave_acv) & " = '" & Replace(strValorChave, "'", "''") & "'")

                                ' Tables with no company column are matched on the key alone.
                                If repAnexoChaveVinculo.CampoEmpresa_acv <> "" Then
                                    sbSQL.Append(" and " & repAnexoChaveVinculo.CampoEmpresa_acv & " = '" & Replace(strEmpresa, "'", "''") & "';")
                                Else
                                    sbSQL.Append(";")
                                End If

                                ' When executing, each statement runs on its own and the builder
                                ' is cleared, so the returned text stays empty. Otherwise
                                ' statements pile up, each ending with ';'.
                                If blnPodeExecutar Then
                                    Using _dao As New SqlClientEntity
                                        _dao.ExecuteSql(sbSQL.ToString)
                                    End Using
                                    sbSQL.Remove(0, sbSQL.Length)
                                End If
                            End If
                        Else
                            ' Null or non-numeric field text becomes 0 through Val before the
                            ' Short conversion.
                            Dim byValor As Short = CShort(Val(rst.Fields(repAnexoChaveVinculo.CampoAnexo_acv).Value & ""))
                            ' The subtraction is built only when ValidaAnexo returns True for
                            ' byValor and the type; otherwise the field is left as it is.
                            If ValidaAnexo(byValor, EnumTipoAnexo) Then

                                sbSQL.Append("Update " & repAnexoChaveVinculo.Tabela_acv & " ")
                                ' With a type value of 4 and a field of 7, the statement sets the
                                ' field to 7 - 4 = 3.
                                sbSQL.Append("Set " & repAnexoChaveVinculo.CampoAnexo_acv & " = " & repAnexoChaveVinculo.CampoAnexo_acv & " - " & CInt(EnumTipoAnexo) & " ")
                                sbSQL.Append("where " & MontarWhereVinculos(repAnexoChaveVinculo.Chave_acv) & " = '" & Replace(strValorChave, "'", "''") & "'")

                                If repAnexoChaveVinculo.CampoEmpresa_acv <> "" Then
                                    sbSQL.Append(" and " & repAnexoChaveVinculo.CampoEmpresa_acv & " = '" & Replace(strEmpresa, "'", "''") & "';")
                                Else
                                    sbSQL.Append(";")
                                End If

                                If blnPodeExecutar Then
                                    Using _dao As New SqlClientEntity
                                        _dao.ExecuteSql(sbSQL.ToString)
                                    End Using
                                    sbSQL.Remove(0, sbSQL.Length)
                                End If
                            End If
                        End If


                    End If
                    blnLerAnexo = repAnexoChaveVinculo.MoveNext
                End While
                ' When statements were kept, the last character is the final ';', and it is cut so
                ' the text ends without a separator: "A;B;" becomes "A;B".
                Dim strsql = sbSQL.ToString
                If strsql <> "" Then
                    strsql = strsql.Substring(0, strsql.Length - 1)
                End If
                Return strsql
            Catch ex As Exception
                Throw ex
            End Try
        End If
    End Function

    ''' <summary>
    ''' Loads the tpAnexo records for constanteChave and empresa and returns the repository's
    ''' DefaultView; callers read its EOF to choose add or remove. Art and unlisted types leave the
    ''' result Nothing.
    ''' </summary>
    Private Function ConsultarRegistrosDoTipoDeAnexo(ByVal tpAnexo As TipoAnexo, ByVal constanteChave As String, ByVal empresa As String) As UAUrecordset

        Dim bd As UAUrecordset
        Try
            bd = Nothing

            Select Case tpAnexo

                Case TipoAnexo.Comentario
                    Dim repComentario As New Comentario
                    repComentario = ConsultarComentarioPorNumDoc(constanteChave, empresa, -1)
                    bd = repComentario.DefaultView
                Case TipoAnexo.Pendencia
                    Dim repPendencia As New Pendencia
                    repPendencia = ConsultarPendenciaPorNumDoc(constanteChave, empresa)
                    bd = repPendencia.DefaultView
                Case TipoAnexo.Arquivos
                    Dim repArquivoVinculado As New ArquivoVinculado
                    repArquivoVinculado = ConsultarArquivoPorIdentificador(constanteChave, empresa)
                    bd = repArquivoVinculado.DefaultView
                Case TipoAnexo.Questionario
                    Dim repQuestionario As New Questionario
                    Dim geQuestionario As New GerQuestionario
                    repQuestionario = geQuestionario.ConsultarQuestionarioPorIdentificador(constanteChave, empresa)
                    bd = repQuestionario.DefaultView
                Case TipoAnexo.Ocorrencia
                    Dim repOcorrenciaVinculo As New OcorrenciaVinculo
                    repOcorrenciaVinculo = ConsultarOcorrenciaPorNumDoc(constanteChave, empresa, GerAnexo.EnumStatusOcorrenciaVinculo.Ambos)
                    bd = repOcorrenciaVinculo.DefaultView
                Case TipoAnexo.Art
                    'Implementação do pedido 87491
            End Select
        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarRegistrosDoTipoAnexo", ex)
        End Try

        Return bd

    End Function

    ''' <summary>
    ''' Walks every AnexoChaveVinculo row for constanteChave and empresa and reads the current
    ''' CampoAnexo_acv value of the matching target row. It then asks the add or remove generator,
    ''' chosen by tpAtualizacaoAnx, for a statement. Each statement runs at once when
    ''' podeExecutarSql is True and is otherwise joined into the returned text.
    ''' </summary>
    Public Function MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo(ByVal tpAnexo As TipoAnexo, ByVal constanteChave As String, ByVal empresa As String, ByVal tpAtualizacaoAnx As TipoAtualizacaoAnexo, ByVal podeExecutarSql As Boolean) As String

        Dim sbAnx As New StringBuilder
        Dim sqlDeAtualizacaoAnexo As String = String.Empty
        Dim repAnexoChaveVinculo As New AnexoChaveVinculo
        Dim rstAnexoTabela As Recordset
        Dim strValorChave As String = String.Empty
        Dim byValorCampoAnexo As Byte = 0
        Dim blnLerRegistroChaves As Boolean = False
        Try

            ' Starts the result empty, so every path that collects nothing returns an empty
            ' string, execution mode included.
            MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo = String.Empty
            repAnexoChaveVinculo = ConsultarAnexoChaveVinculo(constanteChave, empresa)
            blnLerRegistroChaves = (repAnexoChaveVinculo.RowCount > 0)

            strValorChave = RetornarConstanteValor(constanteChave, TipoValor.ValorChave, False)
            While blnLerRegistroChaves
                ' Cleared for each entry, so a table with no target row does not reuse the
                ' previous table's statement.
                sqlDeAtualizacaoAnexo = String.Empty
                rstAnexoTabela = ConsultarAnexoTabela(repAnexoChaveVinculo.CampoAnexo_acv, repAnexoChaveVinculo.Tabela_acv, repAnexoChaveVinculo.Chave_acv, strValorChave, repAnexoChaveVinculo.CampoEmpresa_acv, empresa)
                If Not rstAnexoTabela.EOF Then
                    ' TryParse sets byValorCampoAnexo to 0 when the text is null, empty,
                    ' non-numeric or outside 0 to 255, so such values count as no bits set.
                    Byte.TryParse(String.Concat(rstAnexoTabela.Fields(repAnexoChaveVinculo.CampoAnexo_acv).Value, ""), byValorCampoAnexo)
                    Select Case tpAtualizacaoAnx
                        Case TipoAtualizacaoAnexo.Adiciona
                            sqlDeAtualizacaoAnexo = GerarSqlParaAdicionarVinculoDeAnexo(repAnexoChaveVinculo, byValorCampoAnexo, tpAnexo, strValorChave, empresa)
                        Case TipoAtualizacaoAnexo.Remove
                            sqlDeAtualizacaoAnexo = GerarSqlParaRemoverVinculoDeAnexo(repAnexoChaveVinculo, byValorCampoAnexo, tpAnexo, strValorChave, empresa)
                    End Select
                End If

                ' The generators return Nothing when no change is needed for the bit, and those
                ' entries are skipped.
                If Not String.IsNullOrEmpty(sqlDeAtualizacaoAnexo) Then
                    If podeExecutarSql Then
                        Using sqlDao As New SqlClientEntity
                            sqlDao.ExecuteSql(sqlDeAtualizacaoAnexo)
                        End Using

                    Else
                        sbAnx.Append(sqlDeAtualizacaoAnexo)
                    End If
                End If

                blnLerRegistroChaves = repAnexoChaveVinculo.MoveNext
            End While

            ' Only the last character of the joined text is dropped, which is the trailing
            ' separator when the generated statements end with one, like the ';' in
            ' AtualizarVinculosQuestionario.
            If sbAnx.ToString.Trim.Length > 0 Then
                MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo = sbAnx.ToString.Substring(0, sbAnx.ToString.Length - 1)
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message & " - MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo", ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the add statement only when the tpAnexo bit is missing from valorCampoAnexo. With a
    ''' field of 5 and a type value of 4, 5 And 4 is 4, so the result stays Nothing and no update is
    ''' made.
    ''' </summary>
    Private Function GerarSqlParaAdicionarVinculoDeAnexo(ByVal anxChaveVinc As AnexoChaveVinculo,
                                                         ByVal valorCampoAnexo As Byte,
                                                         ByVal tpAnexo As TipoAnexo,
                                                         ByVal chave As String,
                                                         ByVal empresa As String) As String
        Try
            GerarSqlParaAdicionarVinculoDeAnexo = Nothing
            If (valorCampoAnexo And tpAnexo) <> tpAnexo Then
                GerarSqlParaAdicionarVinculoDeAnexo = GerarSqlParaAtualizarCampoAnexo(TipoAtualizacaoAnexo.Adiciona, anxChaveVinc, tpAnexo, chave, empresa)
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & " - GerarSqlParaAdicionarVinculoDeAnexo", ex)
        End Try
    End Function


    ''' <summary>
    ''' Returns the remove statement only when ValidaAnexo accepts valorCampoAnexo for tpAnexo;
    ''' otherwise it returns Nothing, which the caller skips.
    ''' </summary>
    Private Function GerarSqlParaRemoverVinculoDeAnexo(ByVal anxChaveVinc As AnexoChaveVinculo,
                                                    ByVal valorCampoAnexo As Byte,
                                                    ByVal tpAnexo As TipoAnexo,
                                                    ByVal chave As String,
                                                    ByVal empresa As String) As String
        Try
            GerarSqlParaRemoverVinculoDeAnexo = Nothing
            If ValidaAnexo(valorCampoAnexo, tpAnexo) Then
                GerarSqlParaRemoverVinculoDeAnexo = GerarSqlParaAtualizarCampoAnexo(TipoAtualizacaoAnexo.Remove, anxChaveVinc, tpAnexo, chave, empresa)
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & " - GerarSqlParaRemoverVinculoDeAnexo", ex)
        End Try
    End Function

#End Region


End Class
