' Looks up the records tied to attachments: comment, pending-item, linked-file, occurrence and
' link-key records. Most public methods set filters on an entity's Where, call Query.Load and
' return the loaded entity for the caller to read. ConsultarAnexoTabela instead builds raw SQL and
' returns a Recordset. In most methods a company string filters only when Val of it is nonzero, so
' "" or "0" searches every company. Most catch blocks rethrow with the method name appended to the
' message and keep the original as inner exception. The two restriction methods join
' OcorrenciaVinculo to Ocorrencia, OcorrenciaRestVinc and OcorrenciaRestricao to find links whose
' occurrence carries a given restriction.
Imports System.Text

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClientEntity
Imports UAUADODB

Partial Public Class GerAnexo : Implements IDisposable

#Region "Métodos Privados Gerais"

    ''' <summary>
    ''' Builds "Select &lt;strCampoAnexo&gt; from &lt;strTabela&gt; WITH(nolock) where
    ''' &lt;MontarWhereVinculos(strConstChave)&gt; = '&lt;strValues&gt;'", plus a company clause
    ''' when one is given. Only the two values are quoted, with single quotes doubled, so "O'Neil"
    ''' becomes 'O''Neil'. Column and table names are inserted as given, so callers must pass
    ''' identifiers.
    ''' </summary>
    Private Function ConsultarAnexoTabela(strCampoAnexo As String, strTabela As String, strConstChave As String, strValues As String, strCampoEmpresa As String, strEmpresa As String) As Recordset

        Try

            Dim sSQL As String = ""
            'Select Cod_mat from Material WHERE Num_ord ='324453'
            sSQL = "Select " & strCampoAnexo & " "
            ' WITH(nolock) is a SQL Server hint that reads without shared locks, so the query can
            ' see rows from transactions that have not committed yet.
            sSQL = sSQL & "from " & strTabela & " WITH(nolock) "
            sSQL = sSQL & "where " & MontarWhereVinculos(strConstChave) & " = '" & Replace(strValues, "'", "''") & "'"

            ' The company clause is added only when both the column name and the value are
            ' non-empty, so passing just one of them leaves the query unfiltered by company.
            If strCampoEmpresa <> "" And strEmpresa <> "" Then
                sSQL = sSQL & " and " & strCampoEmpresa & " = '" & Replace(strEmpresa, "'", "''") & "'"
            End If

            Dim oDB As New SqlClientEntity

            Dim odRs As New Recordset
            odRs = oDB.LoadSqlRecordset(sSQL)

            Return odRs
        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarAnexoTabela", ex)
        End Try
    End Function


#End Region

#Region "Métodos Públicos Gerais"

    ''' <summary>
    ''' Picks the Constante_acv value to filter on from the shape of strConstChave. Because the
    ''' parameter is ByRef, a quotation key is written back to the caller's variable with the
    ''' company inserted.
    ''' </summary>
    Public Function ConsultarAnexoChaveVinculo(ByRef strConstChave As String, Optional empresa As String = "") As AnexoChaveVinculo

        Dim blnCodigo As Boolean = True

        Try

            Dim objAnexoChaveVinculo As New AnexoChaveVinculo()
            Dim strTipoAnexoOrigem As String = ""
            Dim strValorOrigem As String = ""

            ' blnCodigo is always True, so this comparison is just the StartsWith result. The
            ' prefix check is case-sensitive as written.
            If strConstChave.StartsWith("COTACAO-") = blnCodigo Then
                objAnexoChaveVinculo.Where.Constante_acv.Value = "COTACAO"
                strConstChave = AjustarChaveCotacao(strConstChave, empresa)

            Else
                strTipoAnexoOrigem = RetornarConstanteValor(strConstChave, TipoValor.ConstNormal, False)

                ' For CODGER and CADASTRO keys the filter uses the numeric part returned by
                ' RetornarConstanteValor. Any other key type is filtered by the type itself.
                If strTipoAnexoOrigem = "CODGER" OrElse strTipoAnexoOrigem = "CADASTRO" Then
                    strValorOrigem = RetornarConstanteValor(strConstChave, TipoValor.ConstNumero, False)
                    objAnexoChaveVinculo.Where.Constante_acv.Value = strValorOrigem
                Else
                    objAnexoChaveVinculo.Where.Constante_acv.Value = strTipoAnexoOrigem
                End If

            End If

            ' Load fills objAnexoChaveVinculo. With no match the returned object simply holds no
            ' rows.
            objAnexoChaveVinculo.Query.Load()
            Return objAnexoChaveVinculo

        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarAnexoChaveVinculo", ex)
        End Try

    End Function
    ''' <summary>
    ''' Inserts the company after the quotation number. For example, "COTACAO-123 5-7" with empresa
    ''' "9" becomes "123 5-7", splits into ["123 5","7"], takes "123", and returns "COTACAO-123
    ''' 9-7". The key must have a second hyphen-separated part, or chaveSplit(1) fails. Any parts
    ''' after the second hyphen are dropped.
    ''' </summary>
    Public Function AjustarChaveCotacao(chave As String, empresa As String) As String

        Dim chaveSplit = chave.Replace("COTACAO-", "").Split("-")
        Dim numCotacao = chaveSplit(0).Split(" ")(0)

        Return $"COTACAO-{numCotacao} {empresa}-{chaveSplit(1)}"

    End Function

    ''' <summary>
    ''' Consulta os comentários por número de documento, empresa e tipo de comentário caso seja informado.
    ''' </summary>
    ''' <param name="strConstChave"></param>
    ''' <param name="strEmpresa">EMPRESA_COM</param>
    ''' <param name="intTipoCom">TIPO_COM</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarComentarioPorNumDoc(strConstChave As String, Optional strEmpresa As String = "", Optional intTipoCom As Integer = -1) As Comentario

        Try

            ' Matches NumDoc_Com exactly and keeps only rows whose Excluido_Com is 0.
            Dim objComentario As New Comentario

            objComentario.Where.NumDoc_Com.Value = strConstChave
            objComentario.Where.Excluido_Com.Value = 0

            ' Val reads leading digits, so "" or "abc" gives 0 and no company filter. "12x" gives
            ' 12, and the filter is then applied with the raw string.
            If Val(strEmpresa) <> 0 Then objComentario.Where.Empresa_Com.Value = strEmpresa
            ' -1 is the sentinel for "any comment type".
            If intTipoCom <> -1 Then objComentario.Where.Tipo_Com.Value = intTipoCom

            objComentario.Query.Load()
            Return objComentario

        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarComentarioPorNumDoc", ex)
        End Try

    End Function

    Public Function ConsultarComentarioSomenteNumDocEmpresa(strConstChave As String, Optional strEmpresa As String = "", Optional intTipoCom As Integer = -1) As Comentario

        Try

            Dim objComentario As New Comentario

            ' Appending "%" with the LIKE operator makes this a prefix match: "NF-10" also matches
            ' "NF-100". Any % or _ inside strConstChave also acts as a wildcard.
            objComentario.Where.NumDoc_Com.Value = strConstChave + "%"
            objComentario.Where.NumDoc_Com.Operator = WhereParameter.Operand.Like
            objComentario.Where.Excluido_Com.Value = 0

            If Val(strEmpresa) <> 0 Then objComentario.Where.Empresa_Com.Value = strEmpresa
            If intTipoCom <> -1 Then objComentario.Where.Tipo_Com.Value = intTipoCom

            objComentario.Query.Load()
            Return objComentario

        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarComentarioSomenteNumDocEmpresa", ex)
        End Try

    End Function


    ''' <summary>
    ''' Consulta as pendências por Número de documento e empresa caso seja informado.
    ''' </summary>
    ''' <param name="strConstChave"></param>
    ''' <param name="strEmpresa">EMPRESA_COM</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarPendenciaPorNumDoc(strConstChave As String, Optional strEmpresa As String = "") As Pendencia

        Try

            Dim objPendencia As New Pendencia

            ' Unlike the comment lookups, no deleted-flag filter is applied here, so every
            ' matching pending item is returned.
            objPendencia.Where.NumDoc_pen.Value = strConstChave

            If Val(strEmpresa) <> 0 Then objPendencia.Where.Empresa_pen.Value = strEmpresa

            objPendencia.Query.Load()
            Return objPendencia

        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarPendenciaPorNumDoc", ex)
        End Try

    End Function


    Public Function ConsultarArquivoPorIdentificador(strConstChave As String, Optional strEmpresa As String = "") As ArquivoVinculado

        Try

            Dim objArquivoVinculado As New ArquivoVinculado
            objArquivoVinculado.Where.Identificador_arq.Value = strConstChave

            ' Same Val rule: an empty or non-numeric company returns files from every company.
            If Val(strEmpresa) <> 0 Then objArquivoVinculado.Where.Empresa_arq.Value = strEmpresa

            objArquivoVinculado.Query.Load()
            Return objArquivoVinculado

        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarArquivoPorIdentificador", ex)
        End Try

    End Function

    ''' <summary>
    ''' The company filter is always applied, including for 0, because it takes an Integer with no
    ''' "no filter" case.
    ''' </summary>
    Public Function ConsultaArquivoPorCaminho(intEmpresa As Integer, strCaminho As String) As ArquivoVinculado
        Try
            Dim objArquivoVinculado As New ArquivoVinculado
            objArquivoVinculado.Where.Empresa_arq.Value = intEmpresa
            objArquivoVinculado.Where.Caminho_arq.Value = strCaminho

            objArquivoVinculado.Query.Load()
            Return objArquivoVinculado

        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarArquivoPorIdentificador", ex)
        End Try
    End Function
    Public Function ConsultarArquivoPorIdentificadorOrigem(strConstChave As String, origem As Integer, Optional strEmpresa As String = "") As ArquivoVinculado

        Try

            Dim objArquivoVinculado As New ArquivoVinculado

            objArquivoVinculado.Where.Identificador_arq.Value = strConstChave
            ' Adds an exact match on Origem_arq to the identifier lookup.
            objArquivoVinculado.Where.Origem_arq.Value = origem

            If Val(strEmpresa) <> 0 Then objArquivoVinculado.Where.Empresa_arq.Value = strEmpresa

            objArquivoVinculado.Query.Load()
            Return objArquivoVinculado

        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarArquivoPorIdentificadorOrigem", ex)
        End Try

    End Function

    ''' <summary>
    ''' Checks across all companies. It returns True as soon as the load yields at least one row.
    ''' </summary>
    Public Function codigoIdentificadorExiste(strConstChave As String) As Boolean

        Try
            Dim objArquivoVinculado As New ArquivoVinculado
            objArquivoVinculado.Where.Identificador_arq.Value = strConstChave

            objArquivoVinculado.Query.Load()

            If objArquivoVinculado.DefaultView.RecordCount > 0 Then Return True
            Return False

        Catch ex As Exception
            Throw New Exception(ex.Message & " - codIdentificadorExiste", ex)
        End Try

    End Function

    Public Function ConsultarOcorrencia(status As EnumStatusAtivoInativoFiltro) As Ocorrencia

        Try

            Dim objOcorrencia As New Ocorrencia

            ' Ambos means no AtInat_oco filter. Any other value is stored as the enum's underlying
            ' number.
            If status <> EnumStatusAtivoInativoFiltro.Ambos Then
                objOcorrencia.Where.AtInat_oco.Value = status
            End If

            objOcorrencia.Query.Load()
            Return objOcorrencia

        Catch ex As Exception
            ' Rethrows unchanged, so the message does not get the method-name suffix that the
            ' other lookups add.
            Throw
        End Try

    End Function

    Public Function ConsultarOcorrenciaPorNumDoc(strConstChave As String, Optional strEmpresa As String = "", Optional status As EnumStatusOcorrenciaVinculo = EnumStatusOcorrenciaVinculo.Ambos) As OcorrenciaVinculo

        Try

            Dim objOcorrenciaVinculo As New OcorrenciaVinculo
            objOcorrenciaVinculo.Where.NumDoc_ocv.Value = strConstChave

            If Val(strEmpresa) <> 0 Then objOcorrenciaVinculo.Where.Empresa_ocv.Value = strEmpresa
            ' Ambos leaves Status_ocv unfiltered.
            If status <> EnumStatusOcorrenciaVinculo.Ambos Then
                objOcorrenciaVinculo.Where.Status_ocv.Value = status
            End If

            objOcorrenciaVinculo.Query.Load()
            Return objOcorrenciaVinculo

        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarOcorrenciaPorNumDoc", ex)
        End Try

    End Function

    Public Function ConsultarOcorrenciaVinculoPorRestricao(EnumOcoRestricao As EnumOcorrenciaRestricao, strChave As String, Optional shEmpresa As Int16 = 0) As OcorrenciaVinculo
        Dim ovinc As New OcorrenciaVinculo()
        Try

            ' Joins Ocorrencia on NumOco_ocv = Num_oco and returns its number and description with
            ' each link.
            ovinc.Joins.Add("Ocorrencia", DAL.JoinParameter.enumJoinType.Inner)
            ovinc.Joins("Ocorrencia").NumOco_ocv.JoinColumn = "Num_oco"
            ovinc.Joins("Ocorrencia").AddResultColumn("Num_oco")
            ovinc.Joins("Ocorrencia").AddResultColumn("Descr_oco")

            ovinc.Joins.Add("OcorrenciaRestVinc", DAL.JoinParameter.enumJoinType.Inner)
            ' Chains OcorrenciaRestVinc on Ocorrencia.Num_oco = NumOco_orv. That table connects an
            ' occurrence to its restrictions.
            ovinc.Joins("OcorrenciaRestVinc").AddJoinCondition(ovinc.Joins("Ocorrencia"), Ocorrencia.Parameters.Num_oco, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumOco_orv"
            Dim ocorrPend As New OcorrenciaRestricao

            ovinc.Joins.Add("OcorrenciaRestricao", DAL.JoinParameter.enumJoinType.Inner)
            Dim resultJoin As DAL.JoinCondition = ovinc.Joins("OcorrenciaRestricao").AddJoinCondition(ovinc.Joins("OcorrenciaRestVinc"), OcorrenciaRestVinc.Parameters.NumOcr_orv, DAL.WhereParameter.Operand.Equal)
            ovinc.Joins("OcorrenciaRestricao").AddResultColumn("Num_ocr")
            ovinc.Joins("OcorrenciaRestricao").AddResultColumn("Descr_ocr")
            resultJoin.JoinColumn = "Num_ocr"

            ovinc.Where.NumDoc_ocv.Value = strChave
            ' LIKE without an added "%" matches only as broadly as the wildcards the caller puts
            ' in strChave.
            ovinc.Where.NumDoc_ocv.Operator = WhereParameter.Operand.Like
            ' ovinc's Where has only its own columns, so the restriction filter is built on a
            ' separate OcorrenciaRestricao object and its parameter is added to ovinc's query.
            ocorrPend.Where.Num_ocr.Value = EnumOcoRestricao
            ovinc.Query.AddWhereParemeter(ocorrPend.Where.Num_ocr)
            ' Only links in the Aberta status are returned.
            ovinc.Where.Status_ocv.Value = EnumStatusOcorrenciaVinculo.Aberta

            ' A company of 0 disables the company filter, giving results from every company.
            If shEmpresa = 0 Then
                ovinc.Where.Empresa_ocv.Operator = WhereParameter.Operand.NoFilter
            Else
                ovinc.Where.Empresa_ocv.Value = shEmpresa
            End If
            ovinc.Query.Load()
            Return ovinc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when no link matching strChave has the given restriction and is not Concluida.
    ''' Otherwise it returns False and fills strMensagem. strMensagem is left untouched on True.
    ''' There is no catch block, so errors reach the caller without the method-name suffix.
    ''' </summary>
    Public Function ValidarRestOcorrenciaVinculo(EnumOcoRestricao As EnumOcorrenciaRestricao, strChave As String, lngEmp As Integer, ByRef strMensagem As String) As Boolean
        Dim ovinc As New OcorrenciaVinculo()
        Dim sb As New StringBuilder
        Dim blnRetorno As Boolean

        ' Columns from the joined tables are requested on ovinc's own query so DefaultView.Fields
        ' can read them when the message is built.
        ovinc.Query.AddResultColumn("Num_oco")
        ovinc.Query.AddResultColumn("Descr_oco")
        ovinc.Query.AddResultColumn("Num_ocr")
        ovinc.Query.AddResultColumn("Descr_ocr")
        ovinc.Query.AddResultColumn("NumDoc_ocv")
        ovinc.Query.AddResultColumn("Num_ocv")
        ovinc.Query.AddResultColumn("Empresa_ocv")

        ovinc.Joins.Add("Ocorrencia", JoinParameter.enumJoinType.Inner)
        ovinc.Joins("Ocorrencia").NumOco_ocv.JoinColumn = "Num_oco"

        ovinc.Joins.Add("OcorrenciaRestVinc", JoinParameter.enumJoinType.Inner)
        ovinc.Joins("OcorrenciaRestVinc").AddJoinCondition(ovinc.Joins("Ocorrencia"), Ocorrencia.Parameters.Num_oco, WhereParameter.Operand.Equal).JoinColumn = "NumOco_orv"

        ovinc.Joins.Add("OcorrenciaRestricao", JoinParameter.enumJoinType.Inner)
        ovinc.Joins("OcorrenciaRestricao").AddJoinCondition(ovinc.Joins("OcorrenciaRestVinc"), OcorrenciaRestVinc.Parameters.NumOcr_orv, WhereParameter.Operand.Equal).JoinColumn = "Num_ocr"

        ' Each condition is wrapped in its own parentheses and joined with explicit ANDs: (NumDoc
        ' LIKE) AND (Num_ocr =) AND (Status <> Concluida) AND (company).
        ovinc.Query.OpenParenthesis()
        ovinc.Where.NumDoc_ocv.Operator = WhereParameter.Operand.Like
        ovinc.Where.NumDoc_ocv.Value = strChave
        ovinc.Query.CloseParenthesis()

        ovinc.Query.AddConjunction(WhereParameter.Conj.AND)

        Dim ocorrPend As New OcorrenciaRestricao

        ovinc.Query.OpenParenthesis()
        ocorrPend.Where.Num_ocr.Operator = WhereParameter.Operand.Equal
        ocorrPend.Where.Num_ocr.Value = EnumOcoRestricao
        ovinc.Query.AddWhereParemeter(ocorrPend.Where.Num_ocr)
        ovinc.Query.CloseParenthesis()

        ovinc.Query.AddConjunction(WhereParameter.Conj.AND)

        ovinc.Query.OpenParenthesis()
        ' Any status other than Concluida counts as restricting, which is broader than the Aberta
        ' filter used in ConsultarOcorrenciaVinculoPorRestricao.
        ovinc.Where.Status_ocv.Operator = WhereParameter.Operand.NotEqual
        ovinc.Where.Status_ocv.Value = EnumStatusOcorrenciaVinculo.Concluida
        ovinc.Query.CloseParenthesis()

        ovinc.Query.AddConjunction(WhereParameter.Conj.AND)

        ovinc.Query.OpenParenthesis()

        ' lngEmp 0 sets NoFilter, so links from any company count as restricting.
        If lngEmp = 0 Then
            ovinc.Where.Empresa_ocv.Operator = WhereParameter.Operand.NoFilter
        Else
            ovinc.Where.Empresa_ocv.Operator = WhereParameter.Operand.Equal
            ovinc.Where.Empresa_ocv.Value = lngEmp
        End If
        ovinc.Query.CloseParenthesis()
        ovinc.Query.Load()

        ' Even when several links match, only the view's current row is written into the message.
        If ovinc.DefaultView.RecordCount > 0 Then
            sb.AppendLine("Há restrição no registro pela ocorrência vinculada.")
            sb.AppendLine("")
            sb.AppendFormat("Ocorrência: {0} - {1}" & vbNewLine, ovinc.DefaultView.Fields("Num_oco").Value, ovinc.DefaultView.Fields("Descr_oco").Value)
            sb.AppendFormat("Restrição: {0} - {1}" & vbNewLine, ovinc.DefaultView.Fields("Num_ocr").Value, ovinc.DefaultView.Fields("Descr_ocr").Value)
            sb.AppendFormat("Vinculo do registro: {0}" & vbNewLine, ovinc.DefaultView.Fields("NumDoc_ocv").Value)
            ' The company line is skipped when Empresa_ocv is null, so the message then ends at
            ' the link line.
            If Not IsDBNull(ovinc.DefaultView.Fields("Empresa_ocv").Value) Then sb.AppendFormat("Empresa: {0}", ovinc.DefaultView.Fields("Empresa_ocv").Value)
            strMensagem = sb.ToString()
            blnRetorno = False
        Else
            blnRetorno = True
        End If
        Return blnRetorno

    End Function
#End Region

End Class
