' Maps one table, named by QuerySource, onto a recordset-backed entity that inherits loading, row
' navigation and saving from SqlClientEntity. Rows come in through LoadAll or LoadByPrimaryKey.
' Each column is read through a typed property and through an s_ string property that turns an
' empty string into a database null, both going through the base field accessors. Saving relies on
' the overrides that build INSERT, UPDATE and DELETE commands from one shared parameter set, whose
' names, without the @, are also the column names. The Info-based methods check the two key
' columns before handing off to the base Insert, Alter and Delete, then keep the loaded rows in
' step, while WhereClause, AggregateClause and JoinClause register conditions on the base Query
' object the first time each column property is read.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' MustInherit, so callers work through a concrete subclass; Delete(Info) below itself creates a
''' CatViabComposicao.
''' </summary>
Public MustInherit Class _CatViabComposicao
	Inherits SqlClientEntity

	Public Sub New() 
		' Every SQL text built in this class takes its table name from QuerySource, so it must be
		' set before any load or command is built.
		Me.QuerySource = "CatViabComposicao"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Overloads Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing	
		
		' The statement has no placeholders, so Nothing is passed for the parameter list.
		Return MyBase.LoadFromSql("SELECT * FROM " +  Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	
	End Function

	''' <summary>
	''' Both key values are bound as VarChar parameters of length 30, in the same order as
	''' GetPrimaryKeyFields lists them.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodCatComp_cvcomp As String, ByVal CodCatViab_cvcomp As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim pkWhere As String = ""
		parameters.Add(_CatViabComposicao.Parameters.CodCatComp_cvcomp, CodCatComp_cvcomp)
		parameters.Add(_CatViabComposicao.Parameters.CodCatViab_cvcomp, CodCatViab_cvcomp)
		
		' The text returned by CriaDeclaracaoParametros for these two parameters comes first, and
		' the SELECT is appended to it in the same batch.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' pkWhere is still empty here, so the text ends at WHERE; the key condition is fetched
		' from the base on the next step and appended only in the Return.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + pkWhere
	
		pkWhere = MyBase.GetWherePrimaryKey
		
		Return MyBase.LoadFromSql(sql + pkWhere, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created on the first call of ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private hd As CatViabComposicaoColumnNames	
	Public Function ColumnNamesCOM() As CatViabComposicaoColumnNames
		If hd Is Nothing Then
			 hd = New CatViabComposicaoColumnNames()
		End If
		
		Return hd 
	End Function
	
#Region "COM ColumnNames Class for ComVisible"	
	''' <summary>
	''' COM-visible counterpart of ColumnNames: each property returns the same text as the matching
	''' constant.
	''' </summary>
	<ComClass()>
	Public Class CatViabComposicaoColumnNames
		
		Public ReadOnly Property CodCatComp_cvcomp() As String
			Get
				Return "CodCatComp_cvcomp"
			End Get
		End Property
		
		Public ReadOnly Property CodCatViab_cvcomp() As String
			Get
				Return "CodCatViab_cvcomp"
			End Get
		End Property
		
		Public ReadOnly Property Porc_cvcomp() As String
			Get
				Return "Porc_cvcomp"
			End Get
		End Property
		
	End Class
#End Region	
	
	<ComVisible(False)>
	Public Class ColumnNames
		Public Const CodCatComp_cvcomp As String = "CodCatComp_cvcomp"
		Public Const CodCatViab_cvcomp As String = "CodCatViab_cvcomp"
		Public Const Porc_cvcomp As String = "Porc_cvcomp"
	End Class

	''' <summary>
	''' One Field slot per column; each starts as Nothing and is passed to GetField together with
	''' the column name.
	''' </summary>
	Private Class MyFields
		Public Property CodCatComp_cvcomp As Field
		Public Property CodCatViab_cvcomp As Field
		Public Property Porc_cvcomp As Field
	End Class

	<ComVisible(False)>
	Public Class Parameters
		Public Shared ReadOnly Property CodCatComp_cvcomp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCatComp_cvcomp", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodCatViab_cvcomp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCatViab_cvcomp", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property Porc_cvcomp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Porc_cvcomp", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
	End Class
	
	Private fields As MyFields = New MyFields()
	
	Public Overridable Property CodCatComp_cvcomp As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCatComp_cvcomp, "CodCatComp_cvcomp"))
		End Get
		Set
			Call MyBase.SetString(MyBase.GetField(fields.CodCatComp_cvcomp, "CodCatComp_cvcomp"), value)
		End Set
	End Property
		
	Public Overridable Property CodCatViab_cvcomp As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCatViab_cvcomp, "CodCatViab_cvcomp"))
		End Get
		Set
			Call MyBase.SetString(MyBase.GetField(fields.CodCatViab_cvcomp, "CodCatViab_cvcomp"), value)
		End Set
	End Property
		
	Public Overridable Property Porc_cvcomp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Porc_cvcomp, "Porc_cvcomp"))
		End Get
		Set
			Call MyBase.SetDouble(MyBase.GetField(fields.Porc_cvcomp, "Porc_cvcomp"), value)
		End Set
	End Property
		
	''' <summary>
	''' Reading gives an empty string for a null column. Writing an empty string sets the column
	''' null; any other text is converted by SetStringAsString and stored through the typed
	''' property.
	''' </summary>
	Public Overridable Property s_CodCatComp_cvcomp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCatComp_cvcomp) Then
				Return [String].Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCatComp_cvcomp, "CodCatComp_cvcomp"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodCatComp_cvcomp)
			Else
				Me.CodCatComp_cvcomp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCatViab_cvcomp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCatViab_cvcomp) Then
				Return [String].Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCatViab_cvcomp, "CodCatViab_cvcomp"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodCatViab_cvcomp)
			Else
				Me.CodCatViab_cvcomp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null rule as the key strings, with the text converted by the base double helpers. For
	''' example, assigning "" makes Porc_cvcomp null and reading it back gives "".
	''' </summary>
	Public Overridable Property s_Porc_cvcomp As [String]
		Get
			If MyBase.IsColumnNull(ColumnNames.Porc_cvcomp) Then
				Return [String].Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Porc_cvcomp, "Porc_cvcomp"))
			End If
		End Get
		Set
			If [String].Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Porc_cvcomp)
			Else
				Me.Porc_cvcomp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Built once and bound to this entity, so conditions set through it accumulate until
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
	
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
	
	
	''' <summary>
	''' Column list and ? placeholders are built in the same loop over the parameters, so positional
	''' binding lines up. With the three parameters the text is INSERT INTO [CatViabComposicao]
	''' ([CodCatComp_cvcomp],[CodCatViab_cvcomp],[Porc_cvcomp]) VALUES (?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As Command = New Command()
		Dim paramList As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		For Each p as Parameter In cmd.Parameters
      
	        paramList.Append("[")
	        paramList.Append(p.Name.Replace("@", ""))
	        paramList.Append("],")
	        
	        values.Append("?,")
	               
        Next        
		
		' ToString(0, Length - 1) drops the trailing comma of each list; CreateParameters always
		' adds three parameters, so neither list is empty here.
		cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, paramList.ToString(0, paramList.Length - 1), values.ToString(0, values.Length - 1))
		
		Return cmd
   
	End Function


	Protected Overrides Function GetUpdateCommand() As Command
	
	  	Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
	    	' The UPDATE text comes from the base, built from the same three parameters.
	    	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)	    	
		Return cmd
   
	End Function	
	
	
	''' <summary>
	''' Only the two key parameters are bound, using the same prefix-then-statement pattern as
	''' LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
	 	Dim values As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
	 	cmd.Parameters.Append(Parameters.CodCatComp_cvcomp)
		cmd.Parameters.Append(Parameters.CodCatViab_cvcomp)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)		
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
		Return cmd
   
	End Function
	
	''' <summary>
	''' Append order fixes the INSERT column order and the position each ? placeholder binds to.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
       	cmd.Parameters.Append(Parameters.CodCatComp_cvcomp)
		cmd.Parameters.Append(Parameters.CodCatViab_cvcomp)
		cmd.Parameters.Append(Parameters.Porc_cvcomp)
   
    End Sub

	''' <summary>
	''' The two key columns, matching the two parameters bound by LoadByPrimaryKey and
	''' GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As [String]()
		Return New [String]() {"CodCatComp_cvcomp", "CodCatViab_cvcomp"}
	End Function
      
	Public Sub Item(ByVal Index As Int32)
		' An Index at or beyond RowCount steps once per row after the first. With 3 rows, Index
		' 7 makes two moves.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For idx As Int32 = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Exit Sub
		End If

		' Zero or a negative Index leaves the cursor on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If
			
		' Otherwise the cursor moves Index times from the first row; with 5 rows, Index 2 lands on
		' the third row.
		Me.Rewind()
		Dim i As Int32 = 0
		While (i <> Index)
			Me.MoveNext()
			i = (i + 1)
		End While
	End Sub
	
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On the first read the proxy is created and handed to the base Query through SetJoins; later
	''' reads return that same instance.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property

Private Sub ValidaDados(ByVal objCatViabComposicaoInfo As CatViabComposicaoInfo)	
	Try	
		ValidaDadosNotNull(objCatViabComposicaoInfo)
	Catch ex As Exception	
		Throw 
	End Try			
End Sub

Private Sub ValidaDELETE(ByVal CodCatComp_cvcomp As System.String,ByVal CodCatViab_cvcomp As System.String)	
End Sub

''' <summary>
''' Collects the name of every key column that is Nothing, each followed by a comma, and throws one
''' ExceptionValoresInvalidos with the list. With both keys missing the list is
''' "CodCatComp_cvcomp,CodCatViab_cvcomp,". An empty string is not Nothing and passes, and
''' Porc_cvcomp is not checked.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objCatViabComposicaoInfo As CatViabComposicaoInfo)
	Dim lstColunaNaoNula as [String] = ""

	Try		
		If  objCatViabComposicaoInfo.CodCatComp_cvcomp is Nothing Then
			lstColunaNaoNula += "CodCatComp_cvcomp,"
		End If
		If  objCatViabComposicaoInfo.CodCatViab_cvcomp is Nothing Then
			lstColunaNaoNula += "CodCatViab_cvcomp,"
		End If
		
		If lstColunaNaoNula <> "" Then
			Throw New ExceptionValoresInvalidos("", lstColunaNaoNula)
		End If
		
	Catch ex As Exception
		Throw 
	End Try
End Sub

''' <summary>
''' Works as an upsert on the loaded rows: when rows exist it searches by key first and only adds a
''' row when nothing is found, otherwise the found row is the one overwritten below.
''' </summary>
Public Overloads Sub AddNew(ByVal objCatViabComposicaoInfo As CatViabComposicaoInfo)
	Try	
		ValidaDados(objCatViabComposicaoInfo)
	
	
	If Not Me.RowCount = 0 Then
		MyBase.FindByPrimaryKey(objCatViabComposicaoInfo)
	
		' EOF after the search is taken as no match.
		If (Me.DefaultView.EOF) Then
			MyBase.AddNew()
		End If
	Else
		MyBase.AddNew()
	End If

	
	Me.CodCatComp_cvcomp = objCatViabComposicaoInfo.CodCatComp_cvcomp	
	Me.CodCatViab_cvcomp = objCatViabComposicaoInfo.CodCatViab_cvcomp
	
	' A null percentage in the Info is carried over as a null column instead of reading its value.
	If objCatViabComposicaoInfo.IsColumnNull(objCatViabComposicaoInfo.ColumnNames().Porc_cvcomp) Then
		MyBase.SetColumnNull(objCatViabComposicaoInfo.ColumnNames().Porc_cvcomp)	
	Else	
		Me.Porc_cvcomp = objCatViabComposicaoInfo.Porc_cvcomp		
	End If	
	
	Catch ex As Exception
		Throw 
	End Try
End Sub	

''' <summary>
''' Validation runs before the base Insert, so an Info missing a key throws before any database
''' work.
''' </summary>
Public Sub Insert(ByVal objCatViabComposicaoInfo As CatViabComposicaoInfo)
	Try	
		ValidaDados(objCatViabComposicaoInfo)		
		
		MyBase.Insert(DirectCast(objCatViabComposicaoInfo, Info))
	Catch ex As Exception
		Throw 
	End Try
End Sub

Public Sub Alter(ByVal objCatViabComposicaoInfo As CatViabComposicaoInfo)
	Try	
		ValidaDados(objCatViabComposicaoInfo)
	
		MyBase.Alter(DirectCast(objCatViabComposicaoInfo, Info))
	Catch ex As Exception
		Throw 
	End Try
End Sub

''' <summary>
''' Builds an Info holding only the two keys and defers to the Info overload.
''' </summary>
Public Sub Delete(ByVal CodCatComp_cvcomp As System.String, ByVal CodCatViab_cvcomp As System.String)
	Try		
		ValidaDELETE(CodCatComp_cvcomp, CodCatViab_cvcomp)
            	
		Dim objCatViabComposicaoInfo As CatViabComposicaoInfo = New CatViabComposicaoInfo()
		objCatViabComposicaoInfo.CodCatComp_cvcomp = CodCatComp_cvcomp
		objCatViabComposicaoInfo.CodCatViab_cvcomp = CodCatViab_cvcomp

		Delete(objCatViabComposicaoInfo)
	Catch ex As Exception
		Throw 
	End Try
End Sub

''' <summary>
''' After the base Delete, the same key is searched in the loaded rows; when found, that row is
''' removed and accepted locally so the set matches the database. Position and filter are saved
''' before the search and restored after it.
''' </summary>
Public Sub Delete(ByVal objCatViabComposicaoInfo As CatViabComposicaoInfo)
	Dim delCatViabComposicao As CatViabComposicao = new CatViabComposicao
	Try	
		ValidaDELETE(objCatViabComposicaoInfo.CodCatComp_cvcomp, objCatViabComposicaoInfo.CodCatViab_cvcomp)
		MyBase.Delete(DirectCast(objCatViabComposicaoInfo, Info))
		
		If Not Me.RowCount = 0 Then
			MyBase.ArmazenarPosicaoEFiltro()
		
			' A separate Info with only the keys is used, so the search depends on the key values
			' alone.
			Dim objCatViabComposicaoFindInfo As CatViabComposicaoInfo = New CatViabComposicaoInfo()
			objCatViabComposicaoFindInfo.CodCatComp_cvcomp = objCatViabComposicaoInfo.CodCatComp_cvcomp
			objCatViabComposicaoFindInfo.CodCatViab_cvcomp = objCatViabComposicaoInfo.CodCatViab_cvcomp
	        	
			MyBase.FindByPrimaryKey(objCatViabComposicaoFindInfo)
			If (Not Me.DefaultView.EOF) Then			
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If	
			MyBase.RestaurarPosicaoFiltro()
		End If	
	Catch ex As Exception
		Throw 
	End Try
End Sub

Public Function GetInfoData() As CatViabComposicaoInfo
	Dim catViabComposicaoInfo As CatViabComposicaoInfo = new CatViabComposicaoInfo()
	' The fields are skipped when EOF or BOF holds, which means no current row. In that case a
	' blank info is returned.
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then			
		catViabComposicaoInfo.CodCatComp_cvcomp = Me.CodCatComp_cvcomp		
		catViabComposicaoInfo.CodCatViab_cvcomp = Me.CodCatViab_cvcomp		
		' Porc_cvcomp is copied only when not null; otherwise it keeps whatever value a new Info
		' holds.
		If Not MyBase.IsColumnNull(ColumnNames.Porc_cvcomp) Then
			catViabComposicaoInfo.Porc_cvcomp = Me.Porc_cvcomp		
		End If

	End If
	Return catViabComposicaoInfo
End Function


#Region "WhereParameter TearOff's"
	<ComVisible(False)>
	Public class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property CodCatComp_cvcomp() As WhereParameter
				Get
					' The condition compares the column for equality, using a fresh Parameter for
					' its value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCatComp_cvcomp, Parameters.CodCatComp_cvcomp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCatViab_cvcomp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCatViab_cvcomp, Parameters.CodCatViab_cvcomp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_cvcomp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Porc_cvcomp, Parameters.Porc_cvcomp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		Public ReadOnly Property CodCatComp_cvcomp() As WhereParameter 
			Get
				If _CodCatComp_cvcomp_W Is Nothing Then
					_CodCatComp_cvcomp_W = TearOff.CodCatComp_cvcomp
				End If
				Return _CodCatComp_cvcomp_W
			End Get
		End Property

		Public ReadOnly Property CodCatViab_cvcomp() As WhereParameter 
			Get
				If _CodCatViab_cvcomp_W Is Nothing Then
					_CodCatViab_cvcomp_W = TearOff.CodCatViab_cvcomp
				End If
				Return _CodCatViab_cvcomp_W
			End Get
		End Property

		Public ReadOnly Property Porc_cvcomp() As WhereParameter 
			Get
				If _Porc_cvcomp_W Is Nothing Then
					_Porc_cvcomp_W = TearOff.Porc_cvcomp
				End If
				Return _Porc_cvcomp_W
			End Get
		End Property

		Private _CodCatComp_cvcomp_W As WhereParameter = Nothing
		Private _CodCatViab_cvcomp_W As WhereParameter = Nothing
		Private _Porc_cvcomp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query, so the next read of a column
		''' property registers a new condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodCatComp_cvcomp_W = Nothing
			_CodCatViab_cvcomp_W = Nothing
			_Porc_cvcomp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class

	<ComVisible(False)>
	Public class AggregateClause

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

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property CodCatComp_cvcomp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCatComp_cvcomp, Parameters.CodCatComp_cvcomp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCatViab_cvcomp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCatViab_cvcomp, Parameters.CodCatViab_cvcomp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_cvcomp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porc_cvcomp, Parameters.Porc_cvcomp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property CodCatComp_cvcomp() As AggregateParameter 
			Get
				If _CodCatComp_cvcomp_W Is Nothing Then
					_CodCatComp_cvcomp_W = TearOff.CodCatComp_cvcomp
				End If
				Return _CodCatComp_cvcomp_W
			End Get
		End Property

		Public ReadOnly Property CodCatViab_cvcomp() As AggregateParameter 
			Get
				If _CodCatViab_cvcomp_W Is Nothing Then
					_CodCatViab_cvcomp_W = TearOff.CodCatViab_cvcomp
				End If
				Return _CodCatViab_cvcomp_W
			End Get
		End Property

		Public ReadOnly Property Porc_cvcomp() As AggregateParameter 
			Get
				If _Porc_cvcomp_W Is Nothing Then
					_Porc_cvcomp_W = TearOff.Porc_cvcomp
				End If
				Return _Porc_cvcomp_W
			End Get
		End Property

		Private _CodCatComp_cvcomp_W As AggregateParameter = Nothing
		Private _CodCatViab_cvcomp_W As AggregateParameter = Nothing
		Private _Porc_cvcomp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's aggregates, so the next read
		''' registers again.
		''' </summary>
		Public Sub AggregateClauseReset()

			_CodCatComp_cvcomp_W = Nothing
			_CodCatViab_cvcomp_W = Nothing
			_Porc_cvcomp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class
#End Region	

#Region "JoinClause Class"
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

	
			Public ReadOnly Property CodCatComp_cvcomp() As JoinCondition
				Get
					Dim where As JoinCondition

					If (_clause.JoinConditions.ContainsKey("CodCatComp_cvcomp")) Then
						where = _clause.JoinConditions("CodCatComp_cvcomp")
					Else
						' The table name is passed as a literal rather than taken from
						' QuerySource.
						where = New JoinCondition("CodCatComp_cvcomp", Parameters.CodCatComp_cvcomp, "", WhereParameter.Operand.Equal, False, Nothing, "CatViabComposicao")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodCatViab_cvcomp() As JoinCondition
				Get
					Dim where As JoinCondition

					If (_clause.JoinConditions.ContainsKey("CodCatViab_cvcomp")) Then
						where = _clause.JoinConditions("CodCatViab_cvcomp")
					Else
						where = New JoinCondition("CodCatViab_cvcomp", Parameters.CodCatViab_cvcomp, "", WhereParameter.Operand.Equal, False, Nothing, "CatViabComposicao")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_cvcomp() As JoinCondition
				Get
					Dim where As JoinCondition

					If (_clause.JoinConditions.ContainsKey("Porc_cvcomp")) Then
						where = _clause.JoinConditions("Porc_cvcomp")
					Else
						where = New JoinCondition("Porc_cvcomp", Parameters.Porc_cvcomp, "", WhereParameter.Operand.Equal, False, Nothing, "CatViabComposicao")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class	

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared dictionary and the cached conditions together, so neither keeps a
		''' stale entry.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_CodCatComp_cvcomp_J = Nothing
			_CodCatViab_cvcomp_J = Nothing
			_Porc_cvcomp_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim joinCondition As JoinCondition
			Dim keyDictionary As String

			If FromJoinClause Is Nothing Then
				keyDictionary = ColumnParameter.Name.Replace("@", "")
			Else
				keyDictionary = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
	
			If (_joinparameter.JoinConditions.ContainsKey(keyDictionary)) Then
				joinCondition = _joinparameter.JoinConditions(keyDictionary)
			Else
				joinCondition = New JoinCondition(keyDictionary, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joinCondition)
			End If
		
			Return joinCondition
		End Function

		Public ReadOnly Property CodCatComp_cvcomp() As JoinCondition
			Get
				If _CodCatComp_cvcomp_J Is Nothing Then
					_CodCatComp_cvcomp_J = TearOff.CodCatComp_cvcomp
				End If

				Return _CodCatComp_cvcomp_J
			End Get
		End Property

		Public ReadOnly Property CodCatViab_cvcomp() As JoinCondition
			Get
				If _CodCatViab_cvcomp_J Is Nothing Then
					_CodCatViab_cvcomp_J = TearOff.CodCatViab_cvcomp
				End If

				Return _CodCatViab_cvcomp_J
			End Get
		End Property

		Public ReadOnly Property Porc_cvcomp() As JoinCondition
			Get
				If _Porc_cvcomp_J Is Nothing Then
					_Porc_cvcomp_J = TearOff.Porc_cvcomp
				End If

				Return _Porc_cvcomp_J
			End Get
		End Property

		Private _joinparameter As JoinParameter
	
		Private _CodCatComp_cvcomp_J As JoinCondition = Nothing
		Private _CodCatViab_cvcomp_J As JoinCondition = Nothing
		Private _Porc_cvcomp_J As JoinCondition = Nothing
	End Class

#End Region	
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

End Class
