''' <summary>
''' Base entity for the PredPlanServOrca table, keyed by Num_opps.
''' </summary>
Public MustInherit Class _PredPlanServOrca
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one field slot per column. Each typed getter and setter passes its slot to GetField
    ''' together with the matching ColumnNames constant, so every access to a column goes through
    ''' the same slot.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read. After that the same WhereClause, with its cached
    ''' parameters, is reused for the life of this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the insert, update and
        ' delete commands, and every where-parameter registration. Changing it retargets all of
        ' them at once.
        Me.QuerySource = "PredPlanServOrca"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload that takes a PredPlanServOrcaInfo makes the same
    ''' base call and then copies column values into the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's query, one per column. The cached properties
    ''' register a column once and return that same WhereParameter until WhereClauseReset. The
    ''' TearOff properties register a fresh parameter on every read, which lets a caller place two
    ''' conditions on one column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_opps() As WhereParameter
                Get
                    ' Pairs the column name with a parameter from the Parameters class, uses the
                    ' Equal operand, and registers it under QuerySource before returning it.
                    ' Reading this property twice therefore adds two separate Num_opps conditions.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_opps, Parameters.Num_opps, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPla_opps() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPla_opps, Parameters.NumPla_opps, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPlaPred_opps() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPlaPred_opps, Parameters.NumPlaPred_opps, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_opps() As WhereParameter
                Get
                    ' Takes its parameter from Parameters.Tipo_opps, which is created as TinyInt,
                    ' so the value compared must fit in 0 to 255.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_opps, Parameters.Tipo_opps, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Latencia_opps() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Latencia_opps, Parameters.Latencia_opps, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference to the owning clause. It is the only path to the entity's Query and
            ''' QuerySource, so the constructor must receive a non-Nothing clause.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' On the first read the condition is registered through TearOff and cached. Later reads
        ''' return the cached object without registering again, so a caller can set its value
        ''' repeatedly and still have only one Num_opps condition.
        ''' </summary>
        Public ReadOnly Property Num_opps() As WhereParameter
            Get
                If _Num_opps_W Is Nothing Then
                    _Num_opps_W = TearOff.Num_opps
                End If
                Return _Num_opps_W
            End Get
        End Property

        Public ReadOnly Property NumPla_opps() As WhereParameter
            Get
                If _NumPla_opps_W Is Nothing Then
                    _NumPla_opps_W = TearOff.NumPla_opps
                End If
                Return _NumPla_opps_W
            End Get
        End Property

        Public ReadOnly Property NumPlaPred_opps() As WhereParameter
            Get
                If _NumPlaPred_opps_W Is Nothing Then
                    _NumPlaPred_opps_W = TearOff.NumPlaPred_opps
                End If
                Return _NumPlaPred_opps_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Num_opps. The returned parameter wraps a TinyInt, matching the Byte type
        ''' of the Tipo_opps property.
        ''' </summary>
        Public ReadOnly Property Tipo_opps() As WhereParameter
            Get
                If _Tipo_opps_W Is Nothing Then
                    _Tipo_opps_W = TearOff.Tipo_opps
                End If
                Return _Tipo_opps_W
            End Get
        End Property

        Public ReadOnly Property Latencia_opps() As WhereParameter
            Get
                If _Latencia_opps_W Is Nothing Then
                    _Latencia_opps_W = TearOff.Latencia_opps
                End If
                Return _Latencia_opps_W
            End Get
        End Property

        ''' <summary>
        ''' Each slot stays Nothing until its property is first read. Nothing means the column has
        ''' no registered condition yet.
        ''' </summary>
        Private _Num_opps_W As WhereParameter = Nothing
        Private _NumPla_opps_W As WhereParameter = Nothing
        Private _NumPlaPred_opps_W As WhereParameter = Nothing
        Private _Tipo_opps_W As WhereParameter = Nothing
        Private _Latencia_opps_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches and the query's where list must be cleared together. If only the query were
        ''' flushed, the next read would return a cached parameter that is no longer registered. If
        ''' only the caches were cleared, the old conditions would stay in the query next to the new
        ''' ones.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_opps_W = Nothing
            _NumPla_opps_W = Nothing
            _NumPlaPred_opps_W = Nothing
            _Tipo_opps_W = Nothing
            _Latencia_opps_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity supplies the Query that every condition is added to. The owning class passes
        ''' itself when Where is first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and kept, so every uncached read goes through the same
        ''' TearOffWhereParameter and the same back-reference.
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
    ''' Loads every row of the table with SQL built only from QuerySource, with no parameters. The
    ''' Boolean returned is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Builds a one-entry parameter list keyed by the Num_opps parameter object.
    ''' CriaDeclaracaoParametros turns that list into leading SQL text, and the SELECT is appended
    ''' after it. The WHERE text comes from the base GetWherePrimaryKey, and both pieces go to
    ''' LoadFromSql with the same list.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_opps As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_PredPlanServOrca.Parameters.Num_opps, Num_opps)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The table name is bracketed here. The key condition is taken from the base class rather
        ' than written out, so it follows whatever that class generates for the primary key.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' ColumnNames is marked ComVisible(False), so COM callers read the column names through this
    ''' lazily created wrapper. One instance is created and reused.
    ''' </summary>
    Private _columnNamesCOM As PredPlanServOrcaColumnNames = Nothing
    Public Function ColumnNamesCOM() As PredPlanServOrcaColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New PredPlanServOrcaColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Each typed property reads and writes through GetField with its slot and column name. The
    ''' .NET types follow the SQL types declared in Parameters: Int maps to Integer, TinyInt to
    ''' Byte, and SmallInt to Short.
    ''' </summary>
    Public Overridable Property Num_opps As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_opps, ColumnNames.Num_opps))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Num_opps, ColumnNames.Num_opps), Value)
        End Set
    End Property

    Public Overridable Property NumPla_opps As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumPla_opps, ColumnNames.NumPla_opps))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumPla_opps, ColumnNames.NumPla_opps), Value)
        End Set
    End Property

    Public Overridable Property NumPlaPred_opps As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumPlaPred_opps, ColumnNames.NumPlaPred_opps))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumPlaPred_opps, ColumnNames.NumPlaPred_opps), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter, so only values from 0 to 255 can be assigned.
    ''' </summary>
    Public Overridable Property Tipo_opps As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Tipo_opps, ColumnNames.Tipo_opps))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Tipo_opps, ColumnNames.Tipo_opps), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter, limiting values to -32768 through 32767.
    ''' </summary>
    Public Overridable Property Latencia_opps As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Latencia_opps, ColumnNames.Latencia_opps))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Latencia_opps, ColumnNames.Latencia_opps), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form is the null-aware view of the column: a database null reads as String.Empty.
    ''' When setting, String.Empty = Value is also True for Nothing in Visual Basic, so both Nothing
    ''' and "" set the column null. Any other text, such as "42", goes through SetIntegerAsString,
    ''' and the result is assigned via Num_opps.
    ''' </summary>
    Public Overridable Property s_Num_opps As String
        Get
            ' The null check comes first because the integer getter alone cannot tell a null
            ' column from a stored value.
            If MyBase.IsColumnNull(ColumnNames.Num_opps) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_opps, ColumnNames.Num_opps))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_opps)
            Else
                Me.Num_opps = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPla_opps As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPla_opps) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumPla_opps, ColumnNames.NumPla_opps))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPla_opps)
            Else
                Me.NumPla_opps = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPlaPred_opps As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPlaPred_opps) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumPlaPred_opps, ColumnNames.NumPlaPred_opps))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPlaPred_opps)
            Else
                Me.NumPlaPred_opps = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null handling as s_Num_opps, but conversion goes through the Byte helpers. Text that
    ''' converts to a number outside 0 to 255 cannot be stored in Tipo_opps.
    ''' </summary>
    Public Overridable Property s_Tipo_opps As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_opps) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Tipo_opps, ColumnNames.Tipo_opps))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_opps)
            Else
                Me.Tipo_opps = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null handling, converting through the Short helpers to match SmallInt.
    ''' </summary>
    Public Overridable Property s_Latencia_opps As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Latencia_opps) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Latencia_opps, ColumnNames.Latencia_opps))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Latencia_opps)
            Else
                Me.Latencia_opps = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lazily builds the WhereClause around this entity. Conditions added through it stay on this
    ''' entity's Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again with the "@" name, SQL type and size 0. A
    ''' caller therefore receives a parameter built on that read rather than a shared stored field.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Num_opps As UAUADODB.Parameter
            Get
                ' The text after "@" must equal the column name, because GetInsertCommand strips
                ' the "@" to produce the INSERT column list.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_opps", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPla_opps As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPla_opps", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPlaPred_opps As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPlaPred_opps", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_opps As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_opps", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Latencia_opps As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Latencia_opps", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A COM-exposed copy of the ColumnNames constants, returned through instance properties that
    ''' COM clients can call.
    ''' </summary>
    <ComClass()> _
    Public Class PredPlanServOrcaColumnNames

        Public ReadOnly Property Num_opps As String
            Get
                Return ColumnNames.Num_opps
            End Get
        End Property

        Public ReadOnly Property NumPla_opps As String
            Get
                Return ColumnNames.NumPla_opps
            End Get
        End Property

        Public ReadOnly Property NumPlaPred_opps As String
            Get
                Return ColumnNames.NumPlaPred_opps
            End Get
        End Property

        Public ReadOnly Property Tipo_opps As String
            Get
                Return ColumnNames.Tipo_opps
            End Get
        End Property

        Public ReadOnly Property Latencia_opps As String
            Get
                Return ColumnNames.Latencia_opps
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the keys passed to GetField, IsColumnNull, SetColumnNull and the where
    ''' parameters. Each must match the table's real column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_opps As String = "Num_opps"
        Public Const NumPla_opps As String = "NumPla_opps"
        Public Const NumPlaPred_opps As String = "NumPlaPred_opps"
        Public Const Tipo_opps As String = "Tipo_opps"
        Public Const Latencia_opps As String = "Latencia_opps"
    End Class

    ''' <summary>
    ''' One slot for each of the five columns; the slots are handed to the base class's field
    ''' accessors.
    ''' </summary>
    Private Class MyFields
        Public _Num_opps As UAUADODB.Field
        Public _NumPla_opps As UAUADODB.Field
        Public _NumPlaPred_opps As UAUADODB.Field
        Public _Tipo_opps As UAUADODB.Field
        Public _Latencia_opps As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds both lists from the parameters CreateParameters appends, in that order. For example,
    ''' it produces INSERT INTO [PredPlanServOrca]
    ''' ([Num_opps],[NumPla_opps],[NumPlaPred_opps],[Tipo_opps],[Latencia_opps]) VALUES (?,?,?,?,?).
    ''' The ? placeholders are positional, so parameter order fixes which value fills which column.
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
        ' ToString(0, Length - 1) drops the trailing comma left by the loop. This relies on
        ' CreateParameters always appending its five parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The UPDATE text is produced by the base GetSQLUpdate from the same five parameters just
        ' appended.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the key parameter is needed to delete. The declaration text from
        ' CriaDeclaracaoParametros comes first, and the DELETE statement is appended after it.
        cmd.Parameters.Append(Parameters.Num_opps)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This append order is the order of the INSERT column list and its placeholders. Reordering
    ''' these lines reorders both.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_opps)
        cmd.Parameters.Append(Parameters.NumPla_opps)
        cmd.Parameters.Append(Parameters.NumPlaPred_opps)
        cmd.Parameters.Append(Parameters.Tipo_opps)
        cmd.Parameters.Append(Parameters.Latencia_opps)
    End Sub

    ''' <summary>
    ''' Num_opps alone forms the key, matching the single parameter used by LoadByPrimaryKey and
    ''' GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_opps"}
    End Function

    ''' <summary>
    ''' The base AddNew runs before any column is touched, so all copied values are written after
    ''' the new row exists.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPredPlanServOrcaInfo As PredPlanServOrcaInfo)
        MyBase.AddNew()
        ' Each column is tested with the info object's own null flag, so a null in the source
        ' stays null here instead of becoming 0.
        If objPredPlanServOrcaInfo.IsColumnNull(ColumnNames.Num_opps) Then
            Me.SetColumnNull(ColumnNames.Num_opps)
        Else
            Me.Num_opps = objPredPlanServOrcaInfo.Num_opps
        End If
        If objPredPlanServOrcaInfo.IsColumnNull(ColumnNames.NumPla_opps) Then
            Me.SetColumnNull(ColumnNames.NumPla_opps)
        Else
            Me.NumPla_opps = objPredPlanServOrcaInfo.NumPla_opps
        End If
        If objPredPlanServOrcaInfo.IsColumnNull(ColumnNames.NumPlaPred_opps) Then
            Me.SetColumnNull(ColumnNames.NumPlaPred_opps)
        Else
            Me.NumPlaPred_opps = objPredPlanServOrcaInfo.NumPlaPred_opps
        End If
        If objPredPlanServOrcaInfo.IsColumnNull(ColumnNames.Tipo_opps) Then
            Me.SetColumnNull(ColumnNames.Tipo_opps)
        Else
            Me.Tipo_opps = objPredPlanServOrcaInfo.Tipo_opps
        End If
        If objPredPlanServOrcaInfo.IsColumnNull(ColumnNames.Latencia_opps) Then
            Me.SetColumnNull(ColumnNames.Latencia_opps)
        Else
            Me.Latencia_opps = objPredPlanServOrcaInfo.Latencia_opps
        End If
    End Sub

    ''' <summary>
    ''' Insert, Alter and Delete only pass the info object to the matching base method.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPredPlanServOrcaInfo As PredPlanServOrcaInfo)
        MyBase.Insert(objPredPlanServOrcaInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objPredPlanServOrcaInfo As PredPlanServOrcaInfo)
        MyBase.Alter(objPredPlanServOrcaInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objPredPlanServOrcaInfo As PredPlanServOrcaInfo)
        MyBase.Delete(objPredPlanServOrcaInfo)
    End Sub

    ''' <summary>
    ''' Returns a new info object each call. If there are no rows, or the cursor is at EOF, the
    ''' object comes back with no values set. Otherwise it copies each non-null column of the
    ''' current row and leaves null columns unset.
    ''' </summary>
    Public Function GetInfoData() As PredPlanServOrcaInfo
        Dim objPredPlanServOrcaInfo As PredPlanServOrcaInfo = New PredPlanServOrcaInfo
        ' OrElse short-circuits, so EOF is not checked when RowCount is 0.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.Num_opps) Then objPredPlanServOrcaInfo.Num_opps = Me.Num_opps
            If Not Me.IsColumnNull(ColumnNames.NumPla_opps) Then objPredPlanServOrcaInfo.NumPla_opps = Me.NumPla_opps
            If Not Me.IsColumnNull(ColumnNames.NumPlaPred_opps) Then objPredPlanServOrcaInfo.NumPlaPred_opps = Me.NumPlaPred_opps
            If Not Me.IsColumnNull(ColumnNames.Tipo_opps) Then objPredPlanServOrcaInfo.Tipo_opps = Me.Tipo_opps
            If Not Me.IsColumnNull(ColumnNames.Latencia_opps) Then objPredPlanServOrcaInfo.Latencia_opps = Me.Latencia_opps
        End If
        Return objPredPlanServOrcaInfo
    End Function

End Class
