' Maps the CategoriasPrecoProd table onto a recordset-backed entity. Typed and string properties
' read and write the seven columns of the current row, and the load, insert, update and delete SQL
' is built as text from QuerySource and the shared Parameters factory. Four columns, Codigo_cpp,
' Data_cpp, Empresa_cpp and NumProd_cpp, form the key used by LoadByPrimaryKey, GetDeleteCommand,
' GetPrimaryKeyFields and the Delete overloads. Nested Where, Aggregate and Join builders register
' parameters on the base Query object and cache them per column until they are reset. The methods
' that take a CategoriasPrecoProdInfo validate it before handing it to the base class, and AddNew
' and Delete also bring the rows already loaded in memory in line with the change.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports System
Imports System.Data
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text

''' <summary>
''' Row navigation, field access, command execution and the Query object all come from
''' SqlClientEntity. This class supplies the table name, the seven columns, the four-part key and
''' the SQL text for this table.
''' </summary>
Public MustInherit Class _CategoriasPrecoProd
	Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields per entity instance holds a Field slot for each of the seven columns. Every
    ''' typed property below passes its slot, together with the column name, to the base GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource must be set before any load or command is built. LoadAll, LoadByPrimaryKey,
        ' the insert and delete text and the Where parameter registration all read this table
        ' name.
        Me.QuerySource = "CategoriasPrecoProd"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class without any validation. The overload that takes a
    ''' CategoriasPrecoProdInfo is the one that checks required fields and copies values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the table with no filter and returns whatever LoadFromSql reports. params
    ''' stays Nothing because the text has no placeholders. Unlike LoadByPrimaryKey, this text does
    ''' not put the table name in brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows that match the four-part key. Values enter params in NumProd, Codigo, Data,
    ''' Empresa order, the same order GetDeleteCommand appends its parameters, while
    ''' GetPrimaryKeyFields lists them as Codigo, Data, Empresa, NumProd.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cpp As String, ByVal Data_cpp As DateTime, ByVal Empresa_cpp As Short, ByVal NumProd_cpp As Integer) As Boolean
        Dim params As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        ' Each entry is keyed by a Parameter object built fresh by the Parameters class and maps
        ' to the caller's value for that column.
        params.Add(Parameters.NumProd_cpp, NumProd_cpp)
        params.Add(Parameters.Codigo_cpp, Codigo_cpp)
        params.Add(Parameters.Data_cpp, Data_cpp)
        params.Add(Parameters.Empresa_cpp, Empresa_cpp)
        ' The text that CriaDeclaracaoParametros returns for these four parameters goes ahead of
        ' the SELECT, so the statement that runs begins with it.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' sqlWhere is still an empty string at this point, so this text ends at "WHERE ". The key
        ' condition is added at the Return, after GetWherePrimaryKey has filled sqlWhere. The
        ' result reads as the declaration text, then SELECT * FROM [CategoriasPrecoProd] WHERE,
        ' then the base key condition.
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
        sqlWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql + sqlWhere, params, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As CategoriasPrecoProdColumnNames
        ' A Static local in an instance method keeps one value per object. Each entity therefore
        ' builds its CategoriasPrecoProdColumnNames on the first call and returns that same object
        ' on every later call.
        Static colunas As CategoriasPrecoProdColumnNames
        If colunas Is Nothing Then
            colunas = New CategoriasPrecoProdColumnNames()
        End If
        Return colunas
    End Function

#Region "Properties"
    ''' <summary>
    ''' Typed accessors for the current row. Each one resolves its column through GetField and
    ''' converts with the matching base Get or Set helper, so it acts on whichever row the recordset
    ''' is positioned on after a load, Item, AddNew or FindByPrimaryKey.
    ''' </summary>
    Public Overridable Property NumProd_cpp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProd_cpp, ColumnNames.NumProd_cpp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProd_cpp, ColumnNames.NumProd_cpp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Codigo_cpp is part of the key. Its parameter is declared as VarChar of size 5 in the
    ''' Parameters class.
    ''' </summary>
    Public Overridable Property Codigo_cpp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_cpp, ColumnNames.Codigo_cpp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Codigo_cpp, ColumnNames.Codigo_cpp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Data_cpp is part of the key. ValidaDadosNotNull also rejects an Info object whose Data_cpp
    ''' equals its midnight constant.
    ''' </summary>
    Public Overridable Property Data_cpp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_cpp, ColumnNames.Data_cpp))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_cpp, ColumnNames.Data_cpp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Valor_cpp is the one Double column and is not part of the key. ValidaDadosNotNull does not
    ''' check it.
    ''' </summary>
    Public Overridable Property Valor_cpp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_cpp, ColumnNames.Valor_cpp))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_cpp, ColumnNames.Valor_cpp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Login_cpp is declared as VarChar of size 8. An Info object whose Login_cpp is Nothing fails
    ''' validation before it reaches this setter.
    ''' </summary>
    Public Overridable Property Login_cpp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Login_cpp, ColumnNames.Login_cpp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Login_cpp, ColumnNames.Login_cpp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Quando_cpp is checked against the same midnight constant as Data_cpp, but it is not part of
    ''' the key.
    ''' </summary>
    Public Overridable Property Quando_cpp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Quando_cpp, ColumnNames.Quando_cpp))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Quando_cpp, ColumnNames.Quando_cpp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Empresa_cpp is a Short, matching the SmallInt type of its parameter. It is the third of the
    ''' four key columns in GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Property Empresa_cpp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cpp, ColumnNames.Empresa_cpp))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cpp, ColumnNames.Empresa_cpp), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' String twins of the typed properties, for callers that work with text. Reading returns an
    ''' empty string when the column is null. Writing an empty string sets the column to null, and
    ''' because VB's = treats Nothing as equal to an empty string, assigning Nothing does the same.
    ''' Any other text is converted by the base SetXAsString helper and stored through the typed
    ''' property.
    ''' </summary>
    Public Overridable Property s_NumProd_cpp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProd_cpp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProd_cpp, ColumnNames.NumProd_cpp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProd_cpp)
            Else
                ' The converted value goes through the overridable NumProd_cpp setter, so an
                ' override of that property also sees values written through s_NumProd_cpp.
                Me.NumProd_cpp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Codigo_cpp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Codigo_cpp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_cpp, ColumnNames.Codigo_cpp))
            End If
        End Get
        Set(ByVal Value As String)
            ' For example, assigning "" to s_Codigo_cpp stores null, not a zero-length code. A
            ' blank code written through this property therefore arrives as a null column.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Codigo_cpp)
            Else
                Me.Codigo_cpp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading goes through GetDateTimeAsString, and writing parses the text with
    ''' SetDateTimeAsString before the typed Data_cpp setter stores it.
    ''' </summary>
    Public Overridable Property s_Data_cpp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Data_cpp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_cpp, ColumnNames.Data_cpp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Data_cpp)
            Else
                Me.Data_cpp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Valor_cpp text is converted with the base double helpers. An empty string nulls the column
    ''' rather than storing zero.
    ''' </summary>
    Public Overridable Property s_Valor_cpp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor_cpp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_cpp, ColumnNames.Valor_cpp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Valor_cpp)
            Else
                Me.Valor_cpp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null rule as s_Codigo_cpp. A blank login assigned here becomes a null column.
    ''' </summary>
    Public Overridable Property s_Login_cpp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Login_cpp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Login_cpp, ColumnNames.Login_cpp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Login_cpp)
            Else
                Me.Login_cpp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Quando_cpp text uses the same date helpers as s_Data_cpp.
    ''' </summary>
    Public Overridable Property s_Quando_cpp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Quando_cpp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Quando_cpp, ColumnNames.Quando_cpp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Quando_cpp)
            Else
                Me.Quando_cpp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empresa_cpp text is converted with the base short helpers. Whatever SetShortAsString returns
    ''' is stored through the Short setter.
    ''' </summary>
    Public Overridable Property s_Empresa_cpp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_cpp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cpp, ColumnNames.Empresa_cpp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_cpp)
            Else
                Me.Empresa_cpp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions for this entity's Query. Properties read on this class are cached
    ''' per column, and properties read through TearOff are not.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is kept so that each parameter can be registered on entity.Query under
            ' entity.QuerySource.
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The TearOff object is created on the first read and reused after that. It holds
                ' no per-column state, only a link back to this clause.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
		
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
		
            Public ReadOnly Property NumProd_cpp() As WhereParameter
                Get
                    ' The parameter pairs the column name with the Parameter built for that
                    ' column, and its operand starts as Equal.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumProd_cpp, Parameters.NumProd_cpp, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property puts
                    ' the condition on the Query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Codigo_cpp() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Codigo_cpp, Parameters.Codigo_cpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Data_cpp() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Data_cpp, Parameters.Data_cpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Valor_cpp() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Valor_cpp, Parameters.Valor_cpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Login_cpp() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Login_cpp, Parameters.Login_cpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Quando_cpp() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Quando_cpp, Parameters.Quando_cpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Empresa_cpp() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_cpp, Parameters.Empresa_cpp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            Private _clause as WhereClause
        End Class
	
        ''' <summary>
        ''' Cached form. The first read registers one parameter through TearOff, and later reads
        ''' return that same object, so the column gets a single condition until WhereClauseReset
        ''' clears the cache.
        ''' </summary>
        Public ReadOnly Property NumProd_cpp() As WhereParameter 
            Get
                If _NumProd_cpp_W Is Nothing Then
                    _NumProd_cpp_W = TearOff.NumProd_cpp
                End If
                Return _NumProd_cpp_W
            End Get
        End Property

        Public ReadOnly Property Codigo_cpp() As WhereParameter 
            Get
                If _Codigo_cpp_W Is Nothing Then
                    _Codigo_cpp_W = TearOff.Codigo_cpp
                End If
                Return _Codigo_cpp_W
            End Get
        End Property

        Public ReadOnly Property Data_cpp() As WhereParameter 
            Get
                If _Data_cpp_W Is Nothing Then
                    _Data_cpp_W = TearOff.Data_cpp
                End If
                Return _Data_cpp_W
            End Get
        End Property

        Public ReadOnly Property Valor_cpp() As WhereParameter 
            Get
                If _Valor_cpp_W Is Nothing Then
                    _Valor_cpp_W = TearOff.Valor_cpp
                End If
                Return _Valor_cpp_W
            End Get
        End Property

        Public ReadOnly Property Login_cpp() As WhereParameter 
            Get
                If _Login_cpp_W Is Nothing Then
                    _Login_cpp_W = TearOff.Login_cpp
                End If
                Return _Login_cpp_W
            End Get
        End Property

        Public ReadOnly Property Quando_cpp() As WhereParameter 
            Get
                If _Quando_cpp_W Is Nothing Then
                    _Quando_cpp_W = TearOff.Quando_cpp
                End If
                Return _Quando_cpp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_cpp() As WhereParameter 
            Get
                If _Empresa_cpp_W Is Nothing Then
                    _Empresa_cpp_W = TearOff.Empresa_cpp
                End If
                Return _Empresa_cpp_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the cached properties. They are Nothing until first read and again after
        ''' WhereClauseReset.
        ''' </summary>
        Private _NumProd_cpp_W As WhereParameter = Nothing
        Private _Codigo_cpp_W As WhereParameter = Nothing
        Private _Data_cpp_W As WhereParameter = Nothing
        Private _Valor_cpp_W As WhereParameter = Nothing
        Private _Login_cpp_W As WhereParameter = Nothing
        Private _Quando_cpp_W As WhereParameter = Nothing
        Private _Empresa_cpp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached where parameter and then removes all where parameters from the
        ''' entity's Query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumProd_cpp_W = Nothing
        _Codigo_cpp_W = Nothing
        _Data_cpp_W = Nothing
        _Valor_cpp_W = Nothing
        _Login_cpp_W = Nothing
        _Quando_cpp_W = Nothing
        _Empresa_cpp_W = Nothing
            ' Both steps are needed. Clearing only the caches would leave the old conditions on
            ' Query. Flushing only Query would leave the properties returning parameters that are
            ' no longer registered.
            Me._entity.Query.FlushWhereParameters()
  
        End Sub
	
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' One WhereClause per entity is created on first use and kept. Its cached conditions therefore
    ''' carry over to later queries on the same entity until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)			
	        End If
            Return _whereClause
        End Get
    End Property
	
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, but for aggregate parameters, which are registered through
    ''' AddAggregateParameter without the table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

        Private _tearOff As TearOffAggregateParameter
		
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        Public ReadOnly Property NumProd_cpp() As AggregateParameter
            Get
                ' The aggregate pairs the column name with its Parameter, and this getter sets no
                ' aggregate function on it.
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_cpp, Parameters.NumProd_cpp)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property Codigo_cpp() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cpp, Parameters.Codigo_cpp)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property Data_cpp() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Data_cpp, Parameters.Data_cpp)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property Valor_cpp() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cpp, Parameters.Valor_cpp)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property Login_cpp() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Login_cpp, Parameters.Login_cpp)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property Quando_cpp() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Quando_cpp, Parameters.Quando_cpp)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property Empresa_cpp() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cpp, Parameters.Empresa_cpp)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached form. The first read registers one aggregate through TearOff, and later reads
        ''' return the same object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumProd_cpp() As AggregateParameter 
            Get
                If _NumProd_cpp_W Is Nothing Then
                    _NumProd_cpp_W = TearOff.NumProd_cpp
                End If
                Return _NumProd_cpp_W
            End Get
        End Property

        Public ReadOnly Property Codigo_cpp() As AggregateParameter 
            Get
                If _Codigo_cpp_W Is Nothing Then
                    _Codigo_cpp_W = TearOff.Codigo_cpp
                End If
                Return _Codigo_cpp_W
            End Get
        End Property

        Public ReadOnly Property Data_cpp() As AggregateParameter 
            Get
                If _Data_cpp_W Is Nothing Then
                    _Data_cpp_W = TearOff.Data_cpp
                End If
                Return _Data_cpp_W
            End Get
        End Property

        Public ReadOnly Property Valor_cpp() As AggregateParameter 
            Get
                If _Valor_cpp_W Is Nothing Then
                    _Valor_cpp_W = TearOff.Valor_cpp
                End If
                Return _Valor_cpp_W
            End Get
        End Property

        Public ReadOnly Property Login_cpp() As AggregateParameter 
            Get
                If _Login_cpp_W Is Nothing Then
                    _Login_cpp_W = TearOff.Login_cpp
                End If
                Return _Login_cpp_W
            End Get
        End Property

        Public ReadOnly Property Quando_cpp() As AggregateParameter 
            Get
                If _Quando_cpp_W Is Nothing Then
                    _Quando_cpp_W = TearOff.Quando_cpp
                End If
                Return _Quando_cpp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_cpp() As AggregateParameter 
            Get
                If _Empresa_cpp_W Is Nothing Then
                    _Empresa_cpp_W = TearOff.Empresa_cpp
                End If
                Return _Empresa_cpp_W
            End Get
        End Property

        Private _NumProd_cpp_W As AggregateParameter = Nothing
        Private _Codigo_cpp_W As AggregateParameter = Nothing
        Private _Data_cpp_W As AggregateParameter = Nothing
        Private _Valor_cpp_W As AggregateParameter = Nothing
        Private _Login_cpp_W As AggregateParameter = Nothing
        Private _Quando_cpp_W As AggregateParameter = Nothing
        Private _Empresa_cpp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates, then flushes the aggregate parameters from Query, for the
        ''' same reason given for WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumProd_cpp_W = Nothing
        _Codigo_cpp_W = Nothing
        _Data_cpp_W = Nothing
        _Valor_cpp_W = Nothing
        _Login_cpp_W = Nothing
        _Quando_cpp_W = Nothing
        _Empresa_cpp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()  
        End Sub
	
        Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' Created once per entity and reused, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter and adds column-named conditions to it. JoinsProxy builds a new
    ''' JoinClause on every lookup, so the cached fields here live only as long as that one wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself rather than this clause, so
                    ' its conditions go straight into that JoinParameter's JoinConditions.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Passes a column name through to the JoinParameter's list of result columns taken from
        ''' the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and the cached properties together, so no cached
        ''' property keeps returning a condition that has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumProd_cpp_J = Nothing
            _Codigo_cpp_J = Nothing
            _Data_cpp_J = Nothing
            _Valor_cpp_J = Nothing
            _Login_cpp_J = Nothing
            _Quando_cpp_J = Nothing
            _Empresa_cpp_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for ColumnParameter, creating and adding it only if none exists
        ''' yet. The key is the parameter name without "@", qualified by the other clause's alias
        ''' when FromJoinClause is given.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condicao As JoinCondition
            Dim coluna As String
            If FromJoinClause Is Nothing Then
                ' With no FromJoinClause the key is the bare column name, for example
                ' "@Codigo_cpp" becomes Codigo_cpp. This is the same key the TearOff properties
                ' use, so the two share one entry.
                coluna = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose JoinedAlias is P, "@Codigo_cpp" becomes
                ' [P].[Codigo_cpp]. That key differs from the bare name, so it creates a separate
                ' condition.
                coluna = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' When the key already exists, the stored condition is returned as it is, and the
            ' Operand passed on this call is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(coluna) Then
                condicao = _joinparameter.JoinConditions(coluna)
            Else
                condicao = New JoinCondition(coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If
            Return condicao
        End Function

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProd_cpp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProd_cpp) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumProd_cpp)
                    Else
                        ' The new condition carries the table name CategoriasPrecoProd as its last
                        ' argument, unlike the conditions made by AddJoinCondition, which pass
                        ' Nothing there.
                        condicao = New JoinCondition(ColumnNames.NumProd_cpp, Parameters.NumProd_cpp, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasPrecoProd")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Codigo_cpp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_cpp) Then
                        condicao = _clause.JoinConditions(ColumnNames.Codigo_cpp)
                    Else
                        condicao = New JoinCondition(ColumnNames.Codigo_cpp, Parameters.Codigo_cpp, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasPrecoProd")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Data_cpp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Data_cpp) Then
                        condicao = _clause.JoinConditions(ColumnNames.Data_cpp)
                    Else
                        condicao = New JoinCondition(ColumnNames.Data_cpp, Parameters.Data_cpp, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasPrecoProd")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Valor_cpp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_cpp) Then
                        condicao = _clause.JoinConditions(ColumnNames.Valor_cpp)
                    Else
                        condicao = New JoinCondition(ColumnNames.Valor_cpp, Parameters.Valor_cpp, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasPrecoProd")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Login_cpp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Login_cpp) Then
                        condicao = _clause.JoinConditions(ColumnNames.Login_cpp)
                    Else
                        condicao = New JoinCondition(ColumnNames.Login_cpp, Parameters.Login_cpp, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasPrecoProd")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Quando_cpp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Quando_cpp) Then
                        condicao = _clause.JoinConditions(ColumnNames.Quando_cpp)
                    Else
                        condicao = New JoinCondition(ColumnNames.Quando_cpp, Parameters.Quando_cpp, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasPrecoProd")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Empresa_cpp() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cpp) Then
                        condicao = _clause.JoinConditions(ColumnNames.Empresa_cpp)
                    Else
                        condicao = New JoinCondition(ColumnNames.Empresa_cpp, Parameters.Empresa_cpp, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasPrecoProd")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caches the tear-off result in this wrapper. Since the tear-off itself reuses existing
        ''' entries, the cache saves the dictionary lookup but yields the same condition.
        ''' </summary>
        Public ReadOnly Property NumProd_cpp() As JoinCondition
            Get
                If _NumProd_cpp_J Is Nothing Then
                    _NumProd_cpp_J = TearOff.NumProd_cpp
                End If
                Return _NumProd_cpp_J
            End Get
        End Property

        Public ReadOnly Property Codigo_cpp() As JoinCondition
            Get
                If _Codigo_cpp_J Is Nothing Then
                    _Codigo_cpp_J = TearOff.Codigo_cpp
                End If
                Return _Codigo_cpp_J
            End Get
        End Property

        Public ReadOnly Property Data_cpp() As JoinCondition
            Get
                If _Data_cpp_J Is Nothing Then
                    _Data_cpp_J = TearOff.Data_cpp
                End If
                Return _Data_cpp_J
            End Get
        End Property

        Public ReadOnly Property Valor_cpp() As JoinCondition
            Get
                If _Valor_cpp_J Is Nothing Then
                    _Valor_cpp_J = TearOff.Valor_cpp
                End If
                Return _Valor_cpp_J
            End Get
        End Property

        Public ReadOnly Property Login_cpp() As JoinCondition
            Get
                If _Login_cpp_J Is Nothing Then
                    _Login_cpp_J = TearOff.Login_cpp
                End If
                Return _Login_cpp_J
            End Get
        End Property

        Public ReadOnly Property Quando_cpp() As JoinCondition
            Get
                If _Quando_cpp_J Is Nothing Then
                    _Quando_cpp_J = TearOff.Quando_cpp
                End If
                Return _Quando_cpp_J
            End Get
        End Property

        Public ReadOnly Property Empresa_cpp() As JoinCondition
            Get
                If _Empresa_cpp_J Is Nothing Then
                    _Empresa_cpp_J = TearOff.Empresa_cpp
                End If
                Return _Empresa_cpp_J
            End Get
        End Property

        ''' <summary>
        ''' These slots are cleared by ClearJoinConditions, and they start as Nothing in every new
        ''' wrapper.
        ''' </summary>
        Private _NumProd_cpp_J As JoinCondition = Nothing
        Private _Codigo_cpp_J As JoinCondition = Nothing
        Private _Data_cpp_J As JoinCondition = Nothing
        Private _Valor_cpp_J As JoinCondition = Nothing
        Private _Login_cpp_J As JoinCondition = Nothing
        Private _Quando_cpp_J As JoinCondition = Nothing
        Private _Empresa_cpp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer to hand back a JoinClause wrapper. An alias that is not in the
        ''' list returns Nothing, so callers must check for Nothing before using the result.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup. Cached join properties do not
                    ' survive between two Item reads, but the conditions stored in the
                    ' JoinParameter do.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The proxy is created and attached to Query through SetJoins on the first read, and that same
    ''' instance is returned after that.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

    ''' <summary>
    ''' Builds an INSERT for all seven columns. The column list and the "?" placeholders come from
    ''' the same loop over the parameters, so names, markers and values line up by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim temp As System.Text.StringBuilder = new System.Text.StringBuilder()
        Dim values As System.Text.StringBuilder = new System.Text.StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            temp.Append("[")
            ' The "@" prefix is stripped to get the column name, so the parameter names in
            ' Parameters must match the column names except for that prefix.
            temp.Append(p.Name.Replace("@", ""))
            temp.Append("],")
            values.Append("?,")
        Next

        ' Length - 1 drops the trailing comma from each list. CreateParameters always appends
        ' seven parameters, so neither list is empty. The text reads INSERT INTO
        ' [CategoriasPrecoProd] ([NumProd_cpp],...,[Empresa_cpp]) VALUES (?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, temp.ToString(0, temp.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert. The statement text comes from the base
    ''' GetSQLUpdate, which receives this parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, in NumProd, Codigo, Data, Empresa order. The text
    ''' is the declaration block from CriaDeclaracaoParametros followed by the DELETE and the base
    ''' key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim temp As System.Text.StringBuilder = new System.Text.StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append (Parameters.NumProd_cpp)
        cmd.Parameters.Append (Parameters.Codigo_cpp)
        cmd.Parameters.Append (Parameters.Data_cpp)
        cmd.Parameters.Append (Parameters.Empresa_cpp)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' GetWherePrimaryKey supplies the WHERE condition, so the rows removed are those matching
        ' the four key columns.
        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + Me.GetWherePrimaryKey

        Return cmd

    End Function

    ''' <summary>
    ''' Fixed order of all seven columns. The insert column list and placeholders follow this order,
    ''' so reordering these lines reorders both together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
    
        cmd.Parameters.Append (Parameters.NumProd_cpp)
        cmd.Parameters.Append (Parameters.Codigo_cpp)
        cmd.Parameters.Append (Parameters.Data_cpp)
        cmd.Parameters.Append (Parameters.Valor_cpp)
        cmd.Parameters.Append (Parameters.Login_cpp)
        cmd.Parameters.Append (Parameters.Quando_cpp)
        cmd.Parameters.Append (Parameters.Empresa_cpp)
    End Sub

    ''' <summary>
    ''' Names the key columns the base class uses for key lookups and conditions. This list is in a
    ''' different order from the parameter appends above.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.Codigo_cpp, ColumnNames.Data_cpp, ColumnNames.Empresa_cpp, ColumnNames.NumProd_cpp}
    End Function

    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' Moves the cursor to a zero-based row. For example, with RowCount 5, Index 2 makes two
        ' MoveNext calls from the first row and lands on the third row. Index 5 or more makes four
        ' calls and ends on the last row. Index 0 or below stays on the first row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0, any Index of 0 or more takes this branch, and the loop from 0 to -2
            ' runs no times, so the method only rewinds.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Entry point for validation before AddNew, Insert and Alter. It currently runs only the
    ''' required-field check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCategoriasPrecoProdInfo As CategoriasPrecoProdInfo)
        ' The Catch only rethrows with Throw, which keeps the original exception and stack trace,
        ' so this wrapper adds no handling of its own.
        Try
            ValidaDadosNotNull(objCategoriasPrecoProdInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_cpp As String, ByVal Data_cpp As DateTime, ByVal Empresa_cpp As Short, ByVal NumProd_cpp As Integer)
    End Sub

    ''' <summary>
    ''' Collects the name of every missing required field before throwing, so a single exception
    ''' reports all of them. NumProd_cpp, Valor_cpp and Empresa_cpp are value types and are not
    ''' checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCategoriasPrecoProdInfo As CategoriasPrecoProdInfo)
        Dim camposInvalidos As String = ""
        Try
            ' A Nothing code fails the check, but an empty string passes.
            If objCategoriasPrecoProdInfo.Codigo_cpp Is Nothing Then
                camposInvalidos += "Codigo_cpp,"
            End If
            ' A date equal to this midnight constant counts as missing. A caller that leaves
            ' Data_cpp or Quando_cpp at that value is rejected.
            If objCategoriasPrecoProdInfo.Data_cpp = CDate("#12:00:00 AM#") Then
                camposInvalidos += "Data_cpp,"
            End If
            If objCategoriasPrecoProdInfo.Login_cpp Is Nothing Then
                camposInvalidos += "Login_cpp,"
            End If
            If objCategoriasPrecoProdInfo.Quando_cpp = CDate("#12:00:00 AM#") Then
                camposInvalidos += "Quando_cpp,"
            End If
            ' Each name is followed by a comma. For example, a missing code and a missing login
            ' give "Codigo_cpp,Login_cpp," in the exception.
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, then either reuses the loaded row with the same key or adds a new row. The
    ''' seven values are then written onto that current row, so a key that is already loaded is
    ''' overwritten in memory rather than added twice.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCategoriasPrecoProdInfo As CategoriasPrecoProdInfo)
        Try
            ValidaDados(objCategoriasPrecoProdInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCategoriasPrecoProdInfo)
                ' If the key lookup leaves DefaultView at EOF, a new row is added. Otherwise the
                ' assignments below land on the row the lookup left current.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All seven columns are copied, including the key, so after this the current row holds
            ' exactly the Info object's values.
            Me.NumProd_cpp = objCategoriasPrecoProdInfo.NumProd_cpp
            Me.Codigo_cpp = objCategoriasPrecoProdInfo.Codigo_cpp
            Me.Data_cpp = objCategoriasPrecoProdInfo.Data_cpp
            Me.Valor_cpp = objCategoriasPrecoProdInfo.Valor_cpp
            Me.Login_cpp = objCategoriasPrecoProdInfo.Login_cpp
            Me.Quando_cpp = objCategoriasPrecoProdInfo.Quando_cpp
            Me.Empresa_cpp = objCategoriasPrecoProdInfo.Empresa_cpp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so an Info object that is missing a required field
    ''' throws ExceptionValoresInvalidos and the base Insert is not called.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCategoriasPrecoProdInfo As CategoriasPrecoProdInfo)
        Try
            ValidaDados(objCategoriasPrecoProdInfo)
            MyBase.Insert(objCategoriasPrecoProdInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the required-field check runs first, then the base Alter receives the
    ''' unchanged Info object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCategoriasPrecoProdInfo As CategoriasPrecoProdInfo)
        Try
            ValidaDados(objCategoriasPrecoProdInfo)
            MyBase.Alter(objCategoriasPrecoProdInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object that carries only the four key columns and delegates to the Info
    ''' overload. Valor_cpp, Login_cpp and Quando_cpp are left at their defaults.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Codigo_cpp As String, ByVal Data_cpp As DateTime, ByVal Empresa_cpp As Short, ByVal NumProd_cpp As Integer)
        Try
            ValidaDELETE(Codigo_cpp, Data_cpp, Empresa_cpp, NumProd_cpp)
            Dim objInfo As New CategoriasPrecoProdInfo()
            objInfo.NumProd_cpp = NumProd_cpp
            objInfo.Codigo_cpp = Codigo_cpp
            objInfo.Data_cpp = Data_cpp
            objInfo.Empresa_cpp = Empresa_cpp
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Calls the base Delete with the Info object. Then, if rows are loaded, it removes the
    ''' matching row from the in-memory recordset too, so the loaded data stays in line with the
    ''' delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCategoriasPrecoProdInfo As CategoriasPrecoProdInfo)
        Dim objCategoriasPrecoProd As New CategoriasPrecoProd()
        Try
            ValidaDELETE(objCategoriasPrecoProdInfo.Codigo_cpp, objCategoriasPrecoProdInfo.Data_cpp, objCategoriasPrecoProdInfo.Empresa_cpp, objCategoriasPrecoProdInfo.NumProd_cpp)
            MyBase.Delete(objCategoriasPrecoProdInfo)
            If MyBase.RowCount <> 0 Then
                ' The current position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and they are restored afterwards whether or not the row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the four key fields are copied into the lookup object, so the search
                ' depends on the key alone.
                Dim objChave As New CategoriasPrecoProdInfo()
                objChave.NumProd_cpp = objCategoriasPrecoProdInfo.NumProd_cpp
                objChave.Codigo_cpp = objCategoriasPrecoProdInfo.Codigo_cpp
                objChave.Data_cpp = objCategoriasPrecoProdInfo.Data_cpp
                objChave.Empresa_cpp = objCategoriasPrecoProdInfo.Empresa_cpp
                MyBase.FindByPrimaryKey(objChave)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Deletes just the current row and then accepts that change, so the removal is
                    ' kept in the recordset.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new Info object filled from the current row, so later changes to the entity do not
    ''' change an Info object already returned.
    ''' </summary>
    Public Function GetInfoData() As CategoriasPrecoProdInfo
        Dim objInfo As New CategoriasPrecoProdInfo()
        ' Fields are copied unless the recordset is at BOF or EOF, which in ADO marks a position
        ' with no current row. In that case an info object with default values is returned.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.NumProd_cpp = Me.NumProd_cpp
            objInfo.Codigo_cpp = Me.Codigo_cpp
            objInfo.Data_cpp = Me.Data_cpp
            objInfo.Valor_cpp = Me.Valor_cpp
            objInfo.Login_cpp = Me.Login_cpp
            objInfo.Quando_cpp = Me.Quando_cpp
            objInfo.Empresa_cpp = Me.Empresa_cpp
        End If
        Return objInfo
    End Function

''' <summary>
''' Each property builds a Parameter for one column by calling CriaADODBAParameter on every read.
''' Every name is the column name with an "@" prefix, which the insert and join code strip off
''' again.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public class Parameters
        Public Shared ReadOnly property NumProd_cpp As UAUADODB.Parameter
            Get
                ' Int, DateTime and SmallInt parameters pass 0 as the size, while the two VarChar
                ' parameters pass 5 and 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProd_cpp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly property Codigo_cpp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_cpp", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly property Data_cpp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Data_cpp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly property Valor_cpp As UAUADODB.Parameter
            Get
                ' This is the one parameter built from an ADO DataTypeEnum rather than SqlDbType,
                ' and it passes two numeric arguments instead of one size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_cpp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly property Login_cpp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Login_cpp", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly property Quando_cpp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Quando_cpp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly property Empresa_cpp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_cpp", SqlDbType.SmallInt, 0)
            End Get
        End Property
End Class

''' <summary>
''' Column-name constants used by GetField, the null checks, the Where, Aggregate and Join builders,
''' and GetPrimaryKeyFields.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public class ColumnNames
    Public Const NumProd_cpp As String = "NumProd_cpp"
    Public Const Codigo_cpp As String = "Codigo_cpp"
    Public Const Data_cpp As String = "Data_cpp"
    Public Const Valor_cpp As String = "Valor_cpp"
    Public Const Login_cpp As String = "Login_cpp"
    Public Const Quando_cpp As String = "Quando_cpp"
    Public Const Empresa_cpp As String = "Empresa_cpp"
End Class

''' <summary>
''' Marked with ComClass so COM clients, which cannot read the Const members of ColumnNames, get the
''' same names as read-only properties. ColumnNamesCOM hands out one instance per entity.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class CategoriasPrecoProdColumnNames

    Public ReadOnly Property NumProd_cpp() As String
        Get
            Return ColumnNames.NumProd_cpp
        End Get
    End Property

    Public ReadOnly Property Codigo_cpp() As String
        Get
            Return ColumnNames.Codigo_cpp
        End Get
    End Property

    Public ReadOnly Property Data_cpp() As String
        Get
            Return ColumnNames.Data_cpp
        End Get
    End Property

    Public ReadOnly Property Valor_cpp() As String
        Get
            Return ColumnNames.Valor_cpp
        End Get
    End Property

    Public ReadOnly Property Login_cpp() As String
        Get
            Return ColumnNames.Login_cpp
        End Get
    End Property

    Public ReadOnly Property Quando_cpp() As String
        Get
            Return ColumnNames.Quando_cpp
        End Get
    End Property

    Public ReadOnly Property Empresa_cpp() As String
        Get
            Return ColumnNames.Empresa_cpp
        End Get
    End Property

End Class

    ''' <summary>
    ''' Private holder with one Field slot per column. Every typed property of the entity passes the
    ''' matching slot to GetField, and the setters here only store what they are given.
    ''' </summary>
    Private Class MyFields
        Private _NumProd_cpp As UAUADODB.Field
        Private _Codigo_cpp As UAUADODB.Field
        Private _Data_cpp As UAUADODB.Field
        Private _Valor_cpp As UAUADODB.Field
        Private _Login_cpp As UAUADODB.Field
        Private _Quando_cpp As UAUADODB.Field
        Private _Empresa_cpp As UAUADODB.Field

        Public Property NumProd_cpp() As UAUADODB.Field
            Get
                Return _NumProd_cpp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProd_cpp = Value
            End Set
        End Property

        Public Property Codigo_cpp() As UAUADODB.Field
            Get
                Return _Codigo_cpp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Codigo_cpp = Value
            End Set
        End Property

        Public Property Data_cpp() As UAUADODB.Field
            Get
                Return _Data_cpp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Data_cpp = Value
            End Set
        End Property

        Public Property Valor_cpp() As UAUADODB.Field
            Get
                Return _Valor_cpp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Valor_cpp = Value
            End Set
        End Property

        Public Property Login_cpp() As UAUADODB.Field
            Get
                Return _Login_cpp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Login_cpp = Value
            End Set
        End Property

        Public Property Quando_cpp() As UAUADODB.Field
            Get
                Return _Quando_cpp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Quando_cpp = Value
            End Set
        End Property

        Public Property Empresa_cpp() As UAUADODB.Field
            Get
                Return _Empresa_cpp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_cpp = Value
            End Set
        End Property
    End Class

End Class
