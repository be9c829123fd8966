' Maps the PropostaShopping table, named in QuerySource, onto a row-oriented entity built on
' SqlClientEntity. Typed properties read and write the current row's fields, and the s_ string
' properties turn an empty string into a database null and back. Insert, update and delete
' commands all draw on the same parameter definitions in the nested Parameters class, and
' CreateParameters fixes the order of those parameters. Queries are built through clause objects
' created on first use: Where and Aggregate register one parameter per column with the entity's
' Query when a column is first read, while Joins returns JoinClause wrappers whose conditions are
' keyed by column name. The Info-based methods run ValidaDados and then find or create the row
' before copying values across.
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

'
' Esta classe, denominada PropostaShopping é responsável por toda funcionalidade de acesso a dados
'
Public MustInherit Class _PropostaShopping
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete commands
    ''' and every WhereParameter registration use. It must be set here, before any of them builds
    ''' SQL.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PropostaShopping"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Belongs to one entity and collects its WHERE filters. Each column property creates an Equal
    ''' WhereParameter on its first read, registers it with the entity's Query and caches it. Later
    ''' reads return that same object without adding another filter, until WhereClauseReset clears
    ''' the cache.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause
    
        ''' <summary>
        ''' The entity is kept only so that the tear-off properties can reach its Query and
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created once and reused. Its properties do not cache: each read builds and registers a
        ''' fresh parameter, so reading TearOff.Area_psh twice adds two separate conditions on that
        ''' column.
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
        ''' Holds a back-reference to its WhereClause. As a nested class it can read the private
        ''' _entity field of that clause, and every property uses that field to reach the shared
        ''' Query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffWhereParameter

    
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
    
            ''' <summary>
            ''' This and the eleven properties after it follow one pattern and differ only in the
            ''' ColumnNames constant and the Parameters entry they use.
            ''' </summary>
            Public ReadOnly Property NumProp_psh() As WhereParameter
                Get
                    ' The column name comes from ColumnNames and the parameter comes from a fresh
                    ' Parameters call. The operand starts as Equal, and the caller can change it
                    ' on the returned object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProp_psh, Parameters.NumProp_psh, WhereParameter.Operand.Equal)
                    ' Registration happens inside a getter, so just reading this property adds a
                    ' filter to the Query. The QuerySource argument ties the filter to this table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAtividade_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAtividade_psh, Parameters.CodAtividade_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContratoCto_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoCto_psh, Parameters.ContratoCto_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseAluguelPercentual_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BaseAluguelPercentual_psh, Parameters.BaseAluguelPercentual_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Area_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Area_psh, Parameters.Area_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Frente_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Frente_psh, Parameters.Frente_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Profundidade_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Profundidade_psh, Parameters.Profundidade_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLocal_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLocal_psh, Parameters.NumLocal_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaFlc_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaFlc_psh, Parameters.EmpresaFlc_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AluguelPercent_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AluguelPercent_psh, Parameters.AluguelPercent_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoReceitaInformada_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoReceitaInformada_psh, Parameters.TipoReceitaInformada_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPercenFPP_psh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPercenFPP_psh, Parameters.ValPercenFPP_psh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor. Every property goes through this field to reach the
            ''' entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
        #End Region	

		''' <summary>
		''' Caching wrapper: the first read stores the TearOff result, and later reads return the
		''' same registered object. This way, repeated reads set up one condition instead of piling
		''' up new ones.
		''' </summary>
		Public ReadOnly Property NumProp_psh() As WhereParameter 
			Get
				If _NumProp_psh_W Is Nothing Then
					_NumProp_psh_W = TearOff.NumProp_psh
				End If
				Return _NumProp_psh_W
			End Get
		End Property

		''' <summary>
		''' Same caching pattern as NumProp_psh. The remaining column properties of this clause
		''' repeat it with their own cache field.
		''' </summary>
		Public ReadOnly Property CodAtividade_psh() As WhereParameter 
			Get
				If _CodAtividade_psh_W Is Nothing Then
					_CodAtividade_psh_W = TearOff.CodAtividade_psh
				End If
				Return _CodAtividade_psh_W
			End Get
		End Property

		Public ReadOnly Property ContratoCto_psh() As WhereParameter 
			Get
				If _ContratoCto_psh_W Is Nothing Then
					_ContratoCto_psh_W = TearOff.ContratoCto_psh
				End If
				Return _ContratoCto_psh_W
			End Get
		End Property

		Public ReadOnly Property BaseAluguelPercentual_psh() As WhereParameter 
			Get
				If _BaseAluguelPercentual_psh_W Is Nothing Then
					_BaseAluguelPercentual_psh_W = TearOff.BaseAluguelPercentual_psh
				End If
				Return _BaseAluguelPercentual_psh_W
			End Get
		End Property

		Public ReadOnly Property Area_psh() As WhereParameter 
			Get
				If _Area_psh_W Is Nothing Then
					_Area_psh_W = TearOff.Area_psh
				End If
				Return _Area_psh_W
			End Get
		End Property

		Public ReadOnly Property Frente_psh() As WhereParameter 
			Get
				If _Frente_psh_W Is Nothing Then
					_Frente_psh_W = TearOff.Frente_psh
				End If
				Return _Frente_psh_W
			End Get
		End Property

		Public ReadOnly Property Profundidade_psh() As WhereParameter 
			Get
				If _Profundidade_psh_W Is Nothing Then
					_Profundidade_psh_W = TearOff.Profundidade_psh
				End If
				Return _Profundidade_psh_W
			End Get
		End Property

		Public ReadOnly Property NumLocal_psh() As WhereParameter 
			Get
				If _NumLocal_psh_W Is Nothing Then
					_NumLocal_psh_W = TearOff.NumLocal_psh
				End If
				Return _NumLocal_psh_W
			End Get
		End Property

		Public ReadOnly Property EmpresaFlc_psh() As WhereParameter 
			Get
				If _EmpresaFlc_psh_W Is Nothing Then
					_EmpresaFlc_psh_W = TearOff.EmpresaFlc_psh
				End If
				Return _EmpresaFlc_psh_W
			End Get
		End Property

		Public ReadOnly Property AluguelPercent_psh() As WhereParameter 
			Get
				If _AluguelPercent_psh_W Is Nothing Then
					_AluguelPercent_psh_W = TearOff.AluguelPercent_psh
				End If
				Return _AluguelPercent_psh_W
			End Get
		End Property

		Public ReadOnly Property TipoReceitaInformada_psh() As WhereParameter 
			Get
				If _TipoReceitaInformada_psh_W Is Nothing Then
					_TipoReceitaInformada_psh_W = TearOff.TipoReceitaInformada_psh
				End If
				Return _TipoReceitaInformada_psh_W
			End Get
		End Property

		Public ReadOnly Property ValPercenFPP_psh() As WhereParameter 
			Get
				If _ValPercenFPP_psh_W Is Nothing Then
					_ValPercenFPP_psh_W = TearOff.ValPercenFPP_psh
				End If
				Return _ValPercenFPP_psh_W
			End Get
		End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means that no parameter has been registered through
        ''' the cached property since the last WhereClauseReset.
        ''' </summary>
        Private _NumProp_psh_W As WhereParameter = Nothing
        Private _CodAtividade_psh_W As WhereParameter = Nothing
        Private _ContratoCto_psh_W As WhereParameter = Nothing
        Private _BaseAluguelPercentual_psh_W As WhereParameter = Nothing
        Private _Area_psh_W As WhereParameter = Nothing
        Private _Frente_psh_W As WhereParameter = Nothing
        Private _Profundidade_psh_W As WhereParameter = Nothing
        Private _NumLocal_psh_W As WhereParameter = Nothing
        Private _EmpresaFlc_psh_W As WhereParameter = Nothing
        Private _AluguelPercent_psh_W As WhereParameter = Nothing
        Private _TipoReceitaInformada_psh_W As WhereParameter = Nothing
        Private _ValPercenFPP_psh_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Flushing alone would leave the cached properties returning
        ''' flushed parameters instead of registering new ones. Clearing the caches alone would
        ''' leave the old filters in the Query.
        ''' </summary>
        Public Sub WhereClauseReset()

		_NumProp_psh_W = Nothing
		_CodAtividade_psh_W = Nothing
		_ContratoCto_psh_W = Nothing
		_BaseAluguelPercentual_psh_W = Nothing
		_Area_psh_W = Nothing
		_Frente_psh_W = Nothing
		_Profundidade_psh_W = Nothing
		_NumLocal_psh_W = Nothing
		_EmpresaFlc_psh_W = Nothing
		_AluguelPercent_psh_W = Nothing
		_TipoReceitaInformada_psh_W = Nothing
		_ValPercenFPP_psh_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Entity whose Query receives every parameter from this clause. Assigned only in the
        ''' constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates. It builds AggregateParameter objects, which take no
    ''' operand, and adds them with AddAggregateParameter, which takes no QuerySource argument. The
    ''' cached properties and AggregateClauseReset follow the same rules as the WHERE side.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause
    
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created once. Like the WHERE tear-off, each property read adds a new aggregate
        ''' parameter.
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
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffAggregateParameter

    
            ''' <summary>
            ''' Keeps the owning clause so that its private _entity field can be reached from this
            ''' nested class.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
    
        ''' <summary>
        ''' The local is named where, but it holds an aggregate parameter. It is added to the Query
        ''' on every read of this property.
        ''' </summary>
        Public ReadOnly Property NumProp_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProp_psh, Parameters.NumProp_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same as NumProp_psh, for the CodAtividade_psh column. The properties that follow repeat
        ''' this with their own column.
        ''' </summary>
        Public ReadOnly Property CodAtividade_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAtividade_psh, Parameters.CodAtividade_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ContratoCto_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoCto_psh, Parameters.ContratoCto_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property BaseAluguelPercentual_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BaseAluguelPercentual_psh, Parameters.BaseAluguelPercentual_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Area_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Area_psh, Parameters.Area_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Frente_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Frente_psh, Parameters.Frente_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Profundidade_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Profundidade_psh, Parameters.Profundidade_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumLocal_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLocal_psh, Parameters.NumLocal_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpresaFlc_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaFlc_psh, Parameters.EmpresaFlc_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property AluguelPercent_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AluguelPercent_psh, Parameters.AluguelPercent_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoReceitaInformada_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoReceitaInformada_psh, Parameters.TipoReceitaInformada_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValPercenFPP_psh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValPercenFPP_psh, Parameters.ValPercenFPP_psh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            ''' <summary>
            ''' Back-reference set in the constructor. No property replaces it.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
        #End Region	

        ''' <summary>
        ''' First read stores the TearOff result, and later reads return the same aggregate. This
        ''' keeps one aggregate per column until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumProp_psh() As AggregateParameter 
            Get
                If _NumProp_psh_W Is Nothing Then
                    _NumProp_psh_W = TearOff.NumProp_psh
                End If
                Return _NumProp_psh_W
            End Get
        End Property

        Public ReadOnly Property CodAtividade_psh() As AggregateParameter 
            Get
                If _CodAtividade_psh_W Is Nothing Then
                    _CodAtividade_psh_W = TearOff.CodAtividade_psh
                End If
                Return _CodAtividade_psh_W
            End Get
        End Property

        Public ReadOnly Property ContratoCto_psh() As AggregateParameter 
            Get
                If _ContratoCto_psh_W Is Nothing Then
                    _ContratoCto_psh_W = TearOff.ContratoCto_psh
                End If
                Return _ContratoCto_psh_W
            End Get
        End Property

        Public ReadOnly Property BaseAluguelPercentual_psh() As AggregateParameter 
            Get
                If _BaseAluguelPercentual_psh_W Is Nothing Then
                    _BaseAluguelPercentual_psh_W = TearOff.BaseAluguelPercentual_psh
                End If
                Return _BaseAluguelPercentual_psh_W
            End Get
        End Property

        Public ReadOnly Property Area_psh() As AggregateParameter 
            Get
                If _Area_psh_W Is Nothing Then
                    _Area_psh_W = TearOff.Area_psh
                End If
                Return _Area_psh_W
            End Get
        End Property

        Public ReadOnly Property Frente_psh() As AggregateParameter 
            Get
                If _Frente_psh_W Is Nothing Then
                    _Frente_psh_W = TearOff.Frente_psh
                End If
                Return _Frente_psh_W
            End Get
        End Property

        Public ReadOnly Property Profundidade_psh() As AggregateParameter 
            Get
                If _Profundidade_psh_W Is Nothing Then
                    _Profundidade_psh_W = TearOff.Profundidade_psh
                End If
                Return _Profundidade_psh_W
            End Get
        End Property

        Public ReadOnly Property NumLocal_psh() As AggregateParameter 
            Get
                If _NumLocal_psh_W Is Nothing Then
                    _NumLocal_psh_W = TearOff.NumLocal_psh
                End If
                Return _NumLocal_psh_W
            End Get
        End Property

        Public ReadOnly Property EmpresaFlc_psh() As AggregateParameter 
            Get
                If _EmpresaFlc_psh_W Is Nothing Then
                    _EmpresaFlc_psh_W = TearOff.EmpresaFlc_psh
                End If
                Return _EmpresaFlc_psh_W
            End Get
        End Property

        Public ReadOnly Property AluguelPercent_psh() As AggregateParameter 
            Get
                If _AluguelPercent_psh_W Is Nothing Then
                    _AluguelPercent_psh_W = TearOff.AluguelPercent_psh
                End If
                Return _AluguelPercent_psh_W
            End Get
        End Property

        Public ReadOnly Property TipoReceitaInformada_psh() As AggregateParameter 
            Get
                If _TipoReceitaInformada_psh_W Is Nothing Then
                    _TipoReceitaInformada_psh_W = TearOff.TipoReceitaInformada_psh
                End If
                Return _TipoReceitaInformada_psh_W
            End Get
        End Property

        Public ReadOnly Property ValPercenFPP_psh() As AggregateParameter 
            Get
                If _ValPercenFPP_psh_W Is Nothing Then
                    _ValPercenFPP_psh_W = TearOff.ValPercenFPP_psh
                End If
                Return _ValPercenFPP_psh_W
            End Get
        End Property

        ''' <summary>
        ''' Aggregate cache slots. Nothing means that the column has no cached aggregate since the
        ''' last reset.
        ''' </summary>
        Private _NumProp_psh_W As AggregateParameter = Nothing
        Private _CodAtividade_psh_W As AggregateParameter = Nothing
        Private _ContratoCto_psh_W As AggregateParameter = Nothing
        Private _BaseAluguelPercentual_psh_W As AggregateParameter = Nothing
        Private _Area_psh_W As AggregateParameter = Nothing
        Private _Frente_psh_W As AggregateParameter = Nothing
        Private _Profundidade_psh_W As AggregateParameter = Nothing
        Private _NumLocal_psh_W As AggregateParameter = Nothing
        Private _EmpresaFlc_psh_W As AggregateParameter = Nothing
        Private _AluguelPercent_psh_W As AggregateParameter = Nothing
        Private _TipoReceitaInformada_psh_W As AggregateParameter = Nothing
        Private _ValPercenFPP_psh_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the Query's aggregates together, for the same reason as
        ''' WhereClauseReset: either step alone leaves the caches and the Query out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumProp_psh_W = Nothing
        _CodAtividade_psh_W = Nothing
        _ContratoCto_psh_W = Nothing
        _BaseAluguelPercentual_psh_W = Nothing
        _Area_psh_W = Nothing
        _Frente_psh_W = Nothing
        _Profundidade_psh_W = Nothing
        _NumLocal_psh_W = Nothing
        _EmpresaFlc_psh_W = Nothing
        _AluguelPercent_psh_W = Nothing
        _TipoReceitaInformada_psh_W = Nothing
        _ValPercenFPP_psh_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    #Region "JoinParameter TearOff's"
    ''' <summary>
    ''' Wraps an existing JoinParameter rather than the entity. JoinsProxy.Item makes a new
    ''' JoinClause on each lookup, so two lookups of one alias share the JoinParameter's conditions
    ''' but not this object's cache fields.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinClause

        ''' <summary>
        ''' The JoinParameter is stored as given. The tear-off and every method here act on it
        ''' directly.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first read, and given the JoinParameter rather than this clause.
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
        ''' Forwards the column name unchanged to the JoinParameter. This clause keeps no list of
        ''' its own.
        ''' </summary>
        Public Sub AddResultColumn(Byval ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions together with every cache field. Otherwise the
        ''' cached properties would keep returning conditions that are no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumProp_psh_J = Nothing
			_CodAtividade_psh_J = Nothing
			_ContratoCto_psh_J = Nothing
			_BaseAluguelPercentual_psh_J = Nothing
			_Area_psh_J = Nothing
			_Frente_psh_J = Nothing
			_Profundidade_psh_J = Nothing
			_NumLocal_psh_J = Nothing
			_EmpresaFlc_psh_J = Nothing
			_AluguelPercent_psh_J = Nothing
			_TipoReceitaInformada_psh_J = Nothing
			_ValPercenFPP_psh_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter,Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            
            Dim JoinCond As JoinCondition
            Dim ColumnName As String

            If FromJoinClause is Nothing Then
                ' The Parameters names all start with "@", so removing it leaves the plain column
                ' name.
                ColumnName = ColumnParameter.Name.Replace("@","")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            ' An existing condition for this key is returned as it is, and the Operand argument is
            ' then ignored.
            If (_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
                JoinCond = _joinparameter.JoinConditions(ColumnName)
            Else
                ' Uses the same arguments as the tear-off properties, except that the last
                ' position gets Nothing where they pass "PropostaShopping".
                JoinCond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JoinCond)
            End If

            Return JoinCond

        End Function

        ''' <summary>
        ''' Caches the tear-off result. Because the tear-off itself looks up the key first, the
        ''' cache saves only the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property NumProp_psh() As JoinCondition
            Get
                If _NumProp_psh_J is Nothing Then
                    _NumProp_psh_J = TearOff.NumProp_psh
                End If
                Return _NumProp_psh_J
            End Get
        End Property

        Public ReadOnly Property CodAtividade_psh() As JoinCondition
            Get
                If _CodAtividade_psh_J is Nothing Then
                    _CodAtividade_psh_J = TearOff.CodAtividade_psh
                End If
                Return _CodAtividade_psh_J
            End Get
        End Property

        Public ReadOnly Property ContratoCto_psh() As JoinCondition
            Get
                If _ContratoCto_psh_J is Nothing Then
                    _ContratoCto_psh_J = TearOff.ContratoCto_psh
                End If
                Return _ContratoCto_psh_J
            End Get
        End Property

        Public ReadOnly Property BaseAluguelPercentual_psh() As JoinCondition
            Get
                If _BaseAluguelPercentual_psh_J is Nothing Then
                    _BaseAluguelPercentual_psh_J = TearOff.BaseAluguelPercentual_psh
                End If
                Return _BaseAluguelPercentual_psh_J
            End Get
        End Property

        Public ReadOnly Property Area_psh() As JoinCondition
            Get
                If _Area_psh_J is Nothing Then
                    _Area_psh_J = TearOff.Area_psh
                End If
                Return _Area_psh_J
            End Get
        End Property

        Public ReadOnly Property Frente_psh() As JoinCondition
            Get
                If _Frente_psh_J is Nothing Then
                    _Frente_psh_J = TearOff.Frente_psh
                End If
                Return _Frente_psh_J
            End Get
        End Property

        Public ReadOnly Property Profundidade_psh() As JoinCondition
            Get
                If _Profundidade_psh_J is Nothing Then
                    _Profundidade_psh_J = TearOff.Profundidade_psh
                End If
                Return _Profundidade_psh_J
            End Get
        End Property

        Public ReadOnly Property NumLocal_psh() As JoinCondition
            Get
                If _NumLocal_psh_J is Nothing Then
                    _NumLocal_psh_J = TearOff.NumLocal_psh
                End If
                Return _NumLocal_psh_J
            End Get
        End Property

        Public ReadOnly Property EmpresaFlc_psh() As JoinCondition
            Get
                If _EmpresaFlc_psh_J is Nothing Then
                    _EmpresaFlc_psh_J = TearOff.EmpresaFlc_psh
                End If
                Return _EmpresaFlc_psh_J
            End Get
        End Property

        Public ReadOnly Property AluguelPercent_psh() As JoinCondition
            Get
                If _AluguelPercent_psh_J is Nothing Then
                    _AluguelPercent_psh_J = TearOff.AluguelPercent_psh
                End If
                Return _AluguelPercent_psh_J
            End Get
        End Property

        Public ReadOnly Property TipoReceitaInformada_psh() As JoinCondition
            Get
                If _TipoReceitaInformada_psh_J is Nothing Then
                    _TipoReceitaInformada_psh_J = TearOff.TipoReceitaInformada_psh
                End If
                Return _TipoReceitaInformada_psh_J
            End Get
        End Property

        Public ReadOnly Property ValPercenFPP_psh() As JoinCondition
            Get
                If _ValPercenFPP_psh_J is Nothing Then
                    _ValPercenFPP_psh_J = TearOff.ValPercenFPP_psh
                End If
                Return _ValPercenFPP_psh_J
            End Get
        End Property

        ''' <summary>
        ''' Per-JoinClause cache slots. ClearJoinConditions resets them, and a new JoinClause from
        ''' JoinsProxy starts with all of them Nothing.
        ''' </summary>
        Private _NumProp_psh_J As JoinCondition = Nothing
        Private _CodAtividade_psh_J As JoinCondition = Nothing
        Private _ContratoCto_psh_J As JoinCondition = Nothing
        Private _BaseAluguelPercentual_psh_J As JoinCondition = Nothing
        Private _Area_psh_J As JoinCondition = Nothing
        Private _Frente_psh_J As JoinCondition = Nothing
        Private _Profundidade_psh_J As JoinCondition = Nothing
        Private _NumLocal_psh_J As JoinCondition = Nothing
        Private _EmpresaFlc_psh_J As JoinCondition = Nothing
        Private _AluguelPercent_psh_J As JoinCondition = Nothing
        Private _TipoReceitaInformada_psh_J As JoinCondition = Nothing
        Private _ValPercenFPP_psh_J As JoinCondition = Nothing

        ''' <summary>
        ''' Shared with the tear-off. Both AddJoinCondition and the column properties write
        ''' conditions into its JoinConditions dictionary.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the WHERE and aggregate tear-offs, each property first looks up JoinConditions by
        ''' the bare column name. Repeated reads therefore return a single condition per column
        ''' instead of adding duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		
		Public ReadOnly Property NumProp_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				' The key is the ColumnNames constant, which equals the "@"-less parameter name. A
				' condition added through AddJoinCondition with no FromJoinClause is found here
				' too.
				If  _clause.JoinConditions.ContainsKey(ColumnNames.NumProp_psh) then
					where = _clause.JoinConditions(ColumnNames.NumProp_psh)
				Else
					' Defaults to Equal. The final "PropostaShopping" argument is the value that
					' AddJoinCondition passes as Nothing.
					where = New JoinCondition(ColumnNames.NumProp_psh, Parameters.NumProp_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodAtividade_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.CodAtividade_psh) then
					where = _clause.JoinConditions(ColumnNames.CodAtividade_psh)
				Else
					where = New JoinCondition(ColumnNames.CodAtividade_psh, Parameters.CodAtividade_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ContratoCto_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.ContratoCto_psh) then
					where = _clause.JoinConditions(ColumnNames.ContratoCto_psh)
				Else
					where = New JoinCondition(ColumnNames.ContratoCto_psh, Parameters.ContratoCto_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property BaseAluguelPercentual_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.BaseAluguelPercentual_psh) then
					where = _clause.JoinConditions(ColumnNames.BaseAluguelPercentual_psh)
				Else
					where = New JoinCondition(ColumnNames.BaseAluguelPercentual_psh, Parameters.BaseAluguelPercentual_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Area_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Area_psh) then
					where = _clause.JoinConditions(ColumnNames.Area_psh)
				Else
					where = New JoinCondition(ColumnNames.Area_psh, Parameters.Area_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Frente_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Frente_psh) then
					where = _clause.JoinConditions(ColumnNames.Frente_psh)
				Else
					where = New JoinCondition(ColumnNames.Frente_psh, Parameters.Frente_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Profundidade_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Profundidade_psh) then
					where = _clause.JoinConditions(ColumnNames.Profundidade_psh)
				Else
					where = New JoinCondition(ColumnNames.Profundidade_psh, Parameters.Profundidade_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLocal_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.NumLocal_psh) then
					where = _clause.JoinConditions(ColumnNames.NumLocal_psh)
				Else
					where = New JoinCondition(ColumnNames.NumLocal_psh, Parameters.NumLocal_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaFlc_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaFlc_psh) then
					where = _clause.JoinConditions(ColumnNames.EmpresaFlc_psh)
				Else
					where = New JoinCondition(ColumnNames.EmpresaFlc_psh, Parameters.EmpresaFlc_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property AluguelPercent_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.AluguelPercent_psh) then
					where = _clause.JoinConditions(ColumnNames.AluguelPercent_psh)
				Else
					where = New JoinCondition(ColumnNames.AluguelPercent_psh, Parameters.AluguelPercent_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoReceitaInformada_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.TipoReceitaInformada_psh) then
					where = _clause.JoinConditions(ColumnNames.TipoReceitaInformada_psh)
				Else
					where = New JoinCondition(ColumnNames.TipoReceitaInformada_psh, Parameters.TipoReceitaInformada_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPercenFPP_psh() As JoinCondition
			Get
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.ValPercenFPP_psh) then
					where = _clause.JoinConditions(ColumnNames.ValPercenFPP_psh)
				Else
					where = New JoinCondition(ColumnNames.ValPercenFPP_psh, Parameters.ValPercenFPP_psh, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaShopping")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

            ''' <summary>
            ''' The JoinParameter handed over by JoinClause, not the clause itself.
            ''' </summary>
            Private _clause As JoinParameter
		End Class
	End Class
	#End Region

    ''' <summary>
    ''' Gives typed access to the joins registered with the entity's Query. The Joins property
    ''' creates it and hands it to SetJoins.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter


        ''' <summary>
        ''' Returns Nothing for an alias the base list does not contain, so callers must check
        ''' before use. A found alias gets a fresh JoinClause on every call.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return new JoinClause( MyBase.Item(JoinedAlias) )
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region	

	''' <summary>
	''' Forwards straight to the base. The Info overload further down also calls MyBase.AddNew
	''' directly rather than this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row with no parameters, so the Nothing list is passed on. Unlike
    ''' LoadByPrimaryKey, the table name is not wrapped in brackets here. The Boolean comes straight
    ''' from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim Parameters As System.Collections.Specialized.ListDictionary	= Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Adds the key value to a one-entry list and puts the parameter declaration text in front of
    ''' the SELECT. The WHERE text comes from GetWherePrimaryKey, and GetPrimaryKeyFields lists only
    ''' NumProp_psh for it.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumProp_psh AS Integer) As Boolean

		Dim parameters As System.Collections.Specialized.ListDictionary	= New System.Collections.Specialized.ListDictionary

		Dim sqlWhere As String 	= ""

    ' The list key is a Parameter object made by the Parameters class, and the value is the
    ' caller's integer.
    parameters.Add(_PropostaShopping.Parameters.NumProp_psh, NumProp_psh)
		sqlWhere += MyBase.GetWherePrimaryKey

        ' sql starts with whatever CriaDeclaracaoParametros returns for the list. The SELECT is
        ' appended after it, so both go out as one command text.
        Dim sql As String	= UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere


		' In VB, names are case-insensitive and the local variable shadows the nested class, so
		' Parameters here means the local list built above.
		Return MyBase.LoadFromSql(sql, Parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Creates one column-name object and returns that same instance on later calls. ColumnNames is
    ''' hidden from COM, and this object offers the same names as properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As PropostaShoppingColumnNames
        If amc Is Nothing Then
            amc = New PropostaShoppingColumnNames()
        End If
        Return amc
    End Function


	''' <summary>
	''' Each typed property passes this entity's MyFields slot and the column name to GetField, then
	''' converts with the matching Get or Set helper. The VB types follow the Parameters
	''' definitions: Integer for Int.
	''' </summary>
	Public Overridable Property NumProp_psh() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProp_psh, ColumnNames.NumProp_psh))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProp_psh, ColumnNames.NumProp_psh), Value)
		End Set
	End Property

	''' <summary>
	''' String matches the VarChar parameter, which is declared with size 10.
	''' </summary>
	Public Overridable Property CodAtividade_psh() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodAtividade_psh, ColumnNames.CodAtividade_psh))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodAtividade_psh, ColumnNames.CodAtividade_psh), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter, so the values this property can hold run from 0 to 255.
	''' </summary>
	Public Overridable Property ContratoCto_psh() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ContratoCto_psh, ColumnNames.ContratoCto_psh))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ContratoCto_psh, ColumnNames.ContratoCto_psh), Value)
		End Set
	End Property

	Public Overridable Property BaseAluguelPercentual_psh() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BaseAluguelPercentual_psh, ColumnNames.BaseAluguelPercentual_psh))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BaseAluguelPercentual_psh, ColumnNames.BaseAluguelPercentual_psh), Value)
		End Set
	End Property

	''' <summary>
	''' Double matches the adDouble parameter. The same pairing holds for Frente, Profundidade,
	''' AluguelPercent and ValPercenFPP.
	''' </summary>
	Public Overridable Property Area_psh() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Area_psh, ColumnNames.Area_psh))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Area_psh, ColumnNames.Area_psh), Value)
		End Set
	End Property

	Public Overridable Property Frente_psh() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Frente_psh, ColumnNames.Frente_psh))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Frente_psh, ColumnNames.Frente_psh), Value)
		End Set
	End Property

	Public Overridable Property Profundidade_psh() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Profundidade_psh, ColumnNames.Profundidade_psh))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Profundidade_psh, ColumnNames.Profundidade_psh), Value)
		End Set
	End Property

	Public Overridable Property NumLocal_psh() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumLocal_psh, ColumnNames.NumLocal_psh))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumLocal_psh, ColumnNames.NumLocal_psh), Value)
		End Set
	End Property

	''' <summary>
	''' Short matches the SmallInt parameter, with a range of -32768 to 32767.
	''' </summary>
	Public Overridable Property EmpresaFlc_psh() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaFlc_psh, ColumnNames.EmpresaFlc_psh))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaFlc_psh, ColumnNames.EmpresaFlc_psh), Value)
		End Set
	End Property

	Public Overridable Property AluguelPercent_psh() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.AluguelPercent_psh, ColumnNames.AluguelPercent_psh))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.AluguelPercent_psh, ColumnNames.AluguelPercent_psh), Value)
		End Set
	End Property

	Public Overridable Property TipoReceitaInformada_psh() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoReceitaInformada_psh, ColumnNames.TipoReceitaInformada_psh))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoReceitaInformada_psh, ColumnNames.TipoReceitaInformada_psh), Value)
		End Set
	End Property

	Public Overridable Property ValPercenFPP_psh() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValPercenFPP_psh, ColumnNames.ValPercenFPP_psh))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValPercenFPP_psh, ColumnNames.ValPercenFPP_psh), Value)
		End Set
	End Property


 	''' <summary>
 	''' String twin of NumProp_psh. A null column reads as an empty string without calling the typed
 	''' getter. A non-empty value is converted with SetIntegerAsString and then written through the
 	''' typed setter.
 	''' </summary>
 	Public Overridable Property s_NumProp_psh() As String
		Get
			If IsColumnNull(ColumnNames.NumProp_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProp_psh, ColumnNames.NumProp_psh))
			End If
		End Get
		Set(ByVal Value As String)
			' In VB, Nothing = String.Empty is True, so assigning either one nulls the column.
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.NumProp_psh)
			Else
				Me.NumProp_psh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because an empty string turns into null, this property cannot store an empty code. Only the
	''' typed CodAtividade_psh property can.
	''' </summary>
	Public Overridable Property s_CodAtividade_psh() As String
		Get
			If IsColumnNull(ColumnNames.CodAtividade_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodAtividade_psh, ColumnNames.CodAtividade_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.CodAtividade_psh)
			Else
				Me.CodAtividade_psh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte twin: text is converted with SetByteAsString before the typed setter enforces the 0 to
	''' 255 range.
	''' </summary>
	Public Overridable Property s_ContratoCto_psh() As String
		Get
			If IsColumnNull(ColumnNames.ContratoCto_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ContratoCto_psh, ColumnNames.ContratoCto_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.ContratoCto_psh)
			Else
				Me.ContratoCto_psh = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_BaseAluguelPercentual_psh() As String
		Get
			If IsColumnNull(ColumnNames.BaseAluguelPercentual_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.BaseAluguelPercentual_psh, ColumnNames.BaseAluguelPercentual_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.BaseAluguelPercentual_psh)
			Else
				Me.BaseAluguelPercentual_psh = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Double twin. A column read as null comes back as an empty string, and writing that empty
	''' string back keeps it null.
	''' </summary>
	Public Overridable Property s_Area_psh() As String
		Get
			If IsColumnNull(ColumnNames.Area_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Area_psh, ColumnNames.Area_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.Area_psh)
			Else
				Me.Area_psh = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Frente_psh() As String
		Get
			If IsColumnNull(ColumnNames.Frente_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Frente_psh, ColumnNames.Frente_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.Frente_psh)
			Else
				Me.Frente_psh = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Profundidade_psh() As String
		Get
			If IsColumnNull(ColumnNames.Profundidade_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Profundidade_psh, ColumnNames.Profundidade_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.Profundidade_psh)
			Else
				Me.Profundidade_psh = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumLocal_psh() As String
		Get
			If IsColumnNull(ColumnNames.NumLocal_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLocal_psh, ColumnNames.NumLocal_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.NumLocal_psh)
			Else
				Me.NumLocal_psh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Short twin. It follows the same null rules as the other s_ properties.
	''' </summary>
	Public Overridable Property s_EmpresaFlc_psh() As String
		Get
			If IsColumnNull(ColumnNames.EmpresaFlc_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaFlc_psh, ColumnNames.EmpresaFlc_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.EmpresaFlc_psh)
			Else
				Me.EmpresaFlc_psh = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AluguelPercent_psh() As String
		Get
			If IsColumnNull(ColumnNames.AluguelPercent_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AluguelPercent_psh, ColumnNames.AluguelPercent_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.AluguelPercent_psh)
			Else
				Me.AluguelPercent_psh = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoReceitaInformada_psh() As String
		Get
			If IsColumnNull(ColumnNames.TipoReceitaInformada_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoReceitaInformada_psh, ColumnNames.TipoReceitaInformada_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.TipoReceitaInformada_psh)
			Else
				Me.TipoReceitaInformada_psh = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValPercenFPP_psh() As String
		Get
			If IsColumnNull(ColumnNames.ValPercenFPP_psh) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPercenFPP_psh, ColumnNames.ValPercenFPP_psh))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.ValPercenFPP_psh)
			Else
				Me.ValPercenFPP_psh = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

    ''' <summary>
    ''' One WhereClause per entity. Its cached parameters therefore survive between reads until
    ''' WhereClauseReset is called.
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
    ''' One AggregateClause per entity, built on the first read and shared after that.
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
    ''' Builds the column list and the "?" placeholders from the same parameter collection, so their
    ''' orders always match. With all twelve parameters, the text becomes INSERT INTO
    ''' [PropostaShopping] ([NumProp_psh],...,[ValPercenFPP_psh]) VALUES (?,...,?) with twelve
    ''' placeholders.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command		= New CommandClass

        Dim columns As StringBuilder	= New StringBuilder()
        Dim values As StringBuilder	= New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Parameter order is set by CreateParameters. It decides both the column order and which
		' placeholder each value fills.
		Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            columns.Append("[")
            ' Every "@" is removed from the parameter name, so the text after it must match the
            ' column name exactly.
            columns.Append( p.Name.Replace("@", ""))
		    columns.Append("],")
            values.Append("?,")
        Next

		' Length - 1 drops the trailing comma from both builders. CreateParameters always appends
		' twelve parameters, so neither builder is empty here.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0,  columns.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

    End Function

    ''' <summary>
    ''' Uses the same twelve parameters as the insert command. The statement text is produced by
    ''' GetSQLUpdate from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

    End Function

    ''' <summary>
    ''' Carries only the key parameter. The text is the declaration from CriaDeclaracaoParametros
    ''' followed by a DELETE limited by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim wc As StringBuilder		= New StringBuilder

		Dim cmd As Command		= New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText


		cmd.Parameters.Append( _PropostaShopping.Parameters.NumProp_psh )
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText +=  "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd

    End Function

    ''' <summary>
    ''' The single ordered list that insert and update both depend on. A new column has to be added
    ''' here and also to ColumnNames, Parameters, MyFields, the typed properties and the Info copy
    ''' code. Each Parameters read calls CriaADODBAParameter again.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        cmd.Parameters.Append(_PropostaShopping.Parameters.NumProp_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.CodAtividade_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.ContratoCto_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.BaseAluguelPercentual_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.Area_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.Frente_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.Profundidade_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.NumLocal_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.EmpresaFlc_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.AluguelPercent_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.TipoReceitaInformada_psh)
        cmd.Parameters.Append(_PropostaShopping.Parameters.ValPercenFPP_psh)

    End Sub

    ''' <summary>
    ''' Only NumProp_psh. This matches the single key parameter that LoadByPrimaryKey and
    ''' GetDeleteCommand supply.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String() 

        Return New String() {"NumProp_psh"}
                
    End Function

    ''' <summary>
    ''' Shadows the base Item with a Sub that moves the current row to a position instead of
    ''' returning a value. Every branch starts from Rewind.
    ''' </summary>
    Public Shadows Sub Item(Index As Integer)

        ' An Index at or past RowCount steps RowCount - 1 times from the start, which ends on the
        ' last row; 10 rows take 9 steps. With no rows, any Index of 0 or more takes this branch
        ' and only rewinds.
        If (index >= Me.RowCount) Then

            Me.Rewind()
            For i As Integer = 0 To Me.RowCount -2
                Me.MoveNext()
            Next
            Return
        End If

        ' A negative Index is treated like 0 and leaves the cursor on the first row.
        If index <= 0 Then
            Me.Rewind()
            Return
        End If

        ' An Index k between 1 and RowCount - 1 takes k MoveNext steps after Rewind. Index 3, for
        ' example, lands on the fourth row.
        Me.Rewind()
        For i As Integer = 0 To index-1
            Me.MoveNext()
        Next

    End Sub

	''' <summary>
	''' Created on the first read of Joins and handed to the Query once.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = new JoinsProxy()
                ' SetJoins runs only when the proxy is created, so the Query holds the same
                ' instance that callers get from Joins.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the required-field check. Throw with no argument rethrows the original exception with
    ''' its stack unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPropostaShoppingInfo As PropostaShoppingInfo)
        Try
            ValidaDadosNotNull(objPropostaShoppingInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumProp_psh As Integer)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are Nothing into a comma-terminated list, such as
    ''' CodAtividade_psh, and throws ExceptionValoresInvalidos with that list. An empty string is
    ''' not Nothing, so it passes this check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPropostaShoppingInfo As PropostaShoppingInfo)

        Dim strAuxiliar As String = ""

        Try

            If objPropostaShoppingInfo.CodAtividade_psh Is Nothing Then
                strAuxiliar += "CodAtividade_psh,"
            End If

            If strAuxiliar <> "" Then
                ' Throws only when at least one name was collected. The first argument is passed
                ' as an empty string.
                Throw New ExceptionValoresInvalidos("", strAuxiliar)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates first, then picks a row. If rows are loaded, it searches by key and appends a new
    ''' row only when the search ends at EOF. A matching row is overwritten instead. With no rows
    ''' loaded, it appends without searching.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPropostaShoppingInfo As PropostaShoppingInfo)

        Try

		ValidaDados(objPropostaShoppingInfo)

            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPropostaShoppingInfo)

			' The search ending at EOF is taken to mean that no loaded row has this key.
			If Me.DefaultView.EOF Then
			    MyBase.AddNew()
			End If
            Else
                MyBase.AddNew()
            End If

		    ' Copies all twelve values through the typed setters onto whichever row is now
		    ' current, the key included.
		    Me.NumProp_psh = objPropostaShoppingInfo.NumProp_psh
		    Me.CodAtividade_psh = objPropostaShoppingInfo.CodAtividade_psh
		    Me.ContratoCto_psh = objPropostaShoppingInfo.ContratoCto_psh
		    Me.BaseAluguelPercentual_psh = objPropostaShoppingInfo.BaseAluguelPercentual_psh
		    Me.Area_psh = objPropostaShoppingInfo.Area_psh
		    Me.Frente_psh = objPropostaShoppingInfo.Frente_psh
		    Me.Profundidade_psh = objPropostaShoppingInfo.Profundidade_psh
		    Me.NumLocal_psh = objPropostaShoppingInfo.NumLocal_psh
		    Me.EmpresaFlc_psh = objPropostaShoppingInfo.EmpresaFlc_psh
		    Me.AluguelPercent_psh = objPropostaShoppingInfo.AluguelPercent_psh
		    Me.TipoReceitaInformada_psh = objPropostaShoppingInfo.TipoReceitaInformada_psh
		    Me.ValPercenFPP_psh = objPropostaShoppingInfo.ValPercenFPP_psh

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Unlike AddNew, this does no row lookup. After validation, the Info goes straight to the base
    ''' Insert.
    ''' </summary>
    Public Sub Insert(ByVal objPropostaShoppingInfo As PropostaShoppingInfo)

        Try

		ValidaDados(objPropostaShoppingInfo)

            MyBase.Insert(objPropostaShoppingInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the same way as Insert, then hands the Info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPropostaShoppingInfo As PropostaShoppingInfo)

        Try

		ValidaDados(objPropostaShoppingInfo)

            MyBase.Alter(objPropostaShoppingInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the key in an Info with only NumProp_psh set and delegates to the Info overload. That
    ''' overload calls ValidaDELETE again.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumProp_psh As Integer)
        Try
            ValidaDELETE(NumProp_psh)


            Dim objPropostaShoppingInfo As PropostaShoppingInfo = New PropostaShoppingInfo
            objPropostaShoppingInfo.NumProp_psh = NumProp_psh
            Delete(objPropostaShoppingInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first. Then, if rows are loaded, it looks up the same key between
    ''' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro and removes the match from the loaded
    ''' rows. If no loaded row matches, the loaded rows stay as they are.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPropostaShoppingInfo As PropostaShoppingInfo)

        Dim objPropostaShopping As PropostaShopping = New PropostaShopping()

        Try

            ValidaDELETE(objPropostaShoppingInfo.NumProp_psh)

            MyBase.Delete(objPropostaShoppingInfo)

            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh Info carrying only the key is used for the search, so the caller's
                ' object is not passed to FindByPrimaryKey.
                Dim objInfoPropostaShopping As PropostaShoppingInfo = New PropostaShoppingInfo
                objInfoPropostaShopping.NumProp_psh = objPropostaShoppingInfo.NumProp_psh
                MyBase.FindByPrimaryKey(objInfoPropostaShopping)

                If Not Me.DefaultView.EOF Then
                    ' Both calls use adAffectCurrent, so only the row that the search landed on is
                    ' removed and accepted.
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
    ''' Retorna objeto PropostaShoppingInfo com os valores da linha atual.
    ''' </summary>
    Public Function GetInfoData() As PropostaShoppingInfo

        ' Built before the check, so a caller always gets an object back, even with no current
        ' row.
        Dim objPropostaShoppingInfo As PropostaShoppingInfo = New PropostaShoppingInfo

        ' EOF or BOF true means the recordset has no current row. The returned object then
        ' holds only default values.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
	    objPropostaShoppingInfo.NumProp_psh = Me.NumProp_psh
	    objPropostaShoppingInfo.CodAtividade_psh = Me.CodAtividade_psh
	    objPropostaShoppingInfo.ContratoCto_psh = Me.ContratoCto_psh
	    objPropostaShoppingInfo.BaseAluguelPercentual_psh = Me.BaseAluguelPercentual_psh
	    objPropostaShoppingInfo.Area_psh = Me.Area_psh
	    objPropostaShoppingInfo.Frente_psh = Me.Frente_psh
	    objPropostaShoppingInfo.Profundidade_psh = Me.Profundidade_psh
	    objPropostaShoppingInfo.NumLocal_psh = Me.NumLocal_psh
	    objPropostaShoppingInfo.EmpresaFlc_psh = Me.EmpresaFlc_psh
	    objPropostaShoppingInfo.AluguelPercent_psh = Me.AluguelPercent_psh
	    objPropostaShoppingInfo.TipoReceitaInformada_psh = Me.TipoReceitaInformada_psh
	    objPropostaShoppingInfo.ValPercenFPP_psh = Me.ValPercenFPP_psh
        End If

        Return objPropostaShoppingInfo

    End Function


    ''' <summary>
    ''' ComClass wrapper that returns the ColumnNames constants as instance properties.
    ''' ColumnNamesCOM returns one shared instance of it.
    ''' </summary>
    <ComClass()>
    Public Class PropostaShoppingColumnNames
 
        Public ReadOnly Property NumProp_psh() As String
            Get
                Return ColumnNames.NumProp_psh
            End Get
        End Property

        Public ReadOnly Property CodAtividade_psh() As String
            Get
                Return ColumnNames.CodAtividade_psh
            End Get
        End Property

        Public ReadOnly Property ContratoCto_psh() As String
            Get
                Return ColumnNames.ContratoCto_psh
            End Get
        End Property

        Public ReadOnly Property BaseAluguelPercentual_psh() As String
            Get
                Return ColumnNames.BaseAluguelPercentual_psh
            End Get
        End Property

        Public ReadOnly Property Area_psh() As String
            Get
                Return ColumnNames.Area_psh
            End Get
        End Property

        Public ReadOnly Property Frente_psh() As String
            Get
                Return ColumnNames.Frente_psh
            End Get
        End Property

        Public ReadOnly Property Profundidade_psh() As String
            Get
                Return ColumnNames.Profundidade_psh
            End Get
        End Property

        Public ReadOnly Property NumLocal_psh() As String
            Get
                Return ColumnNames.NumLocal_psh
            End Get
        End Property

        Public ReadOnly Property EmpresaFlc_psh() As String
            Get
                Return ColumnNames.EmpresaFlc_psh
            End Get
        End Property

        Public ReadOnly Property AluguelPercent_psh() As String
            Get
                Return ColumnNames.AluguelPercent_psh
            End Get
        End Property

        Public ReadOnly Property TipoReceitaInformada_psh() As String
            Get
                Return ColumnNames.TipoReceitaInformada_psh
            End Get
        End Property

        Public ReadOnly Property ValPercenFPP_psh() As String
            Get
                Return ColumnNames.ValPercenFPP_psh
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each getter calls CriaADODBAParameter again with the "@" name, the type and the size or
    ''' precision. The WHERE, aggregate and join clauses and every command draw their parameters
    ''' from here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class Parameters
	
        Public Shared ReadOnly Property NumProp_psh As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the integer types (Int, TinyInt, SmallInt). Only the
                ' VarChar parameter gets a size, 10.
                Return UAUADODBUtil.CriaADODBAParameter( "@NumProp_psh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodAtividade_psh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@CodAtividade_psh", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property ContratoCto_psh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@ContratoCto_psh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BaseAluguelPercentual_psh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@BaseAluguelPercentual_psh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Area_psh As UAUADODB.Parameter
            Get
                ' The double parameters take two trailing numbers: 10 and 2 here and for Frente
                ' and Profundidade, 18 and 6 for AluguelPercent and ValPercenFPP.
                Return UAUADODBUtil.CriaADODBAParameter( "@Area_psh", DataTypeEnum.adDouble, 10, 2)
            End Get
        End Property

        Public Shared ReadOnly Property Frente_psh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@Frente_psh", DataTypeEnum.adDouble, 10, 2)
            End Get
        End Property

        Public Shared ReadOnly Property Profundidade_psh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@Profundidade_psh", DataTypeEnum.adDouble, 10, 2)
            End Get
        End Property

        Public Shared ReadOnly Property NumLocal_psh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@NumLocal_psh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaFlc_psh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@EmpresaFlc_psh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AluguelPercent_psh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@AluguelPercent_psh", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property TipoReceitaInformada_psh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@TipoReceitaInformada_psh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValPercenFPP_psh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@ValPercenFPP_psh", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants serve as GetField names, IsColumnNull arguments, WHERE and aggregate column
    ''' names and join dictionary keys. Each must equal its Parameters name without the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)>
    Public Class ColumnNames

        Public Const NumProp_psh As String = "NumProp_psh"
        Public Const CodAtividade_psh As String = "CodAtividade_psh"
        Public Const ContratoCto_psh As String = "ContratoCto_psh"
        Public Const BaseAluguelPercentual_psh As String = "BaseAluguelPercentual_psh"
        Public Const Area_psh As String = "Area_psh"
        Public Const Frente_psh As String = "Frente_psh"
        Public Const Profundidade_psh As String = "Profundidade_psh"
        Public Const NumLocal_psh As String = "NumLocal_psh"
        Public Const EmpresaFlc_psh As String = "EmpresaFlc_psh"
        Public Const AluguelPercent_psh As String = "AluguelPercent_psh"
        Public Const TipoReceitaInformada_psh As String = "TipoReceitaInformada_psh"
        Public Const ValPercenFPP_psh As String = "ValPercenFPP_psh"

    End Class

    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot to GetField along with the
    ''' column name, so the slots and the ColumnNames constants must stay paired.
    ''' </summary>
    Private class MyFields

		Private _NumProp_psh As UAUADODB.Field
		Private _CodAtividade_psh As UAUADODB.Field
		Private _ContratoCto_psh As UAUADODB.Field
		Private _BaseAluguelPercentual_psh As UAUADODB.Field
		Private _Area_psh As UAUADODB.Field
		Private _Frente_psh As UAUADODB.Field
		Private _Profundidade_psh As UAUADODB.Field
		Private _NumLocal_psh As UAUADODB.Field
		Private _EmpresaFlc_psh As UAUADODB.Field
		Private _AluguelPercent_psh As UAUADODB.Field
		Private _TipoReceitaInformada_psh As UAUADODB.Field
		Private _ValPercenFPP_psh As UAUADODB.Field

        Public Property NumProp_psh As UAUADODB.Field
            Get
                Return Me._NumProp_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._NumProp_psh = value
            End Set
        End Property 

        Public Property CodAtividade_psh As UAUADODB.Field
            Get
                Return Me._CodAtividade_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._CodAtividade_psh = value
            End Set
        End Property 

        Public Property ContratoCto_psh As UAUADODB.Field
            Get
                Return Me._ContratoCto_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._ContratoCto_psh = value
            End Set
        End Property 

        Public Property BaseAluguelPercentual_psh As UAUADODB.Field
            Get
                Return Me._BaseAluguelPercentual_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._BaseAluguelPercentual_psh = value
            End Set
        End Property 

        Public Property Area_psh As UAUADODB.Field
            Get
                Return Me._Area_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._Area_psh = value
            End Set
        End Property 

        Public Property Frente_psh As UAUADODB.Field
            Get
                Return Me._Frente_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._Frente_psh = value
            End Set
        End Property 

        Public Property Profundidade_psh As UAUADODB.Field
            Get
                Return Me._Profundidade_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._Profundidade_psh = value
            End Set
        End Property 

        Public Property NumLocal_psh As UAUADODB.Field
            Get
                Return Me._NumLocal_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._NumLocal_psh = value
            End Set
        End Property 

        Public Property EmpresaFlc_psh As UAUADODB.Field
            Get
                Return Me._EmpresaFlc_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._EmpresaFlc_psh = value
            End Set
        End Property 

        Public Property AluguelPercent_psh As UAUADODB.Field
            Get
                Return Me._AluguelPercent_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._AluguelPercent_psh = value
            End Set
        End Property 

        Public Property TipoReceitaInformada_psh As UAUADODB.Field
            Get
                Return Me._TipoReceitaInformada_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._TipoReceitaInformada_psh = value
            End Set
        End Property 

        Public Property ValPercenFPP_psh As UAUADODB.Field
            Get
                Return Me._ValPercenFPP_psh
            End Get
            Set(value As UAUADODB.Field)
                Me._ValPercenFPP_psh = value
            End Set
        End Property 

    End Class

    ''' <summary>
    ''' Created together with the entity and shared by every typed property.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Stays Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM first runs.
    ''' </summary>
    Private amc As PropostaShoppingColumnNames

End Class
