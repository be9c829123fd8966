' Maps the CotacaoGeral source to a data-access entity on top of SqlClientEntity, keeping an
' in-memory recordset whose current row is read and written through typed properties and their
' string twins. Nested Where, Aggregate and Join clause builders add conditions to the entity's
' Query, and each caches the objects it hands out so that repeated reads do not add them twice.
' Insert, update and delete commands are built from the shared Parameters factory. Their parameter
' order matters, because the insert text binds positional "?" markers. The Info-based AddNew,
' Insert, Alter and Delete methods always validate before calling the base class. Delete also
' removes the matching row from the locally loaded rows.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


''' <summary>
''' Base entity for one source. The QuerySource set in the constructor is the name used by every SQL
''' string and query registration built below.
''' </summary>
Public MustInherit Class _CotacaoGeral
	Inherits SqlClientEntity
	Public Sub New() 
		' LoadAll, LoadByPrimaryKey, the insert and delete commands and every Where tear-off read
		' QuerySource, so changing it moves all of them to another source.
		Me.QuerySource = "CotacaoGeral"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Per-entity WHERE builder, reached through the entity's Where property. It holds at most one
	''' cached WhereParameter per column until WhereClauseReset runs.
	''' </summary>
	<ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
	''' <summary>
	''' Each getter here builds a new Equal condition and registers it on the entity's Query on
	''' every read. Two reads therefore add two conditions, which is why the WhereClause properties
	''' below keep the first one.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

 		Public ReadOnly Property Num_CotG() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_CotG, Parameters.Num_CotG, WhereParameter.Operand.Equal)
				' Registration happens inside the getter, so simply reading the property puts the
				' condition into the query under QuerySource.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

 		Public ReadOnly Property Descricao_CotG() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_CotG, Parameters.Descricao_CotG, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

 		Public ReadOnly Property UsrCad_CotG() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_CotG, Parameters.UsrCad_CotG, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

 		Public ReadOnly Property DataCad_CotG() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_CotG, Parameters.DataCad_CotG, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

 		Public ReadOnly Property CasaDecQtde_CotG() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CasaDecQtde_CotG, Parameters.CasaDecQtde_CotG, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

 		Public ReadOnly Property CasaDecPreco_CotG() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CasaDecPreco_CotG, Parameters.CasaDecPreco_CotG, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	#End Region	

	''' <summary>
	''' The first read registers a condition through TearOff and keeps it. Later reads return that
	''' same object, so the condition sits in the query once until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Num_CotG() As WhereParameter 
		Get
			If _Num_CotG_W Is Nothing Then
				_Num_CotG_W = TearOff.Num_CotG
			End If
			Return _Num_CotG_W
		End Get
	End Property

	Public ReadOnly Property Descricao_CotG() As WhereParameter 
		Get
			If _Descricao_CotG_W Is Nothing Then
				_Descricao_CotG_W = TearOff.Descricao_CotG
			End If
			Return _Descricao_CotG_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_CotG() As WhereParameter 
		Get
			If _UsrCad_CotG_W Is Nothing Then
				_UsrCad_CotG_W = TearOff.UsrCad_CotG
			End If
			Return _UsrCad_CotG_W
		End Get
	End Property

	Public ReadOnly Property DataCad_CotG() As WhereParameter 
		Get
			If _DataCad_CotG_W Is Nothing Then
				_DataCad_CotG_W = TearOff.DataCad_CotG
			End If
			Return _DataCad_CotG_W
		End Get
	End Property

	Public ReadOnly Property CasaDecQtde_CotG() As WhereParameter 
		Get
			If _CasaDecQtde_CotG_W Is Nothing Then
				_CasaDecQtde_CotG_W = TearOff.CasaDecQtde_CotG
			End If
			Return _CasaDecQtde_CotG_W
		End Get
	End Property

	Public ReadOnly Property CasaDecPreco_CotG() As WhereParameter 
		Get
			If _CasaDecPreco_CotG_W Is Nothing Then
				_CasaDecPreco_CotG_W = TearOff.CasaDecPreco_CotG
			End If
			Return _CasaDecPreco_CotG_W
		End Get
	End Property

		''' <summary>
		''' Both halves are needed. Flushing alone would leave cached objects that the next read
		''' returns without registering them again, so those conditions would silently drop out.
		''' Clearing the caches alone would leave the old conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset()

	_Num_CotG_W = Nothing
	_Descricao_CotG_W = Nothing
	_UsrCad_CotG_W = Nothing
	_DataCad_CotG_W = Nothing
	_CasaDecQtde_CotG_W = Nothing
	_CasaDecPreco_CotG_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Each cache stays Nothing until its property is first read, and goes back to Nothing on
		''' reset.
		''' </summary>
		Private _Num_CotG_W As WhereParameter = Nothing
		Private _Descricao_CotG_W As WhereParameter = Nothing
		Private _UsrCad_CotG_W As WhereParameter = Nothing
		Private _DataCad_CotG_W As WhereParameter = Nothing
		Private _CasaDecQtde_CotG_W As WhereParameter = Nothing
		Private _CasaDecPreco_CotG_W As WhereParameter = Nothing

		''' <summary>
		''' The clause reaches the query only through this entity; the tear-off gets to it as
		''' _clause._entity.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created on first use and shared by every cached property of this clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
		  		If _tearOff Is Nothing Then
	  				_tearOff = new TearOffWhereParameter(Me)
				End If
		  		Return _tearOff
			End Get
		End Property

		Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class	

	''' <summary>
	''' One WhereClause per entity instance, created lazily with Me, so all conditions land on this
	''' entity's Query.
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
	''' Mirrors WhereClause for aggregate columns: each column parameter goes through
	''' AddAggregateParameter, with no operand.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' As with the Where tear-offs, every read creates and registers a new AggregateParameter, so
	''' callers should go through the cached properties of AggregateClause.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

 		Public ReadOnly Property Num_CotG() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_CotG, Parameters.Num_CotG)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

 		Public ReadOnly Property Descricao_CotG() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_CotG, Parameters.Descricao_CotG)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

 		Public ReadOnly Property UsrCad_CotG() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_CotG, Parameters.UsrCad_CotG)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

 		Public ReadOnly Property DataCad_CotG() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_CotG, Parameters.DataCad_CotG)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

 		Public ReadOnly Property CasaDecQtde_CotG() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasaDecQtde_CotG, Parameters.CasaDecQtde_CotG)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

 		Public ReadOnly Property CasaDecPreco_CotG() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasaDecPreco_CotG, Parameters.CasaDecPreco_CotG)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	''' <summary>
	''' Cached on first read so that the aggregate column is registered only once until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Num_CotG() As AggregateParameter 
		Get
			If _Num_CotG_W Is Nothing Then
				_Num_CotG_W = TearOff.Num_CotG
			End If
			Return _Num_CotG_W
		End Get
	End Property

	Public ReadOnly Property Descricao_CotG() As AggregateParameter 
		Get
			If _Descricao_CotG_W Is Nothing Then
				_Descricao_CotG_W = TearOff.Descricao_CotG
			End If
			Return _Descricao_CotG_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_CotG() As AggregateParameter 
		Get
			If _UsrCad_CotG_W Is Nothing Then
				_UsrCad_CotG_W = TearOff.UsrCad_CotG
			End If
			Return _UsrCad_CotG_W
		End Get
	End Property

	Public ReadOnly Property DataCad_CotG() As AggregateParameter 
		Get
			If _DataCad_CotG_W Is Nothing Then
				_DataCad_CotG_W = TearOff.DataCad_CotG
			End If
			Return _DataCad_CotG_W
		End Get
	End Property

	Public ReadOnly Property CasaDecQtde_CotG() As AggregateParameter 
		Get
			If _CasaDecQtde_CotG_W Is Nothing Then
				_CasaDecQtde_CotG_W = TearOff.CasaDecQtde_CotG
			End If
			Return _CasaDecQtde_CotG_W
		End Get
	End Property

	Public ReadOnly Property CasaDecPreco_CotG() As AggregateParameter 
		Get
			If _CasaDecPreco_CotG_W Is Nothing Then
				_CasaDecPreco_CotG_W = TearOff.CasaDecPreco_CotG
			End If
			Return _CasaDecPreco_CotG_W
		End Get
	End Property

		''' <summary>
		''' Clears the caches and flushes the query for the same reason as WhereClauseReset: both
		''' sides must agree, or a cached parameter would no longer be in the query.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Num_CotG_W = Nothing
	_Descricao_CotG_W = Nothing
	_UsrCad_CotG_W = Nothing
	_DataCad_CotG_W = Nothing
	_CasaDecQtde_CotG_W = Nothing
	_CasaDecPreco_CotG_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _Num_CotG_W As AggregateParameter = Nothing
		Private _Descricao_CotG_W As AggregateParameter = Nothing
		Private _UsrCad_CotG_W As AggregateParameter = Nothing
		Private _DataCad_CotG_W As AggregateParameter = Nothing
		Private _CasaDecQtde_CotG_W As AggregateParameter = Nothing
		Private _CasaDecPreco_CotG_W As AggregateParameter = Nothing

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
	
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
		  		If _tearOff Is Nothing Then
	  				_tearOff = new TearOffAggregateParameter(Me)
				End If
		  		Return _tearOff
			End Get
		End Property

		Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class	

	''' <summary>
	''' One AggregateClause per entity instance, built lazily with Me.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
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
	''' Builds the insert from the parameters in CreateParameters order, skipping Num_CotG in the
	''' column list. For the five other columns the text becomes INSERT INTO [CotacaoGeral]
	''' ([Descricao_CotG],[UsrCad_CotG],[DataCad_CotG],[CasaDecQtde_CotG],[CasaDecPreco_CotG])
	''' VALUES (?,?,?,?,?) followed by SELECT ? = SCOPE_IDENTITY(). The markers bind by position, so
	''' the five values come first and Num_CotG takes the final "?".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As  UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Dim sqlFaltamCampos As New System.Text.StringBuilder()
		Dim sqlFaltamValores As New System.Text.StringBuilder()

		CreateParameters(cmd)

		' Num_CotG is left out of the columns because the server fills it. It is still in
		' cmd.Parameters, where it binds to the SCOPE_IDENTITY marker.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_CotG.Name Then
				' Strips the "@" so that, for example, "@UsrCad_CotG" becomes the column
				' "[UsrCad_CotG]".
				sqlFaltamCampos.Append("[" & p.Name.Replace("@", "") & "],")
				sqlFaltamValores.Append("?,")
			End If
		Next
		Dim param As UAUADODB.Parameter = New UAUADODB.Parameter()
			' Makes the key an output parameter, so the value assigned by SELECT ? =
			' SCOPE_IDENTITY() comes back in it after execution.
			cmd.Parameters(Parameters.Num_CotG.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput			
		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
		' supplies five non-key parameters, so both builders are non-empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
			" SELECT {3} = SCOPE_IDENTITY() " & " " _
			, New Object() {QuerySource , sqlFaltamCampos.ToString(0 , sqlFaltamCampos.Length - 1), _
				sqlFaltamValores.ToString(0 , sqlFaltamValores.Length - 1), "?"})

		Return cmd
	End Function

	''' <summary>
	''' Uses the same six parameters and order as the insert, but the SQL text comes from the base
	''' GetSQLUpdate, built from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended. The declaration text produced from it goes in front of a
	''' DELETE filtered by the base GetWherePrimaryKey, which works on the field named by
	''' GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sql As New System.Text.StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_CotG)				
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' The order is a rule: GetInsertCommand binds its "?" markers by position and relies on
	''' Num_CotG being appended last, after the five value columns.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Descricao_CotG)
		cmd.Parameters.Append(Parameters.UsrCad_CotG)
		cmd.Parameters.Append(Parameters.DataCad_CotG)
		cmd.Parameters.Append(Parameters.CasaDecQtde_CotG)
		cmd.Parameters.Append(Parameters.CasaDecPreco_CotG)
		cmd.Parameters.Append(Parameters.Num_CotG)
	End Sub

    ''' <summary>
    ''' Num_CotG is both the only key field and the identity field. The insert skips it, while
    ''' delete and LoadByPrimaryKey filter on it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
		return New String(){"Num_CotG"}
    End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Num_CotG"
	End Function
   	''' <summary>
   	''' Filled lazily by ColumnNamesCOM.
   	''' </summary>
   	Private _columnNamesCOM  As CotacaoGeralColumnNames 


	' recoloca o recordset no indice('Index') especificado. Ex: Aqui, esta item é para recolocar o ponteiro no proximo item do grupo
	Public Sub Item(Index as Integer)
		' Any index at or past RowCount moves to the last row. Starting from the first row,
		' RowCount - 1 MoveNext calls leave the last row current.
		If Index >= MyBase.RowCount then
			' With an empty recordset every Index of zero or more lands here; the loop from 0 to
			' -2 runs no times, so only the Rewind happens.
			MyBase.Rewind()		
			for i As Integer = 0 To MyBase.RowCount - 2 Step 1
				MyBase.MoveNext()
			Next

		ElseIf Index <= 0 Then
			' Zero and negative indexes both land on the first row.
			MyBase.Rewind()

		Else
			MyBase.Rewind()
			' Index counts from zero. For example, Index 2 with 5 rows rewinds and then makes two
			' MoveNext calls, leaving the third row current.
			for i As Integer = 0 To Index - 1 Step 1
				MyBase.MoveNext()
			Next
		End If
		
	End Sub	

     ''' <summary>
     ''' Loads every row of QuerySource with no parameters; the Boolean comes straight from the base
     ''' LoadFromSql.
     ''' </summary>
     Overloads Public Function LoadAll() as Boolean

       Dim parms As ListDictionary = Nothing

       Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

     End Function

     ''' <summary>
     ''' Maps a fresh Num_CotG parameter to the given value, puts the declaration built from that
     ''' map in front of the SELECT, and filters with GetWherePrimaryKey. strwhere stays empty, so
     ''' it adds nothing to the text.
     ''' </summary>
     Overloads Public Overridable Function LoadByPrimaryKey(ByVal Num_CotG As Integer) as Boolean

        Dim parms As ListDictionary = New ListDictionary()
	     Dim strwhere As string = ""

        parms.Add(_CotacaoGeral.Parameters.Num_CotG, Num_CotG)

       Return MyBase.LoadFromSql(Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms) & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strwhere & Me.GetWherePrimaryKey(), parms, UAUADODB.CommandTypeEnum.adCmdText)

     End Function

 
     ''' <summary>
     ''' Creates one CotacaoGeralColumnNames per entity on first call and returns that same instance
     ''' afterwards.
     ''' </summary>
     Public Function ColumnNamesCOM() as CotacaoGeralColumnNames
       If Me._columnNamesCOM is Nothing Then 
		Me._columnNamesCOM = New CotacaoGeralColumnNames()
	End If
	Return Me._columnNamesCOM
     End Function
     ''' <summary>
     ''' Each typed property passes its MyFields slot and its column name to the base GetField, then
     ''' converts with the matching Get or Set helper on the current row.
     ''' </summary>
     Overridable Public Property Num_CotG() As Integer 
       Get
		Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_CotG, "Num_CotG"))
       End Get
       Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(Me.fields.Num_CotG, "Num_CotG"), Value)
       End Set
  End Property

     Overridable Public Property Descricao_CotG() As String 
       Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_CotG, "Descricao_CotG"))
       End Get
       Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.Descricao_CotG, "Descricao_CotG"), Value)
       End Set
  End Property

     Overridable Public Property UsrCad_CotG() As String 
       Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_CotG, "UsrCad_CotG"))
       End Get
       Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_CotG, "UsrCad_CotG"), Value)
       End Set
  End Property

     Overridable Public Property DataCad_CotG() As System.DateTime 
       Get
		Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_CotG, "DataCad_CotG"))
       End Get
       Set(ByVal Value As System.DateTime)
		MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_CotG, "DataCad_CotG"), Value)
       End Set
  End Property

     Overridable Public Property CasaDecQtde_CotG() As Byte 
       Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.CasaDecQtde_CotG, "CasaDecQtde_CotG"))
       End Get
       Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(Me.fields.CasaDecQtde_CotG, "CasaDecQtde_CotG"), Value)
       End Set
  End Property

     Overridable Public Property CasaDecPreco_CotG() As Byte 
       Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.CasaDecPreco_CotG, "CasaDecPreco_CotG"))
       End Get
       Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(Me.fields.CasaDecPreco_CotG, "CasaDecPreco_CotG"), Value)
       End Set
  End Property

     ''' <summary>
     ''' The s_ properties treat String.Empty as null in both directions. A null column reads as "",
     ''' and assigning "" nulls the column. Assigning "42" converts through SetIntegerAsString and
     ''' then goes through the typed Num_CotG setter.
     ''' </summary>
     Overridable Public Property s_Num_CotG() As String 
       Get
		If MyBase.IsColumnNull("Num_CotG") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_CotG, "Num_CotG"))
		End If
       End Get
       Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("Num_CotG")
		Else
			' Routing through the typed property keeps the write on the same GetField and
			' SetInteger path as direct assignments.
			Me.Num_CotG = MyBase.SetIntegerAsString(Value)
		End If
       End Set
  End Property

     ''' <summary>
     ''' Because "" means null here, an empty description cannot be stored through this property; it
     ''' becomes a null column instead.
     ''' </summary>
     Overridable Public Property s_Descricao_CotG() As String 
       Get
		If MyBase.IsColumnNull("Descricao_CotG") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_CotG, "Descricao_CotG"))
		End If
       End Get
       Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("Descricao_CotG")
		Else
			Me.Descricao_CotG = MyBase.SetStringAsString(Value)
		End If
       End Set
  End Property

     Overridable Public Property s_UsrCad_CotG() As String 
       Get
		If MyBase.IsColumnNull("UsrCad_CotG") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_CotG, "UsrCad_CotG"))
		End If
       End Get
       Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("UsrCad_CotG")
		Else
			Me.UsrCad_CotG = MyBase.SetStringAsString(Value)
		End If
       End Set
  End Property

     ''' <summary>
     ''' The date is converted to text by GetDateTimeAsString and parsed back by
     ''' SetDateTimeAsString, so the text format follows those base helpers.
     ''' </summary>
     Overridable Public Property s_DataCad_CotG() As String 
       Get
		If MyBase.IsColumnNull("DataCad_CotG") Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_CotG, "DataCad_CotG"))
		End If
       End Get
       Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("DataCad_CotG")
		Else
			Me.DataCad_CotG = MyBase.SetDateTimeAsString(Value)
		End If
       End Set
  End Property

     ''' <summary>
     ''' Byte columns follow the same rule: "" nulls the column, and any other text is parsed by
     ''' SetByteAsString before the typed setter stores it.
     ''' </summary>
     Overridable Public Property s_CasaDecQtde_CotG() As String 
       Get
		If MyBase.IsColumnNull("CasaDecQtde_CotG") Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.CasaDecQtde_CotG, "CasaDecQtde_CotG"))
		End If
       End Get
       Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("CasaDecQtde_CotG")
		Else
			Me.CasaDecQtde_CotG = MyBase.SetByteAsString(Value)
		End If
       End Set
  End Property

     Overridable Public Property s_CasaDecPreco_CotG() As String 
       Get
		If MyBase.IsColumnNull("CasaDecPreco_CotG") Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.CasaDecPreco_CotG, "CasaDecPreco_CotG"))
		End If
       End Get
       Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("CasaDecPreco_CotG")
		Else
			Me.CasaDecPreco_CotG = MyBase.SetByteAsString(Value)
		End If
       End Set
  End Property

	''' <summary>
	''' Holds one Field slot per column for the typed properties, which hand it to GetField together
	''' with the column name.
	''' </summary>
	Private class MyFields
		Public Property Num_CotG() As Uauadodb.Field
			Get
				Return Me._Num_CotG
			End Get
			Set(ByVal Value As Uauadodb.Field)
				Me._Num_CotG = Value
			End Set
		End Property
		Private _Num_CotG As Uauadodb.Field
		Public Property Descricao_CotG() As Uauadodb.Field
			Get
				Return Me._Descricao_CotG
			End Get
			Set(ByVal Value As Uauadodb.Field)
				Me._Descricao_CotG = Value
			End Set
		End Property
		Private _Descricao_CotG As Uauadodb.Field
		Public Property UsrCad_CotG() As Uauadodb.Field
			Get
				Return Me._UsrCad_CotG
			End Get
			Set(ByVal Value As Uauadodb.Field)
				Me._UsrCad_CotG = Value
			End Set
		End Property
		Private _UsrCad_CotG As Uauadodb.Field
		Public Property DataCad_CotG() As Uauadodb.Field
			Get
				Return Me._DataCad_CotG
			End Get
			Set(ByVal Value As Uauadodb.Field)
				Me._DataCad_CotG = Value
			End Set
		End Property
		Private _DataCad_CotG As Uauadodb.Field
		Public Property CasaDecQtde_CotG() As Uauadodb.Field
			Get
				Return Me._CasaDecQtde_CotG
			End Get
			Set(ByVal Value As Uauadodb.Field)
				Me._CasaDecQtde_CotG = Value
			End Set
		End Property
		Private _CasaDecQtde_CotG As Uauadodb.Field
		Public Property CasaDecPreco_CotG() As Uauadodb.Field
			Get
				Return Me._CasaDecPreco_CotG
			End Get
			Set(ByVal Value As Uauadodb.Field)
				Me._CasaDecPreco_CotG = Value
			End Set
		End Property
		Private _CasaDecPreco_CotG As Uauadodb.Field
	End Class
	''' <summary>
	''' One slot holder per entity instance, shared by all typed accessors.
	''' </summary>
	Private fields As MyFields = New MyFields()

     Public Overrides Sub AddNew()
       MyBase.AddNew()
		   	End Sub 

	''' <summary>
	''' Works like an upsert on the loaded rows. If nothing is loaded, a new row is added. Otherwise
	''' FindByPrimaryKey looks for the info's key, and a new row is added only when that search ends
	''' at EOF. The five assignments then overwrite whichever row is current. Num_CotG itself is
	''' never copied from the info here.
	''' </summary>
	Public Overloads Sub AddNew(objCotacaoGeralInfo as CotacaoGeralInfo)
		Try 
			ValidaDados(objCotacaoGeralInfo)

			If Me.RowCount = 0 Then
				MyBase.AddNew()
			Else
				' Moves the current row. This is why the later assignments update the found row in
				' place instead of appending one.
				MyBase.FindByPrimaryKey(objCotacaoGeralInfo)

				If Me.DefaultView.EOF THen
					MyBase.AddNew()
				End If
			End If

			' These writes go to the current row, whether it was just found or just added.
			Me.Descricao_CotG=objCotacaoGeralInfo.Descricao_CotG	
			Me.UsrCad_CotG=objCotacaoGeralInfo.UsrCad_CotG	
			Me.DataCad_CotG=objCotacaoGeralInfo.DataCad_CotG	
			Me.CasaDecQtde_CotG=objCotacaoGeralInfo.CasaDecQtde_CotG	
			Me.CasaDecPreco_CotG=objCotacaoGeralInfo.CasaDecPreco_CotG	
		Catch e As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates, then hands the info to the base Insert. The return value is whatever Num_CotG the
	''' info holds once that call has finished.
	''' </summary>
	Public Overloads Function Insert(objCotacaoGeralInfo as CotacaoGeralInfo) as Integer
		Try 
			ValidaDados(objCotacaoGeralInfo)

			MyBase.Insert(objCotacaoGeralInfo)				
			Return objCotacaoGeralInfo.Num_CotG
		Catch e As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' The same validation gate as Insert, then the base Alter with the whole info.
	''' </summary>
	Public Overloads Sub Alter(objCotacaoGeralInfo as CotacaoGeralInfo)
		Try 
			ValidaDados(objCotacaoGeralInfo)

			MyBase.Alter(objCotacaoGeralInfo)			
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' A single gate for AddNew, Insert and Alter; today it only runs the not-null check, and its
	''' exceptions pass through unchanged.
	''' </summary>
	Private Sub ValidaDados(objCotacaoGeralInfo as CotacaoGeralInfo)
		Try 
			ValidaDadosNotNull(objCotacaoGeralInfo)
		catch e as Exception
			throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in an info that has only Num_CotG set and routes it through the info overload,
	''' so the same database delete and local cleanup run.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_CotG As Integer)
		Try 
			ValidaDELETE(Num_CotG)

			Dim objCotacaoGeralInfo As CotacaoGeralInfo = New CotacaoGeralInfo()

			objCotacaoGeralInfo.Num_CotG = Num_CotG
		
			Me.Delete(objCotacaoGeralInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_CotG As Integer)


	End Sub


	''' <summary>
	''' Deletes through the base class first. Then, if rows are loaded, it removes the matching row
	''' from the local recordset so that it no longer shows there. Position and filter are saved
	''' before, and restored after, because FindByPrimaryKey moves the current row.
	''' </summary>
	Public Overloads Sub Delete(Byval objCotacaoGeralInfo as CotacaoGeralInfo)
		Dim row as CotacaoGeral = New CotacaoGeral

		Try 
			ValidaDELETE(objCotacaoGeralInfo.Num_CotG)
			MyBase.Delete(objCotacaoGeralInfo)

			' RowCount 0 means nothing is loaded locally, so only the base delete applies.
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()

				Dim filter As  CotacaoGeralInfo = New CotacaoGeralInfo()
				filter.Num_CotG = objCotacaoGeralInfo.Num_CotG
				' The filter carries only the key, which is all FindByPrimaryKey needs to locate
				' the row.
				MyBase.FindByPrimaryKey(filter)

				' EOF means the deleted key was not among the loaded rows, so there is nothing
				' local to remove.
				If Not Me.DefaultView.EOF Then				
					' Both calls act on the current row only, which is the row FindByPrimaryKey
					' just found.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If
		Catch e As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Collects the name of every missing required field before throwing once. For example, a null
	''' Descricao_CotG and an unset date give "Descricao_CotG,DataCad_CotG," (trailing comma kept)
	''' as the second argument. Num_CotG and the two byte columns are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objCotacaoGeralInfo as CotacaoGeralInfo) 
		Dim incompletos As String = ""

		Try
			If objCotacaoGeralInfo.Descricao_CotG Is Nothing Then
				incompletos &= "Descricao_CotG,"
			End If
			If objCotacaoGeralInfo.UsrCad_CotG Is Nothing Then
				incompletos &= "UsrCad_CotG,"
			End If
			If objCotacaoGeralInfo.DataCad_CotG = "#12:00:00 AM#" Then
				incompletos &= "DataCad_CotG,"
			End If

			' Throwing after all checks lets a single exception report every missing field
			' together.
			If incompletos <> "" Then 
				Throw New ExceptionValoresInvalidos("",incompletos)
			End If

		Catch e As Exception
			Throw
		End Try                
	End Sub

	''' <summary>
	''' Gives a snapshot of the current row as a new CotacaoGeralInfo that later edits to the
	''' recordset do not touch.
	''' </summary>
	Public Function GetInfoData() As CotacaoGeralInfo
		Dim info As CotacaoGeralInfo = New CotacaoGeralInfo()

		' When there is no current row, with EOF or BOF true as in an empty recordset, the
		' info is returned with its default values instead of reading a missing row.
		If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
		Else
			' All six columns are copied, key included, so the result can be passed back to Alter
			' or Delete.
			info.Num_CotG = Me.Num_CotG
			info.Descricao_CotG = Me.Descricao_CotG
			info.UsrCad_CotG = Me.UsrCad_CotG
			info.DataCad_CotG = Me.DataCad_CotG
			info.CasaDecQtde_CotG = Me.CasaDecQtde_CotG
			info.CasaDecPreco_CotG = Me.CasaDecPreco_CotG
		End If

		Return info
	End Function

	''' <summary>
	''' The proxy is created on the first read of Joins and registered with Query.SetJoins at that
	''' moment; before that, the query has no join list from this entity.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins As JoinsProxy 
		Get 
			If _joins Is Nothing Then 
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	''' <summary>
	''' Wraps one JoinParameter, which is one joined source reached by alias. It adds per-column
	''' cached join conditions, result-column control and free-form conditions through
	''' AddJoinCondition.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
#Region "JoinParameter TearOff's"
	''' <summary>
	''' Unlike the Where tear-offs, each getter first looks the column name up in JoinConditions and
	''' reuses any condition it finds. Repeated reads, even through separate JoinClause wrappers,
	''' share one condition per column.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffJoinParameter

 			Public ReadOnly Property Num_CotG() As JoinCondition
			Get
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey("Num_CotG") Then
					cond = _clause.JoinConditions("Num_CotG")
				else
					' A new Equal condition keyed by the bare column name, with a fresh parameter
					' and "CotacaoGeral" as its last argument, is created only when the key is
					' absent.
					cond = New JoinCondition("Num_CotG", Parameters.Num_CotG,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotacaoGeral")	
					_clause.AddJoinCondition(cond)
				End If
				Return cond
			End Get
		End Property

 			Public ReadOnly Property Descricao_CotG() As JoinCondition
			Get
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey("Descricao_CotG") Then
					cond = _clause.JoinConditions("Descricao_CotG")
				else
					cond = New JoinCondition("Descricao_CotG", Parameters.Descricao_CotG,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotacaoGeral")	
					_clause.AddJoinCondition(cond)
				End If
				Return cond
			End Get
		End Property

 			Public ReadOnly Property UsrCad_CotG() As JoinCondition
			Get
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey("UsrCad_CotG") Then
					cond = _clause.JoinConditions("UsrCad_CotG")
				else
					cond = New JoinCondition("UsrCad_CotG", Parameters.UsrCad_CotG,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotacaoGeral")	
					_clause.AddJoinCondition(cond)
				End If
				Return cond
			End Get
		End Property

 			Public ReadOnly Property DataCad_CotG() As JoinCondition
			Get
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataCad_CotG") Then
					cond = _clause.JoinConditions("DataCad_CotG")
				else
					cond = New JoinCondition("DataCad_CotG", Parameters.DataCad_CotG,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotacaoGeral")	
					_clause.AddJoinCondition(cond)
				End If
				Return cond
			End Get
		End Property

 			Public ReadOnly Property CasaDecQtde_CotG() As JoinCondition
			Get
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey("CasaDecQtde_CotG") Then
					cond = _clause.JoinConditions("CasaDecQtde_CotG")
				else
					cond = New JoinCondition("CasaDecQtde_CotG", Parameters.CasaDecQtde_CotG,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotacaoGeral")	
					_clause.AddJoinCondition(cond)
				End If
				Return cond
			End Get
		End Property

 			Public ReadOnly Property CasaDecPreco_CotG() As JoinCondition
			Get
				Dim cond As JoinCondition
				If _clause.JoinConditions.ContainsKey("CasaDecPreco_CotG") Then
					cond = _clause.JoinConditions("CasaDecPreco_CotG")
				else
					cond = New JoinCondition("CasaDecPreco_CotG", Parameters.CasaDecPreco_CotG,"", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CotacaoGeral")	
					_clause.AddJoinCondition(cond)
				End If
				Return cond
			End Get
		End Property


		Private _clause as JoinParameter
		Public Sub New(ByVal clause as JoinParameter)
			Me._clause = clause
		End Sub
	End Class
	#End Region	

	''' <summary>
	''' Result-column changes go straight to the wrapped JoinParameter; nothing is cached here.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName AS String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)		
	End SUb

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Empties the shared dictionary and also this wrapper's caches. Otherwise a cached property
	''' would keep returning a condition that is no longer in the dictionary.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Num_CotG_J = Nothing
		_Descricao_CotG_J = Nothing
		_UsrCad_CotG_J = Nothing
		_DataCad_CotG_J = Nothing
		_CasaDecQtde_CotG_J = Nothing
		_CasaDecPreco_CotG_J = Nothing
	End Sub
	
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
	ByVal ColumnParameter As UauADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
		Dim whereColumnName As String

		If FromJoinClause Is Nothing Then
			whereColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			whereColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"	
		End If

		Dim retJoinCondition As JoinCondition 

		If _joinparameter.JoinConditions.ContainsKey(whereColumnName) Then
			retJoinCondition = _joinparameter.JoinConditions(whereColumnName)
		Else
			retJoinCondition = New JoinCondition(whereColumnName, ColumnParameter,"", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(retJoinCondition)
		End If
		Return retJoinCondition
	End Function

 		''' <summary>
 		''' Caches what the tear-off returns. The tear-off already reuses existing entries by key,
 		''' so this only skips the dictionary lookup.
 		''' </summary>
 		Public ReadOnly Property Num_CotG() As JoinCondition
		Get
			If _Num_CotG_J is nothing Then
				_Num_CotG_J = TearOff.Num_CotG

			End If
			return _Num_CotG_J
		End Get
	End Property

 		Public ReadOnly Property Descricao_CotG() As JoinCondition
		Get
			If _Descricao_CotG_J is nothing Then
				_Descricao_CotG_J = TearOff.Descricao_CotG

			End If
			return _Descricao_CotG_J
		End Get
	End Property

 		Public ReadOnly Property UsrCad_CotG() As JoinCondition
		Get
			If _UsrCad_CotG_J is nothing Then
				_UsrCad_CotG_J = TearOff.UsrCad_CotG

			End If
			return _UsrCad_CotG_J
		End Get
	End Property

 		Public ReadOnly Property DataCad_CotG() As JoinCondition
		Get
			If _DataCad_CotG_J is nothing Then
				_DataCad_CotG_J = TearOff.DataCad_CotG

			End If
			return _DataCad_CotG_J
		End Get
	End Property

 		Public ReadOnly Property CasaDecQtde_CotG() As JoinCondition
		Get
			If _CasaDecQtde_CotG_J is nothing Then
				_CasaDecQtde_CotG_J = TearOff.CasaDecQtde_CotG

			End If
			return _CasaDecQtde_CotG_J
		End Get
	End Property

 		Public ReadOnly Property CasaDecPreco_CotG() As JoinCondition
		Get
			If _CasaDecPreco_CotG_J is nothing Then
				_CasaDecPreco_CotG_J = TearOff.CasaDecPreco_CotG

			End If
			return _CasaDecPreco_CotG_J
		End Get
	End Property


		Private _Num_CotG_J As JoinCondition = Nothing
		Private _Descricao_CotG_J As JoinCondition = Nothing
		Private _UsrCad_CotG_J As JoinCondition = Nothing
		Private _DataCad_CotG_J As JoinCondition = Nothing
		Private _CasaDecQtde_CotG_J As JoinCondition = Nothing
		Private _CasaDecPreco_CotG_J As JoinCondition = Nothing


	''' <summary>
	''' JoinsProxy.Item builds a new JoinClause on every lookup, so these caches last only as long
	''' as one wrapper. The JoinParameter and its JoinConditions are what persist.
	''' </summary>
	Public Sub New (Byval JParameter as JoinParameter)
		Me._joinparameter = JParameter
	End Sub
		
	Private _tearOff As TearOffJoinParameter
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then	
  				' The tear-off gets the JoinParameter itself, not this wrapper, so it reads and
  				' writes the shared JoinConditions directly.
  				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If
			Return _tearOff
		End Get
	End Property

	Private _joinparameter As JoinParameter
End Class

		''' <summary>
		''' An alias-keyed list of joins. Item wraps the stored JoinParameter in a new JoinClause,
		''' and returns Nothing for an alias that is not present.
		''' </summary>
		<ComVisible(False)> _
 			Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter 
 				Default Public ReadOnly Property Item (byVal JoinedAlias as String) as JoinClause
				Get
					if MyBase.Contains(JoinedAlias) Then
						Return  new JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return Nothing
					End If
 					End Get
			End Property
	End Class
''' <summary>
''' Each property calls CriaADODBAParameter on every read instead of keeping a shared instance.
''' Commands, clauses and LoadByPrimaryKey each ask for their own parameters.
''' </summary>
<ComVisible(False)> Public Class Parameters

	Public Shared ReadOnly Property Num_CotG() As UAUADODB.Parameter
		Get
			' Int and DateTime, like the TinyInt columns, pass size 0; only the VarChar columns
			' give a length (100 and 8).
			Return UAUADODBUtil.CriaADODBAParameter("@Num_CotG", SqlDbType.Int,0)
		End Get
	End Property
	Public Shared ReadOnly Property Descricao_CotG() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Descricao_CotG", SqlDbType.VarChar,100)
		End Get
	End Property
	Public Shared ReadOnly Property UsrCad_CotG() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_CotG", SqlDbType.VarChar,8)
		End Get
	End Property
	Public Shared ReadOnly Property DataCad_CotG() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataCad_CotG", SqlDbType.DateTime,0)
		End Get
	End Property
	Public Shared ReadOnly Property CasaDecQtde_CotG() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CasaDecQtde_CotG", SqlDbType.TinyInt,0)
		End Get
	End Property
	Public Shared ReadOnly Property CasaDecPreco_CotG() As UAUADODB.Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CasaDecPreco_CotG", SqlDbType.TinyInt,0)
		End Get
	End Property

  	End Class
  	''' <summary>
  	''' Constants used by the Where and Aggregate tear-offs as the column-name argument of each
  	''' parameter they create.
  	''' </summary>
  	<ComVisible(False)>Public  Class ColumnNames
	
  Public Const Num_CotG As String = "Num_CotG"
  Public Const Descricao_CotG As String = "Descricao_CotG"
  Public Const UsrCad_CotG As String = "UsrCad_CotG"
  Public Const DataCad_CotG As String = "DataCad_CotG"
  Public Const CasaDecQtde_CotG As String = "CasaDecQtde_CotG"
  Public Const CasaDecPreco_CotG As String = "CasaDecPreco_CotG"

End Class

   ''' <summary>
   ''' Exposes the same six column names as instance properties through ComClass for COM callers,
   ''' while the other nested helper types are marked ComVisible(False).
   ''' </summary>
   <Microsoft.VisualBasic.ComClass()>
   Public Class CotacaoGeralColumnNames

     Public ReadOnly Property Num_CotG() As String
	Get
		Return "Num_CotG"
	End Get
     End Property
     Public ReadOnly Property Descricao_CotG() As String
	Get
		Return "Descricao_CotG"
	End Get
     End Property
     Public ReadOnly Property UsrCad_CotG() As String
	Get
		Return "UsrCad_CotG"
	End Get
     End Property
     Public ReadOnly Property DataCad_CotG() As String
	Get
		Return "DataCad_CotG"
	End Get
     End Property
     Public ReadOnly Property CasaDecQtde_CotG() As String
	Get
		Return "CasaDecQtde_CotG"
	End Get
     End Property
     Public ReadOnly Property CasaDecPreco_CotG() As String
	Get
		Return "CasaDecPreco_CotG"
	End Get
     End Property

   End Class

End Class
