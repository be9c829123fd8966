' Maps the OcorrenciaEventoREINF table to an ADO-backed entity. Typed and string-form properties
' read and write the row the loaded recordset is positioned on, and LoadAll and LoadByPrimaryKey
' fill that recordset with SELECT text. The Where, Aggregate and Joins builders register
' parameters on the base entity's Query; each builder is created once per entity and caches its
' per-column parameters until reset. Insert, update and delete commands are built on demand from
' the shared Parameters factory, with Num_oevtr as the identity key the database assigns. The
' info-based AddNew, Insert, Alter and Delete validate required fields first, then delegate to the
' base entity.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Per-instance state here (field slots, where and aggregate clauses, COM column-name wrapper,
''' joins proxy) is created lazily on first use and lives as long as the entity, so builders
''' obtained from one entity never affect another.
''' </summary>
Public MustInherit Class _OcorrenciaEventoREINF
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one ADO Field slot per column. Every typed property getter and setter hands its slot
	''' to GetField together with the column name, and every slot starts as Nothing.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on the first read of Where and reused afterwards, so the per-column caches inside it
	''' belong to this entity alone.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and reused afterwards, like the where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Stays Nothing until the first ColumnNamesCOM call.
	''' </summary>
	Private _columnNamesCOM As OcorrenciaEventoREINFColumnNames

	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' commands and every Where tear-off, so changing it retargets all of them at once.
		Me.QuerySource = "OcorrenciaEventoREINF"
	End Sub

#Region "Where Clause"
		''' <summary>
		''' Each column property returns one cached WhereParameter, obtained through TearOff on
		''' first read, so repeated reads of Where.DataCad_oevtr edit the same condition. Reading
		''' TearOff.DataCad_oevtr directly instead adds another condition on that column every time,
		''' which is how two bounds on one column can be built.
		''' </summary>
		<ComVisible(False)> _
		Public Class WhereClause
'
' [UAU].[dbo].[OcorrenciaEventoREINF]
'			CodOcorrencia_oevtr_W
'			DataCad_oevtr_W
'			Descricao_oevtr_W
'			Localizacao_oevtr_W
'			NumEvento_oevtr_W
'			Num_oevtr_W
'			TipoOcorrencia_oevtr_W
'			UsrCad_oevtr_W
'


			Public ReadOnly Property CodOcorrencia_oevtr() As WhereParameter
				Get
					' Only the first read reaches TearOff, so only the first read registers a
					' parameter with the query; later reads return the cached one.
					If _CodOcorrencia_oevtr_W Is Nothing Then
						_CodOcorrencia_oevtr_W = TearOff.CodOcorrencia_oevtr
					End If
					Return _CodOcorrencia_oevtr_W
				End Get
			End Property
			Public ReadOnly Property DataCad_oevtr() As WhereParameter
				Get
					If _DataCad_oevtr_W Is Nothing Then
						_DataCad_oevtr_W = TearOff.DataCad_oevtr
					End If
					Return _DataCad_oevtr_W
				End Get
			End Property
			Public ReadOnly Property Descricao_oevtr() As WhereParameter
				Get
					If _Descricao_oevtr_W Is Nothing Then
						_Descricao_oevtr_W = TearOff.Descricao_oevtr
					End If
					Return _Descricao_oevtr_W
				End Get
			End Property
			Public ReadOnly Property Localizacao_oevtr() As WhereParameter
				Get
					If _Localizacao_oevtr_W Is Nothing Then
						_Localizacao_oevtr_W = TearOff.Localizacao_oevtr
					End If
					Return _Localizacao_oevtr_W
				End Get
			End Property
			Public ReadOnly Property NumEvento_oevtr() As WhereParameter
				Get
					If _NumEvento_oevtr_W Is Nothing Then
						_NumEvento_oevtr_W = TearOff.NumEvento_oevtr
					End If
					Return _NumEvento_oevtr_W
				End Get
			End Property
			Public ReadOnly Property Num_oevtr() As WhereParameter
				Get
					If _Num_oevtr_W Is Nothing Then
						_Num_oevtr_W = TearOff.Num_oevtr
					End If
					Return _Num_oevtr_W
				End Get
			End Property
			Public ReadOnly Property TipoOcorrencia_oevtr() As WhereParameter
				Get
					If _TipoOcorrencia_oevtr_W Is Nothing Then
						_TipoOcorrencia_oevtr_W = TearOff.TipoOcorrencia_oevtr
					End If
					Return _TipoOcorrencia_oevtr_W
				End Get
			End Property
			Public ReadOnly Property UsrCad_oevtr() As WhereParameter
				Get
					If _UsrCad_oevtr_W Is Nothing Then
						_UsrCad_oevtr_W = TearOff.UsrCad_oevtr
					End If
					Return _UsrCad_oevtr_W
				End Get
			End Property

			''' <summary>
			''' Cache slots behind the column properties. Nothing means no condition has been
			''' registered through that property since construction or the last WhereClauseReset.
			''' </summary>
			Private _CodOcorrencia_oevtr_W As WhereParameter = Nothing
			Private _DataCad_oevtr_W As WhereParameter = Nothing
			Private _Descricao_oevtr_W As WhereParameter = Nothing
			Private _Localizacao_oevtr_W As WhereParameter = Nothing
			Private _NumEvento_oevtr_W As WhereParameter = Nothing
			Private _Num_oevtr_W As WhereParameter = Nothing
			Private _TipoOcorrencia_oevtr_W As WhereParameter = Nothing
			Private _UsrCad_oevtr_W As WhereParameter = Nothing

			''' <summary>
			''' The caches and the query's where list are cleared together. Clearing only the caches
			''' would leave old conditions in the query, and flushing only the query would leave
			''' caches pointing at parameters it no longer holds. After both, the next read
			''' registers a fresh condition.
			''' </summary>
			Public Sub WhereClauseReset()

			_CodOcorrencia_oevtr_W = Nothing
			_DataCad_oevtr_W = Nothing
			_Descricao_oevtr_W = Nothing
			_Localizacao_oevtr_W = Nothing
			_NumEvento_oevtr_W = Nothing
			_Num_oevtr_W = Nothing
			_TipoOcorrencia_oevtr_W = Nothing
			_UsrCad_oevtr_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
			''' <summary>
			''' The entity supplies both the Query that receives the parameters and the QuerySource
			''' they are registered under.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
				''' <summary>
				''' One tear-off per clause, created lazily; it keeps no per-column state of its
				''' own, so sharing it carries nothing between columns.
				''' </summary>
				Public ReadOnly Property TearOff() As TearOffWhereParameter
					Get
						If _tearOff Is Nothing Then
							_tearOff = new TearOffWhereParameter(Me)
						End If

						Return _tearOff
					End Get
				End Property

				#Region "TearOffWhereParameter class"
				''' <summary>
				''' Every property read builds a new WhereParameter from the column name, a
				''' Parameters entry and the Equal operand, and adds it to the query under the
				''' entity's QuerySource before returning it; nothing is cached at this level.
				''' </summary>
				<ComVisible(False)> _
				Public Class TearOffWhereParameter

					Public Sub New(ByVal clause As WhereClause)
						Me._clause = clause
					End Sub
				
						Public ReadOnly Property CodOcorrencia_oevtr() As WhereParameter
							Get
								Dim where As WhereParameter = New WhereParameter(ColumnNames.CodOcorrencia_oevtr, Parameters.CodOcorrencia_oevtr, WhereParameter.Operand.Equal)
								' Registration happens inside the getter, so merely reading the
								' property adds a condition to the query even if the caller never
								' sets its value.
								Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
								Return where
							End Get
						End Property
						Public ReadOnly Property DataCad_oevtr() As WhereParameter
							Get
								Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_oevtr, Parameters.DataCad_oevtr, WhereParameter.Operand.Equal)
								Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
								Return where
							End Get
						End Property
						Public ReadOnly Property Descricao_oevtr() As WhereParameter
							Get
								Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_oevtr, Parameters.Descricao_oevtr, WhereParameter.Operand.Equal)
								Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
								Return where
							End Get
						End Property
						Public ReadOnly Property Localizacao_oevtr() As WhereParameter
							Get
								Dim where As WhereParameter = New WhereParameter(ColumnNames.Localizacao_oevtr, Parameters.Localizacao_oevtr, WhereParameter.Operand.Equal)
								Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
								Return where
							End Get
						End Property
						Public ReadOnly Property NumEvento_oevtr() As WhereParameter
							Get
								Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEvento_oevtr, Parameters.NumEvento_oevtr, WhereParameter.Operand.Equal)
								Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
								Return where
							End Get
						End Property
						Public ReadOnly Property Num_oevtr() As WhereParameter
							Get
								Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_oevtr, Parameters.Num_oevtr, WhereParameter.Operand.Equal)
								Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
								Return where
							End Get
						End Property
						Public ReadOnly Property TipoOcorrencia_oevtr() As WhereParameter
							Get
								Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOcorrencia_oevtr, Parameters.TipoOcorrencia_oevtr, WhereParameter.Operand.Equal)
								Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
								Return where
							End Get
						End Property
						Public ReadOnly Property UsrCad_oevtr() As WhereParameter
							Get
								Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_oevtr, Parameters.UsrCad_oevtr, WhereParameter.Operand.Equal)
								Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
								Return where
							End Get
						End Property


					''' <summary>
					''' Back-reference to the owning clause, the only route by which the tear-off
					''' reaches the entity and its Query.
					''' </summary>
					Private _clause as WhereClause
				End Class
				#End Region	

				Private _tearOff As TearOffWhereParameter
			Private _entity As BusinessEntity
		End Class

#End Region	

#Region "Aggregate Clause"
		''' <summary>
		''' Mirrors WhereClause for aggregates: each column property caches one AggregateParameter
		''' obtained through TearOff, and AggregateClauseReset empties those caches and the query's
		''' aggregate list together.
		''' </summary>
		<ComVisible(False)> _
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

				Public ReadOnly Property CodOcorrencia_oevtr() As AggregateParameter
					Get
						' The first read goes through TearOff and is therefore the only one that
						' appends an aggregate parameter to the query.
						If _CodOcorrencia_oevtr_W Is Nothing Then
							_CodOcorrencia_oevtr_W = TearOff.CodOcorrencia_oevtr
						End If
						Return _CodOcorrencia_oevtr_W
					End Get
				End Property
				Public ReadOnly Property DataCad_oevtr() As AggregateParameter
					Get
						If _DataCad_oevtr_W Is Nothing Then
							_DataCad_oevtr_W = TearOff.DataCad_oevtr
						End If
						Return _DataCad_oevtr_W
					End Get
				End Property
				Public ReadOnly Property Descricao_oevtr() As AggregateParameter
					Get
						If _Descricao_oevtr_W Is Nothing Then
							_Descricao_oevtr_W = TearOff.Descricao_oevtr
						End If
						Return _Descricao_oevtr_W
					End Get
				End Property
				Public ReadOnly Property Localizacao_oevtr() As AggregateParameter
					Get
						If _Localizacao_oevtr_W Is Nothing Then
							_Localizacao_oevtr_W = TearOff.Localizacao_oevtr
						End If
						Return _Localizacao_oevtr_W
					End Get
				End Property
				Public ReadOnly Property NumEvento_oevtr() As AggregateParameter
					Get
						If _NumEvento_oevtr_W Is Nothing Then
							_NumEvento_oevtr_W = TearOff.NumEvento_oevtr
						End If
						Return _NumEvento_oevtr_W
					End Get
				End Property
				Public ReadOnly Property Num_oevtr() As AggregateParameter
					Get
						If _Num_oevtr_W Is Nothing Then
							_Num_oevtr_W = TearOff.Num_oevtr
						End If
						Return _Num_oevtr_W
					End Get
				End Property
				Public ReadOnly Property TipoOcorrencia_oevtr() As AggregateParameter
					Get
						If _TipoOcorrencia_oevtr_W Is Nothing Then
							_TipoOcorrencia_oevtr_W = TearOff.TipoOcorrencia_oevtr
						End If
						Return _TipoOcorrencia_oevtr_W
					End Get
				End Property
				Public ReadOnly Property UsrCad_oevtr() As AggregateParameter
					Get
						If _UsrCad_oevtr_W Is Nothing Then
							_UsrCad_oevtr_W = TearOff.UsrCad_oevtr
						End If
						Return _UsrCad_oevtr_W
					End Get
				End Property

			Private _CodOcorrencia_oevtr_W As AggregateParameter = Nothing
			Private _DataCad_oevtr_W As AggregateParameter = Nothing
			Private _Descricao_oevtr_W As AggregateParameter = Nothing
			Private _Localizacao_oevtr_W As AggregateParameter = Nothing
			Private _NumEvento_oevtr_W As AggregateParameter = Nothing
			Private _Num_oevtr_W As AggregateParameter = Nothing
			Private _TipoOcorrencia_oevtr_W As AggregateParameter = Nothing
			Private _UsrCad_oevtr_W As AggregateParameter = Nothing

		''' <summary>
		''' Same pairing as WhereClauseReset: the caches and the query's aggregate list are emptied
		''' together, so later reads register anew instead of returning parameters the query has
		''' dropped.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodOcorrencia_oevtr_W = Nothing
		_DataCad_oevtr_W = Nothing
		_Descricao_oevtr_W = Nothing
		_Localizacao_oevtr_W = Nothing
		_NumEvento_oevtr_W = Nothing
		_Num_oevtr_W = Nothing
		_TipoOcorrencia_oevtr_W = Nothing
		_UsrCad_oevtr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates an AggregateParameter from the column name and its Parameters entry
		''' and appends it to the query. Unlike the where tear-off, it passes no QuerySource and no
		''' operand.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter


				Public ReadOnly Property CodOcorrencia_oevtr() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodOcorrencia_oevtr, Parameters.CodOcorrencia_oevtr)
						' Reading a tear-off property twice appends two aggregate parameters for
						' the same column.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_oevtr() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_oevtr, Parameters.DataCad_oevtr)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Descricao_oevtr() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_oevtr, Parameters.Descricao_oevtr)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Localizacao_oevtr() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Localizacao_oevtr, Parameters.Localizacao_oevtr)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumEvento_oevtr() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEvento_oevtr, Parameters.NumEvento_oevtr)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_oevtr() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_oevtr, Parameters.Num_oevtr)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoOcorrencia_oevtr() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOcorrencia_oevtr, Parameters.TipoOcorrencia_oevtr)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_oevtr() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_oevtr, Parameters.UsrCad_oevtr)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Private _clause as AggregateClause
		End Class
		#End Region	

			Private _entity As BusinessEntity
		End Class

#End Region	

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Loads every row of the table. No parameters are bound, so parametersList stays Nothing, and
	''' the result is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parametersList As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametersList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row whose identity key equals Num_oevtr. The text is the parameter declaration
	''' prefix from CriaDeclaracaoParametros, then the SELECT, then the base predicate for the key
	''' fields listed by GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Byval Num_oevtr As Long) As Boolean

		Dim parametersList As ListDictionary = New ListDictionary()
		Dim where As String = ""

		' The key value travels in parametersList under the Num_oevtr parameter, so it is bound
		' rather than written into the SQL text.
		parametersList.Add(_OcorrenciaEventoREINF.Parameters.Num_oevtr, Num_oevtr)

		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametersList)
		' At this point where is still empty, so this line ends in "WHERE " and the key predicate
		' is appended only when the final text is assembled below.
		strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
		where = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL + where, parametersList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Returns a single lazily created wrapper whose instance properties echo the ColumnNames
	''' constants, for callers that go through the COM-visible class rather than the constants.
	''' </summary>
	Public Function ColumnNamesCOM() As OcorrenciaEventoREINFColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New OcorrenciaEventoREINFColumnNames()
		End If
		Return _columnNamesCOM
	End Function

#Region "Properties"

	''' <summary>
	''' Each typed property reads or writes the current row by passing its MyFields slot and column
	''' name to GetField and converting with the matching base Get or Set method. The value always
	''' refers to whichever row the recordset is positioned on.
	''' </summary>
	Public Overridable Property Num_oevtr() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Num_oevtr, ColumnNames.Num_oevtr))
		End Get
		Set(ByVal value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Num_oevtr, ColumnNames.Num_oevtr), value)
		End Set
	End Property

	Public Overridable Property NumEvento_oevtr() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumEvento_oevtr, ColumnNames.NumEvento_oevtr))
		End Get
		Set(ByVal value As Long)
			MyBase.SetLong(MyBase.GetField(fields.NumEvento_oevtr, ColumnNames.NumEvento_oevtr), value)
		End Set
	End Property

	Public Overridable Property CodOcorrencia_oevtr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodOcorrencia_oevtr, ColumnNames.CodOcorrencia_oevtr))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CodOcorrencia_oevtr, ColumnNames.CodOcorrencia_oevtr), value)
		End Set
	End Property

	Public Overridable Property Descricao_oevtr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_oevtr, ColumnNames.Descricao_oevtr))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_oevtr, ColumnNames.Descricao_oevtr), value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter declared for this column, which gives a range of 0 to
	''' 255.
	''' </summary>
	Public Overridable Property TipoOcorrencia_oevtr() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoOcorrencia_oevtr, ColumnNames.TipoOcorrencia_oevtr))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoOcorrencia_oevtr, ColumnNames.TipoOcorrencia_oevtr), value)
		End Set
	End Property

	Public Overridable Property Localizacao_oevtr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Localizacao_oevtr, ColumnNames.Localizacao_oevtr))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Localizacao_oevtr, ColumnNames.Localizacao_oevtr), value)
		End Set
	End Property

	''' <summary>
	''' DateTime matches the DateTime parameter; ValidaDadosNotNull treats one particular value of
	''' it as missing.
	''' </summary>
	Public Overridable Property DataCad_oevtr() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_oevtr, ColumnNames.DataCad_oevtr))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_oevtr, ColumnNames.DataCad_oevtr), value)
		End Set
	End Property

	Public Overridable Property UsrCad_oevtr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_oevtr, ColumnNames.UsrCad_oevtr))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_oevtr, ColumnNames.UsrCad_oevtr), value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' The s_ properties map between SQL NULL and text. A null column reads as "", and assigning ""
	''' stores NULL. Any other text is converted by the base SetXAsString method and then written
	''' through the typed property; for example, s_Num_oevtr = "42" stores 42 through Num_oevtr.
	''' </summary>
	Public Overridable Property s_Num_oevtr() As String
		Get
			' NULL is checked first, so the conversion to text never runs on a null column.
			If MyBase.IsColumnNull(ColumnNames.Num_oevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_oevtr, ColumnNames.Num_oevtr))
			End If
		End Get
		Set(ByVal value As String)
			' In VB a Nothing string compares equal to String.Empty, so assigning Nothing also
			' stores NULL. Text made only of spaces is not equal and goes to the conversion
			' instead.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_oevtr)
			Else
				Me.Num_oevtr = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEvento_oevtr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumEvento_oevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumEvento_oevtr, ColumnNames.NumEvento_oevtr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumEvento_oevtr)
			Else
				Me.NumEvento_oevtr = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodOcorrencia_oevtr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodOcorrencia_oevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodOcorrencia_oevtr, ColumnNames.CodOcorrencia_oevtr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodOcorrencia_oevtr)
			Else
				Me.CodOcorrencia_oevtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_oevtr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descricao_oevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_oevtr, ColumnNames.Descricao_oevtr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Descricao_oevtr)
			Else
				Me.Descricao_oevtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoOcorrencia_oevtr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoOcorrencia_oevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoOcorrencia_oevtr, ColumnNames.TipoOcorrencia_oevtr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TipoOcorrencia_oevtr)
			Else
				' The converted value goes through TipoOcorrencia_oevtr, so it takes the same
				' SetByte path as a direct assignment.
				Me.TipoOcorrencia_oevtr = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Localizacao_oevtr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Localizacao_oevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Localizacao_oevtr, ColumnNames.Localizacao_oevtr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Localizacao_oevtr)
			Else
				Me.Localizacao_oevtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_oevtr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_oevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_oevtr, ColumnNames.DataCad_oevtr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_oevtr)
			Else
				' Parsing is done by SetDateTimeAsString, and the result is stored through
				' DataCad_oevtr like a direct assignment.
				Me.DataCad_oevtr = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_oevtr() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_oevtr) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_oevtr, ColumnNames.UsrCad_oevtr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_oevtr)
			Else
				Me.UsrCad_oevtr = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

#End Region

	''' <summary>
	''' Creates one WhereClause bound to this entity on first read; later reads return that
	''' instance, so its cached parameters persist until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Same lazy single instance as Where, holding the aggregate caches until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

		''' <summary>
		''' ComClass exposes these instance properties to COM clients. Each returns the matching
		''' ColumnNames constant, so the two lists must name the same columns.
		''' </summary>
		<ComClass()> _
		Public Class OcorrenciaEventoREINFColumnNames

		Public ReadOnly Property Num_oevtr() As String
			Get
				Return ColumnNames.Num_oevtr
			End Get
		End Property
		Public ReadOnly Property NumEvento_oevtr() As String
			Get
				Return ColumnNames.NumEvento_oevtr
			End Get
		End Property
		Public ReadOnly Property CodOcorrencia_oevtr() As String
			Get
				Return ColumnNames.CodOcorrencia_oevtr
			End Get
		End Property
		Public ReadOnly Property Descricao_oevtr() As String
			Get
				Return ColumnNames.Descricao_oevtr
			End Get
		End Property
		Public ReadOnly Property TipoOcorrencia_oevtr() As String
			Get
				Return ColumnNames.TipoOcorrencia_oevtr
			End Get
		End Property
		Public ReadOnly Property Localizacao_oevtr() As String
			Get
				Return ColumnNames.Localizacao_oevtr
			End Get
		End Property
		Public ReadOnly Property DataCad_oevtr() As String
			Get
				Return ColumnNames.DataCad_oevtr
			End Get
		End Property
		Public ReadOnly Property UsrCad_oevtr() As String
			Get
				Return ColumnNames.UsrCad_oevtr
			End Get
		End Property
	End Class

	''' <summary>
	''' These are the column names as stored in the table. They key GetField, IsColumnNull,
	''' SetColumnNull, the join-condition dictionaries and GetPrimaryKeyFields, so a renamed column
	''' changes here and nowhere else in this class.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Num_oevtr As String = "Num_oevtr"
		Public Const NumEvento_oevtr As String = "NumEvento_oevtr"
		Public Const CodOcorrencia_oevtr As String = "CodOcorrencia_oevtr"
		Public Const Descricao_oevtr As String = "Descricao_oevtr"
		Public Const TipoOcorrencia_oevtr As String = "TipoOcorrencia_oevtr"
		Public Const Localizacao_oevtr As String = "Localizacao_oevtr"
		Public Const DataCad_oevtr As String = "DataCad_oevtr"
		Public Const UsrCad_oevtr As String = "UsrCad_oevtr"
     End Class

	''' <summary>
	''' Private holder with one UAUADODB.Field per column; the entity passes each slot to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields
	
		Public Property Num_oevtr() As UAUADODB.Field
			Get
				Return Me._Num_oevtr
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Num_oevtr = value
			End Set    
		End Property
		Public Property NumEvento_oevtr() As UAUADODB.Field
			Get
				Return Me._NumEvento_oevtr
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._NumEvento_oevtr = value
			End Set    
		End Property
		Public Property CodOcorrencia_oevtr() As UAUADODB.Field
			Get
				Return Me._CodOcorrencia_oevtr
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._CodOcorrencia_oevtr = value
			End Set    
		End Property
		Public Property Descricao_oevtr() As UAUADODB.Field
			Get
				Return Me._Descricao_oevtr
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Descricao_oevtr = value
			End Set    
		End Property
		Public Property TipoOcorrencia_oevtr() As UAUADODB.Field
			Get
				Return Me._TipoOcorrencia_oevtr
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._TipoOcorrencia_oevtr = value
			End Set    
		End Property
		Public Property Localizacao_oevtr() As UAUADODB.Field
			Get
				Return Me._Localizacao_oevtr
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Localizacao_oevtr = value
			End Set    
		End Property
		Public Property DataCad_oevtr() As UAUADODB.Field
			Get
				Return Me._DataCad_oevtr
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._DataCad_oevtr = value
			End Set    
		End Property
		Public Property UsrCad_oevtr() As UAUADODB.Field
			Get
				Return Me._UsrCad_oevtr
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._UsrCad_oevtr = value
			End Set    
		End Property
		
		Private _Num_oevtr As UAUADODB.Field
		Private _NumEvento_oevtr As UAUADODB.Field
		Private _CodOcorrencia_oevtr As UAUADODB.Field
		Private _Descricao_oevtr As UAUADODB.Field
		Private _TipoOcorrencia_oevtr As UAUADODB.Field
		Private _Localizacao_oevtr As UAUADODB.Field
		Private _DataCad_oevtr As UAUADODB.Field
		Private _UsrCad_oevtr As UAUADODB.Field
	End Class
		
	''' <summary>
	''' Each shared property calls CriaADODBAParameter on every read, passing the @-prefixed column
	''' name, the SQL type and a size. The VarChar columns get sizes 6, 1000, 250 and 8, and the
	''' BigInt, TinyInt and DateTime ones get 0. GetInsertCommand and AddJoinCondition strip the @
	''' from the parameter name to get the column name back.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_oevtr() As Parameter
			Get
				Dim parameter As Parameter = UAUADODBUtil.CriaADODBAParameter("@Num_oevtr", SqlDbType.BigInt, 0)
				Return parameter
			End Get
		End Property

		Public Shared ReadOnly Property NumEvento_oevtr() As Parameter
			Get
				Dim parameter As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumEvento_oevtr", SqlDbType.BigInt, 0)
				Return parameter
			End Get
		End Property

		Public Shared ReadOnly Property CodOcorrencia_oevtr() As Parameter
			Get
				Dim parameter As Parameter = UAUADODBUtil.CriaADODBAParameter("@CodOcorrencia_oevtr", SqlDbType.VarChar, 6)
				Return parameter
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_oevtr() As Parameter
			Get
				Dim parameter As Parameter = UAUADODBUtil.CriaADODBAParameter("@Descricao_oevtr", SqlDbType.VarChar, 1000)
				Return parameter
			End Get
		End Property

		Public Shared ReadOnly Property TipoOcorrencia_oevtr() As Parameter
			Get
				Dim parameter As Parameter = UAUADODBUtil.CriaADODBAParameter("@TipoOcorrencia_oevtr", SqlDbType.TinyInt, 0)
				Return parameter
			End Get
		End Property

		Public Shared ReadOnly Property Localizacao_oevtr() As Parameter
			Get
				Dim parameter As Parameter = UAUADODBUtil.CriaADODBAParameter("@Localizacao_oevtr", SqlDbType.VarChar, 250)
				Return parameter
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_oevtr() As Parameter
			Get
				Dim parameter As Parameter = UAUADODBUtil.CriaADODBAParameter("@DataCad_oevtr", SqlDbType.DateTime, 0)
				Return parameter
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_oevtr() As Parameter
			Get
				Dim parameter As Parameter = UAUADODBUtil.CriaADODBAParameter("@UsrCad_oevtr", SqlDbType.VarChar, 8)
				Return parameter
			End Get
		End Property


	End Class

	''' <summary>
	''' Builds an INSERT that lists every column except the identity key, then selects
	''' SCOPE_IDENTITY() into the key's output parameter. Placeholders are positional ?, so the
	''' parameter order from CreateParameters decides which value lands in which column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim params As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' For the seven non-key parameters, the loop produces
		' "[NumEvento_oevtr],...,[UsrCad_oevtr]," and "?,?,?,?,?,?,?,". The trailing comma of each
		' is cut off below by ToString(0, Length - 1).
		For Each p As Parameter In cmd.Parameters
			' The key is excluded by comparing names, so it is left out of the column and value
			' lists but stays in the command to receive the generated key.
			If p.Name <> Parameters.Num_oevtr.Name Then
				params.Append("[" + p.Name.Replace("@", "") + "]")
				params.Append(","c)

				values.Append("?")
				values.Append(","c)
			End If
		Next

		Dim tParameter As UAUADODB.Parameter = New UAUADODB.Parameter()
			' Marking the key parameter as output lets the value of SCOPE_IDENTITY() come back
			' through it once the command runs.
			cmd.Parameters(Parameters.Num_oevtr.Name).Direction = ParameterDirectionEnum.adParamOutput

		' The final ? belongs to the output key parameter. This is why CreateParameters appends
		' Num_oevtr after all the others: moving it earlier would shift every value into the wrong
		' column.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})" & _
										" " & _
                                        " SELECT {3} = SCOPE_IDENTITY() " & _
                                        " ",
            Me.QuerySource,
            params.ToString(0, params.Length - 1),
            values.ToString(0, values.Length - 1),
            "?")
		return cmd

	End Function	
   
	''' <summary>
	''' Update binds all eight parameters, key included, and leaves the SET and WHERE text to
	''' GetSQLUpdate, which receives the collection in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = CommandTypeEnum.adCmdText


		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function	
	
	''' <summary>
	''' Delete binds only the key parameter. The text starts with the declaration prefix that
	''' CriaDeclaracaoParametros builds from the command, followed by DELETE with the base key
	''' predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim parametersList As System.Text.StringBuilder = New System.Text.StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		cmd.Parameters.Append(_OcorrenciaEventoREINF.Parameters.Num_oevtr)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
			.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		End With

		Return cmd

	End Function	

	''' <summary>
	''' Fixed order of the eight parameters shared by insert and update. The identity key must stay
	''' last because the insert text puts its placeholder last.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(_OcorrenciaEventoREINF.Parameters.NumEvento_oevtr)
		cmd.Parameters.Append(_OcorrenciaEventoREINF.Parameters.CodOcorrencia_oevtr)
		cmd.Parameters.Append(_OcorrenciaEventoREINF.Parameters.Descricao_oevtr)
		cmd.Parameters.Append(_OcorrenciaEventoREINF.Parameters.TipoOcorrencia_oevtr)
		cmd.Parameters.Append(_OcorrenciaEventoREINF.Parameters.Localizacao_oevtr)
		cmd.Parameters.Append(_OcorrenciaEventoREINF.Parameters.DataCad_oevtr)
		cmd.Parameters.Append(_OcorrenciaEventoREINF.Parameters.UsrCad_oevtr)
		cmd.Parameters.Append(_OcorrenciaEventoREINF.Parameters.Num_oevtr)
	End Sub
	
	''' <summary>
	''' Num_oevtr alone is the key, and it is also the identity, so both the base key predicate and
	''' the insert's output parameter depend on this column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Return New String() {
    		ColumnNames.Num_oevtr
		}
	
	End Function 'getPrimaryKeyFields

	''' <summary>
	''' The insert never writes this column; its value comes back from SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetIdentityField() As String

			Return ColumnNames.Num_oevtr
	
	End Function 'GetIdentityField

	''' <summary>
	''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. An Index
	''' at or past RowCount leaves the cursor on the last row; zero or a negative Index gives the
	''' first row. With RowCount 3, Item(2) steps twice and lands on the third row, while Item(5)
	''' steps twice and lands on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		Dim idx As Integer
		' When RowCount is 0, every Index only rewinds: an Index of 0 or more lands here, and the
		' loop from 0 to -2 takes no steps.
		If (Index >= MyBase.RowCount) Then
			MyBase.Rewind()
			For idx = 0 To (MyBase.RowCount - 2)
				MyBase.MoveNext()
			Next
		Else
			If (Index <= 0) Then
				MyBase.Rewind()
				Return
			End If
			MyBase.Rewind()
			For idx = 0 To (Index - 1)
				MyBase.MoveNext()
			Next
		End If
 
	End Sub
	
	''' <summary>
	''' The JoinsProxy is created and passed to SetJoins only on the first read; every later read
	''' returns that same proxy without calling SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Object.ReferenceEquals(Me._joins, Nothing) Then
				Me._joins = new JoinsProxy()
				MyBase.Query.SetJoins(Me._joins)
			End If
			
			return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
	
	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the joins list and exposes this table's columns as join
	''' conditions. Conditions are cached in the _J fields, and the tear-off looks up existing ones
	''' in the JoinParameter by column name, so repeated reads never add a duplicate.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		#Region "TearOff's class"

		''' <summary>
		''' Unlike the where tear-off, each property first looks its column up in JoinConditions and
		''' creates and adds a condition only when it is missing, so two reads return the same
		''' condition.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_oevtr() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_oevtr) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Num_oevtr)
					Else
						' The table name is passed here as a literal, not as QuerySource, so
						' changing QuerySource does not change the conditions built by this
						' tear-off.
						joinCond = New JoinCondition(ColumnNames.Num_oevtr, Parameters.Num_oevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEventoREINF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property
			Public ReadOnly Property NumEvento_oevtr() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEvento_oevtr) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.NumEvento_oevtr)
					Else
						joinCond = New JoinCondition(ColumnNames.NumEvento_oevtr, Parameters.NumEvento_oevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEventoREINF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property
			Public ReadOnly Property CodOcorrencia_oevtr() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodOcorrencia_oevtr) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.CodOcorrencia_oevtr)
					Else
						joinCond = New JoinCondition(ColumnNames.CodOcorrencia_oevtr, Parameters.CodOcorrencia_oevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEventoREINF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property
			Public ReadOnly Property Descricao_oevtr() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_oevtr) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Descricao_oevtr)
					Else
						joinCond = New JoinCondition(ColumnNames.Descricao_oevtr, Parameters.Descricao_oevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEventoREINF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property
			Public ReadOnly Property TipoOcorrencia_oevtr() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoOcorrencia_oevtr) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.TipoOcorrencia_oevtr)
					Else
						joinCond = New JoinCondition(ColumnNames.TipoOcorrencia_oevtr, Parameters.TipoOcorrencia_oevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEventoREINF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property
			Public ReadOnly Property Localizacao_oevtr() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Localizacao_oevtr) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.Localizacao_oevtr)
					Else
						joinCond = New JoinCondition(ColumnNames.Localizacao_oevtr, Parameters.Localizacao_oevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEventoREINF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property
			Public ReadOnly Property DataCad_oevtr() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_oevtr) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.DataCad_oevtr)
					Else
						joinCond = New JoinCondition(ColumnNames.DataCad_oevtr, Parameters.DataCad_oevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEventoREINF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property
			Public ReadOnly Property UsrCad_oevtr() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_oevtr) Then
						joinCond = Me._clause.JoinConditions(ColumnNames.UsrCad_oevtr)
					Else
						joinCond = New JoinCondition(ColumnNames.UsrCad_oevtr, Parameters.UsrCad_oevtr, "", WhereParameter.Operand.Equal, False, Nothing, "OcorrenciaEventoREINF")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		
		#End Region	

		''' <summary>
		''' Shared tear-off over the same JoinParameter; it keeps no per-column state, so the
		''' dictionary inside the JoinParameter is what makes lookups repeatable.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		Public Sub AddResultColumn(ByVal ColumnName As String)

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' The JoinParameter's dictionary and this wrapper's cached conditions are cleared
		''' together. Clearing only one would let a cached property return a condition the
		''' JoinParameter no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()

			_joinparameter.JoinConditions.Clear()
			_Num_oevtr_J = Nothing
			_NumEvento_oevtr_J = Nothing
			_CodOcorrencia_oevtr_J = Nothing
			_Descricao_oevtr_J = Nothing
			_TipoOcorrencia_oevtr_J = Nothing
			_Localizacao_oevtr_J = Nothing
			_DataCad_oevtr_J = Nothing
			_UsrCad_oevtr_J = Nothing

		End Sub

		''' <summary>
		''' Keys the condition by the column name taken from ColumnParameter, written as
		''' [alias].[column] when FromJoinClause is given. With alias E and
		''' Parameters.NumEvento_oevtr the key is "[E].[NumEvento_oevtr]"; with Nothing it is just
		''' "NumEvento_oevtr". An existing condition under that key is returned unchanged, so a
		''' second call with another Operand keeps the first operand.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
		  ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim joinCond As JoinCondition

			Dim foreignKeyName As String
			If FromJoinClause Is Nothing Then
				foreignKeyName = ColumnParameter.Name.Replace("@", "")
			Else
				foreignKeyName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If


			If _joinparameter.JoinConditions.ContainsKey(foreignKeyName) Then
				joinCond = _joinparameter.JoinConditions(foreignKeyName)
			Else
				joinCond = New JoinCondition(foreignKeyName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joinCond)
			End If

			Return joinCond
		End Function

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

			''' <summary>
			''' The cache lives only as long as this wrapper. JoinsProxy builds a new JoinClause on
			''' every lookup, so the cache starts empty each time, and the tear-off then finds the
			''' stored condition by name.
			''' </summary>
			Public ReadOnly Property Num_oevtr() As JoinCondition
				Get
					If _Num_oevtr_J Is Nothing Then
						_Num_oevtr_J = TearOff.Num_oevtr
					End If
					Return _Num_oevtr_J
				End Get
			End Property
			Public ReadOnly Property NumEvento_oevtr() As JoinCondition
				Get
					If _NumEvento_oevtr_J Is Nothing Then
						_NumEvento_oevtr_J = TearOff.NumEvento_oevtr
					End If
					Return _NumEvento_oevtr_J
				End Get
			End Property
			Public ReadOnly Property CodOcorrencia_oevtr() As JoinCondition
				Get
					If _CodOcorrencia_oevtr_J Is Nothing Then
						_CodOcorrencia_oevtr_J = TearOff.CodOcorrencia_oevtr
					End If
					Return _CodOcorrencia_oevtr_J
				End Get
			End Property
			Public ReadOnly Property Descricao_oevtr() As JoinCondition
				Get
					If _Descricao_oevtr_J Is Nothing Then
						_Descricao_oevtr_J = TearOff.Descricao_oevtr
					End If
					Return _Descricao_oevtr_J
				End Get
			End Property
			Public ReadOnly Property TipoOcorrencia_oevtr() As JoinCondition
				Get
					If _TipoOcorrencia_oevtr_J Is Nothing Then
						_TipoOcorrencia_oevtr_J = TearOff.TipoOcorrencia_oevtr
					End If
					Return _TipoOcorrencia_oevtr_J
				End Get
			End Property
			Public ReadOnly Property Localizacao_oevtr() As JoinCondition
				Get
					If _Localizacao_oevtr_J Is Nothing Then
						_Localizacao_oevtr_J = TearOff.Localizacao_oevtr
					End If
					Return _Localizacao_oevtr_J
				End Get
			End Property
			Public ReadOnly Property DataCad_oevtr() As JoinCondition
				Get
					If _DataCad_oevtr_J Is Nothing Then
						_DataCad_oevtr_J = TearOff.DataCad_oevtr
					End If
					Return _DataCad_oevtr_J
				End Get
			End Property
			Public ReadOnly Property UsrCad_oevtr() As JoinCondition
				Get
					If _UsrCad_oevtr_J Is Nothing Then
						_UsrCad_oevtr_J = TearOff.UsrCad_oevtr
					End If
					Return _UsrCad_oevtr_J
				End Get
			End Property


		Private _Num_oevtr_J As JoinCondition = Nothing
		Private _NumEvento_oevtr_J As JoinCondition = Nothing
		Private _CodOcorrencia_oevtr_J As JoinCondition = Nothing
		Private _Descricao_oevtr_J As JoinCondition = Nothing
		Private _TipoOcorrencia_oevtr_J As JoinCondition = Nothing
		Private _Localizacao_oevtr_J As JoinCondition = Nothing
		Private _DataCad_oevtr_J As JoinCondition = Nothing
		Private _UsrCad_oevtr_J As JoinCondition = Nothing
		
			Private _joinparameter As JoinParameter
	End Class

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Looks up the alias in the inherited list and wraps the stored JoinParameter in a new
		''' JoinClause on every access. An unknown alias returns Nothing instead of raising.
		''' </summary>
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
		
#End Region	

	''' <summary>
	''' Shared validation step for AddNew, Insert and Alter. It runs only the required-field check,
	''' and Throw rethrows whatever that raises with its original stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objOcorrenciaEventoREINFInfo As OcorrenciaEventoREINFInfo)

		Try
			ValidaDadosNotNull(objOcorrenciaEventoREINFInfo)
		Catch ex As Exception
			Throw
		End Try

 						
	End Sub

	Private Sub ValidaDELETE(ByVal Num_oevtr As Long)

 				
	End Sub

	'validar campos obrigatórios
	Private Sub ValidaDadosNotNull(ByVal objOcorrenciaEventoREINFInfo As OcorrenciaEventoREINFInfo)

		' campos collects the name of each missing required field, each followed by a comma. If
		' Descricao_oevtr and UsrCad_oevtr are Nothing, it ends as "Descricao_oevtr,UsrCad_oevtr,"
		' and that text goes to ExceptionValoresInvalidos. NumEvento_oevtr, TipoOcorrencia_oevtr
		' and Localizacao_oevtr are not checked.
		Dim campos As String = ""

		Try

			' Only Nothing fails this check; an empty string passes.
			If IF(objOcorrenciaEventoREINFInfo.CodOcorrencia_oevtr Is Nothing , True ,false)  Then
				campos += "CodOcorrencia_oevtr,"
			End If
 			If IF(objOcorrenciaEventoREINFInfo.Descricao_oevtr Is Nothing , True ,false)  Then
				campos += "Descricao_oevtr,"
			End If
			' DataCad_oevtr counts as missing when it equals the Date that CType produces from
			' this literal; any other date passes.
			If objOcorrenciaEventoREINFInfo.DataCad_oevtr = CType("#12:00:00 AM#",Date) Then
				campos += "DataCad_oevtr,"
			End If
 			If IF(objOcorrenciaEventoREINFInfo.UsrCad_oevtr Is Nothing , True ,false)  Then
				campos += "UsrCad_oevtr,"
			End If

		
			' Every missing field is reported in one exception, rather than stopping at the first.
			If campos <> ""  Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		
		Catch ex As Exception

			Throw
		End Try

 				
	End Sub


	''' <summary>
	''' Adds or reuses an in-memory row. With rows loaded, it first positions on the row whose key
	''' matches the info and adds a row only if none is found, so an existing row is overwritten
	''' with the info's values. With no rows loaded, it always adds. Num_oevtr is never copied, so
	''' the key is left to the identity column or the found row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objOcorrenciaEventoREINFInfo As OcorrenciaEventoREINFInfo)

		Try
			'validar campos not null
			ValidaDados(objOcorrenciaEventoREINFInfo)

			' With RowCount 0 the key search is skipped, since no loaded row could match.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objOcorrenciaEventoREINFInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

		
			'----campos da tabela----
			Me.NumEvento_oevtr = objOcorrenciaEventoREINFInfo.NumEvento_oevtr
			Me.CodOcorrencia_oevtr = objOcorrenciaEventoREINFInfo.CodOcorrencia_oevtr
			Me.Descricao_oevtr = objOcorrenciaEventoREINFInfo.Descricao_oevtr
			Me.TipoOcorrencia_oevtr = objOcorrenciaEventoREINFInfo.TipoOcorrencia_oevtr
 			' Localizacao_oevtr is the only column whose null state is carried over from the info;
 			' every other column is assigned directly.
 			If objOcorrenciaEventoREINFInfo.IsColumnNull(objOcorrenciaEventoREINFInfo.ColumnNames.Localizacao_oevtr) Then
				Me.SetColumnNull(objOcorrenciaEventoREINFInfo.ColumnNames.Localizacao_oevtr)
			Else
				Me.Localizacao_oevtr = objOcorrenciaEventoREINFInfo.Localizacao_oevtr
			End If
 			Me.DataCad_oevtr = objOcorrenciaEventoREINFInfo.DataCad_oevtr
			Me.UsrCad_oevtr = objOcorrenciaEventoREINFInfo.UsrCad_oevtr

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates the info, lets the base class insert it, then returns the info's Num_oevtr. CInt
	''' narrows that Long key to Integer, so a key above 2,147,483,647 cannot be returned as is.
	''' </summary>
	Public Function Insert(ByVal objOcorrenciaEventoREINFInfo As OcorrenciaEventoREINFInfo) As Integer

		Try
			'validar campos not null
			ValidaDados(objOcorrenciaEventoREINFInfo)

			MyBase.Insert(objOcorrenciaEventoREINFInfo)
			Return CInt(objOcorrenciaEventoREINFInfo.Num_oevtr)

		Catch ex As Exception
			Throw
		End Try

	End Function

	

	
	''' <summary>
	''' Runs the same required-field validation as Insert before the base class writes the info's
	''' values.
	''' </summary>
	Public Sub Alter(ByVal objOcorrenciaEventoREINFInfo As OcorrenciaEventoREINFInfo)
		Try
			'validar campos not null
			ValidaDados(objOcorrenciaEventoREINFInfo)

			MyBase.Alter(objOcorrenciaEventoREINFInfo)


		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info that carries only the key and delegates, so deleting by key and deleting by
	''' info follow one path.
	''' </summary>
	Public Sub Delete(ByVal Num_oevtr As Long)
		Try
			ValidaDELETE(Num_oevtr)
			Dim temp As OcorrenciaEventoREINFInfo = New OcorrenciaEventoREINFInfo
			temp.Num_oevtr = Num_oevtr
			Delete(temp)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes by the info's key through the base class. When rows are loaded, it also removes the
	''' matching row from the local view so the loaded data matches the table. Position and filter
	''' are saved before the search and restored after it, whether or not the row was found.
	''' </summary>
	Public Sub Delete(ByVal objOcorrenciaEventoREINFInfo As OcorrenciaEventoREINFInfo)
		Dim OcorrenciaEventoREINF As OcorrenciaEventoREINF = New OcorrenciaEventoREINF()

		Try

			ValidaDELETE(objOcorrenciaEventoREINFInfo.Num_oevtr)
			MyBase.Delete(objOcorrenciaEventoREINFInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				Dim dadosPvtChave As OcorrenciaEventoREINFInfo = New OcorrenciaEventoREINFInfo
				dadosPvtChave.Num_oevtr = objOcorrenciaEventoREINFInfo.Num_oevtr
				MyBase.FindByPrimaryKey(dadosPvtChave)
				' EOF after FindByPrimaryKey means the deleted row was not among the loaded ones,
				' so nothing local is removed.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Returns a new info object that snapshots the current row, key included; changing the info
	''' afterwards does not touch the entity.
	''' </summary>
	Public Function GetInfoData() As OcorrenciaEventoREINFInfo

		Dim objOcorrenciaEventoREINFInfo As OcorrenciaEventoREINFInfo = New OcorrenciaEventoREINFInfo()

		' The info keeps its default values when EOF or BOF is true, which in ADO means the
		' view has no current row.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objOcorrenciaEventoREINFInfo.Num_oevtr = Me.Num_oevtr
			objOcorrenciaEventoREINFInfo.NumEvento_oevtr = Me.NumEvento_oevtr
			objOcorrenciaEventoREINFInfo.CodOcorrencia_oevtr = Me.CodOcorrencia_oevtr
			objOcorrenciaEventoREINFInfo.Descricao_oevtr = Me.Descricao_oevtr
			objOcorrenciaEventoREINFInfo.TipoOcorrencia_oevtr = Me.TipoOcorrencia_oevtr
 			' A null Localizacao_oevtr leaves the info's default in place instead of reading the
 			' column through the typed getter.
 			If Not me.IsColumnNull("Localizacao_oevtr") Then
				objOcorrenciaEventoREINFInfo.Localizacao_oevtr = Me.Localizacao_oevtr
			End If
			objOcorrenciaEventoREINFInfo.DataCad_oevtr = Me.DataCad_oevtr
			objOcorrenciaEventoREINFInfo.UsrCad_oevtr = Me.UsrCad_oevtr

		End If

		Return objOcorrenciaEventoREINFInfo

	End Function
End Class
