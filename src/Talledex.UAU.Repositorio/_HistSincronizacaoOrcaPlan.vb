' Maps the HistSincronizacaoOrcaPlan table onto an ADODB-based SqlClientEntity. Typed properties
' read and write the current row through base-class Get/Set helpers. The nested WhereClause,
' AggregateClause and JoinClause objects register filter, aggregate and join terms on the entity's
' shared Query. The overridden command builders give the base class INSERT, UPDATE and DELETE
' text. Num_hsop is both the only primary-key column and the identity column, so inserts leave it
' out of the column list and read it back through an output parameter. The Info-based methods
' validate a HistSincronizacaoOrcaPlanInfo before passing it to the base Insert, Alter or Delete,
' and GetInfoData copies the current row back into a new Info.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Encapsulates the 'HistSincronizacaoOrcaPlan' table
''' </summary>
Public MustInherit Class _HistSincronizacaoOrcaPlan
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource is set here because every SQL string and every where-parameter registration
	''' below reads it as the table name, so it must be in place before any of them run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "HistSincronizacaoOrcaPlan"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Caches one WhereParameter per column. The first read of a column property creates an Equal
	''' term through TearOff and registers it on the entity Query. Later reads return that same
	''' object, so the term is added only once until WhereClauseReset.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause on first use. Unlike the cached properties further down,
		''' its column properties register a new parameter on every read.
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
		''' Each property builds a fresh equality WhereParameter from the column name and its typed
		''' ADODB Parameter, then adds it to the Query. Reading the same property twice therefore
		''' adds two terms for one column, which is how a caller attaches more than one condition to
		''' a column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_hsop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_hsop, Parameters.Num_hsop, WhereParameter.Operand.Equal)
					' The term is registered together with this entity's QuerySource, which ties
					' it to this table's name in the Query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_hsop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_hsop, Parameters.Empresa_hsop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_hsop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_hsop, Parameters.Obra_hsop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_hsop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOrca_hsop, Parameters.NumOrca_hsop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_hsop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_hsop, Parameters.UsrAlt_hsop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_hsop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_hsop, Parameters.DataAlt_hsop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning clause. It reaches the clause's private _entity, which
			''' the nesting of the two classes allows.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' On first read the property stores what TearOff returns. Later reads return that same
		''' registered term, so whatever the caller sets on it applies to one condition and never
		''' adds a duplicate.
		''' </summary>
		Public ReadOnly Property Num_hsop() As WhereParameter
			Get
				If _Num_hsop_W Is Nothing Then
					_Num_hsop_W = TearOff.Num_hsop
				End If
				Return _Num_hsop_W
			End Get
		End Property

		Public ReadOnly Property Empresa_hsop() As WhereParameter
			Get
				If _Empresa_hsop_W Is Nothing Then
					_Empresa_hsop_W = TearOff.Empresa_hsop
				End If
				Return _Empresa_hsop_W
			End Get
		End Property

		Public ReadOnly Property Obra_hsop() As WhereParameter
			Get
				If _Obra_hsop_W Is Nothing Then
					_Obra_hsop_W = TearOff.Obra_hsop
				End If
				Return _Obra_hsop_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_hsop() As WhereParameter
			Get
				If _NumOrca_hsop_W Is Nothing Then
					_NumOrca_hsop_W = TearOff.NumOrca_hsop
				End If
				Return _NumOrca_hsop_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_hsop() As WhereParameter
			Get
				If _UsrAlt_hsop_W Is Nothing Then
					_UsrAlt_hsop_W = TearOff.UsrAlt_hsop
				End If
				Return _UsrAlt_hsop_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_hsop() As WhereParameter
			Get
				If _DataAlt_hsop_W Is Nothing Then
					_DataAlt_hsop_W = TearOff.DataAlt_hsop
				End If
				Return _DataAlt_hsop_W
			End Get
		End Property

		Private _Num_hsop_W As WhereParameter = Nothing
		Private _Empresa_hsop_W As WhereParameter = Nothing
		Private _Obra_hsop_W As WhereParameter = Nothing
		Private _NumOrca_hsop_W As WhereParameter = Nothing
		Private _UsrAlt_hsop_W As WhereParameter = Nothing
		Private _DataAlt_hsop_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the cached fields would leave the old terms in the
		''' Query. Flushing only the Query would let the cached getters hand back parameters that
		''' are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_hsop_W = Nothing
			_Empresa_hsop_W = Nothing
			_Obra_hsop_W = Nothing
			_NumOrca_hsop_W = Nothing
			_UsrAlt_hsop_W = Nothing
			_DataAlt_hsop_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Shared with TearOffWhereParameter, which adds its terms to this entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate terms. The cached properties register each column's
	''' AggregateParameter once, and the tear-off adds a new one per read. Unlike where terms, these
	''' are added without a table name.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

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
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_hsop() As AggregateParameter
				Get
					' Pairs the column name with its typed parameter, as the where tear-off does,
					' but with no operand.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_hsop, Parameters.Num_hsop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_hsop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_hsop, Parameters.Empresa_hsop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_hsop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_hsop, Parameters.Obra_hsop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_hsop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOrca_hsop, Parameters.NumOrca_hsop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_hsop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_hsop, Parameters.UsrAlt_hsop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_hsop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_hsop, Parameters.DataAlt_hsop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property Num_hsop() As AggregateParameter
			Get
				If _Num_hsop_W Is Nothing Then
					_Num_hsop_W = TearOff.Num_hsop
				End If
				Return _Num_hsop_W
			End Get
		End Property

		Public ReadOnly Property Empresa_hsop() As AggregateParameter
			Get
				If _Empresa_hsop_W Is Nothing Then
					_Empresa_hsop_W = TearOff.Empresa_hsop
				End If
				Return _Empresa_hsop_W
			End Get
		End Property

		Public ReadOnly Property Obra_hsop() As AggregateParameter
			Get
				If _Obra_hsop_W Is Nothing Then
					_Obra_hsop_W = TearOff.Obra_hsop
				End If
				Return _Obra_hsop_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_hsop() As AggregateParameter
			Get
				If _NumOrca_hsop_W Is Nothing Then
					_NumOrca_hsop_W = TearOff.NumOrca_hsop
				End If
				Return _NumOrca_hsop_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_hsop() As AggregateParameter
			Get
				If _UsrAlt_hsop_W Is Nothing Then
					_UsrAlt_hsop_W = TearOff.UsrAlt_hsop
				End If
				Return _UsrAlt_hsop_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_hsop() As AggregateParameter
			Get
				If _DataAlt_hsop_W Is Nothing Then
					_DataAlt_hsop_W = TearOff.DataAlt_hsop
				End If
				Return _DataAlt_hsop_W
			End Get
		End Property

		Private _Num_hsop_W As AggregateParameter = Nothing
		Private _Empresa_hsop_W As AggregateParameter = Nothing
		Private _Obra_hsop_W As AggregateParameter = Nothing
		Private _NumOrca_hsop_W As AggregateParameter = Nothing
		Private _UsrAlt_hsop_W As AggregateParameter = Nothing
		Private _DataAlt_hsop_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the Query's aggregate list together, for the same reason
		''' WhereClauseReset does both.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_hsop_W = Nothing
			_Empresa_hsop_W = Nothing
			_Obra_hsop_W = Nothing
			_NumOrca_hsop_W = Nothing
			_UsrAlt_hsop_W = Nothing
			_DataAlt_hsop_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class


#End Region

#Region "Parameters"
	''' <summary>
	''' Each read calls CriaADODBAParameter again, so this class stores no Parameter object. Sizes
	''' are given for the two VarChar columns (5 and 8); the fixed-size types pass 0.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_hsop As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_hsop", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_hsop As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_hsop", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_hsop As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_hsop", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumOrca_hsop As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_hsop", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_hsop As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_hsop", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_hsop As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_hsop", SqlDbType.DateTime, 0)
			End Get
		End Property


	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Exposes the ColumnNames constants as instance properties on a COM class, since COM clients
	''' do not see Shared members or constants.
	''' </summary>
	<ComClass()> _
	Public Class HistSincronizacaoOrcaPlanColumnNames

		Public ReadOnly Property Num_hsop() As String
			Get
				Return ColumnNames.Num_hsop
			End Get
		End Property

		Public ReadOnly Property Empresa_hsop() As String
			Get
				Return ColumnNames.Empresa_hsop
			End Get
		End Property

		Public ReadOnly Property Obra_hsop() As String
			Get
				Return ColumnNames.Obra_hsop
			End Get
		End Property

		Public ReadOnly Property NumOrca_hsop() As String
			Get
				Return ColumnNames.NumOrca_hsop
			End Get
		End Property

		Public ReadOnly Property UsrAlt_hsop() As String
			Get
				Return ColumnNames.UsrAlt_hsop
			End Get
		End Property

		Public ReadOnly Property DataAlt_hsop() As String
			Get
				Return ColumnNames.DataAlt_hsop
			End Get
		End Property


	End Class

	''' <summary>
	''' These strings serve as SQL column names, as keys for GetField and IsColumnNull, and as
	''' join-condition keys. Renaming one changes all of those uses at once.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Num_hsop As String = "Num_hsop"
		Public Const Empresa_hsop As String = "Empresa_hsop"
		Public Const Obra_hsop As String = "Obra_hsop"
		Public Const NumOrca_hsop As String = "NumOrca_hsop"
		Public Const UsrAlt_hsop As String = "UsrAlt_hsop"
		Public Const DataAlt_hsop As String = "DataAlt_hsop"

	End Class
#End Region

#Region "Properties"
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' The query has no placeholders, so no values are placed in parms before the unfiltered SELECT
	''' of every row.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms)

	End Function

	Public Overridable Function LoadByPrimaryKey(Num_hsop As Int32) As Boolean

		Dim parms As ListDictionary = New ListDictionary
		Dim where As String = ""

		parms.Add(Parameters.Num_hsop, Num_hsop)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

		where = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + where, parms)

	End Function

	''' <summary>
	''' Holds the COM column-name object after ColumnNamesCOM first creates it, so every call
	''' returns the same instance.
	''' </summary>
	Private wa As HistSincronizacaoOrcaPlanColumnNames

	Public Function ColumnNamesCOM() As HistSincronizacaoOrcaPlanColumnNames
		If wa Is Nothing Then
			wa = New HistSincronizacaoOrcaPlanColumnNames
		End If
		Return wa
	End Function

	''' <summary>
	''' Each typed property passes its MyFields slot together with the column name to GetField. The
	''' result is what the base Get/Set helper reads or writes on the current row. Empresa_hsop uses
	''' the Short helpers to match its SmallInt parameter.
	''' </summary>
	Public Overridable Property Num_hsop As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_hsop, ColumnNames.Num_hsop))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_hsop, ColumnNames.Num_hsop), Value)
		End Set
	End Property

	Public Overridable Property Empresa_hsop As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_hsop, ColumnNames.Empresa_hsop))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_hsop, ColumnNames.Empresa_hsop), Value)
		End Set
	End Property

	Public Overridable Property Obra_hsop As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_hsop, ColumnNames.Obra_hsop))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_hsop, ColumnNames.Obra_hsop), Value)
		End Set
	End Property

	Public Overridable Property NumOrca_hsop As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumOrca_hsop, ColumnNames.NumOrca_hsop))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumOrca_hsop, ColumnNames.NumOrca_hsop), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_hsop As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_hsop, ColumnNames.UsrAlt_hsop))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_hsop, ColumnNames.UsrAlt_hsop), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_hsop As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_hsop, ColumnNames.DataAlt_hsop))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_hsop, ColumnNames.DataAlt_hsop), Value)
		End Set
	End Property


	''' <summary>
	''' These string views return String.Empty for a null column instead of converting it. In the
	''' setter, VB string equality treats Nothing as equal to String.Empty, so assigning either one
	''' marks the column null. For example, "15" is parsed by SetIntegerAsString and stored as 15
	''' through Num_hsop.
	''' </summary>
	Public Overridable Property s_Num_hsop As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_hsop) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_hsop, ColumnNames.Num_hsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_hsop)
			Else
				Me.Num_hsop = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null rule as s_Num_hsop, converting through the Short helpers. Text outside the
	''' SmallInt range is handled by SetShortAsString, not here.
	''' </summary>
	Public Overridable Property s_Empresa_hsop As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_hsop) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_hsop, ColumnNames.Empresa_hsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_hsop)
			Else
				Me.Empresa_hsop = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_hsop As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_hsop) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_hsop, ColumnNames.Obra_hsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_hsop)
			Else
				Me.Obra_hsop = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumOrca_hsop As String
		Get
			If Me.IsColumnNull(ColumnNames.NumOrca_hsop) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOrca_hsop, ColumnNames.NumOrca_hsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumOrca_hsop)
			Else
				Me.NumOrca_hsop = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_hsop As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_hsop) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_hsop, ColumnNames.UsrAlt_hsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_hsop)
			Else
				Me.UsrAlt_hsop = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text other than String.Empty or Nothing is parsed by SetDateTimeAsString and then stored
	''' through the typed DataAlt_hsop setter.
	''' </summary>
	Public Overridable Property s_DataAlt_hsop As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_hsop) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_hsop, ColumnNames.DataAlt_hsop))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_hsop)
			Else
				Me.DataAlt_hsop = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Holds one Field per column. Each typed property hands its slot to GetField, and the single
	''' instance in fields belongs to this entity.
	''' </summary>
	Private Class MyFields
		Public Property Num_hsop As Field
		Public Property Empresa_hsop As Field
		Public Property Obra_hsop As Field
		Public Property NumOrca_hsop As Field
		Public Property UsrAlt_hsop As Field
		Public Property DataAlt_hsop As Field

	End Class
	Private fields As MyFields = New MyFields

	''' <summary>
	''' Creates one WhereClause bound to this entity on first access, so every caller adds terms to
	''' the same Query. Aggregate below works the same way.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' CreateParameters appends all six parameters with Num_hsop last. The loop emits a bracketed
	''' column and a "?" for every parameter except Num_hsop, and ToString(0, Length - 1) drops the
	''' trailing comma. The result is INSERT INTO [HistSincronizacaoOrcaPlan]
	''' ([Empresa_hsop],...,[DataAlt_hsop]) VALUES (?,?,?,?,?) followed by SELECT ? =
	''' SCOPE_IDENTITY(). ADODB binds "?" by position, so Num_hsop must stay last to fill the final
	''' placeholder.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command

		Dim csFields As New StringBuilder
		Dim csValues As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			If param.Name <> Parameters.Num_hsop.Name Then
				csFields.Append("[")
				csFields.Append(param.Name.Replace("@", ""))
				csFields.Append("],")

				csValues.Append("?,")

			End If
		Next

		Dim SP_Name As New Parameter

		' With output direction, the identity value that SCOPE_IDENTITY assigns to the last
		' placeholder comes back through the Num_hsop parameter.
		cmd.Parameters(Parameters.Num_hsop.Name).Direction = ParameterDirectionEnum.adParamOutput

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			New Object() {Me.QuerySource, csFields.ToString(0, csFields.Length - 1), csValues.ToString(0, csValues.Length - 1), "?"})

		Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter set and order as the insert. The statement text comes from the base
	''' GetSQLUpdate, built from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended. CriaDeclaracaoParametros turns the command's parameters
	''' into a declaration prefix, and the DELETE with the primary-key predicate is appended after
	''' it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim pkWhere As StringBuilder = New StringBuilder

		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Num_hsop)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
			.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

		End With
		Return cmd

	End Function

	''' <summary>
	''' The order matters for GetInsertCommand. The five data columns fill the VALUES placeholders
	''' in this order, and Num_hsop, appended last, fills the SCOPE_IDENTITY placeholder.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_hsop)
		cmd.Parameters.Append(Parameters.Obra_hsop)
		cmd.Parameters.Append(Parameters.NumOrca_hsop)
		cmd.Parameters.Append(Parameters.UsrAlt_hsop)
		cmd.Parameters.Append(Parameters.DataAlt_hsop)
		cmd.Parameters.Append(Parameters.Num_hsop)

	End Sub

	''' <summary>
	''' A single-column key. GetIdentityField below names the same column, which is why inserts
	''' leave it out.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {ColumnNames.Num_hsop}

	End Function

	Protected Overrides Function GetIdentityField() As String

		Return ColumnNames.Num_hsop

	End Function


	''' <summary>
	''' Moves to the zero-based row Index by rewinding and calling MoveNext Index times. For
	''' example, Index 2 ends on the third row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An out-of-range index is clamped. With RowCount 3 and Index 5, the cursor rewinds
		' and moves twice from the first row, ending on the last row. Index 0 or below leaves
		' it on the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()

			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Exit Sub
		End If

		If Index <= 0 Then
			Me.Rewind()

			Exit Sub
		End If

		Me.Rewind()

		For i = 0 To Index - 1
			Me.MoveNext()
		Next
	End Sub

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Nested Classes"

	''' <summary>
	''' Wraps a JoinParameter. Each column property returns an Equal JoinCondition for that column,
	''' either one already stored in JoinConditions under the column name or a new one tagged with
	''' this table's name, and caches it in a field.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
#Region "JoinClause TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' Unlike the where tear-offs, this looks up the column name in JoinConditions first,
			''' so repeated reads return the stored condition instead of adding another.
			''' </summary>
			Public ReadOnly Property Num_hsop() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_hsop) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_hsop)
					Else
						where = New JoinCondition(ColumnNames.Num_hsop, Parameters.Num_hsop, "", WhereParameter.Operand.Equal, False, Nothing, "HistSincronizacaoOrcaPlan")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_hsop() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_hsop) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_hsop)
					Else
						where = New JoinCondition(ColumnNames.Empresa_hsop, Parameters.Empresa_hsop, "", WhereParameter.Operand.Equal, False, Nothing, "HistSincronizacaoOrcaPlan")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_hsop() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_hsop) Then
						where = Me._clause.JoinConditions(ColumnNames.Obra_hsop)
					Else
						where = New JoinCondition(ColumnNames.Obra_hsop, Parameters.Obra_hsop, "", WhereParameter.Operand.Equal, False, Nothing, "HistSincronizacaoOrcaPlan")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_hsop() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumOrca_hsop) Then
						where = Me._clause.JoinConditions(ColumnNames.NumOrca_hsop)
					Else
						where = New JoinCondition(ColumnNames.NumOrca_hsop, Parameters.NumOrca_hsop, "", WhereParameter.Operand.Equal, False, Nothing, "HistSincronizacaoOrcaPlan")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_hsop() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_hsop) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrAlt_hsop)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_hsop, Parameters.UsrAlt_hsop, "", WhereParameter.Operand.Equal, False, Nothing, "HistSincronizacaoOrcaPlan")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_hsop() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_hsop) Then
						where = Me._clause.JoinConditions(ColumnNames.DataAlt_hsop)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_hsop, Parameters.DataAlt_hsop, "", WhereParameter.Operand.Equal, False, Nothing, "HistSincronizacaoOrcaPlan")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' The tear-off receives the JoinParameter, not this wrapper, so the conditions it adds
		''' live in the JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ColumnName As String)

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Empties the JoinParameter's conditions and the cached fields together. Otherwise a
		''' cached getter would return a condition no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()

			_joinparameter.JoinConditions.Clear()
			_Num_hsop_J = Nothing
			_Empresa_hsop_J = Nothing
			_Obra_hsop_J = Nothing
			_NumOrca_hsop_J = Nothing
			_UsrAlt_hsop_J = Nothing
			_DataAlt_hsop_J = Nothing

		End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim FromColumn As String
			Dim jc As JoinCondition

			If FromJoinClause Is Nothing Then
				FromColumn = ColumnParameter.Name.Replace("@", "")
			Else
				FromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(FromColumn) Then
				jc = _joinparameter.JoinConditions(FromColumn)
			Else
				jc = New JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If
			Return jc
		End Function

		Public ReadOnly Property Num_hsop() As JoinCondition
			Get
				If _Num_hsop_J Is Nothing Then
					_Num_hsop_J = TearOff.Num_hsop
				End If
				Return _Num_hsop_J
			End Get
		End Property

		Public ReadOnly Property Empresa_hsop() As JoinCondition
			Get
				If _Empresa_hsop_J Is Nothing Then
					_Empresa_hsop_J = TearOff.Empresa_hsop
				End If
				Return _Empresa_hsop_J
			End Get
		End Property

		Public ReadOnly Property Obra_hsop() As JoinCondition
			Get
				If _Obra_hsop_J Is Nothing Then
					_Obra_hsop_J = TearOff.Obra_hsop
				End If
				Return _Obra_hsop_J
			End Get
		End Property

		Public ReadOnly Property NumOrca_hsop() As JoinCondition
			Get
				If _NumOrca_hsop_J Is Nothing Then
					_NumOrca_hsop_J = TearOff.NumOrca_hsop
				End If
				Return _NumOrca_hsop_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_hsop() As JoinCondition
			Get
				If _UsrAlt_hsop_J Is Nothing Then
					_UsrAlt_hsop_J = TearOff.UsrAlt_hsop
				End If
				Return _UsrAlt_hsop_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_hsop() As JoinCondition
			Get
				If _DataAlt_hsop_J Is Nothing Then
					_DataAlt_hsop_J = TearOff.DataAlt_hsop
				End If
				Return _DataAlt_hsop_J
			End Get
		End Property

		Private _Num_hsop_J As JoinCondition = Nothing
		Private _Empresa_hsop_J As JoinCondition = Nothing
		Private _Obra_hsop_J As JoinCondition = Nothing
		Private _NumOrca_hsop_J As JoinCondition = Nothing
		Private _UsrAlt_hsop_J As JoinCondition = Nothing
		Private _DataAlt_hsop_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	End Class

#End Region

#Region "JoinsProxy"

	''' <summary>
	''' The indexer builds a new JoinClause around the stored JoinParameter on every lookup and
	''' returns Nothing for an unknown alias. Cached join properties are not shared between lookups,
	''' but the conditions persist because they live in the JoinParameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Created on first access and passed to Query.SetJoins at that point, so the Query and this
	''' property refer to the same list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
#End Region

#Region "--= Validação =--"
	''' <summary>
	''' Only required-field checks run here. The bare Throw rethrows with the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objHistSincronizacaoOrcaPlanInfo As HistSincronizacaoOrcaPlanInfo)
		Try
			ValidaDadosNotNull(objHistSincronizacaoOrcaPlanInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_hsop As Int32)
	End Sub

	''' <summary>
	''' Collects the name of each failing field into one comma-terminated list and raises a single
	''' ExceptionValoresInvalidos naming all of them. For example, with both strings Nothing the
	''' list is "Obra_hsop,UsrAlt_hsop,". The three checks cover Obra_hsop, UsrAlt_hsop and
	''' DataAlt_hsop.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objHistSincronizacaoOrcaPlanInfo As HistSincronizacaoOrcaPlanInfo)

		Dim strCampos As String = ""

		Try
			If objHistSincronizacaoOrcaPlanInfo.Obra_hsop Is Nothing Then
				strCampos = strCampos & "Obra_hsop,"
			End If

			If objHistSincronizacaoOrcaPlanInfo.UsrAlt_hsop Is Nothing Then
				strCampos = strCampos & "UsrAlt_hsop,"
			End If

			If objHistSincronizacaoOrcaPlanInfo.DataAlt_hsop = "#12:00:00 AM#" Then
				strCampos = strCampos & "DataAlt_hsop,"
			End If


			If strCampos <> "" Then
				Throw (New ExceptionValoresInvalidos("", strCampos))
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "--= Alter =--"

	''' <summary>
	''' Once rows are loaded, it first looks for an existing row with the Info's key. A new row is
	''' added only when none is found. Otherwise the found row becomes current and its fields are
	''' overwritten below.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objHistSincronizacaoOrcaPlanInfo As HistSincronizacaoOrcaPlanInfo)

		'Validação da regra de negócio
		Try
			ValidaDados(objHistSincronizacaoOrcaPlanInfo)

			'Verifica se já foi carregado o recordset
			If Me.RowCount <> 0 Then

				'Verifica se já foi adicionado um objeto com esta chave primária;
				'Se já tiver sido adicionado não adiciona novamente
				Me.FindByPrimaryKey(objHistSincronizacaoOrcaPlanInfo)

				' EOF after FindByPrimaryKey means no loaded row matched the key.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else
				'Se não tiver carregado o recordset, adiciona um novo registro
				MyBase.AddNew()
			End If

			'Rotina de preenchimento da entidade de negócio para a entidade de dados
			Empresa_hsop = objHistSincronizacaoOrcaPlanInfo.Empresa_hsop
			' Num_hsop is never copied because it is the identity column, and the insert command
			' leaves it out.
			Obra_hsop = objHistSincronizacaoOrcaPlanInfo.Obra_hsop
			NumOrca_hsop = objHistSincronizacaoOrcaPlanInfo.NumOrca_hsop
			UsrAlt_hsop = objHistSincronizacaoOrcaPlanInfo.UsrAlt_hsop
			DataAlt_hsop = objHistSincronizacaoOrcaPlanInfo.DataAlt_hsop

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates, inserts through the base class, and returns whatever Num_hsop the Info holds
	''' after MyBase.Insert returns.
	''' </summary>
	Public Function Insert(ByVal objHistSincronizacaoOrcaPlanInfo As HistSincronizacaoOrcaPlanInfo) As Integer

		' Validação da regra de negócio 
		Try
			ValidaDados(objHistSincronizacaoOrcaPlanInfo)

			' Insert com entidade de dados 
			MyBase.Insert(objHistSincronizacaoOrcaPlanInfo)
			Return objHistSincronizacaoOrcaPlanInfo.Num_hsop
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' The same validation as Insert runs before the base update. A failure throws before any
	''' write.
	''' </summary>
	Public Sub Alter(ByVal objHistSincronizacaoOrcaPlanInfo As HistSincronizacaoOrcaPlanInfo)

		' Validação da regra de negócio 
		Try
			ValidaDados(objHistSincronizacaoOrcaPlanInfo)
			' Edita com entidade de dados 
			MyBase.Alter(objHistSincronizacaoOrcaPlanInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Builds an Info carrying only the key and passes it to the Info overload. ValidaDELETE
	''' therefore runs once here and again there.
	''' </summary>
	Public Sub Delete(ByVal Num_hsop As Int32)

		Try
			' Validação da regra de negócio 
			ValidaDELETE(Num_hsop)

			Dim objHistSincronizacaoOrcaPlanInfo = New HistSincronizacaoOrcaPlanInfo()

			objHistSincronizacaoOrcaPlanInfo.Num_hsop = Num_hsop

			' Exclui com entidade de dados 
			Delete(objHistSincronizacaoOrcaPlanInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' After the database delete, the row is also removed from the loaded recordset. The current
	''' position and filter are saved, the row is found by a key-only Info, deleted and accepted,
	''' and then the position and filter are restored. When no rows are loaded, or the key is not
	''' among them, the recordset is left unchanged.
	''' </summary>
	Public Sub Delete(ByVal objHistSincronizacaoOrcaPlanInfo As HistSincronizacaoOrcaPlanInfo)
		Dim objHistSincronizacaoOrcaPlan As New HistSincronizacaoOrcaPlan()
		Try
			ValidaDELETE(objHistSincronizacaoOrcaPlanInfo.Num_hsop)

			MyBase.Delete(objHistSincronizacaoOrcaPlanInfo)

			If Me.RowCount <> 0 Then
				' Restored at the end of this branch, so each save is paired with exactly one
				' restore.
				Me.ArmazenarPosicaoEFiltro()
				Dim ObjHistSincronizacaoOrcaPlanAux As New HistSincronizacaoOrcaPlanInfo()
				ObjHistSincronizacaoOrcaPlanAux.Num_hsop = objHistSincronizacaoOrcaPlanInfo.Num_hsop
				Me.FindByPrimaryKey(ObjHistSincronizacaoOrcaPlanAux)
				If Not Me.DefaultView.EOF Then
					'Exclui o registro que que foi encontrado
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)

					'Notifica o recordste de que o registro foi excluído 
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				'Restaura para o filtro setado antes do delete    
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

	''' <summary>
	''' The reverse of the fill in AddNew, except that Num_hsop is included as well.
	''' </summary>
	Public Function GetInfoData() As HistSincronizacaoOrcaPlanInfo
		Dim objResultadoID As New HistSincronizacaoOrcaPlanInfo()

		' The fields are filled only when the view is at neither BOF nor EOF. With no
		' current row, the returned object keeps its default values.
		If (Not Me.DefaultView.EOF _
				AndAlso (Not Me.DefaultView.BOF())) Then

			objResultadoID.Num_hsop = Me.Num_hsop
			objResultadoID.Empresa_hsop = Me.Empresa_hsop
			objResultadoID.Obra_hsop = Me.Obra_hsop
			objResultadoID.NumOrca_hsop = Me.NumOrca_hsop
			objResultadoID.UsrAlt_hsop = Me.UsrAlt_hsop
			objResultadoID.DataAlt_hsop = Me.DataAlt_hsop

		End If

		Return objResultadoID

	End Function

End Class
