' Maps the Aplicacao table onto an entity built on the UAUADODB command, parameter and field
' types. Typed and string properties read and write the current row's columns. Nested clause
' objects let callers add where, aggregate and join conditions to the entity's Query before
' loading. Parameters and ColumnNames supply one parameter factory and one name per column, and
' the insert, update and delete commands, LoadByPrimaryKey and the join tear-offs all build on
' them. AddNew, Insert and Alter run ValidaDados on an AplicacaoInfo before touching any row,
' Delete removes the row through the base class and then from the loaded rows, and GetInfoData
' copies the current row back out into a fresh AplicacaoInfo.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices


''' <summary>
''' Abstract base for the Aplicacao entity. All row access goes through SqlClientEntity members such
''' as GetField, IsColumnNull and LoadFromSql. The nested clause objects below reach the same entity
''' through the BusinessEntity reference that Where and Aggregate hand to them.
''' </summary>
Public MustInherit Class _Aplicacao
	Inherits SqlClientEntity

	Public Sub New()
		' Every SQL text built here uses QuerySource as the table name: the INSERT and DELETE
		' commands, LoadAll, LoadByPrimaryKey, and each where parameter registered through
		' AddWhereParemeter. Changing it retargets all of them together.
		Me.QuerySource = "Aplicacao"
	End Sub

	''' <summary>
	''' Forwards to the base with no extra step. The AplicacaoInfo overload further down also
	''' reaches MyBase.AddNew, but only when no loaded row already has the same key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

		#Region "Where Clause"
	''' <summary>
	''' Builds filter conditions on the owning entity's Query. Each column appears twice: the
	''' TearOff property registers a new WhereParameter on every read, and the same-named property
	''' here caches the first one, so setting its value over several statements touches a single
	''' condition. WhereClauseReset is the way back to an empty filter.
	''' </summary>
	<ComVisible(False)>
    Public class WhereClause

        ''' <summary>
        ''' Keeps the entity reference so the tear-off can reach its Query and QuerySource through
        ''' _clause._entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use and then reused; it holds only a back reference to this clause, so
		''' sharing it carries no per-column state.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "TearOff's"
		''' <summary>
		''' Uncached access to where parameters. Each getter builds a WhereParameter with the column
		''' name, a new parameter from Parameters and the Equal operand, and adds it to the query
		''' under QuerySource before returning it. Reading the same property twice therefore adds
		''' two conditions on that column, which lets a caller attach more than one condition to a
		''' single column.
		''' </summary>
		<ComVisible(False)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
	
			''' <summary>
			''' Empresa_apl is one of the four key columns; the parameter, and with it the SmallInt
			''' type, comes from Parameters.Empresa_apl.
			''' </summary>
			Public ReadOnly Property Empresa_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_apl, Parameters.Empresa_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_apl, Parameters.Banco_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Conta_apl is the only text column in the key; its parameter is a VarChar of size 20.
			''' </summary>
			Public ReadOnly Property Conta_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_apl, Parameters.Conta_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumAplic_apl uses an Int parameter, the widest numeric type among the key columns.
			''' </summary>
			Public ReadOnly Property NumAplic_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAplic_apl, Parameters.NumAplic_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_apl, Parameters.Obs_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataCad_apl, DataVenc_apl and DataVencFatal_apl all use DateTime parameters with
			''' size 0.
			''' </summary>
			Public ReadOnly Property DataCad_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_apl, Parameters.DataCad_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_apl, Parameters.UsrCad_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVenc_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVenc_apl, Parameters.DataVenc_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVencFatal_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVencFatal_apl, Parameters.DataVencFatal_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCategAplic_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCategAplic_apl, Parameters.CodCategAplic_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTipoApl_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipoApl_apl, Parameters.CodTipoApl_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_apl, Parameters.Obra_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Status_apl uses a TinyInt parameter, matching the Byte type of the Status_apl row
			''' property.
			''' </summary>
			Public ReadOnly Property Status_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_apl, Parameters.Status_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Agencia_apl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Agencia_apl, Parameters.Agencia_apl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


            ''' <summary>
            ''' Back reference through which the getters reach the entity; set once in the
            ''' constructor.
            ''' </summary>
            Private _clause as WhereClause
        End Class
		#End Region	
	
		''' <summary>
		''' Cached form of TearOff.Empresa_apl. The first read registers one condition and later
		''' reads return that same object, so the filter holds a single Empresa_apl condition until
		''' WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Empresa_apl() As WhereParameter 
			Get
				If _Empresa_apl_W Is Nothing Then
					_Empresa_apl_W = TearOff.Empresa_apl
				End If
				Return _Empresa_apl_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern as Empresa_apl; each cached property below differs only in its
		''' column.
		''' </summary>
		Public ReadOnly Property Banco_apl() As WhereParameter 
			Get
				If _Banco_apl_W Is Nothing Then
					_Banco_apl_W = TearOff.Banco_apl
				End If
				Return _Banco_apl_W
			End Get
		End Property

		Public ReadOnly Property Conta_apl() As WhereParameter 
			Get
				If _Conta_apl_W Is Nothing Then
					_Conta_apl_W = TearOff.Conta_apl
				End If
				Return _Conta_apl_W
			End Get
		End Property

		Public ReadOnly Property NumAplic_apl() As WhereParameter 
			Get
				If _NumAplic_apl_W Is Nothing Then
					_NumAplic_apl_W = TearOff.NumAplic_apl
				End If
				Return _NumAplic_apl_W
			End Get
		End Property

		Public ReadOnly Property Obs_apl() As WhereParameter 
			Get
				If _Obs_apl_W Is Nothing Then
					_Obs_apl_W = TearOff.Obs_apl
				End If
				Return _Obs_apl_W
			End Get
		End Property

		Public ReadOnly Property DataCad_apl() As WhereParameter 
			Get
				If _DataCad_apl_W Is Nothing Then
					_DataCad_apl_W = TearOff.DataCad_apl
				End If
				Return _DataCad_apl_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_apl() As WhereParameter 
			Get
				If _UsrCad_apl_W Is Nothing Then
					_UsrCad_apl_W = TearOff.UsrCad_apl
				End If
				Return _UsrCad_apl_W
			End Get
		End Property

		''' <summary>
		''' A second condition on DataVenc_apl needs TearOff.DataVenc_apl, which bypasses
		''' _DataVenc_apl_W and registers a new parameter.
		''' </summary>
		Public ReadOnly Property DataVenc_apl() As WhereParameter 
			Get
				If _DataVenc_apl_W Is Nothing Then
					_DataVenc_apl_W = TearOff.DataVenc_apl
				End If
				Return _DataVenc_apl_W
			End Get
		End Property

		Public ReadOnly Property DataVencFatal_apl() As WhereParameter 
			Get
				If _DataVencFatal_apl_W Is Nothing Then
					_DataVencFatal_apl_W = TearOff.DataVencFatal_apl
				End If
				Return _DataVencFatal_apl_W
			End Get
		End Property

		Public ReadOnly Property CodCategAplic_apl() As WhereParameter 
			Get
				If _CodCategAplic_apl_W Is Nothing Then
					_CodCategAplic_apl_W = TearOff.CodCategAplic_apl
				End If
				Return _CodCategAplic_apl_W
			End Get
		End Property

		Public ReadOnly Property CodTipoApl_apl() As WhereParameter 
			Get
				If _CodTipoApl_apl_W Is Nothing Then
					_CodTipoApl_apl_W = TearOff.CodTipoApl_apl
				End If
				Return _CodTipoApl_apl_W
			End Get
		End Property

		Public ReadOnly Property Obra_apl() As WhereParameter 
			Get
				If _Obra_apl_W Is Nothing Then
					_Obra_apl_W = TearOff.Obra_apl
				End If
				Return _Obra_apl_W
			End Get
		End Property

		Public ReadOnly Property Status_apl() As WhereParameter 
			Get
				If _Status_apl_W Is Nothing Then
					_Status_apl_W = TearOff.Status_apl
				End If
				Return _Status_apl_W
			End Get
		End Property

		Public ReadOnly Property Agencia_apl() As WhereParameter 
			Get
				If _Agencia_apl_W Is Nothing Then
					_Agencia_apl_W = TearOff.Agencia_apl
				End If
				Return _Agencia_apl_W
			End Get
		End Property

			
		''' <summary>
		''' Empties the filter in two steps. Dropping the cached parameters alone would leave their
		''' conditions in the query. Flushing the query alone would leave these properties returning
		''' cached objects without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

		
			_Empresa_apl_W = Nothing
			_Banco_apl_W = Nothing
			_Conta_apl_W = Nothing
			_NumAplic_apl_W = Nothing
			_Obs_apl_W = Nothing
			_DataCad_apl_W = Nothing
			_UsrCad_apl_W = Nothing
			_DataVenc_apl_W = Nothing
			_DataVencFatal_apl_W = Nothing
			_CodCategAplic_apl_W = Nothing
			_CodTipoApl_apl_W = Nothing
			_Obra_apl_W = Nothing
			_Status_apl_W = Nothing
			_Agencia_apl_W = Nothing
				' Conditions added straight through TearOff have no cache slot here, so this flush
				' is the only reset step that reaches them.
				_entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' One cache slot per column; Nothing means the column has no cached condition yet.
		''' </summary>
		Private _Empresa_apl_W As WhereParameter = Nothing
		Private _Banco_apl_W As WhereParameter = Nothing
		Private _Conta_apl_W As WhereParameter = Nothing
		Private _NumAplic_apl_W As WhereParameter = Nothing
		Private _Obs_apl_W As WhereParameter = Nothing
		Private _DataCad_apl_W As WhereParameter = Nothing
		Private _UsrCad_apl_W As WhereParameter = Nothing
		Private _DataVenc_apl_W As WhereParameter = Nothing
		Private _DataVencFatal_apl_W As WhereParameter = Nothing
		Private _CodCategAplic_apl_W As WhereParameter = Nothing
		Private _CodTipoApl_apl_W As WhereParameter = Nothing
		Private _Obra_apl_W As WhereParameter = Nothing
		Private _Status_apl_W As WhereParameter = Nothing
		Private _Agencia_apl_W As WhereParameter = Nothing

			''' <summary>
			''' The entity whose Query receives every parameter; the tear-off reads it too.
			''' </summary>
			Private _entity as BusinessEntity
			Private _tearOff As TearOffWhereParameter
    End Class
''' <summary>
''' Created once per entity and reused, so the cached parameters on it survive between calls until
''' WhereClauseReset.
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
	''' Mirror of WhereClause for aggregate parameters. The tear-off adds a new AggregateParameter
	''' to the query on each read, the column properties cache the first one, and
	''' AggregateClauseReset clears both the cache and the query's aggregate list. Unlike where
	''' parameters, these are added without the QuerySource argument.
	''' </summary>
	<ComVisible(False)>
    Public class AggregateClause
		
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        
		''' <summary>
		''' Lazy, with a single instance per clause, as with the where tear-off.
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
		''' Each getter builds an AggregateParameter from the column name and a new Parameters
		''' entry, with no operand, and passes it to AddAggregateParameter; repeated reads add
		''' repeated entries.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		''' <summary>
		''' Empresa_apl aggregate entry; the SmallInt type again comes from Parameters.
		''' </summary>
		Public ReadOnly Property Empresa_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_apl, Parameters.Empresa_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_apl, Parameters.Banco_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_apl, Parameters.Conta_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumAplic_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAplic_apl, Parameters.NumAplic_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_apl, Parameters.Obs_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_apl, Parameters.DataCad_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_apl, Parameters.UsrCad_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataVenc_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVenc_apl, Parameters.DataVenc_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataVencFatal_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVencFatal_apl, Parameters.DataVencFatal_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCategAplic_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCategAplic_apl, Parameters.CodCategAplic_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTipoApl_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTipoApl_apl, Parameters.CodTipoApl_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_apl, Parameters.Obra_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_apl, Parameters.Status_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Agencia_apl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Agencia_apl, Parameters.Agencia_apl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Back reference used to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached aggregate entry for Empresa_apl; only the first read calls the tear-off and so
		''' adds to the query.
		''' </summary>
		Public ReadOnly Property Empresa_apl() As AggregateParameter 
			Get
				If _Empresa_apl_W Is Nothing Then
					_Empresa_apl_W = TearOff.Empresa_apl
				End If
				Return _Empresa_apl_W
			End Get
		End Property

		Public ReadOnly Property Banco_apl() As AggregateParameter 
			Get
				If _Banco_apl_W Is Nothing Then
					_Banco_apl_W = TearOff.Banco_apl
				End If
				Return _Banco_apl_W
			End Get
		End Property

		Public ReadOnly Property Conta_apl() As AggregateParameter 
			Get
				If _Conta_apl_W Is Nothing Then
					_Conta_apl_W = TearOff.Conta_apl
				End If
				Return _Conta_apl_W
			End Get
		End Property

		Public ReadOnly Property NumAplic_apl() As AggregateParameter 
			Get
				If _NumAplic_apl_W Is Nothing Then
					_NumAplic_apl_W = TearOff.NumAplic_apl
				End If
				Return _NumAplic_apl_W
			End Get
		End Property

		Public ReadOnly Property Obs_apl() As AggregateParameter 
			Get
				If _Obs_apl_W Is Nothing Then
					_Obs_apl_W = TearOff.Obs_apl
				End If
				Return _Obs_apl_W
			End Get
		End Property

		Public ReadOnly Property DataCad_apl() As AggregateParameter 
			Get
				If _DataCad_apl_W Is Nothing Then
					_DataCad_apl_W = TearOff.DataCad_apl
				End If
				Return _DataCad_apl_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_apl() As AggregateParameter 
			Get
				If _UsrCad_apl_W Is Nothing Then
					_UsrCad_apl_W = TearOff.UsrCad_apl
				End If
				Return _UsrCad_apl_W
			End Get
		End Property

		Public ReadOnly Property DataVenc_apl() As AggregateParameter 
			Get
				If _DataVenc_apl_W Is Nothing Then
					_DataVenc_apl_W = TearOff.DataVenc_apl
				End If
				Return _DataVenc_apl_W
			End Get
		End Property

		Public ReadOnly Property DataVencFatal_apl() As AggregateParameter 
			Get
				If _DataVencFatal_apl_W Is Nothing Then
					_DataVencFatal_apl_W = TearOff.DataVencFatal_apl
				End If
				Return _DataVencFatal_apl_W
			End Get
		End Property

		Public ReadOnly Property CodCategAplic_apl() As AggregateParameter 
			Get
				If _CodCategAplic_apl_W Is Nothing Then
					_CodCategAplic_apl_W = TearOff.CodCategAplic_apl
				End If
				Return _CodCategAplic_apl_W
			End Get
		End Property

		Public ReadOnly Property CodTipoApl_apl() As AggregateParameter 
			Get
				If _CodTipoApl_apl_W Is Nothing Then
					_CodTipoApl_apl_W = TearOff.CodTipoApl_apl
				End If
				Return _CodTipoApl_apl_W
			End Get
		End Property

		Public ReadOnly Property Obra_apl() As AggregateParameter 
			Get
				If _Obra_apl_W Is Nothing Then
					_Obra_apl_W = TearOff.Obra_apl
				End If
				Return _Obra_apl_W
			End Get
		End Property

		Public ReadOnly Property Status_apl() As AggregateParameter 
			Get
				If _Status_apl_W Is Nothing Then
					_Status_apl_W = TearOff.Status_apl
				End If
				Return _Status_apl_W
			End Get
		End Property

		Public ReadOnly Property Agencia_apl() As AggregateParameter 
			Get
				If _Agencia_apl_W Is Nothing Then
					_Agencia_apl_W = TearOff.Agencia_apl
				End If
				Return _Agencia_apl_W
			End Get
		End Property


		''' <summary>
		''' Clears all fourteen cached entries, then flushes the query's aggregate parameters, so a
		''' later read of any column property adds a fresh entry.
		''' </summary>
		Public Sub AggregateClauseReset()

		
		_Empresa_apl_W = Nothing
		_Banco_apl_W = Nothing
		_Conta_apl_W = Nothing
		_NumAplic_apl_W = Nothing
		_Obs_apl_W = Nothing
		_DataCad_apl_W = Nothing
		_UsrCad_apl_W = Nothing
		_DataVenc_apl_W = Nothing
		_DataVencFatal_apl_W = Nothing
		_CodCategAplic_apl_W = Nothing
		_CodTipoApl_apl_W = Nothing
		_Obra_apl_W = Nothing
		_Status_apl_W = Nothing
		_Agencia_apl_W = Nothing
			' Entries added straight through TearOff have no cache slot, so only this flush drops
			' them.
			_entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_apl_W As AggregateParameter = Nothing
		Private _Banco_apl_W As AggregateParameter = Nothing
		Private _Conta_apl_W As AggregateParameter = Nothing
		Private _NumAplic_apl_W As AggregateParameter = Nothing
		Private _Obs_apl_W As AggregateParameter = Nothing
		Private _DataCad_apl_W As AggregateParameter = Nothing
		Private _UsrCad_apl_W As AggregateParameter = Nothing
		Private _DataVenc_apl_W As AggregateParameter = Nothing
		Private _DataVencFatal_apl_W As AggregateParameter = Nothing
		Private _CodCategAplic_apl_W As AggregateParameter = Nothing
		Private _CodTipoApl_apl_W As AggregateParameter = Nothing
		Private _Obra_apl_W As AggregateParameter = Nothing
		Private _Status_apl_W As AggregateParameter = Nothing
		Private _Agencia_apl_W As AggregateParameter = Nothing

			Private _entity as BusinessEntity
			Private _tearOff As TearOffAggregateParameter
    End Class
''' <summary>
''' Lazily created and then kept for the entity's lifetime, so cached aggregate entries persist
''' until AggregateClauseReset.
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
	
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = new Command()
		dim strInsert as new StringBuilder
		dim strParams as new StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		dim p as Parameter
    	' Stripping the at sign turns a parameter name back into its column name; the brackets
    	' quote each column name in the SQL.
    	for each p in cmd.Parameters
    		strInsert.Append("[")
    		strInsert.Append(p.Name.Replace("@",""))
    		strInsert.Append("],")
    		strParams.Append("?,")
    	next 
		' ToString(0, Length - 1) drops the trailing comma from each list. This needs at least one
		' parameter: with none, Length - 1 would be negative and ToString would throw, which
		' CreateParameters rules out by appending fourteen.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strParams.ToString(0, strParams.Length - 1))
		
		Return cmd 
	End Function
	
	''' <summary>
	''' Uses the same fourteen parameters as the insert, in the same order. The SQL text comes from
	''' GetSQLUpdate in the base class, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
			
		Return cmd
	End Function	
	
	''' <summary>
	''' Appends only the four key parameters, in the order Empresa_apl, Banco_apl, Conta_apl,
	''' NumAplic_apl. It then builds the text as a parameter declaration prefix followed by the
	''' DELETE.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strBuilder As New StringBuilder
		Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_apl)
        cmd.Parameters.Append(Parameters.Banco_apl)
        cmd.Parameters.Append(Parameters.Conta_apl)
        cmd.Parameters.Append(Parameters.NumAplic_apl)
        ' CriaDeclaracaoParametros reads the parameters already in cmd, so they must be appended
        ' before this call; the DELETE is then appended after the declaration text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' GetWherePrimaryKey supplies the filter text; this class contributes only the table name.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
	
		Return cmd
	End Function	
	
	''' <summary>
	''' Shared by the insert and update commands. Key columns come first, then the rest in column
	''' order. Because the insert placeholders are positional and both of its lists come from this
	''' collection, reordering these lines reorders the INSERT columns and keeps the two aligned.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
		cmd.Parameters.Append(Parameters.Empresa_apl)
        cmd.Parameters.Append(Parameters.Banco_apl)
        cmd.Parameters.Append(Parameters.Conta_apl)
        cmd.Parameters.Append(Parameters.NumAplic_apl)
		cmd.Parameters.Append(Parameters.Obs_apl)
		cmd.Parameters.Append(Parameters.DataCad_apl)
		cmd.Parameters.Append(Parameters.UsrCad_apl)
		cmd.Parameters.Append(Parameters.DataVenc_apl)
		cmd.Parameters.Append(Parameters.DataVencFatal_apl)
		cmd.Parameters.Append(Parameters.CodCategAplic_apl)
		cmd.Parameters.Append(Parameters.CodTipoApl_apl)
		cmd.Parameters.Append(Parameters.Obra_apl)
		cmd.Parameters.Append(Parameters.Status_apl)
		cmd.Parameters.Append(Parameters.Agencia_apl)
	End Sub
	
	''' <summary>
	''' Names the four key columns for the base class. This list is in alphabetical order, while the
	''' command and dictionary code here appends the key parameters starting with Empresa_apl;
	''' LoadByPrimaryKey and Delete take their arguments in this alphabetical order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()
        return New String() {
            "Banco_apl", 
            "Conta_apl", 
            "Empresa_apl", 
            "NumAplic_apl"}
    End Function
    
#Region "Where Clause"

	#Region "Parameters"
	''' <summary>
	''' Parameter factory: each property calls CriaADODBAParameter afresh with the column name
	''' prefixed by @, a SqlDbType and a size. Text types carry their size, for example 20 for
	''' Conta_apl and 8 for UsrCad_apl; numeric and date types pass 0.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters

		''' <summary>
		''' GetInsertCommand and JoinClause.AddJoinCondition strip this @ prefix to recover the
		''' column name.
		''' </summary>
		Public Shared ReadOnly Property Empresa_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Empresa_apl, SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property Banco_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Banco_apl, SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property Conta_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Conta_apl, SqlDbType.VarChar, 20 )
			End Get
		End Property

		Public Shared ReadOnly Property NumAplic_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.NumAplic_apl, SqlDbType.Int, 0 )
			End Get
		End Property

		''' <summary>
		''' Obs_apl is one of two columns, with Obra_apl, that AddNew and GetInfoData treat as
		''' nullable; here it is a VarChar of 50.
		''' </summary>
		Public Shared ReadOnly Property Obs_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Obs_apl, SqlDbType.VarChar, 50 )
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataCad_apl, SqlDbType.DateTime, 0 )
			End Get
		End Property

		''' <summary>
		''' UsrCad_apl is required: ValidaDadosNotNull rejects an info object whose UsrCad_apl is
		''' Nothing.
		''' </summary>
		Public Shared ReadOnly Property UsrCad_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.UsrCad_apl, SqlDbType.VarChar, 8 )
			End Get
		End Property

		Public Shared ReadOnly Property DataVenc_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataVenc_apl, SqlDbType.DateTime, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property DataVencFatal_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataVencFatal_apl, SqlDbType.DateTime, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property CodCategAplic_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.CodCategAplic_apl, SqlDbType.SmallInt, 0 )
			End Get
		End Property

		''' <summary>
		''' CodTipoApl_apl and Obra_apl share the VarChar size of 5.
		''' </summary>
		Public Shared ReadOnly Property CodTipoApl_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.CodTipoApl_apl, SqlDbType.VarChar, 5 )
			End Get
		End Property

		Public Shared ReadOnly Property Obra_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Obra_apl, SqlDbType.VarChar, 5 )
			End Get
		End Property

		''' <summary>
		''' TinyInt here pairs with the Byte row property and with the GetByte and SetByte
		''' accessors.
		''' </summary>
		Public Shared ReadOnly Property Status_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Status_apl, SqlDbType.TinyInt, 0 )
			End Get
		End Property

		''' <summary>
		''' Agencia_apl is another column that ValidaDadosNotNull requires to be non-Nothing.
		''' </summary>
		Public Shared ReadOnly Property Agencia_apl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Agencia_apl, SqlDbType.VarChar, 10 )
			End Get
		End Property


	End Class
	#End Region	

	''' <summary>
	''' Reads every row of the table with no parameters, so parms stays Nothing. The table name is
	''' not bracketed here, unlike the other statements in this class.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parms As ListDictionary = Nothing   
			   		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Arguments arrive in the alphabetical order of GetPrimaryKeyFields, but the dictionary is
	''' filled starting with Empresa_apl, as in the delete command. Each dictionary key is a new
	''' Parameter object and its value is the matching argument, so the same dictionary serves both
	''' the declaration prefix and LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal Banco_apl as short, Byval Conta_apl as String, Byval Empresa_apl as short, Byval NumAplic_apl as Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim strSQL As String
		Dim strWhere As String
		strSQL=""
		parms.Add(Parameters.Empresa_apl,Empresa_apl)
		parms.Add(Parameters.Banco_apl,Banco_apl)
		parms.Add(Parameters.Conta_apl,Conta_apl)
		parms.Add(Parameters.NumAplic_apl,NumAplic_apl)
		
		' The declaration text is built from parms and placed before the SELECT, as the delete
		' command does with its own parameters.
		strSQL = UAUADODBUtil.CriaDeclaracaoParametros(parms)		
		strSQL = strSQL + "SELECT * FROM [" & Me.QuerySource & "] WHERE " 
		
		' The WHERE part comes from the base class; this method supplies only the table name and
		' the parameter values.
		strWhere = Me.GetWherePrimaryKey()
        strSQL += strWhere
        	
		' Returns whatever LoadFromSql reports; the method itself does not inspect how many rows
		' came back.
		Return MyBase.LoadFromSql(strSQL, parms, CommandTypeEnum.adCmdText)
	End Function
	

#Region "ColumnNamesCOM - Summary - Classe auxiliar para minimizar overload, nomes colunas visiveis no COM"

''' <summary>
''' Single AplicacaoColumnNames instance, created on the first call to ColumnNamesCOM and reused
''' afterwards.
''' </summary>
Private bl as AplicacaoColumnNames
''' <summary>
''' Gives COM callers access to the column names, since ColumnNames is marked ComVisible(False).
''' </summary>
Public Function ColumnNamesCOM() as AplicacaoColumnNames
	if bl Is Nothing then
		bl = new AplicacaoColumnNames()
	end if
	return bl
End Function

#End Region

	#Region "ColumnNames"
    ''' <summary>
    ''' Column names as constants, used to name parameters, look up fields and mark columns null.
    ''' Each value equals its member name, and AplicacaoColumnNames repeats the same strings, so a
    ''' renamed column must be changed in both.
    ''' </summary>
    <ComVisible(False)>
    Public class ColumnNames
        
		Public const Empresa_apl As String = "Empresa_apl" 
		Public const Banco_apl As String = "Banco_apl" 
		Public const Conta_apl As String = "Conta_apl" 
		Public const NumAplic_apl As String = "NumAplic_apl" 
		Public const Obs_apl As String = "Obs_apl" 
		Public const DataCad_apl As String = "DataCad_apl" 
		Public const UsrCad_apl As String = "UsrCad_apl" 
		Public const DataVenc_apl As String = "DataVenc_apl" 
		Public const DataVencFatal_apl As String = "DataVencFatal_apl" 
		Public const CodCategAplic_apl As String = "CodCategAplic_apl" 
		Public const CodTipoApl_apl As String = "CodTipoApl_apl" 
		Public const Obra_apl As String = "Obra_apl" 
		Public const Status_apl As String = "Status_apl" 
		Public const Agencia_apl As String = "Agencia_apl" 

	End Class
 		''' <summary>
 		''' COM-visible copy of the names as read-only properties. Each returns a literal rather
 		''' than reading ColumnNames, so nothing keeps the two in step automatically.
 		''' </summary>
 		<ComClass()>
	Public class AplicacaoColumnNames
        
		Public ReadOnly Property Empresa_apl As String
		Get
			Return "Empresa_apl"
		End Get
		End Property


		Public ReadOnly Property Banco_apl As String
		Get
			Return "Banco_apl"
		End Get
		End Property


		Public ReadOnly Property Conta_apl As String
		Get
			Return "Conta_apl"
		End Get
		End Property


		Public ReadOnly Property NumAplic_apl As String
		Get
			Return "NumAplic_apl"
		End Get
		End Property


		Public ReadOnly Property Obs_apl As String
		Get
			Return "Obs_apl"
		End Get
		End Property


		Public ReadOnly Property DataCad_apl As String
		Get
			Return "DataCad_apl"
		End Get
		End Property


		Public ReadOnly Property UsrCad_apl As String
		Get
			Return "UsrCad_apl"
		End Get
		End Property


		Public ReadOnly Property DataVenc_apl As String
		Get
			Return "DataVenc_apl"
		End Get
		End Property


		Public ReadOnly Property DataVencFatal_apl As String
		Get
			Return "DataVencFatal_apl"
		End Get
		End Property


		Public ReadOnly Property CodCategAplic_apl As String
		Get
			Return "CodCategAplic_apl"
		End Get
		End Property


		Public ReadOnly Property CodTipoApl_apl As String
		Get
			Return "CodTipoApl_apl"
		End Get
		End Property


		Public ReadOnly Property Obra_apl As String
		Get
			Return "Obra_apl"
		End Get
		End Property


		Public ReadOnly Property Status_apl As String
		Get
			Return "Status_apl"
		End Get
		End Property


		Public ReadOnly Property Agencia_apl As String
		Get
			Return "Agencia_apl"
		End Get
		End Property

	End Class

   #End Region	
 
   #Region "Properties" 
   		
		''' <summary>
		''' Typed row accessors: each getter and setter passes the column's MyFields slot and its
		''' name to GetField, then reads or writes through the helper for that column's type. The
		''' Short, Integer, String, DateTime and Byte property types line up with the SmallInt, Int,
		''' VarChar, DateTime and TinyInt parameter types.
		''' </summary>
		Public Overridable Property Empresa_apl As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_apl, ColumnNames.Empresa_apl))
			End Get
			Set(ByVal Value As Short)		
				MyBase.SetShort(MyBase.GetField(fields.Empresa_apl, ColumnNames.Empresa_apl), Value)
			End Set
		End Property

		Public Overridable Property Banco_apl As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Banco_apl, ColumnNames.Banco_apl))
			End Get
			Set(ByVal Value As Short)		
				MyBase.SetShort(MyBase.GetField(fields.Banco_apl, ColumnNames.Banco_apl), Value)
			End Set
		End Property

		Public Overridable Property Conta_apl As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Conta_apl, ColumnNames.Conta_apl))
			End Get
			Set(ByVal Value As String)		
				MyBase.SetString(MyBase.GetField(fields.Conta_apl, ColumnNames.Conta_apl), Value)
			End Set
		End Property

		''' <summary>
		''' Integer accessor for NumAplic_apl, the fourth key column.
		''' </summary>
		Public Overridable Property NumAplic_apl As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumAplic_apl, ColumnNames.NumAplic_apl))
			End Get
			Set(ByVal Value As Integer)		
				MyBase.SetInteger(MyBase.GetField(fields.NumAplic_apl, ColumnNames.NumAplic_apl), Value)
			End Set
		End Property

		Public Overridable Property Obs_apl As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obs_apl, ColumnNames.Obs_apl))
			End Get
			Set(ByVal Value As String)		
				MyBase.SetString(MyBase.GetField(fields.Obs_apl, ColumnNames.Obs_apl), Value)
			End Set
		End Property

		''' <summary>
		''' To tell a null DataCad_apl apart from a real date, read s_DataCad_apl, which checks
		''' IsColumnNull before reaching this getter.
		''' </summary>
		Public Overridable Property DataCad_apl As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_apl, ColumnNames.DataCad_apl))
			End Get
			Set(ByVal Value As DateTime)		
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_apl, ColumnNames.DataCad_apl), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_apl As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_apl, ColumnNames.UsrCad_apl))
			End Get
			Set(ByVal Value As String)		
				MyBase.SetString(MyBase.GetField(fields.UsrCad_apl, ColumnNames.UsrCad_apl), Value)
			End Set
		End Property

		Public Overridable Property DataVenc_apl As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataVenc_apl, ColumnNames.DataVenc_apl))
			End Get
			Set(ByVal Value As DateTime)		
				MyBase.SetDateTime(MyBase.GetField(fields.DataVenc_apl, ColumnNames.DataVenc_apl), Value)
			End Set
		End Property

		Public Overridable Property DataVencFatal_apl As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataVencFatal_apl, ColumnNames.DataVencFatal_apl))
			End Get
			Set(ByVal Value As DateTime)		
				MyBase.SetDateTime(MyBase.GetField(fields.DataVencFatal_apl, ColumnNames.DataVencFatal_apl), Value)
			End Set
		End Property

		Public Overridable Property CodCategAplic_apl As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.CodCategAplic_apl, ColumnNames.CodCategAplic_apl))
			End Get
			Set(ByVal Value As Short)		
				MyBase.SetShort(MyBase.GetField(fields.CodCategAplic_apl, ColumnNames.CodCategAplic_apl), Value)
			End Set
		End Property

		Public Overridable Property CodTipoApl_apl As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodTipoApl_apl, ColumnNames.CodTipoApl_apl))
			End Get
			Set(ByVal Value As String)		
				MyBase.SetString(MyBase.GetField(fields.CodTipoApl_apl, ColumnNames.CodTipoApl_apl), Value)
			End Set
		End Property

		Public Overridable Property Obra_apl As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_apl, ColumnNames.Obra_apl))
			End Get
			Set(ByVal Value As String)		
				MyBase.SetString(MyBase.GetField(fields.Obra_apl, ColumnNames.Obra_apl), Value)
			End Set
		End Property

		''' <summary>
		''' Byte accessor: Status_apl values lie from 0 to 255, the range of both Byte and the
		''' TinyInt parameter.
		''' </summary>
		Public Overridable Property Status_apl As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Status_apl, ColumnNames.Status_apl))
			End Get
			Set(ByVal Value As Byte)		
				MyBase.SetByte(MyBase.GetField(fields.Status_apl, ColumnNames.Status_apl), Value)
			End Set
		End Property

		Public Overridable Property Agencia_apl As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Agencia_apl, ColumnNames.Agencia_apl))
			End Get
			Set(ByVal Value As String)		
				MyBase.SetString(MyBase.GetField(fields.Agencia_apl, ColumnNames.Agencia_apl), Value)
			End Set
		End Property


#Region "Where Clause"
	#Region "String And Int Prop "
		''' <summary>
		''' String views of the columns. A null column reads as an empty string without going to the
		''' typed getter. A non-empty value is passed through the matching SetXAsString helper and
		''' stored through the typed property. Setting an empty string marks the column null.
		''' </summary>
		Public Overridable Property s_Empresa_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_apl, ColumnNames.Empresa_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
				' marks the column null, just as an empty string does.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Empresa_apl)
				Else
					' Writes go through Me.Empresa_apl, so an override of that property in a
					' subclass also sees values set as text.
					Me.Empresa_apl = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Banco_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.Banco_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_apl, ColumnNames.Banco_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Banco_apl)
				Else
					Me.Banco_apl = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Conta_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.Conta_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_apl, ColumnNames.Conta_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Conta_apl)
				Else
					' For text columns the value still passes through SetStringAsString before
					' reaching Conta_apl.
					Me.Conta_apl = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumAplic_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.NumAplic_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAplic_apl, ColumnNames.NumAplic_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				' Example: s_NumAplic_apl = "" marks NumAplic_apl null and leaves the typed setter
				' uncalled; s_NumAplic_apl = "12" passes "12" to SetIntegerAsString and assigns
				' its Integer result.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumAplic_apl)
				Else
					Me.NumAplic_apl = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Obs_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.Obs_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_apl, ColumnNames.Obs_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Obs_apl)
				Else
					Me.Obs_apl = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_apl, ColumnNames.DataCad_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataCad_apl)
				Else
					' The text form of the date is handed to SetDateTimeAsString, and whatever it
					' returns becomes DataCad_apl.
					Me.DataCad_apl = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_apl, ColumnNames.UsrCad_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrCad_apl)
				Else
					Me.UsrCad_apl = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataVenc_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.DataVenc_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVenc_apl, ColumnNames.DataVenc_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataVenc_apl)
				Else
					Me.DataVenc_apl = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataVencFatal_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.DataVencFatal_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVencFatal_apl, ColumnNames.DataVencFatal_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataVencFatal_apl)
				Else
					Me.DataVencFatal_apl = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodCategAplic_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.CodCategAplic_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.CodCategAplic_apl, ColumnNames.CodCategAplic_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.CodCategAplic_apl)
				Else
					Me.CodCategAplic_apl = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodTipoApl_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.CodTipoApl_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTipoApl_apl, ColumnNames.CodTipoApl_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.CodTipoApl_apl)
				Else
					Me.CodTipoApl_apl = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Obra_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.Obra_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_apl, ColumnNames.Obra_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Obra_apl)
				Else
					Me.Obra_apl = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Status_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.Status_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_apl, ColumnNames.Status_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Status_apl)
				Else
					' Status_apl takes the Byte returned by SetByteAsString.
					Me.Status_apl = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Agencia_apl As String
			Get
				If Me.IsColumnNull(ColumnNames.Agencia_apl) Then
					Return string.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Agencia_apl, ColumnNames.Agencia_apl))
				End If
			End Get
			Set(ByVal Value As String)		
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Agencia_apl)
				Else
					Me.Agencia_apl = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

	#End Region  'String And Int Prop
 #End Region	
#End Region  'Properties


#Region "Data Properties"
	''' <summary>
	''' Holds one Field slot per column; every typed and string property above hands these slots to
	''' GetField.
	''' </summary>
	Dim fields as MyFields = New MyFields()
        
    ''' <summary>
    ''' Plain holder with one UAUADODB.Field property per column and no logic of its own.
    ''' </summary>
    Private Class MyFields
		Public Property Empresa_apl As UAUADODB.Field
		Public Property Banco_apl As UAUADODB.Field
		Public Property Conta_apl As UAUADODB.Field
		Public Property NumAplic_apl As UAUADODB.Field
		Public Property Obs_apl As UAUADODB.Field
		Public Property DataCad_apl As UAUADODB.Field
		Public Property UsrCad_apl As UAUADODB.Field
		Public Property DataVenc_apl As UAUADODB.Field
		Public Property DataVencFatal_apl As UAUADODB.Field
		Public Property CodCategAplic_apl As UAUADODB.Field
		Public Property CodTipoApl_apl As UAUADODB.Field
		Public Property Obra_apl As UAUADODB.Field
		Public Property Status_apl As UAUADODB.Field
		Public Property Agencia_apl As UAUADODB.Field

    End Class         
#End Region  

#Region "Dynamic Query"
''' <summary>
''' Positions the row cursor by a zero-based index. Every branch starts from Rewind, so the cost
''' grows with the index rather than with the distance from the current row.
''' </summary>
Public Sub Item(Index as Integer)
	' An index at or past RowCount steps RowCount - 1 times, leaving the cursor on the last row
	' instead of raising an error. With 5 rows, Index 9 ends on row 5.
	if (Index >= Me.RowCount) then
		Me.Rewind
 		Dim i as Integer 
 		For i=0 To Me.RowCount - 2
 			Me.MoveNext
 		Next
 		Exit sub   		
	End If	     
	' Zero and negative indexes both leave the cursor on the first row.
	if (Index <= 0) then
		Me.Rewind
		Exit sub
	End If	     		
	' Otherwise the loop makes Index moves from the first row, so Index 2 ends on the third row.
	Me.Rewind
	Dim y as Integer 
 	For y=0 To (Index - 1)
 		Me.MoveNext
 	Next			
End Sub

    ''' <summary>
    ''' The proxy is created on the first read and handed to Query.SetJoins at that moment only;
    ''' later reads return the same proxy without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region  	

	#Region "JoinCollection Class"

	''' <summary>
	''' Join list keyed by the joined table's alias. Its indexer wraps the stored JoinParameter in a
	''' JoinClause that carries this entity's column properties.
	''' </summary>
	<ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter 

        Public Sub New()
            MyBase.New()
        End Sub	

       
        ''' <summary>
        ''' Returns Nothing for an alias that is not present. Shadows hides the base indexer, so
        ''' only a JoinsProxy reference yields a JoinClause. A new JoinClause is made on every read,
        ''' so its per-column caches start empty each time, and the shared condition comes from the
        ''' tear-off's JoinConditions lookup.
        ''' </summary>
        Default Public Shadows ReadOnly Property [Item]( ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    return new JoinClause(MyBase.Item(JoinedAlias))  
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Wraps one JoinParameter and adds conditions to it. Conditions are keyed in JoinConditions by
    ''' column text, and both AddJoinCondition and the tear-off return the existing entry when its
    ''' key is already present, so each key holds at most one condition.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub	

        #region "Join Clause string Overload"
        ''' <summary>
        ''' Passes the column name through unchanged to the join parameter.
        ''' </summary>
        Public Sub AddResultColumn(Byval ColumnName as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable
        End Sub

        ''' <summary>
        ''' Clears the join parameter's conditions together with every cached column condition, so
        ''' no property keeps returning a condition that has left the list. Being Protected, it can
        ''' be called only from a subclass of JoinClause.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear
            Me._Empresa_apl_J = Nothing
            Me._Banco_apl_J = Nothing
            Me._Conta_apl_J = Nothing
            Me._NumAplic_apl_J = Nothing
            Me._Obs_apl_J = Nothing
            Me._DataCad_apl_J = Nothing
            Me._UsrCad_apl_J = Nothing
            Me._DataVenc_apl_J = Nothing
            Me._DataVencFatal_apl_J = Nothing
            Me._CodCategAplic_apl_J = Nothing
            Me._CodTipoApl_apl_J = Nothing
            Me._Obra_apl_J = Nothing
            Me._Status_apl_J = Nothing
            Me._Agencia_apl_J = Nothing
        End Sub
 
        ''' <summary>
        ''' Adds a condition on a column of this join, or returns the one already stored under the
        ''' same key, in which case the Operand argument has no effect. When FromJoinClause is
        ''' Nothing the key is the bare column name, the same key the tear-off uses, so
        ''' AddJoinCondition(Nothing, Parameters.Empresa_apl) and the Empresa_apl property share one
        ''' entry.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, 
                                         Optional Byval Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
  
            ' Example: a FromJoinClause with alias B and Parameters.Banco_apl give
            ' [B].[Banco_apl]; with no FromJoinClause the same parameter gives Banco_apl.
            ' ColumnParameter must not be Nothing, because its Name is read in both branches.
            Dim strColumnName As String = If(FromJoinClause IsNot Nothing, "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]", ColumnParameter.Name.Replace("@", ""))
            If Me._joinparameter.JoinConditions.ContainsKey(strColumnName) Then
                Return Me._joinparameter.JoinConditions(strColumnName)
            Else
                ' Conditions made here pass Nothing as the final constructor argument, where the
                ' tear-off's conditions pass "Aplicacao".
                Dim JoinC as JoinCondition = new JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JoinC)
                Return JoinC
            End If
        End Function
        #End Region 'Join Clause string Overload 
		
		''' <summary>
		''' Cached per JoinClause instance. Because JoinsProxy returns a new JoinClause on each
		''' indexer read, this cache helps only while one JoinClause reference is kept; without it,
		''' the tear-off still returns the shared condition.
		''' </summary>
		Public ReadOnly Property Empresa_apl() As JoinCondition
			Get
				If Me._Empresa_apl_J Is Nothing Then
					Me._Empresa_apl_J = TearOff.Empresa_apl
				End If
				Return Me._Empresa_apl_J
			End Get
		End  Property

		Public ReadOnly Property Banco_apl() As JoinCondition
			Get
				If Me._Banco_apl_J Is Nothing Then
					Me._Banco_apl_J = TearOff.Banco_apl
				End If
				Return Me._Banco_apl_J
			End Get
		End  Property

		Public ReadOnly Property Conta_apl() As JoinCondition
			Get
				If Me._Conta_apl_J Is Nothing Then
					Me._Conta_apl_J = TearOff.Conta_apl
				End If
				Return Me._Conta_apl_J
			End Get
		End  Property

		Public ReadOnly Property NumAplic_apl() As JoinCondition
			Get
				If Me._NumAplic_apl_J Is Nothing Then
					Me._NumAplic_apl_J = TearOff.NumAplic_apl
				End If
				Return Me._NumAplic_apl_J
			End Get
		End  Property

		Public ReadOnly Property Obs_apl() As JoinCondition
			Get
				If Me._Obs_apl_J Is Nothing Then
					Me._Obs_apl_J = TearOff.Obs_apl
				End If
				Return Me._Obs_apl_J
			End Get
		End  Property

		Public ReadOnly Property DataCad_apl() As JoinCondition
			Get
				If Me._DataCad_apl_J Is Nothing Then
					Me._DataCad_apl_J = TearOff.DataCad_apl
				End If
				Return Me._DataCad_apl_J
			End Get
		End  Property

		Public ReadOnly Property UsrCad_apl() As JoinCondition
			Get
				If Me._UsrCad_apl_J Is Nothing Then
					Me._UsrCad_apl_J = TearOff.UsrCad_apl
				End If
				Return Me._UsrCad_apl_J
			End Get
		End  Property

		Public ReadOnly Property DataVenc_apl() As JoinCondition
			Get
				If Me._DataVenc_apl_J Is Nothing Then
					Me._DataVenc_apl_J = TearOff.DataVenc_apl
				End If
				Return Me._DataVenc_apl_J
			End Get
		End  Property

		Public ReadOnly Property DataVencFatal_apl() As JoinCondition
			Get
				If Me._DataVencFatal_apl_J Is Nothing Then
					Me._DataVencFatal_apl_J = TearOff.DataVencFatal_apl
				End If
				Return Me._DataVencFatal_apl_J
			End Get
		End  Property

		Public ReadOnly Property CodCategAplic_apl() As JoinCondition
			Get
				If Me._CodCategAplic_apl_J Is Nothing Then
					Me._CodCategAplic_apl_J = TearOff.CodCategAplic_apl
				End If
				Return Me._CodCategAplic_apl_J
			End Get
		End  Property

		Public ReadOnly Property CodTipoApl_apl() As JoinCondition
			Get
				If Me._CodTipoApl_apl_J Is Nothing Then
					Me._CodTipoApl_apl_J = TearOff.CodTipoApl_apl
				End If
				Return Me._CodTipoApl_apl_J
			End Get
		End  Property

		Public ReadOnly Property Obra_apl() As JoinCondition
			Get
				If Me._Obra_apl_J Is Nothing Then
					Me._Obra_apl_J = TearOff.Obra_apl
				End If
				Return Me._Obra_apl_J
			End Get
		End  Property

		Public ReadOnly Property Status_apl() As JoinCondition
			Get
				If Me._Status_apl_J Is Nothing Then
					Me._Status_apl_J = TearOff.Status_apl
				End If
				Return Me._Status_apl_J
			End Get
		End  Property

		Public ReadOnly Property Agencia_apl() As JoinCondition
			Get
				If Me._Agencia_apl_J Is Nothing Then
					Me._Agencia_apl_J = TearOff.Agencia_apl
				End If
				Return Me._Agencia_apl_J
			End Get
		End  Property
 		
		''' <summary>
		''' One cache slot per column, cleared by ClearJoinConditions.
		''' </summary>
		Private _Empresa_apl_J As JoinCondition = Nothing
		Private _Banco_apl_J As JoinCondition = Nothing
		Private _Conta_apl_J As JoinCondition = Nothing
		Private _NumAplic_apl_J As JoinCondition = Nothing
		Private _Obs_apl_J As JoinCondition = Nothing
		Private _DataCad_apl_J As JoinCondition = Nothing
		Private _UsrCad_apl_J As JoinCondition = Nothing
		Private _DataVenc_apl_J As JoinCondition = Nothing
		Private _DataVencFatal_apl_J As JoinCondition = Nothing
		Private _CodCategAplic_apl_J As JoinCondition = Nothing
		Private _CodTipoApl_apl_J As JoinCondition = Nothing
		Private _Obra_apl_J As JoinCondition = Nothing
		Private _Status_apl_J As JoinCondition = Nothing
		Private _Agencia_apl_J As JoinCondition = Nothing
 
	
		''' <summary>
		''' The wrapped join parameter. Its JoinConditions dictionary is the state that the column
		''' properties, AddJoinCondition and ClearJoinConditions all share.
		''' </summary>
		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
		
		
		''' <summary>
		''' The tear-off is built over the join parameter itself, not over this JoinClause, so it
		''' works from the shared condition list alone.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "JoinClause TearOff's"
		''' <summary>
		''' Per-column lookups into the JoinParameter's conditions. Each getter creates and
		''' registers an Equal condition only when the column's name is not yet a key.
		''' </summary>
		<ComVisible(False)>
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
		Public ReadOnly Property Empresa_apl() As JoinCondition
			Get
				' This returns the condition already registered under the plain column name. As a
				' result, repeated reads through any JoinClause over the same join parameter share
				' one condition. New conditions carry the table name "Aplicacao" and the Equal
				' operand.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.Empresa_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_apl, Parameters.Empresa_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_apl() As JoinCondition
			Get
				' Same lookup-then-create pattern as Empresa_apl, keyed by the bare column name.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.Banco_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.Banco_apl, Parameters.Banco_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.Conta_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.Conta_apl, Parameters.Conta_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumAplic_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAplic_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.NumAplic_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.NumAplic_apl, Parameters.NumAplic_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obs_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.Obs_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.Obs_apl, Parameters.Obs_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.DataCad_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_apl, Parameters.DataCad_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.UsrCad_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_apl, Parameters.UsrCad_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataVenc_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataVenc_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.DataVenc_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.DataVenc_apl, Parameters.DataVenc_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataVencFatal_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataVencFatal_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.DataVencFatal_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.DataVencFatal_apl, Parameters.DataVencFatal_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCategAplic_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCategAplic_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.CodCategAplic_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.CodCategAplic_apl, Parameters.CodCategAplic_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTipoApl_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTipoApl_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.CodTipoApl_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.CodTipoApl_apl, Parameters.CodTipoApl_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.Obra_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.Obra_apl, Parameters.Obra_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.Status_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.Status_apl, Parameters.Status_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Agencia_apl() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Agencia_apl) then
					Return Me._clause.JoinConditions.Item(ColumnNames.Agencia_apl)
				End If
        
				Dim where As JoinCondition = New JoinCondition(ColumnNames.Agencia_apl, Parameters.Agencia_apl, "", WhereParameter.Operand.Equal, false, nothing, "Aplicacao")
				Me._clause.AddJoinCondition(where)
				Return where
			End Get
		End Property

			''' <summary>
			''' The join parameter whose conditions this tear-off reads and extends.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	      
   	End Class
 
 	#End Region
	
	''' <summary>
	''' Validation entry point used by AddNew, Insert and Alter; it runs only the not-null check.
	''' The Catch rethrows with a bare Throw, which keeps the original exception and stack trace, so
	''' the block adds no handling; the same pattern recurs in the methods below.
	''' </summary>
	Private Sub ValidaDados(ByVal objAplicacaoInfo As AplicacaoInfo)
		Try
			ValidaDadosNotNull(objAplicacaoInfo)
			
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Both Delete overloads call this before deleting; its body is empty, so it never throws.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Banco_apl As short, Byval Conta_apl As String, Byval Empresa_apl As short, Byval NumAplic_apl As Integer)
	End Sub	
	''' <summary>
	''' Collects the names of required columns left unset and throws one ExceptionValoresInvalidos
	''' listing them all, rather than failing on the first. Strings count as unset only when
	''' Nothing, so an empty string passes. Numeric columns and the nullable Obs_apl and Obra_apl
	''' are not checked. A Nothing argument fails with a NullReferenceException at the first read.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAplicacaoInfo As AplicacaoInfo)
		
		Dim strColumns As String = ""
		
		Try
		If (objAplicacaoInfo.Conta_apl Is Nothing) Then
				strColumns = strColumns + "Conta_apl,"
			End If
		
		' A date equal to CDate("#12:00:00 AM#") counts as unset; the same test is applied to all
		' three date columns.
		If (objAplicacaoInfo.DataCad_apl = CDate("#12:00:00 AM#")) Then
				strColumns = strColumns + "DataCad_apl,"
			End If
		
		If (objAplicacaoInfo.UsrCad_apl Is Nothing) Then
				strColumns = strColumns + "UsrCad_apl,"
			End If
		
		If (objAplicacaoInfo.DataVenc_apl = CDate("#12:00:00 AM#")) Then
				strColumns = strColumns + "DataVenc_apl,"
			End If
		
		If (objAplicacaoInfo.DataVencFatal_apl = CDate("#12:00:00 AM#")) Then
				strColumns = strColumns + "DataVencFatal_apl,"
			End If
		
		If (objAplicacaoInfo.CodTipoApl_apl Is Nothing) Then
				strColumns = strColumns + "CodTipoApl_apl,"
			End If
		
		If (objAplicacaoInfo.Agencia_apl Is Nothing) Then
				strColumns = strColumns + "Agencia_apl,"
			End If
		
				
				
			' Example: with Conta_apl Nothing and DataVenc_apl equal to that midnight value,
			' strColumns is "Conta_apl,DataVenc_apl," with its trailing comma, and that string is
			' the second constructor argument.
			If strColumns <> ""
				Throw New ExceptionValoresInvalidos("", strColumns)	
			End If
				
		Catch ex as Exception
			Throw
		End Try
		
	End Sub
	
	#Region "AddNew Method"
	''' <summary>
	''' Puts the info's values into a row of the loaded set. When rows are loaded, FindByPrimaryKey
	''' searches for the info; on a match that row stays current and its values are overwritten, and
	''' on no match a new row is added. With nothing loaded, a new row is added. Validation runs
	''' first, so input that fails it changes no row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAplicacaoInfo As AplicacaoInfo)

		Try
			ValidaDados(objAplicacaoInfo)
			'
			' Verificar se a entidade possui Primary Keys: Sim
			'
			If Me.RowCount <> 0 then
      			MyBase.FindByPrimaryKey(objAplicacaoInfo)
   
				' EOF after the search is taken as no match, and only then is a new row added;
				' otherwise the current row is reused.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If 
						
			
			'
			' Verificar se a entidade possui Identity: Não 
			'
			
		Me.Empresa_apl = objAplicacaoInfo.Empresa_apl
		' Key columns are copied first. They and the other non-nullable columns are copied as they
		' stand, since ValidaDados has already rejected missing text and dates.
		Me.Banco_apl = objAplicacaoInfo.Banco_apl
		Me.Conta_apl = objAplicacaoInfo.Conta_apl
		Me.NumAplic_apl = objAplicacaoInfo.NumAplic_apl
		' Obs_apl keeps the info's null state: a null column in the info becomes a null column
		' here rather than an empty or default value.
		If objAplicacaoInfo.IsColumnNull(objAplicacaoInfo.ColumnNames().Obs_apl) Then
					Me.SetColumnNull(objAplicacaoInfo.ColumnNames().Obs_apl)
		Else
		Me.Obs_apl = objAplicacaoInfo.Obs_apl
		End If	
		' The date written here is one that passed ValidaDados' comparison against the midnight
		' value.
		Me.DataCad_apl = objAplicacaoInfo.DataCad_apl
		Me.UsrCad_apl = objAplicacaoInfo.UsrCad_apl
		Me.DataVenc_apl = objAplicacaoInfo.DataVenc_apl
		Me.DataVencFatal_apl = objAplicacaoInfo.DataVencFatal_apl
		Me.CodCategAplic_apl = objAplicacaoInfo.CodCategAplic_apl
		Me.CodTipoApl_apl = objAplicacaoInfo.CodTipoApl_apl
		' Same null carry-over for Obra_apl.
		If objAplicacaoInfo.IsColumnNull(objAplicacaoInfo.ColumnNames().Obra_apl) Then
					Me.SetColumnNull(objAplicacaoInfo.ColumnNames().Obra_apl)
		Else
		Me.Obra_apl = objAplicacaoInfo.Obra_apl
		End If	
		Me.Status_apl = objAplicacaoInfo.Status_apl
		Me.Agencia_apl = objAplicacaoInfo.Agencia_apl

		Catch ex as Exception
			Throw 
		End Try
		
End Sub
#End Region
#Region "Insert Method"
''' <summary>
''' Validates, then lets the base class insert from the info object; nothing is inserted when
''' validation throws.
''' </summary>
Public Sub Insert(ByVal objAplicacaoInfo As AplicacaoInfo)

		Try
			ValidaDados(objAplicacaoInfo)
			MyBase.Insert(objAplicacaoInfo)
		Catch ex as Exception
			Throw 
		End Try
		
End Sub
#End Region
#Region "Alter Method"
''' <summary>
''' Same order as Insert: validation first, then the base class's Alter with the same info.
''' </summary>
Public Sub Alter(ByVal objAplicacaoInfo As AplicacaoInfo)

		Try
			ValidaDados(objAplicacaoInfo)
			MyBase.Alter(objAplicacaoInfo)
		Catch ex as Exception
			Throw 
		End Try
		
End Sub
#End Region
#Region "Delete Method"
''' <summary>
''' Builds an info object holding just the four key values, with the other fields left at their
''' defaults, and passes it to the info overload. The arguments follow the alphabetical key order of
''' GetPrimaryKeyFields.
''' </summary>
Public Sub Delete(ByVal Banco_apl As short, Byval Conta_apl As String, Byval Empresa_apl As short, Byval NumAplic_apl As Integer)
		Try
			ValidaDELETE(Banco_apl,Conta_apl,Empresa_apl,NumAplic_apl)
		
			Dim objAplicacaoInfo As AplicacaoInfo = new AplicacaoInfo() 

		objAplicacaoInfo.Empresa_apl = Empresa_apl
		objAplicacaoInfo.Banco_apl = Banco_apl
		objAplicacaoInfo.Conta_apl = Conta_apl
		objAplicacaoInfo.NumAplic_apl = NumAplic_apl
			
			Delete(objAplicacaoInfo)
			
			
		Catch ex as Exception
			Throw 
		End Try
End Sub		
''' <summary>
''' Deletes through the base class, then keeps the loaded rows in step. If rows are loaded, it saves
''' the view's position and filter, searches for the deleted key, removes that row if found, and
''' restores the saved position and filter whether or not a row was found. If the base Delete
''' throws, the loaded rows are left as they were.
''' </summary>
Public Sub Delete(ByVal objAplicacaoInfo As AplicacaoInfo)
	Dim objAplicacao As Aplicacao = New Aplicacao()

	Try

		ValidaDELETE(objAplicacaoInfo.Banco_apl,objAplicacaoInfo.Conta_apl,objAplicacaoInfo.Empresa_apl,objAplicacaoInfo.NumAplic_apl)
		
'======================== Delete Table hierarquico 1 ============================================
   	 	'
   	 	' Deletar na Table: Aplicacao
   	 	'
		MyBase.Delete(objAplicacaoInfo)
		'
		' Armazena a posicao e filtro da DataTable
		'
		If (Me.RowCount <> 0) Then

		' Saved before the search because the search and the row removal change the view's current
		' row; RestaurarPosicaoFiltro puts it back afterwards.
		Me.ArmazenarPosicaoEFiltro()
	
		' The search uses a separate info that carries only the four key values.
		Dim objAplicacaoInfoPrimaryKey As AplicacaoInfo = New AplicacaoInfo()
		objAplicacaoInfoPrimaryKey.Empresa_apl = objAplicacaoInfo.Empresa_apl
		objAplicacaoInfoPrimaryKey.Banco_apl = objAplicacaoInfo.Banco_apl
		objAplicacaoInfoPrimaryKey.Conta_apl = objAplicacaoInfo.Conta_apl
		objAplicacaoInfoPrimaryKey.NumAplic_apl = objAplicacaoInfo.NumAplic_apl
		'
		' Remove a(s) linha(s) da tabela Aplicacao
		'
		MyBase.FindByPrimaryKey(objAplicacaoInfoPrimaryKey)
		' EOF means the key is not among the loaded rows, so nothing is removed locally.
		If (Me.DefaultView.EOF = False)
	        	Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
		End If
		'
		' Restaura a posicao e filtro do DataView
		'
		Me.RestaurarPosicaoFiltro()
	

			End If
		
		
 	Catch ex as Exception
		Throw 
	End Try	
End Sub
#End Region
#Region "CreateInfo() Method"
''' <summary>
''' Reads every column of the current row through the typed properties above into a new
''' AplicacaoInfo, the reverse of AddNew's copy.
''' </summary>
Public Overloads Function GetInfoData() as AplicacaoInfo
	Dim objAplicacaoInfo As AplicacaoInfo = New AplicacaoInfo()
 
	' The condition fails when EOF or BOF is true, as on an empty view or past the last row. In
	' that case an info object holding default values is returned.
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' Campo Primary Key da tabela = Empresa_apl
		objAplicacaoInfo.Empresa_apl = Me.Empresa_apl
		
			' Campo Primary Key da tabela = Banco_apl
		objAplicacaoInfo.Banco_apl = Me.Banco_apl
		
			' Campo Primary Key da tabela = Conta_apl
		objAplicacaoInfo.Conta_apl = Me.Conta_apl
		
			' Campo Primary Key da tabela = NumAplic_apl
		objAplicacaoInfo.NumAplic_apl = Me.NumAplic_apl
		
			' Trata campo nulo da tabela Obs_apl
		If Not Me.IsColumnNull("Obs_apl") Then
		' Obs_apl is copied only when not null, so a null column leaves the info's own default for
		' that field.
		objAplicacaoInfo.Obs_apl = Me.Obs_apl
		End If	
		
		objAplicacaoInfo.DataCad_apl = Me.DataCad_apl
		
		objAplicacaoInfo.UsrCad_apl = Me.UsrCad_apl
		
		objAplicacaoInfo.DataVenc_apl = Me.DataVenc_apl
		
		objAplicacaoInfo.DataVencFatal_apl = Me.DataVencFatal_apl
		
		objAplicacaoInfo.CodCategAplic_apl = Me.CodCategAplic_apl
		
		objAplicacaoInfo.CodTipoApl_apl = Me.CodTipoApl_apl
		
			' Trata campo nulo da tabela Obra_apl
		If Not Me.IsColumnNull("Obra_apl") Then
		' Obra_apl follows the same rule. The other columns are copied even when null, so they
		' hold whatever the typed getter returns for a null field.
		objAplicacaoInfo.Obra_apl = Me.Obra_apl
		End If	
		
		objAplicacaoInfo.Status_apl = Me.Status_apl
		
		objAplicacaoInfo.Agencia_apl = Me.Agencia_apl
		
	End If
	' The caller gets a non-Nothing object whether or not a row was current.
	Return objAplicacaoInfo
End Function   


#End Region
#End Region
End Class
