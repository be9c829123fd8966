''' <summary>
''' Base entity for the ParcelasMeioRecebimento table, keyed by Num_Pmr.
''' </summary>
Public MustInherit Class _ParcelasMeioRecebimento
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property passes its slot, together
    ''' with the matching ColumnNames constant, to GetField when it reads or writes the current row.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the first read of Where, which creates the clause once and keeps it for
    ''' this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' The table name set here is reused as QuerySource by LoadAll, LoadByPrimaryKey, the
        ' insert and delete text, and the where parameter registration. All of them must agree on
        ' the table.
        Me.QuerySource = "ParcelasMeioRecebimento"
    End Sub

    ''' <summary>
    ''' Adds a blank row only. The overload that takes a ParcelasMeioRecebimentoInfo is the one that
    ''' fills the columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this entity's query. The WhereClause properties hand out one
    ''' cached parameter per column, while TearOff hands out a fresh one on every access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Each property read here creates a new WhereParameter and registers it with the query at
        ''' once. Reading Num_Pmr twice therefore adds two Num_Pmr conditions, which is how a second
        ''' condition on the same column is added.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Pmr() As WhereParameter
                Get
                    ' The operand starts as Equal, and the name and parameter come from
                    ' ColumnNames and Parameters. Both must match the real column and its "@"
                    ' parameter for the filter to bind.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Pmr, Parameters.Num_Pmr, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the query even when the returned parameter is never used.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMdr_Pmr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMdr_Pmr, Parameters.NumMdr_Pmr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_Pmr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_Pmr, Parameters.TipoPar_Pmr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_Pmr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Pmr, Parameters.Empresa_Pmr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Pmr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Pmr, Parameters.Obra_Pmr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Pmr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Pmr, Parameters.UsrCad_Pmr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Pmr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Pmr, Parameters.DataCad_Pmr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff, which registers the condition. Later reads return
        ''' the cached parameter without registering again, so Where.Num_Pmr used twice still gives
        ''' one condition.
        ''' </summary>
        Public ReadOnly Property Num_Pmr() As WhereParameter
            Get
                ' A Nothing check is the only guard, so the cache is cleared only by
                ' WhereClauseReset.
                If _Num_Pmr_W Is Nothing Then
                    _Num_Pmr_W = TearOff.Num_Pmr
                End If
                Return _Num_Pmr_W
            End Get
        End Property

        Public ReadOnly Property NumMdr_Pmr() As WhereParameter
            Get
                If _NumMdr_Pmr_W Is Nothing Then
                    _NumMdr_Pmr_W = TearOff.NumMdr_Pmr
                End If
                Return _NumMdr_Pmr_W
            End Get
        End Property

        Public ReadOnly Property TipoPar_Pmr() As WhereParameter
            Get
                If _TipoPar_Pmr_W Is Nothing Then
                    _TipoPar_Pmr_W = TearOff.TipoPar_Pmr
                End If
                Return _TipoPar_Pmr_W
            End Get
        End Property

        Public ReadOnly Property Empresa_Pmr() As WhereParameter
            Get
                If _Empresa_Pmr_W Is Nothing Then
                    _Empresa_Pmr_W = TearOff.Empresa_Pmr
                End If
                Return _Empresa_Pmr_W
            End Get
        End Property

        Public ReadOnly Property Obra_Pmr() As WhereParameter
            Get
                If _Obra_Pmr_W Is Nothing Then
                    _Obra_Pmr_W = TearOff.Obra_Pmr
                End If
                Return _Obra_Pmr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Pmr() As WhereParameter
            Get
                If _UsrCad_Pmr_W Is Nothing Then
                    _UsrCad_Pmr_W = TearOff.UsrCad_Pmr
                End If
                Return _UsrCad_Pmr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Pmr() As WhereParameter
            Get
                If _DataCad_Pmr_W Is Nothing Then
                    _DataCad_Pmr_W = TearOff.DataCad_Pmr
                End If
                Return _DataCad_Pmr_W
            End Get
        End Property

        ''' <summary>
        ''' These caches pair with the properties above. They must be cleared together with the
        ''' query's where parameters, or a cached parameter would point at a condition the query no
        ''' longer holds.
        ''' </summary>
        Private _Num_Pmr_W As WhereParameter = Nothing
        Private _NumMdr_Pmr_W As WhereParameter = Nothing
        Private _TipoPar_Pmr_W As WhereParameter = Nothing
        Private _Empresa_Pmr_W As WhereParameter = Nothing
        Private _Obra_Pmr_W As WhereParameter = Nothing
        Private _UsrCad_Pmr_W As WhereParameter = Nothing
        Private _DataCad_Pmr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached parameter and then flushes the query's where list. After a reset,
        ''' the next read of a column property registers a new condition.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_Pmr_W = Nothing
            _NumMdr_Pmr_W = Nothing
            _TipoPar_Pmr_W = Nothing
            _Empresa_Pmr_W = Nothing
            _Obra_Pmr_W = Nothing
            _UsrCad_Pmr_W = Nothing
            _DataCad_Pmr_W = Nothing
            ' The flush runs after the caches are cleared. Both steps are needed, because flushing
            ' alone would leave cached parameters that are no longer in the query.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity is kept so that every parameter created through TearOff is added to that
        ''' entity's Query under its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use with a back reference to this clause. That reference is how the
        ''' tear-off reaches the private _entity field.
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
    ''' Selects every row and column of the table with no filter and no parameters. The table name
    ''' is not bracketed here, unlike in the keyed load and the commands.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads at most the rows whose Num_Pmr equals the given value. The result comes straight from
    ''' LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Pmr As Long) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_ParcelasMeioRecebimento.Parameters.Num_Pmr, Num_Pmr)
        ' The parameter declaration text comes first, and the SELECT is appended to it, so the
        ' statement can refer to @Num_Pmr.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' GetWherePrimaryKey builds the condition from GetPrimaryKeyFields, which returns only
        ' "Num_Pmr". The dictionary key added above must therefore be the Num_Pmr parameter.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As ParcelasMeioRecebimentoColumnNames = Nothing
    ''' <summary>
    ''' Created once on first call and then reused. It exposes the column names as instance
    ''' properties because the ColumnNames constants are not COM visible.
    ''' </summary>
    Public Function ColumnNamesCOM() As ParcelasMeioRecebimentoColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New ParcelasMeioRecebimentoColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Reads and writes the current row through GetField. Long matches the BigInt type declared in
    ''' Parameters.Num_Pmr, and the other typed properties pair with their parameters in the same
    ''' way.
    ''' </summary>
    Public Overridable Property Num_Pmr As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields._Num_Pmr, ColumnNames.Num_Pmr))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields._Num_Pmr, ColumnNames.Num_Pmr), Value)
        End Set
    End Property

    Public Overridable Property NumMdr_Pmr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumMdr_Pmr, ColumnNames.NumMdr_Pmr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumMdr_Pmr, ColumnNames.NumMdr_Pmr), Value)
        End Set
    End Property

    Public Overridable Property TipoPar_Pmr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._TipoPar_Pmr, ColumnNames.TipoPar_Pmr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._TipoPar_Pmr, ColumnNames.TipoPar_Pmr), Value)
        End Set
    End Property

    Public Overridable Property Empresa_Pmr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_Pmr, ColumnNames.Empresa_Pmr))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_Pmr, ColumnNames.Empresa_Pmr), Value)
        End Set
    End Property

    Public Overridable Property Obra_Pmr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Obra_Pmr, ColumnNames.Obra_Pmr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Obra_Pmr, ColumnNames.Obra_Pmr), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_Pmr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrCad_Pmr, ColumnNames.UsrCad_Pmr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrCad_Pmr, ColumnNames.UsrCad_Pmr), Value)
        End Set
    End Property

    Public Overridable Property DataCad_Pmr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataCad_Pmr, ColumnNames.DataCad_Pmr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataCad_Pmr, ColumnNames.DataCad_Pmr), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form turns database null into empty text and back. For example, setting "" nulls
    ''' the column, and reading a null column gives "".
    ''' </summary>
    Public Overridable Property s_Num_Pmr As String
        Get
            ' Null is tested first, so GetLongAsString only runs when the column holds a value.
            If MyBase.IsColumnNull(ColumnNames.Num_Pmr) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields._Num_Pmr, ColumnNames.Num_Pmr))
            End If
        End Get
        Set(ByVal Value As String)
            ' Empty text means null, so there is no way to store an empty string through the s_
            ' properties of the text columns.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_Pmr)
            Else
                ' Text that is not empty is converted by SetLongAsString and written through the
                ' overridable Num_Pmr property. An override in a derived class therefore applies
                ' here too.
                Me.Num_Pmr = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMdr_Pmr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMdr_Pmr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumMdr_Pmr, ColumnNames.NumMdr_Pmr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumMdr_Pmr)
            Else
                Me.NumMdr_Pmr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a string column, a stored empty string and a null both read back as "". Writing "" here
    ''' always stores null.
    ''' </summary>
    Public Overridable Property s_TipoPar_Pmr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoPar_Pmr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._TipoPar_Pmr, ColumnNames.TipoPar_Pmr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoPar_Pmr)
            Else
                Me.TipoPar_Pmr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_Pmr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_Pmr) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_Pmr, ColumnNames.Empresa_Pmr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_Pmr)
            Else
                Me.Empresa_Pmr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_Pmr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_Pmr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Obra_Pmr, ColumnNames.Obra_Pmr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_Pmr)
            Else
                Me.Obra_Pmr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_Pmr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_Pmr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrCad_Pmr, ColumnNames.UsrCad_Pmr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_Pmr)
            Else
                Me.UsrCad_Pmr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date goes to and from text through the base conversion helpers. As with the other
    ''' columns, empty text stands for null.
    ''' </summary>
    Public Overridable Property s_DataCad_Pmr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_Pmr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataCad_Pmr, ColumnNames.DataCad_Pmr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_Pmr)
            Else
                Me.DataCad_Pmr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates the clause bound to this entity. All where filters built through it go into
    ''' this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read instead of returning a stored
    ''' parameter. The name, minus "@", must equal the column name, because the insert builds its
    ''' column list from it.
    ''' </summary>
    Public Class Parameters

        ''' <summary>
        ''' The SqlDbType values follow the typed properties: BigInt for Long, Int for Integer,
        ''' VarChar for String, SmallInt for Short, and DateTime for DateTime. Every size is passed
        ''' as 0.
        ''' </summary>
        Public Shared ReadOnly Property Num_Pmr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Pmr", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMdr_Pmr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMdr_Pmr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPar_Pmr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_Pmr", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_Pmr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Pmr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Pmr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Pmr", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Pmr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Pmr", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Pmr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Pmr", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A COM-visible copy of ColumnNames, where each property returns the matching constant, so COM
    ''' clients can get the column names without the hidden constants.
    ''' </summary>
    <ComClass()> _
    Public Class ParcelasMeioRecebimentoColumnNames

        Public ReadOnly Property Num_Pmr As String
            Get
                Return ColumnNames.Num_Pmr
            End Get
        End Property

        Public ReadOnly Property NumMdr_Pmr As String
            Get
                Return ColumnNames.NumMdr_Pmr
            End Get
        End Property

        Public ReadOnly Property TipoPar_Pmr As String
            Get
                Return ColumnNames.TipoPar_Pmr
            End Get
        End Property

        Public ReadOnly Property Empresa_Pmr As String
            Get
                Return ColumnNames.Empresa_Pmr
            End Get
        End Property

        Public ReadOnly Property Obra_Pmr As String
            Get
                Return ColumnNames.Obra_Pmr
            End Get
        End Property

        Public ReadOnly Property UsrCad_Pmr As String
            Get
                Return ColumnNames.UsrCad_Pmr
            End Get
        End Property

        Public ReadOnly Property DataCad_Pmr As String
            Get
                Return ColumnNames.DataCad_Pmr
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These names are used for GetField, IsColumnNull, SetColumnNull and the where parameters.
    ''' Each value has to equal the database column name exactly.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_Pmr As String = "Num_Pmr"
        Public Const NumMdr_Pmr As String = "NumMdr_Pmr"
        Public Const TipoPar_Pmr As String = "TipoPar_Pmr"
        Public Const Empresa_Pmr As String = "Empresa_Pmr"
        Public Const Obra_Pmr As String = "Obra_Pmr"
        Public Const UsrCad_Pmr As String = "UsrCad_Pmr"
        Public Const DataCad_Pmr As String = "DataCad_Pmr"
    End Class

    ''' <summary>
    ''' One field reference per column, owned by this entity through its private fields instance.
    ''' </summary>
    Private Class MyFields
        Public _Num_Pmr As UAUADODB.Field
        Public _NumMdr_Pmr As UAUADODB.Field
        Public _TipoPar_Pmr As UAUADODB.Field
        Public _Empresa_Pmr As UAUADODB.Field
        Public _Obra_Pmr As UAUADODB.Field
        Public _UsrCad_Pmr As UAUADODB.Field
        Public _DataCad_Pmr As UAUADODB.Field
    End Class

    ''' <summary>
    ''' The column list and the placeholder list are both built from the parameter list, so they
    ''' always have the same count and order. Num_Pmr is included, so the key value is sent with the
    ''' insert.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Stripping "@" turns "@Num_Pmr" into "[Num_Pmr],". This is why each parameter name
            ' must equal its column name.
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. For the seven parameters the result is
        ' INSERT INTO [ParcelasMeioRecebimento] with seven bracketed columns and VALUES
        ' (?,?,?,?,?,?,?). This needs CreateParameters to append at least one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter order as the insert, and GetSQLUpdate turns that list into the
    ''' statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, because the WHERE clause from GetWherePrimaryKey filters
    ''' on Num_Pmr alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_Pmr)
        ' The declaration text is assigned first and the DELETE is appended after it, so @Num_Pmr
        ' is declared before it is used.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order here is the binding order for the "?" placeholders in the insert. Moving a line
    ''' reorders both lists at once, but any code that binds values by position has to follow the
    ''' same order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_Pmr)
        cmd.Parameters.Append(Parameters.NumMdr_Pmr)
        cmd.Parameters.Append(Parameters.TipoPar_Pmr)
        cmd.Parameters.Append(Parameters.Empresa_Pmr)
        cmd.Parameters.Append(Parameters.Obra_Pmr)
        cmd.Parameters.Append(Parameters.UsrCad_Pmr)
        cmd.Parameters.Append(Parameters.DataCad_Pmr)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_Pmr"}
    End Function

    ''' <summary>
    ''' Always adds a new row, with no lookup of an existing key. It then copies every column,
    ''' including Num_Pmr, from the info object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParcelasMeioRecebimentoInfo As ParcelasMeioRecebimentoInfo)
        ' Calls the base AddNew directly, so an override of AddNew in a derived class is not run
        ' here.
        MyBase.AddNew()
        ' Each column keeps its null from the source. A null in the info object becomes
        ' SetColumnNull here instead of being copied as a default value.
        If objParcelasMeioRecebimentoInfo.IsColumnNull(ColumnNames.Num_Pmr) Then
            Me.SetColumnNull(ColumnNames.Num_Pmr)
        Else
            Me.Num_Pmr = objParcelasMeioRecebimentoInfo.Num_Pmr
        End If
        If objParcelasMeioRecebimentoInfo.IsColumnNull(ColumnNames.NumMdr_Pmr) Then
            Me.SetColumnNull(ColumnNames.NumMdr_Pmr)
        Else
            Me.NumMdr_Pmr = objParcelasMeioRecebimentoInfo.NumMdr_Pmr
        End If
        If objParcelasMeioRecebimentoInfo.IsColumnNull(ColumnNames.TipoPar_Pmr) Then
            Me.SetColumnNull(ColumnNames.TipoPar_Pmr)
        Else
            Me.TipoPar_Pmr = objParcelasMeioRecebimentoInfo.TipoPar_Pmr
        End If
        If objParcelasMeioRecebimentoInfo.IsColumnNull(ColumnNames.Empresa_Pmr) Then
            Me.SetColumnNull(ColumnNames.Empresa_Pmr)
        Else
            Me.Empresa_Pmr = objParcelasMeioRecebimentoInfo.Empresa_Pmr
        End If
        If objParcelasMeioRecebimentoInfo.IsColumnNull(ColumnNames.Obra_Pmr) Then
            Me.SetColumnNull(ColumnNames.Obra_Pmr)
        Else
            Me.Obra_Pmr = objParcelasMeioRecebimentoInfo.Obra_Pmr
        End If
        If objParcelasMeioRecebimentoInfo.IsColumnNull(ColumnNames.UsrCad_Pmr) Then
            Me.SetColumnNull(ColumnNames.UsrCad_Pmr)
        Else
            Me.UsrCad_Pmr = objParcelasMeioRecebimentoInfo.UsrCad_Pmr
        End If
        If objParcelasMeioRecebimentoInfo.IsColumnNull(ColumnNames.DataCad_Pmr) Then
            Me.SetColumnNull(ColumnNames.DataCad_Pmr)
        Else
            Me.DataCad_Pmr = objParcelasMeioRecebimentoInfo.DataCad_Pmr
        End If
    End Sub

    ''' <summary>
    ''' Passes the record straight to the base call. No field is checked first, unlike the entities
    ''' that validate before inserting.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objParcelasMeioRecebimentoInfo As ParcelasMeioRecebimentoInfo)
        MyBase.Insert(objParcelasMeioRecebimentoInfo)
    End Sub

    ''' <summary>
    ''' The update goes through the base with no checks. The statement text comes from
    ''' GetUpdateCommand.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objParcelasMeioRecebimentoInfo As ParcelasMeioRecebimentoInfo)
        MyBase.Alter(objParcelasMeioRecebimentoInfo)
    End Sub

    ''' <summary>
    ''' Deletes through the base using the key. The command is built by GetDeleteCommand, which
    ''' binds only Num_Pmr.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objParcelasMeioRecebimentoInfo As ParcelasMeioRecebimentoInfo)
        MyBase.Delete(objParcelasMeioRecebimentoInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When there are no rows, or the cursor is at
    ''' EOF, it returns that object with no columns filled.
    ''' </summary>
    Public Function GetInfoData() As ParcelasMeioRecebimentoInfo
        Dim objParcelasMeioRecebimentoInfo As ParcelasMeioRecebimentoInfo = New ParcelasMeioRecebimentoInfo
        ' RowCount is checked before EOF, and OrElse skips the EOF test when the set is empty.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            ' Only columns that are not null are copied, so a null column leaves the new info
            ' object's property untouched instead of passing on a default.
            If Not Me.IsColumnNull(ColumnNames.Num_Pmr) Then objParcelasMeioRecebimentoInfo.Num_Pmr = Me.Num_Pmr
            If Not Me.IsColumnNull(ColumnNames.NumMdr_Pmr) Then objParcelasMeioRecebimentoInfo.NumMdr_Pmr = Me.NumMdr_Pmr
            If Not Me.IsColumnNull(ColumnNames.TipoPar_Pmr) Then objParcelasMeioRecebimentoInfo.TipoPar_Pmr = Me.TipoPar_Pmr
            If Not Me.IsColumnNull(ColumnNames.Empresa_Pmr) Then objParcelasMeioRecebimentoInfo.Empresa_Pmr = Me.Empresa_Pmr
            If Not Me.IsColumnNull(ColumnNames.Obra_Pmr) Then objParcelasMeioRecebimentoInfo.Obra_Pmr = Me.Obra_Pmr
            If Not Me.IsColumnNull(ColumnNames.UsrCad_Pmr) Then objParcelasMeioRecebimentoInfo.UsrCad_Pmr = Me.UsrCad_Pmr
            If Not Me.IsColumnNull(ColumnNames.DataCad_Pmr) Then objParcelasMeioRecebimentoInfo.DataCad_Pmr = Me.DataCad_Pmr
        End If
        Return objParcelasMeioRecebimentoInfo
    End Function

End Class
