' Maps rows of the PlanoSaudeEmpresa table onto an entity built on SqlClientEntity, with typed and
' string accessors for its seven columns, SQL builders for insert, update and delete, and builders
' for where, aggregate and join conditions. Callers load rows with LoadAll or LoadByPrimaryKey,
' read the current row through the column properties or GetInfoData, and write through AddNew,
' Insert, Alter and Delete. Those write methods take a PlanoSaudeEmpresaInfo, and every path
' except Delete runs the ValidaDados checks first. The key is Codpls_PlsEmp plus NumSeq_PlsEmp,
' and NumSeq_PlsEmp is the identity column that the insert command reads back through an output
' parameter. The where, aggregate and join builders register their parameters on the entity's
' Query object, and their Reset methods flush them from it.
Option Strict Off
Option Explicit On

Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' MustInherit, so instances come from a derived class such as PlanoSaudeEmpresa, which Delete
''' constructs; all column access, loading and command execution go through the SqlClientEntity
''' base.
''' </summary>
Public MustInherit Class _PlanoSaudeEmpresa
	Inherits SqlClientEntity
	
	
	Public Sub New() 
		' QuerySource is the table name in every statement built here and the table passed when
		' where parameters are registered, so changing it changes all of them together.
		Me.QuerySource = "PlanoSaudeEmpresa"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
	
		Dim dicParameters As ListDictionary = Nothing	
		
		
		' Runs a plain text SELECT of every column with no parameters, so the whole table is
		' loaded; the Boolean result comes straight from LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, dicParameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codpls_PlsEmp As Int32 , ByVal NumSeq_PlsEmp As Int32) As Boolean
		
		' Both key values go into the dictionary under the parameters @Codpls_PlsEmp and
		' @NumSeq_PlsEmp, and CriaDeclaracaoParametros turns that dictionary into the text placed
		' before the SELECT.
		Dim dicParameters As ListDictionary = New ListDictionary
		Dim _WhereString As String = ""
        Dim sqlTemp As String
		
		dicParameters.Add(_PlanoSaudeEmpresa.Parameters.Codpls_PlsEmp, Codpls_PlsEmp)
		dicParameters.Add(_PlanoSaudeEmpresa.Parameters.NumSeq_PlsEmp, NumSeq_PlsEmp)
		
		
        sqlTemp = UAUADODBUtil.CriaDeclaracaoParametros(dicParameters)

        ' _WhereString is still empty at this point, so the text ends in "WHERE "; the key
        ' condition is appended only in the return statement below, after GetWherePrimaryKey has
        ' filled _WhereString.
        sqlTemp = sqlTemp & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
        _WhereString = MyBase.GetWherePrimaryKey
		' The final command is the parameter text, then SELECT * FROM [PlanoSaudeEmpresa] WHERE,
		' then the primary-key condition, run as adCmdText with the two key values from
		' dicParameters.
		Return MyBase.LoadFromSql(sqlTemp + _WhereString, dicParameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

    
	Public Function ColumnNamesCOM() As PlanoSaudeEmpresaColumnNames
		' A Static local in an instance method keeps one PlanoSaudeEmpresaColumnNames per entity
		' instance; it is created on the first call and the same object is returned afterwards.
		Static objColumnNames As PlanoSaudeEmpresaColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New PlanoSaudeEmpresaColumnNames()
		End If
		Return objColumnNames
	End Function
	
	''' <summary>
	''' Every property here builds a new parameter on each read, so two reads never return the same
	''' object and a value set on one does not reach another; the command builders append these
	''' fresh objects.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters 

		''' <summary>
		''' Se tornando com o Schema ADO compatível com banco de dados, cria um novo ADODB.Parameter para a column Codpls_PlsEmp.
		''' </summary>
		''' <value>Um ADODB.Parameter com ParameterName apropriado. Value é DBNUll.Value</value>
		''' <remarks></remarks>
		Public Shared ReadOnly Property Codpls_PlsEmp() As UAUADODB.Parameter
			Get
				Dim p As UAUADODB.Parameter
				' Size 0 is passed for the fixed-size types; only UsrAlt_PlsEmp below gives a
				' length, 8, to match its VarChar type.
				p = UAUADODBUtil.CriaADODBAParameter("@Codpls_PlsEmp", System.Data.SqlDbType.Int, 0)
				Return p
			End Get
		End Property
	
		''' <summary>
		''' Se tornando com o Schema ADO compatível com banco de dados, cria um novo ADODB.Parameter para a column NumSeq_PlsEmp.
		''' </summary>
		''' <value>Um ADODB.Parameter com ParameterName apropriado. Value é DBNUll.Value</value>
		''' <remarks></remarks>
		Public Shared ReadOnly Property NumSeq_PlsEmp() As UAUADODB.Parameter
			Get
				Dim p As UAUADODB.Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@NumSeq_PlsEmp", System.Data.SqlDbType.Int, 0)
				Return p
			End Get
		End Property
	
		''' <summary>
		''' Se tornando com o Schema ADO compatível com banco de dados, cria um novo ADODB.Parameter para a column CodEmp_PlsEmp.
		''' </summary>
		''' <value>Um ADODB.Parameter com ParameterName apropriado. Value é DBNUll.Value</value>
		''' <remarks></remarks>
		Public Shared ReadOnly Property CodEmp_PlsEmp() As UAUADODB.Parameter
			Get
				Dim p As UAUADODB.Parameter
				' CodEmp_PlsEmp is SmallInt, which is why its entity property is Int16 and goes
				' through GetShort and SetShort.
				p = UAUADODBUtil.CriaADODBAParameter("@CodEmp_PlsEmp", System.Data.SqlDbType.SmallInt, 0)
				Return p
			End Get
		End Property
	
		''' <summary>
		''' Se tornando com o Schema ADO compatível com banco de dados, cria um novo ADODB.Parameter para a column DataInicio_PlsEmp.
		''' </summary>
		''' <value>Um ADODB.Parameter com ParameterName apropriado. Value é DBNUll.Value</value>
		''' <remarks></remarks>
		Public Shared ReadOnly Property DataInicio_PlsEmp() As UAUADODB.Parameter
			Get
				Dim p As UAUADODB.Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@DataInicio_PlsEmp", System.Data.SqlDbType.DateTime, 0)
				Return p
			End Get
		End Property
	
		''' <summary>
		''' Se tornando com o Schema ADO compatível com banco de dados, cria um novo ADODB.Parameter para a column DataTermino_PlsEmp.
		''' </summary>
		''' <value>Um ADODB.Parameter com ParameterName apropriado. Value é DBNUll.Value</value>
		''' <remarks></remarks>
		Public Shared ReadOnly Property DataTermino_PlsEmp() As UAUADODB.Parameter
			Get
				Dim p As UAUADODB.Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@DataTermino_PlsEmp", System.Data.SqlDbType.DateTime, 0)
				Return p
			End Get
		End Property
	
		''' <summary>
		''' Se tornando com o Schema ADO compatível com banco de dados, cria um novo ADODB.Parameter para a column UsrAlt_PlsEmp.
		''' </summary>
		''' <value>Um ADODB.Parameter com ParameterName apropriado. Value é DBNUll.Value</value>
		''' <remarks></remarks>
		Public Shared ReadOnly Property UsrAlt_PlsEmp() As UAUADODB.Parameter
			Get
				Dim p As UAUADODB.Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@UsrAlt_PlsEmp", System.Data.SqlDbType.VarChar, 8)
				Return p
			End Get
		End Property
	
		''' <summary>
		''' Se tornando com o Schema ADO compatível com banco de dados, cria um novo ADODB.Parameter para a column DataAlt_PlsEmp.
		''' </summary>
		''' <value>Um ADODB.Parameter com ParameterName apropriado. Value é DBNUll.Value</value>
		''' <remarks></remarks>
		Public Shared ReadOnly Property DataAlt_PlsEmp() As UAUADODB.Parameter
			Get
				Dim p As UAUADODB.Parameter
				p = UAUADODBUtil.CriaADODBAParameter("@DataAlt_PlsEmp", System.Data.SqlDbType.DateTime, 0)
				Return p
			End Get
		End Property
	
	End Class
	
	''' <summary>
	''' Plain constants whose values equal their names; the where, aggregate and join builders pass
	''' them as the column part of each parameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const Codpls_PlsEmp As String = "Codpls_PlsEmp"
		Public Const NumSeq_PlsEmp As String = "NumSeq_PlsEmp"
		Public Const CodEmp_PlsEmp As String = "CodEmp_PlsEmp"
		Public Const DataInicio_PlsEmp As String = "DataInicio_PlsEmp"
		Public Const DataTermino_PlsEmp As String = "DataTermino_PlsEmp"
		Public Const UsrAlt_PlsEmp As String = "UsrAlt_PlsEmp"
		Public Const DataAlt_PlsEmp As String = "DataAlt_PlsEmp"
	End Class
	
    ''' <summary>
    ''' ColumnNames is marked ComVisible(False), so this class gives COM callers the same strings as
    ''' read-only properties; ColumnNamesCOM hands out one instance per entity.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
	Public Class PlanoSaudeEmpresaColumnNames
 	
		Public ReadOnly Property Codpls_PlsEmp() As String
			Get
				Return "Codpls_PlsEmp"
			End Get
		End Property	
	
		Public ReadOnly Property NumSeq_PlsEmp() As String
			Get
				Return "NumSeq_PlsEmp"
			End Get
		End Property	
	
		Public ReadOnly Property CodEmp_PlsEmp() As String
			Get
				Return "CodEmp_PlsEmp"
			End Get
		End Property	
	
		Public ReadOnly Property DataInicio_PlsEmp() As String
			Get
				Return "DataInicio_PlsEmp"
			End Get
		End Property	
	
		Public ReadOnly Property DataTermino_PlsEmp() As String
			Get
				Return "DataTermino_PlsEmp"
			End Get
		End Property	
	
		Public ReadOnly Property UsrAlt_PlsEmp() As String
			Get
				Return "UsrAlt_PlsEmp"
			End Get
		End Property	
	
		Public ReadOnly Property DataAlt_PlsEmp() As String
			Get
				Return "DataAlt_PlsEmp"
			End Get
		End Property	
	
	End Class
	
	''' <summary>
	''' One MyFields per entity; each typed accessor passes its slot from here, with the column
	''' name, to MyBase.GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()
	
	Private Class MyFields
	
		Public Property Codpls_PlsEmp As UAUADODB.Field
		
		Public Property NumSeq_PlsEmp As UAUADODB.Field
		
		Public Property CodEmp_PlsEmp As UAUADODB.Field
		
		Public Property DataInicio_PlsEmp As UAUADODB.Field
		
		Public Property DataTermino_PlsEmp As UAUADODB.Field
		
		Public Property UsrAlt_PlsEmp As UAUADODB.Field
		
		Public Property DataAlt_PlsEmp As UAUADODB.Field
		
	End Class
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.Codpls_PlsEmp
	''' </summary>
	Public Overridable Property [Codpls_PlsEmp] As Int32
		Get
				' Reads the column from the current row, so the result depends on where the cursor
				' stands after a load, FindByPrimaryKey or Item.
				Return MyBase.GetInteger(MyBase.GetField(fields.Codpls_PlsEmp, "Codpls_PlsEmp"))
		End Get
		Set(ByVal value As Int32)
   				' Writes go to the current row in memory; they reach the database only through the
   				' insert or update commands built below.
   				MyBase.SetInteger(MyBase.GetField(fields.Codpls_PlsEmp, "Codpls_PlsEmp"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.NumSeq_PlsEmp
	''' </summary>
	Public Overridable Property [NumSeq_PlsEmp] As Int32
		Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumSeq_PlsEmp, "NumSeq_PlsEmp"))
		End Get
		Set(ByVal value As Int32)
   				MyBase.SetInteger(MyBase.GetField(fields.NumSeq_PlsEmp, "NumSeq_PlsEmp"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.CodEmp_PlsEmp
	''' </summary>
	Public Overridable Property [CodEmp_PlsEmp] As Int16
		Get
				' Int16 reads and writes match the SmallInt parameter type declared for this
				' column.
				Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_PlsEmp, "CodEmp_PlsEmp"))
		End Get
		Set(ByVal value As Int16)
   				MyBase.SetShort(MyBase.GetField(fields.CodEmp_PlsEmp, "CodEmp_PlsEmp"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.DataInicio_PlsEmp
	''' </summary>
	Public Overridable Property [DataInicio_PlsEmp] As DateTime
		Get
				' The DateTime accessors read the current row like the others; for a NULL column
				' GetInfoData and AddNew first ask IsColumnNull before calling them.
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_PlsEmp, "DataInicio_PlsEmp"))
		End Get
		Set(ByVal value As DateTime)
   				MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_PlsEmp, "DataInicio_PlsEmp"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.DataTermino_PlsEmp
	''' </summary>
	Public Overridable Property [DataTermino_PlsEmp] As DateTime
		Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_PlsEmp, "DataTermino_PlsEmp"))
		End Get
		Set(ByVal value As DateTime)
   				MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_PlsEmp, "DataTermino_PlsEmp"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.UsrAlt_PlsEmp
	''' </summary>
	Public Overridable Property [UsrAlt_PlsEmp] As [String]
		Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_PlsEmp, "UsrAlt_PlsEmp"))
		End Get
		Set(ByVal value As [String])
   				MyBase.SetString(MyBase.GetField(fields.UsrAlt_PlsEmp, "UsrAlt_PlsEmp"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.DataAlt_PlsEmp
	''' </summary>
	Public Overridable Property [DataAlt_PlsEmp] As DateTime
		Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_PlsEmp, "DataAlt_PlsEmp"))
		End Get
		Set(ByVal value As DateTime)
   				MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_PlsEmp, "DataAlt_PlsEmp"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.Codpls_PlsEmp
	''' </summary>
	Public Overridable Property [s_Codpls_PlsEmp] As String
		Get
			' A NULL column reads as an empty string instead of being passed to
			' GetIntegerAsString.
			If MyBase.IsColumnNull("Codpls_PlsEmp") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Codpls_PlsEmp, "Codpls_PlsEmp"))
		End Get
		Set
			' VB string comparison treats Nothing as equal to String.Empty, so assigning either
			' Nothing or "" makes the column NULL; any other text is converted by
			' SetIntegerAsString and stored through the typed Codpls_PlsEmp property.
			If String.Empty = value Then
				MyBase.SetColumnNull("Codpls_PlsEmp")
			Else
				Me.Codpls_PlsEmp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.NumSeq_PlsEmp
	''' </summary>
	Public Overridable Property [s_NumSeq_PlsEmp] As String
		Get
			If MyBase.IsColumnNull("NumSeq_PlsEmp") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeq_PlsEmp, "NumSeq_PlsEmp"))
		End Get
		Set
			' Same rule as s_Codpls_PlsEmp: Nothing or "" sets NULL, anything else is converted
			' and stored through NumSeq_PlsEmp.
			If String.Empty = value Then
				MyBase.SetColumnNull("NumSeq_PlsEmp")
			Else
				Me.NumSeq_PlsEmp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.CodEmp_PlsEmp
	''' </summary>
	Public Overridable Property [s_CodEmp_PlsEmp] As String
		Get
			' A NULL CodEmp_PlsEmp reads as an empty string; otherwise GetShortAsString formats
			' the Int16 value.
			If MyBase.IsColumnNull("CodEmp_PlsEmp") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_PlsEmp, "CodEmp_PlsEmp"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("CodEmp_PlsEmp")
			Else
				Me.CodEmp_PlsEmp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.DataInicio_PlsEmp
	''' </summary>
	Public Overridable Property [s_DataInicio_PlsEmp] As String
		Get
			If MyBase.IsColumnNull("DataInicio_PlsEmp") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_PlsEmp, "DataInicio_PlsEmp"))
		End Get
		Set
			' Nothing or "" makes DataInicio_PlsEmp NULL; other text is converted by
			' SetDateTimeAsString before being stored through the DateTime property.
			If String.Empty = value Then
				MyBase.SetColumnNull("DataInicio_PlsEmp")
			Else
				Me.DataInicio_PlsEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.DataTermino_PlsEmp
	''' </summary>
	Public Overridable Property [s_DataTermino_PlsEmp] As String
		Get
			If MyBase.IsColumnNull("DataTermino_PlsEmp") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_PlsEmp, "DataTermino_PlsEmp"))
		End Get
		Set
			' This is how a caller clears the optional DataTermino_PlsEmp by text: an empty string
			' stores NULL rather than a date.
			If String.Empty = value Then
				MyBase.SetColumnNull("DataTermino_PlsEmp")
			Else
				Me.DataTermino_PlsEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.UsrAlt_PlsEmp
	''' </summary>
	Public Overridable Property [s_UsrAlt_PlsEmp] As String
		Get
			If MyBase.IsColumnNull("UsrAlt_PlsEmp") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_PlsEmp, "UsrAlt_PlsEmp"))
		End Get
		Set
			' Because "" is turned into NULL here, an empty user string cannot be stored as text
			' through this property; it becomes NULL.
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrAlt_PlsEmp")
			Else
				Me.UsrAlt_PlsEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Maps to PlanoSaudeEmpresa.DataAlt_PlsEmp
	''' </summary>
	Public Overridable Property [s_DataAlt_PlsEmp] As String
		Get
			If MyBase.IsColumnNull("DataAlt_PlsEmp") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_PlsEmp, "DataAlt_PlsEmp"))
		End Get
		Set
			' Same empty-to-NULL rule for DataAlt_PlsEmp, even though ValidaDadosNotNull treats
			' that column as required for info objects.
			If String.Empty = value Then
				MyBase.SetColumnNull("DataAlt_PlsEmp")
			Else
				Me.DataAlt_PlsEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Private _whereClause As WhereClause = Nothing	
	Public ReadOnly Property  Where () As WhereClause 
		Get
			If _whereClause Is Nothing Then
				' Created once per entity and reused, so the cached per-column parameters inside
				' WhereClause persist until WhereClauseReset is called.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

    
	
    Private _aggregateClause As AggregateClause = Nothing	
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			  If _aggregateClause Is Nothing Then
				  ' Same lazy, one-per-entity pattern as Where; the cached aggregate parameters
				  ' persist until AggregateClauseReset.
				  _aggregateClause = New AggregateClause(Me)
			  End If
			  Return _aggregateClause
		End Get
	End Property
	
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.CommandClass()
		Dim strColumns As StringBuilder = New StringBuilder()
		Dim strValues As StringBuilder = New StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	    
		' CreateParameters appends all seven parameters with NumSeq_PlsEmp last; that order
		' matters because ADO binds the '?' markers by position.
		CreateParameters(cmd)
		 
		Dim p as UAUADODB.Parameter
			
		Dim cParam as UAUADODB.Parameter
		For Each cParam In  cmd.Parameters 
			' The identity column is left out of the column and value lists; the match is by
			' parameter name, "@NumSeq_PlsEmp", taken from a freshly built parameter.
			If cParam.Name <> _PlanoSaudeEmpresa.Parameters.NumSeq_PlsEmp.Name Then
				strColumns.Append("[")
				' The column name is the parameter name without its '@', so "@CodEmp_PlsEmp"
				' becomes "[CodEmp_PlsEmp],".
				strColumns.Append(cParam.Name.Replace("@", ""))
				strColumns.Append("],")
				strValues.Append("?,")
			End If
		Next

		p = New UAUADODB.ParameterClass
		' The NumSeq_PlsEmp parameter already appended to the command is fetched by name and
		' switched to output so it receives the identity value.
		p = cmd.Parameters(_PlanoSaudeEmpresa.Parameters.NumSeq_PlsEmp.Name)
		p.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

      
		' With the six remaining columns this gives INSERT INTO [PlanoSaudeEmpresa]
		' ([Codpls_PlsEmp],...,[DataAlt_PlsEmp]) VALUES (?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY();
		' ToString(0, Length - 1) drops each trailing comma, and the seventh '?' binds to
		' NumSeq_PlsEmp because it is the last parameter appended.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  " _
            , New [Object]() {Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1), "?"})
		
		Return cmd
	
	End Function
		
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command
		cmd = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	    
		' The same seven parameters in the same order as the insert; GetSQLUpdate builds the
		' statement text from this collection, so any change to CreateParameters also changes the
		' update.
		CreateParameters(cmd)
		 
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
	
		Return cmd
	
	End Function	
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
	
		Dim cmd As UAUADODB.Command
        Dim KeysAndValues As New StringBuilder()
		cmd = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		' Only the two key parameters are appended, in key order, to feed the primary-key
		' condition; unlike insert and update, no other column is bound.
		cmd.Parameters.Append(_PlanoSaudeEmpresa.Parameters.Codpls_PlsEmp)
        cmd.Parameters.Append(_PlanoSaudeEmpresa.Parameters.NumSeq_PlsEmp)

		' The text that CriaDeclaracaoParametros builds from these two parameters comes first, and
		' the DELETE statement is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		
		Return cmd
	
	End Function	
	
	''' <summary>
	''' This order works with GetInsertCommand: NumSeq_PlsEmp must stay last so the trailing '?' of
	''' the SCOPE_IDENTITY select binds to it, while the other six follow the column list in the
	''' INSERT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(_PlanoSaudeEmpresa.Parameters.Codpls_PlsEmp)
		cmd.Parameters.Append(_PlanoSaudeEmpresa.Parameters.CodEmp_PlsEmp)
		cmd.Parameters.Append(_PlanoSaudeEmpresa.Parameters.DataInicio_PlsEmp)
		cmd.Parameters.Append(_PlanoSaudeEmpresa.Parameters.DataTermino_PlsEmp)
		cmd.Parameters.Append(_PlanoSaudeEmpresa.Parameters.UsrAlt_PlsEmp)
		cmd.Parameters.Append(_PlanoSaudeEmpresa.Parameters.DataAlt_PlsEmp)
		cmd.Parameters.Append(_PlanoSaudeEmpresa.Parameters.NumSeq_PlsEmp)
		
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The composite key, in the same order as the arguments of LoadByPrimaryKey and Delete.
		Return New String() {"Codpls_PlsEmp", "NumSeq_PlsEmp"}
	End Function
    Protected  Overrides Function GetIdentityField() As String
		' The identity column that GetInsertCommand leaves out of its column list and reads back
		' through SCOPE_IDENTITY.
		return "NumSeq_PlsEmp"
	End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. An Index
    ''' at or beyond RowCount moves to the last row, and zero or a negative Index stops on the first
    ''' row. For example, with RowCount 5, Index 2 lands on the third row and Index 7 ends on the
    ''' fifth.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        Dim i As Int32
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' An upper bound of RowCount - 2 gives RowCount - 1 moves, ending on the last row;
            ' with RowCount 0 or 1 the loop does not run and the cursor stays where Rewind left
            ' it.
            For i = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next i
            Exit Sub
        End If
        If (Index <= 0) Then
            Me.Rewind()
            Exit Sub
        End If
        Me.Rewind()
        ' This branch is reached only when 1 <= Index < RowCount, so each of the Index moves lands
        ' on an existing row.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next i
    End Sub

    Private _joins As JoinsProxy = Nothing


    Public ReadOnly Property [Joins]() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' The proxy is created and handed to Query.SetJoins only once, so every later read
                ' of Joins returns the same list that the query holds.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


	Private Sub ValidaDados(ByVal objPlanoSaudeEmpresaInfo as PlanoSaudeEmpresaInfo)
		Try 
			' Only the not-null check runs; the bare Throw in the Catch rethrows the original
			' exception with its stack trace.
			ValidaDadosNotNull(objPlanoSaudeEmpresaInfo)
		Catch ex as Exception
			  Throw        
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Codpls_PlsEmp As Int32, ByVal NumSeq_PlsEmp As Int32)

	End Sub	

	
	Private Sub ValidaDadosNotNull(ByVal objPlanoSaudeEmpresaInfo As PlanoSaudeEmpresaInfo)
	
		' Names of missing required fields are collected into one comma-separated string, so a
		' single exception reports all of them at once.
		Dim strCamposObrigatorios As String =""
		
		Try
  		
			' The literal #12:00:00 AM# is midnight on 1 January of year 1, the value an unset
			' DateTime holds, so that value counts as missing.
			If objPlanoSaudeEmpresaInfo.DataInicio_PlsEmp = #12:00:00 AM# Then
				strCamposObrigatorios = strCamposObrigatorios + "DataInicio_PlsEmp,"
			End If
  		
			' Only Nothing counts as missing here; an empty string passes this check.
			If objPlanoSaudeEmpresaInfo.UsrAlt_PlsEmp Is Nothing Then
				strCamposObrigatorios = strCamposObrigatorios + "UsrAlt_PlsEmp,"
			End If
  		
			If objPlanoSaudeEmpresaInfo.DataAlt_PlsEmp = #12:00:00 AM# Then
				strCamposObrigatorios = strCamposObrigatorios + "DataAlt_PlsEmp,"
			End If
			
			' For example, an unset DataInicio_PlsEmp and UsrAlt_PlsEmp give
			' "DataInicio_PlsEmp,UsrAlt_PlsEmp," with its trailing comma as the second argument;
			' Codpls_PlsEmp, CodEmp_PlsEmp and DataTermino_PlsEmp are not checked.
			If strCamposObrigatorios <> "" Then
				Throw New ExceptionValoresInvalidos("", strCamposObrigatorios)		
			End If
		
	   	Catch ex As Exception
			Throw       
	   	End Try
   
   	End Sub
	
    ''' <summary>
    ''' Stages the info's values in the in-memory rows without running any command: a loaded row
    ''' with the same key is overwritten, and otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanoSaudeEmpresaInfo As PlanoSaudeEmpresaInfo ) 
	
		
		Try
			
			'Valida os dados 
			ValidaDados(objPlanoSaudeEmpresaInfo)
			' With rows loaded, FindByPrimaryKey moves to the row whose key matches the info, and
			' a new row is added only when none matches (EOF); calling this twice with the same
			' key therefore edits one row instead of creating two.
			If MyBase.RowCount <> 0 Then
				'Tenta Carregar o objeto para ver se já existe
				MyBase.FindByPrimaryKey(objPlanoSaudeEmpresaInfo)
				If Me.DefaultView.EOF Then
					'Se não existir adiciona uma linha no objeto		
					MyBase.AddNew()
				End If			
			Else				
				'Se não existir adiciona uma linha no objeto		
				MyBase.AddNew()
			End If
			
			'Preenchi os Dados
			Me.Codpls_PlsEmp = objPlanoSaudeEmpresaInfo.Codpls_PlsEmp
			' NumSeq_PlsEmp is not copied from the info; on a new row it stays unset, as the
			' identity column named by GetIdentityField.
			Me.CodEmp_PlsEmp = objPlanoSaudeEmpresaInfo.CodEmp_PlsEmp
			Me.DataInicio_PlsEmp = objPlanoSaudeEmpresaInfo.DataInicio_PlsEmp
			' DataTermino_PlsEmp is the only column copied with a null check, so a NULL in the
			' info stays NULL here instead of becoming the info's default DateTime.
			If objPlanoSaudeEmpresaInfo.IsColumnNull(objPlanoSaudeEmpresaInfo.ColumnNames().DataTermino_PlsEmp) Then
				MyBase.SetColumnNull(objPlanoSaudeEmpresaInfo.ColumnNames().DataTermino_PlsEmp)
			Else
				Me.DataTermino_PlsEmp = objPlanoSaudeEmpresaInfo.DataTermino_PlsEmp
			End If
			Me.UsrAlt_PlsEmp = objPlanoSaudeEmpresaInfo.UsrAlt_PlsEmp
			Me.DataAlt_PlsEmp = objPlanoSaudeEmpresaInfo.DataAlt_PlsEmp
			
		Catch ex As Exception
			Throw        
		End Try		
		
	End Sub
	
    Public Overloads Function Insert(ByVal objPlanoSaudeEmpresaInfo as PlanoSaudeEmpresaInfo ) As Int32
		
		Try 
			'Valida os dados 
			ValidaDados(objPlanoSaudeEmpresaInfo)
			' Validation runs before MyBase.Insert, so a record missing a required field raises
			' ExceptionValoresInvalidos before the insert is attempted.
			MyBase.Insert(objPlanoSaudeEmpresaInfo)
			' Returns the NumSeq_PlsEmp held by the info object after MyBase.Insert has run with
			' it.
			Return objPlanoSaudeEmpresaInfo.NumSeq_PlsEmp
		Catch ex as Exception
            Throw        
		End Try

	End Function
	
	Public Overloads Sub Alter(ByVal objPlanoSaudeEmpresaInfo As PlanoSaudeEmpresaInfo ) 
		
		Try 
			'Valida os dados 
			ValidaDados(objPlanoSaudeEmpresaInfo)
			' The same checks as Insert run first, so a record lacking DataInicio_PlsEmp,
			' UsrAlt_PlsEmp or DataAlt_PlsEmp is rejected before MyBase.Alter.
			MyBase.Alter(objPlanoSaudeEmpresaInfo)
		Catch ex as Exception
			  Throw        
		End Try
		
	End Sub
		
	Public Overloads Sub Delete(ByVal Codpls_PlsEmp As Int32 , ByVal NumSeq_PlsEmp As Int32) 
	
		Try
            ValidaDELETE(Codpls_PlsEmp, NumSeq_PlsEmp)
	
			' Only the two key fields are set; the other fields keep their defaults and are not
			' validated on the delete path.
			Dim  objPlanoSaudeEmpresaInfo as PlanoSaudeEmpresaInfo = New PlanoSaudeEmpresaInfo()
			
 			objPlanoSaudeEmpresaInfo.Codpls_PlsEmp = Codpls_PlsEmp
			objPlanoSaudeEmpresaInfo.NumSeq_PlsEmp = NumSeq_PlsEmp
			Me.Delete(objPlanoSaudeEmpresaInfo)
			
		Catch ex As Exception
			Throw        
		End Try
		
	End Sub
	
	Public Overloads Sub Delete(ByVal objPlanoSaudeEmpresaInfo As PlanoSaudeEmpresaInfo) 
	
	    Dim ObjPlanoSaudeEmpresa As _PlanoSaudeEmpresa = New PlanoSaudeEmpresa
		
		Try 
            'Valida os dados 
            ValidaDELETE(objPlanoSaudeEmpresaInfo.Codpls_PlsEmp, objPlanoSaudeEmpresaInfo.NumSeq_PlsEmp)

			' The database delete comes first; the loaded rows are adjusted afterwards, and only
			' when some are loaded.
			MyBase.Delete(objPlanoSaudeEmpresaInfo)	

			If MyBase.RowCount <> 0 Then
				' Position and filter are saved because FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro puts them back after the local row has been removed.
				MyBase.ArmazenarPosicaoEFiltro()
				
				' A fresh info object carries just the two key values into FindByPrimaryKey.
				Dim ObjPlanoSaudeEmpresaTemp As PlanoSaudeEmpresaInfo = new PlanoSaudeEmpresaInfo()
				
				ObjPlanoSaudeEmpresaTemp.Codpls_PlsEmp = objPlanoSaudeEmpresaInfo.Codpls_PlsEmp
				ObjPlanoSaudeEmpresaTemp.NumSeq_PlsEmp = objPlanoSaudeEmpresaInfo.NumSeq_PlsEmp
				MyBase.FindByPrimaryKey(ObjPlanoSaudeEmpresaTemp)
				
				If MyBase.DefaultView.EOF = False Then
					' When the deleted key is among the loaded rows, that current row is deleted
					' and the change accepted, so the local rows stop showing it; a key that is
					' not loaded leaves them unchanged.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex as Exception
			Throw        
		End Try
		
	End Sub
	
    ' --> Início Método Anterior
    Public Function GetInfoData() As PlanoSaudeEmpresaInfo
        Dim objPlanoSaudeEmpresaInfo As PlanoSaudeEmpresaInfo = New PlanoSaudeEmpresaInfo()
        ' This test is false when EOF or BOF is true, that is, when there is no current row. In
        ' that case an info object with no values set is returned.
        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
            ' All seven columns are read from the current row through the typed properties.
            objPlanoSaudeEmpresaInfo.Codpls_PlsEmp = Me.Codpls_PlsEmp
            objPlanoSaudeEmpresaInfo.NumSeq_PlsEmp = Me.NumSeq_PlsEmp
            objPlanoSaudeEmpresaInfo.CodEmp_PlsEmp = Me.CodEmp_PlsEmp
            objPlanoSaudeEmpresaInfo.DataInicio_PlsEmp = Me.DataInicio_PlsEmp
            ' A NULL DataTermino_PlsEmp is skipped, so the info keeps its own default for that
            ' field; this matches the null handling in AddNew.
            If Not MyBase.IsColumnNull("DataTermino_PlsEmp") Then
                objPlanoSaudeEmpresaInfo.DataTermino_PlsEmp = Me.DataTermino_PlsEmp
            End If
            objPlanoSaudeEmpresaInfo.UsrAlt_PlsEmp = Me.UsrAlt_PlsEmp
            objPlanoSaudeEmpresaInfo.DataAlt_PlsEmp = Me.DataAlt_PlsEmp
        End If

        Return objPlanoSaudeEmpresaInfo
    End Function

    ' --> Fim Método Anterior

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

		''' <summary>
		''' Keeps the owning entity so every parameter can be registered on that entity's Query
		''' under its QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' One tear-off per WhereClause, created on first use.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
			Public ReadOnly Property Codpls_PlsEmp() As WhereParameter
				Get
					' Each read creates a new Equal parameter and registers it, so reading
					' TearOff.Codpls_PlsEmp twice adds two conditions on the column, for example
					' to express a range.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codpls_PlsEmp, Parameters.Codpls_PlsEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	

			Public ReadOnly Property NumSeq_PlsEmp() As WhereParameter
				Get
					' Same pattern: a new Equal condition on NumSeq_PlsEmp is registered on every
					' read.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_PlsEmp, Parameters.NumSeq_PlsEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	

			Public ReadOnly Property CodEmp_PlsEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_PlsEmp, Parameters.CodEmp_PlsEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	

			Public ReadOnly Property DataInicio_PlsEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_PlsEmp, Parameters.DataInicio_PlsEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	

			Public ReadOnly Property DataTermino_PlsEmp() As WhereParameter
				Get
					' Reading this property always adds a new condition, even when an earlier one
					' on DataTermino_PlsEmp is already registered.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_PlsEmp, Parameters.DataTermino_PlsEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	

			Public ReadOnly Property UsrAlt_PlsEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_PlsEmp, Parameters.UsrAlt_PlsEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	

			Public ReadOnly Property DataAlt_PlsEmp() As WhereParameter
				Get
					' As with the other tear-off properties, the returned parameter is already
					' registered, so its value only needs to be set by the caller.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_PlsEmp, Parameters.DataAlt_PlsEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	

			''' <summary>
			''' The tear-off reaches the entity through the clause's private _entity, which a nested
			''' class may access.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		Public ReadOnly Property Codpls_PlsEmp() As WhereParameter 
			Get
				' The first read registers a condition through TearOff and caches it; later reads
				' return the same parameter without adding another until WhereClauseReset.
				If _Codpls_PlsEmp_W Is Nothing Then
					_Codpls_PlsEmp_W = TearOff.Codpls_PlsEmp
				End If
				Return _Codpls_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property NumSeq_PlsEmp() As WhereParameter 
			Get
				' Cached like Codpls_PlsEmp, so Where.NumSeq_PlsEmp registers one condition per
				' reset cycle.
				If _NumSeq_PlsEmp_W Is Nothing Then
					_NumSeq_PlsEmp_W = TearOff.NumSeq_PlsEmp
				End If
				Return _NumSeq_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_PlsEmp() As WhereParameter 
			Get
				If _CodEmp_PlsEmp_W Is Nothing Then
					_CodEmp_PlsEmp_W = TearOff.CodEmp_PlsEmp
				End If
				Return _CodEmp_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_PlsEmp() As WhereParameter 
			Get
				If _DataInicio_PlsEmp_W Is Nothing Then
					_DataInicio_PlsEmp_W = TearOff.DataInicio_PlsEmp
				End If
				Return _DataInicio_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_PlsEmp() As WhereParameter 
			Get
				If _DataTermino_PlsEmp_W Is Nothing Then
					_DataTermino_PlsEmp_W = TearOff.DataTermino_PlsEmp
				End If
				Return _DataTermino_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PlsEmp() As WhereParameter 
			Get
				If _UsrAlt_PlsEmp_W Is Nothing Then
					_UsrAlt_PlsEmp_W = TearOff.UsrAlt_PlsEmp
				End If
				Return _UsrAlt_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_PlsEmp() As WhereParameter 
			Get
				If _DataAlt_PlsEmp_W Is Nothing Then
					_DataAlt_PlsEmp_W = TearOff.DataAlt_PlsEmp
				End If
				Return _DataAlt_PlsEmp_W
			End Get
		End Property

		Private _Codpls_PlsEmp_W As WhereParameter = Nothing
		Private _NumSeq_PlsEmp_W As WhereParameter = Nothing
		Private _CodEmp_PlsEmp_W As WhereParameter = Nothing
		Private _DataInicio_PlsEmp_W As WhereParameter = Nothing
		Private _DataTermino_PlsEmp_W As WhereParameter = Nothing
		Private _UsrAlt_PlsEmp_W As WhereParameter = Nothing
		Private _DataAlt_PlsEmp_W As WhereParameter = Nothing
			
		''' <summary>
		''' Clears the cached parameters and then flushes every where parameter from the Query,
		''' including those added directly through TearOff, so the next property read registers a
		''' fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

		
			_Codpls_PlsEmp_W = Nothing
		
			_NumSeq_PlsEmp_W = Nothing
		
			_CodEmp_PlsEmp_W = Nothing
		
			_DataInicio_PlsEmp_W = Nothing
		
			_DataTermino_PlsEmp_W = Nothing
		
			_UsrAlt_PlsEmp_W = Nothing
		
			_DataAlt_PlsEmp_W = Nothing
				
			' Without this flush the Query would keep the old conditions even though the caches
			' above are empty.
			Me._entity.Query.FlushWhereParameters()

	
		End Sub
	
		Private _entity as BusinessEntity
		
        Private _tearOff As TearOffWhereParameter
    End Class	
   
	
	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause
	
		''' <summary>
		''' Keeps the owning entity whose Query receives the aggregate parameters.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' One tear-off per AggregateClause, created on first use.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                return _tearOff
            End Get
        End Property
 
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
	
		Public ReadOnly Property Codpls_PlsEmp() As AggregateParameter
			Get
				' Like the where tear-off, each read creates and adds a new aggregate parameter to
				' the Query, but no operand is given.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codpls_PlsEmp, Parameters.Codpls_PlsEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSeq_PlsEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_PlsEmp, Parameters.NumSeq_PlsEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmp_PlsEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_PlsEmp, Parameters.CodEmp_PlsEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicio_PlsEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_PlsEmp, Parameters.DataInicio_PlsEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataTermino_PlsEmp() As AggregateParameter
			Get
				' Another read of this property adds a second aggregate on DataTermino_PlsEmp
				' rather than reusing the first.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_PlsEmp, Parameters.DataTermino_PlsEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PlsEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_PlsEmp, Parameters.UsrAlt_PlsEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_PlsEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_PlsEmp, Parameters.DataAlt_PlsEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property Codpls_PlsEmp() As AggregateParameter 
			Get
				' The first read adds the aggregate through TearOff and caches it; later reads
				' reuse it until AggregateClauseReset.
				If _Codpls_PlsEmp_W Is Nothing Then
					_Codpls_PlsEmp_W = TearOff.Codpls_PlsEmp
				End If
				Return _Codpls_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property NumSeq_PlsEmp() As AggregateParameter 
			Get
				If _NumSeq_PlsEmp_W Is Nothing Then
					_NumSeq_PlsEmp_W = TearOff.NumSeq_PlsEmp
				End If
				Return _NumSeq_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_PlsEmp() As AggregateParameter 
			Get
				If _CodEmp_PlsEmp_W Is Nothing Then
					_CodEmp_PlsEmp_W = TearOff.CodEmp_PlsEmp
				End If
				Return _CodEmp_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_PlsEmp() As AggregateParameter 
			Get
				If _DataInicio_PlsEmp_W Is Nothing Then
					_DataInicio_PlsEmp_W = TearOff.DataInicio_PlsEmp
				End If
				Return _DataInicio_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_PlsEmp() As AggregateParameter 
			Get
				If _DataTermino_PlsEmp_W Is Nothing Then
					_DataTermino_PlsEmp_W = TearOff.DataTermino_PlsEmp
				End If
				Return _DataTermino_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PlsEmp() As AggregateParameter 
			Get
				If _UsrAlt_PlsEmp_W Is Nothing Then
					_UsrAlt_PlsEmp_W = TearOff.UsrAlt_PlsEmp
				End If
				Return _UsrAlt_PlsEmp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_PlsEmp() As AggregateParameter 
			Get
				If _DataAlt_PlsEmp_W Is Nothing Then
					_DataAlt_PlsEmp_W = TearOff.DataAlt_PlsEmp
				End If
				Return _DataAlt_PlsEmp_W
			End Get
		End Property

		Private _Codpls_PlsEmp_W As AggregateParameter = Nothing
		Private _NumSeq_PlsEmp_W As AggregateParameter = Nothing
		Private _CodEmp_PlsEmp_W As AggregateParameter = Nothing
		Private _DataInicio_PlsEmp_W As AggregateParameter = Nothing
		Private _DataTermino_PlsEmp_W As AggregateParameter = Nothing
		Private _UsrAlt_PlsEmp_W As AggregateParameter = Nothing
		Private _DataAlt_PlsEmp_W As AggregateParameter = Nothing


		Public Sub AggregateClauseReset()

		
		_Codpls_PlsEmp_W = Nothing
		
		_NumSeq_PlsEmp_W = Nothing
		
		_CodEmp_PlsEmp_W = Nothing
		
		_DataInicio_PlsEmp_W = Nothing
		
		_DataTermino_PlsEmp_W = Nothing
		
		_UsrAlt_PlsEmp_W = Nothing
		
		_DataAlt_PlsEmp_W = Nothing
				' Flushes every aggregate parameter from the Query after clearing the caches, so
				' both stay in step.
				Me._entity.Query.FlushAggregateParameters()

	
		End Sub
	
		Private _entity as BusinessEntity
		
        Private _tearOff As TearOffAggregateParameter
    End Class	

 	
	
	''' <summary>
	''' Wraps one JoinParameter; JoinsProxy creates a new wrapper on each lookup, so the caches here
	''' last only as long as the wrapper, while the conditions themselves live in the JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself, not this clause, so
                    ' conditions it creates land in the shared dictionary.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                return _tearOff
            End Get
        End Property
		
		Public Sub AddResultColumn(ColumnName As String)
			
			' Result columns are stored on the JoinParameter, so they survive after this wrapper
			' is discarded.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			
		End Sub
		
		Public Sub ClearResultColumn()
			
			_joinparameter.ClearResultColumnFromJoinedTable()
			
		End Sub
		
		Protected Sub ClearJoinConditions()
		
			' Clears the condition dictionary and the cached conditions together, so the cached
			' properties cannot return conditions that are no longer in the dictionary.
			_joinparameter.JoinConditions.Clear()
			_Codpls_PlsEmp_J = Nothing
			_NumSeq_PlsEmp_J = Nothing
			_CodEmp_PlsEmp_J = Nothing
			_DataInicio_PlsEmp_J = Nothing
			_DataTermino_PlsEmp_J = Nothing
			_UsrAlt_PlsEmp_J = Nothing
			_DataAlt_PlsEmp_J = Nothing
			
		End Sub	
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				
				Dim strKey As String
				' With no source clause the key is the bare column name; with a source clause
				' aliased P and parameter "@Codpls_PlsEmp" the key is "[P].[Codpls_PlsEmp]".
				If ( FromJoinClause Is Nothing ) then 
					strKey = ColumnParameter.Name.Replace("@","")
				Else
					strKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@","") +"]"
				End If
				Dim joinConditionObject As JoinCondition
								
				' An existing key returns the stored condition unchanged, so the Operand of a
				' repeated call is ignored and no duplicate is added.
				If ( Me._joinparameter.JoinConditions.ContainsKey(strKey) = True) Then
				 
					joinConditionObject = Me._joinparameter.JoinConditions(strKey)
				
				Else
				 
					joinConditionObject = new JoinCondition(strKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(joinConditionObject)
					
				End If 
				
				Return joinConditionObject
				
		End Function
		
	
		Public ReadOnly Property Codpls_PlsEmp() As JoinCondition
			Get
				' The first read creates or finds the condition through TearOff; later reads on
				' the same wrapper return the cached object.
				If _Codpls_PlsEmp_J Is Nothing Then
					_Codpls_PlsEmp_J = TearOff.Codpls_PlsEmp
				End If
				Return _Codpls_PlsEmp_J
			End Get
		End Property

		Public ReadOnly Property NumSeq_PlsEmp() As JoinCondition
			Get
				' Cached like Codpls_PlsEmp; a new wrapper from JoinsProxy starts with an empty
				' cache but finds the same condition through the dictionary.
				If _NumSeq_PlsEmp_J Is Nothing Then
					_NumSeq_PlsEmp_J = TearOff.NumSeq_PlsEmp
				End If
				Return _NumSeq_PlsEmp_J
			End Get
		End Property

		Public ReadOnly Property CodEmp_PlsEmp() As JoinCondition
			Get
				If _CodEmp_PlsEmp_J Is Nothing Then
					_CodEmp_PlsEmp_J = TearOff.CodEmp_PlsEmp
				End If
				Return _CodEmp_PlsEmp_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_PlsEmp() As JoinCondition
			Get
				If _DataInicio_PlsEmp_J Is Nothing Then
					_DataInicio_PlsEmp_J = TearOff.DataInicio_PlsEmp
				End If
				Return _DataInicio_PlsEmp_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_PlsEmp() As JoinCondition
			Get
				If _DataTermino_PlsEmp_J Is Nothing Then
					_DataTermino_PlsEmp_J = TearOff.DataTermino_PlsEmp
				End If
				Return _DataTermino_PlsEmp_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PlsEmp() As JoinCondition
			Get
				If _UsrAlt_PlsEmp_J Is Nothing Then
					_UsrAlt_PlsEmp_J = TearOff.UsrAlt_PlsEmp
				End If
				Return _UsrAlt_PlsEmp_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_PlsEmp() As JoinCondition
			Get
				If _DataAlt_PlsEmp_J Is Nothing Then
					_DataAlt_PlsEmp_J = TearOff.DataAlt_PlsEmp
				End If
				Return _DataAlt_PlsEmp_J
			End Get
		End Property


		 Private _Codpls_PlsEmp_J As JoinCondition = Nothing
		 Private _NumSeq_PlsEmp_J As JoinCondition = Nothing
		 Private _CodEmp_PlsEmp_J As JoinCondition = Nothing
		 Private _DataInicio_PlsEmp_J As JoinCondition = Nothing
		 Private _DataTermino_PlsEmp_J As JoinCondition = Nothing
		 Private _UsrAlt_PlsEmp_J As JoinCondition = Nothing
		 Private _DataAlt_PlsEmp_J As JoinCondition = Nothing

		 Private _joinparameter As JoinParameter
			
        Private _tearOff As TearOffJoinParameter
	    
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
		
			Public ReadOnly Property Codpls_PlsEmp() as JoinCondition
				Get
						Dim FromJoincolumn As JoinCondition
									
						' Keyed by the bare column name, the same key AddJoinCondition builds when
						' FromJoinClause is Nothing, so both paths return one shared condition per
						' column.
						If (Me._clause.JoinConditions.ContainsKey("Codpls_PlsEmp")) Then
				 
							Return Me._clause.JoinConditions("Codpls_PlsEmp")
				
						End If
				
						' A new Equal condition on this table's column, with "PlanoSaudeEmpresa"
						' as the last constructor argument, is added to the dictionary so the next
						' read finds it.
						FromJoincolumn = New JoinCondition(ColumnNames.Codpls_PlsEmp,Parameters.Codpls_PlsEmp,"",WhereParameter.Operand.Equal, False,Nothing,"PlanoSaudeEmpresa")
						Me._clause.AddJoinCondition(FromJoincolumn)
						Return FromJoincolumn
				End Get
			End Property

			
			Public ReadOnly Property NumSeq_PlsEmp() as JoinCondition
				Get
						Dim FromJoincolumn As JoinCondition
									
						' The lookup-then-create order keeps at most one condition per column key
						' in the dictionary.
						If (Me._clause.JoinConditions.ContainsKey("NumSeq_PlsEmp")) Then
				 
							Return Me._clause.JoinConditions("NumSeq_PlsEmp")
				
						End If
				
						FromJoincolumn = New JoinCondition(ColumnNames.NumSeq_PlsEmp,Parameters.NumSeq_PlsEmp,"",WhereParameter.Operand.Equal, False,Nothing,"PlanoSaudeEmpresa")
						Me._clause.AddJoinCondition(FromJoincolumn)
						Return FromJoincolumn
				End Get
			End Property

			
			Public ReadOnly Property CodEmp_PlsEmp() as JoinCondition
				Get
						Dim FromJoincolumn As JoinCondition
									
						If (Me._clause.JoinConditions.ContainsKey("CodEmp_PlsEmp")) Then
				 
							Return Me._clause.JoinConditions("CodEmp_PlsEmp")
				
						End If
				
						FromJoincolumn = New JoinCondition(ColumnNames.CodEmp_PlsEmp,Parameters.CodEmp_PlsEmp,"",WhereParameter.Operand.Equal, False,Nothing,"PlanoSaudeEmpresa")
						Me._clause.AddJoinCondition(FromJoincolumn)
						Return FromJoincolumn
				End Get
			End Property

			
			Public ReadOnly Property DataInicio_PlsEmp() as JoinCondition
				Get
						Dim FromJoincolumn As JoinCondition
									
						If (Me._clause.JoinConditions.ContainsKey("DataInicio_PlsEmp")) Then
				 
							Return Me._clause.JoinConditions("DataInicio_PlsEmp")
				
						End If
				
						FromJoincolumn = New JoinCondition(ColumnNames.DataInicio_PlsEmp,Parameters.DataInicio_PlsEmp,"",WhereParameter.Operand.Equal, False,Nothing,"PlanoSaudeEmpresa")
						Me._clause.AddJoinCondition(FromJoincolumn)
						Return FromJoincolumn
				End Get
			End Property

			
			Public ReadOnly Property DataTermino_PlsEmp() as JoinCondition
				Get
						Dim FromJoincolumn As JoinCondition
									
						' Same lookup-then-create rule as the other tear-off join properties.
						If (Me._clause.JoinConditions.ContainsKey("DataTermino_PlsEmp")) Then
				 
							Return Me._clause.JoinConditions("DataTermino_PlsEmp")
				
						End If
				
						FromJoincolumn = New JoinCondition(ColumnNames.DataTermino_PlsEmp,Parameters.DataTermino_PlsEmp,"",WhereParameter.Operand.Equal, False,Nothing,"PlanoSaudeEmpresa")
						Me._clause.AddJoinCondition(FromJoincolumn)
						Return FromJoincolumn
				End Get
			End Property

			
			Public ReadOnly Property UsrAlt_PlsEmp() as JoinCondition
				Get
						Dim FromJoincolumn As JoinCondition
									
						If (Me._clause.JoinConditions.ContainsKey("UsrAlt_PlsEmp")) Then
				 
							Return Me._clause.JoinConditions("UsrAlt_PlsEmp")
				
						End If
				
						FromJoincolumn = New JoinCondition(ColumnNames.UsrAlt_PlsEmp,Parameters.UsrAlt_PlsEmp,"",WhereParameter.Operand.Equal, False,Nothing,"PlanoSaudeEmpresa")
						Me._clause.AddJoinCondition(FromJoincolumn)
						Return FromJoincolumn
				End Get
			End Property

			
			Public ReadOnly Property DataAlt_PlsEmp() as JoinCondition
				Get
						Dim FromJoincolumn As JoinCondition
									
						If (Me._clause.JoinConditions.ContainsKey("DataAlt_PlsEmp")) Then
				 
							Return Me._clause.JoinConditions("DataAlt_PlsEmp")
				
						End If
				
						FromJoincolumn = New JoinCondition(ColumnNames.DataAlt_PlsEmp,Parameters.DataAlt_PlsEmp,"",WhereParameter.Operand.Equal, False,Nothing,"PlanoSaudeEmpresa")
						Me._clause.AddJoinCondition(FromJoincolumn)
						Return FromJoincolumn
				End Get
			End Property


				''' <summary>
				''' The JoinParameter whose JoinConditions dictionary every property here reads and
				''' fills.
				''' </summary>
				Private _clause as Talledex.UAU.DAL.JoinParameter
				
			End Class
			
	End Class
	
	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
	    Inherits ListJoinsParameter
		
		Default Public ReadOnly Property [Item] (JoinedAlias As String) As JoinClause
	        Get
				' A known alias is wrapped in a new JoinClause on each read, and an unknown alias
				' returns Nothing, so callers must check the result before using it.
				Return  if( MyBase.Contains(JoinedAlias) = True, _
                		new JoinClause(MyBase.Item(JoinedAlias)), Nothing)
	        End Get
	    End Property
		
	End Class
		
End Class
