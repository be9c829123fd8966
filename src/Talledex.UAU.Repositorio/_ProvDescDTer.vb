' Maps one database table, named by QuerySource, onto an entity built on SqlClientEntity. Typed
' and string properties read and write its columns through GetField. LoadAll and LoadByPrimaryKey
' fill the entity, and the insert, update and delete commands are built from one ordered list of
' parameters. ColumnNames is the single set of column strings reused by Parameters, the field
' accessors and the query helpers, and each parameter name is "@" plus one of those strings.
' Where, Aggregate and Joins create helper objects on first use. These register WhereParameter,
' AggregateParameter and JoinCondition objects on the entity's Query: column properties cache one
' object each, and TearOff gives another per read, or for joins reuses the one stored under that
' name. The reset methods clear each helper's caches and the matching query list in the same call.
#Region "Usings"
Imports System
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
#End Region


Partial Public MustInherit Class _ProvDescDTer
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource is the table name used by every SQL string built in this class.
	''' </summary>
	Public Sub New() 
		' Set before any other member can run, because LoadAll, LoadByPrimaryKey, the command
		' builders and the where tear-offs all read QuerySource when they build SQL text or
		' register parameters.
		Me.QuerySource = "ProvDescDTer"
	End Sub

	''' <summary>
	''' Adds no behaviour beyond the base AddNew call. A derived class can override it again to add
	''' its own steps.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
			
	''' <summary>
	''' Loads every row with no filter. parms stays Nothing because the statement has no
	''' placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parms As ListDictionary = Nothing		
		' Returns whatever LoadFromSql returns. adCmdText tells ADO the string is plain SQL text
		' rather than a stored procedure or table name.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)		
	End Function

	''' <summary>
	''' Loads the single row matching the three-column primary key.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodProvDesc_PDDTer As Short, ByVal DataFolha_PDDTer As DateTime, ByVal NumCapRH_PDDTer As Integer) As Boolean
		' The dictionary keys are the Parameter objects freshly built by the Parameters class, and
		' each key is paired with the matching argument value of this method.
		Dim parms As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String = ""
		' These three parameters feed both the declaration block prepended to the SQL and the
		' values passed to LoadFromSql.
		parms.Add(_ProvDescDTer.Parameters.NumCapRH_PDDTer, NumCapRH_PDDTer)
		parms.Add(_ProvDescDTer.Parameters.DataFolha_PDDTer, DataFolha_PDDTer)
		parms.Add(_ProvDescDTer.Parameters.CodProvDesc_PDDTer, CodProvDesc_PDDTer)
		' Built from parms before the SELECT text so it can be placed in front of it.
		' GetDeleteCommand calls the same helper, passing a Command instead of a dictionary.
		Dim NewParamDeclarations As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' wherePrimaryKey is still empty here, so sqlStr ends at "WHERE ". The predicate is
		' appended only in the LoadFromSql call below. Moving this line after the assignment would
		' put the predicate in twice.
		Dim sqlStr As String = NewParamDeclarations & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()		
		' The concatenated text and the same parms dictionary both go to LoadFromSql, and its
		' Boolean result is returned unchanged.
		Return MyBase.LoadFromSql(sqlStr & wherePrimaryKey, parms, CommandTypeEnum.adCmdText)		
	End Function

	
	''' <summary>
	''' Each property calls CriaADODBAParameter afresh on every access rather than caching a
	''' Parameter. Each name is "@" plus the column name exactly. GetInsertCommand and
	''' AddJoinCondition strip the "@" to recover the column, so the two must stay in step.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
		''' <summary>
		''' Integer key column. The size argument 0 is used for every parameter here that is neither
		''' VarChar nor adDouble.
		''' </summary>
		Public Shared ReadOnly Property NumCapRH_PDDTer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_PDDTer", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' DateTime key column, paired with the DateTime argument of LoadByPrimaryKey and with the
		''' DataFolha_PDDTer property.
		''' </summary>
		Public Shared ReadOnly Property DataFolha_PDDTer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_PDDTer", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' SmallInt, matching the Short type of the CodProvDesc_PDDTer property and of the first
		''' argument of LoadByPrimaryKey.
		''' </summary>
		Public Shared ReadOnly Property CodProvDesc_PDDTer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PDDTer", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' Text column, read and written as a String through CredDeb_PDDTer and s_CredDeb_PDDTer.
		''' </summary>
		Public Shared ReadOnly Property CredDeb_PDDTer() As Parameter
			Get
				' Declared length 1. The other VarChar parameters, Cap_PDDTer and
				' CodESocial_PDDTer, carry length 30.
				Return UAUADODBUtil.CriaADODBAParameter("@CredDeb_PDDTer", SqlDbType.VarChar, 1)
			End Get
		End Property

		''' <summary>
		''' Pairs with the Double-typed Valor_PDDTer property and with GetDouble and SetDouble in
		''' its accessors.
		''' </summary>
		Public Shared ReadOnly Property Valor_PDDTer() As Parameter
			Get
				' Unlike the others, Valor_PDDTer and Qtde_PDDTer are built with ADO's
				' DataTypeEnum.adDouble plus the two extra arguments 18 and 6, rather than with a
				' SqlDbType.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_PDDTer", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' Built exactly like Valor_PDDTer, with the same adDouble type and the arguments 18 and 6.
		''' </summary>
		Public Shared ReadOnly Property Qtde_PDDTer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_PDDTer", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' A DateTime column that is not part of the key, so unlike DataFolha_PDDTer it is not
		''' appended to the delete command.
		''' </summary>
		Public Shared ReadOnly Property DataPgto_PDDTer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_PDDTer", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' Length 30, the same as CodESocial_PDDTer. The third VarChar parameter, CredDeb_PDDTer,
		''' has length 1.
		''' </summary>
		Public Shared ReadOnly Property Cap_PDDTer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_PDDTer", SqlDbType.VarChar, 30)
			End Get
		End Property

		''' <summary>
		''' Bit parameter behind the Boolean Retencao_PDDTer property.
		''' </summary>
		Public Shared ReadOnly Property Retencao_PDDTer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PDDTer", SqlDbType.Bit, 0)
			End Get
		End Property

		''' <summary>
		''' An Int column built like NumCapRH_PDDTer, but not part of the key, so GetDeleteCommand
		''' leaves it out.
		''' </summary>
		Public Shared ReadOnly Property NumProc_PDDTer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_PDDTer", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' The last parameter appended by CreateParameters, so in the INSERT text it binds to the
		''' final "?" marker.
		''' </summary>
		Public Shared ReadOnly Property CodESocial_PDDTer() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodESocial_PDDTer", SqlDbType.VarChar, 30)
			End Get
		End Property

	End Class
	
	''' <summary>
	''' COM cannot see the constants in ColumnNames, so this ComClass re-exposes each name as a
	''' read-only instance property. Add a property here whenever a constant is added there.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ProvDescDTerColumnNames

		''' <summary>
		''' Returns the constant itself, so a COM caller gets exactly the string held in
		''' ColumnNames.NumCapRH_PDDTer.
		''' </summary>
		Public ReadOnly Property NumCapRH_PDDTer() As String
			Get
				Return ColumnNames.NumCapRH_PDDTer
			End Get
		End Property

		Public ReadOnly Property DataFolha_PDDTer() As String
			Get
				Return ColumnNames.DataFolha_PDDTer
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PDDTer() As String
			Get
				Return ColumnNames.CodProvDesc_PDDTer
			End Get
		End Property

		Public ReadOnly Property CredDeb_PDDTer() As String
			Get
				Return ColumnNames.CredDeb_PDDTer
			End Get
		End Property

		Public ReadOnly Property Valor_PDDTer() As String
			Get
				Return ColumnNames.Valor_PDDTer
			End Get
		End Property

		Public ReadOnly Property Qtde_PDDTer() As String
			Get
				Return ColumnNames.Qtde_PDDTer
			End Get
		End Property

		Public ReadOnly Property DataPgto_PDDTer() As String
			Get
				Return ColumnNames.DataPgto_PDDTer
			End Get
		End Property

		Public ReadOnly Property Cap_PDDTer() As String
			Get
				Return ColumnNames.Cap_PDDTer
			End Get
		End Property

		Public ReadOnly Property Retencao_PDDTer() As String
			Get
				Return ColumnNames.Retencao_PDDTer
			End Get
		End Property

		Public ReadOnly Property NumProc_PDDTer() As String
			Get
				Return ColumnNames.NumProc_PDDTer
			End Get
		End Property

		''' <summary>
		''' The last of the 11 names mirrored from ColumnNames. Both classes list the same columns
		''' in the same order.
		''' </summary>
		Public ReadOnly Property CodESocial_PDDTer() As String
			Get
				Return ColumnNames.CodESocial_PDDTer
			End Get
		End Property

	End Class
	

	''' <summary>
	''' Single source of column-name strings. The values must equal the database column names, and
	''' the names in Parameters are these with an "@" prefix.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

		''' <summary>
		''' A key column. With DataFolha_PDDTer and CodProvDesc_PDDTer it makes up the three names
		''' returned by GetPrimaryKeyFields.
		''' </summary>
		Public Const NumCapRH_PDDTer As String = "NumCapRH_PDDTer"
		Public Const DataFolha_PDDTer As String = "DataFolha_PDDTer"
		Public Const CodProvDesc_PDDTer As String = "CodProvDesc_PDDTer"
		''' <summary>
		''' The strings from here down are the eight non-key columns. GetDeleteCommand and
		''' LoadByPrimaryKey never use them.
		''' </summary>
		Public Const CredDeb_PDDTer As String = "CredDeb_PDDTer"
		Public Const Valor_PDDTer As String = "Valor_PDDTer"
		Public Const Qtde_PDDTer As String = "Qtde_PDDTer"
		Public Const DataPgto_PDDTer As String = "DataPgto_PDDTer"
		Public Const Cap_PDDTer As String = "Cap_PDDTer"
		Public Const Retencao_PDDTer As String = "Retencao_PDDTer"
		Public Const NumProc_PDDTer As String = "NumProc_PDDTer"
		''' <summary>
		''' The last column. Its parameter is also the last one appended in CreateParameters.
		''' </summary>
		Public Const CodESocial_PDDTer As String = "CodESocial_PDDTer"

	End Class
	
	''' <summary>
	''' One Field slot per column, handed to GetField together with the column name on every
	''' property access.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' The eleven slots match ColumnNames one for one. None is set in this class, and each is
		''' handed to GetField together with its column name.
		''' </summary>
		Public Property NumCapRH_PDDTer() As Field
		Public Property DataFolha_PDDTer() As Field
		Public Property CodProvDesc_PDDTer() As Field
		Public Property CredDeb_PDDTer() As Field
		Public Property Valor_PDDTer() As Field
		Public Property Qtde_PDDTer() As Field
		Public Property DataPgto_PDDTer() As Field
		Public Property Cap_PDDTer() As Field
		Public Property Retencao_PDDTer() As Field
		Public Property NumProc_PDDTer() As Field
		Public Property CodESocial_PDDTer() As Field
	End Class

		''' <summary>
		''' _whereClause and _aggregateClause stay Nothing until Where or Aggregate is first read.
		''' </summary>
		Private fields As MyFields = New MyFields
		Private _whereClause As WhereClause = Nothing
		Private _aggregateClause As AggregateClause = Nothing

		''' <summary>
		''' Typed accessors have no way to express NULL. Use the s_ variants to read or write NULL.
		''' The getter and setter of each pair must name the same fields slot and column.
		''' </summary>
		Public Overridable Property NumCapRH_PDDTer() As Integer
			Get
				' Getter and setter both go through GetField with the same slot and column name
				' before converting, so both act on the same Field.
				Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_PDDTer, ColumnNames.NumCapRH_PDDTer))
			End Get
			Set(ByVal Value As Integer)
				' value here is the Value parameter, because Visual Basic names are not
				' case-sensitive.
				MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_PDDTer, ColumnNames.NumCapRH_PDDTer), value)
			End Set
		End Property

		''' <summary>
		''' No NULL form. To clear the column, assign String.Empty to s_DataFolha_PDDTer.
		''' </summary>
		Public Overridable Property DataFolha_PDDTer() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_PDDTer, ColumnNames.DataFolha_PDDTer))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_PDDTer, ColumnNames.DataFolha_PDDTer), value)
			End Set
		End Property

		''' <summary>
		''' Short, matching the SmallInt parameter and the Short key argument of LoadByPrimaryKey.
		''' </summary>
		Public Overridable Property CodProvDesc_PDDTer() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_PDDTer, ColumnNames.CodProvDesc_PDDTer))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_PDDTer, ColumnNames.CodProvDesc_PDDTer), value)
			End Set
		End Property

		''' <summary>
		''' To test for NULL, read s_CredDeb_PDDTer, which returns String.Empty when the column is
		''' NULL.
		''' </summary>
		Public Overridable Property CredDeb_PDDTer() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CredDeb_PDDTer, ColumnNames.CredDeb_PDDTer))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CredDeb_PDDTer, ColumnNames.CredDeb_PDDTer), value)
			End Set
		End Property

		''' <summary>
		''' Double, converted by GetDouble and SetDouble. This is the same pair that Qtde_PDDTer
		''' uses.
		''' </summary>
		Public Overridable Property Valor_PDDTer() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Valor_PDDTer, ColumnNames.Valor_PDDTer))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.Valor_PDDTer, ColumnNames.Valor_PDDTer), value)
			End Set
		End Property

		Public Overridable Property Qtde_PDDTer() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_PDDTer, ColumnNames.Qtde_PDDTer))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.Qtde_PDDTer, ColumnNames.Qtde_PDDTer), value)
			End Set
		End Property

		''' <summary>
		''' The non-key DateTime column, handled the same way as DataFolha_PDDTer.
		''' </summary>
		Public Overridable Property DataPgto_PDDTer() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_PDDTer, ColumnNames.DataPgto_PDDTer))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_PDDTer, ColumnNames.DataPgto_PDDTer), value)
			End Set
		End Property

		Public Overridable Property Cap_PDDTer() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Cap_PDDTer, ColumnNames.Cap_PDDTer))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Cap_PDDTer, ColumnNames.Cap_PDDTer), value)
			End Set
		End Property

		''' <summary>
		''' Boolean, backed by the Bit parameter. Use s_Retencao_PDDTer when the column may be NULL.
		''' </summary>
		Public Overridable Property Retencao_PDDTer() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PDDTer, ColumnNames.Retencao_PDDTer))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PDDTer, ColumnNames.Retencao_PDDTer), value)
			End Set
		End Property

		Public Overridable Property NumProc_PDDTer() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_PDDTer, ColumnNames.NumProc_PDDTer))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumProc_PDDTer, ColumnNames.NumProc_PDDTer), value)
			End Set
		End Property

		''' <summary>
		''' The last typed accessor. It is a String, like CredDeb_PDDTer and Cap_PDDTer.
		''' </summary>
		Public Overridable Property CodESocial_PDDTer() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodESocial_PDDTer, ColumnNames.CodESocial_PDDTer))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodESocial_PDDTer, ColumnNames.CodESocial_PDDTer), value)
			End Set
		End Property

		''' <summary>
		''' String views of each column. NULL reads as String.Empty, and String.Empty writes NULL.
		''' Any other input is converted by the Set...AsString helper and then goes through the
		''' typed setter.
		''' </summary>
		Public Overridable Property s_NumCapRH_PDDTer() As String
			Get
				' IsColumnNull is checked by column name first, so GetIntegerAsString is reached
				' only when the column holds a value.
				If MyBase.IsColumnNull(ColumnNames.NumCapRH_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_PDDTer, ColumnNames.NumCapRH_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				' Visual Basic's = treats Nothing as equal to String.Empty, so assigning Nothing
				' also writes NULL. A string of spaces is not empty and goes to the conversion
				' helper.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumCapRH_PDDTer)
				Else
					' Assigns through the typed property, so text such as "42" reaches SetInteger
					' only after SetIntegerAsString has turned it into an Integer.
					NumCapRH_PDDTer = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_DataFolha_PDDTer() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataFolha_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_PDDTer, ColumnNames.DataFolha_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataFolha_PDDTer)
				Else
					' SetDateTimeAsString decides which date formats are accepted. Its result then
					' goes through the DataFolha_PDDTer setter.
					DataFolha_PDDTer = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_CodProvDesc_PDDTer() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CodProvDesc_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_PDDTer, ColumnNames.CodProvDesc_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CodProvDesc_PDDTer)
				Else
					' The Short conversion happens before the typed setter. A value that the
					' helper cannot convert never reaches SetShort.
					CodProvDesc_PDDTer = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_CredDeb_PDDTer() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CredDeb_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CredDeb_PDDTer, ColumnNames.CredDeb_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				' This applies to text columns too: assigning "" stores NULL, so an empty string
				' can never be stored through these properties.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CredDeb_PDDTer)
				Else
					CredDeb_PDDTer = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_Valor_PDDTer() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Valor_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_PDDTer, ColumnNames.Valor_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Valor_PDDTer)
				Else
					' The round trip through GetDoubleAsString and SetDoubleAsString is the only
					' text formatting of Valor_PDDTer in this class.
					Valor_PDDTer = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_Qtde_PDDTer() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Qtde_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_PDDTer, ColumnNames.Qtde_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Qtde_PDDTer)
				Else
					' Same path as s_Valor_PDDTer, applied to the Qtde_PDDTer column.
					Qtde_PDDTer = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_DataPgto_PDDTer() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataPgto_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_PDDTer, ColumnNames.DataPgto_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataPgto_PDDTer)
				Else
					' Writes through DataPgto_PDDTer, which is not a key column.
					DataPgto_PDDTer = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_Cap_PDDTer() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Cap_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_PDDTer, ColumnNames.Cap_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Cap_PDDTer)
				Else
					' For a String column the helper result is assigned back through SetString, so
					' an empty result is never written here: an empty input was already sent to
					' SetColumnNull.
					Cap_PDDTer = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_Retencao_PDDTer() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Retencao_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PDDTer, ColumnNames.Retencao_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Retencao_PDDTer)
				Else
					' SetBooleanAsString turns the text into a Boolean before the typed setter
					' runs.
					Retencao_PDDTer = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumProc_PDDTer() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumProc_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_PDDTer, ColumnNames.NumProc_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumProc_PDDTer)
				Else
					' Shares the Integer helpers with s_NumCapRH_PDDTer, but writes a column that
					' is not part of the key.
					NumProc_PDDTer = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		Public Overridable Property s_CodESocial_PDDTer() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CodESocial_PDDTer) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CodESocial_PDDTer, ColumnNames.CodESocial_PDDTer))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CodESocial_PDDTer)
				Else
					' The last string view. Like the other text columns, it maps "" to NULL rather
					' than storing an empty string.
					CodESocial_PDDTer = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Created once per entity and reused, so conditions set through Where pile up on the same
		''' query until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				' Passing Me gives the WhereClause the entity whose Query and QuerySource its
				' tear-off writes to.
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property

		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				' Created on first read like Where. The same AggregateClause is then returned for
				' the life of this entity.
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property


#Region "Where Clause"
	''' <summary>
	''' Each column property registers its WhereParameter on the query on first access only, then
	''' returns the cached object. Use TearOff to put a second condition on the same column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause


#Region "TearOff's"
		''' <summary>
		''' Every read here builds a new Equal WhereParameter and registers it on the entity's query
		''' under QuerySource. Reading a property twice therefore adds two conditions on that
		''' column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter


			Public ReadOnly Property NumCapRH_PDDTer() As WhereParameter
				Get
					' Each read pairs the column name with a newly created Parameter object, so
					' two conditions on one column never share a Parameter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_PDDTer, Parameters.NumCapRH_PDDTer, WhereParameter.Operand.Equal)
					' Registered under the entity's QuerySource, which is reached through the
					' back-reference to the WhereClause and its _entity field.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha_PDDTer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_PDDTer, Parameters.DataFolha_PDDTer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_PDDTer() As WhereParameter
				Get
					' Key column. Each read adds one more equality condition on CodProvDesc_PDDTer
					' to the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_PDDTer, Parameters.CodProvDesc_PDDTer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CredDeb_PDDTer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CredDeb_PDDTer, Parameters.CredDeb_PDDTer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_PDDTer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_PDDTer, Parameters.Valor_PDDTer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_PDDTer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_PDDTer, Parameters.Qtde_PDDTer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_PDDTer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_PDDTer, Parameters.DataPgto_PDDTer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_PDDTer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_PDDTer, Parameters.Cap_PDDTer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PDDTer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PDDTer, Parameters.Retencao_PDDTer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_PDDTer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_PDDTer, Parameters.NumProc_PDDTer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodESocial_PDDTer() As WhereParameter
				Get
					' The last tear-off property. Like the others, it registers a new condition on
					' every read.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodESocial_PDDTer, Parameters.CodESocial_PDDTer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning entity's Query.
			''' </summary>
			Private _clause as WhereClause
			''' <summary>
			''' Called from WhereClause.TearOff, which passes the WhereClause that owns the
			''' tear-off.
			''' </summary>
			Public Sub New(ByVal clause as WhereClause)
				Me._clause = clause
			End Sub
		End Class
#End Region	

		''' <summary>
		''' Cached in the _W fields below. Without the cache, each read would register another
		''' condition through TearOff.
		''' </summary>
		Public ReadOnly Property NumCapRH_PDDTer() As WhereParameter 
			Get
				' The first read creates and registers the condition through TearOff. Later reads
				' return the same object without touching the query.
				If _NumCapRH_PDDTer_W Is Nothing Then
					_NumCapRH_PDDTer_W = TearOff.NumCapRH_PDDTer
				End If
				Return _NumCapRH_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_PDDTer() As WhereParameter 
			Get
				If _DataFolha_PDDTer_W Is Nothing Then
					_DataFolha_PDDTer_W = TearOff.DataFolha_PDDTer
				End If
				Return _DataFolha_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PDDTer() As WhereParameter 
			Get
				' Key column. The cache means reading this several times still leaves a single
				' condition on CodProvDesc_PDDTer.
				If _CodProvDesc_PDDTer_W Is Nothing Then
					_CodProvDesc_PDDTer_W = TearOff.CodProvDesc_PDDTer
				End If
				Return _CodProvDesc_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property CredDeb_PDDTer() As WhereParameter 
			Get
				If _CredDeb_PDDTer_W Is Nothing Then
					_CredDeb_PDDTer_W = TearOff.CredDeb_PDDTer
				End If
				Return _CredDeb_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property Valor_PDDTer() As WhereParameter 
			Get
				If _Valor_PDDTer_W Is Nothing Then
					_Valor_PDDTer_W = TearOff.Valor_PDDTer
				End If
				Return _Valor_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property Qtde_PDDTer() As WhereParameter 
			Get
				If _Qtde_PDDTer_W Is Nothing Then
					_Qtde_PDDTer_W = TearOff.Qtde_PDDTer
				End If
				Return _Qtde_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_PDDTer() As WhereParameter 
			Get
				If _DataPgto_PDDTer_W Is Nothing Then
					_DataPgto_PDDTer_W = TearOff.DataPgto_PDDTer
				End If
				Return _DataPgto_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property Cap_PDDTer() As WhereParameter 
			Get
				If _Cap_PDDTer_W Is Nothing Then
					_Cap_PDDTer_W = TearOff.Cap_PDDTer
				End If
				Return _Cap_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PDDTer() As WhereParameter 
			Get
				If _Retencao_PDDTer_W Is Nothing Then
					_Retencao_PDDTer_W = TearOff.Retencao_PDDTer
				End If
				Return _Retencao_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property NumProc_PDDTer() As WhereParameter 
			Get
				If _NumProc_PDDTer_W Is Nothing Then
					_NumProc_PDDTer_W = TearOff.NumProc_PDDTer
				End If
				Return _NumProc_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property CodESocial_PDDTer() As WhereParameter 
			Get
				If _CodESocial_PDDTer_W Is Nothing Then
					_CodESocial_PDDTer_W = TearOff.CodESocial_PDDTer
				End If
				Return _CodESocial_PDDTer_W
			End Get
		End Property

		''' <summary>
		''' Nothing means that column is not yet registered through this clause. WhereClauseReset
		''' sets all eleven back to Nothing.
		''' </summary>
		Private _NumCapRH_PDDTer_W As WhereParameter = Nothing
		Private _DataFolha_PDDTer_W As WhereParameter = Nothing
		Private _CodProvDesc_PDDTer_W As WhereParameter = Nothing
		Private _CredDeb_PDDTer_W As WhereParameter = Nothing
		Private _Valor_PDDTer_W As WhereParameter = Nothing
		Private _Qtde_PDDTer_W As WhereParameter = Nothing
		Private _DataPgto_PDDTer_W As WhereParameter = Nothing
		Private _Cap_PDDTer_W As WhereParameter = Nothing
		Private _Retencao_PDDTer_W As WhereParameter = Nothing
		Private _NumProc_PDDTer_W As WhereParameter = Nothing
		Private _CodESocial_PDDTer_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and the query's where list together. Flushing alone would
		''' leave later reads of these properties returning objects no longer registered in the
		''' query.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumCapRH_PDDTer_W = Nothing
		_DataFolha_PDDTer_W = Nothing
		_CodProvDesc_PDDTer_W = Nothing
		_CredDeb_PDDTer_W = Nothing
		_Valor_PDDTer_W = Nothing
		_Qtde_PDDTer_W = Nothing
		_DataPgto_PDDTer_W = Nothing
		_Cap_PDDTer_W = Nothing
		_Retencao_PDDTer_W = Nothing
		_NumProc_PDDTer_W = Nothing
		_CodESocial_PDDTer_W = Nothing
				' The query is reached through _entity, the same entity the tear-off properties
				' write to.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Typed as BusinessEntity. The where code uses only its Query and QuerySource members.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

	''' <summary>
	''' One tear-off per WhereClause, created on first use.
	''' </summary>
	Private _tearOff As TearOffWhereParameter = Nothing
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			' Passing Me lets the tear-off reach _entity through this WhereClause.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	End Class


	''' <summary>
	''' Same caching scheme as WhereClause: column properties register an AggregateParameter once,
	''' while the tear-off registers a new one on every read. Aggregate parameters are added without
	''' QuerySource, unlike where parameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause


		''' <summary>
		''' The first read registers one aggregate for the column through TearOff. The cached object
		''' is then returned until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumCapRH_PDDTer() As AggregateParameter 
			Get
				If _NumCapRH_PDDTer_W Is Nothing Then
					_NumCapRH_PDDTer_W = TearOff.NumCapRH_PDDTer
				End If
				Return _NumCapRH_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_PDDTer() As AggregateParameter 
			Get
				If _DataFolha_PDDTer_W Is Nothing Then
					_DataFolha_PDDTer_W = TearOff.DataFolha_PDDTer
				End If
				Return _DataFolha_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PDDTer() As AggregateParameter 
			Get
				If _CodProvDesc_PDDTer_W Is Nothing Then
					_CodProvDesc_PDDTer_W = TearOff.CodProvDesc_PDDTer
				End If
				Return _CodProvDesc_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property CredDeb_PDDTer() As AggregateParameter 
			Get
				If _CredDeb_PDDTer_W Is Nothing Then
					_CredDeb_PDDTer_W = TearOff.CredDeb_PDDTer
				End If
				Return _CredDeb_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property Valor_PDDTer() As AggregateParameter 
			Get
				If _Valor_PDDTer_W Is Nothing Then
					_Valor_PDDTer_W = TearOff.Valor_PDDTer
				End If
				Return _Valor_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property Qtde_PDDTer() As AggregateParameter 
			Get
				If _Qtde_PDDTer_W Is Nothing Then
					_Qtde_PDDTer_W = TearOff.Qtde_PDDTer
				End If
				Return _Qtde_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_PDDTer() As AggregateParameter 
			Get
				If _DataPgto_PDDTer_W Is Nothing Then
					_DataPgto_PDDTer_W = TearOff.DataPgto_PDDTer
				End If
				Return _DataPgto_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property Cap_PDDTer() As AggregateParameter 
			Get
				If _Cap_PDDTer_W Is Nothing Then
					_Cap_PDDTer_W = TearOff.Cap_PDDTer
				End If
				Return _Cap_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PDDTer() As AggregateParameter 
			Get
				If _Retencao_PDDTer_W Is Nothing Then
					_Retencao_PDDTer_W = TearOff.Retencao_PDDTer
				End If
				Return _Retencao_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property NumProc_PDDTer() As AggregateParameter 
			Get
				If _NumProc_PDDTer_W Is Nothing Then
					_NumProc_PDDTer_W = TearOff.NumProc_PDDTer
				End If
				Return _NumProc_PDDTer_W
			End Get
		End Property

		Public ReadOnly Property CodESocial_PDDTer() As AggregateParameter 
			Get
				If _CodESocial_PDDTer_W Is Nothing Then
					_CodESocial_PDDTer_W = TearOff.CodESocial_PDDTer
				End If
				Return _CodESocial_PDDTer_W
			End Get
		End Property

		''' <summary>
		''' These _W fields mirror the ones in WhereClause but hold AggregateParameter objects.
		''' </summary>
		Private _NumCapRH_PDDTer_W As AggregateParameter = Nothing
		Private _DataFolha_PDDTer_W As AggregateParameter = Nothing
		Private _CodProvDesc_PDDTer_W As AggregateParameter = Nothing
		Private _CredDeb_PDDTer_W As AggregateParameter = Nothing
		Private _Valor_PDDTer_W As AggregateParameter = Nothing
		Private _Qtde_PDDTer_W As AggregateParameter = Nothing
		Private _DataPgto_PDDTer_W As AggregateParameter = Nothing
		Private _Cap_PDDTer_W As AggregateParameter = Nothing
		Private _Retencao_PDDTer_W As AggregateParameter = Nothing
		Private _NumProc_PDDTer_W As AggregateParameter = Nothing
		Private _CodESocial_PDDTer_W As AggregateParameter = Nothing

		''' <summary>
		''' As in WhereClauseReset, the cached parameters and the query's aggregate list are cleared
		''' together so they cannot drift apart.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCapRH_PDDTer_W = Nothing
		_DataFolha_PDDTer_W = Nothing
		_CodProvDesc_PDDTer_W = Nothing
		_CredDeb_PDDTer_W = Nothing
		_Valor_PDDTer_W = Nothing
		_Qtde_PDDTer_W = Nothing
		_DataPgto_PDDTer_W = Nothing
		_Cap_PDDTer_W = Nothing
		_Retencao_PDDTer_W = Nothing
		_NumProc_PDDTer_W = Nothing
		_CodESocial_PDDTer_W = Nothing
				' This reset leaves the WhereClause caches and the tear-off objects untouched.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Set once by the constructor, which Aggregate calls with the entity.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
	''' <summary>
	''' Each read builds and registers a new AggregateParameter. The local named "where" holds an
	''' aggregate, not a filter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffAggregateParameter


		Public ReadOnly Property NumCapRH_PDDTer() As AggregateParameter
			Get
				' Takes only the column name and a new Parameter. There is no operand argument,
				' unlike the where tear-off.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_PDDTer, Parameters.NumCapRH_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFolha_PDDTer() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_PDDTer, Parameters.DataFolha_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PDDTer() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_PDDTer, Parameters.CodProvDesc_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CredDeb_PDDTer() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CredDeb_PDDTer, Parameters.CredDeb_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_PDDTer() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_PDDTer, Parameters.Valor_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_PDDTer() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_PDDTer, Parameters.Qtde_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPgto_PDDTer() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_PDDTer, Parameters.DataPgto_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_PDDTer() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_PDDTer, Parameters.Cap_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Retencao_PDDTer() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PDDTer, Parameters.Retencao_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_PDDTer() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_PDDTer, Parameters.NumProc_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodESocial_PDDTer() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodESocial_PDDTer, Parameters.CodESocial_PDDTer)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
		''' <summary>
		''' Receives the owning AggregateClause, so each property can reach _clause._entity.Query.
		''' </summary>
		Public Sub New(ByVal clause as AggregateClause)
			Me._clause = clause
		End Sub
	End Class
	
	''' <summary>
	''' Created once per AggregateClause. AggregateClauseReset keeps it, since it holds no
	''' per-column state besides _clause.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter = Nothing
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	End Class

#End Region	

#Region "_ProvDescDTer Class"
	''' <summary>
	''' Wraps one JoinParameter, that is, one joined alias. Column properties cache their
	''' JoinCondition, and the tear-off looks conditions up by column name, so each column maps to
	''' at most one condition per join.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

		''' <summary>
		''' A per-column cache of conditions. ClearJoinConditions resets all eleven together with
		''' the JoinParameter's list.
		''' </summary>
		Private _NumCapRH_PDDTer_J As JoinCondition = Nothing
		Private _DataFolha_PDDTer_J As JoinCondition = Nothing
		Private _CodProvDesc_PDDTer_J As JoinCondition = Nothing
		Private _CredDeb_PDDTer_J As JoinCondition = Nothing
		Private _Valor_PDDTer_J As JoinCondition = Nothing
		Private _Qtde_PDDTer_J As JoinCondition = Nothing
		Private _DataPgto_PDDTer_J As JoinCondition = Nothing
		Private _Cap_PDDTer_J As JoinCondition = Nothing
		Private _Retencao_PDDTer_J As JoinCondition = Nothing
		Private _NumProc_PDDTer_J As JoinCondition = Nothing
		Private _CodESocial_PDDTer_J As JoinCondition = Nothing

		''' <summary>
		''' Wraps an existing JoinParameter. JoinsProxy.Item calls this with the entry it found
		''' under an alias.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Adds a column of the joined table to the result set. ClearResultColumn empties that
		''' list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Forwarded to the wrapped JoinParameter, so it acts on that join's own list rather
			' than on any state in this JoinClause.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only code in a derived class can call it. It empties the stored list and
		''' then the caches, so no cached condition is left that the list no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumCapRH_PDDTer_J = Nothing
			_DataFolha_PDDTer_J = Nothing
			_CodProvDesc_PDDTer_J = Nothing
			_CredDeb_PDDTer_J = Nothing
			_Valor_PDDTer_J = Nothing
			_Qtde_PDDTer_J = Nothing
			_DataPgto_PDDTer_J = Nothing
			_Cap_PDDTer_J = Nothing
			_Retencao_PDDTer_J = Nothing
			_NumProc_PDDTer_J = Nothing
			_CodESocial_PDDTer_J = Nothing
		End Sub

		''' <summary>
		''' Links a column on another joined alias, or a bare column name when FromJoinClause is
		''' Nothing, to a condition on this join. It reuses any condition already found under the
		''' same reference text.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim fromTable As String
    ' Example: with no FromJoinClause and Parameters.Cap_PDDTer, fromTable is Cap_PDDTer. With a
    ' FromJoinClause whose JoinedAlias is T2, it becomes [T2].[Cap_PDDTer].
    if FromJoinClause Is Nothing Then
            fromTable = ColumnParameter.Name.Replace("@", "")
    Else
            fromTable = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
       
    End If

    ' When a condition already exists under fromTable, it is returned as it is, and the Operand
    ' passed in is not applied to it.
    If Me._joinparameter.JoinConditions.ContainsKey(fromTable) Then
				jc = Me._joinparameter.JoinConditions(fromTable)
			Else
				' The last argument is Nothing here, where the tear-off passes "ProvDescDTer". The
				' third argument is empty in both.
				jc = New JoinCondition(fromTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every lookup, so
		''' this cache lasts only as long as the caller holds that instance. The tear-off lookup
		''' still finds the condition added earlier.
		''' </summary>
		Public ReadOnly Property NumCapRH_PDDTer() As JoinCondition 
			Get
				' The first read goes through TearOff, which can return a condition already stored
				' on the JoinParameter instead of creating one.
				If _NumCapRH_PDDTer_J Is Nothing Then
					_NumCapRH_PDDTer_J = TearOff.NumCapRH_PDDTer
				End If
				Return _NumCapRH_PDDTer_J
			End Get
		End Property

		Public ReadOnly Property DataFolha_PDDTer() As JoinCondition 
			Get
				If _DataFolha_PDDTer_J Is Nothing Then
					_DataFolha_PDDTer_J = TearOff.DataFolha_PDDTer
				End If
				Return _DataFolha_PDDTer_J
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PDDTer() As JoinCondition 
			Get
				If _CodProvDesc_PDDTer_J Is Nothing Then
					_CodProvDesc_PDDTer_J = TearOff.CodProvDesc_PDDTer
				End If
				Return _CodProvDesc_PDDTer_J
			End Get
		End Property

		Public ReadOnly Property CredDeb_PDDTer() As JoinCondition 
			Get
				If _CredDeb_PDDTer_J Is Nothing Then
					_CredDeb_PDDTer_J = TearOff.CredDeb_PDDTer
				End If
				Return _CredDeb_PDDTer_J
			End Get
		End Property

		Public ReadOnly Property Valor_PDDTer() As JoinCondition 
			Get
				If _Valor_PDDTer_J Is Nothing Then
					_Valor_PDDTer_J = TearOff.Valor_PDDTer
				End If
				Return _Valor_PDDTer_J
			End Get
		End Property

		Public ReadOnly Property Qtde_PDDTer() As JoinCondition 
			Get
				If _Qtde_PDDTer_J Is Nothing Then
					_Qtde_PDDTer_J = TearOff.Qtde_PDDTer
				End If
				Return _Qtde_PDDTer_J
			End Get
		End Property

		Public ReadOnly Property DataPgto_PDDTer() As JoinCondition 
			Get
				If _DataPgto_PDDTer_J Is Nothing Then
					_DataPgto_PDDTer_J = TearOff.DataPgto_PDDTer
				End If
				Return _DataPgto_PDDTer_J
			End Get
		End Property

		Public ReadOnly Property Cap_PDDTer() As JoinCondition 
			Get
				If _Cap_PDDTer_J Is Nothing Then
					_Cap_PDDTer_J = TearOff.Cap_PDDTer
				End If
				Return _Cap_PDDTer_J
			End Get
		End Property

		Public ReadOnly Property Retencao_PDDTer() As JoinCondition 
			Get
				If _Retencao_PDDTer_J Is Nothing Then
					_Retencao_PDDTer_J = TearOff.Retencao_PDDTer
				End If
				Return _Retencao_PDDTer_J
			End Get
		End Property

		Public ReadOnly Property NumProc_PDDTer() As JoinCondition 
			Get
				If _NumProc_PDDTer_J Is Nothing Then
					_NumProc_PDDTer_J = TearOff.NumProc_PDDTer
				End If
				Return _NumProc_PDDTer_J
			End Get
		End Property

		Public ReadOnly Property CodESocial_PDDTer() As JoinCondition 
			Get
				If _CodESocial_PDDTer_J Is Nothing Then
					_CodESocial_PDDTer_J = TearOff.CodESocial_PDDTer
				End If
				Return _CodESocial_PDDTer_J
			End Get
		End Property

	''' <summary>
	''' Returns the condition already stored under the column name and creates one only when absent.
	''' New conditions carry "ProvDescDTer" as their table argument.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffJoinParameter

		Public ReadOnly Property NumCapRH_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				' Looks up by bare column name. AddJoinCondition with no FromJoinClause builds
				' that same bare name as its fromTable.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.NumCapRH_PDDTer)
				Else
					' The seventh argument names this table, and the operand starts as Equal.
					where = New JoinCondition(ColumnNames.NumCapRH_PDDTer, Parameters.NumCapRH_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					' Stored on the same JoinParameter that the ContainsKey check above reads.
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFolha_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.DataFolha_PDDTer)
				Else
					where = New JoinCondition(ColumnNames.DataFolha_PDDTer, Parameters.DataFolha_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodProvDesc_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.CodProvDesc_PDDTer)
				Else
					where = New JoinCondition(ColumnNames.CodProvDesc_PDDTer, Parameters.CodProvDesc_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CredDeb_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CredDeb_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.CredDeb_PDDTer)
				Else
					where = New JoinCondition(ColumnNames.CredDeb_PDDTer, Parameters.CredDeb_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.Valor_PDDTer)
				Else
					where = New JoinCondition(ColumnNames.Valor_PDDTer, Parameters.Valor_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.Qtde_PDDTer)
				Else
					where = New JoinCondition(ColumnNames.Qtde_PDDTer, Parameters.Qtde_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPgto_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataPgto_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.DataPgto_PDDTer)
				Else
					where = New JoinCondition(ColumnNames.DataPgto_PDDTer, Parameters.DataPgto_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.Cap_PDDTer)
				Else
					where = New JoinCondition(ColumnNames.Cap_PDDTer, Parameters.Cap_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Retencao_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Retencao_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.Retencao_PDDTer)
				Else
					where = New JoinCondition(ColumnNames.Retencao_PDDTer, Parameters.Retencao_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.NumProc_PDDTer)
				Else
					where = New JoinCondition(ColumnNames.NumProc_PDDTer, Parameters.NumProc_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodESocial_PDDTer() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodESocial_PDDTer) Then
					where = Me._clause.JoinConditions(ColumnNames.CodESocial_PDDTer)
				Else
					where = New JoinCondition(ColumnNames.CodESocial_PDDTer, Parameters.CodESocial_PDDTer, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescDTer")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

			''' <summary>
			''' This is the wrapped JoinParameter, not the JoinClause, so conditions are added
			''' directly to the join.
			''' </summary>
			Private _clause as JoinParameter
			Public Sub New(ByVal clause as JoinParameter)
				Me._clause = clause
			End Sub
		End Class
	
		''' <summary>
		''' Set only by the constructor. TearOff and the result-column methods all act on it.
		''' </summary>
		Private _joinparameter as JoinParameter 
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Built from _joinparameter, so every tear-off read on this JoinClause writes
					' to the same join.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
		Inherits ListJoinsParameter


		''' <summary>
		''' Unknown aliases return Nothing rather than throwing. Each hit wraps the stored
		''' JoinParameter in a fresh JoinClause.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Callers must test the result for Nothing before reading any column property on
				' it.
				If Me.Contains(JoinedAlias) Then
					' Because the wrapper is new, its cached conditions start empty. The
					' conditions themselves are kept on the stored JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' The Static local is per entity instance, so each entity builds its ProvDescDTerColumnNames
	''' once, on the first call.
	''' </summary>
	Public Function ColumnNamesCOM() As _ProvDescDTer.ProvDescDTerColumnNames
		Static _ProvDescDTerColumnNames As ProvDescDTerColumnNames
		' Checked on every call, but only the first call per entity constructs the object.
		If _ProvDescDTerColumnNames Is Nothing Then
			_ProvDescDTerColumnNames = New ProvDescDTerColumnNames
		End If
		Return _ProvDescDTerColumnNames
	End Function


#End Region

	''' <summary>
	''' The column list and the "?" list come from one loop over the parameters, so column order,
	''' marker order and parameter order always agree. ADO binds "?" markers by position. With the
	''' 11 parameters from CreateParameters the text is INSERT INTO [ProvDescDTer]
	''' ([NumCapRH_PDDTer],...,[CodESocial_PDDTer]) VALUES (?,?,?,?,?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command
		Dim sbInsert As StringBuilder = New StringBuilder()
		Dim sbValues As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Fills cmd.Parameters with fresh Parameter objects in the fixed column order before the
		' loop below reads them.
		CreateParameters(cmd)

		For each p as UAUADODB.Parameter in cmd.Parameters
			sbInsert.Append("[")
			' Recovers the column from the parameter name, so @Valor_PDDTer becomes Valor_PDDTer
			' inside brackets.
			sbInsert.Append(p.Name.Replace("@", ""))
			sbInsert.Append("],")

			' One marker per parameter keeps the number of markers equal to the number of columns.
			sbValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. An empty parameter list
		' would give length -1 and throw, so CreateParameters must append at least one parameter.
		cmd.CommandText =  String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",	Me.QuerySource, sbInsert.ToString(0, sbInsert.Length - 1), sbValues.ToString(0,sbValues.Length - 1))
		' No parameter values are assigned in this method. The command leaves with its parameters
		' and text only.
		Return cmd
	End Function

	''' <summary>
	''' Update uses all 11 parameters in CreateParameters order. The SQL text comes from
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The same parameter set and order as the insert, so a column added to CreateParameters
		' reaches both commands.
		Me.CreateParameters(cmd)
		' GetSQLUpdate receives the filled Parameters collection to build the SQL text.
		cmd.CommandText =  MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the three key parameters are appended. The declaration block built from them is placed
	''' before the DELETE text.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sb As StringBuilder = new StringBuilder
		Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
		' Appended in the order NumCapRH, DataFolha, CodProvDesc, the same order LoadByPrimaryKey
		' uses for parms.
		cmd.Parameters.Append(Parameters.NumCapRH_PDDTer)
		cmd.Parameters.Append(Parameters.DataFolha_PDDTer)
		cmd.Parameters.Append(Parameters.CodProvDesc_PDDTer)
		' Built after the three appends. A parameter appended later would be missing from the
		' declaration block.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' += puts the DELETE after the declaration block, with the predicate text taken from
        ' GetWherePrimaryKey, as in LoadByPrimaryKey.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
	
        Return cmd
	End Function

	''' <summary>
	''' This order fixes the INSERT column order and the positional binding of its "?" markers. Add
	''' a new column here and in Parameters together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumCapRH_PDDTer)
		cmd.Parameters.Append(Parameters.DataFolha_PDDTer)
		cmd.Parameters.Append(Parameters.CodProvDesc_PDDTer)
		cmd.Parameters.Append(Parameters.CredDeb_PDDTer)
		cmd.Parameters.Append(Parameters.Valor_PDDTer)
		cmd.Parameters.Append(Parameters.Qtde_PDDTer)
		cmd.Parameters.Append(Parameters.DataPgto_PDDTer)
		cmd.Parameters.Append(Parameters.Cap_PDDTer)
		cmd.Parameters.Append(Parameters.Retencao_PDDTer)
		cmd.Parameters.Append(Parameters.NumProc_PDDTer)
		cmd.Parameters.Append(Parameters.CodESocial_PDDTer)
	
	End Sub

	''' <summary>
	''' The key is composite: a row is identified only by all three columns together.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Listed as CodProvDesc, DataFolha, NumCapRH, the reverse of the order in which the key
		' parameters are appended in this class.
		Return New String() { _
				ColumnNames.CodProvDesc_PDDTer, _
				ColumnNames.DataFolha_PDDTer, _
				ColumnNames.NumCapRH_PDDTer}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index. Example: Index 2 rewinds and steps twice,
	''' landing on the third row. Index &lt;= 0 stays on the first row. Index &gt;= RowCount steps
	''' RowCount - 1 times, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With RowCount 0, Index 0 already takes this branch: Rewind runs, and the loop 0 To -2
		' makes no steps.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Example: RowCount 5 and Index 9 give i from 0 to 3, which is four MoveNext calls and
			' ends on the fifth row.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next i
		ElseIf Index <= 0 Then
			MyBase.Rewind()
			' A negative Index behaves like 0 and leaves the cursor on the first row after Rewind.
			Exit Sub
        Else
			MyBase.Rewind()
			' Index 4 with RowCount 5 runs four steps, ending on the same last row as any Index of
			' 5 or more.
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next i
		End If
	End Sub

#Region "Joins"

	''' <summary>
	''' Created on first access and handed to Query.SetJoins once. Later reads return the same
	''' proxy, so joins added through it stay attached to the query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				' SetJoins runs only here, on the first read, before any join can be added. Joins
				' added later through this proxy are therefore on the object the query already
				' holds.
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#End Region


End Class
