' Maps the ContaVinculo table onto a SqlClientEntity. Typed and string properties read and write
' the columns of the current row, and the Parameters and ColumnNames classes hold the column
' definitions that every other part reuses. Where, Aggregate and Joins are builders created on
' first use; they register conditions and aggregates on the entity's Query before LoadFromSql runs
' a SELECT. AddNew, Insert and Alter check a ContaVinculoInfo for required values and then hand it
' to the base class. GetInsertCommand, GetUpdateCommand and GetDeleteCommand supply the SQL text.
' Id_cv is the identity key, and an insert returns it through an output parameter filled by
' SCOPE_IDENTITY().
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.ControlChars
''' <summary>
''' Declared MustInherit, so callers work through a derived class such as the ContaVinculo that
''' Delete creates. The table name is fixed once in the constructor as QuerySource.
''' </summary>
Public MustInherit Class _ContaVinculo
Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Builds WHERE filters for this entity. Each column property registers a WhereParameter on the
	''' owning entity's Query and keeps it, so repeated reads of the same property give back the
	''' same filter.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Keeps the entity so every tear-off property can reach its Query and its QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and reused after that. The tear-off itself caches nothing, so each
		''' of its property reads adds a new filter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's class"

		''' <summary>
		''' Unlike the outer WhereClause properties, each read here builds and registers a fresh
		''' WhereParameter. Reading Conta_cv twice therefore adds two conditions on that column,
		''' which lets one column carry more than one filter.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

#Region "Id_cv"
			Public ReadOnly Property Id_cv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_cv, Parameters.Id_cv, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so just reading the property adds
					' the condition to the query, even if the result is thrown away.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region 

#Region "Empresa_cv"
			Public ReadOnly Property Empresa_cv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cv, Parameters.Empresa_cv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region 

#Region "Banco_cv"
			Public ReadOnly Property Banco_cv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_cv, Parameters.Banco_cv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region 

#Region "Conta_cv"
			Public ReadOnly Property Conta_cv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_cv, Parameters.Conta_cv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region 

#Region "NovaConta_cv"
			Public ReadOnly Property NovaConta_cv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NovaConta_cv, Parameters.NovaConta_cv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region 

#Region "Status_cv"
			Public ReadOnly Property Status_cv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_cv, Parameters.Status_cv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region 

#Region "UsrCad_cv"
			Public ReadOnly Property UsrCad_cv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cv, Parameters.UsrCad_cv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region 

#Region "DataCad_cv"
			Public ReadOnly Property DataCad_cv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cv, Parameters.DataCad_cv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region 

#Region "UsrExc_cv"
			Public ReadOnly Property UsrExc_cv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrExc_cv, Parameters.UsrExc_cv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region 

#Region "DataExc_cv"
			Public ReadOnly Property DataExc_cv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataExc_cv, Parameters.DataExc_cv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
#End Region 


			''' <summary>
			''' The owning clause. The getters reach the entity through its private _entity field,
			''' which nested classes are allowed to read.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

#Region "WhereParameter TearOff's"

		''' <summary>
		''' The first read goes through the tear-off, which registers the filter; the result is kept
		''' in _Id_cv_W. Later reads return that same object and register nothing, so the query
		''' holds at most one cached condition per column from this path.
		''' </summary>
		Public ReadOnly Property Id_cv() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Id_cv_W Is Nothing Then
					_Id_cv_W = TearOff.Id_cv
				End If
				Return _Id_cv_W
			End Get
		End Property

		Public ReadOnly Property Empresa_cv() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Empresa_cv_W Is Nothing Then
					_Empresa_cv_W = TearOff.Empresa_cv
				End If
				Return _Empresa_cv_W
			End Get
		End Property

		Public ReadOnly Property Banco_cv() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Banco_cv_W Is Nothing Then
					_Banco_cv_W = TearOff.Banco_cv
				End If
				Return _Banco_cv_W
			End Get
		End Property

		Public ReadOnly Property Conta_cv() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Conta_cv_W Is Nothing Then
					_Conta_cv_W = TearOff.Conta_cv
				End If
				Return _Conta_cv_W
			End Get
		End Property

		Public ReadOnly Property NovaConta_cv() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NovaConta_cv_W Is Nothing Then
					_NovaConta_cv_W = TearOff.NovaConta_cv
				End If
				Return _NovaConta_cv_W
			End Get
		End Property

		Public ReadOnly Property Status_cv() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Status_cv_W Is Nothing Then
					_Status_cv_W = TearOff.Status_cv
				End If
				Return _Status_cv_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cv() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UsrCad_cv_W Is Nothing Then
					_UsrCad_cv_W = TearOff.UsrCad_cv
				End If
				Return _UsrCad_cv_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cv() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataCad_cv_W Is Nothing Then
					_DataCad_cv_W = TearOff.DataCad_cv
				End If
				Return _DataCad_cv_W
			End Get
		End Property

		Public ReadOnly Property UsrExc_cv() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UsrExc_cv_W Is Nothing Then
					_UsrExc_cv_W = TearOff.UsrExc_cv
				End If
				Return _UsrExc_cv_W
			End Get
		End Property

		Public ReadOnly Property DataExc_cv() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataExc_cv_W Is Nothing Then
					_DataExc_cv_W = TearOff.DataExc_cv
				End If
				Return _DataExc_cv_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means that no filter has been registered through the
		''' cached path since creation or the last WhereClauseReset.
		''' </summary>
		Private _Id_cv_W As WhereParameter = Nothing
		Private _Empresa_cv_W As WhereParameter = Nothing
		Private _Banco_cv_W As WhereParameter = Nothing
		Private _Conta_cv_W As WhereParameter = Nothing
		Private _NovaConta_cv_W As WhereParameter = Nothing
		Private _Status_cv_W As WhereParameter = Nothing
		Private _UsrCad_cv_W As WhereParameter = Nothing
		Private _DataCad_cv_W As WhereParameter = Nothing
		Private _UsrExc_cv_W As WhereParameter = Nothing
		Private _DataExc_cv_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and the Query's where list together. If only the caches were cleared,
		''' the next property read would add a second condition next to the stale one still in the
		''' query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_cv_W = Nothing
			_Empresa_cv_W = Nothing
			_Banco_cv_W = Nothing
			_Conta_cv_W = Nothing
			_NovaConta_cv_W = Nothing
			_Status_cv_W = Nothing
			_UsrCad_cv_W = Nothing
			_DataCad_cv_W = Nothing
			_UsrExc_cv_W = Nothing
			_DataExc_cv_W = Nothing
			' Filters added through TearOff are flushed here as well, because they sit in the same
			' query list even though no cache slot tracked them.
			Me._entity.Query.FlushWhereParameters()

		End Sub
#End Region	

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Built on first access with Me as the entity, so every filter lands on this instance's Query.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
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
	''' Mirrors WhereClause for aggregates. Each column property registers an AggregateParameter on
	''' the Query once and caches it; AggregateClauseReset clears both the caches and the Query's
	''' aggregate list.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and reused. Its properties register a new aggregate on every read.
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
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

#Region "Id_cv"
			Public ReadOnly Property Id_cv() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_cv, Parameters.Id_cv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region	

#Region "Empresa_cv"
			Public ReadOnly Property Empresa_cv() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cv, Parameters.Empresa_cv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region	

#Region "Banco_cv"
			Public ReadOnly Property Banco_cv() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_cv, Parameters.Banco_cv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region	

#Region "Conta_cv"
			Public ReadOnly Property Conta_cv() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_cv, Parameters.Conta_cv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region	

#Region "NovaConta_cv"
			Public ReadOnly Property NovaConta_cv() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NovaConta_cv, Parameters.NovaConta_cv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region	

#Region "Status_cv"
			Public ReadOnly Property Status_cv() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_cv, Parameters.Status_cv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region	

#Region "UsrCad_cv"
			Public ReadOnly Property UsrCad_cv() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cv, Parameters.UsrCad_cv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region	

#Region "DataCad_cv"
			Public ReadOnly Property DataCad_cv() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cv, Parameters.DataCad_cv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region	

#Region "UsrExc_cv"
			Public ReadOnly Property UsrExc_cv() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrExc_cv, Parameters.UsrExc_cv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region	

#Region "DataExc_cv"
			Public ReadOnly Property DataExc_cv() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataExc_cv, Parameters.DataExc_cv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
#End Region	


			Private _clause as AggregateClause
		End Class
#End Region	


		''' <summary>
		''' The first read registers the aggregate through TearOff and caches it; later reads return
		''' the same object, so the column appears once in the aggregate list unless TearOff is used
		''' directly.
		''' </summary>
		Public ReadOnly Property Id_cv() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Id_cv_W Is Nothing Then
					_Id_cv_W = TearOff.Id_cv
				End If
				Return _Id_cv_W
			End Get
		End Property

		Public ReadOnly Property Empresa_cv() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Empresa_cv_W Is Nothing Then
					_Empresa_cv_W = TearOff.Empresa_cv
				End If
				Return _Empresa_cv_W
			End Get
		End Property

		Public ReadOnly Property Banco_cv() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Banco_cv_W Is Nothing Then
					_Banco_cv_W = TearOff.Banco_cv
				End If
				Return _Banco_cv_W
			End Get
		End Property

		Public ReadOnly Property Conta_cv() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Conta_cv_W Is Nothing Then
					_Conta_cv_W = TearOff.Conta_cv
				End If
				Return _Conta_cv_W
			End Get
		End Property

		Public ReadOnly Property NovaConta_cv() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NovaConta_cv_W Is Nothing Then
					_NovaConta_cv_W = TearOff.NovaConta_cv
				End If
				Return _NovaConta_cv_W
			End Get
		End Property

		Public ReadOnly Property Status_cv() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Status_cv_W Is Nothing Then
					_Status_cv_W = TearOff.Status_cv
				End If
				Return _Status_cv_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cv() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrCad_cv_W Is Nothing Then
					_UsrCad_cv_W = TearOff.UsrCad_cv
				End If
				Return _UsrCad_cv_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cv() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataCad_cv_W Is Nothing Then
					_DataCad_cv_W = TearOff.DataCad_cv
				End If
				Return _DataCad_cv_W
			End Get
		End Property

		Public ReadOnly Property UsrExc_cv() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrExc_cv_W Is Nothing Then
					_UsrExc_cv_W = TearOff.UsrExc_cv
				End If
				Return _UsrExc_cv_W
			End Get
		End Property

		Public ReadOnly Property DataExc_cv() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataExc_cv_W Is Nothing Then
					_DataExc_cv_W = TearOff.DataExc_cv
				End If
				Return _DataExc_cv_W
			End Get
		End Property


		''' <summary>
		''' Cache slots for the aggregate properties. Nothing means the column has not been added
		''' since creation or since the last reset.
		''' </summary>
		Private _Id_cv_W As AggregateParameter = Nothing
		Private _Empresa_cv_W As AggregateParameter = Nothing
		Private _Banco_cv_W As AggregateParameter = Nothing
		Private _Conta_cv_W As AggregateParameter = Nothing
		Private _NovaConta_cv_W As AggregateParameter = Nothing
		Private _Status_cv_W As AggregateParameter = Nothing
		Private _UsrCad_cv_W As AggregateParameter = Nothing
		Private _DataCad_cv_W As AggregateParameter = Nothing
		Private _UsrExc_cv_W As AggregateParameter = Nothing
		Private _DataExc_cv_W As AggregateParameter = Nothing

		''' <summary>
		''' Same ordering rule as WhereClauseReset: the caches and the Query's aggregate list must
		''' be cleared together so they stay in agreement.
		''' </summary>
		Public sub AggregateClauseReset()

		_Id_cv_W = Nothing
		_Empresa_cv_W = Nothing
		_Banco_cv_W = Nothing
		_Conta_cv_W = Nothing
		_NovaConta_cv_W = Nothing
		_Status_cv_W = Nothing
		_UsrCad_cv_W = Nothing
		_DataCad_cv_W = Nothing
		_UsrExc_cv_W = Nothing
		_DataExc_cv_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Built on first access and bound to this entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Where Clause RELATIONSHIP"
#End Region	

#Region "Where Clause USER DEFINED"
#End Region

#Region "Join Clause RELATIONSHIP"
#End Region

#Region "Join Clause USER DEFINED"
#End Region

#Region "Where Clause BY HAVING"
#End Region

#Region "Join Clause BY HAVING"
#End Region

#Region "Where Clause BY USER QUERY"
#End Region

#Region "Join Clause BY USER QUERY"
#End Region

#Region "Where Clause BY USER PRIMARY KEY"
#End Region

#Region "Join Clause BY USER PRIMARY KEY"
#End Region


    ''' <summary>
    ''' QuerySource is the table name put into every generated SELECT, INSERT and DELETE in this
    ''' class.
    ''' </summary>
    Public Sub New()
		Me.QuerySource = "ContaVinculo"
    End Sub

	''' <summary>
	''' Adds a blank row through the base class. The overload taking a ContaVinculoInfo also fills
	''' the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
					
	End Sub
	
	''' <summary>
	''' Runs an unfiltered SELECT * over the whole table as plain command text with no parameters.
	''' It does not use the Where builder, so any filters registered on Query are not part of this
	''' SQL.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing		

		Dim strsql As String = "SELECT * FROM " & Me.QuerySource
		
		Return MyBase.LoadFromSql(strsql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the single row whose identity matches Id_cv. It returns the Boolean that LoadFromSql
	''' gives back.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey( _
		ByVal Id_cv As Long) As Boolean

		Dim parameters As ListDictionary = New ListDictionary

		Dim whereSQL As String = ""

		' The key value is stored against the shared @Id_cv definition, so the declaration text
		' and the key condition refer to the same parameter name.
		parameters.Add(_ContaVinculo.Parameters.Id_cv, Id_cv)

		' Builds declaration text from the parameter dictionary. That text goes in front of the
		' SELECT.
		Dim _sqlParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' whereSQL is still empty at this point, so strsql ends with "WHERE ". The key condition
		' is appended on the return line, after GetWherePrimaryKey has been called.
		Dim strsql As String = _sqlParam & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSQL

		whereSQL = MyBase.GetWherePrimaryKey()

		' Final text is the declaration, then SELECT * FROM [ContaVinculo] WHERE, then the base
		' class's key condition.
		Return MyBase.LoadFromSql(strsql & whereSQL, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function


	''' <summary>
	''' Creates one column-name holder per entity on first call and hands back the same instance
	''' after that.
	''' </summary>
	Public Function ColumnNamesCOM() As ContaVinculoColumnNames
		If _ContaVinculoColumnNames Is Nothing Then
			_ContaVinculoColumnNames = new ContaVinculoColumnNames()
		End If
		Return _ContaVinculoColumnNames
	End Function

	Dim _ContaVinculoColumnNames as ContaVinculoColumnNames

#Region "ContaVinculoCOMColumnNames"	
	''' <summary>
	''' ColumnNames is hidden from COM and exposes only constants, so this COM class offers the same
	''' names as instance properties that COM clients can read.
	''' </summary>
	<ComClass()> _
	Public Class ContaVinculoColumnNames

		Public ReadOnly Property Id_cv() As String 
			Get
				Return ColumnNames.Id_cv
			End Get
		End Property

		Public ReadOnly Property Empresa_cv() As String 
			Get
				Return ColumnNames.Empresa_cv
			End Get
		End Property

		Public ReadOnly Property Banco_cv() As String 
			Get
				Return ColumnNames.Banco_cv
			End Get
		End Property

		Public ReadOnly Property Conta_cv() As String 
			Get
				Return ColumnNames.Conta_cv
			End Get
		End Property

		Public ReadOnly Property NovaConta_cv() As String 
			Get
				Return ColumnNames.NovaConta_cv
			End Get
		End Property

		Public ReadOnly Property Status_cv() As String 
			Get
				Return ColumnNames.Status_cv
			End Get
		End Property

		Public ReadOnly Property UsrCad_cv() As String 
			Get
				Return ColumnNames.UsrCad_cv
			End Get
		End Property

		Public ReadOnly Property DataCad_cv() As String 
			Get
				Return ColumnNames.DataCad_cv
			End Get
		End Property

		Public ReadOnly Property UsrExc_cv() As String 
			Get
				Return ColumnNames.UsrExc_cv
			End Get
		End Property

		Public ReadOnly Property DataExc_cv() As String 
			Get
				Return ColumnNames.DataExc_cv
			End Get
		End Property

	End Class
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Column definitions shared by the builders, the command methods and the join tear-offs. Each
    ''' property calls CriaADODBAParameter on every access; nothing is cached in this class.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        
        ''' <summary>
        ''' Typed BigInt with size 0, which matches the Long Id_cv property.
        ''' </summary>
        Public Shared ReadOnly Property Id_cv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Id_cv", System.Data.SqlDbType.BigInt, 0)

            End Get
        End Property
        
        Public Shared ReadOnly Property Empresa_cv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cv", System.Data.SqlDbType.SmallInt, 0)

            End Get
        End Property
        
        Public Shared ReadOnly Property Banco_cv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_cv", System.Data.SqlDbType.SmallInt, 0)

            End Get
        End Property
        
        Public Shared ReadOnly Property Conta_cv As UAUADODB.Parameter
            Get
                ' VarChar with size 20, the same size as NovaConta_cv.
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_cv", System.Data.SqlDbType.VarChar, 20)

            End Get
        End Property
        
        Public Shared ReadOnly Property NovaConta_cv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NovaConta_cv", System.Data.SqlDbType.VarChar, 20)

            End Get
        End Property
        
        Public Shared ReadOnly Property Status_cv As UAUADODB.Parameter
            Get
                ' Bit column, read and written through the Boolean Status_cv property.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_cv", System.Data.SqlDbType.Bit, 0)

            End Get
        End Property
        
        Public Shared ReadOnly Property UsrCad_cv As UAUADODB.Parameter
            Get
                ' VarChar with size 8. UsrExc_cv uses the same size.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cv", System.Data.SqlDbType.VarChar, 8)

            End Get
        End Property
        
        Public Shared ReadOnly Property DataCad_cv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cv", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property
        
        Public Shared ReadOnly Property UsrExc_cv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrExc_cv", System.Data.SqlDbType.VarChar, 8)

            End Get
        End Property
        
        Public Shared ReadOnly Property DataExc_cv As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataExc_cv", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property
       
    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Column names as compile-time constants. The typed properties, GetField calls, the where,
    ''' aggregate and join builders, and IsColumnNull checks all rely on them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        
        Public Const Id_cv As String = "Id_cv"
        Public Const Empresa_cv As String = "Empresa_cv"
        Public Const Banco_cv As String = "Banco_cv"
        Public Const Conta_cv As String = "Conta_cv"
        Public Const NovaConta_cv As String = "NovaConta_cv"
        Public Const Status_cv As String = "Status_cv"
        Public Const UsrCad_cv As String = "UsrCad_cv"
        Public Const DataCad_cv As String = "DataCad_cv"
        Public Const UsrExc_cv As String = "UsrExc_cv"
        Public Const DataExc_cv As String = "DataExc_cv"

	End Class
#End Region		
		
#Region "Properties" 
		''' <summary>
		''' Each typed property passes its MyFields slot and its column name to GetField, then
		''' converts the result with the matching GetLong/SetLong style helper of the base class.
		''' </summary>
		Public Overridable Property Id_cv As Long
			Get
				Return MyBase.GetLong(MyBase.GetField(Me.fields.Id_cv, ColumnNames.Id_cv))
			End Get
			Set
				MyBase.SetLong(MyBase.GetField(Me.fields.Id_cv, ColumnNames.Id_cv), Value)
			End Set
		End Property

		Public Overridable Property Empresa_cv As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_cv, ColumnNames.Empresa_cv))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_cv, ColumnNames.Empresa_cv), Value)
			End Set
		End Property

		Public Overridable Property Banco_cv As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_cv, ColumnNames.Banco_cv))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(Me.fields.Banco_cv, ColumnNames.Banco_cv), Value)
			End Set
		End Property

		Public Overridable Property Conta_cv As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_cv, ColumnNames.Conta_cv))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Conta_cv, ColumnNames.Conta_cv), Value)
			End Set
		End Property

		Public Overridable Property NovaConta_cv As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.NovaConta_cv, ColumnNames.NovaConta_cv))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.NovaConta_cv, ColumnNames.NovaConta_cv), Value)
			End Set
		End Property

		Public Overridable Property Status_cv As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Status_cv, ColumnNames.Status_cv))
			End Get
			Set
				MyBase.SetBoolean(MyBase.GetField(Me.fields.Status_cv, ColumnNames.Status_cv), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_cv As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_cv, ColumnNames.UsrCad_cv))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_cv, ColumnNames.UsrCad_cv), Value)
			End Set
		End Property

		Public Overridable Property DataCad_cv As Date
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_cv, ColumnNames.DataCad_cv))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_cv, ColumnNames.DataCad_cv), Value)
			End Set
		End Property

		Public Overridable Property UsrExc_cv As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrExc_cv, ColumnNames.UsrExc_cv))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UsrExc_cv, ColumnNames.UsrExc_cv), Value)
			End Set
		End Property

		Public Overridable Property DataExc_cv As Date
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataExc_cv, ColumnNames.DataExc_cv))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataExc_cv, ColumnNames.DataExc_cv), Value)
			End Set
		End Property

#End Region  

#Region "String Properties" 

		''' <summary>
		''' String form of Id_cv. A null column reads as String.Empty.
		''' </summary>
		Public Overridable Property s_Id_cv As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Id_cv) Then
					Return String.Empty
				Else
					Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Id_cv, ColumnNames.Id_cv))
				End If
			End Get
			Set
				' In VB, Nothing compares equal to String.Empty, so assigning either one stores a
				' database null instead of parsing.
				If value = String.Empty Then
					MyBase.SetColumnNull(ColumnNames.Id_cv)
				Else
					' Non-empty text is converted by SetLongAsString and then goes through the
					' typed setter. For example, "15" is stored as the Long 15.
					Me.Id_cv = MyBase.SetLongAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Empresa_cv As String
			Get
				' The same null-to-empty rule applies to every s_ property below. Only the
				' AsString conversion helper differs, chosen to match the column's type.
				If MyBase.IsColumnNull(ColumnNames.Empresa_cv) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_cv, ColumnNames.Empresa_cv))
				End If
			End Get
			Set
				If value = String.Empty Then
					MyBase.SetColumnNull(ColumnNames.Empresa_cv)
				Else
					Me.Empresa_cv = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Banco_cv As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Banco_cv) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_cv, ColumnNames.Banco_cv))
				End If
			End Get
			Set
				If value = String.Empty Then
					MyBase.SetColumnNull(ColumnNames.Banco_cv)
				Else
					Me.Banco_cv = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Conta_cv As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Conta_cv) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Conta_cv, ColumnNames.Conta_cv))
				End If
			End Get
			Set
				If value = String.Empty Then
					MyBase.SetColumnNull(ColumnNames.Conta_cv)
				Else
					Me.Conta_cv = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NovaConta_cv As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NovaConta_cv) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NovaConta_cv, ColumnNames.NovaConta_cv))
				End If
			End Get
			Set
				If value = String.Empty Then
					MyBase.SetColumnNull(ColumnNames.NovaConta_cv)
				Else
					Me.NovaConta_cv = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Status_cv As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Status_cv) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Status_cv, ColumnNames.Status_cv))
				End If
			End Get
			Set
				If value = String.Empty Then
					MyBase.SetColumnNull(ColumnNames.Status_cv)
				Else
					Me.Status_cv = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_cv As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrCad_cv) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cv, ColumnNames.UsrCad_cv))
				End If
			End Get
			Set
				If value = String.Empty Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_cv)
				Else
					Me.UsrCad_cv = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_cv As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataCad_cv) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cv, ColumnNames.DataCad_cv))
				End If
			End Get
			Set
				If value = String.Empty Then
					MyBase.SetColumnNull(ColumnNames.DataCad_cv)
				Else
					Me.DataCad_cv = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrExc_cv As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrExc_cv) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrExc_cv, ColumnNames.UsrExc_cv))
				End If
			End Get
			Set
				If value = String.Empty Then
					MyBase.SetColumnNull(ColumnNames.UsrExc_cv)
				Else
					Me.UsrExc_cv = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataExc_cv As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataExc_cv) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataExc_cv, ColumnNames.DataExc_cv))
				End If
			End Get
			Set
				If value = String.Empty Then
					MyBase.SetColumnNull(ColumnNames.DataExc_cv)
				Else
					Me.DataExc_cv = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

#End Region	

	''' <summary>
	''' Builds a positional INSERT that leaves out the identity column and returns the new key
	''' through an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim _ColumnList As StringBuilder = New StringBuilder
		Dim _ParameterList As StringBuilder = New StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends Id_cv last. That order matters because ADO binds the ? markers
		' by position.
		Me.CreateParameters(cmd)

		Dim p As UAUADODB.Parameter

		' Adds one [column] and one ? for each of the nine non-key parameters. With nine columns,
		' the lists become "[Empresa_cv],...,[DataExc_cv]," and "?,?,?,?,?,?,?,?,?,".
		For Each p In cmd.Parameters
			If p.Name <> _ContaVinculo.Parameters.Id_cv.Name Then
				' Removing "@" from the parameter name gives the column name, so each parameter's
				' name must match its column.
				_ColumnList.Append("[" & p.Name.Replace("@", "") & "],")
				_ParameterList.Append("?,")
			End If
		Next

		Dim _outputPK As New UAUADODB.ParameterClass

		' Id_cv, the tenth and last parameter, becomes an output parameter and binds to the final
		' ? in the SELECT that follows.
		cmd.Parameters(_ContaVinculo.Parameters.Id_cv.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from each list. The result is INSERT
		' INTO [ContaVinculo] (...) VALUES (?,...) SELECT ? = SCOPE_IDENTITY(), where the last ?
		' receives the generated identity.
		cmd.CommandText = String.Format(("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  "), New Object() {Me.QuerySource, _ColumnList.ToString(0, (_ColumnList.Length - 1)), _ParameterList.ToString(0, (_ParameterList.Length - 1)), "?"})

		Return cmd
		
	End Function

	''' <summary>
	''' Uses the same ten parameters in the same order as the insert. The base class builds the
	''' UPDATE text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' The only parameter is Id_cv, because the key alone identifies the row to delete.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sbSql As StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ContaVinculo.Parameters.Id_cv)
		' Starts the command text with the declaration text that CriaDeclaracaoParametros builds
		' for the command's parameters. The DELETE statement is added after it.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The key condition comes from the base class, as it does in LoadByPrimaryKey.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

    ''' <summary>
    ''' Appends every column's parameter, with Id_cv last. GetInsertCommand depends on Id_cv being
    ''' the final parameter so it lines up with the SCOPE_IDENTITY placeholder.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        
        cmd.Parameters.Append(_ContaVinculo.Parameters.Empresa_cv)
        cmd.Parameters.Append(_ContaVinculo.Parameters.Banco_cv)
        cmd.Parameters.Append(_ContaVinculo.Parameters.Conta_cv)
        cmd.Parameters.Append(_ContaVinculo.Parameters.NovaConta_cv)
        cmd.Parameters.Append(_ContaVinculo.Parameters.Status_cv)
        cmd.Parameters.Append(_ContaVinculo.Parameters.UsrCad_cv)
        cmd.Parameters.Append(_ContaVinculo.Parameters.DataCad_cv)
        cmd.Parameters.Append(_ContaVinculo.Parameters.UsrExc_cv)
        cmd.Parameters.Append(_ContaVinculo.Parameters.DataExc_cv)
        cmd.Parameters.Append(_ContaVinculo.Parameters.Id_cv)


    End Sub

	''' <summary>
	''' The single key column, written as the same text as ColumnNames.Id_cv.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"Id_cv"}
	End Function

	 ''' <summary>
	 ''' Identity column name, kept the same as the primary key.
	 ''' </summary>
	 Protected Overrides Function GetIdentityField() As String
			 Return "Id_cv"
	 End Function


    ''' <summary>
    ''' Positions the cursor on the row at Index, counting from 0. An Index below 1 rewinds to the
    ''' first row. An Index at or past RowCount walks to the last row.
    ''' For example, Index 2 rewinds and then moves twice, which lands on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index at or beyond RowCount goes to the last row. With RowCount 5 and Index 9, the
        ' loop from 0 to 3 makes four MoveNext calls and stops on the fifth row. With RowCount 0,
        ' the loop does not run.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                ' The loop runs Index times, so Index 3 makes three moves from the first row and
                ' lands on the fourth.
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created on first access and passed to Query.SetJoins only then, so the query
    ''' and this property always share one join list.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(CType(_joins, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Builds join conditions and extra result columns for one joined table, wrapping the DAL
    ''' JoinParameter found under that table's alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The underlying join. Every condition and result column added through this wrapper ends
        ''' up on it.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        Public Sub New(JParameter As Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause. Its properties look up conditions by bare column name and
        ''' add one only when none exists.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the join's condition dictionary and the cache slots together. If the caches were
        ''' kept, the properties would return conditions that are no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Id_cv_J = Nothing
            Me._Empresa_cv_J = Nothing
            Me._Banco_cv_J = Nothing
            Me._Conta_cv_J = Nothing
            Me._NovaConta_cv_J = Nothing
            Me._Status_cv_J = Nothing
            Me._UsrCad_cv_J = Nothing
            Me._DataCad_cv_J = Nothing
            Me._UsrExc_cv_J = Nothing
            Me._DataExc_cv_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition for ColumnParameter. With no FromJoinClause the key is the
        ''' bare column name; otherwise it is qualified by the other join's alias.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As _ContaVinculo.JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim _key As String
            If FromJoinClause Is Nothing Then
                _key = ColumnParameter.Name.Replace("@", "")
            Else
                ' For example, an alias of cv2 and the @Conta_cv parameter give the key
                ' "[cv2].[Conta_cv]".
                _key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            Dim _join As JoinCondition = Nothing
            ' When the key is already present, the existing condition is returned as it is, and
            ' the Operand argument is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(_key) Then
                _join = Me._joinparameter.JoinConditions.Item(_key)
            Else
                ' Created with the key, the column's parameter, and the chosen operand (Equal by
                ' default), then registered on the join.
                _join = New JoinCondition(_key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_join)
            End If
            Return _join
        End Function

        ''' <summary>
        ''' The first read gets the condition from the tear-off and caches it. A bare-name key is
        ''' shared with AddJoinCondition when it is called with no FromJoinClause, so both paths can
        ''' return the same condition.
        ''' </summary>
        Public ReadOnly Property Id_cv As JoinCondition
            Get
                If _Id_cv_J Is Nothing Then
                    _Id_cv_J = TearOff.Id_cv
                End If
                Return _Id_cv_J
            End Get
        End Property

        Public ReadOnly Property Empresa_cv As JoinCondition
            Get
                If _Empresa_cv_J Is Nothing Then
                    _Empresa_cv_J = TearOff.Empresa_cv
                End If
                Return _Empresa_cv_J
            End Get
        End Property

        Public ReadOnly Property Banco_cv As JoinCondition
            Get
                If _Banco_cv_J Is Nothing Then
                    _Banco_cv_J = TearOff.Banco_cv
                End If
                Return _Banco_cv_J
            End Get
        End Property

        Public ReadOnly Property Conta_cv As JoinCondition
            Get
                If _Conta_cv_J Is Nothing Then
                    _Conta_cv_J = TearOff.Conta_cv
                End If
                Return _Conta_cv_J
            End Get
        End Property

        Public ReadOnly Property NovaConta_cv As JoinCondition
            Get
                If _NovaConta_cv_J Is Nothing Then
                    _NovaConta_cv_J = TearOff.NovaConta_cv
                End If
                Return _NovaConta_cv_J
            End Get
        End Property

        Public ReadOnly Property Status_cv As JoinCondition
            Get
                If _Status_cv_J Is Nothing Then
                    _Status_cv_J = TearOff.Status_cv
                End If
                Return _Status_cv_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cv As JoinCondition
            Get
                If _UsrCad_cv_J Is Nothing Then
                    _UsrCad_cv_J = TearOff.UsrCad_cv
                End If
                Return _UsrCad_cv_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cv As JoinCondition
            Get
                If _DataCad_cv_J Is Nothing Then
                    _DataCad_cv_J = TearOff.DataCad_cv
                End If
                Return _DataCad_cv_J
            End Get
        End Property

        Public ReadOnly Property UsrExc_cv As JoinCondition
            Get
                If _UsrExc_cv_J Is Nothing Then
                    _UsrExc_cv_J = TearOff.UsrExc_cv
                End If
                Return _UsrExc_cv_J
            End Get
        End Property

        Public ReadOnly Property DataExc_cv As JoinCondition
            Get
                If _DataExc_cv_J Is Nothing Then
                    _DataExc_cv_J = TearOff.DataExc_cv
                End If
                Return _DataExc_cv_J
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the join-condition properties. ClearJoinConditions resets them.
        ''' </summary>
        Private _Id_cv_J As JoinCondition = Nothing
        Private _Empresa_cv_J As JoinCondition = Nothing
        Private _Banco_cv_J As JoinCondition = Nothing
        Private _Conta_cv_J As JoinCondition = Nothing
        Private _NovaConta_cv_J As JoinCondition = Nothing
        Private _Status_cv_J As JoinCondition = Nothing
        Private _UsrCad_cv_J As JoinCondition = Nothing
        Private _DataCad_cv_J As JoinCondition = Nothing
        Private _UsrExc_cv_J As JoinCondition = Nothing
        Private _DataExc_cv_J As JoinCondition = Nothing

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property looks up its condition by bare column name and creates it with Equal and
        ''' the table name ContaVinculo only when it is missing, so repeated reads add no
        ''' duplicates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Id_cv As JoinCondition
                Get
                    Dim _Join As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_cv) Then
                        _Join = Me._clause.JoinConditions.Item(ColumnNames.Id_cv)
                    Else
                        ' The last argument is the table name, given literally and not read from
                        ' QuerySource.
                        _Join = New JoinCondition(ColumnNames.Id_cv, Parameters.Id_cv , "", WhereParameter.Operand.Equal, False, Nothing, "ContaVinculo")
                        Me._clause.AddJoinCondition(_Join)
                    End If
                    Return _Join
                End Get

            End Property

            Public ReadOnly Property Empresa_cv As JoinCondition
                Get
                    Dim _Join As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cv) Then
                        _Join = Me._clause.JoinConditions.Item(ColumnNames.Empresa_cv)
                    Else
                        _Join = New JoinCondition(ColumnNames.Empresa_cv, Parameters.Empresa_cv , "", WhereParameter.Operand.Equal, False, Nothing, "ContaVinculo")
                        Me._clause.AddJoinCondition(_Join)
                    End If
                    Return _Join
                End Get

            End Property

            Public ReadOnly Property Banco_cv As JoinCondition
                Get
                    Dim _Join As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_cv) Then
                        _Join = Me._clause.JoinConditions.Item(ColumnNames.Banco_cv)
                    Else
                        _Join = New JoinCondition(ColumnNames.Banco_cv, Parameters.Banco_cv , "", WhereParameter.Operand.Equal, False, Nothing, "ContaVinculo")
                        Me._clause.AddJoinCondition(_Join)
                    End If
                    Return _Join
                End Get

            End Property

            Public ReadOnly Property Conta_cv As JoinCondition
                Get
                    Dim _Join As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_cv) Then
                        _Join = Me._clause.JoinConditions.Item(ColumnNames.Conta_cv)
                    Else
                        _Join = New JoinCondition(ColumnNames.Conta_cv, Parameters.Conta_cv , "", WhereParameter.Operand.Equal, False, Nothing, "ContaVinculo")
                        Me._clause.AddJoinCondition(_Join)
                    End If
                    Return _Join
                End Get

            End Property

            Public ReadOnly Property NovaConta_cv As JoinCondition
                Get
                    Dim _Join As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NovaConta_cv) Then
                        _Join = Me._clause.JoinConditions.Item(ColumnNames.NovaConta_cv)
                    Else
                        _Join = New JoinCondition(ColumnNames.NovaConta_cv, Parameters.NovaConta_cv , "", WhereParameter.Operand.Equal, False, Nothing, "ContaVinculo")
                        Me._clause.AddJoinCondition(_Join)
                    End If
                    Return _Join
                End Get

            End Property

            Public ReadOnly Property Status_cv As JoinCondition
                Get
                    Dim _Join As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_cv) Then
                        _Join = Me._clause.JoinConditions.Item(ColumnNames.Status_cv)
                    Else
                        _Join = New JoinCondition(ColumnNames.Status_cv, Parameters.Status_cv , "", WhereParameter.Operand.Equal, False, Nothing, "ContaVinculo")
                        Me._clause.AddJoinCondition(_Join)
                    End If
                    Return _Join
                End Get

            End Property

            Public ReadOnly Property UsrCad_cv As JoinCondition
                Get
                    Dim _Join As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cv) Then
                        _Join = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_cv)
                    Else
                        _Join = New JoinCondition(ColumnNames.UsrCad_cv, Parameters.UsrCad_cv , "", WhereParameter.Operand.Equal, False, Nothing, "ContaVinculo")
                        Me._clause.AddJoinCondition(_Join)
                    End If
                    Return _Join
                End Get

            End Property

            Public ReadOnly Property DataCad_cv As JoinCondition
                Get
                    Dim _Join As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cv) Then
                        _Join = Me._clause.JoinConditions.Item(ColumnNames.DataCad_cv)
                    Else
                        _Join = New JoinCondition(ColumnNames.DataCad_cv, Parameters.DataCad_cv , "", WhereParameter.Operand.Equal, False, Nothing, "ContaVinculo")
                        Me._clause.AddJoinCondition(_Join)
                    End If
                    Return _Join
                End Get

            End Property

            Public ReadOnly Property UsrExc_cv As JoinCondition
                Get
                    Dim _Join As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrExc_cv) Then
                        _Join = Me._clause.JoinConditions.Item(ColumnNames.UsrExc_cv)
                    Else
                        _Join = New JoinCondition(ColumnNames.UsrExc_cv, Parameters.UsrExc_cv , "", WhereParameter.Operand.Equal, False, Nothing, "ContaVinculo")
                        Me._clause.AddJoinCondition(_Join)
                    End If
                    Return _Join
                End Get

            End Property

            Public ReadOnly Property DataExc_cv As JoinCondition
                Get
                    Dim _Join As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataExc_cv) Then
                        _Join = Me._clause.JoinConditions.Item(ColumnNames.DataExc_cv)
                    Else
                        _Join = New JoinCondition(ColumnNames.DataExc_cv, Parameters.DataExc_cv , "", WhereParameter.Operand.Equal, False, Nothing, "ContaVinculo")
                        Me._clause.AddJoinCondition(_Join)
                    End If
                    Return _Join
                End Get

            End Property


            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' A join list that the entity's Query reads. The indexer gives back a typed JoinClause for a
    ''' given alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns Nothing when no join exists under the alias, so callers must check the result
        ''' before using it.
        ''' </summary>
        Public Overloads Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    ' A new wrapper is built on every lookup. Its cached condition properties
                    ' therefore last only as long as the caller keeps that wrapper.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class


#Region "Validação dos Dados"
    ''' <summary>
    ''' The common check before AddNew, Insert and Alter. It currently consists of the
    ''' required-field test.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContaVinculoInfo As ContaVinculoInfo)

		Try

			ValidaDadosNotNull(objContaVinculoInfo)

		Catch ex As Exception
			
			' A bare Throw rethrows the original exception and keeps its stack trace.
			Throw
			
		End Try

    End Sub

	
	Private Sub ValidaDELETE(ByVal Id_cv As Int64)

		Try
	
			
			
		Catch ex As Exception
			
			Throw
			
		End Try
		
	End Sub


	''' <summary>
	''' Collects the name of every missing required value into a single message instead of stopping
	''' at the first one.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objContaVinculoInfo As ContaVinculoInfo)

		Dim errMSG As String = ""

		Try
			' Only the reference is tested, so an empty string still passes this check.
			If (objContaVinculoInfo.Conta_cv Is Nothing) Then
				errMSG = errMSG + "Conta_cv,"
			End If

			If (objContaVinculoInfo.NovaConta_cv Is Nothing) Then
				errMSG = errMSG + "NovaConta_cv,"
			End If

			If (objContaVinculoInfo.UsrCad_cv Is Nothing) Then
				errMSG = errMSG + "UsrCad_cv,"
			End If

			' A time-only VB date literal has the date part 1/1/0001, which is the default Date.
			' This check therefore catches a DataCad_cv that was never set.
			If (objContaVinculoInfo.DataCad_cv = #12:00:00 AM#) Then
				errMSG = errMSG + "DataCad_cv,"
			End If

			' For example, a missing Conta_cv plus an unset DataCad_cv produce the text
			' "Conta_cv,DataCad_cv,", with a trailing comma, in an ExceptionValoresInvalidos.
			If errMSG <> "" Then
				Throw New ExceptionValoresInvalidos("", errMSG)
			End If

		Catch ex as Exception
			Throw
		End Try

	End Sub	

#End Region

    ''' <summary>
    ''' Puts the info's values into the loaded rows. It overwrites the row whose key matches the
    ''' info, or adds a new row when no such row exists.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContaVinculoInfo As ContaVinculoInfo)

        Try


            ValidaDados(objContaVinculoInfo)

            ' When rows are loaded, FindByPrimaryKey moves to the row matching the info. Only a
            ' miss (EOF) leads to a new row, so an existing match is edited in place.
            If MyBase.RowCount <> 0 Then
                'Begin 1:1
                MyBase.FindByPrimaryKey(objContaVinculoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
                'End 1:1
            Else
                ' When nothing is loaded there is nothing to match, so a new row is always added.
                MyBase.AddNew()
            End If

            ' Id_cv is not copied, because it is the identity and is set by the database or the
            ' base class.
            Me.Empresa_cv = objContaVinculoInfo.Empresa_cv
            Me.Banco_cv = objContaVinculoInfo.Banco_cv
            Me.Conta_cv = objContaVinculoInfo.Conta_cv
            Me.NovaConta_cv = objContaVinculoInfo.NovaConta_cv
            Me.Status_cv = objContaVinculoInfo.Status_cv
            Me.UsrCad_cv = objContaVinculoInfo.UsrCad_cv
            Me.DataCad_cv = objContaVinculoInfo.DataCad_cv
            ' The two exclusion columns follow the info's null state. A null in the info becomes a
            ' null in the row, instead of copying a default String or Date.
            If objContaVinculoInfo.IsColumnNull(objContaVinculoInfo.ColumnNames().UsrExc_cv) Then
                 MyBase.SetColumnNull(objContaVinculoInfo.ColumnNames().UsrExc_cv)
			Else
				Me.UsrExc_cv = objContaVinculoInfo.UsrExc_cv
			End If
            If objContaVinculoInfo.IsColumnNull(objContaVinculoInfo.ColumnNames().DataExc_cv) Then
                 MyBase.SetColumnNull(objContaVinculoInfo.ColumnNames().DataExc_cv)
			Else
				Me.DataExc_cv = objContaVinculoInfo.DataExc_cv
			End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Checks the info, lets the base class insert it, and returns the Id_cv the info holds once
    ''' MyBase.Insert has returned.
    ''' </summary>
    Public Function Insert(ByVal objContaVinculoInfo As ContaVinculoInfo) As Integer

        Try


            ValidaDados(objContaVinculoInfo)
            MyBase.Insert(objContaVinculoInfo)

            ' CInt narrows the Long key. A value outside the Integer range raises an
            ' OverflowException.
            Return CInt(objContaVinculoInfo.Id_cv)


        Catch ex As Exception

            Throw

        End Try

    End Function


    ''' <summary>
    ''' Checks the info and hands it to the base class's Alter. Nothing else happens here.
    ''' </summary>
    Public Sub Alter(ByVal objContaVinculoInfo As ContaVinculoInfo)

        Try


            ValidaDados(objContaVinculoInfo)
            MyBase.Alter(objContaVinculoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Builds an info that holds only the key and goes through the info overload, so both Delete
    ''' paths behave the same.
    ''' </summary>
    Public Sub Delete(ByVal Id_cv As Long)
        Try

			ValidaDELETE(Id_cv)

            Dim objContaVinculoInfo As New ContaVinculoInfo
                objContaVinculoInfo.Id_cv = Id_cv

            Me.Delete(objContaVinculoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class. If rows are loaded, it also removes
    ''' the same row from the local view.
    ''' </summary>
    Public Sub Delete(ByVal objContaVinculoInfo As ContaVinculoInfo)

        Dim Entity As ContaVinculo = New ContaVinculo

        Try

			ValidaDELETE(objContaVinculoInfo.Id_cv)
            MyBase.Delete(objContaVinculoInfo)

            ' para poder apagar é necessario que a tabela tenha a pk filtrada
            ' poder haver interferência em outro filtro, portando armazena
            ' filtro e reInstancia
            'Armazena Filtro e instancia nova pk
            If MyBase.RowCount <> 0 Then
                ' Saves the current position and filter before the search, because
                ' FindByPrimaryKey moves the cursor.
                MyBase.ArmazenarPosicaoEFiltro()

                ' An info holding only the key, so the search uses nothing but Id_cv.
                Dim objContaVinculoInfo2 As New ContaVinculoInfo
                objContaVinculoInfo2.Id_cv = objContaVinculoInfo.Id_cv


                MyBase.FindByPrimaryKey(objContaVinculoInfo2)

                If Not Me.DefaultView.EOF Then
                    ' Removes the current row from the local recordset and accepts that change, so
                    ' the loaded data stops showing a row that was deleted in the database.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Restores the saved position and filter, so callers keep their view after the
                ' delete.
                MyBase.RestaurarPosicaoFiltro()

            End If
            'finaliza armazenando filtro

        Catch ex As Exception

            Throw
        End Try
    End Sub

	''' <summary>
	''' Returns a ContaVinculoInfo holding the current row. When the view has no current row
	''' (BOF or EOF), every field keeps its default value.
	''' </summary>
	Public Function GetInfoData() As ContaVinculoInfo
		Dim Info As New ContaVinculoInfo
		' Fields are read only when a current row exists, because reading columns at BOF or EOF is
		' not valid.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then


			Info.Id_cv = Me.Id_cv
			Info.Empresa_cv = Me.Empresa_cv
			Info.Banco_cv = Me.Banco_cv
			Info.Conta_cv = Me.Conta_cv
			Info.NovaConta_cv = Me.NovaConta_cv
			Info.Status_cv = Me.Status_cv
			Info.UsrCad_cv = Me.UsrCad_cv
			Info.DataCad_cv = Me.DataCad_cv
            ' Nullable columns are copied only when they are not null, so a null leaves the info's
            ' own default in place.
            If Not MyBase.IsColumnNull(_ContaVinculo.ColumnNames.UsrExc_cv) Then
				Info.UsrExc_cv = Me.UsrExc_cv
			End If
            If Not MyBase.IsColumnNull(_ContaVinculo.ColumnNames.DataExc_cv) Then
				Info.DataExc_cv = Me.DataExc_cv
			End If
		End If
		Return Info
	End Function

    ''' <summary>
    ''' One set of field slots per entity instance. The typed properties pass these slots to
    ''' GetField along with the column name.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' One UAUADODB.Field slot for each of the ten columns, with names matching ColumnNames.
    ''' </summary>
    Private Class MyFields

			Public Property Id_cv As UAUADODB.Field 
			Public Property Empresa_cv As UAUADODB.Field 
			Public Property Banco_cv As UAUADODB.Field 
			Public Property Conta_cv As UAUADODB.Field 
			Public Property NovaConta_cv As UAUADODB.Field 
			Public Property Status_cv As UAUADODB.Field 
			Public Property UsrCad_cv As UAUADODB.Field 
			Public Property DataCad_cv As UAUADODB.Field 
			Public Property UsrExc_cv As UAUADODB.Field 
			Public Property DataExc_cv As UAUADODB.Field 
	End Class


End Class
