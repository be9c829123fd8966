' Maps the ConfigLayoutTela table onto the ADO recordset held by the SqlClientEntity base. It
' exposes its four columns as typed and string properties and builds the SQL text for loading,
' inserting, updating and deleting rows. Queries are composed through lazily created Where,
' Aggregate and Joins helpers, which register parameters on the base Query object before the base
' class runs a query. The Info-based methods validate a ConfigLayoutTelaInfo, pass it to the base
' Insert, Alter or Delete, and keep the in-memory recordset in step by key. GetInfoData copies the
' current row back out into an Info.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL


Public MustInherit Class _ConfigLayoutTela
    Inherits SqlClientEntity


    ''' <summary>
    ''' Holds one ADO field reference per column; the typed properties pass it with the column name
    ''' to GetField on every read and write.
    ''' </summary>
    Private fields As MyFields
    Public Sub New()
        fields = New MyFields()
        ' QuerySource names the table used by every SQL string and where-parameter registration
        ' below, so all of them follow this one value.
        Me.QuerySource = "ConfigLayoutTela"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads every row of the table with no parameters; the result is the Boolean returned by the
    ''' base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
        
    End Function

    ''' <summary>
    ''' Builds a declaration prefix from the single key parameter, then a SELECT whose condition
    ''' comes from the base class key filter.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_CfgLt As Int32) As Boolean

        Dim params As ListDictionary = New ListDictionary()
        Dim sqlType As String = ""

        params.Add(_ConfigLayoutTela.Parameters.Num_CfgLt, Num_CfgLt)

        ' sqlType is still empty when it is concatenated here. The key condition is fetched
        ' afterwards and appended in the LoadFromSql call, so the text ends as declarations,
        ' SELECT, then the WHERE condition.
        Dim where As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(params)
        where += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlType

        sqlType = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(where + sqlType, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#Region "Column Names"
    ''' <summary>
    ''' Column names as constants, shared by the typed properties and the where, aggregate and join
    ''' helpers; renaming one changes the column that every helper targets.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_CfgLt As String = "Num_CfgLt"
        Public Const CodTela_CfgLt As String = "CodTela_CfgLt"
        Public Const Modelo_CfgLt As String = "Modelo_CfgLt"
        Public Const UsrConfig_CfgLt As String = "UsrConfig_CfgLt"
    End Class

    ''' <summary>
    ''' Exposes the same names as instance properties for COM clients, since ColumnNames itself is
    ''' marked not COM-visible.
    ''' </summary>
    <ComClass()> _
    Public Class ConfigLayoutTelaColumnNames
        Public ReadOnly Property Num_CfgLt() As String
            Get
                Return _ConfigLayoutTela.ColumnNames.Num_CfgLt
            End Get
        End Property

        Public ReadOnly Property CodTela_CfgLt() As String
            Get
                Return _ConfigLayoutTela.ColumnNames.CodTela_CfgLt
            End Get
        End Property

        Public ReadOnly Property Modelo_CfgLt() As String
            Get
                Return _ConfigLayoutTela.ColumnNames.Modelo_CfgLt
            End Get
        End Property

        Public ReadOnly Property UsrConfig_CfgLt() As String
            Get
                Return _ConfigLayoutTela.ColumnNames.UsrConfig_CfgLt
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Created on the first ColumnNamesCOM call and reused afterwards, so one entity hands out a
    ''' single instance.
    ''' </summary>
    Dim kg As ConfigLayoutTelaColumnNames
    Public Function ColumnNamesCOM() As ConfigLayoutTelaColumnNames
        If kg Is Nothing Then
            kg = New ConfigLayoutTelaColumnNames()
        End If
        Return kg
    End Function

#End Region

#Region "Properties"
    Private Class MyFields

        Private _Num_CfgLt As UAUADODB.Field
        Private _CodTela_CfgLt As UAUADODB.Field
        Private _Modelo_CfgLt As UAUADODB.Field
        Private _UsrConfig_CfgLt As UAUADODB.Field

        Public Property Num_CfgLt() As UAUADODB.Field
            Get
                Return _Num_CfgLt
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_CfgLt = Value
            End Set
        End Property

        Public Property CodTela_CfgLt() As UAUADODB.Field
            Get
                Return _CodTela_CfgLt
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodTela_CfgLt = Value
            End Set
        End Property

        Public Property Modelo_CfgLt() As UAUADODB.Field
            Get
                Return _Modelo_CfgLt
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Modelo_CfgLt = Value
            End Set
        End Property

        Public Property UsrConfig_CfgLt() As UAUADODB.Field
            Get
                Return _UsrConfig_CfgLt
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrConfig_CfgLt = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Typed accessors go through GetField with the cached field and the column name, then through
    ''' the base typed getter or setter, so conversion and null handling belong to the base class.
    ''' </summary>
    Public Overridable Property Num_CfgLt() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_CfgLt, ColumnNames.Num_CfgLt))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_CfgLt, ColumnNames.Num_CfgLt), Value)
        End Set
    End Property
    Public Overridable Property CodTela_CfgLt() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodTela_CfgLt, ColumnNames.CodTela_CfgLt))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodTela_CfgLt, ColumnNames.CodTela_CfgLt), Value)
        End Set
    End Property
    Public Overridable Property Modelo_CfgLt() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Modelo_CfgLt, ColumnNames.Modelo_CfgLt))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Modelo_CfgLt, ColumnNames.Modelo_CfgLt), Value)
        End Set
    End Property
    Public Overridable Property UsrConfig_CfgLt() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrConfig_CfgLt, ColumnNames.UsrConfig_CfgLt))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrConfig_CfgLt, ColumnNames.UsrConfig_CfgLt), Value)
        End Set
    End Property			


    ''' <summary>
    ''' String forms of the columns: a null column reads as an empty string, and assigning an empty
    ''' string stores a null instead of an empty value or zero.
    ''' </summary>
    Public Overridable Property s_Num_CfgLt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_CfgLt) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_CfgLt, ColumnNames.Num_CfgLt))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_CfgLt)
            Else
                ' Non-empty text is converted by SetIntegerAsString and written through the typed
                ' Num_CfgLt setter, so it takes the same path as an integer assignment.
                Num_CfgLt = MyBase.SetIntegerAsString(Value)
            End If
        End Set

    End Property

    Public Overridable Property s_CodTela_CfgLt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodTela_CfgLt) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTela_CfgLt, ColumnNames.CodTela_CfgLt))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodTela_CfgLt)
            Else
                ' Text goes through SetStringAsString and then the typed setter, as for the other
                ' string columns.
                CodTela_CfgLt = MyBase.SetStringAsString(Value)
            End If
        End Set

    End Property

    Public Overridable Property s_Modelo_CfgLt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Modelo_CfgLt) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Modelo_CfgLt, ColumnNames.Modelo_CfgLt))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Modelo_CfgLt)
            Else
                Modelo_CfgLt = MyBase.SetStringAsString(Value)
            End If
        End Set

    End Property

    Public Overridable Property s_UsrConfig_CfgLt As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrConfig_CfgLt) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrConfig_CfgLt, ColumnNames.UsrConfig_CfgLt))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrConfig_CfgLt)
            Else
                UsrConfig_CfgLt = MyBase.SetStringAsString(Value)
            End If
        End Set

    End Property
		

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's Query, with one cached WhereParameter per
    ''' column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The tear-off is created once per clause and shared by the four cached properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers a condition through TearOff and caches it; later reads return
        ''' the same object, so setting its value again does not add a second condition.
        ''' </summary>
        Public ReadOnly Property Num_CfgLt() As WhereParameter
            Get
                If _Num_CfgLt_W Is Nothing Then
                    _Num_CfgLt_W = TearOff.Num_CfgLt
                End If
                Return _Num_CfgLt_W
            End Get
        End Property

        Public ReadOnly Property CodTela_CfgLt() As WhereParameter
            Get
                If _CodTela_CfgLt_W Is Nothing Then
                    _CodTela_CfgLt_W = TearOff.CodTela_CfgLt
                End If
                Return _CodTela_CfgLt_W
            End Get
        End Property

        Public ReadOnly Property Modelo_CfgLt() As WhereParameter
            Get
                If _Modelo_CfgLt_W Is Nothing Then
                    _Modelo_CfgLt_W = TearOff.Modelo_CfgLt
                End If
                Return _Modelo_CfgLt_W
            End Get
        End Property

        Public ReadOnly Property UsrConfig_CfgLt() As WhereParameter
            Get
                If _UsrConfig_CfgLt_W Is Nothing Then
                    _UsrConfig_CfgLt_W = TearOff.UsrConfig_CfgLt
                End If
                Return _UsrConfig_CfgLt_W
            End Get
        End Property

        ''' <summary>
        ''' Every property read here builds and registers a fresh equality WhereParameter. Reading
        ''' TearOff.Num_CfgLt twice therefore adds two conditions on the same column, which the
        ''' cached properties above avoid.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property Num_CfgLt() As WhereParameter
                Get
                    ' Pairs the column name with its typed ADO parameter and registers it using
                    ' QuerySource as the table name.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_CfgLt, Parameters.Num_CfgLt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTela_CfgLt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTela_CfgLt, Parameters.CodTela_CfgLt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modelo_CfgLt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Modelo_CfgLt, Parameters.Modelo_CfgLt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfig_CfgLt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrConfig_CfgLt, Parameters.UsrConfig_CfgLt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Clears the cache and flushes the Query's where parameters together. Clearing only the
        ''' cache would leave old conditions in the query, and flushing only the query would leave
        ''' the properties returning unregistered parameters.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_CfgLt_W = Nothing
            _CodTela_CfgLt_W = Nothing
            _Modelo_CfgLt_W = Nothing
            _UsrConfig_CfgLt_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _Num_CfgLt_W As WhereParameter = Nothing
        Private _CodTela_CfgLt_W As WhereParameter = Nothing
        Private _Modelo_CfgLt_W As WhereParameter = Nothing
        Private _UsrConfig_CfgLt_W As WhereParameter = Nothing
        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Created lazily with this entity as owner; the clause and its cache live as long as the
    ''' entity.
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
    ''' Same caching scheme as WhereClause, but for aggregate parameters, which are registered
    ''' without a table name and without an operand.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_CfgLt() As AggregateParameter
            Get
                If _Num_CfgLt_W Is Nothing Then
                    _Num_CfgLt_W = TearOff.Num_CfgLt
                End If
                Return _Num_CfgLt_W
            End Get
        End Property

        Public ReadOnly Property CodTela_CfgLt() As AggregateParameter
            Get
                If _CodTela_CfgLt_W Is Nothing Then
                    _CodTela_CfgLt_W = TearOff.CodTela_CfgLt
                End If
                Return _CodTela_CfgLt_W
            End Get
        End Property

        Public ReadOnly Property Modelo_CfgLt() As AggregateParameter
            Get
                If _Modelo_CfgLt_W Is Nothing Then
                    _Modelo_CfgLt_W = TearOff.Modelo_CfgLt
                End If
                Return _Modelo_CfgLt_W
            End Get
        End Property

        Public ReadOnly Property UsrConfig_CfgLt() As AggregateParameter
            Get
                If _UsrConfig_CfgLt_W Is Nothing Then
                    _UsrConfig_CfgLt_W = TearOff.UsrConfig_CfgLt
                End If
                Return _UsrConfig_CfgLt_W
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
            ''' <summary>
            ''' Each read creates and registers a new AggregateParameter; use the cached properties
            ''' above to avoid duplicates.
            ''' </summary>
            Public ReadOnly Property Num_CfgLt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_CfgLt, Parameters.Num_CfgLt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTela_CfgLt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTela_CfgLt, Parameters.CodTela_CfgLt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modelo_CfgLt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Modelo_CfgLt, Parameters.Modelo_CfgLt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfig_CfgLt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrConfig_CfgLt, Parameters.UsrConfig_CfgLt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Clears the four cached parameters and flushes the Query's aggregate parameters, so the
        ''' next property read registers a new one.
        ''' </summary>
        Public Sub AggregateClauseReset()

        	_Num_CfgLt_W = Nothing
        	_CodTela_CfgLt_W = Nothing
        	_Modelo_CfgLt_W = Nothing
        	_UsrConfig_CfgLt_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _Num_CfgLt_W As AggregateParameter = Nothing
        Private _CodTela_CfgLt_W As AggregateParameter = Nothing
        Private _Modelo_CfgLt_W As AggregateParameter = Nothing
        Private _UsrConfig_CfgLt_W As AggregateParameter = Nothing
        Private _tearOff As TearOffAggregateParameter
        Private _entity As BusinessEntity
    End Class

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
    ''' Builds an INSERT that lists every parameter except the identity key, followed by a SELECT
    ''' that routes SCOPE_IDENTITY into that key as an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim columnsName As StringBuilder = New StringBuilder()
        Dim valuesName As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' With the three non-key parameters this yields
        ' "[CodTela_CfgLt],[Modelo_CfgLt],[UsrConfig_CfgLt]," and "?,?,?,". Their trailing commas
        ' are cut below by ToString(0, Length - 1); CreateParameters always supplies these three,
        ' so neither builder is empty when trimmed.
        For Each cmdParameter As Parameter In cmd.Parameters
            If cmdParameter.Name <> _ConfigLayoutTela.Parameters.Num_CfgLt.Name Then
                columnsName.Append("[")
                ' Parameter names carry an "@" prefix, which is stripped to get the column name.
                columnsName.Append(cmdParameter.Name.Replace("@", ""))
                columnsName.Append("],")
                valuesName.Append("?,")
            End If
        Next

        Dim param As Parameter = New ParameterClass()
        ' Marked as output so the value assigned by the trailing SELECT comes back on this
        ' parameter.
        cmd.Parameters.Item(_ConfigLayoutTela.Parameters.Num_CfgLt.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' The placeholders are positional: the three "?" in VALUES bind to the first three
        ' parameters and the final "?" binds to Num_CfgLt, which is why CreateParameters appends
        ' the key last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                                        " SELECT {3} = SCOPE_IDENTITY()  ",
                                        Me.QuerySource,
                                        columnsName.ToString(0, columnsName.Length - 1),
                                        valuesName.ToString(0, valuesName.Length - 1),
                                        "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert; the statement text comes from the base
    ''' GetSQLUpdate, built from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The text is a declaration prefix followed by a DELETE
    ''' whose condition is the base key filter, mirroring LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlWhere As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_ConfigLayoutTela.Parameters.Num_CfgLt)

        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The key must stay last so that its positional placeholder in the insert's trailing SELECT
    ''' lines up with it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ConfigLayoutTela.Parameters.CodTela_CfgLt)
        cmd.Parameters.Append(_ConfigLayoutTela.Parameters.Modelo_CfgLt)
        cmd.Parameters.Append(_ConfigLayoutTela.Parameters.UsrConfig_CfgLt)
        cmd.Parameters.Append(_ConfigLayoutTela.Parameters.Num_CfgLt)

    End Sub

    ''' <summary>
    ''' Each property calls the factory on every access with name, SQL type and size: 254 and 8 for
    ''' the VarChar columns, Integer.MaxValue for the Text column and 0 for the integer key.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_CfgLt As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_CfgLt", SqlDbType.Int, 0)
            End Get
        End Property
		
        Public Shared ReadOnly Property CodTela_CfgLt As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTela_CfgLt", SqlDbType.VarChar, 254)
            End Get
        End Property
		
        Public Shared ReadOnly Property Modelo_CfgLt As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Modelo_CfgLt", SqlDbType.Text, Integer.MaxValue)
            End Get
        End Property
		
        Public Shared ReadOnly Property UsrConfig_CfgLt As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrConfig_CfgLt", SqlDbType.VarChar, 8)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' The identity column is also the only primary key column, which is why the insert leaves it
    ''' out of its column list.
    ''' </summary>
    Protected Overloads Overrides Function GetPrimaryKeyFields() As String()

        Dim myReturn(0) As String
        myReturn(0) = "Num_CfgLt"

        Return myReturn

    End Function

    Protected Overloads Overrides Function GetIdentityField() As String

        Return "Num_CfgLt"

    End Function

    Public Overloads Sub Item(ByVal Index As Integer)
        Dim u As Integer
        ' An index at or past RowCount moves to the last row. A negative index behaves like zero.
        ' Otherwise the cursor is moved from the first row Index times.
        If Index >= RowCount Then
            Me.Rewind()
            ' Example: with RowCount 5 the loop runs for u 0 to 3, making four MoveNext calls from
            ' the first row and ending on the fifth. With RowCount 0 it runs zero times, and only
            ' Rewind happens.
            For u = 0 To RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Example: Index 2 makes two moves, from the first row to the third, which is
            ' zero-based row 2.
            For u = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "JoinsProxy"
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Created on first access and handed to the Query once through SetJoins, so joins added
    ''' through this proxy are the ones that query uses.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Wraps the stored join parameter in a new JoinClause on every lookup and returns Nothing
        ''' for an unknown alias. The caches inside JoinClause therefore last only as long as the
        ''' caller keeps that wrapper.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are added to and cleared on the wrapped join parameter, not on this
        ''' wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
        ''' <summary>
        ''' Clears the join parameter's conditions and the cached condition properties together, so
        ''' the properties rebuild and re-add their conditions on the next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_CfgLt_J = Nothing
            Me._CodTela_CfgLt_J = Nothing
            Me._Modelo_CfgLt_J = Nothing
            Me._UsrConfig_CfgLt_J = Nothing
        End Sub
		
        ''' <summary>
        ''' Adds or reuses a condition keyed by the source column text. Without a FromJoinClause the
        ''' key is the bare column name, such as "Num_CfgLt"; with one aliased T2 it is
        ''' "[T2].[Num_CfgLt]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim cond As JoinCondition
            Dim FromField As String
			
            If FromJoinClause Is Nothing Then
                FromField = ColumnParameter.Name.Replace("@", "")
            Else
                FromField = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
			
            ' An existing condition under the same key is returned as it is, so the Operand given
            ' on a repeated call is not applied.
            If Me._joinparameter.JoinConditions.ContainsKey(FromField) Then
                cond = Me._joinparameter.JoinConditions(FromField)
            Else
                cond = New JoinCondition(FromField, ColumnParameter, "", Operand, False, Nothing, Nothing)
				
                Me._joinparameter.AddJoinCondition( cond )
				
            End If
						
            Return cond
			
        End Function
		
		
        ''' <summary>
        ''' The first read creates or fetches the condition through TearOff and caches it;
        ''' ClearJoinConditions resets the cache.
        ''' </summary>
        Public ReadOnly Property Num_CfgLt() As JoinCondition
            Get
                If _Num_CfgLt_J Is Nothing Then
                    _Num_CfgLt_J = TearOff.Num_CfgLt
                End If
                Return _Num_CfgLt_J
            End Get
        End Property
		
        Public ReadOnly Property CodTela_CfgLt() As JoinCondition
            Get
                If _CodTela_CfgLt_J Is Nothing Then
                    _CodTela_CfgLt_J = TearOff.CodTela_CfgLt
                End If
                Return _CodTela_CfgLt_J
            End Get
        End Property
		
        Public ReadOnly Property Modelo_CfgLt() As JoinCondition
            Get
                If _Modelo_CfgLt_J Is Nothing Then
                    _Modelo_CfgLt_J = TearOff.Modelo_CfgLt
                End If
                Return _Modelo_CfgLt_J
            End Get
        End Property
		
        Public ReadOnly Property UsrConfig_CfgLt() As JoinCondition
            Get
                If _UsrConfig_CfgLt_J Is Nothing Then
                    _UsrConfig_CfgLt_J = TearOff.UsrConfig_CfgLt
                End If
                Return _UsrConfig_CfgLt_J
            End Get
        End Property
		

        ''' <summary>
        ''' Unlike the where tear-off, these look up an existing condition by column name before
        ''' adding one, so repeated reads return the same condition. New conditions receive the
        ''' table name "ConfigLayoutTela" as their last argument.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
		
		
            Public ReadOnly Property Num_CfgLt() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_CfgLt) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Num_CfgLt)
                    Else
                        ' Created with an equality operand and keyed by the bare column name,
                        ' matching the ContainsKey lookup above.
                        cond = New JoinCondition(ColumnNames.Num_CfgLt, Parameters.Num_CfgLt, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigLayoutTela")
                        Me._clause.AddJoinCondition( cond )
                    End If
                    Return cond
                End Get
            End Property
			
            Public ReadOnly Property CodTela_CfgLt() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTela_CfgLt) Then
                        cond = Me._clause.JoinConditions(ColumnNames.CodTela_CfgLt)
                    Else
                        cond = New JoinCondition(ColumnNames.CodTela_CfgLt, Parameters.CodTela_CfgLt, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigLayoutTela")
                        Me._clause.AddJoinCondition( cond )
                    End If
                    Return cond
                End Get
            End Property
			
            Public ReadOnly Property Modelo_CfgLt() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Modelo_CfgLt) Then
                        cond = Me._clause.JoinConditions(ColumnNames.Modelo_CfgLt)
                    Else
                        cond = New JoinCondition(ColumnNames.Modelo_CfgLt, Parameters.Modelo_CfgLt, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigLayoutTela")
                        Me._clause.AddJoinCondition( cond )
                    End If
                    Return cond
                End Get
            End Property
			
            Public ReadOnly Property UsrConfig_CfgLt() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrConfig_CfgLt) Then
                        cond = Me._clause.JoinConditions(ColumnNames.UsrConfig_CfgLt)
                    Else
                        cond = New JoinCondition(ColumnNames.UsrConfig_CfgLt, Parameters.UsrConfig_CfgLt, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigLayoutTela")
                        Me._clause.AddJoinCondition( cond )
                    End If
                    Return cond
                End Get
            End Property
			
			
			
            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
		
        Private _tearOff As TearOffJoinParameter
		
        Private _Num_CfgLt_J As JoinCondition = Nothing
        Private _CodTela_CfgLt_J As JoinCondition = Nothing
        Private _Modelo_CfgLt_J As JoinCondition = Nothing
        Private _UsrConfig_CfgLt_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
    End Class

#End Region


#Region "Metodos"

#Region "Valida"

    ''' <summary>
    ''' Runs the not-null checks; any exception is rethrown with Throw, which keeps its original
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigLayoutTelaInfo As ConfigLayoutTelaInfo)
        Try

            ValidaDadosNotNull(objConfigLayoutTelaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_CfgLt As Int32)

    End Sub

    ''' <summary>
    ''' Collects every missing required column before throwing, so one exception lists them all. For
    ''' example, both columns set to Nothing give "CodTela_CfgLt,Modelo_CfgLt,". UsrConfig_CfgLt is
    ''' not checked and may be null.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigLayoutTelaInfo As ConfigLayoutTelaInfo)

        Dim CamposInvalido As String = ""

        Try


            If objConfigLayoutTelaInfo.CodTela_CfgLt Is Nothing Then
                CamposInvalido = CamposInvalido & "CodTela_CfgLt,"
            End If

            If objConfigLayoutTelaInfo.Modelo_CfgLt Is Nothing Then
                CamposInvalido = CamposInvalido & "Modelo_CfgLt,"
            End If

            If CamposInvalido <> "" Then
                Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", CamposInvalido)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, then writes it into the recordset. When rows are loaded and one already
    ''' has the info's key, that row is overwritten instead of a new one being added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigLayoutTelaInfo As ConfigLayoutTelaInfo)

        Try

            ValidaDados(objConfigLayoutTelaInfo)

            If RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor; EOF means no row matched, so a new row is
                ' appended.
                FindByPrimaryKey(objConfigLayoutTelaInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            CodTela_CfgLt = objConfigLayoutTelaInfo.CodTela_CfgLt
            Modelo_CfgLt = objConfigLayoutTelaInfo.Modelo_CfgLt
            ' A null UsrConfig_CfgLt on the info becomes a null column rather than an empty
            ' string.
            If objConfigLayoutTelaInfo.IsColumnNull(objConfigLayoutTelaInfo.ColumnNames().UsrConfig_CfgLt) Then
                MyBase.SetColumnNull(objConfigLayoutTelaInfo.ColumnNames().UsrConfig_CfgLt)
            Else
                UsrConfig_CfgLt = objConfigLayoutTelaInfo.UsrConfig_CfgLt
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns whatever Num_CfgLt holds on the info once MyBase.Insert finishes; the insert command
    ''' sends SCOPE_IDENTITY to the Num_CfgLt output parameter.
    ''' </summary>
    Public Function Insert(ByVal objConfigLayoutTelaInfo As ConfigLayoutTelaInfo) As Int32
        Try

            ValidaDados(objConfigLayoutTelaInfo)

            MyBase.Insert(objConfigLayoutTelaInfo)

            Return objConfigLayoutTelaInfo.Num_CfgLt

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates, then hands the info to the base Alter; the update statement it runs comes from
    ''' GetUpdateCommand.
    ''' </summary>
    Public Sub Alter(ByVal objConfigLayoutTelaInfo As ConfigLayoutTelaInfo)

        Try

            ValidaDados(objConfigLayoutTelaInfo)

            MyBase.Alter(objConfigLayoutTelaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a fresh info, so both delete forms share the overload below.
    ''' </summary>
    Public Sub Delete(ByVal Num_CfgLt As Int32)

        Try

            ValidaDELETE(Num_CfgLt)

            Dim objConfigLayoutTelaDEL As ConfigLayoutTelaInfo = New ConfigLayoutTelaInfo()
            objConfigLayoutTelaDEL.Num_CfgLt = Num_CfgLt
            Delete(objConfigLayoutTelaDEL)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then also removes the matching row from the local recordset,
    ''' so the loaded data stays in step without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objConfigLayoutTelaInfo As ConfigLayoutTelaInfo)

        Dim objConfigLayoutTelaDEL As ConfigLayoutTela = New ConfigLayoutTela()

        Try

            ValidaDELETE(objConfigLayoutTelaInfo.Num_CfgLt)
            MyBase.Delete(objConfigLayoutTelaInfo)
            ' With no rows loaded there is nothing to remove locally, and no position or filter is
            ' saved, so the restore below is skipped as well.
            If RowCount = 0 Then
                Exit Sub
            End If

            ' Saved before FindByPrimaryKey moves the cursor and restored afterwards, so the
            ' caller's position and filter survive the lookup.
            ArmazenarPosicaoEFiltro()

            ' A lookup info that carries only the key, which is all FindByPrimaryKey needs.
            Dim objConfigLayoutTelaAux As ConfigLayoutTelaInfo = New ConfigLayoutTelaInfo()
            objConfigLayoutTelaAux.Num_CfgLt = objConfigLayoutTelaInfo.Num_CfgLt
            FindByPrimaryKey(objConfigLayoutTelaAux)
            If Not DefaultView.EOF Then
                ' Removes the current row, then accepts only that row's change.
                DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "Get Info"

    ''' <summary>
    ''' Copies the current row into a new info.
    ''' </summary>
    Public Function GetInfoData() As ConfigLayoutTelaInfo

        Dim objConfigLayoutTelaInfo As ConfigLayoutTelaInfo = New ConfigLayoutTelaInfo()

        ' This is false when the recordset is at BOF or EOF, that is, when it has no current row.
        ' In that case a blank info is returned.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then

            objConfigLayoutTelaInfo.Num_CfgLt = Num_CfgLt
            objConfigLayoutTelaInfo.CodTela_CfgLt = CodTela_CfgLt
            objConfigLayoutTelaInfo.Modelo_CfgLt = Modelo_CfgLt
            ' A null UsrConfig_CfgLt is not copied, so the info keeps its own default for that
            ' column.
            If Not IsColumnNull("UsrConfig_CfgLt") Then
                objConfigLayoutTelaInfo.UsrConfig_CfgLt = UsrConfig_CfgLt
            End If

        End If

        Return objConfigLayoutTelaInfo

    End Function

#End Region

#End Region


End Class
