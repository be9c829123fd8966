''' <summary>
''' Base entity for the PropostaCustasRetencao table, keyed by NumPropPven_pcr.
''' </summary>
Public MustInherit Class _PropostaCustasRetencao
    Inherits SqlClientEntity

    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        Me.QuerySource = "PropostaCustasRetencao"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    <ComVisible(False)> _
    Public Class WhereClause

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Each read of these properties builds a new WhereParameter and registers it on the
            ''' owning entity's query, so reading the same property twice adds the same filter
            ''' twice; the cached properties on WhereClause exist to avoid that.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPropPven_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPropPven_pcr, Parameters.NumPropPven_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMaximo_pcr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValMaximo_pcr, Parameters.ValMaximo_pcr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers the filter through TearOff and keeps the result, so later reads
        ''' return that same object and the query holds the filter once until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property NumPropPven_pcr() As WhereParameter
            Get
                If _NumPropPven_pcr_W Is Nothing Then
                    _NumPropPven_pcr_W = TearOff.NumPropPven_pcr
                End If
                Return _NumPropPven_pcr_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as NumPropPven_pcr: one registration per column until the reset.
        ''' </summary>
        Public ReadOnly Property ValMaximo_pcr() As WhereParameter
            Get
                If _ValMaximo_pcr_W Is Nothing Then
                    _ValMaximo_pcr_W = TearOff.ValMaximo_pcr
                End If
                Return _ValMaximo_pcr_W
            End Get
        End Property

        Private _NumPropPven_pcr_W As WhereParameter = Nothing
        Private _ValMaximo_pcr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed: clearing the cached fields alone would leave the old filters in
        ''' the query, and flushing alone would make later reads return parameters the query no
        ''' longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()
            _NumPropPven_pcr_W = Nothing
            _ValMaximo_pcr_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused, so every tear-off property points back to this clause
        ''' and its entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Returns whatever LoadFromSql reports for an unfiltered SELECT over the whole QuerySource
    ''' table.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' The key goes into a dictionary keyed by its Parameter object. CriaDeclaracaoParametros turns
    ''' the dictionary into declaration text that is placed ahead of the SELECT. The WHERE text
    ''' comes from the base class, and GetPrimaryKeyFields below names the single key column.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPropPven_pcr As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_PropostaCustasRetencao.Parameters.NumPropPven_pcr, NumPropPven_pcr)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As PropostaCustasRetencaoColumnNames = Nothing
    ''' <summary>
    ''' Builds the column-name object on first call and returns the same instance afterwards, giving
    ''' COM clients the constants from ColumnNames.
    ''' </summary>
    Public Function ColumnNamesCOM() As PropostaCustasRetencaoColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New PropostaCustasRetencaoColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Reads and writes go through the base class's typed accessors on the Field that GetField
    ''' resolves, using the slot in fields together with the column name.
    ''' </summary>
    Public Overridable Property NumPropPven_pcr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumPropPven_pcr, ColumnNames.NumPropPven_pcr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumPropPven_pcr, ColumnNames.NumPropPven_pcr), Value)
        End Set
    End Property

    Public Overridable Property ValMaximo_pcr As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._ValMaximo_pcr, ColumnNames.ValMaximo_pcr))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._ValMaximo_pcr, ColumnNames.ValMaximo_pcr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Treats the empty string as null in both directions. Setting "" marks the column null and the
    ''' getter then returns "". Setting "42" is converted by SetIntegerAsString and stored through
    ''' the typed NumPropPven_pcr setter.
    ''' </summary>
    Public Overridable Property s_NumPropPven_pcr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPropPven_pcr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumPropPven_pcr, ColumnNames.NumPropPven_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPropPven_pcr)
            Else
                Me.NumPropPven_pcr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same null rule as s_NumPropPven_pcr. A non-empty value is converted by
    ''' SetDoubleAsString before the typed setter stores it.
    ''' </summary>
    Public Overridable Property s_ValMaximo_pcr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValMaximo_pcr) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._ValMaximo_pcr, ColumnNames.ValMaximo_pcr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValMaximo_pcr)
            Else
                Me.ValMaximo_pcr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first access with this entity, so all filters go to this instance's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property call creates a fresh parameter object, so every command built below gets its
    ''' own instances. The size argument is 0 for both.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property NumPropPven_pcr As UAUADODB.Parameter
            Get
                ' Apart from the "@", the name must match the column, because GetInsertCommand
                ' removes "@" to build the column list.
                Return UAUADODBUtil.CriaADODBAParameter("@NumPropPven_pcr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValMaximo_pcr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValMaximo_pcr", SqlDbType.Float, 0)
            End Get
        End Property

    End Class

    <ComClass()> _
    Public Class PropostaCustasRetencaoColumnNames

        Public ReadOnly Property NumPropPven_pcr As String
            Get
                Return ColumnNames.NumPropPven_pcr
            End Get
        End Property

        Public ReadOnly Property ValMaximo_pcr As String
            Get
                Return ColumnNames.ValMaximo_pcr
            End Get
        End Property

    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These strings are used as real column names in SQL, in null checks and in field lookups,
        ''' so they must match the table exactly.
        ''' </summary>
        Public Const NumPropPven_pcr As String = "NumPropPven_pcr"
        Public Const ValMaximo_pcr As String = "ValMaximo_pcr"
    End Class

    ''' <summary>
    ''' Holds one Field slot per column, each handed to GetField together with the column name on
    ''' every property access.
    ''' </summary>
    Private Class MyFields
        Public _NumPropPven_pcr As UAUADODB.Field
        Public _ValMaximo_pcr As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Columns and placeholders come from the parameter list. With the two parameters from
    ''' CreateParameters, the trailing commas are cut by Length - 1, giving INSERT INTO
    ''' [PropostaCustasRetencao] ([NumPropPven_pcr],[ValMaximo_pcr]) VALUES (?,?). The "?" markers
    ''' are positional, so values bind in the order CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set as insert, and the base class's GetSQLUpdate builds the
    ''' statement text from it.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended because the WHERE clause filters on the primary key
    ''' alone. The declaration text comes first and the DELETE statement is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumPropPven_pcr)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order here sets both the INSERT column order and the order of the positional
    ''' placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumPropPven_pcr)
        cmd.Parameters.Append(Parameters.ValMaximo_pcr)
    End Sub

    ''' <summary>
    ''' A single-column key. The literal must stay equal to ColumnNames.NumPropPven_pcr.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumPropPven_pcr"}
    End Function

    ''' <summary>
    ''' Starts a new row, then copies each column while keeping its null state. A null column in the
    ''' source stays null here instead of taking the typed default.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPropostaCustasRetencaoInfo As PropostaCustasRetencaoInfo)
        MyBase.AddNew()
        If objPropostaCustasRetencaoInfo.IsColumnNull(ColumnNames.NumPropPven_pcr) Then
            Me.SetColumnNull(ColumnNames.NumPropPven_pcr)
        Else
            Me.NumPropPven_pcr = objPropostaCustasRetencaoInfo.NumPropPven_pcr
        End If
        If objPropostaCustasRetencaoInfo.IsColumnNull(ColumnNames.ValMaximo_pcr) Then
            Me.SetColumnNull(ColumnNames.ValMaximo_pcr)
        Else
            Me.ValMaximo_pcr = objPropostaCustasRetencaoInfo.ValMaximo_pcr
        End If
    End Sub

    ''' <summary>
    ''' The Info object goes straight to the base class's Insert, and the same holds for Alter and
    ''' Delete below.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPropostaCustasRetencaoInfo As PropostaCustasRetencaoInfo)
        MyBase.Insert(objPropostaCustasRetencaoInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objPropostaCustasRetencaoInfo As PropostaCustasRetencaoInfo)
        MyBase.Alter(objPropostaCustasRetencaoInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objPropostaCustasRetencaoInfo As PropostaCustasRetencaoInfo)
        MyBase.Delete(objPropostaCustasRetencaoInfo)
    End Sub

    Public Function GetInfoData() As PropostaCustasRetencaoInfo
        Dim objPropostaCustasRetencaoInfo As PropostaCustasRetencaoInfo = New PropostaCustasRetencaoInfo
        ' With no rows, or once the cursor is past the end, an empty Info object is returned.
        ' Otherwise only the non-null columns of the current row are copied, and null columns keep
        ' the Info object's defaults.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.NumPropPven_pcr) Then objPropostaCustasRetencaoInfo.NumPropPven_pcr = Me.NumPropPven_pcr
            If Not Me.IsColumnNull(ColumnNames.ValMaximo_pcr) Then objPropostaCustasRetencaoInfo.ValMaximo_pcr = Me.ValMaximo_pcr
        End If
        Return objPropostaCustasRetencaoInfo
    End Function

End Class
