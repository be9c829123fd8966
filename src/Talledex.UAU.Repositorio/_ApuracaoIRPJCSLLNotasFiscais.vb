' Maps rows of the ApuracaoIRPJCSLLNotasFiscais source onto an abstract SqlClientEntity and
' exposes each of its ten columns as a typed property and as a string property over the
' recordset's current row. Data is read through LoadAll or LoadByPrimaryKey, or through the Where,
' Aggregate and Joins builders, which register parameters on the entity's Query object. Writes
' start from an info object, pass the validation here and then go to the base Insert, Alter or
' Delete, which have the insert, update and delete command builders in this class available.
' Num_aicnf is both the only key and the identity column, so inserts leave it out of the column
' list and read it back through an output parameter.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
''' <summary>
''' The lazily created _whereClause, _aggregateClause and _joins members hold per-instance query
''' state. Conditions added through one instance therefore stay on its Query until the matching
''' reset or flush is called, and reusing an instance for an unrelated query carries them over.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLNotasFiscais
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot together with the
    ''' column name to GetField, so the literal name in each call must match the ColumnNames
    ''' constant for that column.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New()
        ' QuerySource is the table name placed into every statement built here (load, insert and
        ' delete). It is also the source passed with each Where parameter, so changing it
        ' retargets all of them at once.
        Me.QuerySource = "ApuracaoIRPJCSLLNotasFiscais"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The Overloads AddNew further down is the variant that takes an
    ''' info object and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' Passes Nothing for the parameter list because this statement has no markers. Here the
        ' table name is concatenated without brackets, while the keyed and write statements wrap
        ' it in brackets.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_aicnf As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary
        Dim strWhere As String = ""

        ' Registers the key under the Parameter built by Parameters.Num_aicnf, whose name is
        ' @Num_aicnf, so the base can bind the caller's value to it.
        parametros.Add(Parameters.Num_aicnf, Num_aicnf)

        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strWhere is still empty at this point, so the text ends in "WHERE ". The key predicate
        ' from GetWherePrimaryKey is appended in the LoadFromSql call instead. Moving the
        ' assignment above this line would put the predicate into the text twice.
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()

        ' The final text is the output of CriaDeclaracaoParametros, followed by the SELECT with
        ' its trailing WHERE, followed by the primary-key predicate.
        Return MyBase.LoadFromSql(strSQL & strWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLNotasFiscaisColumnNames
        ' A Static local in an instance method exists once per instance. Each entity therefore
        ' creates at most one column-names object on first call and returns that same object on
        ' every later call.
        Static cs As ApuracaoIRPJCSLLNotasFiscaisColumnNames
        If cs Is Nothing Then
            cs = New ApuracaoIRPJCSLLNotasFiscaisColumnNames
        End If
        Return cs
    End Function

#Region "Properties"
    ''' <summary>
    ''' Typed getters and setters act on whatever row the recordset is positioned on. Load rows,
    ''' call Item or call AddNew before reading or writing them.
    ''' </summary>
    Public Overridable Property Num_aicnf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_aicnf, "Num_aicnf"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_aicnf, "Num_aicnf"), Value)
        End Set
    End Property

    Public Overridable Property NumAicv_aicnf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumAicv_aicnf, "NumAicv_aicnf"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumAicv_aicnf, "NumAicv_aicnf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column, matching the SmallInt parameter declared for it in Parameters.
    ''' </summary>
    Public Overridable Property EmpresaNF_aicnf() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaNF_aicnf, "EmpresaNF_aicnf"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaNF_aicnf, "EmpresaNF_aicnf"), Value)
        End Set
    End Property

    Public Overridable Property NumNF_aicnf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNF_aicnf, "NumNF_aicnf"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumNF_aicnf, "NumNF_aicnf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short, like EmpresaNF_aicnf, and declared SmallInt in Parameters.
    ''' </summary>
    Public Overridable Property EmpresaVend_aicnf() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaVend_aicnf, "EmpresaVend_aicnf"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaVend_aicnf, "EmpresaVend_aicnf"), Value)
        End Set
    End Property

    Public Overridable Property NumVend_aicnf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_aicnf, "NumVend_aicnf"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_aicnf, "NumVend_aicnf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column. Its parameter is declared VarChar with 5 as the size argument.
    ''' </summary>
    Public Overridable Property ObraVend_aicnf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraVend_aicnf, "ObraVend_aicnf"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraVend_aicnf, "ObraVend_aicnf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The three value columns are Double here and use adDouble parameters in the command builders.
    ''' </summary>
    Public Overridable Property ValRecOperacional_aicnf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValRecOperacional_aicnf, "ValRecOperacional_aicnf"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValRecOperacional_aicnf, "ValRecOperacional_aicnf"), Value)
        End Set
    End Property

    Public Overridable Property ValRecFinanceira_aicnf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValRecFinanceira_aicnf, "ValRecFinanceira_aicnf"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValRecFinanceira_aicnf, "ValRecFinanceira_aicnf"), Value)
        End Set
    End Property

    Public Overridable Property ValOutrasReceitas_aicnf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasReceitas_aicnf, "ValOutrasReceitas_aicnf"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValOutrasReceitas_aicnf, "ValOutrasReceitas_aicnf"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' String properties map NULL and the empty string onto each other. A NULL column reads back as
    ''' empty text, and assigning empty text stores NULL, so the two states cannot be told apart
    ''' through these properties. Any other text is converted by SetIntegerAsString and then written
    ''' through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_aicnf() As String
        Get
            If MyBase.IsColumnNull("Num_aicnf") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aicnf, "Num_aicnf"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
            ' also sets the column to NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_aicnf")
            Else
                Me.Num_aicnf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAicv_aicnf() As String
        Get
            If MyBase.IsColumnNull("NumAicv_aicnf") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAicv_aicnf, "NumAicv_aicnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumAicv_aicnf")
            Else
                Me.NumAicv_aicnf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as above, but conversion from text goes through SetShortAsString, and this
    ''' property does no range check of its own.
    ''' </summary>
    Public Overridable Property s_EmpresaNF_aicnf() As String
        Get
            If MyBase.IsColumnNull("EmpresaNF_aicnf") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaNF_aicnf, "EmpresaNF_aicnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaNF_aicnf")
            Else
                Me.EmpresaNF_aicnf = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumNF_aicnf() As String
        Get
            If MyBase.IsColumnNull("NumNF_aicnf") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNF_aicnf, "NumNF_aicnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumNF_aicnf")
            Else
                Me.NumNF_aicnf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaVend_aicnf() As String
        Get
            If MyBase.IsColumnNull("EmpresaVend_aicnf") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaVend_aicnf, "EmpresaVend_aicnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaVend_aicnf")
            Else
                Me.EmpresaVend_aicnf = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVend_aicnf() As String
        Get
            If MyBase.IsColumnNull("NumVend_aicnf") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_aicnf, "NumVend_aicnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumVend_aicnf")
            Else
                Me.NumVend_aicnf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraVend_aicnf() As String
        Get
            If MyBase.IsColumnNull("ObraVend_aicnf") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVend_aicnf, "ObraVend_aicnf"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Even for this text column, an empty string is stored as NULL rather than as an empty
            ' value. An empty name written through this property therefore ends up NULL in the
            ' row.
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraVend_aicnf")
            Else
                Me.ObraVend_aicnf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text form of the Double columns comes from GetDoubleAsString and SetDoubleAsString, so
    ''' formatting and parsing follow those base methods.
    ''' </summary>
    Public Overridable Property s_ValRecOperacional_aicnf() As String
        Get
            If MyBase.IsColumnNull("ValRecOperacional_aicnf") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecOperacional_aicnf, "ValRecOperacional_aicnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValRecOperacional_aicnf")
            Else
                Me.ValRecOperacional_aicnf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValRecFinanceira_aicnf() As String
        Get
            If MyBase.IsColumnNull("ValRecFinanceira_aicnf") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecFinanceira_aicnf, "ValRecFinanceira_aicnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValRecFinanceira_aicnf")
            Else
                Me.ValRecFinanceira_aicnf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValOutrasReceitas_aicnf() As String
        Get
            If MyBase.IsColumnNull("ValOutrasReceitas_aicnf") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValOutrasReceitas_aicnf, "ValOutrasReceitas_aicnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValOutrasReceitas_aicnf")
            Else
                Me.ValOutrasReceitas_aicnf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property of the clause caches one
    ''' WhereParameter. The TearOff object instead creates and registers a new one on every access,
    ''' which is how the same column can appear in more than one condition.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "WhereParameter TearOff's"
        <ComVisible(False)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

    
            ''' <summary>
            ''' Every read of this getter constructs a WhereParameter with the Equal operand and
            ''' adds it to the Query under QuerySource. Reading it twice adds two conditions for the
            ''' column.
            ''' </summary>
            Public ReadOnly Property Num_aicnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_aicnf, Parameters.Num_aicnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAicv_aicnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAicv_aicnf, Parameters.NumAicv_aicnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaNF_aicnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNF_aicnf, Parameters.EmpresaNF_aicnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_aicnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_aicnf, Parameters.NumNF_aicnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaVend_aicnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaVend_aicnf, Parameters.EmpresaVend_aicnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_aicnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_aicnf, Parameters.NumVend_aicnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraVend_aicnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVend_aicnf, Parameters.ObraVend_aicnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecOperacional_aicnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecOperacional_aicnf, Parameters.ValRecOperacional_aicnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aicnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecFinanceira_aicnf, Parameters.ValRecFinanceira_aicnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aicnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValOutrasReceitas_aicnf, Parameters.ValOutrasReceitas_aicnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used to reach the owning clause's private _entity. This works because
            ''' a nested class can read the private members of its container.
            ''' </summary>
            Private _clause as WhereClause
        End Class
        ' TearOff's -
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One tear-off per clause, created on first use and shared by all the cached
                ' column properties.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
#End Region	

        ''' <summary>
        ''' Takes a BusinessEntity rather than this class, so only the entity's Query and
        ''' QuerySource are used by the clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property Num_aicnf() As WhereParameter 
            Get
                ' The first read registers the parameter through the tear-off and caches it. Later
                ' reads return the same object and add nothing further to the Query.
                If _Num_aicnf_W Is Nothing Then
                    _Num_aicnf_W = TearOff.Num_aicnf
                End If
                Return _Num_aicnf_W
            End Get
        End Property

        Public ReadOnly Property NumAicv_aicnf() As WhereParameter 
            Get
                If _NumAicv_aicnf_W Is Nothing Then
                    _NumAicv_aicnf_W = TearOff.NumAicv_aicnf
                End If
                Return _NumAicv_aicnf_W
            End Get
        End Property

        Public ReadOnly Property EmpresaNF_aicnf() As WhereParameter 
            Get
                If _EmpresaNF_aicnf_W Is Nothing Then
                    _EmpresaNF_aicnf_W = TearOff.EmpresaNF_aicnf
                End If
                Return _EmpresaNF_aicnf_W
            End Get
        End Property

        Public ReadOnly Property NumNF_aicnf() As WhereParameter 
            Get
                If _NumNF_aicnf_W Is Nothing Then
                    _NumNF_aicnf_W = TearOff.NumNF_aicnf
                End If
                Return _NumNF_aicnf_W
            End Get
        End Property

        Public ReadOnly Property EmpresaVend_aicnf() As WhereParameter 
            Get
                If _EmpresaVend_aicnf_W Is Nothing Then
                    _EmpresaVend_aicnf_W = TearOff.EmpresaVend_aicnf
                End If
                Return _EmpresaVend_aicnf_W
            End Get
        End Property

        Public ReadOnly Property NumVend_aicnf() As WhereParameter 
            Get
                If _NumVend_aicnf_W Is Nothing Then
                    _NumVend_aicnf_W = TearOff.NumVend_aicnf
                End If
                Return _NumVend_aicnf_W
            End Get
        End Property

        Public ReadOnly Property ObraVend_aicnf() As WhereParameter 
            Get
                If _ObraVend_aicnf_W Is Nothing Then
                    _ObraVend_aicnf_W = TearOff.ObraVend_aicnf
                End If
                Return _ObraVend_aicnf_W
            End Get
        End Property

        Public ReadOnly Property ValRecOperacional_aicnf() As WhereParameter 
            Get
                If _ValRecOperacional_aicnf_W Is Nothing Then
                    _ValRecOperacional_aicnf_W = TearOff.ValRecOperacional_aicnf
                End If
                Return _ValRecOperacional_aicnf_W
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aicnf() As WhereParameter 
            Get
                If _ValRecFinanceira_aicnf_W Is Nothing Then
                    _ValRecFinanceira_aicnf_W = TearOff.ValRecFinanceira_aicnf
                End If
                Return _ValRecFinanceira_aicnf_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aicnf() As WhereParameter 
            Get
                If _ValOutrasReceitas_aicnf_W Is Nothing Then
                    _ValOutrasReceitas_aicnf_W = TearOff.ValOutrasReceitas_aicnf
                End If
                Return _ValOutrasReceitas_aicnf_W
            End Get
        End Property

        Private _Num_aicnf_W As WhereParameter = Nothing
        Private _NumAicv_aicnf_W As WhereParameter = Nothing
        Private _EmpresaNF_aicnf_W As WhereParameter = Nothing
        Private _NumNF_aicnf_W As WhereParameter = Nothing
        Private _EmpresaVend_aicnf_W As WhereParameter = Nothing
        Private _NumVend_aicnf_W As WhereParameter = Nothing
        Private _ObraVend_aicnf_W As WhereParameter = Nothing
        Private _ValRecOperacional_aicnf_W As WhereParameter = Nothing
        Private _ValRecFinanceira_aicnf_W As WhereParameter = Nothing
        Private _ValOutrasReceitas_aicnf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Flushing only the Query would leave these caches pointing at
        ''' parameters the query no longer holds, so later reads would return objects the query
        ''' ignores. Clearing only the caches would leave the old conditions in the Query.
        ''' </summary>
        Public Sub WhereClauseReset()
        
            _Num_aicnf_W = Nothing
            _NumAicv_aicnf_W = Nothing
            _EmpresaNF_aicnf_W = Nothing
            _NumNF_aicnf_W = Nothing
            _EmpresaVend_aicnf_W = Nothing
            _NumVend_aicnf_W = Nothing
            _ObraVend_aicnf_W = Nothing
            _ValRecOperacional_aicnf_W = Nothing
            _ValRecFinanceira_aicnf_W = Nothing
            _ValOutrasReceitas_aicnf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' Created once per entity and reused, so conditions accumulate across queries until
    ''' WhereClauseReset is called.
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
    ''' Same caching scheme as WhereClause. Here parameters go to AddAggregateParameter with no
    ''' query source argument and no operand.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        <ComVisible(False)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

    
            Public ReadOnly Property Num_aicnf() As AggregateParameter
                Get
                    ' Each read creates and registers a new AggregateParameter. The local is named
                    ' where, but it holds an aggregate entry.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aicnf, Parameters.Num_aicnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
    End Get
            End Property

            Public ReadOnly Property NumAicv_aicnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAicv_aicnf, Parameters.NumAicv_aicnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
    End Get
            End Property

            Public ReadOnly Property EmpresaNF_aicnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNF_aicnf, Parameters.EmpresaNF_aicnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
    End Get
            End Property

            Public ReadOnly Property NumNF_aicnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_aicnf, Parameters.NumNF_aicnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
    End Get
            End Property

            Public ReadOnly Property EmpresaVend_aicnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaVend_aicnf, Parameters.EmpresaVend_aicnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
    End Get
            End Property

            Public ReadOnly Property NumVend_aicnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_aicnf, Parameters.NumVend_aicnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
    End Get
            End Property

            Public ReadOnly Property ObraVend_aicnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVend_aicnf, Parameters.ObraVend_aicnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
    End Get
            End Property

            Public ReadOnly Property ValRecOperacional_aicnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecOperacional_aicnf, Parameters.ValRecOperacional_aicnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
    End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aicnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecFinanceira_aicnf, Parameters.ValRecFinanceira_aicnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
    End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aicnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValOutrasReceitas_aicnf, Parameters.ValOutrasReceitas_aicnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
    End Get
            End Property


            Private _clause as AggregateClause
        End Class
        ' TearOff's -
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
#End Region	

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property Num_aicnf() As AggregateParameter 
            Get
                ' Caches the first aggregate created for this column, so repeated reads do not
                ' register duplicates.
                If _Num_aicnf_W Is Nothing Then
                    _Num_aicnf_W = TearOff.Num_aicnf
                End If
                Return _Num_aicnf_W
            End Get
        End Property

        Public ReadOnly Property NumAicv_aicnf() As AggregateParameter 
            Get
                If _NumAicv_aicnf_W Is Nothing Then
                    _NumAicv_aicnf_W = TearOff.NumAicv_aicnf
                End If
                Return _NumAicv_aicnf_W
            End Get
        End Property

        Public ReadOnly Property EmpresaNF_aicnf() As AggregateParameter 
            Get
                If _EmpresaNF_aicnf_W Is Nothing Then
                    _EmpresaNF_aicnf_W = TearOff.EmpresaNF_aicnf
                End If
                Return _EmpresaNF_aicnf_W
            End Get
        End Property

        Public ReadOnly Property NumNF_aicnf() As AggregateParameter 
            Get
                If _NumNF_aicnf_W Is Nothing Then
                    _NumNF_aicnf_W = TearOff.NumNF_aicnf
                End If
                Return _NumNF_aicnf_W
            End Get
        End Property

        Public ReadOnly Property EmpresaVend_aicnf() As AggregateParameter 
            Get
                If _EmpresaVend_aicnf_W Is Nothing Then
                    _EmpresaVend_aicnf_W = TearOff.EmpresaVend_aicnf
                End If
                Return _EmpresaVend_aicnf_W
            End Get
        End Property

        Public ReadOnly Property NumVend_aicnf() As AggregateParameter 
            Get
                If _NumVend_aicnf_W Is Nothing Then
                    _NumVend_aicnf_W = TearOff.NumVend_aicnf
                End If
                Return _NumVend_aicnf_W
            End Get
        End Property

        Public ReadOnly Property ObraVend_aicnf() As AggregateParameter 
            Get
                If _ObraVend_aicnf_W Is Nothing Then
                    _ObraVend_aicnf_W = TearOff.ObraVend_aicnf
                End If
                Return _ObraVend_aicnf_W
            End Get
        End Property

        Public ReadOnly Property ValRecOperacional_aicnf() As AggregateParameter 
            Get
                If _ValRecOperacional_aicnf_W Is Nothing Then
                    _ValRecOperacional_aicnf_W = TearOff.ValRecOperacional_aicnf
                End If
                Return _ValRecOperacional_aicnf_W
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aicnf() As AggregateParameter 
            Get
                If _ValRecFinanceira_aicnf_W Is Nothing Then
                    _ValRecFinanceira_aicnf_W = TearOff.ValRecFinanceira_aicnf
                End If
                Return _ValRecFinanceira_aicnf_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aicnf() As AggregateParameter 
            Get
                If _ValOutrasReceitas_aicnf_W Is Nothing Then
                    _ValOutrasReceitas_aicnf_W = TearOff.ValOutrasReceitas_aicnf
                End If
                Return _ValOutrasReceitas_aicnf_W
            End Get
        End Property

        Private _Num_aicnf_W As AggregateParameter = Nothing
        Private _NumAicv_aicnf_W As AggregateParameter = Nothing
        Private _EmpresaNF_aicnf_W As AggregateParameter = Nothing
        Private _NumNF_aicnf_W As AggregateParameter = Nothing
        Private _EmpresaVend_aicnf_W As AggregateParameter = Nothing
        Private _NumVend_aicnf_W As AggregateParameter = Nothing
        Private _ObraVend_aicnf_W As AggregateParameter = Nothing
        Private _ValRecOperacional_aicnf_W As AggregateParameter = Nothing
        Private _ValRecFinanceira_aicnf_W As AggregateParameter = Nothing
        Private _ValOutrasReceitas_aicnf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the Query's aggregate list together, for the same reason
        ''' WhereClauseReset clears both sides.
        ''' </summary>
        Public Sub AggregateClauseReset()
        
            _Num_aicnf_W = Nothing
            _NumAicv_aicnf_W = Nothing
            _EmpresaNF_aicnf_W = Nothing
            _NumNF_aicnf_W = Nothing
            _EmpresaVend_aicnf_W = Nothing
            _NumVend_aicnf_W = Nothing
            _ObraVend_aicnf_W = Nothing
            _ValRecOperacional_aicnf_W = Nothing
            _ValRecFinanceira_aicnf_W = Nothing
            _ValOutrasReceitas_aicnf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' One AggregateClause per entity, built lazily on first access.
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
    ''' Builds a text INSERT with positional ? markers. The column list comes from the same
    ''' parameter collection that supplies the values, so column order and marker order match.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass
        Dim strSQL As StringBuilder = new StringBuilder
        Dim strValues As StringBuilder = New StringBuilder
        
        cmd.CommandType = CommandTypeEnum.adCmdText			

        ' CreateParameters appends Num_aicnf last. The loop below skips it, and the final ? in the
        ' SELECT is the marker that binds to it.
        CreateParameters(cmd)
        
dim p as Parameter 
        ' Each non-key parameter contributes its name without the @, in brackets, plus one ?
        ' marker. With the nine non-key parameters, the column list runs from [NumAicv_aicnf] to
        ' [ValOutrasReceitas_aicnf], giving nine markers, and each entry ends in a comma that is
        ' trimmed below.
        For Each p In cmd.Parameters

            If p.Name <> Parameters.Num_aicnf.Name Then
                strSQL.Append("[")
                strSQL.Append(p.Name.Replace("@", ""))
                strSQL.Append("],")
                strValues.Append("?,")
            End If

        Next

dim parameterNum_aicnf as Parameter = New ParameterClass
        parameterNum_aicnf = cmd.Parameters(Parameters.Num_aicnf.Name)
        ' Set as output so that the value of SCOPE_IDENTITY(), the identity generated in the same
        ' scope on SQL Server, comes back in this parameter after execution.
        parameterNum_aicnf.Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the last comma of each list. The result reads INSERT INTO
        ' [table] (cols) VALUES (?,...,?)  SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strValues.ToString(0, strValues.Length - 1), "?")

        Return cmd
						
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Uses the same parameter order as the insert, key included. The SET and WHERE text is
        ' left to GetSQLUpdate, which receives that collection.
        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQL As StringBuilder = new StringBuilder
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' Only the key parameter is appended, because rows are deleted by primary key alone.
        cmd.Parameters.Append(Parameters.Num_aicnf)


        ' The text CriaDeclaracaoParametros builds from the command's parameters becomes the start
        ' of CommandText, and the DELETE is appended after it with +=. Reversing the two
        ' assignments would overwrite the DELETE.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            .CommandText += ("DELETE FROM [" & QuerySource & "] WHERE ") + Me.GetWherePrimaryKey()
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' Each Parameters getter builds a new object, so every command gets its own parameters.
    ''' Num_aicnf goes last, which GetInsertCommand depends on for its trailing output marker.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.NumAicv_aicnf)
        cmd.Parameters.Append(Parameters.EmpresaNF_aicnf)
        cmd.Parameters.Append(Parameters.NumNF_aicnf)
        cmd.Parameters.Append(Parameters.EmpresaVend_aicnf)
        cmd.Parameters.Append(Parameters.NumVend_aicnf)
        cmd.Parameters.Append(Parameters.ObraVend_aicnf)
        cmd.Parameters.Append(Parameters.ValRecOperacional_aicnf)
        cmd.Parameters.Append(Parameters.ValRecFinanceira_aicnf)
        cmd.Parameters.Append(Parameters.ValOutrasReceitas_aicnf)
        cmd.Parameters.Append(Parameters.Num_aicnf)
        
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' New String(0) declares an upper bound of 0, so this is a one-element array holding the
        ' single key column.
        Return New String(0) {"Num_aicnf"}
    End Function

    ''' <summary>
    ''' Names the key column as the identity, consistent with GetInsertCommand leaving Num_aicnf out
    ''' of the column list and reading it back.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_aicnf"
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the
    ''' cost grows with Index. With RowCount 5, Item(2) makes two MoveNext calls and lands on
    ''' the third row. Item(9) makes four and leaves the cursor on the last row. Zero or a
    ''' negative Index gives the first row.
    ''' </summary>
    Public Sub Item(ByVal Index as integer)
        ' With RowCount 0, any Index of 0 or more takes this branch. The loop bound is then -2, so
        ' the loop runs no times and only Rewind is called.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To (Index - 1)
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub
''' <summary>
''' The proxy is created and handed to Query.SetJoins only once, so every join added through it
''' later reaches the same Query.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            
            Return _joins
        End Get
    End Property	
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Separate entry point for all checks. The Catch only rethrows with a bare Throw, which keeps
    ''' the original exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(objApuracaoIRPJCSLLNotasFiscaisInfo As ApuracaoIRPJCSLLNotasFiscaisInfo)
        Try

            ValidaDadosNotNull(objApuracaoIRPJCSLLNotasFiscaisInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(Num_aicnf As Integer)

    End Sub

    ''' <summary>
    ''' Collects the names of missing fields into strMsg, each followed by a comma, then throws one
    ''' ExceptionValoresInvalidos for all of them. With ObraVend_aicnf missing, the message argument
    ''' is "ObraVend_aicnf,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objApuracaoIRPJCSLLNotasFiscaisInfo As ApuracaoIRPJCSLLNotasFiscaisInfo)

        Dim strMsg As String = ""

        Try
            'Obra
            If objApuracaoIRPJCSLLNotasFiscaisInfo.ObraVend_aicnf Is Nothing Then
                ' Only Nothing is rejected here; an empty string passes this check.
                strMsg += "ObraVend_aicnf,"
            End If

            If strMsg <> "" Then
                Throw New ExceptionValoresInvalidos("", strMsg)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Works like an upsert on the loaded rows. When rows are present, it first looks for the
    ''' info's key and overwrites that row if found; otherwise it appends a new row. The key itself
    ''' is never assigned, since Num_aicnf is the identity.
    ''' </summary>
    Public Overloads Sub AddNew(objApuracaoIRPJCSLLNotasFiscaisInfo As ApuracaoIRPJCSLLNotasFiscaisInfo)

        Try

            ValidaDados(objApuracaoIRPJCSLLNotasFiscaisInfo)

            ' With no rows loaded there is nothing to search, so a row is added directly. Example:
            ' after three rows are loaded, an info whose Num_aicnf matches the second row leaves
            ' EOF False, and the assignments below rewrite that row.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objApuracaoIRPJCSLLNotasFiscaisInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Copies every non-key column in turn. ValidaDados has already rejected an info whose
            ' ObraVend_aicnf is Nothing.
            Me.NumAicv_aicnf = objApuracaoIRPJCSLLNotasFiscaisInfo.NumAicv_aicnf

            Me.EmpresaNF_aicnf = objApuracaoIRPJCSLLNotasFiscaisInfo.EmpresaNF_aicnf

            Me.NumNF_aicnf = objApuracaoIRPJCSLLNotasFiscaisInfo.NumNF_aicnf

            Me.EmpresaVend_aicnf = objApuracaoIRPJCSLLNotasFiscaisInfo.EmpresaVend_aicnf

            Me.NumVend_aicnf = objApuracaoIRPJCSLLNotasFiscaisInfo.NumVend_aicnf

            Me.ObraVend_aicnf = objApuracaoIRPJCSLLNotasFiscaisInfo.ObraVend_aicnf

            Me.ValRecOperacional_aicnf = objApuracaoIRPJCSLLNotasFiscaisInfo.ValRecOperacional_aicnf

            Me.ValRecFinanceira_aicnf = objApuracaoIRPJCSLLNotasFiscaisInfo.ValRecFinanceira_aicnf

            Me.ValOutrasReceitas_aicnf = objApuracaoIRPJCSLLNotasFiscaisInfo.ValOutrasReceitas_aicnf

        Catch ex As Exception

            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates before delegating, so a missing ObraVend_aicnf throws before MyBase.Insert is
    ''' reached. The return value is read from the info's Num_aicnf after the base call, so it is
    ''' whatever value that call left there.
    ''' </summary>
    Public Function Insert(objApuracaoIRPJCSLLNotasFiscaisInfo As ApuracaoIRPJCSLLNotasFiscaisInfo) As Integer

        Try

            ValidaDados(objApuracaoIRPJCSLLNotasFiscaisInfo)

            MyBase.Insert(objApuracaoIRPJCSLLNotasFiscaisInfo)

            Return objApuracaoIRPJCSLLNotasFiscaisInfo.Num_aicnf

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Applies the same validation as Insert before handing the update to MyBase.Alter.
    ''' </summary>
    Public Sub Alter(objApuracaoIRPJCSLLNotasFiscaisInfo As ApuracaoIRPJCSLLNotasFiscaisInfo)

        Try

            ValidaDados(objApuracaoIRPJCSLLNotasFiscaisInfo)

            MyBase.Alter(objApuracaoIRPJCSLLNotasFiscaisInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the key and delegates to the info overload, so both
    ''' overloads follow the same path.
    ''' </summary>
    Public Sub Delete(Num_aicnf As Integer)

        Try

            ValidaDELETE(Num_aicnf)

            Dim objApuracaoIRPJCSLLNotasFiscaisInfo As ApuracaoIRPJCSLLNotasFiscaisInfo = New ApuracaoIRPJCSLLNotasFiscaisInfo

            objApuracaoIRPJCSLLNotasFiscaisInfo.Num_aicnf = Num_aicnf

            Me.Delete(objApuracaoIRPJCSLLNotasFiscaisInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    Public Sub Delete(objApuracaoIRPJCSLLNotasFiscaisInfo As ApuracaoIRPJCSLLNotasFiscaisInfo)

        Dim objApuracaoIRPJCSLLNotasFiscais As ApuracaoIRPJCSLLNotasFiscais = New ApuracaoIRPJCSLLNotasFiscais

        Try

            ValidaDELETE(objApuracaoIRPJCSLLNotasFiscaisInfo.Num_aicnf)

            ' The base delete runs first. If it throws, the loaded rows are left untouched.
            MyBase.Delete(objApuracaoIRPJCSLLNotasFiscaisInfo)

            ' The in-memory cleanup below only runs when rows are loaded.
            If Me.RowCount <> 0 Then

                ' Saves the position and filter because FindByPrimaryKey repositions the view, as
                ' the EOF check after it shows. RestaurarPosicaoFiltro restores them once the row
                ' is removed.
                Me.ArmazenarPosicaoEFiltro()

                Dim objApuracaoIRPJCSLLNotasFiscaisF As ApuracaoIRPJCSLLNotasFiscaisInfo = New ApuracaoIRPJCSLLNotasFiscaisInfo

                objApuracaoIRPJCSLLNotasFiscaisF.Num_aicnf = objApuracaoIRPJCSLLNotasFiscaisInfo.Num_aicnf

                'Deleta de ApuracaoIRPJCSLLNotasFiscais
                Me.FindByPrimaryKey(objApuracaoIRPJCSLLNotasFiscaisF)
                If Not Me.DefaultView.EOF Then
                    ' Removes the matching loaded row, so it no longer shows after the delete,
                    ' then calls AcceptChanges for that row only.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ApuracaoIRPJCSLLNotasFiscaisInfo

        Dim objApuracaoIRPJCSLLNotasFiscaisInfo As ApuracaoIRPJCSLLNotasFiscaisInfo = New ApuracaoIRPJCSLLNotasFiscaisInfo

        ' EOF or BOF true means the recordset has no current row. In that case a blank
        ' info with default values is returned instead of reading fields.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
          Return objApuracaoIRPJCSLLNotasFiscaisInfo
        End If

        ' Unlike AddNew, this also copies Num_aicnf, so the returned info carries the key needed
        ' by Alter or Delete.
        objApuracaoIRPJCSLLNotasFiscaisInfo.Num_aicnf = Me.Num_aicnf

        objApuracaoIRPJCSLLNotasFiscaisInfo.NumAicv_aicnf = Me.NumAicv_aicnf

        objApuracaoIRPJCSLLNotasFiscaisInfo.EmpresaNF_aicnf = Me.EmpresaNF_aicnf

        objApuracaoIRPJCSLLNotasFiscaisInfo.NumNF_aicnf = Me.NumNF_aicnf

        objApuracaoIRPJCSLLNotasFiscaisInfo.EmpresaVend_aicnf = Me.EmpresaVend_aicnf

        objApuracaoIRPJCSLLNotasFiscaisInfo.NumVend_aicnf = Me.NumVend_aicnf

        objApuracaoIRPJCSLLNotasFiscaisInfo.ObraVend_aicnf = Me.ObraVend_aicnf

        objApuracaoIRPJCSLLNotasFiscaisInfo.ValRecOperacional_aicnf = Me.ValRecOperacional_aicnf

        objApuracaoIRPJCSLLNotasFiscaisInfo.ValRecFinanceira_aicnf = Me.ValRecFinanceira_aicnf

        objApuracaoIRPJCSLLNotasFiscaisInfo.ValOutrasReceitas_aicnf = Me.ValOutrasReceitas_aicnf

        Return objApuracaoIRPJCSLLNotasFiscaisInfo

    End Function
#Region "Parameters"
    ''' <summary>
    ''' Every property builds a new Parameter on each read. No two commands share a Parameter
    ''' object, so a value set on one never appears in another.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

    
        Public Shared ReadOnly Property Num_aicnf As UAUADODB.Parameter 
            Get
                ' Names carry the @ prefix. GetInsertCommand and AddJoinCondition strip it to get
                ' the column name, so each name must be its column with @ in front.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_aicnf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAicv_aicnf As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAicv_aicnf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaNF_aicnf As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNF_aicnf", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNF_aicnf As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNF_aicnf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaVend_aicnf As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaVend_aicnf", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_aicnf As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_aicnf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraVend_aicnf As UAUADODB.Parameter 
            Get
                ' Declared VarChar with 5 as the last argument, where the integer parameters pass
                ' 0.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraVend_aicnf", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ValRecOperacional_aicnf As UAUADODB.Parameter 
            Get
                ' The value columns use the DataTypeEnum overload with adDouble and two extra
                ' arguments, 18 and the Short 2, instead of a SqlDbType.
                Return UAUADODBUtil.CriaADODBAParameter("@ValRecOperacional_aicnf", DataTypeEnum.adDouble, 18, 2S)
       
            End Get
        End Property

        Public Shared ReadOnly Property ValRecFinanceira_aicnf As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValRecFinanceira_aicnf", DataTypeEnum.adDouble, 18, 2S)
       
            End Get
        End Property

        Public Shared ReadOnly Property ValOutrasReceitas_aicnf As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValOutrasReceitas_aicnf", DataTypeEnum.adDouble, 18, 2S)
       
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time constants for .NET callers. They must match the literal names used in GetField
    ''' calls, in IsColumnNull checks and in the Parameters names without the @.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
    
        Public Const Num_aicnf As String = "Num_aicnf"
        Public Const NumAicv_aicnf As String = "NumAicv_aicnf"
        Public Const EmpresaNF_aicnf As String = "EmpresaNF_aicnf"
        Public Const NumNF_aicnf As String = "NumNF_aicnf"
        Public Const EmpresaVend_aicnf As String = "EmpresaVend_aicnf"
        Public Const NumVend_aicnf As String = "NumVend_aicnf"
        Public Const ObraVend_aicnf As String = "ObraVend_aicnf"
        Public Const ValRecOperacional_aicnf As String = "ValRecOperacional_aicnf"
        Public Const ValRecFinanceira_aicnf As String = "ValRecFinanceira_aicnf"
        Public Const ValOutrasReceitas_aicnf As String = "ValOutrasReceitas_aicnf"

    End Class

    ''' <summary>
    ''' ComClass exposes the same names to COM clients as instance properties, since constants are
    ''' not reachable that way. ColumnNamesCOM hands out one cached instance of this class.
    ''' </summary>
    <ComClass()>
    Public class ApuracaoIRPJCSLLNotasFiscaisColumnNames

        
        Public ReadOnly Property Num_aicnf() As String
            Get
                Return "Num_aicnf"
            End Get
        End Property

        Public ReadOnly Property NumAicv_aicnf() As String
            Get
                Return "NumAicv_aicnf"
            End Get
        End Property

        Public ReadOnly Property EmpresaNF_aicnf() As String
            Get
                Return "EmpresaNF_aicnf"
            End Get
        End Property

        Public ReadOnly Property NumNF_aicnf() As String
            Get
                Return "NumNF_aicnf"
            End Get
        End Property

        Public ReadOnly Property EmpresaVend_aicnf() As String
            Get
                Return "EmpresaVend_aicnf"
            End Get
        End Property

        Public ReadOnly Property NumVend_aicnf() As String
            Get
                Return "NumVend_aicnf"
            End Get
        End Property

        Public ReadOnly Property ObraVend_aicnf() As String
            Get
                Return "ObraVend_aicnf"
            End Get
        End Property

        Public ReadOnly Property ValRecOperacional_aicnf() As String
            Get
                Return "ValRecOperacional_aicnf"
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aicnf() As String
            Get
                Return "ValRecFinanceira_aicnf"
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aicnf() As String
            Get
                Return "ValOutrasReceitas_aicnf"
            End Get
        End Property


    End Class


#End Region

#Region "MyFields"
    ''' <summary>
    ''' Each property is passed to GetField together with the literal column name in the typed and
    ''' string accessors above.
    ''' </summary>
    Private Class MyFields

        Public Property Num_aicnf As UAUADODB.Field
        Public Property NumAicv_aicnf As UAUADODB.Field
        Public Property EmpresaNF_aicnf As UAUADODB.Field
        Public Property NumNF_aicnf As UAUADODB.Field
        Public Property EmpresaVend_aicnf As UAUADODB.Field
        Public Property NumVend_aicnf As UAUADODB.Field
        Public Property ObraVend_aicnf As UAUADODB.Field
        Public Property ValRecOperacional_aicnf As UAUADODB.Field
        Public Property ValRecFinanceira_aicnf As UAUADODB.Field
        Public Property ValOutrasReceitas_aicnf As UAUADODB.Field

    End Class
#End Region

#Region "Join Functionality"


    ''' <summary>
    ''' Wraps one JoinParameter from the JoinsProxy list. Column properties cache the condition
    ''' returned by TearOff, and TearOff looks a condition up by column name before creating one, so
    ''' unlike the Where tear-off it does not add duplicates.
    ''' </summary>
    <ComVisible(False)>
    Public class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter )
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set through the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the JoinParameter's conditions and every cached field together. Clearing only the
        ''' dictionary would leave the properties returning conditions that are no longer in it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_aicnf_J = Nothing
            _NumAicv_aicnf_J = Nothing
            _EmpresaNF_aicnf_J = Nothing
            _NumNF_aicnf_J = Nothing
            _EmpresaVend_aicnf_J = Nothing
            _NumVend_aicnf_J = Nothing
            _ObraVend_aicnf_J = Nothing
            _ValRecOperacional_aicnf_J = Nothing
            _ValRecFinanceira_aicnf_J = Nothing
            _ValOutrasReceitas_aicnf_J = Nothing
        End Sub
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition
            Dim fromColumnName As String

            If FromJoinClause Is Nothing Then
                fromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                fromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(fromColumnName) Then
                jc = _joinparameter.JoinConditions(fromColumnName)
            Else
                ' Created with an empty third argument and Nothing for the last two, whereas the
                ' TearOff properties pass the table name as the last argument.
                jc = New JoinCondition(fromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        Public ReadOnly Property Num_aicnf() As JoinCondition 
            Get
                If _Num_aicnf_J Is Nothing Then
                    _Num_aicnf_J = TearOff.Num_aicnf
                End If
                Return _Num_aicnf_J
            End Get
        End Property

        Public ReadOnly Property NumAicv_aicnf() As JoinCondition 
            Get
                If _NumAicv_aicnf_J Is Nothing Then
                    _NumAicv_aicnf_J = TearOff.NumAicv_aicnf
                End If
                Return _NumAicv_aicnf_J
            End Get
        End Property

        Public ReadOnly Property EmpresaNF_aicnf() As JoinCondition 
            Get
                If _EmpresaNF_aicnf_J Is Nothing Then
                    _EmpresaNF_aicnf_J = TearOff.EmpresaNF_aicnf
                End If
                Return _EmpresaNF_aicnf_J
            End Get
        End Property

        Public ReadOnly Property NumNF_aicnf() As JoinCondition 
            Get
                If _NumNF_aicnf_J Is Nothing Then
                    _NumNF_aicnf_J = TearOff.NumNF_aicnf
                End If
                Return _NumNF_aicnf_J
            End Get
        End Property

        Public ReadOnly Property EmpresaVend_aicnf() As JoinCondition 
            Get
                If _EmpresaVend_aicnf_J Is Nothing Then
                    _EmpresaVend_aicnf_J = TearOff.EmpresaVend_aicnf
                End If
                Return _EmpresaVend_aicnf_J
            End Get
        End Property

        Public ReadOnly Property NumVend_aicnf() As JoinCondition 
            Get
                If _NumVend_aicnf_J Is Nothing Then
                    _NumVend_aicnf_J = TearOff.NumVend_aicnf
                End If
                Return _NumVend_aicnf_J
            End Get
        End Property

        Public ReadOnly Property ObraVend_aicnf() As JoinCondition 
            Get
                If _ObraVend_aicnf_J Is Nothing Then
                    _ObraVend_aicnf_J = TearOff.ObraVend_aicnf
                End If
                Return _ObraVend_aicnf_J
            End Get
        End Property

        Public ReadOnly Property ValRecOperacional_aicnf() As JoinCondition 
            Get
                If _ValRecOperacional_aicnf_J Is Nothing Then
                    _ValRecOperacional_aicnf_J = TearOff.ValRecOperacional_aicnf
                End If
                Return _ValRecOperacional_aicnf_J
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aicnf() As JoinCondition 
            Get
                If _ValRecFinanceira_aicnf_J Is Nothing Then
                    _ValRecFinanceira_aicnf_J = TearOff.ValRecFinanceira_aicnf
                End If
                Return _ValRecFinanceira_aicnf_J
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aicnf() As JoinCondition 
            Get
                If _ValOutrasReceitas_aicnf_J Is Nothing Then
                    _ValOutrasReceitas_aicnf_J = TearOff.ValOutrasReceitas_aicnf
                End If
                Return _ValOutrasReceitas_aicnf_J
            End Get
        End Property

        Private _Num_aicnf_J As JoinCondition = Nothing
        Private _NumAicv_aicnf_J As JoinCondition = Nothing
        Private _EmpresaNF_aicnf_J As JoinCondition = Nothing
        Private _NumNF_aicnf_J As JoinCondition = Nothing
        Private _EmpresaVend_aicnf_J As JoinCondition = Nothing
        Private _NumVend_aicnf_J As JoinCondition = Nothing
        Private _ObraVend_aicnf_J As JoinCondition = Nothing
        Private _ValRecOperacional_aicnf_J As JoinCondition = Nothing
        Private _ValRecFinanceira_aicnf_J As JoinCondition = Nothing
        Private _ValOutrasReceitas_aicnf_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)>
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter )
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Num_aicnf() As JoinCondition
                Get
                    Dim where As JoinCondition
        		
                    ' Looks up by the bare column name. AddJoinCondition uses the same key when
                    ' FromJoinClause is Nothing, so both paths share one condition for a column.
                    If _clause.JoinConditions.ContainsKey("Num_aicnf") Then
                        where = _clause.JoinConditions("Num_aicnf")								
                    Else
                        ' New conditions default to Equal and carry ApuracaoIRPJCSLLNotasFiscais
                        ' as the last constructor argument.
                        where = New JoinCondition("Num_aicnf", Parameters.Num_aicnf, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLNotasFiscais")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
    End Get
            End Property

            Public ReadOnly Property NumAicv_aicnf() As JoinCondition
                Get
                    Dim where As JoinCondition
        		
                    If _clause.JoinConditions.ContainsKey("NumAicv_aicnf") Then
                        where = _clause.JoinConditions("NumAicv_aicnf")								
                    Else
                        where = New JoinCondition("NumAicv_aicnf", Parameters.NumAicv_aicnf, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLNotasFiscais")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
    End Get
            End Property

            Public ReadOnly Property EmpresaNF_aicnf() As JoinCondition
                Get
                    Dim where As JoinCondition
        		
                    If _clause.JoinConditions.ContainsKey("EmpresaNF_aicnf") Then
                        where = _clause.JoinConditions("EmpresaNF_aicnf")								
                    Else
                        where = New JoinCondition("EmpresaNF_aicnf", Parameters.EmpresaNF_aicnf, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLNotasFiscais")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
    End Get
            End Property

            Public ReadOnly Property NumNF_aicnf() As JoinCondition
                Get
                    Dim where As JoinCondition
        		
                    If _clause.JoinConditions.ContainsKey("NumNF_aicnf") Then
                        where = _clause.JoinConditions("NumNF_aicnf")								
                    Else
                        where = New JoinCondition("NumNF_aicnf", Parameters.NumNF_aicnf, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLNotasFiscais")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
    End Get
            End Property

            Public ReadOnly Property EmpresaVend_aicnf() As JoinCondition
                Get
                    Dim where As JoinCondition
        		
                    If _clause.JoinConditions.ContainsKey("EmpresaVend_aicnf") Then
                        where = _clause.JoinConditions("EmpresaVend_aicnf")								
                    Else
                        where = New JoinCondition("EmpresaVend_aicnf", Parameters.EmpresaVend_aicnf, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLNotasFiscais")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
    End Get
            End Property

            Public ReadOnly Property NumVend_aicnf() As JoinCondition
                Get
                    Dim where As JoinCondition
        		
                    If _clause.JoinConditions.ContainsKey("NumVend_aicnf") Then
                        where = _clause.JoinConditions("NumVend_aicnf")								
                    Else
                        where = New JoinCondition("NumVend_aicnf", Parameters.NumVend_aicnf, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLNotasFiscais")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
    End Get
            End Property

            Public ReadOnly Property ObraVend_aicnf() As JoinCondition
                Get
                    Dim where As JoinCondition
        		
                    If _clause.JoinConditions.ContainsKey("ObraVend_aicnf") Then
                        where = _clause.JoinConditions("ObraVend_aicnf")								
                    Else
                        where = New JoinCondition("ObraVend_aicnf", Parameters.ObraVend_aicnf, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLNotasFiscais")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
    End Get
            End Property

            Public ReadOnly Property ValRecOperacional_aicnf() As JoinCondition
                Get
                    Dim where As JoinCondition
        		
                    If _clause.JoinConditions.ContainsKey("ValRecOperacional_aicnf") Then
                        where = _clause.JoinConditions("ValRecOperacional_aicnf")								
                    Else
                        where = New JoinCondition("ValRecOperacional_aicnf", Parameters.ValRecOperacional_aicnf, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLNotasFiscais")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
    End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aicnf() As JoinCondition
                Get
                    Dim where As JoinCondition
        		
                    If _clause.JoinConditions.ContainsKey("ValRecFinanceira_aicnf") Then
                        where = _clause.JoinConditions("ValRecFinanceira_aicnf")								
                    Else
                        where = New JoinCondition("ValRecFinanceira_aicnf", Parameters.ValRecFinanceira_aicnf, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLNotasFiscais")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
    End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aicnf() As JoinCondition
                Get
                    Dim where As JoinCondition
        		
                    If _clause.JoinConditions.ContainsKey("ValOutrasReceitas_aicnf") Then
                        where = _clause.JoinConditions("ValOutrasReceitas_aicnf")								
                    Else
                        where = New JoinCondition("ValOutrasReceitas_aicnf", Parameters.ValOutrasReceitas_aicnf, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLNotasFiscais")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
    End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary these properties read and add to.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

    End Class

    <ComVisible(False)>
    Public class JoinsProxy
        Inherits ListJoinsParameter
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each lookup returns a new JoinClause, so the cached fields inside one last only as long
        ''' as the caller keeps that object. The conditions themselves stay in the JoinParameter. An
        ''' alias not in the list gives Nothing, so check the result before use.
        ''' </summary>
        Public Default ReadOnly Property This(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim returnClause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    returnClause = new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    returnClause = Nothing
                End If
                
                Return returnClause  
            End Get
        End Property

    
    End Class
    
#End Region	

End Class
