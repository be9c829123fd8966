' Maps rows of the Insumos table to a typed ADO recordset entity: typed properties read and write
' fields of the current row, and the s_ properties add a string form in which an empty string
' means NULL. Load methods fill the recordset from SQL text. Where, Aggregate and Joins hand out
' lazily created clause objects whose named properties register a parameter on the entity's Query
' once, until the clause is reset. The command overrides build INSERT, UPDATE and DELETE from the
' shared Parameters factory and the key columns. The InsumosInfo methods check the two string
' keys, find rows by primary key and copy values across, skipping NULLs for most columns.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports System.Text

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so the entity is used through a derived class, and the Delete overload
''' below creates one named Insumos. The row cursor, the Query object and the Get/Set helpers come
''' from SqlClientEntity.
''' </summary>
Public MustInherit Class _Insumos
	Inherits SqlClientEntity

		''' <summary>
		''' Holds one UAUADODB.Field slot per column. Every typed property and every s_ getter
		''' passes the matching slot to GetField together with the column name.
		''' </summary>
		Private fields As New MyFields()

		''' <summary>
		''' Sets the table name once. LoadAll, LoadByPrimaryKey, the insert and delete commands and
		''' every where registration read QuerySource, so changing it after construction redirects
		''' all of them. The join conditions in TearOffJoinParameter pass the literal "Insumos"
		''' instead.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "Insumos"
		End Sub

		''' <summary>
		''' Adds an empty row through the base class with no checks. The overload taking an
		''' InsumosInfo validates first and may reuse an existing row.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Passes Nothing as the parameter list because the statement has no placeholders. The
		''' Boolean is whatever LoadFromSql reports.
		''' </summary>
		Public Function LoadAll() As Boolean

			Dim listaParametros As ListDictionary = Nothing
						
			Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, listaParametros, CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Loads the rows whose three key columns equal the arguments. The parameter list is built
		''' in the order Empresa_ins, Obra_ins, Cod_ins, while GetPrimaryKeyFields lists Cod_ins,
		''' Empresa_ins, Obra_ins. The condition text itself comes from GetWherePrimaryKey in the
		''' base class.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Cod_ins As String, ByVal Empresa_ins As Short, ByVal Obra_ins As String) As Boolean

			' Each entry pairs a freshly read Parameters property, which carries the "@" name, SQL
			' type and size, with the value to bind.
			Dim listaParametros As ListDictionary = New ListDictionary()
			listaParametros.Add(_Insumos.Parameters.Empresa_ins, Empresa_ins)
			listaParametros.Add(_Insumos.Parameters.Obra_ins, Obra_ins)
			listaParametros.Add(_Insumos.Parameters.Cod_ins, Cod_ins)

			Dim _sql As String = ""
			Dim _where As String = ""

			' The declaration text built from the list goes first. The statement sent is therefore
			' that text, then the SELECT, then the key condition.
			_sql = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
			' _where is still empty at this point, so this line ends with "WHERE " and the real
			' condition is concatenated in the return statement.
			_sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _where

			' The condition only names the key parameters. Their values reach the query through
			' listaParametros.
			_where = Me.GetWherePrimaryKey()
			Return MyBase.LoadFromSql(_sql + _where, listaParametros, CommandTypeEnum.adCmdText)
		End Function


		Private xi As _Insumos.InsumosColumnNames
		''' <summary>
		''' Creates one InsumosColumnNames on first call and returns the same instance afterwards.
		''' Its properties return the same strings as the ColumnNames constants.
		''' </summary>
		Public Function ColumnNamesCOM() As _Insumos.InsumosColumnNames

			If (xi Is Nothing) Then
				xi = New _Insumos.InsumosColumnNames()
			End If
			Return xi
		End Function

		''' <summary>
		''' Each typed getter passes its Field slot and column name to GetField and converts the
		''' result with the matching GetX helper, and each setter does the same with SetX. The .NET
		''' type follows the SQL type in Parameters: SmallInt is Short, TinyInt is Byte, Int is
		''' Integer, VarChar is String and DateTime is DateTime.
		''' </summary>
		Public Overridable Property Empresa_ins() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ins, "Empresa_ins"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ins, "Empresa_ins"), Value)
			End Set
		End Property

		''' <summary>
		''' One of the three primary key columns, together with Empresa_ins and Cod_ins. Its
		''' parameter is VarChar with size 5, and ValidaDadosNotNull rejects an InsumosInfo whose
		''' Obra_ins is Nothing.
		''' </summary>
		Public Overridable Property Obra_ins() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_ins, "Obra_ins"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Obra_ins, "Obra_ins"), Value)
			End Set
		End Property

		''' <summary>
		''' The third key column, VarChar with size 10. AddNew, Delete and GetInfoData copy it
		''' without testing for NULL, as they do the other two keys.
		''' </summary>
		Public Overridable Property Cod_ins() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Cod_ins, "Cod_ins"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Cod_ins, "Cod_ins"), Value)
			End Set
		End Property

		''' <summary>
		''' Treated as nullable: AddNew and GetInfoData test IsColumnNull before copying it. Its
		''' parameter allows 255 characters.
		''' </summary>
		Public Overridable Property Descr_ins() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_ins, "Descr_ins"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Descr_ins, "Descr_ins"), Value)
			End Set
		End Property

		Public Overridable Property Unid_ins() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Unid_ins, "Unid_ins"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Unid_ins, "Unid_ins"), Value)
			End Set
		End Property

		Public Overridable Property CatIns_ins() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.CatIns_ins, "CatIns_ins"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.CatIns_ins, "CatIns_ins"), Value)
			End Set
		End Property

		''' <summary>
		''' A Byte holds 0 to 255, the same range as the TinyInt type its parameter uses. All the
		''' other TinyInt columns below follow this pattern.
		''' </summary>
		Public Overridable Property Anexos_ins() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_ins, "Anexos_ins"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_ins, "Anexos_ins"), Value)
			End Set
		End Property

		Public Overridable Property IntExt_ins() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.IntExt_ins, "IntExt_ins"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.IntExt_ins, "IntExt_ins"), Value)
			End Set
		End Property

		''' <summary>
		''' AddNew and GetInfoData test IsColumnNull before they read or write this column, so in
		''' those paths a NULL never passes through this getter.
		''' </summary>
		Public Overridable Property DataCot_ins() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCot_ins, "DataCot_ins"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCot_ins, "DataCot_ins"), Value)
			End Set
		End Property

		Public Overridable Property Estoque_ins() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Estoque_ins, "Estoque_ins"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Estoque_ins, "Estoque_ins"), Value)
			End Set
		End Property

		''' <summary>
		''' Unlike the other non-key columns, AddNew and GetInfoData copy this one without testing
		''' IsColumnNull.
		''' </summary>
		Public Overridable Property G1G2_ins() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.G1G2_ins, "G1G2_ins"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.G1G2_ins, "G1G2_ins"), Value)
			End Set
		End Property

		Public Overridable Property VincReceita_ins() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.VincReceita_ins, "VincReceita_ins"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.VincReceita_ins, "VincReceita_ins"), Value)
			End Set
		End Property

		Public Overridable Property Tipo_ins() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_ins, "Tipo_ins"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_ins, "Tipo_ins"), Value)
			End Set
		End Property

		Public Overridable Property Encargo_ins() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Encargo_ins, "Encargo_ins"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Encargo_ins, "Encargo_ins"), Value)
			End Set
		End Property

		Public Overridable Property PgtoEntPed_ins() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.PgtoEntPed_ins, "PgtoEntPed_ins"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.PgtoEntPed_ins, "PgtoEntPed_ins"), Value)
			End Set
		End Property

		''' <summary>
		''' SmallInt like Empresa_ins. The five TransF columns share the read and write pattern
		''' above, and each is copied only when it is not NULL.
		''' </summary>
		Public Overridable Property EmpTransF_ins() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpTransF_ins, "EmpTransF_ins"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.EmpTransF_ins, "EmpTransF_ins"), Value)
			End Set
		End Property

		Public Overridable Property ObraTransF_ins() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.ObraTransF_ins, "ObraTransF_ins"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.ObraTransF_ins, "ObraTransF_ins"), Value)
			End Set
		End Property

		''' <summary>
		''' Integer maps SQL Int. The string form goes through GetIntegerAsString and
		''' SetIntegerAsString.
		''' </summary>
		Public Overridable Property ProdTransF_ins() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.ProdTransF_ins, "ProdTransF_ins"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.ProdTransF_ins, "ProdTransF_ins"), Value)
			End Set
		End Property

		Public Overridable Property ContratoTransF_ins() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.ContratoTransF_ins, "ContratoTransF_ins"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.ContratoTransF_ins, "ContratoTransF_ins"), Value)
			End Set
		End Property

		Public Overridable Property ItemTransF_ins() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.ItemTransF_ins, "ItemTransF_ins"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.ItemTransF_ins, "ItemTransF_ins"), Value)
			End Set
		End Property

		Public Overridable Property PgtoEnc_ins() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.PgtoEnc_ins, "PgtoEnc_ins"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.PgtoEnc_ins, "PgtoEnc_ins"), Value)
			End Set
		End Property

		Public Overridable Property VincDespesa_ins() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.VincDespesa_ins, "VincDespesa_ins"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.VincDespesa_ins, "VincDespesa_ins"), Value)
			End Set
		End Property


#Region "String Properties"

		''' <summary>
		''' The getter returns an empty string when the column is NULL, otherwise the value
		''' formatted by GetShortAsString. The setter stores NULL for an empty string, otherwise it
		''' parses with SetShortAsString and assigns through the typed property. For example,
		''' setting "" stores NULL and reading then gives "", while setting "12" stores 12 through
		''' Empresa_ins.
		''' </summary>
		Public Overridable Property s_Empresa_ins() As String
			Get
				If Me.IsColumnNull("Empresa_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ins, "Empresa_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				' The Visual Basic = operator treats Nothing and "" as equal strings. Assigning
				' Nothing therefore also sets the column to NULL.
				If String.Empty = value Then
					Me.SetColumnNull("Empresa_ins")
				Else
					' The write goes through the Overridable typed property rather than the field,
					' so an override of Empresa_ins also applies to string writes.
					Me.Empresa_ins = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' String columns need no parsing, but the empty-string rule still holds. An empty code
		''' cannot be stored through this property and becomes NULL instead.
		''' </summary>
		Public Overridable Property s_Obra_ins() As String
			Get
				If Me.IsColumnNull("Obra_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_ins, "Obra_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Obra_ins")
				Else
					Me.Obra_ins = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Cod_ins() As String
			Get
				If Me.IsColumnNull("Cod_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cod_ins, "Cod_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Cod_ins")
				Else
					Me.Cod_ins = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Descr_ins() As String
			Get
				If Me.IsColumnNull("Descr_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_ins, "Descr_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Descr_ins")
				Else
					Me.Descr_ins = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Unid_ins() As String
			Get
				If Me.IsColumnNull("Unid_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Unid_ins, "Unid_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Unid_ins")
				Else
					Me.Unid_ins = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CatIns_ins() As String
			Get
				If Me.IsColumnNull("CatIns_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CatIns_ins, "CatIns_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("CatIns_ins")
				Else
					Me.CatIns_ins = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Byte columns are formatted with GetByteAsString and parsed with SetByteAsString. For
		''' example, "3" stores 3, and reading the column back formats the stored byte.
		''' </summary>
		Public Overridable Property s_Anexos_ins() As String
			Get
				If Me.IsColumnNull("Anexos_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_ins, "Anexos_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Anexos_ins")
				Else
					Me.Anexos_ins = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_IntExt_ins() As String
			Get
				If Me.IsColumnNull("IntExt_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.IntExt_ins, "IntExt_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("IntExt_ins")
				Else
					Me.IntExt_ins = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' SetDateTimeAsString converts text to a date and GetDateTimeAsString converts back. The
		''' date format accepted and produced is therefore set by the base class, not here.
		''' </summary>
		Public Overridable Property s_DataCot_ins() As String
			Get
				If Me.IsColumnNull("DataCot_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCot_ins, "DataCot_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataCot_ins")
				Else
					Me.DataCot_ins = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Estoque_ins() As String
			Get
				If Me.IsColumnNull("Estoque_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Estoque_ins, "Estoque_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Estoque_ins")
				Else
					Me.Estoque_ins = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_G1G2_ins() As String
			Get
				If Me.IsColumnNull("G1G2_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.G1G2_ins, "G1G2_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("G1G2_ins")
				Else
					Me.G1G2_ins = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_VincReceita_ins() As String
			Get
				If Me.IsColumnNull("VincReceita_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.VincReceita_ins, "VincReceita_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("VincReceita_ins")
				Else
					Me.VincReceita_ins = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Tipo_ins() As String
			Get
				If Me.IsColumnNull("Tipo_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_ins, "Tipo_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Tipo_ins")
				Else
					Me.Tipo_ins = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Encargo_ins() As String
			Get
				If Me.IsColumnNull("Encargo_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Encargo_ins, "Encargo_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("Encargo_ins")
				Else
					Me.Encargo_ins = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_PgtoEntPed_ins() As String
			Get
				If Me.IsColumnNull("PgtoEntPed_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.PgtoEntPed_ins, "PgtoEntPed_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("PgtoEntPed_ins")
				Else
					Me.PgtoEntPed_ins = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_EmpTransF_ins() As String
			Get
				If Me.IsColumnNull("EmpTransF_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpTransF_ins, "EmpTransF_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("EmpTransF_ins")
				Else
					Me.EmpTransF_ins = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ObraTransF_ins() As String
			Get
				If Me.IsColumnNull("ObraTransF_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraTransF_ins, "ObraTransF_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ObraTransF_ins")
				Else
					Me.ObraTransF_ins = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' The same rule applies: an empty string means NULL. Non-empty text is parsed by
		''' SetIntegerAsString before the typed setter runs.
		''' </summary>
		Public Overridable Property s_ProdTransF_ins() As String
			Get
				If Me.IsColumnNull("ProdTransF_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ProdTransF_ins, "ProdTransF_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ProdTransF_ins")
				Else
					Me.ProdTransF_ins = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ContratoTransF_ins() As String
			Get
				If Me.IsColumnNull("ContratoTransF_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ContratoTransF_ins, "ContratoTransF_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ContratoTransF_ins")
				Else
					Me.ContratoTransF_ins = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ItemTransF_ins() As String
			Get
				If Me.IsColumnNull("ItemTransF_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ItemTransF_ins, "ItemTransF_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("ItemTransF_ins")
				Else
					Me.ItemTransF_ins = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_PgtoEnc_ins() As String
			Get
				If Me.IsColumnNull("PgtoEnc_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.PgtoEnc_ins, "PgtoEnc_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("PgtoEnc_ins")
				Else
					Me.PgtoEnc_ins = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_VincDespesa_ins() As String
			Get
				If Me.IsColumnNull("VincDespesa_ins") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.VincDespesa_ins, "VincDespesa_ins"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull("VincDespesa_ins")
				Else
					Me.VincDespesa_ins = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

#End Region

	''' <summary>
	''' Plain holder with one Field property per column, 22 in all, matching the 22 parameters that
	''' CreateParameters appends. It is private, so only members of the outer class reach these
	''' slots.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_ins() As UAUADODB.Field
			Get
				Return Me._Empresa_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Empresa_ins = Value
			End Set
		End Property
		Public Property Obra_ins() As UAUADODB.Field
			Get
				Return Me._Obra_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Obra_ins = Value
			End Set
		End Property
		Public Property Cod_ins() As UAUADODB.Field
			Get
				Return Me._Cod_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Cod_ins = Value
			End Set
		End Property
		Public Property Descr_ins() As UAUADODB.Field
			Get
				Return Me._Descr_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Descr_ins = Value
			End Set
		End Property
		Public Property Unid_ins() As UAUADODB.Field
			Get
				Return Me._Unid_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Unid_ins = Value
			End Set
		End Property
		Public Property CatIns_ins() As UAUADODB.Field
			Get
				Return Me._CatIns_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._CatIns_ins = Value
			End Set
		End Property
		Public Property Anexos_ins() As UAUADODB.Field
			Get
				Return Me._Anexos_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Anexos_ins = Value
			End Set
		End Property
		Public Property IntExt_ins() As UAUADODB.Field
			Get
				Return Me._IntExt_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._IntExt_ins = Value
			End Set
		End Property
		Public Property DataCot_ins() As UAUADODB.Field
			Get
				Return Me._DataCot_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataCot_ins = Value
			End Set
		End Property
		Public Property Estoque_ins() As UAUADODB.Field
			Get
				Return Me._Estoque_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Estoque_ins = Value
			End Set
		End Property
		Public Property G1G2_ins() As UAUADODB.Field
			Get
				Return Me._G1G2_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._G1G2_ins = Value
			End Set
		End Property
		Public Property VincReceita_ins() As UAUADODB.Field
			Get
				Return Me._VincReceita_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._VincReceita_ins = Value
			End Set
		End Property
		Public Property Tipo_ins() As UAUADODB.Field
			Get
				Return Me._Tipo_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Tipo_ins = Value
			End Set
		End Property
		Public Property Encargo_ins() As UAUADODB.Field
			Get
				Return Me._Encargo_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Encargo_ins = Value
			End Set
		End Property
		Public Property PgtoEntPed_ins() As UAUADODB.Field
			Get
				Return Me._PgtoEntPed_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._PgtoEntPed_ins = Value
			End Set
		End Property
		Public Property EmpTransF_ins() As UAUADODB.Field
			Get
				Return Me._EmpTransF_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._EmpTransF_ins = Value
			End Set
		End Property
		Public Property ObraTransF_ins() As UAUADODB.Field
			Get
				Return Me._ObraTransF_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._ObraTransF_ins = Value
			End Set
		End Property
		Public Property ProdTransF_ins() As UAUADODB.Field
			Get
				Return Me._ProdTransF_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._ProdTransF_ins = Value
			End Set
		End Property
		Public Property ContratoTransF_ins() As UAUADODB.Field
			Get
				Return Me._ContratoTransF_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._ContratoTransF_ins = Value
			End Set
		End Property
		Public Property ItemTransF_ins() As UAUADODB.Field
			Get
				Return Me._ItemTransF_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._ItemTransF_ins = Value
			End Set
		End Property
		Public Property PgtoEnc_ins() As UAUADODB.Field
			Get
				Return Me._PgtoEnc_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._PgtoEnc_ins = Value
			End Set
		End Property
		Public Property VincDespesa_ins() As UAUADODB.Field
			Get
				Return Me._VincDespesa_ins
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._VincDespesa_ins = Value
			End Set
		End Property

		''' <summary>
		''' Backing stores for the properties above. Each starts as Nothing.
		''' </summary>
		Private _Empresa_ins As UAUADODB.Field
		Private _Obra_ins As UAUADODB.Field
		Private _Cod_ins As UAUADODB.Field
		Private _Descr_ins As UAUADODB.Field
		Private _Unid_ins As UAUADODB.Field
		Private _CatIns_ins As UAUADODB.Field
		Private _Anexos_ins As UAUADODB.Field
		Private _IntExt_ins As UAUADODB.Field
		Private _DataCot_ins As UAUADODB.Field
		Private _Estoque_ins As UAUADODB.Field
		Private _G1G2_ins As UAUADODB.Field
		Private _VincReceita_ins As UAUADODB.Field
		Private _Tipo_ins As UAUADODB.Field
		Private _Encargo_ins As UAUADODB.Field
		Private _PgtoEntPed_ins As UAUADODB.Field
		Private _EmpTransF_ins As UAUADODB.Field
		Private _ObraTransF_ins As UAUADODB.Field
		Private _ProdTransF_ins As UAUADODB.Field
		Private _ContratoTransF_ins As UAUADODB.Field
		Private _ItemTransF_ins As UAUADODB.Field
		Private _PgtoEnc_ins As UAUADODB.Field
		Private _VincDespesa_ins As UAUADODB.Field
	End Class

#Region "Where Clause"
	''' <summary>
	''' Builds filter conditions on the owning entity. Each named property returns a WhereParameter
	''' kept in a _W field and created through TearOff on first read, so reading Where.Cod_ins twice
	''' registers one condition, while reading Where.TearOff.Cod_ins twice registers two.
	''' WhereClauseReset empties the caches and the Query's list together.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

#Region "WhereParameter TearOff's"
		''' <summary>
		''' Every property read here builds a new WhereParameter with the Equal operand and adds it
		''' to the entity's Query under QuerySource. Nothing is cached at this level.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_ins() As WhereParameter
				Get
					' ColumnNames supplies the column text and Parameters a typed Parameter. Equal
					' is the operand every condition built here starts with.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ins, Parameters.Empresa_ins, WhereParameter.Operand.Equal)
					' Registration is a side effect of the getter. Merely reading the property,
					' for example in a debugger watch, adds another condition to the Query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ins, Parameters.Obra_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_ins, Parameters.Cod_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_ins, Parameters.Descr_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_ins, Parameters.Unid_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CatIns_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CatIns_ins, Parameters.CatIns_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ins, Parameters.Anexos_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExt_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExt_ins, Parameters.IntExt_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCot_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCot_ins, Parameters.DataCot_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Estoque_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Estoque_ins, Parameters.Estoque_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property G1G2_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.G1G2_ins, Parameters.G1G2_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VincReceita_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.VincReceita_ins, Parameters.VincReceita_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ins, Parameters.Tipo_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Encargo_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Encargo_ins, Parameters.Encargo_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PgtoEntPed_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PgtoEntPed_ins, Parameters.PgtoEntPed_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpTransF_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpTransF_ins, Parameters.EmpTransF_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraTransF_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraTransF_ins, Parameters.ObraTransF_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdTransF_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdTransF_ins, Parameters.ProdTransF_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoTransF_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoTransF_ins, Parameters.ContratoTransF_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemTransF_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemTransF_ins, Parameters.ItemTransF_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PgtoEnc_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PgtoEnc_ins, Parameters.PgtoEnc_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VincDespesa_ins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.VincDespesa_ins, Parameters.VincDespesa_ins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference through which each property reaches the entity's Query and its
			''' QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read creates and registers the condition through TearOff and stores it. Later
		''' reads return the stored object without registering again, until WhereClauseReset clears
		''' the field.
		''' </summary>
		Public ReadOnly Property Empresa_ins() As WhereParameter 
			Get
				If Me._Empresa_ins_W Is Nothing Then
					Me._Empresa_ins_W = TearOff.Empresa_ins
				End If
				Return Me._Empresa_ins_W
			End Get
		End Property

		Public ReadOnly Property Obra_ins() As WhereParameter 
			Get
				If Me._Obra_ins_W Is Nothing Then
					Me._Obra_ins_W = TearOff.Obra_ins
				End If
				Return Me._Obra_ins_W
			End Get
		End Property

		Public ReadOnly Property Cod_ins() As WhereParameter 
			Get
				If Me._Cod_ins_W Is Nothing Then
					Me._Cod_ins_W = TearOff.Cod_ins
				End If
				Return Me._Cod_ins_W
			End Get
		End Property

		Public ReadOnly Property Descr_ins() As WhereParameter 
			Get
				If Me._Descr_ins_W Is Nothing Then
					Me._Descr_ins_W = TearOff.Descr_ins
				End If
				Return Me._Descr_ins_W
			End Get
		End Property

		Public ReadOnly Property Unid_ins() As WhereParameter 
			Get
				If Me._Unid_ins_W Is Nothing Then
					Me._Unid_ins_W = TearOff.Unid_ins
				End If
				Return Me._Unid_ins_W
			End Get
		End Property

		Public ReadOnly Property CatIns_ins() As WhereParameter 
			Get
				If Me._CatIns_ins_W Is Nothing Then
					Me._CatIns_ins_W = TearOff.CatIns_ins
				End If
				Return Me._CatIns_ins_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ins() As WhereParameter 
			Get
				If Me._Anexos_ins_W Is Nothing Then
					Me._Anexos_ins_W = TearOff.Anexos_ins
				End If
				Return Me._Anexos_ins_W
			End Get
		End Property

		Public ReadOnly Property IntExt_ins() As WhereParameter 
			Get
				If Me._IntExt_ins_W Is Nothing Then
					Me._IntExt_ins_W = TearOff.IntExt_ins
				End If
				Return Me._IntExt_ins_W
			End Get
		End Property

		Public ReadOnly Property DataCot_ins() As WhereParameter 
			Get
				If Me._DataCot_ins_W Is Nothing Then
					Me._DataCot_ins_W = TearOff.DataCot_ins
				End If
				Return Me._DataCot_ins_W
			End Get
		End Property

		Public ReadOnly Property Estoque_ins() As WhereParameter 
			Get
				If Me._Estoque_ins_W Is Nothing Then
					Me._Estoque_ins_W = TearOff.Estoque_ins
				End If
				Return Me._Estoque_ins_W
			End Get
		End Property

		Public ReadOnly Property G1G2_ins() As WhereParameter 
			Get
				If Me._G1G2_ins_W Is Nothing Then
					Me._G1G2_ins_W = TearOff.G1G2_ins
				End If
				Return Me._G1G2_ins_W
			End Get
		End Property

		Public ReadOnly Property VincReceita_ins() As WhereParameter 
			Get
				If Me._VincReceita_ins_W Is Nothing Then
					Me._VincReceita_ins_W = TearOff.VincReceita_ins
				End If
				Return Me._VincReceita_ins_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ins() As WhereParameter 
			Get
				If Me._Tipo_ins_W Is Nothing Then
					Me._Tipo_ins_W = TearOff.Tipo_ins
				End If
				Return Me._Tipo_ins_W
			End Get
		End Property

		Public ReadOnly Property Encargo_ins() As WhereParameter 
			Get
				If Me._Encargo_ins_W Is Nothing Then
					Me._Encargo_ins_W = TearOff.Encargo_ins
				End If
				Return Me._Encargo_ins_W
			End Get
		End Property

		Public ReadOnly Property PgtoEntPed_ins() As WhereParameter 
			Get
				If Me._PgtoEntPed_ins_W Is Nothing Then
					Me._PgtoEntPed_ins_W = TearOff.PgtoEntPed_ins
				End If
				Return Me._PgtoEntPed_ins_W
			End Get
		End Property

		Public ReadOnly Property EmpTransF_ins() As WhereParameter 
			Get
				If Me._EmpTransF_ins_W Is Nothing Then
					Me._EmpTransF_ins_W = TearOff.EmpTransF_ins
				End If
				Return Me._EmpTransF_ins_W
			End Get
		End Property

		Public ReadOnly Property ObraTransF_ins() As WhereParameter 
			Get
				If Me._ObraTransF_ins_W Is Nothing Then
					Me._ObraTransF_ins_W = TearOff.ObraTransF_ins
				End If
				Return Me._ObraTransF_ins_W
			End Get
		End Property

		Public ReadOnly Property ProdTransF_ins() As WhereParameter 
			Get
				If Me._ProdTransF_ins_W Is Nothing Then
					Me._ProdTransF_ins_W = TearOff.ProdTransF_ins
				End If
				Return Me._ProdTransF_ins_W
			End Get
		End Property

		Public ReadOnly Property ContratoTransF_ins() As WhereParameter 
			Get
				If Me._ContratoTransF_ins_W Is Nothing Then
					Me._ContratoTransF_ins_W = TearOff.ContratoTransF_ins
				End If
				Return Me._ContratoTransF_ins_W
			End Get
		End Property

		Public ReadOnly Property ItemTransF_ins() As WhereParameter 
			Get
				If Me._ItemTransF_ins_W Is Nothing Then
					Me._ItemTransF_ins_W = TearOff.ItemTransF_ins
				End If
				Return Me._ItemTransF_ins_W
			End Get
		End Property

		Public ReadOnly Property PgtoEnc_ins() As WhereParameter 
			Get
				If Me._PgtoEnc_ins_W Is Nothing Then
					Me._PgtoEnc_ins_W = TearOff.PgtoEnc_ins
				End If
				Return Me._PgtoEnc_ins_W
			End Get
		End Property

		Public ReadOnly Property VincDespesa_ins() As WhereParameter 
			Get
				If Me._VincDespesa_ins_W Is Nothing Then
					Me._VincDespesa_ins_W = TearOff.VincDespesa_ins
				End If
				Return Me._VincDespesa_ins_W
			End Get
		End Property


		''' <summary>
		''' In a _W cache, Nothing means the named property has registered no condition for that
		''' column since the last reset.
		''' </summary>
		Private _Empresa_ins_W As WhereParameter = Nothing
		Private _Obra_ins_W As WhereParameter = Nothing
		Private _Cod_ins_W As WhereParameter = Nothing
		Private _Descr_ins_W As WhereParameter = Nothing
		Private _Unid_ins_W As WhereParameter = Nothing
		Private _CatIns_ins_W As WhereParameter = Nothing
		Private _Anexos_ins_W As WhereParameter = Nothing
		Private _IntExt_ins_W As WhereParameter = Nothing
		Private _DataCot_ins_W As WhereParameter = Nothing
		Private _Estoque_ins_W As WhereParameter = Nothing
		Private _G1G2_ins_W As WhereParameter = Nothing
		Private _VincReceita_ins_W As WhereParameter = Nothing
		Private _Tipo_ins_W As WhereParameter = Nothing
		Private _Encargo_ins_W As WhereParameter = Nothing
		Private _PgtoEntPed_ins_W As WhereParameter = Nothing
		Private _EmpTransF_ins_W As WhereParameter = Nothing
		Private _ObraTransF_ins_W As WhereParameter = Nothing
		Private _ProdTransF_ins_W As WhereParameter = Nothing
		Private _ContratoTransF_ins_W As WhereParameter = Nothing
		Private _ItemTransF_ins_W As WhereParameter = Nothing
		Private _PgtoEnc_ins_W As WhereParameter = Nothing
		Private _VincDespesa_ins_W As WhereParameter = Nothing


		''' <summary>
		''' Clearing only the caches would leave old conditions in the Query. Flushing only the
		''' Query would leave the caches holding unregistered objects, so the next named read would
		''' return one without adding it. Doing both keeps the caches and the Query in step.
		''' </summary>
		Public Sub WhereClauseReset()

		Me._Empresa_ins_W = Nothing
		Me._Obra_ins_W = Nothing
		Me._Cod_ins_W = Nothing
		Me._Descr_ins_W = Nothing
		Me._Unid_ins_W = Nothing
		Me._CatIns_ins_W = Nothing
		Me._Anexos_ins_W = Nothing
		Me._IntExt_ins_W = Nothing
		Me._DataCot_ins_W = Nothing
		Me._Estoque_ins_W = Nothing
		Me._G1G2_ins_W = Nothing
		Me._VincReceita_ins_W = Nothing
		Me._Tipo_ins_W = Nothing
		Me._Encargo_ins_W = Nothing
		Me._PgtoEntPed_ins_W = Nothing
		Me._EmpTransF_ins_W = Nothing
		Me._ObraTransF_ins_W = Nothing
		Me._ProdTransF_ins_W = Nothing
		Me._ContratoTransF_ins_W = Nothing
		Me._ItemTransF_ins_W = Nothing
		Me._PgtoEnc_ins_W = Nothing
		Me._VincDespesa_ins_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Created once per WhereClause and reused, so every tear-off read refers back to this
		''' clause and its entity.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Where passes the owning _Insumos as the entity, so conditions land on that entity's
		''' Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first read. Its caches therefore last across queries
	''' until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause for aggregate expressions. TearOff properties create and add a new
	''' AggregateParameter on every read, the named properties keep one per column in _W fields, and
	''' AggregateClauseReset clears both the caches and the Query's aggregate list.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
#Region "AggregateParameter TearOff's"
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_ins() As AggregateParameter
			Get
				' Unlike the where tear-off, no operand and no QuerySource are passed.
				' AddAggregateParameter receives only the new parameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ins, Parameters.Empresa_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ins, Parameters.Obra_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cod_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_ins, Parameters.Cod_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_ins, Parameters.Descr_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_ins, Parameters.Unid_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CatIns_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CatIns_ins, Parameters.CatIns_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ins, Parameters.Anexos_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExt_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExt_ins, Parameters.IntExt_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCot_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCot_ins, Parameters.DataCot_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Estoque_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Estoque_ins, Parameters.Estoque_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property G1G2_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.G1G2_ins, Parameters.G1G2_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VincReceita_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VincReceita_ins, Parameters.VincReceita_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ins, Parameters.Tipo_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Encargo_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Encargo_ins, Parameters.Encargo_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PgtoEntPed_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PgtoEntPed_ins, Parameters.PgtoEntPed_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpTransF_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpTransF_ins, Parameters.EmpTransF_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraTransF_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraTransF_ins, Parameters.ObraTransF_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProdTransF_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdTransF_ins, Parameters.ProdTransF_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContratoTransF_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoTransF_ins, Parameters.ContratoTransF_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemTransF_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemTransF_ins, Parameters.ItemTransF_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PgtoEnc_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PgtoEnc_ins, Parameters.PgtoEnc_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VincDespesa_ins() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VincDespesa_ins, Parameters.VincDespesa_ins)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Reads through TearOff once and keeps the result, so repeated use of
		''' Aggregate.Empresa_ins adds one aggregate rather than one per read.
		''' </summary>
		Public ReadOnly Property Empresa_ins() As AggregateParameter 
			Get
				If Me._Empresa_ins_W Is Nothing Then
					Me._Empresa_ins_W = TearOff.Empresa_ins
				End If
				Return Me._Empresa_ins_W
			End Get
		End Property

		Public ReadOnly Property Obra_ins() As AggregateParameter 
			Get
				If Me._Obra_ins_W Is Nothing Then
					Me._Obra_ins_W = TearOff.Obra_ins
				End If
				Return Me._Obra_ins_W
			End Get
		End Property

		Public ReadOnly Property Cod_ins() As AggregateParameter 
			Get
				If Me._Cod_ins_W Is Nothing Then
					Me._Cod_ins_W = TearOff.Cod_ins
				End If
				Return Me._Cod_ins_W
			End Get
		End Property

		Public ReadOnly Property Descr_ins() As AggregateParameter 
			Get
				If Me._Descr_ins_W Is Nothing Then
					Me._Descr_ins_W = TearOff.Descr_ins
				End If
				Return Me._Descr_ins_W
			End Get
		End Property

		Public ReadOnly Property Unid_ins() As AggregateParameter 
			Get
				If Me._Unid_ins_W Is Nothing Then
					Me._Unid_ins_W = TearOff.Unid_ins
				End If
				Return Me._Unid_ins_W
			End Get
		End Property

		Public ReadOnly Property CatIns_ins() As AggregateParameter 
			Get
				If Me._CatIns_ins_W Is Nothing Then
					Me._CatIns_ins_W = TearOff.CatIns_ins
				End If
				Return Me._CatIns_ins_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ins() As AggregateParameter 
			Get
				If Me._Anexos_ins_W Is Nothing Then
					Me._Anexos_ins_W = TearOff.Anexos_ins
				End If
				Return Me._Anexos_ins_W
			End Get
		End Property

		Public ReadOnly Property IntExt_ins() As AggregateParameter 
			Get
				If Me._IntExt_ins_W Is Nothing Then
					Me._IntExt_ins_W = TearOff.IntExt_ins
				End If
				Return Me._IntExt_ins_W
			End Get
		End Property

		Public ReadOnly Property DataCot_ins() As AggregateParameter 
			Get
				If Me._DataCot_ins_W Is Nothing Then
					Me._DataCot_ins_W = TearOff.DataCot_ins
				End If
				Return Me._DataCot_ins_W
			End Get
		End Property

		Public ReadOnly Property Estoque_ins() As AggregateParameter 
			Get
				If Me._Estoque_ins_W Is Nothing Then
					Me._Estoque_ins_W = TearOff.Estoque_ins
				End If
				Return Me._Estoque_ins_W
			End Get
		End Property

		Public ReadOnly Property G1G2_ins() As AggregateParameter 
			Get
				If Me._G1G2_ins_W Is Nothing Then
					Me._G1G2_ins_W = TearOff.G1G2_ins
				End If
				Return Me._G1G2_ins_W
			End Get
		End Property

		Public ReadOnly Property VincReceita_ins() As AggregateParameter 
			Get
				If Me._VincReceita_ins_W Is Nothing Then
					Me._VincReceita_ins_W = TearOff.VincReceita_ins
				End If
				Return Me._VincReceita_ins_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ins() As AggregateParameter 
			Get
				If Me._Tipo_ins_W Is Nothing Then
					Me._Tipo_ins_W = TearOff.Tipo_ins
				End If
				Return Me._Tipo_ins_W
			End Get
		End Property

		Public ReadOnly Property Encargo_ins() As AggregateParameter 
			Get
				If Me._Encargo_ins_W Is Nothing Then
					Me._Encargo_ins_W = TearOff.Encargo_ins
				End If
				Return Me._Encargo_ins_W
			End Get
		End Property

		Public ReadOnly Property PgtoEntPed_ins() As AggregateParameter 
			Get
				If Me._PgtoEntPed_ins_W Is Nothing Then
					Me._PgtoEntPed_ins_W = TearOff.PgtoEntPed_ins
				End If
				Return Me._PgtoEntPed_ins_W
			End Get
		End Property

		Public ReadOnly Property EmpTransF_ins() As AggregateParameter 
			Get
				If Me._EmpTransF_ins_W Is Nothing Then
					Me._EmpTransF_ins_W = TearOff.EmpTransF_ins
				End If
				Return Me._EmpTransF_ins_W
			End Get
		End Property

		Public ReadOnly Property ObraTransF_ins() As AggregateParameter 
			Get
				If Me._ObraTransF_ins_W Is Nothing Then
					Me._ObraTransF_ins_W = TearOff.ObraTransF_ins
				End If
				Return Me._ObraTransF_ins_W
			End Get
		End Property

		Public ReadOnly Property ProdTransF_ins() As AggregateParameter 
			Get
				If Me._ProdTransF_ins_W Is Nothing Then
					Me._ProdTransF_ins_W = TearOff.ProdTransF_ins
				End If
				Return Me._ProdTransF_ins_W
			End Get
		End Property

		Public ReadOnly Property ContratoTransF_ins() As AggregateParameter 
			Get
				If Me._ContratoTransF_ins_W Is Nothing Then
					Me._ContratoTransF_ins_W = TearOff.ContratoTransF_ins
				End If
				Return Me._ContratoTransF_ins_W
			End Get
		End Property

		Public ReadOnly Property ItemTransF_ins() As AggregateParameter 
			Get
				If Me._ItemTransF_ins_W Is Nothing Then
					Me._ItemTransF_ins_W = TearOff.ItemTransF_ins
				End If
				Return Me._ItemTransF_ins_W
			End Get
		End Property

		Public ReadOnly Property PgtoEnc_ins() As AggregateParameter 
			Get
				If Me._PgtoEnc_ins_W Is Nothing Then
					Me._PgtoEnc_ins_W = TearOff.PgtoEnc_ins
				End If
				Return Me._PgtoEnc_ins_W
			End Get
		End Property

		Public ReadOnly Property VincDespesa_ins() As AggregateParameter 
			Get
				If Me._VincDespesa_ins_W Is Nothing Then
					Me._VincDespesa_ins_W = TearOff.VincDespesa_ins
				End If
				Return Me._VincDespesa_ins_W
			End Get
		End Property


		Private _Empresa_ins_W As AggregateParameter = Nothing
		Private _Obra_ins_W As AggregateParameter = Nothing
		Private _Cod_ins_W As AggregateParameter = Nothing
		Private _Descr_ins_W As AggregateParameter = Nothing
		Private _Unid_ins_W As AggregateParameter = Nothing
		Private _CatIns_ins_W As AggregateParameter = Nothing
		Private _Anexos_ins_W As AggregateParameter = Nothing
		Private _IntExt_ins_W As AggregateParameter = Nothing
		Private _DataCot_ins_W As AggregateParameter = Nothing
		Private _Estoque_ins_W As AggregateParameter = Nothing
		Private _G1G2_ins_W As AggregateParameter = Nothing
		Private _VincReceita_ins_W As AggregateParameter = Nothing
		Private _Tipo_ins_W As AggregateParameter = Nothing
		Private _Encargo_ins_W As AggregateParameter = Nothing
		Private _PgtoEntPed_ins_W As AggregateParameter = Nothing
		Private _EmpTransF_ins_W As AggregateParameter = Nothing
		Private _ObraTransF_ins_W As AggregateParameter = Nothing
		Private _ProdTransF_ins_W As AggregateParameter = Nothing
		Private _ContratoTransF_ins_W As AggregateParameter = Nothing
		Private _ItemTransF_ins_W As AggregateParameter = Nothing
		Private _PgtoEnc_ins_W As AggregateParameter = Nothing
		Private _VincDespesa_ins_W As AggregateParameter = Nothing

		''' <summary>
		''' The caches are cleared and the Query is flushed together, as in WhereClauseReset.
		''' Otherwise a cached parameter would be handed back without being registered again.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Empresa_ins_W = Nothing
		Me._Obra_ins_W = Nothing
		Me._Cod_ins_W = Nothing
		Me._Descr_ins_W = Nothing
		Me._Unid_ins_W = Nothing
		Me._CatIns_ins_W = Nothing
		Me._Anexos_ins_W = Nothing
		Me._IntExt_ins_W = Nothing
		Me._DataCot_ins_W = Nothing
		Me._Estoque_ins_W = Nothing
		Me._G1G2_ins_W = Nothing
		Me._VincReceita_ins_W = Nothing
		Me._Tipo_ins_W = Nothing
		Me._Encargo_ins_W = Nothing
		Me._PgtoEntPed_ins_W = Nothing
		Me._EmpTransF_ins_W = Nothing
		Me._ObraTransF_ins_W = Nothing
		Me._ProdTransF_ins_W = Nothing
		Me._ContratoTransF_ins_W = Nothing
		Me._ItemTransF_ins_W = Nothing
		Me._PgtoEnc_ins_W = Nothing
		Me._VincDespesa_ins_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Creates one AggregateClause bound to this entity on first read and returns it on every later
	''' read.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Override Command Methods"
''' <summary>
''' Builds a positional INSERT. The column list comes from the parameter names with "@" removed, and
''' one "?" is written per parameter, so both the columns and the placeholders follow the order in
''' CreateParameters. With QuerySource "Insumos" and 22 parameters the text reads INSERT INTO
''' [Insumos] ([Empresa_ins],...,[VincDespesa_ins]) VALUES (?,...,?).
''' </summary>
protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim sbColumns as New StringBuilder
		Dim sbValues As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		Dim p As Parameter
			' A name such as "@Empresa_ins" becomes "[Empresa_ins]," and adds "?," to the values
			' list. ADO binds "?" markers by position, so reordering CreateParameters reorders
			' both lists together.
			For Each p In cmd.Parameters
				sbColumns.Append("[")
				sbColumns.Append(p.Name.Replace("@",""))
				sbColumns.Append("],")
				sbValues.Append("?,")
			Next
		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
		' appends 22 parameters, so Length - 1 is never negative here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), sbValues.ToString(0, sbValues.Length - 1))
		
	Return cmd

End Function

''' <summary>
''' Appends all 22 parameters, keys included, in CreateParameters order. GetSQLUpdate in the base
''' class then writes the statement text from that collection.
''' </summary>
protected Overrides  Function GetUpdateCommand() As Command
	
	Dim cmd As Command = New CommandClass()


	cmd.CommandType = CommandTypeEnum.adCmdText
	CreateParameters(cmd)
	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

	Return cmd


End Function

''' <summary>
''' Binds only the three key parameters, in the order Empresa_ins, Obra_ins, Cod_ins. The
''' declaration text that CriaDeclaracaoParametros builds from them is placed before the DELETE
''' statement.
''' </summary>
protected Overrides Function GetDeleteCommand() As Command
		Dim sbDeleteP As New StringBuilder
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText	
	 
		cmd.Parameters.Append(Parameters.Empresa_ins)
		cmd.Parameters.Append(Parameters.Obra_ins)
		cmd.Parameters.Append(Parameters.Cod_ins)

	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

	' += appends, so the declaration text stays first. A plain assignment here would discard it.
	cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()


	Return cmd

End Function

''' <summary>
''' Fixes the parameter order for insert and update: the three key columns first, then the others in
''' declaration order. GetInsertCommand derives its column list from this order, so a new column
''' needs an entry here as well as in Parameters, ColumnNames and MyFields.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command)
	cmd.Parameters.Append(Parameters.Empresa_ins)
	cmd.Parameters.Append(Parameters.Obra_ins)
	cmd.Parameters.Append(Parameters.Cod_ins)
	cmd.Parameters.Append(Parameters.Descr_ins)
	cmd.Parameters.Append(Parameters.Unid_ins)
	cmd.Parameters.Append(Parameters.CatIns_ins)
	cmd.Parameters.Append(Parameters.Anexos_ins)
	cmd.Parameters.Append(Parameters.IntExt_ins)
	cmd.Parameters.Append(Parameters.DataCot_ins)
	cmd.Parameters.Append(Parameters.Estoque_ins)
	cmd.Parameters.Append(Parameters.G1G2_ins)
	cmd.Parameters.Append(Parameters.VincReceita_ins)
	cmd.Parameters.Append(Parameters.Tipo_ins)
	cmd.Parameters.Append(Parameters.Encargo_ins)
	cmd.Parameters.Append(Parameters.PgtoEntPed_ins)
	cmd.Parameters.Append(Parameters.EmpTransF_ins)
	cmd.Parameters.Append(Parameters.ObraTransF_ins)
	cmd.Parameters.Append(Parameters.ProdTransF_ins)
	cmd.Parameters.Append(Parameters.ContratoTransF_ins)
	cmd.Parameters.Append(Parameters.ItemTransF_ins)
	cmd.Parameters.Append(Parameters.PgtoEnc_ins)
	cmd.Parameters.Append(Parameters.VincDespesa_ins)

End Sub

	''' <summary>
	''' Names the three key columns for the base class in the order Cod_ins, Empresa_ins, Obra_ins.
	''' LoadByPrimaryKey and GetDeleteCommand append their parameters as Empresa_ins, Obra_ins,
	''' Cod_ins.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Cod_ins, ColumnNames.Empresa_ins, ColumnNames.Obra_ins}
	End Function
#End Region	

	''' <summary>
	''' Positions the cursor by moving forward from the first row. Index &lt;= 0 stays on the first
	''' row. Index &gt;= RowCount moves RowCount - 1 times and ends on the last row. Any other Index
	''' moves Index times, so Index 3 lands on the fourth row. With no rows loaded, every Index only
	''' rewinds, because the loop 0 To -2 does not run. Each call starts again from Rewind, so the
	''' cost grows with Index.
	''' </summary>
	Public Sub Item(Index as Integer)

		Dim i As Integer

		If Index >= Me.RowCount Then

			Me.Rewind()

			' For example, with 5 rows the loop runs for i = 0 to 3. That is four moves from the
			' first row, ending on row five.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Exit Sub

		End If

		If Index <= 0 Then

			Me.Rewind()

			Exit Sub

		End If

		Me.Rewind()

		' This branch runs only for 1 <= Index < RowCount, so it never moves past the last row.
		' For example, Index 1 makes one move, to the second row.
		For i = 0 to (Index - 1)
			Me.MoveNext()
		Next

	End Sub

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list. The named properties return a JoinCondition
	''' kept in a _J field, and TearOff searches the conditions by column name before creating one.
	''' As a result, a column gets a single condition even across separate JoinClause objects built
	''' on the same JoinParameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			' Keeps the JoinParameter that JoinsProxy looked up by alias. Every method of this
			' wrapper reads or changes that object.
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The call goes to the JoinParameter, which JoinsProxy hands to each new JoinClause for
		''' the same alias. Result columns added through one wrapper are therefore handled by that
		''' shared object.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the join parameter's condition list. The _J fields are set back to
		''' Nothing, so the named properties register new conditions on their next read.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Only this wrapper's _J fields are cleared. Another JoinClause made earlier for the
			' same alias still holds its cached conditions, which are no longer in the list.
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_ins_J = Nothing
			Me._Obra_ins_J = Nothing
			Me._Cod_ins_J = Nothing
			Me._Descr_ins_J = Nothing
			Me._Unid_ins_J = Nothing
			Me._CatIns_ins_J = Nothing
			Me._Anexos_ins_J = Nothing
			Me._IntExt_ins_J = Nothing
			Me._DataCot_ins_J = Nothing
			Me._Estoque_ins_J = Nothing
			Me._G1G2_ins_J = Nothing
			Me._VincReceita_ins_J = Nothing
			Me._Tipo_ins_J = Nothing
			Me._Encargo_ins_J = Nothing
			Me._PgtoEntPed_ins_J = Nothing
			Me._EmpTransF_ins_J = Nothing
			Me._ObraTransF_ins_J = Nothing
			Me._ProdTransF_ins_J = Nothing
			Me._ContratoTransF_ins_J = Nothing
			Me._ItemTransF_ins_J = Nothing
			Me._PgtoEnc_ins_J = Nothing
			Me._VincDespesa_ins_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condicao As JoinCondition
			Dim coluna As String

			If FromJoinClause Is Nothing Then
				coluna = ColumnParameter.Name.Replace("@", "")
			Else
				coluna = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(coluna) Then
				condicao = Me._joinparameter.JoinConditions(coluna)
			Else
				' Only the key text, the parameter and the operand come from the arguments. The
				' tear-off properties pass "Insumos" as the last argument where this call passes
				' Nothing.
				condicao = New JoinCondition(coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condicao)
			End If

			Return condicao
		End Function

		''' <summary>
		''' Returns this wrapper's cached condition and asks TearOff only on the first read. TearOff
		''' itself returns any existing entry for "Empresa_ins", so no duplicate is added.
		''' </summary>
		Public ReadOnly Property Empresa_ins() As JoinCondition
			Get
				If Me._Empresa_ins_J Is Nothing Then
					Me._Empresa_ins_J = TearOff.Empresa_ins
				End If
				Return Me._Empresa_ins_J
			End Get
		End Property

		Public ReadOnly Property Obra_ins() As JoinCondition
			Get
				If Me._Obra_ins_J Is Nothing Then
					Me._Obra_ins_J = TearOff.Obra_ins
				End If
				Return Me._Obra_ins_J
			End Get
		End Property

		Public ReadOnly Property Cod_ins() As JoinCondition
			Get
				If Me._Cod_ins_J Is Nothing Then
					Me._Cod_ins_J = TearOff.Cod_ins
				End If
				Return Me._Cod_ins_J
			End Get
		End Property

		Public ReadOnly Property Descr_ins() As JoinCondition
			Get
				If Me._Descr_ins_J Is Nothing Then
					Me._Descr_ins_J = TearOff.Descr_ins
				End If
				Return Me._Descr_ins_J
			End Get
		End Property

		Public ReadOnly Property Unid_ins() As JoinCondition
			Get
				If Me._Unid_ins_J Is Nothing Then
					Me._Unid_ins_J = TearOff.Unid_ins
				End If
				Return Me._Unid_ins_J
			End Get
		End Property

		Public ReadOnly Property CatIns_ins() As JoinCondition
			Get
				If Me._CatIns_ins_J Is Nothing Then
					Me._CatIns_ins_J = TearOff.CatIns_ins
				End If
				Return Me._CatIns_ins_J
			End Get
		End Property

		Public ReadOnly Property Anexos_ins() As JoinCondition
			Get
				If Me._Anexos_ins_J Is Nothing Then
					Me._Anexos_ins_J = TearOff.Anexos_ins
				End If
				Return Me._Anexos_ins_J
			End Get
		End Property

		Public ReadOnly Property IntExt_ins() As JoinCondition
			Get
				If Me._IntExt_ins_J Is Nothing Then
					Me._IntExt_ins_J = TearOff.IntExt_ins
				End If
				Return Me._IntExt_ins_J
			End Get
		End Property

		Public ReadOnly Property DataCot_ins() As JoinCondition
			Get
				If Me._DataCot_ins_J Is Nothing Then
					Me._DataCot_ins_J = TearOff.DataCot_ins
				End If
				Return Me._DataCot_ins_J
			End Get
		End Property

		Public ReadOnly Property Estoque_ins() As JoinCondition
			Get
				If Me._Estoque_ins_J Is Nothing Then
					Me._Estoque_ins_J = TearOff.Estoque_ins
				End If
				Return Me._Estoque_ins_J
			End Get
		End Property

		Public ReadOnly Property G1G2_ins() As JoinCondition
			Get
				If Me._G1G2_ins_J Is Nothing Then
					Me._G1G2_ins_J = TearOff.G1G2_ins
				End If
				Return Me._G1G2_ins_J
			End Get
		End Property

		Public ReadOnly Property VincReceita_ins() As JoinCondition
			Get
				If Me._VincReceita_ins_J Is Nothing Then
					Me._VincReceita_ins_J = TearOff.VincReceita_ins
				End If
				Return Me._VincReceita_ins_J
			End Get
		End Property

		Public ReadOnly Property Tipo_ins() As JoinCondition
			Get
				If Me._Tipo_ins_J Is Nothing Then
					Me._Tipo_ins_J = TearOff.Tipo_ins
				End If
				Return Me._Tipo_ins_J
			End Get
		End Property

		Public ReadOnly Property Encargo_ins() As JoinCondition
			Get
				If Me._Encargo_ins_J Is Nothing Then
					Me._Encargo_ins_J = TearOff.Encargo_ins
				End If
				Return Me._Encargo_ins_J
			End Get
		End Property

		Public ReadOnly Property PgtoEntPed_ins() As JoinCondition
			Get
				If Me._PgtoEntPed_ins_J Is Nothing Then
					Me._PgtoEntPed_ins_J = TearOff.PgtoEntPed_ins
				End If
				Return Me._PgtoEntPed_ins_J
			End Get
		End Property

		Public ReadOnly Property EmpTransF_ins() As JoinCondition
			Get
				If Me._EmpTransF_ins_J Is Nothing Then
					Me._EmpTransF_ins_J = TearOff.EmpTransF_ins
				End If
				Return Me._EmpTransF_ins_J
			End Get
		End Property

		Public ReadOnly Property ObraTransF_ins() As JoinCondition
			Get
				If Me._ObraTransF_ins_J Is Nothing Then
					Me._ObraTransF_ins_J = TearOff.ObraTransF_ins
				End If
				Return Me._ObraTransF_ins_J
			End Get
		End Property

		Public ReadOnly Property ProdTransF_ins() As JoinCondition
			Get
				If Me._ProdTransF_ins_J Is Nothing Then
					Me._ProdTransF_ins_J = TearOff.ProdTransF_ins
				End If
				Return Me._ProdTransF_ins_J
			End Get
		End Property

		Public ReadOnly Property ContratoTransF_ins() As JoinCondition
			Get
				If Me._ContratoTransF_ins_J Is Nothing Then
					Me._ContratoTransF_ins_J = TearOff.ContratoTransF_ins
				End If
				Return Me._ContratoTransF_ins_J
			End Get
		End Property

		Public ReadOnly Property ItemTransF_ins() As JoinCondition
			Get
				If Me._ItemTransF_ins_J Is Nothing Then
					Me._ItemTransF_ins_J = TearOff.ItemTransF_ins
				End If
				Return Me._ItemTransF_ins_J
			End Get
		End Property

		Public ReadOnly Property PgtoEnc_ins() As JoinCondition
			Get
				If Me._PgtoEnc_ins_J Is Nothing Then
					Me._PgtoEnc_ins_J = TearOff.PgtoEnc_ins
				End If
				Return Me._PgtoEnc_ins_J
			End Get
		End Property

		Public ReadOnly Property VincDespesa_ins() As JoinCondition
			Get
				If Me._VincDespesa_ins_J Is Nothing Then
					Me._VincDespesa_ins_J = TearOff.VincDespesa_ins
				End If
				Return Me._VincDespesa_ins_J
			End Get
		End Property

		''' <summary>
		''' Holds the JoinParameter directly rather than the JoinClause. Each property looks up its
		''' column name in JoinConditions and adds a new Equal condition only when none exists, so
		''' repeated reads return the same object.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_ins") Then
						condicao = Me._clause.JoinConditions("Empresa_ins")
					Else
						' The literal "Insumos" is used rather than QuerySource. A subclass that
						' changes QuerySource still gets "Insumos" in its join conditions.
						condicao = New JoinCondition("Empresa_ins", Parameters.Empresa_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Obra_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_ins") Then
						condicao = Me._clause.JoinConditions("Obra_ins")
					Else
						condicao = New JoinCondition("Obra_ins", Parameters.Obra_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Cod_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Cod_ins") Then
						condicao = Me._clause.JoinConditions("Cod_ins")
					Else
						condicao = New JoinCondition("Cod_ins", Parameters.Cod_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Descr_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Descr_ins") Then
						condicao = Me._clause.JoinConditions("Descr_ins")
					Else
						condicao = New JoinCondition("Descr_ins", Parameters.Descr_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Unid_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Unid_ins") Then
						condicao = Me._clause.JoinConditions("Unid_ins")
					Else
						condicao = New JoinCondition("Unid_ins", Parameters.Unid_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CatIns_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CatIns_ins") Then
						condicao = Me._clause.JoinConditions("CatIns_ins")
					Else
						condicao = New JoinCondition("CatIns_ins", Parameters.CatIns_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Anexos_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Anexos_ins") Then
						condicao = Me._clause.JoinConditions("Anexos_ins")
					Else
						condicao = New JoinCondition("Anexos_ins", Parameters.Anexos_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property IntExt_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("IntExt_ins") Then
						condicao = Me._clause.JoinConditions("IntExt_ins")
					Else
						condicao = New JoinCondition("IntExt_ins", Parameters.IntExt_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataCot_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCot_ins") Then
						condicao = Me._clause.JoinConditions("DataCot_ins")
					Else
						condicao = New JoinCondition("DataCot_ins", Parameters.DataCot_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Estoque_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Estoque_ins") Then
						condicao = Me._clause.JoinConditions("Estoque_ins")
					Else
						condicao = New JoinCondition("Estoque_ins", Parameters.Estoque_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property G1G2_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("G1G2_ins") Then
						condicao = Me._clause.JoinConditions("G1G2_ins")
					Else
						condicao = New JoinCondition("G1G2_ins", Parameters.G1G2_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property VincReceita_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("VincReceita_ins") Then
						condicao = Me._clause.JoinConditions("VincReceita_ins")
					Else
						condicao = New JoinCondition("VincReceita_ins", Parameters.VincReceita_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Tipo_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Tipo_ins") Then
						condicao = Me._clause.JoinConditions("Tipo_ins")
					Else
						condicao = New JoinCondition("Tipo_ins", Parameters.Tipo_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Encargo_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Encargo_ins") Then
						condicao = Me._clause.JoinConditions("Encargo_ins")
					Else
						condicao = New JoinCondition("Encargo_ins", Parameters.Encargo_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property PgtoEntPed_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PgtoEntPed_ins") Then
						condicao = Me._clause.JoinConditions("PgtoEntPed_ins")
					Else
						condicao = New JoinCondition("PgtoEntPed_ins", Parameters.PgtoEntPed_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property EmpTransF_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EmpTransF_ins") Then
						condicao = Me._clause.JoinConditions("EmpTransF_ins")
					Else
						condicao = New JoinCondition("EmpTransF_ins", Parameters.EmpTransF_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ObraTransF_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ObraTransF_ins") Then
						condicao = Me._clause.JoinConditions("ObraTransF_ins")
					Else
						condicao = New JoinCondition("ObraTransF_ins", Parameters.ObraTransF_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ProdTransF_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ProdTransF_ins") Then
						condicao = Me._clause.JoinConditions("ProdTransF_ins")
					Else
						condicao = New JoinCondition("ProdTransF_ins", Parameters.ProdTransF_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ContratoTransF_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ContratoTransF_ins") Then
						condicao = Me._clause.JoinConditions("ContratoTransF_ins")
					Else
						condicao = New JoinCondition("ContratoTransF_ins", Parameters.ContratoTransF_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ItemTransF_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ItemTransF_ins") Then
						condicao = Me._clause.JoinConditions("ItemTransF_ins")
					Else
						condicao = New JoinCondition("ItemTransF_ins", Parameters.ItemTransF_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property PgtoEnc_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PgtoEnc_ins") Then
						condicao = Me._clause.JoinConditions("PgtoEnc_ins")
					Else
						condicao = New JoinCondition("PgtoEnc_ins", Parameters.PgtoEnc_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property VincDespesa_ins() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("VincDespesa_ins") Then
						condicao = Me._clause.JoinConditions("VincDespesa_ins")
					Else
						condicao = New JoinCondition("VincDespesa_ins", Parameters.VincDespesa_ins, "", WhereParameter.Operand.Equal, False, Nothing, "Insumos")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' The _J caches belong to one JoinClause instance. JoinsProxy builds a new instance on
		''' every indexer read, so a cache lasts only as long as the caller keeps that instance.
		''' </summary>
		Private _Empresa_ins_J As JoinCondition = Nothing
		Private _Obra_ins_J As JoinCondition = Nothing
		Private _Cod_ins_J As JoinCondition = Nothing
		Private _Descr_ins_J As JoinCondition = Nothing
		Private _Unid_ins_J As JoinCondition = Nothing
		Private _CatIns_ins_J As JoinCondition = Nothing
		Private _Anexos_ins_J As JoinCondition = Nothing
		Private _IntExt_ins_J As JoinCondition = Nothing
		Private _DataCot_ins_J As JoinCondition = Nothing
		Private _Estoque_ins_J As JoinCondition = Nothing
		Private _G1G2_ins_J As JoinCondition = Nothing
		Private _VincReceita_ins_J As JoinCondition = Nothing
		Private _Tipo_ins_J As JoinCondition = Nothing
		Private _Encargo_ins_J As JoinCondition = Nothing
		Private _PgtoEntPed_ins_J As JoinCondition = Nothing
		Private _EmpTransF_ins_J As JoinCondition = Nothing
		Private _ObraTransF_ins_J As JoinCondition = Nothing
		Private _ProdTransF_ins_J As JoinCondition = Nothing
		Private _ContratoTransF_ins_J As JoinCondition = Nothing
		Private _ItemTransF_ins_J As JoinCondition = Nothing
		Private _PgtoEnc_ins_J As JoinCondition = Nothing
		Private _VincDespesa_ins_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The indexer wraps the stored JoinParameter in a new JoinClause on each read and returns
	''' Nothing for an unknown alias. Callers must test the result before using it.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clausula As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					clausula = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clausula = Nothing
				End If
				Return clausula
			End Get
		End Property
	End Class
#End Region	

#Region "Properties Collection CompositeWhere"

	''' <summary>
	''' SetJoins runs only when the proxy is created, on the first read. Later reads return the same
	''' object without calling SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (Me._joins Is Nothing) Then
				Me._joins = new JoinsProxy()
				MyBase.Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
#End Region	

#Region " CustomMethods "

    ''' <summary>
    ''' Runs only ValidaDadosNotNull. The Catch rethrows, so ExceptionValoresInvalidos reaches the
    ''' callers of AddNew, Insert and Alter unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInsumosInfo As InsumosInfo)
        Try
            ValidaDadosNotNull(objInsumosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Cod_ins As String, ByVal Empresa_ins As Short, ByVal Obra_ins As String)

    End Sub

    ''' <summary>
    ''' Collects the names of missing string keys into one list with a trailing comma and throws
    ''' once, so both gaps are reported together. With both missing the list is "Obra_ins,Cod_ins,";
    ''' with only Cod_ins missing it is "Cod_ins,". Empresa_ins is a Short and cannot be Nothing, so
    ''' it is not checked, and an empty string that is not Nothing passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInsumosInfo As InsumosInfo)
        Dim ListaCampos As String
        ListaCampos = ""
        Try
            If objInsumosInfo.Obra_ins Is Nothing Then
                ListaCampos = ListaCampos & "Obra_ins,"
            End If
            If objInsumosInfo.Cod_ins Is Nothing Then
                ListaCampos = ListaCampos & "Cod_ins,"
            End If
            If ListaCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", ListaCampos)
            End If

        Catch ex As Exception
            ' Throw with no argument keeps the original stack trace.
            Throw
        End Try

    End Sub

#End Region

#Region " CustomInsertUpdateSave "

    ''' <summary>
    ''' Inserts or updates within the loaded recordset. After validation, if rows are loaded it
    ''' searches for the key and adds a row only when none matches, otherwise it overwrites the row
    ''' it found; with no rows loaded it always adds. The keys and G1G2_ins are copied directly, and
    ''' every other column is either set to NULL or copied.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objInsumosInfo As InsumosInfo)
        Try
            ValidaDados(objInsumosInfo)
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey leaves DefaultView at EOF when no row matches. Otherwise the
                ' cursor rests on the match, and the assignments below overwrite that row.
                Me.FindByPrimaryKey(objInsumosInfo)
                ' DefaultView is cast to RecordsetClass to read EOF. If DefaultView held another
                ' type, this CType would throw InvalidCastException.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The keys are written after the row is chosen. On the overwrite path they equal the
            ' values already stored.
            Me.Empresa_ins = objInsumosInfo.Empresa_ins
            Me.Obra_ins = objInsumosInfo.Obra_ins
            Me.Cod_ins = objInsumosInfo.Cod_ins
            ' Setting NULL explicitly matters on the overwrite path. Skipping the column would
            ' leave the old row's value in place.
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.Descr_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.Descr_ins)
            Else
                Me.Descr_ins = objInsumosInfo.Descr_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.Unid_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.Unid_ins)
            Else
                Me.Unid_ins = objInsumosInfo.Unid_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.CatIns_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.CatIns_ins)
            Else
                Me.CatIns_ins = objInsumosInfo.CatIns_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.Anexos_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.Anexos_ins)
            Else
                Me.Anexos_ins = objInsumosInfo.Anexos_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.IntExt_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.IntExt_ins)
            Else
                Me.IntExt_ins = objInsumosInfo.IntExt_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.DataCot_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.DataCot_ins)
            Else
                Me.DataCot_ins = objInsumosInfo.DataCot_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.Estoque_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.Estoque_ins)
            Else
                Me.Estoque_ins = objInsumosInfo.Estoque_ins
            End If
            ' Copied without a NULL test, unlike the columns around it.
            Me.G1G2_ins = objInsumosInfo.G1G2_ins
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.VincReceita_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.VincReceita_ins)
            Else
                Me.VincReceita_ins = objInsumosInfo.VincReceita_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.Tipo_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.Tipo_ins)
            Else
                Me.Tipo_ins = objInsumosInfo.Tipo_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.Encargo_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.Encargo_ins)
            Else
                Me.Encargo_ins = objInsumosInfo.Encargo_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.PgtoEntPed_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.PgtoEntPed_ins)
            Else
                Me.PgtoEntPed_ins = objInsumosInfo.PgtoEntPed_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.EmpTransF_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.EmpTransF_ins)
            Else
                Me.EmpTransF_ins = objInsumosInfo.EmpTransF_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.ObraTransF_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.ObraTransF_ins)
            Else
                Me.ObraTransF_ins = objInsumosInfo.ObraTransF_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.ProdTransF_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.ProdTransF_ins)
            Else
                Me.ProdTransF_ins = objInsumosInfo.ProdTransF_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.ContratoTransF_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.ContratoTransF_ins)
            Else
                Me.ContratoTransF_ins = objInsumosInfo.ContratoTransF_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.ItemTransF_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.ItemTransF_ins)
            Else
                Me.ItemTransF_ins = objInsumosInfo.ItemTransF_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.PgtoEnc_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.PgtoEnc_ins)
            Else
                Me.PgtoEnc_ins = objInsumosInfo.PgtoEnc_ins
            End If
            If objInsumosInfo.IsColumnNull(objInsumosInfo.ColumnNames.VincDespesa_ins) Then
                Me.SetColumnNull(objInsumosInfo.ColumnNames.VincDespesa_ins)
            Else
                Me.VincDespesa_ins = objInsumosInfo.VincDespesa_ins
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before the object reaches the base Insert, so a missing Obra_ins or Cod_ins stops
    ''' the call first.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objInsumosInfo As InsumosInfo)
        Try
            ValidaDados(objInsumosInfo)
            MyBase.Insert(objInsumosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The same check runs before the base Alter, so an update with a missing string key never
    ''' reaches it.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objInsumosInfo As InsumosInfo)
        Try
            ValidaDados(objInsumosInfo)
            MyBase.Alter(objInsumosInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " CustomGetInfoData "
    ''' <summary>
    ''' Wraps the three key values in an InsumosInfo with no other field set and passes it to the
    ''' object overload, which does the work.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Cod_ins As String, ByVal Empresa_ins As Short, ByVal Obra_ins As String)
        Try
            ValidaDELETE(Cod_ins, Empresa_ins, Obra_ins)
            Dim IInsumos As New InsumosInfo
            With IInsumos
                .Empresa_ins = Empresa_ins
                .Obra_ins = Obra_ins
                .Cod_ins = Cod_ins
            End With
            Delete(IInsumos)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Calls the base Delete with the object. If rows are loaded, it then saves position and
    ''' filter, finds the same key in the recordset, removes that row from the in-memory set and
    ''' restores position and filter, so the caller's cursor and filter match what they were before.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objInsumosInfo As InsumosInfo)
        Dim Ops As New Insumos
        Try
            ValidaDELETE(objInsumosInfo.Cod_ins, objInsumosInfo.Empresa_ins, objInsumosInfo.Obra_ins)
            MyBase.Delete(objInsumosInfo)
            ' With no rows loaded there is nothing to find, so the recordset steps are skipped.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                ' The search uses a new InsumosInfo that carries only the key.
                Dim SE As New InsumosInfo
                With SE
                    .Empresa_ins = objInsumosInfo.Empresa_ins
                    .Obra_ins = objInsumosInfo.Obra_ins
                    .Cod_ins = objInsumosInfo.Cod_ins

                    Me.FindByPrimaryKey(SE)

                End With
                ' Not EOF means FindByPrimaryKey stopped on a matching row.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' adAffectCurrent limits both the Delete and AcceptChanges to the row
                    ' FindByPrimaryKey positioned on.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so every ArmazenarPosicaoEFiltro call is
                ' paired with RestaurarPosicaoFiltro.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new InsumosInfo. The keys and G1G2_ins are copied
    ''' unconditionally, every other column only when it is not NULL, so a NULL column leaves that
    ''' InsumosInfo property at its initial value.
    ''' </summary>
    Public Function GetInfoData() As InsumosInfo
        Dim RetInfoInsumos As New InsumosInfo
        ' The test is false when EOF or BOF holds, which in ADO means there is no current row. In
        ' that case an InsumosInfo with nothing assigned is returned, not Nothing.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            With RetInfoInsumos

                .Empresa_ins = Me.Empresa_ins
                .Obra_ins = Me.Obra_ins
                .Cod_ins = Me.Cod_ins
                If Not Me.IsColumnNull(ColumnNames.Descr_ins) Then
                    .Descr_ins = Me.Descr_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.Unid_ins) Then
                    .Unid_ins = Me.Unid_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.CatIns_ins) Then
                    .CatIns_ins = Me.CatIns_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.Anexos_ins) Then
                    .Anexos_ins = Me.Anexos_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.IntExt_ins) Then
                    .IntExt_ins = Me.IntExt_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.DataCot_ins) Then
                    .DataCot_ins = Me.DataCot_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.Estoque_ins) Then
                    .Estoque_ins = Me.Estoque_ins
                End If
                .G1G2_ins = Me.G1G2_ins
                If Not Me.IsColumnNull(ColumnNames.VincReceita_ins) Then
                    .VincReceita_ins = Me.VincReceita_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.Tipo_ins) Then
                    .Tipo_ins = Me.Tipo_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.Encargo_ins) Then
                    .Encargo_ins = Me.Encargo_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.PgtoEntPed_ins) Then
                    .PgtoEntPed_ins = Me.PgtoEntPed_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.EmpTransF_ins) Then
                    .EmpTransF_ins = Me.EmpTransF_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.ObraTransF_ins) Then
                    .ObraTransF_ins = Me.ObraTransF_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.ProdTransF_ins) Then
                    .ProdTransF_ins = Me.ProdTransF_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.ContratoTransF_ins) Then
                    .ContratoTransF_ins = Me.ContratoTransF_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.ItemTransF_ins) Then
                    .ItemTransF_ins = Me.ItemTransF_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.PgtoEnc_ins) Then
                    .PgtoEnc_ins = Me.PgtoEnc_ins
                End If
                If Not Me.IsColumnNull(ColumnNames.VincDespesa_ins) Then
                    .VincDespesa_ins = Me.VincDespesa_ins
                End If
            End With
        End If
        Return RetInfoInsumos
    End Function
#End Region

#Region "Parameters"
	''' <summary>
	''' Factory for the typed ADO parameters. Each Shared property calls CriaADODBAParameter with
	''' the "@" name, SQL type and size on every read, and nothing here stores the result. Size is 0
	''' for fixed-width types and the character length for VarChar.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_ins() As Parameter
			Get
				' The "@" prefix is part of the name. GetInsertCommand and AddJoinCondition strip
				' it to get the column name, so each name must stay in step with ColumnNames.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ins", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' VarChar sizes across this class: Obra_ins 5, Cod_ins 10, Descr_ins 255, Unid_ins 5,
		''' CatIns_ins 30, IntExt_ins 1, ObraTransF_ins 5, ItemTransF_ins 50.
		''' </summary>
		Public Shared ReadOnly Property Obra_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_ins", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Cod_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_ins", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_ins", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Unid_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_ins", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CatIns_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CatIns_ins", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IntExt_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExt_ins", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property DataCot_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCot_ins", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Estoque_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Estoque_ins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property G1G2_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@G1G2_ins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property VincReceita_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VincReceita_ins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Encargo_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Encargo_ins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PgtoEntPed_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PgtoEntPed_ins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpTransF_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpTransF_ins", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraTransF_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraTransF_ins", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ProdTransF_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProdTransF_ins", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContratoTransF_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContratoTransF_ins", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ItemTransF_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemTransF_ins", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property PgtoEnc_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PgtoEnc_ins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property VincDespesa_ins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VincDespesa_ins", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' COM-visible counterpart of ColumnNames: the same 22 strings as instance properties, reached
	''' through ColumnNamesCOM. A column renamed in one class must be renamed in the other.
	''' </summary>
	<ComClass()> _
	Public Class InsumosColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property Empresa_ins() As String
			Get
				Return "Empresa_ins"
			End Get
		End Property

		Public ReadOnly Property Obra_ins() As String
			Get
				Return "Obra_ins"
			End Get
		End Property

		Public ReadOnly Property Cod_ins() As String
			Get
				Return "Cod_ins"
			End Get
		End Property

		Public ReadOnly Property Descr_ins() As String
			Get
				Return "Descr_ins"
			End Get
		End Property

		Public ReadOnly Property Unid_ins() As String
			Get
				Return "Unid_ins"
			End Get
		End Property

		Public ReadOnly Property CatIns_ins() As String
			Get
				Return "CatIns_ins"
			End Get
		End Property

		Public ReadOnly Property Anexos_ins() As String
			Get
				Return "Anexos_ins"
			End Get
		End Property

		Public ReadOnly Property IntExt_ins() As String
			Get
				Return "IntExt_ins"
			End Get
		End Property

		Public ReadOnly Property DataCot_ins() As String
			Get
				Return "DataCot_ins"
			End Get
		End Property

		Public ReadOnly Property Estoque_ins() As String
			Get
				Return "Estoque_ins"
			End Get
		End Property

		Public ReadOnly Property G1G2_ins() As String
			Get
				Return "G1G2_ins"
			End Get
		End Property

		Public ReadOnly Property VincReceita_ins() As String
			Get
				Return "VincReceita_ins"
			End Get
		End Property

		Public ReadOnly Property Tipo_ins() As String
			Get
				Return "Tipo_ins"
			End Get
		End Property

		Public ReadOnly Property Encargo_ins() As String
			Get
				Return "Encargo_ins"
			End Get
		End Property

		Public ReadOnly Property PgtoEntPed_ins() As String
			Get
				Return "PgtoEntPed_ins"
			End Get
		End Property

		Public ReadOnly Property EmpTransF_ins() As String
			Get
				Return "EmpTransF_ins"
			End Get
		End Property

		Public ReadOnly Property ObraTransF_ins() As String
			Get
				Return "ObraTransF_ins"
			End Get
		End Property

		Public ReadOnly Property ProdTransF_ins() As String
			Get
				Return "ProdTransF_ins"
			End Get
		End Property

		Public ReadOnly Property ContratoTransF_ins() As String
			Get
				Return "ContratoTransF_ins"
			End Get
		End Property

		Public ReadOnly Property ItemTransF_ins() As String
			Get
				Return "ItemTransF_ins"
			End Get
		End Property

		Public ReadOnly Property PgtoEnc_ins() As String
			Get
				Return "PgtoEnc_ins"
			End Get
		End Property

		Public ReadOnly Property VincDespesa_ins() As String
			Get
				Return "VincDespesa_ins"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants used by the where, aggregate and join builders, by GetPrimaryKeyFields and by
	''' GetInfoData for its NULL tests. Each value equals the parameter name without its "@".
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_ins As String = "Empresa_ins"
		Public Const Obra_ins As String = "Obra_ins"
		Public Const Cod_ins As String = "Cod_ins"
		Public Const Descr_ins As String = "Descr_ins"
		Public Const Unid_ins As String = "Unid_ins"
		Public Const CatIns_ins As String = "CatIns_ins"
		Public Const Anexos_ins As String = "Anexos_ins"
		Public Const IntExt_ins As String = "IntExt_ins"
		Public Const DataCot_ins As String = "DataCot_ins"
		Public Const Estoque_ins As String = "Estoque_ins"
		Public Const G1G2_ins As String = "G1G2_ins"
		Public Const VincReceita_ins As String = "VincReceita_ins"
		Public Const Tipo_ins As String = "Tipo_ins"
		Public Const Encargo_ins As String = "Encargo_ins"
		Public Const PgtoEntPed_ins As String = "PgtoEntPed_ins"
		Public Const EmpTransF_ins As String = "EmpTransF_ins"
		Public Const ObraTransF_ins As String = "ObraTransF_ins"
		Public Const ProdTransF_ins As String = "ProdTransF_ins"
		Public Const ContratoTransF_ins As String = "ContratoTransF_ins"
		Public Const ItemTransF_ins As String = "ItemTransF_ins"
		Public Const PgtoEnc_ins As String = "PgtoEnc_ins"
		Public Const VincDespesa_ins As String = "VincDespesa_ins"
	End Class
#End Region

End Class
