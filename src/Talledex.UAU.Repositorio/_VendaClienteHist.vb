' Maps the VendaClienteHist table onto an entity built on SqlClientEntity, with typed and string
' accessors that read and write the current row of the loaded set. Rows are loaded in full or by a
' five-column key, and the insert, update and delete commands are built from ADO parameters
' supplied by the nested Parameters class. The nested Where, Aggregate and Join builders register
' conditions in the entity's Query, which the base class is expected to consult when it builds its
' SQL. The methods that take a VendaClienteHistInfo validate it and delegate to the base class,
' and Delete also keeps the loaded row set in step with the database. ColumnNames supplies the
' column-name constants shared by every part of the class.
#Region "Using directives"

Imports System
Imports System.Data
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports _Command = UAUADODB._Command
Imports _Parameter = UAUADODB._Parameter

#End Region

''' <summary>
''' Encapsulates the 'dbo.VendaClienteHist' table
''' </summary>
Public MustInherit Class _VendaClienteHist
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource is set before any other member can run. Every SELECT, INSERT and DELETE text and
	''' every where parameter in this class reads the table name from it.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "VendaClienteHist"
	End Sub

	''' <summary>
	''' Delegates unchanged to the base class. AddNew(info) below calls MyBase.AddNew directly
	''' rather than this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Loads every row of the table with no parameter list. Unlike LoadByPrimaryKey and the command
	''' builders, this path does not bracket the table name. The Boolean returned is the result of
	''' LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim [paramArray] As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray], CommandTypeEnum.adCmdText)
	
	End Function

	''' <summary>
	''' 	Loads a single row of via the primary key
	''' </summary>
	''' <param name="CodPes_vch"></param>
	''' <param name="Empresa_vch"></param>
	''' <param name="NumVend_vch"></param>
	''' <param name="NumVhist_vch"></param>
	''' <param name="Obra_vch"></param>
	''' <returns>Returns True is successful.  When False, this typically indicates the row was not found in the database</returns>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal CodPes_vch As Int32, ByVal Empresa_vch As Int16, ByVal NumVend_vch As Int32, ByVal NumVhist_vch As Int32, ByVal Obra_vch As String) As Boolean
		' The five key values go into paramList in the order Empresa, Obra, NumVend, NumVhist,
		' CodPes, the same order GetDeleteCommand appends its parameters. CriaDeclaracaoParametros
		' turns this list into a text prefix that comes before the SELECT.
		Dim paramList As ListDictionary = New ListDictionary()
		Dim whereSQL As String = ""
		paramList.Add(Parameters.Empresa_vch, Empresa_vch)
		paramList.Add(Parameters.Obra_vch, Obra_vch)
		paramList.Add(Parameters.NumVend_vch, NumVend_vch)
		paramList.Add(Parameters.NumVhist_vch, NumVhist_vch)
		paramList.Add(Parameters.CodPes_vch, CodPes_vch)
		Dim cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' whereSQL is still empty here, so this text ends at "WHERE ". The key predicate returned
		' by GetWherePrimaryKey is joined on only in the LoadFromSql call, so the order of these
		' three lines decides the final SQL.
		cmd = cmd & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSQL
		whereSQL = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(cmd & whereSQL, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The Static local is kept per entity instance, so one VendaClienteHistColumnNames is built on
	''' the first call and the same object is returned on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As VendaClienteHistColumnNames
		Static _columnNamesCOM As VendaClienteHistColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New VendaClienteHistColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	#Region "Where Clause"
	''' <summary>
	''' Each column property of this clause returns one WhereParameter, which is registered with the
	''' entity's Query on first read and cached after that. Reading Where.Obra_vch twice therefore
	''' adds a single condition. Only WhereClauseReset clears the cache, after which the next read
	''' registers a fresh condition.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
		''' <summary>
		''' Built on first read and kept, so all cached column properties of this clause share one
		''' tear-off that points back to this clause and its entity.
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

		''' <summary>
		''' Unlike the cached properties on WhereClause, each read of a property here builds a new
		''' WhereParameter with the Equal operand and adds it to the Query. Two reads of
		''' TearOff.Tipo_vch therefore register two separate conditions on Tipo_vch.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_vch() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vch, Parameters.Empresa_vch, WhereParameter.Operand.Equal)
					' The entity's QuerySource is passed with the parameter, so the condition is
					' filed under this table in the Query.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vch() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vch, Parameters.Obra_vch, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vch() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vch, Parameters.NumVend_vch, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vch() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vch, Parameters.NumVhist_vch, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_vch() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_vch, Parameters.CodPes_vch, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vch() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_vch, Parameters.Tipo_vch, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTitular_vch() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTitular_vch, Parameters.PorcTitular_vch, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmiteBoleto_vch() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmiteBoleto_vch, Parameters.EmiteBoleto_vch, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		
	
		''' <summary>
		''' The first read goes through TearOff, which both builds the parameter and adds it to the
		''' Query. Later reads return the same object until WhereClauseReset sets _Empresa_vch_W
		''' back to Nothing.
		''' </summary>
		Public ReadOnly Property Empresa_vch() As WhereParameter 
			Get
				If _Empresa_vch_W Is Nothing Then
					_Empresa_vch_W = TearOff.Empresa_vch
				End If
				Return _Empresa_vch_W
			End Get
		End Property

		Public ReadOnly Property Obra_vch() As WhereParameter 
			Get
				If _Obra_vch_W Is Nothing Then
					_Obra_vch_W = TearOff.Obra_vch
				End If
				Return _Obra_vch_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vch() As WhereParameter 
			Get
				If _NumVend_vch_W Is Nothing Then
					_NumVend_vch_W = TearOff.NumVend_vch
				End If
				Return _NumVend_vch_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vch() As WhereParameter 
			Get
				If _NumVhist_vch_W Is Nothing Then
					_NumVhist_vch_W = TearOff.NumVhist_vch
				End If
				Return _NumVhist_vch_W
			End Get
		End Property

		Public ReadOnly Property CodPes_vch() As WhereParameter 
			Get
				If _CodPes_vch_W Is Nothing Then
					_CodPes_vch_W = TearOff.CodPes_vch
				End If
				Return _CodPes_vch_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vch() As WhereParameter 
			Get
				If _Tipo_vch_W Is Nothing Then
					_Tipo_vch_W = TearOff.Tipo_vch
				End If
				Return _Tipo_vch_W
			End Get
		End Property

		Public ReadOnly Property PorcTitular_vch() As WhereParameter 
			Get
				If _PorcTitular_vch_W Is Nothing Then
					_PorcTitular_vch_W = TearOff.PorcTitular_vch
				End If
				Return _PorcTitular_vch_W
			End Get
		End Property

		Public ReadOnly Property EmiteBoleto_vch() As WhereParameter 
			Get
				If _EmiteBoleto_vch_W Is Nothing Then
					_EmiteBoleto_vch_W = TearOff.EmiteBoleto_vch
				End If
				Return _EmiteBoleto_vch_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means no condition has been taken from the matching
		''' cached property since construction or the last reset.
		''' </summary>
		Private _Empresa_vch_W As WhereParameter = Nothing
		Private _Obra_vch_W As WhereParameter = Nothing
		Private _NumVend_vch_W As WhereParameter = Nothing
		Private _NumVhist_vch_W As WhereParameter = Nothing
		Private _CodPes_vch_W As WhereParameter = Nothing
		Private _Tipo_vch_W As WhereParameter = Nothing
		Private _PorcTitular_vch_W As WhereParameter = Nothing
		Private _EmiteBoleto_vch_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Flushing only the Query would leave the slots holding parameters
		''' from before the flush, and the cached properties would keep returning them without
		''' adding them again. Clearing only the slots would leave the old conditions in the Query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_vch_W = Nothing
			_Obra_vch_W = Nothing
			_NumVend_vch_W = Nothing
			_NumVhist_vch_W = Nothing
			_CodPes_vch_W = Nothing
			_Tipo_vch_W = Nothing
			_PorcTitular_vch_W = Nothing
			_EmiteBoleto_vch_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every where parameter. It is set once by the
		''' constructor.
		''' </summary>
		Private _entity As BusinessEntity

	End Class

	''' <summary>
	''' Lazily creates one WhereClause per entity, so cached conditions persist across reads of
	''' Where until WhereClauseReset is called.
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
	''' Follows the same cache-and-register pattern as WhereClause. Parameters carry no operand, go
	''' to AddAggregateParameter without a query source, and are cleared by AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>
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

		''' <summary>
		''' Each read builds a new AggregateParameter for the column and adds it to the Query.
		''' Reading the same property twice therefore registers two aggregates; the cached
		''' properties on AggregateClause avoid this.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Empresa_vch() As AggregateParameter
				Get
					' The local is named where, but it holds an aggregate parameter built from the
					' column constant and its ADO parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vch, Parameters.Empresa_vch)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vch() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vch, Parameters.Obra_vch)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vch() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vch, Parameters.NumVend_vch)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vch() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vch, Parameters.NumVhist_vch)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_vch() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_vch, Parameters.CodPes_vch)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_vch() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_vch, Parameters.Tipo_vch)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTitular_vch() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTitular_vch, Parameters.PorcTitular_vch)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmiteBoleto_vch() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmiteBoleto_vch, Parameters.EmiteBoleto_vch)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' The first read goes through TearOff and adds the aggregate to the Query. Later reads
		''' return the cached object until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Empresa_vch() As AggregateParameter 
			Get
				If _Empresa_vch_W Is Nothing Then
					_Empresa_vch_W = TearOff.Empresa_vch
				End If
				Return _Empresa_vch_W
			End Get
		End Property

		Public ReadOnly Property Obra_vch() As AggregateParameter 
			Get
				If _Obra_vch_W Is Nothing Then
					_Obra_vch_W = TearOff.Obra_vch
				End If
				Return _Obra_vch_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vch() As AggregateParameter 
			Get
				If _NumVend_vch_W Is Nothing Then
					_NumVend_vch_W = TearOff.NumVend_vch
				End If
				Return _NumVend_vch_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vch() As AggregateParameter 
			Get
				If _NumVhist_vch_W Is Nothing Then
					_NumVhist_vch_W = TearOff.NumVhist_vch
				End If
				Return _NumVhist_vch_W
			End Get
		End Property

		Public ReadOnly Property CodPes_vch() As AggregateParameter 
			Get
				If _CodPes_vch_W Is Nothing Then
					_CodPes_vch_W = TearOff.CodPes_vch
				End If
				Return _CodPes_vch_W
			End Get
		End Property

		Public ReadOnly Property Tipo_vch() As AggregateParameter 
			Get
				If _Tipo_vch_W Is Nothing Then
					_Tipo_vch_W = TearOff.Tipo_vch
				End If
				Return _Tipo_vch_W
			End Get
		End Property

		Public ReadOnly Property PorcTitular_vch() As AggregateParameter 
			Get
				If _PorcTitular_vch_W Is Nothing Then
					_PorcTitular_vch_W = TearOff.PorcTitular_vch
				End If
				Return _PorcTitular_vch_W
			End Get
		End Property

		Public ReadOnly Property EmiteBoleto_vch() As AggregateParameter 
			Get
				If _EmiteBoleto_vch_W Is Nothing Then
					_EmiteBoleto_vch_W = TearOff.EmiteBoleto_vch
				End If
				Return _EmiteBoleto_vch_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means the matching cached property will build and
		''' register a new aggregate on its next read.
		''' </summary>
		Private _Empresa_vch_W As AggregateParameter = Nothing
		Private _Obra_vch_W As AggregateParameter = Nothing
		Private _NumVend_vch_W As AggregateParameter = Nothing
		Private _NumVhist_vch_W As AggregateParameter = Nothing
		Private _CodPes_vch_W As AggregateParameter = Nothing
		Private _Tipo_vch_W As AggregateParameter = Nothing
		Private _PorcTitular_vch_W As AggregateParameter = Nothing
		Private _EmiteBoleto_vch_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the eight cached aggregates and flushes the Query's aggregate list together, so
		''' cached properties never return an object from before the flush.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_vch_W = Nothing
		_Obra_vch_W = Nothing
		_NumVend_vch_W = Nothing
		_NumVhist_vch_W = Nothing
		_CodPes_vch_W = Nothing
		_Tipo_vch_W = Nothing
		_PorcTitular_vch_W = Nothing
		_EmiteBoleto_vch_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Lazily creates one AggregateClause per entity, so its caches persist across reads of
	''' Aggregate.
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

	''' <summary>
	''' The column list and the placeholder list are built in the same loop over the parameters
	''' appended by CreateParameters, so they always match in length and order. With the eight
	''' parameters, the result is INSERT INTO [VendaClienteHist]
	''' ([Empresa_vch],[Obra_vch],...,[EmiteBoleto_vch]) VALUES (?,?,?,?,?,?,?,?).
	''' </summary>
	Protected Overloads Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strColumns As StringBuilder = New StringBuilder()
		Dim strValues As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Create the parameters
		Me.CreateParameters(cmd)

		Dim param As UAUADODB.Parameter
		For Each param In cmd.Parameters
			strColumns.Append("[")
			' Parameter names carry an "@" prefix. For example, "@Tipo_vch" becomes the column
			' "Tipo_vch", and Replace removes every "@" in the name.
			strColumns.Append(param.Name.Replace("@", ""))
			strColumns.Append("],")
			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma left by the loop. This needs at least
		' one parameter, which the eight appends in CreateParameters provide.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Appends the same eight parameters as the insert, in the same order, and passes the parameter
	''' collection to GetSQLUpdate to build the SQL text.
	''' </summary>
	Protected Overloads Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the five key parameters are appended, in the same order LoadByPrimaryKey uses. The text
	''' is the declaration prefix from CriaDeclaracaoParametros followed by a DELETE filtered by
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overloads Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_vch)
		cmd.Parameters.Append(Parameters.Obra_vch)
		cmd.Parameters.Append(Parameters.NumVend_vch)
		cmd.Parameters.Append(Parameters.NumVhist_vch)
		cmd.Parameters.Append(Parameters.CodPes_vch)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += ("DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey())

		Return cmd
	End Function

	''' <summary>
	''' The append order here is the column order of the INSERT built from it, and the order of its
	''' positional "?" markers. The key columns come first, then Tipo_vch, PorcTitular_vch and
	''' EmiteBoleto_vch. Each command makes its own calls to the Parameters properties.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)

		Dim paramEmpresa_vch As UAUADODB.Parameter = Parameters.Empresa_vch
		cmd.Parameters.Append(paramEmpresa_vch)
		Dim paramObra_vch As UAUADODB.Parameter = Parameters.Obra_vch
		cmd.Parameters.Append(paramObra_vch)
		Dim paramNumVend_vch As UAUADODB.Parameter = Parameters.NumVend_vch
		cmd.Parameters.Append(paramNumVend_vch)
		Dim paramNumVhist_vch As UAUADODB.Parameter = Parameters.NumVhist_vch
		cmd.Parameters.Append(paramNumVhist_vch)
		Dim paramCodPes_vch As UAUADODB.Parameter = Parameters.CodPes_vch
		cmd.Parameters.Append(paramCodPes_vch)
		Dim paramTipo_vch As UAUADODB.Parameter = Parameters.Tipo_vch
		cmd.Parameters.Append(paramTipo_vch)
		Dim paramPorcTitular_vch As UAUADODB.Parameter = Parameters.PorcTitular_vch
		cmd.Parameters.Append(paramPorcTitular_vch)
		Dim paramEmiteBoleto_vch As UAUADODB.Parameter = Parameters.EmiteBoleto_vch
		cmd.Parameters.Append(paramEmiteBoleto_vch)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Names the five key columns in alphabetical order, which differs from the Empresa-first
		' order of the parameter lists. A new array is built on every call.
		Dim _keyFields As String() = New String() {"CodPes_vch", "Empresa_vch", "NumVend_vch", "NumVhist_vch", "Obra_vch"}
			Return _keyFields
	End Function

	''' <summary>
	''' Posiciona em um registro pelo número correspondente
	''' </summary>
	''' <param name="Index">Número do registro através do qual a entidade será posicionada</param>
	Public Sub Item(Index As Int32)
		' An index at or past RowCount moves RowCount - 1 times from the first row, leaving
		' the cursor on the last row. With 5 rows, Item(7) ends on row 4.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()

			For i As Int32 = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next i
		ElseIf Index <= 0 Then
			' Zero and negative indexes both leave the cursor on the first row.
			MyBase.Rewind()
		Else
			' Otherwise the cursor moves Index times from the first row, so indexes are
			' zero-based: Item(3) with ten rows ends on the fourth row.
			MyBase.Rewind()

			For i As Int32 = 0 To Index - 1
				MyBase.MoveNext()
			Next i
		End If
	End Sub

	''' <summary>
	''' Stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				' The proxy is handed to Query.SetJoins only when it is created. Later reads
				' return the same proxy, so joins added through it stay attached to this entity's
				' Query.
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	#Region "Valida DadosEntidade"

	''' <summary>
	''' Validation entry point for AddNew, Insert and Alter. Any exception from ValidaDadosNotNull
	''' reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(objVendaClienteHistInfo As VendaClienteHistInfo)
		Try
			ValidaDadosNotNull(objVendaClienteHistInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(CodPes_vch As Int32, Empresa_vch As Int16, NumVend_vch As Int32, NumVhist_vch As Int32, Obra_vch As String)
	End Sub

	''' <summary>
	''' Collects the names of required columns found to be Nothing into a comma-terminated list,
	''' then throws a single ExceptionValoresInvalidos carrying that list. Only Obra_vch is checked,
	''' so with Obra_vch = Nothing the message argument is "Obra_vch,".
	''' </summary>
	Private Sub ValidaDadosNotNull(objVendaClienteHistInfo As VendaClienteHistInfo)
		Dim mensagem As String = ""
		Try
			If objVendaClienteHistInfo.Obra_vch Is Nothing Then
				mensagem += "Obra_vch,"
			End If

			If mensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", mensagem)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	#End Region

	''' <summary>
	''' Validation runs first, so an info with Obra_vch = Nothing throws before any row is added or
	''' changed. The column assignments below write to whichever row is current after the branch
	''' chooses between reusing a row and adding one.
	''' </summary>
	Public Overloads Sub AddNew(objVendaClienteHistInfo As VendaClienteHistInfo)
		Try
			ValidaDados(objVendaClienteHistInfo)
			' A RowCount of zero skips the lookup, because there is no loaded row that could
			' match.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objVendaClienteHistInfo)
				' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
				' added. Otherwise the values below overwrite the row that was found instead of
				' creating a duplicate.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If			
			Else
				MyBase.AddNew()
			End If
			Me.Empresa_vch = objVendaClienteHistInfo.Empresa_vch
			Me.Obra_vch = objVendaClienteHistInfo.Obra_vch
			Me.NumVend_vch = objVendaClienteHistInfo.NumVend_vch
			Me.NumVhist_vch = objVendaClienteHistInfo.NumVhist_vch
			Me.CodPes_vch = objVendaClienteHistInfo.CodPes_vch
			Me.Tipo_vch = objVendaClienteHistInfo.Tipo_vch
			' A null PorcTitular_vch on the info object is carried over as a column null rather
			' than read as a number. It is the only column that gets this treatment here.
			If objVendaClienteHistInfo.IsColumnNull(objVendaClienteHistInfo.ColumnNames().PorcTitular_vch) Then
				Me.SetColumnNull(objVendaClienteHistInfo.ColumnNames().PorcTitular_vch)
			Else
				Me.PorcTitular_vch = objVendaClienteHistInfo.PorcTitular_vch
			End If
			Me.EmiteBoleto_vch = objVendaClienteHistInfo.EmiteBoleto_vch
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' ValidaDados runs before MyBase.Insert, so invalid input raises ExceptionValoresInvalidos and
	''' MyBase.Insert is never called.
	''' </summary>
	Public Sub Insert(objVendaClienteHistInfo As VendaClienteHistInfo)
		Try
			ValidaDados(objVendaClienteHistInfo)
			MyBase.Insert(objVendaClienteHistInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validation first, then MyBase.Alter with the same info object.
	''' </summary>
	Public Sub Alter(objVendaClienteHistInfo As VendaClienteHistInfo)
		Try
			ValidaDados(objVendaClienteHistInfo)
			MyBase.Alter(objVendaClienteHistInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object carrying only the five key columns and routes it through Delete(info),
	''' so both overloads share the database delete and the cleanup of loaded rows. The non-key
	''' columns of the temporary object are never set.
	''' </summary>
	Public Sub Delete(CodPes_vch As Int32, Empresa_vch As Int16, NumVend_vch As Int32, NumVhist_vch As Int32, Obra_vch As String)
		Try
			ValidaDELETE(CodPes_vch, Empresa_vch, NumVend_vch, NumVhist_vch, Obra_vch)
			Dim entity As new VendaClienteHistInfo()
			entity.Empresa_vch = Empresa_vch
			entity.Obra_vch = Obra_vch
			entity.NumVend_vch = NumVend_vch
			entity.NumVhist_vch = NumVhist_vch
			entity.CodPes_vch = CodPes_vch
			Me.Delete(entity)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(objVendaClienteHistInfo As VendaClienteHistInfo)
		Dim tmpVendaClienteHist As new VendaClienteHist()
		Try
			ValidaDELETE(objVendaClienteHistInfo.CodPes_vch, objVendaClienteHistInfo.Empresa_vch, objVendaClienteHistInfo.NumVend_vch, objVendaClienteHistInfo.NumVhist_vch, objVendaClienteHistInfo.Obra_vch)
			' After MyBase.Delete, the loaded set is brought in step. When rows are loaded, the
			' matching row is found by key, removed from DefaultView, and AcceptChanges is applied
			' to that current row only. If no loaded row matches, nothing further changes.
			MyBase.Delete(objVendaClienteHistInfo)
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor, so the search is placed between
				' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro, which run on every path
				' through this block.
				Me.ArmazenarPosicaoEFiltro()
				' A fresh info holding only the key is used for the search, so the lookup depends
				' only on the five key columns of the argument.
				Dim _tmpVendaClienteHistInfo As new VendaClienteHistInfo()
				_tmpVendaClienteHistInfo.Empresa_vch = objVendaClienteHistInfo.Empresa_vch
				_tmpVendaClienteHistInfo.Obra_vch = objVendaClienteHistInfo.Obra_vch
				_tmpVendaClienteHistInfo.NumVend_vch = objVendaClienteHistInfo.NumVend_vch
				_tmpVendaClienteHistInfo.NumVhist_vch = objVendaClienteHistInfo.NumVhist_vch
				_tmpVendaClienteHistInfo.CodPes_vch = objVendaClienteHistInfo.CodPes_vch
				Me.FindByPrimaryKey(_tmpVendaClienteHistInfo)
				If Not Me.DefaultView.EOF Then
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
	''' Copies the current row into a new VendaClienteHistInfo, column by column. This is the
	''' reverse of the assignments made by AddNew(info).
	''' </summary>
	Public Function GetInfoData As VendaClienteHistInfo
		Dim info As new VendaClienteHistInfo()
		' The block is skipped when EOF or BOF is true, which in ADO means the view has no
		' current row. In that case an empty info object is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			info.Empresa_vch = Me.Empresa_vch
			info.Obra_vch = Me.Obra_vch
			info.NumVend_vch = Me.NumVend_vch
			info.NumVhist_vch = Me.NumVhist_vch
			info.CodPes_vch = Me.CodPes_vch
			info.Tipo_vch = Me.Tipo_vch
			' A null PorcTitular_vch is left unset on the info object instead of being read
			' through the typed getter.
			If Not Me.IsColumnNull(ColumnNames.PorcTitular_vch) Then
				info.PorcTitular_vch = Me.PorcTitular_vch
			End If
			info.EmiteBoleto_vch = Me.EmiteBoleto_vch
		End If
		Return info
	End Function

	''' <summary>
	''' The typed accessors read and write the current row. Each one finds its column through
	''' GetField with its MyFields slot and its ColumnNames constant. The .NET type follows the
	''' parameter type, for example Int16 for the SmallInt Empresa_vch.
	''' </summary>
	Public Overridable Property Empresa_vch() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_vch, ColumnNames.Empresa_vch))
		End Get
		Set(value As Int16)
			Me.SetShort(MyBase.GetField(Me.fields.Empresa_vch, ColumnNames.Empresa_vch), value)
		End Set
	End Property

	''' <summary>
	''' String column backed by the VarChar parameter declared with size 5 in Parameters.Obra_vch.
	''' </summary>
	Public Overridable Property Obra_vch() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_vch, ColumnNames.Obra_vch))
		End Get
		Set(value As String)
			Me.SetString(MyBase.GetField(Me.fields.Obra_vch, ColumnNames.Obra_vch), value)
		End Set
	End Property

	Public Overridable Property NumVend_vch() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVend_vch, ColumnNames.NumVend_vch))
		End Get
		Set(value As Int32)
			Me.SetInteger(MyBase.GetField(Me.fields.NumVend_vch, ColumnNames.NumVend_vch), value)
		End Set
	End Property

	Public Overridable Property NumVhist_vch() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVhist_vch, ColumnNames.NumVhist_vch))
		End Get
		Set(value As Int32)
			Me.SetInteger(MyBase.GetField(Me.fields.NumVhist_vch, ColumnNames.NumVhist_vch), value)
		End Set
	End Property

	Public Overridable Property CodPes_vch() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_vch, ColumnNames.CodPes_vch))
		End Get
		Set(value As Int32)
			Me.SetInteger(MyBase.GetField(Me.fields.CodPes_vch, ColumnNames.CodPes_vch), value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt type declared for Tipo_vch in Parameters.
	''' </summary>
	Public Overridable Property Tipo_vch() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_vch, ColumnNames.Tipo_vch))
		End Get
		Set(value As Byte)
			Me.SetByte(MyBase.GetField(Me.fields.Tipo_vch, ColumnNames.Tipo_vch), value)
		End Set
	End Property

	''' <summary>
	''' Double matches the adDouble parameter. GetInfoData and AddNew(info) test this column for
	''' null before using the typed accessor.
	''' </summary>
	Public Overridable Property PorcTitular_vch() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcTitular_vch, ColumnNames.PorcTitular_vch))
		End Get
		Set(value As Double)
			Me.SetDouble(MyBase.GetField(Me.fields.PorcTitular_vch, ColumnNames.PorcTitular_vch), value)
		End Set
	End Property

	''' <summary>
	''' Boolean matches the Bit type declared for EmiteBoleto_vch in Parameters.
	''' </summary>
	Public Overridable Property EmiteBoleto_vch() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.EmiteBoleto_vch, ColumnNames.EmiteBoleto_vch))
		End Get
		Set(value As Boolean)
			Me.SetBoolean(MyBase.GetField(Me.fields.EmiteBoleto_vch, ColumnNames.EmiteBoleto_vch), value)
		End Set
	End Property



	''' <summary>
	''' String views of the columns. A null column reads as String.Empty, and assigning String.Empty
	''' sets the column to null instead of parsing it. Any other text is converted by
	''' SetShortAsString and stored through the typed Empresa_vch setter.
	''' </summary>
	Public Overridable Property s_Empresa_vch As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_vch) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(Me.fields.Empresa_vch, ColumnNames.Empresa_vch))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_vch)
			Else
				Me.Empresa_vch = Me.SetShortAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Because String.Empty maps to null, assigning "" through this property stores a null
	''' Obra_vch, not an empty string.
	''' </summary>
	Public Overridable Property s_Obra_vch As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_vch) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.Obra_vch, ColumnNames.Obra_vch))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_vch)
			Else
				Me.Obra_vch = Me.SetStringAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Other text is parsed by SetIntegerAsString and written through the typed NumVend_vch setter.
	''' The same pattern applies to NumVhist_vch and CodPes_vch below.
	''' </summary>
	Public Overridable Property s_NumVend_vch As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVend_vch) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumVend_vch, ColumnNames.NumVend_vch))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumVend_vch)
			Else
				Me.NumVend_vch = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumVhist_vch As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVhist_vch) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumVhist_vch, ColumnNames.NumVhist_vch))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumVhist_vch)
			Else
				Me.NumVhist_vch = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodPes_vch As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPes_vch) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_vch, ColumnNames.CodPes_vch))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodPes_vch)
			Else
				Me.CodPes_vch = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Tipo_vch As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_vch) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(MyBase.GetField(Me.fields.Tipo_vch, ColumnNames.Tipo_vch))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tipo_vch)
			Else
				Me.Tipo_vch = Me.SetByteAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Example: setting s_PorcTitular_vch = "" makes the column null, and reading it back returns
	''' "" because IsColumnNull is checked before GetDoubleAsString is called.
	''' </summary>
	Public Overridable Property s_PorcTitular_vch As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcTitular_vch) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.PorcTitular_vch, ColumnNames.PorcTitular_vch))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PorcTitular_vch)
			Else
				Me.PorcTitular_vch = Me.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_EmiteBoleto_vch As String
		Get
			If Me.IsColumnNull(ColumnNames.EmiteBoleto_vch) Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(MyBase.GetField(Me.fields.EmiteBoleto_vch, ColumnNames.EmiteBoleto_vch))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.EmiteBoleto_vch)
			Else
				Me.EmiteBoleto_vch = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property

	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter obtained from JoinsProxy. The eight condition caches live on this
	''' wrapper, while the conditions themselves are stored in the JoinParameter's JoinConditions
	''' dictionary.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		Private _joinparameter As JoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
	''' <summary>
	''' Built on first read with the same JoinParameter, so the tear-off and this clause look up and
	''' add conditions in one shared dictionary.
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

	''' <summary>
	''' Result columns are kept on the JoinParameter itself, so they persist when a new JoinClause
	''' wrapper is built around the same join.
	''' </summary>
	Public Sub AddResultColumn(ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Empties the dictionary and the eight cached conditions together. If only the dictionary were
	''' cleared, the cached properties would keep returning conditions that are no longer in it.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_vch_J = Nothing
		Me._Obra_vch_J = Nothing
		Me._NumVend_vch_J = Nothing
		Me._NumVhist_vch_J = Nothing
		Me._CodPes_vch_J = Nothing
		Me._Tipo_vch_J = Nothing
		Me._PorcTitular_vch_J = Nothing
		Me._EmiteBoleto_vch_J = Nothing
	End Sub

	''' <summary>
	''' The dictionary key is the column text. It is the bare column name when FromJoinClause is
	''' Nothing, and otherwise the column qualified with the other join's alias: for alias "V" and
	''' Parameters.Obra_vch the key is "[V].[Obra_vch]". An existing condition under that key is
	''' returned unchanged, so a second call with a different Operand does not alter it.
	''' </summary>
	Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
		Dim condition As JoinCondition

		Dim columnname As string

		' With no FromJoinClause, the key equals the one the TearOff properties use, such as
		' "Obra_vch". This call and TearOff.Obra_vch therefore share one condition.
		If FromJoinClause Is Nothing Then
			columnname = ColumnParameter.Name.Replace("@", "")
		Else
			columnname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		If Me._joinparameter.JoinConditions.ContainsKey(columnname) Then
			condition = Me._joinparameter.JoinConditions(columnname)
		Else
			condition = new JoinCondition(columnname, ColumnParameter, "", Operand, false, Nothing, Nothing)
			 Me._joinparameter.AddJoinCondition(condition)
		End If

		Return condition
	End Function

	''' <summary>
	''' The first read goes through TearOff, which finds or adds the condition. Later reads return
	''' the cached object until ClearJoinConditions sets it back to Nothing.
	''' </summary>
	Public ReadOnly Property Empresa_vch() As JoinCondition
		Get
			If _Empresa_vch_J is Nothing Then
				_Empresa_vch_J = TearOff.Empresa_vch
			End If

			Return _Empresa_vch_J
		End Get
	End Property

	Public ReadOnly Property Obra_vch() As JoinCondition
		Get
			If _Obra_vch_J is Nothing Then
				_Obra_vch_J = TearOff.Obra_vch
			End If

			Return _Obra_vch_J
		End Get
	End Property

	Public ReadOnly Property NumVend_vch() As JoinCondition
		Get
			If _NumVend_vch_J is Nothing Then
				_NumVend_vch_J = TearOff.NumVend_vch
			End If

			Return _NumVend_vch_J
		End Get
	End Property

	Public ReadOnly Property NumVhist_vch() As JoinCondition
		Get
			If _NumVhist_vch_J is Nothing Then
				_NumVhist_vch_J = TearOff.NumVhist_vch
			End If

			Return _NumVhist_vch_J
		End Get
	End Property

	Public ReadOnly Property CodPes_vch() As JoinCondition
		Get
			If _CodPes_vch_J is Nothing Then
				_CodPes_vch_J = TearOff.CodPes_vch
			End If

			Return _CodPes_vch_J
		End Get
	End Property

	Public ReadOnly Property Tipo_vch() As JoinCondition
		Get
			If _Tipo_vch_J is Nothing Then
				_Tipo_vch_J = TearOff.Tipo_vch
			End If

			Return _Tipo_vch_J
		End Get
	End Property

	Public ReadOnly Property PorcTitular_vch() As JoinCondition
		Get
			If _PorcTitular_vch_J is Nothing Then
				_PorcTitular_vch_J = TearOff.PorcTitular_vch
			End If

			Return _PorcTitular_vch_J
		End Get
	End Property

	Public ReadOnly Property EmiteBoleto_vch() As JoinCondition
		Get
			If _EmiteBoleto_vch_J is Nothing Then
				_EmiteBoleto_vch_J = TearOff.EmiteBoleto_vch
			End If

			Return _EmiteBoleto_vch_J
		End Get
	End Property



	''' <summary>
	''' One cache slot per column. These are cleared only by ClearJoinConditions and are lost when
	''' the wrapper itself is discarded.
	''' </summary>
	Private _Empresa_vch_J As JoinCondition = Nothing
	Private _Obra_vch_J As JoinCondition = Nothing
	Private _NumVend_vch_J As JoinCondition = Nothing
	Private _NumVhist_vch_J As JoinCondition = Nothing
	Private _CodPes_vch_J As JoinCondition = Nothing
	Private _Tipo_vch_J As JoinCondition = Nothing
	Private _PorcTitular_vch_J As JoinCondition = Nothing
	Private _EmiteBoleto_vch_J As JoinCondition = Nothing

''' <summary>
''' Each property looks up its bare column name in JoinConditions. It creates and adds a new Equal
''' condition, with "VendaClienteHist" as the last constructor argument, only when none exists.
''' Repeated reads therefore return one condition, unlike the where and aggregate tear-offs, which
''' add a new entry on every read.
''' </summary>
<ComVisible(False)>
Public Class TearOffJoinParameter

	Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
	End Sub

		
	Public ReadOnly Property Empresa_vch () As JoinCondition
		Get
		Dim where As JoinCondition
			If (Me._clause.JoinConditions.ContainsKey("Empresa_vch")) Then
				where = Me._clause.JoinConditions("Empresa_vch")
			Else
				' The key and the condition's column text are both "Empresa_vch", so a later read,
				' or AddJoinCondition without a FromJoinClause, finds this same entry.
				where = New JoinCondition("Empresa_vch", Parameters.Empresa_vch, "", WhereParameter.Operand.Equal, false, Nothing, "VendaClienteHist")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_vch () As JoinCondition
		Get
		Dim where As JoinCondition
			If (Me._clause.JoinConditions.ContainsKey("Obra_vch")) Then
				where = Me._clause.JoinConditions("Obra_vch")
			Else
				where = New JoinCondition("Obra_vch", Parameters.Obra_vch, "", WhereParameter.Operand.Equal, false, Nothing, "VendaClienteHist")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property NumVend_vch () As JoinCondition
		Get
		Dim where As JoinCondition
			If (Me._clause.JoinConditions.ContainsKey("NumVend_vch")) Then
				where = Me._clause.JoinConditions("NumVend_vch")
			Else
				where = New JoinCondition("NumVend_vch", Parameters.NumVend_vch, "", WhereParameter.Operand.Equal, false, Nothing, "VendaClienteHist")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property NumVhist_vch () As JoinCondition
		Get
		Dim where As JoinCondition
			If (Me._clause.JoinConditions.ContainsKey("NumVhist_vch")) Then
				where = Me._clause.JoinConditions("NumVhist_vch")
			Else
				where = New JoinCondition("NumVhist_vch", Parameters.NumVhist_vch, "", WhereParameter.Operand.Equal, false, Nothing, "VendaClienteHist")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property CodPes_vch () As JoinCondition
		Get
		Dim where As JoinCondition
			If (Me._clause.JoinConditions.ContainsKey("CodPes_vch")) Then
				where = Me._clause.JoinConditions("CodPes_vch")
			Else
				where = New JoinCondition("CodPes_vch", Parameters.CodPes_vch, "", WhereParameter.Operand.Equal, false, Nothing, "VendaClienteHist")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property Tipo_vch () As JoinCondition
		Get
		Dim where As JoinCondition
			If (Me._clause.JoinConditions.ContainsKey("Tipo_vch")) Then
				where = Me._clause.JoinConditions("Tipo_vch")
			Else
				where = New JoinCondition("Tipo_vch", Parameters.Tipo_vch, "", WhereParameter.Operand.Equal, false, Nothing, "VendaClienteHist")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property PorcTitular_vch () As JoinCondition
		Get
		Dim where As JoinCondition
			If (Me._clause.JoinConditions.ContainsKey("PorcTitular_vch")) Then
				where = Me._clause.JoinConditions("PorcTitular_vch")
			Else
				where = New JoinCondition("PorcTitular_vch", Parameters.PorcTitular_vch, "", WhereParameter.Operand.Equal, false, Nothing, "VendaClienteHist")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property

	Public ReadOnly Property EmiteBoleto_vch () As JoinCondition
		Get
		Dim where As JoinCondition
			If (Me._clause.JoinConditions.ContainsKey("EmiteBoleto_vch")) Then
				where = Me._clause.JoinConditions("EmiteBoleto_vch")
			Else
				where = New JoinCondition("EmiteBoleto_vch", Parameters.EmiteBoleto_vch, "", WhereParameter.Operand.Equal, false, Nothing, "VendaClienteHist")
				Me._clause.AddJoinCondition(where)
			End If

			Return where
		End Get
	End Property


	Private _clause as JoinParameter
End Class

End Class
	#End Region	

	''' <summary>
	''' Items returns Nothing for an unknown alias. Otherwise it builds a new JoinClause wrapper on
	''' every lookup, so cached conditions do not carry over between lookups. The conditions survive
	''' in the underlying JoinParameter, where the tear-off lookups find them again.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
           Inherits DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Items(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	
	''' <summary>
	''' One MyFields per entity, passed into every GetField call made by the typed and string
	''' accessors.
	''' </summary>
	Private fields As MyFields = New MyFields()

	#Region "Enums"
	<ComVisible(False)>
	Public Class Parameters
		''' <summary>
		''' Each property calls CriaADODBAParameter on every read instead of returning a stored
		''' object. The name carries the "@" prefix that GetInsertCommand and AddJoinCondition strip
		''' to get the column name. Fixed-width types pass 0 as the size.
		''' </summary>
		Public Shared ReadOnly Property Empresa_vch As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vch", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_vch As UAUADODB.Parameter
			Get
				' Size 5 is the only non-zero size among the SqlDbType-based parameters here.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vch", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_vch As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vch", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVhist_vch As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_vch", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_vch As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_vch", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_vch As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_vch", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorcTitular_vch As UAUADODB.Parameter
			Get
				' Unlike the other parameters, this one is built from a DataTypeEnum value with
				' the extra arguments 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcTitular_vch", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property EmiteBoleto_vch As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmiteBoleto_vch", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
	#End Region

	#Region "ColumnNames"
	''' <summary>
	''' Constants equal to the table's column names. They are used by IsColumnNull, SetColumnNull,
	''' GetField, the where and aggregate parameters and VendaClienteHistColumnNames, so changing
	''' one changes the column that all of these target.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		Public Const Empresa_vch As String = "Empresa_vch"
		Public Const Obra_vch As String = "Obra_vch"
		Public Const NumVend_vch As String = "NumVend_vch"
		Public Const NumVhist_vch As String = "NumVhist_vch"
		Public Const CodPes_vch As String = "CodPes_vch"
		Public Const Tipo_vch As String = "Tipo_vch"
		Public Const PorcTitular_vch As String = "PorcTitular_vch"
		Public Const EmiteBoleto_vch As String = "EmiteBoleto_vch"
	End Class
	#End Region

	#Region "ColumnNames COM Wrapper"

	''' <summary>
	''' 	Used by the query... not intended for programmer use
	''' </summary>
	<ComClass()>
	Public Class VendaClienteHistColumnNames

		''' <summary>
		''' COM-visible mirror of ColumnNames. Each read-only property returns the matching
		''' constant, and ColumnNamesCOM hands out one instance per entity.
		''' </summary>
		Public ReadOnly Property Empresa_vch As String
			Get
				Return ColumnNames.Empresa_vch
			End Get
		End Property

		Public ReadOnly Property Obra_vch As String
			Get
				Return ColumnNames.Obra_vch
			End Get
		End Property

		Public ReadOnly Property NumVend_vch As String
			Get
				Return ColumnNames.NumVend_vch
			End Get
		End Property

		Public ReadOnly Property NumVhist_vch As String
			Get
				Return ColumnNames.NumVhist_vch
			End Get
		End Property

		Public ReadOnly Property CodPes_vch As String
			Get
				Return ColumnNames.CodPes_vch
			End Get
		End Property

		Public ReadOnly Property Tipo_vch As String
			Get
				Return ColumnNames.Tipo_vch
			End Get
		End Property

		Public ReadOnly Property PorcTitular_vch As String
			Get
				Return ColumnNames.PorcTitular_vch
			End Get
		End Property

		Public ReadOnly Property EmiteBoleto_vch As String
			Get
				Return ColumnNames.EmiteBoleto_vch
			End Get
		End Property

	End Class
	#End Region

	''' <summary>
	''' Holds one Field slot per column. In this class the slots are only read, and each is passed
	''' to GetField together with the column name.
	''' </summary>
	Private Class MyFields
		Public Sub New()
		End Sub
	
		Public Property Empresa_vch As UAUADODB.Field

		Public Property Obra_vch As UAUADODB.Field

		Public Property NumVend_vch As UAUADODB.Field

		Public Property NumVhist_vch As UAUADODB.Field

		Public Property CodPes_vch As UAUADODB.Field

		Public Property Tipo_vch As UAUADODB.Field

		Public Property PorcTitular_vch As UAUADODB.Field

		Public Property EmiteBoleto_vch As UAUADODB.Field

	End Class
End Class
