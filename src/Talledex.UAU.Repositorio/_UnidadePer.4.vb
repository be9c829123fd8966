' Reads and writes rows keyed by Empresa_unid, NumPer_unid and Prod_unid through a SqlClientEntity
' base. AddNew, Insert and Alter each run ValidaDados first, so a UnidadePerInfo without
' UsrCad_unid or DataCad_unid is rejected before any row is searched, added or handed to the base
' class. AddNew copies every column from the info object onto a row. It first looks for a row with
' the same three-part key, so a matching row is overwritten rather than duplicated. Delete builds
' a key-only info object from its three arguments and passes it to the info-based Delete overload.
' Item moves the base cursor by rewinding and stepping forward, and Joins attaches one JoinsProxy
' to the base query on first use.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _UnidadePer
    Inherits SqlClientEntity

#Region "Insert Method"

    ''' <summary>
    ''' Appends one parameter per column to cmd, taking each ready-made object from Parameters. The
    ''' append order fixes each parameter's position in cmd.Parameters, so adding, removing or
    ''' reordering a line shifts every later position. The key columns come first here in Empresa,
    ''' Prod, NumPer order, which differs from the Empresa, NumPer, Prod order used by
    ''' GetPrimaryKeyFields and Delete.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_unid)
        cmd.Parameters.Append(Parameters.Prod_unid)
        cmd.Parameters.Append(Parameters.NumPer_unid)
        cmd.Parameters.Append(Parameters.Obra_unid)
        cmd.Parameters.Append(Parameters.Qtde_unid)
        cmd.Parameters.Append(Parameters.Vendido_unid)
        cmd.Parameters.Append(Parameters.Codigo_Unid)
        cmd.Parameters.Append(Parameters.PorcentPr_Unid)
        ' C1_unid through C45_unid follow in numeric order with one Append each, so 45 positions
        ' sit between PorcentPr_Unid and Anexos_unid.
        cmd.Parameters.Append(Parameters.C1_unid)
        cmd.Parameters.Append(Parameters.C2_unid)
        cmd.Parameters.Append(Parameters.C3_unid)
        cmd.Parameters.Append(Parameters.C4_unid)
        cmd.Parameters.Append(Parameters.C5_unid)
        cmd.Parameters.Append(Parameters.C6_unid)
        cmd.Parameters.Append(Parameters.C7_unid)
        cmd.Parameters.Append(Parameters.C8_unid)
        cmd.Parameters.Append(Parameters.C9_unid)
        cmd.Parameters.Append(Parameters.C10_unid)
        cmd.Parameters.Append(Parameters.C11_unid)
        cmd.Parameters.Append(Parameters.C12_unid)
        cmd.Parameters.Append(Parameters.C13_unid)
        cmd.Parameters.Append(Parameters.C14_unid)
        cmd.Parameters.Append(Parameters.C15_unid)
        cmd.Parameters.Append(Parameters.C16_unid)
        cmd.Parameters.Append(Parameters.C17_unid)
        cmd.Parameters.Append(Parameters.C18_unid)
        cmd.Parameters.Append(Parameters.C19_unid)
        cmd.Parameters.Append(Parameters.C20_unid)
        cmd.Parameters.Append(Parameters.C21_unid)
        cmd.Parameters.Append(Parameters.C22_unid)
        cmd.Parameters.Append(Parameters.C23_unid)
        cmd.Parameters.Append(Parameters.C24_unid)
        cmd.Parameters.Append(Parameters.C25_unid)
        cmd.Parameters.Append(Parameters.C26_unid)
        cmd.Parameters.Append(Parameters.C27_unid)
        cmd.Parameters.Append(Parameters.C28_unid)
        cmd.Parameters.Append(Parameters.C29_unid)
        cmd.Parameters.Append(Parameters.C30_unid)
        cmd.Parameters.Append(Parameters.C31_unid)
        cmd.Parameters.Append(Parameters.C32_unid)
        cmd.Parameters.Append(Parameters.C33_unid)
        cmd.Parameters.Append(Parameters.C34_unid)
        cmd.Parameters.Append(Parameters.C35_unid)
        cmd.Parameters.Append(Parameters.C36_unid)
        cmd.Parameters.Append(Parameters.C37_unid)
        cmd.Parameters.Append(Parameters.C38_unid)
        cmd.Parameters.Append(Parameters.C39_unid)
        cmd.Parameters.Append(Parameters.C40_unid)
        cmd.Parameters.Append(Parameters.C41_unid)
        cmd.Parameters.Append(Parameters.C42_unid)
        cmd.Parameters.Append(Parameters.C43_unid)
        cmd.Parameters.Append(Parameters.C44_unid)
        cmd.Parameters.Append(Parameters.C45_unid)
        cmd.Parameters.Append(Parameters.Anexos_unid)
        cmd.Parameters.Append(Parameters.Identificador_unid)
        ' UsrCad_unid and DataCad_unid are the two values ValidaDadosNotNull requires, but here
        ' they are appended like any other column, with no check.
        cmd.Parameters.Append(Parameters.UsrCad_unid)
        cmd.Parameters.Append(Parameters.DataCad_unid)
        cmd.Parameters.Append(Parameters.ValPreco_unid)
        cmd.Parameters.Append(Parameters.FracaoIdeal_unid)
        cmd.Parameters.Append(Parameters.NumObe_unid)
        cmd.Parameters.Append(Parameters.ObjEspelhoTop_unid)
        cmd.Parameters.Append(Parameters.ObjEspelhoLeft_unid)
        cmd.Parameters.Append(Parameters.PorcentComissao_unid)
        cmd.Parameters.Append(Parameters.CodTipProd_unid)
        cmd.Parameters.Append(Parameters.NumCategStatus_unid)
        cmd.Parameters.Append(Parameters.FracaoIdealDecimal_unid)
        cmd.Parameters.Append(Parameters.DataEntregaChaves_unid)
        cmd.Parameters.Append(Parameters.DataReconhecimentoReceitaMapa_unid)
        ' UnidadeVendidaDacao_unid is the last parameter, matching the last column copied by
        ' AddNew.
        cmd.Parameters.Append(Parameters.UnidadeVendidaDacao_unid)
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Supplies the composite key to the base class as three column names, in the same order as the
    ''' parameters of Delete and ValidaDELETE. A row is identified only by all three together, so
    ''' two rows may share any one or two of these values.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_unid", "NumPer_unid", "Prod_unid"}
    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' Moves the base cursor to the zero-based row Index by rewinding to the first row and calling
    ''' MoveNext Index times. For example, Index 2 makes two moves and lands on the third row.
    ''' Nothing is returned; the effect is the new cursor position.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        ' An index at or past the end is not an error. With five rows and Index 7, the loop
        ' runs four times, the same count as an index one beyond the last row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' RowCount - 1 moves from the first row reach the last row. With no rows, the loop
            ' bound is -2, so the body never runs and only Rewind happens.
            For i As Int32 = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and any negative Index both select the first row.
            MyBase.Rewind()
        Else
            ' Every branch rewinds first, so the result depends only on Index and not on where the
            ' cursor was before the call.
            MyBase.Rewind()
            ' The bound Index - 1 makes the loop run exactly Index times; Index 1 moves once and
            ' lands on the second row.
            For i As Int32 = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

#End Region

#Region "Return Entity with Join"

    ''' <summary>
    ''' The proxy is created on the first read and registered with the base query through SetJoins.
    ''' Later reads return that same proxy, so joins configured through separate reads of Joins all
    ''' land on one object the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins sits inside the Nothing check, so the query receives the proxy once, on
                ' the first read, and not again on later reads.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter, and it delegates only to
    ''' ValidaDadosNotNull. The Catch rethrows with a bare Throw, so the original exception and its
    ''' stack trace reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objUnidadePerInfo As UnidadePerInfo)
        Try
            ValidaDadosNotNull(objUnidadePerInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Takes the three key values in the same order as Delete and runs first in Delete, before the
    ''' key object is built. An exception thrown here would stop the deletion.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_unid As Int16, ByVal NumPer_unid As Int32, ByVal Prod_unid As Int32)
    End Sub

    ''' <summary>
    ''' Collects the names of unset required fields into one comma-terminated list and throws once,
    ''' so the caller learns about every missing field together. For example, with UsrCad_unid set
    ''' to Nothing and DataCad_unid unset, the list is "UsrCad_unid,DataCad_unid,", trailing comma
    ''' kept.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objUnidadePerInfo As UnidadePerInfo)
        Dim strmensagem As String
        ' Starting from an empty string lets the final check treat "no names appended" as success.
        strmensagem = ""
        Try
            ' Only Nothing counts as missing; an empty string passes this check.
            If objUnidadePerInfo.UsrCad_unid Is Nothing Then
                strmensagem += "UsrCad_unid,"
            End If

            ' When CDate yields midnight with no date part, that value equals an unassigned Date,
            ' so a DataCad_unid that was never set is reported as missing.
            If objUnidadePerInfo.DataCad_unid = CDate("#12:00:00 AM#") Then
                strmensagem += "DataCad_unid,"
            End If

            If Not strmensagem = "" Then
                ' The list of missing names goes in the second constructor argument; the first
                ' argument is an empty string.
                Throw New ExceptionValoresInvalidos("", strmensagem)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes objUnidadePerInfo into this entity as an upsert. After validation it looks for an
    ''' existing row with the same three key values and reuses it if found; otherwise it appends a
    ''' new row. It then copies every column across. Columns the info object reports as null are set
    ''' null here rather than receiving its stored value.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objUnidadePerInfo As UnidadePerInfo)
        Try
            ' Validation runs before any row is searched or added, so a rejected info object
            ' leaves the current rows and cursor as they were.
            Call ValidaDados(objUnidadePerInfo)
            ' An empty entity skips the key search and adds a row directly.
            If MyBase.RowCount <> 0 Then
                ' The lookup uses the key values carried by objUnidadePerInfo; DefaultView.EOF
                ' after it means no row matched.
                MyBase.FindByPrimaryKey(objUnidadePerInfo)
                ' When a match exists, the found row stays selected and its columns are
                ' overwritten below, so calling AddNew twice with the same key leaves one row, not
                ' two.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The three key columns, Vendido_unid, UsrCad_unid and DataCad_unid are copied without
            ' any null check. On a reused row, the key values written are the same ones the row
            ' was found by.
            Empresa_unid = objUnidadePerInfo.Empresa_unid

            Prod_unid = objUnidadePerInfo.Prod_unid

            NumPer_unid = objUnidadePerInfo.NumPer_unid

            ' Each nullable column follows one pattern. If the info object flags the column null,
            ' SetColumnNull marks it null on this entity; otherwise the typed value is copied, so
            ' a null in the source arrives here as null.
            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().Obra_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().Obra_unid)
            Else
                Obra_unid = objUnidadePerInfo.Obra_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().Qtde_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().Qtde_unid)
            Else
                Qtde_unid = objUnidadePerInfo.Qtde_unid
            End If

            ' Vendido_unid has no null branch and is copied as is.
            Vendido_unid = objUnidadePerInfo.Vendido_unid

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().Codigo_Unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().Codigo_Unid)
            Else
                Codigo_Unid = objUnidadePerInfo.Codigo_Unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().PorcentPr_Unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().PorcentPr_Unid)
            Else
                PorcentPr_Unid = objUnidadePerInfo.PorcentPr_Unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C1_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C1_unid)
            Else
                C1_unid = objUnidadePerInfo.C1_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C2_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C2_unid)
            Else
                C2_unid = objUnidadePerInfo.C2_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C3_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C3_unid)
            Else
                C3_unid = objUnidadePerInfo.C3_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C4_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C4_unid)
            Else
                C4_unid = objUnidadePerInfo.C4_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C5_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C5_unid)
            Else
                C5_unid = objUnidadePerInfo.C5_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C6_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C6_unid)
            Else
                C6_unid = objUnidadePerInfo.C6_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C7_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C7_unid)
            Else
                C7_unid = objUnidadePerInfo.C7_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C8_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C8_unid)
            Else
                C8_unid = objUnidadePerInfo.C8_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C9_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C9_unid)
            Else
                C9_unid = objUnidadePerInfo.C9_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C10_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C10_unid)
            Else
                C10_unid = objUnidadePerInfo.C10_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C11_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C11_unid)
            Else
                C11_unid = objUnidadePerInfo.C11_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C12_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C12_unid)
            Else
                C12_unid = objUnidadePerInfo.C12_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C13_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C13_unid)
            Else
                C13_unid = objUnidadePerInfo.C13_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C14_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C14_unid)
            Else
                C14_unid = objUnidadePerInfo.C14_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C15_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C15_unid)
            Else
                C15_unid = objUnidadePerInfo.C15_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C16_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C16_unid)
            Else
                C16_unid = objUnidadePerInfo.C16_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C17_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C17_unid)
            Else
                C17_unid = objUnidadePerInfo.C17_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C18_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C18_unid)
            Else
                C18_unid = objUnidadePerInfo.C18_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C19_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C19_unid)
            Else
                C19_unid = objUnidadePerInfo.C19_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C20_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C20_unid)
            Else
                C20_unid = objUnidadePerInfo.C20_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C21_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C21_unid)
            Else
                C21_unid = objUnidadePerInfo.C21_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C22_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C22_unid)
            Else
                C22_unid = objUnidadePerInfo.C22_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C23_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C23_unid)
            Else
                C23_unid = objUnidadePerInfo.C23_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C24_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C24_unid)
            Else
                C24_unid = objUnidadePerInfo.C24_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C25_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C25_unid)
            Else
                C25_unid = objUnidadePerInfo.C25_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C26_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C26_unid)
            Else
                C26_unid = objUnidadePerInfo.C26_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C27_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C27_unid)
            Else
                C27_unid = objUnidadePerInfo.C27_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C28_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C28_unid)
            Else
                C28_unid = objUnidadePerInfo.C28_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C29_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C29_unid)
            Else
                C29_unid = objUnidadePerInfo.C29_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C30_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C30_unid)
            Else
                C30_unid = objUnidadePerInfo.C30_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C31_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C31_unid)
            Else
                C31_unid = objUnidadePerInfo.C31_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C32_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C32_unid)
            Else
                C32_unid = objUnidadePerInfo.C32_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C33_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C33_unid)
            Else
                C33_unid = objUnidadePerInfo.C33_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C34_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C34_unid)
            Else
                C34_unid = objUnidadePerInfo.C34_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C35_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C35_unid)
            Else
                C35_unid = objUnidadePerInfo.C35_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C36_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C36_unid)
            Else
                C36_unid = objUnidadePerInfo.C36_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C37_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C37_unid)
            Else
                C37_unid = objUnidadePerInfo.C37_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C38_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C38_unid)
            Else
                C38_unid = objUnidadePerInfo.C38_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C39_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C39_unid)
            Else
                C39_unid = objUnidadePerInfo.C39_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C40_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C40_unid)
            Else
                C40_unid = objUnidadePerInfo.C40_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C41_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C41_unid)
            Else
                C41_unid = objUnidadePerInfo.C41_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C42_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C42_unid)
            Else
                C42_unid = objUnidadePerInfo.C42_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C43_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C43_unid)
            Else
                C43_unid = objUnidadePerInfo.C43_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C44_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C44_unid)
            Else
                C44_unid = objUnidadePerInfo.C44_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().C45_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().C45_unid)
            Else
                C45_unid = objUnidadePerInfo.C45_unid
            End If

            ' The same null-or-copy pattern continues for each remaining nullable column, from
            ' Anexos_unid through UnidadeVendidaDacao_unid.
            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().Anexos_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().Anexos_unid)
            Else
                Anexos_unid = objUnidadePerInfo.Anexos_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().Identificador_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().Identificador_unid)
            Else
                Identificador_unid = objUnidadePerInfo.Identificador_unid
            End If

            ' UsrCad_unid and DataCad_unid are copied directly, because ValidaDadosNotNull has
            ' already rejected any info object where either is unset.
            UsrCad_unid = objUnidadePerInfo.UsrCad_unid

            DataCad_unid = objUnidadePerInfo.DataCad_unid

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().ValPreco_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().ValPreco_unid)
            Else
                ValPreco_unid = objUnidadePerInfo.ValPreco_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().FracaoIdeal_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().FracaoIdeal_unid)
            Else
                FracaoIdeal_unid = objUnidadePerInfo.FracaoIdeal_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().NumObe_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().NumObe_unid)
            Else
                NumObe_unid = objUnidadePerInfo.NumObe_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().ObjEspelhoTop_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().ObjEspelhoTop_unid)
            Else
                ObjEspelhoTop_unid = objUnidadePerInfo.ObjEspelhoTop_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().ObjEspelhoLeft_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().ObjEspelhoLeft_unid)
            Else
                ObjEspelhoLeft_unid = objUnidadePerInfo.ObjEspelhoLeft_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().PorcentComissao_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().PorcentComissao_unid)
            Else
                PorcentComissao_unid = objUnidadePerInfo.PorcentComissao_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().CodTipProd_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().CodTipProd_unid)
            Else
                CodTipProd_unid = objUnidadePerInfo.CodTipProd_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().NumCategStatus_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().NumCategStatus_unid)
            Else
                NumCategStatus_unid = objUnidadePerInfo.NumCategStatus_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().FracaoIdealDecimal_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().FracaoIdealDecimal_unid)
            Else
                FracaoIdealDecimal_unid = objUnidadePerInfo.FracaoIdealDecimal_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().DataEntregaChaves_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().DataEntregaChaves_unid)
            Else
                DataEntregaChaves_unid = objUnidadePerInfo.DataEntregaChaves_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().DataReconhecimentoReceitaMapa_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().DataReconhecimentoReceitaMapa_unid)
            Else
                DataReconhecimentoReceitaMapa_unid = objUnidadePerInfo.DataReconhecimentoReceitaMapa_unid
            End If

            If objUnidadePerInfo.IsColumnNull(objUnidadePerInfo.ColumnNames().UnidadeVendidaDacao_unid) Then
                MyBase.SetColumnNull(objUnidadePerInfo.ColumnNames().UnidadeVendidaDacao_unid)
            Else
                UnidadeVendidaDacao_unid = objUnidadePerInfo.UnidadeVendidaDacao_unid
            End If
        Catch ex As Exception
            ' If any assignment above throws, the columns set before it stay on the row, which may
            ' be a newly added one. The exception is rethrown unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the whole info object to the base Insert; an info object that fails
    ''' validation never reaches the base call.
    ''' </summary>
    Public Sub Insert(ByVal objUnidadePerInfo As UnidadePerInfo)
        Try
            Call ValidaDados(objUnidadePerInfo)
            MyBase.Insert(objUnidadePerInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same validate-then-delegate sequence as Insert, ending in the base Alter. Both
    ''' require UsrCad_unid and DataCad_unid, even when only other columns change.
    ''' </summary>
    Public Sub Alter(ByVal objUnidadePerInfo As UnidadePerInfo)
        Try
            Call ValidaDados(objUnidadePerInfo)
            MyBase.Alter(objUnidadePerInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key alone. The three arguments are packed into a new UnidadePerInfo whose other
    ''' columns stay at their defaults, and that object goes to the Delete overload that takes an
    ''' info object. The argument order is Empresa_unid, NumPer_unid, Prod_unid, so swapping the two
    ''' Int32 values still compiles but targets a different key.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_unid As Int16, ByVal NumPer_unid As Int32, ByVal Prod_unid As Int32)
        Try
            Call ValidaDELETE(Empresa_unid, NumPer_unid, Prod_unid)
            Dim objUnidadePerInfo As UnidadePerInfo
            objUnidadePerInfo = New UnidadePerInfo

            objUnidadePerInfo.Empresa_unid = Empresa_unid

            objUnidadePerInfo.Prod_unid = Prod_unid

            objUnidadePerInfo.NumPer_unid = NumPer_unid

            ' This call resolves to the info-object overload rather than recursing, because its
            ' single argument differs from this method's three-value signature. ValidaDados does
            ' not run on this path, so the unset UsrCad_unid and DataCad_unid do not block the
            ' deletion.
            Delete(objUnidadePerInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
