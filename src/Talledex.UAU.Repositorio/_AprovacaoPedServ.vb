' Maps the AprovacaoPedServ table onto an ADO-based entity. Its typed and string properties read
' and write the columns of the current row, and generated INSERT, UPDATE and DELETE commands send
' row changes back with positional '?' parameters. Num_ApPedS is both primary key and identity, so
' inserts leave it out of the column list and read the new value back through SCOPE_IDENTITY().
' The nested Parameters and ColumnNames classes supply per-column ADO parameters and names, which
' the Where, Aggregate and Join builders use to register conditions on the entity's shared Query.
' The Info-based AddNew, Insert, Alter and Delete methods check required columns first, and
' GetInfoData copies the current row back into an Info object.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Encapsulates the 'AprovacaoPedServ' table
''' </summary>
''' <remarks>
''' Classe generica que faz acesso ao banco. Não deve ser acessada diretamente.! 
''' </remarks>
''' <example></example>
Public MustInherit Class _AprovacaoPedServ
	Inherits SqlClientEntity

		Public Sub New() 
			' QuerySource holds the table name that every SQL string, WHERE condition and DELETE
			' built below reads. It has to be set before any load, command or condition method
			' runs, which is why the constructor assigns it first.
			Me.QuerySource = "AprovacaoPedServ"
		End Sub

		' Esta classe é usada no CTOR para inicializar os campos
		Private Class MyFields
				Public Property NumPedido_ApPedS() As Field
				Public Property Empresa_ApPedS() As Field
				Public Property Obra_ApPedS() As Field
				Public Property Serv_ApPedS() As Field
				Public Property UsrAprov_ApPedS() As Field
				Public Property DataAprov_ApPedS() As Field
				Public Property CodCargo_ApPedS() As Field
				Public Property CodDep_ApPedS() As Field
				Public Property NumJusAprov_ApPedS() As Field
				Public Property Num_ApPedS() As Field
		End Class
		''' <summary>
		''' Each entity has one MyFields instance holding a Field slot per column. Every typed
		''' property passes its slot to GetField together with the column name, so a new column
		''' needs a slot here, a typed property, a string property, a Parameters entry and a
		''' CreateParameters line, all kept in step.
		''' </summary>
		Private fields as New MyFields()

		#Region "Métodos da classe" 
		Public Overrides Sub AddNew()
			' Only passes through to the base. The Info overload further down calls MyBase.AddNew
			' directly, so it does not route through this override.
			MyBase.AddNew()
        End Sub

        ''' <summary> Carrega todos os registros da tabela </summary>
		Public Function LoadAll() As Boolean

				' The query has no placeholders, so no parameter list is passed. The table name
				' goes in without brackets here, unlike in the key lookup and the delete command.
				Dim parameters As ListDictionary = Nothing	
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
        End Function
           	
		''' <summary>
		''' Clave primaria. Carrega UM(1) registro
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Num_ApPedS As Integer) As Boolean

			' Num_ApPedS is the only key column, so the dictionary holds exactly one entry, keyed
			' by the ADO parameter from the Parameters class with the caller's value.
			Dim parameters As ListDictionary = New ListDictionary()
			Dim strWhere As String = ""
			parameters.Add(_AprovacaoPedServ.Parameters.Num_ApPedS, Num_ApPedS)
			' The declaration text built from the dictionary is placed ahead of the SELECT in the
			' same command text, so the key value and the query travel together to LoadFromSql.
			Dim sqlDclParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

			' strWhere is still empty when this string is built, so sql ends with 'WHERE ' and the
			' key condition is only appended in the LoadFromSql call below.
			Dim sql As String = sqlDclParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

			strWhere = MyBase.GetWherePrimaryKey()
			' The combined text is the declarations, the SELECT ending in 'WHERE ', and the base
			' class's primary-key condition, sent with the one-entry dictionary. The Boolean
			' returned is whatever LoadFromSql reports.
			Return MyBase.LoadFromSql(sql + strWhere, parameters, CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Creates the COM-visible name holder on the first call and keeps it in ca, so every later
		''' call returns that same instance.
		''' </summary>
		Public Function ColumnNamesCOM() As AprovacaoPedServColumnNames
            If ca Is Nothing Then
                ca = New AprovacaoPedServColumnNames
            End If
            Return ca
        End Function
        Private ca As AprovacaoPedServColumnNames

		Public Overridable Property NumPedido_ApPedS As Integer
				Get
			' GetField resolves the column from its MyFields slot and name, and GetInteger
			' converts the value. Each property's .NET type matches its parameter's SqlDbType:
			' Integer with Int, Short with SmallInt, String with VarChar and DateTime with
			' DateTime.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPedido_ApPedS, "NumPedido_ApPedS"))
				End Get
				Set(ByVal Value As Integer)
					MyBase.SetInteger(MyBase.GetField(Me.fields.NumPedido_ApPedS, "NumPedido_ApPedS"), Value)
				End Set
		End Property

		Public Overridable Property Empresa_ApPedS As Short
				Get
			' Short matches the SmallInt parameter declared for Empresa_ApPedS, so a value
			' assigned here fits the column type used by the insert and update commands.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ApPedS, "Empresa_ApPedS"))
				End Get
				Set(ByVal Value As Short)
					MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ApPedS, "Empresa_ApPedS"), Value)
				End Set
		End Property

		Public Overridable Property Obra_ApPedS As String
				Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_ApPedS, "Obra_ApPedS"))
				End Get
				Set(ByVal Value As String)
					MyBase.SetString(MyBase.GetField(Me.fields.Obra_ApPedS, "Obra_ApPedS"), Value)
				End Set
		End Property

		Public Overridable Property Serv_ApPedS As String
				Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_ApPedS, "Serv_ApPedS"))
				End Get
				Set(ByVal Value As String)
					MyBase.SetString(MyBase.GetField(Me.fields.Serv_ApPedS, "Serv_ApPedS"), Value)
				End Set
		End Property

		Public Overridable Property UsrAprov_ApPedS As String
				Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAprov_ApPedS, "UsrAprov_ApPedS"))
				End Get
				Set(ByVal Value As String)
					MyBase.SetString(MyBase.GetField(Me.fields.UsrAprov_ApPedS, "UsrAprov_ApPedS"), Value)
				End Set
		End Property

		Public Overridable Property DataAprov_ApPedS As DateTime
				Get
			' Null handling for this column lives in s_DataAprov_ApPedS and in GetInfoData.
			' Callers that must tell a null date apart should check IsColumnNull or use the string
			' property.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAprov_ApPedS, "DataAprov_ApPedS"))
				End Get
				Set(ByVal Value As DateTime)
					MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAprov_ApPedS, "DataAprov_ApPedS"), Value)
				End Set
		End Property

		Public Overridable Property CodCargo_ApPedS As String
				Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodCargo_ApPedS, "CodCargo_ApPedS"))
				End Get
				Set(ByVal Value As String)
					MyBase.SetString(MyBase.GetField(Me.fields.CodCargo_ApPedS, "CodCargo_ApPedS"), Value)
				End Set
		End Property

		Public Overridable Property CodDep_ApPedS As String
				Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodDep_ApPedS, "CodDep_ApPedS"))
				End Get
				Set(ByVal Value As String)
					MyBase.SetString(MyBase.GetField(Me.fields.CodDep_ApPedS, "CodDep_ApPedS"), Value)
				End Set
		End Property

        Public Overridable Property NumJusAprov_ApPedS As Integer
				Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumJusAprov_ApPedS, "NumJusAprov_ApPedS"))
				End Get
				Set(ByVal Value As Integer)
					MyBase.SetInteger(MyBase.GetField(Me.fields.NumJusAprov_ApPedS, "NumJusAprov_ApPedS"), Value)
				End Set
		End Property

		Public Overridable Property Num_ApPedS As Integer
				Get
			' Num_ApPedS is the key and identity column. AddNew(info) never assigns it, and the
			' insert command leaves it out of the column list and receives it as an output
			' parameter.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ApPedS, "Num_ApPedS"))
				End Get
				Set(ByVal Value As Integer)
					MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ApPedS, "Num_ApPedS"), Value)
				End Set
		End Property

		''' <summary>
		''' String view of the column. A null column reads as String.Empty, and assigning
		''' String.Empty stores null, so the empty string is the null marker in both directions. Any
		''' other text is converted by SetIntegerAsString and assigned through the typed property.
		''' </summary>
		Public Overridable Property s_NumPedido_ApPedS As String
				Get
					If MyBase.IsColumnNull("NumPedido_ApPedS") Then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPedido_ApPedS, "NumPedido_ApPedS"))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull("NumPedido_ApPedS")
					Else
						Me.NumPedido_ApPedS = MyBase.SetIntegerAsString(Value)
					End If
				End Set
		End Property

		Public Overridable Property s_Empresa_ApPedS As String
				Get
					If MyBase.IsColumnNull("Empresa_ApPedS") Then
						Return String.Empty
					Else
						' Same empty-string-for-null rule as the other s_ properties. A non-empty
						' value is converted by SetShortAsString, so text that does not fit a
						' Short is handled by that conversion, not here.
						Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ApPedS, "Empresa_ApPedS"))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull("Empresa_ApPedS")
					Else
						Me.Empresa_ApPedS = MyBase.SetShortAsString(Value)
					End If
				End Set
		End Property

		''' <summary>
		''' For string columns the empty string also serves as the null marker, so assigning ''
		''' through this property stores NULL rather than an empty value in Obra_ApPedS.
		''' </summary>
		Public Overridable Property s_Obra_ApPedS As String
				Get
					If MyBase.IsColumnNull("Obra_ApPedS") Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_ApPedS, "Obra_ApPedS"))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull("Obra_ApPedS")
					Else
						Me.Obra_ApPedS = MyBase.SetStringAsString(Value)
					End If
				End Set
		End Property

		Public Overridable Property s_Serv_ApPedS As String
				Get
					If MyBase.IsColumnNull("Serv_ApPedS") Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serv_ApPedS, "Serv_ApPedS"))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull("Serv_ApPedS")
					Else
						Me.Serv_ApPedS = MyBase.SetStringAsString(Value)
					End If
				End Set
		End Property

		Public Overridable Property s_UsrAprov_ApPedS As String
				Get
					If MyBase.IsColumnNull("UsrAprov_ApPedS") Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAprov_ApPedS, "UsrAprov_ApPedS"))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull("UsrAprov_ApPedS")
					Else
						Me.UsrAprov_ApPedS = MyBase.SetStringAsString(Value)
					End If
				End Set
		End Property

		''' <summary>
		''' A null date reads as String.Empty. Any other text is parsed by SetDateTimeAsString
		''' before reaching DataAprov_ApPedS, so the accepted date format is the one that method
		''' accepts.
		''' </summary>
		Public Overridable Property s_DataAprov_ApPedS As String
				Get
					If MyBase.IsColumnNull("DataAprov_ApPedS") Then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAprov_ApPedS, "DataAprov_ApPedS"))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull("DataAprov_ApPedS")
					Else
						Me.DataAprov_ApPedS = MyBase.SetDateTimeAsString(Value)
					End If
				End Set
		End Property

		Public Overridable Property s_CodCargo_ApPedS As String
				Get
					If MyBase.IsColumnNull("CodCargo_ApPedS") Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCargo_ApPedS, "CodCargo_ApPedS"))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull("CodCargo_ApPedS")
					Else
						Me.CodCargo_ApPedS = MyBase.SetStringAsString(Value)
					End If
				End Set
		End Property

		Public Overridable Property s_CodDep_ApPedS As String
				Get
					If MyBase.IsColumnNull("CodDep_ApPedS") Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodDep_ApPedS, "CodDep_ApPedS"))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull("CodDep_ApPedS")
					Else
						Me.CodDep_ApPedS = MyBase.SetStringAsString(Value)
					End If
				End Set
		End Property

		Public Overridable Property s_NumJusAprov_ApPedS As String
				Get
					If MyBase.IsColumnNull("NumJusAprov_ApPedS") Then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumJusAprov_ApPedS, "NumJusAprov_ApPedS"))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull("NumJusAprov_ApPedS")
					Else
						Me.NumJusAprov_ApPedS = MyBase.SetIntegerAsString(Value)
					End If
				End Set
		End Property

		''' <summary>
		''' Assigning String.Empty here sets the key and identity column of the current row to null,
		''' which leaves nothing for key lookups to match on.
		''' </summary>
		Public Overridable Property s_Num_ApPedS As String
				Get
					If MyBase.IsColumnNull("Num_ApPedS") Then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ApPedS, "Num_ApPedS"))
					End If
				End Get
				Set(ByVal Value As String)
					If String.Empty = Value Then
						MyBase.SetColumnNull("Num_ApPedS")
					Else
						Me.Num_ApPedS = MyBase.SetIntegerAsString(Value)
					End If
				End Set
		End Property

		#End Region	

		#Region "Comandos"

		''' <summary>
		''' Builds a parameterized INSERT with every column except Num_ApPedS, then appends a SELECT
		''' that assigns SCOPE_IDENTITY() to a final placeholder bound to the Num_ApPedS output
		''' parameter.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
			Dim cmd As Command = New CommandClass()
			Dim fieldNames As StringBuilder = New StringBuilder()
			Dim fieldValues As StringBuilder = New StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText
			' CreateParameters appends Num_ApPedS last. Because '?' placeholders bind by position,
			' the nine value placeholders take the first nine parameters and the trailing '?' in
			' the SELECT takes Num_ApPedS. Changing that order would bind values to the wrong
			' columns.
			CreateParameters(cmd)

			For Each param As Parameter In cmd.Parameters
				' Skipping the identity column leaves the database to generate it. Both sides of
				' this comparison carry the '@' prefix, so the names match as written.
				If param.Name <> _AprovacaoPedServ.Parameters.Num_ApPedS.Name Then
					fieldNames.Append("[")
					' Stripping '@' turns a parameter name such as '@Obra_ApPedS' into the
					' bracketed column '[Obra_ApPedS]' in the column list.
					fieldNames.Append(param.Name.Replace("@", ""))
					fieldNames.Append("],")
					fieldValues.Append("?,")
				End If
			Next

			' Marking the key as output lets the value assigned by the appended SELECT come back
			' on the command after it runs.
			cmd.Parameters(_AprovacaoPedServ.Parameters.Num_ApPedS.Name).Direction = ParameterDirectionEnum.adParamOutput

			' ToString(0, Length - 1) drops the trailing comma. Nine columns give '?,' nine times,
			' 18 characters, of which the first 17 are kept. The fourth format argument is the
			' literal '?' that becomes the identity placeholder.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, fieldNames.ToString(0, fieldNames.Length - 1), fieldValues.ToString(0, fieldValues.Length - 1), "?")
			Return cmd
		End Function

		Protected Overrides Function GetUpdateCommand() As Command
			Dim cmd As Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText
			' Unlike the insert, the update attaches all ten parameters including Num_ApPedS, and
			' GetSQLUpdate builds the statement text from that collection.
			CreateParameters(cmd)
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			Return cmd
		End Function

		Protected Overrides Function GetDeleteCommand() As Command
			Dim cmd As Command = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText
			' Only the key parameter is attached, because the delete matches rows on the primary
			' key alone.
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.Num_ApPedS)
			' The declaration text comes first, and the DELETE with the base class's key condition
			' is appended with &=, so both go in a single command text.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
			Return cmd
		End Function

		''' <summary>
		''' Fixed parameter order shared by the insert and update commands. The insert's
		''' placeholders depend on this order, with Num_ApPedS last so it lines up with the
		''' SCOPE_IDENTITY placeholder.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.NumPedido_ApPedS)
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.Empresa_ApPedS)
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.Obra_ApPedS)
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.Serv_ApPedS)
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.UsrAprov_ApPedS)
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.DataAprov_ApPedS)
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.CodCargo_ApPedS)
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.CodDep_ApPedS)
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.NumJusAprov_ApPedS)
			cmd.Parameters.Append(_AprovacaoPedServ.Parameters.Num_ApPedS)
		End Sub

		Protected Overrides Function GetPrimaryKeyFields() As String()
			' The key list and the identity field both name only Num_ApPedS, which is why the
			' load, insert and delete paths all work through that single column.
			Return New String() {"Num_ApPedS"}
		End Function

		Protected Overrides Function GetIdentityField() As String
			Return "Num_ApPedS"
		End Function

		#End Region

		#Region "Parâmetros[AprovacaoPedServ]"
		
		''' <summary>
		''' Each property returns the ADO parameter that CriaADODBAParameter makes from the
		''' '@'-prefixed name, SQL type and size. The commands and the where, aggregate and join
		''' builders all take their parameters from here. Size is the VarChar length, such as 5 for
		''' Obra_ApPedS, 10 for Serv_ApPedS and 8 for UsrAprov_ApPedS, and 0 for the Int, SmallInt
		''' and DateTime columns.
		''' </summary>
		<ComVisible(False)> _
		Public Class Parameters 
			
			Public Shared ReadOnly Property NumPedido_ApPedS As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_ApPedS", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Empresa_ApPedS As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ApPedS", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Obra_ApPedS As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Obra_ApPedS", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property Serv_ApPedS As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Serv_ApPedS", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property UsrAprov_ApPedS As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_ApPedS", SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property DataAprov_ApPedS As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_ApPedS", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodCargo_ApPedS As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_ApPedS", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property CodDep_ApPedS As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodDep_ApPedS", SqlDbType.VarChar, 5)
				End Get
			End Property

            Public Shared ReadOnly Property NumJusAprov_ApPedS As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_ApPedS", SqlDbType.Int, 0)
                End Get
            End Property

            Public Shared ReadOnly Property Num_ApPedS As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Num_ApPedS", SqlDbType.Int, 0)
				End Get
			End Property

		End Class
		#End Region	

		#Region "ColumnNames|AprovacaoPedServ"

		''' <summary>
		''' Constants holding the bare column names without '@'. They are the dictionary keys the
		''' join tear-off uses and the names the where and aggregate parameters carry.
		''' </summary>
		<ComVisible(False)> _
		Public Class ColumnNames
			Public Const NumPedido_ApPedS As String = "NumPedido_ApPedS"
			Public Const Empresa_ApPedS As String = "Empresa_ApPedS"
			Public Const Obra_ApPedS As String = "Obra_ApPedS"
			Public Const Serv_ApPedS As String = "Serv_ApPedS"
			Public Const UsrAprov_ApPedS As String = "UsrAprov_ApPedS"
			Public Const DataAprov_ApPedS As String = "DataAprov_ApPedS"
			Public Const CodCargo_ApPedS As String = "CodCargo_ApPedS"
			Public Const CodDep_ApPedS As String = "CodDep_ApPedS"
            Public Const NumJusAprov_ApPedS As String = "NumJusAprov_ApPedS"
            Public Const Num_ApPedS As String = "Num_ApPedS"
		End Class

		''' <summary>
		''' ComClass wrapper that exposes the same names as read-only instance properties, since
		''' ColumnNames is marked invisible to COM. ColumnNamesCOM hands out one shared instance of
		''' it.
		''' </summary>
		<ComClass()> _
		Public Class AprovacaoPedServColumnNames
			
			Public ReadOnly Property NumPedido_ApPedS As String
				Get
					Return ColumnNames.NumPedido_ApPedS
				End Get
			End Property
			
			Public ReadOnly Property Empresa_ApPedS As String
				Get
					Return ColumnNames.Empresa_ApPedS
				End Get
			End Property
			
			Public ReadOnly Property Obra_ApPedS As String
				Get
					Return ColumnNames.Obra_ApPedS
				End Get
			End Property
			
			Public ReadOnly Property Serv_ApPedS As String
				Get
					Return ColumnNames.Serv_ApPedS
				End Get
			End Property
			
			Public ReadOnly Property UsrAprov_ApPedS As String
				Get
					Return ColumnNames.UsrAprov_ApPedS
				End Get
			End Property
			
			Public ReadOnly Property DataAprov_ApPedS As String
				Get
					Return ColumnNames.DataAprov_ApPedS
				End Get
			End Property
			
			Public ReadOnly Property CodCargo_ApPedS As String
				Get
					Return ColumnNames.CodCargo_ApPedS
				End Get
			End Property
			
			Public ReadOnly Property CodDep_ApPedS As String
				Get
					Return ColumnNames.CodDep_ApPedS
				End Get
			End Property
			
            Public ReadOnly Property NumJusAprov_ApPedS As String
                Get
                    Return ColumnNames.NumJusAprov_ApPedS
                End Get
            End Property

            Public ReadOnly Property Num_ApPedS As String
				Get
					Return ColumnNames.Num_ApPedS
				End Get
			End Property

		End Class
		#End Region	

		#Region "Where Clause"
		                
		Public ReadOnly Property Where() As WhereClause
			Get
				' The WhereClause is created once per entity and then reused, so its cached
				' parameters persist until WhereClauseReset clears them.
				If (Me._whereClause Is Nothing) Then
					Me._whereClause = New WhereClause(Me)
				End If
				
				Return Me._whereClause
			End Get
		End Property

        Private _whereClause As _AprovacaoPedServ.WhereClause = Nothing

		''' <summary>
		''' Builds WHERE conditions in two layers. TearOff properties create and register a new
		''' equality parameter on every read. The same-named properties on this class read the
		''' tear-off once and cache the result, so repeated reads refer to one registered condition.
		''' </summary>
		<ComVisible(False)> _
		Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					' The tear-off is created lazily and kept. It reaches the entity's Query
					' through its reference back to this clause and the clause's _entity field.
					If (Me._tearOff Is Nothing) Then
						Me._tearOff = new TearOffWhereParameter(Me)
					End If

					Return Me._tearOff
				End Get
			End Property

			<ComVisible(false)>
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			
				Public ReadOnly Property NumPedido_ApPedS() As WhereParameter
					Get
						' Each read builds a new Equal condition on the column and registers it on
						' the entity's Query under QuerySource, so reading this property twice
						' adds two conditions.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedido_ApPedS, Parameters.NumPedido_ApPedS, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Empresa_ApPedS() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ApPedS, Parameters.Empresa_ApPedS, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_ApPedS() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ApPedS, Parameters.Obra_ApPedS, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Serv_ApPedS() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_ApPedS, Parameters.Serv_ApPedS, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAprov_ApPedS() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_ApPedS, Parameters.UsrAprov_ApPedS, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAprov_ApPedS() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_ApPedS, Parameters.DataAprov_ApPedS, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodCargo_ApPedS() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_ApPedS, Parameters.CodCargo_ApPedS, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodDep_ApPedS() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_ApPedS, Parameters.CodDep_ApPedS, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumJusAprov_ApPedS() As WhereParameter
					Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJusAprov_ApPedS, Parameters.NumJusAprov_ApPedS, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_ApPedS() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ApPedS, Parameters.Num_ApPedS, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Private _clause as WhereClause
			End Class
	
			Public ReadOnly Property NumPedido_ApPedS() As WhereParameter 
				Get
					' Returns the cached condition when one exists. Three reads of
					' NumPedido_ApPedS therefore add one condition, while three reads of
					' TearOff.NumPedido_ApPedS would add three.
					If _NumPedido_ApPedS_W Is Nothing Then
						_NumPedido_ApPedS_W = TearOff.NumPedido_ApPedS
					End If
					Return _NumPedido_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property Empresa_ApPedS() As WhereParameter 
				Get
					If _Empresa_ApPedS_W Is Nothing Then
						_Empresa_ApPedS_W = TearOff.Empresa_ApPedS
					End If
					Return _Empresa_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property Obra_ApPedS() As WhereParameter 
				Get
					If _Obra_ApPedS_W Is Nothing Then
						_Obra_ApPedS_W = TearOff.Obra_ApPedS
					End If
					Return _Obra_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property Serv_ApPedS() As WhereParameter 
				Get
					If _Serv_ApPedS_W Is Nothing Then
						_Serv_ApPedS_W = TearOff.Serv_ApPedS
					End If
					Return _Serv_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property UsrAprov_ApPedS() As WhereParameter 
				Get
					If _UsrAprov_ApPedS_W Is Nothing Then
						_UsrAprov_ApPedS_W = TearOff.UsrAprov_ApPedS
					End If
					Return _UsrAprov_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property DataAprov_ApPedS() As WhereParameter 
				Get
					If _DataAprov_ApPedS_W Is Nothing Then
						_DataAprov_ApPedS_W = TearOff.DataAprov_ApPedS
					End If
					Return _DataAprov_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property CodCargo_ApPedS() As WhereParameter 
				Get
					If _CodCargo_ApPedS_W Is Nothing Then
						_CodCargo_ApPedS_W = TearOff.CodCargo_ApPedS
					End If
					Return _CodCargo_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property CodDep_ApPedS() As WhereParameter 
				Get
					If _CodDep_ApPedS_W Is Nothing Then
						_CodDep_ApPedS_W = TearOff.CodDep_ApPedS
					End If
					Return _CodDep_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_ApPedS() As WhereParameter 
				Get
					If _NumJusAprov_ApPedS_W Is Nothing Then
						_NumJusAprov_ApPedS_W = TearOff.NumJusAprov_ApPedS
					End If
					Return _NumJusAprov_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property Num_ApPedS() As WhereParameter 
				Get
					If _Num_ApPedS_W Is Nothing Then
						_Num_ApPedS_W = TearOff.Num_ApPedS
					End If
					Return _Num_ApPedS_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column. A slot holds the condition returned by the first read
			''' until WhereClauseReset sets it back to Nothing.
			''' </summary>
			Private _NumPedido_ApPedS_W As WhereParameter = Nothing
			Private _Empresa_ApPedS_W As WhereParameter = Nothing
			Private _Obra_ApPedS_W As WhereParameter = Nothing
			Private _Serv_ApPedS_W As WhereParameter = Nothing
			Private _UsrAprov_ApPedS_W As WhereParameter = Nothing
			Private _DataAprov_ApPedS_W As WhereParameter = Nothing
			Private _CodCargo_ApPedS_W As WhereParameter = Nothing
			Private _CodDep_ApPedS_W As WhereParameter = Nothing
			Private _NumJusAprov_ApPedS_W As WhereParameter = Nothing
			Private _Num_ApPedS_W As WhereParameter = Nothing

			''' <summary>
			''' Clears every cached parameter and then flushes the Query's where parameters. Doing
			''' both keeps the cache and the Query in step, so the next property read registers a
			''' new condition instead of returning one the Query no longer holds.
			''' </summary>
			Public Sub WhereClauseReset()

				_NumPedido_ApPedS_W = Nothing
				_Empresa_ApPedS_W = Nothing
				_Obra_ApPedS_W = Nothing
				_Serv_ApPedS_W = Nothing
				_UsrAprov_ApPedS_W = Nothing
				_DataAprov_ApPedS_W = Nothing
				_CodCargo_ApPedS_W = Nothing
				_CodDep_ApPedS_W = Nothing
				_NumJusAprov_ApPedS_W = Nothing
				_Num_ApPedS_W = Nothing
					Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
		End Class
		#End Region	

		#Region "Aggregate Clause"
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				' The AggregateClause is created once per entity and reused, like the where
				' clause.
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				
				Return _aggregateClause
			End Get
		End Property
		
		Private _aggregateClause As AggregateClause = nothing

		''' <summary>
		''' Follows the same two-layer pattern as WhereClause. Here the tear-off registers aggregate
		''' parameters through AddAggregateParameter, which takes no table name.
		''' </summary>
		<ComVisible(False)> _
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

			<ComVisible(False)>
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property NumPedido_ApPedS() As AggregateParameter
					Get
						' Every read of this tear-off property adds a new aggregate parameter to
						' the Query. The cached properties on AggregateClause register each column
						' only once.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedido_ApPedS, Parameters.NumPedido_ApPedS)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Empresa_ApPedS() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ApPedS, Parameters.Empresa_ApPedS)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_ApPedS() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ApPedS, Parameters.Obra_ApPedS)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Serv_ApPedS() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_ApPedS, Parameters.Serv_ApPedS)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAprov_ApPedS() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_ApPedS, Parameters.UsrAprov_ApPedS)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAprov_ApPedS() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_ApPedS, Parameters.DataAprov_ApPedS)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodCargo_ApPedS() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_ApPedS, Parameters.CodCargo_ApPedS)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodDep_ApPedS() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_ApPedS, Parameters.CodDep_ApPedS)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumJusAprov_ApPedS() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAprov_ApPedS, Parameters.NumJusAprov_ApPedS)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_ApPedS() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ApPedS, Parameters.Num_ApPedS)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Private _clause as AggregateClause
			End Class
	
			Public ReadOnly Property NumPedido_ApPedS() As AggregateParameter 
				Get
					' Cached read. The first access adds the column's aggregate parameter, and
					' later accesses return it without adding another, until AggregateClauseReset.
					If _NumPedido_ApPedS_W Is Nothing Then
						_NumPedido_ApPedS_W = TearOff.NumPedido_ApPedS
					End If
					Return _NumPedido_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property Empresa_ApPedS() As AggregateParameter 
				Get
					If _Empresa_ApPedS_W Is Nothing Then
						_Empresa_ApPedS_W = TearOff.Empresa_ApPedS
					End If
					Return _Empresa_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property Obra_ApPedS() As AggregateParameter 
				Get
					If _Obra_ApPedS_W Is Nothing Then
						_Obra_ApPedS_W = TearOff.Obra_ApPedS
					End If
					Return _Obra_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property Serv_ApPedS() As AggregateParameter 
				Get
					If _Serv_ApPedS_W Is Nothing Then
						_Serv_ApPedS_W = TearOff.Serv_ApPedS
					End If
					Return _Serv_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property UsrAprov_ApPedS() As AggregateParameter 
				Get
					If _UsrAprov_ApPedS_W Is Nothing Then
						_UsrAprov_ApPedS_W = TearOff.UsrAprov_ApPedS
					End If
					Return _UsrAprov_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property DataAprov_ApPedS() As AggregateParameter 
				Get
					If _DataAprov_ApPedS_W Is Nothing Then
						_DataAprov_ApPedS_W = TearOff.DataAprov_ApPedS
					End If
					Return _DataAprov_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property CodCargo_ApPedS() As AggregateParameter 
				Get
					If _CodCargo_ApPedS_W Is Nothing Then
						_CodCargo_ApPedS_W = TearOff.CodCargo_ApPedS
					End If
					Return _CodCargo_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property CodDep_ApPedS() As AggregateParameter 
				Get
					If _CodDep_ApPedS_W Is Nothing Then
						_CodDep_ApPedS_W = TearOff.CodDep_ApPedS
					End If
					Return _CodDep_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_ApPedS() As AggregateParameter 
				Get
					If _NumJusAprov_ApPedS_W Is Nothing Then
						_NumJusAprov_ApPedS_W = TearOff.NumJusAprov_ApPedS
					End If
					Return _NumJusAprov_ApPedS_W
				End Get
			End Property

			Public ReadOnly Property Num_ApPedS() As AggregateParameter 
				Get
					If _Num_ApPedS_W Is Nothing Then
						_Num_ApPedS_W = TearOff.Num_ApPedS
					End If
					Return _Num_ApPedS_W
				End Get
			End Property

			Private _NumPedido_ApPedS_W As AggregateParameter = Nothing
			Private _Empresa_ApPedS_W As AggregateParameter = Nothing
			Private _Obra_ApPedS_W As AggregateParameter = Nothing
			Private _Serv_ApPedS_W As AggregateParameter = Nothing
			Private _UsrAprov_ApPedS_W As AggregateParameter = Nothing
			Private _DataAprov_ApPedS_W As AggregateParameter = Nothing
			Private _CodCargo_ApPedS_W As AggregateParameter = Nothing
			Private _CodDep_ApPedS_W As AggregateParameter = Nothing
			Private _NumJusAprov_ApPedS_W As AggregateParameter = Nothing
			Private _Num_ApPedS_W As AggregateParameter = Nothing

			''' <summary>
			''' Clears the cached aggregate parameters and flushes those on the Query. Where
			''' conditions are left as they are.
			''' </summary>
			Public Sub AggregateClauseReset()

				_NumPedido_ApPedS_W = Nothing
				_Empresa_ApPedS_W = Nothing
				_Obra_ApPedS_W = Nothing
				_Serv_ApPedS_W = Nothing
				_UsrAprov_ApPedS_W = Nothing
				_DataAprov_ApPedS_W = Nothing
				_CodCargo_ApPedS_W = Nothing
				_CodDep_ApPedS_W = Nothing
				_NumJusAprov_ApPedS_W = Nothing
				_Num_ApPedS_W = Nothing
					Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter
		End Class
		#End Region	

        #Region "COM JoinsCompatibility"
        ''' <summary>
        ''' Wraps one JoinParameter from the Joins list and offers per-column join conditions on it.
        ''' The conditions live in that JoinParameter's JoinConditions dictionary, so separate
        ''' JoinClause wrappers over the same JoinParameter see the same conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public Class JoinClause
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub

			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						' The tear-off is built on the wrapped JoinParameter rather than on this
						' clause, so its dictionary lookups share entries with AddJoinCondition.
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim k As String

				' Builds the dictionary key. With no FromJoinClause it is the bare column, so
				' '@CodDep_ApPedS' gives 'CodDep_ApPedS'. Otherwise it is qualified by the other
				' join's alias, so alias 'A' gives '[A].[CodDep_ApPedS]'.
				If (FromJoinClause Is Nothing) Then
					k = ColumnParameter.Name.Replace("@", "")
				Else
					k = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If

				' An existing key returns the stored condition unchanged. A later call with a
				' different Operand for the same key still gets the first condition and its
				' operand.
				If _joinparameter.JoinConditions.ContainsKey(k) Then
					Return _joinparameter.JoinConditions(k)
				Else
					' The condition is built with the given operand.
					Dim join As JoinCondition = New JoinCondition(k, ColumnParameter, "", Operand, false, Nothing, nothing)
					' The new condition is stored under k, so the ContainsKey check above finds it
					' on the next call with the same column and alias.
					_joinparameter.AddJoinCondition(join)
					Return join
				End If
			End Function

			Public Sub AddResultColumn(ByVal ColumnName As String)
				' Result columns are passed straight to the JoinParameter. ClearResultColumn
				' removes them all in a single call.
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			Protected Sub ClearJoinConditions()
				' Empties the shared condition dictionary and the cached per-column conditions
				' together. The next property read then creates a new condition rather than
				' returning one that is no longer in the dictionary.
				_joinparameter.JoinConditions.Clear()
				_NumPedido_ApPedS_J = Nothing
				_Empresa_ApPedS_J = Nothing
				_Obra_ApPedS_J = Nothing
				_Serv_ApPedS_J = Nothing
				_UsrAprov_ApPedS_J = Nothing
				_DataAprov_ApPedS_J = Nothing
				_CodCargo_ApPedS_J = Nothing
				_CodDep_ApPedS_J = Nothing
				_NumJusAprov_ApPedS_J = Nothing
				_Num_ApPedS_J = Nothing
			End Sub

			''' <summary>
			''' Looks up conditions by the bare column name, the same key AddJoinCondition uses with
			''' no FromJoinClause, so both paths share one condition per column. Conditions created
			''' here pass 'AprovacaoPedServ' as their last argument, while AddJoinCondition passes
			''' Nothing there.
			''' </summary>
			<ComVisible(False)> _
			Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property NumPedido_ApPedS() As JoinCondition
					Get
						Dim where As JoinCondition
                        ' Unlike the where and aggregate tear-offs, repeated reads here add no
                        ' duplicates, because an existing dictionary entry is returned instead.
                        If _clause.JoinConditions.ContainsKey(ColumnNames.NumPedido_ApPedS) Then
                            where = _clause.JoinConditions(ColumnNames.NumPedido_ApPedS)
                        Else
                            where = New JoinCondition(ColumnNames.NumPedido_ApPedS, Parameters.NumPedido_ApPedS, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedServ")
                            _clause.AddJoinCondition( where)
                        End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Empresa_ApPedS() As JoinCondition
					Get
						Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ApPedS) Then
                            where = _clause.JoinConditions(ColumnNames.Empresa_ApPedS)
                        Else
                            where = New JoinCondition(ColumnNames.Empresa_ApPedS, Parameters.Empresa_ApPedS, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedServ")
                            _clause.AddJoinCondition( where)
                        End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_ApPedS() As JoinCondition
					Get
						Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_ApPedS) Then
                            where = _clause.JoinConditions(ColumnNames.Obra_ApPedS)
                        Else
                            where = New JoinCondition(ColumnNames.Obra_ApPedS, Parameters.Obra_ApPedS, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedServ")
                            _clause.AddJoinCondition( where)
                        End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Serv_ApPedS() As JoinCondition
					Get
						Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_ApPedS) Then
                            where = _clause.JoinConditions(ColumnNames.Serv_ApPedS)
                        Else
                            where = New JoinCondition(ColumnNames.Serv_ApPedS, Parameters.Serv_ApPedS, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedServ")
                            _clause.AddJoinCondition( where)
                        End If
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAprov_ApPedS() As JoinCondition
					Get
						Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_ApPedS) Then
                            where = _clause.JoinConditions(ColumnNames.UsrAprov_ApPedS)
                        Else
                            where = New JoinCondition(ColumnNames.UsrAprov_ApPedS, Parameters.UsrAprov_ApPedS, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedServ")
                            _clause.AddJoinCondition( where)
                        End If
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAprov_ApPedS() As JoinCondition
					Get
						Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_ApPedS) Then
                            where = _clause.JoinConditions(ColumnNames.DataAprov_ApPedS)
                        Else
                            where = New JoinCondition(ColumnNames.DataAprov_ApPedS, Parameters.DataAprov_ApPedS, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedServ")
                            _clause.AddJoinCondition( where)
                        End If
						Return where
					End Get
				End Property

				Public ReadOnly Property CodCargo_ApPedS() As JoinCondition
					Get
						Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_ApPedS) Then
                            where = _clause.JoinConditions(ColumnNames.CodCargo_ApPedS)
                        Else
                            where = New JoinCondition(ColumnNames.CodCargo_ApPedS, Parameters.CodCargo_ApPedS, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedServ")
                            _clause.AddJoinCondition( where)
                        End If
						Return where
					End Get
				End Property

				Public ReadOnly Property CodDep_ApPedS() As JoinCondition
					Get
						Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.CodDep_ApPedS) Then
                            where = _clause.JoinConditions(ColumnNames.CodDep_ApPedS)
                        Else
                            where = New JoinCondition(ColumnNames.CodDep_ApPedS, Parameters.CodDep_ApPedS, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedServ")
                            _clause.AddJoinCondition( where)
                        End If
						Return where
					End Get
				End Property

				Public ReadOnly Property NumJusAprov_ApPedS() As JoinCondition
					Get
						Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.NumJusAprov_ApPedS) Then
                            where = _clause.JoinConditions(ColumnNames.NumJusAprov_ApPedS)
                        Else
                            where = New JoinCondition(ColumnNames.NumJusAprov_ApPedS, Parameters.NumJusAprov_ApPedS, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedServ")
                            _clause.AddJoinCondition( where)
                        End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_ApPedS() As JoinCondition
					Get
						Dim where As JoinCondition
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ApPedS) Then
                            where = _clause.JoinConditions(ColumnNames.Num_ApPedS)
                        Else
                            where = New JoinCondition(ColumnNames.Num_ApPedS, Parameters.Num_ApPedS, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoPedServ")
                            _clause.AddJoinCondition( where)
                        End If
						Return where
					End Get
				End Property

				Private _clause as JoinParameter
			End Class
	
			Public ReadOnly Property NumPedido_ApPedS() As JoinCondition 
				Get
					' This cache lasts only as long as the wrapper. JoinsProxy builds a new
					' JoinClause on every lookup, so a later Joins(alias) read starts with an
					' empty cache but reaches the same conditions through the dictionary.
					If( Not _NumPedido_ApPedS_J Is Nothing) Then
						Return _NumPedido_ApPedS_J
					End If

					_NumPedido_ApPedS_J = TearOff.NumPedido_ApPedS
					Return _NumPedido_ApPedS_J
				End Get
			End Property

			Public ReadOnly Property Empresa_ApPedS() As JoinCondition 
				Get
					If( Not _Empresa_ApPedS_J Is Nothing) Then
						Return _Empresa_ApPedS_J
					End If

					_Empresa_ApPedS_J = TearOff.Empresa_ApPedS
					Return _Empresa_ApPedS_J
				End Get
			End Property

			Public ReadOnly Property Obra_ApPedS() As JoinCondition 
				Get
					If( Not _Obra_ApPedS_J Is Nothing) Then
						Return _Obra_ApPedS_J
					End If

					_Obra_ApPedS_J = TearOff.Obra_ApPedS
					Return _Obra_ApPedS_J
				End Get
			End Property

			Public ReadOnly Property Serv_ApPedS() As JoinCondition 
				Get
					If( Not _Serv_ApPedS_J Is Nothing) Then
						Return _Serv_ApPedS_J
					End If

					_Serv_ApPedS_J = TearOff.Serv_ApPedS
					Return _Serv_ApPedS_J
				End Get
			End Property

			Public ReadOnly Property UsrAprov_ApPedS() As JoinCondition 
				Get
					If( Not _UsrAprov_ApPedS_J Is Nothing) Then
						Return _UsrAprov_ApPedS_J
					End If

					_UsrAprov_ApPedS_J = TearOff.UsrAprov_ApPedS
					Return _UsrAprov_ApPedS_J
				End Get
			End Property

			Public ReadOnly Property DataAprov_ApPedS() As JoinCondition 
				Get
					If( Not _DataAprov_ApPedS_J Is Nothing) Then
						Return _DataAprov_ApPedS_J
					End If

					_DataAprov_ApPedS_J = TearOff.DataAprov_ApPedS
					Return _DataAprov_ApPedS_J
				End Get
			End Property

			Public ReadOnly Property CodCargo_ApPedS() As JoinCondition 
				Get
					If( Not _CodCargo_ApPedS_J Is Nothing) Then
						Return _CodCargo_ApPedS_J
					End If

					_CodCargo_ApPedS_J = TearOff.CodCargo_ApPedS
					Return _CodCargo_ApPedS_J
				End Get
			End Property

			Public ReadOnly Property CodDep_ApPedS() As JoinCondition 
				Get
					If( Not _CodDep_ApPedS_J Is Nothing) Then
						Return _CodDep_ApPedS_J
					End If

					_CodDep_ApPedS_J = TearOff.CodDep_ApPedS
					Return _CodDep_ApPedS_J
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_ApPedS() As JoinCondition 
				Get
					If( Not _NumJusAprov_ApPedS_J Is Nothing) Then
						Return _NumJusAprov_ApPedS_J
					End If

					_NumJusAprov_ApPedS_J = TearOff.NumJusAprov_ApPedS
					Return _NumJusAprov_ApPedS_J
				End Get
			End Property

			Public ReadOnly Property Num_ApPedS() As JoinCondition 
				Get
					If( Not _Num_ApPedS_J Is Nothing) Then
						Return _Num_ApPedS_J
					End If

					_Num_ApPedS_J = TearOff.Num_ApPedS
					Return _Num_ApPedS_J
				End Get
			End Property

			Private _NumPedido_ApPedS_J As JoinCondition = Nothing
			Private _Empresa_ApPedS_J As JoinCondition = Nothing
			Private _Obra_ApPedS_J As JoinCondition = Nothing
			Private _Serv_ApPedS_J As JoinCondition = Nothing
			Private _UsrAprov_ApPedS_J As JoinCondition = Nothing
			Private _DataAprov_ApPedS_J As JoinCondition = Nothing
			Private _CodCargo_ApPedS_J As JoinCondition = Nothing
			Private _CodDep_ApPedS_J As JoinCondition = Nothing
			Private _NumJusAprov_ApPedS_J As JoinCondition = Nothing
			Private _Num_ApPedS_J As JoinCondition = Nothing

			Private _tearOff As TearOffJoinParameter
			Private _joinparameter as JoinParameter
		End Class
	
		<ComVisible(False)> _	
		Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

			''' <summary>
			''' The indexer wraps the stored JoinParameter in a new JoinClause on each read and
			''' returns Nothing for an alias not in the list, so callers must check for Nothing
			''' before using the result.
			''' </summary>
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

		#End Region

		#Region "Metodos Estaticos Load(s), Find(s)"

        ''' <summary>
        ''' Moves the cursor to the zero-based row Index, always starting again from the first row.
        ''' Index 0 or below stays on the first row. Index equal to RowCount or above performs
        ''' RowCount - 1 moves and ends on the last row. For example, with 5 rows, Item(2) is the
        ''' third row and Item(7) ends on the last row.
        ''' </summary>
        Public Sub Item(ByVal Index As Integer)
            ' With no rows loaded, any Index of 0 or more takes this branch. The loop from 0 to -2
            ' then never runs, so the call only rewinds.
            If Index >= MyBase.RowCount Then
                MyBase.Rewind()
                For i As Integer = 0 To MyBase.RowCount - 2
                    MyBase.MoveNext()
                Next
                Return
            End If

            If Index <= 0 Then
                MyBase.Rewind()
                Return
            End If

            MyBase.Rewind()
            ' Moves are counted from the first row. Index 3 runs the loop for i = 0, 1 and 2 and
            ' lands on the fourth row.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next

        End Sub

        Private _joins As JoinsProxy = Nothing
		Public ReadOnly Property Joins As JoinsProxy
			Get
				' The proxy is created and handed to Query.SetJoins only on the first read, so the
				' Query and every later caller share this one list.
				If (_joins Is Nothing) Then
					_joins = new JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property

        #End Region

        #Region "Insert(s), Update(s) e Delete"

        ''' <summary>
        ''' Validation entry point for AddNew, Insert and Alter. It runs only the required-column
        ''' check, and the catch rethrows the same exception to the caller.
        ''' </summary>
        Private Sub ValidaDados(ByVal objAprovacaoPedServInfo  As AprovacaoPedServInfo)
            Try
                ValidaDadosNotNull(objAprovacaoPedServInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub ValidaDELETE(ByVal Num_ApPedS As Integer)
                            
        End Sub

        ''' <summary>
        ''' Collects every missing required column into one list before throwing, so the caller
        ''' learns of all gaps at once. With Obra and Serv missing, the text is
        ''' 'Obra_ApPedS,Serv_ApPedS,' including the trailing comma. The nullable columns and the
        ''' integer columns are not checked here.
        ''' </summary>
        Private Sub ValidaDadosNotNull(ByVal objAprovacaoPedServInfo As AprovacaoPedServInfo)
            Dim nameColumnsNull As String = ""
            Try
                If objAprovacaoPedServInfo.Obra_ApPedS Is Nothing Then nameColumnsNull = nameColumnsNull & "Obra_ApPedS,"
                If objAprovacaoPedServInfo.Serv_ApPedS Is Nothing Then nameColumnsNull = nameColumnsNull & "Serv_ApPedS,"
                If objAprovacaoPedServInfo.UsrAprov_ApPedS Is Nothing Then nameColumnsNull = nameColumnsNull & "UsrAprov_ApPedS,"
                ' A date equal to the midnight value CDate produces counts as missing. This
                ' matches a DateTime left at its default, which is how an Info object whose
                ' approval date was never assigned is caught.
                If objAprovacaoPedServInfo.DataAprov_ApPedS = CDate("#12:00:00 AM#") Then nameColumnsNull = nameColumnsNull & "DataAprov_ApPedS,"
                
                If nameColumnsNull <> "" Then
                    ' The list of column names goes as the second argument, with an empty first
                    ' argument, so the exception carries which columns were missing.
                    Throw New ExceptionValoresInvalidos("", nameColumnsNull)
                End If
                            
            Catch ex As Exception
                Throw
            End Try
        End Sub

    ''' <summary>
    ''' Fills a row in the loaded data from the Info object without sending anything to the
    ''' database. If rows are loaded and one matches the Info's primary key, that row is
    ''' overwritten; otherwise a new row is added. Num_ApPedS is never copied, so a new row's key
    ''' stays unset here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAprovacaoPedServInfo As AprovacaoPedServInfo)

        Try
                    
            ValidaDados(objAprovacaoPedServInfo)
            
		    If (    MyBase.RowCount <> 0) Then
			    ' FindByPrimaryKey moves the cursor. EOF afterwards means no loaded row has this
			    ' key, so a new row is started instead of overwriting the current one.
			    MyBase.FindByPrimaryKey(objAprovacaoPedServInfo)

			    If DefaultView.EOF Then
				    MyBase.AddNew()
			    End If
		    Else
			    ' With nothing loaded there is nothing to match, so a new row is always started.
			    MyBase.AddNew()
		    End If

		    Me.NumPedido_ApPedS = objAprovacaoPedServInfo.NumPedido_ApPedS
            Me.Empresa_ApPedS = objAprovacaoPedServInfo.Empresa_ApPedS
            Me.Obra_ApPedS = objAprovacaoPedServInfo.Obra_ApPedS
            Me.Serv_ApPedS = objAprovacaoPedServInfo.Serv_ApPedS
            Me.UsrAprov_ApPedS = objAprovacaoPedServInfo.UsrAprov_ApPedS
            Me.DataAprov_ApPedS = objAprovacaoPedServInfo.DataAprov_ApPedS
            ' For the three nullable columns, the Info object's null state is carried over
            ' explicitly, so a null in the Info becomes a null column in the row.
            If objAprovacaoPedServInfo.IsColumnNull(objAprovacaoPedServInfo.ColumnNames().CodCargo_ApPedS) Then
                MyBase.SetColumnNull(objAprovacaoPedServInfo.ColumnNames().CodCargo_ApPedS)
            Else
                Me.CodCargo_ApPedS = objAprovacaoPedServInfo.CodCargo_ApPedS
            End If
            If objAprovacaoPedServInfo.IsColumnNull(objAprovacaoPedServInfo.ColumnNames().CodDep_ApPedS) Then
                MyBase.SetColumnNull(objAprovacaoPedServInfo.ColumnNames().CodDep_ApPedS)
            Else
                Me.CodDep_ApPedS = objAprovacaoPedServInfo.CodDep_ApPedS
            End If
            If objAprovacaoPedServInfo.IsColumnNull(objAprovacaoPedServInfo.ColumnNames().NumJusAprov_ApPedS) Then
                MyBase.SetColumnNull(objAprovacaoPedServInfo.ColumnNames().NumJusAprov_ApPedS)
            Else
                Me.NumJusAprov_ApPedS = objAprovacaoPedServInfo.NumJusAprov_ApPedS
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

        ''' <summary>
        ''' Validates, runs the base insert with the Info object, and returns that object's
        ''' Num_ApPedS. The key is read after the insert, so any value the base call writes back
        ''' into the object is the one returned.
        ''' </summary>
        Public Function Insert(ByVal objAprovacaoPedServInfo As AprovacaoPedServInfo) As Integer

            Try
                    
			ValidaDados(objAprovacaoPedServInfo)
            MyBase.Insert(objAprovacaoPedServInfo)
			Return objAprovacaoPedServInfo.Num_ApPedS

			Catch ex As Exception
				Throw
			End Try
        End Function

		''' <summary>
		''' Runs the same validation as Insert, so an update with a missing required column throws
		''' before MyBase.Alter is called.
		''' </summary>
		Public Sub Alter(ByVal objAprovacaoPedServInfo As AprovacaoPedServInfo)

			Try
					
                ValidaDados(objAprovacaoPedServInfo)
				MyBase.Alter(objAprovacaoPedServInfo)
				
			Catch ex As Exception
				Throw
			End Try
        End Sub

        Public Sub Delete(ByVal Num_ApPedS As Integer)

			Try
					
				ValidaDELETE ( Num_ApPedS )
				' Only the key is set on the new Info object, and that key is all the overload
				' below reads from it directly.
				Dim objAprovacaoPedServInfo As AprovacaoPedServInfo = New AprovacaoPedServInfo()
					
				objAprovacaoPedServInfo.Num_ApPedS = Num_ApPedS

				Delete(objAprovacaoPedServInfo)

			Catch ex As Exception
				Throw
			End Try
        End Sub

        ''' <summary>
        ''' Deletes through the base class, then removes the matching row from the loaded data as
        ''' well, so the in-memory rows stay in line with the table.
        ''' </summary>
        Public Sub Delete(ByVal objAprovacaoPedServInfo As AprovacaoPedServInfo)
            Try
			        
                ValidaDELETE ( objAprovacaoPedServInfo.Num_ApPedS )
				MyBase.Delete(objAprovacaoPedServInfo)

                If (MyBase.RowCount <> 0) Then

                    ' FindByPrimaryKey moves the view, so this call and RestaurarPosicaoFiltro
                    ' bracket the lookup and the local delete, putting back what this call stored.
                    MyBase.ArmazenarPosicaoEFiltro()

                    Dim objFondoInfo As AprovacaoPedServInfo = New AprovacaoPedServInfo()
                    ' A new Info holding only the key is used for the lookup, the same form the
                    ' integer overload of Delete builds.
                    objFondoInfo.Num_ApPedS = objAprovacaoPedServInfo.Num_ApPedS
                    
                    MyBase.FindByPrimaryKey(objFondoInfo)

                    ' If the key is not among the loaded rows, nothing local changes. Otherwise
                    ' the current row is deleted from the view and AcceptChanges is applied to
                    ' that row only.
                    If Not DefaultView.EOF Then
                        DefaultView.Delete(AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If

                    MyBase.RestaurarPosicaoFiltro()
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub
	#End Region

        Public Function GetInfoData() As AprovacaoPedServInfo

            ' A new Info object is built on every call. It is a separate object, so changes to it
            ' reach the row only when it is passed back to AddNew, Alter or Insert.
            Dim objInfo As AprovacaoPedServInfo = New AprovacaoPedServInfo()

            ' The block is skipped when the view is at BOF or at EOF, which in ADO means there is
            ' no current row. The returned object then keeps all its default values.
            If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then

                objInfo.NumPedido_ApPedS = Me.NumPedido_ApPedS
                objInfo.Empresa_ApPedS = Me.Empresa_ApPedS
                objInfo.Obra_ApPedS = Me.Obra_ApPedS
                objInfo.Serv_ApPedS = Me.Serv_ApPedS
                objInfo.UsrAprov_ApPedS = Me.UsrAprov_ApPedS
                objInfo.DataAprov_ApPedS = Me.DataAprov_ApPedS
                ' Nullable columns are copied only when set, so for a null column the Info keeps
                ' whatever initial value its own property has.
                If Not MyBase.IsColumnNull("CodCargo_ApPedS") Then
                    objInfo.CodCargo_ApPedS = Me.CodCargo_ApPedS
                End If
                If Not MyBase.IsColumnNull("CodDep_ApPedS") Then
                    objInfo.CodDep_ApPedS = Me.CodDep_ApPedS
                End If
                If Not MyBase.IsColumnNull("NumJusAprov_ApPedS") Then
                    objInfo.NumJusAprov_ApPedS = Me.NumJusAprov_ApPedS
                End If
                ' The key is copied as well, so an Info built here can be passed straight to Alter
                ' or Delete to act on the same row.
                objInfo.Num_ApPedS = Me.Num_ApPedS
                        
            End If

            Return objInfo
        End Function		

	End Class
