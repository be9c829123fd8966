''' <summary>
''' Base entity for the LotesProducao table, keyed by Num_lotprod.
''' </summary>
Public MustInherit Class _LotesProducao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property hands its slot to GetField
    ''' together with the column name, so each get and set of the current row goes through this
    ''' object.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property first creates it, so an entity that never filters
    ''' never builds a WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert, update and delete
        ' commands, and the WhereClause, which registers its conditions under this name.
        Me.QuerySource = "LotesProducao"
    End Sub

    ''' <summary>
    ''' Only calls the base AddNew; the AddNew overload that takes a LotesProducaoInfo also starts
    ''' its new row through MyBase.AddNew before copying values into it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Each column property here creates its WhereParameter on first access and returns that same
    ''' object afterwards. Reading Where.Num_lotprod several times therefore registers only one
    ''' condition with the entity's Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_lotprod() As WhereParameter
                Get
                    ' Parameters.Num_lotprod builds a fresh parameter object on each call, so this
                    ' condition does not share a parameter with any other condition or command.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_lotprod, Parameters.Num_lotprod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_lotprod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_lotprod, Parameters.Descr_lotprod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_lotprod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_lotprod, Parameters.DataCad_lotprod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_lotprod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_lotprod, Parameters.UsrCad_lotprod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference to the owning clause, used only to reach its entity's Query and
            ''' QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        Public ReadOnly Property Num_lotprod() As WhereParameter
            Get
                ' Lazy caching: the first read registers the condition through TearOff, and later
                ' reads return the already-registered parameter so the caller can set its value.
                If _Num_lotprod_W Is Nothing Then
                    _Num_lotprod_W = TearOff.Num_lotprod
                End If
                Return _Num_lotprod_W
            End Get
        End Property

        Public ReadOnly Property Descr_lotprod() As WhereParameter
            Get
                If _Descr_lotprod_W Is Nothing Then
                    _Descr_lotprod_W = TearOff.Descr_lotprod
                End If
                Return _Descr_lotprod_W
            End Get
        End Property

        Public ReadOnly Property DataCad_lotprod() As WhereParameter
            Get
                If _DataCad_lotprod_W Is Nothing Then
                    _DataCad_lotprod_W = TearOff.DataCad_lotprod
                End If
                Return _DataCad_lotprod_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_lotprod() As WhereParameter
            Get
                If _UsrCad_lotprod_W Is Nothing Then
                    _UsrCad_lotprod_W = TearOff.UsrCad_lotprod
                End If
                Return _UsrCad_lotprod_W
            End Get
        End Property

        Private _Num_lotprod_W As WhereParameter = Nothing
        Private _Descr_lotprod_W As WhereParameter = Nothing
        Private _DataCad_lotprod_W As WhereParameter = Nothing
        Private _UsrCad_lotprod_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the entity's Query, and both steps are needed.
        ''' If the cache were kept, later reads would return parameters that are no longer
        ''' registered, so their values would be ignored. If the flush were skipped, old conditions
        ''' would remain.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_lotprod_W = Nothing
            _Descr_lotprod_W = Nothing
            _DataCad_lotprod_W = Nothing
            _UsrCad_lotprod_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity whose Query collects the conditions. The Where property passes the owning
        ''' _LotesProducao here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. The cached column properties above read through this single
        ''' instance.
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
    ''' Loads every row of the table. The result is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_lotprod As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_LotesProducao.Parameters.Num_lotprod, Num_lotprod)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As LotesProducaoColumnNames = Nothing
    ''' <summary>
    ''' Builds one instance on first call and reuses it after that. COM callers get the column names
    ''' through its properties because ColumnNames is marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As LotesProducaoColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New LotesProducaoColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Each typed property reads or writes the current row's column through GetField and the
    ''' matching base getter or setter.
    ''' </summary>
    Public Overridable Property Num_lotprod As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_lotprod, ColumnNames.Num_lotprod))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Num_lotprod, ColumnNames.Num_lotprod), Value)
        End Set
    End Property

    Public Overridable Property Descr_lotprod As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Descr_lotprod, ColumnNames.Descr_lotprod))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Descr_lotprod, ColumnNames.Descr_lotprod), Value)
        End Set
    End Property

    Public Overridable Property DataCad_lotprod As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataCad_lotprod, ColumnNames.DataCad_lotprod))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataCad_lotprod, ColumnNames.DataCad_lotprod), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_lotprod As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrCad_lotprod, ColumnNames.UsrCad_lotprod))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrCad_lotprod, ColumnNames.UsrCad_lotprod), Value)
        End Set
    End Property

    ''' <summary>
    ''' Each s_ property maps the empty string to a database null in both directions. Reading a null
    ''' column returns "", and assigning "" sets the column to null. Any other string is converted
    ''' by SetIntegerAsString and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_lotprod As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_lotprod) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_lotprod, ColumnNames.Num_lotprod))
            End If
        End Get
        Set(ByVal Value As String)
            ' The VB = operator treats Nothing as equal to String.Empty, so assigning Nothing also
            ' nulls the column.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_lotprod)
            Else
                Me.Num_lotprod = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_lotprod As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descr_lotprod) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Descr_lotprod, ColumnNames.Descr_lotprod))
            End If
        End Get
        Set(ByVal Value As String)
            ' Because the empty string is reserved for null, an empty description cannot be stored
            ' through s_Descr_lotprod. The typed Descr_lotprod property must be used for that.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descr_lotprod)
            Else
                Me.Descr_lotprod = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_lotprod As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_lotprod) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataCad_lotprod, ColumnNames.DataCad_lotprod))
            End If
        End Get
        Set(ByVal Value As String)
            ' Any other text is parsed by SetDateTimeAsString before the DateTime property stores
            ' it, so text that cannot be parsed fails there.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_lotprod)
            Else
                Me.DataCad_lotprod = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_lotprod As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_lotprod) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrCad_lotprod, ColumnNames.UsrCad_lotprod))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_lotprod)
            Else
                Me.UsrCad_lotprod = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' One WhereClause exists per entity, so its cached conditions persist across queries until
    ''' WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Every property returns a newly built parameter. Each name is the column name with a leading
    ''' @, and GetInsertCommand relies on that when it strips the @ to get column names.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Num_lotprod As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_lotprod", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_lotprod As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_lotprod", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_lotprod As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_lotprod", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_lotprod As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_lotprod", SqlDbType.VarChar, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Instance-property mirror of ColumnNames for COM callers, which cannot read the Const
    ''' members.
    ''' </summary>
    <ComClass()> _
    Public Class LotesProducaoColumnNames

        Public ReadOnly Property Num_lotprod As String
            Get
                Return ColumnNames.Num_lotprod
            End Get
        End Property

        Public ReadOnly Property Descr_lotprod As String
            Get
                Return ColumnNames.Descr_lotprod
            End Get
        End Property

        Public ReadOnly Property DataCad_lotprod As String
            Get
                Return ColumnNames.DataCad_lotprod
            End Get
        End Property

        Public ReadOnly Property UsrCad_lotprod As String
            Get
                Return ColumnNames.UsrCad_lotprod
            End Get
        End Property

    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These strings are the keys used by GetField, IsColumnNull, SetColumnNull and the
        ''' WhereParameter constructors, so they must match the table's columns.
        ''' </summary>
        Public Const Num_lotprod As String = "Num_lotprod"
        Public Const Descr_lotprod As String = "Descr_lotprod"
        Public Const DataCad_lotprod As String = "DataCad_lotprod"
        Public Const UsrCad_lotprod As String = "UsrCad_lotprod"
    End Class

    ''' <summary>
    ''' Private holder for the per-column Field slots used by the typed properties.
    ''' </summary>
    Private Class MyFields
        Public _Num_lotprod As UAUADODB.Field
        Public _Descr_lotprod As UAUADODB.Field
        Public _DataCad_lotprod As UAUADODB.Field
        Public _UsrCad_lotprod As UAUADODB.Field
    End Class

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
        ' ToString(0, Length - 1) drops the trailing comma. It needs at least one parameter, and
        ' CreateParameters always adds four.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same four parameters as the insert. The SQL text is produced by the base
    ''' GetSQLUpdate from this parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The declaration text goes first and the DELETE follows
    ''' it, which is the same pattern as LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_lotprod)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order of these appends fixes the order of the columns and "?" placeholders in the
    ''' insert, so positional binding depends on it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_lotprod)
        cmd.Parameters.Append(Parameters.Descr_lotprod)
        cmd.Parameters.Append(Parameters.DataCad_lotprod)
        cmd.Parameters.Append(Parameters.UsrCad_lotprod)
    End Sub

    ''' <summary>
    ''' The single key column. It must agree with the key parameter used by LoadByPrimaryKey and
    ''' GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_lotprod"}
    End Function

    ''' <summary>
    ''' Starts a new row, then copies each column from the info object. A null in the info is set to
    ''' null explicitly rather than copied as a typed default, so a null Num_lotprod stays null
    ''' instead of becoming 0.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLotesProducaoInfo As LotesProducaoInfo)
        MyBase.AddNew()
        If objLotesProducaoInfo.IsColumnNull(ColumnNames.Num_lotprod) Then
            Me.SetColumnNull(ColumnNames.Num_lotprod)
        Else
            Me.Num_lotprod = objLotesProducaoInfo.Num_lotprod
        End If
        If objLotesProducaoInfo.IsColumnNull(ColumnNames.Descr_lotprod) Then
            Me.SetColumnNull(ColumnNames.Descr_lotprod)
        Else
            Me.Descr_lotprod = objLotesProducaoInfo.Descr_lotprod
        End If
        If objLotesProducaoInfo.IsColumnNull(ColumnNames.DataCad_lotprod) Then
            Me.SetColumnNull(ColumnNames.DataCad_lotprod)
        Else
            Me.DataCad_lotprod = objLotesProducaoInfo.DataCad_lotprod
        End If
        If objLotesProducaoInfo.IsColumnNull(ColumnNames.UsrCad_lotprod) Then
            Me.SetColumnNull(ColumnNames.UsrCad_lotprod)
        Else
            Me.UsrCad_lotprod = objLotesProducaoInfo.UsrCad_lotprod
        End If
    End Sub

    ''' <summary>
    ''' Insert, Alter and Delete each pass the info object straight to the base method of the same
    ''' name.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objLotesProducaoInfo As LotesProducaoInfo)
        MyBase.Insert(objLotesProducaoInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objLotesProducaoInfo As LotesProducaoInfo)
        MyBase.Alter(objLotesProducaoInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objLotesProducaoInfo As LotesProducaoInfo)
        MyBase.Delete(objLotesProducaoInfo)
    End Sub

    ''' <summary>
    ''' Always returns a new LotesProducaoInfo. When there are no rows or the cursor is past the
    ''' end, the object is returned untouched. Null columns are skipped, so the info keeps its own
    ''' null state for them. OrElse checks RowCount before EOF.
    ''' </summary>
    Public Function GetInfoData() As LotesProducaoInfo
        Dim objLotesProducaoInfo As LotesProducaoInfo = New LotesProducaoInfo
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.Num_lotprod) Then objLotesProducaoInfo.Num_lotprod = Me.Num_lotprod
            If Not Me.IsColumnNull(ColumnNames.Descr_lotprod) Then objLotesProducaoInfo.Descr_lotprod = Me.Descr_lotprod
            If Not Me.IsColumnNull(ColumnNames.DataCad_lotprod) Then objLotesProducaoInfo.DataCad_lotprod = Me.DataCad_lotprod
            If Not Me.IsColumnNull(ColumnNames.UsrCad_lotprod) Then objLotesProducaoInfo.UsrCad_lotprod = Me.UsrCad_lotprod
        End If
        Return objLotesProducaoInfo
    End Function

End Class
