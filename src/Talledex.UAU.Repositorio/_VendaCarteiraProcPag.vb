' Maps the VendaCarteiraProcPag table onto a row-set entity built on SqlClientEntity. Typed and
' string properties read and write the current row's columns, LoadAll and LoadByPrimaryKey fill
' the set, and the Get*Command overrides supply the ADO INSERT, UPDATE and DELETE commands. The
' nested WhereClause, AggregateClause and JoinClause pair a tear-off class, which builds a
' condition from ColumnNames and Parameters, with properties that keep the first result so one
' column is not registered twice. The info-object methods (AddNew, Insert, Alter, Delete,
' GetInfoData) move data between a VendaCarteiraProcPagInfo and the row set, checking required
' columns first. Id_vcproc is both key and identity, so inserts leave it out and read it back
' through an output parameter.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

''' <summary>
''' Cannot be created directly; a derived class may replace any Overridable property. Such an
''' override also changes what the s_ properties and AddNew(info) write, because both assign through
''' the typed properties rather than through the base setters.
''' </summary>
Public MustInherit Class _VendaCarteiraProcPag
	Inherits SqlClientEntity

#Region " Where Clause "
	''' <summary>
	''' Filter builder for this entity's Query. Reading a column property registers an equality
	''' WhereParameter with the Query and returns it. Reading the same property again returns the
	''' cached object and registers nothing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public class WhereClause

#Region " Nested Classes "

		''' <summary>
		''' Uncached counterpart of the WhereClause properties. Every read builds a fresh
		''' WhereParameter from the matching ColumnNames constant and Parameters definition, with
		''' Operand.Equal, and passes it to AddWhereParemeter. Reading TearOff.Valor_vcproc twice
		''' therefore passes two separate parameters for the same column, which the cached
		''' WhereClause properties never do.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffWhereParameter

			''' <summary>
			''' The clause is kept only to reach its private _entity field, which nesting makes
			''' accessible here; the tear-off holds no other state.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_vcproc() As WhereParameter
				Get
					' For this column the parameter pairs the name "Id_vcproc" with the Int
					' definition "@Id_vcproc". Every other property in this class differs only in
					' the column it names.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_vcproc, Parameters.Id_vcproc, WhereParameter.Operand.Equal)
					' The condition is passed together with QuerySource, the table name set in the
					' entity's constructor.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Idvc_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Idvc_vcproc, Parameters.Idvc_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vcproc, Parameters.Empresa_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vcproc, Parameters.Obra_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_vcproc, Parameters.NumProc_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPlanejado_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPlanejado_vcproc, Parameters.InsumoPlanejado_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemProcesso_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemProcesso_vcproc, Parameters.ItemProcesso_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_vcproc, Parameters.Produto_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_vcproc, Parameters.Contrato_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_vcproc, Parameters.Item_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_vcproc, Parameters.Comp_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_vcproc, Parameters.Descricao_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vcproc, Parameters.UsrCad_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vcproc, Parameters.DataCad_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_vcproc, Parameters.CodForn_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Valor_vcproc's parameter is the one built from ADO's double type rather than from
			''' SqlDbType, so a condition on it is bound with that definition.
			''' </summary>
			Public ReadOnly Property Valor_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_vcproc, Parameters.Valor_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataProcPag_vcproc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataProcPag_vcproc, Parameters.DataProcPag_vcproc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Owning WhereClause; its _entity is where every parameter built by this class ends
			''' up.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region

		''' <summary>
		''' The entity passed in is the one whose Query receives every condition. The Where property
		''' passes Me, so a WhereClause created there always serves its own entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and then reused. The tear-off keeps no state besides its clause,
		''' so one instance serves all reads.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "WhereParameter TearOff's"

		''' <summary>
		''' The first read registers a condition through TearOff and keeps it in _Id_vcproc_W. Later
		''' reads return that same object without touching the Query until WhereClauseReset clears
		''' the field. The remaining properties follow this pattern, each with its own field.
		''' </summary>
		Public ReadOnly Property Id_vcproc() As WhereParameter
			Get
				If _Id_vcproc_W Is Nothing Then
					_Id_vcproc_W = TearOff.Id_vcproc
				End If
				Return _Id_vcproc_W
			End Get
		End Property

		Public ReadOnly Property Idvc_vcproc() As WhereParameter
			Get
				If _Idvc_vcproc_W Is Nothing Then
					_Idvc_vcproc_W = TearOff.Idvc_vcproc
				End If
				Return _Idvc_vcproc_W
			End Get
		End Property

		''' <summary>
		''' Reading Where.Empresa_vcproc three times adds one condition, not three, because the
		''' second and third reads find _Empresa_vcproc_W already set.
		''' </summary>
		Public ReadOnly Property Empresa_vcproc() As WhereParameter
			Get
				If _Empresa_vcproc_W Is Nothing Then
					_Empresa_vcproc_W = TearOff.Empresa_vcproc
				End If
				Return _Empresa_vcproc_W
			End Get
		End Property

		Public ReadOnly Property Obra_vcproc() As WhereParameter
			Get
				If _Obra_vcproc_W Is Nothing Then
					_Obra_vcproc_W = TearOff.Obra_vcproc
				End If
				Return _Obra_vcproc_W
			End Get
		End Property

		Public ReadOnly Property NumProc_vcproc() As WhereParameter
			Get
				If _NumProc_vcproc_W Is Nothing Then
					_NumProc_vcproc_W = TearOff.NumProc_vcproc
				End If
				Return _NumProc_vcproc_W
			End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_vcproc() As WhereParameter
			Get
				If _InsumoPlanejado_vcproc_W Is Nothing Then
					_InsumoPlanejado_vcproc_W = TearOff.InsumoPlanejado_vcproc
				End If
				Return _InsumoPlanejado_vcproc_W
			End Get
		End Property

		Public ReadOnly Property ItemProcesso_vcproc() As WhereParameter
			Get
				If _ItemProcesso_vcproc_W Is Nothing Then
					_ItemProcesso_vcproc_W = TearOff.ItemProcesso_vcproc
				End If
				Return _ItemProcesso_vcproc_W
			End Get
		End Property

		Public ReadOnly Property Produto_vcproc() As WhereParameter
			Get
				If _Produto_vcproc_W Is Nothing Then
					_Produto_vcproc_W = TearOff.Produto_vcproc
				End If
				Return _Produto_vcproc_W
			End Get
		End Property

		Public ReadOnly Property Contrato_vcproc() As WhereParameter
			Get
				If _Contrato_vcproc_W Is Nothing Then
					_Contrato_vcproc_W = TearOff.Contrato_vcproc
				End If
				Return _Contrato_vcproc_W
			End Get
		End Property

		Public ReadOnly Property Item_vcproc() As WhereParameter
			Get
				If _Item_vcproc_W Is Nothing Then
					_Item_vcproc_W = TearOff.Item_vcproc
				End If
				Return _Item_vcproc_W
			End Get
		End Property

		Public ReadOnly Property Comp_vcproc() As WhereParameter
			Get
				If _Comp_vcproc_W Is Nothing Then
					_Comp_vcproc_W = TearOff.Comp_vcproc
				End If
				Return _Comp_vcproc_W
			End Get
		End Property

		Public ReadOnly Property Descricao_vcproc() As WhereParameter
			Get
				If _Descricao_vcproc_W Is Nothing Then
					_Descricao_vcproc_W = TearOff.Descricao_vcproc
				End If
				Return _Descricao_vcproc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vcproc() As WhereParameter
			Get
				If _UsrCad_vcproc_W Is Nothing Then
					_UsrCad_vcproc_W = TearOff.UsrCad_vcproc
				End If
				Return _UsrCad_vcproc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vcproc() As WhereParameter
			Get
				If _DataCad_vcproc_W Is Nothing Then
					_DataCad_vcproc_W = TearOff.DataCad_vcproc
				End If
				Return _DataCad_vcproc_W
			End Get
		End Property

		Public ReadOnly Property CodForn_vcproc() As WhereParameter
			Get
				If _CodForn_vcproc_W Is Nothing Then
					_CodForn_vcproc_W = TearOff.CodForn_vcproc
				End If
				Return _CodForn_vcproc_W
			End Get
		End Property

		Public ReadOnly Property Valor_vcproc() As WhereParameter
			Get
				If _Valor_vcproc_W Is Nothing Then
					_Valor_vcproc_W = TearOff.Valor_vcproc
				End If
				Return _Valor_vcproc_W
			End Get
		End Property

		Public ReadOnly Property DataProcPag_vcproc() As WhereParameter
			Get
				If _DataProcPag_vcproc_W Is Nothing Then
					_DataProcPag_vcproc_W = TearOff.DataProcPag_vcproc
				End If
				Return _DataProcPag_vcproc_W
			End Get
		End Property


		''' <summary>
		''' One cache slot per column. Nothing means no condition for that column has been
		''' registered through the cached properties since creation or since the last reset.
		''' </summary>
		Private _Id_vcproc_W As WhereParameter = Nothing
		Private _Idvc_vcproc_W As WhereParameter = Nothing
		Private _Empresa_vcproc_W As WhereParameter = Nothing
		Private _Obra_vcproc_W As WhereParameter = Nothing
		Private _NumProc_vcproc_W As WhereParameter = Nothing
		Private _InsumoPlanejado_vcproc_W As WhereParameter = Nothing
		Private _ItemProcesso_vcproc_W As WhereParameter = Nothing
		Private _Produto_vcproc_W As WhereParameter = Nothing
		Private _Contrato_vcproc_W As WhereParameter = Nothing
		Private _Item_vcproc_W As WhereParameter = Nothing
		Private _Comp_vcproc_W As WhereParameter = Nothing
		Private _Descricao_vcproc_W As WhereParameter = Nothing
		Private _UsrCad_vcproc_W As WhereParameter = Nothing
		Private _DataCad_vcproc_W As WhereParameter = Nothing
		Private _CodForn_vcproc_W As WhereParameter = Nothing
		Private _Valor_vcproc_W As WhereParameter = Nothing
		Private _DataProcPag_vcproc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached slots and then flushes the Query's where parameters; both halves are
		''' needed. Flushing alone would leave cached objects that later reads return without
		''' registering them again. Clearing alone would leave the old conditions in the Query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Id_vcproc_W = Nothing
		_Idvc_vcproc_W = Nothing
		_Empresa_vcproc_W = Nothing
		_Obra_vcproc_W = Nothing
		_NumProc_vcproc_W = Nothing
		_InsumoPlanejado_vcproc_W = Nothing
		_ItemProcesso_vcproc_W = Nothing
		_Produto_vcproc_W = Nothing
		_Contrato_vcproc_W = Nothing
		_Item_vcproc_W = Nothing
		_Comp_vcproc_W = Nothing
		_Descricao_vcproc_W = Nothing
		_UsrCad_vcproc_W = Nothing
		_DataCad_vcproc_W = Nothing
		_CodForn_vcproc_W = Nothing
		_Valor_vcproc_W = Nothing
		_DataProcPag_vcproc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

#End Region

		''' <summary>
		''' Set once in the constructor; both this class and its tear-off reach the Query through
		''' it.
		''' </summary>
		Private _entity as BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created on first read. The same WhereClause, and with it the same caches, is returned for
	''' the rest of the entity's life.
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

#Region " Aggregate Clause "
	''' <summary>
	''' Same shape as WhereClause but for aggregate parameters. There is no operand and no
	''' QuerySource argument; parameters go to AddAggregateParameter and are removed with
	''' FlushAggregateParameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Lazily created, single tear-off per clause, as in WhereClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read builds a new AggregateParameter from the column's name and parameter
		''' definition and registers it, so repeated reads add repeated parameters. Only the cached
		''' properties of AggregateClause prevent that.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_vcproc() As AggregateParameter
				Get
					' The local is named where, but it holds an AggregateParameter; nothing here
					' touches the where conditions.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_vcproc, Parameters.Id_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Idvc_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Idvc_vcproc, Parameters.Idvc_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vcproc, Parameters.Empresa_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vcproc, Parameters.Obra_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_vcproc, Parameters.NumProc_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPlanejado_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPlanejado_vcproc, Parameters.InsumoPlanejado_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemProcesso_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemProcesso_vcproc, Parameters.ItemProcesso_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_vcproc, Parameters.Produto_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_vcproc, Parameters.Contrato_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_vcproc, Parameters.Item_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_vcproc, Parameters.Comp_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_vcproc, Parameters.Descricao_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vcproc, Parameters.UsrCad_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vcproc, Parameters.DataCad_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_vcproc, Parameters.CodForn_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_vcproc, Parameters.Valor_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataProcPag_vcproc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataProcPag_vcproc, Parameters.DataProcPag_vcproc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
#End Region

		''' <summary>
		''' Caches the tear-off result like the WhereClause properties. These cache fields share
		''' names with the where ones but belong to a different class, so the two caches never
		''' affect each other.
		''' </summary>
		Public ReadOnly Property Id_vcproc() As AggregateParameter
		Get
			If _Id_vcproc_W Is Nothing Then
				_Id_vcproc_W = TearOff.Id_vcproc
			End If
			Return _Id_vcproc_W
		End Get
		End Property

		Public ReadOnly Property Idvc_vcproc() As AggregateParameter
		Get
			If _Idvc_vcproc_W Is Nothing Then
				_Idvc_vcproc_W = TearOff.Idvc_vcproc
			End If
			Return _Idvc_vcproc_W
		End Get
		End Property

		Public ReadOnly Property Empresa_vcproc() As AggregateParameter
		Get
			If _Empresa_vcproc_W Is Nothing Then
				_Empresa_vcproc_W = TearOff.Empresa_vcproc
			End If
			Return _Empresa_vcproc_W
		End Get
		End Property

		Public ReadOnly Property Obra_vcproc() As AggregateParameter
		Get
			If _Obra_vcproc_W Is Nothing Then
				_Obra_vcproc_W = TearOff.Obra_vcproc
			End If
			Return _Obra_vcproc_W
		End Get
		End Property

		Public ReadOnly Property NumProc_vcproc() As AggregateParameter
		Get
			If _NumProc_vcproc_W Is Nothing Then
				_NumProc_vcproc_W = TearOff.NumProc_vcproc
			End If
			Return _NumProc_vcproc_W
		End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_vcproc() As AggregateParameter
		Get
			If _InsumoPlanejado_vcproc_W Is Nothing Then
				_InsumoPlanejado_vcproc_W = TearOff.InsumoPlanejado_vcproc
			End If
			Return _InsumoPlanejado_vcproc_W
		End Get
		End Property

		Public ReadOnly Property ItemProcesso_vcproc() As AggregateParameter
		Get
			If _ItemProcesso_vcproc_W Is Nothing Then
				_ItemProcesso_vcproc_W = TearOff.ItemProcesso_vcproc
			End If
			Return _ItemProcesso_vcproc_W
		End Get
		End Property

		Public ReadOnly Property Produto_vcproc() As AggregateParameter
		Get
			If _Produto_vcproc_W Is Nothing Then
				_Produto_vcproc_W = TearOff.Produto_vcproc
			End If
			Return _Produto_vcproc_W
		End Get
		End Property

		Public ReadOnly Property Contrato_vcproc() As AggregateParameter
		Get
			If _Contrato_vcproc_W Is Nothing Then
				_Contrato_vcproc_W = TearOff.Contrato_vcproc
			End If
			Return _Contrato_vcproc_W
		End Get
		End Property

		Public ReadOnly Property Item_vcproc() As AggregateParameter
		Get
			If _Item_vcproc_W Is Nothing Then
				_Item_vcproc_W = TearOff.Item_vcproc
			End If
			Return _Item_vcproc_W
		End Get
		End Property

		Public ReadOnly Property Comp_vcproc() As AggregateParameter
		Get
			If _Comp_vcproc_W Is Nothing Then
				_Comp_vcproc_W = TearOff.Comp_vcproc
			End If
			Return _Comp_vcproc_W
		End Get
		End Property

		Public ReadOnly Property Descricao_vcproc() As AggregateParameter
		Get
			If _Descricao_vcproc_W Is Nothing Then
				_Descricao_vcproc_W = TearOff.Descricao_vcproc
			End If
			Return _Descricao_vcproc_W
		End Get
		End Property

		Public ReadOnly Property UsrCad_vcproc() As AggregateParameter
		Get
			If _UsrCad_vcproc_W Is Nothing Then
				_UsrCad_vcproc_W = TearOff.UsrCad_vcproc
			End If
			Return _UsrCad_vcproc_W
		End Get
		End Property

		Public ReadOnly Property DataCad_vcproc() As AggregateParameter
		Get
			If _DataCad_vcproc_W Is Nothing Then
				_DataCad_vcproc_W = TearOff.DataCad_vcproc
			End If
			Return _DataCad_vcproc_W
		End Get
		End Property

		Public ReadOnly Property CodForn_vcproc() As AggregateParameter
		Get
			If _CodForn_vcproc_W Is Nothing Then
				_CodForn_vcproc_W = TearOff.CodForn_vcproc
			End If
			Return _CodForn_vcproc_W
		End Get
		End Property

		Public ReadOnly Property Valor_vcproc() As AggregateParameter
		Get
			If _Valor_vcproc_W Is Nothing Then
				_Valor_vcproc_W = TearOff.Valor_vcproc
			End If
			Return _Valor_vcproc_W
		End Get
		End Property

		Public ReadOnly Property DataProcPag_vcproc() As AggregateParameter
		Get
			If _DataProcPag_vcproc_W Is Nothing Then
				_DataProcPag_vcproc_W = TearOff.DataProcPag_vcproc
			End If
			Return _DataProcPag_vcproc_W
		End Get
		End Property


		''' <summary>
		''' Aggregate cache slots, one per column; Nothing until the matching property is first read
		''' or after AggregateClauseReset.
		''' </summary>
		Private _Id_vcproc_W As AggregateParameter = Nothing
		Private _Idvc_vcproc_W As AggregateParameter = Nothing
		Private _Empresa_vcproc_W As AggregateParameter = Nothing
		Private _Obra_vcproc_W As AggregateParameter = Nothing
		Private _NumProc_vcproc_W As AggregateParameter = Nothing
		Private _InsumoPlanejado_vcproc_W As AggregateParameter = Nothing
		Private _ItemProcesso_vcproc_W As AggregateParameter = Nothing
		Private _Produto_vcproc_W As AggregateParameter = Nothing
		Private _Contrato_vcproc_W As AggregateParameter = Nothing
		Private _Item_vcproc_W As AggregateParameter = Nothing
		Private _Comp_vcproc_W As AggregateParameter = Nothing
		Private _Descricao_vcproc_W As AggregateParameter = Nothing
		Private _UsrCad_vcproc_W As AggregateParameter = Nothing
		Private _DataCad_vcproc_W As AggregateParameter = Nothing
		Private _CodForn_vcproc_W As AggregateParameter = Nothing
		Private _Valor_vcproc_W As AggregateParameter = Nothing
		Private _DataProcPag_vcproc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate slot and flushes the Query's aggregate parameters. Where
		''' conditions are untouched, so the two resets are independent of each other.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Id_vcproc_W = Nothing
		_Idvc_vcproc_W = Nothing
		_Empresa_vcproc_W = Nothing
		_Obra_vcproc_W = Nothing
		_NumProc_vcproc_W = Nothing
		_InsumoPlanejado_vcproc_W = Nothing
		_ItemProcesso_vcproc_W = Nothing
		_Produto_vcproc_W = Nothing
		_Contrato_vcproc_W = Nothing
		_Item_vcproc_W = Nothing
		_Comp_vcproc_W = Nothing
		_Descricao_vcproc_W = Nothing
		_UsrCad_vcproc_W = Nothing
		_DataCad_vcproc_W = Nothing
		_CodForn_vcproc_W = Nothing
		_Valor_vcproc_W = Nothing
		_DataProcPag_vcproc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity as BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created on first read and kept, like Where. It hands the entity itself to the clause.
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

#Region " Join Clause "
	''' <summary>
	''' Wraps a JoinParameter obtained through Joins(alias) and adds per-column conditions to it.
	''' Unlike WhereClause it does not own its state: conditions live in the JoinParameter's
	''' JoinConditions dictionary, keyed by column. Every JoinClause built over the same
	''' JoinParameter therefore sees the same conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public class JoinClause

#Region "JoinParameter Tear off's"
		''' <summary>
		''' Looks up the column's key in JoinConditions first and creates a condition only when the
		''' key is absent. Unlike the other tear-offs, repeated reads here return one object.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			''' <summary>
			''' Receives the JoinParameter itself, not the JoinClause, so it works directly on the
			''' shared dictionary.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


		''' <summary>
		''' The key is the bare column name, "Id_vcproc". A new condition uses Operand.Equal and
		''' names this table in its last argument.
		''' </summary>
		Public ReadOnly Property Id_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.Id_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.Id_vcproc)
				Else
					' This key equals what AddJoinCondition builds from Parameters.Id_vcproc with
					' no FromJoinClause ("@Id_vcproc" without the "@"), so both routes reach the
					' same dictionary entry.
					where = New JoinCondition(ColumnNames.Id_vcproc, Parameters.Id_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property Idvc_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.Idvc_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.Idvc_vcproc)
				Else
					where = New JoinCondition(ColumnNames.Idvc_vcproc, Parameters.Idvc_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property Empresa_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.Empresa_vcproc)
				Else
					where = New JoinCondition(ColumnNames.Empresa_vcproc, Parameters.Empresa_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property Obra_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.Obra_vcproc)
				Else
					where = New JoinCondition(ColumnNames.Obra_vcproc, Parameters.Obra_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property NumProc_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.NumProc_vcproc)
				Else
					where = New JoinCondition(ColumnNames.NumProc_vcproc, Parameters.NumProc_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property InsumoPlanejado_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.InsumoPlanejado_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.InsumoPlanejado_vcproc)
				Else
					where = New JoinCondition(ColumnNames.InsumoPlanejado_vcproc, Parameters.InsumoPlanejado_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property ItemProcesso_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.ItemProcesso_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.ItemProcesso_vcproc)
				Else
					where = New JoinCondition(ColumnNames.ItemProcesso_vcproc, Parameters.ItemProcesso_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property Produto_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.Produto_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.Produto_vcproc)
				Else
					where = New JoinCondition(ColumnNames.Produto_vcproc, Parameters.Produto_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property Contrato_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.Contrato_vcproc)
				Else
					where = New JoinCondition(ColumnNames.Contrato_vcproc, Parameters.Contrato_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property Item_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.Item_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.Item_vcproc)
				Else
					where = New JoinCondition(ColumnNames.Item_vcproc, Parameters.Item_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property Comp_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.Comp_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.Comp_vcproc)
				Else
					where = New JoinCondition(ColumnNames.Comp_vcproc, Parameters.Comp_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property Descricao_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.Descricao_vcproc)
				Else
					where = New JoinCondition(ColumnNames.Descricao_vcproc, Parameters.Descricao_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property UsrCad_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.UsrCad_vcproc)
				Else
					where = New JoinCondition(ColumnNames.UsrCad_vcproc, Parameters.UsrCad_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property DataCad_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.DataCad_vcproc)
				Else
					where = New JoinCondition(ColumnNames.DataCad_vcproc, Parameters.DataCad_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property CodForn_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.CodForn_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.CodForn_vcproc)
				Else
					where = New JoinCondition(ColumnNames.CodForn_vcproc, Parameters.CodForn_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property Valor_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.Valor_vcproc)
				Else
					where = New JoinCondition(ColumnNames.Valor_vcproc, Parameters.Valor_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


		Public ReadOnly Property DataProcPag_vcproc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If _clause.JoinConditions.ContainsKey(ColumnNames.DataProcPag_vcproc) Then
					where  = _clause.JoinConditions(ColumnNames.DataProcPag_vcproc)
				Else
					where = New JoinCondition(ColumnNames.DataProcPag_vcproc, Parameters.DataProcPag_vcproc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraProcPag")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


			''' <summary>
			''' The shared join; conditions added through any property go into its dictionary.
			''' </summary>
			Private _clause as JoinParameter
		End Class
#End Region

		''' <summary>
		''' JoinsProxy builds a new JoinClause on every lookup, so the cached _J fields of one
		''' wrapper are not seen by the next. The TearOff lookup in JoinConditions is what still
		''' returns the existing condition to a new wrapper.
		''' </summary>
		Public Sub New (ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Built on first read over the same JoinParameter this clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards the name unchanged; no check is made here that the column belongs to this
		''' table.
		''' </summary>
		Public Sub AddResultColumn(byVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Forwards to the JoinParameter, so the result columns it clears are shared by every
		''' wrapper over that join.
		''' </summary>
		Public Sub ClearResultColumn
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition of this join, including those cached in the fields below. Those
		''' fields are also set back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clearing the dictionary and the cached fields together keeps them in step. Clearing
			' only the dictionary would let the properties below keep returning conditions no
			' longer in the join.
			Me._joinparameter.JoinConditions.Clear()
			Me._Id_vcproc_J = Nothing
			Me._Idvc_vcproc_J = Nothing
			Me._Empresa_vcproc_J = Nothing
			Me._Obra_vcproc_J = Nothing
			Me._NumProc_vcproc_J = Nothing
			Me._InsumoPlanejado_vcproc_J = Nothing
			Me._ItemProcesso_vcproc_J = Nothing
			Me._Produto_vcproc_J = Nothing
			Me._Contrato_vcproc_J = Nothing
			Me._Item_vcproc_J = Nothing
			Me._Comp_vcproc_J = Nothing
			Me._Descricao_vcproc_J = Nothing
			Me._UsrCad_vcproc_J = Nothing
			Me._DataCad_vcproc_J = Nothing
			Me._CodForn_vcproc_J = Nothing
			Me._Valor_vcproc_J = Nothing
			Me._DataProcPag_vcproc_J = Nothing
		End Sub

		''' <summary>
		''' Adds or returns a join condition keyed by column. Without FromJoinClause the key is
		''' the parameter name without "@", for example "Empresa_vcproc". With a clause whose
		''' JoinedAlias is "V2" the key is "[V2].[Empresa_vcproc]". Conditions on the same column
		''' from different aliases therefore do not collide.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
			byVal ColumnParameter As UAUADODB.Parameter, _
			Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			dim where as JoinCondition
			dim key as String

			if FromJoinClause Is Nothing then
				key = ColumnParameter.Name.Replace("@", "")
			else
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End IF

			' When the key already exists, the stored condition is returned unchanged and the
			' Operand argument is ignored. A second call for the same key with a different Operand
			' still yields the first condition.
			If Me._joinparameter.JoinConditions.ContainsKey(key) Then
				where = Me._joinparameter.JoinConditions(key)
			Else
				' The key, not the bare column name, becomes the condition's first argument. The
				' table-name argument is Nothing, whereas the tear-off properties pass
				' "VendaCarteiraProcPag".
				where = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If

			Return where

		End Function

		''' <summary>
		''' Cached per JoinClause instance. ClearJoinConditions is the only code here that resets
		''' these fields.
		''' </summary>
		Public ReadOnly Property Id_vcproc() As JoinCondition
		Get
			If _Id_vcproc_J Is Nothing Then
				_Id_vcproc_J = TearOff.Id_vcproc
			End If
			Return _Id_vcproc_J
		End Get
		End Property

		Public ReadOnly Property Idvc_vcproc() As JoinCondition
		Get
			If _Idvc_vcproc_J Is Nothing Then
				_Idvc_vcproc_J = TearOff.Idvc_vcproc
			End If
			Return _Idvc_vcproc_J
		End Get
		End Property

		Public ReadOnly Property Empresa_vcproc() As JoinCondition
		Get
			If _Empresa_vcproc_J Is Nothing Then
				_Empresa_vcproc_J = TearOff.Empresa_vcproc
			End If
			Return _Empresa_vcproc_J
		End Get
		End Property

		Public ReadOnly Property Obra_vcproc() As JoinCondition
		Get
			If _Obra_vcproc_J Is Nothing Then
				_Obra_vcproc_J = TearOff.Obra_vcproc
			End If
			Return _Obra_vcproc_J
		End Get
		End Property

		Public ReadOnly Property NumProc_vcproc() As JoinCondition
		Get
			If _NumProc_vcproc_J Is Nothing Then
				_NumProc_vcproc_J = TearOff.NumProc_vcproc
			End If
			Return _NumProc_vcproc_J
		End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_vcproc() As JoinCondition
		Get
			If _InsumoPlanejado_vcproc_J Is Nothing Then
				_InsumoPlanejado_vcproc_J = TearOff.InsumoPlanejado_vcproc
			End If
			Return _InsumoPlanejado_vcproc_J
		End Get
		End Property

		Public ReadOnly Property ItemProcesso_vcproc() As JoinCondition
		Get
			If _ItemProcesso_vcproc_J Is Nothing Then
				_ItemProcesso_vcproc_J = TearOff.ItemProcesso_vcproc
			End If
			Return _ItemProcesso_vcproc_J
		End Get
		End Property

		Public ReadOnly Property Produto_vcproc() As JoinCondition
		Get
			If _Produto_vcproc_J Is Nothing Then
				_Produto_vcproc_J = TearOff.Produto_vcproc
			End If
			Return _Produto_vcproc_J
		End Get
		End Property

		Public ReadOnly Property Contrato_vcproc() As JoinCondition
		Get
			If _Contrato_vcproc_J Is Nothing Then
				_Contrato_vcproc_J = TearOff.Contrato_vcproc
			End If
			Return _Contrato_vcproc_J
		End Get
		End Property

		Public ReadOnly Property Item_vcproc() As JoinCondition
		Get
			If _Item_vcproc_J Is Nothing Then
				_Item_vcproc_J = TearOff.Item_vcproc
			End If
			Return _Item_vcproc_J
		End Get
		End Property

		Public ReadOnly Property Comp_vcproc() As JoinCondition
		Get
			If _Comp_vcproc_J Is Nothing Then
				_Comp_vcproc_J = TearOff.Comp_vcproc
			End If
			Return _Comp_vcproc_J
		End Get
		End Property

		Public ReadOnly Property Descricao_vcproc() As JoinCondition
		Get
			If _Descricao_vcproc_J Is Nothing Then
				_Descricao_vcproc_J = TearOff.Descricao_vcproc
			End If
			Return _Descricao_vcproc_J
		End Get
		End Property

		Public ReadOnly Property UsrCad_vcproc() As JoinCondition
		Get
			If _UsrCad_vcproc_J Is Nothing Then
				_UsrCad_vcproc_J = TearOff.UsrCad_vcproc
			End If
			Return _UsrCad_vcproc_J
		End Get
		End Property

		Public ReadOnly Property DataCad_vcproc() As JoinCondition
		Get
			If _DataCad_vcproc_J Is Nothing Then
				_DataCad_vcproc_J = TearOff.DataCad_vcproc
			End If
			Return _DataCad_vcproc_J
		End Get
		End Property

		Public ReadOnly Property CodForn_vcproc() As JoinCondition
		Get
			If _CodForn_vcproc_J Is Nothing Then
				_CodForn_vcproc_J = TearOff.CodForn_vcproc
			End If
			Return _CodForn_vcproc_J
		End Get
		End Property

		Public ReadOnly Property Valor_vcproc() As JoinCondition
		Get
			If _Valor_vcproc_J Is Nothing Then
				_Valor_vcproc_J = TearOff.Valor_vcproc
			End If
			Return _Valor_vcproc_J
		End Get
		End Property

		Public ReadOnly Property DataProcPag_vcproc() As JoinCondition
		Get
			If _DataProcPag_vcproc_J Is Nothing Then
				_DataProcPag_vcproc_J = TearOff.DataProcPag_vcproc
			End If
			Return _DataProcPag_vcproc_J
		End Get
		End Property


		''' <summary>
		''' Per-wrapper cache of the conditions returned by the properties above, one slot per
		''' column.
		''' </summary>
		Private _Id_vcproc_J As JoinCondition = Nothing
		Private _Idvc_vcproc_J As JoinCondition = Nothing
		Private _Empresa_vcproc_J As JoinCondition = Nothing
		Private _Obra_vcproc_J As JoinCondition = Nothing
		Private _NumProc_vcproc_J As JoinCondition = Nothing
		Private _InsumoPlanejado_vcproc_J As JoinCondition = Nothing
		Private _ItemProcesso_vcproc_J As JoinCondition = Nothing
		Private _Produto_vcproc_J As JoinCondition = Nothing
		Private _Contrato_vcproc_J As JoinCondition = Nothing
		Private _Item_vcproc_J As JoinCondition = Nothing
		Private _Comp_vcproc_J As JoinCondition = Nothing
		Private _Descricao_vcproc_J As JoinCondition = Nothing
		Private _UsrCad_vcproc_J As JoinCondition = Nothing
		Private _DataCad_vcproc_J As JoinCondition = Nothing
		Private _CodForn_vcproc_J As JoinCondition = Nothing
		Private _Valor_vcproc_J As JoinCondition = Nothing
		Private _DataProcPag_vcproc_J As JoinCondition = Nothing

		''' <summary>
		''' The wrapped join. Every method here reads or changes it, and it is the only state that
		''' outlives this wrapper.
		''' </summary>
		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
#End Region

#Region " Special JoinClasses "
#End Region

#Region " Tear Off's Classes "
''' <summary>
''' Shared source of the ADO parameter definition for each column, with the SQL type and size used
''' wherever that column is bound. Those places are the where, aggregate and join conditions,
''' CreateParameters and LoadByPrimaryKey. Each property calls CriaADODBAParameter on every read
''' rather than returning a stored object.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>Public class Parameters

		Public Shared ReadOnly Property Id_vcproc() As UAUADODB.Parameter
			Get
				' Int columns pass 0 as the size. The VarChar ones pass their lengths: 5 for
				' Obra_vcproc, 10 for the two insumo/processo columns, 20 for Item and Comp, 8 for
				' UsrCad and 150 for Descricao.
				return UAUADODBUtil.CriaADODBAParameter("@Id_vcproc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Idvc_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@Idvc_vcproc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_vcproc() As UAUADODB.Parameter
			Get
				' SmallInt, matching the Short typed property and the GetShort and SetShort calls
				' used for this column.
				return UAUADODBUtil.CriaADODBAParameter("@Empresa_vcproc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@Obra_vcproc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@NumProc_vcproc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property InsumoPlanejado_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@InsumoPlanejado_vcproc", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property ItemProcesso_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@ItemProcesso_vcproc", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Produto_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@Produto_vcproc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@Contrato_vcproc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@Item_vcproc", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Comp_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@Comp_vcproc", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@Descricao_vcproc", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vcproc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@DataCad_vcproc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@CodForn_vcproc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_vcproc() As UAUADODB.Parameter
			Get
				' The only column defined through ADO's DataTypeEnum.adDouble rather than
				' SqlDbType. It passes two numeric arguments, 18 and 2, instead of one size, and
				' it pairs with the Double typed property.
				return UAUADODBUtil.CriaADODBAParameter("@Valor_vcproc", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

		Public Shared ReadOnly Property DataProcPag_vcproc() As UAUADODB.Parameter
			Get
				return UAUADODBUtil.CriaADODBAParameter("@DataProcPag_vcproc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' ColumnNames is marked ComVisible(False) and holds constants, so this class is the form of
	''' the names that COM clients can reach. ColumnNamesCOM hands out a shared instance. Each
	''' string here must stay identical to its ColumnNames constant.
	''' </summary>
	<ComClass()>
	Public Class VendaCarteiraProcPagColumnNames
		Public ReadOnly Property [Id_vcproc]() As String
			Get
				Return "Id_vcproc"
			End Get
		End Property
		Public ReadOnly Property [Idvc_vcproc]() As String
			Get
				Return "Idvc_vcproc"
			End Get
		End Property
		Public ReadOnly Property [Empresa_vcproc]() As String
			Get
				Return "Empresa_vcproc"
			End Get
		End Property
		Public ReadOnly Property [Obra_vcproc]() As String
			Get
				Return "Obra_vcproc"
			End Get
		End Property
		Public ReadOnly Property [NumProc_vcproc]() As String
			Get
				Return "NumProc_vcproc"
			End Get
		End Property
		Public ReadOnly Property [InsumoPlanejado_vcproc]() As String
			Get
				Return "InsumoPlanejado_vcproc"
			End Get
		End Property
		Public ReadOnly Property [ItemProcesso_vcproc]() As String
			Get
				Return "ItemProcesso_vcproc"
			End Get
		End Property
		Public ReadOnly Property [Produto_vcproc]() As String
			Get
				Return "Produto_vcproc"
			End Get
		End Property
		Public ReadOnly Property [Contrato_vcproc]() As String
			Get
				Return "Contrato_vcproc"
			End Get
		End Property
		Public ReadOnly Property [Item_vcproc]() As String
			Get
				Return "Item_vcproc"
			End Get
		End Property
		Public ReadOnly Property [Comp_vcproc]() As String
			Get
				Return "Comp_vcproc"
			End Get
		End Property
		Public ReadOnly Property [Descricao_vcproc]() As String
			Get
				Return "Descricao_vcproc"
			End Get
		End Property
		Public ReadOnly Property [UsrCad_vcproc]() As String
			Get
				Return "UsrCad_vcproc"
			End Get
		End Property
		Public ReadOnly Property [DataCad_vcproc]() As String
			Get
				Return "DataCad_vcproc"
			End Get
		End Property
		Public ReadOnly Property [CodForn_vcproc]() As String
			Get
				Return "CodForn_vcproc"
			End Get
		End Property
		Public ReadOnly Property [Valor_vcproc]() As String
			Get
				Return "Valor_vcproc"
			End Get
		End Property
		Public ReadOnly Property [DataProcPag_vcproc]() As String
			Get
				Return "DataProcPag_vcproc"
			End Get
		End Property
	End Class

	''' <summary>
	''' Constants used as column keys throughout: in conditions, in join keys, in GetField lookups
	''' and in IsColumnNull checks. Each equals its parameter name without "@", which
	''' AddJoinCondition relies on to produce keys matching the tear-off ones.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>Public class ColumnNames

		Public Const Id_vcproc As String = "Id_vcproc"
		Public Const Idvc_vcproc As String = "Idvc_vcproc"
		Public Const Empresa_vcproc As String = "Empresa_vcproc"
		Public Const Obra_vcproc As String = "Obra_vcproc"
		Public Const NumProc_vcproc As String = "NumProc_vcproc"
		Public Const InsumoPlanejado_vcproc As String = "InsumoPlanejado_vcproc"
		Public Const ItemProcesso_vcproc As String = "ItemProcesso_vcproc"
		Public Const Produto_vcproc As String = "Produto_vcproc"
		Public Const Contrato_vcproc As String = "Contrato_vcproc"
		Public Const Item_vcproc As String = "Item_vcproc"
		Public Const Comp_vcproc As String = "Comp_vcproc"
		Public Const Descricao_vcproc As String = "Descricao_vcproc"
		Public Const UsrCad_vcproc As String = "UsrCad_vcproc"
		Public Const DataCad_vcproc As String = "DataCad_vcproc"
		Public Const CodForn_vcproc As String = "CodForn_vcproc"
		Public Const Valor_vcproc As String = "Valor_vcproc"
		Public Const DataProcPag_vcproc As String = "DataProcPag_vcproc"

	End Class
#End Region

		''' <summary>
		''' Per-column UAUADODB.Field slots for this entity, all starting as Nothing. Each typed
		''' property hands its slot and column name to GetField on every read and write.
		''' </summary>
		Private class MyFields

		Private _Id_vcproc As UAUADODB.Field
		Public Property Id_vcproc() As UAUADODB.Field
			Get
				Return Me._Id_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._Id_vcproc = value
			End Set
		End Property

		Private _Idvc_vcproc As UAUADODB.Field
		Public Property Idvc_vcproc() As UAUADODB.Field
			Get
				Return Me._Idvc_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._Idvc_vcproc = value
			End Set
		End Property

		Private _Empresa_vcproc As UAUADODB.Field
		Public Property Empresa_vcproc() As UAUADODB.Field
			Get
				Return Me._Empresa_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._Empresa_vcproc = value
			End Set
		End Property

		Private _Obra_vcproc As UAUADODB.Field
		Public Property Obra_vcproc() As UAUADODB.Field
			Get
				Return Me._Obra_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._Obra_vcproc = value
			End Set
		End Property

		Private _NumProc_vcproc As UAUADODB.Field
		Public Property NumProc_vcproc() As UAUADODB.Field
			Get
				Return Me._NumProc_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._NumProc_vcproc = value
			End Set
		End Property

		Private _InsumoPlanejado_vcproc As UAUADODB.Field
		Public Property InsumoPlanejado_vcproc() As UAUADODB.Field
			Get
				Return Me._InsumoPlanejado_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._InsumoPlanejado_vcproc = value
			End Set
		End Property

		Private _ItemProcesso_vcproc As UAUADODB.Field
		Public Property ItemProcesso_vcproc() As UAUADODB.Field
			Get
				Return Me._ItemProcesso_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._ItemProcesso_vcproc = value
			End Set
		End Property

		Private _Produto_vcproc As UAUADODB.Field
		Public Property Produto_vcproc() As UAUADODB.Field
			Get
				Return Me._Produto_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._Produto_vcproc = value
			End Set
		End Property

		Private _Contrato_vcproc As UAUADODB.Field
		Public Property Contrato_vcproc() As UAUADODB.Field
			Get
				Return Me._Contrato_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._Contrato_vcproc = value
			End Set
		End Property

		Private _Item_vcproc As UAUADODB.Field
		Public Property Item_vcproc() As UAUADODB.Field
			Get
				Return Me._Item_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._Item_vcproc = value
			End Set
		End Property

		Private _Comp_vcproc As UAUADODB.Field
		Public Property Comp_vcproc() As UAUADODB.Field
			Get
				Return Me._Comp_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._Comp_vcproc = value
			End Set
		End Property

		Private _Descricao_vcproc As UAUADODB.Field
		Public Property Descricao_vcproc() As UAUADODB.Field
			Get
				Return Me._Descricao_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._Descricao_vcproc = value
			End Set
		End Property

		Private _UsrCad_vcproc As UAUADODB.Field
		Public Property UsrCad_vcproc() As UAUADODB.Field
			Get
				Return Me._UsrCad_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._UsrCad_vcproc = value
			End Set
		End Property

		Private _DataCad_vcproc As UAUADODB.Field
		Public Property DataCad_vcproc() As UAUADODB.Field
			Get
				Return Me._DataCad_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._DataCad_vcproc = value
			End Set
		End Property

		Private _CodForn_vcproc As UAUADODB.Field
		Public Property CodForn_vcproc() As UAUADODB.Field
			Get
				Return Me._CodForn_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._CodForn_vcproc = value
			End Set
		End Property

		Private _Valor_vcproc As UAUADODB.Field
		Public Property Valor_vcproc() As UAUADODB.Field
			Get
				Return Me._Valor_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._Valor_vcproc = value
			End Set
		End Property

		Private _DataProcPag_vcproc As UAUADODB.Field
		Public Property DataProcPag_vcproc() As UAUADODB.Field
			Get
				Return Me._DataProcPag_vcproc
			End Get
			Set (ByVal value As UAUADODB.Field)
				Me._DataProcPag_vcproc = value
			End Set
		End Property

		End Class

		''' <summary>
		''' One set of slots per entity instance, created with the object.
		''' </summary>
		Private fields As MyFields = New MyFields()
	''' <summary>
	''' Sets the table name used by LoadAll, LoadByPrimaryKey, the INSERT and DELETE text and every
	''' where condition.
	''' </summary>
	Public Sub New()
	MyBase.QuerySource = "VendaCarteiraProcPag"
	End Sub

	''' <summary>
	''' Only calls the base method. AddNew(info) below calls MyBase.AddNew, not this, so an override
	''' placed here is not run by that overload.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Selects every row and column with no parameters, so param stays Nothing. The table name is
	''' not bracketed here, unlike in LoadByPrimaryKey.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim param As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, param, UAUADODB.CommandTypeEnum.adCmdText)
	End Function


	Public Overridable Function LoadByPrimaryKey(ByVal Id_vcproc As Integer) As Boolean

		' The ListDictionary maps the Id parameter definition to the requested value.
		' CriaDeclaracaoParametros turns that dictionary into the text placed before the SELECT.
		Dim param As New ListDictionary()
		Dim wherePK as String =""

		param.Add(Parameters.Id_vcproc,Id_vcproc)
		Dim strSQL as String = UAUADODBUtil.CriaDeclaracaoParametros(param)

		' wherePK is still empty when this line runs, so the string ends with the WHERE keyword.
		' For Id_vcproc = 7 the final text is the declaration, then SELECT * FROM
		' [VendaCarteiraProcPag] WHERE, then the key condition added in the last call.
		strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " & wherePK

		' Assigned only after strSQL was built, so the key condition is appended exactly once, in
		' the LoadFromSql call.
		wherePK = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL & wherePK, param, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Creates one column-name object on first call and returns that same object on every later
	''' call.
	''' </summary>
	Public Function ColumnNamesCOM() As VendaCarteiraProcPagColumnNames
		If (aux Is Nothing) Then
			aux = New VendaCarteiraProcPagColumnNames
		End If
		Return aux
	End Function
	''' <summary>
	''' Holds the instance handed out by ColumnNamesCOM; Nothing until its first call.
	''' </summary>
	Dim aux As VendaCarteiraProcPagColumnNames


	''' <summary>
	''' Reads and writes the current row through GetField, which receives this column's Field slot
	''' and name. The base typed helpers convert between the field and Integer, and every typed
	''' property below uses the getter and setter for its own column type. The s_ properties and
	''' IsColumnNull are the null-aware route.
	''' </summary>
	Public Overridable Property Id_vcproc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Id_vcproc, ColumnNames.Id_vcproc))
		End Get
		Set (ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Id_vcproc, ColumnNames.Id_vcproc), value)
		End Set
	End Property

	Public Overridable Property Idvc_vcproc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Idvc_vcproc, ColumnNames.Idvc_vcproc))
		End Get
		Set (ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Idvc_vcproc, ColumnNames.Idvc_vcproc), value)
		End Set
	End Property

	Public Overridable Property Empresa_vcproc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_vcproc, ColumnNames.Empresa_vcproc))
		End Get
		Set (ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_vcproc, ColumnNames.Empresa_vcproc), value)
		End Set
	End Property

	Public Overridable Property Obra_vcproc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_vcproc, ColumnNames.Obra_vcproc))
		End Get
		Set (ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_vcproc, ColumnNames.Obra_vcproc), value)
		End Set
	End Property

	Public Overridable Property NumProc_vcproc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_vcproc, ColumnNames.NumProc_vcproc))
		End Get
		Set (ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_vcproc, ColumnNames.NumProc_vcproc), value)
		End Set
	End Property

	Public Overridable Property InsumoPlanejado_vcproc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.InsumoPlanejado_vcproc, ColumnNames.InsumoPlanejado_vcproc))
		End Get
		Set (ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.InsumoPlanejado_vcproc, ColumnNames.InsumoPlanejado_vcproc), value)
		End Set
	End Property

	Public Overridable Property ItemProcesso_vcproc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ItemProcesso_vcproc, ColumnNames.ItemProcesso_vcproc))
		End Get
		Set (ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ItemProcesso_vcproc, ColumnNames.ItemProcesso_vcproc), value)
		End Set
	End Property

	Public Overridable Property Produto_vcproc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Produto_vcproc, ColumnNames.Produto_vcproc))
		End Get
		Set (ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Produto_vcproc, ColumnNames.Produto_vcproc), value)
		End Set
	End Property

	Public Overridable Property Contrato_vcproc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_vcproc, ColumnNames.Contrato_vcproc))
		End Get
		Set (ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_vcproc, ColumnNames.Contrato_vcproc), value)
		End Set
	End Property

	Public Overridable Property Item_vcproc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Item_vcproc, ColumnNames.Item_vcproc))
		End Get
		Set (ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Item_vcproc, ColumnNames.Item_vcproc), value)
		End Set
	End Property

	Public Overridable Property Comp_vcproc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Comp_vcproc, ColumnNames.Comp_vcproc))
		End Get
		Set (ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Comp_vcproc, ColumnNames.Comp_vcproc), value)
		End Set
	End Property

	Public Overridable Property Descricao_vcproc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_vcproc, ColumnNames.Descricao_vcproc))
		End Get
		Set (ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Descricao_vcproc, ColumnNames.Descricao_vcproc), value)
		End Set
	End Property

	Public Overridable Property UsrCad_vcproc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_vcproc, ColumnNames.UsrCad_vcproc))
		End Get
		Set (ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_vcproc, ColumnNames.UsrCad_vcproc), value)
		End Set
	End Property

	Public Overridable Property DataCad_vcproc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_vcproc, ColumnNames.DataCad_vcproc))
		End Get
		Set (ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_vcproc, ColumnNames.DataCad_vcproc), value)
		End Set
	End Property

	Public Overridable Property CodForn_vcproc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodForn_vcproc, ColumnNames.CodForn_vcproc))
		End Get
		Set (ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodForn_vcproc, ColumnNames.CodForn_vcproc), value)
		End Set
	End Property

	''' <summary>
	''' Double, matching the adDouble parameter definition of this column.
	''' </summary>
	Public Overridable Property Valor_vcproc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_vcproc, ColumnNames.Valor_vcproc))
		End Get
		Set (ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_vcproc, ColumnNames.Valor_vcproc), value)
		End Set
	End Property

	Public Overridable Property DataProcPag_vcproc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataProcPag_vcproc, ColumnNames.DataProcPag_vcproc))
		End Get
		Set (ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataProcPag_vcproc, ColumnNames.DataProcPag_vcproc), value)
		End Set
	End Property


	''' <summary>
	''' String view of the column: a null column reads as String.Empty, and assigning String.Empty
	''' stores null. Any other text is converted by SetIntegerAsString and written through
	''' Id_vcproc, so an override of the typed property also applies. The other s_ properties repeat
	''' this with their own type's converters.
	''' </summary>
	Public Overridable Property s_Id_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.Id_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Id_vcproc, ColumnNames.Id_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Id_vcproc)
			Else
				Me.Id_vcproc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Idvc_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.Idvc_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Idvc_vcproc, ColumnNames.Idvc_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Idvc_vcproc)
			Else
				Me.Idvc_vcproc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_vcproc, ColumnNames.Empresa_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_vcproc)
			Else
				Me.Empresa_vcproc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_vcproc, ColumnNames.Obra_vcproc))
		End Get
		Set (ByVal value As String)
			' For text columns the empty-string rule means an empty value cannot be stored through
			' this property. s_Obra_vcproc = "" sets the column to null, and reading it back gives
			' "" again.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_vcproc)
			Else
				Me.Obra_vcproc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumProc_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_vcproc, ColumnNames.NumProc_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumProc_vcproc)
			Else
				Me.NumProc_vcproc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_InsumoPlanejado_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.InsumoPlanejado_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsumoPlanejado_vcproc, ColumnNames.InsumoPlanejado_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.InsumoPlanejado_vcproc)
			Else
				Me.InsumoPlanejado_vcproc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ItemProcesso_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.ItemProcesso_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ItemProcesso_vcproc, ColumnNames.ItemProcesso_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ItemProcesso_vcproc)
			Else
				Me.ItemProcesso_vcproc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Produto_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.Produto_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Produto_vcproc, ColumnNames.Produto_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Produto_vcproc)
			Else
				Me.Produto_vcproc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_vcproc, ColumnNames.Contrato_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_vcproc)
			Else
				Me.Contrato_vcproc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_vcproc, ColumnNames.Item_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_vcproc)
			Else
				Me.Item_vcproc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Comp_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.Comp_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_vcproc, ColumnNames.Comp_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Comp_vcproc)
			Else
				Me.Comp_vcproc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_vcproc, ColumnNames.Descricao_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descricao_vcproc)
			Else
				Me.Descricao_vcproc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_vcproc, ColumnNames.UsrCad_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_vcproc)
			Else
				Me.UsrCad_vcproc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text is parsed by SetDateTimeAsString and written through DataCad_vcproc; a null
	''' date reads as "" rather than as a formatted default date.
	''' </summary>
	Public Overridable Property s_DataCad_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_vcproc, ColumnNames.DataCad_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_vcproc)
			Else
				Me.DataCad_vcproc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodForn_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.CodForn_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodForn_vcproc, ColumnNames.CodForn_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodForn_vcproc)
			Else
				Me.CodForn_vcproc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text goes through SetDoubleAsString into the Double property; "" makes the column
	''' null, not zero.
	''' </summary>
	Public Overridable Property s_Valor_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_vcproc, ColumnNames.Valor_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Valor_vcproc)
			Else
				Me.Valor_vcproc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataProcPag_vcproc As String
		Get
			If Me.IsColumnNull(ColumnNames.DataProcPag_vcproc) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataProcPag_vcproc, ColumnNames.DataProcPag_vcproc))
		End Get
		Set (ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataProcPag_vcproc)
			Else
				Me.DataProcPag_vcproc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


		#Region " Custom Find By Methods "
		#End Region

#Region "Query Functions"
	''' <summary>
	''' Builds the parameterised INSERT used by the base class. All parameters come from
	''' CreateParameters, and the identity column is left out of the column list. Its value comes
	''' back through an output parameter that SCOPE_IDENTITY fills.
	''' </summary>
	protected overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sb_param As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim sb_values As System.Text.StringBuilder = New System.Text.StringBuilder

		' A text command, because the statement is assembled here and combines the INSERT with a
		' SELECT.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' Builds "[Idvc_vcproc],[Empresa_vcproc],..." and one "?," per column, skipping
		' @Id_vcproc. With the sixteen remaining columns this gives sixteen placeholders.
		For Each p as UAUADODB.Parameter in cmd.Parameters
			If  p.Name <> Parameters.Id_vcproc.Name Then
				sb_param.Append("[")
				sb_param.Append(p.Name.Replace("@",""))
				sb_param.Append("],")
				sb_values.Append("?,")
			End If
		Next

		Dim p1 as UAUADODB.Parameter = New UAUADODB.ParameterClass()
		' Marks the Id parameter as output. CreateParameters appends it last, so it lines up with
		' the seventeenth "?", the one in the SELECT after the VALUES list, because ADO binds "?"
		' placeholders by position.
		cmd.Parameters(Parameters.Id_vcproc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma of each list, and the fourth format
		' argument is a literal "?". The result is INSERT INTO [VendaCarteiraProcPag] (columns)
		' VALUES (?,...) SELECT ? = SCOPE_IDENTITY(), sent as one text command.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
			" SELECT {3} = SCOPE_IDENTITY() " & _
			" ",  New Object () { Me.QuerySource, sb_param.ToString(0, sb_param.Length - 1), sb_values.ToString(0, sb_values.Length - 1), "?"})

		Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter order as the insert, with Id_vcproc last, and leaves the SQL text to
	''' GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	protected overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Binds only the key parameter. CriaDeclaracaoParametros(cmd) produces the leading text from
	''' it, and the DELETE statement with the primary-key condition is appended after.
	''' </summary>
	protected overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sql as System.Text.StringBuilder = New System.Text.StringBuilder

		Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only Id_vcproc is appended, so the delete text can refer to no other column's parameter.
		cmd.Parameters.Append(Parameters.Id_vcproc)
		cmd.CommandText=UAUADODBUtil.CriaDeclaracaoParametros(cmd)


		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd


	End Function


	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Idvc_vcproc)
		cmd.Parameters.Append(Parameters.Empresa_vcproc)
		cmd.Parameters.Append(Parameters.Obra_vcproc)
		cmd.Parameters.Append(Parameters.NumProc_vcproc)
		cmd.Parameters.Append(Parameters.InsumoPlanejado_vcproc)
		cmd.Parameters.Append(Parameters.ItemProcesso_vcproc)
		cmd.Parameters.Append(Parameters.Produto_vcproc)
		cmd.Parameters.Append(Parameters.Contrato_vcproc)
		cmd.Parameters.Append(Parameters.Item_vcproc)
		cmd.Parameters.Append(Parameters.Comp_vcproc)
		cmd.Parameters.Append(Parameters.Descricao_vcproc)
		cmd.Parameters.Append(Parameters.UsrCad_vcproc)
		cmd.Parameters.Append(Parameters.DataCad_vcproc)
		cmd.Parameters.Append(Parameters.CodForn_vcproc)
		cmd.Parameters.Append(Parameters.Valor_vcproc)
		cmd.Parameters.Append(Parameters.DataProcPag_vcproc)
		cmd.Parameters.Append(Parameters.Id_vcproc)
	End Sub
#End Region

#Region "Table Metadata"
	''' <summary>
	''' Single-column key on Id_vcproc, the same column that the identity, the insert output and the
	''' delete parameter use.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Id_vcproc"}
	End Function

	''' <summary>
	''' Matches GetInsertCommand, which omits this column from the column list, and AddNew(info),
	''' which never assigns it.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
	Return "Id_vcproc"
	End Function

	#End Region

	''' <summary>
	''' Positions the cursor by zero-based index by rewinding and stepping forward, so the cost
	''' grows with Index. An Index of 3 gives Rewind and three MoveNext calls, which lands on the
	''' fourth row. Index &lt;= 0 lands on the first row. Index &gt;= RowCount steps to the last
	''' row.
	''' </summary>
	public sub Item(ByVal Index As Integer)
		' For an out-of-range index the loop moves RowCount - 1 times from the start, which leaves
		' the cursor on the last row instead of raising an error.
		If Index >= MyBase.RowCount Then
			' With RowCount = 0 any Index of 0 or more comes here. The loop from 0 to -2 then runs
			' no times, so only Rewind happens.
			MyBase.Rewind()
			For i as Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		Else
			If Index <= 0 Then
				MyBase.Rewind()
			Else

				MyBase.Rewind()
				' An upper bound of Index - 1 gives exactly Index moves; Index = 1 moves once, to
				' the second row.
				For i as Integer = 0 To Index - 1
					MyBase.MoveNext()
				Next

			End If
		End If
	End Sub

#Region "Join methods"

	''' <summary>
	''' Created on first read and handed to the Query with SetJoins. SetJoins is called only on that
	''' first read, so the Query keeps the proxy created then.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing


	''' <summary>
	''' List of joins keyed by alias, inherited from ListJoinsParameter; this class only adds a
	''' typed indexer.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check the result before reading a
		''' column from it. Each successful lookup wraps the stored JoinParameter in a new
		''' JoinClause.
		''' </summary>
		Public Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					dim p As JoinParameter = MyBase.Item(JoinedAlias)
					return new JoinClause(p)
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

	#Region " GENERATOR CODE "
	''' <summary>
	''' Single validation entry used by AddNew(info), Insert and Alter, and it runs only the
	''' not-null check. The bare Throw in the Catch rethrows the original exception with its stack,
	''' as in the other methods of this region.
	''' </summary>
	Private Sub ValidaDados(objVendaCarteiraProcPagInfo As VendaCarteiraProcPagInfo)
		Try
			ValidaDadosNotNull (objVendaCarteiraProcPagInfo)
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Id_vcproc As Integer)
	End Sub

	''' <summary>
	''' Collects the name of every required column that is missing in the info object and then
	''' throws one ExceptionValoresInvalidos listing them all. Text columns count as missing only
	''' when Nothing, so an empty string passes; numeric columns are not checked. With Obra_vcproc
	''' and UsrCad_vcproc both Nothing the list is "Obra_vcproc,UsrCad_vcproc,", trailing comma
	''' included.
	''' </summary>
	Private Sub ValidaDadosNotNull(objVendaCarteiraProcPagInfo As VendaCarteiraProcPagInfo)
		Dim fieldList as String =""
		Try
		If objVendaCarteiraProcPagInfo.Obra_vcproc Is Nothing Then
			fieldList = fieldList + "Obra_vcproc,"
		End if
		If objVendaCarteiraProcPagInfo.InsumoPlanejado_vcproc Is Nothing Then
			fieldList = fieldList + "InsumoPlanejado_vcproc,"
		End if
		If objVendaCarteiraProcPagInfo.ItemProcesso_vcproc Is Nothing Then
			fieldList = fieldList + "ItemProcesso_vcproc,"
		End if
		If objVendaCarteiraProcPagInfo.Item_vcproc Is Nothing Then
			fieldList = fieldList + "Item_vcproc,"
		End if
		If objVendaCarteiraProcPagInfo.Comp_vcproc Is Nothing Then
			fieldList = fieldList + "Comp_vcproc,"
		End if
		If objVendaCarteiraProcPagInfo.Descricao_vcproc Is Nothing Then
			fieldList = fieldList + "Descricao_vcproc,"
		End if
		If objVendaCarteiraProcPagInfo.UsrCad_vcproc Is Nothing Then
			fieldList = fieldList + "UsrCad_vcproc,"
		End if
		' The only date column checked. DataProcPag_vcproc, which the methods below treat as
		' nullable, is not required.
		If objVendaCarteiraProcPagInfo.DataCad_vcproc = "#12:00:00 AM#" Then
			fieldList = fieldList + "DataCad_vcproc,"
		End if
			' The throw comes only after every column has been tested, so a single exception
			' reports all the gaps.
			If fieldList <> "" Then
				Throw new ExceptionValoresInvalidos("", fieldList)
			End If

			Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Writes the info object into the row set, either as a new row or over an existing one. If
	''' rows are loaded, FindByPrimaryKey positions on the row with the info's key, and a row is
	''' appended only when none matches (EOF); otherwise the found row is overwritten. With no rows
	''' loaded a row is always appended.
	''' </summary>
	Public Overloads Sub AddNew(objVendaCarteiraProcPagInfo As VendaCarteiraProcPagInfo)
		Try
			ValidaDados(objVendaCarteiraProcPagInfo)


			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objVendaCarteiraProcPagInfo)
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Id_vcproc is never copied. A new row gets it from the identity when inserted, and a
			' reused row keeps its own.
			Me.Idvc_vcproc= objVendaCarteiraProcPagInfo.Idvc_vcproc
			Me.Empresa_vcproc= objVendaCarteiraProcPagInfo.Empresa_vcproc
			Me.Obra_vcproc= objVendaCarteiraProcPagInfo.Obra_vcproc
			' For the four nullable columns (NumProc, CodForn, Valor, DataProcPag), IsColumnNull
			' is checked on the info first. A null there becomes a null column here rather than
			' whatever value the info's typed property returns. The other columns are copied
			' straight through the typed setters.
			If objVendaCarteiraProcPagInfo.IsColumnNull(objVendaCarteiraProcPagInfo.ColumnNames.NumProc_vcproc) Then
				MyBase.SetColumnNull(objVendaCarteiraProcPagInfo.ColumnNames.NumProc_vcproc)
			Else
				Me.NumProc_vcproc= objVendaCarteiraProcPagInfo.NumProc_vcproc
			End If
			Me.InsumoPlanejado_vcproc= objVendaCarteiraProcPagInfo.InsumoPlanejado_vcproc
			Me.ItemProcesso_vcproc= objVendaCarteiraProcPagInfo.ItemProcesso_vcproc
			Me.Produto_vcproc= objVendaCarteiraProcPagInfo.Produto_vcproc
			Me.Contrato_vcproc= objVendaCarteiraProcPagInfo.Contrato_vcproc
			Me.Item_vcproc= objVendaCarteiraProcPagInfo.Item_vcproc
			Me.Comp_vcproc= objVendaCarteiraProcPagInfo.Comp_vcproc
			Me.Descricao_vcproc= objVendaCarteiraProcPagInfo.Descricao_vcproc
			Me.UsrCad_vcproc= objVendaCarteiraProcPagInfo.UsrCad_vcproc
			Me.DataCad_vcproc= objVendaCarteiraProcPagInfo.DataCad_vcproc
			If objVendaCarteiraProcPagInfo.IsColumnNull(objVendaCarteiraProcPagInfo.ColumnNames.CodForn_vcproc) Then
				MyBase.SetColumnNull(objVendaCarteiraProcPagInfo.ColumnNames.CodForn_vcproc)
			Else
				Me.CodForn_vcproc= objVendaCarteiraProcPagInfo.CodForn_vcproc
			End If
			If objVendaCarteiraProcPagInfo.IsColumnNull(objVendaCarteiraProcPagInfo.ColumnNames.Valor_vcproc) Then
				MyBase.SetColumnNull(objVendaCarteiraProcPagInfo.ColumnNames.Valor_vcproc)
			Else
				Me.Valor_vcproc= objVendaCarteiraProcPagInfo.Valor_vcproc
			End If
			If objVendaCarteiraProcPagInfo.IsColumnNull(objVendaCarteiraProcPagInfo.ColumnNames.DataProcPag_vcproc) Then
				MyBase.SetColumnNull(objVendaCarteiraProcPagInfo.ColumnNames.DataProcPag_vcproc)
			Else
				Me.DataProcPag_vcproc= objVendaCarteiraProcPagInfo.DataProcPag_vcproc
			End If

		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then lets MyBase.Insert write the info object. The returned value is read from
	''' the info's Id_vcproc after that call, so it is whatever the base insert left there.
	''' </summary>
	Public Function Insert(objVendaCarteiraProcPagInfo As VendaCarteiraProcPagInfo) As Integer
		Try
			ValidaDados(objVendaCarteiraProcPagInfo)

			MyBase.Insert(objVendaCarteiraProcPagInfo)

			Return objVendaCarteiraProcPagInfo.Id_vcproc
		Catch Ex As Exception
			Throw
		End Try
	End Function


	''' <summary>
	''' Same validation as Insert, so an invalid info object raises before MyBase.Alter is called.
	''' </summary>
	Public Sub Alter(objVendaCarteiraProcPagInfo As VendaCarteiraProcPagInfo)
		Try
			ValidaDados(objVendaCarteiraProcPagInfo)

			MyBase.Alter(objVendaCarteiraProcPagInfo)
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object carrying only the key and hands it to Delete(info), so removal depends
	''' on Id_vcproc alone.
	''' </summary>
	Public Sub Delete (Id_vcproc As Integer)
		Try
			ValidaDELETE(Id_vcproc)

			Dim vendaCarteiraProcPagInfo As VendaCarteiraProcPagInfo = new VendaCarteiraProcPagInfo

			vendaCarteiraProcPagInfo.Id_vcproc=Id_vcproc

			Me.Delete(vendaCarteiraProcPagInfo)

		Catch Ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Deletes through MyBase.Delete and then also removes the matching row from the loaded set, if
	''' one is loaded, so the in-memory rows no longer show it.
	''' </summary>
	Public Sub Delete(objVendaCarteiraProcPagInfo As VendaCarteiraProcPagInfo)
		Dim estePO As VendaCarteiraProcPag
		estePO = new VendaCarteiraProcPag
		Try
			ValidaDELETE(objVendaCarteiraProcPagInfo.Id_vcproc)

			MyBase.Delete(objVendaCarteiraProcPagInfo)
			'Verifica se a collection esta vazia
			If MyBase.RowCount <> 0 Then
				' Saves the cursor position and filter before FindByPrimaryKey moves the cursor,
				' and RestaurarPosicaoFiltro puts them back afterwards, so the caller's position
				' and filter survive the lookup.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh info holding only Id_vcproc makes the lookup depend on the key alone,
				' whatever else the caller's object carries.
				Dim vendaCarteiraProcPagInfoPK As VendaCarteiraProcPagInfo = new VendaCarteiraProcPagInfo

				vendaCarteiraProcPagInfoPK.Id_vcproc=objVendaCarteiraProcPagInfo.Id_vcproc
				MyBase.FindByPrimaryKey(vendaCarteiraProcPagInfoPK)
				If Not (Me.DefaultView.EOF) Then
					' Delete with adAffectCurrent removes only the found row, and AcceptChanges on
					' the current row commits that removal locally. When the key is not loaded
					' (EOF), nothing in the set is touched.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch Ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Copies the current row into a new info object. When the view is at EOF or at BOF, no row
	''' is current and an info object with default values is returned.
	''' </summary>
	Public Function GetInfoData() As VendaCarteiraProcPagInfo

		Dim vendaCarteiraProcPagInfo As VendaCarteiraProcPagInfo = new VendaCarteiraProcPagInfo

		If Not ((Me.DefaultView.EOF) OrElse (Me.DefaultView.BOF)) Then
			vendaCarteiraProcPagInfo.Id_vcproc = Me.Id_vcproc
			vendaCarteiraProcPagInfo.Idvc_vcproc = Me.Idvc_vcproc
			vendaCarteiraProcPagInfo.Empresa_vcproc = Me.Empresa_vcproc
			vendaCarteiraProcPagInfo.Obra_vcproc = Me.Obra_vcproc
			' The four nullable columns are copied only when not null, so for a null
			' NumProc_vcproc the info keeps its own default. Id_vcproc is copied here, unlike in
			' AddNew(info).
			If Not IsColumnNull("NumProc_vcproc") Then
				vendaCarteiraProcPagInfo.NumProc_vcproc = Me.NumProc_vcproc
			End If
			vendaCarteiraProcPagInfo.InsumoPlanejado_vcproc = Me.InsumoPlanejado_vcproc
			vendaCarteiraProcPagInfo.ItemProcesso_vcproc = Me.ItemProcesso_vcproc
			vendaCarteiraProcPagInfo.Produto_vcproc = Me.Produto_vcproc
			vendaCarteiraProcPagInfo.Contrato_vcproc = Me.Contrato_vcproc
			vendaCarteiraProcPagInfo.Item_vcproc = Me.Item_vcproc
			vendaCarteiraProcPagInfo.Comp_vcproc = Me.Comp_vcproc
			vendaCarteiraProcPagInfo.Descricao_vcproc = Me.Descricao_vcproc
			vendaCarteiraProcPagInfo.UsrCad_vcproc = Me.UsrCad_vcproc
			vendaCarteiraProcPagInfo.DataCad_vcproc = Me.DataCad_vcproc
			If Not IsColumnNull("CodForn_vcproc") Then
				vendaCarteiraProcPagInfo.CodForn_vcproc = Me.CodForn_vcproc
			End If
			If Not IsColumnNull("Valor_vcproc") Then
				vendaCarteiraProcPagInfo.Valor_vcproc = Me.Valor_vcproc
			End If
			If Not IsColumnNull("DataProcPag_vcproc") Then
				vendaCarteiraProcPagInfo.DataProcPag_vcproc = Me.DataProcPag_vcproc
			End If
		End If

		Return vendaCarteiraProcPagInfo
	End Function
	#End Region

End Class
