' Maps the ItensRecebidas table onto an ADO-backed entity. Typed properties read and write the
' current row's fields, and their s_ twins treat empty text as database null. Info objects carry
' rows in and out through AddNew, Insert, Alter, Delete and GetInfoData. Queries are built in
' layers: the Where, Aggregate and Joins properties lazily create clause objects, and their
' per-column properties register parameters with the entity's Query. Those properties cache what
' they register, so repeated reads do not register it twice before the matching reset. SQL text
' for load, insert, update and delete comes from QuerySource, set in the constructor, and the
' shared Parameters factory, and five columns form the primary key.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Encapsulates the 'ItensRecebidas' table
''' </summary>
Public MustInherit Class _ItensRecebidas
       Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Sets the table name that LoadAll, LoadByPrimaryKey, the insert and delete commands and every
	''' where registration read, so a subclass changing QuerySource retargets all of them at once.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ItensRecebidas"
	End Sub

	''' <summary>
	''' Adds a blank row through the base. The overload taking an info object further down can
	''' instead reuse a row whose key already matches.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' No parameter list is passed, so the statement has no placeholders and returns every row. The
	''' Boolean comes straight from LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim lstParametros As ListDictionary = Nothing
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row matching all five key columns. The values travel in lstParametros, keyed by
	''' the Parameter objects from the Parameters class, and the statement text is built in three
	''' pieces joined at the return.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodPerson_Itr As Integer, Empresa_itr As Short, NumVend_Itr As Integer, Obra_Itr As String, Produto_Itr As Integer) As Boolean
		Dim lstParametros As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		lstParametros.Add(Parameters.Empresa_itr, Empresa_itr)
		lstParametros.Add(Parameters.NumVend_Itr, NumVend_Itr)
		lstParametros.Add(Parameters.Obra_Itr, Obra_Itr)
		lstParametros.Add(Parameters.Produto_Itr, Produto_Itr)
		lstParametros.Add(Parameters.CodPerson_Itr, CodPerson_Itr)

		' The text from CriaDeclaracaoParametros leads the statement. The SELECT and the key
		' predicate are appended after it, so they can refer to what it sets up for these five
		' parameters.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
		' strWhere is still empty at this point, so this line ends with the bare WHERE keyword.
		' The predicate is fetched on the next line and joined on only when LoadFromSql is called.
		strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
		strWhere = Me.GetWherePrimaryKey()

		Return Me.LoadFromSql(strSQL + strWhere, lstParametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Lazily creates and keeps one ItensRecebidasColumnNames. That class is the COM-exposed form
	''' of the names, while ColumnNames holds the same names as constants but is marked not visible
	''' to COM.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensRecebidasColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ItensRecebidasColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	''' <summary>
	''' Nothing until ColumnNamesCOM first runs; after that every call returns this same instance.
	''' </summary>
	Private _columnNamesCOM As ItensRecebidasColumnNames

	#Region "Where Clause"
	''' <summary>
	''' Per-column equality filters for the entity's Query. Each property caches the WhereParameter
	''' it gets from the tear-off, so reading Where.Qtde_Itr twice registers one filter and returns
	''' the same object. WhereClauseReset clears the caches and the Query's filters together.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Built on first read and kept, so all column properties of this clause go through one
		''' tear-off bound to it.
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
		''' Uncached column accessors. Every read builds a new WhereParameter and adds it to the
		''' Query under QuerySource, so two reads of the same property add two filters. The cached
		''' properties of WhereClause are the usual way in.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_itr() As WhereParameter
				Get
					' The operand starts as Equal. The object returned is the one just passed to
					' AddWhereParemeter, so a caller sets its value or operand on that returned
					' instance.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_itr, Parameters.Empresa_itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_Itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_Itr, Parameters.NumVend_Itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Itr, Parameters.Obra_Itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_Itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_Itr, Parameters.Produto_Itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPerson_Itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPerson_Itr, Parameters.CodPerson_Itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoProc_Itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoProc_Itr, Parameters.PrecoProc_Itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_Itr, Parameters.Qtde_Itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_Itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_Itr, Parameters.Contrato_Itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_Itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_Itr, Parameters.Item_Itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValComissaoDir_itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValComissaoDir_itr, Parameters.ValComissaoDir_itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentComissao_itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentComissao_itr, Parameters.PorcentComissao_itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentItem_itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentItem_itr, Parameters.PorcentItem_itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UnicoItemDimob_itr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UnicoItemDimob_itr, Parameters.UnicoItemDimob_itr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference used to reach the owning clause's private _entity. A nested class can
			''' read its container's private members, so no accessor is needed.
			''' </summary>
			Private _clause As WhereClause
		End Class
		#End Region

		''' <summary>
		''' Fetched through the tear-off only while the cache is Nothing. Later reads return the
		''' same filter instead of adding another, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Empresa_itr() As WhereParameter
			Get
				If _Empresa_itr_W Is Nothing Then
					_Empresa_itr_W = TearOff.Empresa_itr
				End If
				Return _Empresa_itr_W
			End Get
		End Property

		Public ReadOnly Property NumVend_Itr() As WhereParameter
			Get
				If _NumVend_Itr_W Is Nothing Then
					_NumVend_Itr_W = TearOff.NumVend_Itr
				End If
				Return _NumVend_Itr_W
			End Get
		End Property

		Public ReadOnly Property Obra_Itr() As WhereParameter
			Get
				If _Obra_Itr_W Is Nothing Then
					_Obra_Itr_W = TearOff.Obra_Itr
				End If
				Return _Obra_Itr_W
			End Get
		End Property

		Public ReadOnly Property Produto_Itr() As WhereParameter
			Get
				If _Produto_Itr_W Is Nothing Then
					_Produto_Itr_W = TearOff.Produto_Itr
				End If
				Return _Produto_Itr_W
			End Get
		End Property

		Public ReadOnly Property CodPerson_Itr() As WhereParameter
			Get
				If _CodPerson_Itr_W Is Nothing Then
					_CodPerson_Itr_W = TearOff.CodPerson_Itr
				End If
				Return _CodPerson_Itr_W
			End Get
		End Property

		Public ReadOnly Property PrecoProc_Itr() As WhereParameter
			Get
				If _PrecoProc_Itr_W Is Nothing Then
					_PrecoProc_Itr_W = TearOff.PrecoProc_Itr
				End If
				Return _PrecoProc_Itr_W
			End Get
		End Property

		Public ReadOnly Property Qtde_Itr() As WhereParameter
			Get
				If _Qtde_Itr_W Is Nothing Then
					_Qtde_Itr_W = TearOff.Qtde_Itr
				End If
				Return _Qtde_Itr_W
			End Get
		End Property

		Public ReadOnly Property Contrato_Itr() As WhereParameter
			Get
				If _Contrato_Itr_W Is Nothing Then
					_Contrato_Itr_W = TearOff.Contrato_Itr
				End If
				Return _Contrato_Itr_W
			End Get
		End Property

		Public ReadOnly Property Item_Itr() As WhereParameter
			Get
				If _Item_Itr_W Is Nothing Then
					_Item_Itr_W = TearOff.Item_Itr
				End If
				Return _Item_Itr_W
			End Get
		End Property

		Public ReadOnly Property ValComissaoDir_itr() As WhereParameter
			Get
				If _ValComissaoDir_itr_W Is Nothing Then
					_ValComissaoDir_itr_W = TearOff.ValComissaoDir_itr
				End If
				Return _ValComissaoDir_itr_W
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_itr() As WhereParameter
			Get
				If _PorcentComissao_itr_W Is Nothing Then
					_PorcentComissao_itr_W = TearOff.PorcentComissao_itr
				End If
				Return _PorcentComissao_itr_W
			End Get
		End Property

		Public ReadOnly Property PorcentItem_itr() As WhereParameter
			Get
				If _PorcentItem_itr_W Is Nothing Then
					_PorcentItem_itr_W = TearOff.PorcentItem_itr
				End If
				Return _PorcentItem_itr_W
			End Get
		End Property

		Public ReadOnly Property UnicoItemDimob_itr() As WhereParameter
			Get
				If _UnicoItemDimob_itr_W Is Nothing Then
					_UnicoItemDimob_itr_W = TearOff.UnicoItemDimob_itr
				End If
				Return _UnicoItemDimob_itr_W
			End Get
		End Property


		''' <summary>
		''' One cache per column. Nothing means no filter has been registered for that column
		''' through this clause since the last reset.
		''' </summary>
		Private _Empresa_itr_W As WhereParameter = Nothing
		Private _NumVend_Itr_W As WhereParameter = Nothing
		Private _Obra_Itr_W As WhereParameter = Nothing
		Private _Produto_Itr_W As WhereParameter = Nothing
		Private _CodPerson_Itr_W As WhereParameter = Nothing
		Private _PrecoProc_Itr_W As WhereParameter = Nothing
		Private _Qtde_Itr_W As WhereParameter = Nothing
		Private _Contrato_Itr_W As WhereParameter = Nothing
		Private _Item_Itr_W As WhereParameter = Nothing
		Private _ValComissaoDir_itr_W As WhereParameter = Nothing
		Private _PorcentComissao_itr_W As WhereParameter = Nothing
		Private _PorcentItem_itr_W As WhereParameter = Nothing
		Private _UnicoItemDimob_itr_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are required. Clearing only these caches would leave the old filters in the
		''' Query. Flushing only the Query would leave caches pointing at filters it no longer has,
		''' so the next read would return them without registering again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_itr_W = Nothing
			_NumVend_Itr_W = Nothing
			_Obra_Itr_W = Nothing
			_Produto_Itr_W = Nothing
			_CodPerson_Itr_W = Nothing
			_PrecoProc_Itr_W = Nothing
			_Qtde_Itr_W = Nothing
			_Contrato_Itr_W = Nothing
			_Item_Itr_W = Nothing
			_ValComissaoDir_itr_W = Nothing
			_PorcentComissao_itr_W = Nothing
			_PorcentItem_itr_W = Nothing
			_UnicoItemDimob_itr_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives the filters. The tear-off reaches it through its _clause
		''' reference.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Same layering as WhereClause, but for AggregateParameter objects. Each column property
	''' caches what the tear-off registers, and AggregateClauseReset undoes both the caches and the
	''' Query's aggregate list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Built once per clause and shared by all thirteen column properties below.
		''' </summary>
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
		''' Uncached accessors that add a new AggregateParameter to the Query on every read, so the
		''' outer cached properties are the ones that avoid duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_itr() As AggregateParameter
				Get
					' Unlike the where tear-off, no table name is passed when registering;
					' AddAggregateParameter receives only the parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_itr, Parameters.Empresa_itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_Itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_Itr, Parameters.NumVend_Itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Itr, Parameters.Obra_Itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_Itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_Itr, Parameters.Produto_Itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPerson_Itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPerson_Itr, Parameters.CodPerson_Itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoProc_Itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoProc_Itr, Parameters.PrecoProc_Itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_Itr, Parameters.Qtde_Itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_Itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Itr, Parameters.Contrato_Itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_Itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_Itr, Parameters.Item_Itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValComissaoDir_itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValComissaoDir_itr, Parameters.ValComissaoDir_itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentComissao_itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentComissao_itr, Parameters.PorcentComissao_itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentItem_itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentItem_itr, Parameters.PorcentItem_itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UnicoItemDimob_itr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnicoItemDimob_itr, Parameters.UnicoItemDimob_itr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
		#End Region

		''' <summary>
		''' Registers the aggregate on first read only. Later reads return the cached parameter so a
		''' caller can keep configuring the same instance.
		''' </summary>
		Public ReadOnly Property Empresa_itr() As AggregateParameter
			Get
				If _Empresa_itr_W Is Nothing Then
					_Empresa_itr_W = TearOff.Empresa_itr
				End If
				Return _Empresa_itr_W
			End Get
		End Property

		Public ReadOnly Property NumVend_Itr() As AggregateParameter
			Get
				If _NumVend_Itr_W Is Nothing Then
					_NumVend_Itr_W = TearOff.NumVend_Itr
				End If
				Return _NumVend_Itr_W
			End Get
		End Property

		Public ReadOnly Property Obra_Itr() As AggregateParameter
			Get
				If _Obra_Itr_W Is Nothing Then
					_Obra_Itr_W = TearOff.Obra_Itr
				End If
				Return _Obra_Itr_W
			End Get
		End Property

		Public ReadOnly Property Produto_Itr() As AggregateParameter
			Get
				If _Produto_Itr_W Is Nothing Then
					_Produto_Itr_W = TearOff.Produto_Itr
				End If
				Return _Produto_Itr_W
			End Get
		End Property

		Public ReadOnly Property CodPerson_Itr() As AggregateParameter
			Get
				If _CodPerson_Itr_W Is Nothing Then
					_CodPerson_Itr_W = TearOff.CodPerson_Itr
				End If
				Return _CodPerson_Itr_W
			End Get
		End Property

		Public ReadOnly Property PrecoProc_Itr() As AggregateParameter
			Get
				If _PrecoProc_Itr_W Is Nothing Then
					_PrecoProc_Itr_W = TearOff.PrecoProc_Itr
				End If
				Return _PrecoProc_Itr_W
			End Get
		End Property

		Public ReadOnly Property Qtde_Itr() As AggregateParameter
			Get
				If _Qtde_Itr_W Is Nothing Then
					_Qtde_Itr_W = TearOff.Qtde_Itr
				End If
				Return _Qtde_Itr_W
			End Get
		End Property

		Public ReadOnly Property Contrato_Itr() As AggregateParameter
			Get
				If _Contrato_Itr_W Is Nothing Then
					_Contrato_Itr_W = TearOff.Contrato_Itr
				End If
				Return _Contrato_Itr_W
			End Get
		End Property

		Public ReadOnly Property Item_Itr() As AggregateParameter
			Get
				If _Item_Itr_W Is Nothing Then
					_Item_Itr_W = TearOff.Item_Itr
				End If
				Return _Item_Itr_W
			End Get
		End Property

		Public ReadOnly Property ValComissaoDir_itr() As AggregateParameter
			Get
				If _ValComissaoDir_itr_W Is Nothing Then
					_ValComissaoDir_itr_W = TearOff.ValComissaoDir_itr
				End If
				Return _ValComissaoDir_itr_W
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_itr() As AggregateParameter
			Get
				If _PorcentComissao_itr_W Is Nothing Then
					_PorcentComissao_itr_W = TearOff.PorcentComissao_itr
				End If
				Return _PorcentComissao_itr_W
			End Get
		End Property

		Public ReadOnly Property PorcentItem_itr() As AggregateParameter
			Get
				If _PorcentItem_itr_W Is Nothing Then
					_PorcentItem_itr_W = TearOff.PorcentItem_itr
				End If
				Return _PorcentItem_itr_W
			End Get
		End Property

		Public ReadOnly Property UnicoItemDimob_itr() As AggregateParameter
			Get
				If _UnicoItemDimob_itr_W Is Nothing Then
					_UnicoItemDimob_itr_W = TearOff.UnicoItemDimob_itr
				End If
				Return _UnicoItemDimob_itr_W
			End Get
		End Property


		''' <summary>
		''' Per-column caches, emptied together by AggregateClauseReset.
		''' </summary>
		Private _Empresa_itr_W As AggregateParameter = Nothing
		Private _NumVend_Itr_W As AggregateParameter = Nothing
		Private _Obra_Itr_W As AggregateParameter = Nothing
		Private _Produto_Itr_W As AggregateParameter = Nothing
		Private _CodPerson_Itr_W As AggregateParameter = Nothing
		Private _PrecoProc_Itr_W As AggregateParameter = Nothing
		Private _Qtde_Itr_W As AggregateParameter = Nothing
		Private _Contrato_Itr_W As AggregateParameter = Nothing
		Private _Item_Itr_W As AggregateParameter = Nothing
		Private _ValComissaoDir_itr_W As AggregateParameter = Nothing
		Private _PorcentComissao_itr_W As AggregateParameter = Nothing
		Private _PorcentItem_itr_W As AggregateParameter = Nothing
		Private _UnicoItemDimob_itr_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the caches and then flushes the Query's aggregates, so the next property read
		''' registers a fresh parameter that the Query actually holds.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_itr_W = Nothing
			_NumVend_Itr_W = Nothing
			_Obra_Itr_W = Nothing
			_Produto_Itr_W = Nothing
			_CodPerson_Itr_W = Nothing
			_PrecoProc_Itr_W = Nothing
			_Qtde_Itr_W = Nothing
			_Contrato_Itr_W = Nothing
			_Item_Itr_W = Nothing
			_ValComissaoDir_itr_W = Nothing
			_PorcentComissao_itr_W = Nothing
			_PorcentItem_itr_W = Nothing
			_UnicoItemDimob_itr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Entity whose Query collects the aggregates; read by the tear-off through its _clause
		''' field.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region

	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter, a joined table known by its alias, and edits its result columns and
	''' join conditions. The conditions live in the JoinParameter's JoinConditions dictionary keyed
	''' by column text, so they outlast this wrapper. The _J caches belong only to this instance.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is bound to the JoinParameter rather than to this clause, so its lookups
		''' see every condition on the join, including ones added through AddJoinCondition.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards to the JoinParameter, which keeps the list of result columns taken from the
		''' joined table.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Empties that list on the JoinParameter; the join conditions are left untouched.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		'Limpar condições de junção
		Protected Sub ClearJoinConditions()
			' The dictionary is cleared first and then every cache. A cached condition left behind
			' would be returned by its property after it had been removed from the join.
			_joinparameter.JoinConditions.Clear()
			_Empresa_itr_J = Nothing
			_NumVend_Itr_J = Nothing
			_Obra_Itr_J = Nothing
			_Produto_Itr_J = Nothing
			_CodPerson_Itr_J = Nothing
			_PrecoProc_Itr_J = Nothing
			_Qtde_Itr_J = Nothing
			_Contrato_Itr_J = Nothing
			_Item_Itr_J = Nothing
			_ValComissaoDir_itr_J = Nothing
			_PorcentComissao_itr_J = Nothing
			_PorcentItem_itr_J = Nothing
			_UnicoItemDimob_itr_J = Nothing
		End Sub

		''' <summary>
		''' The key is the parameter name without the @ sign. With no FromJoinClause,
		''' Parameters.Obra_Itr gives Obra_Itr, the same key the tear-off uses, so both paths share
		''' one entry. With a FromJoinClause aliased J it gives [J].[Obra_Itr].
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim colName As String
			If FromJoinClause Is Nothing Then
				colName = ColumnParameter.Name.Replace("@", "")
			Else
				colName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			Dim jcondition As JoinCondition
			' An existing condition under the same key is returned as it is. A new one is
			' created with the given operand and added to the join.
			If _joinparameter.JoinConditions.ContainsKey(colName) Then
				jcondition = _joinparameter.JoinConditions(colName)
			Else
				' The Operand argument takes effect only here, for a new key. A later call for the
				' same key with a different operand gets back the first condition, operand
				' unchanged.
				jcondition = New JoinCondition(colName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jcondition)
			End If
			Return jcondition
		End Function

		''' <summary>
		''' Shared by AddJoinCondition, the result-column methods and the tear-off, so all of them
		''' edit the same join.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Cached on first read. A second read returns the same condition even if the dictionary
		''' entry was later replaced by other code.
		''' </summary>
		Public ReadOnly Property Empresa_itr() As JoinCondition
			Get
				If _Empresa_itr_J Is Nothing Then
					_Empresa_itr_J = TearOff.Empresa_itr
				End If
				Return _Empresa_itr_J
			End Get
		End Property

		Public ReadOnly Property NumVend_Itr() As JoinCondition
			Get
				If _NumVend_Itr_J Is Nothing Then
					_NumVend_Itr_J = TearOff.NumVend_Itr
				End If
				Return _NumVend_Itr_J
			End Get
		End Property

		Public ReadOnly Property Obra_Itr() As JoinCondition
			Get
				If _Obra_Itr_J Is Nothing Then
					_Obra_Itr_J = TearOff.Obra_Itr
				End If
				Return _Obra_Itr_J
			End Get
		End Property

		Public ReadOnly Property Produto_Itr() As JoinCondition
			Get
				If _Produto_Itr_J Is Nothing Then
					_Produto_Itr_J = TearOff.Produto_Itr
				End If
				Return _Produto_Itr_J
			End Get
		End Property

		Public ReadOnly Property CodPerson_Itr() As JoinCondition
			Get
				If _CodPerson_Itr_J Is Nothing Then
					_CodPerson_Itr_J = TearOff.CodPerson_Itr
				End If
				Return _CodPerson_Itr_J
			End Get
		End Property

		Public ReadOnly Property PrecoProc_Itr() As JoinCondition
			Get
				If _PrecoProc_Itr_J Is Nothing Then
					_PrecoProc_Itr_J = TearOff.PrecoProc_Itr
				End If
				Return _PrecoProc_Itr_J
			End Get
		End Property

		Public ReadOnly Property Qtde_Itr() As JoinCondition
			Get
				If _Qtde_Itr_J Is Nothing Then
					_Qtde_Itr_J = TearOff.Qtde_Itr
				End If
				Return _Qtde_Itr_J
			End Get
		End Property

		Public ReadOnly Property Contrato_Itr() As JoinCondition
			Get
				If _Contrato_Itr_J Is Nothing Then
					_Contrato_Itr_J = TearOff.Contrato_Itr
				End If
				Return _Contrato_Itr_J
			End Get
		End Property

		Public ReadOnly Property Item_Itr() As JoinCondition
			Get
				If _Item_Itr_J Is Nothing Then
					_Item_Itr_J = TearOff.Item_Itr
				End If
				Return _Item_Itr_J
			End Get
		End Property

		Public ReadOnly Property ValComissaoDir_itr() As JoinCondition
			Get
				If _ValComissaoDir_itr_J Is Nothing Then
					_ValComissaoDir_itr_J = TearOff.ValComissaoDir_itr
				End If
				Return _ValComissaoDir_itr_J
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_itr() As JoinCondition
			Get
				If _PorcentComissao_itr_J Is Nothing Then
					_PorcentComissao_itr_J = TearOff.PorcentComissao_itr
				End If
				Return _PorcentComissao_itr_J
			End Get
		End Property

		Public ReadOnly Property PorcentItem_itr() As JoinCondition
			Get
				If _PorcentItem_itr_J Is Nothing Then
					_PorcentItem_itr_J = TearOff.PorcentItem_itr
				End If
				Return _PorcentItem_itr_J
			End Get
		End Property

		Public ReadOnly Property UnicoItemDimob_itr() As JoinCondition
			Get
				If _UnicoItemDimob_itr_J Is Nothing Then
					_UnicoItemDimob_itr_J = TearOff.UnicoItemDimob_itr
				End If
				Return _UnicoItemDimob_itr_J
			End Get
		End Property


		''' <summary>
		''' Per-instance caches. A new JoinClause from JoinsProxy starts with all of them Nothing.
		''' </summary>
		Private _Empresa_itr_J As JoinCondition = Nothing
		Private _NumVend_Itr_J As JoinCondition = Nothing
		Private _Obra_Itr_J As JoinCondition = Nothing
		Private _Produto_Itr_J As JoinCondition = Nothing
		Private _CodPerson_Itr_J As JoinCondition = Nothing
		Private _PrecoProc_Itr_J As JoinCondition = Nothing
		Private _Qtde_Itr_J As JoinCondition = Nothing
		Private _Contrato_Itr_J As JoinCondition = Nothing
		Private _Item_Itr_J As JoinCondition = Nothing
		Private _ValComissaoDir_itr_J As JoinCondition = Nothing
		Private _PorcentComissao_itr_J As JoinCondition = Nothing
		Private _PorcentItem_itr_J As JoinCondition = Nothing
		Private _UnicoItemDimob_itr_J As JoinCondition = Nothing

		#Region "TearOff's"
		''' <summary>
		''' Looks up each column's condition in the JoinParameter's dictionary before creating one.
		''' Unlike the where and aggregate tear-offs, repeated reads never add duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_itr) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_itr)
					Else
						' A new condition defaults to Equal and carries the table name
						' ItensRecebidas as its last argument, where AddJoinCondition passes
						' Nothing. Whichever path creates the shared key first decides these
						' values.
						where = New JoinCondition(ColumnNames.Empresa_itr, Parameters.Empresa_itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_Itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_Itr) Then
						where = _clause.JoinConditions(ColumnNames.NumVend_Itr)
					Else
						where = New JoinCondition(ColumnNames.NumVend_Itr, Parameters.NumVend_Itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_Itr) Then
						where = _clause.JoinConditions(ColumnNames.Obra_Itr)
					Else
						where = New JoinCondition(ColumnNames.Obra_Itr, Parameters.Obra_Itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_Itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Produto_Itr) Then
						where = _clause.JoinConditions(ColumnNames.Produto_Itr)
					Else
						where = New JoinCondition(ColumnNames.Produto_Itr, Parameters.Produto_Itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodPerson_Itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.CodPerson_Itr) Then
						where = _clause.JoinConditions(ColumnNames.CodPerson_Itr)
					Else
						where = New JoinCondition(ColumnNames.CodPerson_Itr, Parameters.CodPerson_Itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoProc_Itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoProc_Itr) Then
						where = _clause.JoinConditions(ColumnNames.PrecoProc_Itr)
					Else
						where = New JoinCondition(ColumnNames.PrecoProc_Itr, Parameters.PrecoProc_Itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_Itr) Then
						where = _clause.JoinConditions(ColumnNames.Qtde_Itr)
					Else
						where = New JoinCondition(ColumnNames.Qtde_Itr, Parameters.Qtde_Itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_Itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_Itr) Then
						where = _clause.JoinConditions(ColumnNames.Contrato_Itr)
					Else
						where = New JoinCondition(ColumnNames.Contrato_Itr, Parameters.Contrato_Itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Item_Itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Item_Itr) Then
						where = _clause.JoinConditions(ColumnNames.Item_Itr)
					Else
						where = New JoinCondition(ColumnNames.Item_Itr, Parameters.Item_Itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValComissaoDir_itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.ValComissaoDir_itr) Then
						where = _clause.JoinConditions(ColumnNames.ValComissaoDir_itr)
					Else
						where = New JoinCondition(ColumnNames.ValComissaoDir_itr, Parameters.ValComissaoDir_itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentComissao_itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcentComissao_itr) Then
						where = _clause.JoinConditions(ColumnNames.PorcentComissao_itr)
					Else
						where = New JoinCondition(ColumnNames.PorcentComissao_itr, Parameters.PorcentComissao_itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentItem_itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcentItem_itr) Then
						where = _clause.JoinConditions(ColumnNames.PorcentItem_itr)
					Else
						where = New JoinCondition(ColumnNames.PorcentItem_itr, Parameters.PorcentItem_itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UnicoItemDimob_itr() As JoinCondition
				Get
					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.UnicoItemDimob_itr) Then
						where = _clause.JoinConditions(ColumnNames.UnicoItemDimob_itr)
					Else
						where = New JoinCondition(ColumnNames.UnicoItemDimob_itr, Parameters.UnicoItemDimob_itr, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRecebidas")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter itself, not a JoinClause, so the tear-off works directly on its
			''' JoinConditions.
			''' </summary>
			Private _clause As JoinParameter
		End Class
		#End Region

	End Class
	#End Region

	''' <summary>
	''' Indexes the entity's joins by alias and hands back JoinClause wrappers in place of the raw
	''' JoinParameter objects.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is built on every read, so its _J caches do not survive
					' between Joins(alias) reads. The tear-off still finds earlier conditions in
					' the shared dictionary. An unknown alias yields Nothing, which callers must
					' check before use.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' The proxy is created and passed to Query.SetJoins on the first read only. Later reads return
	''' the same proxy without calling SetJoins again, so joins added to it stay attached to the
	''' Query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	#Region "Fields Collection"
	''' <summary>
	''' One Field slot per column. Each typed property passes its slot and the column name to the
	''' base GetField.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_itr As UAUADODB.Field
		Public Property NumVend_Itr As UAUADODB.Field
		Public Property Obra_Itr As UAUADODB.Field
		Public Property Produto_Itr As UAUADODB.Field
		Public Property CodPerson_Itr As UAUADODB.Field
		Public Property PrecoProc_Itr As UAUADODB.Field
		Public Property Qtde_Itr As UAUADODB.Field
		Public Property Contrato_Itr As UAUADODB.Field
		Public Property Item_Itr As UAUADODB.Field
		Public Property ValComissaoDir_itr As UAUADODB.Field
		Public Property PorcentComissao_itr As UAUADODB.Field
		Public Property PorcentItem_itr As UAUADODB.Field
		Public Property UnicoItemDimob_itr As UAUADODB.Field
	End Class
	#End Region

	#Region "Where Methods"
	''' <summary>
	''' Lazily creates the single WhereClause bound to this entity, so filters added through it
	''' accumulate on this entity's Query.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Same lazy pattern for the AggregateClause; it is independent of Where, and each clause has
	''' its own reset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	#End Region

	''' <summary>
	''' Per-entity slots, so two entity instances never share Field references through this object.
	''' </summary>
	Private fields As MyFields = New MyFields()

	#Region "ColumnNames"
	''' <summary>
	''' Column names as constants, used as keys by the clauses, the null checks and GetField. Each
	''' one equals the matching parameter name with the @ sign removed, which is what lets the two
	''' join paths agree on keys.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

		Public Const Empresa_itr As String = "Empresa_itr"
		Public Const NumVend_Itr As String = "NumVend_Itr"
		Public Const Obra_Itr As String = "Obra_Itr"
		Public Const Produto_Itr As String = "Produto_Itr"
		Public Const CodPerson_Itr As String = "CodPerson_Itr"
		Public Const PrecoProc_Itr As String = "PrecoProc_Itr"
		Public Const Qtde_Itr As String = "Qtde_Itr"
		Public Const Contrato_Itr As String = "Contrato_Itr"
		Public Const Item_Itr As String = "Item_Itr"
		Public Const ValComissaoDir_itr As String = "ValComissaoDir_itr"
		Public Const PorcentComissao_itr As String = "PorcentComissao_itr"
		Public Const PorcentItem_itr As String = "PorcentItem_itr"
		Public Const UnicoItemDimob_itr As String = "UnicoItemDimob_itr"

	End Class

	''' <summary>
	''' COM-visible copy of the ColumnNames constants as instance properties. The strings here must
	''' stay identical to those constants.
	''' </summary>
	<ComClass()> Public Class ItensRecebidasColumnNames

		Public ReadOnly Property Empresa_itr() As String
			Get
				Return "Empresa_itr"
			End Get
		End Property

		Public ReadOnly Property NumVend_Itr() As String
			Get
				Return "NumVend_Itr"
			End Get
		End Property

		Public ReadOnly Property Obra_Itr() As String
			Get
				Return "Obra_Itr"
			End Get
		End Property

		Public ReadOnly Property Produto_Itr() As String
			Get
				Return "Produto_Itr"
			End Get
		End Property

		Public ReadOnly Property CodPerson_Itr() As String
			Get
				Return "CodPerson_Itr"
			End Get
		End Property

		Public ReadOnly Property PrecoProc_Itr() As String
			Get
				Return "PrecoProc_Itr"
			End Get
		End Property

		Public ReadOnly Property Qtde_Itr() As String
			Get
				Return "Qtde_Itr"
			End Get
		End Property

		Public ReadOnly Property Contrato_Itr() As String
			Get
				Return "Contrato_Itr"
			End Get
		End Property

		Public ReadOnly Property Item_Itr() As String
			Get
				Return "Item_Itr"
			End Get
		End Property

		Public ReadOnly Property ValComissaoDir_itr() As String
			Get
				Return "ValComissaoDir_itr"
			End Get
		End Property

		Public ReadOnly Property PorcentComissao_itr() As String
			Get
				Return "PorcentComissao_itr"
			End Get
		End Property

		Public ReadOnly Property PorcentItem_itr() As String
			Get
				Return "PorcentItem_itr"
			End Get
		End Property

		Public ReadOnly Property UnicoItemDimob_itr() As String
			Get
				Return "UnicoItemDimob_itr"
			End Get
		End Property

	End Class
	#End Region

	#Region "Properties Collection"
	''' <summary>
	''' The typed accessors read and write the current row through GetField. The Short type matches
	''' the SmallInt parameter declared for this column in Parameters.
	''' </summary>
	Public Overridable Property Empresa_itr As Short
		Get
			Return Me.GetShort(Me.GetField(fields.Empresa_itr, ColumnNames.Empresa_itr))
		End Get
		Set(ByVal value As Short)
			Me.SetShort(Me.GetField(fields.Empresa_itr, ColumnNames.Empresa_itr), value)
		End Set
	End Property

	''' <summary>
	''' Integer here pairs with the Int parameter; the same pairing holds for Produto_Itr,
	''' CodPerson_Itr and Contrato_Itr.
	''' </summary>
	Public Overridable Property NumVend_Itr As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumVend_Itr, ColumnNames.NumVend_Itr))
		End Get
		Set(ByVal value As Integer)
			Me.SetInteger(Me.GetField(fields.NumVend_Itr, ColumnNames.NumVend_Itr), value)
		End Set
	End Property

	''' <summary>
	''' Text column; its parameter is declared as VarChar with 5 as the size argument.
	''' </summary>
	Public Overridable Property Obra_Itr As String
		Get
			Return Me.GetString(Me.GetField(fields.Obra_Itr, ColumnNames.Obra_Itr))
		End Get
		Set(ByVal value As String)
			Me.SetString(Me.GetField(fields.Obra_Itr, ColumnNames.Obra_Itr), value)
		End Set
	End Property

	Public Overridable Property Produto_Itr As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.Produto_Itr, ColumnNames.Produto_Itr))
		End Get
		Set(ByVal value As Integer)
			Me.SetInteger(Me.GetField(fields.Produto_Itr, ColumnNames.Produto_Itr), value)
		End Set
	End Property

	Public Overridable Property CodPerson_Itr As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.CodPerson_Itr, ColumnNames.CodPerson_Itr))
		End Get
		Set(ByVal value As Integer)
			Me.SetInteger(Me.GetField(fields.CodPerson_Itr, ColumnNames.CodPerson_Itr), value)
		End Set
	End Property

	''' <summary>
	''' Double here pairs with the adDouble parameter, as for Qtde_Itr, ValComissaoDir_itr,
	''' PorcentComissao_itr and PorcentItem_itr.
	''' </summary>
	Public Overridable Property PrecoProc_Itr As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PrecoProc_Itr, ColumnNames.PrecoProc_Itr))
		End Get
		Set(ByVal value As Double)
			Me.SetDouble(Me.GetField(fields.PrecoProc_Itr, ColumnNames.PrecoProc_Itr), value)
		End Set
	End Property

	Public Overridable Property Qtde_Itr As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.Qtde_Itr, ColumnNames.Qtde_Itr))
		End Get
		Set(ByVal value As Double)
			Me.SetDouble(Me.GetField(fields.Qtde_Itr, ColumnNames.Qtde_Itr), value)
		End Set
	End Property

	Public Overridable Property Contrato_Itr As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.Contrato_Itr, ColumnNames.Contrato_Itr))
		End Get
		Set(ByVal value As Integer)
			Me.SetInteger(Me.GetField(fields.Contrato_Itr, ColumnNames.Contrato_Itr), value)
		End Set
	End Property

	''' <summary>
	''' Text column whose parameter is declared as VarChar with 50 as the size argument.
	''' </summary>
	Public Overridable Property Item_Itr As String
		Get
			Return Me.GetString(Me.GetField(fields.Item_Itr, ColumnNames.Item_Itr))
		End Get
		Set(ByVal value As String)
			Me.SetString(Me.GetField(fields.Item_Itr, ColumnNames.Item_Itr), value)
		End Set
	End Property

	Public Overridable Property ValComissaoDir_itr As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.ValComissaoDir_itr, ColumnNames.ValComissaoDir_itr))
		End Get
		Set(ByVal value As Double)
			Me.SetDouble(Me.GetField(fields.ValComissaoDir_itr, ColumnNames.ValComissaoDir_itr), value)
		End Set
	End Property

	Public Overridable Property PorcentComissao_itr As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcentComissao_itr, ColumnNames.PorcentComissao_itr))
		End Get
		Set(ByVal value As Double)
			Me.SetDouble(Me.GetField(fields.PorcentComissao_itr, ColumnNames.PorcentComissao_itr), value)
		End Set
	End Property

	Public Overridable Property PorcentItem_itr As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcentItem_itr, ColumnNames.PorcentItem_itr))
		End Get
		Set(ByVal value As Double)
			Me.SetDouble(Me.GetField(fields.PorcentItem_itr, ColumnNames.PorcentItem_itr), value)
		End Set
	End Property

	''' <summary>
	''' Byte pairs with the TinyInt parameter declared for this column.
	''' </summary>
	Public Overridable Property UnicoItemDimob_itr As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.UnicoItemDimob_itr, ColumnNames.UnicoItemDimob_itr))
		End Get
		Set(ByVal value As Byte)
			Me.SetByte(Me.GetField(fields.UnicoItemDimob_itr, ColumnNames.UnicoItemDimob_itr), value)
		End Set
	End Property


	#Region "String Properties"
	''' <summary>
	''' The getter returns String.Empty for database null and the setter turns String.Empty into
	''' null. Other text is converted by SetShortAsString and then goes through the typed setter, so
	''' an override of Empresa_itr also sees it.
	''' </summary>
	Public Overridable Property s_Empresa_itr As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_itr) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Empresa_itr, ColumnNames.Empresa_itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_itr)
			Else
				Me.Empresa_itr = Me.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null mapping for an Integer column. The conversion goes through SetIntegerAsString
	''' before the typed setter assigns the value.
	''' </summary>
	Public Overridable Property s_NumVend_Itr As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVend_Itr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumVend_Itr, ColumnNames.NumVend_Itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumVend_Itr)
			Else
				Me.NumVend_Itr = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this text column, assigning an empty string stores null rather than an empty value, and
	''' reading back a null gives the empty string. The two are indistinguishable through this
	''' property.
	''' </summary>
	Public Overridable Property s_Obra_Itr As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_Itr) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Obra_Itr, ColumnNames.Obra_Itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_Itr)
			Else
				Me.Obra_Itr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Produto_Itr As String
		Get
			If Me.IsColumnNull(ColumnNames.Produto_Itr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Produto_Itr, ColumnNames.Produto_Itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Produto_Itr)
			Else
				Me.Produto_Itr = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPerson_Itr As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPerson_Itr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.CodPerson_Itr, ColumnNames.CodPerson_Itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodPerson_Itr)
			Else
				Me.CodPerson_Itr = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double column with the same empty-means-null rule. Conversion from text is done by
	''' SetDoubleAsString.
	''' </summary>
	Public Overridable Property s_PrecoProc_Itr As String
		Get
			If Me.IsColumnNull(ColumnNames.PrecoProc_Itr) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PrecoProc_Itr, ColumnNames.PrecoProc_Itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PrecoProc_Itr)
			Else
				Me.PrecoProc_Itr = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Qtde_Itr As String
		Get
			If Me.IsColumnNull(ColumnNames.Qtde_Itr) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.Qtde_Itr, ColumnNames.Qtde_Itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Qtde_Itr)
			Else
				Me.Qtde_Itr = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_Itr As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_Itr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Contrato_Itr, ColumnNames.Contrato_Itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_Itr)
			Else
				Me.Contrato_Itr = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Like s_Obra_Itr, an empty string here becomes a null column.
	''' </summary>
	Public Overridable Property s_Item_Itr As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_Itr) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Item_Itr, ColumnNames.Item_Itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_Itr)
			Else
				Me.Item_Itr = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValComissaoDir_itr As String
		Get
			If Me.IsColumnNull(ColumnNames.ValComissaoDir_itr) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.ValComissaoDir_itr, ColumnNames.ValComissaoDir_itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValComissaoDir_itr)
			Else
				Me.ValComissaoDir_itr = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcentComissao_itr As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcentComissao_itr) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PorcentComissao_itr, ColumnNames.PorcentComissao_itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PorcentComissao_itr)
			Else
				Me.PorcentComissao_itr = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcentItem_itr As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcentItem_itr) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PorcentItem_itr, ColumnNames.PorcentItem_itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PorcentItem_itr)
			Else
				Me.PorcentItem_itr = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte column; text goes through SetByteAsString and then the typed UnicoItemDimob_itr setter.
	''' </summary>
	Public Overridable Property s_UnicoItemDimob_itr As String
		Get
			If Me.IsColumnNull(ColumnNames.UnicoItemDimob_itr) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.UnicoItemDimob_itr, ColumnNames.UnicoItemDimob_itr))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UnicoItemDimob_itr)
			Else
				Me.UnicoItemDimob_itr = Me.SetByteAsString(value)
			End If
		End Set
	End Property


	#End Region

	#End Region

	''' <summary>
	''' Builds a positional INSERT whose column list and value list both come from the parameters
	''' that CreateParameters appends, so the two lists always have the same length and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim strCommand As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim strValue As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim p As UAUADODB.Parameter

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' For each parameter the name loses its @ sign and is bracketed, and one ? placeholder is
		' added to match it.
		For Each p In cmd.Parameters
			strCommand.Append("[")
			strCommand.Append(p.Name.Replace("@", ""))
			strCommand.Append("],")
			strValue.Append("?,")
		Next

		' The last character of each builder is a trailing comma and is cut by ToString(0, Length
		' - 1). The first two columns give [Empresa_itr],[NumVend_Itr] and ?,? before the cut.
		' With the thirteen parameters from CreateParameters the lists are never empty.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCommand.ToString(0, strCommand.Length - 1), strValue.ToString(0, strValue.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same thirteen parameters as the insert. The SET and WHERE text comes from the base
	''' GetSQLUpdate, built from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Appends only the five key parameters, then follows the same declaration-plus-statement
	''' layout as LoadByPrimaryKey, with DELETE in place of SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As New System.Text.StringBuilder

		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_itr)
		cmd.Parameters.Append(Parameters.NumVend_Itr)
		cmd.Parameters.Append(Parameters.Obra_Itr)
		cmd.Parameters.Append(Parameters.Produto_Itr)
		cmd.Parameters.Append(Parameters.CodPerson_Itr)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Appends all thirteen column parameters in a fixed order. The insert text follows this order,
	''' so adding a column here adds it to the INSERT automatically.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_itr)

		cmd.Parameters.Append(Parameters.NumVend_Itr)

		cmd.Parameters.Append(Parameters.Obra_Itr)

		cmd.Parameters.Append(Parameters.Produto_Itr)

		cmd.Parameters.Append(Parameters.CodPerson_Itr)

		cmd.Parameters.Append(Parameters.PrecoProc_Itr)

		cmd.Parameters.Append(Parameters.Qtde_Itr)

		cmd.Parameters.Append(Parameters.Contrato_Itr)

		cmd.Parameters.Append(Parameters.Item_Itr)

		cmd.Parameters.Append(Parameters.ValComissaoDir_itr)

		cmd.Parameters.Append(Parameters.PorcentComissao_itr)

		cmd.Parameters.Append(Parameters.PorcentItem_itr)

		cmd.Parameters.Append(Parameters.UnicoItemDimob_itr)

	End Sub

	''' <summary>
	''' The five key columns, the same five that LoadByPrimaryKey, the delete command, the key-based
	''' AddNew lookup and Delete fill in.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodPerson_Itr", "Empresa_itr", "NumVend_Itr", "Obra_Itr", "Produto_Itr"}
	End Function


	Public Sub Item(Index As Integer)
		Dim i As Integer

		' Any Index of RowCount or more ends with Rewind plus RowCount - 1 moves, which takes
		' the cursor to the last row. For example, RowCount 3 and Index 7 give two moves from
		' the first row. With RowCount 0, every Index of 0 or more lands here and the loop
		' does not run.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			' For an Index between 1 and RowCount - 1 the loop moves Index times from the first
			' row, so Index 2 lands on the third row.
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Entry point for validation before AddNew, Insert and Alter. Any exception from the null
	''' check propagates to the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(objItensRecebidasInfo As ItensRecebidasInfo)

		Try
			ValidaDadosNotNull(objItensRecebidasInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(CodPerson_Itr As Integer, Empresa_itr As Short, NumVend_Itr As Integer, Obra_Itr As String, Produto_Itr As Integer)

	End Sub

	Private Sub ValidaDadosNotNull(objItensRecebidasInfo As ItensRecebidasInfo)

		' Collects offending column names, each followed by a comma. With Obra_Itr missing the
		' message text is Obra_Itr, and this is passed as the second argument of the exception.
		Dim strMSgErrorNotNull As String = ""

		Try

			' Obra_Itr is the only field checked here. The numeric fields are value types and
			' cannot be Nothing.
			If objItensRecebidasInfo.Obra_Itr Is Nothing Then
				strMSgErrorNotNull &= "Obra_Itr,"
			End If

			If strMSgErrorNotNull <> "" Then
				Throw New ExceptionValoresInvalidos("", strMSgErrorNotNull)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info object, then either adds a new row or reuses the loaded row with the same
	''' five key values, and copies the info's values into that row.
	''' </summary>
	Public Overloads Sub AddNew(objItensRecebidasInfo As ItensRecebidasInfo)

		Try

			ValidaDados(objItensRecebidasInfo)

			' With rows loaded, FindByPrimaryKey positions the view. EOF means no match, so a new
			' row is added. Otherwise the matching row is overwritten in place, which makes a
			' repeated AddNew with the same key an update of the local row.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objItensRecebidasInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded there is nothing to search, so a new row is always added.
				MyBase.AddNew()
			End If

			' The five key values are copied unconditionally.
			Empresa_itr = objItensRecebidasInfo.Empresa_itr
			NumVend_Itr = objItensRecebidasInfo.NumVend_Itr
			Obra_Itr = objItensRecebidasInfo.Obra_Itr
			Produto_Itr = objItensRecebidasInfo.Produto_Itr
			CodPerson_Itr = objItensRecebidasInfo.CodPerson_Itr
			' For these four columns the null state is carried over. A null in the info object
			' makes this column null instead of copying the info's default value.
			If objItensRecebidasInfo.IsColumnNull(objItensRecebidasInfo.ColumnNames().PrecoProc_Itr) Then
				Me.SetColumnNull(objItensRecebidasInfo.ColumnNames().PrecoProc_Itr)
			Else
				PrecoProc_Itr = objItensRecebidasInfo.PrecoProc_Itr
			End If
			If objItensRecebidasInfo.IsColumnNull(objItensRecebidasInfo.ColumnNames().Qtde_Itr) Then
				Me.SetColumnNull(objItensRecebidasInfo.ColumnNames().Qtde_Itr)
			Else
				Qtde_Itr = objItensRecebidasInfo.Qtde_Itr
			End If
			If objItensRecebidasInfo.IsColumnNull(objItensRecebidasInfo.ColumnNames().Contrato_Itr) Then
				Me.SetColumnNull(objItensRecebidasInfo.ColumnNames().Contrato_Itr)
			Else
				Contrato_Itr = objItensRecebidasInfo.Contrato_Itr
			End If
			If objItensRecebidasInfo.IsColumnNull(objItensRecebidasInfo.ColumnNames().Item_Itr) Then
				Me.SetColumnNull(objItensRecebidasInfo.ColumnNames().Item_Itr)
			Else
				Item_Itr = objItensRecebidasInfo.Item_Itr
			End If
			' These four are assigned directly with no null check, so a null in the info object
			' arrives as whatever value its property returns.
			ValComissaoDir_itr = objItensRecebidasInfo.ValComissaoDir_itr
			PorcentComissao_itr = objItensRecebidasInfo.PorcentComissao_itr
			PorcentItem_itr = objItensRecebidasInfo.PorcentItem_itr
			UnicoItemDimob_itr = objItensRecebidasInfo.UnicoItemDimob_itr
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and then hands the info object to the base Insert, which performs the database
	''' write.
	''' </summary>
	Public Sub Insert(objItensRecebidasInfo As ItensRecebidasInfo)
		Try
			ValidaDados(objItensRecebidasInfo)

			MyBase.Insert(objItensRecebidasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation before the base Alter.
	''' </summary>
	Public Sub Alter(objItensRecebidasInfo As ItensRecebidasInfo)
		Try
			ValidaDados(objItensRecebidasInfo)

			MyBase.Alter(objItensRecebidasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the five key values and delegates to the info overload,
	''' so both Delete paths end in the same code.
	''' </summary>
	Public Sub Delete(CodPerson_Itr As Integer, Empresa_itr As Short, NumVend_Itr As Integer, Obra_Itr As String, Produto_Itr As Integer)
		Try

			ValidaDELETE(CodPerson_Itr, Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr)

			Dim objItensRecebidasInfo As ItensRecebidasInfo = New ItensRecebidasInfo()

			objItensRecebidasInfo.Empresa_itr = Empresa_itr
			objItensRecebidasInfo.NumVend_Itr = NumVend_Itr
			objItensRecebidasInfo.Obra_Itr = Obra_Itr
			objItensRecebidasInfo.Produto_Itr = Produto_Itr
			objItensRecebidasInfo.CodPerson_Itr = CodPerson_Itr

			Delete(objItensRecebidasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base, then also removes the matching row from the loaded data so the
	''' local view agrees with the table.
	''' </summary>
	Public Sub Delete(objItensRecebidasInfo As ItensRecebidasInfo)
		Dim objItensRecebidas As ItensRecebidas = New ItensRecebidas()
		Try

			ValidaDELETE(objItensRecebidasInfo.CodPerson_Itr, objItensRecebidasInfo.Empresa_itr, objItensRecebidasInfo.NumVend_Itr, objItensRecebidasInfo.Obra_Itr, objItensRecebidasInfo.Produto_Itr)
			MyBase.Delete(objItensRecebidasInfo)
			' Only when rows are loaded: the current position and filter are saved, the deleted
			' key is found, and the position and filter are restored afterwards. Without the save
			' and restore, the caller's cursor would be left wherever FindByPrimaryKey moved it.
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				Dim objItensRecebidasInfoFind As ItensRecebidasInfo = New ItensRecebidasInfo()
				objItensRecebidasInfoFind.Empresa_itr = objItensRecebidasInfo.Empresa_itr
				objItensRecebidasInfoFind.NumVend_Itr = objItensRecebidasInfo.NumVend_Itr
				objItensRecebidasInfoFind.Obra_Itr = objItensRecebidasInfo.Obra_Itr
				objItensRecebidasInfoFind.Produto_Itr = objItensRecebidasInfo.Produto_Itr
				objItensRecebidasInfoFind.CodPerson_Itr = objItensRecebidasInfo.CodPerson_Itr
				' The search uses a new info object carrying just the five key values from the
				' deleted row.
				Me.FindByPrimaryKey(objItensRecebidasInfoFind)
				If Not Me.DefaultView.EOF Then
					' The row is removed from the view and the change accepted at once, so the
					' local removal is not pending as a further change.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Copies the current row into a new info object for callers that work with info objects
	''' instead of the entity's cursor.
	''' </summary>
	Public Function GetInfoData() As ItensRecebidasInfo
		Dim objItensRecebidasInfo As ItensRecebidasInfo = New ItensRecebidasInfo()
		' An empty info object comes back when the view is at BOF or EOF, that is, when it
		' has no current row.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objItensRecebidasInfo.Empresa_itr = Me.Empresa_itr
			objItensRecebidasInfo.NumVend_Itr = Me.NumVend_Itr
			objItensRecebidasInfo.Obra_Itr = Me.Obra_Itr
			objItensRecebidasInfo.Produto_Itr = Me.Produto_Itr
			objItensRecebidasInfo.CodPerson_Itr = Me.CodPerson_Itr
			' Null columns are skipped, so the info object keeps its own default for them. Only
			' these four are checked; the last four are copied whatever they hold.
			If Not Me.IsColumnNull(ColumnNames.PrecoProc_Itr) Then
				objItensRecebidasInfo.PrecoProc_Itr = Me.PrecoProc_Itr
			End If
			If Not Me.IsColumnNull(ColumnNames.Qtde_Itr) Then
				objItensRecebidasInfo.Qtde_Itr = Me.Qtde_Itr
			End If
			If Not Me.IsColumnNull(ColumnNames.Contrato_Itr) Then
				objItensRecebidasInfo.Contrato_Itr = Me.Contrato_Itr
			End If
			If Not Me.IsColumnNull(ColumnNames.Item_Itr) Then
				objItensRecebidasInfo.Item_Itr = Me.Item_Itr
			End If
			objItensRecebidasInfo.ValComissaoDir_itr = Me.ValComissaoDir_itr
			objItensRecebidasInfo.PorcentComissao_itr = Me.PorcentComissao_itr
			objItensRecebidasInfo.PorcentItem_itr = Me.PorcentItem_itr
			objItensRecebidasInfo.UnicoItemDimob_itr = Me.UnicoItemDimob_itr
		End If
		Return objItensRecebidasInfo
	End Function

	#Region "Enumerations"

	''' <summary>
	''' Factory for the ADO parameter of each column. Every read calls CriaADODBAParameter again
	''' with the @-prefixed name, a type and size arguments, so each call site gets what that call
	''' returns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property Empresa_itr() As UAUADODB.Parameter
			Get
				' SmallInt with size argument 0; the integer-type columns below pass 0 the same
				' way.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_itr", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_Itr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_Itr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_Itr() As UAUADODB.Parameter
			Get
				' VarChar with size argument 5, the declared width for Obra_Itr values.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Itr", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Produto_Itr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Produto_Itr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPerson_Itr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPerson_Itr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PrecoProc_Itr() As UAUADODB.Parameter
			Get
				' adDouble with the further arguments 18 and 6, shared by the other Double columns
				' except PorcentItem_itr.
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoProc_Itr", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_Itr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_Itr", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_Itr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_Itr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_Itr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_Itr", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property ValComissaoDir_itr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValComissaoDir_itr", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcentComissao_itr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentComissao_itr", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcentItem_itr() As UAUADODB.Parameter
			Get
				' Same adDouble type, but passes 15 where the other Double columns pass 6.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentItem_itr", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property UnicoItemDimob_itr() As UAUADODB.Parameter
			Get
				' TinyInt, matching the Byte type of the UnicoItemDimob_itr property.
				Return UAUADODBUtil.CriaADODBAParameter("@UnicoItemDimob_itr", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
	#End Region
End Class
