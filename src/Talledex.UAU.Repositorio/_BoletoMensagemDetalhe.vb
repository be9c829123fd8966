' Maps the BoletoMensagemDetalhe table onto an ADODB-backed SqlClientEntity, with typed and string
' accessors for its five columns and a composite key of BancoBol_bmd, SeuNumBol_bmd and Num_bmd.
' The nested Where, Aggregate and Join builders add conditions to the entity's Query the first
' time a column property is read, and keep them until their reset or clear method runs. Parameters
' and ColumnNames supply the ADODB parameters and names from which the load, insert, update and
' delete commands are built. AddNew, Insert, Alter and Delete validate and take
' BoletoMensagemDetalheInfo objects, while GetInfoData copies the current row back into one. The
' constructor sets QuerySource, which every query and command here reads.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit, so callers work through a subclass. All SQL built here targets the table named in
''' QuerySource, not a literal name, except the join conditions, which carry a literal table name.
''' </summary>
Public MustInherit Class _BoletoMensagemDetalhe
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Keeps one cached WhereParameter per column for the entity passed to the constructor. The
    ''' first read of a column property registers an equality condition on the entity's Query, and
    ''' later reads return that same object, so each column's condition is added once until
    ''' WhereClauseReset runs.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily, once per WhereClause. Its properties do not cache, so all caching lives
        ''' in the outer column properties below.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
    ''' <summary>
    ''' Each property builds a fresh equality WhereParameter from the column name and a parameter
    ''' from Parameters, then appends it to the Query. Reading the same property twice therefore
    ''' adds two conditions to the query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

	
            Public ReadOnly Property BancoBol_bmd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoBol_bmd, Parameters.BancoBol_bmd, WhereParameter.Operand.Igual)
                    ' The registration happens inside the getter, so just reading the property
                    ' changes the query. It is filed under QuerySource, which ties the condition
                    ' to this entity's table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNumBol_bmd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNumBol_bmd, Parameters.SeuNumBol_bmd, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_bmd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_bmd, Parameters.Num_bmd, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mensagem_bmd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Mensagem_bmd, Parameters.Mensagem_bmd, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CampoValor_bmd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CampoValor_bmd, Parameters.CampoValor_bmd, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning WhereClause. Because this class is nested, it can read
            ''' that clause's private _entity field.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Caches the tear-off result. Reading Where.BancoBol_bmd twice adds one condition to the
        ''' query, while reading TearOff.BancoBol_bmd twice adds two.
        ''' </summary>
        Public ReadOnly Property BancoBol_bmd() As WhereParameter 
            Get
                If _BancoBol_bmd_W Is Nothing Then
                    _BancoBol_bmd_W = TearOff.BancoBol_bmd
                End If
                Return _BancoBol_bmd_W
            End Get
        End Property

        Public ReadOnly Property SeuNumBol_bmd() As WhereParameter 
            Get
                If _SeuNumBol_bmd_W Is Nothing Then
                    _SeuNumBol_bmd_W = TearOff.SeuNumBol_bmd
                End If
                Return _SeuNumBol_bmd_W
            End Get
        End Property

        Public ReadOnly Property Num_bmd() As WhereParameter 
            Get
                If _Num_bmd_W Is Nothing Then
                    _Num_bmd_W = TearOff.Num_bmd
                End If
                Return _Num_bmd_W
            End Get
        End Property

        Public ReadOnly Property Mensagem_bmd() As WhereParameter 
            Get
                If _Mensagem_bmd_W Is Nothing Then
                    _Mensagem_bmd_W = TearOff.Mensagem_bmd
                End If
                Return _Mensagem_bmd_W
            End Get
        End Property

        Public ReadOnly Property CampoValor_bmd() As WhereParameter 
            Get
                If _CampoValor_bmd_W Is Nothing Then
                    _CampoValor_bmd_W = TearOff.CampoValor_bmd
                End If
                Return _CampoValor_bmd_W
            End Get
        End Property

        ''' <summary>
        ''' The caches and the Query's where list must be cleared together. Flushing alone would
        ''' leave these properties returning parameters that are no longer registered in the query.
        ''' Clearing only the caches would leave the old conditions in place, so the next read would
        ''' add a duplicate.
        ''' </summary>
        Public Sub WhereClauseReset()

            _BancoBol_bmd_W = Nothing
            _SeuNumBol_bmd_W = Nothing
            _Num_bmd_W = Nothing
            _Mensagem_bmd_W = Nothing
            _CampoValor_bmd_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _BancoBol_bmd_W as WhereParameter = Nothing
        Private _SeuNumBol_bmd_W as WhereParameter = Nothing
        Private _Num_bmd_W as WhereParameter = Nothing
        Private _Mensagem_bmd_W as WhereParameter = Nothing
        Private _CampoValor_bmd_W as WhereParameter = Nothing
        ''' <summary>
        ''' The entity whose Query receives every condition. It is set once, in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created once per entity, so cached conditions persist across loads until WhereClauseReset is
    ''' called.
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
    ''' Same lazy, cache-once pattern as WhereClause, but for AggregateParameter objects. These
    ''' carry no operand and are added through AddAggregateParameter without a QuerySource argument.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Like the where tear-off, every property read builds and registers a new AggregateParameter.
    ''' Repeated reads through TearOff therefore add repeated aggregates.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
	
            Public ReadOnly Property BancoBol_bmd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BancoBol_bmd, Parameters.BancoBol_bmd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SeuNumBol_bmd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeuNumBol_bmd, Parameters.SeuNumBol_bmd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_bmd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_bmd, Parameters.Num_bmd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mensagem_bmd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mensagem_bmd, Parameters.Mensagem_bmd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CampoValor_bmd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CampoValor_bmd, Parameters.CampoValor_bmd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Cached, so each column contributes at most one aggregate parameter until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property BancoBol_bmd() As AggregateParameter 
            Get
                If _BancoBol_bmd_W Is Nothing Then
                    _BancoBol_bmd_W = TearOff.BancoBol_bmd
                End If
                Return _BancoBol_bmd_W
            End Get
        End Property

        Public ReadOnly Property SeuNumBol_bmd() As AggregateParameter 
            Get
                If _SeuNumBol_bmd_W Is Nothing Then
                    _SeuNumBol_bmd_W = TearOff.SeuNumBol_bmd
                End If
                Return _SeuNumBol_bmd_W
            End Get
        End Property

        Public ReadOnly Property Num_bmd() As AggregateParameter 
            Get
                If _Num_bmd_W Is Nothing Then
                    _Num_bmd_W = TearOff.Num_bmd
                End If
                Return _Num_bmd_W
            End Get
        End Property

        Public ReadOnly Property Mensagem_bmd() As AggregateParameter 
            Get
                If _Mensagem_bmd_W Is Nothing Then
                    _Mensagem_bmd_W = TearOff.Mensagem_bmd
                End If
                Return _Mensagem_bmd_W
            End Get
        End Property

        Public ReadOnly Property CampoValor_bmd() As AggregateParameter 
            Get
                If _CampoValor_bmd_W Is Nothing Then
                    _CampoValor_bmd_W = TearOff.CampoValor_bmd
                End If
                Return _CampoValor_bmd_W
            End Get
        End Property

        ''' <summary>
        ''' Nulls all five caches and flushes the Query's aggregate list. Both steps are needed, for
        ''' the same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _BancoBol_bmd_W = Nothing
        _SeuNumBol_bmd_W = Nothing
        _Num_bmd_W = Nothing
        _Mensagem_bmd_W = Nothing
        _CampoValor_bmd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _BancoBol_bmd_W as AggregateParameter = Nothing
        Private _SeuNumBol_bmd_W as AggregateParameter = Nothing
        Private _Num_bmd_W as AggregateParameter = Nothing
        Private _Mensagem_bmd_W as AggregateParameter = Nothing
        Private _CampoValor_bmd_W as AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first access.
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

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. Its column properties return join conditions
    ''' stored in that JoinParameter's JoinConditions dictionary, so the conditions live with the
    ''' join and not with this wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
        Public class JoinClause

#Region "TearOff's"
    <System.Runtime.InteropServices.ComVisible(false)>
        Public class TearOffJoinParameter

        ''' <summary>
        ''' Receives the JoinParameter itself rather than the JoinClause, so its _clause field is
        ''' the join parameter.
        ''' </summary>
        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
		
        Public ReadOnly Property BancoBol_bmd() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                ' Unlike the where tear-off, this getter looks up the dictionary first, keyed by
                ' the bare column name, for example "BancoBol_bmd". Repeated reads therefore
                ' return the same condition even without the outer cache.
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.BancoBol_bmd) Then
                    where = Me._clause.JoinConditions(ColumnNames.BancoBol_bmd)
                Else
                    ' A new condition uses equality and passes the literal "BoletoMensagemDetalhe"
                    ' as its last argument, not QuerySource. AddJoinCondition then stores it so
                    ' that later lookups find it.
                    where = New JoinCondition(ColumnNames.BancoBol_bmd, Parameters.BancoBol_bmd, "", WhereParameter.Operand.Igual, False, Nothing, "BoletoMensagemDetalhe")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property SeuNumBol_bmd() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.SeuNumBol_bmd) Then
                    where = Me._clause.JoinConditions(ColumnNames.SeuNumBol_bmd)
                Else
                    where = New JoinCondition(ColumnNames.SeuNumBol_bmd, Parameters.SeuNumBol_bmd, "", WhereParameter.Operand.Igual, False, Nothing, "BoletoMensagemDetalhe")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Num_bmd() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_bmd) Then
                    where = Me._clause.JoinConditions(ColumnNames.Num_bmd)
                Else
                    where = New JoinCondition(ColumnNames.Num_bmd, Parameters.Num_bmd, "", WhereParameter.Operand.Igual, False, Nothing, "BoletoMensagemDetalhe")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Mensagem_bmd() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mensagem_bmd) Then
                    where = Me._clause.JoinConditions(ColumnNames.Mensagem_bmd)
                Else
                    where = New JoinCondition(ColumnNames.Mensagem_bmd, Parameters.Mensagem_bmd, "", WhereParameter.Operand.Igual, False, Nothing, "BoletoMensagemDetalhe")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property CampoValor_bmd() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.CampoValor_bmd) Then
                    where = Me._clause.JoinConditions(ColumnNames.CampoValor_bmd)
                Else
                    where = New JoinCondition(ColumnNames.CampoValor_bmd, Parameters.CampoValor_bmd, "", WhereParameter.Operand.Igual, False, Nothing, "BoletoMensagemDetalhe")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property


        Private _clause as JoinParameter
    End Class
#End Region	

        ''' <summary>
        ''' The JoinParameter must be non-null. TearOff, AddResultColumn and the condition methods
        ''' all dereference it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
		
		''' <summary>
		''' Forwards to the JoinParameter, which keeps the list of columns taken from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
        ''' <summary>
        ''' Clears the shared dictionary and the five cached conditions together. Otherwise the
        ''' cached properties would keep returning conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._BancoBol_bmd_J = Nothing
            Me._SeuNumBol_bmd_J = Nothing
            Me._Num_bmd_J = Nothing
            Me._Mensagem_bmd_J = Nothing
            Me._CampoValor_bmd_J = Nothing
        End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = DAL.WhereParameter.Operand.Igual) As JoinCondition

            Dim _joinCondition As JoinCondition
            Dim strChave As String
            If FromJoinClause Is Nothing Then
                strChave = ColumnParameter.Name.Replace("@", "")
            Else
                strChave = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' In this single-line If, both statements after the colon belong to the Else branch,
            ' so a condition is appended only when the key is new. When the key already exists,
            ' the stored condition is returned and the Operand argument is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(strChave) Then _
                _joinCondition = Me._joinparameter.JoinConditions.Item(strChave) _
            Else _
                _joinCondition = New JoinCondition(strChave, ColumnParameter, "", Operand, False, Nothing, Nothing) : Me._joinparameter.AddJoinCondition(_joinCondition)

            Return _joinCondition

        End Function

        ''' <summary>
        ''' The first read goes through TearOff, and later reads return the cached condition until
        ''' ClearJoinConditions nulls it.
        ''' </summary>
        Public ReadOnly Property BancoBol_bmd() As JoinCondition 
            Get
                If _BancoBol_bmd_J Is Nothing Then
                    _BancoBol_bmd_J = TearOff.BancoBol_bmd
                End If
                Return _BancoBol_bmd_J
            End Get
        End Property

        Public ReadOnly Property SeuNumBol_bmd() As JoinCondition 
            Get
                If _SeuNumBol_bmd_J Is Nothing Then
                    _SeuNumBol_bmd_J = TearOff.SeuNumBol_bmd
                End If
                Return _SeuNumBol_bmd_J
            End Get
        End Property

        Public ReadOnly Property Num_bmd() As JoinCondition 
            Get
                If _Num_bmd_J Is Nothing Then
                    _Num_bmd_J = TearOff.Num_bmd
                End If
                Return _Num_bmd_J
            End Get
        End Property

        Public ReadOnly Property Mensagem_bmd() As JoinCondition 
            Get
                If _Mensagem_bmd_J Is Nothing Then
                    _Mensagem_bmd_J = TearOff.Mensagem_bmd
                End If
                Return _Mensagem_bmd_J
            End Get
        End Property

        Public ReadOnly Property CampoValor_bmd() As JoinCondition 
            Get
                If _CampoValor_bmd_J Is Nothing Then
                    _CampoValor_bmd_J = TearOff.CampoValor_bmd
                End If
                Return _CampoValor_bmd_J
            End Get
        End Property
	
        Private _BancoBol_bmd_J as JoinCondition = Nothing
        Private _SeuNumBol_bmd_J as JoinCondition = Nothing
        Private _Num_bmd_J as JoinCondition = Nothing
        Private _Mensagem_bmd_J as JoinCondition = Nothing
        Private _CampoValor_bmd_J as JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The indexer wraps the stored JoinParameter for an alias in a new JoinClause on every call,
    ''' and returns Nothing for an unknown alias. The wrapper's caches are therefore not kept
    ''' between calls. Conditions still persist, because they live in the JoinParameter's
    ''' dictionary.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
        Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get

                If MyBase.Contains(JoinedAlias) Then _
                    Return New JoinClause(MyBase.Item(JoinedAlias)) _
                Else _
                    Return Nothing

            End Get
        End Property
    End Class
	
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created once and passed to Query.SetJoins only at that moment. Later reads
    ''' return the same list without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
	
#End Region	

	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of returning a stored object.
	''' The SQL types match the typed properties: SmallInt for Int16, BigInt for Int64 and TinyInt
	''' for Byte. Sizes are 0 for the numeric columns and 800 and 30 for the two VarChar columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
        Public class Parameters 
		
		Public Shared ReadOnly Property BancoBol_bmd() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BancoBol_bmd", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property SeuNumBol_bmd() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SeuNumBol_bmd", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_bmd() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_bmd", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Mensagem_bmd() As UAUADODB.Parameter
			Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Mensagem_bmd", SqlDbType.VarChar, 800)
			End Get
		End Property

		Public Shared ReadOnly Property CampoValor_bmd() As UAUADODB.Parameter
			Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CampoValor_bmd", SqlDbType.VarChar, 30)
			End Get
		End Property

	End Class
	
	''' <summary>
	''' Compile-time column names, used by the where, aggregate and join builders and by the null
	''' checks.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
		Public class ColumnNames
		
		Public Const BancoBol_bmd As String = "BancoBol_bmd"
		Public Const SeuNumBol_bmd As String = "SeuNumBol_bmd"
		Public Const Num_bmd As String = "Num_bmd"
		Public Const Mensagem_bmd As String = "Mensagem_bmd"
		Public Const CampoValor_bmd As String = "CampoValor_bmd"

	End Class
	
	''' <summary>
	''' Exposes the same column names as instance properties for COM callers. ColumnNamesCOM hands
	''' out one shared instance of it.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public class BoletoMensagemDetalheColumnNames

		Public ReadOnly Property BancoBol_bmd() As String
			Get
				Return "BancoBol_bmd"
			End Get
		End Property

		Public ReadOnly Property SeuNumBol_bmd() As String
			Get
				Return "SeuNumBol_bmd"
			End Get
		End Property

		Public ReadOnly Property Num_bmd() As String
			Get
				Return "Num_bmd"
			End Get
		End Property

		Public ReadOnly Property Mensagem_bmd() As String
			Get
				Return "Mensagem_bmd"
			End Get
		End Property

		Public ReadOnly Property CampoValor_bmd() As String
			Get
				Return "CampoValor_bmd"
			End Get
		End Property

	End Class

		#Region "Construtor"
		
		''' <summary>
		''' QuerySource must be set here, because LoadAll, LoadByPrimaryKey, the insert, update and
		''' delete commands, and the where registrations all read it.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "BoletoMensagemDetalhe"
		End Sub
		
		#End Region
		
		#Region "Carga de Dados"
		Public Overrides Sub AddNew()
			MyBase.AddNew()
			
		End Sub
		
		Public Function LoadAll() As Boolean
		
			' Selects every column and row of the table and returns whatever LoadFromSql reports.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
			
		End Function

		''' <summary>
		''' The SQL is the parameter declarations produced by CriaDeclaracaoParametros, followed by
		''' a SELECT on the bracketed table name and the base class's key predicate. It runs with
		''' alParams, which supplies each key value.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal BancoBol_bmd as Int16, ByVal Num_bmd as Byte, ByVal SeuNumBol_bmd as Int64) As Boolean
		
			Dim alParams As ListDictionary = New ListDictionary()
			Dim sWhere as String = ""
	
			' The ListDictionary is keyed by the ADODB parameter objects, with the caller's value
			' as each entry's value.
			alParams.Add(_BoletoMensagemDetalhe.Parameters.BancoBol_bmd, BancoBol_bmd)
			alParams.Add(_BoletoMensagemDetalhe.Parameters.SeuNumBol_bmd, SeuNumBol_bmd)
			alParams.Add(_BoletoMensagemDetalhe.Parameters.Num_bmd, Num_bmd)
			
			Dim Sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(alParams)
			Sql = Sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere & Me.GetWherePrimaryKey()

            Return MyBase.LoadFromSql(Sql, alParams)
		End Function

        Private er As BoletoMensagemDetalheColumnNames 

        ''' <summary>
        ''' Creates the COM column-name object on first call and stores it in er, so later calls
        ''' return the same instance.
        ''' </summary>
        Public Function ColumnNamesCOM() As BoletoMensagemDetalheColumnNames
            If er Is Nothing Then er = New BoletoMensagemDetalheColumnNames
            Return er
        End Function
	
		#End Region
		
		#Region "Propriedades"
		
		''' <summary>
		''' Each typed accessor passes the matching slot of fields plus the column name to GetField.
		''' It then reads or writes the current row through the base class's type-specific getter or
		''' setter.
		''' </summary>
		Public Overridable Property BancoBol_bmd As Int16 
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.BancoBol_bmd, "BancoBol_bmd"))
			End Get
			Set(ByVal Value as Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.BancoBol_bmd, "BancoBol_bmd"), Value)
			End Set
		End Property
		
		Public Overridable Property SeuNumBol_bmd As Int64 
			Get
				Return MyBase.GetLong(MyBase.GetField(Me.fields.SeuNumBol_bmd, "SeuNumBol_bmd"))
			End Get
			Set(ByVal Value as Int64)
				MyBase.SetLong(MyBase.GetField(Me.fields.SeuNumBol_bmd, "SeuNumBol_bmd"), Value)
			End Set
		End Property
		
		Public Overridable Property Num_bmd As Byte 
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Num_bmd, "Num_bmd"))
			End Get
			Set(ByVal Value as Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Num_bmd, "Num_bmd"), Value)
			End Set
		End Property
		
		Public Overridable Property Mensagem_bmd As String 
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Mensagem_bmd, "Mensagem_bmd"))
			End Get
			Set(ByVal Value as String)
				MyBase.SetString(MyBase.GetField(Me.fields.Mensagem_bmd, "Mensagem_bmd"), Value)
			End Set
		End Property
		
		Public Overridable Property CampoValor_bmd As String 
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.CampoValor_bmd, "CampoValor_bmd"))
			End Get
			Set(ByVal Value as String)
				MyBase.SetString(MyBase.GetField(Me.fields.CampoValor_bmd, "CampoValor_bmd"), Value)
			End Set
		End Property
		
		#End Region

		#Region "Métodos de Comandos"
    ''' <summary>
    ''' Lists one bracketed column per parameter, with the "@" stripped, and one "?" placeholder
    ''' each. The trailing comma is then cut by ToString(0, length - 1). With the five parameters
    ''' this gives "[BancoBol_bmd],...,[CampoValor_bmd]" and "?,?,?,?,?". Placeholders bind by
    ''' position, so CreateParameters fixes both orders at once.
    ''' </summary>
    protected overrides function GetInsertCommand() as UAUADODB.Command
        Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
        Dim Column as New StringBuilder
        Dim Value as New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim field as UAUADODB.Parameter
        for each field in cmd.Parameters
            Column.Append("[")
            Column.Append(field.Name.Replace("@",""))
            Column.Append("],")

            Value.Append("?,")
        next
        

        cmd.CommandText = string.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, Column.ToString(0,column.length -1), Value.ToString(0, value.length -1) )
        Return cmd
    End function

	''' <summary>
	''' Uses the same five parameters as the insert. The UPDATE text itself comes from the base
	''' GetSQLUpdate.
	''' </summary>
	protected overrides function GetUpdateCommand() as UAUADODB.Command
        Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
        Return cmd
    End function

    ''' <summary>
    ''' Binds only the three key parameters. The text is their declarations followed by a DELETE
    ''' filtered by the base key predicate.
    ''' </summary>
    protected overrides function GetDeleteCommand() as UAUADODB.Command
		Dim sqlString As StringBuilder = New StringBuilder()
        Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_BoletoMensagemDetalhe.Parameters.BancoBol_bmd)
		cmd.Parameters.Append(_BoletoMensagemDetalhe.Parameters.SeuNumBol_bmd)
		cmd.Parameters.Append(_BoletoMensagemDetalhe.Parameters.Num_bmd)
		
		cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
        Return cmd
    End function

    ''' <summary>
    ''' The append order here sets the column order of the INSERT and the positional binding of its
    ''' placeholders.
    ''' </summary>
    private sub CreateParameters(ByVal cmd as UAUADODB.Command) 
		cmd.Parameters.Append(_BoletoMensagemDetalhe.Parameters.BancoBol_bmd)
		cmd.Parameters.Append(_BoletoMensagemDetalhe.Parameters.SeuNumBol_bmd)
		cmd.Parameters.Append(_BoletoMensagemDetalhe.Parameters.Num_bmd)
		cmd.Parameters.Append(_BoletoMensagemDetalhe.Parameters.Mensagem_bmd)
		cmd.Parameters.Append(_BoletoMensagemDetalhe.Parameters.CampoValor_bmd)

    end sub

    ''' <summary>
    ''' Lists the composite key as BancoBol_bmd, Num_bmd, SeuNumBol_bmd. This is the same set of
    ''' three columns that the delete command and LoadByPrimaryKey bind.
    ''' </summary>
    protected overrides function GetPrimaryKeyFields() as String()
        return new string() {"BancoBol_bmd","Num_bmd","SeuNumBol_bmd"}
    End Function

	''' <summary>
	''' Positions the cursor by zero-based index. Index 2 rewinds and moves twice, landing on the
	''' third row. Zero or a negative index gives the first row. An index of RowCount or more moves
	''' to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
			If Index >= Me.RowCount Then
				Me.Rewind()
				
				' The loop runs RowCount - 1 times; with RowCount 5 it moves four times, from the
				' first row to the fifth. When RowCount is 0, any Index of 0 or more lands here
				' and the loop does not run.
				For i As Integer = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next
				Return
			End If
			
			If Index <= 0 Then
				Me.Rewind()
				Return
			End If
			
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End Sub

	#End Region	

	#Region "Heavy Duty"
	
    ''' <summary>
    ''' The only rule applied is the not-null check. AddNew, Insert and Alter all call this before
    ''' touching the recordset, and any exception reaches their callers unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objBoletoMensagemDetalheInfo as BoletoMensagemDetalheInfo)
        Try
            ValidaDadosNotNull(objBoletoMensagemDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    Private Sub ValidaDELETE(ByVal BancoBol_bmd as Int16, ByVal Num_bmd as Byte, ByVal SeuNumBol_bmd as Int64) 
	End Sub
	
    ''' <summary>
    ''' Collects the name of each violating column, followed by a comma. When Mensagem_bmd is
    ''' Nothing, "Mensagem_bmd," goes to ExceptionValoresInvalidos. An empty string passes, since
    ''' the test is Is Nothing, and CampoValor_bmd may be null.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objBoletoMensagemDetalheInfo as BoletoMensagemDetalheInfo)
        Dim ViolacoesNull as String = ""
        Try
            ' Checking Not Null policy
            If objBoletoMensagemDetalheInfo.Mensagem_bmd Is Nothing then
                ViolacoesNull = ViolacoesNull + "Mensagem_bmd,"
            End If

            If ViolacoesNull <> "" Then
                Throw New ExceptionValoresInvalidos("", ViolacoesNull)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Adds or overwrites a row in the loaded recordset. When rows exist, it searches for the
    ''' Info's key. If that search leaves the view at EOF, a new row is added; otherwise the found
    ''' row is overwritten. An empty recordset skips the search and always adds a row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objBoletoMensagemDetalheInfo as BoletoMensagemDetalheInfo) 
        Try

            ValidaDados(objBoletoMensagemDetalheInfo)
            
            If RowCount <> 0 Then
				Me.FindByPrimaryKey(objBoletoMensagemDetalheInfo)
				
				' EOF after FindByPrimaryKey is treated as no match for the key.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
            Me.BancoBol_bmd = objBoletoMensagemDetalheInfo.BancoBol_bmd
			Me.SeuNumBol_bmd = objBoletoMensagemDetalheInfo.SeuNumBol_bmd
			Me.Num_bmd = objBoletoMensagemDetalheInfo.Num_bmd
            Me.Mensagem_bmd = objBoletoMensagemDetalheInfo.Mensagem_bmd
            ' A null CampoValor_bmd on the Info is copied as a null column instead of going
            ' through the string setter.
            If objBoletoMensagemDetalheInfo.IsColumnNull(objBoletoMensagemDetalheInfo.ColumnNames().CampoValor_bmd) Then
				MyBase.SetColumnNull(objBoletoMensagemDetalheInfo.ColumnNames().CampoValor_bmd)
			Else
                Me.CampoValor_bmd = objBoletoMensagemDetalheInfo.CampoValor_bmd
            End If
            
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Validation runs first, so an Info whose Mensagem_bmd is Nothing never reaches the base
    ''' Insert.
    ''' </summary>
    Public Sub Insert(ByVal objBoletoMensagemDetalheInfo as BoletoMensagemDetalheInfo)
		
		Try
            ValidaDados(objBoletoMensagemDetalheInfo)
			
            'adiciona o objetoinfo ao DefaultView
            MyBase.Insert(objBoletoMensagemDetalheInfo)
            
		Catch ex As Exception
			Throw
		End Try
    End Sub
    
    Public Sub Alter(ByVal objBoletoMensagemDetalheInfo as BoletoMensagemDetalheInfo)
        Try
            ' Validation runs before the base Alter, with the same not-null rule as Insert.
            ValidaDados(objBoletoMensagemDetalheInfo)
            MyBase.Alter(objBoletoMensagemDetalheInfo)		
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the three key values and delegates to the Info overload. The
    ''' argument order here is BancoBol_bmd, Num_bmd, SeuNumBol_bmd.
    ''' </summary>
    Public Sub Delete(ByVal BancoBol_bmd as Int16, ByVal Num_bmd as Byte, ByVal SeuNumBol_bmd as Int64)
        Try
            ValidaDELETE(BancoBol_bmd, Num_bmd, SeuNumBol_bmd)
			
            Dim objBoletoMensagemDetalheInfo as new BoletoMensagemDetalheInfo
            objBoletoMensagemDetalheInfo.BancoBol_bmd = BancoBol_bmd
            objBoletoMensagemDetalheInfo.SeuNumBol_bmd = SeuNumBol_bmd
            objBoletoMensagemDetalheInfo.Num_bmd = Num_bmd
			
			Delete(objBoletoMensagemDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Deletes through the base class first, then removes the matching row from the local recordset
    ''' if any rows are loaded. Position and filter are saved before the search and restored
    ''' afterwards. An exception between those two steps leaves the restore undone.
    ''' </summary>
    Public Sub Delete(ByVal objBoletoMensagemDetalheInfo as BoletoMensagemDetalheInfo)
		Dim objTemp as new BoletoMensagemDetalhe
        Try
			ValidaDELETE(objBoletoMensagemDetalheInfo.BancoBol_bmd, objBoletoMensagemDetalheInfo.Num_bmd, objBoletoMensagemDetalheInfo.SeuNumBol_bmd)
			
			MyBase.Delete(objBoletoMensagemDetalheInfo)
			
			If RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
	            ' The search uses a fresh Info carrying only the three key values.
	            Dim encontrou As New BoletoMensagemDetalheInfo
	            encontrou.BancoBol_bmd = objBoletoMensagemDetalheInfo.BancoBol_bmd
				encontrou.SeuNumBol_bmd = objBoletoMensagemDetalheInfo.SeuNumBol_bmd
				encontrou.Num_bmd = objBoletoMensagemDetalheInfo.Num_bmd
				Me.FindByPrimaryKey(encontrou)
				
	            If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
	                ' Only the current record is deleted and accepted, so other pending changes in
	                ' the recordset are not committed here.
	                CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
	                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
	            End If
	            Me.RestaurarPosicaoFiltro()
			End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new Info on every call. When the view is at EOF or BOF, no fields are copied and
    ''' the Info keeps its defaults.
    ''' </summary>
    Public Function GetInfoData() As BoletoMensagemDetalheInfo
        Dim objTmp as New BoletoMensagemDetalheInfo
        ' Garantir que existam dados no Defaultview
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' Apenas as colunas selected irão sofres alterações, assim sendo o objeto
            ' será alterado com todas as informações disponíveis.  
            objTmp.BancoBol_bmd = Me.BancoBol_bmd
			objTmp.SeuNumBol_bmd = Me.SeuNumBol_bmd
			objTmp.Num_bmd = Me.Num_bmd
            objTmp.Mensagem_bmd = Me.Mensagem_bmd
            ' CampoValor_bmd is copied only when not null, so a null column leaves the Info's
            ' value unset rather than assigning Nothing.
            If Not Me.IsColumnNull(ColumnNames.CampoValor_bmd) Then
                objTmp.CampoValor_bmd = Me.CampoValor_bmd
            End If
            
		End If
		
		Return objTmp
	End Function
	
	#End Region	
		
	#Region "Propriedades Auxiliares"
	
		''' <summary>
		''' The string forms map String.Empty to a null column in both directions. Setting
		''' s_BancoBol_bmd to "" nulls the column, and reading a null column returns String.Empty.
		''' Any other value is converted by SetShortAsString and stored through the typed setter.
		''' </summary>
		Public Overridable Property s_BancoBol_bmd As String
			Get
				If IsColumnNull(ColumnNames.BancoBol_bmd) Then
					Return String.Empty
				Else
					Return GetShortAsString(MyBase.GetField(Me.fields.BancoBol_bmd, "BancoBol_bmd"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.BancoBol_bmd)
				Else
					Me.BancoBol_bmd = SetShortAsString(Value)
				End If
			End Set
		End Property
	
		''' <summary>
		''' Same empty-to-null rule as the other string forms. Non-empty text is converted with
		''' SetLongAsString and written through the Int64 setter.
		''' </summary>
		Public Overridable Property s_SeuNumBol_bmd As String
			Get
				If IsColumnNull(ColumnNames.SeuNumBol_bmd) Then
					Return String.Empty
				Else
					Return GetLongAsString(MyBase.GetField(Me.fields.SeuNumBol_bmd, "SeuNumBol_bmd"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.SeuNumBol_bmd)
				Else
					Me.SeuNumBol_bmd = SetLongAsString(Value)
				End If
			End Set
		End Property
	
		''' <summary>
		''' Same rule, using SetByteAsString and the Byte setter.
		''' </summary>
		Public Overridable Property s_Num_bmd As String
			Get
				If IsColumnNull(ColumnNames.Num_bmd) Then
					Return String.Empty
				Else
					Return GetByteAsString(MyBase.GetField(Me.fields.Num_bmd, "Num_bmd"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.Num_bmd)
				Else
					Me.Num_bmd = SetByteAsString(Value)
				End If
			End Set
		End Property
	
		''' <summary>
		''' Setting "" stores null rather than an empty string. A later Info copy then carries
		''' Nothing for Mensagem_bmd, which ValidaDadosNotNull rejects.
		''' </summary>
		Public Overridable Property s_Mensagem_bmd As String
			Get
				If IsColumnNull(ColumnNames.Mensagem_bmd) Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(Me.fields.Mensagem_bmd, "Mensagem_bmd"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.Mensagem_bmd)
				Else
					Me.Mensagem_bmd = SetStringAsString(Value)
				End If
			End Set
		End Property
	
		''' <summary>
		''' Same empty-to-null rule. Here a null column is allowed by validation and handled
		''' separately by AddNew and GetInfoData.
		''' </summary>
		Public Overridable Property s_CampoValor_bmd As String
			Get
				If IsColumnNull(ColumnNames.CampoValor_bmd) Then
					Return String.Empty
				Else
					Return GetStringAsString(MyBase.GetField(Me.fields.CampoValor_bmd, "CampoValor_bmd"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					SetColumnNull(ColumnNames.CampoValor_bmd)
				Else
					Me.CampoValor_bmd = SetStringAsString(Value)
				End If
			End Set
		End Property
	

	#End Region

    ''' <summary>
    ''' Holds one ADODB Field slot per column. Every typed and string accessor passes the matching
    ''' slot, with the column name, to GetField.
    ''' </summary>
    Private class MyFields
        	
		Public Property BancoBol_bmd As UAUADODB.Field
		Public Property SeuNumBol_bmd As UAUADODB.Field
		Public Property Num_bmd As UAUADODB.Field
		Public Property Mensagem_bmd As UAUADODB.Field
		Public Property CampoValor_bmd As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Created once per entity and shared by all the accessors.
    ''' </summary>
    Private fields As MyFields = New MyFields()

End Class
