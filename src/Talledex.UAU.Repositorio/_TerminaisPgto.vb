' Maps the TerminaisPgto table onto an ADO recordset entity. Typed and string properties read and
' write the current row, while the load, insert, update and delete methods build parameterised SQL
' for the base SqlClientEntity. ColumnNames supplies the column names, Parameters the ADO
' parameters and MyFields the field slots, and these are shared by the property accessors, the
' command builders and the query helpers. Where, Aggregate and Joins hand out lazily created
' clause objects that register parameters with the base Query the first time each column is
' touched, so their reset methods clear the cache and the Query together. AddNew, Insert and Alter
' run ValidaDados on a TerminaisPgtoInfo before deferring to the base class, and Delete also
' defers to it after calling ValidaDELETE.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

Imports System.Text

''' <summary>
''' Abstract base holding the table logic. Num_ter is both the key and the identity column, so
''' insert never writes it and instead reads it back through an output parameter.
''' </summary>
Public MustInherit Class _TerminaisPgto
	Inherits SqlClientEntity

	''' <summary>
	''' One cached ADO Field slot per column. Every typed property passes its slot to GetField
	''' together with the column name.
	''' </summary>
	Private fields As New MyFields
	''' <summary>
	''' Created on the first read of Where and kept for the entity's lifetime, so its cached
	''' WhereParameters persist between queries until WhereClauseReset runs.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and kept like the where clause, until
	''' AggregateClauseReset runs.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	Public Sub New()
		' Every SQL text built in this class uses QuerySource as the table name, so this value
		' decides which table all loads and commands touch.
		Me.QuerySource = "TerminaisPgto"
	End Sub

	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
	
		' No parameters are needed, so Nothing is passed on to LoadFromSql as the parameter list
		' and every row of the table is selected.
		Dim parms As ListDictionary = Nothing
	

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
        
       
	End Function

	''' <summary>
	''' Loads only the rows whose key equals Num_ter. The parameter declarations from
	''' CriaDeclaracaoParametros come first in the text, then the SELECT, and the key condition from
	''' GetWherePrimaryKey is appended last, in the return line.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ter As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
        parms.Add(Parameters.Num_ter, Num_ter)

        'BUG ID 6610 Ao utilizar o método LoadByPrimaryKey()["_TerminaisPgto LoadByPrimaryKey(int Num_ter)"]
        'quando é passado um valor do tipo integer, na classe "_TerminaisPgto.vb" os parâmetros estão na configuração padrão 
        '"adVarChar e Size 50". Estamos realizando a chamada da função "CriaDeclaracaoParametros" passando como parâmetro a "parms"
        'para realizar a alteração do parâmetro no momento da chamada do método.
        '=================================================================================================================
        Dim cmd As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)
        '=================================================================================================================

        cmd &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' wherePrimaryKey is still empty when the SELECT text above is built, so the key condition
        ' reaches the SQL only through the concatenation in the return line. That concatenation
        ' has to stay if these steps are reordered.
        wherePrimaryKey = MyBase.GetWherePrimaryKey
		
		Return MyBase.LoadFromSql(cmd & wherePrimaryKey, parms, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created lazily by ColumnNamesCOM and reused for every later call on this entity.
	''' </summary>
	Private aso As TerminaisPgtoColumnNames
	
	''' <summary>
	''' Gives COM clients the column names as instance properties, because the ColumnNames class is
	''' marked as not visible to COM.
	''' </summary>
	Public Function ColumnNamesCOM() As TerminaisPgtoColumnNames
		If aso Is Nothing Then
			aso = New TerminaisPgtoColumnNames()
		End If
		
		Return aso
	End Function
	
	''' <summary>
	''' Typed accessor for the current row. The other typed properties below follow the same
	''' GetField pattern, each with the Get and Set helpers for its column type, and NumEst_ter and
	''' EmpLocacaoFisica_ter use Int16.
	''' </summary>
	Public Overridable Property Num_ter() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_ter, "Num_ter"))

		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_ter, "Num_ter"), Value)
		End Set
	End Property

	Public Overridable Property NumEst_ter() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumEst_ter, "NumEst_ter"))

		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumEst_ter, "NumEst_ter"), Value)
		End Set
	End Property

	Public Overridable Property CodTerminal_ter() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTerminal_ter, "CodTerminal_ter"))

		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodTerminal_ter, "CodTerminal_ter"), Value)
		End Set
	End Property

	Public Overridable Property Descr_ter() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_ter, "Descr_ter"))

		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_ter, "Descr_ter"), Value)
		End Set
	End Property

	Public Overridable Property AtInat_ter() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_ter, "AtInat_ter"))

		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.AtInat_ter, "AtInat_ter"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_ter() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ter, "DataCad_ter"))

		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ter, "DataCad_ter"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_ter() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ter, "UsrCad_ter"))

		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_ter, "UsrCad_ter"), Value)
		End Set
	End Property

	Public Overridable Property EmpLocacaoFisica_ter() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpLocacaoFisica_ter, "EmpLocacaoFisica_ter"))

		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.EmpLocacaoFisica_ter, "EmpLocacaoFisica_ter"), Value)
		End Set
	End Property

	''' <summary>
	''' String view of Num_ter in which String.Empty stands for database null in both directions: a
	''' null column reads as empty, and assigning empty writes null instead of a number. A value
	''' such as "42" is converted by SetIntegerAsString and stored through the typed Num_ter setter.
	''' The other s_ properties apply the same rule to their own column types.
	''' </summary>
	Public Overridable Property s_Num_ter() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_ter) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ter, "Num_ter"))
			End If			
		End Get
		Set(ByVal value As String)
			' In VB a Nothing string compares equal to String.Empty here, so assigning Nothing
			' also writes null. A string of spaces does not match and goes to the conversion
			' helper instead.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_ter)
			Else
				Num_ter = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property			

	Public Overridable Property s_NumEst_ter() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumEst_ter) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumEst_ter, "NumEst_ter"))
			End If			
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumEst_ter)
			Else
				NumEst_ter = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property			

	Public Overridable Property s_CodTerminal_ter() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodTerminal_ter) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTerminal_ter, "CodTerminal_ter"))
			End If			
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodTerminal_ter)
			Else
				CodTerminal_ter = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property			

	Public Overridable Property s_Descr_ter() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descr_ter) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_ter, "Descr_ter"))
			End If			
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Descr_ter)
			Else
				Descr_ter = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property			

	Public Overridable Property s_AtInat_ter() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_ter) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AtInat_ter, "AtInat_ter"))
			End If			
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_ter)
			Else
				' AtInat_ter is a Bit column, so the text is turned into a Boolean by
				' SetBooleanAsString before the typed setter stores it.
				AtInat_ter = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property			

	Public Overridable Property s_DataCad_ter() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_ter) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ter, "DataCad_ter"))
			End If			
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_ter)
			Else
				DataCad_ter = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property			

	Public Overridable Property s_UsrCad_ter() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_ter) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ter, "UsrCad_ter"))
			End If			
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_ter)
			Else
				UsrCad_ter = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property			

	Public Overridable Property s_EmpLocacaoFisica_ter() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EmpLocacaoFisica_ter) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpLocacaoFisica_ter, "EmpLocacaoFisica_ter"))
			End If			
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.EmpLocacaoFisica_ter)
			Else
				EmpLocacaoFisica_ter = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property			


	''' <summary>
	''' Builds the INSERT text from the parameters made by CreateParameters. Num_ter is skipped in
	''' the column and value lists because it is the identity column. Every other parameter adds a
	''' bracketed column name and a ? marker, and ToString(0, Length - 1) cuts the trailing comma
	''' off each list.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		
		Dim strSQLSet As New StringBuilder
		Dim strSQLValues As New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		For Each oparm As UAUADODB.Parameter In cmd.Parameters
			If oparm.Name = Parameters.Num_ter.Name Then
				Continue For
			End If
			strSQLSet.Append("[")
			strSQLSet.Append(oparm.Name.Replace("@", ""))
			strSQLSet.Append("],")
			strSQLValues.Append("?,")
		Next
		
		Dim OutParm As New UAUADODB.ParameterClass
		
		' Num_ter stays in the collection as an output parameter. Because CreateParameters appends
		' it last, it binds to the final ? in SELECT ? = SCOPE_IDENTITY(), which carries the new
		' key back.
		cmd.Parameters(Parameters.Num_ter.Name).Direction = ParameterDirectionEnum.adParamOutput
		

		' With the seven non-key columns the text becomes INSERT INTO [TerminaisPgto]
		' ([NumEst_ter],[CodTerminal_ter],...,[EmpLocacaoFisica_ter]) VALUES (?,?,?,?,?,?,?)
		' SELECT ? = SCOPE_IDENTITY(). That gives eight markers for eight parameters, matched by
		' position.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
		Me.QuerySource, strSQLSet.ToString(0, strSQLSet.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1), "?")
		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter set and order as insert, with Num_ter last, and lets the base
	''' GetSQLUpdate produce the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Deletes by key alone: only the Num_ter parameter is added, the declaration text from
	''' CriaDeclaracaoParametros comes first, and GetWherePrimaryKey supplies the condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim SQLwhere As New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()


		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.Num_ter)   
		
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & MyBase.GetWherePrimaryKey

		Return cmd
	End Function
	
	''' <summary>
	''' The order matters. Positional ? markers in the insert text are filled in collection order,
	''' so Num_ter has to stay last to line up with the SCOPE_IDENTITY marker. Each Parameters
	''' property read calls CriaADODBAParameter again rather than reusing a stored object.
	''' </summary>
	Private Sub CreateParameters( ByVal cmd As UAUADODB.Command )
	
		cmd.Parameters.Append(Parameters.NumEst_ter)
		cmd.Parameters.Append(Parameters.CodTerminal_ter)
		cmd.Parameters.Append(Parameters.Descr_ter)
		cmd.Parameters.Append(Parameters.AtInat_ter)
		cmd.Parameters.Append(Parameters.DataCad_ter)
		cmd.Parameters.Append(Parameters.UsrCad_ter)
		cmd.Parameters.Append(Parameters.EmpLocacaoFisica_ter)
		cmd.Parameters.Append(Parameters.Num_ter)
	End Sub
	
	''' <summary>
	''' Num_ter is the only key column reported to the base class.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_ter}
	End Function
	
	''' <summary>
	''' Reported as the identity column. It matches the column that GetInsertCommand leaves out of
	''' the INSERT lists.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_ter"
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index. Index 3 means rewind and then three MoveNext
	''' calls, so the fourth row. Zero or a negative index gives the first row. An index of RowCount
	''' or more steps RowCount - 1 times, which leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)		
		' With no rows loaded, every branch only rewinds. An index of 0 or more takes this branch,
		' where the loop from 0 to -2 does not run, and a negative index takes the Rewind-only
		' branch.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf(Index <= 0) Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
		End If
	End Sub
	
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on the first read and passed to Query.SetJoins only that once, so the Query and this
	''' property keep sharing the same JoinsProxy.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins ) 
			End If
			
			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' Compile-time column names used for null checks and for the where, aggregate and join
	''' parameters. The class is hidden from COM, which uses TerminaisPgtoColumnNames instead.
	''' </summary>
	<ComVisible(False)>Public Class ColumnNames
	
		Public Const Num_ter As string = "Num_ter"
		Public Const NumEst_ter As string = "NumEst_ter"
		Public Const CodTerminal_ter As string = "CodTerminal_ter"
		Public Const Descr_ter As string = "Descr_ter"
		Public Const AtInat_ter As string = "AtInat_ter"
		Public Const DataCad_ter As string = "DataCad_ter"
		Public Const UsrCad_ter As string = "UsrCad_ter"
		Public Const EmpLocacaoFisica_ter As string = "EmpLocacaoFisica_ter"
	End Class		

	''' <summary>
	''' COM-visible mirror of ColumnNames. Each property returns the same text as the matching
	''' constant, so the two must be kept in step when a column changes.
	''' </summary>
	<ComClass()>Public Class TerminaisPgtoColumnNames

		Public ReadOnly Property Num_ter() As String
			Get
				Return "Num_ter"
			End Get
		End Property

		Public ReadOnly Property NumEst_ter() As String
			Get
				Return "NumEst_ter"
			End Get
		End Property

		Public ReadOnly Property CodTerminal_ter() As String
			Get
				Return "CodTerminal_ter"
			End Get
		End Property

		Public ReadOnly Property Descr_ter() As String
			Get
				Return "Descr_ter"
			End Get
		End Property

		Public ReadOnly Property AtInat_ter() As String
			Get
				Return "AtInat_ter"
			End Get
		End Property

		Public ReadOnly Property DataCad_ter() As String
			Get
				Return "DataCad_ter"
			End Get
		End Property

		Public ReadOnly Property UsrCad_ter() As String
			Get
				Return "UsrCad_ter"
			End Get
		End Property

		Public ReadOnly Property EmpLocacaoFisica_ter() As String
			Get
				Return "EmpLocacaoFisica_ter"
			End Get
		End Property

	End Class

	''' <summary>
	''' Describes each column's ADO parameter: its name with an @ prefix, its SQL type and its size.
	''' The VarChar sizes are 10 for CodTerminal_ter, 50 for Descr_ter and 8 for UsrCad_ter, and
	''' fixed-size types pass 0. GetInsertCommand and JoinClause.AddJoinCondition use the names with
	''' @ removed as column names, so each name must equal its column.
	''' </summary>
	<ComVisible(False)>Public Class Parameters
	
		Public Shared ReadOnly Property Num_ter() As UAUADODB.Parameter
			Get
			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_ter", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumEst_ter() As UAUADODB.Parameter
			Get
			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEst_ter", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodTerminal_ter() As UAUADODB.Parameter
			Get
			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTerminal_ter", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property Descr_ter() As UAUADODB.Parameter
			Get
			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_ter", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
		Public Shared ReadOnly Property AtInat_ter() As UAUADODB.Parameter
			Get
			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_ter", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_ter() As UAUADODB.Parameter
			Get
			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_ter", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_ter() As UAUADODB.Parameter
			Get
			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_ter", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property EmpLocacaoFisica_ter() As UAUADODB.Parameter
			Get
			
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpLocacaoFisica_ter", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
	End Class 
	
	''' <summary>
	''' Holds one Field slot per column for the typed accessors and carries no logic of its own.
	''' </summary>
	Private Class MyFields
	
		Public Property Num_ter() As UAUADODB.Field 
			Get
				Return _Num_ter
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Num_ter = value 
			End Set
		End Property
		Private _Num_ter as UAUADODB.Field

		Public Property NumEst_ter() As UAUADODB.Field 
			Get
				Return _NumEst_ter
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumEst_ter = value 
			End Set
		End Property
		Private _NumEst_ter as UAUADODB.Field

		Public Property CodTerminal_ter() As UAUADODB.Field 
			Get
				Return _CodTerminal_ter
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodTerminal_ter = value 
			End Set
		End Property
		Private _CodTerminal_ter as UAUADODB.Field

		Public Property Descr_ter() As UAUADODB.Field 
			Get
				Return _Descr_ter
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Descr_ter = value 
			End Set
		End Property
		Private _Descr_ter as UAUADODB.Field

		Public Property AtInat_ter() As UAUADODB.Field 
			Get
				Return _AtInat_ter
			End Get
			Set(ByVal value As UAUADODB.Field)
				_AtInat_ter = value 
			End Set
		End Property
		Private _AtInat_ter as UAUADODB.Field

		Public Property DataCad_ter() As UAUADODB.Field 
			Get
				Return _DataCad_ter
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataCad_ter = value 
			End Set
		End Property
		Private _DataCad_ter as UAUADODB.Field

		Public Property UsrCad_ter() As UAUADODB.Field 
			Get
				Return _UsrCad_ter
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrCad_ter = value 
			End Set
		End Property
		Private _UsrCad_ter as UAUADODB.Field

		Public Property EmpLocacaoFisica_ter() As UAUADODB.Field 
			Get
				Return _EmpLocacaoFisica_ter
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpLocacaoFisica_ter = value 
			End Set
		End Property
		Private _EmpLocacaoFisica_ter as UAUADODB.Field

	End Class

#Region "PROPRIEDADES_COM_WHERE_PARAMETER"
	''' <summary>
	''' Builds equality filters on this table's columns for the base Query. Each column property
	''' caches the WhereParameter it first obtains, so repeated reads add only one condition.
	''' TearOff gives a fresh, separately registered parameter on every read.
	''' </summary>
	<ComVisible(False)>Public Class WhereClause

	
		Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
		End Sub
	
	    ''' <summary>
	    ''' Created lazily, one per WhereClause. Its properties reach back through _clause to the
	    ''' entity's Query.
	    ''' </summary>
	    Public ReadOnly Property TearOff() As TearOffWhereParameter
        	    Get
            	    If _tearOff Is Nothing Then
                	    _tearOff = new TearOffWhereParameter(Me)
	            End If
				Return _tearOff
	        End Get
    	End Property
		
		#Region "TearOff's"
		<ComVisible(False)>   
		Public class TearOffWhereParameter
	
	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read creates a new WhereParameter with the Equal operand and registers it under
		''' QuerySource, so reading this twice adds two separate conditions on Num_ter. The other
		''' properties here behave the same way for their own columns.
		''' </summary>
		Public ReadOnly Property Num_ter() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ter, Parameters.Num_ter, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEst_ter() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEst_ter, Parameters.NumEst_ter, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTerminal_ter() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTerminal_ter, Parameters.CodTerminal_ter, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_ter() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_ter, Parameters.Descr_ter, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_ter() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_ter, Parameters.AtInat_ter, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_ter() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ter, Parameters.DataCad_ter, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_ter() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ter, Parameters.UsrCad_ter, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpLocacaoFisica_ter() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpLocacaoFisica_ter, Parameters.EmpLocacaoFisica_ter, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Returns the cached parameter and asks TearOff only when the cache slot is empty, so the
		''' condition is registered with the Query once per reset.
		''' </summary>
		Public ReadOnly Property Num_ter() As WhereParameter 
			Get
				If _Num_ter_W Is Nothing Then
					_Num_ter_W = TearOff.Num_ter
				End If
				Return _Num_ter_W
			End Get
		End Property

		Public ReadOnly Property NumEst_ter() As WhereParameter 
			Get
				If _NumEst_ter_W Is Nothing Then
					_NumEst_ter_W = TearOff.NumEst_ter
				End If
				Return _NumEst_ter_W
			End Get
		End Property

		Public ReadOnly Property CodTerminal_ter() As WhereParameter 
			Get
				If _CodTerminal_ter_W Is Nothing Then
					_CodTerminal_ter_W = TearOff.CodTerminal_ter
				End If
				Return _CodTerminal_ter_W
			End Get
		End Property

		Public ReadOnly Property Descr_ter() As WhereParameter 
			Get
				If _Descr_ter_W Is Nothing Then
					_Descr_ter_W = TearOff.Descr_ter
				End If
				Return _Descr_ter_W
			End Get
		End Property

		Public ReadOnly Property AtInat_ter() As WhereParameter 
			Get
				If _AtInat_ter_W Is Nothing Then
					_AtInat_ter_W = TearOff.AtInat_ter
				End If
				Return _AtInat_ter_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ter() As WhereParameter 
			Get
				If _DataCad_ter_W Is Nothing Then
					_DataCad_ter_W = TearOff.DataCad_ter
				End If
				Return _DataCad_ter_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ter() As WhereParameter 
			Get
				If _UsrCad_ter_W Is Nothing Then
					_UsrCad_ter_W = TearOff.UsrCad_ter
				End If
				Return _UsrCad_ter_W
			End Get
		End Property

		Public ReadOnly Property EmpLocacaoFisica_ter() As WhereParameter 
			Get
				If _EmpLocacaoFisica_ter_W Is Nothing Then
					_EmpLocacaoFisica_ter_W = TearOff.EmpLocacaoFisica_ter
				End If
				Return _EmpLocacaoFisica_ter_W
			End Get
		End Property

		Private _Num_ter_W As WhereParameter = Nothing
		Private _NumEst_ter_W As WhereParameter = Nothing
		Private _CodTerminal_ter_W As WhereParameter = Nothing
		Private _Descr_ter_W As WhereParameter = Nothing
		Private _AtInat_ter_W As WhereParameter = Nothing
		Private _DataCad_ter_W As WhereParameter = Nothing
		Private _UsrCad_ter_W As WhereParameter = Nothing
		Private _EmpLocacaoFisica_ter_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list together. Clearing only
        ''' the cache would leave old conditions in the Query, and flushing only the Query would
        ''' leave cached parameters that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

			_Num_ter_W = Nothing
			_NumEst_ter_W = Nothing
			_CodTerminal_ter_W = Nothing
			_Descr_ter_W = Nothing
			_AtInat_ter_W = Nothing
			_DataCad_ter_W = Nothing
			_UsrCad_ter_W = Nothing
			_EmpLocacaoFisica_ter_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter = Nothing
	End Class

	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
#End Region	

#Region "PROPRIEDADES_COM_AGGREGATE_PARAMETER"
	''' <summary>
	''' Follows the same pattern as WhereClause, but for aggregate parameters added through
	''' AddAggregateParameter. Unlike the where registration, no table name is passed.
	''' </summary>
	<ComVisible(False)>Public Class AggregateClause

	
		Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
		End Sub
	
	    Public ReadOnly Property TearOff() As TearOffAggregateParameter
        	    Get
            	    If _tearOff Is Nothing Then
                	    _tearOff = new TearOffAggregateParameter(Me)
	            End If
				Return _tearOff
	        End Get
    	End Property
		
		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>   
		Public class TearOffAggregateParameter
	
	
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read creates and registers another AggregateParameter for the column. The cached
		''' properties of AggregateClause come through here once per reset.
		''' </summary>
		Public ReadOnly Property Num_ter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ter, Parameters.Num_ter)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEst_ter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEst_ter, Parameters.NumEst_ter)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTerminal_ter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTerminal_ter, Parameters.CodTerminal_ter)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_ter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_ter, Parameters.Descr_ter)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_ter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_ter, Parameters.AtInat_ter)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_ter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ter, Parameters.DataCad_ter)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_ter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ter, Parameters.UsrCad_ter)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpLocacaoFisica_ter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpLocacaoFisica_ter, Parameters.EmpLocacaoFisica_ter)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_ter() As AggregateParameter 
			Get
				If _Num_ter_W Is Nothing Then
					_Num_ter_W = TearOff.Num_ter
				End If
				Return _Num_ter_W
			End Get
		End Property

		Public ReadOnly Property NumEst_ter() As AggregateParameter 
			Get
				If _NumEst_ter_W Is Nothing Then
					_NumEst_ter_W = TearOff.NumEst_ter
				End If
				Return _NumEst_ter_W
			End Get
		End Property

		Public ReadOnly Property CodTerminal_ter() As AggregateParameter 
			Get
				If _CodTerminal_ter_W Is Nothing Then
					_CodTerminal_ter_W = TearOff.CodTerminal_ter
				End If
				Return _CodTerminal_ter_W
			End Get
		End Property

		Public ReadOnly Property Descr_ter() As AggregateParameter 
			Get
				If _Descr_ter_W Is Nothing Then
					_Descr_ter_W = TearOff.Descr_ter
				End If
				Return _Descr_ter_W
			End Get
		End Property

		Public ReadOnly Property AtInat_ter() As AggregateParameter 
			Get
				If _AtInat_ter_W Is Nothing Then
					_AtInat_ter_W = TearOff.AtInat_ter
				End If
				Return _AtInat_ter_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ter() As AggregateParameter 
			Get
				If _DataCad_ter_W Is Nothing Then
					_DataCad_ter_W = TearOff.DataCad_ter
				End If
				Return _DataCad_ter_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ter() As AggregateParameter 
			Get
				If _UsrCad_ter_W Is Nothing Then
					_UsrCad_ter_W = TearOff.UsrCad_ter
				End If
				Return _UsrCad_ter_W
			End Get
		End Property

		Public ReadOnly Property EmpLocacaoFisica_ter() As AggregateParameter 
			Get
				If _EmpLocacaoFisica_ter_W Is Nothing Then
					_EmpLocacaoFisica_ter_W = TearOff.EmpLocacaoFisica_ter
				End If
				Return _EmpLocacaoFisica_ter_W
			End Get
		End Property

		Private _Num_ter_W As AggregateParameter = Nothing
		Private _NumEst_ter_W As AggregateParameter = Nothing
		Private _CodTerminal_ter_W As AggregateParameter = Nothing
		Private _Descr_ter_W As AggregateParameter = Nothing
		Private _AtInat_ter_W As AggregateParameter = Nothing
		Private _DataCad_ter_W As AggregateParameter = Nothing
		Private _UsrCad_ter_W As AggregateParameter = Nothing
		Private _EmpLocacaoFisica_ter_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears both the cached aggregate parameters and the Query's aggregate list, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_Num_ter_W = Nothing
		_NumEst_ter_W = Nothing
		_CodTerminal_ter_W = Nothing
		_Descr_ter_W = Nothing
		_AtInat_ter_W = Nothing
		_DataCad_ter_W = Nothing
		_UsrCad_ter_W = Nothing
		_EmpLocacaoFisica_ter_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter = Nothing
	End Class

	''' <summary>
	''' Created once per entity and tied to it, so aggregates added here belong to this entity's
	''' Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
#End Region	

#Region "PROPRIEDADES_COM_JOIN_PARAMETER"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list and exposes this table's columns as join
	''' conditions. JoinsProxy builds a new JoinClause on every index, so the _J caches live only as
	''' long as the instance in hand. Duplicates are prevented instead by the JoinConditions lookup
	''' in the TearOff.
	''' </summary>
	<ComVisible(False)>Public Class JoinClause

	
		Public Sub New(JParameter as JoinParameter)
            Me._joinparameter = JParameter
		End Sub
	
	    Public ReadOnly Property TearOff() As TearOffJoinParameter
        	    Get
            	    If _tearOff Is Nothing Then
                	    _tearOff = new TearOffJoinParameter(Me._joinparameter)
	            End If
				Return _tearOff
	        End Get
    	End Property
		
		#Region "JoinParameter TearOff's"
		<ComVisible(False)>   
		Public class TearOffJoinParameter
	
	
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub		
	
		''' <summary>
		''' Looks up an existing condition by column name first, so any JoinClause over the same
		''' JoinParameter returns the same JoinCondition. Only when none exists is a new Equal
		''' condition created, tagged with the table name, and added.
		''' </summary>
		Public ReadOnly Property Num_ter() As JoinCondition
			Get
				dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.Num_ter ) then
					where = Me._clause.JoinConditions( ColumnNames.Num_ter )
				Else
					where = new JoinCondition( ColumnNames.Num_ter, Parameters.Num_ter, "", WhereParameter.Operand.Equal, False, Nothing, "TerminaisPgto" )
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEst_ter() As JoinCondition
			Get
				dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.NumEst_ter ) then
					where = Me._clause.JoinConditions( ColumnNames.NumEst_ter )
				Else
					where = new JoinCondition( ColumnNames.NumEst_ter, Parameters.NumEst_ter, "", WhereParameter.Operand.Equal, False, Nothing, "TerminaisPgto" )
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTerminal_ter() As JoinCondition
			Get
				dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.CodTerminal_ter ) then
					where = Me._clause.JoinConditions( ColumnNames.CodTerminal_ter )
				Else
					where = new JoinCondition( ColumnNames.CodTerminal_ter, Parameters.CodTerminal_ter, "", WhereParameter.Operand.Equal, False, Nothing, "TerminaisPgto" )
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_ter() As JoinCondition
			Get
				dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.Descr_ter ) then
					where = Me._clause.JoinConditions( ColumnNames.Descr_ter )
				Else
					where = new JoinCondition( ColumnNames.Descr_ter, Parameters.Descr_ter, "", WhereParameter.Operand.Equal, False, Nothing, "TerminaisPgto" )
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_ter() As JoinCondition
			Get
				dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.AtInat_ter ) then
					where = Me._clause.JoinConditions( ColumnNames.AtInat_ter )
				Else
					where = new JoinCondition( ColumnNames.AtInat_ter, Parameters.AtInat_ter, "", WhereParameter.Operand.Equal, False, Nothing, "TerminaisPgto" )
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_ter() As JoinCondition
			Get
				dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.DataCad_ter ) then
					where = Me._clause.JoinConditions( ColumnNames.DataCad_ter )
				Else
					where = new JoinCondition( ColumnNames.DataCad_ter, Parameters.DataCad_ter, "", WhereParameter.Operand.Equal, False, Nothing, "TerminaisPgto" )
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_ter() As JoinCondition
			Get
				dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.UsrCad_ter ) then
					where = Me._clause.JoinConditions( ColumnNames.UsrCad_ter )
				Else
					where = new JoinCondition( ColumnNames.UsrCad_ter, Parameters.UsrCad_ter, "", WhereParameter.Operand.Equal, False, Nothing, "TerminaisPgto" )
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpLocacaoFisica_ter() As JoinCondition
			Get
				dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.EmpLocacaoFisica_ter ) then
					where = Me._clause.JoinConditions( ColumnNames.EmpLocacaoFisica_ter )
				Else
					where = new JoinCondition( ColumnNames.EmpLocacaoFisica_ter, Parameters.EmpLocacaoFisica_ter, "", WhereParameter.Operand.Equal, False, Nothing, "TerminaisPgto" )
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region	
		
		''' <summary>
		''' Passes the column name straight to the wrapped JoinParameter as a result column from the
		''' joined table.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as string)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the JoinParameter's condition dictionary and the cached fields together. Later
		''' reads then rebuild the conditions instead of returning ones no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_ter_J = Nothing
			_NumEst_ter_J = Nothing
			_CodTerminal_ter_J = Nothing
			_Descr_ter_J = Nothing
			_AtInat_ter_J = Nothing
			_DataCad_ter_J = Nothing
			_UsrCad_ter_J = Nothing
			_EmpLocacaoFisica_ter_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnFullname as string
			
			If FromJoinClause Is Nothing Then
				ColumnFullname = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnFullname = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			
			Dim JC As JoinCondition
			
			If _joinparameter.JoinConditions.ContainsKey( ColumnFullname ) then
				JC = _joinparameter.JoinConditions(ColumnFullname )
			Else
				JC = New JoinCondition(ColumnFullname, ColumnParameter, "" , Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(JC)
			End If
				Return JC
			End Function

		''' <summary>
		''' Cached per JoinClause instance, and the TearOff is asked only when the cache slot is
		''' empty.
		''' </summary>
		Public ReadOnly Property Num_ter() As JoinCondition 
			Get
				If _Num_ter_J Is Nothing Then
					_Num_ter_J = TearOff.Num_ter
				End If
				Return _Num_ter_J
			End Get
		End Property

		Public ReadOnly Property NumEst_ter() As JoinCondition 
			Get
				If _NumEst_ter_J Is Nothing Then
					_NumEst_ter_J = TearOff.NumEst_ter
				End If
				Return _NumEst_ter_J
			End Get
		End Property

		Public ReadOnly Property CodTerminal_ter() As JoinCondition 
			Get
				If _CodTerminal_ter_J Is Nothing Then
					_CodTerminal_ter_J = TearOff.CodTerminal_ter
				End If
				Return _CodTerminal_ter_J
			End Get
		End Property

		Public ReadOnly Property Descr_ter() As JoinCondition 
			Get
				If _Descr_ter_J Is Nothing Then
					_Descr_ter_J = TearOff.Descr_ter
				End If
				Return _Descr_ter_J
			End Get
		End Property

		Public ReadOnly Property AtInat_ter() As JoinCondition 
			Get
				If _AtInat_ter_J Is Nothing Then
					_AtInat_ter_J = TearOff.AtInat_ter
				End If
				Return _AtInat_ter_J
			End Get
		End Property

		Public ReadOnly Property DataCad_ter() As JoinCondition 
			Get
				If _DataCad_ter_J Is Nothing Then
					_DataCad_ter_J = TearOff.DataCad_ter
				End If
				Return _DataCad_ter_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_ter() As JoinCondition 
			Get
				If _UsrCad_ter_J Is Nothing Then
					_UsrCad_ter_J = TearOff.UsrCad_ter
				End If
				Return _UsrCad_ter_J
			End Get
		End Property

		Public ReadOnly Property EmpLocacaoFisica_ter() As JoinCondition 
			Get
				If _EmpLocacaoFisica_ter_J Is Nothing Then
					_EmpLocacaoFisica_ter_J = TearOff.EmpLocacaoFisica_ter
				End If
				Return _EmpLocacaoFisica_ter_J
			End Get
		End Property

		Private _Num_ter_J As JoinCondition = Nothing
		Private _NumEst_ter_J As JoinCondition = Nothing
		Private _CodTerminal_ter_J As JoinCondition = Nothing
		Private _Descr_ter_J As JoinCondition = Nothing
		Private _AtInat_ter_J As JoinCondition = Nothing
		Private _DataCad_ter_J As JoinCondition = Nothing
		Private _UsrCad_ter_J As JoinCondition = Nothing
		Private _EmpLocacaoFisica_ter_J As JoinCondition = Nothing
		private _joinparameter As JoinParameter
	
		Private _tearOff As TearOffJoinParameter = Nothing
	End Class

	''' <summary>
	''' Join list shared with the Query. Its default indexer wraps the named JoinParameter in a new
	''' JoinClause.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				Dim Join As JoinClause
				
				' An unknown alias yields Nothing rather than an error, so callers must check the
				' result before using it.
				If MyBase.Contains(JoinedAlias) Then
					Join = new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Join = Nothing
				End If
				
				Return Join
			End Get
		End Property
	
	End Class	
#End Region	

#Region "Insert Method"
	''' <summary>
	''' Shared validation step for AddNew, Insert and Alter. It runs the null checks of
	''' ValidaDadosNotNull and rethrows whatever they raise.
	''' </summary>
	Private Sub ValidaDados(objTerminaisPgtoInfo As TerminaisPgtoInfo)
		Try
			'Verificar valores Nulos
            ValidaDadosNotNull(objTerminaisPgtoInfo)
		Catch oerror As Exception
			Throw
		End Try
						
	End Sub

	Private Sub ValidaDELETE(Num_ter As Int32)
	End Sub

	''' <summary>
	''' Collects every missing required field before throwing, so one exception names them all. With
	''' CodTerminal_ter and UsrCad_ter both Nothing, the list is "CodTerminal_ter,UsrCad_ter,".
	''' NumEst_ter, AtInat_ter and EmpLocacaoFisica_ter are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objTerminaisPgtoInfo As TerminaisPgtoInfo)
		Dim stringTexto As String = ""
		Try
            If (objTerminaisPgtoInfo.CodTerminal_ter Is Nothing) Then
                stringTexto &= "CodTerminal_ter,"
            End If

            If (objTerminaisPgtoInfo.Descr_ter Is Nothing) Then
                stringTexto &= "Descr_ter,"
            End If

            ' DataCad_ter is a DateTime and cannot be Nothing, so it is compared with a fixed
            ' midnight value from CDate instead and counts as missing when equal to it.
            If (objTerminaisPgtoInfo.DataCad_ter = CDate("#12:00:00 AM#")) Then
                stringTexto &= "DataCad_ter,"
            End If

            If (objTerminaisPgtoInfo.UsrCad_ter Is Nothing) Then
                stringTexto &= "UsrCad_ter,"
            End If

            If stringTexto <> "" Then
                Throw New ExceptionValoresInvalidos("", stringTexto)
            End If
		Catch oerror As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Prepares a row for saving from the info object. When rows are loaded, it first looks for the
	''' info's key: a found row is overwritten in place, and otherwise a new row is added. Num_ter
	''' is not copied, so the key is left to the identity column or to the found row.
	''' </summary>
	Public Overloads Sub AddNew(objTerminaisPgtoInfo As TerminaisPgtoInfo)
		
		Try		
			'Valida Dados
			ValidaDados(objTerminaisPgtoInfo)

			If MyBase.RowCount <> 0 then
                ' FindByPrimaryKey moves the cursor. EOF afterwards means no loaded row has this
                ' key.
                MyBase.FindByPrimaryKey(objTerminaisPgtoInfo) 
				If Me.DefaultView.EOF then
					MyBase.AddNew()
				End If
			else
				MyBase.AddNew()							
			End If
			Me.NumEst_ter = objTerminaisPgtoInfo.NumEst_ter
			Me.CodTerminal_ter = objTerminaisPgtoInfo.CodTerminal_ter
			Me.Descr_ter = objTerminaisPgtoInfo.Descr_ter
			Me.AtInat_ter = objTerminaisPgtoInfo.AtInat_ter
			Me.DataCad_ter = objTerminaisPgtoInfo.DataCad_ter
			Me.UsrCad_ter = objTerminaisPgtoInfo.UsrCad_ter
			' EmpLocacaoFisica_ter is the only column copied with its null state kept. The other
			' columns are always set from the info's values.
			If objTerminaisPgtoInfo.IsColumnNull(objTerminaisPgtoInfo.ColumnNames().EmpLocacaoFisica_ter) Then
				MyBase.SetColumnNull(objTerminaisPgtoInfo.ColumnNames().EmpLocacaoFisica_ter)
			Else
				Me.EmpLocacaoFisica_ter = objTerminaisPgtoInfo.EmpLocacaoFisica_ter
			End If


		catch oerror as Exception
			Throw
		End Try
	End Sub
		
	''' <summary>
	''' Validates, lets the base class insert, and then returns the Num_ter read from the info
	''' object after that call.
	''' </summary>
	Public Function Insert(objTerminaisPgtoInfo As TerminaisPgtoInfo) As Int32
		Try
			ValidaDados(objTerminaisPgtoInfo)
			MyBase.Insert(objTerminaisPgtoInfo)
			Return objTerminaisPgtoInfo.Num_ter
		Catch oerror As Exception
			Throw
		End Try		
	End Function
#End Region

#Region "Alter Method"
	Public Sub Alter(objTerminaisPgtoInfo As TerminaisPgtoInfo)
		Try			
			' Validation runs before the base Alter, so an info missing required fields never
			' reaches it.
			ValidaDados(objTerminaisPgtoInfo)	
            MyBase.Alter(objTerminaisPgtoInfo)
		Catch oerror As Exception
			Throw
		End Try		
	End Sub		
#End Region

#Region "Delete Method"
	''' <summary>
	''' Builds an info object carrying only the key and sends it to the overload below, so both
	''' delete paths run the same steps.
	''' </summary>
	Public Sub Delete (ByVal Num_ter As Int32)
		
		Try
			ValidaDELETE(Num_ter)	
			'Instanciar Info
			Dim objTerminaisPgtoInfo As new TerminaisPgtoInfo
			objTerminaisPgtoInfo.Num_ter = Num_ter
			'Chamar o delete passando o Objeto
			Me.Delete(objTerminaisPgtoInfo)
		Catch oerror As Exception
			Throw
		End Try		
	End Sub
	
	''' <summary>
	''' After the base delete, the loaded recordset is kept in step. If rows are loaded, the
	''' position and filter are saved, the row with the same key is found, removed from DefaultView
	''' and accepted, and then the position and filter are restored.
	''' </summary>
	Public Sub Delete(objTerminaisPgtoInfo As TerminaisPgtoInfo)
	dim oTerminaisPgto As New TerminaisPgto
		Try
			ValidaDELETE(objTerminaisPgtoInfo.Num_ter)
			MyBase.Delete(objTerminaisPgtoInfo)
			If MyBase.RowCount <> 0 then
                MyBase.ArmazenarPosicaoEFiltro()
				' A fresh info object holding only the key is used for the search, so only Num_ter
				' is carried into FindByPrimaryKey.
				Dim objInfo As new TerminaisPgtoInfo
				objInfo.Num_ter = objTerminaisPgtoInfo.Num_ter				
				MyBase.FindByPrimaryKey(objInfo)
				If Me.DefaultView.EOF = False Then
					' Only the current row is deleted and accepted, so pending changes on other
					' rows are not accepted by this step.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)					
				End If
                MyBase.RestaurarPosicaoFiltro()
			End If
		Catch oerror As Exception
			Throw
		End Try
	End Sub	
#End Region	

#Region "GetInfoData"
	''' <summary>
	''' It copies the current row into a new info object. When EOF or BOF is true, so that there
	''' is no current row, no fields are copied, and a blank info object is returned.
	''' </summary>
	Public Function GetInfoData() As TerminaisPgtoInfo
		Dim ResultInfo As New TerminaisPgtoInfo
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
				ResultInfo.Num_ter = Me.Num_ter
				ResultInfo.NumEst_ter = Me.NumEst_ter
				ResultInfo.CodTerminal_ter = Me.CodTerminal_ter
				ResultInfo.Descr_ter = Me.Descr_ter
				ResultInfo.AtInat_ter = Me.AtInat_ter
				ResultInfo.DataCad_ter = Me.DataCad_ter
				ResultInfo.UsrCad_ter = Me.UsrCad_ter
				' A null EmpLocacaoFisica_ter is left at the info object's default instead of
				' being read through the Int16 getter.
				If Not MyBase.IsColumnNull(ColumnNames.EmpLocacaoFisica_ter) Then
				ResultInfo.EmpLocacaoFisica_ter = Me.EmpLocacaoFisica_ter
				End If
		End If
		Return ResultInfo
	End Function	
	
#End Region

End Class
