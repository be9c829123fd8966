' Maps the AdiantamentoComissao table onto an ADO recordset entity: typed and string properties
' read and write the current row, and load methods fill the recordset with SQL built from
' QuerySource. Insert, update and delete commands all take their parameters from the nested
' Parameters class, so column names, SQL types and sizes are kept in one place. The Where,
' Aggregate and Joins properties each lazily create one helper per entity, and that helper
' registers conditions on the base Query as its properties are read. The Update region wraps base
' persistence calls with validation on an AdiantamentoComissaoInfo object and keeps the loaded
' recordset in step after a delete.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Must be subclassed before it can be created; everything here works through members inherited
''' from SqlClientEntity, such as QuerySource, Query, DefaultView and the Get/Set helpers.
''' </summary>
Public MustInherit Class _AdiantamentoComissao
    Inherits SqlClientEntity

		''' <summary>
		''' QuerySource must be set here because every SQL statement in the class is built from it;
		''' an entity with an empty QuerySource would produce statements with no table name.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "AdiantamentoComissao"
		End Sub

		''' <summary>
		''' Adds a blank row through the base class only; the overload that takes an info object
		''' calls MyBase.AddNew itself and then fills the row.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Selects every row and column of the table into the recordset; a Nothing parameter list
		''' is passed because the text has no placeholders.
		''' </summary>
		Public Function LoadAll() As Boolean

			Dim paramList As ListDictionary = Nothing
			
			Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Loads at most the row whose key matches Num_adc, since Num_adc is the only key column
		''' listed by GetPrimaryKeyFields.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Num_adc As Int32) As Boolean

			Dim paramList As ListDictionary = New ListDictionary()
			Dim whereSql As String = ""

			paramList.Add(_AdiantamentoComissao.Parameters.Num_adc, Num_adc)

			' The statement starts with the parameter declarations produced from paramList, so the
			' key value reaches the server as a parameter rather than as literal text.
			Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
			sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
			whereSql = MyBase.GetWherePrimaryKey()

			' Returns the Boolean result of the base load; an unmatched key is left for
			' LoadFromSql to report.
			Return MyBase.LoadFromSql(sql & whereSql, paramList, CommandTypeEnum.adCmdText)

		End Function

        ''' <summary>
        ''' Backs ColumnNamesCOM and stays Nothing until that method is first called.
        ''' </summary>
        Dim ax As AdiantamentoComissaoColumnNames

		''' <summary>
		''' Creates the COM-visible column-name object on first use and returns that same instance
		''' on every later call.
		''' </summary>
		Public Function ColumnNamesCOM() As AdiantamentoComissaoColumnNames
			If (ax Is Nothing) Then
				ax = New AdiantamentoComissaoColumnNames()
			End If
			Return ax
		End Function

	''' <summary>
	''' Every typed property passes both its MyFields slot and its column name to GetField, and
	''' hands the result to the matching typed Get/Set helper of the base class.
	''' </summary>
	Public Overridable Property Num_adc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_adc, ColumnNames.Num_adc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_adc, ColumnNames.Num_adc), Value)
		End Set
	End Property

	''' <summary>
	''' Uses the 16-bit Get/SetShort helpers, which matches the SmallInt parameter declared for this
	''' column.
	''' </summary>
	Public Overridable Property EmpresaProcPar_adc As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProcPar_adc, ColumnNames.EmpresaProcPar_adc))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProcPar_adc, ColumnNames.EmpresaProcPar_adc), Value)
		End Set
	End Property

	Public Overridable Property ObraProcParc_adc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProcParc_adc, ColumnNames.ObraProcParc_adc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraProcParc_adc, ColumnNames.ObraProcParc_adc), Value)
		End Set
	End Property

	Public Overridable Property NumProcPar_adc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProcPar_adc, ColumnNames.NumProcPar_adc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumProcPar_adc, ColumnNames.NumProcPar_adc), Value)
		End Set
	End Property

	Public Overridable Property CodPes_adc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_adc, ColumnNames.CodPes_adc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_adc, ColumnNames.CodPes_adc), Value)
		End Set
	End Property

	''' <summary>
	''' Valor_adc and ValorRes_adc are both read and written as Double, the same type as their ADO
	''' parameters.
	''' </summary>
	Public Overridable Property Valor_adc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_adc, ColumnNames.Valor_adc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_adc, ColumnNames.Valor_adc), Value)
		End Set
	End Property

	Public Overridable Property ValorRes_adc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorRes_adc, ColumnNames.ValorRes_adc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorRes_adc, ColumnNames.ValorRes_adc), Value)
		End Set
	End Property

	''' <summary>
	''' Data_adc and DataCad_adc go through the DateTime helpers; ValidaDadosNotNull checks both of
	''' them before a save.
	''' </summary>
	Public Overridable Property Data_adc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_adc, ColumnNames.Data_adc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_adc, ColumnNames.Data_adc), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_adc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_adc, ColumnNames.UsrCad_adc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_adc, ColumnNames.UsrCad_adc), Value)
		End Set
	End Property

	Public Overridable Property DataCad_adc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_adc, ColumnNames.DataCad_adc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_adc, ColumnNames.DataCad_adc), Value)
		End Set
	End Property

	Public Overridable Property NumVen_adc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_adc, ColumnNames.NumVen_adc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumVen_adc, ColumnNames.NumVen_adc), Value)
		End Set
	End Property

	''' <summary>
	''' Each s_ property exposes a column as text, with an empty string standing for a database
	''' null, so reading a null column returns "" instead of passing it to the typed getter.
	''' </summary>
	Public Overridable Property s_Num_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_adc, ColumnNames.Num_adc))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" marks the column null; for example, setting s_Num_adc = "" and then
			' reading it back returns "".
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_adc)
			Else
				' Any other text is converted by SetIntegerAsString and stored through the typed
				' Num_adc property, so text that cannot be converted fails at that point.
				Me.Num_adc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the Short conversion helpers, so the text must fit the Int16 range of
	''' EmpresaProcPar_adc.
	''' </summary>
	Public Overridable Property s_EmpresaProcPar_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaProcPar_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProcPar_adc, ColumnNames.EmpresaProcPar_adc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.EmpresaProcPar_adc)
			Else
				Me.EmpresaProcPar_adc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraProcParc_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraProcParc_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProcParc_adc, ColumnNames.ObraProcParc_adc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ObraProcParc_adc)
			Else
				Me.ObraProcParc_adc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProcPar_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumProcPar_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcPar_adc, ColumnNames.NumProcPar_adc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumProcPar_adc)
			Else
				Me.NumProcPar_adc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPes_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPes_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_adc, ColumnNames.CodPes_adc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodPes_adc)
			Else
				Me.CodPes_adc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text goes through the Double helpers; the same null handling applies to s_ValorRes_adc
	''' below.
	''' </summary>
	Public Overridable Property s_Valor_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_adc, ColumnNames.Valor_adc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Valor_adc)
			Else
				Me.Valor_adc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorRes_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorRes_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorRes_adc, ColumnNames.ValorRes_adc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValorRes_adc)
			Else
				Me.ValorRes_adc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is converted by the DateTime helpers, so the formats accepted are whatever
	''' SetDateTimeAsString accepts.
	''' </summary>
	Public Overridable Property s_Data_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.Data_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_adc, ColumnNames.Data_adc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Data_adc)
			Else
				Me.Data_adc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_adc, ColumnNames.UsrCad_adc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_adc)
			Else
				Me.UsrCad_adc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_adc, ColumnNames.DataCad_adc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_adc)
			Else
				Me.DataCad_adc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVen_adc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVen_adc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVen_adc, ColumnNames.NumVen_adc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVen_adc)
			Else
				Me.NumVen_adc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

		''' <summary>
		''' Builds a positional INSERT covering all eleven columns from CreateParameters, including
		''' the key Num_adc, so the caller must supply the key value.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command

			Dim cmd As Command = New CommandClass()
			Dim p As Parameter
			Dim sbPars As StringBuilder = New StringBuilder()
			Dim sbVals As StringBuilder = New StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)

			' The column list is derived from the parameter names by stripping "@", so a parameter
			' name has to match its column name exactly.
			For Each p In cmd.Parameters
				sbPars.Append("[")
				sbPars.Append(p.Name.Replace("@", ""))
				sbPars.Append("],")

				sbVals.Append("?,")
			Next

			' ToString(0, Length - 1) drops the trailing comma; with all eleven parameters the
			' result is INSERT INTO [AdiantamentoComissao] ([Num_adc],...,[NumVen_adc]) VALUES
			' (?,...,?) with eleven question marks.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbPars.ToString(0, sbPars.Length - 1), sbVals.ToString(0, sbVals.Length - 1))

			Return cmd

		End Function

		''' <summary>
		''' Declares all eleven parameters in CreateParameters order and lets GetSQLUpdate build the
		''' statement text from that same collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command

			Dim cmd As Command = New CommandClass()

			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

			Return cmd

		End Function

		''' <summary>
		''' Only the key parameter is declared, because the DELETE needs nothing but the primary-key
		''' condition.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command

			Dim sbPars As StringBuilder = New StringBuilder()
			Dim cmd As Command = New CommandClass()

			cmd.CommandType = CommandTypeEnum.adCmdText

			' Num_adc is the single primary-key column, as listed by GetPrimaryKeyFields.
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.Num_adc)

			' The declaration prefix comes first and the DELETE text is appended after it, the
			' same layout used by LoadByPrimaryKey.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

			Return cmd

		End Function

		''' <summary>
		''' The append order defines both the INSERT column order and the order of its ?
		''' placeholders, so any new column must be added here and in the Parameters class together.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.Num_adc)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.EmpresaProcPar_adc)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.ObraProcParc_adc)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.NumProcPar_adc)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.CodPes_adc)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.Valor_adc)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.ValorRes_adc)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.Data_adc)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.UsrCad_adc)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.DataCad_adc)
			cmd.Parameters.Append(_AdiantamentoComissao.Parameters.NumVen_adc)
		End Sub

		''' <summary>
		''' pkFields(0) declares an array with upper bound 0, which holds exactly one element: the
		''' Num_adc column name.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields As String()
			Dim pkFields(0) As String
			pkFields(0) = ColumnNames.Num_adc
			Return pkFields
		End Function

		''' <summary>
		''' Moves the recordset cursor to a zero-based row. For example, with RowCount 5, Index 2
		''' rewinds and steps twice to the third row, while Index 7 lands on the fifth row. With
		''' RowCount 0 and Index 0, the first branch rewinds and the loop does not run.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			If Index >= MyBase.RowCount Then
				'Synchronizes with the last row of the datasource 
				MyBase.Rewind()
				' Steps RowCount - 1 times from the first row, which lands on the last row.
				For i As Integer = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next i
			ElseIf Index <= 0 Then
				' Zero and negative indexes both select the first row.
				MyBase.Rewind()
			Else
				' Index - 1 + 1 iterations of MoveNext from the first row leave the cursor on row
				' Index.
				MyBase.Rewind()
				For i As Integer = 0 To Index - 1
					MyBase.MoveNext()
				Next i
			End If
		End Sub

		''' <summary>
		''' Each property calls CriaADODBAParameter on every read instead of caching, and Where,
		''' Aggregate and Join conditions all draw their parameter definitions from here.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class Parameters 

			''' <summary>
			''' The parameter name with "@" removed doubles as the column name in GetInsertCommand
			''' and AddJoinCondition.
			''' </summary>
			Public Shared ReadOnly Property Num_adc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Num_adc", SqlDbType.Int, 0 )
				End Get
			End Property

			Public Shared ReadOnly Property EmpresaProcPar_adc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProcPar_adc", SqlDbType.SmallInt, 0 )
				End Get
			End Property

			Public Shared ReadOnly Property ObraProcParc_adc() As UAUADODB.Parameter
				Get
					' The sizes given to the two VarChar parameters, 5 here and 8 for UsrCad_adc,
					' are the only nonzero sizes among the SqlDbType parameters.
					Return UAUADODBUtil.CriaADODBAParameter("@ObraProcParc_adc", SqlDbType.VarChar, 5 )
				End Get
			End Property

			Public Shared ReadOnly Property NumProcPar_adc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumProcPar_adc", SqlDbType.Int, 0 )
				End Get
			End Property

			Public Shared ReadOnly Property CodPes_adc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodPes_adc", SqlDbType.Int, 0 )
				End Get
			End Property

			Public Shared ReadOnly Property Valor_adc() As UAUADODB.Parameter
				Get
					' Valor_adc and ValorRes_adc are the only parameters declared with the ADO
					' DataTypeEnum and the four-argument call, passing 18 and 6.
					Return UAUADODBUtil.CriaADODBAParameter("@Valor_adc", DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property ValorRes_adc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ValorRes_adc", DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property Data_adc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Data_adc", SqlDbType.DateTime, 0 )
				End Get
			End Property

			Public Shared ReadOnly Property UsrCad_adc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_adc", SqlDbType.VarChar, 8 )
				End Get
			End Property

			Public Shared ReadOnly Property DataCad_adc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_adc", SqlDbType.DateTime, 0 )
				End Get
			End Property

			Public Shared ReadOnly Property NumVen_adc() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumVen_adc", SqlDbType.Int, 0 )
				End Get
			End Property

		End Class

	''' <summary>
	''' Instance properties returning the same strings as the ColumnNames constants, so COM callers
	''' can reach the names through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class AdiantamentoComissaoColumnNames

		Public ReadOnly Property Num_adc() As String
			Get
				Return "Num_adc"
			End Get
		End Property

		Public ReadOnly Property EmpresaProcPar_adc() As String
			Get
				Return "EmpresaProcPar_adc"
			End Get
		End Property

		Public ReadOnly Property ObraProcParc_adc() As String
			Get
				Return "ObraProcParc_adc"
			End Get
		End Property

		Public ReadOnly Property NumProcPar_adc() As String
			Get
				Return "NumProcPar_adc"
			End Get
		End Property

		Public ReadOnly Property CodPes_adc() As String
			Get
				Return "CodPes_adc"
			End Get
		End Property

		Public ReadOnly Property Valor_adc() As String
			Get
				Return "Valor_adc"
			End Get
		End Property

		Public ReadOnly Property ValorRes_adc() As String
			Get
				Return "ValorRes_adc"
			End Get
		End Property

		Public ReadOnly Property Data_adc() As String
			Get
				Return "Data_adc"
			End Get
		End Property

		Public ReadOnly Property UsrCad_adc() As String
			Get
				Return "UsrCad_adc"
			End Get
		End Property

		Public ReadOnly Property DataCad_adc() As String
			Get
				Return "DataCad_adc"
			End Get
		End Property

		Public ReadOnly Property NumVen_adc() As String
			Get
				Return "NumVen_adc"
			End Get
		End Property

	End Class 

	''' <summary>
	''' Compile-time constants for the column names; the property code uses these when calling
	''' GetField, IsColumnNull and SetColumnNull.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		Public Const Num_adc As String = "Num_adc"
		Public Const EmpresaProcPar_adc As String = "EmpresaProcPar_adc"
		Public Const ObraProcParc_adc As String = "ObraProcParc_adc"
		Public Const NumProcPar_adc As String = "NumProcPar_adc"
		Public Const CodPes_adc As String = "CodPes_adc"
		Public Const Valor_adc As String = "Valor_adc"
		Public Const ValorRes_adc As String = "ValorRes_adc"
		Public Const Data_adc As String = "Data_adc"
		Public Const UsrCad_adc As String = "UsrCad_adc"
		Public Const DataCad_adc As String = "DataCad_adc"
		Public Const NumVen_adc As String = "NumVen_adc"

	End Class

	''' <summary>
	''' One Field slot per column, passed together with the column name into GetField; every slot
	''' starts as Nothing, and this class only stores what it is given.
	''' </summary>
	Private Class MyFields

		Private _Num_adc As Field
		Private _EmpresaProcPar_adc As Field
		Private _ObraProcParc_adc As Field
		Private _NumProcPar_adc As Field
		Private _CodPes_adc As Field
		Private _Valor_adc As Field
		Private _ValorRes_adc As Field
		Private _Data_adc As Field
		Private _UsrCad_adc As Field
		Private _DataCad_adc As Field
		Private _NumVen_adc As Field

		Public Property Num_adc() As Field
			Get
				Return _Num_adc
			End Get
			Set(ByVal Value As Field)
				_Num_adc = Value
			End Set
		End Property

		Public Property EmpresaProcPar_adc() As Field
			Get
				Return _EmpresaProcPar_adc
			End Get
			Set(ByVal Value As Field)
				_EmpresaProcPar_adc = Value
			End Set
		End Property

		Public Property ObraProcParc_adc() As Field
			Get
				Return _ObraProcParc_adc
			End Get
			Set(ByVal Value As Field)
				_ObraProcParc_adc = Value
			End Set
		End Property

		Public Property NumProcPar_adc() As Field
			Get
				Return _NumProcPar_adc
			End Get
			Set(ByVal Value As Field)
				_NumProcPar_adc = Value
			End Set
		End Property

		Public Property CodPes_adc() As Field
			Get
				Return _CodPes_adc
			End Get
			Set(ByVal Value As Field)
				_CodPes_adc = Value
			End Set
		End Property

		Public Property Valor_adc() As Field
			Get
				Return _Valor_adc
			End Get
			Set(ByVal Value As Field)
				_Valor_adc = Value
			End Set
		End Property

		Public Property ValorRes_adc() As Field
			Get
				Return _ValorRes_adc
			End Get
			Set(ByVal Value As Field)
				_ValorRes_adc = Value
			End Set
		End Property

		Public Property Data_adc() As Field
			Get
				Return _Data_adc
			End Get
			Set(ByVal Value As Field)
				_Data_adc = Value
			End Set
		End Property

		Public Property UsrCad_adc() As Field
			Get
				Return _UsrCad_adc
			End Get
			Set(ByVal Value As Field)
				_UsrCad_adc = Value
			End Set
		End Property

		Public Property DataCad_adc() As Field
			Get
				Return _DataCad_adc
			End Get
			Set(ByVal Value As Field)
				_DataCad_adc = Value
			End Set
		End Property

		Public Property NumVen_adc() As Field
			Get
				Return _NumVen_adc
			End Get
			Set(ByVal Value As Field)
				_NumVen_adc = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' Caches one WhereParameter per column, so repeated reads of the same property return a single
	''' condition instead of registering new ones.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)

			Me._entity = entity

		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get

				' The tear-off is created once and reused; each of its properties registers a new
				' condition on every read.
				If _tearOff Is Nothing Then

					_tearOff = New TearOffWhereParameter(Me)

				End If

				Return _tearOff

			End Get
		End Property

		''' <summary>
		''' The first read registers an equality condition on Num_adc through TearOff; later reads
		''' return that same object until WhereClauseReset is called.
		''' </summary>
		Public ReadOnly Property Num_adc() As WhereParameter
			Get
				If _Num_adc_W Is Nothing Then
					_Num_adc_W = TearOff.Num_adc
				End If
				Return _Num_adc_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProcPar_adc() As WhereParameter
			Get
				If _EmpresaProcPar_adc_W Is Nothing Then
					_EmpresaProcPar_adc_W = TearOff.EmpresaProcPar_adc
				End If
				Return _EmpresaProcPar_adc_W
			End Get
		End Property

		Public ReadOnly Property ObraProcParc_adc() As WhereParameter
			Get
				If _ObraProcParc_adc_W Is Nothing Then
					_ObraProcParc_adc_W = TearOff.ObraProcParc_adc
				End If
				Return _ObraProcParc_adc_W
			End Get
		End Property

		Public ReadOnly Property NumProcPar_adc() As WhereParameter
			Get
				If _NumProcPar_adc_W Is Nothing Then
					_NumProcPar_adc_W = TearOff.NumProcPar_adc
				End If
				Return _NumProcPar_adc_W
			End Get
		End Property

		Public ReadOnly Property CodPes_adc() As WhereParameter
			Get
				If _CodPes_adc_W Is Nothing Then
					_CodPes_adc_W = TearOff.CodPes_adc
				End If
				Return _CodPes_adc_W
			End Get
		End Property

		Public ReadOnly Property Valor_adc() As WhereParameter
			Get
				If _Valor_adc_W Is Nothing Then
					_Valor_adc_W = TearOff.Valor_adc
				End If
				Return _Valor_adc_W
			End Get
		End Property

		Public ReadOnly Property ValorRes_adc() As WhereParameter
			Get
				If _ValorRes_adc_W Is Nothing Then
					_ValorRes_adc_W = TearOff.ValorRes_adc
				End If
				Return _ValorRes_adc_W
			End Get
		End Property

		Public ReadOnly Property Data_adc() As WhereParameter
			Get
				If _Data_adc_W Is Nothing Then
					_Data_adc_W = TearOff.Data_adc
				End If
				Return _Data_adc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_adc() As WhereParameter
			Get
				If _UsrCad_adc_W Is Nothing Then
					_UsrCad_adc_W = TearOff.UsrCad_adc
				End If
				Return _UsrCad_adc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_adc() As WhereParameter
			Get
				If _DataCad_adc_W Is Nothing Then
					_DataCad_adc_W = TearOff.DataCad_adc
				End If
				Return _DataCad_adc_W
			End Get
		End Property

		Public ReadOnly Property NumVen_adc() As WhereParameter
			Get
				If _NumVen_adc_W Is Nothing Then
					_NumVen_adc_W = TearOff.NumVen_adc
				End If
				Return _NumVen_adc_W
			End Get
		End Property


		Private _Num_adc_W As WhereParameter = Nothing
		Private _EmpresaProcPar_adc_W As WhereParameter = Nothing
		Private _ObraProcParc_adc_W As WhereParameter = Nothing
		Private _NumProcPar_adc_W As WhereParameter = Nothing
		Private _CodPes_adc_W As WhereParameter = Nothing
		Private _Valor_adc_W As WhereParameter = Nothing
		Private _ValorRes_adc_W As WhereParameter = Nothing
		Private _Data_adc_W As WhereParameter = Nothing
		Private _UsrCad_adc_W As WhereParameter = Nothing
		Private _DataCad_adc_W As WhereParameter = Nothing
		Private _NumVen_adc_W As WhereParameter = Nothing

		Public Sub WhereClauseReset()

		_Num_adc_W = Nothing
		_EmpresaProcPar_adc_W = Nothing
		_ObraProcParc_adc_W = Nothing
		_NumProcPar_adc_W = Nothing
		_CodPes_adc_W = Nothing
		_Valor_adc_W = Nothing
		_ValorRes_adc_W = Nothing
		_Data_adc_W = Nothing
		_UsrCad_adc_W = Nothing
		_DataCad_adc_W = Nothing
		_NumVen_adc_W = Nothing
		' The cache fields are cleared and the Query's where parameters are flushed together, so
		' the cache never holds a condition that the query has dropped.
		Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Unlike WhereClause, reading any of these properties twice adds two separate conditions
		''' for the same column to the entity's Query.
		''' </summary>
		<Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1034")> _
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_adc() As WhereParameter
				Get
					' New conditions use the Equal operand and are registered under the entity's
					' QuerySource as the table.
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_adc, Parameters.Num_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property EmpresaProcPar_adc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.EmpresaProcPar_adc, Parameters.EmpresaProcPar_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ObraProcParc_adc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.ObraProcParc_adc, Parameters.ObraProcParc_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumProcPar_adc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumProcPar_adc, Parameters.NumProcPar_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodPes_adc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodPes_adc, Parameters.CodPes_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Valor_adc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Valor_adc, Parameters.Valor_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValorRes_adc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorRes_adc, Parameters.ValorRes_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Data_adc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Data_adc, Parameters.Data_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrCad_adc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrCad_adc, Parameters.UsrCad_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_adc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_adc, Parameters.DataCad_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumVen_adc() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumVen_adc, Parameters.NumVen_adc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property


			Private _clause As WhereClause
		End Class
	End Class	

	''' <summary>
	''' Works like WhereClause, but registers aggregate parameters through AddAggregateParameter,
	''' with no table name passed.
	''' </summary>
	<Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1034")> _
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause
		
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
	
		Public ReadOnly Property Num_adc() As AggregateParameter
			Get
				If _Num_adc_W Is Nothing Then
					_Num_adc_W = TearOff.Num_adc
				End If
				Return _Num_adc_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProcPar_adc() As AggregateParameter
			Get
				If _EmpresaProcPar_adc_W Is Nothing Then
					_EmpresaProcPar_adc_W = TearOff.EmpresaProcPar_adc
				End If
				Return _EmpresaProcPar_adc_W
			End Get
		End Property

		Public ReadOnly Property ObraProcParc_adc() As AggregateParameter
			Get
				If _ObraProcParc_adc_W Is Nothing Then
					_ObraProcParc_adc_W = TearOff.ObraProcParc_adc
				End If
				Return _ObraProcParc_adc_W
			End Get
		End Property

		Public ReadOnly Property NumProcPar_adc() As AggregateParameter
			Get
				If _NumProcPar_adc_W Is Nothing Then
					_NumProcPar_adc_W = TearOff.NumProcPar_adc
				End If
				Return _NumProcPar_adc_W
			End Get
		End Property

		Public ReadOnly Property CodPes_adc() As AggregateParameter
			Get
				If _CodPes_adc_W Is Nothing Then
					_CodPes_adc_W = TearOff.CodPes_adc
				End If
				Return _CodPes_adc_W
			End Get
		End Property

		Public ReadOnly Property Valor_adc() As AggregateParameter
			Get
				If _Valor_adc_W Is Nothing Then
					_Valor_adc_W = TearOff.Valor_adc
				End If
				Return _Valor_adc_W
			End Get
		End Property

		Public ReadOnly Property ValorRes_adc() As AggregateParameter
			Get
				If _ValorRes_adc_W Is Nothing Then
					_ValorRes_adc_W = TearOff.ValorRes_adc
				End If
				Return _ValorRes_adc_W
			End Get
		End Property

		Public ReadOnly Property Data_adc() As AggregateParameter
			Get
				If _Data_adc_W Is Nothing Then
					_Data_adc_W = TearOff.Data_adc
				End If
				Return _Data_adc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_adc() As AggregateParameter
			Get
				If _UsrCad_adc_W Is Nothing Then
					_UsrCad_adc_W = TearOff.UsrCad_adc
				End If
				Return _UsrCad_adc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_adc() As AggregateParameter
			Get
				If _DataCad_adc_W Is Nothing Then
					_DataCad_adc_W = TearOff.DataCad_adc
				End If
				Return _DataCad_adc_W
			End Get
		End Property

		Public ReadOnly Property NumVen_adc() As AggregateParameter
			Get
				If _NumVen_adc_W Is Nothing Then
					_NumVen_adc_W = TearOff.NumVen_adc
				End If
				Return _NumVen_adc_W
			End Get
		End Property

		Private _Num_adc_W As AggregateParameter = Nothing
		Private _EmpresaProcPar_adc_W As AggregateParameter = Nothing
		Private _ObraProcParc_adc_W As AggregateParameter = Nothing
		Private _NumProcPar_adc_W As AggregateParameter = Nothing
		Private _CodPes_adc_W As AggregateParameter = Nothing
		Private _Valor_adc_W As AggregateParameter = Nothing
		Private _ValorRes_adc_W As AggregateParameter = Nothing
		Private _Data_adc_W As AggregateParameter = Nothing
		Private _UsrCad_adc_W As AggregateParameter = Nothing
		Private _DataCad_adc_W As AggregateParameter = Nothing
		Private _NumVen_adc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query, so the next
		''' property read registers a fresh one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_adc_W = Nothing
		_EmpresaProcPar_adc_W = Nothing
		_ObraProcParc_adc_W = Nothing
		_NumProcPar_adc_W = Nothing
		_CodPes_adc_W = Nothing
		_Valor_adc_W = Nothing
		_ValorRes_adc_W = Nothing
		_Data_adc_W = Nothing
		_UsrCad_adc_W = Nothing
		_DataCad_adc_W = Nothing
		_NumVen_adc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Every property read builds and registers a new AggregateParameter; de-duplication
		''' happens only through the caching in AggregateClause.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Num_adc() As AggregateParameter
			Get
				' The column name and its Parameters definition are paired here, so an aggregate
				' always uses the same SQL type as the other commands.
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_adc, Parameters.Num_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property EmpresaProcPar_adc() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProcPar_adc, Parameters.EmpresaProcPar_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property ObraProcParc_adc() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ObraProcParc_adc, Parameters.ObraProcParc_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property NumProcPar_adc() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumProcPar_adc, Parameters.NumProcPar_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property CodPes_adc() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_adc, Parameters.CodPes_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property Valor_adc() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Valor_adc, Parameters.Valor_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property ValorRes_adc() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorRes_adc, Parameters.ValorRes_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property Data_adc() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Data_adc, Parameters.Data_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property UsrCad_adc() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_adc, Parameters.UsrCad_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DataCad_adc() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_adc, Parameters.DataCad_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property NumVen_adc() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_adc, Parameters.NumVen_adc)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property


			Private _clause As AggregateClause
		End Class
	End Class	

	''' <summary>
	''' Lazily creates one WhereClause bound to this entity and returns it on every later call.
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
	''' Lazily creates one AggregateClause for this entity, following the same pattern as Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Shared by every typed property; it is created together with the entity, so GetField never
    ''' receives a Nothing holder.
    ''' </summary>
    Private fields As MyFields = New MyFields()

	#Region "Joins"
	''' <summary>
	''' The proxy is created on first access and handed to Query.SetJoins at that moment only, so
	''' the Query and this property always refer to the same join list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get

			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If

			Return _joins

		End Get

	End Property
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Adds only an alias-based indexer to the join list from the DAL.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Returns a new JoinClause wrapping the stored JoinParameter on each call, or Nothing if
		''' the alias is unknown, so callers should check before using the result.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			End If

			Return Nothing

		End Get
		End Property
	End Class
#Region "JoinClause"
''' <summary>
''' Builds join conditions and result columns on one JoinParameter, keyed by column name so that a
''' second request for the same column reuses the existing condition.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinClause

	Public Sub New(ByVal JParameter As JoinParameter)

		Me._joinparameter = JParameter

	End Sub

	''' <summary>
	''' The tear-off is created once per JoinClause; because JoinsProxy returns a new JoinClause per
	''' lookup, the caching here lasts only as long as the caller keeps the instance.
	''' </summary>
	Public ReadOnly Property TearOff() As TearOffJoinParameter
	Get

		If _tearOff Is Nothing Then

			_tearOff = New TearOffJoinParameter(Me._joinparameter)

		End If

		Return _tearOff

	End Get
	End Property

	''' <summary>
	''' The column is passed straight to the JoinParameter; no check against this table's column
	''' list is made here.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

    ''' <summary>
    ''' Clears the stored conditions and the cached per-column fields together, so a later property
    ''' read rebuilds its condition instead of returning a detached one.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1047")> _
    Protected Sub ClearJoinConditions()
        Me._joinparameter.JoinConditions.Clear()
        Me._Num_adc_J = Nothing
        Me._EmpresaProcPar_adc_J = Nothing
        Me._ObraProcParc_adc_J = Nothing
        Me._NumProcPar_adc_J = Nothing
        Me._CodPes_adc_J = Nothing
        Me._Valor_adc_J = Nothing
        Me._ValorRes_adc_J = Nothing
        Me._Data_adc_J = Nothing
        Me._UsrCad_adc_J = Nothing
        Me._DataCad_adc_J = Nothing
        Me._NumVen_adc_J = Nothing
    End Sub

	''' <summary>
	''' Joins a column to another joined table, or to the main table when FromJoinClause is Nothing,
	''' and returns the condition stored under the computed key.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

		Dim jc As JoinCondition
		Dim JoinColumnName As String

		If FromJoinClause Is Nothing Then

			JoinColumnName = ColumnParameter.Name.Replace("@", "")

		Else

			JoinColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." +
				"[" + ColumnParameter.Name.Replace("@", "") + "]"

		End If

		' If the key already exists, the stored condition is returned unchanged and the Operand
		' argument is ignored.
		If _joinparameter.JoinConditions.ContainsKey( JoinColumnName ) Then

			jc = Me._joinparameter.JoinConditions(JoinColumnName)
		Else
			jc = New JoinCondition(JoinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(jc)

		End If

		Return jc

	End Function

	''' <summary>
	''' Each per-column property caches what its TearOff property returns; the tear-off itself
	''' reuses any condition already stored under that column name.
	''' </summary>
	Public ReadOnly Property Num_adc() As JoinCondition
	Get

		If Me._Num_adc_J Is Nothing Then

			Me._Num_adc_J = TearOff.Num_adc

		End If

		Return _Num_adc_J
	End Get
	End Property

	Public ReadOnly Property EmpresaProcPar_adc() As JoinCondition
	Get

		If Me._EmpresaProcPar_adc_J Is Nothing Then

			Me._EmpresaProcPar_adc_J = TearOff.EmpresaProcPar_adc

		End If

		Return _EmpresaProcPar_adc_J
	End Get
	End Property

	Public ReadOnly Property ObraProcParc_adc() As JoinCondition
	Get

		If Me._ObraProcParc_adc_J Is Nothing Then

			Me._ObraProcParc_adc_J = TearOff.ObraProcParc_adc

		End If

		Return _ObraProcParc_adc_J
	End Get
	End Property

	Public ReadOnly Property NumProcPar_adc() As JoinCondition
	Get

		If Me._NumProcPar_adc_J Is Nothing Then

			Me._NumProcPar_adc_J = TearOff.NumProcPar_adc

		End If

		Return _NumProcPar_adc_J
	End Get
	End Property

	Public ReadOnly Property CodPes_adc() As JoinCondition
	Get

		If Me._CodPes_adc_J Is Nothing Then

			Me._CodPes_adc_J = TearOff.CodPes_adc

		End If

		Return _CodPes_adc_J
	End Get
	End Property

	Public ReadOnly Property Valor_adc() As JoinCondition
	Get

		If Me._Valor_adc_J Is Nothing Then

			Me._Valor_adc_J = TearOff.Valor_adc

		End If

		Return _Valor_adc_J
	End Get
	End Property

	Public ReadOnly Property ValorRes_adc() As JoinCondition
	Get

		If Me._ValorRes_adc_J Is Nothing Then

			Me._ValorRes_adc_J = TearOff.ValorRes_adc

		End If

		Return _ValorRes_adc_J
	End Get
	End Property

	Public ReadOnly Property Data_adc() As JoinCondition
	Get

		If Me._Data_adc_J Is Nothing Then

			Me._Data_adc_J = TearOff.Data_adc

		End If

		Return _Data_adc_J
	End Get
	End Property

	Public ReadOnly Property UsrCad_adc() As JoinCondition
	Get

		If Me._UsrCad_adc_J Is Nothing Then

			Me._UsrCad_adc_J = TearOff.UsrCad_adc

		End If

		Return _UsrCad_adc_J
	End Get
	End Property

	Public ReadOnly Property DataCad_adc() As JoinCondition
	Get

		If Me._DataCad_adc_J Is Nothing Then

			Me._DataCad_adc_J = TearOff.DataCad_adc

		End If

		Return _DataCad_adc_J
	End Get
	End Property

	Public ReadOnly Property NumVen_adc() As JoinCondition
	Get

		If Me._NumVen_adc_J Is Nothing Then

			Me._NumVen_adc_J = TearOff.NumVen_adc

		End If

		Return _NumVen_adc_J
	End Get
	End Property

	Private _Num_adc_J As JoinCondition = Nothing
	Private _EmpresaProcPar_adc_J As JoinCondition = Nothing
	Private _ObraProcParc_adc_J As JoinCondition = Nothing
	Private _NumProcPar_adc_J As JoinCondition = Nothing
	Private _CodPes_adc_J As JoinCondition = Nothing
	Private _Valor_adc_J As JoinCondition = Nothing
	Private _ValorRes_adc_J As JoinCondition = Nothing
	Private _Data_adc_J As JoinCondition = Nothing
	Private _UsrCad_adc_J As JoinCondition = Nothing
	Private _DataCad_adc_J As JoinCondition = Nothing
	Private _NumVen_adc_J As JoinCondition = Nothing

	Private _joinparameter As Talledex.UAU.DAL.JoinParameter
	Private _tearOff As TearOffJoinParameter

	''' <summary>
	''' Each property looks up its column name in JoinConditions and creates an Equal condition only
	''' when none exists, so repeated reads return the same JoinCondition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Num_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("Num_adc") Then
					jc = _clause.JoinConditions("Num_adc")
				Else
					' These conditions carry "AdiantamentoComissao" as the last argument, whereas
					' AddJoinCondition passes Nothing in that position.
					jc = New JoinCondition("Num_adc", Parameters.Num_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property EmpresaProcPar_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("EmpresaProcPar_adc") Then
					jc = _clause.JoinConditions("EmpresaProcPar_adc")
				Else
					jc = New JoinCondition("EmpresaProcPar_adc", Parameters.EmpresaProcPar_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property ObraProcParc_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("ObraProcParc_adc") Then
					jc = _clause.JoinConditions("ObraProcParc_adc")
				Else
					jc = New JoinCondition("ObraProcParc_adc", Parameters.ObraProcParc_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property NumProcPar_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumProcPar_adc") Then
					jc = _clause.JoinConditions("NumProcPar_adc")
				Else
					jc = New JoinCondition("NumProcPar_adc", Parameters.NumProcPar_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property CodPes_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("CodPes_adc") Then
					jc = _clause.JoinConditions("CodPes_adc")
				Else
					jc = New JoinCondition("CodPes_adc", Parameters.CodPes_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Valor_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("Valor_adc") Then
					jc = _clause.JoinConditions("Valor_adc")
				Else
					jc = New JoinCondition("Valor_adc", Parameters.Valor_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property ValorRes_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValorRes_adc") Then
					jc = _clause.JoinConditions("ValorRes_adc")
				Else
					jc = New JoinCondition("ValorRes_adc", Parameters.ValorRes_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Data_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("Data_adc") Then
					jc = _clause.JoinConditions("Data_adc")
				Else
					jc = New JoinCondition("Data_adc", Parameters.Data_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property UsrCad_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("UsrCad_adc") Then
					jc = _clause.JoinConditions("UsrCad_adc")
				Else
					jc = New JoinCondition("UsrCad_adc", Parameters.UsrCad_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property DataCad_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataCad_adc") Then
					jc = _clause.JoinConditions("DataCad_adc")
				Else
					jc = New JoinCondition("DataCad_adc", Parameters.DataCad_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property NumVen_adc() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumVen_adc") Then
					jc = _clause.JoinConditions("NumVen_adc")
				Else
					jc = New JoinCondition("NumVen_adc", Parameters.NumVen_adc, "", WhereParameter.Operand.Equal, False, Nothing, "AdiantamentoComissao")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Private _clause As JoinParameter
	End Class
End Class
#End Region	
#End Region

	#Region "Update"

	''' <summary>
	''' Creates or overwrites one row in the loaded recordset from the info object; nothing is
	''' written to the database here.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAdiantamentoComissaoInfo As AdiantamentoComissaoInfo) 

		Try

			ValidaDados(objAdiantamentoComissaoInfo)

			' When rows are loaded, an existing row with the same key is found and overwritten,
			' and a new row is added only if the search ends at EOF.
			If (Me.RowCount <> 0) Then
				MyBase.FindByPrimaryKey(objAdiantamentoComissaoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Num_adc = objAdiantamentoComissaoInfo.Num_adc
			EmpresaProcPar_adc = objAdiantamentoComissaoInfo.EmpresaProcPar_adc
			ObraProcParc_adc = objAdiantamentoComissaoInfo.ObraProcParc_adc
			' NumProcPar_adc and NumVen_adc are the only columns whose null state is copied; the
			' other columns always receive the info object's value.
			If objAdiantamentoComissaoInfo.IsColumnNull( objAdiantamentoComissaoInfo.ColumnNames().NumProcPar_adc ) Then
				MyBase.SetColumnNull(objAdiantamentoComissaoInfo.ColumnNames().NumProcPar_adc)
			Else
				NumProcPar_adc = objAdiantamentoComissaoInfo.NumProcPar_adc
			End If
			CodPes_adc = objAdiantamentoComissaoInfo.CodPes_adc
			Valor_adc = objAdiantamentoComissaoInfo.Valor_adc
			ValorRes_adc = objAdiantamentoComissaoInfo.ValorRes_adc
			Data_adc = objAdiantamentoComissaoInfo.Data_adc
			UsrCad_adc = objAdiantamentoComissaoInfo.UsrCad_adc
			DataCad_adc = objAdiantamentoComissaoInfo.DataCad_adc
			' A null NumVen_adc in the info object stays null in the row instead of becoming a
			' default number.
			If objAdiantamentoComissaoInfo.IsColumnNull( objAdiantamentoComissaoInfo.ColumnNames().NumVen_adc ) Then
				MyBase.SetColumnNull(objAdiantamentoComissaoInfo.ColumnNames().NumVen_adc)
			Else
				NumVen_adc = objAdiantamentoComissaoInfo.NumVen_adc
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs first, so missing required fields stop the insert before the base class is
	''' called.
	''' </summary>
	Public Overloads Sub Insert(ByVal objAdiantamentoComissaoInfo As AdiantamentoComissaoInfo)

		Try

			ValidaDados(objAdiantamentoComissaoInfo)
			MyBase.Insert(objAdiantamentoComissaoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Runs the same validation as Insert, then delegates the update to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objAdiantamentoComissaoInfo As AdiantamentoComissaoInfo) 

		Try

			ValidaDados(objAdiantamentoComissaoInfo)
			MyBase.Alter(objAdiantamentoComissaoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an info object holding only the key and passes it to the info-based overload, which
	''' does the actual work.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_adc As Int32) 

		Try

			ValidaDELETE(Num_adc)

			Dim objAdiantamentoComissaoInfo As New AdiantamentoComissaoInfo
			objAdiantamentoComissaoInfo.Num_adc = Num_adc

			Delete(objAdiantamentoComissaoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overloads Sub Delete(ByVal objAdiantamentoComissaoInfo As AdiantamentoComissaoInfo) 

		Dim objAdiantamentoComissao As New AdiantamentoComissao

		Try

			ValidaDELETE(objAdiantamentoComissaoInfo.Num_adc)

			' The database delete runs first; the in-memory recordset is adjusted only after it
			' returns without an exception.
			MyBase.Delete(objAdiantamentoComissaoInfo)

			' With no rows loaded there is nothing in memory to remove, so only the database
			' delete takes place.
			If (Me.RowCount <> 0) Then

				Me.ArmazenarPosicaoEFiltro() 
				Dim objAdiantamentoComissaoInfoP As AdiantamentoComissaoInfo = New AdiantamentoComissaoInfo
				objAdiantamentoComissaoInfoP.Num_adc = objAdiantamentoComissaoInfo.Num_adc
				MyBase.FindByPrimaryKey(objAdiantamentoComissaoInfoP)

				If Not Me.DefaultView.EOF Then

					' Removes the matching row from the view and accepts that change at once, so
					' the deletion is not sent to the database a second time.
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
	''' When the recordset has no current row (EOF or BOF true), an info object with default
	''' values is returned instead of Nothing.
	''' </summary>
	Public Function GetInfoData() As AdiantamentoComissaoInfo 

		Dim objAdiantamentoComissaoInfo As New AdiantamentoComissaoInfo

		' Only the column properties are read while a current row exists; the EOF/BOF check avoids
		' reading them with no row.
		If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then 

			objAdiantamentoComissaoInfo.Num_adc = Num_adc
			objAdiantamentoComissaoInfo.EmpresaProcPar_adc = EmpresaProcPar_adc
			objAdiantamentoComissaoInfo.ObraProcParc_adc = ObraProcParc_adc
			' A null NumProcPar_adc, like a null NumVen_adc below, leaves the info property at its
			' default value.
			If Not Me.IsColumnNull(ColumnNames.NumProcPar_adc) Then
				objAdiantamentoComissaoInfo.NumProcPar_adc = NumProcPar_adc
			End If
			objAdiantamentoComissaoInfo.CodPes_adc = CodPes_adc
			objAdiantamentoComissaoInfo.Valor_adc = Valor_adc
			objAdiantamentoComissaoInfo.ValorRes_adc = ValorRes_adc
			objAdiantamentoComissaoInfo.Data_adc = Data_adc
			objAdiantamentoComissaoInfo.UsrCad_adc = UsrCad_adc
			objAdiantamentoComissaoInfo.DataCad_adc = DataCad_adc
			If Not Me.IsColumnNull(ColumnNames.NumVen_adc) Then
				objAdiantamentoComissaoInfo.NumVen_adc = NumVen_adc
			End If

		End If

		Return objAdiantamentoComissaoInfo

	End Function

	''' <summary>
	''' Currently limited to the not-null checks; the rethrow keeps the original exception for the
	''' caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objAdiantamentoComissaoInfo As AdiantamentoComissaoInfo)

		Try
			ValidaDadosNotNull(objAdiantamentoComissaoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Num_adc As Int32)

	End Sub

	''' <summary>
	''' Collects the name of every missing required field and throws once, so the caller learns
	''' about all of them together.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAdiantamentoComissaoInfo As AdiantamentoComissaoInfo)

		Dim Parametros As String = ""

		Try

			' ObraProcParc_adc and UsrCad_adc count as missing only when they are Nothing; an
			' empty string passes this check.
			If (objAdiantamentoComissaoInfo.ObraProcParc_adc Is Nothing) Then 
				Parametros += "ObraProcParc_adc," 
			End If

			' Data_adc and DataCad_adc are flagged when they compare equal to the literal on the
			' right of the comparison.
			If (objAdiantamentoComissaoInfo.Data_adc = "#12:00:00 AM#") Then 
				Parametros += "Data_adc," 
			End If

			If (objAdiantamentoComissaoInfo.UsrCad_adc Is Nothing) Then 
				Parametros += "UsrCad_adc," 
			End If

			If (objAdiantamentoComissaoInfo.DataCad_adc = "#12:00:00 AM#") Then 
				Parametros += "DataCad_adc," 
			End If

            ' Parametros keeps a trailing comma; with ObraProcParc_adc and UsrCad_adc missing, it
            ' is "ObraProcParc_adc,UsrCad_adc," when it is passed to ExceptionValoresInvalidos.
            If Parametros <> "" Then
                Throw New ExceptionValoresInvalidos("", Parametros)
            End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	#End Region

End Class
