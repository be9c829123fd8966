' Maps rows of the DocumentoCampoFormato table, seven columns of which six form the key, onto the
' SqlClientEntity base, and builds the SQL and query parts for them. Load methods fill the base's
' rows. The typed and s_ properties read and write columns through cached Field slots. The
' Info-based AddNew, Insert, Alter and Delete check an Info object before passing it to the base.
' The Where and Aggregate builders register parameters on the base's shared Query object, and
' their reset methods clear the local caches and call the Query's flush methods. The Joins list is
' handed to that Query once, and the insert, update and delete commands bind parameters from the
' Parameters class in fixed orders.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Being MustInherit, this class is used only through a derived class. All column storage and
''' command running stay in the SqlClientEntity base, and this class supplies the table name, the
''' key list and the command text.
''' </summary>
Public MustInherit Class _DocumentoCampoFormato
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name in every SQL text built below (LoadAll, LoadByPrimaryKey,
		' insert, delete) and the source passed with each registered where parameter, so changing
		' it retargets all of them.
		Me.QuerySource = "DocumentoCampoFormato"
	End Sub

	''' <summary>
	''' Holds one Field slot per column, all Nothing at first. Each typed and string property passes
	''' its slot, together with the column name, to GetField.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Overloads Overrides keeps this parameterless form beside AddNew(info) below. This form hands
	''' straight to the base with no validation and no copying of values.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		' Passing Nothing as the parameter list sends the text with no parameters, and with no
		' WHERE the whole table is read.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The six arguments are the key columns returned by GetPrimaryKeyFields. Formatacao_dcf is not
	''' part of the key, so it cannot narrow this load.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Campo_dcf As String, ByVal IntExtCons_dcf As Byte, ByVal IntExtEstrut_dcf As Byte, ByVal NumCons_dcf As Int32, ByVal NumEcg_dcf As Int32, ByVal NumEtc_dcf As Int32) As Boolean
		Dim params As ListDictionary = New ListDictionary()
		Dim condicao As String = ""

		' ListDictionary keeps insertion order, so any walk over params sees NumEtc, NumCons,
		' NumEcg, Campo, IntExtCons, IntExtEstrut in that order, which differs from the argument
		' order. Each key is the object returned by a Parameters property read, and each read
		' calls CriaADODBAParameter again.
		params.Add(Parameters.NumEtc_dcf, NumEtc_dcf)
		params.Add(Parameters.NumCons_dcf, NumCons_dcf)
		params.Add(Parameters.NumEcg_dcf, NumEcg_dcf)
		params.Add(Parameters.Campo_dcf, Campo_dcf)
		params.Add(Parameters.IntExtCons_dcf, IntExtCons_dcf)
		params.Add(Parameters.IntExtEstrut_dcf, IntExtEstrut_dcf)

		' The declaration text built from params goes in front of the SELECT. The command
		' therefore reads declarations, then the SELECT, then the key predicate.
		Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & condicao
		' condicao is still empty when it is joined into query above. The key predicate from
		' GetWherePrimaryKey enters the text only through the concatenation on the return line.
		condicao = MyBase.GetWherePrimaryKey()

		' Returns LoadFromSql's Boolean unchanged. Its meaning when no row matches is decided in
		' the base.
		Return MyBase.LoadFromSql(query & condicao, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' One instance per entity, reached through the Where property. Each column property gives an
	''' equality WhereParameter that is registered on the entity's Query on its first read and then
	''' cached, so reading Where.NumEtc_dcf twice adds one condition, not two. ComVisible(False)
	''' keeps this builder out of the COM surface.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and kept for the clause's life. WhereClauseReset does not drop it,
		''' and it holds no per-column state.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here builds a new
		''' WhereParameter and registers it. Two reads of TearOff.Campo_dcf therefore leave two
		''' Campo_dcf conditions in the Query.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

#Region "NumEtc_dcf"
			Public ReadOnly Property NumEtc_dcf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumEtc_dcf, Parameters.NumEtc_dcf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' Registration is made under the entity's QuerySource. The object handed to
					' AddWhereParemeter is the same one returned to the caller.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region

#Region "NumCons_dcf"
			Public ReadOnly Property NumCons_dcf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCons_dcf, Parameters.NumCons_dcf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region

#Region "NumEcg_dcf"
			Public ReadOnly Property NumEcg_dcf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumEcg_dcf, Parameters.NumEcg_dcf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region

#Region "Campo_dcf"
			Public ReadOnly Property Campo_dcf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Campo_dcf, Parameters.Campo_dcf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region

#Region "Formatacao_dcf"
			''' <summary>
			''' Formatacao_dcf can be filtered on, even though it is not a key column and is absent
			''' from LoadByPrimaryKey.
			''' </summary>
			Public ReadOnly Property Formatacao_dcf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Formatacao_dcf, Parameters.Formatacao_dcf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region

#Region "IntExtCons_dcf"
			Public ReadOnly Property IntExtCons_dcf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.IntExtCons_dcf, Parameters.IntExtCons_dcf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region

#Region "IntExtEstrut_dcf"
			Public ReadOnly Property IntExtEstrut_dcf() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.IntExtEstrut_dcf, Parameters.IntExtEstrut_dcf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region

			Private _clause As WhereClause
		End Class
#End Region

#Region "NumEtc_dcf"
		''' <summary>
		''' The first read takes one parameter from TearOff and keeps it in _NumEtc_dcf_W. Later
		''' reads return that same object without registering again, until WhereClauseReset sets the
		''' field back to Nothing.
		''' </summary>
		Public ReadOnly Property NumEtc_dcf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumEtc_dcf_W Is Nothing Then
					_NumEtc_dcf_W = TearOff.NumEtc_dcf
				End If
				Return _NumEtc_dcf_W
			End Get
		End Property
		Private _NumEtc_dcf_W As Talledex.UAU.DAL.WhereParameter = Nothing
#End Region

#Region "NumCons_dcf"
		Public ReadOnly Property NumCons_dcf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumCons_dcf_W Is Nothing Then
					_NumCons_dcf_W = TearOff.NumCons_dcf
				End If
				Return _NumCons_dcf_W
			End Get
		End Property
		Private _NumCons_dcf_W As Talledex.UAU.DAL.WhereParameter = Nothing
#End Region

#Region "NumEcg_dcf"
		Public ReadOnly Property NumEcg_dcf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumEcg_dcf_W Is Nothing Then
					_NumEcg_dcf_W = TearOff.NumEcg_dcf
				End If
				Return _NumEcg_dcf_W
			End Get
		End Property
		Private _NumEcg_dcf_W As Talledex.UAU.DAL.WhereParameter = Nothing
#End Region

#Region "Campo_dcf"
		Public ReadOnly Property Campo_dcf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Campo_dcf_W Is Nothing Then
					_Campo_dcf_W = TearOff.Campo_dcf
				End If
				Return _Campo_dcf_W
			End Get
		End Property
		Private _Campo_dcf_W As Talledex.UAU.DAL.WhereParameter = Nothing
#End Region

#Region "Formatacao_dcf"
		Public ReadOnly Property Formatacao_dcf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Formatacao_dcf_W Is Nothing Then
					_Formatacao_dcf_W = TearOff.Formatacao_dcf
				End If
				Return _Formatacao_dcf_W
			End Get
		End Property
		Private _Formatacao_dcf_W As Talledex.UAU.DAL.WhereParameter = Nothing
#End Region

#Region "IntExtCons_dcf"
		Public ReadOnly Property IntExtCons_dcf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _IntExtCons_dcf_W Is Nothing Then
					_IntExtCons_dcf_W = TearOff.IntExtCons_dcf
				End If
				Return _IntExtCons_dcf_W
			End Get
		End Property
		Private _IntExtCons_dcf_W As Talledex.UAU.DAL.WhereParameter = Nothing
#End Region

#Region "IntExtEstrut_dcf"
		Public ReadOnly Property IntExtEstrut_dcf() As Talledex.UAU.DAL.WhereParameter
			Get
				If _IntExtEstrut_dcf_W Is Nothing Then
					_IntExtEstrut_dcf_W = TearOff.IntExtEstrut_dcf
				End If
				Return _IntExtEstrut_dcf_W
			End Get
		End Property
		Private _IntExtEstrut_dcf_W As Talledex.UAU.DAL.WhereParameter = Nothing
#End Region

		''' <summary>
		''' Nulling the caches is what lets the next read of each property register a fresh
		''' parameter. Without it, a cached property would return its old object and add nothing to
		''' the Query after the flush.
		''' </summary>
		Public Sub WhereClauseReset()
			_NumEtc_dcf_W = Nothing
			_NumCons_dcf_W = Nothing
			_NumEcg_dcf_W = Nothing
			_Campo_dcf_W = Nothing
			_Formatacao_dcf_W = Nothing
			_IntExtCons_dcf_W = Nothing
			_IntExtEstrut_dcf_W = Nothing

			Me._entity.Query.FlushWhereParameters()
		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same shape as WhereClause, but each column yields an AggregateParameter registered with
	''' AddAggregateParameter, which takes no QuerySource. The cached properties add one aggregate
	''' per column until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read here registers another AggregateParameter, so reading TearOff.NumCons_dcf
		''' twice adds two aggregates over the same column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

#Region "NumEtc_dcf"
			Public ReadOnly Property NumEtc_dcf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumEtc_dcf, Parameters.NumEtc_dcf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region

#Region "NumCons_dcf"
			Public ReadOnly Property NumCons_dcf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCons_dcf, Parameters.NumCons_dcf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region

#Region "NumEcg_dcf"
			Public ReadOnly Property NumEcg_dcf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumEcg_dcf, Parameters.NumEcg_dcf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region

#Region "Campo_dcf"
			Public ReadOnly Property Campo_dcf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Campo_dcf, Parameters.Campo_dcf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region

#Region "Formatacao_dcf"
			Public ReadOnly Property Formatacao_dcf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Formatacao_dcf, Parameters.Formatacao_dcf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region

#Region "IntExtCons_dcf"
			Public ReadOnly Property IntExtCons_dcf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.IntExtCons_dcf, Parameters.IntExtCons_dcf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region

#Region "IntExtEstrut_dcf"
			Public ReadOnly Property IntExtEstrut_dcf() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.IntExtEstrut_dcf, Parameters.IntExtEstrut_dcf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region

			Private _clause As AggregateClause
		End Class
#End Region

#Region "NumEtc_dcf"
		''' <summary>
		''' The first read caches the TearOff result, and later reads return it without a second
		''' AddAggregateParameter call.
		''' </summary>
		Public ReadOnly Property NumEtc_dcf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumEtc_dcf_W Is Nothing Then
					_NumEtc_dcf_W = TearOff.NumEtc_dcf
				End If
				Return _NumEtc_dcf_W
			End Get
		End Property
		Private _NumEtc_dcf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
#End Region

#Region "NumCons_dcf"
		Public ReadOnly Property NumCons_dcf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumCons_dcf_W Is Nothing Then
					_NumCons_dcf_W = TearOff.NumCons_dcf
				End If
				Return _NumCons_dcf_W
			End Get
		End Property
		Private _NumCons_dcf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
#End Region

#Region "NumEcg_dcf"
		Public ReadOnly Property NumEcg_dcf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumEcg_dcf_W Is Nothing Then
					_NumEcg_dcf_W = TearOff.NumEcg_dcf
				End If
				Return _NumEcg_dcf_W
			End Get
		End Property
		Private _NumEcg_dcf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
#End Region

#Region "Campo_dcf"
		Public ReadOnly Property Campo_dcf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Campo_dcf_W Is Nothing Then
					_Campo_dcf_W = TearOff.Campo_dcf
				End If
				Return _Campo_dcf_W
			End Get
		End Property
		Private _Campo_dcf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
#End Region

#Region "Formatacao_dcf"
		Public ReadOnly Property Formatacao_dcf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Formatacao_dcf_W Is Nothing Then
					_Formatacao_dcf_W = TearOff.Formatacao_dcf
				End If
				Return _Formatacao_dcf_W
			End Get
		End Property
		Private _Formatacao_dcf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
#End Region

#Region "IntExtCons_dcf"
		Public ReadOnly Property IntExtCons_dcf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _IntExtCons_dcf_W Is Nothing Then
					_IntExtCons_dcf_W = TearOff.IntExtCons_dcf
				End If
				Return _IntExtCons_dcf_W
			End Get
		End Property
		Private _IntExtCons_dcf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
#End Region

#Region "IntExtEstrut_dcf"
		Public ReadOnly Property IntExtEstrut_dcf() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _IntExtEstrut_dcf_W Is Nothing Then
					_IntExtEstrut_dcf_W = TearOff.IntExtEstrut_dcf
				End If
				Return _IntExtEstrut_dcf_W
			End Get
		End Property
		Private _IntExtEstrut_dcf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
#End Region

		''' <summary>
		''' Clears the seven caches so the next reads register anew, then calls
		''' FlushAggregateParameters on the Query. Where parameters are not touched here.
		''' </summary>
		Public Sub AggregateClauseReset()
			_NumEtc_dcf_W = Nothing
			_NumCons_dcf_W = Nothing
			_NumEcg_dcf_W = Nothing
			_Campo_dcf_W = Nothing
			_Formatacao_dcf_W = Nothing
			_IntExtCons_dcf_W = Nothing
			_IntExtEstrut_dcf_W = Nothing

			Me._entity.Query.FlushAggregateParameters()
		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region

#Region "Where Clause for join"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list and builds its join conditions. Column
	''' conditions are looked up in that JoinParameter's JoinConditions by column name and created
	''' only when absent, so a fresh JoinClause over the same JoinParameter returns the condition an
	''' earlier one made.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

#Region "JoinParameter TearOff's"
		''' <summary>
		''' Holds the JoinParameter itself rather than the JoinClause. Its lookups therefore see
		''' every condition added to that JoinParameter, including those added by AddJoinCondition.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

#Region "NumEtc_dcf"
			Public ReadOnly Property NumEtc_dcf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' Reuse by key means repeated reads never add a second NumEtc_dcf condition,
					' unlike the Where tear-off.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_dcf) Then
						where = _clause.JoinConditions(ColumnNames.NumEtc_dcf)
					Else
						' New conditions compare with Equal and carry the literal table name
						' DocumentoCampoFormato rather than QuerySource, so changing QuerySource
						' does not change them.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumEtc_dcf, Parameters.NumEtc_dcf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DocumentoCampoFormato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
#End Region

#Region "NumCons_dcf"
			Public ReadOnly Property NumCons_dcf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCons_dcf) Then
						where = _clause.JoinConditions(ColumnNames.NumCons_dcf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumCons_dcf, Parameters.NumCons_dcf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DocumentoCampoFormato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
#End Region

#Region "NumEcg_dcf"
			Public ReadOnly Property NumEcg_dcf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEcg_dcf) Then
						where = _clause.JoinConditions(ColumnNames.NumEcg_dcf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumEcg_dcf, Parameters.NumEcg_dcf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DocumentoCampoFormato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
#End Region

#Region "Campo_dcf"
			Public ReadOnly Property Campo_dcf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Campo_dcf) Then
						where = _clause.JoinConditions(ColumnNames.Campo_dcf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Campo_dcf, Parameters.Campo_dcf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DocumentoCampoFormato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
#End Region

#Region "Formatacao_dcf"
			Public ReadOnly Property Formatacao_dcf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Formatacao_dcf) Then
						where = _clause.JoinConditions(ColumnNames.Formatacao_dcf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Formatacao_dcf, Parameters.Formatacao_dcf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DocumentoCampoFormato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
#End Region

#Region "IntExtCons_dcf"
			Public ReadOnly Property IntExtCons_dcf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtCons_dcf) Then
						where = _clause.JoinConditions(ColumnNames.IntExtCons_dcf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.IntExtCons_dcf, Parameters.IntExtCons_dcf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DocumentoCampoFormato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
#End Region

#Region "IntExtEstrut_dcf"
			Public ReadOnly Property IntExtEstrut_dcf() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_dcf) Then
						where = _clause.JoinConditions(ColumnNames.IntExtEstrut_dcf)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.IntExtEstrut_dcf, Parameters.IntExtEstrut_dcf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DocumentoCampoFormato")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
#End Region

			Private _clause As Talledex.UAU.DAL.JoinParameter
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		End Class
#End Region

		''' <summary>
		''' Both result-column calls go straight to the wrapped JoinParameter, so they act on that
		''' shared object and are seen through any other JoinClause over it.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clearing the dictionary and the seven cached fields together keeps the cached properties
		''' from handing back conditions that are no longer in JoinConditions. It is Protected, so
		''' only derived code can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumEtc_dcf_J = Nothing
			Me._NumCons_dcf_J = Nothing
			Me._NumEcg_dcf_J = Nothing
			Me._Campo_dcf_J = Nothing
			Me._Formatacao_dcf_J = Nothing
			Me._IntExtCons_dcf_J = Nothing
			Me._IntExtEstrut_dcf_J = Nothing
		End Sub

#Region "Join Conditions"

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim jc As Talledex.UAU.DAL.JoinCondition
			Dim paramName As String

			If FromJoinClause Is Nothing Then
				paramName = ColumnParameter.Name.Replace("@", "")
			Else
				paramName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' When the key already exists, the stored condition is returned as is and Operand is
			' ignored. A second call with a different operand does not change the first call's
			' comparison.
			If Me._joinparameter.JoinConditions.ContainsKey(paramName) Then
				jc = Me._joinparameter.JoinConditions(paramName)
			Else
				' Conditions made here pass Nothing where the tear-off passes the table name.
				jc = New Talledex.UAU.DAL.JoinCondition(paramName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function

#Region "NumEtc_dcf"
		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every indexer
		''' read, so this cache only saves repeated reads on one wrapper, while the JoinConditions
		''' lookup still finds the same condition across wrappers.
		''' </summary>
		Public ReadOnly Property NumEtc_dcf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumEtc_dcf_J Is Nothing Then
					_NumEtc_dcf_J = TearOff.NumEtc_dcf
				End If
				Return _NumEtc_dcf_J
			End Get
		End Property
		Private _NumEtc_dcf_J As Talledex.UAU.DAL.JoinCondition = Nothing
#End Region

#Region "NumCons_dcf"
		Public ReadOnly Property NumCons_dcf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumCons_dcf_J Is Nothing Then
					_NumCons_dcf_J = TearOff.NumCons_dcf
				End If
				Return _NumCons_dcf_J
			End Get
		End Property
		Private _NumCons_dcf_J As Talledex.UAU.DAL.JoinCondition = Nothing
#End Region

#Region "NumEcg_dcf"
		Public ReadOnly Property NumEcg_dcf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumEcg_dcf_J Is Nothing Then
					_NumEcg_dcf_J = TearOff.NumEcg_dcf
				End If
				Return _NumEcg_dcf_J
			End Get
		End Property
		Private _NumEcg_dcf_J As Talledex.UAU.DAL.JoinCondition = Nothing
#End Region

#Region "Campo_dcf"
		Public ReadOnly Property Campo_dcf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Campo_dcf_J Is Nothing Then
					_Campo_dcf_J = TearOff.Campo_dcf
				End If
				Return _Campo_dcf_J
			End Get
		End Property
		Private _Campo_dcf_J As Talledex.UAU.DAL.JoinCondition = Nothing
#End Region

#Region "Formatacao_dcf"
		Public ReadOnly Property Formatacao_dcf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Formatacao_dcf_J Is Nothing Then
					_Formatacao_dcf_J = TearOff.Formatacao_dcf
				End If
				Return _Formatacao_dcf_J
			End Get
		End Property
		Private _Formatacao_dcf_J As Talledex.UAU.DAL.JoinCondition = Nothing
#End Region

#Region "IntExtCons_dcf"
		Public ReadOnly Property IntExtCons_dcf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _IntExtCons_dcf_J Is Nothing Then
					_IntExtCons_dcf_J = TearOff.IntExtCons_dcf
				End If
				Return _IntExtCons_dcf_J
			End Get
		End Property
		Private _IntExtCons_dcf_J As Talledex.UAU.DAL.JoinCondition = Nothing
#End Region

#Region "IntExtEstrut_dcf"
		Public ReadOnly Property IntExtEstrut_dcf() As Talledex.UAU.DAL.JoinCondition
			Get
				If _IntExtEstrut_dcf_J Is Nothing Then
					_IntExtEstrut_dcf_J = TearOff.IntExtEstrut_dcf
				End If
				Return _IntExtEstrut_dcf_J
			End Get
		End Property
		Private _IntExtEstrut_dcf_J As Talledex.UAU.DAL.JoinCondition = Nothing
#End Region

#End Region

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created lazily around the same JoinParameter and never replaced, not even by
		''' ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The proxy is created on first read and passed to Query.SetJoins only then. Every later read
	''' works on the same list that was given to SetJoins.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Object.ReferenceEquals(_joins, Nothing) Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
#End Region

	''' <summary>
	''' Adds an alias indexer over ListJoinsParameter. Each read wraps the stored JoinParameter in a
	''' new JoinClause, or gives Nothing for an unknown alias, so callers must check the result
	''' before using it.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class

#Region "Parameters"
	''' <summary>
	''' Each property builds its ADO parameter through CriaADODBAParameter on every read, named
	''' after its column with an @ prefix. The Int and TinyInt columns pass size 0, and the two
	''' VarChar columns get 128 and 30.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property NumEtc_dcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_dcf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCons_dcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCons_dcf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumEcg_dcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEcg_dcf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Campo_dcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Campo_dcf", SqlDbType.VarChar, 128)
			End Get
		End Property

		Public Shared ReadOnly Property Formatacao_dcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Formatacao_dcf", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property IntExtCons_dcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_dcf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IntExtEstrut_dcf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_dcf", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Column name constants, each equal to its member name. They serve as keys for the Field
	''' lookups, the where, aggregate and join builders, and the primary key list.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const NumEtc_dcf As String = "NumEtc_dcf"
		Public Const NumCons_dcf As String = "NumCons_dcf"
		Public Const NumEcg_dcf As String = "NumEcg_dcf"
		Public Const Campo_dcf As String = "Campo_dcf"
		Public Const Formatacao_dcf As String = "Formatacao_dcf"
		Public Const IntExtCons_dcf As String = "IntExtCons_dcf"
		Public Const IntExtEstrut_dcf As String = "IntExtEstrut_dcf"

	End Class
#End Region

#Region "Properties"
	''' <summary>
	''' Get and set go through the Field that GetField resolves from the cached slot and the column
	''' name. Integer here matches the Int parameter declared for this column.
	''' </summary>
	Public Overridable Property NumEtc_dcf As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEtc_dcf, ColumnNames.NumEtc_dcf))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumEtc_dcf, ColumnNames.NumEtc_dcf), value)
		End Set
	End Property

	Public Overridable Property NumCons_dcf As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCons_dcf, ColumnNames.NumCons_dcf))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCons_dcf, ColumnNames.NumCons_dcf), value)
		End Set
	End Property

	Public Overridable Property NumEcg_dcf As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEcg_dcf, ColumnNames.NumEcg_dcf))
		End Get
		Set(value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumEcg_dcf, ColumnNames.NumEcg_dcf), value)
		End Set
	End Property

	Public Overridable Property Campo_dcf As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Campo_dcf, ColumnNames.Campo_dcf))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Campo_dcf, ColumnNames.Campo_dcf), value)
		End Set
	End Property

	Public Overridable Property Formatacao_dcf As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Formatacao_dcf, ColumnNames.Formatacao_dcf))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Formatacao_dcf, ColumnNames.Formatacao_dcf), value)
		End Set
	End Property

	''' <summary>
	''' Byte here matches the TinyInt parameter. In Visual Basic, assigning a number outside 0 to
	''' 255 fails in the conversion to Byte before SetByte is reached.
	''' </summary>
	Public Overridable Property IntExtCons_dcf As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtCons_dcf, ColumnNames.IntExtCons_dcf))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.IntExtCons_dcf, ColumnNames.IntExtCons_dcf), value)
		End Set
	End Property

	Public Overridable Property IntExtEstrut_dcf As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtEstrut_dcf, ColumnNames.IntExtEstrut_dcf))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.IntExtEstrut_dcf, ColumnNames.IntExtEstrut_dcf), value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' A null column reads as String.Empty, and assigning String.Empty stores null. Visual Basic's
	''' = also treats Nothing as equal to String.Empty, so assigning Nothing stores null too. Any
	''' other text, such as 42, goes through SetIntegerAsString and then the typed NumEtc_dcf
	''' setter.
	''' </summary>
	Public Overridable Property s_NumEtc_dcf As String
		Get
			If Me.IsColumnNull(ColumnNames.NumEtc_dcf) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEtc_dcf, ColumnNames.NumEtc_dcf))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumEtc_dcf)
			Else
				Me.NumEtc_dcf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCons_dcf As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCons_dcf) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCons_dcf, ColumnNames.NumCons_dcf))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCons_dcf)
			Else
				Me.NumCons_dcf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEcg_dcf As String
		Get
			If Me.IsColumnNull(ColumnNames.NumEcg_dcf) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEcg_dcf, ColumnNames.NumEcg_dcf))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumEcg_dcf)
			Else
				Me.NumEcg_dcf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty string cannot be stored as such through this property. Assigning it stores null,
	''' and a null reads back as empty.
	''' </summary>
	Public Overridable Property s_Campo_dcf As String
		Get
			If Me.IsColumnNull(ColumnNames.Campo_dcf) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Campo_dcf, ColumnNames.Campo_dcf))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Campo_dcf)
			Else
				Me.Campo_dcf = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Formatacao_dcf As String
		Get
			If Me.IsColumnNull(ColumnNames.Formatacao_dcf) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Formatacao_dcf, ColumnNames.Formatacao_dcf))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Formatacao_dcf)
			Else
				Me.Formatacao_dcf = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text such as 7 is converted by SetByteAsString and then stored through the Byte
	''' setter.
	''' </summary>
	Public Overridable Property s_IntExtCons_dcf As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExtCons_dcf) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtCons_dcf, ColumnNames.IntExtCons_dcf))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IntExtCons_dcf)
			Else
				Me.IntExtCons_dcf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IntExtEstrut_dcf As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExtEstrut_dcf) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtEstrut_dcf, ColumnNames.IntExtEstrut_dcf))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IntExtEstrut_dcf)
			Else
				Me.IntExtEstrut_dcf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' One WhereClause is made on first read and kept, so its cached parameters persist across
	''' reads until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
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
	''' One AggregateClause is made on first read and kept, so its cached parameters persist across
	''' reads until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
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
	''' Columns and placeholders come from one walk over the same parameter collection, so the n-th
	''' ? always lines up with the n-th column. ADO binds ? by position, which makes the order in
	''' CreateParameters the binding order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim campos As New Text.StringBuilder
		Dim params As New Text.StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters
			campos.Append("[")
			campos.Append(p.Name.Replace("@", ""))
			campos.Append("],")
			params.Append("?,")
		Next

		' With QuerySource left as the constructor sets it, the text is INSERT INTO
		' [DocumentoCampoFormato] ([NumEtc_dcf],…,[IntExtEstrut_dcf]) VALUES (?,?,?,?,?,?,?).
		' ToString(0, Length - 1) drops each list's trailing comma and needs at least one
		' parameter to get a non-negative length.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", MyBase.QuerySource, campos.ToString(0, campos.Length - 1), params.ToString(0, params.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Appends the same seven parameters as the insert and lets GetSQLUpdate build the text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters) ' montando a instrução SQL

		Return cmd
	End Function

	''' <summary>
	''' Binds only the six key parameters, leaving Formatacao_dcf out. The DELETE is prefixed with
	''' the declaration text built from them, and its WHERE comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim campos As New Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumEtc_dcf)
		cmd.Parameters.Append(Parameters.NumCons_dcf)
		cmd.Parameters.Append(Parameters.NumEcg_dcf)
		cmd.Parameters.Append(Parameters.Campo_dcf)
		cmd.Parameters.Append(Parameters.IntExtCons_dcf)
		cmd.Parameters.Append(Parameters.IntExtEstrut_dcf)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & MyBase.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Fixed order of all seven columns, shared by insert and update. Changing it changes the
	''' column and placeholder order of the insert.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumEtc_dcf)
		cmd.Parameters.Append(Parameters.NumCons_dcf)
		cmd.Parameters.Append(Parameters.NumEcg_dcf)
		cmd.Parameters.Append(Parameters.Campo_dcf)
		cmd.Parameters.Append(Parameters.Formatacao_dcf)
		cmd.Parameters.Append(Parameters.IntExtCons_dcf)
		cmd.Parameters.Append(Parameters.IntExtEstrut_dcf)
	End Sub

	''' <summary>
	''' Lists the six key columns with Formatacao_dcf excluded. The typed key arguments of
	''' LoadByPrimaryKey and Delete follow the same order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Campo_dcf, ColumnNames.IntExtCons_dcf, ColumnNames.IntExtEstrut_dcf, ColumnNames.NumCons_dcf, ColumnNames.NumEcg_dcf, ColumnNames.NumEtc_dcf}
	End Function

	''' <summary>
	''' Shadows hides the base member of this name, so through this type Item moves the cursor and
	''' returns nothing.
	''' </summary>
	Public Shadows Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An index at or past RowCount leaves the cursor on the last row. For RowCount 3 and
		' Index 5, it rewinds and moves twice. Zero and negative indexes both land on the
		' first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			' This branch is zero-based: Index 1 rewinds and moves once, leaving the second row
			' current.
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next i
		End If

	End Sub

	''' <summary>
	''' The Catch with a bare Throw rethrows with the original stack, so a failure in
	''' ValidaDadosNotNull reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objDocumentoCampoFormatoInfo As DocumentoCampoFormatoInfo)
		Try
			ValidaDadosNotNull(objDocumentoCampoFormatoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Campo_dcf As String, ByVal IntExtCons_dcf As Byte, ByVal IntExtEstrut_dcf As Byte, ByVal NumCons_dcf As Int32, ByVal NumEcg_dcf As Int32, ByVal NumEtc_dcf As Int32)

	End Sub

	''' <summary>
	''' Checks only the two String members, and only for Nothing. An empty string passes, and the
	''' numeric members cannot be Nothing. If both are missing, the list reads
	''' Campo_dcf,Formatacao_dcf, with its trailing comma, and goes to ExceptionValoresInvalidos
	''' with an empty first argument. A Nothing Info fails on the first check with a
	''' NullReferenceException, which is rethrown.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objDocumentoCampoFormatoInfo As DocumentoCampoFormatoInfo)
		Dim CamposnaoInformado As String = ""
		Try
			If objDocumentoCampoFormatoInfo.Campo_dcf Is Nothing Then
				CamposnaoInformado &= "Campo_dcf,"
			End If

			If objDocumentoCampoFormatoInfo.Formatacao_dcf Is Nothing Then
				CamposnaoInformado &= "Formatacao_dcf,"
			End If

			If CamposnaoInformado <> "" Then
				Throw New ExceptionValoresInvalidos("", CamposnaoInformado)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Acts as an upsert on the loaded rows. When rows exist, FindByPrimaryKey searches for the
	''' Info's key, and a new row is added only if the view ends at EOF. Otherwise the assignments
	''' below write to whichever row is current after the search, Formatacao_dcf included. With no
	''' rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDocumentoCampoFormatoInfo As DocumentoCampoFormatoInfo)
		Try

			ValidaDados(objDocumentoCampoFormatoInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objDocumentoCampoFormatoInfo)

				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Validation runs before any row is added, so an Info with a Nothing Campo_dcf or
			' Formatacao_dcf leaves the rows untouched.
			Me.NumEtc_dcf = objDocumentoCampoFormatoInfo.NumEtc_dcf
			Me.NumCons_dcf = objDocumentoCampoFormatoInfo.NumCons_dcf
			Me.NumEcg_dcf = objDocumentoCampoFormatoInfo.NumEcg_dcf
			Me.Campo_dcf = objDocumentoCampoFormatoInfo.Campo_dcf
			Me.Formatacao_dcf = objDocumentoCampoFormatoInfo.Formatacao_dcf
			Me.IntExtCons_dcf = objDocumentoCampoFormatoInfo.IntExtCons_dcf
			Me.IntExtEstrut_dcf = objDocumentoCampoFormatoInfo.IntExtEstrut_dcf

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates before handing the Info to the base Insert, so rejected data never reaches it.
	''' </summary>
	Public Sub Insert(ByVal objDocumentoCampoFormatoInfo As DocumentoCampoFormatoInfo)
		Try

			ValidaDados(objDocumentoCampoFormatoInfo)

			MyBase.Insert(objDocumentoCampoFormatoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before handing the Info to the base Alter, with the same Nothing checks as Insert.
	''' </summary>
	Public Sub Alter(ByVal objDocumentoCampoFormatoInfo As DocumentoCampoFormatoInfo)
		Try

			ValidaDados(objDocumentoCampoFormatoInfo)

			MyBase.Alter(objDocumentoCampoFormatoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Packs the six key values into a new Info and passes it on. Formatacao_dcf stays Nothing, and
	''' the Info overload does not run ValidaDados, so this passes.
	''' </summary>
	Public Sub Delete(ByVal Campo_dcf As String, ByVal IntExtCons_dcf As Byte, ByVal IntExtEstrut_dcf As Byte, ByVal NumCons_dcf As Int32, ByVal NumEcg_dcf As Int32, ByVal NumEtc_dcf As Int32)

		Try

			ValidaDELETE(Campo_dcf, IntExtCons_dcf, IntExtEstrut_dcf, NumCons_dcf, NumEcg_dcf, NumEtc_dcf)
			Dim objDocumentoCampoFormatoInfo = New DocumentoCampoFormatoInfo()

			objDocumentoCampoFormatoInfo.NumEtc_dcf = NumEtc_dcf
			objDocumentoCampoFormatoInfo.NumCons_dcf = NumCons_dcf
			objDocumentoCampoFormatoInfo.NumEcg_dcf = NumEcg_dcf
			objDocumentoCampoFormatoInfo.Campo_dcf = Campo_dcf
			objDocumentoCampoFormatoInfo.IntExtCons_dcf = IntExtCons_dcf
			objDocumentoCampoFormatoInfo.IntExtEstrut_dcf = IntExtEstrut_dcf

			Delete(objDocumentoCampoFormatoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' The base Delete runs first. If it throws, the local row stays in place because the removal
	''' below is never reached.
	''' </summary>
	Public Sub Delete(ByVal objDocumentoCampoFormatoInfo As DocumentoCampoFormatoInfo)
		Dim objDocumentoCampoFormato As DocumentoCampoFormato = New DocumentoCampoFormato()
		Try
			ValidaDELETE(objDocumentoCampoFormatoInfo.Campo_dcf, objDocumentoCampoFormatoInfo.IntExtCons_dcf, objDocumentoCampoFormatoInfo.IntExtEstrut_dcf, objDocumentoCampoFormatoInfo.NumCons_dcf, objDocumentoCampoFormatoInfo.NumEcg_dcf, objDocumentoCampoFormatoInfo.NumEtc_dcf)

			MyBase.Delete(objDocumentoCampoFormatoInfo)
			Dim informacao As DocumentoCampoFormatoInfo

			If Me.RowCount <> 0 Then 'só deleta se existe registro

				MyBase.ArmazenarPosicaoEFiltro() 'Está sendo feito para guardar a posição do record que está sendo tratado.
				informacao = New DocumentoCampoFormatoInfo()
				informacao.NumEtc_dcf = objDocumentoCampoFormatoInfo.NumEtc_dcf
				informacao.NumCons_dcf = objDocumentoCampoFormatoInfo.NumCons_dcf
				informacao.NumEcg_dcf = objDocumentoCampoFormatoInfo.NumEcg_dcf
				informacao.Campo_dcf = objDocumentoCampoFormatoInfo.Campo_dcf
				informacao.IntExtCons_dcf = objDocumentoCampoFormatoInfo.IntExtCons_dcf
				informacao.IntExtEstrut_dcf = objDocumentoCampoFormatoInfo.IntExtEstrut_dcf
				' The Info given to FindByPrimaryKey carries only the six key values copied from
				' the argument.
				MyBase.FindByPrimaryKey(informacao)

				' Only a found row is deleted from the view. With no match nothing changes, and
				' the saved position and filter are still restored.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If
				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As DocumentoCampoFormatoInfo
		Dim objDocumentoCampoFormatoInfo = New DocumentoCampoFormatoInfo()

		' The Info is filled unless the view is at BOF or EOF, which is the state with no
		' current row. In that case all its members keep their defaults.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objDocumentoCampoFormatoInfo.NumEtc_dcf = Me.NumEtc_dcf
			objDocumentoCampoFormatoInfo.NumCons_dcf = Me.NumCons_dcf
			objDocumentoCampoFormatoInfo.NumEcg_dcf = Me.NumEcg_dcf
			objDocumentoCampoFormatoInfo.Campo_dcf = Me.Campo_dcf
			objDocumentoCampoFormatoInfo.Formatacao_dcf = Me.Formatacao_dcf
			objDocumentoCampoFormatoInfo.IntExtCons_dcf = Me.IntExtCons_dcf
			objDocumentoCampoFormatoInfo.IntExtEstrut_dcf = Me.IntExtEstrut_dcf
		End If

		Return objDocumentoCampoFormatoInfo
	End Function


#Region "Clone"
	''' <summary>
	''' Plain holder of one Field slot per column for the fields instance. It does no work of its
	''' own.
	''' </summary>
	Private Class MyFields

		Public Property NumEtc_dcf() As UAUADODB.Field
			Get
				Return _NumEtc_dcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumEtc_dcf = value
			End Set
		End Property
		Private _NumEtc_dcf As UAUADODB.Field

		Public Property NumCons_dcf() As UAUADODB.Field
			Get
				Return _NumCons_dcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCons_dcf = value
			End Set
		End Property
		Private _NumCons_dcf As UAUADODB.Field

		Public Property NumEcg_dcf() As UAUADODB.Field
			Get
				Return _NumEcg_dcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumEcg_dcf = value
			End Set
		End Property
		Private _NumEcg_dcf As UAUADODB.Field

		Public Property Campo_dcf() As UAUADODB.Field
			Get
				Return _Campo_dcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Campo_dcf = value
			End Set
		End Property
		Private _Campo_dcf As UAUADODB.Field

		Public Property Formatacao_dcf() As UAUADODB.Field
			Get
				Return _Formatacao_dcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Formatacao_dcf = value
			End Set
		End Property
		Private _Formatacao_dcf As UAUADODB.Field

		Public Property IntExtCons_dcf() As UAUADODB.Field
			Get
				Return _IntExtCons_dcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_IntExtCons_dcf = value
			End Set
		End Property
		Private _IntExtCons_dcf As UAUADODB.Field

		Public Property IntExtEstrut_dcf() As UAUADODB.Field
			Get
				Return _IntExtEstrut_dcf
			End Get
			Set(ByVal value As UAUADODB.Field)
				_IntExtEstrut_dcf = value
			End Set
		End Property
		Private _IntExtEstrut_dcf As UAUADODB.Field
	End Class

#End Region

	Private pu As DocumentoCampoFormatoColumnNames
	''' <summary>
	''' pu holds the one DocumentoCampoFormatoColumnNames made on the first call, and every later
	''' call returns it.
	''' </summary>
	Public Function ColumnNamesCOM() As DocumentoCampoFormatoColumnNames
		If pu Is Nothing Then pu = New DocumentoCampoFormatoColumnNames()

		Return pu
	End Function

#Region "COM ColumnNames"

	''' <summary>
	''' ComClass exposes these read-only properties to COM, where the constants of the
	''' ComVisible(False) ColumnNames class cannot be reached. Each property returns the matching
	''' constant.
	''' </summary>
	<ComClass()>
	Public Class DocumentoCampoFormatoColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property NumEtc_dcf As String
			Get
				Return ColumnNames.NumEtc_dcf
			End Get
		End Property

		Public ReadOnly Property NumCons_dcf As String
			Get
				Return ColumnNames.NumCons_dcf
			End Get
		End Property

		Public ReadOnly Property NumEcg_dcf As String
			Get
				Return ColumnNames.NumEcg_dcf
			End Get
		End Property

		Public ReadOnly Property Campo_dcf As String
			Get
				Return ColumnNames.Campo_dcf
			End Get
		End Property

		Public ReadOnly Property Formatacao_dcf As String
			Get
				Return ColumnNames.Formatacao_dcf
			End Get
		End Property

		Public ReadOnly Property IntExtCons_dcf As String
			Get
				Return ColumnNames.IntExtCons_dcf
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_dcf As String
			Get
				Return ColumnNames.IntExtEstrut_dcf
			End Get
		End Property

	End Class

#End Region

End Class
