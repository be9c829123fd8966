' Maps the BoletoOffHistorico table onto a SqlClientEntity. Typed and string properties read and
' write columns of the entity's current row. The nested Where, Aggregate and Join builders
' register parameters and conditions on the base Query object, which is the state they all share.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand give the base class the ADO commands it
' uses to save changes, and they depend on the parameter order set by CreateParameters. The
' info-object methods (AddNew, Insert, Alter, Delete, GetInfoData) validate a
' BoletoOffHistoricoInfo, pass it to the base class, and then keep the locally loaded rows in step
' with it.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

''' <summary>
''' Declared MustInherit, so callers use a derived class. The QuerySource set in the constructor is
''' the table name that every SQL string and join condition built below targets.
''' </summary>
Public MustInherit Class _BoletoOffHistorico
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field per column. Each property passes its Field, together with the column's name,
    ''' to MyBase.GetField to find the column it reads or writes.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Must be set before any load or command is built, because LoadAll, LoadByPrimaryKey, the
        ' command builders and the Where/Aggregate registrations all read QuerySource.
        Me.QuerySource = "BoletoOffHistorico"
    End Sub

    ''' <summary>
    ''' Only forwards to the base class. Overloads lets the BoletoOffHistoricoInfo overload further
    ''' down share the AddNew name without hiding this one.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        ' Passes Nothing as the parameter list, since the statement has no placeholders. The whole
        ' table is loaded into the entity's row set.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The result comes from MyBase.LoadFromSql. The key value reaches the server only through the
    ''' params dictionary, never through the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_bhist As Integer) As Boolean
        Dim params As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        params.Add(Parameters.Num_bhist, Num_bhist)
        ' The SQL starts with whatever text CriaDeclaracaoParametros returns for the key
        ' parameter. The SELECT is added after it, so the parameter is in scope for the WHERE.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' strWhere is still empty at this point, so the statement ends at "WHERE ". The real
        ' condition is only added on the return line, after GetWherePrimaryKey has filled
        ' strWhere.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        ' The result is "...SELECT * FROM [BoletoOffHistorico] WHERE " followed by the base
        ' class's key condition. Swapping this line with the one above would leave the WHERE
        ' empty.
        Return MyBase.LoadFromSql(sql & strWhere, params, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As BoletoOffHistoricoColumnNames
        ' A Static local in an instance method keeps one value per entity. The first call creates
        ' the names object and later calls on the same entity return that same instance.
        Static es As BoletoOffHistoricoColumnNames
        If es Is Nothing Then
            es = New BoletoOffHistoricoColumnNames()
        End If
        Return es
    End Function

#Region "Properties"
    ''' <summary>
    ''' The typed properties read and write the current row through the base Get/Set helpers. They
    ''' do not check for NULL; the s_ string properties below do that.
    ''' </summary>
    Public Overridable Property Num_bhist() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_bhist, "Num_bhist"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_bhist, "Num_bhist"), Value)
        End Set
    End Property

    Public Overridable Property SeuNum_bhist() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.SeuNum_bhist, "SeuNum_bhist"))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.SeuNum_bhist, "SeuNum_bhist"), Value)
        End Set
    End Property

    Public Overridable Property Banco_bhist() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Banco_bhist, "Banco_bhist"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Banco_bhist, "Banco_bhist"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_bhist() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_bhist, "DataAlt_bhist"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_bhist, "DataAlt_bhist"), Value)
        End Set
    End Property

    Public Overridable Property DataVencHist_bhist() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataVencHist_bhist, "DataVencHist_bhist"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataVencHist_bhist, "DataVencHist_bhist"), Value)
        End Set
    End Property

    Public Overridable Property ValDocHist_bhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValDocHist_bhist, "ValDocHist_bhist"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValDocHist_bhist, "ValDocHist_bhist"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' The string properties map an empty string to a NULL column in both directions. A NULL column
    ''' reads back as String.Empty rather than as a formatted zero or a default date.
    ''' </summary>
    Public Overridable Property s_Num_bhist() As String
        Get
            If MyBase.IsColumnNull("Num_bhist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_bhist, "Num_bhist"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic a Nothing string compares equal to String.Empty with =, so assigning
            ' Nothing also stores NULL in the column.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_bhist")
            Else
                ' The text is converted by the base SetIntegerAsString, and the result is then
                ' stored through the typed property. Any conversion failure raised by the base
                ' helper surfaces here.
                Me.Num_bhist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_SeuNum_bhist() As String
        Get
            If MyBase.IsColumnNull("SeuNum_bhist") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.SeuNum_bhist, "SeuNum_bhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("SeuNum_bhist")
            Else
                ' Same route as the other string setters: base text-to-Long conversion first, then
                ' the typed SeuNum_bhist setter.
                Me.SeuNum_bhist = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Banco_bhist() As String
        Get
            If MyBase.IsColumnNull("Banco_bhist") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_bhist, "Banco_bhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Banco_bhist")
            Else
                Me.Banco_bhist = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_bhist() As String
        Get
            If MyBase.IsColumnNull("DataAlt_bhist") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_bhist, "DataAlt_bhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_bhist")
            Else
                ' Date text goes through SetDateTimeAsString before the typed setter, so the
                ' accepted formats are whatever that base helper parses.
                Me.DataAlt_bhist = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataVencHist_bhist() As String
        Get
            If MyBase.IsColumnNull("DataVencHist_bhist") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVencHist_bhist, "DataVencHist_bhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataVencHist_bhist")
            Else
                Me.DataVencHist_bhist = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValDocHist_bhist() As String
        Get
            If MyBase.IsColumnNull("ValDocHist_bhist") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDocHist_bhist, "ValDocHist_bhist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValDocHist_bhist")
            Else
                ' The converted Double is written through ValDocHist_bhist. The typed setter does
                ' not round it, so any precision rule belongs to the base helper or the database
                ' column.
                Me.ValDocHist_bhist = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "MyFields"
    ''' <summary>
    ''' The Field properties are plain auto-properties and are only assigned here through GetField
    ''' calls. There is one property per table column, named exactly like the column.
    ''' </summary>
    Private Class MyFields
        Public Property Num_bhist As Field
        Public Property SeuNum_bhist As Field
        Public Property Banco_bhist As Field
        Public Property DataAlt_bhist As Field
        Public Property DataVencHist_bhist As Field
        Public Property ValDocHist_bhist As Field
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's Query. Each column gets a cached parameter,
    ''' and TearOff adds fresh parameters for repeated conditions on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so that every parameter created below is added to that entity's
        ''' Query, and not to any other entity's.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_bhist() As WhereParameter
                Get
                    ' Every read of a TearOff property creates a new WhereParameter with Equal and
                    ' registers it under QuerySource. Reading Num_bhist twice therefore adds two
                    ' conditions, which is how a second filter on one column is added.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_bhist, Parameters.Num_bhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNum_bhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNum_bhist, Parameters.SeuNum_bhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_bhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_bhist, Parameters.Banco_bhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_bhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_bhist, Parameters.DataAlt_bhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVencHist_bhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVencHist_bhist, Parameters.DataVencHist_bhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDocHist_bhist() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDocHist_bhist, Parameters.ValDocHist_bhist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Created once per WhereClause and reused. Only the parameters it produces are new on each
        ''' access; the tear-off object itself is not.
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
#End Region

        ''' <summary>
        ''' The first read goes through TearOff and registers one parameter. Later reads return the
        ''' cached parameter, so setting its value several times changes one condition instead of
        ''' adding several.
        ''' </summary>
        Public ReadOnly Property Num_bhist() As WhereParameter
            Get
                If _Num_bhist_W Is Nothing Then
                    _Num_bhist_W = TearOff.Num_bhist
                End If
                Return _Num_bhist_W
            End Get
        End Property

        Public ReadOnly Property SeuNum_bhist() As WhereParameter
            Get
                If _SeuNum_bhist_W Is Nothing Then
                    _SeuNum_bhist_W = TearOff.SeuNum_bhist
                End If
                Return _SeuNum_bhist_W
            End Get
        End Property

        Public ReadOnly Property Banco_bhist() As WhereParameter
            Get
                If _Banco_bhist_W Is Nothing Then
                    _Banco_bhist_W = TearOff.Banco_bhist
                End If
                Return _Banco_bhist_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_bhist() As WhereParameter
            Get
                If _DataAlt_bhist_W Is Nothing Then
                    _DataAlt_bhist_W = TearOff.DataAlt_bhist
                End If
                Return _DataAlt_bhist_W
            End Get
        End Property

        Public ReadOnly Property DataVencHist_bhist() As WhereParameter
            Get
                If _DataVencHist_bhist_W Is Nothing Then
                    _DataVencHist_bhist_W = TearOff.DataVencHist_bhist
                End If
                Return _DataVencHist_bhist_W
            End Get
        End Property

        Public ReadOnly Property ValDocHist_bhist() As WhereParameter
            Get
                If _ValDocHist_bhist_W Is Nothing Then
                    _ValDocHist_bhist_W = TearOff.ValDocHist_bhist
                End If
                Return _ValDocHist_bhist_W
            End Get
        End Property

        Private _Num_bhist_W As WhereParameter = Nothing
        Private _SeuNum_bhist_W As WhereParameter = Nothing
        Private _Banco_bhist_W As WhereParameter = Nothing
        Private _DataAlt_bhist_W As WhereParameter = Nothing
        Private _DataVencHist_bhist_W As WhereParameter = Nothing
        Private _ValDocHist_bhist_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and also flushes the Query's where list. Doing only one of
        ''' the two would leave a cached parameter that is no longer in the query, or query entries
        ''' that can no longer be reached from here.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_bhist_W = Nothing
            _SeuNum_bhist_W = Nothing
            _Banco_bhist_W = Nothing
            _DataAlt_bhist_W = Nothing
            _DataVencHist_bhist_W = Nothing
            _ValDocHist_bhist_W = Nothing
            ' After this flush the next column read creates and registers a new parameter, because
            ' its cache field is Nothing again.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Created lazily and kept for the life of the entity, so every caller shares the same cached
    ''' where parameters until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause but adds AggregateParameter objects through
    ''' Query.AddAggregateParameter. These parameters take no operand, and no table name is passed
    ''' when they are registered.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_bhist() As AggregateParameter
                Get
                    ' Every read of a TearOff aggregate property adds another aggregate to the
                    ' query. The cached properties of AggregateClause below limit this to one per
                    ' column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_bhist, Parameters.Num_bhist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNum_bhist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeuNum_bhist, Parameters.SeuNum_bhist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_bhist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_bhist, Parameters.Banco_bhist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_bhist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_bhist, Parameters.DataAlt_bhist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVencHist_bhist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVencHist_bhist, Parameters.DataVencHist_bhist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDocHist_bhist() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDocHist_bhist, Parameters.ValDocHist_bhist)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
#End Region

        ''' <summary>
        ''' The first read registers the aggregate for Num_bhist and later reads return that same
        ''' object, matching the caching rule in WhereClause.
        ''' </summary>
        Public ReadOnly Property Num_bhist() As AggregateParameter
            Get
                If _Num_bhist_W Is Nothing Then
                    _Num_bhist_W = TearOff.Num_bhist
                End If
                Return _Num_bhist_W
            End Get
        End Property

        Public ReadOnly Property SeuNum_bhist() As AggregateParameter
            Get
                If _SeuNum_bhist_W Is Nothing Then
                    _SeuNum_bhist_W = TearOff.SeuNum_bhist
                End If
                Return _SeuNum_bhist_W
            End Get
        End Property

        Public ReadOnly Property Banco_bhist() As AggregateParameter
            Get
                If _Banco_bhist_W Is Nothing Then
                    _Banco_bhist_W = TearOff.Banco_bhist
                End If
                Return _Banco_bhist_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_bhist() As AggregateParameter
            Get
                If _DataAlt_bhist_W Is Nothing Then
                    _DataAlt_bhist_W = TearOff.DataAlt_bhist
                End If
                Return _DataAlt_bhist_W
            End Get
        End Property

        Public ReadOnly Property DataVencHist_bhist() As AggregateParameter
            Get
                If _DataVencHist_bhist_W Is Nothing Then
                    _DataVencHist_bhist_W = TearOff.DataVencHist_bhist
                End If
                Return _DataVencHist_bhist_W
            End Get
        End Property

        Public ReadOnly Property ValDocHist_bhist() As AggregateParameter
            Get
                If _ValDocHist_bhist_W Is Nothing Then
                    _ValDocHist_bhist_W = TearOff.ValDocHist_bhist
                End If
                Return _ValDocHist_bhist_W
            End Get
        End Property

        Private _Num_bhist_W As AggregateParameter = Nothing
        Private _SeuNum_bhist_W As AggregateParameter = Nothing
        Private _Banco_bhist_W As AggregateParameter = Nothing
        Private _DataAlt_bhist_W As AggregateParameter = Nothing
        Private _DataVencHist_bhist_W As AggregateParameter = Nothing
        Private _ValDocHist_bhist_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears both the cached aggregates and the Query's aggregate list, so a new aggregate
        ''' query starts with nothing registered.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_bhist_W = Nothing
            _SeuNum_bhist_W = Nothing
            _Banco_bhist_W = Nothing
            _DataAlt_bhist_W = Nothing
            _DataVencHist_bhist_W = Nothing
            _ValDocHist_bhist_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Lazily created and shared, like Where. Reset through AggregateClauseReset, not by reading
    ''' this property again.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds an insert for every column except the identity key. The key is returned through an
    ''' output parameter that receives SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim SQLcmd As StringBuilder = New StringBuilder()
        Dim SQLParam As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        'LOAD THE PARAMETERS COLLECTION PROPERTY OF THE COMMAND OBJECT
        CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            ' The identity column is left out of the column list so the database generates it. It
            ' still stays in the Parameters collection for the final placeholder.
            If p.Name <> Parameters.Num_bhist.Name Then
                SQLcmd.Append("[")
                ' The parameter name without "@" is used as the column name, so "@Banco_bhist"
                ' becomes "[Banco_bhist]". This relies on every parameter being named "@" plus its
                ' column.
                SQLcmd.Append(p.Name.Replace("@", ""))
                SQLcmd.Append("],")
                SQLParam.Append("?,")
            End If
        Next

        ' add the output parameter for autoincrement key
        Dim param As Parameter = New ParameterClass()
        ' Marking the key as output lets the value selected from SCOPE_IDENTITY() flow back
        ' through the parameter once the command runs.
        cmd.Parameters(Parameters.Num_bhist.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' Result: "INSERT INTO [BoletoOffHistorico]
        ' ([SeuNum_bhist],[Banco_bhist],[DataAlt_bhist],[DataVencHist_bhist],[ValDocHist_bhist])
        ' VALUES (?,?,?,?,?)  SELECT ? = SCOPE_IDENTITY()". The ? placeholders bind by position,
        ' so the sixth one matches Num_bhist only because it was appended last. ToString(0, Length
        ' - 1) drops the trailing comma.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
             QuerySource, _
             SQLcmd.ToString(0, SQLcmd.Length - 1), _
             SQLParam.ToString(0, SQLParam.Length - 1), _
             "?")

        ' return the Command object
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter order as inserts. The SQL text comes from the base GetSQLUpdate,
    ''' which is given the parameters this class appended.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        'LOAD THE PARAMETERS COLLECTION PROPERTY OF THE COMMAND OBJECT
        Me.CreateParameters(cmd)

        ' The update statement is derived from cmd.Parameters, so adding or reordering a parameter
        ' in CreateParameters changes the update too.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Deletes one row by key. Only Num_bhist is bound, so the data columns play no part in which
    ''' row is removed.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim SQLcmd As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_bhist)
        ' As in LoadByPrimaryKey, the text returned for the parameter collection goes first and
        ' the DELETE statement is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The WHERE comes from the base GetWherePrimaryKey, which must refer only to Num_bhist
        ' because that is the only parameter appended.
        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " + Me.GetWherePrimaryKey()

        'return the Command object
        Return cmd
    End Function

    ''' <summary>
    ''' The order here is the positional contract for the insert and update commands. The key must
    ''' stay last, because GetInsertCommand binds it to the final "?".
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Each Parameters property returns a new parameter from the factory, so each command gets
        ' its own parameter objects.
        cmd.Parameters.Append(Parameters.SeuNum_bhist)
        cmd.Parameters.Append(Parameters.Banco_bhist)
        cmd.Parameters.Append(Parameters.DataAlt_bhist)
        cmd.Parameters.Append(Parameters.DataVencHist_bhist)
        cmd.Parameters.Append(Parameters.ValDocHist_bhist)
        cmd.Parameters.Append(Parameters.Num_bhist)
    End Sub

    ''' <summary>
    ''' Num_bhist is the only primary key column. FindByPrimaryKey and GetWherePrimaryKey in the
    ''' base class work from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pk() As String = {ColumnNames.Num_bhist}
        Return pk
    End Function

    ''' <summary>
    ''' Tells the base class that Num_bhist is generated by the database, which is consistent with
    ''' the insert leaving it out.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_bhist"
    End Function

    ''' <summary>
    ''' Moves to a zero-based row by rewinding and stepping forward. Index 3 takes three
    ''' MoveNext calls and lands on the fourth row. Zero or any negative value gives the first
    ''' row. Index &gt;= RowCount steps RowCount - 1 times, which leaves the cursor on the
    ''' last row. Each call is O(Index).
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim crt As Integer

        ' With an empty row set any Index of 0 or more takes this branch. RowCount - 2 is then -2,
        ' so the loop body never runs and only Rewind happens.
        If Index >= MyBase.RowCount Then

            Me.Rewind()

            ' The loop runs from 0 to RowCount - 2, which is RowCount - 1 steps. With 5 rows and
            ' Index 9 it steps 4 times and stops on the fifth row.
            For crt = 0 To MyBase.RowCount - 2 Step 1

                Me.MoveNext()

            Next crt

        ElseIf Index <= 0 Then

            Me.Rewind()

        Else

            Me.Rewind()

            ' The loop runs from 0 to Index - 1, which is exactly Index steps from the first row.
            For crt = 0 To Index - 1 Step 1

                Me.MoveNext()

            Next crt

        End If

    End Sub

#Region "ListJoinsParameter"
    ''' <summary>
    ''' Extends ListJoinsParameter with an indexer that returns this entity's typed JoinClause for a
    ''' given alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get

                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is created on each lookup, so its cached conditions
                    ' do not carry over between lookups. The tear-off properties still avoid
                    ' duplicates by checking the condition keys already stored.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An alias that is not registered gives Nothing, so callers must check the
                    ' result before using it.
                    Return Nothing
                End If

            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created on first use and handed to Query.SetJoins once. After that, the query and this proxy
    ''' share the same join list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins

        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Clears the stored conditions and also the cached column conditions. Otherwise the column
        ''' properties would keep returning conditions that are no longer in the join.
        ''' </summary>
        Protected Overloads Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Num_bhist_J = Nothing
            Me._SeuNum_bhist_J = Nothing
            Me._Banco_bhist_J = Nothing
            Me._DataAlt_bhist_J = Nothing
            Me._DataVencHist_bhist_J = Nothing
            Me._ValDocHist_bhist_J = Nothing

        End Sub

        ''' <summary>
        ''' Adds a condition keyed by column, or by the qualified column of another join. If a
        ''' condition with the same key already exists, it is returned instead of a second one being
        ''' added.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim key As String

            If FromJoinClause Is Nothing Then
                ' With no source join the key is the bare column name: "@Banco_bhist" gives
                ' "Banco_bhist".
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source join aliased "b", "@Banco_bhist" gives the key
                ' "[b].[Banco_bhist]". The same column from two different joins therefore gets two
                ' separate keys.
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                Return Me._joinparameter.JoinConditions(key)
            Else
                ' The condition is created with an empty string and Nothing for the last two
                ' arguments. The column tear-offs, by contrast, pass "BoletoOffHistorico" as the
                ' last argument.
                Dim cond As JoinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(cond)
                Return cond
            End If

        End Function

        ''' <summary>
        ''' Picks which columns of the joined table appear in the result. ClearResultColumn empties
        ''' that list again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Created once per JoinClause wrapper. It works directly on the underlying JoinParameter,
        ''' so the conditions it adds outlive this wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_bhist() As JoinCondition
                Get

                    ' Keyed by the bare column name. A second read finds the stored condition and
                    ' returns it, so the join never holds two conditions for this column.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_bhist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Num_bhist)
                    End If

                    ' Uses Equal as the operand and passes the table name "BoletoOffHistorico" as
                    ' the last constructor argument.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_bhist, Parameters.Num_bhist, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoOffHistorico")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNum_bhist() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.SeuNum_bhist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.SeuNum_bhist)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.SeuNum_bhist, Parameters.SeuNum_bhist, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoOffHistorico")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_bhist() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_bhist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Banco_bhist)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Banco_bhist, Parameters.Banco_bhist, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoOffHistorico")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_bhist() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_bhist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.DataAlt_bhist)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataAlt_bhist, Parameters.DataAlt_bhist, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoOffHistorico")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVencHist_bhist() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataVencHist_bhist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.DataVencHist_bhist)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataVencHist_bhist, Parameters.DataVencHist_bhist, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoOffHistorico")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDocHist_bhist() As JoinCondition
                Get

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValDocHist_bhist) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValDocHist_bhist)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.ValDocHist_bhist, Parameters.ValDocHist_bhist, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoOffHistorico")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Caches the tear-off result on this wrapper. Because the tear-off already checks for an
        ''' existing key, the cache only saves a dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Num_bhist() As JoinCondition
            Get

                If _Num_bhist_J Is Nothing Then
                    _Num_bhist_J = TearOff.Num_bhist
                End If

                Return _Num_bhist_J

            End Get
        End Property

        Public ReadOnly Property SeuNum_bhist() As JoinCondition
            Get

                If _SeuNum_bhist_J Is Nothing Then
                    _SeuNum_bhist_J = TearOff.SeuNum_bhist
                End If

                Return _SeuNum_bhist_J

            End Get
        End Property

        Public ReadOnly Property Banco_bhist() As JoinCondition
            Get

                If _Banco_bhist_J Is Nothing Then
                    _Banco_bhist_J = TearOff.Banco_bhist
                End If

                Return _Banco_bhist_J

            End Get
        End Property

        Public ReadOnly Property DataAlt_bhist() As JoinCondition
            Get

                If _DataAlt_bhist_J Is Nothing Then
                    _DataAlt_bhist_J = TearOff.DataAlt_bhist
                End If

                Return _DataAlt_bhist_J

            End Get
        End Property

        Public ReadOnly Property DataVencHist_bhist() As JoinCondition
            Get

                If _DataVencHist_bhist_J Is Nothing Then
                    _DataVencHist_bhist_J = TearOff.DataVencHist_bhist
                End If

                Return _DataVencHist_bhist_J

            End Get
        End Property

        Public ReadOnly Property ValDocHist_bhist() As JoinCondition
            Get

                If _ValDocHist_bhist_J Is Nothing Then
                    _ValDocHist_bhist_J = TearOff.ValDocHist_bhist
                End If

                Return _ValDocHist_bhist_J

            End Get
        End Property

        Private _Num_bhist_J As JoinCondition = Nothing
        Private _SeuNum_bhist_J As JoinCondition = Nothing
        Private _Banco_bhist_J As JoinCondition = Nothing
        Private _DataAlt_bhist_J As JoinCondition = Nothing
        Private _DataVencHist_bhist_J As JoinCondition = Nothing
        Private _ValDocHist_bhist_J As JoinCondition = Nothing
    End Class
#End Region

#Region "BoletoOffHistoricoColumnNames (Generic)"
    ''' <summary>
    ''' ComClass exposes the column names to COM clients as read-only properties. Each one returns
    ''' the matching constant from ColumnNames.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class BoletoOffHistoricoColumnNames

        Public ReadOnly Property Num_bhist() As String
            Get
                Return ColumnNames.Num_bhist
            End Get
        End Property

        Public ReadOnly Property SeuNum_bhist() As String
            Get
                Return ColumnNames.SeuNum_bhist
            End Get
        End Property

        Public ReadOnly Property Banco_bhist() As String
            Get
                Return ColumnNames.Banco_bhist
            End Get
        End Property

        Public ReadOnly Property DataAlt_bhist() As String
            Get
                Return ColumnNames.DataAlt_bhist
            End Get
        End Property

        Public ReadOnly Property DataVencHist_bhist() As String
            Get
                Return ColumnNames.DataVencHist_bhist
            End Get
        End Property

        Public ReadOnly Property ValDocHist_bhist() As String
            Get
                Return ColumnNames.ValDocHist_bhist
            End Get
        End Property

    End Class
#End Region

#Region "BoletoOffHistoricoColumnNames (String)"
    ''' <summary>
    ''' These constants are the keys used for where, aggregate and join parameters, and for the
    ''' primary key list. Each value equals its column name in the table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_bhist As String = "Num_bhist"
        Public Const SeuNum_bhist As String = "SeuNum_bhist"
        Public Const Banco_bhist As String = "Banco_bhist"
        Public Const DataAlt_bhist As String = "DataAlt_bhist"
        Public Const DataVencHist_bhist As String = "DataVencHist_bhist"
        Public Const ValDocHist_bhist As String = "ValDocHist_bhist"

    End Class
#End Region

#Region "BoletoOffHistoricoParameters"

    ''' <summary>
    ''' Each property calls UAUADODBUtil.CriaADODBAParameter on every read, so every access returns
    ''' a new parameter rather than a shared one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_bhist() As Parameter
            Get
                ' SqlDbType.Int matches the Integer type of the Num_bhist property. The Long,
                ' Short and DateTime properties are matched by BigInt, SmallInt and DateTime
                ' below.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_bhist", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SeuNum_bhist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SeuNum_bhist", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_bhist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_bhist", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_bhist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_bhist", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataVencHist_bhist() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVencHist_bhist", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValDocHist_bhist() As Parameter
            Get
                ' This one goes through an overload that takes an ADO DataTypeEnum.adDouble and
                ' two extra arguments, 18 and 6S, instead of the SqlDbType-and-size form used for
                ' the other columns.
                Return UAUADODBUtil.CriaADODBAParameter("@ValDocHist_bhist", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

    End Class
#End Region

#Region "BoletoOffHistorico Functions (Generated)"

    ' CRUD
    Public Overloads Sub AddNew(ByVal objBoletoOffHistoricoInfo As BoletoOffHistoricoInfo)
        ' Writes the info values into the local row set. Nothing is sent to the database here;
        ' that happens when the base class later saves through the Get*Command methods.
        Try
            ValidaDados(objBoletoOffHistoricoInfo)

            ' When rows are loaded, the key is looked up first. If a row with that key exists, it
            ' is overwritten in place and no duplicate is added.
            If MyBase.RowCount() <> 0 Then
                MyBase.FindByPrimaryKey(objBoletoOffHistoricoInfo)
                ' EOF after the search means no row has the key, so a new row is added and becomes
                ' the current row that receives the values below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_bhist is never copied, because the database generates it. An existing row keeps
            ' its key and a new row gets one when it is inserted.
            Me.SeuNum_bhist = objBoletoOffHistoricoInfo.SeuNum_bhist

            Me.Banco_bhist = objBoletoOffHistoricoInfo.Banco_bhist

            Me.DataAlt_bhist = objBoletoOffHistoricoInfo.DataAlt_bhist

            Me.DataVencHist_bhist = objBoletoOffHistoricoInfo.DataVencHist_bhist

            Me.ValDocHist_bhist = objBoletoOffHistoricoInfo.ValDocHist_bhist

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Sub

    Public Function Insert(ByVal objBoletoOffHistoricoInfo As BoletoOffHistoricoInfo) As Integer
        Try
            ValidaDados(objBoletoOffHistoricoInfo)
            ' Validation runs first, so an info object missing either date never reaches the base
            ' insert.
            MyBase.Insert(objBoletoOffHistoricoInfo)
            ' Returns whatever Num_bhist the info object holds once MyBase.Insert returns. The
            ' insert command provides the new identity through its output parameter.
            Return objBoletoOffHistoricoInfo.Num_bhist
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(ByVal objBoletoOffHistoricoInfo As BoletoOffHistoricoInfo)
        Try
            ValidaDados(objBoletoOffHistoricoInfo)
            ' Runs the same not-null checks as Insert before the base class updates the row.
            MyBase.Alter(objBoletoOffHistoricoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Num_bhist As Integer)
        Try
            ValidaDELETE(Num_bhist)

            Dim obj As BoletoOffHistoricoInfo = New BoletoOffHistoricoInfo()
            obj.Num_bhist = Num_bhist
            ' Builds an info object with only the key set and calls the overload below. Only
            ' Num_bhist matters for a delete.
            Delete(obj)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objBoletoOffHistoricoInfo As BoletoOffHistoricoInfo)
        Dim obj As New BoletoOffHistorico()
        Try
            ValidaDELETE(objBoletoOffHistoricoInfo.Num_bhist)
            ' The database row is removed first. The steps below only bring the locally loaded
            ' rows into line with it.
            MyBase.Delete(objBoletoOffHistoricoInfo)

            If MyBase.RowCount() <> 0 Then

                ' The current position and filter are saved because FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objInfo As BoletoOffHistoricoInfo = New BoletoOffHistoricoInfo()
                objInfo.Num_bhist = objBoletoOffHistoricoInfo.Num_bhist

                MyBase.FindByPrimaryKey(objInfo)
                ' If the deleted key was never loaded locally, the search ends at EOF and only the
                ' database delete has happened.
                If Not Me.DefaultView.EOF Then ' adicionada a verificação
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting the change on the current row stops the local removal from staying
                    ' pending, so a later save does not try to delete the row a second time.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As BoletoOffHistoricoInfo
        ' Starts from a new info object, so any field not copied below keeps that object's default
        ' value.
        Dim objBoletoOffHistoricoInfo As BoletoOffHistoricoInfo = New BoletoOffHistoricoInfo()

        ' When there is no current row (BOF or EOF), a new info object with default values
        ' is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Values are read through the typed properties, so NULL columns come back as whatever
            ' the base Get helpers return, not as Nothing.
            objBoletoOffHistoricoInfo.Num_bhist = Me.Num_bhist
            objBoletoOffHistoricoInfo.SeuNum_bhist = Me.SeuNum_bhist
            objBoletoOffHistoricoInfo.Banco_bhist = Me.Banco_bhist
            objBoletoOffHistoricoInfo.DataAlt_bhist = Me.DataAlt_bhist
            objBoletoOffHistoricoInfo.DataVencHist_bhist = Me.DataVencHist_bhist
            objBoletoOffHistoricoInfo.ValDocHist_bhist = Me.ValDocHist_bhist

        End If

        Return objBoletoOffHistoricoInfo

    End Function

#End Region

#Region "Validações Automáticas (GENERATED)"

    ''' <summary>
    ''' Only the not-null checks run here. They are shared by AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(ByVal objBoletoOffHistoricoInfo As BoletoOffHistoricoInfo)
        Try
            ValidaDadosNotNull(objBoletoOffHistoricoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_bhist As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objBoletoOffHistoricoInfo As BoletoOffHistoricoInfo)
        ' Collects every missing field before throwing, so one exception reports all of them at
        ' once.
        Dim strMandatorios As String = ""

        Try

            ' A date equal to the midnight value that CDate returns for this literal is treated as
            ' not filled in. Each missing name is added with a trailing comma.
            If objBoletoOffHistoricoInfo.DataAlt_bhist = CDate("#12:00:00 AM#") Then
                strMandatorios = strMandatorios + "DataAlt_bhist,"
            End If

            If objBoletoOffHistoricoInfo.DataVencHist_bhist = CDate("#12:00:00 AM#") Then
                strMandatorios = strMandatorios + "DataVencHist_bhist,"
            End If

            ' With both dates missing, the exception receives "DataAlt_bhist,DataVencHist_bhist,".
            ' With neither missing, the method returns without throwing.
            If strMandatorios <> "" Then
                Throw New ExceptionValoresInvalidos("", strMandatorios)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

End Class
