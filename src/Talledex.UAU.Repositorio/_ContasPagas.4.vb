' Maps rows of one table onto an ADO command and a row cursor inherited from SqlClientEntity. The
' delete command and the primary key list use the same seven key columns in the same order, and
' the base class supplies the WHERE text for that key. AddNew validates a ContasPagasInfo object,
' then either reuses the loaded row with the same key or appends a new one, and writes each listed
' column into whichever row is current. Item moves that shared cursor to a row index, so the row
' that later reads and writes touch depends on the last Item, FindByPrimaryKey or AddNew call.
' Parameter lists are built only when the V10 compilation symbol is defined.
#Region "Imports"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
Imports UAUADODB

#End Region

Partial Public MustInherit Class _ContasPagas
    Inherits SqlClientEntity
#Region "Delete Methods"
    ''' <summary>
    ''' Builds a text command that deletes one row by its key. When V10 is not defined, no
    ''' parameters are appended, and the command holds only the helper's output followed by the
    ''' DELETE statement.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As New StringBuilder
        Dim cmd As Command
        cmd = New Command
        ' adCmdText means the command text is the SQL assembled below, not a table or procedure
        ' name.
        cmd.CommandType = CommandTypeEnum.adCmdText

#If V10 Then
        ' Key parameters are appended in ascending name order, the same order GetPrimaryKeyFields
        ' returns: BancoProc_Pag is first and ObraProc_Pag is seventh. Keeping the two lists
        ' aligned matters because the WHERE text comes from the key list while the values come
        ' from these parameters.
        cmd.Parameters.Append(_ContasPagas.Parameters.BancoProc_Pag)
#End If

#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.Cap_Pag)
#End If

#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.Empresa_pag)
#End If

#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.NumChq_Pag)
#End If

#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.NumParc_Pag)
#End If

#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.NumProc_Pag)
#End If

#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.ObraProc_Pag)
#End If

        ' This runs after every Append, so CriaDeclaracaoParametros receives cmd with its full key
        ' parameter list. Its result becomes the start of the text, and the DELETE is concatenated
        ' after it with &=, so this assignment has to come first.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The table name from QuerySource is wrapped in square brackets. The WHERE text comes from
        ' the base class, so the parameter order above must match the key order that text uses.
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "]" & " WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

#End Region

#Region "Insert Methods"
    ''' <summary>
    ''' Fills a command's parameter collection for a full row: the seven key columns first, then the
    ''' remaining columns in the same order that AddNew assigns them. It sets no command text or
    ''' type. Each parameter is read from the class-level Parameters members rather than built on
    ''' each call.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
#If V10 Then
        ' The key columns come first here as NumProc_Pag, Empresa_pag, NumParc_Pag, ObraProc_Pag,
        ' BancoProc_Pag, NumChq_Pag, Cap_Pag. That differs from the alphabetical order in
        ' GetDeleteCommand, so the two key lists can't be used in place of each other.
        cmd.Parameters.Append(_ContasPagas.Parameters.NumProc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.Empresa_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.NumParc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.ObraProc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.BancoProc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.NumChq_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.Cap_Pag)
#End If
#If V10 Then
        ' From here the order follows AddNew's assignments. It starts with CodForn_Pag, which
        ' AddNew copies without a null check.
        cmd.Parameters.Append(_ContasPagas.Parameters.CodForn_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.Conta_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.User_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DataProc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.TipoProc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DataEmissao_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.ValorProc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.ProvisaoProc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DocFiscal_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.Status_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.PrioProc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.UsrConfDt_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.UsrConfVl_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.UsrConfQdade_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.ConfProc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.TipoChq_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.ChqNome_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.AcrescParc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DescParc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.IntExt_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.ObrFiscal_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DataConfDt_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DataConfVl_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DataConfQdade_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.ObsPag_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.ObsEntreg_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DtDocFisc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.NumFiscal_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.NumCot_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.EndEntr_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.Endpag_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.CodMed_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.Contrato_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.EmpPaga_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.EmpFatura_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.OrdemCompra_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.CategProc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.HistLanc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.CategMovFin_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.Anexos_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.NumEnt_Pag)
#End If
#If V10 Then
        ' DataVencParc_Pag sits between NumEnt_Pag and HistLancPago_Pag, matching its place in
        ' AddNew, where it is assigned directly with no null branch.
        cmd.Parameters.Append(_ContasPagas.Parameters.DataVencParc_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.HistLancPago_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.AutenticaPgtoElet_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.TipoPagParc_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.StatusBoleto_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.CodigoBarra_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.NossoNumero_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DataPag_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.ConvenioConta_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DataAprovEmissao_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.UsrAprovEmissao_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.DataInicioCorrecao_Pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.IndiceReajuste_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.EnviadoComoRiscoSacado_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.CodPesNovoBeneficiario_pag)
#End If
#If V10 Then
        ' The two Pix columns close the list. A new column would need a Parameters member, an
        ' entry here and a matching copy step in AddNew, all kept in the same relative order.
        cmd.Parameters.Append(_ContasPagas.Parameters.PixCopiaCola_pag)
#End If
#If V10 Then
        cmd.Parameters.Append(_ContasPagas.Parameters.PixTxid_pag)
#End If
    End Sub

#End Region

#Region "PrimaryKey Methods"
    ''' <summary>
    ''' Returns the key names in the same order as the parameters GetDeleteCommand appends. The
    ''' spelling follows the rest of the class, for example Empresa_pag with a lowercase p, so any
    ''' name comparison must use the same casing.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"BancoProc_Pag", "Cap_Pag", "Empresa_pag", "NumChq_Pag", "NumParc_Pag", "NumProc_Pag", "ObraProc_Pag"}
    End Function


#End Region

#Region "Helper Methods For Each/Fill"
    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, so
    ''' each call costs Index moves. For example, Index 2 gives two MoveNext calls and lands on
    ''' the third row. Zero or negative clamps to the first row. Index at or past RowCount steps
    ''' RowCount - 1 times, ending on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 3 and Index 5, this branch makes two MoveNext calls from the first
        ' row, leaving the cursor on the last row.
        If Index >= MyBase.RowCount Then
            ' With RowCount 0 and Index 0 this branch runs: Rewind, then a loop from 0 To -2 that
            ' makes no moves, so an empty set is only rewound.
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Index 1 with RowCount 4 runs the loop once (0 To 0) and lands on the second row.
            ' Index 3 runs it three times and lands on the fourth and last row.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Query Logic"
#If False Then
    Private _joins As JoinsProxy
#End If
    ''' <summary>
    ''' The proxy is created on first read and registered with the base query through SetJoins.
    ''' Later reads return the same instance, so the query is handed a proxy only once.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "ValidaDados"
    ''' <summary>
    ''' Holds the checks AddNew runs before it touches any row; for now it only delegates to
    ''' ValidaDadosNotNull. The bare Throw keeps the original exception and stack, so callers see
    ''' ExceptionValoresInvalidos exactly as raised.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContasPagasInfo As ContasPagasInfo)

        Try

            Me.ValidaDadosNotNull(objContasPagasInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "ValidaDadosDELETE"
    Private Sub ValidaDELETE(ByVal BancoProc_Pag As Int16, ByVal Cap_Pag As String, ByVal Empresa_pag As Int16, ByVal NumChq_Pag As String, ByVal NumParc_Pag As Int16, ByVal NumProc_Pag As Int32, ByVal ObraProc_Pag As String)

    End Sub

#End Region

#Region "ValidaDadosNotNull"
    ''' <summary>
    ''' Collects the name of every failing column before throwing, so one call reports all problems
    ''' at once. For example, with ObraProc_Pag and Cap_Pag both Nothing, naoNulo becomes
    ''' "ObraProc_Pag,Cap_Pag,", trailing comma included, and that string is the exception's second
    ''' argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objContasPagasInfo As ContasPagasInfo)

        Dim naoNulo As String = ""

        Try

            ' Of the key columns, only ObraProc_Pag, NumChq_Pag and Cap_Pag are tested against
            ' Nothing. AddNew copies the key columns directly without IsColumnNull, so this check
            ' is what keeps a Nothing value out of those three.
            If objContasPagasInfo.ObraProc_Pag Is Nothing Then
                naoNulo += "ObraProc_Pag,"
            End If
            If objContasPagasInfo.NumChq_Pag Is Nothing Then
                naoNulo += "NumChq_Pag,"
            End If
            If objContasPagasInfo.Cap_Pag Is Nothing Then
                naoNulo += "Cap_Pag,"
            End If
            ' The due date is checked because AddNew assigns DataVencParc_Pag directly, with no
            ' SetColumnNull branch. It is compared with a literal rather than with Nothing.
            If objContasPagasInfo.DataVencParc_Pag = "#12:00:00 AM#" Then
                naoNulo += "DataVencParc_Pag,"
            End If

            ' An empty naoNulo means every check passed, and the method returns normally.
            If naoNulo <> "" Then
                Throw New ExceptionValoresInvalidos("", naoNulo)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "AddNew"
    ''' <summary>
    ''' Inserts or updates one row from a ContasPagasInfo. Validation runs first, so invalid input
    ''' throws before any row is added or changed. If rows are loaded, the object's key is searched
    ''' and a row is appended only when the search ends at EOF. With no rows loaded, the search is
    ''' skipped and a row is always appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContasPagasInfo As ContasPagasInfo)

        Try

            Me.ValidaDados(objContasPagasInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objContasPagasInfo)
                ' EOF after the search means no loaded row has this key. Otherwise no row is
                ' appended, so the assignments below overwrite the current row instead of adding a
                ' second row with the same key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' The key columns and CodForn_Pag are copied as they are, without the null test used
            ' below. ValidaDados has already rejected Nothing for the three string key parts.
            Me.NumProc_Pag = objContasPagasInfo.NumProc_Pag
            Me.Empresa_pag = objContasPagasInfo.Empresa_pag
            Me.NumParc_Pag = objContasPagasInfo.NumParc_Pag
            Me.ObraProc_Pag = objContasPagasInfo.ObraProc_Pag
            Me.BancoProc_Pag = objContasPagasInfo.BancoProc_Pag
            Me.NumChq_Pag = objContasPagasInfo.NumChq_Pag
            Me.Cap_Pag = objContasPagasInfo.Cap_Pag
            Me.CodForn_Pag = objContasPagasInfo.CodForn_Pag
            ' Each nullable column follows one pattern. If the source marks the column null, the
            ' row's column is set null through the base class instead of being assigned. When an
            ' existing row is being overwritten, this means a null in the source also replaces the
            ' old value rather than leaving it in place.
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().Conta_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().Conta_Pag)
            Else
                Me.Conta_Pag = objContasPagasInfo.Conta_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().User_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().User_Pag)
            Else
                Me.User_Pag = objContasPagasInfo.User_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DataProc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DataProc_Pag)
            Else
                Me.DataProc_Pag = objContasPagasInfo.DataProc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().TipoProc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().TipoProc_Pag)
            Else
                Me.TipoProc_Pag = objContasPagasInfo.TipoProc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DataEmissao_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DataEmissao_Pag)
            Else
                Me.DataEmissao_Pag = objContasPagasInfo.DataEmissao_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().ValorProc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().ValorProc_Pag)
            Else
                Me.ValorProc_Pag = objContasPagasInfo.ValorProc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().ProvisaoProc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().ProvisaoProc_Pag)
            Else
                Me.ProvisaoProc_Pag = objContasPagasInfo.ProvisaoProc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DocFiscal_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DocFiscal_Pag)
            Else
                Me.DocFiscal_Pag = objContasPagasInfo.DocFiscal_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().Status_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().Status_Pag)
            Else
                Me.Status_Pag = objContasPagasInfo.Status_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().PrioProc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().PrioProc_Pag)
            Else
                Me.PrioProc_Pag = objContasPagasInfo.PrioProc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().UsrConfDt_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().UsrConfDt_Pag)
            Else
                Me.UsrConfDt_Pag = objContasPagasInfo.UsrConfDt_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().UsrConfVl_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().UsrConfVl_Pag)
            Else
                Me.UsrConfVl_Pag = objContasPagasInfo.UsrConfVl_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().UsrConfQdade_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().UsrConfQdade_Pag)
            Else
                Me.UsrConfQdade_Pag = objContasPagasInfo.UsrConfQdade_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().ConfProc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().ConfProc_Pag)
            Else
                Me.ConfProc_Pag = objContasPagasInfo.ConfProc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().TipoChq_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().TipoChq_Pag)
            Else
                Me.TipoChq_Pag = objContasPagasInfo.TipoChq_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().ChqNome_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().ChqNome_Pag)
            Else
                Me.ChqNome_Pag = objContasPagasInfo.ChqNome_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().AcrescParc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().AcrescParc_Pag)
            Else
                Me.AcrescParc_Pag = objContasPagasInfo.AcrescParc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DescParc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DescParc_Pag)
            Else
                Me.DescParc_Pag = objContasPagasInfo.DescParc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().IntExt_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().IntExt_Pag)
            Else
                Me.IntExt_Pag = objContasPagasInfo.IntExt_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().ObrFiscal_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().ObrFiscal_Pag)
            Else
                Me.ObrFiscal_Pag = objContasPagasInfo.ObrFiscal_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DataConfDt_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DataConfDt_Pag)
            Else
                Me.DataConfDt_Pag = objContasPagasInfo.DataConfDt_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DataConfVl_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DataConfVl_Pag)
            Else
                Me.DataConfVl_Pag = objContasPagasInfo.DataConfVl_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DataConfQdade_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DataConfQdade_Pag)
            Else
                Me.DataConfQdade_Pag = objContasPagasInfo.DataConfQdade_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().ObsPag_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().ObsPag_Pag)
            Else
                Me.ObsPag_Pag = objContasPagasInfo.ObsPag_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().ObsEntreg_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().ObsEntreg_Pag)
            Else
                Me.ObsEntreg_Pag = objContasPagasInfo.ObsEntreg_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DtDocFisc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DtDocFisc_Pag)
            Else
                Me.DtDocFisc_Pag = objContasPagasInfo.DtDocFisc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().NumFiscal_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().NumFiscal_Pag)
            Else
                Me.NumFiscal_Pag = objContasPagasInfo.NumFiscal_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().NumCot_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().NumCot_Pag)
            Else
                Me.NumCot_Pag = objContasPagasInfo.NumCot_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().EndEntr_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().EndEntr_Pag)
            Else
                Me.EndEntr_Pag = objContasPagasInfo.EndEntr_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().Endpag_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().Endpag_Pag)
            Else
                Me.Endpag_Pag = objContasPagasInfo.Endpag_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().CodMed_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().CodMed_Pag)
            Else
                Me.CodMed_Pag = objContasPagasInfo.CodMed_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().Contrato_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().Contrato_Pag)
            Else
                Me.Contrato_Pag = objContasPagasInfo.Contrato_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().EmpPaga_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().EmpPaga_Pag)
            Else
                Me.EmpPaga_Pag = objContasPagasInfo.EmpPaga_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().EmpFatura_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().EmpFatura_Pag)
            Else
                Me.EmpFatura_Pag = objContasPagasInfo.EmpFatura_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().OrdemCompra_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().OrdemCompra_Pag)
            Else
                Me.OrdemCompra_Pag = objContasPagasInfo.OrdemCompra_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().CategProc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().CategProc_Pag)
            Else
                Me.CategProc_Pag = objContasPagasInfo.CategProc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().HistLanc_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().HistLanc_Pag)
            Else
                Me.HistLanc_Pag = objContasPagasInfo.HistLanc_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().CategMovFin_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().CategMovFin_Pag)
            Else
                Me.CategMovFin_Pag = objContasPagasInfo.CategMovFin_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().Anexos_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().Anexos_pag)
            Else
                Me.Anexos_pag = objContasPagasInfo.Anexos_pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().NumEnt_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().NumEnt_Pag)
            Else
                Me.NumEnt_Pag = objContasPagasInfo.NumEnt_Pag
            End If
            ' DataVencParc_Pag has no null branch. This assignment relies on ValidaDadosNotNull
            ' having already tested it.
            Me.DataVencParc_Pag = objContasPagasInfo.DataVencParc_Pag
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().HistLancPago_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().HistLancPago_Pag)
            Else
                Me.HistLancPago_Pag = objContasPagasInfo.HistLancPago_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().AutenticaPgtoElet_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().AutenticaPgtoElet_Pag)
            Else
                Me.AutenticaPgtoElet_Pag = objContasPagasInfo.AutenticaPgtoElet_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().TipoPagParc_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().TipoPagParc_pag)
            Else
                Me.TipoPagParc_pag = objContasPagasInfo.TipoPagParc_pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().StatusBoleto_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().StatusBoleto_pag)
            Else
                Me.StatusBoleto_pag = objContasPagasInfo.StatusBoleto_pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().CodigoBarra_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().CodigoBarra_pag)
            Else
                Me.CodigoBarra_pag = objContasPagasInfo.CodigoBarra_pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().NossoNumero_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().NossoNumero_pag)
            Else
                Me.NossoNumero_pag = objContasPagasInfo.NossoNumero_pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DataPag_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DataPag_pag)
            Else
                Me.DataPag_pag = objContasPagasInfo.DataPag_pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().ConvenioConta_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().ConvenioConta_pag)
            Else
                Me.ConvenioConta_pag = objContasPagasInfo.ConvenioConta_pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DataAprovEmissao_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DataAprovEmissao_pag)
            Else
                Me.DataAprovEmissao_pag = objContasPagasInfo.DataAprovEmissao_pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().UsrAprovEmissao_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().UsrAprovEmissao_pag)
            Else
                Me.UsrAprovEmissao_pag = objContasPagasInfo.UsrAprovEmissao_pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().DataInicioCorrecao_Pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().DataInicioCorrecao_Pag)
            Else
                Me.DataInicioCorrecao_Pag = objContasPagasInfo.DataInicioCorrecao_Pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().IndiceReajuste_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().IndiceReajuste_pag)
            Else
                Me.IndiceReajuste_pag = objContasPagasInfo.IndiceReajuste_pag
            End If
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().EnviadoComoRiscoSacado_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().EnviadoComoRiscoSacado_pag)
            Else
                Me.EnviadoComoRiscoSacado_pag = objContasPagasInfo.EnviadoComoRiscoSacado_pag
            End If

            ' The last three columns use the same null-or-copy pattern and match the final entries
            ' of CreateParameters. When a column is added, both lists have to stay in step.
            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().CodPesNovoBeneficiario_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().CodPesNovoBeneficiario_pag)
            Else
                Me.CodPesNovoBeneficiario_pag = objContasPagasInfo.CodPesNovoBeneficiario_pag
            End If

            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().PixCopiaCola_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().PixCopiaCola_pag)
            Else
                Me.PixCopiaCola_pag = objContasPagasInfo.PixCopiaCola_pag
            End If

            If objContasPagasInfo.IsColumnNull(objContasPagasInfo.ColumnNames().PixTxid_pag) Then
                MyBase.SetColumnNull(objContasPagasInfo.ColumnNames().PixTxid_pag)
            Else
                Me.PixTxid_pag = objContasPagasInfo.PixTxid_pag
            End If

        Catch ex As Exception
            ' Rethrows unchanged. Nothing here undoes earlier work, so after a failure partway
            ' through the copy, a row already appended or partly updated stays as it is.
            Throw
        End Try

    End Sub

#End Region

End Class
