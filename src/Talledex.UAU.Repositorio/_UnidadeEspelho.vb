' Maps the UnidadeEspelho table onto an ADO recordset held by the SqlClientEntity base. LoadAll
' and LoadByPrimaryKey fill that recordset. Typed properties read and write columns of the current
' row, and the s_ properties do the same through strings, where an empty string means NULL. Nested
' classes build queries on the base Query object: WhereClause and AggregateClause register one
' parameter per column when it is first touched, and JoinsProxy with JoinClause adds join
' conditions per alias. The insert, update and delete command builders take their parameters from
' CreateParameters or from the three key parameters. The Info-based AddNew, Insert, Alter and
' Delete methods check an UnidadeEspelhoInfo before handing it to the base, and Delete also keeps
' the loaded recordset in step.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Encapsulates the 'UnidadeEspelho' table
''' </summary>
Public MustInherit Class _UnidadeEspelho
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Every typed property passes its slot to GetField
	''' together with the column name, so the slot and the name in each call must belong to the same
	''' column.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' Every SQL text built in this class reads the table name from QuerySource, so it must be
		' set before any load or command is issued.
		Me.QuerySource = "UnidadeEspelho"
	End Sub

	''' <summary>
	''' Adds a row with no checks. The overload that takes an UnidadeEspelhoInfo adds validation and
	''' a key lookup first.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row and column of the table with a text command and no parameters. Here
	''' QuerySource is not wrapped in brackets, unlike the other statements in this class.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

		' Call the base class Load Method
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Fills the recordset with the row matching the three-part key. The final text is built in
	''' three parts: first the helper's output for the parameter dictionary, then SELECT ... WHERE,
	''' then the key predicate from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_une As Int16, ByVal NumProd_une As Int32, ByVal Num_une As Int32) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim where As String = ""

		' Each dictionary key is a parameter object from the Parameters class, and each value is
		' the matching argument. Entries go in as Empresa_une, Num_une, NumProd_une, which differs
		' from the order of the method's arguments.
		parameters.Add(_UnidadeEspelho.Parameters.Empresa_une, Empresa_une)
		parameters.Add(_UnidadeEspelho.Parameters.Num_une, Num_une)
		parameters.Add(_UnidadeEspelho.Parameters.NumProd_une, NumProd_une)

		' The helper's output is placed in front of the SELECT text. GetDeleteCommand builds its
		' command text the same way, from its own parameters.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' The local where is still the empty string at this point, so this line contributes only
		' the SELECT and the WHERE keyword.
		sql = sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + where + ""

		' Assigned after the SELECT text is built, so the key predicate reaches the statement only
		' through the concatenation on the return line.
		where = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + where, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' COM-visible column-name object. ColumnNamesCOM creates it on its first call, and the same
	''' instance is reused for the life of this entity.
	''' </summary>
	Private atv As UnidadeEspelhoColumnNames

	Public Function ColumnNamesCOM() As UnidadeEspelhoColumnNames
		If (atv Is Nothing) Then
			atv = New UnidadeEspelhoColumnNames()
		End If

		Return atv
	End Function

	''' <summary>
	''' The typed accessors act on whichever row the recordset cursor is on, so move the cursor
	''' first, for example with Item. GetShort and SetShort handle the Int16 conversion in the base.
	''' </summary>
	Public Overridable Property Empresa_une As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_une, "Empresa_une"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_une, "Empresa_une"), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 column, part of the three-column key together with Empresa_une and NumProd_une.
	''' </summary>
	Public Overridable Property Num_une As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_une, "Num_une"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_une, "Num_une"), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 key column. GetPrimaryKeyFields lists it second, between Empresa_une and Num_une.
	''' </summary>
	Public Overridable Property NumProd_une As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProd_une, "NumProd_une"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProd_une, "NumProd_une"), Value)
		End Set
	End Property

	''' <summary>
	''' Parameters gives this column a VarChar size of 500 when it is used in commands.
	''' </summary>
	Public Overridable Property Caminho_une As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Caminho_une, "Caminho_une"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Caminho_une, "Caminho_une"), Value)
		End Set
	End Property

	''' <summary>
	''' A DateTime equal to the VB default value (#12:00:00 AM#) is treated as unset by
	''' ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property DataCad_une As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_une, "DataCad_une"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_une, "DataCad_une"), Value)
		End Set
	End Property

	''' <summary>
	''' Parameters gives this column a VarChar size of 8.
	''' </summary>
	Public Overridable Property UsrCad_une As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_une, "UsrCad_une"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_une, "UsrCad_une"), Value)
		End Set
	End Property

	''' <summary>
	''' Parameters gives this column a VarChar size of 3.
	''' </summary>
	Public Overridable Property ChaveIcone_une As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ChaveIcone_une, "ChaveIcone_une"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ChaveIcone_une, "ChaveIcone_une"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte maps to the TinyInt parameter type, so values range from 0 to 255.
	''' </summary>
	Public Overridable Property TamIcone_une As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TamIcone_une, "TamIcone_une"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TamIcone_une, "TamIcone_une"), Value)
		End Set
	End Property

	''' <summary>
	''' Parameters gives this column a VarChar size of 255.
	''' </summary>
	Public Overridable Property Descr_une As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_une, "Descr_une"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Descr_une, "Descr_une"), Value)
		End Set
	End Property

	''' <summary>
	''' Parameters gives this column a VarChar size of 40.
	''' </summary>
	Public Overridable Property StatusUnid_une As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.StatusUnid_une, "StatusUnid_une"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.StatusUnid_une, "StatusUnid_une"), Value)
		End Set
	End Property

	''' <summary>
	''' Required by ValidaDadosNotNull, which rejects the default DateTime value.
	''' </summary>
	Public Overridable Property DataImg_une As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataImg_une, "DataImg_une"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataImg_une, "DataImg_une"), Value)
		End Set
	End Property

	''' <summary>
	''' The only column that AddNew and GetInfoData treat as nullable. Both copy it only when it is
	''' not NULL.
	''' </summary>
	Public Overridable Property DataImgPortal_une As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataImgPortal_une, "DataImgPortal_une"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataImgPortal_une, "DataImgPortal_une"), Value)
		End Set
	End Property

	''' <summary>
	''' String form of Empresa_une. A NULL column reads as an empty string, and assigning an empty
	''' string stores NULL. Under VB string equality, assigning Nothing also equals String.Empty, so
	''' it stores NULL too. Any other text is parsed by SetShortAsString and written through the
	''' typed setter. Example: after s_Empresa_une = "", reading s_Empresa_une gives "" because the
	''' column is now NULL.
	''' </summary>
	Public Overridable Property s_Empresa_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_une) Then Return String.Empty
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_une, ColumnNames.Empresa_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_une)
			Else
				' Writing through the typed property keeps a single write path to the field.
				Me.Empresa_une = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL and empty-string mapping as s_Empresa_une, with SetIntegerAsString doing the
	''' parsing.
	''' </summary>
	Public Overridable Property s_Num_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_une) Then Return String.Empty
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_une, ColumnNames.Num_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_une)
			Else
				Me.Num_une = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Key column in string form. Assigning "" stores NULL in a key column.
	''' </summary>
	Public Overridable Property s_NumProd_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumProd_une) Then Return String.Empty
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProd_une, ColumnNames.NumProd_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumProd_une)
			Else
				Me.NumProd_une = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns this round trip cannot tell an empty string from NULL: writing "" stores
	''' NULL, and NULL reads back as "".
	''' </summary>
	Public Overridable Property s_Caminho_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Caminho_une) Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Caminho_une, ColumnNames.Caminho_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Caminho_une)
			Else
				Me.Caminho_une = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is converted by SetDateTimeAsString. A NULL date reads as an empty string, not as
	''' the DateTime default.
	''' </summary>
	Public Overridable Property s_DataCad_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_une) Then Return String.Empty
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_une, ColumnNames.DataCad_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_une)
			Else
				Me.DataCad_une = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-means-NULL rule as the other string columns.
	''' </summary>
	Public Overridable Property s_UsrCad_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_une) Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_une, ColumnNames.UsrCad_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_une)
			Else
				Me.UsrCad_une = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-means-NULL rule as the other string columns.
	''' </summary>
	Public Overridable Property s_ChaveIcone_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ChaveIcone_une) Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ChaveIcone_une, ColumnNames.ChaveIcone_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ChaveIcone_une)
			Else
				Me.ChaveIcone_une = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Parsing and range handling of the text are left to SetByteAsString.
	''' </summary>
	Public Overridable Property s_TamIcone_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TamIcone_une) Then Return String.Empty
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TamIcone_une, ColumnNames.TamIcone_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TamIcone_une)
			Else
				Me.TamIcone_une = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-means-NULL rule as the other string columns.
	''' </summary>
	Public Overridable Property s_Descr_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descr_une) Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_une, ColumnNames.Descr_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descr_une)
			Else
				Me.Descr_une = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-means-NULL rule as the other string columns.
	''' </summary>
	Public Overridable Property s_StatusUnid_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.StatusUnid_une) Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.StatusUnid_une, ColumnNames.StatusUnid_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.StatusUnid_une)
			Else
				Me.StatusUnid_une = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same date conversion and NULL mapping as s_DataCad_une.
	''' </summary>
	Public Overridable Property s_DataImg_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataImg_une) Then Return String.Empty
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataImg_une, ColumnNames.DataImg_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataImg_une)
			Else
				Me.DataImg_une = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Writing "" here stores NULL, which AddNew and GetInfoData both handle for this column.
	''' </summary>
	Public Overridable Property s_DataImgPortal_une As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataImgPortal_une) Then Return String.Empty
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataImgPortal_une, ColumnNames.DataImgPortal_une))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataImgPortal_une)
			Else
				Me.DataImgPortal_une = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Column-name constants. They are used as keys for IsColumnNull, SetColumnNull, and the where,
	''' aggregate and join conditions, so each must match the database column text exactly.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const [Empresa_une] As String = "Empresa_une"
		Public Const [Num_une] As String = "Num_une"
		Public Const [NumProd_une] As String = "NumProd_une"
		Public Const [Caminho_une] As String = "Caminho_une"
		Public Const [DataCad_une] As String = "DataCad_une"
		Public Const [UsrCad_une] As String = "UsrCad_une"
		Public Const [ChaveIcone_une] As String = "ChaveIcone_une"
		Public Const [TamIcone_une] As String = "TamIcone_une"
		Public Const [Descr_une] As String = "Descr_une"
		Public Const [StatusUnid_une] As String = "StatusUnid_une"
		Public Const [DataImg_une] As String = "DataImg_une"
		Public Const [DataImgPortal_une] As String = "DataImgPortal_une"
	End Class

	''' <summary>
	''' COM-registered mirror of ColumnNames. Each read-only property returns the constant of the
	''' same name through UnidadeEspelho.ColumnNames, so COM callers get the same strings as
	''' properties.
	''' </summary>
	<ComClass()> _
	Public Class UnidadeEspelhoColumnNames
		Public ReadOnly Property Empresa_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.Empresa_une
			End Get
		End Property
		Public ReadOnly Property Num_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.Num_une
			End Get
		End Property
		Public ReadOnly Property NumProd_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.NumProd_une
			End Get
		End Property
		Public ReadOnly Property Caminho_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.Caminho_une
			End Get
		End Property
		Public ReadOnly Property DataCad_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.DataCad_une
			End Get
		End Property
		Public ReadOnly Property UsrCad_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.UsrCad_une
			End Get
		End Property
		Public ReadOnly Property ChaveIcone_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.ChaveIcone_une
			End Get
		End Property
		Public ReadOnly Property TamIcone_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.TamIcone_une
			End Get
		End Property
		Public ReadOnly Property Descr_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.Descr_une
			End Get
		End Property
		Public ReadOnly Property StatusUnid_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.StatusUnid_une
			End Get
		End Property
		Public ReadOnly Property DataImg_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.DataImg_une
			End Get
		End Property
		Public ReadOnly Property DataImgPortal_une As String
			Get
				Return Talledex.UAU.Repositorio.UnidadeEspelho.ColumnNames.DataImgPortal_une
			End Get
		End Property
	End Class

	''' <summary>
	''' Parameter factories. Each property keeps nothing and calls CriaADODBAParameter on every
	''' access, passing the @-prefixed column name, the SQL type and a size.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		''' <summary>
		''' Fixed-width types such as SmallInt, Int, TinyInt and DateTime are given size 0. Only the
		''' VarChar columns carry a length.
		''' </summary>
		Public Shared ReadOnly Property Empresa_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_une", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_une", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProd_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProd_une", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Caminho_une As UAUADODB.Parameter
			Get
				' The size of 500 matches the longest VarChar parameter in this class.
				Return UAUADODBUtil.CriaADODBAParameter("@Caminho_une", System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_une", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_une", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property ChaveIcone_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ChaveIcone_une", System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property TamIcone_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TamIcone_une", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_une", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property StatusUnid_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusUnid_une", System.Data.SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property DataImg_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataImg_une", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataImgPortal_une As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataImgPortal_une", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	End Class

	''' <summary>
	''' Field-slot holder. Its properties start as Nothing and, in this class, are only ever passed
	''' to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_une As UAUADODB.Field
		Public Property Num_une As UAUADODB.Field
		Public Property NumProd_une As UAUADODB.Field
		Public Property Caminho_une As UAUADODB.Field
		Public Property DataCad_une As UAUADODB.Field
		Public Property UsrCad_une As UAUADODB.Field
		Public Property ChaveIcone_une As UAUADODB.Field
		Public Property TamIcone_une As UAUADODB.Field
		Public Property Descr_une As UAUADODB.Field
		Public Property StatusUnid_une As UAUADODB.Field
		Public Property DataImg_une As UAUADODB.Field
		Public Property DataImgPortal_une As UAUADODB.Field
	End Class

	''' <summary>
	''' Builds equality filters on this entity's Query. Each column property fetches its
	''' WhereParameter through TearOff the first time and caches it. Reading Where.Num_une twice
	''' therefore returns the same registered condition instead of adding a second one.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use. Its properties register a new condition on every read, so going
		''' through TearOff directly is how a second condition on the same column gets added.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached on first read. The field stays set until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Empresa_une As WhereParameter
			Get
				If _Empresa_une_W Is Nothing Then
					_Empresa_une_W = TearOff.Empresa_une
				End If
				Return _Empresa_une_W
			End Get
		End Property

		''' <summary>
		''' Same caching as Empresa_une. Later reads return the condition registered on the first
		''' read.
		''' </summary>
		Public ReadOnly Property Num_une As WhereParameter
			Get
				If _Num_une_W Is Nothing Then
					_Num_une_W = TearOff.Num_une
				End If
				Return _Num_une_W
			End Get
		End Property

		Public ReadOnly Property NumProd_une As WhereParameter
			Get
				If _NumProd_une_W Is Nothing Then
					_NumProd_une_W = TearOff.NumProd_une
				End If
				Return _NumProd_une_W
			End Get
		End Property

		Public ReadOnly Property Caminho_une As WhereParameter
			Get
				If _Caminho_une_W Is Nothing Then
					_Caminho_une_W = TearOff.Caminho_une
				End If
				Return _Caminho_une_W
			End Get
		End Property

		Public ReadOnly Property DataCad_une As WhereParameter
			Get
				If _DataCad_une_W Is Nothing Then
					_DataCad_une_W = TearOff.DataCad_une
				End If
				Return _DataCad_une_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_une As WhereParameter
			Get
				If _UsrCad_une_W Is Nothing Then
					_UsrCad_une_W = TearOff.UsrCad_une
				End If
				Return _UsrCad_une_W
			End Get
		End Property

		Public ReadOnly Property ChaveIcone_une As WhereParameter
			Get
				If _ChaveIcone_une_W Is Nothing Then
					_ChaveIcone_une_W = TearOff.ChaveIcone_une
				End If
				Return _ChaveIcone_une_W
			End Get
		End Property

		Public ReadOnly Property TamIcone_une As WhereParameter
			Get
				If _TamIcone_une_W Is Nothing Then
					_TamIcone_une_W = TearOff.TamIcone_une
				End If
				Return _TamIcone_une_W
			End Get
		End Property

		Public ReadOnly Property Descr_une As WhereParameter
			Get
				If _Descr_une_W Is Nothing Then
					_Descr_une_W = TearOff.Descr_une
				End If
				Return _Descr_une_W
			End Get
		End Property

		Public ReadOnly Property StatusUnid_une As WhereParameter
			Get
				If _StatusUnid_une_W Is Nothing Then
					_StatusUnid_une_W = TearOff.StatusUnid_une
				End If
				Return _StatusUnid_une_W
			End Get
		End Property

		Public ReadOnly Property DataImg_une As WhereParameter
			Get
				If _DataImg_une_W Is Nothing Then
					_DataImg_une_W = TearOff.DataImg_une
				End If
				Return _DataImg_une_W
			End Get
		End Property

		Public ReadOnly Property DataImgPortal_une As WhereParameter
			Get
				If _DataImgPortal_une_W Is Nothing Then
					_DataImgPortal_une_W = TearOff.DataImgPortal_une
				End If
				Return _DataImgPortal_une_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached condition and then flushes the query's where list, so the next
		''' property read registers a fresh condition. Nulling the caches without flushing would
		''' leave the old conditions in the query. Flushing without nulling would return parameters
		''' the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()
			_Empresa_une_W = Nothing
			_Num_une_W = Nothing
			_NumProd_une_W = Nothing
			_Caminho_une_W = Nothing
			_DataCad_une_W = Nothing
			_UsrCad_une_W = Nothing
			_ChaveIcone_une_W = Nothing
			_TamIcone_une_W = Nothing
			_Descr_une_W = Nothing
			_StatusUnid_une_W = Nothing
			_DataImg_une_W = Nothing
			_DataImgPortal_une_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		End Sub

		<ComVisible(False)> _
		Public Class TearOffWhereParameter
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_une, Parameters.Empresa_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_une, Parameters.Num_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProd_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProd_une, Parameters.NumProd_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Caminho_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Caminho_une, Parameters.Caminho_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_une, Parameters.DataCad_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_une, Parameters.UsrCad_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveIcone_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ChaveIcone_une, Parameters.ChaveIcone_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TamIcone_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TamIcone_une, Parameters.TamIcone_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_une, Parameters.Descr_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusUnid_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusUnid_une, Parameters.StatusUnid_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataImg_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataImg_une, Parameters.DataImg_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataImgPortal_une() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataImgPortal_une, Parameters.DataImgPortal_une, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference to the owning WhereClause, used to reach that clause's entity, Query
			''' and QuerySource.
			''' </summary>
			Private _clause As WhereClause
		End Class

		''' <summary>
		''' Per-column caches, filled by the properties above and cleared by WhereClauseReset.
		''' </summary>
		Private _Empresa_une_W As WhereParameter = Nothing
		Private _Num_une_W As WhereParameter = Nothing
		Private _NumProd_une_W As WhereParameter = Nothing
		Private _Caminho_une_W As WhereParameter = Nothing
		Private _DataCad_une_W As WhereParameter = Nothing
		Private _UsrCad_une_W As WhereParameter = Nothing
		Private _ChaveIcone_une_W As WhereParameter = Nothing
		Private _TamIcone_une_W As WhereParameter = Nothing
		Private _Descr_une_W As WhereParameter = Nothing
		Private _StatusUnid_une_W As WhereParameter = Nothing
		Private _DataImg_une_W As WhereParameter = Nothing
		Private _DataImgPortal_une_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives the conditions. It is set once, in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Same lazy, cached pattern as WhereClause. Each column registers an AggregateParameter with
	''' the entity's Query instead of a where condition.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use. Its properties append a new aggregate parameter on every read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached on first read until AggregateClauseReset, so repeated reads do not append
		''' duplicates.
		''' </summary>
		Public ReadOnly Property Empresa_une As AggregateParameter
			Get
				If _Empresa_une_W Is Nothing Then
					_Empresa_une_W = TearOff.Empresa_une
				End If
				Return _Empresa_une_W
			End Get
		End Property

		Public ReadOnly Property Num_une As AggregateParameter
			Get
				If _Num_une_W Is Nothing Then
					_Num_une_W = TearOff.Num_une
				End If
				Return _Num_une_W
			End Get
		End Property

		Public ReadOnly Property NumProd_une As AggregateParameter
			Get
				If _NumProd_une_W Is Nothing Then
					_NumProd_une_W = TearOff.NumProd_une
				End If
				Return _NumProd_une_W
			End Get
		End Property

		Public ReadOnly Property Caminho_une As AggregateParameter
			Get
				If _Caminho_une_W Is Nothing Then
					_Caminho_une_W = TearOff.Caminho_une
				End If
				Return _Caminho_une_W
			End Get
		End Property

		Public ReadOnly Property DataCad_une As AggregateParameter
			Get
				If _DataCad_une_W Is Nothing Then
					_DataCad_une_W = TearOff.DataCad_une
				End If
				Return _DataCad_une_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_une As AggregateParameter
			Get
				If _UsrCad_une_W Is Nothing Then
					_UsrCad_une_W = TearOff.UsrCad_une
				End If
				Return _UsrCad_une_W
			End Get
		End Property

		Public ReadOnly Property ChaveIcone_une As AggregateParameter
			Get
				If _ChaveIcone_une_W Is Nothing Then
					_ChaveIcone_une_W = TearOff.ChaveIcone_une
				End If
				Return _ChaveIcone_une_W
			End Get
		End Property

		Public ReadOnly Property TamIcone_une As AggregateParameter
			Get
				If _TamIcone_une_W Is Nothing Then
					_TamIcone_une_W = TearOff.TamIcone_une
				End If
				Return _TamIcone_une_W
			End Get
		End Property

		Public ReadOnly Property Descr_une As AggregateParameter
			Get
				If _Descr_une_W Is Nothing Then
					_Descr_une_W = TearOff.Descr_une
				End If
				Return _Descr_une_W
			End Get
		End Property

		Public ReadOnly Property StatusUnid_une As AggregateParameter
			Get
				If _StatusUnid_une_W Is Nothing Then
					_StatusUnid_une_W = TearOff.StatusUnid_une
				End If
				Return _StatusUnid_une_W
			End Get
		End Property

		Public ReadOnly Property DataImg_une As AggregateParameter
			Get
				If _DataImg_une_W Is Nothing Then
					_DataImg_une_W = TearOff.DataImg_une
				End If
				Return _DataImg_une_W
			End Get
		End Property

		Public ReadOnly Property DataImgPortal_une As AggregateParameter
			Get
				If _DataImgPortal_une_W Is Nothing Then
					_DataImgPortal_une_W = TearOff.DataImgPortal_une
				End If
				Return _DataImgPortal_une_W
			End Get
		End Property

		''' <summary>
		''' Clears the caches, then flushes the query's aggregate list, which keeps both sides empty
		''' together.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Empresa_une_W = Nothing
			_Num_une_W = Nothing
			_NumProd_une_W = Nothing
			_Caminho_une_W = Nothing
			_DataCad_une_W = Nothing
			_UsrCad_une_W = Nothing
			_ChaveIcone_une_W = Nothing
			_TamIcone_une_W = Nothing
			_Descr_une_W = Nothing
			_StatusUnid_une_W = Nothing
			_DataImg_une_W = Nothing
			_DataImgPortal_une_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		End Sub

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_une, Parameters.Empresa_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_une, Parameters.Num_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProd_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_une, Parameters.NumProd_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Caminho_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Caminho_une, Parameters.Caminho_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_une, Parameters.DataCad_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_une, Parameters.UsrCad_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveIcone_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChaveIcone_une, Parameters.ChaveIcone_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TamIcone_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TamIcone_une, Parameters.TamIcone_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_une, Parameters.Descr_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusUnid_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusUnid_une, Parameters.StatusUnid_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataImg_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataImg_une, Parameters.DataImg_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataImgPortal_une() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataImgPortal_une, Parameters.DataImgPortal_une)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' Per-column aggregate caches, cleared by AggregateClauseReset.
		''' </summary>
		Private _Empresa_une_W As AggregateParameter = Nothing
		Private _Num_une_W As AggregateParameter = Nothing
		Private _NumProd_une_W As AggregateParameter = Nothing
		Private _Caminho_une_W As AggregateParameter = Nothing
		Private _DataCad_une_W As AggregateParameter = Nothing
		Private _UsrCad_une_W As AggregateParameter = Nothing
		Private _ChaveIcone_une_W As AggregateParameter = Nothing
		Private _TamIcone_une_W As AggregateParameter = Nothing
		Private _Descr_une_W As AggregateParameter = Nothing
		Private _StatusUnid_une_W As AggregateParameter = Nothing
		Private _DataImg_une_W As AggregateParameter = Nothing
		Private _DataImgPortal_une_W As AggregateParameter = Nothing

		''' <summary>
		''' Owning entity, whose Query collects the aggregate parameters.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first use with this entity as owner, so all its
	''' conditions go to this entity's Query.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' One AggregateClause per entity, created lazily like Where.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim sqlColumns As New System.Text.StringBuilder
		Dim sqlValues As New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			sqlColumns.Append("[")
			sqlColumns.Append(p.Name.Replace("@", ""))
			sqlColumns.Append("],")
			sqlValues.Append("?,")
		Next
		' ToString(0, Length - 1) cuts the trailing comma from each list. It relies on
		' CreateParameters having appended parameters, since an empty list would give a length of
		' -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same twelve parameters as the insert. The SQL text comes from the base
	''' GetSQLUpdate, built from this parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the three key parameters are appended, in the order Empresa_une, Num_une, NumProd_une.
	''' The command text is the helper's output for those parameters, followed by DELETE with the
	''' base key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim where As System.Text.StringBuilder = New System.Text.StringBuilder()

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_une)
		cmd.Parameters.Append(Parameters.Num_une)
		cmd.Parameters.Append(Parameters.NumProd_une)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' Appended after the helper's output so that the text returned by CriaDeclaracaoParametros
		' comes before the DELETE statement.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Single source of column order for both insert and update. A new column would need an entry
	''' here, in Parameters, ColumnNames and MyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_une)
		cmd.Parameters.Append(Parameters.Num_une)
		cmd.Parameters.Append(Parameters.NumProd_une)
		cmd.Parameters.Append(Parameters.Caminho_une)
		cmd.Parameters.Append(Parameters.DataCad_une)
		cmd.Parameters.Append(Parameters.UsrCad_une)
		cmd.Parameters.Append(Parameters.ChaveIcone_une)
		cmd.Parameters.Append(Parameters.TamIcone_une)
		cmd.Parameters.Append(Parameters.Descr_une)
		cmd.Parameters.Append(Parameters.StatusUnid_une)
		cmd.Parameters.Append(Parameters.DataImg_une)
		cmd.Parameters.Append(Parameters.DataImgPortal_une)

	End Sub

	''' <summary>
	''' Key column names in the order Empresa_une, NumProd_une, Num_une, which matches the argument
	''' order of LoadByPrimaryKey and Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_une", "NumProd_une", "Num_une"}
	End Function

	''' <summary>
	''' Positions the recordset cursor on the zero-based row Index. The cursor only moves through
	''' Rewind and MoveNext, so every call starts again from the first row, and the cost grows with
	''' Index.
	''' </summary>
	Public Shadows Sub Item(ByVal Index As Integer)

		' An index at or past RowCount walks the cursor over every row from the start. The
		' cursor ends on the last row and no error is raised.
		If Index >= Me.RowCount Then
			Dim iCont As Integer = 0
			MyBase.Rewind()
			' Example: RowCount 5 gives the range 0 to 3, so four MoveNext calls take the cursor
			' from the first row to the fifth. With RowCount 0 the range is 0 to -2, and no move
			' happens after the rewind.
			For iCont = 0 To (Me.RowCount - 2)
				MyBase.MoveNext()
			Next
			Exit Sub
		End If
		' Index zero and any negative index both land on the first row.
		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		End If
		' Example: Index 2 with five rows rewinds and calls MoveNext twice, ending on the third
		' row.
		Dim iCont1 As Integer = 0
		MyBase.Rewind()
		For iCont1 = 0 To (Index - 1)
			MyBase.MoveNext()
		Next
	End Sub

	''' <summary>
	''' Created once and registered with Query.SetJoins on the first read, so joins added through
	''' the proxy are seen by the query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Only the not-null checks run here. Throw with no argument rethrows the original exception
	''' with its stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objUnidadeEspelhoInfo As UnidadeEspelhoInfo)
		Try
			ValidaDadosNotNull(objUnidadeEspelhoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_une As Int16, ByVal NumProd_une As Int32, ByVal Num_une As Int32)
	End Sub

	''' <summary>
	''' Collects the name of each required column that is unset, with a trailing comma after each,
	''' then throws ExceptionValoresInvalidos once with the whole list. A string counts as unset
	''' only when it is Nothing, so an empty string passes. A date counts as unset when it equals
	''' #12:00:00 AM#, which in VB is the default DateTime value. Example: Caminho_une as Nothing
	''' and an unset DataImg_une give "Caminho_une,DataImg_une,". The key columns, TamIcone_une and
	''' DataImgPortal_une are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objUnidadeEspelhoInfo As UnidadeEspelhoInfo)
		Dim camposInvalidos As String = ""
		Try
			If objUnidadeEspelhoInfo.Caminho_une Is Nothing Then
				camposInvalidos += "Caminho_une,"
			End If
			If objUnidadeEspelhoInfo.DataCad_une = #12:00:00 AM# Then
				camposInvalidos += "DataCad_une,"
			End If
			If objUnidadeEspelhoInfo.UsrCad_une Is Nothing Then
				camposInvalidos += "UsrCad_une,"
			End If
			If objUnidadeEspelhoInfo.ChaveIcone_une Is Nothing Then
				camposInvalidos += "ChaveIcone_une,"
			End If
			If objUnidadeEspelhoInfo.Descr_une Is Nothing Then
				camposInvalidos += "Descr_une,"
			End If
			If objUnidadeEspelhoInfo.StatusUnid_une Is Nothing Then
				camposInvalidos += "StatusUnid_une,"
			End If
			If objUnidadeEspelhoInfo.DataImg_une = #12:00:00 AM# Then
				camposInvalidos += "DataImg_une,"
			End If
			' The exception is thrown only when at least one name was collected.
			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then works as an insert-or-update on the in-memory recordset. Every column is
	''' copied from the info object onto the current row, whether that row is new or already loaded.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objUnidadeEspelhoInfo As UnidadeEspelhoInfo)
		Try
			ValidaDados(objUnidadeEspelhoInfo)
			' With rows loaded, the key lookup decides the case. EOF afterwards means no match, so
			' a new row is added. Otherwise the row the lookup landed on is overwritten. With no
			' rows loaded, a new row is always added.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objUnidadeEspelhoInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The copy order has no dependency between columns. Each assignment goes through the
			' typed setter for the current row.
			Empresa_une = objUnidadeEspelhoInfo.Empresa_une
			Num_une = objUnidadeEspelhoInfo.Num_une
			NumProd_une = objUnidadeEspelhoInfo.NumProd_une
			Caminho_une = objUnidadeEspelhoInfo.Caminho_une
			DataCad_une = objUnidadeEspelhoInfo.DataCad_une
			UsrCad_une = objUnidadeEspelhoInfo.UsrCad_une
			ChaveIcone_une = objUnidadeEspelhoInfo.ChaveIcone_une
			TamIcone_une = objUnidadeEspelhoInfo.TamIcone_une
			Descr_une = objUnidadeEspelhoInfo.Descr_une
			StatusUnid_une = objUnidadeEspelhoInfo.StatusUnid_une
			DataImg_une = objUnidadeEspelhoInfo.DataImg_une
			' DataImgPortal_une is copied only when it is set on the info object. A NULL there
			' sets the row's column to NULL instead of writing a default date.
			If objUnidadeEspelhoInfo.IsColumnNull(objUnidadeEspelhoInfo.ColumnNames().DataImgPortal_une) Then
				MyBase.SetColumnNull(objUnidadeEspelhoInfo.ColumnNames().DataImgPortal_une)
			Else
				DataImgPortal_une = objUnidadeEspelhoInfo.DataImgPortal_une
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so an info object with missing required values
	''' raises ExceptionValoresInvalidos before the base is called.
	''' </summary>
	Public Overloads Sub Insert(ByVal objUnidadeEspelhoInfo As UnidadeEspelhoInfo)
		Try
			ValidaDados(objUnidadeEspelhoInfo)
			MyBase.Insert(objUnidadeEspelhoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation gate as Insert, ahead of the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objUnidadeEspelhoInfo As UnidadeEspelhoInfo)
		Try
			ValidaDados(objUnidadeEspelhoInfo)
			MyBase.Alter(objUnidadeEspelhoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal Empresa_une As Int16, ByVal NumProd_une As Int32, ByVal Num_une As Int32)
		Try
			ValidaDELETE(Empresa_une, NumProd_une, Num_une)
			' Builds a key-only info object from the three arguments and delegates to the
			' info-based overload. Its other columns keep the defaults of a new
			' UnidadeEspelhoInfo.
			Dim objUnidadeEspelhoInfo As New UnidadeEspelhoInfo()
			objUnidadeEspelhoInfo.Empresa_une = Empresa_une
			objUnidadeEspelhoInfo.Num_une = Num_une
			objUnidadeEspelhoInfo.NumProd_une = NumProd_une
			Delete(objUnidadeEspelhoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base. Then, if rows are loaded, it also removes the matching row from
	''' the in-memory recordset so the loaded data matches the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objUnidadeEspelhoInfo As UnidadeEspelhoInfo)
		Dim objUnidadeEspelho As New UnidadeEspelho()
		Try
			ValidaDELETE(objUnidadeEspelhoInfo.Empresa_une, objUnidadeEspelhoInfo.NumProd_une, objUnidadeEspelhoInfo.Num_une)
			MyBase.Delete(objUnidadeEspelhoInfo)
			If MyBase.RowCount <> 0 Then
				' The cursor position and filter are saved here because the key lookup below moves
				' the cursor. They are restored once the row is gone.
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate key-only info object is used for the lookup.
				Dim objChave As New UnidadeEspelhoInfo()
				objChave.Empresa_une = objUnidadeEspelhoInfo.Empresa_une
				objChave.Num_une = objUnidadeEspelhoInfo.Num_une
				objChave.NumProd_une = objUnidadeEspelhoInfo.NumProd_une
				MyBase.FindByPrimaryKey(objChave)
				' EOF after the lookup means the row was not loaded, and the recordset is left
				' unchanged.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Only the current row is deleted, and AcceptChanges is then applied to that
					' row alone.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new UnidadeEspelhoInfo, reading each column through the typed
	''' properties.
	''' </summary>
	Public Function GetInfoData() As UnidadeEspelhoInfo
		Dim objUnidadeEspelhoInfo As New UnidadeEspelhoInfo()
		' This block is skipped when the recordset is at BOF or EOF, which ADO reports
		' for a recordset with no current row. In that case the caller receives an info
		' object holding default values.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objUnidadeEspelhoInfo.Empresa_une = Empresa_une
			objUnidadeEspelhoInfo.Num_une = Num_une
			objUnidadeEspelhoInfo.NumProd_une = NumProd_une
			objUnidadeEspelhoInfo.Caminho_une = Caminho_une
			objUnidadeEspelhoInfo.DataCad_une = DataCad_une
			objUnidadeEspelhoInfo.UsrCad_une = UsrCad_une
			objUnidadeEspelhoInfo.ChaveIcone_une = ChaveIcone_une
			objUnidadeEspelhoInfo.TamIcone_une = TamIcone_une
			objUnidadeEspelhoInfo.Descr_une = Descr_une
			objUnidadeEspelhoInfo.StatusUnid_une = StatusUnid_une
			objUnidadeEspelhoInfo.DataImg_une = DataImg_une
			' A NULL DataImgPortal_une is not read, so the info object keeps whatever a new
			' instance holds for that column.
			If Not MyBase.IsColumnNull("DataImgPortal_une") Then
				objUnidadeEspelhoInfo.DataImgPortal_une = DataImgPortal_une
			End If
		End If
		Return objUnidadeEspelhoInfo
	End Function

	''' <summary>
	''' Wraps one JoinParameter taken from the query's join list. The per-column properties fetch
	''' conditions through TearOff once and cache them. The JoinParameter's condition dictionary,
	''' keyed by column text, also stops a column from being added twice, even across different
	''' JoinClause wrappers.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are stored on the JoinParameter, not in this wrapper, so they survive new
		''' wrappers from JoinsProxy.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and every cached condition together, so no cache is left pointing
		''' at a condition that is gone.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_une_J = Nothing
			Me._Num_une_J = Nothing
			Me._NumProd_une_J = Nothing
			Me._Caminho_une_J = Nothing
			Me._DataCad_une_J = Nothing
			Me._UsrCad_une_J = Nothing
			Me._ChaveIcone_une_J = Nothing
			Me._TamIcone_une_J = Nothing
			Me._Descr_une_J = Nothing
			Me._StatusUnid_une_J = Nothing
			Me._DataImg_une_J = Nothing
			Me._DataImgPortal_une_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates a join condition on the column named by the parameter. An existing
		''' condition under the same key is returned unchanged, so Operand takes effect only when
		''' the condition is first created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim JC As JoinCondition
			Dim JoinColumn As String

			' Without FromJoinClause, the key is the bare column name. With one, it is qualified
			' by that clause's alias: for example, alias U and @Num_une give [U].[Num_une].
			If FromJoinClause Is Nothing Then
				JoinColumn = ColumnParameter.Name.Replace("@", "")
			Else
				JoinColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(JoinColumn) Then
				JC = Me._joinparameter.JoinConditions(JoinColumn)
			Else
				JC = New JoinCondition(JoinColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JC)
			End If

			Return JC
		End Function

		''' <summary>
		''' Cached on first read until ClearJoinConditions. A new wrapper starts uncached, but
		''' TearOff still finds the existing entry.
		''' </summary>
		Public ReadOnly Property Empresa_une() As JoinCondition
			Get
				If _Empresa_une_J Is Nothing Then
					_Empresa_une_J = TearOff.Empresa_une
				End If
				Return _Empresa_une_J
			End Get
		End Property

		Public ReadOnly Property Num_une() As JoinCondition
			Get
				If _Num_une_J Is Nothing Then
					_Num_une_J = TearOff.Num_une
				End If
				Return _Num_une_J
			End Get
		End Property

		Public ReadOnly Property NumProd_une() As JoinCondition
			Get
				If _NumProd_une_J Is Nothing Then
					_NumProd_une_J = TearOff.NumProd_une
				End If
				Return _NumProd_une_J
			End Get
		End Property

		Public ReadOnly Property Caminho_une() As JoinCondition
			Get
				If _Caminho_une_J Is Nothing Then
					_Caminho_une_J = TearOff.Caminho_une
				End If
				Return _Caminho_une_J
			End Get
		End Property

		Public ReadOnly Property DataCad_une() As JoinCondition
			Get
				If _DataCad_une_J Is Nothing Then
					_DataCad_une_J = TearOff.DataCad_une
				End If
				Return _DataCad_une_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_une() As JoinCondition
			Get
				If _UsrCad_une_J Is Nothing Then
					_UsrCad_une_J = TearOff.UsrCad_une
				End If
				Return _UsrCad_une_J
			End Get
		End Property

		Public ReadOnly Property ChaveIcone_une() As JoinCondition
			Get
				If _ChaveIcone_une_J Is Nothing Then
					_ChaveIcone_une_J = TearOff.ChaveIcone_une
				End If
				Return _ChaveIcone_une_J
			End Get
		End Property

		Public ReadOnly Property TamIcone_une() As JoinCondition
			Get
				If _TamIcone_une_J Is Nothing Then
					_TamIcone_une_J = TearOff.TamIcone_une
				End If
				Return _TamIcone_une_J
			End Get
		End Property

		Public ReadOnly Property Descr_une() As JoinCondition
			Get
				If _Descr_une_J Is Nothing Then
					_Descr_une_J = TearOff.Descr_une
				End If
				Return _Descr_une_J
			End Get
		End Property

		Public ReadOnly Property StatusUnid_une() As JoinCondition
			Get
				If _StatusUnid_une_J Is Nothing Then
					_StatusUnid_une_J = TearOff.StatusUnid_une
				End If
				Return _StatusUnid_une_J
			End Get
		End Property

		Public ReadOnly Property DataImg_une() As JoinCondition
			Get
				If _DataImg_une_J Is Nothing Then
					_DataImg_une_J = TearOff.DataImg_une
				End If
				Return _DataImg_une_J
			End Get
		End Property

		Public ReadOnly Property DataImgPortal_une() As JoinCondition
			Get
				If _DataImgPortal_une_J Is Nothing Then
					_DataImgPortal_une_J = TearOff.DataImgPortal_une
				End If
				Return _DataImgPortal_une_J
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_une() As JoinCondition
				Get
					Dim where As JoinCondition
					' Keys here are bare column names, the same form AddJoinCondition uses when no
					' FromJoinClause is given, so both paths share one entry per column.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_une) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_une)
					Else
						where = New JoinCondition(ColumnNames.Empresa_une, Parameters.Empresa_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Num_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_une) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_une)
					Else
						where = New JoinCondition(ColumnNames.Num_une, Parameters.Num_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumProd_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProd_une) Then
						where = Me._clause.JoinConditions(ColumnNames.NumProd_une)
					Else
						where = New JoinCondition(ColumnNames.NumProd_une, Parameters.NumProd_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Caminho_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Caminho_une) Then
						where = Me._clause.JoinConditions(ColumnNames.Caminho_une)
					Else
						where = New JoinCondition(ColumnNames.Caminho_une, Parameters.Caminho_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_une) Then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_une)
					Else
						where = New JoinCondition(ColumnNames.DataCad_une, Parameters.DataCad_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_une) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_une)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_une, Parameters.UsrCad_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveIcone_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ChaveIcone_une) Then
						where = Me._clause.JoinConditions(ColumnNames.ChaveIcone_une)
					Else
						where = New JoinCondition(ColumnNames.ChaveIcone_une, Parameters.ChaveIcone_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TamIcone_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TamIcone_une) Then
						where = Me._clause.JoinConditions(ColumnNames.TamIcone_une)
					Else
						where = New JoinCondition(ColumnNames.TamIcone_une, Parameters.TamIcone_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_une) Then
						where = Me._clause.JoinConditions(ColumnNames.Descr_une)
					Else
						where = New JoinCondition(ColumnNames.Descr_une, Parameters.Descr_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property StatusUnid_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusUnid_une) Then
						where = Me._clause.JoinConditions(ColumnNames.StatusUnid_une)
					Else
						where = New JoinCondition(ColumnNames.StatusUnid_une, Parameters.StatusUnid_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataImg_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataImg_une) Then
						where = Me._clause.JoinConditions(ColumnNames.DataImg_une)
					Else
						where = New JoinCondition(ColumnNames.DataImg_une, Parameters.DataImg_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataImgPortal_une() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataImgPortal_une) Then
						where = Me._clause.JoinConditions(ColumnNames.DataImgPortal_une)
					Else
						where = New JoinCondition(ColumnNames.DataImgPortal_une, Parameters.DataImgPortal_une, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeEspelho")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Holds the JoinParameter itself, not the JoinClause that created this tear-off.
			''' </summary>
			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Per-wrapper caches. A new JoinClause from JoinsProxy starts with all of them set to
		''' Nothing.
		''' </summary>
		Private _Empresa_une_J As JoinCondition = Nothing
		Private _Num_une_J As JoinCondition = Nothing
		Private _NumProd_une_J As JoinCondition = Nothing
		Private _Caminho_une_J As JoinCondition = Nothing
		Private _DataCad_une_J As JoinCondition = Nothing
		Private _UsrCad_une_J As JoinCondition = Nothing
		Private _ChaveIcone_une_J As JoinCondition = Nothing
		Private _TamIcone_une_J As JoinCondition = Nothing
		Private _Descr_une_J As JoinCondition = Nothing
		Private _StatusUnid_une_J As JoinCondition = Nothing
		Private _DataImg_une_J As JoinCondition = Nothing
		Private _DataImgPortal_une_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter this wrapper works on, set once in the constructor.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' List of join parameters addressed by alias. The entity registers it with the Query through
	''' the Joins property.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		Public Sub New()
		End Sub

		''' <summary>
		''' Returns a new JoinClause wrapper around the stored JoinParameter on each read, or
		''' Nothing when no join uses that alias. Callers must check for Nothing before using the
		''' result.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property

	End Class

End Class
