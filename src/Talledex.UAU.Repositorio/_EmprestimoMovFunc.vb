' Maps the EmprestimoMovFunc table onto a recordset entity whose typed and string properties read
' and write the five columns of the current row. LoadAll and LoadByPrimaryKey fill that recordset
' from SQL text built around QuerySource. The nested Where, Aggregate and Joins builders register
' conditions on the base Query object, and repeated reads of their named column properties hand
' back the object registered first instead of adding another. Insert, update and delete commands
' are assembled from the Parameters factory, whose names with the leading @ removed must equal the
' ColumnNames constants. The CRUD methods take an EmprestimoMovFuncInfo, validate it and delegate
' to the base class, and Delete also removes the matching row from the loaded view.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' Must be inherited, so callers work through a derived class. Every SQL text built here names the
''' table held in QuerySource, except the join conditions, which carry the table name as a literal.
''' </summary>
Public MustInherit Class _EmprestimoMovFunc
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name on every
    ''' property read and write; the slots start empty.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource drives the SELECT, INSERT, DELETE and WHERE registration text below, so it
        ' must name the real table; the join tear-offs repeat the same name as a literal and must
        ' be changed with it.
        Me.QuerySource = "EmprestimoMovFunc"
    End Sub

    ''' <summary>
    ''' Only forwards to the base class; the AddNew overload that takes an info object calls
    ''' MyBase.AddNew directly and therefore never passes through this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' No parameters are needed for an unfiltered read, so Nothing is passed as the parameter
        ' list.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads only the rows matching all four key columns; the Boolean result is whatever
    ''' LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodProvDesc_EmpFunc As Short, ByVal NumCapRH_EmpFunc As Integer, ByVal NumEmprestimo_EmpFunc As Short, ByVal NumMovF_EmpFunc As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        ' The keys are added in the same order GetPrimaryKeyFields and GetDeleteCommand use:
        ' CodProvDesc, NumCapRH, NumEmprestimo, NumMovF.
        parametros.Add(Parameters.CodProvDesc_EmpFunc, CodProvDesc_EmpFunc)
        parametros.Add(Parameters.NumCapRH_EmpFunc, NumCapRH_EmpFunc)
        parametros.Add(Parameters.NumEmprestimo_EmpFunc, NumEmprestimo_EmpFunc)
        parametros.Add(Parameters.NumMovF_EmpFunc, NumMovF_EmpFunc)
        ' The text built from the parameter list goes in front of the SELECT, so the parameters
        ' are set up before the statement that refers to them.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point sqlWhere is still empty, so the statement ends in "WHERE " and the key
        ' condition is attached only in the LoadFromSql call below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        ' The key condition comes from the base class, which builds it from GetPrimaryKeyFields,
        ' so it covers the same four columns added to parametros above.
        sqlWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & sqlWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A COM-facing way to reach the column-name strings without the constant-only ColumnNames
    ''' class.
    ''' </summary>
    Public Function ColumnNamesCOM() As EmprestimoMovFuncColumnNames
        ' A Static local in an instance method lives once per entity instance, so the first call
        ' creates the name object and later calls on that entity return the same one.
        Static s As EmprestimoMovFuncColumnNames
        If s Is Nothing Then
            s = New EmprestimoMovFuncColumnNames()
        End If
        Return s
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this entity's query. Each named column property registers its
    ''' WhereParameter once and then returns the cached object, so a caller can read it repeatedly
    ''' to set values without stacking duplicate conditions.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        ''' <summary>
        ''' Reading a column directly through TearOff registers a new WhereParameter on every
        ''' access. Only the named properties of WhereClause cache the result.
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
        ''' The first read registers the condition through TearOff; later reads return the cached
        ''' parameter until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property NumEmprestimo_EmpFunc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumEmprestimo_EmpFunc_W Is Nothing Then
                    _NumEmprestimo_EmpFunc_W = TearOff.NumEmprestimo_EmpFunc
                End If
                Return _NumEmprestimo_EmpFunc_W
            End Get
        End Property
        Public ReadOnly Property NumCapRH_EmpFunc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCapRH_EmpFunc_W Is Nothing Then
                    _NumCapRH_EmpFunc_W = TearOff.NumCapRH_EmpFunc
                End If
                Return _NumCapRH_EmpFunc_W
            End Get
        End Property
        Public ReadOnly Property CodProvDesc_EmpFunc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodProvDesc_EmpFunc_W Is Nothing Then
                    _CodProvDesc_EmpFunc_W = TearOff.CodProvDesc_EmpFunc
                End If
                Return _CodProvDesc_EmpFunc_W
            End Get
        End Property
        Public ReadOnly Property NumMovF_EmpFunc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumMovF_EmpFunc_W Is Nothing Then
                    _NumMovF_EmpFunc_W = TearOff.NumMovF_EmpFunc
                End If
                Return _NumMovF_EmpFunc_W
            End Get
        End Property
        Public ReadOnly Property ValorParc_EmpFunc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValorParc_EmpFunc_W Is Nothing Then
                    _ValorParc_EmpFunc_W = TearOff.ValorParc_EmpFunc
                End If
                Return _ValorParc_EmpFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The caches are cleared as well as the query's list. Flushing alone would leave the
        ''' properties returning parameters that the query no longer holds, and they would not be
        ''' registered again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumEmprestimo_EmpFunc_W = Nothing
            _NumCapRH_EmpFunc_W = Nothing
            _CodProvDesc_EmpFunc_W = Nothing
            _NumMovF_EmpFunc_W = Nothing
            _ValorParc_EmpFunc_W = Nothing
            ' Removes every WHERE parameter from the entity's query, including any that were added
            ' through TearOff directly.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
    ''' <summary>
    ''' The cache fields belong to WhereClause. Nothing means the column has not been registered
    ''' since construction or the last reset.
    ''' </summary>
    Private _NumEmprestimo_EmpFunc_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _NumCapRH_EmpFunc_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _CodProvDesc_EmpFunc_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _NumMovF_EmpFunc_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _ValorParc_EmpFunc_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the conditions; it is fixed by the constructor.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
        ''' <summary>
        ''' Creates a WhereParameter for a column on each property read and registers it at once on
        ''' the owning entity's query.
        ''' </summary>
        <ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

        
        Public ReadOnly Property NumEmprestimo_EmpFunc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The condition pairs the column name with the matching @ parameter and defaults
                ' to Equal; the caller can then set its value or operand on the returned object,
                ' which is already in the query.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumEmprestimo_EmpFunc, Parameters.NumEmprestimo_EmpFunc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                ' Registration is made under the entity's QuerySource, so the condition applies to
                ' this table.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumCapRH_EmpFunc() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCapRH_EmpFunc, Parameters.NumCapRH_EmpFunc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_EmpFunc() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodProvDesc_EmpFunc, Parameters.CodProvDesc_EmpFunc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumMovF_EmpFunc() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumMovF_EmpFunc, Parameters.NumMovF_EmpFunc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorParc_EmpFunc() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ValorParc_EmpFunc, Parameters.ValorParc_EmpFunc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


            Private _clause as WhereClause
        End Class
#End Region	

    End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' The aggregate counterpart of WhereClause. The named column properties register one
    ''' AggregateParameter each on the entity's query and cache it until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' As with the WHERE tear-off, reading a column here directly adds a new aggregate
        ''' parameter on each access.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers through TearOff; later reads return the cached parameter.
        ''' </summary>
        Public ReadOnly Property NumEmprestimo_EmpFunc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumEmprestimo_EmpFunc_W Is Nothing Then
                    _NumEmprestimo_EmpFunc_W = TearOff.NumEmprestimo_EmpFunc
                End If
                Return _NumEmprestimo_EmpFunc_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH_EmpFunc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumCapRH_EmpFunc_W Is Nothing Then
                    _NumCapRH_EmpFunc_W = TearOff.NumCapRH_EmpFunc
                End If
                Return _NumCapRH_EmpFunc_W
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_EmpFunc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CodProvDesc_EmpFunc_W Is Nothing Then
                    _CodProvDesc_EmpFunc_W = TearOff.CodProvDesc_EmpFunc
                End If
                Return _CodProvDesc_EmpFunc_W
            End Get
        End Property

        Public ReadOnly Property NumMovF_EmpFunc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumMovF_EmpFunc_W Is Nothing Then
                    _NumMovF_EmpFunc_W = TearOff.NumMovF_EmpFunc
                End If
                Return _NumMovF_EmpFunc_W
            End Get
        End Property

        Public ReadOnly Property ValorParc_EmpFunc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ValorParc_EmpFunc_W Is Nothing Then
                    _ValorParc_EmpFunc_W = TearOff.ValorParc_EmpFunc
                End If
                Return _ValorParc_EmpFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Both the caches and the query's aggregate list are cleared, so the next read of a column
        ''' property registers it again.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumEmprestimo_EmpFunc_W = Nothing
        _NumCapRH_EmpFunc_W = Nothing
        _CodProvDesc_EmpFunc_W = Nothing
        _NumMovF_EmpFunc_W = Nothing
        _ValorParc_EmpFunc_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

        End Sub
    
    ''' <summary>
    ''' Each cache field is Nothing until its column is first read, and again after a reset.
    ''' </summary>
    Private _NumEmprestimo_EmpFunc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _NumCapRH_EmpFunc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _CodProvDesc_EmpFunc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _NumMovF_EmpFunc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _ValorParc_EmpFunc_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Creates and registers an AggregateParameter per read. Unlike the WHERE version, no table
        ''' name is passed to the query.
        ''' </summary>
        <ComVisible(False)> Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
        	Public ReadOnly Property NumEmprestimo_EmpFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Only the column name and its @ parameter are supplied; any aggregate
					' function or alias has to be set on the returned object.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumEmprestimo_EmpFunc, Parameters.NumEmprestimo_EmpFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_EmpFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCapRH_EmpFunc, Parameters.NumCapRH_EmpFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_EmpFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodProvDesc_EmpFunc, Parameters.CodProvDesc_EmpFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMovF_EmpFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumMovF_EmpFunc, Parameters.NumMovF_EmpFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorParc_EmpFunc() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ValorParc_EmpFunc, Parameters.ValorParc_EmpFunc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
		End Property


            Private _clause as AggregateClause
        End Class
#End Region	

    End Class

#End Region

#Region "PrivateMyFields"
    ''' <summary>
    ''' A private holder of the Field slots used with GetField. Its properties only store and return
    ''' the references given to them.
    ''' </summary>
    Private class MyFields
        Public Property NumEmprestimo_EmpFunc as UAUADODB.Field
            Get
                Return Me._NumEmprestimo_EmpFunc
            End Get
            Set(ByVal _Value as UAUADODB.Field)
                _NumEmprestimo_EmpFunc = _Value
            End Set
        End Property

        Public Property NumCapRH_EmpFunc as UAUADODB.Field
            Get
                Return Me._NumCapRH_EmpFunc
            End Get
            Set(ByVal _Value as UAUADODB.Field)
                _NumCapRH_EmpFunc = _Value
            End Set
        End Property

        Public Property CodProvDesc_EmpFunc as UAUADODB.Field
            Get
                Return Me._CodProvDesc_EmpFunc
            End Get
            Set(ByVal _Value as UAUADODB.Field)
                _CodProvDesc_EmpFunc = _Value
            End Set
        End Property

        Public Property NumMovF_EmpFunc as UAUADODB.Field
            Get
                Return Me._NumMovF_EmpFunc
            End Get
            Set(ByVal _Value as UAUADODB.Field)
                _NumMovF_EmpFunc = _Value
            End Set
        End Property

        Public Property ValorParc_EmpFunc as UAUADODB.Field
            Get
                Return Me._ValorParc_EmpFunc
            End Get
            Set(ByVal _Value as UAUADODB.Field)
                _ValorParc_EmpFunc = _Value
            End Set
        End Property


        ''' <summary>
        ''' The backing slots start as Nothing.
        ''' </summary>
        Private _NumEmprestimo_EmpFunc As UAUADODB.Field
        Private _NumCapRH_EmpFunc As UAUADODB.Field
        Private _CodProvDesc_EmpFunc As UAUADODB.Field
        Private _NumMovF_EmpFunc As UAUADODB.Field
        Private _ValorParc_EmpFunc As UAUADODB.Field
    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Exposes the column names to COM as read-only instance properties. The strings must stay
    ''' identical to the ColumnNames constants.
    ''' </summary>
    <ComClass()> Public Class EmprestimoMovFuncColumnNames

        Public ReadOnly Property NumEmprestimo_EmpFunc() As String
            Get
                Return "NumEmprestimo_EmpFunc"
            End Get
        End Property

        Public ReadOnly Property NumCapRH_EmpFunc() As String
            Get
                Return "NumCapRH_EmpFunc"
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_EmpFunc() As String
            Get
                Return "CodProvDesc_EmpFunc"
            End Get
        End Property

        Public ReadOnly Property NumMovF_EmpFunc() As String
            Get
                Return "NumMovF_EmpFunc"
            End Get
        End Property

        Public ReadOnly Property ValorParc_EmpFunc() As String
            Get
                Return "ValorParc_EmpFunc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time column names used by the typed properties, the string properties and the
    ''' tear-offs. Each must equal the matching Parameters name without its leading @, because
    ''' GetInsertCommand derives column names from those parameter names.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        
        Public Const NumEmprestimo_EmpFunc As String = "NumEmprestimo_EmpFunc"
        Public Const NumCapRH_EmpFunc As String = "NumCapRH_EmpFunc"
        Public Const CodProvDesc_EmpFunc As String = "CodProvDesc_EmpFunc"
        Public Const NumMovF_EmpFunc As String = "NumMovF_EmpFunc"
        Public Const ValorParc_EmpFunc As String = "ValorParc_EmpFunc"

    End Class
#End Region	

#Region "Properties"
    ''' <summary>
    ''' Short matches the SmallInt parameter type. The base class locates the column through the
    ''' field slot and the column name and converts the value.
    ''' </summary>
    Public Overridable Property NumEmprestimo_EmpFunc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumEmprestimo_EmpFunc, ColumnNames.NumEmprestimo_EmpFunc))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumEmprestimo_EmpFunc, ColumnNames.NumEmprestimo_EmpFunc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer matches the Int parameter type of this column.
    ''' </summary>
    Public Overridable Property NumCapRH_EmpFunc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_EmpFunc, ColumnNames.NumCapRH_EmpFunc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_EmpFunc, ColumnNames.NumCapRH_EmpFunc), Value)
        End Set
    End Property

    Public Overridable Property CodProvDesc_EmpFunc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodProvDesc_EmpFunc, ColumnNames.CodProvDesc_EmpFunc))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodProvDesc_EmpFunc, ColumnNames.CodProvDesc_EmpFunc), Value)
        End Set
    End Property

    Public Overridable Property NumMovF_EmpFunc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMovF_EmpFunc, ColumnNames.NumMovF_EmpFunc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumMovF_EmpFunc, ColumnNames.NumMovF_EmpFunc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double matches the adDouble type used for this column's parameter.
    ''' </summary>
    Public Overridable Property ValorParc_EmpFunc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorParc_EmpFunc, ColumnNames.ValorParc_EmpFunc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorParc_EmpFunc, ColumnNames.ValorParc_EmpFunc), Value)
        End Set
    End Property


#Region "String Properties"
    ''' <summary>
    ''' The s_ properties present a column as text. A NULL column reads as an empty string rather
    ''' than going through the typed getter.
    ''' </summary>
    Public Overridable Property s_NumEmprestimo_EmpFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumEmprestimo_EmpFunc) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumEmprestimo_EmpFunc, ColumnNames.NumEmprestimo_EmpFunc))
        End Get
        Set(ByVal Value As String)
            ' An empty string stores NULL. For example, s_NumEmprestimo_EmpFunc = "" nulls the
            ' column, while "7" is converted by SetShortAsString and written through the typed
            ' NumEmprestimo_EmpFunc setter.
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.NumEmprestimo_EmpFunc)
            Else
                ' Going through the typed property means the same GetField and SetShort path is
                ' used as for a direct assignment.
                Me.NumEmprestimo_EmpFunc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCapRH_EmpFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCapRH_EmpFunc) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_EmpFunc, ColumnNames.NumCapRH_EmpFunc))
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.NumCapRH_EmpFunc)
            Else
                ' The converted text is written through the Integer property, so a value outside
                ' the Integer range fails in SetIntegerAsString or in the assignment.
                Me.NumCapRH_EmpFunc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodProvDesc_EmpFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.CodProvDesc_EmpFunc) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodProvDesc_EmpFunc, ColumnNames.CodProvDesc_EmpFunc))
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.CodProvDesc_EmpFunc)
            Else
                Me.CodProvDesc_EmpFunc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMovF_EmpFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumMovF_EmpFunc) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMovF_EmpFunc, ColumnNames.NumMovF_EmpFunc))
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.NumMovF_EmpFunc)
            Else
                Me.NumMovF_EmpFunc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-to-NULL rule for the Double column; non-empty text is converted by
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValorParc_EmpFunc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorParc_EmpFunc) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorParc_EmpFunc, ColumnNames.ValorParc_EmpFunc))
        End Get
        Set(ByVal Value As String)
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.ValorParc_EmpFunc)
            Else
                Me.ValorParc_EmpFunc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region 

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first use and then kept, so every read of Where on an entity shares one
    ''' WhereClause and its cache.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    Private _whereClause as WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created on first use and kept for the entity's lifetime, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    Private _aggregateClause as AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' Builds a positional INSERT over all five columns. The column list and the ? placeholders
    ''' come from the same parameter loop, so they stay in the order CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim objCommand As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim Columns As StringBuilder = New StringBuilder()
        Dim Values As StringBuilder = New StringBuilder()
        objCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(objCommand)

        Dim p as UAUADODB.Parameter
        ' Each parameter contributes one bracketed column and one placeholder. For example,
        ' "@NumMovF_EmpFunc" becomes "[NumMovF_EmpFunc]," and "?,".
        For Each p In objCommand.Parameters
            Columns.Append("[")
            Columns.Append(p.Name.Replace("@", ""))
            Columns.Append("],")
            Values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. With five parameters
        ' this gives five bracketed columns and "?,?,?,?,?". CreateParameters always appends five,
        ' so neither list is empty here.
        objCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        Return objCommand
    End Function

    ''' <summary>
    ''' All five parameters go to the base class, which builds the UPDATE text from the parameter
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim objCommand As UAUADODB.Command = New UAUADODB.CommandClass()
        objCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(objCommand)

        objCommand.CommandText = MyBase.GetSQLUpdate(objCommand.Parameters)

        Return objCommand
    End Function

    ''' <summary>
    ''' Deletes by the four key columns only; the value column plays no part in which row is
    ''' removed.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim whereDELETE as StringBuilder = New StringBuilder()
        Dim objCommand As UAUADODB.Command = New UAUADODB.CommandClass()

        objCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The keys are appended in the same order as GetPrimaryKeyFields, which the base WHERE
        ' text is built from.
        objCommand.Parameters.Append(Parameters.CodProvDesc_EmpFunc)
        objCommand.Parameters.Append(Parameters.NumCapRH_EmpFunc)
        objCommand.Parameters.Append(Parameters.NumEmprestimo_EmpFunc)
        objCommand.Parameters.Append(Parameters.NumMovF_EmpFunc)

        ' The text derived from the parameters is placed first, and the DELETE statement is
        ' appended after it.
        objCommand.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(objCommand)

        objCommand.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return objCommand
    End Function

    ''' <summary>
    ''' The order here fixes the INSERT column and placeholder order and the order of the parameters
    ''' passed to GetSQLUpdate, so any value binding must follow the same order.
    ''' </summary>
    Private Sub CreateParameters(cmd as UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumEmprestimo_EmpFunc)
        cmd.Parameters.Append(Parameters.NumCapRH_EmpFunc)
        cmd.Parameters.Append(Parameters.CodProvDesc_EmpFunc)
        cmd.Parameters.Append(Parameters.NumMovF_EmpFunc)
        cmd.Parameters.Append(Parameters.ValorParc_EmpFunc)
    End Sub

    ''' <summary>
    ''' The key column order here is the one followed by the load and delete paths.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodProvDesc_EmpFunc", "NumCapRH_EmpFunc", "NumEmprestimo_EmpFunc", "NumMovF_EmpFunc"}
    End Function

#Region "MoveTo"
    ''' <summary>
    ''' Positions the cursor by walking from the first row. An index of zero or less stays on the
    ''' first row. An index at or beyond RowCount makes RowCount - 1 moves, which from the first
    ''' row ends on the last row. With 3 rows, Item(2) makes two moves to the third row, and
    ''' Item(5) makes two moves and leaves the last row current.
    ''' </summary>
    Public Overloads Sub Item(ByVal [Index] As Integer)
        ' With zero rows, every index of zero or more takes this branch, and the loop from 0 to -2
        ' makes no moves.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs from 0 to RowCount - 2 inclusive, which makes RowCount - 1 moves.
            For aux As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Index - 1 is at most RowCount - 2 in this branch, so the walk never passes the last
            ' row.
            For aux As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "JoinsProxy"

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter. It offers cached per-column join conditions plus a way to add
    ''' conditions that refer to another joined alias.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' The tear-off works on the wrapped JoinParameter itself, not on this wrapper, so
        ''' conditions it adds persist in JoinConditions even when the wrapper is discarded.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

       ''' <summary>
       ''' Adds a column of the joined table to the query results; it delegates to the
       ''' JoinParameter.
       ''' </summary>
       Public Sub AddResultColumn(ByVal ColumnName As String)
           Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
           Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and the cached properties together, so later reads
        ''' of the properties build fresh conditions instead of returning ones no longer in the
        ''' dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumEmprestimo_EmpFunc_J = Nothing
            Me._NumCapRH_EmpFunc_J = Nothing
            Me._CodProvDesc_EmpFunc_J = Nothing
            Me._NumMovF_EmpFunc_J = Nothing
            Me._ValorParc_EmpFunc_J = Nothing
        End Sub
        ''' <summary>
        ''' Returns the join condition stored under a key built from the column and, if given,
        ''' another join's alias. An existing condition is returned as it is, and the Operand
        ''' argument is then ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As  UAUADODB.Parameter, _
                        Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim fromdatabase as String
            ' Without a source clause, the key is the bare column name. For example,
            ' Parameters.NumMovF_EmpFunc gives "NumMovF_EmpFunc", the same key the tear-off uses,
            ' so both paths share one condition.
            If FromJoinClause is Nothing Then
                fromdatabase = ColumnParameter.Name.Replace("@","")
            Else
                ' With a source clause whose alias is "E", the same parameter gives
                ' "[E].[NumMovF_EmpFunc]", which ties the condition to that other joined table.
                fromdatabase = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(fromdatabase) then
                return 	Me._joinparameter.JoinConditions(fromdatabase)
            Else
                ' The new condition takes the key as its first argument and Nothing as its last,
                ' whereas the tear-off conditions pass the table name there.
                Dim _joinCondition as    JoinCondition = New JoinCondition(fromdatabase, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_joinCondition)
                Return _joinCondition
            End If
        End Function

        ''' <summary>
        ''' Cached per JoinClause. Each JoinsProxy lookup builds a new wrapper, but the tear-off
        ''' checks JoinConditions first, so the same condition object comes back anyway.
        ''' </summary>
        Public ReadOnly Property NumEmprestimo_EmpFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumEmprestimo_EmpFunc_J is Nothing Then
                    _NumEmprestimo_EmpFunc_J = TearOff.NumEmprestimo_EmpFunc
                End If
                Return _NumEmprestimo_EmpFunc_J
            End Get
        End Property

        Public ReadOnly Property NumCapRH_EmpFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCapRH_EmpFunc_J is Nothing Then
                    _NumCapRH_EmpFunc_J = TearOff.NumCapRH_EmpFunc
                End If
                Return _NumCapRH_EmpFunc_J
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_EmpFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodProvDesc_EmpFunc_J is Nothing Then
                    _CodProvDesc_EmpFunc_J = TearOff.CodProvDesc_EmpFunc
                End If
                Return _CodProvDesc_EmpFunc_J
            End Get
        End Property

        Public ReadOnly Property NumMovF_EmpFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumMovF_EmpFunc_J is Nothing Then
                    _NumMovF_EmpFunc_J = TearOff.NumMovF_EmpFunc
                End If
                Return _NumMovF_EmpFunc_J
            End Get
        End Property

        Public ReadOnly Property ValorParc_EmpFunc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorParc_EmpFunc_J is Nothing Then
                    _ValorParc_EmpFunc_J = TearOff.ValorParc_EmpFunc
                End If
                Return _ValorParc_EmpFunc_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches of the conditions returned by the column properties.
        ''' ClearJoinConditions resets them.
        ''' </summary>
        Private _NumEmprestimo_EmpFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumCapRH_EmpFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodProvDesc_EmpFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumMovF_EmpFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValorParc_EmpFunc_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter as Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Reads or creates join conditions directly in the JoinParameter's dictionary, keyed by
        ''' the plain column name.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause as Talledex.UAU.DAL.JoinParameter)
                _clause = clause
            End Sub
        
        	Public ReadOnly Property NumEmprestimo_EmpFunc() As Talledex.UAU.DAL.JoinCondition

				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' A condition already stored under this column name is returned, so repeated
					' reads never add a second entry for the column.
					If  _clause.JoinConditions.ContainsKey(ColumnNames.NumEmprestimo_EmpFunc) Then
						where =  _clause.JoinConditions(ColumnNames.NumEmprestimo_EmpFunc)
					Else
						' A new condition defaults to Equal and is tagged with the literal table
						' name before it is added to the dictionary.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumEmprestimo_EmpFunc, Parameters.NumEmprestimo_EmpFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmprestimoMovFunc")
                        _clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_EmpFunc() As Talledex.UAU.DAL.JoinCondition

				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If  _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_EmpFunc) Then
						where =  _clause.JoinConditions(ColumnNames.NumCapRH_EmpFunc)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumCapRH_EmpFunc, Parameters.NumCapRH_EmpFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmprestimoMovFunc")
                        _clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_EmpFunc() As Talledex.UAU.DAL.JoinCondition

				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If  _clause.JoinConditions.ContainsKey(ColumnNames.CodProvDesc_EmpFunc) Then
						where =  _clause.JoinConditions(ColumnNames.CodProvDesc_EmpFunc)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodProvDesc_EmpFunc, Parameters.CodProvDesc_EmpFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmprestimoMovFunc")
                        _clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMovF_EmpFunc() As Talledex.UAU.DAL.JoinCondition

				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If  _clause.JoinConditions.ContainsKey(ColumnNames.NumMovF_EmpFunc) Then
						where =  _clause.JoinConditions(ColumnNames.NumMovF_EmpFunc)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumMovF_EmpFunc, Parameters.NumMovF_EmpFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmprestimoMovFunc")
                        _clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorParc_EmpFunc() As Talledex.UAU.DAL.JoinCondition

				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If  _clause.JoinConditions.ContainsKey(ColumnNames.ValorParc_EmpFunc) Then
						where =  _clause.JoinConditions(ColumnNames.ValorParc_EmpFunc)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ValorParc_EmpFunc, Parameters.ValorParc_EmpFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EmprestimoMovFunc")
                        _clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter

        End Class
#End Region

    End Class

#End Region

    ''' <summary>
    ''' Typed view over the query's join list that hands out JoinClause wrappers by alias.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup, while an unknown alias returns
                    ' Nothing instead of throwing, so callers must check the result.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Created once per entity, together with the Joins property below.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins is Nothing Then
                _joins = new JoinsProxy()
                ' The proxy is handed to the base query only when it is first created, so the
                ' query and this property always refer to the same join list.
                MyBase.Query.SetJoins (_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region	

#Region "CRUD Functions"

    ''' <summary>
    ''' Validation runs before every add, insert and alter, and any exception it raises reaches the
    ''' caller through the rethrow.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEmprestimoMovFuncInfo As EmprestimoMovFuncInfo) 
        Try
            Me.ValidaDadosNotNull(objEmprestimoMovFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodProvDesc_EmpFunc As Short, ByVal NumCapRH_EmpFunc As Integer, ByVal NumEmprestimo_EmpFunc As Short, ByVal NumMovF_EmpFunc As Integer) 
    End Sub

    ''' <summary>
    ''' Collects error text in msgErro; a non-empty message is raised as ExceptionValoresInvalidos
    ''' with an empty first argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEmprestimoMovFuncInfo As EmprestimoMovFuncInfo) 
        Dim msgErro As String = ""

        Try

            If msgErro <> "" Then
                Throw New ExceptionValoresInvalidos("", msgErro)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes an info object into the loaded recordset. If a row with the same key is already
    ''' loaded it is updated in place; otherwise a new row is appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEmprestimoMovFuncInfo As EmprestimoMovFuncInfo) 
        Try
            ValidaDados(objEmprestimoMovFuncInfo)

            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If MyBase.RowCount <> 0 Then
                 MyBase.FindByPrimaryKey(objEmprestimoMovFuncInfo)
                ' EOF after the key search means no loaded row has this key. If a row was found it
                ' stays current and its columns are overwritten below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

                ' All five columns are copied, including the keys, so the current row ends up
                ' matching the info object whether it was found or new.
                Me.NumEmprestimo_EmpFunc = objEmprestimoMovFuncInfo.NumEmprestimo_EmpFunc
                Me.NumCapRH_EmpFunc = objEmprestimoMovFuncInfo.NumCapRH_EmpFunc
                Me.CodProvDesc_EmpFunc = objEmprestimoMovFuncInfo.CodProvDesc_EmpFunc
                Me.NumMovF_EmpFunc = objEmprestimoMovFuncInfo.NumMovF_EmpFunc
                Me.ValorParc_EmpFunc = objEmprestimoMovFuncInfo.ValorParc_EmpFunc


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so invalid data never reaches the base insert.
    ''' </summary>
    Public Sub Insert(ByVal objEmprestimoMovFuncInfo As EmprestimoMovFuncInfo)
        Try
            ValidaDados(objEmprestimoMovFuncInfo)
            MyBase.Insert(objEmprestimoMovFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validate-then-delegate pattern as Insert, applied to the base class's Alter.
    ''' </summary>
    Public Sub Alter(ByVal objEmprestimoMovFuncInfo As EmprestimoMovFuncInfo)
        Try
            ValidaDados(objEmprestimoMovFuncInfo)
            MyBase.Alter(objEmprestimoMovFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload that packs the four keys into an info object and reuses the
    ''' object-based Delete. ValorParc_EmpFunc is left at its default because deletion uses only the
    ''' keys.
    ''' </summary>
    Public Sub Delete(ByVal CodProvDesc_EmpFunc As Short, ByVal NumCapRH_EmpFunc As Integer, ByVal NumEmprestimo_EmpFunc As Short, ByVal NumMovF_EmpFunc As Integer)
        Try
            ValidaDELETE(CodProvDesc_EmpFunc, NumCapRH_EmpFunc, NumEmprestimo_EmpFunc, NumMovF_EmpFunc)
            Dim objEmprestimoMovFuncInfo As New EmprestimoMovFuncInfo
            objEmprestimoMovFuncInfo.CodProvDesc_EmpFunc = CodProvDesc_EmpFunc
            objEmprestimoMovFuncInfo.NumCapRH_EmpFunc = NumCapRH_EmpFunc
            objEmprestimoMovFuncInfo.NumEmprestimo_EmpFunc = NumEmprestimo_EmpFunc
            objEmprestimoMovFuncInfo.NumMovF_EmpFunc = NumMovF_EmpFunc
            Me.Delete(objEmprestimoMovFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded view so the
    ''' in-memory rows match the table.
    ''' </summary>
    Public Sub Delete(ByVal objEmprestimoMovFuncInfo As EmprestimoMovFuncInfo)
        Dim objEmprestimoMovFunc As New EmprestimoMovFunc
        Try
            ValidaDELETE(objEmprestimoMovFuncInfo.CodProvDesc_EmpFunc, objEmprestimoMovFuncInfo.NumCapRH_EmpFunc, objEmprestimoMovFuncInfo.NumEmprestimo_EmpFunc, objEmprestimoMovFuncInfo.NumMovF_EmpFunc)
            ' The base delete runs first; the in-memory cleanup below runs only if it returns
            ' without an exception.
            MyBase.Delete(objEmprestimoMovFuncInfo)
            ' With no rows loaded there is nothing to keep in step, so the view is left alone.
            If MyBase.RowCount <> 0 Then
                ' The current position and filter are saved because FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro below puts them back.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info object carrying only the four keys is used for the search, so only
                ' the key values decide the match.
                Dim aEmprestimoMovFuncInfo As New EmprestimoMovFuncInfo()
                aEmprestimoMovFuncInfo.CodProvDesc_EmpFunc = objEmprestimoMovFuncInfo.CodProvDesc_EmpFunc
                aEmprestimoMovFuncInfo.NumCapRH_EmpFunc = objEmprestimoMovFuncInfo.NumCapRH_EmpFunc
                aEmprestimoMovFuncInfo.NumEmprestimo_EmpFunc = objEmprestimoMovFuncInfo.NumEmprestimo_EmpFunc
                aEmprestimoMovFuncInfo.NumMovF_EmpFunc = objEmprestimoMovFuncInfo.NumMovF_EmpFunc
                MyBase.FindByPrimaryKey(aEmprestimoMovFuncInfo)
                ' Only a row that was found is removed. Accepting the change on the current row
                ' alone stops this local removal from being sent to the database again.
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the row was found, so the caller's cursor and filter come
                ' back as they were.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Always returns a new info object. When the view is at BOF or EOF, the defaults are left
    ''' as they are.
    ''' </summary>
    Public Function GetInfoData() As EmprestimoMovFuncInfo
        Dim Info As New EmprestimoMovFuncInfo()
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            Info.NumEmprestimo_EmpFunc = Me.NumEmprestimo_EmpFunc
            Info.NumCapRH_EmpFunc = Me.NumCapRH_EmpFunc
            Info.CodProvDesc_EmpFunc = Me.CodProvDesc_EmpFunc
            Info.NumMovF_EmpFunc = Me.NumMovF_EmpFunc
            Info.ValorParc_EmpFunc = Me.ValorParc_EmpFunc
        End If
        Return Info
    End Function


#End Region

#Region "class Parameters"
    ''' <summary>
    ''' Shared parameter factory used by the load, insert, update, delete and query-building code.
    ''' Each name is the column name prefixed with @.
    ''' </summary>
    <ComVisibleAttribute(False)> Public Class Parameters
        ''' <summary>
        ''' Each read calls CriaADODBAParameter again instead of returning a stored object, so every
        ''' command or condition that reads the property gets the result of its own call.
        ''' </summary>
        Public Shared ReadOnly Property NumEmprestimo_EmpFunc As UAUADODB.Parameter
			Get
				' SmallInt here matches the Short type of the NumEmprestimo_EmpFunc property.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEmprestimo_EmpFunc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH_EmpFunc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_EmpFunc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodProvDesc_EmpFunc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_EmpFunc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMovF_EmpFunc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMovF_EmpFunc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorParc_EmpFunc As UAUADODB.Parameter
			Get
				' This column uses an ADO data type with extra arguments, where the other
				' parameters use SqlDbType values.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorParc_EmpFunc", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		End Class
    
#End Region

End Class
