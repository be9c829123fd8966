' Maps the EficaciaTr table, keyed by Empresa_Efic plus NumSolTre_Efic, onto an ADO recordset
' entity. Typed and string properties read and write the twelve columns of the current row, and
' the Parameters and ColumnNames classes supply the ADO parameter and column name for each one.
' Where, Aggregate and Joins hand out lazily built helpers whose properties register conditions on
' the entity's shared Query object. The insert, update and delete commands are built from the same
' parameter list in one fixed order. The EficaciaTrInfo overloads of AddNew, Insert, Alter and
' Delete validate a DTO and then copy it into the row or pass it to the base class, and
' GetInfoData copies the current row back into a DTO.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Abstract base for the EficaciaTr entity: the data access and recordset navigation come from
''' SqlClientEntity, and this class adds the column-specific properties, query helpers and command
''' builders on top.
''' </summary>
Public MustInherit Class _EficaciaTr
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource is the table name that every command here puts into SQL text: the INSERT and
	''' DELETE targets, both SELECTs, and the source passed with each where parameter.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "EficaciaTr"
	End Sub

	''' <summary>
	''' Plain pass-through to the base AddNew, which adds a blank row; the EficaciaTrInfo overload
	''' further down decides between adding a row and editing an existing one.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' One MyFields instance per entity; its slots go, with the matching column name, into GetField
	''' in every typed property below.
	''' </summary>
	Private fields As MyFields = New MyFields()

#Region "EficaciaTr Fields Struct"
	''' <summary>
	''' Holds one Field slot per column so that the typed properties can hand GetField a per-column
	''' slot as well as the column name.
	''' </summary>
	Private class MyFields
		Public Property Empresa_Efic() As Field
		
		Public Property NumSolTre_Efic() As Field
		
		Public Property DataAvEfic_Efic() As Field
		
		Public Property Caminho_Efic() As Field
		
		Public Property Procede_Efic() As Field
		
		Public Property Responsavel_Efic() As Field
		
		Public Property Obs_Efic() As Field
		
		Public Property UsrCad_Efic() As Field
		
		Public Property DataCad_Efic() As Field
		
		Public Property UsrPrev_Efic() As Field
		
		Public Property DataPrev_Efic() As Field
		
		Public Property Anexos_Efic() As Field
		
	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the entity's Query, one per column, and remembers the ones
	''' already created until WhereClauseReset clears them.
	''' </summary>
	<ComVisible(false)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use and then reused; the cached column properties below depend on it to
		''' make their WhereParameter the first time they are read.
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
		''' The first read asks TearOff for a new WhereParameter, which also registers it on the
		''' query; later reads return that same object, so setting its value twice changes one
		''' condition instead of adding a second one. The other eleven column properties follow the
		''' same pattern.
		''' </summary>
		Public ReadOnly Property Empresa_Efic() As WhereParameter
			Get
				If _Empresa_Efic_W Is Nothing Then
					_Empresa_Efic_W = TearOff.Empresa_Efic
				End If
				Return _Empresa_Efic_W
			End Get
		End Property

		Public ReadOnly Property NumSolTre_Efic() As WhereParameter
			Get
				If _NumSolTre_Efic_W Is Nothing Then
					_NumSolTre_Efic_W = TearOff.NumSolTre_Efic
				End If
				Return _NumSolTre_Efic_W
			End Get
		End Property

		Public ReadOnly Property DataAvEfic_Efic() As WhereParameter
			Get
				If _DataAvEfic_Efic_W Is Nothing Then
					_DataAvEfic_Efic_W = TearOff.DataAvEfic_Efic
				End If
				Return _DataAvEfic_Efic_W
			End Get
		End Property

		Public ReadOnly Property Caminho_Efic() As WhereParameter
			Get
				If _Caminho_Efic_W Is Nothing Then
					_Caminho_Efic_W = TearOff.Caminho_Efic
				End If
				Return _Caminho_Efic_W
			End Get
		End Property

		Public ReadOnly Property Procede_Efic() As WhereParameter
			Get
				If _Procede_Efic_W Is Nothing Then
					_Procede_Efic_W = TearOff.Procede_Efic
				End If
				Return _Procede_Efic_W
			End Get
		End Property

		Public ReadOnly Property Responsavel_Efic() As WhereParameter
			Get
				If _Responsavel_Efic_W Is Nothing Then
					_Responsavel_Efic_W = TearOff.Responsavel_Efic
				End If
				Return _Responsavel_Efic_W
			End Get
		End Property

		Public ReadOnly Property Obs_Efic() As WhereParameter
			Get
				If _Obs_Efic_W Is Nothing Then
					_Obs_Efic_W = TearOff.Obs_Efic
				End If
				Return _Obs_Efic_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Efic() As WhereParameter
			Get
				If _UsrCad_Efic_W Is Nothing Then
					_UsrCad_Efic_W = TearOff.UsrCad_Efic
				End If
				Return _UsrCad_Efic_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Efic() As WhereParameter
			Get
				If _DataCad_Efic_W Is Nothing Then
					_DataCad_Efic_W = TearOff.DataCad_Efic
				End If
				Return _DataCad_Efic_W
			End Get
		End Property

		Public ReadOnly Property UsrPrev_Efic() As WhereParameter
			Get
				If _UsrPrev_Efic_W Is Nothing Then
					_UsrPrev_Efic_W = TearOff.UsrPrev_Efic
				End If
				Return _UsrPrev_Efic_W
			End Get
		End Property

		Public ReadOnly Property DataPrev_Efic() As WhereParameter
			Get
				If _DataPrev_Efic_W Is Nothing Then
					_DataPrev_Efic_W = TearOff.DataPrev_Efic
				End If
				Return _DataPrev_Efic_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Efic() As WhereParameter
			Get
				If _Anexos_Efic_W Is Nothing Then
					_Anexos_Efic_W = TearOff.Anexos_Efic
				End If
				Return _Anexos_Efic_W
			End Get
		End Property

		''' <summary>
		''' Clears both sides of the filter state. If only the query were flushed, the cached
		''' objects would still be returned by the properties but would no longer be in the query,
		''' so values set on them would have no effect.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_Efic_W = Nothing
			_NumSolTre_Efic_W = Nothing
			_DataAvEfic_Efic_W = Nothing
			_Caminho_Efic_W = Nothing
			_Procede_Efic_W = Nothing
			_Responsavel_Efic_W = Nothing
			_Obs_Efic_W = Nothing
			_UsrCad_Efic_W = Nothing
			_DataCad_Efic_W = Nothing
			_UsrPrev_Efic_W = Nothing
			_DataPrev_Efic_W = Nothing
			_Anexos_Efic_W = Nothing
				' This flush removes every where parameter on the query, including ones that were
				' added straight through TearOff and never cached here.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Nothing in these twelve fields means no condition exists yet for that column; the
		''' matching property fills the field on its first read.
		''' </summary>
		Private _Empresa_Efic_W As WhereParameter = Nothing
		Private _NumSolTre_Efic_W As WhereParameter = Nothing
		Private _DataAvEfic_Efic_W As WhereParameter = Nothing
		Private _Caminho_Efic_W As WhereParameter = Nothing
		Private _Procede_Efic_W As WhereParameter = Nothing
		Private _Responsavel_Efic_W As WhereParameter = Nothing
		Private _Obs_Efic_W As WhereParameter = Nothing
		Private _UsrCad_Efic_W As WhereParameter = Nothing
		Private _DataCad_Efic_W As WhereParameter = Nothing
		Private _UsrPrev_Efic_W As WhereParameter = Nothing
		Private _DataPrev_Efic_W As WhereParameter = Nothing
		Private _Anexos_Efic_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives the parameters; TearOffWhereParameter reaches it through
		''' the clause to get both the Query and the QuerySource.
		''' </summary>
		Private _entity As BusinessEntity

#Region "TearOff's"
		''' <summary>
		''' Uncached factory: each property read makes a new WhereParameter and adds it to the
		''' query. Reading TearOff.Obs_Efic twice therefore gives two separate conditions on
		''' Obs_Efic, whereas reading Where.Obs_Efic twice gives one.
		''' </summary>
		<ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_Efic() As WhereParameter
				Get
					' The operand starts as Equal, and the parameter comes from
					' Parameters.Empresa_Efic, which calls the parameter factory again on every
					' access, so each condition has its own ADO parameter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Efic, Parameters.Empresa_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSolTre_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSolTre_Efic, Parameters.NumSolTre_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAvEfic_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAvEfic_Efic, Parameters.DataAvEfic_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Caminho_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Caminho_Efic, Parameters.Caminho_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Procede_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Procede_Efic, Parameters.Procede_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Responsavel_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Responsavel_Efic, Parameters.Responsavel_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_Efic, Parameters.Obs_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Efic, Parameters.UsrCad_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Efic, Parameters.DataCad_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrPrev_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrPrev_Efic, Parameters.UsrPrev_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrev_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrev_Efic, Parameters.DataPrev_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Efic() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Efic, Parameters.Anexos_Efic, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	
	
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' One WhereClause per entity, created the first time it is used; its cached conditions stay
	''' until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Counterpart of WhereClause for aggregate parameters: it has the same cache-on-first-read
	''' properties, a TearOff that adds a new parameter on every read, and a reset that clears both
	''' the cache and the query.
	''' </summary>
	<ComVisible(false)>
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

		''' <summary>
		''' The first read creates and registers an AggregateParameter through TearOff, and later
		''' reads return the cached one; the other eleven columns work the same way.
		''' </summary>
		Public ReadOnly Property Empresa_Efic() As AggregateParameter
			Get
				If _Empresa_Efic_W Is Nothing Then
					_Empresa_Efic_W = TearOff.Empresa_Efic
				End If
				Return _Empresa_Efic_W
			End Get
		End Property

		Public ReadOnly Property NumSolTre_Efic() As AggregateParameter
			Get
				If _NumSolTre_Efic_W Is Nothing Then
					_NumSolTre_Efic_W = TearOff.NumSolTre_Efic
				End If
				Return _NumSolTre_Efic_W
			End Get
		End Property

		Public ReadOnly Property DataAvEfic_Efic() As AggregateParameter
			Get
				If _DataAvEfic_Efic_W Is Nothing Then
					_DataAvEfic_Efic_W = TearOff.DataAvEfic_Efic
				End If
				Return _DataAvEfic_Efic_W
			End Get
		End Property

		Public ReadOnly Property Caminho_Efic() As AggregateParameter
			Get
				If _Caminho_Efic_W Is Nothing Then
					_Caminho_Efic_W = TearOff.Caminho_Efic
				End If
				Return _Caminho_Efic_W
			End Get
		End Property

		Public ReadOnly Property Procede_Efic() As AggregateParameter
			Get
				If _Procede_Efic_W Is Nothing Then
					_Procede_Efic_W = TearOff.Procede_Efic
				End If
				Return _Procede_Efic_W
			End Get
		End Property

		Public ReadOnly Property Responsavel_Efic() As AggregateParameter
			Get
				If _Responsavel_Efic_W Is Nothing Then
					_Responsavel_Efic_W = TearOff.Responsavel_Efic
				End If
				Return _Responsavel_Efic_W
			End Get
		End Property

		Public ReadOnly Property Obs_Efic() As AggregateParameter
			Get
				If _Obs_Efic_W Is Nothing Then
					_Obs_Efic_W = TearOff.Obs_Efic
				End If
				Return _Obs_Efic_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Efic() As AggregateParameter
			Get
				If _UsrCad_Efic_W Is Nothing Then
					_UsrCad_Efic_W = TearOff.UsrCad_Efic
				End If
				Return _UsrCad_Efic_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Efic() As AggregateParameter
			Get
				If _DataCad_Efic_W Is Nothing Then
					_DataCad_Efic_W = TearOff.DataCad_Efic
				End If
				Return _DataCad_Efic_W
			End Get
		End Property

		Public ReadOnly Property UsrPrev_Efic() As AggregateParameter
			Get
				If _UsrPrev_Efic_W Is Nothing Then
					_UsrPrev_Efic_W = TearOff.UsrPrev_Efic
				End If
				Return _UsrPrev_Efic_W
			End Get
		End Property

		Public ReadOnly Property DataPrev_Efic() As AggregateParameter
			Get
				If _DataPrev_Efic_W Is Nothing Then
					_DataPrev_Efic_W = TearOff.DataPrev_Efic
				End If
				Return _DataPrev_Efic_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Efic() As AggregateParameter
			Get
				If _Anexos_Efic_W Is Nothing Then
					_Anexos_Efic_W = TearOff.Anexos_Efic
				End If
				Return _Anexos_Efic_W
			End Get
		End Property

		''' <summary>
		''' Clears all twelve cached aggregate parameters and then flushes the query, for the same
		''' reason as WhereClauseReset: a cached parameter that is no longer in the query would be
		''' ignored.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_Efic_W = Nothing
		_NumSolTre_Efic_W = Nothing
		_DataAvEfic_Efic_W = Nothing
		_Caminho_Efic_W = Nothing
		_Procede_Efic_W = Nothing
		_Responsavel_Efic_W = Nothing
		_Obs_Efic_W = Nothing
		_UsrCad_Efic_W = Nothing
		_DataCad_Efic_W = Nothing
		_UsrPrev_Efic_W = Nothing
		_DataPrev_Efic_W = Nothing
		_Anexos_Efic_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_Efic_W As AggregateParameter = Nothing
		Private _NumSolTre_Efic_W As AggregateParameter = Nothing
		Private _DataAvEfic_Efic_W As AggregateParameter = Nothing
		Private _Caminho_Efic_W As AggregateParameter = Nothing
		Private _Procede_Efic_W As AggregateParameter = Nothing
		Private _Responsavel_Efic_W As AggregateParameter = Nothing
		Private _Obs_Efic_W As AggregateParameter = Nothing
		Private _UsrCad_Efic_W As AggregateParameter = Nothing
		Private _DataCad_Efic_W As AggregateParameter = Nothing
		Private _UsrPrev_Efic_W As AggregateParameter = Nothing
		Private _DataPrev_Efic_W As AggregateParameter = Nothing
		Private _Anexos_Efic_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"
		<ComVisible(false)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Unlike the where tear-off, AddAggregateParameter is called without the QuerySource, so
		''' only the column name and parameter identify the aggregate. Each read adds a new entry.
		''' </summary>
		Public ReadOnly Property Empresa_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Efic, Parameters.Empresa_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSolTre_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSolTre_Efic, Parameters.NumSolTre_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAvEfic_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAvEfic_Efic, Parameters.DataAvEfic_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Caminho_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Caminho_Efic, Parameters.Caminho_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Procede_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Procede_Efic, Parameters.Procede_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Responsavel_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Responsavel_Efic, Parameters.Responsavel_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_Efic, Parameters.Obs_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Efic, Parameters.UsrCad_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Efic, Parameters.DataCad_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrPrev_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrPrev_Efic, Parameters.UsrPrev_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPrev_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPrev_Efic, Parameters.DataPrev_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Efic() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Efic, Parameters.Anexos_Efic)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	
	
		Private _tearOff As TearOffAggregateParameter
    End Class	

	''' <summary>
	''' Lazily creates one AggregateClause bound to this entity and returns that same instance until
	''' the entity goes away.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a positional INSERT over all twelve columns. The column list and the "?" placeholders
	''' come from the same loop, so their order and count always match the parameters that
	''' CreateParameters appended.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		Dim paramSql As StringBuilder = New StringBuilder()
		Dim valuesSql as StringBuilder = New StringBuilder()
		
		' adCmdText makes ADO run CommandText as SQL text rather than treating it as a table or
		' stored procedure name.
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
	
		' Each parameter adds "[name]," without its "@" and adds "?,". With only the two key
		' parameters the pieces would be "[Empresa_Efic],[NumSolTre_Efic]," and "?,?,"; the Format
		' call below drops the final character of each piece.
		For Each p As Parameter In cmd.Parameters
			paramSql.Append("[")
			paramSql.Append(p.Name.Replace("@",""))
			paramSql.Append("],")
			
			valuesSql.Append("?,")
		Next
			'REMOVE A ÚLTIMA VÍRUGLA
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, paramSql.ToString(0, paramSql.Length - 1), valuesSql.ToString(0, valuesSql.Length - 1))
		
		' The returned command carries the parameters in CreateParameters order, and that order is
		' what binds the values to the "?" markers.
		Return cmd
	End Function
	
	''' <summary>
	''' Uses the same twelve parameters as the insert, but the SQL text comes from the base class's
	''' GetSQLUpdate, which works from the parameter collection it is given.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText	
		CreateParameters(cmd)
	
		' CreateParameters must have run before this line, because GetSQLUpdate reads
		' cmd.Parameters to build the statement.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)	
		Return cmd
	End Function

	''' <summary>
	''' Only the two key parameters are appended, which matches GetPrimaryKeyFields; the WHERE text
	''' comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim paramSql As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_Efic)
		cmd.Parameters.Append(Parameters.NumSolTre_Efic)
		
		' The text starts with whatever CriaDeclaracaoParametros produces from the command's
		' parameters, and the DELETE statement is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The table name is bracketed here and in the INSERT, but not in LoadAll's SELECT.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
	
		Return cmd
	End Function
	
	''' <summary>
	''' Appends all twelve column parameters in declaration order, keys first. Both the INSERT
	''' column list and the update text follow this order, so reordering these lines changes how
	''' values bind to the placeholders.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
		cmd.Parameters.Append(Parameters.Empresa_Efic)
		cmd.Parameters.Append(Parameters.NumSolTre_Efic)
		cmd.Parameters.Append(Parameters.DataAvEfic_Efic)
		cmd.Parameters.Append(Parameters.Caminho_Efic)
		cmd.Parameters.Append(Parameters.Procede_Efic)
		cmd.Parameters.Append(Parameters.Responsavel_Efic)
		cmd.Parameters.Append(Parameters.Obs_Efic)
		cmd.Parameters.Append(Parameters.UsrCad_Efic)
		cmd.Parameters.Append(Parameters.DataCad_Efic)
		cmd.Parameters.Append(Parameters.UsrPrev_Efic)
		cmd.Parameters.Append(Parameters.DataPrev_Efic)
		cmd.Parameters.Append(Parameters.Anexos_Efic)
	End Sub
	
	''' <summary>
	''' The composite key is Empresa_Efic plus NumSolTre_Efic, the same two columns used by
	''' GetDeleteCommand, LoadByPrimaryKey and the key-only DTOs built in Delete.
	''' </summary>
	protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { ColumnNames.Empresa_Efic, ColumnNames.NumSolTre_Efic}
	End Function

	''' <summary>
	''' Positions the cursor on a zero-based row by rewinding and stepping forward. With RowCount 0,
	''' every Index of 0 or more takes the first branch, and its loop from 0 to -2 runs no steps.
	''' </summary>
	Public Sub Item(ByVal Index as Integer) 
		Dim iCont As Integer 
	
		' An index at or beyond RowCount steps RowCount - 1 times, which leaves the cursor on
		' the last row. With RowCount 5 and Index 7, the cursor moves four times.
		If (Index >= Me.RowCount) Then 
			Me.Rewind()
			For iCont = 0 to (Me.RowCount-2) 
				Me.MoveNext()
			Next 
		ElseIf (Index <= 0) Then 
			' A zero or negative index with rows loaded leaves the cursor on the first row; Index
			' -3 with RowCount 5 just rewinds.
			Me.Rewind()
			Return 
		Else 
			' For 0 < Index < RowCount the cursor steps Index times: Index 3 with RowCount 5 calls
			' MoveNext three times and stops on the fourth row.
			Me.Rewind()
			For iCont = 0 to (Index - 1) 
				Me.MoveNext()
			Next 
		End If 
	End Sub

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list and offers per-column join conditions, cached in
	''' the _J fields of this wrapper, plus result-column helpers.
	''' </summary>
	<ComVisible(false)>
    Public class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
		
		''' <summary>
		''' The tear-off is bound to the JoinParameter itself rather than to this wrapper, so it
		''' works on the shared JoinConditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set by passing it to the JoinParameter;
        ''' ClearResultColumn below empties that list again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName as string)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

        ''' <summary>
        ''' Empties the JoinParameter's dictionary and the twelve cached conditions together, so the
        ''' next property read builds a new condition instead of returning one that is no longer
        ''' registered.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_Efic_J = Nothing
            Me._NumSolTre_Efic_J = Nothing
            Me._DataAvEfic_Efic_J = Nothing
            Me._Caminho_Efic_J = Nothing
            Me._Procede_Efic_J = Nothing
            Me._Responsavel_Efic_J = Nothing
            Me._Obs_Efic_J = Nothing
            Me._UsrCad_Efic_J = Nothing
            Me._DataCad_Efic_J = Nothing
            Me._UsrPrev_Efic_J = Nothing
            Me._DataPrev_Efic_J = Nothing
            Me._Anexos_Efic_J = Nothing
        End Sub
		
		''' <summary>
		''' Returns the condition for a column, creating it only when its key is not yet in
		''' JoinConditions. The caller's Operand is used only when the condition is created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim paramName As String

			' With no source clause the key is the bare column name. Given a source clause with
			' JoinedAlias "T1" and parameter "@Obs_Efic", the key becomes "[T1].[Obs_Efic]".
			If (FromJoinClause Is Nothing) Then
				paramName = ColumnParameter.Name.Replace("@", "")
			Else
				paramName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

	
			' A key that already exists returns the stored condition as it is, even if a different
			' Operand was passed this time.
			If Me._joinparameter.JoinConditions.ContainsKey(paramName) Then
				Return Me._joinparameter.JoinConditions(paramName)
			End If

			Dim where As JoinCondition = New JoinCondition(paramName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			
			Return where
		End Function

		''' <summary>
		''' Caches the condition from TearOff in this wrapper; the other eleven columns follow the
		''' same pattern.
		''' </summary>
		Public ReadOnly Property Empresa_Efic() As JoinCondition
			Get
				If _Empresa_Efic_J Is Nothing Then
					_Empresa_Efic_J = TearOff.Empresa_Efic
				End If
				Return _Empresa_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property NumSolTre_Efic() As JoinCondition
			Get
				If _NumSolTre_Efic_J Is Nothing Then
					_NumSolTre_Efic_J = TearOff.NumSolTre_Efic
				End If
				Return _NumSolTre_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property DataAvEfic_Efic() As JoinCondition
			Get
				If _DataAvEfic_Efic_J Is Nothing Then
					_DataAvEfic_Efic_J = TearOff.DataAvEfic_Efic
				End If
				Return _DataAvEfic_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property Caminho_Efic() As JoinCondition
			Get
				If _Caminho_Efic_J Is Nothing Then
					_Caminho_Efic_J = TearOff.Caminho_Efic
				End If
				Return _Caminho_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property Procede_Efic() As JoinCondition
			Get
				If _Procede_Efic_J Is Nothing Then
					_Procede_Efic_J = TearOff.Procede_Efic
				End If
				Return _Procede_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property Responsavel_Efic() As JoinCondition
			Get
				If _Responsavel_Efic_J Is Nothing Then
					_Responsavel_Efic_J = TearOff.Responsavel_Efic
				End If
				Return _Responsavel_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property Obs_Efic() As JoinCondition
			Get
				If _Obs_Efic_J Is Nothing Then
					_Obs_Efic_J = TearOff.Obs_Efic
				End If
				Return _Obs_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_Efic() As JoinCondition
			Get
				If _UsrCad_Efic_J Is Nothing Then
					_UsrCad_Efic_J = TearOff.UsrCad_Efic
				End If
				Return _UsrCad_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property DataCad_Efic() As JoinCondition
			Get
				If _DataCad_Efic_J Is Nothing Then
					_DataCad_Efic_J = TearOff.DataCad_Efic
				End If
				Return _DataCad_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property UsrPrev_Efic() As JoinCondition
			Get
				If _UsrPrev_Efic_J Is Nothing Then
					_UsrPrev_Efic_J = TearOff.UsrPrev_Efic
				End If
				Return _UsrPrev_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property DataPrev_Efic() As JoinCondition
			Get
				If _DataPrev_Efic_J Is Nothing Then
					_DataPrev_Efic_J = TearOff.DataPrev_Efic
				End If
				Return _DataPrev_Efic_J
			End Get
		End Property
		
		Public ReadOnly Property Anexos_Efic() As JoinCondition
			Get
				If _Anexos_Efic_J Is Nothing Then
					_Anexos_Efic_J = TearOff.Anexos_Efic
				End If
				Return _Anexos_Efic_J
			End Get
		End Property
		
		Private _Empresa_Efic_J As JoinCondition = Nothing 
		Private _NumSolTre_Efic_J As JoinCondition = Nothing 
		Private _DataAvEfic_Efic_J As JoinCondition = Nothing 
		Private _Caminho_Efic_J As JoinCondition = Nothing 
		Private _Procede_Efic_J As JoinCondition = Nothing 
		Private _Responsavel_Efic_J As JoinCondition = Nothing 
		Private _Obs_Efic_J As JoinCondition = Nothing 
		Private _UsrCad_Efic_J As JoinCondition = Nothing 
		Private _DataCad_Efic_J As JoinCondition = Nothing 
		Private _UsrPrev_Efic_J As JoinCondition = Nothing 
		Private _DataPrev_Efic_J As JoinCondition = Nothing 
		Private _Anexos_Efic_J As JoinCondition = Nothing 

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Looks up join conditions by column name in the JoinParameter's dictionary and adds one
		''' only when none is stored under that name, so repeated reads return the same object even
		''' from different JoinClause wrappers.
		''' </summary>
		<ComVisible(false)>
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_Efic() As JoinCondition
				Get
					' The key is the bare column name, the same form AddJoinCondition uses when
					' FromJoinClause is Nothing, so both routes find each other's condition for
					' that column.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.Empresa_Efic)
					End If
				
					' The condition uses Equal and passes the table name "EficaciaTr" as its last
					' argument, where AddJoinCondition passes Nothing.
					Dim join As JoinCondition = New JoinCondition(ColumnNames.Empresa_Efic, Parameters.Empresa_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property NumSolTre_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumSolTre_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.NumSolTre_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.NumSolTre_Efic, Parameters.NumSolTre_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property DataAvEfic_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAvEfic_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.DataAvEfic_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.DataAvEfic_Efic, Parameters.DataAvEfic_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property Caminho_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Caminho_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.Caminho_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.Caminho_Efic, Parameters.Caminho_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property Procede_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Procede_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.Procede_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.Procede_Efic, Parameters.Procede_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property Responsavel_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Responsavel_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.Responsavel_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.Responsavel_Efic, Parameters.Responsavel_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property Obs_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.Obs_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.Obs_Efic, Parameters.Obs_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property UsrCad_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.UsrCad_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.UsrCad_Efic, Parameters.UsrCad_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property DataCad_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.DataCad_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.DataCad_Efic, Parameters.DataCad_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property UsrPrev_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrPrev_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.UsrPrev_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.UsrPrev_Efic, Parameters.UsrPrev_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property DataPrev_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataPrev_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.DataPrev_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.DataPrev_Efic, Parameters.DataPrev_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Public ReadOnly Property Anexos_Efic() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Efic) Then 
						Return _clause.JoinConditions(ColumnNames.Anexos_Efic)
					End If
				
					Dim join As JoinCondition = New JoinCondition(ColumnNames.Anexos_Efic, Parameters.Anexos_Efic, "", WhereParameter.Operand.Equal, False, Nothing, "EficaciaTr")
					_clause.AddJoinCondition(join)
	
					return join
				End Get
			End Property
				
			Private _clause as JoinParameter
		End Class
    End Class

	
	''' <summary>
	''' A ListJoinsParameter whose indexer wraps the stored JoinParameter in a JoinClause, keyed by
	''' joined alias.
	''' </summary>
	<ComVisible(false)>
    Public class JoinsProxy
        Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Each lookup makes a new JoinClause, so its cached _J fields start out empty;
					' conditions still persist between lookups because TearOffJoinParameter finds
					' them in the shared dictionary. An unknown alias returns Nothing.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property
    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Creates the proxy once and registers it on the Query with SetJoins at that moment, so joins
    ''' added later through this same object are visible to the query.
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
    ''' Loads all rows with an unparameterised SELECT; nothing is passed as parameters, and the
    ''' return value is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
	End Function

    ''' <summary>
    ''' Loads the row for one composite key. The two values go into a ListDictionary keyed by ADO
    ''' parameter, and this dictionary supplies both the parameter declarations and the values.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_Efic As Int16, ByVal NumSolTre_Efic As Int32) As Boolean
        Dim parms as ListDictionary = new ListDictionary()
        Dim criteria as String = ""

		parms.Add(_EficaciaTr.Parameters.Empresa_Efic,Empresa_Efic)
		parms.Add(_EficaciaTr.Parameters.NumSolTre_Efic,NumSolTre_Efic)
	
		' The declaration text built from parms comes first in the command, and the SELECT follows
		' it.
		Dim sqlCommand as String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' At this point criteria is still empty, so the string ends in "WHERE "; the key condition
		' is filled in on the next line and appended when the command is passed to LoadFromSql.
		sqlCommand += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & criteria
		criteria = Me.GetWherePrimaryKey()
    		
		Return Me.LoadFromSql(sqlCommand & criteria, parms, CommandTypeEnum.adCmdText)
	End Function

#Region "COM TLB ColumnNames"
    ''' <summary>
    ''' Hands out one EficaciaTrColumnNames per entity, created on the first call and held in py.
    ''' </summary>
    Public Function ColumnNamesCOM() as EficaciaTrColumnNames
		If (py Is Nothing) Then
			py = New EficaciaTrColumnNames()
		End If
		
		Return py
	End Function
	
	''' <summary>
	''' COM-exposed mirror of the ColumnNames constants, offered through read-only properties for
	''' COM clients.
	''' </summary>
	<ComClass()>
	Public Class EficaciaTrColumnNames
		Public ReadOnly Property Empresa_Efic() As String
			Get
				return ColumnNames.Empresa_Efic
			End Get
		End Property

		Public ReadOnly Property NumSolTre_Efic() As String
			Get
				return ColumnNames.NumSolTre_Efic
			End Get
		End Property

		Public ReadOnly Property DataAvEfic_Efic() As String
			Get
				return ColumnNames.DataAvEfic_Efic
			End Get
		End Property

		Public ReadOnly Property Caminho_Efic() As String
			Get
				return ColumnNames.Caminho_Efic
			End Get
		End Property

		Public ReadOnly Property Procede_Efic() As String
			Get
				return ColumnNames.Procede_Efic
			End Get
		End Property

		Public ReadOnly Property Responsavel_Efic() As String
			Get
				return ColumnNames.Responsavel_Efic
			End Get
		End Property

		Public ReadOnly Property Obs_Efic() As String
			Get
				return ColumnNames.Obs_Efic
			End Get
		End Property

		Public ReadOnly Property UsrCad_Efic() As String
			Get
				return ColumnNames.UsrCad_Efic
			End Get
		End Property

		Public ReadOnly Property DataCad_Efic() As String
			Get
				return ColumnNames.DataCad_Efic
			End Get
		End Property

		Public ReadOnly Property UsrPrev_Efic() As String
			Get
				return ColumnNames.UsrPrev_Efic
			End Get
		End Property

		Public ReadOnly Property DataPrev_Efic() As String
			Get
				return ColumnNames.DataPrev_Efic
			End Get
		End Property

		Public ReadOnly Property Anexos_Efic() As String
			Get
				return ColumnNames.Anexos_Efic
			End Get
		End Property

	End Class	
		
#End Region	

	''' <summary>
	''' Every typed property resolves its column through GetField with its MyFields slot and its
	''' column name, then reads or writes it with the base class's type-specific getter or setter.
	''' Int16 here matches the SmallInt parameter.
	''' </summary>
	Public Overridable Property Empresa_Efic as Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Efic, ColumnNames.Empresa_Efic))
		End Get
		Set(ByVal Value as Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Efic, ColumnNames.Empresa_Efic), Value)
		End Set
	End Property
	
	Public Overridable Property NumSolTre_Efic as Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSolTre_Efic, ColumnNames.NumSolTre_Efic))
		End Get
		Set(ByVal Value as Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumSolTre_Efic, ColumnNames.NumSolTre_Efic), Value)
		End Set
	End Property
	
	Public Overridable Property DataAvEfic_Efic as DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAvEfic_Efic, ColumnNames.DataAvEfic_Efic))
		End Get
		Set(ByVal Value as DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAvEfic_Efic, ColumnNames.DataAvEfic_Efic), Value)
		End Set
	End Property
	
	Public Overridable Property Caminho_Efic as String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Caminho_Efic, ColumnNames.Caminho_Efic))
		End Get
		Set(ByVal Value as String)
			MyBase.SetString(MyBase.GetField(fields.Caminho_Efic, ColumnNames.Caminho_Efic), Value)
		End Set
	End Property
	
	''' <summary>
	''' Byte covers 0 to 255, the same range as the TinyInt parameter for this column; Anexos_Efic
	''' is handled the same way.
	''' </summary>
	Public Overridable Property Procede_Efic as Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Procede_Efic, ColumnNames.Procede_Efic))
		End Get
		Set(ByVal Value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.Procede_Efic, ColumnNames.Procede_Efic), Value)
		End Set
	End Property
	
	Public Overridable Property Responsavel_Efic as String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Responsavel_Efic, ColumnNames.Responsavel_Efic))
		End Get
		Set(ByVal Value as String)
			MyBase.SetString(MyBase.GetField(fields.Responsavel_Efic, ColumnNames.Responsavel_Efic), Value)
		End Set
	End Property
	
	Public Overridable Property Obs_Efic as String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obs_Efic, ColumnNames.Obs_Efic))
		End Get
		Set(ByVal Value as String)
			MyBase.SetString(MyBase.GetField(fields.Obs_Efic, ColumnNames.Obs_Efic), Value)
		End Set
	End Property
	
	Public Overridable Property UsrCad_Efic as String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Efic, ColumnNames.UsrCad_Efic))
		End Get
		Set(ByVal Value as String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_Efic, ColumnNames.UsrCad_Efic), Value)
		End Set
	End Property
	
	Public Overridable Property DataCad_Efic as DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Efic, ColumnNames.DataCad_Efic))
		End Get
		Set(ByVal Value as DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Efic, ColumnNames.DataCad_Efic), Value)
		End Set
	End Property
	
	Public Overridable Property UsrPrev_Efic as String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrPrev_Efic, ColumnNames.UsrPrev_Efic))
		End Get
		Set(ByVal Value as String)
			MyBase.SetString(MyBase.GetField(fields.UsrPrev_Efic, ColumnNames.UsrPrev_Efic), Value)
		End Set
	End Property
	
	Public Overridable Property DataPrev_Efic as DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrev_Efic, ColumnNames.DataPrev_Efic))
		End Get
		Set(ByVal Value as DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPrev_Efic, ColumnNames.DataPrev_Efic), Value)
		End Set
	End Property
	
	Public Overridable Property Anexos_Efic as Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Efic, ColumnNames.Anexos_Efic))
		End Get
		Set(ByVal Value as Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_Efic, ColumnNames.Anexos_Efic), Value)
		End Set
	End Property
	
    	
	''' <summary>
	''' The s_ properties expose each column as text. A null column reads as String.Empty, and
	''' assigning String.Empty sets the column to null; any other text is converted by the base
	''' class's SetXAsString and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Efic, ColumnNames.Empresa_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			' VB's = operator treats Nothing as equal to String.Empty, so assigning Nothing also
			' nulls the column instead of reaching SetShortAsString.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_Efic)
			Else
				Me.Empresa_Efic = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumSolTre_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.NumSolTre_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSolTre_Efic, ColumnNames.NumSolTre_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumSolTre_Efic)
			Else
				Me.NumSolTre_Efic = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataAvEfic_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAvEfic_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAvEfic_Efic, ColumnNames.DataAvEfic_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAvEfic_Efic)
			Else
				Me.DataAvEfic_Efic = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Caminho_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.Caminho_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Caminho_Efic, ColumnNames.Caminho_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Caminho_Efic)
			Else
				Me.Caminho_Efic = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Procede_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.Procede_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Procede_Efic, ColumnNames.Procede_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Procede_Efic)
			Else
				Me.Procede_Efic = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Responsavel_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.Responsavel_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Responsavel_Efic, ColumnNames.Responsavel_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Responsavel_Efic)
			Else
				Me.Responsavel_Efic = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Obs_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.Obs_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_Efic, ColumnNames.Obs_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obs_Efic)
			Else
				Me.Obs_Efic = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsrCad_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Efic, ColumnNames.UsrCad_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_Efic)
			Else
				Me.UsrCad_Efic = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataCad_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Efic, ColumnNames.DataCad_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_Efic)
			Else
				Me.DataCad_Efic = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsrPrev_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrPrev_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrPrev_Efic, ColumnNames.UsrPrev_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrPrev_Efic)
			Else
				Me.UsrPrev_Efic = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataPrev_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.DataPrev_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrev_Efic, ColumnNames.DataPrev_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataPrev_Efic)
			Else
				Me.DataPrev_Efic = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Anexos_Efic As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_Efic) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Efic, ColumnNames.Anexos_Efic))
			End If		
		End Get
		Set(ByVal Value as String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_Efic)
			Else
				Me.Anexos_Efic = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	

	''' <summary>
	''' Backing field for ColumnNamesCOM; it stays Nothing until that method is first called.
	''' </summary>
	Private py as EficaciaTrColumnNames

#Region "Parameters"
	''' <summary>
	''' Supplies one ADO parameter per column, named "@" plus the column name. GetInsertCommand
	''' strips the "@" to get the column name back, so the two names must stay in step.
	''' </summary>
	<ComVisible(false)>
	Public class Parameters
	
		''' <summary>
		''' The getter calls CriaADODBAParameter on every access instead of storing a result; size 0
		''' is passed for the fixed-width SQL types.
		''' </summary>
		Public Shared ReadOnly Property Empresa_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Efic",SqlDbType.SmallInt,0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumSolTre_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSolTre_Efic",SqlDbType.Int,0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAvEfic_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAvEfic_Efic",SqlDbType.DateTime,0)
			End Get
		End Property
		
		''' <summary>
		''' The three free-text columns use VarChar with size 255, and the two user columns further
		''' down use size 8.
		''' </summary>
		Public Shared ReadOnly Property Caminho_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Caminho_Efic",SqlDbType.VarChar, 255)
			End Get
		End Property
		
		Public Shared ReadOnly Property Procede_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Procede_Efic",SqlDbType.TinyInt,0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Responsavel_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Responsavel_Efic",SqlDbType.VarChar, 255)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obs_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_Efic",SqlDbType.VarChar, 255)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Efic",SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Efic",SqlDbType.DateTime,0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrPrev_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrPrev_Efic",SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataPrev_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPrev_Efic",SqlDbType.DateTime,0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_Efic As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Efic",SqlDbType.TinyInt,0)
			End Get
		End Property
		
		
	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Column names used as keys for GetField, IsColumnNull, SetColumnNull and the join dictionary.
	''' Each must equal the matching parameter name without its "@".
	''' </summary>
	<ComVisible(false)>
	Public class ColumnNames
	
		Public Const Empresa_Efic As String = "Empresa_Efic"
		Public Const NumSolTre_Efic As String = "NumSolTre_Efic"
		Public Const DataAvEfic_Efic As String = "DataAvEfic_Efic"
		Public Const Caminho_Efic As String = "Caminho_Efic"
		Public Const Procede_Efic As String = "Procede_Efic"
		Public Const Responsavel_Efic As String = "Responsavel_Efic"
		Public Const Obs_Efic As String = "Obs_Efic"
		Public Const UsrCad_Efic As String = "UsrCad_Efic"
		Public Const DataCad_Efic As String = "DataCad_Efic"
		Public Const UsrPrev_Efic As String = "UsrPrev_Efic"
		Public Const DataPrev_Efic As String = "DataPrev_Efic"
		Public Const Anexos_Efic As String = "Anexos_Efic"
		
	End Class
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Writes a DTO into the loaded rows. It validates first, then either adds a row or reuses the
    ''' row whose key matches the DTO, and copies the values onto the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEficaciaTrInfo as EficaciaTrInfo)

		Try
		
			ValidaDados(objEficaciaTrInfo)
			
			' When rows are loaded, FindByPrimaryKey looks for the DTO's key. A match leaves the
			' cursor on that row so its values are overwritten, and no match (EOF) adds a new row.
			' With nothing loaded, a row is always added.
			If Me.RowCount <> 0 Then
			
				MyBase.FindByPrimaryKey(objEficaciaTrInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			
			Else
				MyBase.AddNew()
			End If			
			
			' The key columns are copied without a null check, so whatever key values the DTO
			' holds land on the row.
			Me.Empresa_Efic = objEficaciaTrInfo.Empresa_Efic
			Me.NumSolTre_Efic = objEficaciaTrInfo.NumSolTre_Efic
			
			' Each non-key column repeats this pattern: a null in the DTO nulls the row's column,
			' and otherwise the value is copied through the typed property.
			If objEficaciaTrInfo.IsColumnNull(objEficaciaTrInfo.ColumnNames().DataAvEfic_Efic) Then
				Me.SetColumnNull(objEficaciaTrInfo.ColumnNames().DataAvEfic_Efic)
			Else
				Me.DataAvEfic_Efic = objEficaciaTrInfo.DataAvEfic_Efic
			End If
			
			If objEficaciaTrInfo.IsColumnNull(objEficaciaTrInfo.ColumnNames().Caminho_Efic) Then
				Me.SetColumnNull(objEficaciaTrInfo.ColumnNames().Caminho_Efic)
			Else
				Me.Caminho_Efic = objEficaciaTrInfo.Caminho_Efic
			End If
			
			If objEficaciaTrInfo.IsColumnNull(objEficaciaTrInfo.ColumnNames().Procede_Efic) Then
				Me.SetColumnNull(objEficaciaTrInfo.ColumnNames().Procede_Efic)
			Else
				Me.Procede_Efic = objEficaciaTrInfo.Procede_Efic
			End If
			
			If objEficaciaTrInfo.IsColumnNull(objEficaciaTrInfo.ColumnNames().Responsavel_Efic) Then
				Me.SetColumnNull(objEficaciaTrInfo.ColumnNames().Responsavel_Efic)
			Else
				Me.Responsavel_Efic = objEficaciaTrInfo.Responsavel_Efic
			End If
			
			If objEficaciaTrInfo.IsColumnNull(objEficaciaTrInfo.ColumnNames().Obs_Efic) Then
				Me.SetColumnNull(objEficaciaTrInfo.ColumnNames().Obs_Efic)
			Else
				Me.Obs_Efic = objEficaciaTrInfo.Obs_Efic
			End If
			
			If objEficaciaTrInfo.IsColumnNull(objEficaciaTrInfo.ColumnNames().UsrCad_Efic) Then
				Me.SetColumnNull(objEficaciaTrInfo.ColumnNames().UsrCad_Efic)
			Else
				Me.UsrCad_Efic = objEficaciaTrInfo.UsrCad_Efic
			End If
			
			If objEficaciaTrInfo.IsColumnNull(objEficaciaTrInfo.ColumnNames().DataCad_Efic) Then
				Me.SetColumnNull(objEficaciaTrInfo.ColumnNames().DataCad_Efic)
			Else
				Me.DataCad_Efic = objEficaciaTrInfo.DataCad_Efic
			End If
			
			If objEficaciaTrInfo.IsColumnNull(objEficaciaTrInfo.ColumnNames().UsrPrev_Efic) Then
				Me.SetColumnNull(objEficaciaTrInfo.ColumnNames().UsrPrev_Efic)
			Else
				Me.UsrPrev_Efic = objEficaciaTrInfo.UsrPrev_Efic
			End If
			
			If objEficaciaTrInfo.IsColumnNull(objEficaciaTrInfo.ColumnNames().DataPrev_Efic) Then
				Me.SetColumnNull(objEficaciaTrInfo.ColumnNames().DataPrev_Efic)
			Else
				Me.DataPrev_Efic = objEficaciaTrInfo.DataPrev_Efic
			End If
			
			If objEficaciaTrInfo.IsColumnNull(objEficaciaTrInfo.ColumnNames().Anexos_Efic) Then
				Me.SetColumnNull(objEficaciaTrInfo.ColumnNames().Anexos_Efic)
			Else
				Me.Anexos_Efic = objEficaciaTrInfo.Anexos_Efic
			End If
			
		Catch ex As Exception
		
			' A bare Throw rethrows with the original stack trace intact; this Try adds no
			' handling of its own.
			Throw 
		End Try
					
	End Sub

    ''' <summary>
    ''' ValidaDados runs before the base Insert, so an exception from validation stops the DTO
    ''' before it reaches the base class.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objEficaciaTrInfo as EficaciaTrInfo)
		Try
		
			ValidaDados(objEficaciaTrInfo)
			MyBase.Insert(objEficaciaTrInfo)
		
		Catch ex As Exception
		
			Throw 
		End Try
	End Sub
	
    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter with the same DTO.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objEficaciaTrInfo as EficaciaTrInfo)
		Try
		
			ValidaDados(objEficaciaTrInfo)
			MyBase.Alter(objEficaciaTrInfo)
		
		Catch ex As Exception
		
			Throw 
		End Try
	End Sub
	
    ''' <summary>
    ''' Deletes by key values alone by wrapping them in a DTO and handing it to the EficaciaTrInfo
    ''' overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_Efic As Int16, ByVal NumSolTre_Efic As Int32)

		Try
			
			ValidaDELETE(Empresa_Efic, NumSolTre_Efic)
			
			' Only the two key columns are set on this DTO; the overload it goes to reads just
			' these two values itself.
			Dim objEficaciaTrInfo As New EficaciaTrInfo() 

			objEficaciaTrInfo.Empresa_Efic = Empresa_Efic
			objEficaciaTrInfo.NumSolTre_Efic = NumSolTre_Efic 

			Delete(objEficaciaTrInfo)
			
		Catch ex As Exception
		
			Throw 

		End Try
    End Sub	
	
	''' <summary>
	''' Deletes through the base class and then removes the same key from the loaded recordset, so
	''' the rows in memory stop showing a deleted record.
	''' </summary>
	Public Overloads Sub Delete(ByVal objEficaciaTrInfo as EficaciaTrInfo)
	
		Dim Cls As New EficaciaTr()
		Try
			Call ValidaDELETE(objEficaciaTrInfo.Empresa_Efic, objEficaciaTrInfo.NumSolTre_Efic)				
			
			' The base delete gets the caller's DTO; the recordset cleanup below runs only after
			' it returns without throwing.
			MyBase.Delete(objEficaciaTrInfo)
			' With no rows loaded there is nothing in memory to remove, so the search and the
			' position handling are skipped.
			If Me.RowCount <> 0 Then
			    ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
			    ' RestaurarPosicaoFiltro puts them back afterwards.
			    Call Me.ArmazenarPosicaoEFiltro()
				Dim objEficaciaTrEnt As EficaciaTrInfo = New EficaciaTrInfo()

				objEficaciaTrEnt.Empresa_Efic = objEficaciaTrInfo.Empresa_Efic 
				objEficaciaTrEnt.NumSolTre_Efic = objEficaciaTrInfo.NumSolTre_Efic 
				' A new DTO holding only the key is searched for; EOF after the search means the
				' row is not in the loaded set and nothing is removed.
				MyBase.FindByPrimaryKey(objEficaciaTrEnt)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' adAffectCurrent limits both the delete and AcceptChanges to the row the
					' cursor is on, which is the row just found.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If        			
			    ' Runs whether or not a row was found, so the caller's cursor and filter come back
			    ' in both cases.
			    Call Me.RestaurarPosicaoFiltro()
			End If			
			
		Catch ex As Exception
		
			Throw 
		End Try	
    End Sub	

	''' <summary>
	''' Copies the current row into a new EficaciaTrInfo. When there is no current row, the DTO
	''' comes back with all its values untouched.
	''' </summary>
	Public Function GetInfoData() As EficaciaTrInfo
		Dim objEficaciaTrInfo As New EficaciaTrInfo

		' The block is skipped when EOF or BOF is true, which is the case when there is no current row.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
				' Key columns are copied without checking for null, while the ten other columns go
				' through IsColumnNull first.
				objEficaciaTrInfo.Empresa_Efic = Me.Empresa_Efic 
				
				objEficaciaTrInfo.NumSolTre_Efic = Me.NumSolTre_Efic 
				
				' A null column is skipped, so the DTO field keeps the value the new
				' EficaciaTrInfo started with.
				If Not Me.IsColumnNull(ColumnNames.DataAvEfic_Efic) Then
					objEficaciaTrInfo.DataAvEfic_Efic = Me.DataAvEfic_Efic 
				End If	
					
				
				If Not Me.IsColumnNull(ColumnNames.Caminho_Efic) Then
					objEficaciaTrInfo.Caminho_Efic = Me.Caminho_Efic 
				End If	
					
				
				If Not Me.IsColumnNull(ColumnNames.Procede_Efic) Then
					objEficaciaTrInfo.Procede_Efic = Me.Procede_Efic 
				End If	
					
				
				If Not Me.IsColumnNull(ColumnNames.Responsavel_Efic) Then
					objEficaciaTrInfo.Responsavel_Efic = Me.Responsavel_Efic 
				End If	
					
				
				If Not Me.IsColumnNull(ColumnNames.Obs_Efic) Then
					objEficaciaTrInfo.Obs_Efic = Me.Obs_Efic 
				End If	
					
				
				If Not Me.IsColumnNull(ColumnNames.UsrCad_Efic) Then
					objEficaciaTrInfo.UsrCad_Efic = Me.UsrCad_Efic 
				End If	
					
				
				If Not Me.IsColumnNull(ColumnNames.DataCad_Efic) Then
					objEficaciaTrInfo.DataCad_Efic = Me.DataCad_Efic 
				End If	
					
				
				If Not Me.IsColumnNull(ColumnNames.UsrPrev_Efic) Then
					objEficaciaTrInfo.UsrPrev_Efic = Me.UsrPrev_Efic 
				End If	
					
				
				If Not Me.IsColumnNull(ColumnNames.DataPrev_Efic) Then
					objEficaciaTrInfo.DataPrev_Efic = Me.DataPrev_Efic 
				End If	
					
				
				If Not Me.IsColumnNull(ColumnNames.Anexos_Efic) Then
					objEficaciaTrInfo.Anexos_Efic = Me.Anexos_Efic 
				End If	
					
				
		End If

        Return objEficaciaTrInfo
        
    End Function	
	

#End Region		

    ''' <summary>
    ''' Validation entry point shared by AddNew, Insert and Alter; it runs ValidaDadosNotNull and
    ''' lets any exception from it propagate unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEficaciaTrInfo as EficaciaTrInfo)
        Try
            ValidaDadosNotNull(objEficaciaTrInfo)
        Catch ex as Exception
            Throw
        End Try
    End Sub
    
    Private Sub ValidaDELETE(ByVal Empresa_Efic As Int16, ByVal NumSolTre_Efic As Int32)
    End Sub
            
    Private Sub ValidaDadosNotNull(ByVal objEficaciaTrInfo as EficaciaTrInfo)
        Dim strBuilder As string = ""
        
        Try
        If strBuilder <> "" Then
            Throw New ExceptionValoresInvalidos("", strBuilder)
        End If            
        Catch ex as Exception
            Throw
        End Try
    End Sub
    
End Class
