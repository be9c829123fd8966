' Maps the RevisaoProgramada table onto an entity backed by an ADO recordset, and the whole class
' is compiled only when the C8 symbol is not defined. Rows are loaded through LoadAll or
' LoadByPrimaryKey and read or written column by column through typed and string properties that
' resolve each field by its column name. Rows are persisted through the insert, update and delete
' commands that the base class requests through the overrides here. The Where, Aggregate and Joins
' properties hand out lazily created builders that register parameters on the entity's Query
' object, so any condition created through them stays part of that Query until the matching reset,
' flush or clear runs. The Info-based methods validate a RevisaoProgramadaInfo, then either copy
' it into the current row or pass it to the base class, and GetInfoData copies the current row
' back into a new Info.
#If Not C8 Then

Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so only a derived type can be instantiated; Delete(Info) itself creates a
''' RevisaoProgramada. The nested WhereClause, AggregateClause and JoinClause builders all act on
''' the Query object of the entity they are given, so any state they add is shared with every later
''' load that uses that Query.
''' </summary>
Public MustInherit Class _RevisaoProgramada
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Every SQL string built in this class and every where registration reads QuerySource, so it
	''' is set here before any load or command can run. It holds the bare table name:
	''' LoadByPrimaryKey, the insert and the delete add brackets around it, but LoadAll uses it as
	''' is.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "RevisaoProgramada"
	End Sub

	''' <summary>
	''' Only delegates to the base. The AddNew overload that takes an Info calls MyBase.AddNew
	''' directly rather than Me.AddNew, so anything added to this override would not run on that
	''' path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Nothing is passed as the parameter list because the statement has no placeholders; the
	''' result is whatever LoadFromSql reports for the load.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Registers the three key values under their @-prefixed parameter names.
	''' CriaDeclaracaoParametros turns that list into a declaration prefix, and GetWherePrimaryKey
	''' supplies the predicate that refers to those parameters; the Boolean comes straight from
	''' LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodRevPat_RevProg As Integer, ByVal NumPat_RevProg As Integer, ByVal Num_RevProg As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim sWhere As String = ""

		parametros.Add(Parameters.NumPat_RevProg, NumPat_RevProg)
		parametros.Add(Parameters.CodRevPat_RevProg, CodRevPat_RevProg)
		parametros.Add(Parameters.Num_RevProg, Num_RevProg)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' sWhere is still empty when this line runs, so the text only ends with WHERE here; the
		' predicate is appended in the LoadFromSql call, after GetWherePrimaryKey has filled
		' sWhere.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		sWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The Static local belongs to the method of this instance, so each entity creates its own
	''' RevisaoProgramadaColumnNames on the first call and returns that same object afterwards. It
	''' exposes the same names as the ColumnNames constants, but as instance properties of a
	''' ComClass, while ColumnNames itself is marked ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As RevisaoProgramadaColumnNames
		Static objColumnNames As RevisaoProgramadaColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New RevisaoProgramadaColumnNames()
		End If
		Return objColumnNames
	End Function

		#Region "Where Clause"
		''' <summary>
		''' Builds equality filters on this table for the entity given to the constructor. Each
		''' column property returns one WhereParameter for each clause, created on first read
		''' through TearOff and already registered on the entity's Query at that point;
		''' WhereClauseReset forgets those cached parameters and flushes the Query's where list.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class WhereClause

        #Region "TearOff's"
		''' <summary>
		''' Unlike the outer properties, every read of a property here builds and registers a new
		''' WhereParameter. Reading NumPat_RevProg twice through TearOff therefore adds two
		''' conditions on that column, while the outer WhereClause property keeps returning the
		''' first one.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' The operand is fixed to Igual when the parameter is created. The ColumnNames
			''' constant names the column, and the Parameters entry supplies the @-prefixed name and
			''' data type. Registration happens inside the getter, so merely reading this property
			''' changes the query.
			''' </summary>
			Public ReadOnly Property NumPat_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_RevProg, Parameters.NumPat_RevProg, WhereParameter.Operand.Igual)
				' Passes the table name from QuerySource along with the new parameter, reaching
				' the entity through the clause's private _entity field, which a nested class is
				' allowed to read.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			Public ReadOnly Property CodRevPat_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodRevPat_RevProg, Parameters.CodRevPat_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			Public ReadOnly Property Num_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_RevProg, Parameters.Num_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			''' <summary>
			''' Same pattern as the key columns; the parameter behind it is declared TinyInt in
			''' Parameters, matching the Byte property of the entity.
			''' </summary>
			Public ReadOnly Property Programacao_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Programacao_RevProg, Parameters.Programacao_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			Public ReadOnly Property Prioridade_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Prioridade_RevProg, Parameters.Prioridade_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			''' <summary>
			''' The parameter behind this date column is declared DateTime; like every tear-off
			''' property it registers a fresh condition on each read.
			''' </summary>
			Public ReadOnly Property DataPrevista_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrevista_RevProg, Parameters.DataPrevista_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			Public ReadOnly Property DataInicio_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_RevProg, Parameters.DataInicio_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			Public ReadOnly Property DataTermino_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_RevProg, Parameters.DataTermino_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			''' <summary>
			''' The parameter here is created with an ADO DataTypeEnum rather than an SqlDbType, as
			''' the Parameters class shows for all three Double columns.
			''' </summary>
			Public ReadOnly Property HodometroParada_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.HodometroParada_RevProg, Parameters.HodometroParada_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			Public ReadOnly Property HodometroRetorno_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.HodometroRetorno_RevProg, Parameters.HodometroRetorno_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			Public ReadOnly Property ValorPrevisto_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPrevisto_RevProg, Parameters.ValorPrevisto_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			Public ReadOnly Property Status_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_RevProg, Parameters.Status_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			Public ReadOnly Property DataAlt_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_RevProg, Parameters.DataAlt_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property

			''' <summary>
			''' Builds on the VarChar parameter of size 8 declared in Parameters.
			''' </summary>
			Public ReadOnly Property UsrAlt_RevProg() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_RevProg, Parameters.UsrAlt_RevProg, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
			End Property


			''' <summary>
			''' Back-reference to the owning WhereClause; the getters reach the entity and its Query
			''' through it.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first tear-off parameter, so repeated reads of Where.NumPat_RevProg set
		''' values on one registered condition instead of adding a new condition on each read. The
		''' cache stays until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property NumPat_RevProg() As WhereParameter 
			Get
				If _NumPat_RevProg_W Is Nothing Then
					_NumPat_RevProg_W = TearOff.NumPat_RevProg
				End If
				Return _NumPat_RevProg_W
			End Get
		End Property

		''' <summary>
		''' Same caching rule as NumPat_RevProg: the first read registers the condition and later
		''' reads return that object.
		''' </summary>
		Public ReadOnly Property CodRevPat_RevProg() As WhereParameter 
			Get
				If _CodRevPat_RevProg_W Is Nothing Then
					_CodRevPat_RevProg_W = TearOff.CodRevPat_RevProg
				End If
				Return _CodRevPat_RevProg_W
			End Get
		End Property

		Public ReadOnly Property Num_RevProg() As WhereParameter 
			Get
				If _Num_RevProg_W Is Nothing Then
					_Num_RevProg_W = TearOff.Num_RevProg
				End If
				Return _Num_RevProg_W
			End Get
		End Property

		''' <summary>
		''' Cached like the others; the underlying parameter is TinyInt.
		''' </summary>
		Public ReadOnly Property Programacao_RevProg() As WhereParameter 
			Get
				If _Programacao_RevProg_W Is Nothing Then
					_Programacao_RevProg_W = TearOff.Programacao_RevProg
				End If
				Return _Programacao_RevProg_W
			End Get
		End Property

		Public ReadOnly Property Prioridade_RevProg() As WhereParameter 
			Get
				If _Prioridade_RevProg_W Is Nothing Then
					_Prioridade_RevProg_W = TearOff.Prioridade_RevProg
				End If
				Return _Prioridade_RevProg_W
			End Get
		End Property

		''' <summary>
		''' Cached date condition; a second, separate condition on this column is only available by
		''' reading TearOff.DataPrevista_RevProg directly.
		''' </summary>
		Public ReadOnly Property DataPrevista_RevProg() As WhereParameter 
			Get
				If _DataPrevista_RevProg_W Is Nothing Then
					_DataPrevista_RevProg_W = TearOff.DataPrevista_RevProg
				End If
				Return _DataPrevista_RevProg_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_RevProg() As WhereParameter 
			Get
				If _DataInicio_RevProg_W Is Nothing Then
					_DataInicio_RevProg_W = TearOff.DataInicio_RevProg
				End If
				Return _DataInicio_RevProg_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_RevProg() As WhereParameter 
			Get
				If _DataTermino_RevProg_W Is Nothing Then
					_DataTermino_RevProg_W = TearOff.DataTermino_RevProg
				End If
				Return _DataTermino_RevProg_W
			End Get
		End Property

		''' <summary>
		''' Cached condition on a Double column.
		''' </summary>
		Public ReadOnly Property HodometroParada_RevProg() As WhereParameter 
			Get
				If _HodometroParada_RevProg_W Is Nothing Then
					_HodometroParada_RevProg_W = TearOff.HodometroParada_RevProg
				End If
				Return _HodometroParada_RevProg_W
			End Get
		End Property

		Public ReadOnly Property HodometroRetorno_RevProg() As WhereParameter 
			Get
				If _HodometroRetorno_RevProg_W Is Nothing Then
					_HodometroRetorno_RevProg_W = TearOff.HodometroRetorno_RevProg
				End If
				Return _HodometroRetorno_RevProg_W
			End Get
		End Property

		Public ReadOnly Property ValorPrevisto_RevProg() As WhereParameter 
			Get
				If _ValorPrevisto_RevProg_W Is Nothing Then
					_ValorPrevisto_RevProg_W = TearOff.ValorPrevisto_RevProg
				End If
				Return _ValorPrevisto_RevProg_W
			End Get
		End Property

		Public ReadOnly Property Status_RevProg() As WhereParameter 
			Get
				If _Status_RevProg_W Is Nothing Then
					_Status_RevProg_W = TearOff.Status_RevProg
				End If
				Return _Status_RevProg_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_RevProg() As WhereParameter 
			Get
				If _DataAlt_RevProg_W Is Nothing Then
					_DataAlt_RevProg_W = TearOff.DataAlt_RevProg
				End If
				Return _DataAlt_RevProg_W
			End Get
		End Property

		''' <summary>
		''' Last cached column; its value type on the entity is String.
		''' </summary>
		Public ReadOnly Property UsrAlt_RevProg() As WhereParameter 
			Get
				If _UsrAlt_RevProg_W Is Nothing Then
					_UsrAlt_RevProg_W = TearOff.UsrAlt_RevProg
				End If
				Return _UsrAlt_RevProg_W
			End Get
		End Property

			''' <summary>
			''' One cache slot per column, filled on the first read of the matching property and
			''' cleared only by WhereClauseReset.
			''' </summary>
			Dim _NumPat_RevProg_W As WhereParameter = Nothing
			Dim _CodRevPat_RevProg_W As WhereParameter = Nothing
			Dim _Num_RevProg_W As WhereParameter = Nothing
			Dim _Programacao_RevProg_W As WhereParameter = Nothing
			Dim _Prioridade_RevProg_W As WhereParameter = Nothing
			Dim _DataPrevista_RevProg_W As WhereParameter = Nothing
			Dim _DataInicio_RevProg_W As WhereParameter = Nothing
			Dim _DataTermino_RevProg_W As WhereParameter = Nothing
			Dim _HodometroParada_RevProg_W As WhereParameter = Nothing
			Dim _HodometroRetorno_RevProg_W As WhereParameter = Nothing
			Dim _ValorPrevisto_RevProg_W As WhereParameter = Nothing
			Dim _Status_RevProg_W As WhereParameter = Nothing
			Dim _DataAlt_RevProg_W As WhereParameter = Nothing
			Dim _UsrAlt_RevProg_W As WhereParameter = Nothing


			''' <summary>
			''' Nulls every cached slot and then calls FlushWhereParameters on the entity's Query,
			''' so both sides are reset together and the next property read creates and registers a
			''' fresh parameter. Clearing only the slots would leave the earlier conditions
			''' registered on the Query.
			''' </summary>
			Public Sub WhereClauseReset()

			_NumPat_RevProg_W = Nothing
			_CodRevPat_RevProg_W = Nothing
			_Num_RevProg_W = Nothing
			_Programacao_RevProg_W = Nothing
			_Prioridade_RevProg_W = Nothing
			_DataPrevista_RevProg_W = Nothing
			_DataInicio_RevProg_W = Nothing
			_DataTermino_RevProg_W = Nothing
			_HodometroParada_RevProg_W = Nothing
			_HodometroRetorno_RevProg_W = Nothing
			_ValorPrevisto_RevProg_W = Nothing
			_Status_RevProg_W = Nothing
			_DataAlt_RevProg_W = Nothing
			_UsrAlt_RevProg_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		''' <summary>
		''' _entity is the entity whose Query receives every where parameter; the Where property
		''' passes Me as this entity.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Public Sub New (ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' A single tear-off per clause, created on the first read of TearOff, whether through a
		''' column property or directly.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		End Class


		#End Region	

		#Region "Aggregate Clause"
		''' <summary>
		''' Mirrors WhereClause for aggregate parameters. Tear-off reads create an
		''' AggregateParameter and register it with AddAggregateParameter; the outer properties
		''' cache the first one per column, and AggregateClauseReset clears that cache and flushes
		''' the Query's aggregate list.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class AggregateClause

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every read here registers another AggregateParameter, so reading one column twice
		''' through TearOff yields two aggregates on it, while the outer properties return the
		''' cached first one.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumPat_RevProg() As AggregateParameter
				Get
					' Built from only the column name and the parameter: there is no operand, and
					' unlike the where path, AddAggregateParameter receives no table name.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_RevProg, Parameters.NumPat_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRevPat_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodRevPat_RevProg, Parameters.CodRevPat_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_RevProg, Parameters.Num_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Programacao_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Programacao_RevProg, Parameters.Programacao_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prioridade_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prioridade_RevProg, Parameters.Prioridade_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrevista_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPrevista_RevProg, Parameters.DataPrevista_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_RevProg, Parameters.DataInicio_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_RevProg, Parameters.DataTermino_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HodometroParada_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HodometroParada_RevProg, Parameters.HodometroParada_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HodometroRetorno_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HodometroRetorno_RevProg, Parameters.HodometroRetorno_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPrevisto_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPrevisto_RevProg, Parameters.ValorPrevisto_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_RevProg, Parameters.Status_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_RevProg, Parameters.DataAlt_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_RevProg() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_RevProg, Parameters.UsrAlt_RevProg)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Gives the getters access to the owning clause's entity and, through it, to the
			''' Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the aggregate through TearOff; later reads return the same
		''' object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumPat_RevProg() As AggregateParameter 
			Get
				If _NumPat_RevProg_W Is Nothing Then
					_NumPat_RevProg_W = TearOff.NumPat_RevProg
				End If
				Return _NumPat_RevProg_W
			End Get
		End Property

		Public ReadOnly Property CodRevPat_RevProg() As AggregateParameter 
			Get
				If _CodRevPat_RevProg_W Is Nothing Then
					_CodRevPat_RevProg_W = TearOff.CodRevPat_RevProg
				End If
				Return _CodRevPat_RevProg_W
			End Get
		End Property

		Public ReadOnly Property Num_RevProg() As AggregateParameter 
			Get
				If _Num_RevProg_W Is Nothing Then
					_Num_RevProg_W = TearOff.Num_RevProg
				End If
				Return _Num_RevProg_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate over the TinyInt column.
		''' </summary>
		Public ReadOnly Property Programacao_RevProg() As AggregateParameter 
			Get
				If _Programacao_RevProg_W Is Nothing Then
					_Programacao_RevProg_W = TearOff.Programacao_RevProg
				End If
				Return _Programacao_RevProg_W
			End Get
		End Property

		Public ReadOnly Property Prioridade_RevProg() As AggregateParameter 
			Get
				If _Prioridade_RevProg_W Is Nothing Then
					_Prioridade_RevProg_W = TearOff.Prioridade_RevProg
				End If
				Return _Prioridade_RevProg_W
			End Get
		End Property

		Public ReadOnly Property DataPrevista_RevProg() As AggregateParameter 
			Get
				If _DataPrevista_RevProg_W Is Nothing Then
					_DataPrevista_RevProg_W = TearOff.DataPrevista_RevProg
				End If
				Return _DataPrevista_RevProg_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_RevProg() As AggregateParameter 
			Get
				If _DataInicio_RevProg_W Is Nothing Then
					_DataInicio_RevProg_W = TearOff.DataInicio_RevProg
				End If
				Return _DataInicio_RevProg_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_RevProg() As AggregateParameter 
			Get
				If _DataTermino_RevProg_W Is Nothing Then
					_DataTermino_RevProg_W = TearOff.DataTermino_RevProg
				End If
				Return _DataTermino_RevProg_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate over a Double column.
		''' </summary>
		Public ReadOnly Property HodometroParada_RevProg() As AggregateParameter 
			Get
				If _HodometroParada_RevProg_W Is Nothing Then
					_HodometroParada_RevProg_W = TearOff.HodometroParada_RevProg
				End If
				Return _HodometroParada_RevProg_W
			End Get
		End Property

		Public ReadOnly Property HodometroRetorno_RevProg() As AggregateParameter 
			Get
				If _HodometroRetorno_RevProg_W Is Nothing Then
					_HodometroRetorno_RevProg_W = TearOff.HodometroRetorno_RevProg
				End If
				Return _HodometroRetorno_RevProg_W
			End Get
		End Property

		Public ReadOnly Property ValorPrevisto_RevProg() As AggregateParameter 
			Get
				If _ValorPrevisto_RevProg_W Is Nothing Then
					_ValorPrevisto_RevProg_W = TearOff.ValorPrevisto_RevProg
				End If
				Return _ValorPrevisto_RevProg_W
			End Get
		End Property

		Public ReadOnly Property Status_RevProg() As AggregateParameter 
			Get
				If _Status_RevProg_W Is Nothing Then
					_Status_RevProg_W = TearOff.Status_RevProg
				End If
				Return _Status_RevProg_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_RevProg() As AggregateParameter 
			Get
				If _DataAlt_RevProg_W Is Nothing Then
					_DataAlt_RevProg_W = TearOff.DataAlt_RevProg
				End If
				Return _DataAlt_RevProg_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_RevProg() As AggregateParameter 
			Get
				If _UsrAlt_RevProg_W Is Nothing Then
					_UsrAlt_RevProg_W = TearOff.UsrAlt_RevProg
				End If
				Return _UsrAlt_RevProg_W
			End Get
		End Property

			''' <summary>
			''' Cache slots for the aggregate properties, independent of the where slots even though
			''' they share the same names.
			''' </summary>
			Dim _NumPat_RevProg_W As AggregateParameter = Nothing
			Dim _CodRevPat_RevProg_W As AggregateParameter = Nothing
			Dim _Num_RevProg_W As AggregateParameter = Nothing
			Dim _Programacao_RevProg_W As AggregateParameter = Nothing
			Dim _Prioridade_RevProg_W As AggregateParameter = Nothing
			Dim _DataPrevista_RevProg_W As AggregateParameter = Nothing
			Dim _DataInicio_RevProg_W As AggregateParameter = Nothing
			Dim _DataTermino_RevProg_W As AggregateParameter = Nothing
			Dim _HodometroParada_RevProg_W As AggregateParameter = Nothing
			Dim _HodometroRetorno_RevProg_W As AggregateParameter = Nothing
			Dim _ValorPrevisto_RevProg_W As AggregateParameter = Nothing
			Dim _Status_RevProg_W As AggregateParameter = Nothing
			Dim _DataAlt_RevProg_W As AggregateParameter = Nothing
			Dim _UsrAlt_RevProg_W As AggregateParameter = Nothing


			''' <summary>
			''' Clears every slot and then calls FlushAggregateParameters on the Query, so no old
			''' aggregate remains registered and the next read starts a new one.
			''' </summary>
			Public Sub AggregateClauseReset()

			_NumPat_RevProg_W = Nothing
			_CodRevPat_RevProg_W = Nothing
			_Num_RevProg_W = Nothing
			_Programacao_RevProg_W = Nothing
			_Prioridade_RevProg_W = Nothing
			_DataPrevista_RevProg_W = Nothing
			_DataInicio_RevProg_W = Nothing
			_DataTermino_RevProg_W = Nothing
			_HodometroParada_RevProg_W = Nothing
			_HodometroRetorno_RevProg_W = Nothing
			_ValorPrevisto_RevProg_W = Nothing
			_Status_RevProg_W = Nothing
			_DataAlt_RevProg_W = Nothing
			_UsrAlt_RevProg_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		''' <summary>
		''' The entity whose Query holds the aggregates; the Aggregate property passes Me.
		''' </summary>
		Private _entity as Talledex.UAU.DAL.BusinessEntity
		Public Sub New (ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' One aggregate tear-off per clause, created lazily.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		End Class


		#End Region	


	''' <summary>
	''' Wraps one JoinParameter taken from the join list and exposes conditions on this table's
	''' columns for that join. The conditions are stored in the JoinParameter's JoinConditions
	''' dictionary, so an existing key returns the earlier condition instead of adding a duplicate,
	''' and the _J fields only cache what the dictionary already holds.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
		#Region "Join's TearOff"
		''' <summary>
		''' Works directly on the JoinParameter rather than on the JoinClause, and checks the
		''' dictionary before creating. Reading a column twice, even through two JoinClause wrappers
		''' for the same alias, therefore returns one condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		public class TearOffJoinParameter

			public ReadOnly Property NumPat_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					' The lookup uses the bare column name from ColumnNames, the same text given
					' to the new condition below.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPat_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.NumPat_RevProg)
					Else
						' A new condition uses Igual and RevisaoProgramada as its last argument,
						' where this class's AddJoinCondition passes Nothing in that position.
						' Once AddJoinCondition stores it, the ContainsKey check above finds it on
						' the next read.
						where = new JoinCondition(ColumnNames.NumPat_RevProg, Parameters.NumPat_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property CodRevPat_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodRevPat_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.CodRevPat_RevProg)
					Else
						' Same get-or-create rule as NumPat_RevProg, keyed by the bare column
						' name.
						where = new JoinCondition(ColumnNames.CodRevPat_RevProg, Parameters.CodRevPat_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property Num_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.Num_RevProg)
					Else
						where = new JoinCondition(ColumnNames.Num_RevProg, Parameters.Num_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property Programacao_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Programacao_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.Programacao_RevProg)
					Else
						where = new JoinCondition(ColumnNames.Programacao_RevProg, Parameters.Programacao_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property Prioridade_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prioridade_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.Prioridade_RevProg)
					Else
						where = new JoinCondition(ColumnNames.Prioridade_RevProg, Parameters.Prioridade_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property DataPrevista_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataPrevista_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.DataPrevista_RevProg)
					Else
						' Same get-or-create rule for the date column; the operand stays Igual.
						where = new JoinCondition(ColumnNames.DataPrevista_RevProg, Parameters.DataPrevista_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property DataInicio_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.DataInicio_RevProg)
					Else
						where = new JoinCondition(ColumnNames.DataInicio_RevProg, Parameters.DataInicio_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property DataTermino_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.DataTermino_RevProg)
					Else
						where = new JoinCondition(ColumnNames.DataTermino_RevProg, Parameters.DataTermino_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property HodometroParada_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HodometroParada_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.HodometroParada_RevProg)
					Else
						where = new JoinCondition(ColumnNames.HodometroParada_RevProg, Parameters.HodometroParada_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property HodometroRetorno_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.HodometroRetorno_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.HodometroRetorno_RevProg)
					Else
						where = new JoinCondition(ColumnNames.HodometroRetorno_RevProg, Parameters.HodometroRetorno_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property ValorPrevisto_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorPrevisto_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.ValorPrevisto_RevProg)
					Else
						where = new JoinCondition(ColumnNames.ValorPrevisto_RevProg, Parameters.ValorPrevisto_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property Status_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.Status_RevProg)
					Else
						where = new JoinCondition(ColumnNames.Status_RevProg, Parameters.Status_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property DataAlt_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.DataAlt_RevProg)
					Else
						where = new JoinCondition(ColumnNames.DataAlt_RevProg, Parameters.DataAlt_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			public ReadOnly Property UsrAlt_RevProg() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_RevProg) then
						where = Me._clause.JoinConditions(ColumnNames.UsrAlt_RevProg)
					Else
						' Last column handled by the tear-off; the pattern is the same as for the
						' others.
						where = new JoinCondition(ColumnNames.UsrAlt_RevProg, Parameters.UsrAlt_RevProg, "", WhereParameter.Operand.Igual, False, Nothing, "RevisaoProgramada")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter given by JoinClause.TearOff; every condition created above is
			''' added to it.
			''' </summary>
			Private _clause as JoinParameter
			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
			End Class
		#End Region

		''' <summary>
		''' Every condition and result column added through this wrapper goes to this JoinParameter;
		''' the JoinClause itself keeps only the _J caches and the tear-off.
		''' </summary>
		Private _joinparameter as JoinParameter
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first use with the same JoinParameter.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
		''' <summary>
		''' AddResultColumn
		''' </summary>
		''' <param name="ColumnName">column name taked from the joined table to add in resultset</param>
		Public Sub AddResultColumn(ColumnName As String)
			' The column name is passed through exactly as given, with no brackets or alias added.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		''' <summary>
		''' ClearResultColumn
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Clears the dictionary and every _J cache together. Clearing only the dictionary would
		''' leave the properties returning conditions that are no longer stored, and clearing only
		''' the caches would let the tear-off find the old conditions again. It is Protected, so
		''' only derived types can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumPat_RevProg_J = Nothing
			Me._CodRevPat_RevProg_J = Nothing
			Me._Num_RevProg_J = Nothing
			Me._Programacao_RevProg_J = Nothing
			Me._Prioridade_RevProg_J = Nothing
			Me._DataPrevista_RevProg_J = Nothing
			Me._DataInicio_RevProg_J = Nothing
			Me._DataTermino_RevProg_J = Nothing
			Me._HodometroParada_RevProg_J = Nothing
			Me._HodometroRetorno_RevProg_J = Nothing
			Me._ValorPrevisto_RevProg_J = Nothing
			Me._Status_RevProg_J = Nothing
			Me._DataAlt_RevProg_J = Nothing
			Me._UsrAlt_RevProg_J = Nothing
		End Sub
		''' <summary>
		''' The result of this comparation must return a boolean value.
		''' </summary>
		''' <param name="FromJoinClause">When null the Joined table will be the from table otherwise this must be some previous added JoinedClause</param> 
		''' <param name="Operand">=, &lt; , &gt;, &lt;= , &gt;= </param> 
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition
			' colName serves both as the dictionary key and as the column text of the condition.
			' Without a FromJoinClause it is the parameter name minus @, so @NumPat_RevProg gives
			' NumPat_RevProg; with a FromJoinClause whose JoinedAlias is rp it becomes
			' [rp].[NumPat_RevProg].
			Dim jc As JoinCondition 
			Dim colName As String
			if FromJoinClause Is Nothing Then
				colName = ColumnParameter.Name.Replace("@","")
			Else 
				colName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End if

			' An existing key wins: the stored condition is returned and the Operand argument is
			' ignored, so a second call with a different operand leaves the first condition
			' unchanged.
			If Me._joinparameter.JoinConditions.ContainsKey(colName) Then
				jc = Me._joinparameter.JoinConditions(colName)
				Return jc
			End If
			' Unlike the column tear-offs, this passes Nothing as the last argument.
			jc = New JoinCondition(colName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(jc)
			Return jc
		End Function

			''' <summary>
			''' Caches for the column properties below, reset only by ClearJoinConditions.
			''' JoinsProxy builds a new JoinClause each time it is indexed, so these caches start
			''' empty for every wrapper; the dictionary check in the tear-off is what prevents
			''' duplicates across wrappers.
			''' </summary>
			Private _NumPat_RevProg_J As JoinCondition = Nothing
			Private _CodRevPat_RevProg_J As JoinCondition = Nothing
			Private _Num_RevProg_J As JoinCondition = Nothing
			Private _Programacao_RevProg_J As JoinCondition = Nothing
			Private _Prioridade_RevProg_J As JoinCondition = Nothing
			Private _DataPrevista_RevProg_J As JoinCondition = Nothing
			Private _DataInicio_RevProg_J As JoinCondition = Nothing
			Private _DataTermino_RevProg_J As JoinCondition = Nothing
			Private _HodometroParada_RevProg_J As JoinCondition = Nothing
			Private _HodometroRetorno_RevProg_J As JoinCondition = Nothing
			Private _ValorPrevisto_RevProg_J As JoinCondition = Nothing
			Private _Status_RevProg_J As JoinCondition = Nothing
			Private _DataAlt_RevProg_J As JoinCondition = Nothing
			Private _UsrAlt_RevProg_J As JoinCondition = Nothing

		''' <summary>
		''' The first read goes through TearOff, which either reuses a condition already stored for
		''' NumPat_RevProg or creates and stores one.
		''' </summary>
		Public ReadOnly Property NumPat_RevProg() As JoinCondition 
			Get
				If _NumPat_RevProg_J Is Nothing Then
					_NumPat_RevProg_J = TearOff.NumPat_RevProg
				End If
				Return _NumPat_RevProg_J
			End Get
		End Property

		Public ReadOnly Property CodRevPat_RevProg() As JoinCondition 
			Get
				If _CodRevPat_RevProg_J Is Nothing Then
					_CodRevPat_RevProg_J = TearOff.CodRevPat_RevProg
				End If
				Return _CodRevPat_RevProg_J
			End Get
		End Property

		Public ReadOnly Property Num_RevProg() As JoinCondition 
			Get
				If _Num_RevProg_J Is Nothing Then
					_Num_RevProg_J = TearOff.Num_RevProg
				End If
				Return _Num_RevProg_J
			End Get
		End Property

		''' <summary>
		''' Same caching rule; the condition is shared with any other wrapper of the same
		''' JoinParameter through the dictionary.
		''' </summary>
		Public ReadOnly Property Programacao_RevProg() As JoinCondition 
			Get
				If _Programacao_RevProg_J Is Nothing Then
					_Programacao_RevProg_J = TearOff.Programacao_RevProg
				End If
				Return _Programacao_RevProg_J
			End Get
		End Property

		Public ReadOnly Property Prioridade_RevProg() As JoinCondition 
			Get
				If _Prioridade_RevProg_J Is Nothing Then
					_Prioridade_RevProg_J = TearOff.Prioridade_RevProg
				End If
				Return _Prioridade_RevProg_J
			End Get
		End Property

		Public ReadOnly Property DataPrevista_RevProg() As JoinCondition 
			Get
				If _DataPrevista_RevProg_J Is Nothing Then
					_DataPrevista_RevProg_J = TearOff.DataPrevista_RevProg
				End If
				Return _DataPrevista_RevProg_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_RevProg() As JoinCondition 
			Get
				If _DataInicio_RevProg_J Is Nothing Then
					_DataInicio_RevProg_J = TearOff.DataInicio_RevProg
				End If
				Return _DataInicio_RevProg_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_RevProg() As JoinCondition 
			Get
				If _DataTermino_RevProg_J Is Nothing Then
					_DataTermino_RevProg_J = TearOff.DataTermino_RevProg
				End If
				Return _DataTermino_RevProg_J
			End Get
		End Property

		Public ReadOnly Property HodometroParada_RevProg() As JoinCondition 
			Get
				If _HodometroParada_RevProg_J Is Nothing Then
					_HodometroParada_RevProg_J = TearOff.HodometroParada_RevProg
				End If
				Return _HodometroParada_RevProg_J
			End Get
		End Property

		Public ReadOnly Property HodometroRetorno_RevProg() As JoinCondition 
			Get
				If _HodometroRetorno_RevProg_J Is Nothing Then
					_HodometroRetorno_RevProg_J = TearOff.HodometroRetorno_RevProg
				End If
				Return _HodometroRetorno_RevProg_J
			End Get
		End Property

		Public ReadOnly Property ValorPrevisto_RevProg() As JoinCondition 
			Get
				If _ValorPrevisto_RevProg_J Is Nothing Then
					_ValorPrevisto_RevProg_J = TearOff.ValorPrevisto_RevProg
				End If
				Return _ValorPrevisto_RevProg_J
			End Get
		End Property

		Public ReadOnly Property Status_RevProg() As JoinCondition 
			Get
				If _Status_RevProg_J Is Nothing Then
					_Status_RevProg_J = TearOff.Status_RevProg
				End If
				Return _Status_RevProg_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_RevProg() As JoinCondition 
			Get
				If _DataAlt_RevProg_J Is Nothing Then
					_DataAlt_RevProg_J = TearOff.DataAlt_RevProg
				End If
				Return _DataAlt_RevProg_J
			End Get
		End Property

		''' <summary>
		''' Last cached join column; ClearJoinConditions resets its slot along with the rest.
		''' </summary>
		Public ReadOnly Property UsrAlt_RevProg() As JoinCondition 
			Get
				If _UsrAlt_RevProg_J Is Nothing Then
					_UsrAlt_RevProg_J = TearOff.UsrAlt_RevProg
				End If
				Return _UsrAlt_RevProg_J
			End Get
		End Property

	End Class

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, created on first access with Me, so every caller shares its
    ''' cached parameters and its reset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
	
#End Region
	
#Region "Aggregate Clause"
    ''' <summary>
    ''' One AggregateClause per entity, created lazily in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property
		
#End Region	

	''' <summary>
	''' Builds a positional INSERT whose column list and ? placeholders come from the same loop over
	''' the parameters, so the order of the columns and the order of the values both follow the
	''' order of CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd as Command
		cmd = New CommandClass()
		Dim sbNames As StringBuilder = new StringBuilder()
		Dim sbParameters As StringBuilder = new StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

			' Each parameter name loses its @ and is bracketed. After the first two parameters the
			' builders hold [NumPat_RevProg],[CodRevPat_RevProg], and ?,?, before the final trim.
			For Each cmdParam As Parameter In cmd.Parameters
			sbNames.Append("[")
			sbNames.Append(cmdParam.Name.Replace("@", ""))
			sbNames.Append("],")
			sbParameters.Append("?,")
			Next

		' ToString(0, Length - 1) drops the trailing comma. CreateParameters appends fourteen
		' parameters, so neither builder is empty here; with an empty builder the length argument
		' would be -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbNames.ToString(0, sbNames.Length - 1), sbParameters.ToString(0, sbParameters.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same fourteen parameters as the insert; the statement text comes from GetSQLUpdate
	''' in the base class, built from this parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As Command
		cmd = new CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the three key parameters are appended. The text is the declaration prefix from
	''' CriaDeclaracaoParametros followed by a DELETE whose predicate comes from GetWherePrimaryKey,
	''' the same shape LoadByPrimaryKey uses for its SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sbParameters As StringBuilder = new StringBuilder()

		Dim cmd As Command
		cmd = new CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumPat_RevProg)
		cmd.Parameters.Append(Parameters.CodRevPat_RevProg)
		cmd.Parameters.Append(Parameters.Num_RevProg)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The order here is the column order of the INSERT and the order in which values bind to its
	''' placeholders. Each Parameters read calls CriaADODBAParameter again, so this command gets its
	''' own results from those calls.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 

			cmd.Parameters.Append(Parameters.NumPat_RevProg)
			cmd.Parameters.Append(Parameters.CodRevPat_RevProg)
			cmd.Parameters.Append(Parameters.Num_RevProg)
			cmd.Parameters.Append(Parameters.Programacao_RevProg)
			cmd.Parameters.Append(Parameters.Prioridade_RevProg)
			cmd.Parameters.Append(Parameters.DataPrevista_RevProg)
			cmd.Parameters.Append(Parameters.DataInicio_RevProg)
			cmd.Parameters.Append(Parameters.DataTermino_RevProg)
			cmd.Parameters.Append(Parameters.HodometroParada_RevProg)
			cmd.Parameters.Append(Parameters.HodometroRetorno_RevProg)
			cmd.Parameters.Append(Parameters.ValorPrevisto_RevProg)
			cmd.Parameters.Append(Parameters.Status_RevProg)
			cmd.Parameters.Append(Parameters.DataAlt_RevProg)
			cmd.Parameters.Append(Parameters.UsrAlt_RevProg)
		End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The three key columns, given as ColumnNames constants, returned to the base class
		' through this override.
		Return new String() { ColumnNames.CodRevPat_RevProg ,  ColumnNames.NumPat_RevProg ,  ColumnNames.Num_RevProg }
	End Function
	Public Sub Item(Index as Integer)
	
				' Positions the cursor by zero-based index. An index at or past RowCount moves
				' RowCount - 1 times, which reaches the last row. Zero or a negative index
				' only rewinds. With RowCount 5, Index 7 gives four MoveNext calls.
				If Index >= 	Me.RowCount  THEN	
					'Após o rewind, estou no arquivo vazio
					Rewind()
					'Estou no 1o. registro válido
					For i As Integer = 0 To (Me.RowCount - 2)
						' MoveNext runs RowCount - 1 times. With RowCount 0 the range 0 To -2 is
						' empty, so only Rewind runs.
						MoveNext()
					Next
				ELSEIF  Index <= 0   THEN
					'Estou no 1o. registro válido
					Rewind()
				ELSE
					'Estou no 1o. registro válido
					Rewind()
					' Index MoveNext calls from the first row; Index 3 with RowCount 5 ends on the
					' fourth row, zero-based position 3.
					For i As Integer = 0 To Index-1
						MoveNext()
					Next
				End If
	End Sub

#Region "Validação e Persistência"

		''' <summary>
		''' The single validation entry used by AddNew, Insert and Alter; it runs the not-null
		''' checks, and the Catch rethrows with Throw so the original exception and its stack reach
		''' the caller.
		''' </summary>
		Private Sub ValidaDados(objRevisaoProgramadaInfo As RevisaoProgramadaInfo)

			Try

				ValidaDadosNotNull(objRevisaoProgramadaInfo)

			Catch ex As Exception

				Throw

			End Try

		End Sub

		Private Sub ValidaDELETE(CodRevPat_RevProg as Integer, NumPat_RevProg as Integer, Num_RevProg as Integer)

		End Sub

		''' <summary>
		''' Collects every missing required value before failing, so one exception names all of
		''' them. DataAlt_RevProg counts as missing when it equals the value CDate returns for the
		''' midnight literal; with both fields missing the text becomes
		''' "DataAlt_RevProg,UsrAlt_RevProg," including the trailing comma.
		''' </summary>
		Private Sub ValidaDadosNotNull(objRevisaoProgramadaInfo As RevisaoProgramadaInfo)

			Dim MSGBOXTEXT As String = ""

			Try

				If objRevisaoProgramadaInfo.DataAlt_RevProg = CDate("#12:00:00 AM#") Then
					MSGBOXTEXT &= "DataAlt_RevProg,"
				End If

				' Only Nothing fails this check; an empty string is not Nothing and passes.
				If objRevisaoProgramadaInfo.UsrAlt_RevProg Is Nothing Then
					MSGBOXTEXT &= "UsrAlt_RevProg,"
				End If

				If MSGBOXTEXT <> "" Then
					' Thrown with an empty first argument and the list of missing column names as
					' the second, and it is rethrown unchanged by the Catch below.
					Throw New ExceptionValoresInvalidos("", MSGBOXTEXT)
				End If

			Catch ex As Exception

				Throw

			End Try

		End Sub

		''' <summary>
		''' Validates first, so an Info that fails ValidaDados leaves the recordset untouched. When
		''' rows are loaded, the key is searched first, and EOF after the search decides whether a
		''' new row is opened; on a match no row is added and the assignments below write into the
		''' row the cursor is on.
		''' </summary>
		Public Overloads Sub AddNew(objRevisaoProgramadaInfo As RevisaoProgramadaInfo)

			Try

				'Validações de domínio, conteudo do objInfo versus regras de negócio.
				ValidaDados(objRevisaoProgramadaInfo)

				If RowCount <> 0 Then
					'Checagem antes do Insert
					MyBase.FindByPrimaryKey(objRevisaoProgramadaInfo)
					If CType(Me.DefaultView, RecordsetClass).EOF Then
						'Se não existir registros para a PK informada, um cursor é acionado para posterior gravação.
						MyBase.AddNew()  
					End If
				Else
					'Caso a tabela esteja vazia.
					MyBase.AddNew()
				End If

				' Setar valores com atributos do objInfo
				NumPat_RevProg = objRevisaoProgramadaInfo.NumPat_RevProg
				' The key columns and Programacao_RevProg are always copied, even when the Info
				' holds default values for them.
				CodRevPat_RevProg = objRevisaoProgramadaInfo.CodRevPat_RevProg
				Num_RevProg = objRevisaoProgramadaInfo.Num_RevProg
				Programacao_RevProg = objRevisaoProgramadaInfo.Programacao_RevProg
		' The optional columns follow the Info's null flags: a column the Info marks null is set
		' to NULL in the row rather than receiving the Info's default value.
		If objRevisaoProgramadaInfo.IsColumnNull(objRevisaoProgramadaInfo.ColumnNames().Prioridade_RevProg) THEN
			MyBase.SetColumnNull(objRevisaoProgramadaInfo.ColumnNames().Prioridade_RevProg)
		Else
			Prioridade_RevProg = objRevisaoProgramadaInfo.Prioridade_RevProg
		End If
		If objRevisaoProgramadaInfo.IsColumnNull(objRevisaoProgramadaInfo.ColumnNames().DataPrevista_RevProg) THEN
			MyBase.SetColumnNull(objRevisaoProgramadaInfo.ColumnNames().DataPrevista_RevProg)
		Else
			DataPrevista_RevProg = objRevisaoProgramadaInfo.DataPrevista_RevProg
		End If
		If objRevisaoProgramadaInfo.IsColumnNull(objRevisaoProgramadaInfo.ColumnNames().DataInicio_RevProg) THEN
			MyBase.SetColumnNull(objRevisaoProgramadaInfo.ColumnNames().DataInicio_RevProg)
		Else
			DataInicio_RevProg = objRevisaoProgramadaInfo.DataInicio_RevProg
		End If
		If objRevisaoProgramadaInfo.IsColumnNull(objRevisaoProgramadaInfo.ColumnNames().DataTermino_RevProg) THEN
			MyBase.SetColumnNull(objRevisaoProgramadaInfo.ColumnNames().DataTermino_RevProg)
		Else
			DataTermino_RevProg = objRevisaoProgramadaInfo.DataTermino_RevProg
		End If
		If objRevisaoProgramadaInfo.IsColumnNull(objRevisaoProgramadaInfo.ColumnNames().HodometroParada_RevProg) THEN
			MyBase.SetColumnNull(objRevisaoProgramadaInfo.ColumnNames().HodometroParada_RevProg)
		Else
			HodometroParada_RevProg = objRevisaoProgramadaInfo.HodometroParada_RevProg
		End If
		If objRevisaoProgramadaInfo.IsColumnNull(objRevisaoProgramadaInfo.ColumnNames().HodometroRetorno_RevProg) THEN
			MyBase.SetColumnNull(objRevisaoProgramadaInfo.ColumnNames().HodometroRetorno_RevProg)
		Else
			HodometroRetorno_RevProg = objRevisaoProgramadaInfo.HodometroRetorno_RevProg
		End If
		If objRevisaoProgramadaInfo.IsColumnNull(objRevisaoProgramadaInfo.ColumnNames().ValorPrevisto_RevProg) THEN
			MyBase.SetColumnNull(objRevisaoProgramadaInfo.ColumnNames().ValorPrevisto_RevProg)
		Else
			ValorPrevisto_RevProg = objRevisaoProgramadaInfo.ValorPrevisto_RevProg
		End If
		If objRevisaoProgramadaInfo.IsColumnNull(objRevisaoProgramadaInfo.ColumnNames().Status_RevProg) THEN
			MyBase.SetColumnNull(objRevisaoProgramadaInfo.ColumnNames().Status_RevProg)
		Else
			Status_RevProg = objRevisaoProgramadaInfo.Status_RevProg
		End If
				' DataAlt_RevProg and UsrAlt_RevProg are copied without a null check, because
				' ValidaDadosNotNull has already rejected the cases it treats as missing.
				DataAlt_RevProg = objRevisaoProgramadaInfo.DataAlt_RevProg
				UsrAlt_RevProg = objRevisaoProgramadaInfo.UsrAlt_RevProg

			Catch ex As Exception

				Throw

			End Try

		End Sub

		''' <summary>
		''' Salva um registro na base de dados, executando um INSERT.
		''' </summary>
		''' <param name="objRevisaoProgramadaInfo">objeto info com dados a serem salvos</param>	

		Public Overloads Sub Insert(objRevisaoProgramadaInfo As RevisaoProgramadaInfo)

			' Validation runs before MyBase.Insert, so an invalid Info raises
			' ExceptionValoresInvalidos before any insert is attempted.
			Try

				ValidaDados(objRevisaoProgramadaInfo)

				' Inserir o objeto na base
				MyBase.Insert(objRevisaoProgramadaInfo)

			Catch ex As Exception

				Throw

			End Try

		End Sub

		''' <summary>
		''' Salva um registro na base de dados, executando um UPDATE.
		''' </summary>
		''' <param name="objRevisaoProgramadaInfo">objeto info com dados a serem alterados</param>

		Public Overloads Sub Alter(objRevisaoProgramadaInfo As RevisaoProgramadaInfo)

			' Same order as Insert: the Info is validated before MyBase.Alter receives it.
			Try

				ValidaDados(objRevisaoProgramadaInfo)


				' Alterar o objeto na base
				MyBase.Alter(objRevisaoProgramadaInfo)

			Catch ex As Exception

				Throw

			End Try

		End Sub


		''' <summary>
		''' Deleta um registro a partir da chave primária.
		''' </summary>

		Public Overloads Sub Delete(CodRevPat_RevProg as Integer, NumPat_RevProg as Integer, Num_RevProg as Integer)

			' ValidaDELETE runs here and again inside the Info overload, so both entry points pass
			' through it.
			Try

				' Validação de FK pode e deve ir aqui
				ValidaDELETE(CodRevPat_RevProg, NumPat_RevProg, Num_RevProg)
				' Only the three key fields are set and the other Info values keep their defaults,
				' so the Info overload must work from the key alone.
				Dim objRevisaoProgramadaInfo As New RevisaoProgramadaInfo()

				' Passar para o Info a chave primária
				objRevisaoProgramadaInfo.NumPat_RevProg = NumPat_RevProg
				objRevisaoProgramadaInfo.CodRevPat_RevProg = CodRevPat_RevProg
				objRevisaoProgramadaInfo.Num_RevProg = Num_RevProg

				' Deletar através do Info
				Delete(objRevisaoProgramadaInfo)

			Catch ex As Exception

				Throw

			End Try

		End Sub

		''' <summary>
		''' Deleta um registro.
		''' </summary>
		''' <param name="objRevisaoProgramadaInfo">objeto info com dados para deleção</param>

		Public Overloads Sub Delete(objRevisaoProgramadaInfo As RevisaoProgramadaInfo)

			Dim objRevisaoProgramada As RevisaoProgramada = New RevisaoProgramada
			Try

				ValidaDELETE(objRevisaoProgramadaInfo.CodRevPat_RevProg, objRevisaoProgramadaInfo.NumPat_RevProg, objRevisaoProgramadaInfo.Num_RevProg)

				' The base Delete receives the whole Info. Afterwards, if rows are loaded, the
				' same key is searched in this entity's recordset and that row is removed there as
				' well, so the loaded data does not keep a row for the deleted key.
				MyBase.Delete(objRevisaoProgramadaInfo)

				' Skipped when nothing is loaded, which also skips saving and restoring the cursor
				' position and filter.
				If RowCount <> 0 Then
					' Armazena a posição atual e o filtro (Aggregate).
					MyBase.ArmazenarPosicaoEFiltro()

					' A separate Info carrying only the key is used for the search, so the other
					' values of the caller's Info play no part in finding the row.
					Dim objRevisaoProgramadaInfoFind As RevisaoProgramadaInfo = new RevisaoProgramadaInfo()
					objRevisaoProgramadaInfoFind.NumPat_RevProg = objRevisaoProgramadaInfo.NumPat_RevProg
					objRevisaoProgramadaInfoFind.CodRevPat_RevProg = objRevisaoProgramadaInfo.CodRevPat_RevProg
					objRevisaoProgramadaInfoFind.Num_RevProg = objRevisaoProgramadaInfo.Num_RevProg
					MyBase.FindByPrimaryKey(objRevisaoProgramadaInfoFind)

					' If the key is not among the loaded rows, nothing more is deleted, but the
					' position and filter are still restored below.
					If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					   ' Efetua a deleção.
					   CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					   Me.AcceptChanges(AffectEnum.adAffectCurrent)	' chamada do método da classe mãe para efetivar as deleções no Banco de Dados
					End If

					' Este método restaura a posição do cursor antes da deleção e restaura o filtro (Aggregate).
					MyBase.RestaurarPosicaoFiltro()
				End If

			Catch ex As Exception			
				Throw
			End Try
		End Sub

		''' <summary>
		''' Copia dados correntes de um objeto coleção para um objeto Info.
		''' </summary>

		Public Function GetInfoData() As RevisaoProgramadaInfo

			' Returns a new Info on every call. Without a current row the result holds only
			' defaults, so a caller cannot tell an empty position from a row of default values by
			' the result alone.
			Dim objRevisaoProgramadaInfo As New RevisaoProgramadaInfo()

			' EOF or BOF true means there is no current row; the returned Info then keeps all its
			' default values.
			If CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF Then
				' Dataview sem registro corrente
			Else

				objRevisaoProgramadaInfo.NumPat_RevProg = NumPat_RevProg
				objRevisaoProgramadaInfo.CodRevPat_RevProg = CodRevPat_RevProg
				objRevisaoProgramadaInfo.Num_RevProg = Num_RevProg
				objRevisaoProgramadaInfo.Programacao_RevProg = Programacao_RevProg
		' Nullable columns are copied only when not null and otherwise keep the Info's default.
		' The key columns, Programacao_RevProg, DataAlt_RevProg and UsrAlt_RevProg are read with
		' no null check, and the null checks use string literals rather than ColumnNames
		' constants.
		If Not IsColumnNull("Prioridade_RevProg") Then
			objRevisaoProgramadaInfo.Prioridade_RevProg = Prioridade_RevProg
		End If
		If Not IsColumnNull("DataPrevista_RevProg") Then
			objRevisaoProgramadaInfo.DataPrevista_RevProg = DataPrevista_RevProg
		End If
		If Not IsColumnNull("DataInicio_RevProg") Then
			objRevisaoProgramadaInfo.DataInicio_RevProg = DataInicio_RevProg
		End If
		If Not IsColumnNull("DataTermino_RevProg") Then
			objRevisaoProgramadaInfo.DataTermino_RevProg = DataTermino_RevProg
		End If
		If Not IsColumnNull("HodometroParada_RevProg") Then
			objRevisaoProgramadaInfo.HodometroParada_RevProg = HodometroParada_RevProg
		End If
		If Not IsColumnNull("HodometroRetorno_RevProg") Then
			objRevisaoProgramadaInfo.HodometroRetorno_RevProg = HodometroRetorno_RevProg
		End If
		If Not IsColumnNull("ValorPrevisto_RevProg") Then
			objRevisaoProgramadaInfo.ValorPrevisto_RevProg = ValorPrevisto_RevProg
		End If
		If Not IsColumnNull("Status_RevProg") Then
			objRevisaoProgramadaInfo.Status_RevProg = Status_RevProg
		End If
				objRevisaoProgramadaInfo.DataAlt_RevProg = DataAlt_RevProg
				objRevisaoProgramadaInfo.UsrAlt_RevProg = UsrAlt_RevProg

			End If

			Return objRevisaoProgramadaInfo

		End Function

#End Region

#Region "Parameters"
	''' <summary>
	''' Builds the ADO parameter for each column. Every property read calls CriaADODBAParameter
	''' again instead of returning a stored object, so each command and each where, aggregate or
	''' join condition gets the result of its own call.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		
		Public Shared ReadOnly Property NumPat_RevProg() As UAUADODB.Parameter
			Get
				' The name carries the @ prefix; GetInsertCommand and JoinClause.AddJoinCondition
				' strip it to get the column name, so the text after @ must match the column name
				' exactly.
				Return UAUADODBUtil.CriaADODBAParameter("@NumPat_RevProg",SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodRevPat_RevProg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodRevPat_RevProg",SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Num_RevProg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_RevProg",SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Programacao_RevProg() As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte type of the Programacao_RevProg property.
				Return UAUADODBUtil.CriaADODBAParameter("@Programacao_RevProg",SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Prioridade_RevProg() As UAUADODB.Parameter
			Get
				' Int, although Prioridade_RevProg is one of the nullable columns handled through
				' IsColumnNull in AddNew and GetInfoData.
				Return UAUADODBUtil.CriaADODBAParameter("@Prioridade_RevProg",SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataPrevista_RevProg() As UAUADODB.Parameter
			Get
				' DateTime, as for the other three date columns.
				Return UAUADODBUtil.CriaADODBAParameter("@DataPrevista_RevProg",SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataInicio_RevProg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_RevProg",SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataTermino_RevProg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_RevProg",SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property HodometroParada_RevProg() As UAUADODB.Parameter
			Get
				' Uses an ADO DataTypeEnum instead of an SqlDbType and passes 18 and CShort(6) as
				' extra arguments; the matching entity property is Double.
				Return UAUADODBUtil.CriaADODBAParameter("@HodometroParada_RevProg",DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		
		Public Shared ReadOnly Property HodometroRetorno_RevProg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HodometroRetorno_RevProg",DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorPrevisto_RevProg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorPrevisto_RevProg",DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_RevProg() As UAUADODB.Parameter
			Get
				' TinyInt, matching the Byte property Status_RevProg.
				Return UAUADODBUtil.CriaADODBAParameter("@Status_RevProg",SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_RevProg() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_RevProg",SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_RevProg() As UAUADODB.Parameter
			Get
				' VarChar declared with size 8; the entity property is String.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_RevProg",SqlDbType.VarChar, 8)
			End Get
		End Property
	End Class
#End Region	

#Region "String Properties"
    ''' <summary>
    ''' String view of the column: NULL reads as String.Empty and String.Empty writes NULL, so an
    ''' empty string and NULL are the same value through this property. Any other text is converted
    ''' by SetIntegerAsString and then goes through the typed setter.
    ''' </summary>
    Public Overridable Property s_NumPat_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPat_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumPat_RevProg, ColumnNames.NumPat_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumPat_RevProg)
            Else
                Me.NumPat_RevProg = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same String.Empty and NULL mapping for the second key column.
    ''' </summary>
    Public Overridable Property s_CodRevPat_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodRevPat_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.CodRevPat_RevProg, ColumnNames.CodRevPat_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodRevPat_RevProg)
            Else
                Me.CodRevPat_RevProg = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same mapping; the value is converted with the Integer helpers.
    ''' </summary>
    Public Overridable Property s_Num_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.Num_RevProg, ColumnNames.Num_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_RevProg)
            Else
                Me.Num_RevProg = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Uses the Byte helpers to match the Byte typed property.
    ''' </summary>
    Public Overridable Property s_Programacao_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.Programacao_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.Programacao_RevProg, ColumnNames.Programacao_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Programacao_RevProg)
            Else
                Me.Programacao_RevProg = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Integer conversion; clearing the field through this property with an empty string is how it
    ''' becomes NULL from text input.
    ''' </summary>
    Public Overridable Property s_Prioridade_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.Prioridade_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.Prioridade_RevProg, ColumnNames.Prioridade_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Prioridade_RevProg)
            Else
                Me.Prioridade_RevProg = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Converted with the DateTime helpers; an empty string sets the column to NULL rather than to
    ''' a default date.
    ''' </summary>
    Public Overridable Property s_DataPrevista_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataPrevista_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataPrevista_RevProg, ColumnNames.DataPrevista_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataPrevista_RevProg)
            Else
                Me.DataPrevista_RevProg = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same DateTime mapping as DataPrevista_RevProg.
    ''' </summary>
    Public Overridable Property s_DataInicio_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataInicio_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataInicio_RevProg, ColumnNames.DataInicio_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataInicio_RevProg)
            Else
                Me.DataInicio_RevProg = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same DateTime mapping for the end date.
    ''' </summary>
    Public Overridable Property s_DataTermino_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataTermino_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataTermino_RevProg, ColumnNames.DataTermino_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataTermino_RevProg)
            Else
                Me.DataTermino_RevProg = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Double conversion through GetDoubleAsString and SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_HodometroParada_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.HodometroParada_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.HodometroParada_RevProg, ColumnNames.HodometroParada_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.HodometroParada_RevProg)
            Else
                Me.HodometroParada_RevProg = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same Double mapping.
    ''' </summary>
    Public Overridable Property s_HodometroRetorno_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.HodometroRetorno_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.HodometroRetorno_RevProg, ColumnNames.HodometroRetorno_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.HodometroRetorno_RevProg)
            Else
                Me.HodometroRetorno_RevProg = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same Double mapping for the value column.
    ''' </summary>
    Public Overridable Property s_ValorPrevisto_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorPrevisto_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValorPrevisto_RevProg, ColumnNames.ValorPrevisto_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValorPrevisto_RevProg)
            Else
                Me.ValorPrevisto_RevProg = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Byte conversion, like Programacao_RevProg.
    ''' </summary>
    Public Overridable Property s_Status_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.Status_RevProg, ColumnNames.Status_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Status_RevProg)
            Else
                Me.Status_RevProg = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' An empty string stores NULL here, although ValidaDadosNotNull requires this value on the
    ''' Info paths.
    ''' </summary>
    Public Overridable Property s_DataAlt_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataAlt_RevProg, ColumnNames.DataAlt_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAlt_RevProg)
            Else
                Me.DataAlt_RevProg = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' For this string column an empty input still becomes NULL, so an empty string cannot be
    ''' stored through this property.
    ''' </summary>
    Public Overridable Property s_UsrAlt_RevProg() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_RevProg) Then
                return String.Empty 
                    
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.UsrAlt_RevProg, ColumnNames.UsrAlt_RevProg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_RevProg)
            Else
                Me.UsrAlt_RevProg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "Column Names"
	''' <summary>
	''' Instance counterpart of ColumnNames; its strings must stay equal to the constants, because
	''' fields, null checks and join conditions are all keyed by the constants.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class RevisaoProgramadaColumnNames

		Public ReadOnly Property NumPat_RevProg() As String
			Get
				Return "NumPat_RevProg"
			End Get
		End Property

		Public ReadOnly Property CodRevPat_RevProg() As String
			Get
				Return "CodRevPat_RevProg"
			End Get
		End Property

		Public ReadOnly Property Num_RevProg() As String
			Get
				Return "Num_RevProg"
			End Get
		End Property

		Public ReadOnly Property Programacao_RevProg() As String
			Get
				Return "Programacao_RevProg"
			End Get
		End Property

		Public ReadOnly Property Prioridade_RevProg() As String
			Get
				Return "Prioridade_RevProg"
			End Get
		End Property

		Public ReadOnly Property DataPrevista_RevProg() As String
			Get
				Return "DataPrevista_RevProg"
			End Get
		End Property

		Public ReadOnly Property DataInicio_RevProg() As String
			Get
				Return "DataInicio_RevProg"
			End Get
		End Property

		Public ReadOnly Property DataTermino_RevProg() As String
			Get
				Return "DataTermino_RevProg"
			End Get
		End Property

		Public ReadOnly Property HodometroParada_RevProg() As String
			Get
				Return "HodometroParada_RevProg"
			End Get
		End Property

		Public ReadOnly Property HodometroRetorno_RevProg() As String
			Get
				Return "HodometroRetorno_RevProg"
			End Get
		End Property

		Public ReadOnly Property ValorPrevisto_RevProg() As String
			Get
				Return "ValorPrevisto_RevProg"
			End Get
		End Property

		Public ReadOnly Property Status_RevProg() As String
			Get
				Return "Status_RevProg"
			End Get
		End Property

		Public ReadOnly Property DataAlt_RevProg() As String
			Get
				Return "DataAlt_RevProg"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_RevProg() As String
			Get
				Return "UsrAlt_RevProg"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants used as keys everywhere: GetField, IsColumnNull, SetColumnNull, the where,
	''' aggregate and join parameters, and GetPrimaryKeyFields. Renaming a column means changing it
	''' here, in RevisaoProgramadaColumnNames, in the Parameters names, and in the string literals
	''' that GetInfoData passes to IsColumnNull.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		Public Const NumPat_RevProg As String = "NumPat_RevProg"
		Public Const CodRevPat_RevProg As String = "CodRevPat_RevProg"
		Public Const Num_RevProg As String = "Num_RevProg"
		Public Const Programacao_RevProg As String = "Programacao_RevProg"
		Public Const Prioridade_RevProg As String = "Prioridade_RevProg"
		Public Const DataPrevista_RevProg As String = "DataPrevista_RevProg"
		Public Const DataInicio_RevProg As String = "DataInicio_RevProg"
		Public Const DataTermino_RevProg As String = "DataTermino_RevProg"
		Public Const HodometroParada_RevProg As String = "HodometroParada_RevProg"
		Public Const HodometroRetorno_RevProg As String = "HodometroRetorno_RevProg"
		Public Const ValorPrevisto_RevProg As String = "ValorPrevisto_RevProg"
		Public Const Status_RevProg As String = "Status_RevProg"
		Public Const DataAlt_RevProg As String = "DataAlt_RevProg"
		Public Const UsrAlt_RevProg As String = "UsrAlt_RevProg"
	End Class
#End Region	

#Region "Join Class"
	''' <summary>
	''' Typed view over the base join list. Indexing by alias returns a new JoinClause around the
	''' stored JoinParameter each time, or Nothing for an unknown alias, so callers must check for
	''' Nothing before using the result.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else 
					Return Nothing
				End If
			End Get
		End Property

	End Class
		''' <summary>
		''' Created on the first access to Joins and passed to Query.SetJoins at that moment, so
		''' SetJoins runs once per entity.
		''' </summary>
		Private _joins As JoinsProxy = Nothing
        Public ReadOnly Property Joins As JoinsProxy
            Get
                If _joins Is Nothing Then
                    _joins = New JoinsProxy()
                    MyBase.Query.SetJoins(_joins)
                End If
                Return _joins
            End Get
        End Property
#End Region	

#Region "Fields Class"
	''' <summary>
	''' One Field slot per column, passed with the column name to GetField by every typed and string
	''' property.
	''' </summary>
	Private Class MyFields
			Public Property NumPat_RevProg As Field
			Public Property CodRevPat_RevProg As Field
			Public Property Num_RevProg As Field
			Public Property Programacao_RevProg As Field
			Public Property Prioridade_RevProg As Field
			Public Property DataPrevista_RevProg As Field
			Public Property DataInicio_RevProg As Field
			Public Property DataTermino_RevProg As Field
			Public Property HodometroParada_RevProg As Field
			Public Property HodometroRetorno_RevProg As Field
			Public Property ValorPrevisto_RevProg As Field
			Public Property Status_RevProg As Field
			Public Property DataAlt_RevProg As Field
			Public Property UsrAlt_RevProg As Field
	End Class
#End Region	

#Region "Properties" 
		''' <summary>
		''' Each typed accessor goes through GetField with its own slot and ColumnNames constant;
		''' the string properties, AddNew and GetInfoData all read and write through these
		''' accessors.
		''' </summary>
		Public Overridable Property NumPat_RevProg As Integer
			Get
				Return MyBase.GetInteger(Me.GetField(fields.NumPat_RevProg, ColumnNames.NumPat_RevProg))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(Me.GetField(fields.NumPat_RevProg, ColumnNames.NumPat_RevProg), Value)
			End Set
		End Property

		Public Overridable Property CodRevPat_RevProg As Integer
			Get
				Return MyBase.GetInteger(Me.GetField(fields.CodRevPat_RevProg, ColumnNames.CodRevPat_RevProg))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(Me.GetField(fields.CodRevPat_RevProg, ColumnNames.CodRevPat_RevProg), Value)
			End Set
		End Property

		Public Overridable Property Num_RevProg As Integer
			Get
				Return MyBase.GetInteger(Me.GetField(fields.Num_RevProg, ColumnNames.Num_RevProg))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(Me.GetField(fields.Num_RevProg, ColumnNames.Num_RevProg), Value)
			End Set
		End Property

		''' <summary>
		''' Byte, matching the TinyInt parameter.
		''' </summary>
		Public Overridable Property Programacao_RevProg As Byte
			Get
				Return MyBase.GetByte(Me.GetField(fields.Programacao_RevProg, ColumnNames.Programacao_RevProg))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(Me.GetField(fields.Programacao_RevProg, ColumnNames.Programacao_RevProg), Value)
			End Set
		End Property

		Public Overridable Property Prioridade_RevProg As Integer
			Get
				Return MyBase.GetInteger(Me.GetField(fields.Prioridade_RevProg, ColumnNames.Prioridade_RevProg))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(Me.GetField(fields.Prioridade_RevProg, ColumnNames.Prioridade_RevProg), Value)
			End Set
		End Property

		''' <summary>
		''' DateTime accessor; GetInfoData reads it only when the column is not null.
		''' </summary>
		Public Overridable Property DataPrevista_RevProg As DateTime
			Get
				Return MyBase.GetDateTime(Me.GetField(fields.DataPrevista_RevProg, ColumnNames.DataPrevista_RevProg))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(Me.GetField(fields.DataPrevista_RevProg, ColumnNames.DataPrevista_RevProg), Value)
			End Set
		End Property

		Public Overridable Property DataInicio_RevProg As DateTime
			Get
				Return MyBase.GetDateTime(Me.GetField(fields.DataInicio_RevProg, ColumnNames.DataInicio_RevProg))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(Me.GetField(fields.DataInicio_RevProg, ColumnNames.DataInicio_RevProg), Value)
			End Set
		End Property

		Public Overridable Property DataTermino_RevProg As DateTime
			Get
				Return MyBase.GetDateTime(Me.GetField(fields.DataTermino_RevProg, ColumnNames.DataTermino_RevProg))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(Me.GetField(fields.DataTermino_RevProg, ColumnNames.DataTermino_RevProg), Value)
			End Set
		End Property

		''' <summary>
		''' Double, matching the adDouble parameter.
		''' </summary>
		Public Overridable Property HodometroParada_RevProg As Double
			Get
				Return MyBase.GetDouble(Me.GetField(fields.HodometroParada_RevProg, ColumnNames.HodometroParada_RevProg))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(Me.GetField(fields.HodometroParada_RevProg, ColumnNames.HodometroParada_RevProg), Value)
			End Set
		End Property

		Public Overridable Property HodometroRetorno_RevProg As Double
			Get
				Return MyBase.GetDouble(Me.GetField(fields.HodometroRetorno_RevProg, ColumnNames.HodometroRetorno_RevProg))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(Me.GetField(fields.HodometroRetorno_RevProg, ColumnNames.HodometroRetorno_RevProg), Value)
			End Set
		End Property

		Public Overridable Property ValorPrevisto_RevProg As Double
			Get
				Return MyBase.GetDouble(Me.GetField(fields.ValorPrevisto_RevProg, ColumnNames.ValorPrevisto_RevProg))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(Me.GetField(fields.ValorPrevisto_RevProg, ColumnNames.ValorPrevisto_RevProg), Value)
			End Set
		End Property

		Public Overridable Property Status_RevProg As Byte
			Get
				Return MyBase.GetByte(Me.GetField(fields.Status_RevProg, ColumnNames.Status_RevProg))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(Me.GetField(fields.Status_RevProg, ColumnNames.Status_RevProg), Value)
			End Set
		End Property

		''' <summary>
		''' DateTime accessor for the value that ValidaDadosNotNull requires.
		''' </summary>
		Public Overridable Property DataAlt_RevProg As DateTime
			Get
				Return MyBase.GetDateTime(Me.GetField(fields.DataAlt_RevProg, ColumnNames.DataAlt_RevProg))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(Me.GetField(fields.DataAlt_RevProg, ColumnNames.DataAlt_RevProg), Value)
			End Set
		End Property

		''' <summary>
		''' String accessor; its parameter is VarChar of size 8.
		''' </summary>
		Public Overridable Property UsrAlt_RevProg As String
			Get
				Return MyBase.GetString(Me.GetField(fields.UsrAlt_RevProg, ColumnNames.UsrAlt_RevProg))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(Me.GetField(fields.UsrAlt_RevProg, ColumnNames.UsrAlt_RevProg), Value)
			End Set
		End Property

#End Region	

#Region "Query Builder"
		''' <summary>
		''' Filled lazily by the Where and Aggregate properties, giving one of each per entity.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		Private _aggregateClause As AggregateClause = Nothing
#End Region	

		''' <summary>
		''' One MyFields per entity instance, created along with the entity and shared by all its
		''' property accessors.
		''' </summary>
		Private fields As MyFields = New MyFields()
End Class
#End If
