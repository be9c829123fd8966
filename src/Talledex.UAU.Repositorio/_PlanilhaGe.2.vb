' Wraps one table row set for reading and writing through ADO commands, exposing each column both
' as a typed property and as a string property where an empty string stands for NULL. Insert,
' update and delete commands share one ordered parameter list. Insert leaves the identity column
' Num_pla out of its column list and reads the generated value back through an output parameter.
' Delete matches on the six primary-key columns. Where, aggregate and join helpers are created
' lazily on first use and cached, and a not-null check collects every missing required field
' before it throws a single exception.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _PlanilhaGe
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' The getter gives an empty string for a NULL column and otherwise formats the stored double.
	''' The setter treats an empty string as a request for NULL and parses anything else through
	''' SetDoubleAsString into the typed property, so NULL and "" convert into each other. A value
	''' such as " " is not empty, so it goes to the parser instead of becoming NULL.
	''' </summary>
	Public Overridable Property s_CustoPorcent_pla() As String
		Get
			If Me.IsColumnNull("CustoPorcent_pla") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.CustoPorcent_pla, "CustoPorcent_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CustoPorcent_pla")
			Else
				Me.CustoPorcent_pla = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property follows the same NULL and "" mapping as s_CustoPorcent_pla, using the double
	''' conversion for this column.
	''' </summary>
	Public Overridable Property s_CustoUnitMao_pla() As String
		Get
			If Me.IsColumnNull("CustoUnitMao_pla") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.CustoUnitMao_pla, "CustoUnitMao_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CustoUnitMao_pla")
			Else
				Me.CustoUnitMao_pla = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CustoUnitEquip_pla() As String
		Get
			If Me.IsColumnNull("CustoUnitEquip_pla") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.CustoUnitEquip_pla, "CustoUnitEquip_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CustoUnitEquip_pla")
			Else
				Me.CustoUnitEquip_pla = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CustoUnitMat_pla() As String
		Get
			If Me.IsColumnNull("CustoUnitMat_pla") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.CustoUnitMat_pla, "CustoUnitMat_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CustoUnitMat_pla")
			Else
				Me.CustoUnitMat_pla = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CustoUnitServ_pla() As String
		Get
			If Me.IsColumnNull("CustoUnitServ_pla") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.CustoUnitServ_pla, "CustoUnitServ_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CustoUnitServ_pla")
			Else
				Me.CustoUnitServ_pla = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This property uses the same double round trip. Because the setter stores only what is passed
	''' in, writing it does not recompute it from the other unit-cost columns or derive them from
	''' it.
	''' </summary>
	Public Overridable Property s_CustoUnit_pla() As String
		Get
			If Me.IsColumnNull("CustoUnit_pla") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.CustoUnit_pla, "CustoUnit_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CustoUnit_pla")
			Else
				Me.CustoUnit_pla = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Like the other cost properties, this value is stored as given and not summed from other
	''' columns.
	''' </summary>
	Public Overridable Property s_CustoTot_pla() As String
		Get
			If Me.IsColumnNull("CustoTot_pla") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.CustoTot_pla, "CustoTot_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CustoTot_pla")
			Else
				Me.CustoTot_pla = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CustoUnitTrans_pla() As String
		Get
			If Me.IsColumnNull("CustoUnitTrans_pla") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.CustoUnitTrans_pla, "CustoUnitTrans_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CustoUnitTrans_pla")
			Else
				Me.CustoUnitTrans_pla = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The byte conversion pair handles this column, so the string form is whatever GetByteAsString
	''' produces, and input must parse as a byte.
	''' </summary>
	Public Overridable Property s_CivilPes_pla() As String
		Get
			If Me.IsColumnNull("CivilPes_pla") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.CivilPes_pla, "CivilPes_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CivilPes_pla")
			Else
				Me.CivilPes_pla = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_pla() As String
		Get
			If Me.IsColumnNull("Anexos_pla") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Anexos_pla, "Anexos_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Anexos_pla")
			Else
				Me.Anexos_pla = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns an empty value can't be stored as an empty string through this property,
	''' because the setter turns "" into NULL and the getter turns NULL back into "".
	''' </summary>
	Public Overridable Property s_DescrDetalhe_pla() As String
		Get
			If Me.IsColumnNull("DescrDetalhe_pla") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.DescrDetalhe_pla, "DescrDetalhe_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("DescrDetalhe_pla")
			Else
				Me.DescrDetalhe_pla = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCateg_pla() As String
		Get
			If Me.IsColumnNull("CodCateg_pla") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CodCateg_pla, "CodCateg_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CodCateg_pla")
			Else
				Me.CodCateg_pla = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The boolean conversion pair is used here, so the setter accepts only text that
	''' SetBooleanAsString can parse.
	''' </summary>
	Public Overridable Property s_ItemQtdeUnid_pla() As String
		Get
			If Me.IsColumnNull("ItemQtdeUnid_pla") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.ItemQtdeUnid_pla, "ItemQtdeUnid_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ItemQtdeUnid_pla")
			Else
				Me.ItemQtdeUnid_pla = Me.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ItemPai_pla() As String
		Get
			If Me.IsColumnNull("ItemPai_pla") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ItemPai_pla, "ItemPai_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ItemPai_pla")
			Else
				Me.ItemPai_pla = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Agrupador_pla() As String
		Get
			If Me.IsColumnNull("Agrupador_pla") Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.Agrupador_pla, "Agrupador_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Agrupador_pla")
			Else
				Me.Agrupador_pla = Me.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This column goes through the double conversions, not the boolean ones used by Agrupador_pla.
	''' </summary>
	Public Overridable Property s_Totalizador_pla() As String
		Get
			If Me.IsColumnNull("Totalizador_pla") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.Totalizador_pla, "Totalizador_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Totalizador_pla")
			Else
				Me.Totalizador_pla = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' NumGe_pla is one of the primary-key fields, so setting it to "" makes a key column NULL.
	''' </summary>
	Public Overridable Property s_NumGe_pla() As String
		Get
			If Me.IsColumnNull("NumGe_pla") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumGe_pla, "NumGe_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("NumGe_pla")
			Else
				Me.NumGe_pla = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Num_pla is the identity column. Its value comes from the database after an insert through
	''' the output parameter, not from the INSERT column list.
	''' </summary>
	Public Overridable Property s_Num_pla() As String
		Get
			If Me.IsColumnNull("Num_pla") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Num_pla, "Num_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Num_pla")
			Else
				Me.Num_pla = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Predecessoras_pla() As String
		Get
			If Me.IsColumnNull("Predecessoras_pla") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Predecessoras_pla, "Predecessoras_pla"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Predecessoras_pla")
			Else
				Me.Predecessoras_pla = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#Region "Where Clause"
	''' <summary>
	''' The clause is built on first access and then cached in _whereClause, so every later call
	''' returns the same object and the conditions added to it build up.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' The aggregate clause is cached the same way as Where, so aggregates added through separate
	''' calls go onto one shared object.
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

	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim strInsertFields As New System.Text.StringBuilder()
		Dim strInsertParams As New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Placeholders in the INSERT are positional "?" marks, so the order in which
		' CreateParameters appends parameters decides which value binds to which column.
		Me.CreateParameters(cmd)

		' Every parameter except Num_pla adds a bracketed column name, with "@" removed, and one
		' placeholder, which keeps the two lists the same length.
		For Each p As Parameter In cmd.Parameters
			'se a coluna não for auto increment entrar no loop
			If p.Name <> Parameters.Num_pla.Name Then
				strInsertFields.Append("[")
				strInsertFields.Append(p.Name.Replace("@", ""))
				strInsertFields.Append("],")

				strInsertParams.Append("?,")
			End If
		Next
		Dim param As Parameter = New ParameterClass()

		'primary keys and auto increment fields have default direction to output
		cmd.Parameters(Parameters.Num_pla.Name).Direction = ParameterDirectionEnum.adParamOutput

		' The trailing commas are cut with ToString(0, Length - 1). There are 32 parameters, so 31
		' columns and 31 "?" marks go into VALUES, and the 32nd "?" in the SELECT binds to
		' Num_pla. That only works because Num_pla is appended last and set as an output
		' parameter, so it receives SCOPE_IDENTITY().
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strInsertFields.ToString(0, strInsertFields.Length - 1), strInsertParams.ToString(0, strInsertParams.Length - 1), "?"})

		Return cmd
	End Function

	''' <summary>
	''' Update uses the same full parameter list as insert, and GetSQLUpdate builds the statement
	''' text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Global.UAUADODB.Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the six key parameters are appended, in the same order GetPrimaryKeyFields lists them.
	''' The text UAUADODBUtil.CriaDeclaracaoParametros builds from them comes first, and the DELETE
	''' with the key WHERE clause is appended after it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Global.UAUADODB.Command
		Dim strSQL As New System.Text.StringBuilder()

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_pla)

		cmd.Parameters.Append(Parameters.Item_pla)

		cmd.Parameters.Append(Parameters.NumGe_pla)

		cmd.Parameters.Append(Parameters.NumOrca_pla)

		cmd.Parameters.Append(Parameters.Obra_pla)

		cmd.Parameters.Append(Parameters.Serv_pla)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Num_pla must stay the last parameter, because GetInsertCommand binds the final "?" of its
	''' SELECT to it. Moving it or adding parameters after it would shift which value binds where.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_pla)
		cmd.Parameters.Append(Parameters.Obra_pla)
		cmd.Parameters.Append(Parameters.NumOrca_pla)
		cmd.Parameters.Append(Parameters.Serv_pla)
		cmd.Parameters.Append(Parameters.Item_pla)
		cmd.Parameters.Append(Parameters.Descr_pla)
		cmd.Parameters.Append(Parameters.Unid_pla)
		cmd.Parameters.Append(Parameters.ProdEq_pla)
		cmd.Parameters.Append(Parameters.Custo_pla)
		cmd.Parameters.Append(Parameters.Qdade_pla)
		cmd.Parameters.Append(Parameters.Dini_pla)
		cmd.Parameters.Append(Parameters.Dfim_pla)
		cmd.Parameters.Append(Parameters.BDI_pla)
		cmd.Parameters.Append(Parameters.CustoPorcent_pla)
		cmd.Parameters.Append(Parameters.CustoUnitMao_pla)
		cmd.Parameters.Append(Parameters.CustoUnitEquip_pla)
		cmd.Parameters.Append(Parameters.CustoUnitMat_pla)
		cmd.Parameters.Append(Parameters.CustoUnitServ_pla)
		cmd.Parameters.Append(Parameters.CustoUnit_pla)
		cmd.Parameters.Append(Parameters.CustoTot_pla)
		cmd.Parameters.Append(Parameters.CustoUnitTrans_pla)
		cmd.Parameters.Append(Parameters.CivilPes_pla)
		cmd.Parameters.Append(Parameters.Anexos_pla)
		cmd.Parameters.Append(Parameters.DescrDetalhe_pla)
		cmd.Parameters.Append(Parameters.CodCateg_pla)
		cmd.Parameters.Append(Parameters.ItemQtdeUnid_pla)
		cmd.Parameters.Append(Parameters.ItemPai_pla)
		cmd.Parameters.Append(Parameters.Agrupador_pla)
		cmd.Parameters.Append(Parameters.Totalizador_pla)
		cmd.Parameters.Append(Parameters.NumGe_pla)
		cmd.Parameters.Append(Parameters.Predecessoras_pla)
		cmd.Parameters.Append(Parameters.Num_pla)
	End Sub

	''' <summary>
	''' These six names make up the composite key used for delete. Num_pla is not among them, even
	''' though it is the identity.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As System.String()
		Return New System.String(){"Empresa_pla", "Item_pla", "NumGe_pla", "NumOrca_pla", "Obra_pla", "Serv_pla"}
	End Function

	''' <summary>
	''' Returning this name ties the identity to the column that the insert skips and reads back.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_pla"
	End Function

	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An index at or beyond RowCount calls MoveNext RowCount - 1 times from the first row,
		' leaving the position on the last row rather than raising an error. With 5 rows, Index 7
		' moves 4 times.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' When RowCount is 0, an Index of 0 or more takes this branch. The loop runs from 0 to
			' -2, so it never runs, and the position stays wherever Rewind leaves it.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Zero and negative indexes both go to the first row.
			Me.Rewind()
			Exit Sub
		Else
			Me.Rewind()
			' Index is zero-based. With Index 3 the loop calls MoveNext three times (i = 0, 1, 2)
			' after Rewind, which lands on the fourth row.
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

#Region "JoinsProxy"

	''' <summary>
	''' The proxy is created and registered with Query through SetJoins only once. Later calls
	''' return the cached proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region

	''' <summary>
	''' The check runs only the not-null validation. The bare Throw rethrows the original exception
	''' with its stack trace unchanged.
	''' </summary>
	Private Sub ValidaDados(objPlanilhaGeInfo As PlanilhaGeInfo)
		Try

			ValidaDadosNotNull(objPlanilhaGeInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub
	Private Sub ValidaDELETE(Empresa_pla As Int16, Item_pla As String, NumGe_pla As Int32, NumOrca_pla As Int32, Obra_pla As String, Serv_pla As String)
		Try
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Each required field is tested only against Nothing, so an empty string passes. The names of
	''' all missing fields are gathered before a single exception is thrown.
	''' </summary>
	Private Sub ValidaDadosNotNull(objPlanilhaGeInfo As PlanilhaGeInfo)

		Dim sColunasNulas As String = ""

		Try

			'Colunas "NOT NULL" e "Chave Primaria" deverao ser validadas aqui
			If objPlanilhaGeInfo.Obra_pla Is Nothing Then sColunasNulas += "Obra_pla,"
			If objPlanilhaGeInfo.Serv_pla Is Nothing Then sColunasNulas += "Serv_pla,"
			If objPlanilhaGeInfo.Item_pla Is Nothing Then sColunasNulas += "Item_pla,"
			' If Obra_pla and Item_pla are both Nothing, the list is "Obra_pla,Item_pla," with its
			' trailing comma. It is passed as the second argument of ExceptionValoresInvalidos.
			If sColunasNulas <> "" Then Throw New ExceptionValoresInvalidos("", sColunasNulas)

		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
