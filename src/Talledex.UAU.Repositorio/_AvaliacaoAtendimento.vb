' Maps rows of the AvaliacaoAtendimento table onto a SqlClientEntity through typed and
' string-typed column properties, and builds the ADO commands the base class runs for insert,
' update and delete. Callers fill the rowset with LoadAll, LoadByPrimaryKey or a query built
' through Where, Aggregate and Joins. They then move between rows with Item and copy the current
' row out with GetInfoData. AddNew, Insert and Alter first run ValidaDados on the incoming
' AvaliacaoAtendimentoInfo, while Delete runs ValidaDELETE. All SQL text is built from
' QuerySource, which the constructor sets.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

	
''' <summary>
''' Must be subclassed before use; the rowset, cursor and query state all live in the
''' SqlClientEntity base, and this class adds column access, command text and query helpers on top
''' of it.
''' </summary>
Public MustInherit Class _AvaliacaoAtendimento
	Inherits Talledex.UAU.DAL.SqlClientEntity
	
	Public Sub New() 
		' Every SELECT, INSERT and DELETE below, and every where registration, reads QuerySource,
		' so changing this value retargets all of them together.
		Me.QuerySource = "AvaliacaoAtendimento"
	End Sub
	
	''' <summary>
	''' Adds an empty row through the base with no validation; the overload taking an info object is
	''' the one that validates and fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		
		' No parameters are passed, and QuerySource goes in without the square brackets the other
		' statements put around it.
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function


	''' <summary>
	''' Loads only the rows whose Num_aa equals the given value, using one parameter and the base's
	''' primary-key condition, and returns what LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_aa As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		
		parameters.Add(_AvaliacaoAtendimento.Parameters.Num_aa, Num_aa)
					
		' The text built from the parameter list is placed ahead of the SELECT, and the same
		' ListDictionary is passed again to LoadFromSql at the end.
		Dim sqlAccess As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			
		' wherePrimaryKey is still empty at this point, so the text ends in "WHERE "; the real
		' condition is fetched on the next step and appended in the return statement.
		sqlAccess = sqlAccess & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		
		wherePrimaryKey = GetWherePrimaryKey()
		
		Return Me.LoadFromSql(sqlAccess + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function


	''' <summary>
	''' Created on first call to ColumnNamesCOM and then reused, so COM callers receive the same
	''' instance every time.
	''' </summary>
	Private ea As AvaliacaoAtendimentoColumnNames
	Public Function ColumnNamesCOM() As AvaliacaoAtendimentoColumnNames
		If ea Is Nothing Then 
			ea = New AvaliacaoAtendimentoColumnNames()
		End If

		Return ea
	End Function

	''' <summary>
	''' Typed accessors act on the current row; each passes GetField both this column's slot in
	''' fields and its column name, and the matching s_ property wraps it.
	''' </summary>
	Public Overridable Property Num_aa As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_aa, _AvaliacaoAtendimento.ColumnNames.Num_aa))
		 End Get
		 Set(value As Integer)
		 MyBase.SetInteger(MyBase.GetField(fields.Num_aa, _AvaliacaoAtendimento.ColumnNames.Num_aa), value)
	     End Set
	End Property

	Public Overridable Property Avaliacao_aa As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Avaliacao_aa, _AvaliacaoAtendimento.ColumnNames.Avaliacao_aa))
		 End Get
		 Set(value As Byte)
		 MyBase.SetByte(MyBase.GetField(fields.Avaliacao_aa, _AvaliacaoAtendimento.ColumnNames.Avaliacao_aa), value)
	     End Set
	End Property

	Public Overridable Property Descr_aa As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_aa, _AvaliacaoAtendimento.ColumnNames.Descr_aa))
		 End Get
		 Set(value As String)
		 MyBase.SetString(MyBase.GetField(fields.Descr_aa, _AvaliacaoAtendimento.ColumnNames.Descr_aa), value)
	     End Set
	End Property

	Public Overridable Property DataCad_aa As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_aa, _AvaliacaoAtendimento.ColumnNames.DataCad_aa))
		 End Get
		 Set(value As DateTime)
		 MyBase.SetDateTime(MyBase.GetField(fields.DataCad_aa, _AvaliacaoAtendimento.ColumnNames.DataCad_aa), value)
	     End Set
	End Property


	''' <summary>
	''' The getter returns "" for a null column, so null and empty read the same. In the setter,
	''' String.Empty = value is also True for Nothing, because VB string equality treats Nothing as
	''' empty, so both clear the column to null; any other text is converted and stored through
	''' Num_aa.
	''' </summary>
	Public Overridable Property s_Num_aa As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_aa) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aa, _AvaliacaoAtendimento.ColumnNames.Num_aa))
			End If
		 End Get
		 Set(value As String)
		 If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_aa)
		 Else
				Me.Num_aa = MyBase.SetIntegerAsString(value)
		 End If
	     End Set
	End Property

	''' <summary>
	''' Same null mapping as s_Num_aa; the converted value is assigned through the Byte property
	''' Avaliacao_aa, whose range is 0 to 255.
	''' </summary>
	Public Overridable Property s_Avaliacao_aa As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Avaliacao_aa) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Avaliacao_aa, _AvaliacaoAtendimento.ColumnNames.Avaliacao_aa))
			End If
		 End Get
		 Set(value As String)
		 If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Avaliacao_aa)
		 Else
				Me.Avaliacao_aa = MyBase.SetByteAsString(value)
		 End If
	     End Set
	End Property

	''' <summary>
	''' Through this property an empty description can never be stored as an empty string: "" and
	''' Nothing both set the column to null.
	''' </summary>
	Public Overridable Property s_Descr_aa As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descr_aa) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_aa, _AvaliacaoAtendimento.ColumnNames.Descr_aa))
			End If
		 End Get
		 Set(value As String)
		 If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Descr_aa)
		 Else
				Me.Descr_aa = MyBase.SetStringAsString(value)
		 End If
	     End Set
	End Property

	''' <summary>
	''' Same null mapping; text is turned into a date by SetDateTimeAsString and stored through
	''' DataCad_aa.
	''' </summary>
	Public Overridable Property s_DataCad_aa As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_aa) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_aa, _AvaliacaoAtendimento.ColumnNames.DataCad_aa))
			End If
		 End Get
		 Set(value As String)
		 If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_aa)
		 Else
				Me.DataCad_aa = MyBase.SetDateTimeAsString(value)
		 End If
	     End Set
	End Property


	''' <summary>
	''' One MyFields instance per entity, passed into every GetField call made by the typed
	''' properties.
	''' </summary>
	Private fields As New MyFields()

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first read and kept, so where parameters cached in the clause persist until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first read and kept, so aggregate parameters cached in the clause persist until
	''' AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT whose column list and placeholders come from the parameters
	''' CreateParameters appends, so the column order always matches the value order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim colBuf As StringBuilder = New StringBuilder
		Dim parBuf As StringBuilder = New StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		' With the four parameters this yields "[Num_aa],[Avaliacao_aa],[Descr_aa],[DataCad_aa],"
		' and "?,?,?,?," because each name loses its "@" prefix.
		For Each par As UAUADODB.Parameter In cmd.Parameters
			colBuf.Append("[")
			colBuf.Append(par.Name.Replace("@", ""))
			colBuf.Append("],")
			parBuf.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma from each buffer; CreateParameters
		' always appends four parameters, so neither buffer is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, colBuf.ToString(0, colBuf.Length - 1), parBuf.ToString(0, parBuf.Length - 1)) 
	
		Return cmd
	End Function
	
	''' <summary>
	''' Uses the same four parameters as the insert and leaves the UPDATE text to GetSQLUpdate,
	''' which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	    			
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	''' <summary>
	''' Deletes by key alone: only Num_aa is appended, so the parameter text and the primary-key
	''' condition are the only inputs to the statement.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim updateBuf As StringBuilder = New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Appending only Num_aa keeps the parameter set in line with GetPrimaryKeyFields, which
		' names this one column.
		cmd.Parameters.Append(_AvaliacaoAtendimento.Parameters.Num_aa)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function
	
	''' <summary>
	''' The order of these appends fixes the column order of the INSERT and the positions its "?"
	''' placeholders bind to, so any reordering changes both together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(_AvaliacaoAtendimento.Parameters.Num_aa)
		cmd.Parameters.Append(_AvaliacaoAtendimento.Parameters.Avaliacao_aa)
		cmd.Parameters.Append(_AvaliacaoAtendimento.Parameters.Descr_aa)
		cmd.Parameters.Append(_AvaliacaoAtendimento.Parameters.DataCad_aa)
	End Sub
	
	''' <summary>
	''' The key consists of the single column Num_aa, the same column LoadByPrimaryKey and
	''' GetDeleteCommand use as their only parameter.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_aa"}
	End Function
	
	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. Index 2 means Rewind and then
	''' two MoveNext calls, landing on the third row. An index at or past RowCount steps
	''' RowCount - 1 times, which ends on the last row. Zero or negative leaves the cursor on
	''' the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		Dim i As Integer
		
		' With an empty rowset, RowCount is 0, so any Index of 0 or more takes this branch, and
		' the loop from 0 to -2 runs no times after Rewind.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			
			For i = 0 To MyBase.RowCount - 2 Step 1
				MyBase.MoveNext()
			Next i

			Return
		End If

		If Index <= 0 Then 
			MyBase.Rewind()
			Return
		End If

		MyBase.Rewind()
		For i = 0 To Index - 1 Step 1
			MyBase.MoveNext()
		Next i
	   		
	End Sub
	

	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				' The proxy is registered with the query only when it is first created, so later
				' reads return the same registered instance.
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Runs the not-null checks and lets any exception pass to the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objAvaliacaoAtendimentoInfo As AvaliacaoAtendimentoInfo)
		
		Try
			Me.ValidaDadosNotNull(objAvaliacaoAtendimentoInfo)	
		Catch ex As Exception
			Throw
   		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_aa As Integer)
			
	End Sub

	''' <summary>
	''' Collects the names of missing required fields into one comma-separated string, e.g.
	''' "DataCad_aa,", and throws ExceptionValoresInvalidos with that list only if at least one name
	''' was added.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAvaliacaoAtendimentoInfo As AvaliacaoAtendimentoInfo)
		
		Dim vErrosNotNull As String = ""

		Try
		
			' DataCad_aa is the only field checked; a value equal to the converted midnight
			' literal counts as missing.
			If objAvaliacaoAtendimentoInfo.DataCad_aa = CDate("#12:00:00 AM#") Then
				vErrosNotNull += "DataCad_aa,"
			End If

			If vErrosNotNull <> "" Then
				Throw New ExceptionValoresInvalidos("", vErrosNotNull)
			End If	

		Catch ex As Exception
			Throw
   		End Try

	End Sub

	''' <summary>
	''' Validates the info, then writes its values into a row. If rows are loaded and one has the
	''' same key, that row is overwritten; otherwise a new row is added. With an empty rowset a new
	''' row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAvaliacaoAtendimentoInfo As AvaliacaoAtendimentoInfo)
		
		try 

			ValidaDados(objAvaliacaoAtendimentoInfo)

			if MyBase.RowCount <> 0 then
    			' Positions the cursor on the row whose key matches; EOF afterwards means no
    			' loaded row has that key.
    			Me.FindByPrimaryKey(objAvaliacaoAtendimentoInfo)

				if Me.DefaultView.EOF then
					MyBase.AddNew()
				end if

   			else 
				MyBase.AddNew()
			end if
				
			' All four columns are assigned to whichever row is current after the branch above,
			' either the found row or the new one.
			Me.Num_aa = objAvaliacaoAtendimentoInfo.Num_aa

			Me.Avaliacao_aa = objAvaliacaoAtendimentoInfo.Avaliacao_aa

			' A null description in the info is copied as null rather than as its default value.
			if objAvaliacaoAtendimentoInfo.IsColumnNull(objAvaliacaoAtendimentoInfo.ColumnNames.Descr_aa) = true then
				MyBase.SetColumnNull(objAvaliacaoAtendimentoInfo.ColumnNames.Descr_aa)
			else
				Me.Descr_aa = objAvaliacaoAtendimentoInfo.Descr_aa
			end if

			Me.DataCad_aa = objAvaliacaoAtendimentoInfo.DataCad_aa

		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base insert, so an info with a missing DataCad_aa throws and
	''' nothing is inserted.
	''' </summary>
	Public Sub Insert(ByVal objAvaliacaoAtendimentoInfo As AvaliacaoAtendimentoInfo)
		
		Try 
			
			ValidaDados(objAvaliacaoAtendimentoInfo)

            MyBase.Insert(objAvaliacaoAtendimentoInfo)

		Catch ex as Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs before the base update, with the same DataCad_aa check as Insert.
	''' </summary>
	Public Sub Alter(ByVal objAvaliacaoAtendimentoInfo As AvaliacaoAtendimentoInfo)
		Try 

			ValidaDados(objAvaliacaoAtendimentoInfo)

            MyBase.Alter(objAvaliacaoAtendimentoInfo)

		Catch ex as Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds an info that carries only the key, which is all the delete path reads, and hands it
	''' to the other overload.
	''' </summary>
	Public Sub Delete(ByVal Num_aa As Integer)
		Try 
			ValidaDELETE(Num_aa)

 				Dim objAvaliacaoAtendimentoInfo As New AvaliacaoAtendimentoInfo
                           																								
            objAvaliacaoAtendimentoInfo.Num_aa = Num_aa
            
			Delete(objAvaliacaoAtendimentoInfo)

		Catch ex as Exception
			Throw 
		End Try
		
	End Sub
	
	''' <summary>
	''' Deletes the row in the database through the base, then, if rows are loaded, removes the
	''' matching row from the local rowset so the rowset agrees with the table.
	''' </summary>
	Public Sub Delete(ByVal objAvaliacaoAtendimentoInfo As AvaliacaoAtendimentoInfo)
	
		Dim objAvaliacaoAtendimento As new AvaliacaoAtendimento
		Try 
		
			ValidaDELETE(objAvaliacaoAtendimentoInfo.Num_aa)

			MyBase.Delete(objAvaliacaoAtendimentoInfo)
			
            if (MyBase.RowCount <> 0) then
   																							
				' Saved before the lookup because FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro brings the saved state back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()

            	Dim AvaliacaoAtendimentoInfo1 As New AvaliacaoAtendimentoInfo
	            AvaliacaoAtendimentoInfo1.Num_aa  = objAvaliacaoAtendimentoInfo.Num_aa
		            
	            ' A fresh info holding only the key is used for the lookup, so other values in the
	            ' caller's info play no part in finding the row.
	            MyBase.FindByPrimaryKey(AvaliacaoAtendimentoInfo1)
	            	
	            If Not Me.DefaultView.EOF Then
	            		' The row is deleted from the view and the change accepted at once, so the
	            		' base does not send a second delete for it later.
	            		Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
	            		Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
	            End If

       			MyBase.RestaurarPosicaoFiltro()

			End If


		Catch ex as Exception
			Throw 
		End Try
	End Sub
	
	Public Function GetInfoData() As AvaliacaoAtendimentoInfo
	
		Dim objInfoDados As New AvaliacaoAtendimentoInfo()
		
		' Only a view with no current row, where EOF or BOF is true, skips the copy and
		' returns a blank info object.
		If NOT Me.DefaultView.EOF AndAlso NOT Me.DefaultView.BOF Then
   			
			objInfoDados.Num_aa = Me.Num_aa

			objInfoDados.Avaliacao_aa = Me.Avaliacao_aa

			' A null description is not copied, so the returned info keeps its own default for
			' Descr_aa.
			If Not MyBase.IsColumnNull("Descr_aa") Then
				objInfoDados.Descr_aa = Me.Descr_aa
			end if

			objInfoDados.DataCad_aa = Me.DataCad_aa


		End If
	 
           Return objInfoDados

	End Function
	

	#Region "Parameters"
	''' <summary>
	''' Each property calls the factory on every read, so every use receives its own parameter;
	''' Descr_aa is sized 1000 and the others are given size 0.
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters 
	
		Public Shared ReadOnly Property Num_aa As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_aa", System.Data.SqlDbType.Int, 0)
			End Get
		 End Property

		Public Shared ReadOnly Property Avaliacao_aa As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Avaliacao_aa", System.Data.SqlDbType.TinyInt, 0)
			End Get
		 End Property

		Public Shared ReadOnly Property Descr_aa As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_aa", System.Data.SqlDbType.VarChar, 1000)
			End Get
		 End Property

		Public Shared ReadOnly Property DataCad_aa As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_aa", System.Data.SqlDbType.DateTime, 0)
			End Get
		 End Property

	End Class
	#End Region	

	''' <summary>
	''' Same column names as ColumnNames, but as instance properties on a COM class, reached through
	''' ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class AvaliacaoAtendimentoColumnNames

		Public ReadOnly Property Num_aa As String 
			Get
				Return "Num_aa"
			End Get
		 End Property

		Public ReadOnly Property Avaliacao_aa As String 
			Get
				Return "Avaliacao_aa"
			End Get
		 End Property

		Public ReadOnly Property Descr_aa As String 
			Get
				Return "Descr_aa"
			End Get
		 End Property

		Public ReadOnly Property DataCad_aa As String 
			Get
				Return "DataCad_aa"
			End Get
		 End Property

	End Class

	''' <summary>
	''' Constants used by the typed properties, the s_ null checks and the where, aggregate and join
	''' parameters.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
	
		Public Const Num_aa As String = "Num_aa"
		Public Const Avaliacao_aa As String = "Avaliacao_aa"
		Public Const Descr_aa As String = "Descr_aa"
		Public Const DataCad_aa As String = "DataCad_aa"

	End Class


	''' <summary>
	''' Holds one Field slot for each of the four columns and is handed to GetField by the typed
	''' properties.
	''' </summary>
	Private Class MyFields
					
		Public Property Num_aa As UAUADODB.Field

		Public Property Avaliacao_aa As UAUADODB.Field

		Public Property Descr_aa As UAUADODB.Field

		Public Property DataCad_aa As UAUADODB.Field


	End Class	


	''' <summary>
	''' Builds equality conditions for the entity's query, keeping at most one cached condition per
	''' column until it is reset.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' Created once per clause; each of its properties adds a new condition every time it is
		''' read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffWhereParameter
					
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Num_aa() As Talledex.UAU.DAL.WhereParameter
				Get
					' Adds an Equal condition on Num_aa to the query under QuerySource each time
					' this property is read, so repeated reads register repeated conditions.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_aa, Parameters.Num_aa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Avaliacao_aa() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Avaliacao_aa, Parameters.Avaliacao_aa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_aa() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_aa, Parameters.Descr_aa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_aa() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_aa, Parameters.DataCad_aa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' Caches the condition from the tear-off, so repeated reads of Where.Num_aa register it
		''' with the query only once.
		''' </summary>
		Public ReadOnly Property Num_aa() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Num_aa_W Is Nothing Then
					_Num_aa_W = TearOff.Num_aa
				End If
				Return _Num_aa_W
			End Get
		End Property

		Public ReadOnly Property Avaliacao_aa() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Avaliacao_aa_W Is Nothing Then
					_Avaliacao_aa_W = TearOff.Avaliacao_aa
				End If
				Return _Avaliacao_aa_W
			End Get
		End Property

		Public ReadOnly Property Descr_aa() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Descr_aa_W Is Nothing Then
					_Descr_aa_W = TearOff.Descr_aa
				End If
				Return _Descr_aa_W
			End Get
		End Property

		Public ReadOnly Property DataCad_aa() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_aa_W Is Nothing Then
					_DataCad_aa_W = TearOff.DataCad_aa
				End If
				Return _DataCad_aa_W
			End Get
		End Property


		''' <summary>
		''' Clears the cached conditions and flushes the query's where parameters, so the next
		''' property read registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_aa_W = Nothing
			_Avaliacao_aa_W = Nothing
			_Descr_aa_W = Nothing
			_DataCad_aa_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _Num_aa_W As WhereParameter = Nothing
		Private _Avaliacao_aa_W As WhereParameter = Nothing
		Private _Descr_aa_W As WhereParameter = Nothing
		Private _DataCad_aa_W As WhereParameter = Nothing
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Builds aggregate parameters for the entity's query with the same cache-and-reset pattern
	''' that WhereClause uses.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Num_aa() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Each read adds another aggregate parameter for Num_aa to the query; the
					' cached property in AggregateClause avoids the repeats.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aa, Parameters.Num_aa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Avaliacao_aa() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Avaliacao_aa, Parameters.Avaliacao_aa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_aa() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_aa, Parameters.Descr_aa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_aa() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_aa, Parameters.DataCad_aa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		Public ReadOnly Property Num_aa() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Num_aa_W Is Nothing Then
					_Num_aa_W = TearOff.Num_aa
				End If
				Return _Num_aa_W
			End Get
		End Property

		Public ReadOnly Property Avaliacao_aa() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Avaliacao_aa_W Is Nothing Then
					_Avaliacao_aa_W = TearOff.Avaliacao_aa
				End If
				Return _Avaliacao_aa_W
			End Get
		End Property

		Public ReadOnly Property Descr_aa() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Descr_aa_W Is Nothing Then
					_Descr_aa_W = TearOff.Descr_aa
				End If
				Return _Descr_aa_W
			End Get
		End Property

		Public ReadOnly Property DataCad_aa() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataCad_aa_W Is Nothing Then
					_DataCad_aa_W = TearOff.DataCad_aa
				End If
				Return _DataCad_aa_W
			End Get
		End Property


		''' <summary>
		''' Clears the cached parameters and flushes the query's aggregate list so the clause and
		''' the query stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_aa_W = Nothing
			_Avaliacao_aa_W = Nothing
			_Descr_aa_W = Nothing
			_DataCad_aa_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Num_aa_W As AggregateParameter = Nothing
		Private _Avaliacao_aa_W As AggregateParameter = Nothing
		Private _Descr_aa_W As AggregateParameter = Nothing
		Private _DataCad_aa_W As AggregateParameter = Nothing
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class		

	''' <summary>
	''' Wraps one JoinParameter and exposes per-column join conditions plus the result columns taken
	''' from the joined table.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter

		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
 				Get
  				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The cached conditions are cleared together with the dictionary; otherwise a property
		''' could hand back a condition that is no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_aa_J = Nothing
			_Avaliacao_aa_J = Nothing
			_Descr_aa_J = Nothing
			_DataCad_aa_J = Nothing
		End Sub

	 	''' <summary>
	 	''' Returns the condition keyed by the column name, creating and adding it only when the key
	 	''' is new; a reused condition keeps its earlier operand, and the Operand given now is not
	 	''' applied to it.
	 	''' </summary>
	 	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
	 		Dim jc As JoinCondition
			Dim ColumnName As String 

			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else
				' With a joined alias "A" and parameter "@Num_aa" the key becomes "[A].[Num_aa]";
				' with no clause it is just "Num_aa".
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(ColumnName)  Then
				jc = _joinparameter.JoinConditions(ColumnName)
			Else
				jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function


	
		''' <summary>
		''' Caches the tear-off's condition on this wrapper; the tear-off itself also looks up
		''' JoinConditions first, so a condition made through another wrapper is reused.
		''' </summary>
		Public ReadOnly Property Num_aa() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Num_aa_J Is Nothing Then
					_Num_aa_J = TearOff.Num_aa
				End If

				Return _Num_aa_J
			End Get
		End Property

		Public ReadOnly Property Avaliacao_aa() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Avaliacao_aa_J Is Nothing Then
					_Avaliacao_aa_J = TearOff.Avaliacao_aa
				End If

				Return _Avaliacao_aa_J
			End Get
		End Property

		Public ReadOnly Property Descr_aa() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descr_aa_J Is Nothing Then
					_Descr_aa_J = TearOff.Descr_aa
				End If

				Return _Descr_aa_J
			End Get
		End Property

		Public ReadOnly Property DataCad_aa() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataCad_aa_J Is Nothing Then
					_DataCad_aa_J = TearOff.DataCad_aa
				End If

				Return _DataCad_aa_J
			End Get
		End Property


		''' <summary>
		''' Works on the JoinParameter directly, keyed by the plain column name, so conditions made
		''' here and by AddJoinCondition without a clause share keys.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Num_aa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition 
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Num_aa)) Then
						where = _clause.JoinConditions(ColumnNames.Num_aa)
					Else
						 ' A new condition uses Equal and carries the fixed table name
						 ' "AvaliacaoAtendimento", not QuerySource.
						 where = new JoinCondition(ColumnNames.Num_aa, Parameters.Num_aa, "", WhereParameter.Operand.Equal, false, nothing, "AvaliacaoAtendimento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Avaliacao_aa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition 
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Avaliacao_aa)) Then
						where = _clause.JoinConditions(ColumnNames.Avaliacao_aa)
					Else
						 where = new JoinCondition(ColumnNames.Avaliacao_aa, Parameters.Avaliacao_aa, "", WhereParameter.Operand.Equal, false, nothing, "AvaliacaoAtendimento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_aa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition 
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Descr_aa)) Then
						where = _clause.JoinConditions(ColumnNames.Descr_aa)
					Else
						 where = new JoinCondition(ColumnNames.Descr_aa, Parameters.Descr_aa, "", WhereParameter.Operand.Equal, false, nothing, "AvaliacaoAtendimento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_aa() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition 
					If (_clause.JoinConditions.ContainsKey(ColumnNames.DataCad_aa)) Then
						where = _clause.JoinConditions(ColumnNames.DataCad_aa)
					Else
						 where = new JoinCondition(ColumnNames.DataCad_aa, Parameters.DataCad_aa, "", WhereParameter.Operand.Equal, false, nothing, "AvaliacaoAtendimento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class

		Private _Num_aa_J As JoinCondition = Nothing
		Private _Avaliacao_aa_J As JoinCondition = Nothing
		Private _Descr_aa_J As JoinCondition = Nothing
		Private _DataCad_aa_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter


	End Class


	''' <summary>
	''' Alias-keyed list of the entity's joins, registered with the query the first time the Joins
	''' property is read.
	''' </summary>
	<ComVisible(False)> _
		Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

			Public Sub New()
		
			End Sub
		

			''' <summary>
			''' Returns a new JoinClause wrapper on every lookup, so its cached conditions do not
			''' carry over between lookups, and returns Nothing for an alias not in the list.
			''' </summary>
			Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
 					Get 
   					If MyBase.Contains(JoinedAlias) Then
   						return New JoinClause(MyBase.Item(JoinedAlias))
   					Else
   						return nothing
   					End If
  				End Get
 				End Property

	End Class


End Class
