' Deletes and inserts the rows that tie documents to a structure number across four tables:
' DocumentoCampoFormato, DocumentoParametro, AprovacaoDocTexto and DocumentoTexto. Whole-structure
' deletion goes through ExcluirDocumentosPorTipo, which picks the UAU or Personalizada path. Both
' paths run the same four private deletes with the matching origin value. The Pesquisar methods
' each query one table for structure numbers with origin 0 that have no folder entry in
' PastaEstrutCons, then delete them one at a time through the same private helpers. Insert and
' alter methods pass an info object to the matching repository class, and no state is kept between
' calls.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports UAU.Comp

''' <summary>
'''  Funções para exclusão de documentos em geral
''' </summary>
<ComClass()> _
Public Class GerDocumentos

#Region "Métodos Públicos"
  ''' <summary>
  ''' Exclui todos os documentos relacionados da estrutura
  ''' </summary>
  ''' <param name="numeroEstrutura">Número da estrutura</param>
  Public Sub ExcluirDocumentos(ByVal numeroEstrutura As Int32)

    ' The four deletes run in a fixed order, each as its own ExecuteSql call. If one fails, the
    ' rest are skipped and the error comes out as ExceptionUAUcomp carrying only the message, and
    ' nothing in this method undoes the deletions already run.
    Try

      Me.ExcluirDocumentoCampoFormato(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)

      Me.ExcluirDocumentoParametro(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)

      Me.ExcluirAprovacaoDocumentoTexto(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)

      Me.ExcluirDocumentoTexto(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)

    Catch ex As Exception
      Throw New ExceptionUAUcomp(ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Exclui todos os documentos relacionados da estrutura dos documentos personalizados
  ''' </summary>
  ''' <param name="numeroEstrutura">Número da estrutura</param>
  Private Sub ExcluirDocumentosPersonalizado(ByVal numeroEstrutura As Int32)

    ' This is the same sequence as ExcluirDocumentos but with the Personalizada origin, so rows
    ' flagged UAU for the same structure number are left in place.
    Try

      Me.ExcluirDocumentoCampoFormato(numeroEstrutura, EnumOrigemVisualizadoreResultado.Personalizada)

      Me.ExcluirDocumentoParametro(numeroEstrutura, EnumOrigemVisualizadoreResultado.Personalizada)

      Me.ExcluirAprovacaoDocumentoTexto(numeroEstrutura, EnumOrigemVisualizadoreResultado.Personalizada)

      Me.ExcluirDocumentoTexto(numeroEstrutura, EnumOrigemVisualizadoreResultado.Personalizada)

    Catch ex As Exception
      Throw New ExceptionUAUcomp(ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Exclui os documentos
  ''' </summary>
  ''' <param name="numeroEstrutura">Número da estrutura</param>
  ''' <param name="intExtEstrut">Interno/Externo</param>
  Public Sub ExcluirDocumentosPorTipo(ByVal numeroEstrutura As Int32, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

    Try

      ' An origin other than UAU or Personalizada matches no case, so the call returns without
      ' deleting anything or raising an error.
      Select Case intExtEstrut

        Case EnumOrigemVisualizadoreResultado.UAU
          ' Errors from this call already arrive as ExceptionUAUcomp, and the catch below wraps
          ' them again with the same message.
          Me.ExcluirDocumentos(numeroEstrutura)

        Case EnumOrigemVisualizadoreResultado.Personalizada
          Me.ExcluirDocumentosPersonalizado(numeroEstrutura)

      End Select

    Catch ex As Exception
      Throw New ExceptionUAUcomp(ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Inclui um documento DocumentoParametro
  ''' </summary>
  ''' <param name="infoDocumentoParametro">Objeto DocumentoParametroInfo</param>
  Public Sub InserirDocumentoParametro(ByVal infoDocumentoParametro As DocumentoParametroInfo)

    Dim dpr As New DocumentoParametro

    Try

      dpr.Insert(infoDocumentoParametro)

    Catch ex As Exception
      ' The structure and query numbers from the info object are appended to the message, for
      ' example "... estrutura (NumEtc_dpr) - 12, consulta (NumCons_dpr) - 3", so a failed insert
      ' can be traced to its row.
      Throw New ExceptionUAUcomp(ex.Message + " : Erro ao inserir estrutura (NumEtc_dpr) - " + infoDocumentoParametro.NumEtc_dpr.ToString + ", consulta (NumCons_dpr) - " + infoDocumentoParametro.NumCons_dpr.ToString)
    Finally
      ' This only drops the local reference to the repository object; nothing is closed here.
      If Not dpr Is Nothing Then dpr = Nothing
    End Try

  End Sub

  ''' <summary>
  ''' Inclui um documento DocumentoTexto
  ''' </summary>
  ''' <param name="infoDocumentoTexto">Objeto DocumentoTextoInfo</param>
  Public Sub InserirDocumentoTexto(ByVal infoDocumentoTexto As DocumentoTextoInfo)

    Dim dtx As New DocumentoTexto

    Try

      dtx.Insert(infoDocumentoTexto)

    Catch ex As Exception
      ' The error text carries NumEtc_dtx and NumCons_dtx in the same layout as the other inserts.
      Throw New ExceptionUAUcomp(ex.Message + " : Erro ao inserir estrutura (NumEtc_dtx) - " + infoDocumentoTexto.NumEtc_dtx.ToString + ", consulta (NumCons_dtx) - " + infoDocumentoTexto.NumCons_dtx.ToString)
    Finally
      If Not dtx Is Nothing Then dtx = Nothing
    End Try

  End Sub

  ''' <summary>
  ''' Inclui um documento DocumentoCampoFormato
  ''' </summary>
  ''' <param name="infoDocumentoCampoFormato">Objeto DocumentoCampoFormatoInfo</param>
  Public Sub InserirDocumentoCampoFormato(ByVal infoDocumentoCampoFormato As DocumentoCampoFormatoInfo)

    Dim dcf As New DocumentoCampoFormato

    Try

      dcf.Insert(infoDocumentoCampoFormato)

    Catch ex As Exception
      ' The error text carries NumEtc_dcf and NumCons_dcf so the failing row can be identified.
      Throw New ExceptionUAUcomp(ex.Message + " : Erro ao inserir estrutura (NumEtc_dcf) - " + infoDocumentoCampoFormato.NumEtc_dcf.ToString + ", consulta (NumCons_dcf) - " + infoDocumentoCampoFormato.NumCons_dcf.ToString)
    Finally
      If Not dcf Is Nothing Then dcf = Nothing
    End Try

  End Sub

  ''' <summary>
  ''' Inclui um documento AprovacaoDocTexto
  ''' </summary>
  ''' <param name="infoAprovacaoDocTexto">Objeto AprovacaoDocTextoInfo</param>
  Public Sub InserirAprovacaoDocumento(ByVal infoAprovacaoDocTexto As AprovacaoDocTextoInfo)

    Dim adt As New AprovacaoDocTexto

    Try

      adt.Insert(infoAprovacaoDocTexto)

    Catch ex As Exception
      ' The error text names the approval data along with its structure and query numbers.
      Throw New ExceptionUAUcomp(ex.Message + " : Erro ao inserir dados para aprovação documento (NumEtc_adt) - " + infoAprovacaoDocTexto.NumEtc_adt.ToString + ", consulta (NumCons_adt) - " + infoAprovacaoDocTexto.NumCons_adt.ToString)
    Finally
      If Not adt Is Nothing Then adt = Nothing
    End Try

  End Sub

  ''' <summary>
  ''' Altera um documento AprovacaoDocTexto
  ''' </summary>
  ''' <param name="infoAprovacaoDocTexto">Objeto AprovacaoDocTextoInfo</param>
  Public Sub AlterarAprovacaoDocumento(ByVal infoAprovacaoDocTexto As AprovacaoDocTextoInfo)

    Dim adt As New AprovacaoDocTexto

    Try

      ' Updates an existing approval row instead of adding one, and errors are reported in the
      ' same format as the insert.
      adt.Alter(infoAprovacaoDocTexto)

    Catch ex As Exception
      Throw New ExceptionUAUcomp(ex.Message + " : Erro ao alterar dados para aprovação documento (NumEtc_adt) - " + infoAprovacaoDocTexto.NumEtc_adt.ToString + ", consulta (NumCons_adt) - " + infoAprovacaoDocTexto.NumCons_adt.ToString)
    Finally
      If Not adt Is Nothing Then adt = Nothing
    End Try

  End Sub

  ''' <summary>
  ''' Encontra todas as consultas relacionadas no formato do documento que estão implementadas e não possuem relacionamento
  ''' </summary>
  Public Sub PesquisarDocumentoCampoFormato(ByVal dtDocCampoFormato As DataTable)

    Dim strSql As String = String.Empty
    Dim rstReader As Recordset = New Recordset
    Dim dcf As New DocumentoCampoFormato

    Try

      ' This selects structures whose rows have origin 0 and that have no PastaEstrutCons entry
      ' with folder type 0 and origin 0. For example, if the table holds structures 5 and 7 and
      ' PastaEstrutCons lists only 5, just 7 is returned. DISTINCT ensures each structure is
      ' deleted once even when it has many rows.
      strSql = "SELECT DISTINCT NumEtc_dcf FROM DocumentoCampoFormato WHERE NumEtc_dcf NOT IN (SELECT NumEtc_pec FROM PastaEstrutCons " &
               "WHERE TipoPasta_pec = 0 AND IntExtEstrut_pec = 0) AND IntExtEstrut_dcf = 0"

      ' If the query finds nothing, the recordset starts at EOF and the loop body never runs.
      rstReader = dcf.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdText)

      Do While rstReader.EOF = False

        'Exclui documentos do formado do documento
        Me.ExcluirDocumentoCampoFormato(CInt(rstReader.Fields("NumEtc_dcf").Value), EnumOrigemVisualizadoreResultado.UAU)

        ' Advancing the cursor is what ends the loop; without MoveNext the same structure would be
        ' deleted again forever.
        rstReader.MoveNext()
      Loop

    Catch ex As Exception
      Throw New ExceptionUAUcomp(ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Exclui consultas relacionadas ao formato do documento
  ''' </summary>
  Private Sub ExcluirDocumentoCampoFormato(ByVal numeroEstrutura As Int32, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

    Dim strSql As New StringBuilder
    Dim dcf As New DocumentoCampoFormato

    Try

      strSql.AppendLine("DELETE FROM DocumentoCampoFormato ")
      ' The origin enum goes into the SQL as the number its GetHashCode returns. This keeps UAU
      ' and Personalizada rows with the same structure number apart.
      strSql.AppendLine(" WHERE IntExtEstrut_dcf = " & intExtEstrut.GetHashCode())
      strSql.AppendLine(" AND NumEtc_dcf =  " & numeroEstrutura)

      dcf.ExecuteSql(strSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

    Catch ex As Exception
      ' The exception is rethrown unchanged, so public callers wrap it once into ExceptionUAUcomp,
      ' and a bare Throw keeps the original stack trace.
      Throw

    End Try

  End Sub

  ''' <summary>
  ''' Encontra todas as consultas relacionadas no formato do documento que estão implementadas e não possuem relacionamento
  ''' </summary>
  Public Sub PesquisarDocumentoParametro(ByVal dtDocParametro As DataTable)

    Dim strSql As String = String.Empty
    Dim rstReader As Recordset = New Recordset
    Dim dpr As New DocumentoParametro

    Try

      'Carrega todas as informações do banco de dados
      strSql = "SELECT DISTINCT NumEtc_dpr FROM DocumentoParametro WHERE NumEtc_dpr NOT IN (SELECT NumEtc_pec FROM PastaEstrutCons " &
               "WHERE TipoPasta_pec = 0 AND IntExtEstrut_pec = 0) AND IntExtEstrut_dpr = 0"

      ' The result list comes from the same origin-0 orphan query, applied to DocumentoParametro.
      rstReader = dpr.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdText)

      Do While rstReader.EOF = False

        'Exclui documentos parâmetro
        Me.ExcluirDocumentoParametro(CInt(rstReader.Fields("NumEtc_dpr").Value), EnumOrigemVisualizadoreResultado.UAU)

        ' Moving to the next record before the next iteration stops the loop from repeating the
        ' same delete.
        rstReader.MoveNext()
      Loop

    Catch ex As Exception
      Throw New ExceptionUAUcomp(ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Exclui os documentos parâmetro
  ''' </summary>
  Private Sub ExcluirDocumentoParametro(ByVal numeroEstrutura As Int32, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

    Dim strSql As New StringBuilder
    Dim dpr As New DocumentoParametro

    Try

      strSql.AppendLine("DELETE FROM DocumentoParametro ")
      ' Both conditions must match, so only parameter rows for this structure and this origin are
      ' removed.
      strSql.AppendLine(" WHERE IntExtEstrut_dpr = " & intExtEstrut.GetHashCode())
      strSql.AppendLine(" AND NumEtc_dpr =  " & numeroEstrutura)

      dpr.ExecuteSql(strSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

    Catch ex As Exception
      ' The exception passes through as it is, and the public entry points turn it into
      ' ExceptionUAUcomp.
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Identifica e exclui dados de aprovação que não possuem relacionamento
  ''' </summary>
  Public Sub PesquisarAprovacaoDocumentoTexto(ByVal dtAprovacaoDocumento As DataTable)

    Dim strSql As String = String.Empty
    Dim strUsuario As String = String.Empty
    Dim rstReader As Recordset = New Recordset
    Dim adt As New AprovacaoDocTexto

    Try

      ' The orphan search here is the same as in the other Pesquisar methods, applied to approval
      ' rows; each structure found is cleared with the UAU origin.
      strSql = "SELECT DISTINCT NumEtc_adt FROM AprovacaoDocTexto WHERE NumEtc_adt NOT IN (SELECT NumEtc_pec FROM PastaEstrutCons " &
               "WHERE TipoPasta_pec = 0 AND IntExtEstrut_pec = 0) AND IntExtEstrut_adt = 0"


      rstReader = adt.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdText)

      Do While rstReader.EOF = False
        ' The field value is converted with CInt, so the structure number must fit in Int32.
        Me.ExcluirAprovacaoDocumentoTexto(CInt(rstReader.Fields("NumEtc_adt").Value), EnumOrigemVisualizadoreResultado.UAU)
        rstReader.MoveNext()
      Loop


    Catch ex As Exception
      Throw New ExceptionUAUcomp(ex.Message)

    End Try

  End Sub

  ''' <summary>
  ''' Removes the approval rows for one structure and origin. Both whole-structure deletes call it
  ''' third, just before the DocumentoTexto rows are removed.
  ''' </summary>
  Private Sub ExcluirAprovacaoDocumentoTexto(ByVal numeroEstrutura As Int32, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

    Dim strSql As New StringBuilder
    Dim dtx As New DocumentoTexto

    Try

      strSql.AppendLine("DELETE FROM AprovacaoDocTexto ")
      ' Rows are filtered by origin first, then by structure number, following the same pattern as
      ' the other private deletes.
      strSql.AppendLine(" WHERE IntExtEstrut_adt = " & intExtEstrut.GetHashCode())
      strSql.AppendLine(" AND NumEtc_adt =  " & numeroEstrutura)

      dtx.ExecuteSql(strSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

    Catch ex As Exception
      Throw

    End Try

  End Sub

  ''' <summary>
  ''' Encontra todos os documentos texto que estão implementados e não possuem relacionamento
  ''' </summary>
  Public Sub PesquisarDocumentoTexto(ByVal dtDocTexto As DataTable)

    Dim strSql As String = String.Empty
    Dim rstReader As Recordset = New Recordset
    Dim dtx As New DocumentoTexto

    Try

      ' The query finds text documents with origin 0 whose structure has no folder-type-0 entry in
      ' PastaEstrutCons.
      strSql = "SELECT DISTINCT NumEtc_dtx FROM DocumentoTexto WHERE NumEtc_dtx NOT IN (SELECT NumEtc_pec FROM PastaEstrutCons " &
         "WHERE TipoPasta_pec = 0 AND IntExtEstrut_pec = 0) AND IntExtEstrut_dtx = 0"


      rstReader = dtx.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdText)

      Do While rstReader.EOF = False
        ' Each structure found is deleted with the UAU origin; rows with other origins are never
        ' selected by this query.
        Me.ExcluirDocumentoTexto(CInt(rstReader.Fields("NumEtc_dtx").Value), EnumOrigemVisualizadoreResultado.UAU)
        rstReader.MoveNext()
      Loop

    Catch ex As Exception
      Throw New ExceptionUAUcomp(ex.Message)

    End Try

  End Sub

  ''' <summary>
  ''' Removes the text document rows for one structure and origin, and it runs last in both
  ''' whole-structure delete sequences.
  ''' </summary>
  Private Sub ExcluirDocumentoTexto(ByVal numeroEstrutura As Int32, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

    Dim strSql As New StringBuilder
    Dim dtx As New DocumentoTexto

    Try

      strSql.AppendLine("DELETE FROM DocumentoTexto ")
      strSql.AppendLine(" WHERE IntExtEstrut_dtx = " & intExtEstrut.GetHashCode())
      strSql.AppendLine(" AND NumEtc_dtx =  " & numeroEstrutura)

      dtx.ExecuteSql(strSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

    Catch ex As Exception
      ' The error propagates without wrapping, so the caller's catch decides the final exception
      ' type.
      Throw

    End Try

  End Sub

#End Region


End Class
