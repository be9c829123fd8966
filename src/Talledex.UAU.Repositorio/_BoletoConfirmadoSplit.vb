' Data-access entity for the "BoletoConfirmadoSplit" source, built on SqlClientEntity. One typed
' property per column reads or writes the current row's field, and a string twin of each maps an
' empty string to a column null. The nested WhereClause, AggregateClause and JoinClause build
' filters, aggregates and join conditions by registering parameter objects on the entity's Query,
' and each caches one object per column until it is reset. Insert, update and delete commands are
' assembled from the shared Parameters factory in one fixed column order, keyed on a four-column
' primary key. Methods that take an info object validate required fields, copy values between that
' object and the current row, and keep the loaded rows in step after a database delete.
Imports System.Collections.Specialized

Imports Talledex.uau
Imports Talledex.uau.DAL

''' <summary>
''' MustInherit, so callers work through a concrete subclass; Delete(info) below instantiates
''' BoletoConfirmadoSplit. The Overridable properties and LoadByPrimaryKey are the points where a
''' subclass can change behaviour.
''' </summary>
Public MustInherit Class _BoletoConfirmadoSplit
	Inherits SqlClientEntity
		
#Region "Where Clause"
    ''' <summary>
    ''' Filter builder for one entity. Every per-column property below caches the WhereParameter it
    ''' gets from the tear-off, so reading Where.Num_bcs twice yields one registered filter, not
    ''' two. ComVisible(False) keeps this type out of the COM interface.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off is created on first use and then reused for the life of this WhereClause;
		''' it holds only a back-reference, so reusing it carries no per-query state.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_bcs() As WhereParameter
				Get
					' The filter starts with the Equal operand. The object is registered and then
					' returned by reference, so any value or operand the caller sets on it
					' afterwards belongs to the filter already held by the Query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_bcs, Parameters.Num_bcs, DAL.WhereParameter.Operand.Equal)
					' Registration is keyed to the entity's QuerySource, which the constructor
					' sets to "BoletoConfirmadoSplit".
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SeuNum_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNum_bcs, Parameters.SeuNum_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_bcs, Parameters.Banco_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBol_bcs, Parameters.NumBol_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_bcs, Parameters.CodPes_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRateio_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRateio_bcs, Parameters.TipoRateio_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Agencia_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Agencia_bcs, Parameters.Agencia_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_bcs, Parameters.Conta_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_bcs, Parameters.Valor_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLiquido_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorLiquido_bcs, Parameters.ValorLiquido_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ocorrencia_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ocorrencia_bcs, Parameters.Ocorrencia_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCredito_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCredito_bcs, Parameters.DataCredito_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCredito_bcs() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorCredito_bcs, Parameters.ValorCredito_bcs, DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning clause; the nested class reaches the clause's private
			''' _entity through it.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read creates and registers the filter through the tear-off, and every later
		''' read returns that same object until WhereClauseReset clears the cache. The remaining
		''' column properties of this clause follow the same pattern.
		''' </summary>
		Public ReadOnly Property Num_bcs() As WhereParameter 
			Get
				If _Num_bcs_W Is Nothing Then
					_Num_bcs_W = TearOff.Num_bcs
				End If
				Return _Num_bcs_W
			End Get
		End Property

		Public ReadOnly Property SeuNum_bcs() As WhereParameter 
			Get
				If _SeuNum_bcs_W Is Nothing Then
					_SeuNum_bcs_W = TearOff.SeuNum_bcs
				End If
				Return _SeuNum_bcs_W
			End Get
		End Property

		Public ReadOnly Property Banco_bcs() As WhereParameter 
			Get
				If _Banco_bcs_W Is Nothing Then
					_Banco_bcs_W = TearOff.Banco_bcs
				End If
				Return _Banco_bcs_W
			End Get
		End Property

		Public ReadOnly Property NumBol_bcs() As WhereParameter 
			Get
				If _NumBol_bcs_W Is Nothing Then
					_NumBol_bcs_W = TearOff.NumBol_bcs
				End If
				Return _NumBol_bcs_W
			End Get
		End Property

		Public ReadOnly Property CodPes_bcs() As WhereParameter 
			Get
				If _CodPes_bcs_W Is Nothing Then
					_CodPes_bcs_W = TearOff.CodPes_bcs
				End If
				Return _CodPes_bcs_W
			End Get
		End Property

		Public ReadOnly Property TipoRateio_bcs() As WhereParameter 
			Get
				If _TipoRateio_bcs_W Is Nothing Then
					_TipoRateio_bcs_W = TearOff.TipoRateio_bcs
				End If
				Return _TipoRateio_bcs_W
			End Get
		End Property

		Public ReadOnly Property Agencia_bcs() As WhereParameter 
			Get
				If _Agencia_bcs_W Is Nothing Then
					_Agencia_bcs_W = TearOff.Agencia_bcs
				End If
				Return _Agencia_bcs_W
			End Get
		End Property

		Public ReadOnly Property Conta_bcs() As WhereParameter 
			Get
				If _Conta_bcs_W Is Nothing Then
					_Conta_bcs_W = TearOff.Conta_bcs
				End If
				Return _Conta_bcs_W
			End Get
		End Property

		Public ReadOnly Property Valor_bcs() As WhereParameter 
			Get
				If _Valor_bcs_W Is Nothing Then
					_Valor_bcs_W = TearOff.Valor_bcs
				End If
				Return _Valor_bcs_W
			End Get
		End Property

		Public ReadOnly Property ValorLiquido_bcs() As WhereParameter 
			Get
				If _ValorLiquido_bcs_W Is Nothing Then
					_ValorLiquido_bcs_W = TearOff.ValorLiquido_bcs
				End If
				Return _ValorLiquido_bcs_W
			End Get
		End Property

		Public ReadOnly Property Ocorrencia_bcs() As WhereParameter 
			Get
				If _Ocorrencia_bcs_W Is Nothing Then
					_Ocorrencia_bcs_W = TearOff.Ocorrencia_bcs
				End If
				Return _Ocorrencia_bcs_W
			End Get
		End Property

		Public ReadOnly Property DataCredito_bcs() As WhereParameter 
			Get
				If _DataCredito_bcs_W Is Nothing Then
					_DataCredito_bcs_W = TearOff.DataCredito_bcs
				End If
				Return _DataCredito_bcs_W
			End Get
		End Property

		Public ReadOnly Property ValorCredito_bcs() As WhereParameter 
			Get
				If _ValorCredito_bcs_W Is Nothing Then
					_ValorCredito_bcs_W = TearOff.ValorCredito_bcs
				End If
				Return _ValorCredito_bcs_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means no filter on that column has been registered
		''' through this clause since the last reset.
		''' </summary>
		Private _Num_bcs_W As WhereParameter = Nothing
		Private _SeuNum_bcs_W As WhereParameter = Nothing
		Private _Banco_bcs_W As WhereParameter = Nothing
		Private _NumBol_bcs_W As WhereParameter = Nothing
		Private _CodPes_bcs_W As WhereParameter = Nothing
		Private _TipoRateio_bcs_W As WhereParameter = Nothing
		Private _Agencia_bcs_W As WhereParameter = Nothing
		Private _Conta_bcs_W As WhereParameter = Nothing
		Private _Valor_bcs_W As WhereParameter = Nothing
		Private _ValorLiquido_bcs_W As WhereParameter = Nothing
		Private _Ocorrencia_bcs_W As WhereParameter = Nothing
		Private _DataCredito_bcs_W As WhereParameter = Nothing
		Private _ValorCredito_bcs_W As WhereParameter = Nothing
		''' <summary>
		''' Entity whose Query receives every filter built by this clause and its tear-off.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
						
		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave the old filters in the
		''' Query. Flushing only the Query would leave cached parameters that are no longer
		''' registered, so later reads would hand out objects that no longer affect the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_bcs_W = Nothing
			_SeuNum_bcs_W = Nothing
			_Banco_bcs_W = Nothing
			_NumBol_bcs_W = Nothing
			_CodPes_bcs_W = Nothing
			_TipoRateio_bcs_W = Nothing
			_Agencia_bcs_W = Nothing
			_Conta_bcs_W = Nothing
			_Valor_bcs_W = Nothing
			_ValorLiquido_bcs_W = Nothing
			_Ocorrencia_bcs_W = Nothing
			_DataCredito_bcs_W = Nothing
			_ValorCredito_bcs_W = Nothing
			' Removes every where parameter from the entity's Query, including any added straight
			' through TearOff that were never cached here.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class

#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Aggregate counterpart of WhereClause, with the same lazy tear-off and per-column cache. The
	''' parameters go to Query.AddAggregateParameter, which takes neither a QuerySource nor an
	''' operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per AggregateClause and reused, like the where tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Each property read creates and registers one more AggregateParameter. Caching happens
		''' only in the properties of AggregateClause.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_bcs() As AggregateParameter
				Get
					' Built from the column name and a Parameters property. Each read of a
					' Parameters property calls CriaADODBAParameter again rather than reusing a
					' stored parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_bcs, Parameters.Num_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SeuNum_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeuNum_bcs, Parameters.SeuNum_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_bcs, Parameters.Banco_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBol_bcs, Parameters.NumBol_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_bcs, Parameters.CodPes_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRateio_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRateio_bcs, Parameters.TipoRateio_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Agencia_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Agencia_bcs, Parameters.Agencia_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_bcs, Parameters.Conta_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_bcs, Parameters.Valor_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLiquido_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorLiquido_bcs, Parameters.ValorLiquido_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ocorrencia_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ocorrencia_bcs, Parameters.Ocorrencia_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCredito_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCredito_bcs, Parameters.DataCredito_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCredito_bcs() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorCredito_bcs, Parameters.ValorCredito_bcs)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning clause's entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Cached on first read until AggregateClauseReset. The other column properties of this
		''' clause work the same way.
		''' </summary>
		Public ReadOnly Property Num_bcs() As AggregateParameter 
			Get
				If _Num_bcs_W Is Nothing Then
					_Num_bcs_W = TearOff.Num_bcs
				End If
				Return _Num_bcs_W
			End Get
		End Property

		Public ReadOnly Property SeuNum_bcs() As AggregateParameter 
			Get
				If _SeuNum_bcs_W Is Nothing Then
					_SeuNum_bcs_W = TearOff.SeuNum_bcs
				End If
				Return _SeuNum_bcs_W
			End Get
		End Property

		Public ReadOnly Property Banco_bcs() As AggregateParameter 
			Get
				If _Banco_bcs_W Is Nothing Then
					_Banco_bcs_W = TearOff.Banco_bcs
				End If
				Return _Banco_bcs_W
			End Get
		End Property

		Public ReadOnly Property NumBol_bcs() As AggregateParameter 
			Get
				If _NumBol_bcs_W Is Nothing Then
					_NumBol_bcs_W = TearOff.NumBol_bcs
				End If
				Return _NumBol_bcs_W
			End Get
		End Property

		Public ReadOnly Property CodPes_bcs() As AggregateParameter 
			Get
				If _CodPes_bcs_W Is Nothing Then
					_CodPes_bcs_W = TearOff.CodPes_bcs
				End If
				Return _CodPes_bcs_W
			End Get
		End Property

		Public ReadOnly Property TipoRateio_bcs() As AggregateParameter 
			Get
				If _TipoRateio_bcs_W Is Nothing Then
					_TipoRateio_bcs_W = TearOff.TipoRateio_bcs
				End If
				Return _TipoRateio_bcs_W
			End Get
		End Property

		Public ReadOnly Property Agencia_bcs() As AggregateParameter 
			Get
				If _Agencia_bcs_W Is Nothing Then
					_Agencia_bcs_W = TearOff.Agencia_bcs
				End If
				Return _Agencia_bcs_W
			End Get
		End Property

		Public ReadOnly Property Conta_bcs() As AggregateParameter 
			Get
				If _Conta_bcs_W Is Nothing Then
					_Conta_bcs_W = TearOff.Conta_bcs
				End If
				Return _Conta_bcs_W
			End Get
		End Property

		Public ReadOnly Property Valor_bcs() As AggregateParameter 
			Get
				If _Valor_bcs_W Is Nothing Then
					_Valor_bcs_W = TearOff.Valor_bcs
				End If
				Return _Valor_bcs_W
			End Get
		End Property

		Public ReadOnly Property ValorLiquido_bcs() As AggregateParameter 
			Get
				If _ValorLiquido_bcs_W Is Nothing Then
					_ValorLiquido_bcs_W = TearOff.ValorLiquido_bcs
				End If
				Return _ValorLiquido_bcs_W
			End Get
		End Property

		Public ReadOnly Property Ocorrencia_bcs() As AggregateParameter 
			Get
				If _Ocorrencia_bcs_W Is Nothing Then
					_Ocorrencia_bcs_W = TearOff.Ocorrencia_bcs
				End If
				Return _Ocorrencia_bcs_W
			End Get
		End Property

		Public ReadOnly Property DataCredito_bcs() As AggregateParameter 
			Get
				If _DataCredito_bcs_W Is Nothing Then
					_DataCredito_bcs_W = TearOff.DataCredito_bcs
				End If
				Return _DataCredito_bcs_W
			End Get
		End Property

		Public ReadOnly Property ValorCredito_bcs() As AggregateParameter 
			Get
				If _ValorCredito_bcs_W Is Nothing Then
					_ValorCredito_bcs_W = TearOff.ValorCredito_bcs
				End If
				Return _ValorCredito_bcs_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the aggregate parameters; Nothing means the column has not been
		''' requested since the last reset.
		''' </summary>
		Private _Num_bcs_W As AggregateParameter = Nothing
		Private _SeuNum_bcs_W As AggregateParameter = Nothing
		Private _Banco_bcs_W As AggregateParameter = Nothing
		Private _NumBol_bcs_W As AggregateParameter = Nothing
		Private _CodPes_bcs_W As AggregateParameter = Nothing
		Private _TipoRateio_bcs_W As AggregateParameter = Nothing
		Private _Agencia_bcs_W As AggregateParameter = Nothing
		Private _Conta_bcs_W As AggregateParameter = Nothing
		Private _Valor_bcs_W As AggregateParameter = Nothing
		Private _ValorLiquido_bcs_W As AggregateParameter = Nothing
		Private _Ocorrencia_bcs_W As AggregateParameter = Nothing
		Private _DataCredito_bcs_W As AggregateParameter = Nothing
		Private _ValorCredito_bcs_W As AggregateParameter = Nothing
		''' <summary>
		''' Entity whose Query collects the aggregate parameters.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
						
		''' <summary>
		''' Clears the caches and flushes the Query's aggregate list together, for the same reason
		''' WhereClauseReset does both.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_bcs_W = Nothing
			_SeuNum_bcs_W = Nothing
			_Banco_bcs_W = Nothing
			_NumBol_bcs_W = Nothing
			_CodPes_bcs_W = Nothing
			_TipoRateio_bcs_W = Nothing
			_Agencia_bcs_W = Nothing
			_Conta_bcs_W = Nothing
			_Valor_bcs_W = Nothing
			_ValorLiquido_bcs_W = Nothing
			_Ocorrencia_bcs_W = Nothing
			_DataCredito_bcs_W = Nothing
			_ValorCredito_bcs_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class
#End Region	

	''' <summary>
	''' One UAUADODB.Field slot per column. The typed properties pass the matching slot to GetField
	''' together with the column name on every access.
	''' </summary>
	Private fields As new MyFields()
	''' <summary>
	''' Created on first read of Where; Nothing until then.
	''' </summary>
	Private _whereClause As WhereClause = Nothing	
	''' <summary>
	''' Created on first read of Aggregate; Nothing until then.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing


	''' <summary>
	''' QuerySource set here is the table name used by LoadAll, LoadByPrimaryKey, the INSERT and
	''' DELETE commands, and the where-parameter registration.
	''' </summary>
	Public Sub New()

		Me.QuerySource = "BoletoConfirmadoSplit"
	End Sub

	''' <summary>
	''' Defers to the base; the overload that takes an info object is the one that validates input
	''' and fills the row.
	''' </summary>
	Public Overrides Sub AddNew()

		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row with no parameters; the name is concatenated without brackets here, unlike
	''' the other statements.
	''' </summary>
	Public Function LoadAll() As Boolean

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads at most the rows that match the four key columns. The SQL is the generated parameter
	''' declarations, then "SELECT * FROM [BoletoConfirmadoSplit] WHERE ", then the key predicate
	''' from GetWherePrimaryKey, run with the same list of values.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Banco_bcs as Int16, NumBol_bcs as Int32, Num_bcs as Int32, SeuNum_bcs as Int64) As Boolean

		' Keys are the UAUADODB.Parameter objects from the Parameters class and values are the key
		' arguments. The declaration text and the executed statement both come from this one list,
		' so they stay consistent.
		Dim listaParametros As ListDictionary = New ListDictionary()
			
		Dim whereExistente As String = ""
		
		' Values go in as Num_bcs, SeuNum_bcs, Banco_bcs, NumBol_bcs, which is the order
		' CreateParameters and GetDeleteCommand use, not the order of GetPrimaryKeyFields or of
		' this method's arguments.
		listaParametros.Add(_BoletoConfirmadoSplit.Parameters.Num_bcs, Num_bcs)		
		listaParametros.Add(_BoletoConfirmadoSplit.Parameters.SeuNum_bcs, SeuNum_bcs)		
		listaParametros.Add(_BoletoConfirmadoSplit.Parameters.Banco_bcs, Banco_bcs)		
		listaParametros.Add(_BoletoConfirmadoSplit.Parameters.NumBol_bcs, NumBol_bcs)		

		
		'Criando declaração de parâmetros
		Dim strParameterDeclarations As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		
		Dim sql As String = strParameterDeclarations + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereExistente						
		
		
		whereExistente = Me.GetWherePrimaryKey()
					
		'Montando o sql final
		sql += whereExistente
				
		' Calls Me.LoadFromSql rather than MyBase, so a subclass override of LoadFromSql also
		' applies here.
		Return Me.LoadFromSql(sql, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)							
		

	End Function

	''' <summary>
	''' Lazily created holder of the column names for COM callers, who cannot see the
	''' ComVisible(False) ColumnNames class.
	''' </summary>
	Private _ColumnNamesCOM As BoletoConfirmadoSplitColumnNames
	Public Function ColumnNamesCOM() As BoletoConfirmadoSplitColumnNames
		If _ColumnNamesCOM Is Nothing Then
			_ColumnNamesCOM = new BoletoConfirmadoSplitColumnNames()
		End If
		Return _ColumnNamesCOM
	End Function

	''' <summary>
	''' Reads go through GetInteger on the field from GetField, and writes through SetInteger. The
	''' CLR types here line up with the SQL types in Parameters: Int32 with Int, Int64 with BigInt,
	''' Int16 with SmallInt, Byte with TinyInt.
	''' </summary>
	Public Overridable Property Num_bcs As Int32
		Get			
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_bcs, "Num_bcs"))
		End Get
		Set(ByVal value As Int32)
			Me.SetInteger(MyBase.GetField(fields.Num_bcs, "Num_bcs"), value)			
		End Set
	End Property

	''' <summary>
	''' Int64 property; its parameter is declared as SqlDbType.BigInt.
	''' </summary>
	Public Overridable Property SeuNum_bcs As Int64
		Get			
			Return MyBase.GetLong(MyBase.GetField(fields.SeuNum_bcs, "SeuNum_bcs"))
		End Get
		Set(ByVal value As Int64)
			Me.SetLong(MyBase.GetField(fields.SeuNum_bcs, "SeuNum_bcs"), value)			
		End Set
	End Property

	''' <summary>
	''' Int16 property; its parameter is declared as SqlDbType.SmallInt.
	''' </summary>
	Public Overridable Property Banco_bcs As Int16
		Get			
			Return MyBase.GetShort(MyBase.GetField(fields.Banco_bcs, "Banco_bcs"))
		End Get
		Set(ByVal value As Int16)
			Me.SetShort(MyBase.GetField(fields.Banco_bcs, "Banco_bcs"), value)			
		End Set
	End Property

	Public Overridable Property NumBol_bcs As Int32
		Get			
			Return MyBase.GetInteger(MyBase.GetField(fields.NumBol_bcs, "NumBol_bcs"))
		End Get
		Set(ByVal value As Int32)
			Me.SetInteger(MyBase.GetField(fields.NumBol_bcs, "NumBol_bcs"), value)			
		End Set
	End Property

	Public Overridable Property CodPes_bcs As Int32
		Get			
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_bcs, "CodPes_bcs"))
		End Get
		Set(ByVal value As Int32)
			Me.SetInteger(MyBase.GetField(fields.CodPes_bcs, "CodPes_bcs"), value)			
		End Set
	End Property

	''' <summary>
	''' Byte property; its parameter is TinyInt, so values run from 0 to 255.
	''' </summary>
	Public Overridable Property TipoRateio_bcs As Byte
		Get			
			Return MyBase.GetByte(MyBase.GetField(fields.TipoRateio_bcs, "TipoRateio_bcs"))
		End Get
		Set(ByVal value As Byte)
			Me.SetByte(MyBase.GetField(fields.TipoRateio_bcs, "TipoRateio_bcs"), value)			
		End Set
	End Property

	''' <summary>
	''' String property; its parameter is VarChar with size 20, and Conta_bcs uses the same
	''' declaration.
	''' </summary>
	Public Overridable Property Agencia_bcs As String
		Get			
			Return MyBase.GetString(MyBase.GetField(fields.Agencia_bcs, "Agencia_bcs"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(fields.Agencia_bcs, "Agencia_bcs"), value)			
		End Set
	End Property

	Public Overridable Property Conta_bcs As String
		Get			
			Return MyBase.GetString(MyBase.GetField(fields.Conta_bcs, "Conta_bcs"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(fields.Conta_bcs, "Conta_bcs"), value)			
		End Set
	End Property

	''' <summary>
	''' Double property; its parameter is created with adDouble and the extra arguments 18 and 6, as
	''' are ValorLiquido_bcs and ValorCredito_bcs.
	''' </summary>
	Public Overridable Property Valor_bcs As Double
		Get			
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_bcs, "Valor_bcs"))
		End Get
		Set(ByVal value As Double)
			Me.SetDouble(MyBase.GetField(fields.Valor_bcs, "Valor_bcs"), value)			
		End Set
	End Property

	Public Overridable Property ValorLiquido_bcs As Double
		Get			
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorLiquido_bcs, "ValorLiquido_bcs"))
		End Get
		Set(ByVal value As Double)
			Me.SetDouble(MyBase.GetField(fields.ValorLiquido_bcs, "ValorLiquido_bcs"), value)			
		End Set
	End Property

	''' <summary>
	''' String property; its parameter is VarChar with size 3.
	''' </summary>
	Public Overridable Property Ocorrencia_bcs As String
		Get			
			Return MyBase.GetString(MyBase.GetField(fields.Ocorrencia_bcs, "Ocorrencia_bcs"))
		End Get
		Set(ByVal value As String)
			Me.SetString(MyBase.GetField(fields.Ocorrencia_bcs, "Ocorrencia_bcs"), value)			
		End Set
	End Property

	''' <summary>
	''' DateTime property; its parameter is SqlDbType.DateTime.
	''' </summary>
	Public Overridable Property DataCredito_bcs As DateTime
		Get			
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCredito_bcs, "DataCredito_bcs"))
		End Get
		Set(ByVal value As DateTime)
			Me.SetDateTime(MyBase.GetField(fields.DataCredito_bcs, "DataCredito_bcs"), value)			
		End Set
	End Property

	Public Overridable Property ValorCredito_bcs As Double
		Get			
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorCredito_bcs, "ValorCredito_bcs"))
		End Get
		Set(ByVal value As Double)
			Me.SetDouble(MyBase.GetField(fields.ValorCredito_bcs, "ValorCredito_bcs"), value)			
		End Set
	End Property


	'Property que retorna string para o campo Num_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_Num_bcs As String
		Get
			' The null check comes first, so a null column reads back as "" and GetIntegerAsString
			' only runs on a field that holds a value.
			If Me.IsColumnNull(ColumnNames.Num_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_bcs, "Num_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' VB string equality treats Nothing as equal to "", so both Nothing and "" set the
			' column to null. Any other text, even " ", goes to the conversion. For example, a
			' null column reads "", and assigning that "" back leaves the column null.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.Num_bcs)
			Else
				' Writes through the typed Num_bcs property, so a subclass override of Num_bcs
				' also governs this setter.
				Me.Num_bcs = MyBase.SetIntegerAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo SeuNum_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_SeuNum_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.SeuNum_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.SeuNum_bcs, "SeuNum_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same mapping for SeuNum_bcs: "" or Nothing sets null, and other text goes through
			' SetLongAsString into the Int64 property.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.SeuNum_bcs)
			Else
				Me.SeuNum_bcs = MyBase.SetLongAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo Banco_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_Banco_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.Banco_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_bcs, "Banco_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same mapping for Banco_bcs, converting through SetShortAsString into the Int16
			' property.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.Banco_bcs)
			Else
				Me.Banco_bcs = MyBase.SetShortAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo NumBol_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_NumBol_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.NumBol_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBol_bcs, "NumBol_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same mapping for NumBol_bcs, converting through SetIntegerAsString.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.NumBol_bcs)
			Else
				Me.NumBol_bcs = MyBase.SetIntegerAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo CodPes_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_CodPes_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPes_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_bcs, "CodPes_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same mapping for CodPes_bcs, converting through SetIntegerAsString.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.CodPes_bcs)
			Else
				Me.CodPes_bcs = MyBase.SetIntegerAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo TipoRateio_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_TipoRateio_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoRateio_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoRateio_bcs, "TipoRateio_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same mapping for TipoRateio_bcs, converting through SetByteAsString into the Byte
			' property.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.TipoRateio_bcs)
			Else
				Me.TipoRateio_bcs = MyBase.SetByteAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo Agencia_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_Agencia_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.Agencia_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Agencia_bcs, "Agencia_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Because "" means null here, an empty Agencia_bcs cannot be stored through this
			' property; assigning "" through Agencia_bcs itself stores the empty text. The
			' distinction matters because ValidaDadosNotNull rejects only Nothing.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.Agencia_bcs)
			Else
				Me.Agencia_bcs = MyBase.SetStringAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo Conta_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_Conta_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.Conta_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_bcs, "Conta_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same rule for Conta_bcs: "" becomes null here but stays "" through the typed
			' property.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.Conta_bcs)
			Else
				Me.Conta_bcs = MyBase.SetStringAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo Valor_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_Valor_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_bcs, "Valor_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same mapping for Valor_bcs, converting through SetDoubleAsString.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.Valor_bcs)
			Else
				Me.Valor_bcs = MyBase.SetDoubleAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo ValorLiquido_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_ValorLiquido_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorLiquido_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorLiquido_bcs, "ValorLiquido_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same mapping for ValorLiquido_bcs, converting through SetDoubleAsString.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.ValorLiquido_bcs)
			Else
				Me.ValorLiquido_bcs = MyBase.SetDoubleAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo Ocorrencia_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_Ocorrencia_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.Ocorrencia_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Ocorrencia_bcs, "Ocorrencia_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same rule for Ocorrencia_bcs: this property stores "" as a null column.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.Ocorrencia_bcs)
			Else
				Me.Ocorrencia_bcs = MyBase.SetStringAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo DataCredito_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_DataCredito_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCredito_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCredito_bcs, "DataCredito_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same mapping for DataCredito_bcs; the text is turned into a DateTime by
			' SetDateTimeAsString.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.DataCredito_bcs)
			Else
				Me.DataCredito_bcs = MyBase.SetDateTimeAsString(Value)
			End if			
		End Set
	End Property
	
	'Property que retorna string para o campo ValorCredito_bcs e aplica um formato.
	'Isso é útil quando você quer definir um formato padrão para armazenar no banco.	
	Public Overridable Property s_ValorCredito_bcs As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorCredito_bcs) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorCredito_bcs, "ValorCredito_bcs"))					
			End If				
		End Get
		Set(ByVal Value As String)			
			' Same mapping for ValorCredito_bcs, converting through SetDoubleAsString.
			If String.Empty = value Then				
				Me.SetColumnNull(ColumnNames.ValorCredito_bcs)
			Else
				Me.ValorCredito_bcs = MyBase.SetDoubleAsString(Value)
			End if			
		End Set
	End Property
	


	''' <summary>
	''' A single WhereClause per entity, kept across loads; filters built through it stay registered
	''' on the Query until WhereClauseReset is called.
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
	''' A single AggregateClause per entity, kept until the entity is discarded;
	''' AggregateClauseReset clears what it has registered.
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
	''' Builds a positional INSERT. Column names are the parameter names with "@" removed, and there
	''' is one "?" per parameter, in the same order. With the thirteen parameters from
	''' CreateParameters this gives "INSERT INTO [BoletoConfirmadoSplit]
	''' ([Num_bcs],[SeuNum_bcs],…,[ValorCredito_bcs]) VALUES (?,?,…,?)" with thirteen placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As New UAUADODB.Command()
		
		Dim declaracaoColunas As new System.Text.StringBuilder()
		Dim declaracaoValores As new System.Text.StringBuilder()		

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Fills the command with all thirteen parameters; the loop below reads them back to write
        ' the column list.
        CreateParameters(cmd)
				
		Dim parameter As UAUADODB.Parameter
		For Each parameter In cmd.Parameters			
			
			declaracaoColunas.Append("[")
			declaracaoColunas.Append(parameter.Name.Replace("@",""))
			declaracaoColunas.Append("],")
			
			declaracaoValores.Append("?,")
			
		Next		
		
		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
		' appends thirteen parameters, so neither builder is empty when it is trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, declaracaoColunas.ToString(0, declaracaoColunas.Length - 1), declaracaoValores.ToString(0, declaracaoValores.Length - 1) )
		
		Return cmd

    End Function

	''' <summary>
	''' Uses the same thirteen parameters as the insert; the UPDATE text itself comes from the base
	''' GetSQLUpdate, which is given the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    
		Dim cmd As New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

    End Function

	''' <summary>
	''' Only the four key parameters are appended. The command text is the declarations generated
	''' from those parameters followed by "DELETE FROM [BoletoConfirmadoSplit] WHERE " and the key
	''' predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        
		Dim declaracaoWhere as new System.Text.StringBuilder()      
		Dim cmd As New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.Num_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.SeuNum_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.Banco_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.NumBol_bcs)
		
        ' Assigns rather than appends, so the DELETE must be added after this line; reversing the
        ' two steps would overwrite the statement with the declarations.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
		
    End Function

    ''' <summary>
    ''' This order sets the column order of the INSERT and the positions of its "?" placeholders. A
    ''' new column needs a Parameters property, a ColumnNames constant, a MyFields slot and an entry
    ''' here.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.Num_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.SeuNum_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.Banco_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.NumBol_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.CodPes_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.TipoRateio_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.Agencia_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.Conta_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.Valor_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.ValorLiquido_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.Ocorrencia_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.DataCredito_bcs)
		cmd.Parameters.Append(_BoletoConfirmadoSplit.Parameters.ValorCredito_bcs)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' VB array bounds are inclusive, so New String(3) has four slots, indices 0 to 3, one for
		' each key column.
		Dim strs As String() = New String(3) {}
		strs(0) = "Banco_bcs"
		strs(1) = "NumBol_bcs"
		strs(2) = "Num_bcs"
		strs(3) = "SeuNum_bcs"
		Return strs
	End Function

	''' <summary>
	''' Positions the current row by zero-based index. An index of 0 or below goes to the first row.
	''' An index of RowCount or more moves to the last row. Any other index N rewinds and moves N
	''' times, so Index 2 lands on the third row.
	''' </summary>
	Public Sub Item ( Index As Int32 )
	
		' With no rows, RowCount is 0, so any Index of 0 or more takes this branch: Rewind runs
		' and the loop from 0 to -2 runs zero times. Item moves the cursor only; the typed
		' properties then read whichever row it lands on.
		If Index >= Me.RowCount Then		
			Me.Rewind()
			' Moving RowCount - 1 times from the first row ends on the last row.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next		
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				' The loop runs Index times, once for each value from 0 to Index - 1.
				For i As Integer = 0 To Index - 1
					Me.MoveNext()				
				Next
			End If
		End If
	End Sub


	''' <summary>
	''' The proxy is created once and passed to Query.SetJoins at that moment; later reads return
	''' the same proxy, so joins added through it stay attached to this entity's Query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy

        Get

            ' SetJoins runs only on the first read, inside this check.
            If _joins Is Nothing Then

                _joins = new JoinsProxy()
                Query.SetJoins(_joins)

            End If

            Return _joins

        End Get

    End Property

	Private _joins As JoinsProxy = Nothing
	
	#Region "Validação"
	''' <summary>
	''' Single validation entry point for AddNew, Insert and Alter; at present it runs only the
	''' required-field check. The bare Throw rethrows with the original stack trace.
	''' </summary>
	Private Sub ValidaDados (objBoletoConfirmadoSplitInfo as BoletoConfirmadoSplitInfo)
		Try			
			ValidaDadosNotNull(objBoletoConfirmadoSplitInfo)						
		Catch exec As Exception					
			Throw			
		Finally
			
		End Try	
		
	End Sub

	Private Sub ValidaDELETE(Banco_bcs as Int16, NumBol_bcs as Int32, Num_bcs as Int32, SeuNum_bcs as Int64)
	End Sub

	''' <summary>
	''' Collects the name of every required column that is Nothing into a comma list and throws once
	''' with all of them. With both missing, the message argument is "Agencia_bcs,Conta_bcs,". An
	''' empty string is not Nothing, so "" passes this check.
	''' </summary>
	Private Sub ValidaDadosNotNull (objBoletoConfirmadoSplitInfo as BoletoConfirmadoSplitInfo)
		'>> Verificando se todos os campos obrigatórios estão "setados"
		'>> Obs., aqueles que tem valores defaults não são obrigatórios
		Dim MensagemErro As String = ""		
		
		Try
			If objBoletoConfirmadoSplitInfo.Agencia_bcs Is Nothing Then MensagemErro = MensagemErro & "Agencia_bcs,"				
			If objBoletoConfirmadoSplitInfo.Conta_bcs Is Nothing Then MensagemErro = MensagemErro & "Conta_bcs,"				
			If MensagemErro <> "" Then				
				' The collected list is passed as the second argument, with "" as the first.
				Throw New ExceptionValoresInvalidos("",MensagemErro)							
			End If
		Catch exec As Exception					
			Throw			
		Finally
			
		End Try	
	End Sub
	#End Region	


	#Region "AddNew(), Insert(), Alter(), Delete()"
	
	
	''' <summary>
	''' Validates first, so invalid input changes nothing. When rows are loaded and FindByPrimaryKey
	''' leaves DefaultView off EOF, the assignments below overwrite that matching row in place.
	''' Otherwise a new row is added. For example, an info object whose four key values match a
	''' loaded row updates that row and leaves RowCount unchanged.
	''' </summary>
	Public Overloads Sub AddNew(objBoletoConfirmadoSplitInfo as BoletoConfirmadoSplitInfo)
		Try
			ValidaDados(objBoletoConfirmadoSplitInfo)
			' The search is skipped on an empty set and a row is always added in that case.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objBoletoConfirmadoSplitInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()			
			End If			
				
			' The key columns are copied too; when a match was found they already hold these
			' values.
			Me.Num_bcs = objBoletoConfirmadoSplitInfo.Num_bcs
			
			Me.SeuNum_bcs = objBoletoConfirmadoSplitInfo.SeuNum_bcs
			
			Me.Banco_bcs = objBoletoConfirmadoSplitInfo.Banco_bcs
			
			Me.NumBol_bcs = objBoletoConfirmadoSplitInfo.NumBol_bcs
			
			Me.CodPes_bcs = objBoletoConfirmadoSplitInfo.CodPes_bcs
			
			Me.TipoRateio_bcs = objBoletoConfirmadoSplitInfo.TipoRateio_bcs
			
			Me.Agencia_bcs = objBoletoConfirmadoSplitInfo.Agencia_bcs
			
			Me.Conta_bcs = objBoletoConfirmadoSplitInfo.Conta_bcs
			
			Me.Valor_bcs = objBoletoConfirmadoSplitInfo.Valor_bcs
			
			Me.ValorLiquido_bcs = objBoletoConfirmadoSplitInfo.ValorLiquido_bcs
			
			' Only Ocorrencia_bcs, DataCredito_bcs and ValorCredito_bcs get null handling. A null
			' in the info object is carried over as a column null instead of being read through
			' the typed property; the other ten columns are assigned directly.
			If (objBoletoConfirmadoSplitInfo.IsColumnNull(objBoletoConfirmadoSplitInfo.ColumnNames().Ocorrencia_bcs)) Then
				Me.SetColumnNull(objBoletoConfirmadoSplitInfo.ColumnNames().Ocorrencia_bcs)
			Else
				Me.Ocorrencia_bcs = objBoletoConfirmadoSplitInfo.Ocorrencia_bcs
			End If
			
			If (objBoletoConfirmadoSplitInfo.IsColumnNull(objBoletoConfirmadoSplitInfo.ColumnNames().DataCredito_bcs)) Then
				Me.SetColumnNull(objBoletoConfirmadoSplitInfo.ColumnNames().DataCredito_bcs)
			Else
				Me.DataCredito_bcs = objBoletoConfirmadoSplitInfo.DataCredito_bcs
			End If
			
			If (objBoletoConfirmadoSplitInfo.IsColumnNull(objBoletoConfirmadoSplitInfo.ColumnNames().ValorCredito_bcs)) Then
				Me.SetColumnNull(objBoletoConfirmadoSplitInfo.ColumnNames().ValorCredito_bcs)
			Else
				Me.ValorCredito_bcs = objBoletoConfirmadoSplitInfo.ValorCredito_bcs
			End If
			
		Catch exec As Exception					
			Throw			
		Finally
			
		End Try		

	End Sub	
	
	''' <summary>
	''' Runs the same required-field validation as AddNew, then hands the info object to the base
	''' Insert; a validation failure stops the call before any database work.
	''' </summary>
	Public Sub Insert(objBoletoConfirmadoSplitInfo as BoletoConfirmadoSplitInfo)
		Try
			ValidaDados(objBoletoConfirmadoSplitInfo)		 							
			MyBase.Insert(objBoletoConfirmadoSplitInfo)			
		Catch exec As Exception					
			Throw			
		Finally			
		End Try 		
	End Sub		

	''' <summary>
	''' Validation happens first, then the base Alter does the update.
	''' </summary>
	Public Sub Alter(objBoletoConfirmadoSplitInfo as BoletoConfirmadoSplitInfo)
		Try
			ValidaDados(objBoletoConfirmadoSplitInfo)			
			MyBase.Alter(objBoletoConfirmadoSplitInfo)			
		Catch exec As Exception					
			Throw			
		Finally			
		End Try
	End Sub		
	
	''' <summary>
	''' Builds an info object carrying only the four key values and passes it to the overload below,
	''' which deletes in the database and removes the matching loaded row.
	''' </summary>
	Public Sub Delete(Banco_bcs as Int16, NumBol_bcs as Int32, Num_bcs as Int32, SeuNum_bcs as Int64)		
		Try
			ValidaDELETE(Banco_bcs, NumBol_bcs, Num_bcs, SeuNum_bcs)
			Dim objBoletoConfirmadoSplitInfo As BoletoConfirmadoSplitInfo = new BoletoConfirmadoSplitInfo()
			objBoletoConfirmadoSplitInfo.Num_bcs = Num_bcs
			objBoletoConfirmadoSplitInfo.SeuNum_bcs = SeuNum_bcs
			objBoletoConfirmadoSplitInfo.Banco_bcs = Banco_bcs
			objBoletoConfirmadoSplitInfo.NumBol_bcs = NumBol_bcs
			Delete(objBoletoConfirmadoSplitInfo)	
		Catch exec As Exception					
			Throw			
		Finally			
		End Try	
	End Sub

	''' <summary>
	''' Deletes through the base first. Only if that succeeds and rows are loaded does it remove the
	''' same row from the local set, so a failing database delete leaves the loaded rows untouched.
	''' </summary>
	Public Sub Delete(objBoletoConfirmadoSplitInfo as BoletoConfirmadoSplitInfo)
		Dim objBoletoConfirmadoSplit As New BoletoConfirmadoSplit()
		Try
			ValidaDELETE(objBoletoConfirmadoSplitInfo.Banco_bcs, objBoletoConfirmadoSplitInfo.NumBol_bcs, objBoletoConfirmadoSplitInfo.Num_bcs, objBoletoConfirmadoSplitInfo.SeuNum_bcs)							
			MyBase.Delete(objBoletoConfirmadoSplitInfo)
			If Me.RowCount <> 0 Then
				' Saves the caller's position and filter before FindByPrimaryKey moves the view;
				' RestaurarPosicaoFiltro at the end puts them back.
				Me.ArmazenarPosicaoEFiltro()
				' A fresh info object holding only the key values is used for the search, so the
				' search does not depend on the non-key fields of the argument.
				Dim keysBoletoConfirmadoSplitInfo As New BoletoConfirmadoSplitInfo()
				
				keysBoletoConfirmadoSplitInfo.Num_bcs = objBoletoConfirmadoSplitInfo.Num_bcs
			
				keysBoletoConfirmadoSplitInfo.SeuNum_bcs = objBoletoConfirmadoSplitInfo.SeuNum_bcs
			
				keysBoletoConfirmadoSplitInfo.Banco_bcs = objBoletoConfirmadoSplitInfo.Banco_bcs
			
				keysBoletoConfirmadoSplitInfo.NumBol_bcs = objBoletoConfirmadoSplitInfo.NumBol_bcs
			
				Me.FindByPrimaryKey(keysBoletoConfirmadoSplitInfo)						
				If Not Me.DefaultView.EOF Then					
					' adAffectCurrent limits both the delete and the AcceptChanges to the one row
					' found. AcceptChanges here updates the local set without a second database
					' delete being issued from this method.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If	
		Catch exec As Exception					
			Throw			
		Finally			
		End Try
	End Sub		
	#End Region			

	Public Function GetInfoData() As BoletoConfirmadoSplitInfo
		Dim objBoletoConfirmadoSplitInfo As New BoletoConfirmadoSplitInfo()
		' The copy runs unless the view is at BOF or at EOF, where there is no current row. With
		' no current row, the returned info object has none of its fields set.
		If not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then		
			objBoletoConfirmadoSplitInfo.Num_bcs = Me.Num_bcs
			objBoletoConfirmadoSplitInfo.SeuNum_bcs = Me.SeuNum_bcs
			objBoletoConfirmadoSplitInfo.Banco_bcs = Me.Banco_bcs
			objBoletoConfirmadoSplitInfo.NumBol_bcs = Me.NumBol_bcs
			objBoletoConfirmadoSplitInfo.CodPes_bcs = Me.CodPes_bcs
			objBoletoConfirmadoSplitInfo.TipoRateio_bcs = Me.TipoRateio_bcs
			objBoletoConfirmadoSplitInfo.Agencia_bcs = Me.Agencia_bcs
			objBoletoConfirmadoSplitInfo.Conta_bcs = Me.Conta_bcs
			objBoletoConfirmadoSplitInfo.Valor_bcs = Me.Valor_bcs
			objBoletoConfirmadoSplitInfo.ValorLiquido_bcs = Me.ValorLiquido_bcs
			' Null columns are left unset on the info object rather than assigned, which matches
			' AddNew(info): that method checks the info object's IsColumnNull for the same three
			' columns.
			If Not Me.IsColumnNull(ColumnNames.Ocorrencia_bcs) Then
				objBoletoConfirmadoSplitInfo.Ocorrencia_bcs = Me.Ocorrencia_bcs
			End If
			If Not Me.IsColumnNull(ColumnNames.DataCredito_bcs) Then
				objBoletoConfirmadoSplitInfo.DataCredito_bcs = Me.DataCredito_bcs
			End If
			If Not Me.IsColumnNull(ColumnNames.ValorCredito_bcs) Then
				objBoletoConfirmadoSplitInfo.ValorCredito_bcs = Me.ValorCredito_bcs
			End If
		End If
		Return objBoletoConfirmadoSplitInfo		
	End Function
		
	''' <summary>
	''' Every property creates a fresh UAUADODB.Parameter through CriaADODBAParameter, named with
	''' "@" plus the column name. Stripping the "@" gives the column name that the INSERT,
	''' AddJoinCondition and the lookups in ColumnNames rely on. Size 0 is passed for fixed-width
	''' types, 20 and 3 for the VarChar columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters 
	
		Public Shared ReadOnly Property Num_bcs() As UAUADODB.Parameter
			Get			
				' Fixed-width types, such as Int here, pass 0 for size.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_bcs", SqlDbType.Int, 0)
			End Get
		End Property	
	
		Public Shared ReadOnly Property SeuNum_bcs() As UAUADODB.Parameter
			Get			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SeuNum_bcs", SqlDbType.BigInt, 0)
			End Get
		End Property	
	
		Public Shared ReadOnly Property Banco_bcs() As UAUADODB.Parameter
			Get			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_bcs", SqlDbType.SmallInt, 0)
			End Get
		End Property	
	
		Public Shared ReadOnly Property NumBol_bcs() As UAUADODB.Parameter
			Get			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumBol_bcs", SqlDbType.Int, 0)
			End Get
		End Property	
	
		Public Shared ReadOnly Property CodPes_bcs() As UAUADODB.Parameter
			Get			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPes_bcs", SqlDbType.Int, 0)
			End Get
		End Property	
	
		Public Shared ReadOnly Property TipoRateio_bcs() As UAUADODB.Parameter
			Get			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoRateio_bcs", SqlDbType.TinyInt, 0)
			End Get
		End Property	
	
		Public Shared ReadOnly Property Agencia_bcs() As UAUADODB.Parameter
			Get			
				' VarChar with size 20, the same declaration Conta_bcs uses.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Agencia_bcs", SqlDbType.VarChar, 20)
			End Get
		End Property	
	
		Public Shared ReadOnly Property Conta_bcs() As UAUADODB.Parameter
			Get			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Conta_bcs", SqlDbType.VarChar, 20)
			End Get
		End Property	
	
		Public Shared ReadOnly Property Valor_bcs() As UAUADODB.Parameter
			Get			
				' The double columns use the UAUADODB.DataTypeEnum overload with two extra
				' arguments instead of a SqlDbType.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_bcs", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property	
	
		Public Shared ReadOnly Property ValorLiquido_bcs() As UAUADODB.Parameter
			Get			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorLiquido_bcs", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property	
	
		Public Shared ReadOnly Property Ocorrencia_bcs() As UAUADODB.Parameter
			Get			
				' VarChar with size 3.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ocorrencia_bcs", SqlDbType.VarChar, 3)
			End Get
		End Property	
	
		Public Shared ReadOnly Property DataCredito_bcs() As UAUADODB.Parameter
			Get			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCredito_bcs", SqlDbType.DateTime, 0)
			End Get
		End Property	
	
		Public Shared ReadOnly Property ValorCredito_bcs() As UAUADODB.Parameter
			Get			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorCredito_bcs", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property	
	
	End Class


	''' <summary>
	''' Constants used as keys for IsColumnNull and SetColumnNull, and as names for where parameters
	''' and join conditions. Each must equal the matching Parameters name without "@", or the two
	''' would refer to different columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		
		Public Const Num_bcs As String = "Num_bcs"
		Public Const SeuNum_bcs As String = "SeuNum_bcs"
		Public Const Banco_bcs As String = "Banco_bcs"
		Public Const NumBol_bcs As String = "NumBol_bcs"
		Public Const CodPes_bcs As String = "CodPes_bcs"
		Public Const TipoRateio_bcs As String = "TipoRateio_bcs"
		Public Const Agencia_bcs As String = "Agencia_bcs"
		Public Const Conta_bcs As String = "Conta_bcs"
		Public Const Valor_bcs As String = "Valor_bcs"
		Public Const ValorLiquido_bcs As String = "ValorLiquido_bcs"
		Public Const Ocorrencia_bcs As String = "Ocorrencia_bcs"
		Public Const DataCredito_bcs As String = "DataCredito_bcs"
		Public Const ValorCredito_bcs As String = "ValorCredito_bcs"
		
	End Class
	
	''' <summary>
	''' Instance-property copy of ColumnNames for COM clients, handed out by ColumnNamesCOM. Its
	''' strings must stay identical to the constants above.
	''' </summary>
	<ComClass()> _
	Public Class BoletoConfirmadoSplitColumnNames
	
		Public ReadOnly Property Num_bcs() As String 
			Get
				Return "Num_bcs"
			End Get
		End Property	
		Public ReadOnly Property SeuNum_bcs() As String 
			Get
				Return "SeuNum_bcs"
			End Get
		End Property	
		Public ReadOnly Property Banco_bcs() As String 
			Get
				Return "Banco_bcs"
			End Get
		End Property	
		Public ReadOnly Property NumBol_bcs() As String 
			Get
				Return "NumBol_bcs"
			End Get
		End Property	
		Public ReadOnly Property CodPes_bcs() As String 
			Get
				Return "CodPes_bcs"
			End Get
		End Property	
		Public ReadOnly Property TipoRateio_bcs() As String 
			Get
				Return "TipoRateio_bcs"
			End Get
		End Property	
		Public ReadOnly Property Agencia_bcs() As String 
			Get
				Return "Agencia_bcs"
			End Get
		End Property	
		Public ReadOnly Property Conta_bcs() As String 
			Get
				Return "Conta_bcs"
			End Get
		End Property	
		Public ReadOnly Property Valor_bcs() As String 
			Get
				Return "Valor_bcs"
			End Get
		End Property	
		Public ReadOnly Property ValorLiquido_bcs() As String 
			Get
				Return "ValorLiquido_bcs"
			End Get
		End Property	
		Public ReadOnly Property Ocorrencia_bcs() As String 
			Get
				Return "Ocorrencia_bcs"
			End Get
		End Property	
		Public ReadOnly Property DataCredito_bcs() As String 
			Get
				Return "DataCredito_bcs"
			End Get
		End Property	
		Public ReadOnly Property ValorCredito_bcs() As String 
			Get
				Return "ValorCredito_bcs"
			End Get
		End Property	

	End Class
	
	''' <summary>
	''' Field slots that the typed properties pass to GetField along with the column name.
	''' </summary>
	Private class MyFields
		Public Property Num_bcs As UAUADODB.Field
		Public Property SeuNum_bcs As UAUADODB.Field
		Public Property Banco_bcs As UAUADODB.Field
		Public Property NumBol_bcs As UAUADODB.Field
		Public Property CodPes_bcs As UAUADODB.Field
		Public Property TipoRateio_bcs As UAUADODB.Field
		Public Property Agencia_bcs As UAUADODB.Field
		Public Property Conta_bcs As UAUADODB.Field
		Public Property Valor_bcs As UAUADODB.Field
		Public Property ValorLiquido_bcs As UAUADODB.Field
		Public Property Ocorrencia_bcs As UAUADODB.Field
		Public Property DataCredito_bcs As UAUADODB.Field
		Public Property ValorCredito_bcs As UAUADODB.Field
	End Class
    
    ''' <summary>
    ''' Join-condition builder wrapping one JoinParameter. Unlike the where tear-off, its tear-off
    ''' checks JoinConditions by column name before creating a condition, so repeated reads find the
    ''' existing condition instead of adding another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built once per JoinClause around the same JoinParameter, so it sees the same
        ''' JoinConditions dictionary as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter


        ''' <summary>
        ''' Adds a column from the joined table to the result; the work is done by the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName )  
        End Sub  

        ''' <summary>
        ''' Removes every result column added through AddResultColumn on this JoinParameter.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and the local caches together; clearing only one side would
        ''' leave cached conditions that are no longer in JoinConditions. It is Protected, so only
        ''' derived code can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_bcs_J = Nothing
            _SeuNum_bcs_J = Nothing
            _Banco_bcs_J = Nothing
            _NumBol_bcs_J = Nothing
            _CodPes_bcs_J = Nothing
            _TipoRateio_bcs_J = Nothing
            _Agencia_bcs_J = Nothing
            _Conta_bcs_J = Nothing
            _Valor_bcs_J = Nothing
            _ValorLiquido_bcs_J = Nothing
            _Ocorrencia_bcs_J = Nothing
            _DataCredito_bcs_J = Nothing
            _ValorCredito_bcs_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As _BoletoConfirmadoSplit.JoinClause,ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim EquivalentColumnName As String
            If FromJoinClause Is Nothing Then
                EquivalentColumnName = ColumnParameter.Name.Replace("@","")
            Else
                EquivalentColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            Dim join_condition As JoinCondition

            ' An existing condition is returned as it is, so the Operand passed on a later call
            ' with the same key is ignored.
            If _joinparameter.JoinConditions.ContainsKey(EquivalentColumnName) Then
                join_condition = _joinparameter.JoinConditions(EquivalentColumnName)
            Else
                ' New conditions from this path get "" and Nothing for the last two constructor
                ' arguments, whereas the tear-off passes "BoletoConfirmadoSplit" as the last one.
                join_condition = New JoinCondition(EquivalentColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join_condition)
            End If

            Return  join_condition
        End Function
        
		''' <summary>
		''' Cached after the first read until ClearJoinConditions. Even without the cache, the
		''' tear-off would find the existing condition by its key, so repeated reads never add
		''' duplicates.
		''' </summary>
		Public ReadOnly Property Num_bcs() As JoinCondition
			Get
				If _Num_bcs_J Is Nothing Then
					_Num_bcs_J = TearOff.Num_bcs
				End If
				Return _Num_bcs_J
			End Get
		End Property

		Public ReadOnly Property SeuNum_bcs() As JoinCondition
			Get
				If _SeuNum_bcs_J Is Nothing Then
					_SeuNum_bcs_J = TearOff.SeuNum_bcs
				End If
				Return _SeuNum_bcs_J
			End Get
		End Property

		Public ReadOnly Property Banco_bcs() As JoinCondition
			Get
				If _Banco_bcs_J Is Nothing Then
					_Banco_bcs_J = TearOff.Banco_bcs
				End If
				Return _Banco_bcs_J
			End Get
		End Property

		Public ReadOnly Property NumBol_bcs() As JoinCondition
			Get
				If _NumBol_bcs_J Is Nothing Then
					_NumBol_bcs_J = TearOff.NumBol_bcs
				End If
				Return _NumBol_bcs_J
			End Get
		End Property

		Public ReadOnly Property CodPes_bcs() As JoinCondition
			Get
				If _CodPes_bcs_J Is Nothing Then
					_CodPes_bcs_J = TearOff.CodPes_bcs
				End If
				Return _CodPes_bcs_J
			End Get
		End Property

		Public ReadOnly Property TipoRateio_bcs() As JoinCondition
			Get
				If _TipoRateio_bcs_J Is Nothing Then
					_TipoRateio_bcs_J = TearOff.TipoRateio_bcs
				End If
				Return _TipoRateio_bcs_J
			End Get
		End Property

		Public ReadOnly Property Agencia_bcs() As JoinCondition
			Get
				If _Agencia_bcs_J Is Nothing Then
					_Agencia_bcs_J = TearOff.Agencia_bcs
				End If
				Return _Agencia_bcs_J
			End Get
		End Property

		Public ReadOnly Property Conta_bcs() As JoinCondition
			Get
				If _Conta_bcs_J Is Nothing Then
					_Conta_bcs_J = TearOff.Conta_bcs
				End If
				Return _Conta_bcs_J
			End Get
		End Property

		Public ReadOnly Property Valor_bcs() As JoinCondition
			Get
				If _Valor_bcs_J Is Nothing Then
					_Valor_bcs_J = TearOff.Valor_bcs
				End If
				Return _Valor_bcs_J
			End Get
		End Property

		Public ReadOnly Property ValorLiquido_bcs() As JoinCondition
			Get
				If _ValorLiquido_bcs_J Is Nothing Then
					_ValorLiquido_bcs_J = TearOff.ValorLiquido_bcs
				End If
				Return _ValorLiquido_bcs_J
			End Get
		End Property

		Public ReadOnly Property Ocorrencia_bcs() As JoinCondition
			Get
				If _Ocorrencia_bcs_J Is Nothing Then
					_Ocorrencia_bcs_J = TearOff.Ocorrencia_bcs
				End If
				Return _Ocorrencia_bcs_J
			End Get
		End Property

		Public ReadOnly Property DataCredito_bcs() As JoinCondition
			Get
				If _DataCredito_bcs_J Is Nothing Then
					_DataCredito_bcs_J = TearOff.DataCredito_bcs
				End If
				Return _DataCredito_bcs_J
			End Get
		End Property

		Public ReadOnly Property ValorCredito_bcs() As JoinCondition
			Get
				If _ValorCredito_bcs_J Is Nothing Then
					_ValorCredito_bcs_J = TearOff.ValorCredito_bcs
				End If
				Return _ValorCredito_bcs_J
			End Get
		End Property


		''' <summary>
		''' Per-column caches; Nothing until the column's condition is first requested or after
		''' ClearJoinConditions.
		''' </summary>
		Private _Num_bcs_J As JoinCondition = Nothing	
		Private _SeuNum_bcs_J As JoinCondition = Nothing	
		Private _Banco_bcs_J As JoinCondition = Nothing	
		Private _NumBol_bcs_J As JoinCondition = Nothing	
		Private _CodPes_bcs_J As JoinCondition = Nothing	
		Private _TipoRateio_bcs_J As JoinCondition = Nothing	
		Private _Agencia_bcs_J As JoinCondition = Nothing	
		Private _Conta_bcs_J As JoinCondition = Nothing	
		Private _Valor_bcs_J As JoinCondition = Nothing	
		Private _ValorLiquido_bcs_J As JoinCondition = Nothing	
		Private _Ocorrencia_bcs_J As JoinCondition = Nothing	
		Private _DataCredito_bcs_J As JoinCondition = Nothing	
		Private _ValorCredito_bcs_J As JoinCondition = Nothing	
		
		''' <summary>
		''' The join parameter this clause edits; JoinsProxy supplies it from the list of joins.
		''' </summary>
		Private _joinparameter As JoinParameter


        ''' <summary>
        ''' Looks up each condition by its plain column name and creates and registers it with the
        ''' Equal operand only when it is absent.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_bcs)
					Else
						' The last argument names this entity's source, which AddJoinCondition
						' leaves as Nothing.
						where = New JoinCondition(ColumnNames.Num_bcs, Parameters.Num_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property SeuNum_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.SeuNum_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.SeuNum_bcs)
					Else
						where = New JoinCondition(ColumnNames.SeuNum_bcs, Parameters.SeuNum_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property Banco_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.Banco_bcs)
					Else
						where = New JoinCondition(ColumnNames.Banco_bcs, Parameters.Banco_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property NumBol_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumBol_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.NumBol_bcs)
					Else
						where = New JoinCondition(ColumnNames.NumBol_bcs, Parameters.NumBol_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property CodPes_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.CodPes_bcs)
					Else
						where = New JoinCondition(ColumnNames.CodPes_bcs, Parameters.CodPes_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property TipoRateio_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoRateio_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoRateio_bcs)
					Else
						where = New JoinCondition(ColumnNames.TipoRateio_bcs, Parameters.TipoRateio_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property Agencia_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Agencia_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.Agencia_bcs)
					Else
						where = New JoinCondition(ColumnNames.Agencia_bcs, Parameters.Agencia_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property Conta_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.Conta_bcs)
					Else
						where = New JoinCondition(ColumnNames.Conta_bcs, Parameters.Conta_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property Valor_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.Valor_bcs)
					Else
						where = New JoinCondition(ColumnNames.Valor_bcs, Parameters.Valor_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property ValorLiquido_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorLiquido_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorLiquido_bcs)
					Else
						where = New JoinCondition(ColumnNames.ValorLiquido_bcs, Parameters.ValorLiquido_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property Ocorrencia_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ocorrencia_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.Ocorrencia_bcs)
					Else
						where = New JoinCondition(ColumnNames.Ocorrencia_bcs, Parameters.Ocorrencia_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property DataCredito_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCredito_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.DataCredito_bcs)
					Else
						where = New JoinCondition(ColumnNames.DataCredito_bcs, Parameters.DataCredito_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property ValorCredito_bcs() As JoinCondition
				Get			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorCredito_bcs) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorCredito_bcs)
					Else
						where = New JoinCondition(ColumnNames.ValorCredito_bcs, Parameters.ValorCredito_bcs, "", DAL.WhereParameter.Operand.Equal,false, Nothing,"BoletoConfirmadoSplit")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary is read and extended.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		

    End Class

	''' <summary>
	''' Alias-keyed view over the list of joins. Each read for a known alias wraps the stored
	''' JoinParameter in a new JoinClause, so that clause's caches start empty, yet its tear-off
	''' still finds existing conditions in JoinConditions. An unknown alias returns Nothing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The Contains check is what keeps a missing alias returning Nothing instead of
                ' passing it to MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    return new JoinClause(MyBase.Item(JoinedAlias))
                End If

                return Nothing
            End Get
        End Property
    End Class
	
End Class
