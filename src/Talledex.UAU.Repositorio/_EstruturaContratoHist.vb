' Maps rows of the EstruturaContratoHist table onto a recordset-backed entity. Typed and text
' properties read and write the row under the cursor, LoadAll and LoadByPrimaryKey fill the
' recordset, and the Get...Command overrides build the parameterized statements that the base
' class runs. Filters, aggregates and joins are built through nested clause objects. Each clause
' holds either the entity or a join parameter and registers new parameters in the shared Query the
' first time a column is read. Parameters is the one place that defines names, types and sizes,
' and every command, clause and join condition draws on it. The info-object methods near the end
' validate the data before handing it to the base class for any write.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Entity for the table EstruturaContratoHist, with a five-column primary key. It builds its own
''' INSERT, UPDATE and DELETE commands and keeps the loaded recordset in step on AddNew and Delete.
''' </summary>
Public MustInherit Class _EstruturaContratoHist
    Inherits SqlClientEntity

    ''' <summary>
    ''' This has to run before any statement is built, because every command, where parameter and
    ''' load reads QuerySource.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name used in every generated statement. The other statements
        ' wrap it in brackets, but LoadAll concatenates it bare, so it has to stay a plain
        ' identifier.
        Me.QuerySource = "EstruturaContratoHist"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' The clause keeps a reference to the entity it filters. Each of its column properties goes
    ''' through TearOff, so every where parameter ends up registered under QuerySource in that
    ''' entity's Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Every property here creates a new equality parameter and adds it to the query on each
        ''' access. Read these directly to put the same column in the WHERE more than once. The
        ''' cached properties of WhereClause add each column only once.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            ''' <summary>
            ''' Stores the owning clause. As a nested class, this type can read the clause's private
            ''' _entity field, which is how it reaches Query and QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            ''' <summary>
            ''' Builds an Equal comparison for the column from a parameter obtained from Parameters.
            ''' It registers the comparison against the table name before returning it, so the
            ''' caller is working on the same object that the query now holds.
            ''' </summary>
            Public ReadOnly Property Empresa_estHist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.Empresa_estHist, Parameters.Empresa_estHist, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter. Merely reading the property, even
                    ' from a debugger watch, therefore adds another condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            ''' <summary>
            ''' Contrato_estHist is one of the five key columns. Its parameter is typed Int.
            ''' </summary>
            Public ReadOnly Property Contrato_estHist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.Contrato_estHist, Parameters.Contrato_estHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            ''' <summary>
            ''' NumHist_esthist is a key column whose name ends in a lowercase "esthist". The
            ''' literal, the constant and the parameter name all follow that exact casing.
            ''' </summary>
            Public ReadOnly Property NumHist_esthist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.NumHist_esthist, Parameters.NumHist_esthist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            Public ReadOnly Property Item_estHist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.Item_estHist, Parameters.Item_estHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            ''' <summary>
            ''' Sequencia_estHist is the only text column in the key. Its parameter is VarChar with
            ''' length 20.
            ''' </summary>
            Public ReadOnly Property Sequencia_estHist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.Sequencia_estHist, Parameters.Sequencia_estHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            Public ReadOnly Property Serv_estHist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.Serv_estHist, Parameters.Serv_estHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            Public ReadOnly Property Tipo_estHist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.Tipo_estHist, Parameters.Tipo_estHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            Public ReadOnly Property CodItem_estHist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.CodItem_estHist, Parameters.CodItem_estHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            ''' <summary>
            ''' This is an equality test on a Double column. An exact-match comparison on a floating
            ''' value succeeds only when the stored value is the same double.
            ''' </summary>
            Public ReadOnly Property Qtde_estHist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.Qtde_estHist, Parameters.Qtde_estHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            Public ReadOnly Property Preco_estHist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.Preco_estHist, Parameters.Preco_estHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            Public ReadOnly Property Usuario_estHist() As WhereParameter
                Get
                    Dim parametroWhere As WhereParameter = New WhereParameter(ColumnNames.Usuario_estHist, Parameters.Usuario_estHist, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property


            ''' <summary>
            ''' This is set only by the constructor. Every property reaches the entity's Query
            ''' through it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Each read of a TearOff property adds a new where parameter to the query. Caching it here
        ''' means repeated use of Where.Empresa_estHist adds the parameter once, until
        ''' WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_estHist() As WhereParameter 
            Get
                If _Empresa_estHist_W Is Nothing Then
                    _Empresa_estHist_W = TearOff.Empresa_estHist
                End If
                Return _Empresa_estHist_W
            End Get
        End Property

        ''' <summary>
        ''' Each cached property fills its slot on first read. The slot stays filled until
        ''' WhereClauseReset clears all of them at once.
        ''' </summary>
        Public ReadOnly Property Contrato_estHist() As WhereParameter 
            Get
                If _Contrato_estHist_W Is Nothing Then
                    _Contrato_estHist_W = TearOff.Contrato_estHist
                End If
                Return _Contrato_estHist_W
            End Get
        End Property

        Public ReadOnly Property NumHist_esthist() As WhereParameter 
            Get
                If _NumHist_esthist_W Is Nothing Then
                    _NumHist_esthist_W = TearOff.NumHist_esthist
                End If
                Return _NumHist_esthist_W
            End Get
        End Property

        Public ReadOnly Property Item_estHist() As WhereParameter 
            Get
                If _Item_estHist_W Is Nothing Then
                    _Item_estHist_W = TearOff.Item_estHist
                End If
                Return _Item_estHist_W
            End Get
        End Property

        Public ReadOnly Property Sequencia_estHist() As WhereParameter 
            Get
                If _Sequencia_estHist_W Is Nothing Then
                    _Sequencia_estHist_W = TearOff.Sequencia_estHist
                End If
                Return _Sequencia_estHist_W
            End Get
        End Property

        Public ReadOnly Property Serv_estHist() As WhereParameter 
            Get
                If _Serv_estHist_W Is Nothing Then
                    _Serv_estHist_W = TearOff.Serv_estHist
                End If
                Return _Serv_estHist_W
            End Get
        End Property

        Public ReadOnly Property Tipo_estHist() As WhereParameter 
            Get
                If _Tipo_estHist_W Is Nothing Then
                    _Tipo_estHist_W = TearOff.Tipo_estHist
                End If
                Return _Tipo_estHist_W
            End Get
        End Property

        Public ReadOnly Property CodItem_estHist() As WhereParameter 
            Get
                If _CodItem_estHist_W Is Nothing Then
                    _CodItem_estHist_W = TearOff.CodItem_estHist
                End If
                Return _CodItem_estHist_W
            End Get
        End Property

        Public ReadOnly Property Qtde_estHist() As WhereParameter 
            Get
                If _Qtde_estHist_W Is Nothing Then
                    _Qtde_estHist_W = TearOff.Qtde_estHist
                End If
                Return _Qtde_estHist_W
            End Get
        End Property

        Public ReadOnly Property Preco_estHist() As WhereParameter 
            Get
                If _Preco_estHist_W Is Nothing Then
                    _Preco_estHist_W = TearOff.Preco_estHist
                End If
                Return _Preco_estHist_W
            End Get
        End Property

        Public ReadOnly Property Usuario_estHist() As WhereParameter 
            Get
                If _Usuario_estHist_W Is Nothing Then
                    _Usuario_estHist_W = TearOff.Usuario_estHist
                End If
                Return _Usuario_estHist_W
            End Get
        End Property

        ''' <summary>
        ''' There is one cache slot per column. A slot is Nothing until its property is first read,
        ''' and becomes Nothing again after WhereClauseReset.
        ''' </summary>
        Private _Empresa_estHist_W As WhereParameter = Nothing
        Private _Contrato_estHist_W As WhereParameter = Nothing
        Private _NumHist_esthist_W As WhereParameter = Nothing
        Private _Item_estHist_W As WhereParameter = Nothing
        Private _Sequencia_estHist_W As WhereParameter = Nothing
        Private _Serv_estHist_W As WhereParameter = Nothing
        Private _Tipo_estHist_W As WhereParameter = Nothing
        Private _CodItem_estHist_W As WhereParameter = Nothing
        Private _Qtde_estHist_W As WhereParameter = Nothing
        Private _Preco_estHist_W As WhereParameter = Nothing
        Private _Usuario_estHist_W As WhereParameter = Nothing

            ''' <summary>
            ''' Without this call, the conditions added for an earlier query stay in Query, and the
            ''' cached properties keep returning those same parameter objects.
            ''' </summary>
            Public Sub WhereClauseReset()

            _Empresa_estHist_W = Nothing
            _Contrato_estHist_W = Nothing
            _NumHist_esthist_W = Nothing
            _Item_estHist_W = Nothing
            _Sequencia_estHist_W = Nothing
            _Serv_estHist_W = Nothing
            _Tipo_estHist_W = Nothing
            _CodItem_estHist_W = Nothing
            _Qtde_estHist_W = Nothing
            _Preco_estHist_W = Nothing
            _Usuario_estHist_W = Nothing
                ' The cached parameters must be cleared together with the query's list. Clearing
                ' only the cache would make the next access add a second where parameter for the
                ' same column. Flushing only the query would leave cached parameters that are no
                ' longer in it.
                Me._entity.Query.FlushWhereParameters()

            End Sub
    
        ''' <summary>
        ''' This is the BusinessEntity whose Query receives every where parameter. The nested
        ''' tear-off reads it through _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' The tear-off is created once per clause and then reused, so the cached properties and
        ''' direct TearOff reads share one instance. The tear-off itself keeps no per-column state,
        ''' so only the cache decides whether a column is added again.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffWhereParameter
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
    ''' This mirrors WhereClause but works on aggregates. Parameters are added through
    ''' AddAggregateParameter, which is not given QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every property here creates a new aggregate parameter and adds it to the query on each
        ''' access. The cached properties of AggregateClause add each column only once.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' Stores the owning clause, whose private _entity field gives access to the entity's
            ''' Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
		''' <summary>
		''' Builds an aggregate parameter for this column with no operand, adds it to the query, and
		''' returns it. Each read adds another one.
		''' </summary>
		Public ReadOnly Property Empresa_estHist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_estHist, Parameters.Empresa_estHist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property

		Public ReadOnly Property Contrato_estHist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_estHist, Parameters.Contrato_estHist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property

		Public ReadOnly Property NumHist_esthist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_esthist, Parameters.NumHist_esthist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property

		Public ReadOnly Property Item_estHist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Item_estHist, Parameters.Item_estHist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property

		Public ReadOnly Property Sequencia_estHist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_estHist, Parameters.Sequencia_estHist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property

		Public ReadOnly Property Serv_estHist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Serv_estHist, Parameters.Serv_estHist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property

		Public ReadOnly Property Tipo_estHist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_estHist, Parameters.Tipo_estHist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property

		Public ReadOnly Property CodItem_estHist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodItem_estHist, Parameters.CodItem_estHist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property

		Public ReadOnly Property Qtde_estHist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_estHist, Parameters.Qtde_estHist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property

		Public ReadOnly Property Preco_estHist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Preco_estHist, Parameters.Preco_estHist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property

		Public ReadOnly Property Usuario_estHist() As AggregateParameter
			Get
				Dim parametroAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_estHist, Parameters.Usuario_estHist)
				Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
				Return parametroAggregate		
			End Get
		End Property


            ''' <summary>
            ''' This is set only by the constructor and is shared by all eleven properties.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region	

		''' <summary>
		''' Cached for the same reason as in WhereClause: repeated reads add the aggregate once,
		''' until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_estHist() As AggregateParameter 
			Get
				If _Empresa_estHist_W Is Nothing Then
					_Empresa_estHist_W = TearOff.Empresa_estHist
				End If
				Return _Empresa_estHist_W
			End Get
		End Property

		''' <summary>
		''' The cached aggregate properties follow the same fill-on-first-read rule as the where
		''' properties above, with AggregateClauseReset as the only way to empty the slots.
		''' </summary>
		Public ReadOnly Property Contrato_estHist() As AggregateParameter 
			Get
				If _Contrato_estHist_W Is Nothing Then
					_Contrato_estHist_W = TearOff.Contrato_estHist
				End If
				Return _Contrato_estHist_W
			End Get
		End Property

		Public ReadOnly Property NumHist_esthist() As AggregateParameter 
			Get
				If _NumHist_esthist_W Is Nothing Then
					_NumHist_esthist_W = TearOff.NumHist_esthist
				End If
				Return _NumHist_esthist_W
			End Get
		End Property

		Public ReadOnly Property Item_estHist() As AggregateParameter 
			Get
				If _Item_estHist_W Is Nothing Then
					_Item_estHist_W = TearOff.Item_estHist
				End If
				Return _Item_estHist_W
			End Get
		End Property

		Public ReadOnly Property Sequencia_estHist() As AggregateParameter 
			Get
				If _Sequencia_estHist_W Is Nothing Then
					_Sequencia_estHist_W = TearOff.Sequencia_estHist
				End If
				Return _Sequencia_estHist_W
			End Get
		End Property

		Public ReadOnly Property Serv_estHist() As AggregateParameter 
			Get
				If _Serv_estHist_W Is Nothing Then
					_Serv_estHist_W = TearOff.Serv_estHist
				End If
				Return _Serv_estHist_W
			End Get
		End Property

		Public ReadOnly Property Tipo_estHist() As AggregateParameter 
			Get
				If _Tipo_estHist_W Is Nothing Then
					_Tipo_estHist_W = TearOff.Tipo_estHist
				End If
				Return _Tipo_estHist_W
			End Get
		End Property

		Public ReadOnly Property CodItem_estHist() As AggregateParameter 
			Get
				If _CodItem_estHist_W Is Nothing Then
					_CodItem_estHist_W = TearOff.CodItem_estHist
				End If
				Return _CodItem_estHist_W
			End Get
		End Property

		Public ReadOnly Property Qtde_estHist() As AggregateParameter 
			Get
				If _Qtde_estHist_W Is Nothing Then
					_Qtde_estHist_W = TearOff.Qtde_estHist
				End If
				Return _Qtde_estHist_W
			End Get
		End Property

		Public ReadOnly Property Preco_estHist() As AggregateParameter 
			Get
				If _Preco_estHist_W Is Nothing Then
					_Preco_estHist_W = TearOff.Preco_estHist
				End If
				Return _Preco_estHist_W
			End Get
		End Property

		Public ReadOnly Property Usuario_estHist() As AggregateParameter 
			Get
				If _Usuario_estHist_W Is Nothing Then
					_Usuario_estHist_W = TearOff.Usuario_estHist
				End If
				Return _Usuario_estHist_W
			End Get
		End Property

        ''' <summary>
        ''' There is one slot per column, holding the AggregateParameter first returned by the
        ''' tear-off.
        ''' </summary>
        Private _Empresa_estHist_W As AggregateParameter = Nothing
		Private _Contrato_estHist_W As AggregateParameter = Nothing
		Private _NumHist_esthist_W As AggregateParameter = Nothing
		Private _Item_estHist_W As AggregateParameter = Nothing
		Private _Sequencia_estHist_W As AggregateParameter = Nothing
		Private _Serv_estHist_W As AggregateParameter = Nothing
		Private _Tipo_estHist_W As AggregateParameter = Nothing
		Private _CodItem_estHist_W As AggregateParameter = Nothing
		Private _Qtde_estHist_W As AggregateParameter = Nothing
		Private _Preco_estHist_W As AggregateParameter = Nothing
		Private _Usuario_estHist_W As AggregateParameter = Nothing

        ''' <summary>
        ''' This is the entity whose Query collects the aggregate parameters. The nested tear-off
        ''' reads it through _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' The clause is created by the entity's Aggregate property, which passes the entity
        ''' itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


            ''' <summary>
            ''' The two resets are independent. Calling this leaves the where cache and the where
            ''' parameters in the query untouched, and WhereClauseReset leaves the aggregates
            ''' untouched.
            ''' </summary>
            Public Sub AggregateClauseReset()

            _Empresa_estHist_W = Nothing
            _Contrato_estHist_W = Nothing
            _NumHist_esthist_W = Nothing
            _Item_estHist_W = Nothing
            _Sequencia_estHist_W = Nothing
            _Serv_estHist_W = Nothing
            _Tipo_estHist_W = Nothing
            _CodItem_estHist_W = Nothing
            _Qtde_estHist_W = Nothing
            _Preco_estHist_W = Nothing
            _Usuario_estHist_W = Nothing
                ' Cache and query list are cleared together, for the same reason as in
                ' WhereClauseReset.
                Me._entity.Query.FlushAggregateParameters()

            End Sub
    
        ''' <summary>
        ''' The tear-off is created on first use and reused afterwards. It adds a parameter on every
        ''' read, so only the cached properties prevent duplicates.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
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
    ''' Each property calls the factory again on every read instead of returning a stored object.
    ''' Every name is "@" followed by the exact column name, and GetInsertCommand and
    ''' AddJoinCondition strip the "@" to recover that column name.
    ''' </summary>
    <ComVisible(False )> _
    Public Class Parameters 


		''' <summary>
		''' The parameter types match the entity property types: SmallInt for Short, Int for
		''' Integer, TinyInt for Byte, VarChar for String, and adDouble for Double. The VarChar
		''' lengths are 20, 10, 30 and 8, and the integer types pass 0. Keep these in step when a
		''' property type changes.
		''' </summary>
		Public Shared ReadOnly Property Empresa_estHist() As Parameter
			Get
				' This is the first key column in every parameter list built by this class. Its
				' type is SmallInt, matching the Short property.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_estHist", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_estHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_estHist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumHist_esthist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumHist_esthist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_estHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_estHist", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Sequencia_estHist() As Parameter
			Get
				' Sequencia_estHist is the only string key column, and ValidaDadosNotNull checks
				' it for Nothing.
				Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_estHist", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_estHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_estHist", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_estHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_estHist", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodItem_estHist() As Parameter
			Get
				' CodItem_estHist is VarChar with length 30, the longest of the four text columns.
				Return UAUADODBUtil.CriaADODBAParameter("@CodItem_estHist", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_estHist() As Parameter
			Get
				' The two Double columns use the DataTypeEnum.adDouble overload with two extra
				' arguments, 18 and 6. Every other column uses a SqlDbType with one size argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_estHist", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Preco_estHist() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_estHist", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Usuario_estHist() As Parameter
			Get
				' Usuario_estHist is VarChar with length 8, the shortest text column.
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_estHist", SqlDbType.VarChar, 8)
			End Get
		End Property

    End Class


#Region "ColumnNames"
    ''' <summary>
    ''' These constants equal the table's column names, and GetPrimaryKeyFields uses them. The typed
    ''' properties, the IsColumnNull calls and TearOffJoinParameter repeat the same text as
    ''' literals, so renaming a column means changing all of them.
    ''' </summary>
    <ComVisible(False)> _
    Public class ColumnNames
        
        Public Const Empresa_estHist As String = "Empresa_estHist"
        Public Const Contrato_estHist As String = "Contrato_estHist"
        Public Const NumHist_esthist As String = "NumHist_esthist"
        Public Const Item_estHist As String = "Item_estHist"
        Public Const Sequencia_estHist As String = "Sequencia_estHist"
        Public Const Serv_estHist As String = "Serv_estHist"
        Public Const Tipo_estHist As String = "Tipo_estHist"
        Public Const CodItem_estHist As String = "CodItem_estHist"
        Public Const Qtde_estHist As String = "Qtde_estHist"
        Public Const Preco_estHist As String = "Preco_estHist"
        Public Const Usuario_estHist As String = "Usuario_estHist"

    End Class
#End Region	

    ''' <summary>
    ''' ColumnNames and the clause classes are marked ComVisible(False). This class gives COM
    ''' callers the same column names as instance properties, so the two lists must stay identical.
    ''' </summary>
    <ComClass()> _
    Public Class EstruturaContratoHistColumnNames

        ''' <summary>
        ''' Each getter returns a fixed literal that must match the constant of the same name in
        ''' ColumnNames.
        ''' </summary>
        Public ReadOnly Property Empresa_estHist() As String
            Get
                Return "Empresa_estHist"
            End Get
        End Property

        Public ReadOnly Property Contrato_estHist() As String
            Get
                Return "Contrato_estHist"
            End Get
        End Property

        Public ReadOnly Property NumHist_esthist() As String
            Get
                Return "NumHist_esthist"
            End Get
        End Property

        Public ReadOnly Property Item_estHist() As String
            Get
                Return "Item_estHist"
            End Get
        End Property

        Public ReadOnly Property Sequencia_estHist() As String
            Get
                Return "Sequencia_estHist"
            End Get
        End Property

        Public ReadOnly Property Serv_estHist() As String
            Get
                Return "Serv_estHist"
            End Get
        End Property

        Public ReadOnly Property Tipo_estHist() As String
            Get
                Return "Tipo_estHist"
            End Get
        End Property

        Public ReadOnly Property CodItem_estHist() As String
            Get
                Return "CodItem_estHist"
            End Get
        End Property

        Public ReadOnly Property Qtde_estHist() As String
            Get
                Return "Qtde_estHist"
            End Get
        End Property

        Public ReadOnly Property Preco_estHist() As String
            Get
                Return "Preco_estHist"
            End Get
        End Property

        Public ReadOnly Property Usuario_estHist() As String
            Get
                Return "Usuario_estHist"
            End Get
        End Property

    End Class

	Public Function LoadAll() As Boolean
		' Loads every row, with no WHERE clause and no parameters.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Each argument goes into the dictionary under its own parameter object. Because of that, the
	''' Add calls can follow Empresa-first order while the arguments follow key-field order, and no
	''' values are swapped.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(Contrato_estHist As Integer, Empresa_estHist As Short, Item_estHist As Short, NumHist_esthist As Integer, Sequencia_estHist As String) As Boolean

		' ListDictionary keeps insertion order, so enumerating it yields the five key parameters
		' in the order of the Add calls below.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		
		' Each key is the Parameter returned by Parameters and each value is the matching
		' argument. A Nothing Sequencia_estHist is added as a value like any other.
		parametros.Add(_EstruturaContratoHist.Parameters.Empresa_estHist, Empresa_estHist)
		parametros.Add(_EstruturaContratoHist.Parameters.Contrato_estHist, Contrato_estHist)
		parametros.Add(_EstruturaContratoHist.Parameters.NumHist_esthist, NumHist_esthist)
		parametros.Add(_EstruturaContratoHist.Parameters.Item_estHist, Item_estHist)
		parametros.Add(_EstruturaContratoHist.Parameters.Sequencia_estHist, Sequencia_estHist)

        ' The declarations built from the dictionary go ahead of the SELECT in the same command
        ' text. The dictionary holds the five key parameters with the argument values added above.
        Dim cmdText As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' At this point wherePrimaryKey is still empty, so cmdText ends with "WHERE ". The key
        ' condition from GetWherePrimaryKey is appended only in the LoadFromSql call below. The
        ' final text is the parameter declarations, then the SELECT, then the key condition.
        cmdText += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		
		wherePrimaryKey = MyBase.GetWherePrimaryKey()		

		' The dictionary that produced the declarations is passed together with the text, so
		' LoadFromSql receives the same five parameters and their values.
		Return MyBase.LoadFromSql(cmdText + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' This stays Nothing until ColumnNamesCOM runs for the first time.
	''' </summary>
	Dim rl As EstruturaContratoHistColumnNames
	''' <summary>
	''' Created on the first call and then reused for later calls.
	''' </summary>
	Public Function ColumnNamesCOM() As EstruturaContratoHistColumnNames
		' The object only returns fixed strings, so one instance per entity serves every caller.
		If rl Is Nothing
			rl = New EstruturaContratoHistColumnNames()
		End If
		Return rl    
	End Function

#Region "Properties"

	''' <summary>
	''' The typed accessors read and write whatever row the recordset cursor is on. GetInfoData
	''' checks EOF and BOF before it uses these getters. Each accessor passes its MyFields slot and
	''' the column name to GetField, then converts with the matching GetX or SetX helper.
	''' </summary>
	Public Overridable Property Empresa_estHist() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_estHist, "Empresa_estHist"))
		End Get
		Set(ByVal Value As Short)
			' Writing goes through the same GetField lookup as reading, so both use the same slot
			' and the same column name.
			MyBase.SetShort(MyBase.GetField(fields.Empresa_estHist, "Empresa_estHist"), Value)
		End Set
	End Property

	Public Overridable Property Contrato_estHist() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_estHist, "Contrato_estHist"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_estHist, "Contrato_estHist"), Value)
		End Set
	End Property

	Public Overridable Property NumHist_esthist() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumHist_esthist, "NumHist_esthist"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumHist_esthist, "NumHist_esthist"), Value)
		End Set
	End Property

	''' <summary>
	''' Item_estHist is a Short key column, just like Empresa_estHist.
	''' </summary>
	Public Overridable Property Item_estHist() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Item_estHist, "Item_estHist"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Item_estHist, "Item_estHist"), Value)
		End Set
	End Property

	''' <summary>
	''' AddNew copies the key from the info object through this setter, and GetInfoData reads it
	''' back through this getter.
	''' </summary>
	Public Overridable Property Sequencia_estHist() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Sequencia_estHist, "Sequencia_estHist"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Sequencia_estHist, "Sequencia_estHist"), Value)
		End Set
	End Property

	Public Overridable Property Serv_estHist() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serv_estHist, "Serv_estHist"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Serv_estHist, "Serv_estHist"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte holds only 0 to 255, and the column's parameter is TinyInt, which has the same range.
	''' </summary>
	Public Overridable Property Tipo_estHist() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_estHist, "Tipo_estHist"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_estHist, "Tipo_estHist"), Value)
		End Set
	End Property

	Public Overridable Property CodItem_estHist() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodItem_estHist, "CodItem_estHist"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodItem_estHist, "CodItem_estHist"), Value)
		End Set
	End Property

	''' <summary>
	''' Qtde_estHist and Preco_estHist are the two Double columns. Both go through GetDouble and
	''' SetDouble.
	''' </summary>
	Public Overridable Property Qtde_estHist() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_estHist, "Qtde_estHist"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_estHist, "Qtde_estHist"), Value)
		End Set
	End Property

	Public Overridable Property Preco_estHist() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_estHist, "Preco_estHist"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_estHist, "Preco_estHist"), Value)
		End Set
	End Property

	Public Overridable Property Usuario_estHist() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Usuario_estHist, "Usuario_estHist"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Usuario_estHist, "Usuario_estHist"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' The s_ properties expose each column as text. A NULL column reads as String.Empty. Non-empty
	''' input goes through the matching SetXAsString call before the typed setter.
	''' </summary>
	Public Overridable Property s_Empresa_estHist() As String
		Get
			If MyBase.IsColumnNull("Empresa_estHist") Then
				Return String.Empty
			Else
				' GetShortAsString does the conversion to text, so any formatting rule lives in
				' the base class.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_estHist, "Empresa_estHist"))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, "=" treats Nothing as an empty string, so both "" and Nothing set
			' the column to NULL here. The getter maps NULL back to "", so a NULL column and an
			' empty text look the same through the s_ properties. All the s_ setters below follow
			' this rule.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_estHist")
			Else
				' The text is converted by SetShortAsString and stored through the typed property.
				' For example, assigning "12" sets Empresa_estHist to the Short 12 by the same
				' GetField path as a direct assignment.
				Me.Empresa_estHist = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_estHist() As String
		Get
			If MyBase.IsColumnNull("Contrato_estHist") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_estHist, "Contrato_estHist"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Contrato_estHist")
			Else
				' Converted text is stored through the typed Contrato_estHist property. A NULL is
				' written by name through SetColumnNull.
				Me.Contrato_estHist = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumHist_esthist() As String
		Get
			If MyBase.IsColumnNull("NumHist_esthist") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHist_esthist, "NumHist_esthist"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumHist_esthist")
			Else
				Me.NumHist_esthist = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_estHist() As String
		Get
			If MyBase.IsColumnNull("Item_estHist") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Item_estHist, "Item_estHist"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Item_estHist")
			Else
				Me.Item_estHist = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Sequencia_estHist() As String
		Get
			If MyBase.IsColumnNull("Sequencia_estHist") Then
				Return String.Empty
			Else
				' Text columns still pass through GetStringAsString and SetStringAsString, keeping
				' the same shape as the numeric text properties.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Sequencia_estHist, "Sequencia_estHist"))
			End If
		End Get
		Set(ByVal Value As String)
			' Because this is a key column, an empty text stores NULL here rather than an empty
			' string.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Sequencia_estHist")
			Else
				Me.Sequencia_estHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Serv_estHist() As String
		Get
			If MyBase.IsColumnNull("Serv_estHist") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_estHist, "Serv_estHist"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Serv_estHist")
			Else
				Me.Serv_estHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_estHist() As String
		Get
			If MyBase.IsColumnNull("Tipo_estHist") Then
				Return String.Empty
			Else
				' A Byte column read as text gives the digits of a value from 0 to 255.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_estHist, "Tipo_estHist"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Tipo_estHist")
			Else
				Me.Tipo_estHist = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodItem_estHist() As String
		Get
			If MyBase.IsColumnNull("CodItem_estHist") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodItem_estHist, "CodItem_estHist"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodItem_estHist")
			Else
				Me.CodItem_estHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Qtde_estHist() As String
		Get
			If MyBase.IsColumnNull("Qtde_estHist") Then
				Return String.Empty
			Else
				' Text passes through GetDoubleAsString and SetDoubleAsString, so the decimal
				' format is whatever those helpers produce and accept.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_estHist, "Qtde_estHist"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Qtde_estHist")
			Else
				Me.Qtde_estHist = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Preco_estHist() As String
		Get
			If MyBase.IsColumnNull("Preco_estHist") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_estHist, "Preco_estHist"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Preco_estHist")
			Else
				Me.Preco_estHist = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Usuario_estHist() As String
		Get
			If MyBase.IsColumnNull("Usuario_estHist") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Usuario_estHist, "Usuario_estHist"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Usuario_estHist")
			Else
				Me.Usuario_estHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

	''' <summary>
	''' The clause is created on first read and kept for the life of the entity. Its cached
	''' parameters therefore persist across reads until WhereClauseReset.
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
	''' The aggregate clause is kept for the life of the entity in the same way as the where clause.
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
	''' Both fields start as Nothing and are filled only by the Where and Aggregate getters.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Holds one Field slot per column. Every typed and text accessor passes the matching slot to
	''' GetField together with the column name.
	''' </summary>
	Private class MyFields

            Private _Empresa_estHist As Field
            Public Property [Empresa_estHist]() As Field
                Get
                    Return _Empresa_estHist
                End Get
                Set(ByVal value As Field)
                    _Empresa_estHist = value
                End Set
            End Property
            Private _Contrato_estHist As Field
            Public Property [Contrato_estHist]() As Field
                Get
                    Return _Contrato_estHist
                End Get
                Set(ByVal value As Field)
                    _Contrato_estHist = value
                End Set
            End Property
            Private _NumHist_esthist As Field
            Public Property [NumHist_esthist]() As Field
                Get
                    Return _NumHist_esthist
                End Get
                Set(ByVal value As Field)
                    _NumHist_esthist = value
                End Set
            End Property
            Private _Item_estHist As Field
            Public Property [Item_estHist]() As Field
                Get
                    Return _Item_estHist
                End Get
                Set(ByVal value As Field)
                    _Item_estHist = value
                End Set
            End Property
            Private _Sequencia_estHist As Field
            Public Property [Sequencia_estHist]() As Field
                Get
                    Return _Sequencia_estHist
                End Get
                Set(ByVal value As Field)
                    _Sequencia_estHist = value
                End Set
            End Property
            Private _Serv_estHist As Field
            Public Property [Serv_estHist]() As Field
                Get
                    Return _Serv_estHist
                End Get
                Set(ByVal value As Field)
                    _Serv_estHist = value
                End Set
            End Property
            Private _Tipo_estHist As Field
            Public Property [Tipo_estHist]() As Field
                Get
                    Return _Tipo_estHist
                End Get
                Set(ByVal value As Field)
                    _Tipo_estHist = value
                End Set
            End Property
            Private _CodItem_estHist As Field
            Public Property [CodItem_estHist]() As Field
                Get
                    Return _CodItem_estHist
                End Get
                Set(ByVal value As Field)
                    _CodItem_estHist = value
                End Set
            End Property
            Private _Qtde_estHist As Field
            Public Property [Qtde_estHist]() As Field
                Get
                    Return _Qtde_estHist
                End Get
                Set(ByVal value As Field)
                    _Qtde_estHist = value
                End Set
            End Property
            Private _Preco_estHist As Field
            Public Property [Preco_estHist]() As Field
                Get
                    Return _Preco_estHist
                End Get
                Set(ByVal value As Field)
                    _Preco_estHist = value
                End Set
            End Property
            Private _Usuario_estHist As Field
            Public Property [Usuario_estHist]() As Field
                Get
                    Return _Usuario_estHist
                End Get
                Set(ByVal value As Field)
                    _Usuario_estHist = value
                End Set
            End Property

	End Class

	''' <summary>
	''' There is one MyFields per entity instance, and all of its slots start as Nothing.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' This override only forwards to the base AddNew. The info-object overload further down is the
	''' one that also fills the new row.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

    ''' <summary>
    ''' The INSERT is built from whatever CreateParameters appended, so it always lists all eleven
    ''' columns, key columns first.
    ''' </summary>
    Protected OverRides Function GetInsertCommand () As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim cols As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim p As Parameter
        ' With the first two parameters, cols becomes "[Empresa_estHist],[Contrato_estHist]," and
        ' values becomes "?,?," before the trailing commas are trimmed.
        For Each p In cmd.Parameters
            cols.Append("[")
            cols.Append( p.Name.Replace( "@", "" ))
            cols.Append("],")
            values.Append("?,")
        Next

        ' The INSERT uses positional "?" placeholders, so values bind in the order
        ' CreateParameters appends them. Each column name is the parameter name with "@" removed.
        ' For example, "@Empresa_estHist" becomes "[Empresa_estHist]" and pairs with the first
        ' "?". ToString(0, Length - 1) drops the trailing comma. This relies on CreateParameters
        ' always adding its eleven parameters, because an empty builder would give a length of -1.
        cmd.CommandText =  String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length - 1), values.ToString(0, values.Length - 1) )

        Return cmd

    End Function

    ''' <summary>
    ''' GetSQLUpdate supplies the column list and the key condition. This override only sets the
    ''' command type and provides the eleven parameters.
    ''' </summary>
    Protected OverRides Function GetUpdateCommand () As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' GetSQLUpdate receives the same eleven parameters appended by CreateParameters, in that
        ' order.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The DELETE text starts with declarations for the five key parameters and ends with the key
    ''' condition from the base class.
    ''' </summary>
    Protected OverRides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlBuilder As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the five key columns are appended, and their declarations are placed in front of
		' the DELETE. The command therefore carries no parameter for the non-key columns.
		cmd.Parameters.Append (_EstruturaContratoHist.Parameters.Empresa_estHist)
		cmd.Parameters.Append (_EstruturaContratoHist.Parameters.Contrato_estHist)
		cmd.Parameters.Append (_EstruturaContratoHist.Parameters.NumHist_esthist)
		cmd.Parameters.Append (_EstruturaContratoHist.Parameters.Item_estHist)
		cmd.Parameters.Append (_EstruturaContratoHist.Parameters.Sequencia_estHist)

        ' Here CriaDeclaracaoParametros takes the Command itself, whereas LoadByPrimaryKey passes
        ' a ListDictionary. The plain assignment must come before the += below, because reversing
        ' them would overwrite the DELETE.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The table name is bracketed here, as in the INSERT, while LoadAll concatenates it bare.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all eleven columns, key columns first. The INSERT column list and GetSQLUpdate both
    ''' take their order from this list, so reordering, adding or dropping a line here changes both
    ''' statements at once. Every parameter name must equal its column name with "@" in front.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

		' The five key columns come first, in the order Empresa, Contrato, NumHist, Item,
		' Sequencia.
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.Empresa_estHist)
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.Contrato_estHist)
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.NumHist_esthist)
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.Item_estHist)
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.Sequencia_estHist)
		' The six non-key columns follow in the order Serv, Tipo, CodItem, Qtde, Preco, Usuario.
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.Serv_estHist)
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.Tipo_estHist)
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.CodItem_estHist)
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.Qtde_estHist)
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.Preco_estHist)
		cmd.Parameters.Append(_EstruturaContratoHist.Parameters.Usuario_estHist)


    End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The primary key has five columns, listed here as Contrato, Empresa, Item, NumHist,
		' Sequencia. LoadByPrimaryKey and both Delete overloads take their key arguments in this
		' same order. The parameter lists in LoadByPrimaryKey, GetDeleteCommand and
		' CreateParameters instead start with Empresa.
		return new String() {ColumnNames.Contrato_estHist, ColumnNames.Empresa_estHist, 	ColumnNames.Item_estHist, ColumnNames.NumHist_esthist, ColumnNames.Sequencia_estHist}
	End Function

	''' <summary>
	''' Positions the cursor on the row at zero-based Index by rewinding and stepping forward. For
	''' example, Index 3 rewinds and calls MoveNext three times, landing on the fourth row. An Index
	''' of 0 or below lands on the first row. An Index equal to or above RowCount steps RowCount - 1
	''' times and so ends on the last row.
	''' </summary>
	Public  Sub Item(Index As Integer)
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 1 the loop runs from 0 to -1 and does nothing, leaving the cursor on
			' the only row. With RowCount 0 the loop also does nothing after the rewind.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else If Index <= 0 Then
			Rewind()
		Else                
			Rewind()
			For i As Integer = 0 To Index - 1
				MoveNext()
			Next
		End If
	End Sub

#Region "Joins Collections"

    ''' <summary>
    ''' The proxy is created lazily, so no join list is handed to the query until Joins is read for
    ''' the first time.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only when the proxy is first created, so the query keeps the same
                ' list instance for the life of this entity.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' This stays Nothing until the Joins getter runs, and then holds the same proxy for good.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' This extends the base join list only to add an indexer by alias that returns this table's
    ''' JoinClause wrapper.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        
        ''' <summary>
        ''' Returns Nothing for an alias that has not been added. Each lookup wraps the parameter in
        ''' a new JoinClause, so that clause's cached conditions start empty. The ContainsKey checks
        ''' in AddJoinCondition and TearOffJoinParameter still prevent adding the same column twice.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' The wrapper holds the JoinParameter returned by the base lookup. Conditions
                    ' added through it go into that object's JoinConditions.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region	

#Region "Validacoes e Persistencia"

	''' <summary>
	''' AddNew, Insert and Alter call this before anything is set or written. A Sequencia_estHist of
	''' Nothing therefore stops the call before the recordset or the base class is touched.
	''' </summary>
	Private Sub ValidaDados(objEstruturaContratoHistInfo As EstruturaContratoHistInfo)
		Try
			' ValidaDadosNotNull is the only check ValidaDados runs, so any new validation belongs
			' either there or next to this call.
			ValidaDadosNotNull(objEstruturaContratoHistInfo)
		Catch ex As Exception
			' Throw without an argument rethrows the same exception with its original stack trace.
			' The other Catch blocks in this region do the same.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Contrato_estHist As Integer, Empresa_estHist As Short, Item_estHist As Short, NumHist_esthist As Integer, Sequencia_estHist As String)
	End Sub

	''' <summary>
	''' Only Sequencia_estHist is tested here, and an empty string passes the test. Failing column
	''' names are collected as a comma-separated list with a trailing comma, for example
	''' "Sequencia_estHist,". The list is thrown in a single ExceptionValoresInvalidos with an empty
	''' message.
	''' </summary>
	Private Sub ValidaDadosNotNull(objEstruturaContratoHistInfo As EstruturaContratoHistInfo)
		' The list starts empty. The exception is thrown only if at least one check has appended a
		' name.
		Dim camposInvalidos As String = ""
		Try
			If objEstruturaContratoHistInfo.Sequencia_estHist Is Nothing Then
				camposInvalidos += "Sequencia_estHist,"
			End If
			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub AddNew(objEstruturaContratoHistInfo As EstruturaContratoHistInfo)
		Try
			ValidaDados(objEstruturaContratoHistInfo)
			' With rows loaded, this works as an upsert on the local recordset. The row with the
			' same key is looked up and then overwritten. A new row is added only when the lookup
			' ends at EOF. With no rows loaded, a new row is always added.
			If MyBase.RowCount <> 0 Then
				' The search is not wrapped in ArmazenarPosicaoEFiltro. Afterwards the cursor
				' stays on the found row or the added row, and that is the row the assignments
				' below write.
				MyBase.FindByPrimaryKey(objEstruturaContratoHistInfo)
				' DefaultView is cast to RecordsetClass to read EOF. DirectCast throws
				' InvalidCastException if the view is of any other type.
				If DirectCast(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The five key columns are always copied. Each of the six other columns is set to NULL
			' when it is NULL in the info object, rather than being assigned a typed value.
			Me.Empresa_estHist = objEstruturaContratoHistInfo.Empresa_estHist
			Me.Contrato_estHist = objEstruturaContratoHistInfo.Contrato_estHist
			Me.NumHist_esthist = objEstruturaContratoHistInfo.NumHist_esthist
			Me.Item_estHist = objEstruturaContratoHistInfo.Item_estHist
			Me.Sequencia_estHist = objEstruturaContratoHistInfo.Sequencia_estHist
			' ColumnNames() on the info object supplies the name string, and that same string is
			' passed to this entity's SetColumnNull. The two classes must therefore use identical
			' column names.
			If objEstruturaContratoHistInfo.IsColumnNull(objEstruturaContratoHistInfo.ColumnNames().Serv_estHist) Then
				MyBase.SetColumnNull(objEstruturaContratoHistInfo.ColumnNames().Serv_estHist)
			Else
				Me.Serv_estHist = objEstruturaContratoHistInfo.Serv_estHist
			End If
			If objEstruturaContratoHistInfo.IsColumnNull(objEstruturaContratoHistInfo.ColumnNames().Tipo_estHist) Then
				MyBase.SetColumnNull(objEstruturaContratoHistInfo.ColumnNames().Tipo_estHist)
			Else
				Me.Tipo_estHist = objEstruturaContratoHistInfo.Tipo_estHist
			End If
			' CodItem_estHist, Qtde_estHist, Preco_estHist and Usuario_estHist follow the same
			' NULL-or-value pattern as Serv_estHist and Tipo_estHist.
			If objEstruturaContratoHistInfo.IsColumnNull(objEstruturaContratoHistInfo.ColumnNames().CodItem_estHist) Then
				MyBase.SetColumnNull(objEstruturaContratoHistInfo.ColumnNames().CodItem_estHist)
			Else
				Me.CodItem_estHist = objEstruturaContratoHistInfo.CodItem_estHist
			End If
			If objEstruturaContratoHistInfo.IsColumnNull(objEstruturaContratoHistInfo.ColumnNames().Qtde_estHist) Then
				MyBase.SetColumnNull(objEstruturaContratoHistInfo.ColumnNames().Qtde_estHist)
			Else
				Me.Qtde_estHist = objEstruturaContratoHistInfo.Qtde_estHist
			End If
			If objEstruturaContratoHistInfo.IsColumnNull(objEstruturaContratoHistInfo.ColumnNames().Preco_estHist) Then
				MyBase.SetColumnNull(objEstruturaContratoHistInfo.ColumnNames().Preco_estHist)
			Else
				Me.Preco_estHist = objEstruturaContratoHistInfo.Preco_estHist
			End If
			If objEstruturaContratoHistInfo.IsColumnNull(objEstruturaContratoHistInfo.ColumnNames().Usuario_estHist) Then
				MyBase.SetColumnNull(objEstruturaContratoHistInfo.ColumnNames().Usuario_estHist)
			Else
				Me.Usuario_estHist = objEstruturaContratoHistInfo.Usuario_estHist
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Insert(objEstruturaContratoHistInfo As EstruturaContratoHistInfo)
		Try
			' Validation runs before the base insert, so data that fails ValidaDados never reaches
			' it.
			ValidaDados(objEstruturaContratoHistInfo)
			' Unlike AddNew, this never touches the loaded recordset. Only the base Insert acts on
			' the info object.
			MyBase.Insert(objEstruturaContratoHistInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Alter(objEstruturaContratoHistInfo As EstruturaContratoHistInfo)
		Try
			' Validation runs before the base alter, for the same reason as in Insert.
			ValidaDados(objEstruturaContratoHistInfo)
			' The loaded recordset is not updated here either. Only the base Alter receives the
			' info object.
			MyBase.Alter(objEstruturaContratoHistInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(Contrato_estHist As Integer, Empresa_estHist As Short, Item_estHist As Short, NumHist_esthist As Integer, Sequencia_estHist As String)
		Try
			ValidaDELETE(Contrato_estHist, Empresa_estHist, Item_estHist, NumHist_esthist, Sequencia_estHist)
			' The key arguments are packed into an info object holding only the key columns, and
			' the work is done by the Delete overload that takes an info object.
			Dim objInfo As EstruturaContratoHistInfo = New EstruturaContratoHistInfo()
			objInfo.Empresa_estHist = Empresa_estHist
			objInfo.Contrato_estHist = Contrato_estHist
			objInfo.NumHist_esthist = NumHist_esthist
			objInfo.Item_estHist = Item_estHist
			objInfo.Sequencia_estHist = Sequencia_estHist
			' ValidaDELETE runs a second time inside this call, with the same five values.
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(objEstruturaContratoHistInfo As EstruturaContratoHistInfo)
		Dim objEstruturaContratoHist As EstruturaContratoHist = New EstruturaContratoHist()
		Try
			ValidaDELETE(objEstruturaContratoHistInfo.Contrato_estHist, objEstruturaContratoHistInfo.Empresa_estHist, objEstruturaContratoHistInfo.Item_estHist, objEstruturaContratoHistInfo.NumHist_esthist, objEstruturaContratoHistInfo.Sequencia_estHist)
			' The base delete runs before the local sync. If it throws, the exception propagates
			' and the loaded recordset is left as it was.
			MyBase.Delete(objEstruturaContratoHistInfo)
			' After the base delete, the loaded recordset is brought into step: the row with the
			' same key is found, removed and accepted locally. Position and filter are saved first
			' because FindByPrimaryKey moves the cursor. They are restored whether or not a row
			' was found. With no rows loaded, this step is skipped.
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' Only the five key fields are copied, so the lookup matches on the key alone.
				Dim objChave As EstruturaContratoHistInfo = New EstruturaContratoHistInfo()
				objChave.Empresa_estHist = objEstruturaContratoHistInfo.Empresa_estHist
				objChave.Contrato_estHist = objEstruturaContratoHistInfo.Contrato_estHist
				objChave.NumHist_esthist = objEstruturaContratoHistInfo.NumHist_esthist
				objChave.Item_estHist = objEstruturaContratoHistInfo.Item_estHist
				objChave.Sequencia_estHist = objEstruturaContratoHistInfo.Sequencia_estHist
				MyBase.FindByPrimaryKey(objChave)
				If Not DirectCast(Me.DefaultView, RecordsetClass).EOF Then
					' Delete and AcceptChanges both use adAffectCurrent, so only the row found by
					' FindByPrimaryKey is affected.
					DirectCast(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' If anything between the save and this call throws, the restore is skipped, and
				' the cursor and filter stay wherever the search left them.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. The six nullable columns are copied only when
	''' they are not NULL, so otherwise they keep whatever the info constructor gave them.
	''' </summary>
	Public Function GetInfoData() As EstruturaContratoHistInfo
		Dim objInfo As EstruturaContratoHistInfo = New EstruturaContratoHistInfo()
		' This condition is false when the cursor is at BOF or EOF, which is the state with no
		' current row. In that case an info object with no values copied is returned.
		If Not DirectCast(Me.DefaultView, RecordsetClass).EOF AndAlso Not DirectCast(Me.DefaultView, RecordsetClass).BOF Then
			objInfo.Empresa_estHist = Me.Empresa_estHist
			objInfo.Contrato_estHist = Me.Contrato_estHist
			objInfo.NumHist_esthist = Me.NumHist_esthist
			objInfo.Item_estHist = Me.Item_estHist
			objInfo.Sequencia_estHist = Me.Sequencia_estHist
			' Each NULL test is made by a name string that matches the column names used by the
			' NULL checks in AddNew.
			If Not MyBase.IsColumnNull("Serv_estHist") Then
				objInfo.Serv_estHist = Me.Serv_estHist
			End If
			If Not MyBase.IsColumnNull("Tipo_estHist") Then
				objInfo.Tipo_estHist = Me.Tipo_estHist
			End If
			If Not MyBase.IsColumnNull("CodItem_estHist") Then
				objInfo.CodItem_estHist = Me.CodItem_estHist
			End If
			If Not MyBase.IsColumnNull("Qtde_estHist") Then
				objInfo.Qtde_estHist = Me.Qtde_estHist
			End If
			If Not MyBase.IsColumnNull("Preco_estHist") Then
				objInfo.Preco_estHist = Me.Preco_estHist
			End If
			If Not MyBase.IsColumnNull("Usuario_estHist") Then
				objInfo.Usuario_estHist = Me.Usuario_estHist
			End If
		End If
		Return objInfo
	End Function

#End Region

#Region "JoinsClause"

    ''' <summary>
    ''' Wraps one JoinParameter, meaning one joined alias, and offers one cached join condition per
    ''' column. The cache is cleared only by ClearJoinConditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The JoinsProxy indexer passes the parameter it found for the alias. AddJoinCondition
        ''' also reads this field from another JoinClause to get its alias.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' The tear-off receives the JoinParameter itself rather than this clause, so it checks and
        ''' adds to JoinConditions directly.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column name is forwarded unchanged to the joined table's result column list.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' This is Protected, so only JoinClause or a derived class can call it. It clears the
        ''' shared condition list and the cache together, so the next property read creates a fresh
        ''' condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_estHist_J = Nothing
            _Contrato_estHist_J = Nothing
            _NumHist_esthist_J = Nothing
            _Item_estHist_J = Nothing
            _Sequencia_estHist_J = Nothing
            _Serv_estHist_J = Nothing
            _Tipo_estHist_J = Nothing
            _CodItem_estHist_J = Nothing
            _Qtde_estHist_J = Nothing
            _Preco_estHist_J = Nothing
            _Usuario_estHist_J = Nothing
        End Sub

        ''' <summary>
        ''' ColumnParameter supplies both the condition's parameter and its column name. For this
        ''' table, pass a member of Parameters, whose "@" prefix is removed.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim colName As String

            If FromJoinClause Is Nothing Then
                ' Without a FromJoinClause, the key equals the tear-off key for the same column.
                ' AddJoinCondition(Nothing, Parameters.Tipo_estHist) therefore returns the
                ' condition created by the Tipo_estHist property, and the reverse also holds.
                colName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Conditions are keyed by this name. The same column taken from two different
                ' joined aliases therefore gives two separate conditions. For example, alias "E"
                ' and parameter "@Contrato_estHist" give "[E].[Contrato_estHist]". With no
                ' FromJoinClause, the plain "Contrato_estHist" is used.
                colName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" +  ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing condition with the same name is returned instead of adding a duplicate,
            ' and its operand is left as it was. The Operand argument applies only to a newly
            ' created condition.
            If _joinparameter.JoinConditions.ContainsKey(colName ) Then
                Return _joinparameter.JoinConditions(colName)
            Else
                Dim joinCOnditional As JoinCondition = New JoinCondition(colName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCOnditional)
                Return joinCOnditional
            End If

        End Function

        ''' <summary>
        ''' Reads the slot first and otherwise goes through TearOff, so the slot and JoinConditions
        ''' hold the same object.
        ''' </summary>
        Public ReadOnly Property Empresa_estHist() As JoinCondition
            Get
                If _Empresa_estHist_J Is Nothing Then
                    _Empresa_estHist_J = TearOff.Empresa_estHist
                End If
                Return _Empresa_estHist_J
            End Get
        End Property

        Public ReadOnly Property Contrato_estHist() As JoinCondition
            Get
                If _Contrato_estHist_J Is Nothing Then
                    _Contrato_estHist_J = TearOff.Contrato_estHist
                End If
                Return _Contrato_estHist_J
            End Get
        End Property

        Public ReadOnly Property NumHist_esthist() As JoinCondition
            Get
                If _NumHist_esthist_J Is Nothing Then
                    _NumHist_esthist_J = TearOff.NumHist_esthist
                End If
                Return _NumHist_esthist_J
            End Get
        End Property

        Public ReadOnly Property Item_estHist() As JoinCondition
            Get
                If _Item_estHist_J Is Nothing Then
                    _Item_estHist_J = TearOff.Item_estHist
                End If
                Return _Item_estHist_J
            End Get
        End Property

        Public ReadOnly Property Sequencia_estHist() As JoinCondition
            Get
                If _Sequencia_estHist_J Is Nothing Then
                    _Sequencia_estHist_J = TearOff.Sequencia_estHist
                End If
                Return _Sequencia_estHist_J
            End Get
        End Property

        Public ReadOnly Property Serv_estHist() As JoinCondition
            Get
                If _Serv_estHist_J Is Nothing Then
                    _Serv_estHist_J = TearOff.Serv_estHist
                End If
                Return _Serv_estHist_J
            End Get
        End Property

        Public ReadOnly Property Tipo_estHist() As JoinCondition
            Get
                If _Tipo_estHist_J Is Nothing Then
                    _Tipo_estHist_J = TearOff.Tipo_estHist
                End If
                Return _Tipo_estHist_J
            End Get
        End Property

        Public ReadOnly Property CodItem_estHist() As JoinCondition
            Get
                If _CodItem_estHist_J Is Nothing Then
                    _CodItem_estHist_J = TearOff.CodItem_estHist
                End If
                Return _CodItem_estHist_J
            End Get
        End Property

        Public ReadOnly Property Qtde_estHist() As JoinCondition
            Get
                If _Qtde_estHist_J Is Nothing Then
                    _Qtde_estHist_J = TearOff.Qtde_estHist
                End If
                Return _Qtde_estHist_J
            End Get
        End Property

        Public ReadOnly Property Preco_estHist() As JoinCondition
            Get
                If _Preco_estHist_J Is Nothing Then
                    _Preco_estHist_J = TearOff.Preco_estHist
                End If
                Return _Preco_estHist_J
            End Get
        End Property

        Public ReadOnly Property Usuario_estHist() As JoinCondition
            Get
                If _Usuario_estHist_J Is Nothing Then
                    _Usuario_estHist_J = TearOff.Usuario_estHist
                End If
                Return _Usuario_estHist_J
            End Get
        End Property

        ''' <summary>
        ''' These are the cache slots. If the list already holds a condition for the column, the
        ''' first read fills the slot with that existing object through the tear-off's ContainsKey
        ''' check.
        ''' </summary>
        Private _Empresa_estHist_J As JoinCondition = Nothing
        Private _Contrato_estHist_J As JoinCondition = Nothing
        Private _NumHist_esthist_J As JoinCondition = Nothing
        Private _Item_estHist_J As JoinCondition = Nothing
        Private _Sequencia_estHist_J As JoinCondition = Nothing
        Private _Serv_estHist_J As JoinCondition = Nothing
        Private _Tipo_estHist_J As JoinCondition = Nothing
        Private _CodItem_estHist_J As JoinCondition = Nothing
        Private _Qtde_estHist_J As JoinCondition = Nothing
        Private _Preco_estHist_J As JoinCondition = Nothing
        Private _Usuario_estHist_J As JoinCondition = Nothing

        ''' <summary>
        ''' The where and aggregate tear-offs add a parameter on every read. Each property here
        ''' first looks up its column name in JoinConditions and creates an Equal condition only
        ''' when the name is absent.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter


            ''' <summary>
            ''' This is the join parameter whose JoinConditions every property checks and extends.
            ''' </summary>
            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub

        
			''' <summary>
			''' The ContainsKey check makes repeated access return the existing condition. These
			''' conditions pass "EstruturaContratoHist" as their last argument, whereas
			''' AddJoinCondition passes Nothing there.
			''' </summary>
			Public ReadOnly Property Empresa_estHist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Empresa_estHist") Then
						Return Me._clause.JoinConditions("Empresa_estHist")
					Else
						' Lookup key, condition name and parameter name line up because this
						' literal equals ColumnNames.Empresa_estHist and the parameter is
						' "@Empresa_estHist".
						Dim condicao As JoinCondition = New JoinCondition("Empresa_estHist", _EstruturaContratoHist.Parameters.Empresa_estHist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property
			Public ReadOnly Property Contrato_estHist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Contrato_estHist") Then
						Return Me._clause.JoinConditions("Contrato_estHist")
					Else
						Dim condicao As JoinCondition = New JoinCondition("Contrato_estHist", _EstruturaContratoHist.Parameters.Contrato_estHist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property
			Public ReadOnly Property NumHist_esthist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumHist_esthist") Then
						Return Me._clause.JoinConditions("NumHist_esthist")
					Else
						Dim condicao As JoinCondition = New JoinCondition("NumHist_esthist", _EstruturaContratoHist.Parameters.NumHist_esthist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property
			Public ReadOnly Property Item_estHist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Item_estHist") Then
						Return Me._clause.JoinConditions("Item_estHist")
					Else
						Dim condicao As JoinCondition = New JoinCondition("Item_estHist", _EstruturaContratoHist.Parameters.Item_estHist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property
			Public ReadOnly Property Sequencia_estHist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Sequencia_estHist") Then
						Return Me._clause.JoinConditions("Sequencia_estHist")
					Else
						' Sequencia_estHist uses its VarChar parameter of length 20, so the join
						' condition carries the same type as the column.
						Dim condicao As JoinCondition = New JoinCondition("Sequencia_estHist", _EstruturaContratoHist.Parameters.Sequencia_estHist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property
			Public ReadOnly Property Serv_estHist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Serv_estHist") Then
						Return Me._clause.JoinConditions("Serv_estHist")
					Else
						Dim condicao As JoinCondition = New JoinCondition("Serv_estHist", _EstruturaContratoHist.Parameters.Serv_estHist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property
			Public ReadOnly Property Tipo_estHist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Tipo_estHist") Then
						Return Me._clause.JoinConditions("Tipo_estHist")
					Else
						Dim condicao As JoinCondition = New JoinCondition("Tipo_estHist", _EstruturaContratoHist.Parameters.Tipo_estHist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property
			Public ReadOnly Property CodItem_estHist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodItem_estHist") Then
						Return Me._clause.JoinConditions("CodItem_estHist")
					Else
						Dim condicao As JoinCondition = New JoinCondition("CodItem_estHist", _EstruturaContratoHist.Parameters.CodItem_estHist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property
			Public ReadOnly Property Qtde_estHist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Qtde_estHist") Then
						Return Me._clause.JoinConditions("Qtde_estHist")
					Else
						' The Double columns join with an Equal operand, like every other column
						' here.
						Dim condicao As JoinCondition = New JoinCondition("Qtde_estHist", _EstruturaContratoHist.Parameters.Qtde_estHist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property
			Public ReadOnly Property Preco_estHist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Preco_estHist") Then
						Return Me._clause.JoinConditions("Preco_estHist")
					Else
						Dim condicao As JoinCondition = New JoinCondition("Preco_estHist", _EstruturaContratoHist.Parameters.Preco_estHist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property
			Public ReadOnly Property Usuario_estHist() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Usuario_estHist") Then
						Return Me._clause.JoinConditions("Usuario_estHist")
					Else
						Dim condicao As JoinCondition = New JoinCondition("Usuario_estHist", _EstruturaContratoHist.Parameters.Usuario_estHist,  "",  WhereParameter.Operand.Equal, False, Nothing, "EstruturaContratoHist")
						Me._clause.AddJoinCondition(condicao)
						Return condicao 
					End If
				End Get
			End Property


            ''' <summary>
            ''' This is set only by the constructor, from the JoinClause that owns the tear-off.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
    End Class

#End Region	


End Class
