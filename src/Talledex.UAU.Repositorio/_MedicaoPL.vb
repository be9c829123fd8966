' Maps the MedicaoPL table to a recordset-backed entity whose typed properties read and write the
' current row, while the s_ variants convert to and from text and treat an empty string as a
' database null. Where, Aggregate and Joins lazily build helper objects whose column properties
' register parameters and join conditions on the entity's Query. LoadAll and LoadByPrimaryKey fill
' the recordset. The overridden Get*Command methods build INSERT, UPDATE and DELETE text from the
' parameter list in the Parameters class. The Info-based AddNew, Insert, Alter and Delete run null
' checks and then hand off to the base class, and Delete also removes the matching row from the
' loaded recordset.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB

''' <summary>
''' Being MustInherit, this class is used only through a derived class; everything here works on the
''' base class's current row and its Query.
''' </summary>
Public MustInherit Class _MedicaoPL
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property below hands its slot to GetField
	''' together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

#Region "Where Clause"

	''' <summary>
	''' Created on the first read of Where and then kept, so the cached parameters inside it survive
	''' between calls until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' The column properties of this class are cached: the first read of, say, Obra_medpl goes
	''' through TearOff, which registers one equality WhereParameter on the entity's Query, and
	''' later reads return that same object without adding another.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		''' <summary>
		''' Stored as a BusinessEntity; the clause and its tear-off use only its Query and
		''' QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Built once per clause, but every read of a property on it creates and registers a fresh
		''' parameter, which lets a caller put two conditions on one column, such as a lower and an
		''' upper bound on Mes_medpl.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "WhereParameter TearOff's"

		''' <summary>
		''' Each property builds a new WhereParameter named after its column, bound to the matching
		''' parameter from Parameters with Equal as the starting operand, then adds it to the Query
		''' under the entity's QuerySource and returns it so the caller can set its value or
		''' operand.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			''' <summary>
			''' The tear-off reaches the entity through the clause's private _entity, which a nested
			''' class is allowed to read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("Empresa_medpl", _MedicaoPL.Parameters.Empresa_medpl, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property adds
					' a condition to the Query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Obra_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("Obra_medpl", _MedicaoPL.Parameters.Obra_medpl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodCont_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("CodCont_medpl", _MedicaoPL.Parameters.CodCont_medpl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumMed_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("NumMed_medpl", _MedicaoPL.Parameters.NumMed_medpl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Ins_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("Ins_medpl", _MedicaoPL.Parameters.Ins_medpl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Serv_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("Serv_medpl", _MedicaoPL.Parameters.Serv_medpl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Item_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("Item_medpl", _MedicaoPL.Parameters.Item_medpl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Produto_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("Produto_medpl", _MedicaoPL.Parameters.Produto_medpl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Contrato_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("Contrato_medpl", _MedicaoPL.Parameters.Contrato_medpl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Mes_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("Mes_medpl", _MedicaoPL.Parameters.Mes_medpl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Valor_medpl() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("Valor_medpl", _MedicaoPL.Parameters.Valor_medpl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			''' <summary>
			''' The owning clause, which is the only path to the entity's Query for the parameters
			''' this tear-off creates.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	' WhereParameter TearOff's
		
		''' <summary>
		''' Caches the tear-off result in _Empresa_medpl_W; the same pattern holds for every column
		''' property of this clause.
		''' </summary>
		Public ReadOnly Property Empresa_medpl() As WhereParameter 
			Get
				If _Empresa_medpl_W Is Nothing Then
					_Empresa_medpl_W = TearOff.Empresa_medpl
				End If
				Return _Empresa_medpl_W
			End Get
		End Property

		Public ReadOnly Property Obra_medpl() As WhereParameter 
			Get
				If _Obra_medpl_W Is Nothing Then
					_Obra_medpl_W = TearOff.Obra_medpl
				End If
				Return _Obra_medpl_W
			End Get
		End Property

		Public ReadOnly Property CodCont_medpl() As WhereParameter 
			Get
				If _CodCont_medpl_W Is Nothing Then
					_CodCont_medpl_W = TearOff.CodCont_medpl
				End If
				Return _CodCont_medpl_W
			End Get
		End Property

		Public ReadOnly Property NumMed_medpl() As WhereParameter 
			Get
				If _NumMed_medpl_W Is Nothing Then
					_NumMed_medpl_W = TearOff.NumMed_medpl
				End If
				Return _NumMed_medpl_W
			End Get
		End Property

		Public ReadOnly Property Ins_medpl() As WhereParameter 
			Get
				If _Ins_medpl_W Is Nothing Then
					_Ins_medpl_W = TearOff.Ins_medpl
				End If
				Return _Ins_medpl_W
			End Get
		End Property

		Public ReadOnly Property Serv_medpl() As WhereParameter 
			Get
				If _Serv_medpl_W Is Nothing Then
					_Serv_medpl_W = TearOff.Serv_medpl
				End If
				Return _Serv_medpl_W
			End Get
		End Property

		Public ReadOnly Property Item_medpl() As WhereParameter 
			Get
				If _Item_medpl_W Is Nothing Then
					_Item_medpl_W = TearOff.Item_medpl
				End If
				Return _Item_medpl_W
			End Get
		End Property

		Public ReadOnly Property Produto_medpl() As WhereParameter 
			Get
				If _Produto_medpl_W Is Nothing Then
					_Produto_medpl_W = TearOff.Produto_medpl
				End If
				Return _Produto_medpl_W
			End Get
		End Property

		Public ReadOnly Property Contrato_medpl() As WhereParameter 
			Get
				If _Contrato_medpl_W Is Nothing Then
					_Contrato_medpl_W = TearOff.Contrato_medpl
				End If
				Return _Contrato_medpl_W
			End Get
		End Property

		Public ReadOnly Property Mes_medpl() As WhereParameter 
			Get
				If _Mes_medpl_W Is Nothing Then
					_Mes_medpl_W = TearOff.Mes_medpl
				End If
				Return _Mes_medpl_W
			End Get
		End Property

		Public ReadOnly Property Valor_medpl() As WhereParameter 
			Get
				If _Valor_medpl_W Is Nothing Then
					_Valor_medpl_W = TearOff.Valor_medpl
				End If
				Return _Valor_medpl_W
			End Get
		End Property

		''' <summary>
		''' One cached parameter per column; Nothing means the column's cached condition has not
		''' been created since construction or since the last WhereClauseReset.
		''' </summary>
		Private _Empresa_medpl_W As WhereParameter = Nothing
		Private _Obra_medpl_W As WhereParameter = Nothing
		Private _CodCont_medpl_W As WhereParameter = Nothing
		Private _NumMed_medpl_W As WhereParameter = Nothing
		Private _Ins_medpl_W As WhereParameter = Nothing
		Private _Serv_medpl_W As WhereParameter = Nothing
		Private _Item_medpl_W As WhereParameter = Nothing
		Private _Produto_medpl_W As WhereParameter = Nothing
		Private _Contrato_medpl_W As WhereParameter = Nothing
		Private _Mes_medpl_W As WhereParameter = Nothing
		Private _Valor_medpl_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cache and also flushes the Query's where parameters. Both steps are needed:
		''' clearing only the cache leaves the old conditions in the Query, and flushing only the
		''' Query lets the cached properties return parameters the Query no longer holds, since they
		''' never register again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_medpl_W = Nothing
			_Obra_medpl_W = Nothing
			_CodCont_medpl_W = Nothing
			_NumMed_medpl_W = Nothing
			_Ins_medpl_W = Nothing
			_Serv_medpl_W = Nothing
			_Item_medpl_W = Nothing
			_Produto_medpl_W = Nothing
			_Contrato_medpl_W = Nothing
			_Mes_medpl_W = Nothing
			_Valor_medpl_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every parameter created through this clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Passes Me, so the clause and its tear-off write into this entity's Query rather than any
	''' other.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

#End Region	' Where Clause

#Region "Aggregate Clause"

	''' <summary>
	''' Same lifetime as _whereClause: created on the first read of Aggregate and cleared only
	''' through AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Mirrors WhereClause for aggregates. The cached column properties register one
	''' AggregateParameter per column through TearOff, while TearOff used directly registers a new
	''' one on every read.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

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

#Region "AggregateParameter TearOff's"

		<ComVisible(False)> Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the same back-reference to its clause as TearOffWhereParameter does.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_medpl() As AggregateParameter
				Get
					' Unlike where parameters, aggregates are registered without the QuerySource
					' argument and carry no operand.
					Dim parametro As AggregateParameter = New AggregateParameter("Empresa_medpl", _MedicaoPL.Parameters.Empresa_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Obra_medpl() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("Obra_medpl", _MedicaoPL.Parameters.Obra_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodCont_medpl() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("CodCont_medpl", _MedicaoPL.Parameters.CodCont_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumMed_medpl() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("NumMed_medpl", _MedicaoPL.Parameters.NumMed_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Ins_medpl() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("Ins_medpl", _MedicaoPL.Parameters.Ins_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Serv_medpl() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("Serv_medpl", _MedicaoPL.Parameters.Serv_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Item_medpl() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("Item_medpl", _MedicaoPL.Parameters.Item_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Produto_medpl() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("Produto_medpl", _MedicaoPL.Parameters.Produto_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Contrato_medpl() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("Contrato_medpl", _MedicaoPL.Parameters.Contrato_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Mes_medpl() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("Mes_medpl", _MedicaoPL.Parameters.Mes_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Valor_medpl() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("Valor_medpl", _MedicaoPL.Parameters.Valor_medpl)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	' AggregateParameter TearOff's
		
		''' <summary>
		''' Uses the same lazy cache pattern as the where clause, so repeated reads add only one
		''' aggregate for the column.
		''' </summary>
		Public ReadOnly Property Empresa_medpl() As AggregateParameter 
			Get
				If _Empresa_medpl_W Is Nothing Then
					_Empresa_medpl_W = TearOff.Empresa_medpl
				End If
				Return _Empresa_medpl_W
			End Get
		End Property

		Public ReadOnly Property Obra_medpl() As AggregateParameter 
			Get
				If _Obra_medpl_W Is Nothing Then
					_Obra_medpl_W = TearOff.Obra_medpl
				End If
				Return _Obra_medpl_W
			End Get
		End Property

		Public ReadOnly Property CodCont_medpl() As AggregateParameter 
			Get
				If _CodCont_medpl_W Is Nothing Then
					_CodCont_medpl_W = TearOff.CodCont_medpl
				End If
				Return _CodCont_medpl_W
			End Get
		End Property

		Public ReadOnly Property NumMed_medpl() As AggregateParameter 
			Get
				If _NumMed_medpl_W Is Nothing Then
					_NumMed_medpl_W = TearOff.NumMed_medpl
				End If
				Return _NumMed_medpl_W
			End Get
		End Property

		Public ReadOnly Property Ins_medpl() As AggregateParameter 
			Get
				If _Ins_medpl_W Is Nothing Then
					_Ins_medpl_W = TearOff.Ins_medpl
				End If
				Return _Ins_medpl_W
			End Get
		End Property

		Public ReadOnly Property Serv_medpl() As AggregateParameter 
			Get
				If _Serv_medpl_W Is Nothing Then
					_Serv_medpl_W = TearOff.Serv_medpl
				End If
				Return _Serv_medpl_W
			End Get
		End Property

		Public ReadOnly Property Item_medpl() As AggregateParameter 
			Get
				If _Item_medpl_W Is Nothing Then
					_Item_medpl_W = TearOff.Item_medpl
				End If
				Return _Item_medpl_W
			End Get
		End Property

		Public ReadOnly Property Produto_medpl() As AggregateParameter 
			Get
				If _Produto_medpl_W Is Nothing Then
					_Produto_medpl_W = TearOff.Produto_medpl
				End If
				Return _Produto_medpl_W
			End Get
		End Property

		Public ReadOnly Property Contrato_medpl() As AggregateParameter 
			Get
				If _Contrato_medpl_W Is Nothing Then
					_Contrato_medpl_W = TearOff.Contrato_medpl
				End If
				Return _Contrato_medpl_W
			End Get
		End Property

		Public ReadOnly Property Mes_medpl() As AggregateParameter 
			Get
				If _Mes_medpl_W Is Nothing Then
					_Mes_medpl_W = TearOff.Mes_medpl
				End If
				Return _Mes_medpl_W
			End Get
		End Property

		Public ReadOnly Property Valor_medpl() As AggregateParameter 
			Get
				If _Valor_medpl_W Is Nothing Then
					_Valor_medpl_W = TearOff.Valor_medpl
				End If
				Return _Valor_medpl_W
			End Get
		End Property

		Private _Empresa_medpl_W As AggregateParameter = Nothing
		Private _Obra_medpl_W As AggregateParameter = Nothing
		Private _CodCont_medpl_W As AggregateParameter = Nothing
		Private _NumMed_medpl_W As AggregateParameter = Nothing
		Private _Ins_medpl_W As AggregateParameter = Nothing
		Private _Serv_medpl_W As AggregateParameter = Nothing
		Private _Item_medpl_W As AggregateParameter = Nothing
		Private _Produto_medpl_W As AggregateParameter = Nothing
		Private _Contrato_medpl_W As AggregateParameter = Nothing
		Private _Mes_medpl_W As AggregateParameter = Nothing
		Private _Valor_medpl_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and then flushes them from the Query, keeping the
		''' cache and the Query in step just as WhereClauseReset does.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_medpl_W = Nothing
		_Obra_medpl_W = Nothing
		_CodCont_medpl_W = Nothing
		_NumMed_medpl_W = Nothing
		_Ins_medpl_W = Nothing
		_Serv_medpl_W = Nothing
		_Item_medpl_W = Nothing
		_Produto_medpl_W = Nothing
		_Contrato_medpl_W = Nothing
		_Mes_medpl_W = Nothing
		_Valor_medpl_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

#End Region	' Aggregate Clause

    ''' <summary>
    ''' Exposes the ColumnNames constants as instance properties, so COM callers, which cannot reach
    ''' constant or shared members, can still read the column names.
    ''' </summary>
    <ComClass()>
    Public Class MedicaoPLColumnNames
        ''' <summary>
        ''' Each property returns the same text as the matching ColumnNames constant, for example
        ''' "Empresa_medpl".
        ''' </summary>
        Public ReadOnly Property Empresa_medpl() As String
            Get
                Return ColumnNames.Empresa_medpl
            End Get
        End Property

        Public ReadOnly Property Obra_medpl() As String
            Get
                Return ColumnNames.Obra_medpl
            End Get
        End Property

        Public ReadOnly Property CodCont_medpl() As String
            Get
                Return ColumnNames.CodCont_medpl
            End Get
        End Property

        Public ReadOnly Property NumMed_medpl() As String
            Get
                Return ColumnNames.NumMed_medpl
            End Get
        End Property

        Public ReadOnly Property Ins_medpl() As String
            Get
                Return ColumnNames.Ins_medpl
            End Get
        End Property

        Public ReadOnly Property Serv_medpl() As String
            Get
                Return ColumnNames.Serv_medpl
            End Get
        End Property

        Public ReadOnly Property Item_medpl() As String
            Get
                Return ColumnNames.Item_medpl
            End Get
        End Property

        Public ReadOnly Property Produto_medpl() As String
            Get
                Return ColumnNames.Produto_medpl
            End Get
        End Property

        Public ReadOnly Property Contrato_medpl() As String
            Get
                Return ColumnNames.Contrato_medpl
            End Get
        End Property

        Public ReadOnly Property Mes_medpl() As String
            Get
                Return ColumnNames.Mes_medpl
            End Get
        End Property

        Public ReadOnly Property Valor_medpl() As String
            Get
                Return ColumnNames.Valor_medpl
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created by the first ColumnNamesCOM call and returned unchanged on every later call.
    ''' </summary>
    Private _columnNamesCOM As MedicaoPLColumnNames = Nothing
    ''' <summary>
    ''' Declared as a function rather than a property; ColumnNames itself is marked
    ''' ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As MedicaoPLColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New MedicaoPLColumnNames()
        End If
        Return _columnNamesCOM
    End Function

	''' <summary>
	''' QuerySource names the table in every statement this class builds: LoadAll, LoadByPrimaryKey
	''' and the insert, update and delete commands.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "MedicaoPL"
	End Sub

	''' <summary>
	''' Only calls the base AddNew; the overload that takes a MedicaoPLInfo adds validation and
	''' copies the fields.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	
	''' <summary>
	''' A Nothing parameter list is passed because the statement has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parametros As ListDictionary = Nothing
	
		' With the constructor's QuerySource this yields SELECT * FROM MedicaoPL; the table name
		' is not bracketed here, unlike in the other statements.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)
		
	End Function

	''' <summary>
	''' All ten key columns are required. Valor_medpl is the one column left out, matching
	''' GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodCont_medpl As Integer, ByVal Contrato_medpl As Integer, ByVal Empresa_medpl As Int16, ByVal Ins_medpl As String, ByVal Item_medpl As String, ByVal Mes_medpl As DateTime, ByVal NumMed_medpl As Integer, ByVal Obra_medpl As String, ByVal Produto_medpl As Integer, ByVal Serv_medpl As String) As Boolean

		' The parameters are added in column order starting with Empresa_medpl, not in the
		' alphabetical order of the method's arguments.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		parametros.Add(_MedicaoPL.Parameters.Empresa_medpl, Empresa_medpl)
		parametros.Add(_MedicaoPL.Parameters.Obra_medpl, Obra_medpl)
		parametros.Add(_MedicaoPL.Parameters.CodCont_medpl, CodCont_medpl)
		parametros.Add(_MedicaoPL.Parameters.NumMed_medpl, NumMed_medpl)
		parametros.Add(_MedicaoPL.Parameters.Ins_medpl, Ins_medpl)
		parametros.Add(_MedicaoPL.Parameters.Serv_medpl, Serv_medpl)
		parametros.Add(_MedicaoPL.Parameters.Item_medpl, Item_medpl)
		parametros.Add(_MedicaoPL.Parameters.Produto_medpl, Produto_medpl)
		parametros.Add(_MedicaoPL.Parameters.Contrato_medpl, Contrato_medpl)
		parametros.Add(_MedicaoPL.Parameters.Mes_medpl, Mes_medpl)
		' The declaration text produced from the parameter list becomes the prefix of the SELECT.
		Dim whereClausulaComDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' wherePrimaryKey is still the empty string at this point, so this text ends in "WHERE ";
		' the key predicate is appended only in the return statement.
		whereClausulaComDeclaracao = whereClausulaComDeclaracao + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		' The predicate is assigned only now, after the concatenation above. Moving this line
		' above that concatenation would put the predicate into the text twice.
		wherePrimaryKey = Me.GetWherePrimaryKey()

		' The same ListDictionary goes to LoadFromSql, so the values line up with the parameters
		' declared in the prefix.
		Return MyBase.LoadFromSql(whereClausulaComDeclaracao + wherePrimaryKey, parametros)

	End Function

    #Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read and stores nothing. The size argument
	''' is 0 for the SmallInt, Int and DateTime columns, and the declared length (5, 10, 10 or 50)
	''' for the VarChar columns.
	''' </summary>
	<ComVisible(false)> Public Class Parameters 
		
		Public Shared ReadOnly Property Empresa_medpl As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_medpl", SqlDbType.SmallInt, 0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_medpl As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_medpl", SqlDbType.VarChar, 5 )
			End Get
		End Property
		
		Public Shared ReadOnly Property CodCont_medpl As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCont_medpl", SqlDbType.Int, 0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property NumMed_medpl As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMed_medpl", SqlDbType.Int, 0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Ins_medpl As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_medpl", SqlDbType.VarChar, 10 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Serv_medpl As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_medpl", SqlDbType.VarChar, 10 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Item_medpl As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_medpl", SqlDbType.VarChar, 50 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Produto_medpl As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Produto_medpl", SqlDbType.Int, 0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Contrato_medpl As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_medpl", SqlDbType.Int, 0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Mes_medpl As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mes_medpl", SqlDbType.DateTime, 0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Valor_medpl As Parameter
			Get
				' Valor_medpl alone is declared with an ADO DataTypeEnum and two numeric
				' arguments, 18 and 6, instead of an SqlDbType and a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_medpl", DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property
		
	End Class
#End Region
	
#Region "ColumnNames"

	''' <summary>
	''' Plain column-name constants; each one equals its property name, and the parameter names are
	''' these names with an @ prefix.
	''' </summary>
	<ComVisible(false)> Public Class ColumnNames
		
		Public Const Empresa_medpl As String = "Empresa_medpl"
		Public Const Obra_medpl As String = "Obra_medpl"
		Public Const CodCont_medpl As String = "CodCont_medpl"
		Public Const NumMed_medpl As String = "NumMed_medpl"
		Public Const Ins_medpl As String = "Ins_medpl"
		Public Const Serv_medpl As String = "Serv_medpl"
		Public Const Item_medpl As String = "Item_medpl"
		Public Const Produto_medpl As String = "Produto_medpl"
		Public Const Contrato_medpl As String = "Contrato_medpl"
		Public Const Mes_medpl As String = "Mes_medpl"
		Public Const Valor_medpl As String = "Valor_medpl"
	
	End Class
#End Region	
	
	''' <summary>
	''' The column list is derived from the parameter names rather than from ColumnNames, so the
	''' column order and the ? placeholders follow the order in which CreateParameters appends.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command 
		Dim cmd As Command = New CommandClass()
		Dim sbInsert as New System.Text.StringBuilder()
		Dim sbParam As New System.Text.StringBuilder()
		cmd.CommandType= CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		' For example, "@Empresa_medpl" becomes "[Empresa_medpl]," and adds one "?,". The eleven
		' parameters give eleven bracketed columns and eleven placeholders, and one trailing comma
		' is trimmed from each list.
		For Each p As Parameter In cmd.Parameters
			sbInsert.Append("[")
			sbInsert.Append(p.Name.Replace("@",""))
			sbInsert.Append("],")
			sbParam.Append("?,")
		Next
		
		'Retirando as vírgulas extras
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",Me.QuerySource, sbInsert.ToString(0, sbInsert.Length - 1), sbParam.ToString(0, sbParam.Length - 1))
		Return cmd
		
	End Function
	
	''' <summary>
	''' Uses the same eleven parameters as the insert and leaves the SQL text to the base class's
	''' GetSQLUpdate, which receives the whole parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command 
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		Dim sbWherePrimaryKey as String = Me.GetSQLUpdate(cmd.Parameters)
		cmd.CommandText = sbWherePrimaryKey
		Return cmd
		
	End Function
	
	''' <summary>
	''' Binds only the ten key parameters, so Valor_medpl plays no part in a delete.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sbWherePrimaryKey as System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText		
		
		cmd.Parameters.Append(_MedicaoPL.Parameters.Empresa_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Obra_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.CodCont_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.NumMed_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Ins_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Serv_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Item_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Produto_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Contrato_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Mes_medpl)
		' The declaration text built from the command's parameters is set first, and the DELETE
		' statement is appended to it on the next line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The final text is the declaration, then DELETE FROM [MedicaoPL] WHERE, then the key
		' predicate from GetWherePrimaryKey.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
		
	End Function

	''' <summary>
	''' Sets the fixed order shared by the insert and update commands. The insert's ? placeholders
	''' are positional, so the values are bound in exactly this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_MedicaoPL.Parameters.Empresa_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Obra_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.CodCont_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.NumMed_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Ins_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Serv_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Item_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Produto_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Contrato_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Mes_medpl)
		cmd.Parameters.Append(_MedicaoPL.Parameters.Valor_medpl)
	
	End Sub
	
	''' <summary>
	''' The key columns are listed alphabetically, matching the argument order of LoadByPrimaryKey
	''' and Delete; Valor_medpl is the only column not included.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As string()
	
		Return New String(){ "CodCont_medpl",  "Contrato_medpl",  "Empresa_medpl",  "Ins_medpl",  "Item_medpl",  "Mes_medpl",  "NumMed_medpl",  "Obra_medpl",  "Produto_medpl",  "Serv_medpl" }
		
	End Function
	
	''' <summary>
	''' Positions the recordset on a zero-based row by rewinding and stepping forward, clamping
	''' out-of-range values to the first or the last row.
	''' </summary>
	Public Sub Item(Index as Integer)
	
		' Past the end: with RowCount 5 and Index 7, the loop runs from 0 to 3, making four
		' MoveNext calls and landing on the fifth and last row. With RowCount 0, every Index lands
		' in this branch and the loop body never runs.
		If Index >= RowCount Then
		
			'Seta o registro para o lastRecord
			MyBase.Rewind()
			' An upper bound of RowCount - 2 gives RowCount - 1 moves, which is exactly the
			' distance from the first row to the last.
			For i As Integer = 0 to RowCount -2
				MyBase.MoveNext()
			Next 
			
		ElseIf Index <= 0 then
		
			' Zero and negative indexes both select the first row.
			MyBase.Rewind()
			
		Else
		
			'Seta o registro para o desejado.
			MyBase.Rewind()
			' Makes Index MoveNext calls from the first row; Index 2 gives two moves and so the
			' third row.
			For i As Integer = 0 to Index -1
				MyBase.MoveNext()
			Next 
		End If
		
	End Sub
	
		''' <summary>
		''' The proxy is created once and handed to Query.SetJoins only at that moment. Later reads
		''' return the same instance, so joins added to it stay in the object the Query received.
		''' </summary>
		Public ReadOnly Property Joins As JoinsProxy 
			Get
				If  _joins Is Nothing Then	
					_joins = new JoinsProxy()	
					 Me.Query.SetJoins(_joins)	
				End If	
				Return  _joins	
			End Get
		End Property
	#Region "JoinClause Join Tear Off"

		''' <summary>
		''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on every indexer read, so
		''' the _J caches last only as long as the caller keeps that instance. Duplicate conditions
		''' are still avoided, because the tear-off checks JoinConditions first.
		''' </summary>
		<ComVisible(false)> Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
			''' <summary>
			''' Created on first read and bound to the same JoinParameter as this clause.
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
			''' Both result-column methods act directly on the wrapped JoinParameter; this clause
			''' keeps no state for them.
			''' </summary>
			Public Sub AddResultColumn (ByVal ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn ()
			_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' Removes every condition of this join, including those created by the tear-off
			''' properties. The cached _J fields are set back to Nothing too.
			''' </summary>
			Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_medpl_J = Nothing
			_Obra_medpl_J = Nothing
			_CodCont_medpl_J = Nothing
			_NumMed_medpl_J = Nothing
			_Ins_medpl_J = Nothing
			_Serv_medpl_J = Nothing
			_Item_medpl_J = Nothing
			_Produto_medpl_J = Nothing
			_Contrato_medpl_J = Nothing
			_Mes_medpl_J = Nothing
			_Valor_medpl_J = Nothing
			End Sub

			Public Function AddJoinCondition(ByVal FromJoinClause As _MedicaoPL.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim condicao As JoinCondition
				Dim nomeColuna As String
				If FromJoinClause Is Nothing Then
					nomeColuna = ColumnParameter.Name.Replace("@", "")
				Else
					nomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If
				' An existing condition under the same key is returned unchanged, so the Operand
				' argument takes effect only when the condition is first created.
				If _joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
					condicao = _joinparameter.JoinConditions(nomeColuna)
				Else
					' This condition passes Nothing as its last argument, where the tear-off
					' properties pass "MedicaoPL".
					condicao = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(condicao)
				End If
				Return condicao
			End Function

				''' <summary>
				''' Uses the same lazy cache pattern as the where clause, backed by the tear-off's
				''' own lookup in JoinConditions.
				''' </summary>
				Public ReadOnly Property Empresa_medpl() As JoinCondition 
					Get
						If _Empresa_medpl_J Is Nothing Then
							_Empresa_medpl_J = TearOff.Empresa_medpl
						End If
						Return _Empresa_medpl_J
					End Get
				End Property

				Public ReadOnly Property Obra_medpl() As JoinCondition 
					Get
						If _Obra_medpl_J Is Nothing Then
							_Obra_medpl_J = TearOff.Obra_medpl
						End If
						Return _Obra_medpl_J
					End Get
				End Property

				Public ReadOnly Property CodCont_medpl() As JoinCondition 
					Get
						If _CodCont_medpl_J Is Nothing Then
							_CodCont_medpl_J = TearOff.CodCont_medpl
						End If
						Return _CodCont_medpl_J
					End Get
				End Property

				Public ReadOnly Property NumMed_medpl() As JoinCondition 
					Get
						If _NumMed_medpl_J Is Nothing Then
							_NumMed_medpl_J = TearOff.NumMed_medpl
						End If
						Return _NumMed_medpl_J
					End Get
				End Property

				Public ReadOnly Property Ins_medpl() As JoinCondition 
					Get
						If _Ins_medpl_J Is Nothing Then
							_Ins_medpl_J = TearOff.Ins_medpl
						End If
						Return _Ins_medpl_J
					End Get
				End Property

				Public ReadOnly Property Serv_medpl() As JoinCondition 
					Get
						If _Serv_medpl_J Is Nothing Then
							_Serv_medpl_J = TearOff.Serv_medpl
						End If
						Return _Serv_medpl_J
					End Get
				End Property

				Public ReadOnly Property Item_medpl() As JoinCondition 
					Get
						If _Item_medpl_J Is Nothing Then
							_Item_medpl_J = TearOff.Item_medpl
						End If
						Return _Item_medpl_J
					End Get
				End Property

				Public ReadOnly Property Produto_medpl() As JoinCondition 
					Get
						If _Produto_medpl_J Is Nothing Then
							_Produto_medpl_J = TearOff.Produto_medpl
						End If
						Return _Produto_medpl_J
					End Get
				End Property

				Public ReadOnly Property Contrato_medpl() As JoinCondition 
					Get
						If _Contrato_medpl_J Is Nothing Then
							_Contrato_medpl_J = TearOff.Contrato_medpl
						End If
						Return _Contrato_medpl_J
					End Get
				End Property

				Public ReadOnly Property Mes_medpl() As JoinCondition 
					Get
						If _Mes_medpl_J Is Nothing Then
							_Mes_medpl_J = TearOff.Mes_medpl
						End If
						Return _Mes_medpl_J
					End Get
				End Property

				Public ReadOnly Property Valor_medpl() As JoinCondition 
					Get
						If _Valor_medpl_J Is Nothing Then
							_Valor_medpl_J = TearOff.Valor_medpl
						End If
						Return _Valor_medpl_J
					End Get
				End Property

			''' <summary>
			''' Each property looks up its bare column name in the wrapped JoinParameter's
			''' JoinConditions and creates an equality condition only if none exists. Repeated
			''' reads, even from different JoinClause instances over the same JoinParameter,
			''' therefore share one condition per column.
			''' </summary>
			<ComVisible(false)>
			Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
			
		
				Public ReadOnly Property Empresa_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							' The key is the bare column name, the same key AddJoinCondition uses
							' when FromJoinClause is Nothing, so a condition created by either
							' route is found and reused by the other.
							If _clause.JoinConditions.ContainsKey("Empresa_medpl") Then
								condicao = _clause.JoinConditions("Empresa_medpl")
							Else
								condicao = new JoinCondition("Empresa_medpl", _MedicaoPL.Parameters.Empresa_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property

				Public ReadOnly Property Obra_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							If _clause.JoinConditions.ContainsKey("Obra_medpl") Then
								condicao = _clause.JoinConditions("Obra_medpl")
							Else
								condicao = new JoinCondition("Obra_medpl", _MedicaoPL.Parameters.Obra_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property

				Public ReadOnly Property CodCont_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							If _clause.JoinConditions.ContainsKey("CodCont_medpl") Then
								condicao = _clause.JoinConditions("CodCont_medpl")
							Else
								condicao = new JoinCondition("CodCont_medpl", _MedicaoPL.Parameters.CodCont_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property

				Public ReadOnly Property NumMed_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							If _clause.JoinConditions.ContainsKey("NumMed_medpl") Then
								condicao = _clause.JoinConditions("NumMed_medpl")
							Else
								condicao = new JoinCondition("NumMed_medpl", _MedicaoPL.Parameters.NumMed_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property

				Public ReadOnly Property Ins_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							If _clause.JoinConditions.ContainsKey("Ins_medpl") Then
								condicao = _clause.JoinConditions("Ins_medpl")
							Else
								condicao = new JoinCondition("Ins_medpl", _MedicaoPL.Parameters.Ins_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property

				Public ReadOnly Property Serv_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							If _clause.JoinConditions.ContainsKey("Serv_medpl") Then
								condicao = _clause.JoinConditions("Serv_medpl")
							Else
								condicao = new JoinCondition("Serv_medpl", _MedicaoPL.Parameters.Serv_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property

				Public ReadOnly Property Item_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							If _clause.JoinConditions.ContainsKey("Item_medpl") Then
								condicao = _clause.JoinConditions("Item_medpl")
							Else
								condicao = new JoinCondition("Item_medpl", _MedicaoPL.Parameters.Item_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property

				Public ReadOnly Property Produto_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							If _clause.JoinConditions.ContainsKey("Produto_medpl") Then
								condicao = _clause.JoinConditions("Produto_medpl")
							Else
								condicao = new JoinCondition("Produto_medpl", _MedicaoPL.Parameters.Produto_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property

				Public ReadOnly Property Contrato_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							If _clause.JoinConditions.ContainsKey("Contrato_medpl") Then
								condicao = _clause.JoinConditions("Contrato_medpl")
							Else
								condicao = new JoinCondition("Contrato_medpl", _MedicaoPL.Parameters.Contrato_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property

				Public ReadOnly Property Mes_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							If _clause.JoinConditions.ContainsKey("Mes_medpl") Then
								condicao = _clause.JoinConditions("Mes_medpl")
							Else
								condicao = new JoinCondition("Mes_medpl", _MedicaoPL.Parameters.Mes_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property

				Public ReadOnly Property Valor_medpl() As JoinCondition
					Get
						Dim condicao As JoinCondition = Nothing
							If _clause.JoinConditions.ContainsKey("Valor_medpl") Then
								condicao = _clause.JoinConditions("Valor_medpl")
							Else
								condicao = new JoinCondition("Valor_medpl", _MedicaoPL.Parameters.Valor_medpl, "", WhereParameter.Operand.Equal, False, Nothing, "MedicaoPL")
								Me._clause.AddJoinCondition(condicao)
							End If

						Return condicao
					End Get
				End Property


				Private _clause as JoinParameter
			End Class

			''' <summary>
			''' Per-instance caches, each Nothing until the matching property is first read on this
			''' JoinClause.
			''' </summary>
			Private _Empresa_medpl_J As JoinCondition = Nothing
			Private _Obra_medpl_J As JoinCondition = Nothing
			Private _CodCont_medpl_J As JoinCondition = Nothing
			Private _NumMed_medpl_J As JoinCondition = Nothing
			Private _Ins_medpl_J As JoinCondition = Nothing
			Private _Serv_medpl_J As JoinCondition = Nothing
			Private _Item_medpl_J As JoinCondition = Nothing
			Private _Produto_medpl_J As JoinCondition = Nothing
			Private _Contrato_medpl_J As JoinCondition = Nothing
			Private _Mes_medpl_J As JoinCondition = Nothing
			Private _Valor_medpl_J As JoinCondition = Nothing

			''' <summary>
			''' The join this clause edits; every method and tear-off property writes into it.
			''' </summary>
			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter
		End Class	
		 #End Region	 

			
		''' <summary>
		''' Holds the JoinsProxy that the Joins property passed to Query.SetJoins.
		''' </summary>
		Private _joins as JoinsProxy = Nothing
	
	<ComVisible(false)> Public Class JoinsProxy
		Inherits ListJoinsParameter
					
		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check the result
		''' before using it; a found alias gets a new wrapper on every read.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _MedicaoPL.JoinClause
			Get
				' Checks with the base list's Contains, so the base Item is read only for an alias
				' that exists.
				If MyBase.Contains(JoinedAlias) Then
					Return New _MedicaoPL.JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

    ''' <summary>
    ''' Runs only the null checks. The Catch rethrows with a bare Throw, so the exception and its
    ''' stack reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMedicaoPLInfo As MedicaoPLInfo)
        Try

            ValidaDadosNotNull(objMedicaoPLInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal CodCont_medpl As Integer, ByVal Contrato_medpl As Integer, ByVal Empresa_medpl As Int16, ByVal Ins_medpl As String, ByVal Item_medpl As String, ByVal Mes_medpl As DateTime, ByVal NumMed_medpl As Integer, ByVal Obra_medpl As String, ByVal Produto_medpl As Integer, ByVal Serv_medpl As String)


    End Sub

    'Método para validação dos dados para que não entre lixo no banco.
    Private Sub ValidaDadosNotNull(ByVal objMedicaoPLInfo As MedicaoPLInfo)
        ' Collects the names of the missing fields, each followed by a comma; if Obra_medpl and
        ' Item_medpl are Nothing, it ends as "Obra_medpl,Item_medpl,".
        Dim stringRetorno As String = ""
        Try
            ' Only Nothing is caught here, so an empty string passes. The Integer, Int16 and
            ' Double columns are value types and are not checked.
            If objMedicaoPLInfo.Obra_medpl Is Nothing Then
                stringRetorno = stringRetorno & "Obra_medpl,"
            End If
            If objMedicaoPLInfo.Ins_medpl Is Nothing Then
                stringRetorno = stringRetorno & "Ins_medpl,"
            End If
            If objMedicaoPLInfo.Serv_medpl Is Nothing Then
                stringRetorno = stringRetorno & "Serv_medpl,"
            End If
            If objMedicaoPLInfo.Item_medpl Is Nothing Then
                stringRetorno = stringRetorno & "Item_medpl,"
            End If
            If objMedicaoPLInfo.Mes_medpl = "#12:00:00 AM#" Then
                stringRetorno = stringRetorno & "Mes_medpl,"
            End If

            ' All problems are reported in one exception, with an empty first argument and the
            ' collected list as the second.
            If stringRetorno <> "" Then
                Throw New ExceptionValoresInvalidos("", stringRetorno)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first and then either adds a row or, when the key search finds a match, adds none.
    ''' In both cases the eleven assignments below write onto whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMedicaoPLInfo As MedicaoPLInfo)
        Try

            'Validação de Null
            ValidaDados(objMedicaoPLInfo)

            'Se já existir algum registro.
            If Me.RowCount <> 0 Then
                ' The key is searched only when rows are loaded; with an empty recordset a row is
                ' always added.
                Me.FindByPrimaryKey(objMedicaoPLInfo)

                'Se encontrar não permite a inclusão.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments run whether or not a row was added, so on a key match they change
            ' the row that is current after the search instead of creating a new one.
            Me.Empresa_medpl = objMedicaoPLInfo.Empresa_medpl
            Me.Obra_medpl = objMedicaoPLInfo.Obra_medpl
            Me.CodCont_medpl = objMedicaoPLInfo.CodCont_medpl
            Me.NumMed_medpl = objMedicaoPLInfo.NumMed_medpl
            Me.Ins_medpl = objMedicaoPLInfo.Ins_medpl
            Me.Serv_medpl = objMedicaoPLInfo.Serv_medpl
            Me.Item_medpl = objMedicaoPLInfo.Item_medpl
            Me.Produto_medpl = objMedicaoPLInfo.Produto_medpl
            Me.Contrato_medpl = objMedicaoPLInfo.Contrato_medpl
            Me.Mes_medpl = objMedicaoPLInfo.Mes_medpl
            Me.Valor_medpl = objMedicaoPLInfo.Valor_medpl

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates and then passes the Info to the base Insert, which decides how the row is written.
    ''' </summary>
    Public Sub Insert(ByVal objMedicaoPLInfo As MedicaoPLInfo)
        Try
            'Validação de Null
            ValidaDados(objMedicaoPLInfo)

            ' Reached only when validation did not throw.
            MyBase.Insert(objMedicaoPLInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Runs the same null checks as Insert before calling the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objMedicaoPLInfo As MedicaoPLInfo)
        Try
            'Validação de Null
            ValidaDados(objMedicaoPLInfo)

            MyBase.Alter(objMedicaoPLInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds an Info holding the ten key values and routes through the Info overload, so both
    ''' Delete paths share the recordset cleanup.
    ''' </summary>
    Public Sub Delete(ByVal CodCont_medpl As Integer, ByVal Contrato_medpl As Integer, ByVal Empresa_medpl As Int16, ByVal Ins_medpl As String, ByVal Item_medpl As String, ByVal Mes_medpl As DateTime, ByVal NumMed_medpl As Integer, ByVal Obra_medpl As String, ByVal Produto_medpl As Integer, ByVal Serv_medpl As String)
        Try
            ValidaDELETE(CodCont_medpl, Contrato_medpl, Empresa_medpl, Ins_medpl, Item_medpl, Mes_medpl, NumMed_medpl, Obra_medpl, Produto_medpl, Serv_medpl)
            ' Valor_medpl is left at its default value because it is not part of the key.
            Dim InfoPrimaryKey As New MedicaoPLInfo()
            InfoPrimaryKey.Empresa_medpl = Empresa_medpl
            InfoPrimaryKey.Obra_medpl = Obra_medpl
            InfoPrimaryKey.CodCont_medpl = CodCont_medpl
            InfoPrimaryKey.NumMed_medpl = NumMed_medpl
            InfoPrimaryKey.Ins_medpl = Ins_medpl
            InfoPrimaryKey.Serv_medpl = Serv_medpl
            InfoPrimaryKey.Item_medpl = Item_medpl
            InfoPrimaryKey.Produto_medpl = Produto_medpl
            InfoPrimaryKey.Contrato_medpl = Contrato_medpl
            InfoPrimaryKey.Mes_medpl = Mes_medpl
            Me.Delete(InfoPrimaryKey)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes through the base class and then, if rows are loaded, removes the same key from the
    ''' local recordset so that it stops showing the deleted row.
    ''' </summary>
    Public Sub Delete(ByVal objMedicaoPLInfo As MedicaoPLInfo)
        Dim objMedicaoPL As New MedicaoPL

        Try
            'Validações
            ValidaDELETE(objMedicaoPLInfo.CodCont_medpl, objMedicaoPLInfo.Contrato_medpl, objMedicaoPLInfo.Empresa_medpl, objMedicaoPLInfo.Ins_medpl, objMedicaoPLInfo.Item_medpl, objMedicaoPLInfo.Mes_medpl, objMedicaoPLInfo.NumMed_medpl, objMedicaoPLInfo.Obra_medpl, objMedicaoPLInfo.Produto_medpl, objMedicaoPLInfo.Serv_medpl)

            ' Runs before any recordset work, so an exception thrown here leaves the loaded rows
            ' untouched.
            MyBase.Delete(objMedicaoPLInfo)

            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored afterwards, so the caller's current row and filter survive the removal.
                Me.ArmazenarPosicaoEFiltro()
                Dim InfoPrimaryKey As New MedicaoPLInfo()
                InfoPrimaryKey.Empresa_medpl = objMedicaoPLInfo.Empresa_medpl
                InfoPrimaryKey.Obra_medpl = objMedicaoPLInfo.Obra_medpl
                InfoPrimaryKey.CodCont_medpl = objMedicaoPLInfo.CodCont_medpl
                InfoPrimaryKey.NumMed_medpl = objMedicaoPLInfo.NumMed_medpl
                InfoPrimaryKey.Ins_medpl = objMedicaoPLInfo.Ins_medpl
                InfoPrimaryKey.Serv_medpl = objMedicaoPLInfo.Serv_medpl
                InfoPrimaryKey.Item_medpl = objMedicaoPLInfo.Item_medpl
                InfoPrimaryKey.Produto_medpl = objMedicaoPLInfo.Produto_medpl
                InfoPrimaryKey.Contrato_medpl = objMedicaoPLInfo.Contrato_medpl
                InfoPrimaryKey.Mes_medpl = objMedicaoPLInfo.Mes_medpl
                Me.FindByPrimaryKey(InfoPrimaryKey)
                ' When no match is found the row was not loaded, and the recordset is left as it
                ' is.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Both calls pass adAffectCurrent, which in ADO limits the operation to the
                    ' current row.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Function GetInfoData() As MedicaoPLInfo
        ' A new Info is built on every call and has no link back to the recordset; changes to it
        ' take effect only when it is passed to AddNew or Alter.
        Dim objMedicaoPLInfo As New MedicaoPLInfo()

        ' With no current row EOF or BOF is true, so the fields are skipped and an Info with
        ' default values is returned.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objMedicaoPLInfo.Empresa_medpl = Me.Empresa_medpl
            objMedicaoPLInfo.Obra_medpl = Me.Obra_medpl
            objMedicaoPLInfo.CodCont_medpl = Me.CodCont_medpl
            objMedicaoPLInfo.NumMed_medpl = Me.NumMed_medpl
            objMedicaoPLInfo.Ins_medpl = Me.Ins_medpl
            objMedicaoPLInfo.Serv_medpl = Me.Serv_medpl
            objMedicaoPLInfo.Item_medpl = Me.Item_medpl
            objMedicaoPLInfo.Produto_medpl = Me.Produto_medpl
            objMedicaoPLInfo.Contrato_medpl = Me.Contrato_medpl
            objMedicaoPLInfo.Mes_medpl = Me.Mes_medpl
            objMedicaoPLInfo.Valor_medpl = Me.Valor_medpl
        End If
        Return objMedicaoPLInfo
    End Function


	
	''' <summary>
	''' Each typed accessor passes its column's MyFields slot and name to GetField and converts
	''' through the base Get or Set method for its type. SmallInt maps to Int16, Int to Integer,
	''' VarChar to String, DateTime to DateTime, and Valor_medpl to Double.
	''' </summary>
	Public Overridable Property Empresa_medpl As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_medpl, "Empresa_medpl"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_medpl, "Empresa_medpl"), Value)
		End Set
	End Property

	Public Overridable Property Obra_medpl As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_medpl, "Obra_medpl"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_medpl, "Obra_medpl"), Value)
		End Set
	End Property

	Public Overridable Property CodCont_medpl As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodCont_medpl, "CodCont_medpl"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodCont_medpl, "CodCont_medpl"), Value)
		End Set
	End Property

	Public Overridable Property NumMed_medpl As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumMed_medpl, "NumMed_medpl"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumMed_medpl, "NumMed_medpl"), Value)
		End Set
	End Property

	Public Overridable Property Ins_medpl As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Ins_medpl, "Ins_medpl"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Ins_medpl, "Ins_medpl"), Value)
		End Set
	End Property

	Public Overridable Property Serv_medpl As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serv_medpl, "Serv_medpl"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Serv_medpl, "Serv_medpl"), Value)
		End Set
	End Property

	Public Overridable Property Item_medpl As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Item_medpl, "Item_medpl"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Item_medpl, "Item_medpl"), Value)
		End Set
	End Property

	Public Overridable Property Produto_medpl As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Produto_medpl, "Produto_medpl"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Produto_medpl, "Produto_medpl"), Value)
		End Set
	End Property

	Public Overridable Property Contrato_medpl As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_medpl, "Contrato_medpl"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_medpl, "Contrato_medpl"), Value)
		End Set
	End Property

	Public Overridable Property Mes_medpl As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_medpl, "Mes_medpl"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Mes_medpl, "Mes_medpl"), Value)
		End Set
	End Property

	''' <summary>
	''' Valor_medpl is the only column handled as Double, and it is the only one outside the key.
	''' </summary>
	Public Overridable Property Valor_medpl As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_medpl, "Valor_medpl"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_medpl, "Valor_medpl"), Value)
		End Set
	End Property


	''' <summary>
	''' A null column reads as String.Empty. Writing String.Empty, or Nothing (which VB's = treats
	''' as equal to it), sets the column to null, and any other text is parsed by SetShortAsString.
	''' </summary>
	Public Overridable Property s_Empresa_medpl As String
		Get
			If MyBase.IsColumnNull("Empresa_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_medpl, "Empresa_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_medpl")
			Else
				' The parsed value goes through the Overridable Empresa_medpl setter rather than
				' writing the field directly, so an override of that property applies here too; a
				' parse failure is raised from this line.
				Empresa_medpl = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same rule applies to every s_ property below: a null column reads as "" and writing ""
	''' back restores the null, so a round trip through text keeps nulls intact.
	''' </summary>
	Public Overridable Property s_Obra_medpl As String
		Get
			If MyBase.IsColumnNull("Obra_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_medpl, "Obra_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_medpl")
			Else
				Obra_medpl = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCont_medpl As String
		Get
			If MyBase.IsColumnNull("CodCont_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodCont_medpl, "CodCont_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodCont_medpl")
			Else
				CodCont_medpl = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMed_medpl As String
		Get
			If MyBase.IsColumnNull("NumMed_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMed_medpl, "NumMed_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumMed_medpl")
			Else
				NumMed_medpl = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ins_medpl As String
		Get
			If MyBase.IsColumnNull("Ins_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_medpl, "Ins_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Ins_medpl")
			Else
				Ins_medpl = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Serv_medpl As String
		Get
			If MyBase.IsColumnNull("Serv_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_medpl, "Serv_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Serv_medpl")
			Else
				Serv_medpl = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_medpl As String
		Get
			If MyBase.IsColumnNull("Item_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_medpl, "Item_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Item_medpl")
			Else
				Item_medpl = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Produto_medpl As String
		Get
			If MyBase.IsColumnNull("Produto_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Produto_medpl, "Produto_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Produto_medpl")
			Else
				Produto_medpl = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_medpl As String
		Get
			If MyBase.IsColumnNull("Contrato_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_medpl, "Contrato_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Contrato_medpl")
			Else
				Contrato_medpl = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Mes_medpl As String
		Get
			If MyBase.IsColumnNull("Mes_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_medpl, "Mes_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Mes_medpl")
			Else
				Mes_medpl = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_medpl As String
		Get
			If MyBase.IsColumnNull("Valor_medpl") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_medpl, "Valor_medpl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Valor_medpl")
			Else
				Valor_medpl = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Holds one Field per column for the typed properties; the entity keeps a single instance of
	''' it in fields.
	''' </summary>
	Private Class MyFields
	
		Public Property Empresa_medpl As Field
		Public Property Obra_medpl As Field
		Public Property CodCont_medpl As Field
		Public Property NumMed_medpl As Field
		Public Property Ins_medpl As Field
		Public Property Serv_medpl As Field
		Public Property Item_medpl As Field
		Public Property Produto_medpl As Field
		Public Property Contrato_medpl As Field
		Public Property Mes_medpl As Field
		Public Property Valor_medpl As Field
	
	End Class

End Class
