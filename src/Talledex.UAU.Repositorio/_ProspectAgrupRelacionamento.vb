' Maps rows of the ProspectAgrupRelacionamento table, keyed by four integer columns, onto a
' SqlClientEntity that talks to the database through ADO commands. Rows are loaded by LoadAll or
' LoadByPrimaryKey. After that, typed and string properties read and write the current row, and
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build the SQL the base class uses to
' save changes. The Where, Aggregate and Joins members build dynamic queries by registering
' per-column parameters on the shared MyBase.Query object. The info-based methods (AddNew, Insert,
' Alter, Delete, GetInfoData) move data between a ProspectAgrupRelacionamentoInfo and the entity,
' checking required fields first and keeping the loaded rows in step after a delete.
#Region "Imports"
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text


Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region

''' <summary>
''' Declared MustInherit, so it is used only through a derived class such as
''' ProspectAgrupRelacionamento, which the Delete overload for an info object instantiates.
''' </summary>
Public MustInherit Class _ProspectAgrupRelacionamento
	Inherits SqlClientEntity
	
	Public Sub New() 

		' QuerySource names the table for every statement this class builds: the SELECTs, the
		' INSERT and DELETE text, and the table argument of each registered where parameter.
		' Changing it here retargets all of them at once.
		Me.QuerySource = "ProspectAgrupRelacionamento"
		
	End Sub
	
	Public Overrides Sub AddNew()
		' Adds nothing to the base behaviour; it exists so the overloaded AddNew that takes an
		' info object can sit beside it.
		MyBase.AddNew()
	End Sub
	
	Public Overloads Function LoadAll() As Boolean
		' Loads every row with no parameters, so the result set is the whole table in database
		' order.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
	End Function


	''' <summary>
	''' Loads at most the one row matching all four key columns. The parameters are declared in the
	''' order NumProsp_par, NumGrlc_par, NumPgr_par, NumRlc_par, whatever the order of the
	''' arguments.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumGrlc_par As Integer, ByVal NumPgr_par As Integer, ByVal NumProsp_par As Integer, ByVal NumRlc_par As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim wherePK As String = ""
		parms.Add(_ProspectAgrupRelacionamento.Parameters.NumProsp_par, NumProsp_par)
		parms.Add(_ProspectAgrupRelacionamento.Parameters.NumGrlc_par, NumGrlc_par)
		parms.Add(_ProspectAgrupRelacionamento.Parameters.NumPgr_par, NumPgr_par)
		parms.Add(_ProspectAgrupRelacionamento.Parameters.NumRlc_par, NumRlc_par)

		' CriaDeclaracaoParametros turns the dictionary into leading SQL text, so the SELECT is
		' appended after it rather than before.
		Dim sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' wherePK is still empty at this point, so the text ends at "WHERE ". The key predicate is
		' joined on only when LoadFromSql is called below.
		sqlCmd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePK

		' The key predicate comes from the base class at call time and is appended after the
		' SELECT, completing the WHERE clause started above.
		wherePK = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlCmd + wherePK, parms, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	
	''' <summary>
	''' Cache for ColumnNamesCOM. It is created on first request and the same instance is returned
	''' after that.
	''' </summary>
	Private _with_names_ As ProspectAgrupRelacionamentoColumnNames
	
	''' <summary>
	''' Gives COM clients the column names as instance properties, because the Const members of
	''' ColumnNames are not exposed to them.
	''' </summary>
	Public Function ColumnNamesCOM() As ProspectAgrupRelacionamentoColumnNames
	
		If (_with_names_ Is Nothing) Then
			_with_names_ = New ProspectAgrupRelacionamentoColumnNames()
		End If
		
		Return _with_names_
	End Function

	Public Overridable Property NumProsp_par As Integer
		Get
			' Every typed property goes through GetField with its MyFields slot and its column
			' name, so a renamed column must change in both arguments and in ColumnNames.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProsp_par, "NumProsp_par"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProsp_par, "NumProsp_par"), Value)
		End Set
	End Property
	

	Public Overridable Property NumGrlc_par As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumGrlc_par, "NumGrlc_par"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumGrlc_par, "NumGrlc_par"), Value)
		End Set
	End Property
	

	Public Overridable Property NumPgr_par As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPgr_par, "NumPgr_par"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumPgr_par, "NumPgr_par"), Value)
		End Set
	End Property
	

	Public Overridable Property NumRlc_par As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumRlc_par, "NumRlc_par"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumRlc_par, "NumRlc_par"), Value)
		End Set
	End Property
	

	Public Overridable Property UsrCad_par As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_par, "UsrCad_par"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_par, "UsrCad_par"), Value)
		End Set
	End Property
	

	''' <summary>
	''' The three DateTime properties share the same pattern. The string forms below are the ones
	''' that can read or set a database null.
	''' </summary>
	Public Overridable Property DataCad_par As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_par, "DataCad_par"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_par, "DataCad_par"), Value)
		End Set
	End Property
	

	Public Overridable Property DataPrev_par As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPrev_par, "DataPrev_par"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPrev_par, "DataPrev_par"), Value)
		End Set
	End Property
	

	Public Overridable Property DataFim_par As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFim_par, "DataFim_par"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFim_par, "DataFim_par"), Value)
		End Set
	End Property
	

	''' <summary>
	''' Stored as TinyInt (see Parameters.Tipo_par), so a Byte covers the whole column range of 0 to
	''' 255.
	''' </summary>
	Public Overridable Property Tipo_par As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_par, "Tipo_par"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_par, "Tipo_par"), Value)
		End Set
	End Property
	

	''' <summary>
	''' The s_ properties are string views of the columns. A null column reads as String.Empty, and
	''' writing String.Empty sets the column to null instead of parsing it.
	''' </summary>
	Public Overridable Property s_NumProsp_par As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumProsp_par) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProsp_par, "NumProsp_par"))
		End Get
		Set(ByVal Value As String)
			' In VB, String.Empty = Nothing is True, so assigning Nothing also nulls the column.
			' Any other text is converted by SetIntegerAsString and stored through the typed
			' property.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumProsp_par)
			Else
				Me.NumProsp_par = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumGrlc_par As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumGrlc_par) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumGrlc_par, "NumGrlc_par"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumGrlc_par)
			Else
				Me.NumGrlc_par = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPgr_par As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumPgr_par) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPgr_par, "NumPgr_par"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumPgr_par)
			Else
				Me.NumPgr_par = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumRlc_par As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumRlc_par) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumRlc_par, "NumRlc_par"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumRlc_par)
			Else
				Me.NumRlc_par = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For the string column, an empty value becomes null and is never stored as an empty string,
	''' so "" can't be kept in UsrCad_par through this property.
	''' </summary>
	Public Overridable Property s_UsrCad_par As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_par) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_par, "UsrCad_par"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_par)
			Else
				Me.UsrCad_par = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' DataCad_par is checked by ValidaDadosNotNull when saving through the info methods. Nulling
	''' it here is not blocked, but the info-based saves compare against a set date.
	''' </summary>
	Public Overridable Property s_DataCad_par As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_par) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_par, "DataCad_par"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_par)
			Else
				Me.DataCad_par = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPrev_par As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataPrev_par) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataPrev_par, "DataPrev_par"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataPrev_par)
			Else
				Me.DataPrev_par = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFim_par As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataFim_par) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFim_par, "DataFim_par"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataFim_par)
			Else
				Me.DataFim_par = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For example, s_Tipo_par = "" nulls Tipo_par. Any other text is converted by SetByteAsString
	''' and then assigned to the Byte property.
	''' </summary>
	Public Overridable Property s_Tipo_par As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Tipo_par) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_par, "Tipo_par"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Tipo_par)
			Else
				Me.Tipo_par = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	
    ''' <summary>
    ''' Builds the INSERT text from the parameters that CreateParameters appends, so the column list
    ''' and the placeholders always match its nine entries in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command	= New UAUADODB.CommandClass()

        Dim strNames As StringBuilder = New StringBuilder()
        Dim strParams As StringBuilder = New StringBuilder()
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
						
		' The parameter order set here fixes both the column order and the order of the "?"
		' placeholders. Values are bound by position, so reordering must happen only in
		' CreateParameters.
		Me.CreateParameters(cmd)
		
		For Each p As UAUADODB.Parameter in cmd.Parameters
		
		    strNames.Append("[")
		    ' The column name is the parameter name without "@". For example, "@UsrCad_par"
		    ' becomes "[UsrCad_par],".
		    strNames.Append(p.Name.Replace("@", ""))
        	strNames.Append("],")
        	strParams.Append("?,")
        			
		Next
		
		Dim strSQLInsert As String = "INSERT INTO [{0}] ({1}) VALUES ({2})  "
		
		' ToString(0, Length - 1) drops the trailing comma. With nine parameters the result is
		' INSERT INTO [ProspectAgrupRelacionamento] ([NumProsp_par],...,[Tipo_par]) VALUES
		' (?,?,?,?,?,?,?,?,?).
		cmd.CommandText = String.Format(strSQLInsert, Me.QuerySource, strNames.ToString(0, strNames.Length - 1),
				strParams.ToString(0, strParams.Length - 1))		
		
		Return cmd
		
    End Function
    
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)			
		
		' The SET and WHERE text comes from GetSQLUpdate, driven by the same nine parameters that
		' the insert uses.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)				
		
		Return cmd
		
	End Function	
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		' Create the delete command
		Dim strSQLDelete As StringBuilder = New StringBuilder()
			
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Only the four key parameters are appended, because a delete needs nothing but the key to
		' find its row.
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.NumProsp_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.NumGrlc_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.NumPgr_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.NumRlc_par)

		' The declaration text produced from the command's parameters comes first, and the DELETE
		' statement is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The WHERE predicate is the same base-built key predicate that LoadByPrimaryKey uses, so
		' both statements find a row the same way.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		
		Return cmd
		
	End Function	
	
	''' <summary>
	''' Shared by the insert and update commands. Each Parameters property read calls
	''' CriaADODBAParameter again, so this command gets its own parameter objects.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.NumProsp_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.NumGrlc_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.NumPgr_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.NumRlc_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.UsrCad_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.DataCad_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.DataPrev_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.DataFim_par)
		cmd.Parameters.Append(_ProspectAgrupRelacionamento.Parameters.Tipo_par)
	
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		' Lists the four key columns in a different order from the one the key parameters are
		' appended in (NumGrlc_par first here, NumProsp_par first there).
		Return New String() {"NumGrlc_par", "NumPgr_par", "NumProsp_par", "NumRlc_par"}
	
	End Function
	
	''' <summary>
	''' Moves the cursor to row Index, counted from zero, by rewinding and stepping forward. For
	''' example, with RowCount 5 and Index 2 it makes two moves and stops on the third row.
	''' </summary>
	Public Sub Item (ByVal Index As Integer)
		' An Index at or past RowCount makes RowCount - 1 moves from the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For count As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If
		' Zero and negative indexes both land on the first row. With RowCount 0, the branch above
		' runs first, and its loop from 0 to -2 makes no moves.
		If (Index <= 0) Then
			Me.Rewind()
			Return
		End If
		Me.Rewind()
		' Index moves from the first row. With Index 4 and RowCount 5 it makes four moves and ends
		' on the last row.
		For count2 As Integer = 0 To Index - 1
			Me.MoveNext()
		Next
	End Sub
	
	#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use and kept, so all lazily built conditions share one
		''' TearOffWhereParameter.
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

	#Region "TearOff's"
    <System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumProsp_par() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProsp_par, Parameters.NumProsp_par, WhereParameter.Operand.Equal)
					' Registration uses the entity's QuerySource as the table name, so the
					' condition is tied to ProspectAgrupRelacionamento.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumGrlc_par() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGrlc_par, Parameters.NumGrlc_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPgr_par() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPgr_par, Parameters.NumPgr_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRlc_par() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRlc_par, Parameters.NumRlc_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_par() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_par, Parameters.UsrCad_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_par() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_par, Parameters.DataCad_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrev_par() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrev_par, Parameters.DataPrev_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_par() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_par, Parameters.DataFim_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_par() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_par, Parameters.Tipo_par, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

    	''' <summary>
    	''' First access registers the condition through TearOff and caches it. Later reads return
    	''' the same object without adding another condition, so setting its value twice changes one
    	''' condition, not two.
    	''' </summary>
    	Public ReadOnly Property NumProsp_par() As WhereParameter 
			Get
				If _NumProsp_par_W Is Nothing Then
					_NumProsp_par_W = TearOff.NumProsp_par
				End If
				Return _NumProsp_par_W
			End Get
		End Property

    	Public ReadOnly Property NumGrlc_par() As WhereParameter 
			Get
				If _NumGrlc_par_W Is Nothing Then
					_NumGrlc_par_W = TearOff.NumGrlc_par
				End If
				Return _NumGrlc_par_W
			End Get
		End Property

    	Public ReadOnly Property NumPgr_par() As WhereParameter 
			Get
				If _NumPgr_par_W Is Nothing Then
					_NumPgr_par_W = TearOff.NumPgr_par
				End If
				Return _NumPgr_par_W
			End Get
		End Property

    	Public ReadOnly Property NumRlc_par() As WhereParameter 
			Get
				If _NumRlc_par_W Is Nothing Then
					_NumRlc_par_W = TearOff.NumRlc_par
				End If
				Return _NumRlc_par_W
			End Get
		End Property

    	Public ReadOnly Property UsrCad_par() As WhereParameter 
			Get
				If _UsrCad_par_W Is Nothing Then
					_UsrCad_par_W = TearOff.UsrCad_par
				End If
				Return _UsrCad_par_W
			End Get
		End Property

    	Public ReadOnly Property DataCad_par() As WhereParameter 
			Get
				If _DataCad_par_W Is Nothing Then
					_DataCad_par_W = TearOff.DataCad_par
				End If
				Return _DataCad_par_W
			End Get
		End Property

    	Public ReadOnly Property DataPrev_par() As WhereParameter 
			Get
				If _DataPrev_par_W Is Nothing Then
					_DataPrev_par_W = TearOff.DataPrev_par
				End If
				Return _DataPrev_par_W
			End Get
		End Property

    	Public ReadOnly Property DataFim_par() As WhereParameter 
			Get
				If _DataFim_par_W Is Nothing Then
					_DataFim_par_W = TearOff.DataFim_par
				End If
				Return _DataFim_par_W
			End Get
		End Property

    	Public ReadOnly Property Tipo_par() As WhereParameter 
			Get
				If _Tipo_par_W Is Nothing Then
					_Tipo_par_W = TearOff.Tipo_par
				End If
				Return _Tipo_par_W
			End Get
		End Property


		Private _NumProsp_par_W As WhereParameter = Nothing
		Private _NumGrlc_par_W As WhereParameter = Nothing
		Private _NumPgr_par_W As WhereParameter = Nothing
		Private _NumRlc_par_W As WhereParameter = Nothing
		Private _UsrCad_par_W As WhereParameter = Nothing
		Private _DataCad_par_W As WhereParameter = Nothing
		Private _DataPrev_par_W As WhereParameter = Nothing
		Private _DataFim_par_W As WhereParameter = Nothing
		Private _Tipo_par_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached conditions and flushes the query's where parameters together. If only
		''' the caches were cleared, the old conditions would stay in the query; if only the flush
		''' ran, the cached properties would hand back conditions the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumProsp_par_W = Nothing
		_NumGrlc_par_W = Nothing
		_NumPgr_par_W = Nothing
		_NumRlc_par_W = Nothing
		_UsrCad_par_W = Nothing
		_DataCad_par_W = Nothing
		_DataPrev_par_W = Nothing
		_DataFim_par_W = Nothing
		_Tipo_par_W = Nothing
				' The flush runs after the caches are cleared, so the next property read registers
				' a fresh condition.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' Created once per entity and kept, so conditions cached in the clause last until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If Me._whereClause Is Nothing Then
				Me._whereClause = New WhereClause(Me)
			End If
	
			Return Me._whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing	
	#End Region	

	#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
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

	#Region "AggregateParameter TearOff's"
    <System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumProsp_par() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProsp_par, Parameters.NumProsp_par)
					' AggregateParameter is built without an operand, unlike the where conditions,
					' which always use Equal.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				 End Get
			End Property

			Public ReadOnly Property NumGrlc_par() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGrlc_par, Parameters.NumGrlc_par)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				 End Get
			End Property

			Public ReadOnly Property NumPgr_par() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPgr_par, Parameters.NumPgr_par)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				 End Get
			End Property

			Public ReadOnly Property NumRlc_par() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRlc_par, Parameters.NumRlc_par)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				 End Get
			End Property

			Public ReadOnly Property UsrCad_par() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_par, Parameters.UsrCad_par)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				 End Get
			End Property

			Public ReadOnly Property DataCad_par() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_par, Parameters.DataCad_par)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				 End Get
			End Property

			Public ReadOnly Property DataPrev_par() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPrev_par, Parameters.DataPrev_par)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				 End Get
			End Property

			Public ReadOnly Property DataFim_par() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_par, Parameters.DataFim_par)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				 End Get
			End Property

			Public ReadOnly Property Tipo_par() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_par, Parameters.Tipo_par)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				 End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

    	''' <summary>
    	''' The cached form: the first read registers the parameter and later reads return that same
    	''' parameter.
    	''' </summary>
    	Public ReadOnly Property NumProsp_par() As AggregateParameter 
			Get
				If _NumProsp_par_W Is Nothing Then
					_NumProsp_par_W = TearOff.NumProsp_par
				End If
				Return _NumProsp_par_W
			End Get
		End Property

    	Public ReadOnly Property NumGrlc_par() As AggregateParameter 
			Get
				If _NumGrlc_par_W Is Nothing Then
					_NumGrlc_par_W = TearOff.NumGrlc_par
				End If
				Return _NumGrlc_par_W
			End Get
		End Property

    	Public ReadOnly Property NumPgr_par() As AggregateParameter 
			Get
				If _NumPgr_par_W Is Nothing Then
					_NumPgr_par_W = TearOff.NumPgr_par
				End If
				Return _NumPgr_par_W
			End Get
		End Property

    	Public ReadOnly Property NumRlc_par() As AggregateParameter 
			Get
				If _NumRlc_par_W Is Nothing Then
					_NumRlc_par_W = TearOff.NumRlc_par
				End If
				Return _NumRlc_par_W
			End Get
		End Property

    	Public ReadOnly Property UsrCad_par() As AggregateParameter 
			Get
				If _UsrCad_par_W Is Nothing Then
					_UsrCad_par_W = TearOff.UsrCad_par
				End If
				Return _UsrCad_par_W
			End Get
		End Property

    	Public ReadOnly Property DataCad_par() As AggregateParameter 
			Get
				If _DataCad_par_W Is Nothing Then
					_DataCad_par_W = TearOff.DataCad_par
				End If
				Return _DataCad_par_W
			End Get
		End Property

    	Public ReadOnly Property DataPrev_par() As AggregateParameter 
			Get
				If _DataPrev_par_W Is Nothing Then
					_DataPrev_par_W = TearOff.DataPrev_par
				End If
				Return _DataPrev_par_W
			End Get
		End Property

    	Public ReadOnly Property DataFim_par() As AggregateParameter 
			Get
				If _DataFim_par_W Is Nothing Then
					_DataFim_par_W = TearOff.DataFim_par
				End If
				Return _DataFim_par_W
			End Get
		End Property

    	Public ReadOnly Property Tipo_par() As AggregateParameter 
			Get
				If _Tipo_par_W Is Nothing Then
					_Tipo_par_W = TearOff.Tipo_par
				End If
				Return _Tipo_par_W
			End Get
		End Property


		Private _NumProsp_par_W As AggregateParameter = Nothing
		Private _NumGrlc_par_W As AggregateParameter = Nothing
		Private _NumPgr_par_W As AggregateParameter = Nothing
		Private _NumRlc_par_W As AggregateParameter = Nothing
		Private _UsrCad_par_W As AggregateParameter = Nothing
		Private _DataCad_par_W As AggregateParameter = Nothing
		Private _DataPrev_par_W As AggregateParameter = Nothing
		Private _DataFim_par_W As AggregateParameter = Nothing
		Private _Tipo_par_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears both the cached parameters and the query's aggregate list, for the same reason
		''' WhereClauseReset clears both sides.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumProsp_par_W = Nothing
		_NumGrlc_par_W = Nothing
		_NumPgr_par_W = Nothing
		_NumRlc_par_W = Nothing
		_UsrCad_par_W = Nothing
		_DataCad_par_W = Nothing
		_DataPrev_par_W = Nothing
		_DataFim_par_W = Nothing
		_Tipo_par_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' Lazily created and kept for the life of the entity, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If Me._aggregateClause Is Nothing Then
				Me._aggregateClause = New AggregateClause(Me)
			End If
	
			Return Me._aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing	
	#End Region	

	''' <summary>
	''' Holds one Field slot per column, which each typed property passes to GetField along with the
	''' column name.
	''' </summary>
	Private Class MyFields
		Public Property NumProsp_par As Field
		Public Property NumGrlc_par As Field
		Public Property NumPgr_par As Field
		Public Property NumRlc_par As Field
		Public Property UsrCad_par As Field
		Public Property DataCad_par As Field
		Public Property DataPrev_par As Field
		Public Property DataFim_par As Field
		Public Property Tipo_par As Field

	End Class
	''' <summary>
	''' Created with the entity, so every typed property has a MyFields instance to pass even before
	''' any row is loaded.
	''' </summary>
	Private fields As MyFields = New MyFields()	

	#Region "JoinClause"

	#Region "JoinParameter"
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinClause

		Public Sub New (ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off is built over the same JoinParameter, so its conditions and those added
		''' through AddJoinCondition share one dictionary.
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
		
		
		Public Sub AddResultColumn(Byval ColumnName As String)
			' Adds a column from the joined table to the result. The call is passed straight to
			' the wrapped JoinParameter.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		'
		' Hide this parameter (do not expose in the Intellisense)
		'		
		Protected Sub ClearJoinConditions()
			' Clears the dictionary and the cached conditions together, so the cached properties
			' cannot return conditions that are no longer in the join.
			_joinparameter.JoinConditions.Clear()
			_NumProsp_par_J = Nothing
			_NumGrlc_par_J = Nothing
			_NumPgr_par_J = Nothing
			_NumRlc_par_J = Nothing
			_UsrCad_par_J = Nothing
			_DataCad_par_J = Nothing
			_DataPrev_par_J = Nothing
			_DataFim_par_J = Nothing
			_Tipo_par_J = Nothing
		End Sub
				
		'
		' Just in case the user wants to add a join condition without the
		' the help of the Intellisense we provide this method
		'
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' Without FromJoinClause the key is the bare column name. With it, the name is
			' qualified by that clause's alias: for example, alias "p" and Parameters.NumPgr_par
			' give "[p].[NumPgr_par]".
			Dim Column As String
			If FromJoinClause Is Nothing Then
				Column = ColumnParameter.Name.Replace("@", "")
			Else
				Column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim join As JoinCondition
			' If the key already exists, the existing condition is returned and the Operand
			' argument is ignored, so a second call cannot change the operator.
			If _joinparameter.JoinConditions.ContainsKey(Column) Then
			
				' Paramenter already exists to Join condition
				join = _joinparameter.JoinConditions(Column)
			Else
			
				' Join condition
				join = New JoinCondition(Column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If
			
			Return join
		End Function
		
		'
		' Join Condition Parameters.
		'
				
		Public ReadOnly Property NumProsp_par() As JoinCondition
			Get
				' The cached value helps only within one JoinClause instance. JoinsProxy.Item
				' returns a new wrapper on each lookup, but the dictionary check in the tear-off
				' still returns the same condition.
				If _NumProsp_par_J Is Nothing Then
					_NumProsp_par_J = TearOff.NumProsp_par
				End If
				Return _NumProsp_par_J
			End Get
		End Property

		Public ReadOnly Property NumGrlc_par() As JoinCondition
			Get
				If _NumGrlc_par_J Is Nothing Then
					_NumGrlc_par_J = TearOff.NumGrlc_par
				End If
				Return _NumGrlc_par_J
			End Get
		End Property

		Public ReadOnly Property NumPgr_par() As JoinCondition
			Get
				If _NumPgr_par_J Is Nothing Then
					_NumPgr_par_J = TearOff.NumPgr_par
				End If
				Return _NumPgr_par_J
			End Get
		End Property

		Public ReadOnly Property NumRlc_par() As JoinCondition
			Get
				If _NumRlc_par_J Is Nothing Then
					_NumRlc_par_J = TearOff.NumRlc_par
				End If
				Return _NumRlc_par_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_par() As JoinCondition
			Get
				If _UsrCad_par_J Is Nothing Then
					_UsrCad_par_J = TearOff.UsrCad_par
				End If
				Return _UsrCad_par_J
			End Get
		End Property

		Public ReadOnly Property DataCad_par() As JoinCondition
			Get
				If _DataCad_par_J Is Nothing Then
					_DataCad_par_J = TearOff.DataCad_par
				End If
				Return _DataCad_par_J
			End Get
		End Property

		Public ReadOnly Property DataPrev_par() As JoinCondition
			Get
				If _DataPrev_par_J Is Nothing Then
					_DataPrev_par_J = TearOff.DataPrev_par
				End If
				Return _DataPrev_par_J
			End Get
		End Property

		Public ReadOnly Property DataFim_par() As JoinCondition
			Get
				If _DataFim_par_J Is Nothing Then
					_DataFim_par_J = TearOff.DataFim_par
				End If
				Return _DataFim_par_J
			End Get
		End Property

		Public ReadOnly Property Tipo_par() As JoinCondition
			Get
				If _Tipo_par_J Is Nothing Then
					_Tipo_par_J = TearOff.Tipo_par
				End If
				Return _Tipo_par_J
			End Get
		End Property


		Private _NumProsp_par_J As JoinCondition = Nothing
		Private _NumGrlc_par_J As JoinCondition = Nothing
		Private _NumPgr_par_J As JoinCondition = Nothing
		Private _NumRlc_par_J As JoinCondition = Nothing
		Private _UsrCad_par_J As JoinCondition = Nothing
		Private _DataCad_par_J As JoinCondition = Nothing
		Private _DataPrev_par_J As JoinCondition = Nothing
		Private _DataFim_par_J As JoinCondition = Nothing
		Private _Tipo_par_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumProsp_par() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumProsp_par") Then
						
						' Paramenter already exists to Join condition
						where = _clause.JoinConditions("NumProsp_par")
					Else
						
						' Join condition
						where = New JoinCondition("NumProsp_par", Parameters.NumProsp_par, "", WhereParameter.Operand.Equal, false, Nothing, "ProspectAgrupRelacionamento")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property NumGrlc_par() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumGrlc_par") Then
						
						' Paramenter already exists to Join condition
						where = _clause.JoinConditions("NumGrlc_par")
					Else
						
						' Join condition
						where = New JoinCondition("NumGrlc_par", Parameters.NumGrlc_par, "", WhereParameter.Operand.Equal, false, Nothing, "ProspectAgrupRelacionamento")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPgr_par() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumPgr_par") Then
						
						' Paramenter already exists to Join condition
						where = _clause.JoinConditions("NumPgr_par")
					Else
						
						' Join condition
						where = New JoinCondition("NumPgr_par", Parameters.NumPgr_par, "", WhereParameter.Operand.Equal, false, Nothing, "ProspectAgrupRelacionamento")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRlc_par() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumRlc_par") Then
						
						' Paramenter already exists to Join condition
						where = _clause.JoinConditions("NumRlc_par")
					Else
						
						' Join condition
						where = New JoinCondition("NumRlc_par", Parameters.NumRlc_par, "", WhereParameter.Operand.Equal, false, Nothing, "ProspectAgrupRelacionamento")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_par() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrCad_par") Then
						
						' Paramenter already exists to Join condition
						where = _clause.JoinConditions("UsrCad_par")
					Else
						
						' Join condition
						where = New JoinCondition("UsrCad_par", Parameters.UsrCad_par, "", WhereParameter.Operand.Equal, false, Nothing, "ProspectAgrupRelacionamento")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_par() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_par") Then
						
						' Paramenter already exists to Join condition
						where = _clause.JoinConditions("DataCad_par")
					Else
						
						' Join condition
						where = New JoinCondition("DataCad_par", Parameters.DataCad_par, "", WhereParameter.Operand.Equal, false, Nothing, "ProspectAgrupRelacionamento")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrev_par() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataPrev_par") Then
						
						' Paramenter already exists to Join condition
						where = _clause.JoinConditions("DataPrev_par")
					Else
						
						' Join condition
						where = New JoinCondition("DataPrev_par", Parameters.DataPrev_par, "", WhereParameter.Operand.Equal, false, Nothing, "ProspectAgrupRelacionamento")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_par() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataFim_par") Then
						
						' Paramenter already exists to Join condition
						where = _clause.JoinConditions("DataFim_par")
					Else
						
						' Join condition
						where = New JoinCondition("DataFim_par", Parameters.DataFim_par, "", WhereParameter.Operand.Equal, false, Nothing, "ProspectAgrupRelacionamento")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_par() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Tipo_par") Then
						
						' Paramenter already exists to Join condition
						where = _clause.JoinConditions("Tipo_par")
					Else
						
						' Join condition
						where = New JoinCondition("Tipo_par", Parameters.Tipo_par, "", WhereParameter.Operand.Equal, false, Nothing, "ProspectAgrupRelacionamento")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

	End Class
	#End Region
	
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		
		Default Public Overloads ReadOnly Property Item( _
					ByVal JoinedAlias As String _
						)As JoinClause
		Get
			' An unknown alias gives Nothing, so callers must check before using the result. A
			' known alias gets a new JoinClause around the stored JoinParameter on every call.
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
		End Property
		
	End Class
	
	
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is registered with Query.SetJoins only when it is first created, so all
			' later reads work on the same join list that the query holds.
			If me._joins Is Nothing Then
				me._joins = New JoinsProxy()
				MyBase.Query.SetJoins(me._joins)
			End If
			
			return Me._joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing
	#End Region

	#Region "SAEV Service"
	
	''' <summary>
	''' Runs the required-field checks. The Catch rethrows with Throw, which keeps the original
	''' stack trace.
	''' </summary>
	Private Sub ValidaDados(objProspectAgrupRelacionamentoInfo As ProspectAgrupRelacionamentoInfo)
		Try 
			ValidaDadosNotNull(objProspectAgrupRelacionamentoInfo)
		Catch ex as Exception
			Throw
		End Try 
	End Sub

	Private Sub ValidaDELETE(NumGrlc_par As Integer, NumPgr_par As Integer, NumProsp_par As Integer, NumRlc_par As Integer)
	End Sub

	''' <summary>
	''' Collects the names of every required field that fails into one comma-separated string, so a
	''' single exception reports all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(objProspectAgrupRelacionamentoInfo As ProspectAgrupRelacionamentoInfo)
		Dim strColumnsWrong As String = ""
		Try 
		' A Nothing UsrCad_par fails the check, but an empty string passes.
		If objProspectAgrupRelacionamentoInfo.UsrCad_par is Nothing Then
			strColumnsWrong = strColumnsWrong & "UsrCad_par,"
		End If
		' DataCad_par fails when it equals the date CDate makes of this midnight literal.
		If objProspectAgrupRelacionamentoInfo.DataCad_par = CDate("#12:00:00 AM#") Then
			strColumnsWrong = strColumnsWrong & "DataCad_par,"
		End If
		If strColumnsWrong <> "" Then
			' For example, when both checks fail the second argument is "UsrCad_par,DataCad_par,",
			' including the trailing comma.
			Throw New ExceptionValoresInvalidos("", strColumnsWrong)
		End If
		Catch ex as Exception
			Throw
		End Try 
	End Sub

	''' <summary>
	''' Validation comes first, so bad info throws before any row is added or changed.
	''' </summary>
	Public Overloads Sub AddNew(objProspectAgrupRelacionamentoInfo as ProspectAgrupRelacionamentoInfo)

		Try 
		ValidaDados(objProspectAgrupRelacionamentoInfo)
		' Works as an upsert. With rows loaded, FindByPrimaryKey looks for the key; a new row is
		' added only if the view ends at EOF, and otherwise the matching row is overwritten below.
		' With no rows, a new row is always added.
		If Not me.RowCount = 0 Then
			FindByPrimaryKey(objProspectAgrupRelacionamentoInfo)
			If Me.DefaultView().EOF() Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If
		' All four key columns are written even when an existing row was found, so they end up
		' equal to the info's key either way.
		Me.NumProsp_par = objProspectAgrupRelacionamentoInfo.NumProsp_par 
		Me.NumGrlc_par = objProspectAgrupRelacionamentoInfo.NumGrlc_par 
		Me.NumPgr_par = objProspectAgrupRelacionamentoInfo.NumPgr_par 
		Me.NumRlc_par = objProspectAgrupRelacionamentoInfo.NumRlc_par 
		Me.UsrCad_par = objProspectAgrupRelacionamentoInfo.UsrCad_par 
		Me.DataCad_par = objProspectAgrupRelacionamentoInfo.DataCad_par 
		' The nullable dates keep their null state from the info object rather than copying its
		' DateTime value.
		If objProspectAgrupRelacionamentoInfo.IsColumnNull(objProspectAgrupRelacionamentoInfo.ColumnNames.DataPrev_par) Then
			Me.SetColumnNull(objProspectAgrupRelacionamentoInfo.ColumnNames.DataPrev_par) 
		Else
			Me.DataPrev_par = objProspectAgrupRelacionamentoInfo.DataPrev_par 
		End If 
		If objProspectAgrupRelacionamentoInfo.IsColumnNull(objProspectAgrupRelacionamentoInfo.ColumnNames.DataFim_par) Then
			Me.SetColumnNull(objProspectAgrupRelacionamentoInfo.ColumnNames.DataFim_par) 
		Else
			Me.DataFim_par = objProspectAgrupRelacionamentoInfo.DataFim_par 
		End If 
		' Tipo_par is copied with no null check, so a null in the info is not carried over as
		' null.
		Me.Tipo_par = objProspectAgrupRelacionamentoInfo.Tipo_par 

		Catch ex as Exception
			Throw
		End Try 

	End Sub

	Public Sub Insert(objProspectAgrupRelacionamentoInfo as ProspectAgrupRelacionamentoInfo)
		Try 
		ValidaDados(objProspectAgrupRelacionamentoInfo)
		' Checks the info with the same rules as AddNew before passing it to the base Insert.
		MyBase.Insert(objProspectAgrupRelacionamentoInfo)
		Catch ex as Exception
			Throw
		End Try 

	End Sub

	Public Sub Alter(objProspectAgrupRelacionamentoInfo as ProspectAgrupRelacionamentoInfo)
		Try 
		ValidaDados(objProspectAgrupRelacionamentoInfo)
		' Applies the same checks before the base Alter.
		MyBase.Alter(objProspectAgrupRelacionamentoInfo)
		Catch ex as Exception
			Throw
		End Try 

	End Sub

	''' <summary>
	''' Builds an info object holding only the key and passes it to the info overload. Non-key
	''' fields keep their defaults, which the delete does not read.
	''' </summary>
	Public Overloads Sub Delete(NumGrlc_par As Integer, NumPgr_par As Integer, NumProsp_par As Integer, NumRlc_par As Integer)
		Try 
		ValidaDELETE(NumGrlc_par, NumPgr_par, NumProsp_par, NumRlc_par)
		Dim objProspectAgrupRelacionamentoInfo as ProspectAgrupRelacionamentoInfo = New ProspectAgrupRelacionamentoInfo
		objProspectAgrupRelacionamentoInfo.NumProsp_par = NumProsp_par
		objProspectAgrupRelacionamentoInfo.NumGrlc_par = NumGrlc_par
		objProspectAgrupRelacionamentoInfo.NumPgr_par = NumPgr_par
		objProspectAgrupRelacionamentoInfo.NumRlc_par = NumRlc_par
		Delete(objProspectAgrupRelacionamentoInfo)
		Catch ex as Exception
			Throw
		End Try 

	End Sub

	Public Overloads Sub Delete(objProspectAgrupRelacionamentoInfo as ProspectAgrupRelacionamentoInfo)
		Dim obj as ProspectAgrupRelacionamento = New ProspectAgrupRelacionamento

		Try 
		ValidaDELETE(objProspectAgrupRelacionamentoInfo.NumGrlc_par, objProspectAgrupRelacionamentoInfo.NumPgr_par, objProspectAgrupRelacionamentoInfo.NumProsp_par, objProspectAgrupRelacionamentoInfo.NumRlc_par)
		' The database delete runs first. The in-memory rows are updated only after it returns
		' without an exception.
		MyBase.Delete(objProspectAgrupRelacionamentoInfo)
		' When rows are loaded, the deleted row is also removed from the local set so it matches
		' the database. With no rows loaded there is nothing to adjust.
		If Not Me.RowCount = 0 Then
			' Position and filter are saved before FindByPrimaryKey moves the view, and they are
			' restored afterwards, so the caller's current row and filter stay the same.
			Me.ArmazenarPosicaoEFiltro()
			dim objInfo as ProspectAgrupRelacionamentoInfo = New ProspectAgrupRelacionamentoInfo
			objInfo.NumProsp_par = objProspectAgrupRelacionamentoInfo.NumProsp_par 
			objInfo.NumGrlc_par = objProspectAgrupRelacionamentoInfo.NumGrlc_par 
			objInfo.NumPgr_par = objProspectAgrupRelacionamentoInfo.NumPgr_par 
			objInfo.NumRlc_par = objProspectAgrupRelacionamentoInfo.NumRlc_par 
			' The lookup uses a new info object holding just the four key values.
			FindByPrimaryKey(objInfo)
			If Not Me.DefaultView().EOF() Then
				' Removes only the current row, which FindByPrimaryKey has placed on the match.
				' AcceptChanges then commits that removal locally so a later save does not send it
				' again.
				Me.DefaultView().Delete(UAUADODB.AffectEnum.adAffectCurrent)
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If
			RestaurarPosicaoFiltro()
		End If

		Catch ex as Exception
			Throw
		End Try 
	End Sub
	
	''' <summary>
	''' Copies the current row into a new info object for use outside the entity.
	''' </summary>
	Public Function GetInfoData () As ProspectAgrupRelacionamentoInfo
		Dim objProspectAgrupRelacionamentoInfo as ProspectAgrupRelacionamentoInfo = New ProspectAgrupRelacionamentoInfo()
		' The fields are copied only when there is a current row, that is, when the view is at
		' neither BOF nor EOF. Otherwise the info comes back holding only its defaults.
		If Not me.DefaultView().EOF() AndAlso Not me.DefaultView().BOF() Then
			objProspectAgrupRelacionamentoInfo.NumProsp_par = Me.NumProsp_par
			objProspectAgrupRelacionamentoInfo.NumGrlc_par = Me.NumGrlc_par
			objProspectAgrupRelacionamentoInfo.NumPgr_par = Me.NumPgr_par
			objProspectAgrupRelacionamentoInfo.NumRlc_par = Me.NumRlc_par
			objProspectAgrupRelacionamentoInfo.UsrCad_par = Me.UsrCad_par
			objProspectAgrupRelacionamentoInfo.DataCad_par = Me.DataCad_par
			' Null dates are skipped, leaving the info's DataPrev_par and DataFim_par at their
			' defaults.
			If Not IsColumnNull("DataPrev_par") Then
				objProspectAgrupRelacionamentoInfo.DataPrev_par = Me.DataPrev_par
			End If
			If Not IsColumnNull("DataFim_par") Then
				objProspectAgrupRelacionamentoInfo.DataFim_par = Me.DataFim_par
			End If
			objProspectAgrupRelacionamentoInfo.Tipo_par = Me.Tipo_par
		End If

		Return objProspectAgrupRelacionamentoInfo	
	End Function
	#End Region

	#Region "Parameters"
    <System.Runtime.InteropServices.ComVisible(false)> _
	Public Class Parameters 

		Public Shared ReadOnly Property NumProsp_par As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProsp_par", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumGrlc_par As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumGrlc_par", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumPgr_par As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPgr_par", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumRlc_par As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRlc_par", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_par As UAUADODB.Parameter
			Get
				' UsrCad_par is the only parameter given a size, 8. Every other parameter passes 0
				' with a fixed-size SQL type.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_par", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_par As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_par", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataPrev_par As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPrev_par", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFim_par As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFim_par", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_par As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte type of the Tipo_par property.
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_par", SqlDbType.TinyInt, 0)
			End Get
		End Property
	End Class
        
	<ComClass()> _
    Public Class ProspectAgrupRelacionamentoColumnNames
              
		Public ReadOnly Property NumProsp_par As String
			Get
				Return "NumProsp_par"
			End Get
		End Property

		Public ReadOnly Property NumGrlc_par As String
			Get
				Return "NumGrlc_par"
			End Get
		End Property

		Public ReadOnly Property NumPgr_par As String
			Get
				Return "NumPgr_par"
			End Get
		End Property

		Public ReadOnly Property NumRlc_par As String
			Get
				Return "NumRlc_par"
			End Get
		End Property

		Public ReadOnly Property UsrCad_par As String
			Get
				Return "UsrCad_par"
			End Get
		End Property

		Public ReadOnly Property DataCad_par As String
			Get
				Return "DataCad_par"
			End Get
		End Property

		Public ReadOnly Property DataPrev_par As String
			Get
				Return "DataPrev_par"
			End Get
		End Property

		Public ReadOnly Property DataFim_par As String
			Get
				Return "DataFim_par"
			End Get
		End Property

		Public ReadOnly Property Tipo_par As String
			Get
				Return "Tipo_par"
			End Get
		End Property

	End Class
	
    <System.Runtime.InteropServices.ComVisible(false)> _
	Public Class ColumnNames

    	Public Const NumProsp_par As String = "NumProsp_par"
    	Public Const NumGrlc_par As String = "NumGrlc_par"
    	Public Const NumPgr_par As String = "NumPgr_par"
    	Public Const NumRlc_par As String = "NumRlc_par"
    	Public Const UsrCad_par As String = "UsrCad_par"
    	Public Const DataCad_par As String = "DataCad_par"
    	Public Const DataPrev_par As String = "DataPrev_par"
    	Public Const DataFim_par As String = "DataFim_par"
    	Public Const Tipo_par As String = "Tipo_par"


	End Class
	#End Region	

End Class
