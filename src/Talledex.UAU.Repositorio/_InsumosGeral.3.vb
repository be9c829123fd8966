' Maps a row from the table named by QuerySource to string-typed accessors and builds the Command
' objects that insert, update and delete that row. Each s_ property reads through IsColumnNull and
' a GetXAsString converter, and on write turns an empty string into a column null or else converts
' through SetXAsString into the typed property. GetInsertCommand and GetUpdateCommand both draw
' their parameters from CreateParameters, so its append order fixes the column order and the order
' of the positional ? placeholders. GetDeleteCommand carries only Cod_ins, the single key that
' GetPrimaryKeyFields reports. Where, Aggregate and Joins are built on first use and cached in
' fields shared with the rest of the partial class, and Item positions the cursor by rewinding and
' stepping forward.
#Region " Imports "

Imports System.Text
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports UAUADODB

#End Region

Partial Public MustInherit Class _InsumosGeral
    Inherits SqlClientEntity

#Region "Properties"

    ''' <summary>
    ''' Every s_ property here follows one pattern: a null column reads back as String.Empty, and
    ''' writing String.Empty stores a null. A stored empty string and a null therefore look the same
    ''' to callers. Because VB string equality treats Nothing as equal to "", assigning Nothing also
    ''' stores a null.
    ''' </summary>
    Public Overridable Property s_CodLocArm_Ins() As System.String
        Get
            ' The column name passed to IsColumnNull must be the same as the one given to GetField
            ' below, or the null check and the read would look at different columns.
            If (IsColumnNull("CodLocArm_Ins")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CodLocArm_Ins, "CodLocArm_Ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("CodLocArm_Ins")
            Else
                Me.CodLocArm_Ins = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NCM_Ins() As System.String
        Get
            If (IsColumnNull("NCM_Ins")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.NCM_Ins, "NCM_Ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("NCM_Ins")
            Else
                Me.NCM_Ins = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column round-trips through the Byte converters, not the string ones, so any non-empty
    ''' text assigned here has to be something SetByteAsString can turn into a byte.
    ''' </summary>
    Public Overridable Property s_IndUtilizacaoBem_ins() As System.String
        Get
            If (IsColumnNull("IndUtilizacaoBem_ins")) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.IndUtilizacaoBem_ins, "IndUtilizacaoBem_ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("IndUtilizacaoBem_ins")
            Else
                Me.IndUtilizacaoBem_ins = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapEstorno_ins() As System.String
        Get
            If (IsColumnNull("CapEstorno_ins")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapEstorno_ins, "CapEstorno_ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("CapEstorno_ins")
            Else
                Me.CapEstorno_ins = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This boolean column is exposed as text. The exact spelling returned, and the spellings
    ''' accepted on write, are decided by GetBooleanAsString and SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_ControlaPrecoMeta_Ins() As System.String
        Get
            If (IsColumnNull("ControlaPrecoMeta_Ins")) Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.ControlaPrecoMeta_Ins, "ControlaPrecoMeta_Ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("ControlaPrecoMeta_Ins")
            Else
                Me.ControlaPrecoMeta_Ins = SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapacTrabEquip_ins() As System.String
        Get
            If (IsColumnNull("CapacTrabEquip_ins")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapacTrabEquip_ins, "CapacTrabEquip_ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("CapacTrabEquip_ins")
            Else
                Me.CapacTrabEquip_ins = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodMarcPat_Ins() As System.String
        Get
            If (IsColumnNull("CodMarcPat_Ins")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CodMarcPat_Ins, "CodMarcPat_Ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("CodMarcPat_Ins")
            Else
                Me.CodMarcPat_Ins = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like ControlaPrecoMeta_Ins, this column goes through the Boolean converters, so its text
    ''' form matches that property's.
    ''' </summary>
    Public Overridable Property s_ItemManutPat_Ins() As System.String
        Get
            If (IsColumnNull("ItemManutPat_Ins")) Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.ItemManutPat_Ins, "ItemManutPat_Ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("ItemManutPat_Ins")
            Else
                Me.ItemManutPat_Ins = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column goes through the Integer converters, and s_NumApi_ins below uses the Short ones,
    ''' so the numbers they accept follow those types.
    ''' </summary>
    Public Overridable Property s_CodSubGrPat_Ins() As System.String
        Get
            If (IsColumnNull("CodSubGrPat_Ins")) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(Me.fields.CodSubGrPat_Ins, "CodSubGrPat_Ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("CodSubGrPat_Ins")
            Else
                Me.CodSubGrPat_Ins = SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumApi_ins() As System.String
        Get
            If (IsColumnNull("NumApi_ins")) Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(Me.fields.NumApi_ins, "NumApi_ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("NumApi_ins")
            Else
                Me.NumApi_ins = SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CEST_ins() As System.String
        Get
            If (IsColumnNull("CEST_ins")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CEST_ins, "CEST_ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("CEST_ins")
            Else
                Me.CEST_ins = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapTransacaoFin_ins() As System.String
        Get
            If (IsColumnNull("CapTransacaoFin_ins")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapTransacaoFin_ins, "CapTransacaoFin_ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("CapTransacaoFin_ins")
            Else
                Me.CapTransacaoFin_ins = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CategMovFin_ins() As System.String
        Get
            If (IsColumnNull("CategMovFin_ins")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CategMovFin_ins, "CategMovFin_ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("CategMovFin_ins")
            Else
                Me.CategMovFin_ins = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column and the two after it use the Double converters, so text written to them must
    ''' parse as a Double through SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_PorcTolEntrega_ins() As System.String
        Get
            If (IsColumnNull("PorcTolEntrega_ins")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PorcTolEntrega_ins, "PorcTolEntrega_ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("PorcTolEntrega_ins")
            Else
                Me.PorcTolEntrega_ins = SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcTotPrecoUnit_ins() As System.String
        Get
            If (IsColumnNull("PorcTotPrecoUnit_ins")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PorcTotPrecoUnit_ins, "PorcTotPrecoUnit_ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("PorcTotPrecoUnit_ins")
            Else
                Me.PorcTotPrecoUnit_ins = SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcTotPrecoUnitReducao_ins() As System.String
        Get
            If (IsColumnNull("PorcTotPrecoUnitReducao_ins")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PorcTotPrecoUnitReducao_ins, "PorcTotPrecoUnitReducao_ins"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If (String.Empty = value) Then
                SetColumnNull("PorcTotPrecoUnitReducao_ins")
            Else
                Me.PorcTotPrecoUnitReducao_ins = SetDoubleAsString(value)
            End If
        End Set
    End Property

#End Region 'Properties

#Region "String Properties"

#End Region 'String Properties

#Region "Where Clause"
    ''' <summary>
    ''' The WhereClause is created on first access and kept in _whereClause. Every later call
    ''' returns that same instance, so any state it holds persists between calls on this object.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region 'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' The AggregateClause is lazily created and cached the same way as Where, and one instance is
    ''' shared by all callers of this object.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region 'Aggregate Clause

#Region "Fields Struct"

#End Region 'Fields Struct

#Region "Insert, Delete, Update, Move Next, GetCurrent, ValidaDados"

    ''' <summary>
    ''' Builds a positional INSERT from the full parameter set. With parameters Cod_ins, Descr_ins
    ''' and so on, the column list grows as "[Cod_ins],[Descr_ins],..." and the value list as
    ''' "?,?,...", one entry for each of the 54 parameters CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim parameterNames As StringBuilder = New StringBuilder
        Dim paramterPlaceHolders As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim p As Parameter
        ' The column name and its placeholder are appended in the same pass, so the nth column
        ' always lines up with the nth ? and therefore with the nth parameter value.
        For Each p In cmd.Parameters
            parameterNames.Append("[")
            ' Any @ in the parameter name is stripped so that the bracketed text is the bare
            ' column name.
            parameterNames.Append(p.Name.Replace("@", ""))
            parameterNames.Append("],")
            paramterPlaceHolders.Append("?,")
        Next p

        ' ToString(0, Length - 1) drops the trailing comma from each list. That relies on at least
        ' one parameter being present, because an empty builder would give a length of -1. Since ?
        ' binds by position, reordering CreateParameters reorders the values sent with no other
        ' change needed here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parameterNames.ToString(0, parameterNames.Length - 1), paramterPlaceHolders.ToString(0, paramterPlaceHolders.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same 54 parameters as the insert, including the key Cod_ins, and leaves the SQL
    ''' text to GetSQLUpdate, which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is attached, matching the single column returned by
    ''' GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim parameterNames As StringBuilder = New StringBuilder
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_InsumosGeral.Parameters.Cod_ins)
        ' The text from CriaDeclaracaoParametros is assigned first and the DELETE is then appended
        ' with &=. Reversing these two steps would overwrite the DELETE statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This is the single list of columns written by both the insert and the update. A column added
    ''' here reaches both commands, and its position sets its place in the INSERT column list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_InsumosGeral.Parameters.Cod_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Descr_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Unid_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Conf_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.QuemCad_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.AtInat_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Tvenc_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Compra_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Antec_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Util_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Est_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.TPagto_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Categ_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.G1G2_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Cap_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Mao_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Encargo_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Tcompra_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.NTVenc_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Tipo_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.NCompra_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.DtVenc_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.DataCad_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.DataAlt_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.UsrAlt_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Anexos_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CodTipoNet_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CodDeprec_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CodGrupo_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Patrimonio_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Preco_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Dtcot_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.Moeda_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.PrecoImProd_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.PorServ_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CapAplic_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.QtdeEstMin_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.QtdeEstMax_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CodLocArm_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.NCM_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.IndUtilizacaoBem_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CapEstorno_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.ControlaPrecoMeta_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CapacTrabEquip_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CodMarcPat_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.ItemManutPat_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CodSubGrPat_Ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.NumApi_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CEST_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CapTransacaoFin_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.CategMovFin_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.PorcTolEntrega_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.PorcTotPrecoUnit_ins)
        cmd.Parameters.Append(_InsumosGeral.Parameters.PorcTotPrecoUnitReducao_ins)
    End Sub

    ''' <summary>
    ''' Cod_ins is the only key column. It is the one parameter the delete command binds, and the
    ''' one field ValidaDadosNotNull checks.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Cod_ins"}
    End Function
    ''' <summary>
    ''' Index is zero-based from the first row. Each call rewinds and steps forward, so the cost
    ''' grows with the target position rather than with the distance from the current row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount takes RowCount - 1 moves from the first row, so the
        ' cursor ends on the last row. With 5 rows and Index 9, it makes four moves.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' The bound RowCount - 2 gives RowCount - 1 moves. With zero or one row the loop does
            ' not run, and the cursor stays at the rewound position. An empty result set enters
            ' this branch for Index 0, because 0 >= 0.
            For i As Integer = 0 To Me.RowCount - 2
                MoveNext()
            Next i
            Return
        End If

        ' Negative indexes are treated like zero, so they leave the cursor on the first row.
        If Index <= 0 Then
            Rewind()
            Return
        End If

        ' For an index between 1 and RowCount - 1, the cursor makes Index moves. For example,
        ' Index 2 on 5 rows runs j = 0 and 1, which ends on the third row.
        Me.Rewind()
        For j As Integer = 0 To Index - 1
            Me.MoveNext()
        Next j
    End Sub

    ''' <summary>
    ''' Only delegates to ValidaDadosNotNull. The bare Throw rethrows the original exception with
    ''' its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInsumosGeralInfo As InsumosGeralInfo)
        Try
            ValidaDadosNotNull(objInsumosGeralInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Cod_ins As String)
    End Sub

    ''' <summary>
    ''' Builds a comma-terminated list of the names of missing fields, for example "Cod_ins,", and
    ''' throws ExceptionValoresInvalidos with an empty first argument and that list when it is
    ''' non-empty. The check is Is Nothing, so an empty-string Cod_ins passes and only Nothing
    ''' fails.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInsumosGeralInfo As InsumosGeralInfo)
        Dim strErro As String = ""
        Try
            If objInsumosGeralInfo.Cod_ins Is Nothing Then
                strErro &= "Cod_ins,"
            End If
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region 'Insert, Delete, Update, Move Next, GetCurrent, ValidaDados

#Region "Special where Clausule "
#End Region 'Special where Clausule 

#Region "Collection Methods "
#End Region 'Collection Methods 

#Region "Colletion Type property "
#End Region 'Colletion Type property 

#Region "Join methods"

    ''' <summary>
    ''' Gets the Joins property.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' On first access the proxy is created and registered with Query through SetJoins.
            ' Registration happens once, and later calls return the same proxy that is already
            ' attached to the query.
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

End Class
