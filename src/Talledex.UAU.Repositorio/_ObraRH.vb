' Maps the ObraRH table onto an entity whose rows are held by SqlClientEntity and exposed through
' DefaultView, with the row key made of Empresa_Orh and Obra_Orh. Rows are loaded with LoadAll or
' LoadByPrimaryKey and positioned with Item, and typed and string properties then read or write
' columns of the current row. AddNew, Insert and Alter first check that the two required strings
' in an ObraRHInfo are present, then copy or apply it, and GetInfoData copies the current row back
' out. The Where, Aggregate and Joins properties build helper objects on first use, and those
' helpers register per-column parameters on the base Query, with cached members so a column is
' registered once until a reset. The INSERT, UPDATE and DELETE commands and the key lookups all
' draw on the same Parameters definitions, so the parameter order in CreateParameters and the key
' order in GetPrimaryKeyFields must stay aligned with the SQL built from them.
Imports System

Imports System.Text

Imports Talledex.UAU.DAL

Imports System.Collections.Specialized

''' <summary>
''' MustInherit, so instances come from a derived class. The loaded rows, the current position and
''' the query builder are reached through MyBase and are not stored in this class.
''' </summary>
Public MustInherit Class _ObraRH
	Inherits SqlClientEntity

	Public Sub New() 
		' Every SQL statement and where registration in this class reads QuerySource rather than a
		' literal, so this assignment points them all at ObraRH. The join tear-offs are the
		' exception: they pass the literal "ObraRH".
		Me.QuerySource = "ObraRH"
	End Sub

	''' <summary>
	''' The parameterless form appends a blank row through the base. The overload that takes an
	''' ObraRHInfo first looks for a loaded row with the same key and appends only when none is
	''' found.
	''' </summary>
	Public Overrides Sub AddNew()
		Call MyBase.AddNew()		
	End Sub

	''' <summary>
	''' Replaces the loaded set with every row of QuerySource. No parameters are bound, so the
	''' statement text is fixed once the constructor has set QuerySource.
	''' </summary>
	Public Function LoadAll() As Boolean

		'Após carregar os dados da tabela ObraRH, armazena na coleção de dados DefaultView.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

	End Function

	''' <summary>
	''' Loads the rows that match the two-part key. The values travel in a ListDictionary keyed by
	''' fresh Parameter objects, in the same Empresa then Obra order that GetPrimaryKeyFields
	''' reports and that GetDeleteCommand appends.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_Orh As Int16, Obra_Orh As String) As Boolean

		Dim listParameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' Each read of Parameters.Empresa_Orh calls CriaADODBAParameter again, so the dictionary
		' keys are the new objects created here, each paired with the caller's value.
		listParameters.Add(_ObraRH.Parameters.Empresa_Orh, Empresa_Orh)
		listParameters.Add(_ObraRH.Parameters.Obra_Orh, Obra_Orh)

		' The text that CriaDeclaracaoParametros produces from the two key parameters comes first,
		' and the SELECT is appended after it. GetDeleteCommand builds its DELETE with the same
		' shape.
		Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' wherePrimaryKey is still empty at this point, so strSQL ends with "WHERE ". The actual
		' condition is concatenated only in the LoadFromSql call below.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

		wherePrimaryKey = Me.GetWherePrimaryKey()	
		' Passing listParameters lets the base bind the caller's values. The result is whatever
		' LoadFromSql reports.
		Return MyBase.LoadFromSql(strSQL & wherePrimaryKey, listParameters)		

	End Function

	<System.Runtime.InteropServices.ComVisibleAttribute(false) > _
	Public Class ColumnNames
		Public Const Empresa_Orh As String = "Empresa_Orh"
		Public Const Obra_Orh As String = "Obra_Orh"
		Public Const Tomador_Orh As String = "Tomador_Orh"
		Public Const CodPesTom_Orh As String = "CodPesTom_Orh"
		Public Const CodGPS_Orh As String = "CodGPS_Orh"
		Public Const CnpjCei_Orh As String = "CnpjCei_Orh"
		Public Const EmpresaProc_Orh As String = "EmpresaProc_Orh"
		Public Const ObraProc_Orh As String = "ObraProc_Orh"
		Public Const Desoneracao_Orh As String = "Desoneracao_Orh"
		Public Const TipoCAEPF_Orh As String = "TipoCAEPF_Orh"
		Public Const TipoLotacaoTrib_Orh As String = "TipoLotacaoTrib_Orh"
		Public Const EmpContratante_Orh As String = "EmpContratante_Orh"
		Public Const EmpProprietario_Orh As String = "EmpProprietario_Orh"
		Public Const IndSubstPatrObra_Orh As String = "IndSubstPatrObra_Orh"
	End Class

	<System.Runtime.InteropServices.ComVisibleAttribute(false) > _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_Orh As UAUADODB.Parameter
			Get
				' SmallInt matches the Int16 used by the Empresa_Orh property, by LoadByPrimaryKey
				' and by Delete.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_Orh", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_Orh As UAUADODB.Parameter
			Get
				' The key's text part is declared as VarChar of length 5. ObraProc_Orh uses the
				' same declaration.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_Orh", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Tomador_Orh As UAUADODB.Parameter
			Get
				' TinyInt holds 0 to 255, the same range as the Byte used by the Tomador_Orh,
				' TipoCAEPF_Orh and IndSubstPatrObra_Orh properties.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tomador_Orh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodPesTom_Orh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesTom_Orh", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodGPS_Orh As UAUADODB.Parameter
			Get
				' VarChar of length 10. CnpjCei_Orh below is declared with 20 and
				' TipoLotacaoTrib_Orh with 2.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodGPS_Orh", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property CnpjCei_Orh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CnpjCei_Orh", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property EmpresaProc_Orh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_Orh", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObraProc_Orh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraProc_Orh", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Desoneracao_Orh As UAUADODB.Parameter
			Get
				' The only Bit column. It pairs with the Boolean Desoneracao_Orh property and its
				' GetBoolean and SetBoolean calls.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Desoneracao_Orh", SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoCAEPF_Orh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoCAEPF_Orh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoLotacaoTrib_Orh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoLotacaoTrib_Orh", SqlDbType.VarChar, 2)
			End Get
		End Property
		Public Shared ReadOnly Property EmpContratante_Orh As UAUADODB.Parameter
			Get
				' Int matches the Int32 properties, as do CodPesTom_Orh and EmpProprietario_Orh.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpContratante_Orh", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpProprietario_Orh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpProprietario_Orh", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IndSubstPatrObra_Orh As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndSubstPatrObra_Orh", SqlDbType.TinyInt, 0)
			End Get
		End Property
	End Class

	''' <summary>
	''' One Field slot per column, held per entity instance through the fields member. No statement
	''' in this class assigns these slots by name; they are only handed to GetField together with
	''' the column name.
	''' </summary>
	Private Class MyFields
		Private _Empresa_Orh As UAUADODB.Field
		Public Property Empresa_Orh() As UAUADODB.Field
			Get
				Return Me._Empresa_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._Empresa_Orh = Value
			End Set
		End Property
		Private _Obra_Orh As UAUADODB.Field
		Public Property Obra_Orh() As UAUADODB.Field
			Get
				Return Me._Obra_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._Obra_Orh = Value
			End Set
		End Property
		Private _Tomador_Orh As UAUADODB.Field
		Public Property Tomador_Orh() As UAUADODB.Field
			Get
				Return Me._Tomador_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._Tomador_Orh = Value
			End Set
		End Property
		Private _CodPesTom_Orh As UAUADODB.Field
		Public Property CodPesTom_Orh() As UAUADODB.Field
			Get
				Return Me._CodPesTom_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._CodPesTom_Orh = Value
			End Set
		End Property
		Private _CodGPS_Orh As UAUADODB.Field
		Public Property CodGPS_Orh() As UAUADODB.Field
			Get
				Return Me._CodGPS_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._CodGPS_Orh = Value
			End Set
		End Property
		Private _CnpjCei_Orh As UAUADODB.Field
		Public Property CnpjCei_Orh() As UAUADODB.Field
			Get
				Return Me._CnpjCei_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._CnpjCei_Orh = Value
			End Set
		End Property
		Private _EmpresaProc_Orh As UAUADODB.Field
		Public Property EmpresaProc_Orh() As UAUADODB.Field
			Get
				Return Me._EmpresaProc_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._EmpresaProc_Orh = Value
			End Set
		End Property
		Private _ObraProc_Orh As UAUADODB.Field
		Public Property ObraProc_Orh() As UAUADODB.Field
			Get
				Return Me._ObraProc_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._ObraProc_Orh = Value
			End Set
		End Property
		Private _Desoneracao_Orh As UAUADODB.Field
		Public Property Desoneracao_Orh() As UAUADODB.Field
			Get
				Return Me._Desoneracao_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._Desoneracao_Orh = Value
			End Set
		End Property
		Private _TipoCAEPF_Orh As UAUADODB.Field
		Public Property TipoCAEPF_Orh() As UAUADODB.Field
			Get
				Return Me._TipoCAEPF_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._TipoCAEPF_Orh = Value
			End Set
		End Property
		Private _TipoLotacaoTrib_Orh As UAUADODB.Field
		Public Property TipoLotacaoTrib_Orh() As UAUADODB.Field
			Get
				Return Me._TipoLotacaoTrib_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._TipoLotacaoTrib_Orh = Value
			End Set
		End Property
		Private _EmpContratante_Orh As UAUADODB.Field
		Public Property EmpContratante_Orh() As UAUADODB.Field
			Get
				Return Me._EmpContratante_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._EmpContratante_Orh = Value
			End Set
		End Property
		Private _EmpProprietario_Orh As UAUADODB.Field
		Public Property EmpProprietario_Orh() As UAUADODB.Field
			Get
				Return Me._EmpProprietario_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._EmpProprietario_Orh = Value
			End Set
		End Property
		Private _IndSubstPatrObra_Orh As UAUADODB.Field
		Public Property IndSubstPatrObra_Orh() As UAUADODB.Field
			Get
				Return Me._IndSubstPatrObra_Orh
			End Get
			Set(Value As UAUADODB.Field)
				Me._IndSubstPatrObra_Orh = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Created with the entity, so each instance keeps its own slots and never shares them with
	''' another instance.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' The typed accessors act on the current row. Each one passes GetField both the MyFields slot
	''' and the column name, then applies the Get or Set pair that matches the column type: Short,
	''' String, Byte, Integer or Boolean. All of them are Overridable, so a derived class can
	''' intercept any single column.
	''' </summary>
	Public Overridable Property Empresa_Orh As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_Orh, "Empresa_Orh"))
		End Get
		Set(Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_Orh, "Empresa_Orh"), Value)
		End Set
	End Property

	''' <summary>
	''' Part of the key, together with Empresa_Orh. Writing it on a loaded row changes the key
	''' values that FindByPrimaryKey and Delete later search with.
	''' </summary>
	Public Overridable Property Obra_Orh As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_Orh, "Obra_Orh"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_Orh, "Obra_Orh"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte accessors, here and for TipoCAEPF_Orh and IndSubstPatrObra_Orh, match the TinyInt
	''' parameters, so values outside 0 to 255 cannot be set through them.
	''' </summary>
	Public Overridable Property Tomador_Orh As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tomador_Orh, "Tomador_Orh"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Tomador_Orh, "Tomador_Orh"), Value)
		End Set
	End Property

	Public Overridable Property CodPesTom_Orh As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesTom_Orh, "CodPesTom_Orh"))
		End Get
		Set(Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesTom_Orh, "CodPesTom_Orh"), Value)
		End Set
	End Property

	Public Overridable Property CodGPS_Orh As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodGPS_Orh, "CodGPS_Orh"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodGPS_Orh, "CodGPS_Orh"), Value)
		End Set
	End Property

	Public Overridable Property CnpjCei_Orh As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CnpjCei_Orh, "CnpjCei_Orh"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CnpjCei_Orh, "CnpjCei_Orh"), Value)
		End Set
	End Property

	Public Overridable Property EmpresaProc_Orh As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaProc_Orh, "EmpresaProc_Orh"))
		End Get
		Set(Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaProc_Orh, "EmpresaProc_Orh"), Value)
		End Set
	End Property

	Public Overridable Property ObraProc_Orh As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObraProc_Orh, "ObraProc_Orh"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ObraProc_Orh, "ObraProc_Orh"), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean view of the Bit column. A null in the column is handled by s_Desoneracao_Orh, not
	''' here.
	''' </summary>
	Public Overridable Property Desoneracao_Orh As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Desoneracao_Orh, "Desoneracao_Orh"))
		End Get
		Set(Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.Desoneracao_Orh, "Desoneracao_Orh"), Value)
		End Set
	End Property

	Public Overridable Property TipoCAEPF_Orh As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoCAEPF_Orh, "TipoCAEPF_Orh"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoCAEPF_Orh, "TipoCAEPF_Orh"), Value)
		End Set
	End Property

	Public Overridable Property TipoLotacaoTrib_Orh As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoLotacaoTrib_Orh, "TipoLotacaoTrib_Orh"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoLotacaoTrib_Orh, "TipoLotacaoTrib_Orh"), Value)
		End Set
	End Property

	Public Overridable Property EmpContratante_Orh As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.EmpContratante_Orh, "EmpContratante_Orh"))
		End Get
		Set(Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.EmpContratante_Orh, "EmpContratante_Orh"), Value)
		End Set
	End Property

	Public Overridable Property EmpProprietario_Orh As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.EmpProprietario_Orh, "EmpProprietario_Orh"))
		End Get
		Set(Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.EmpProprietario_Orh, "EmpProprietario_Orh"), Value)
		End Set
	End Property

	Public Overridable Property IndSubstPatrObra_Orh As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.IndSubstPatrObra_Orh, "IndSubstPatrObra_Orh"))
		End Get
		Set(Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.IndSubstPatrObra_Orh, "IndSubstPatrObra_Orh"), Value)
		End Set
	End Property

	''' <summary>
	''' The string views map null to "" in both directions. Reading a null column gives "". Writing
	''' "" calls SetColumnNull. Any other text is converted by the matching Set...AsString helper
	''' and stored through the typed property, so writing "12" here ends up in the Empresa_Orh
	''' setter.
	''' </summary>
	Public Overridable Property s_Empresa_Orh As String
		Get
			If (MyBase.IsColumnNull("Empresa_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_Orh, "Empresa_Orh"))
			End If
		End Get
		Set(Value As String)
			' With "=", Visual Basic treats Nothing as equal to String.Empty, so assigning Nothing
			' also makes the column null.
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Empresa_Orh")
			Else
				Me.Empresa_Orh = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns this means an empty string can never be stored through the s_ property,
	''' because it turns into null.
	''' </summary>
	Public Overridable Property s_Obra_Orh As String
		Get
			If (MyBase.IsColumnNull("Obra_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_Orh, "Obra_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Obra_Orh")
			Else
				' The value passes through SetStringAsString before the typed setter, so any
				' conversion that helper applies also happens here.
				Me.Obra_Orh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null mapping as above. The text is converted by SetByteAsString, and the byte is then
	''' stored through the Byte property.
	''' </summary>
	Public Overridable Property s_Tomador_Orh As String
		Get
			If (MyBase.IsColumnNull("Tomador_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tomador_Orh, "Tomador_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Tomador_Orh")
			Else
				Me.Tomador_Orh = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer variant of the same pattern, shared by s_EmpContratante_Orh and
	''' s_EmpProprietario_Orh.
	''' </summary>
	Public Overridable Property s_CodPesTom_Orh As String
		Get
			If (MyBase.IsColumnNull("CodPesTom_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesTom_Orh, "CodPesTom_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("CodPesTom_Orh")
			Else
				Me.CodPesTom_Orh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodGPS_Orh As String
		Get
			If (MyBase.IsColumnNull("CodGPS_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodGPS_Orh, "CodGPS_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("CodGPS_Orh")
			Else
				Me.CodGPS_Orh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CnpjCei_Orh As String
		Get
			If (MyBase.IsColumnNull("CnpjCei_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CnpjCei_Orh, "CnpjCei_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("CnpjCei_Orh")
			Else
				Me.CnpjCei_Orh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaProc_Orh As String
		Get
			If (MyBase.IsColumnNull("EmpresaProc_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaProc_Orh, "EmpresaProc_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("EmpresaProc_Orh")
			Else
				Me.EmpresaProc_Orh = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraProc_Orh As String
		Get
			If (MyBase.IsColumnNull("ObraProc_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraProc_Orh, "ObraProc_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("ObraProc_Orh")
			Else
				Me.ObraProc_Orh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Boolean column also gets the "" to null mapping, so a caller can clear it, which the
	''' Boolean property alone cannot do.
	''' </summary>
	Public Overridable Property s_Desoneracao_Orh As String
		Get
			If (MyBase.IsColumnNull("Desoneracao_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Desoneracao_Orh, "Desoneracao_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("Desoneracao_Orh")
			Else
				Me.Desoneracao_Orh = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoCAEPF_Orh As String
		Get
			If (MyBase.IsColumnNull("TipoCAEPF_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoCAEPF_Orh, "TipoCAEPF_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("TipoCAEPF_Orh")
			Else
				Me.TipoCAEPF_Orh = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoLotacaoTrib_Orh As String
		Get
			If (MyBase.IsColumnNull("TipoLotacaoTrib_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoLotacaoTrib_Orh, "TipoLotacaoTrib_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("TipoLotacaoTrib_Orh")
			Else
				Me.TipoLotacaoTrib_Orh = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpContratante_Orh As String
		Get
			If (MyBase.IsColumnNull("EmpContratante_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.EmpContratante_Orh, "EmpContratante_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("EmpContratante_Orh")
			Else
				Me.EmpContratante_Orh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpProprietario_Orh As String
		Get
			If (MyBase.IsColumnNull("EmpProprietario_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.EmpProprietario_Orh, "EmpProprietario_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("EmpProprietario_Orh")
			Else
				Me.EmpProprietario_Orh = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IndSubstPatrObra_Orh As String
		Get
			If (MyBase.IsColumnNull("IndSubstPatrObra_Orh") = True) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IndSubstPatrObra_Orh, "IndSubstPatrObra_Orh"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				MyBase.SetColumnNull("IndSubstPatrObra_Orh")
			Else
				Me.IndSubstPatrObra_Orh = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property


#Region "WhereClause"
    ''' <summary>
    ''' Created on first read and reused for the life of the entity. The clause holds Me as its
    ''' entity, so every where parameter it creates lands in this entity's Query.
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
	''' Stays Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing 
 
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Built on first read and kept, so every TearOff access goes through one object bound to
		''' this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOffWhereParameter class"
		<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_Orh() As WhereParameter
				Get
					' Pairs the constant column name with a fresh Parameter carrying the SQL type
					' and size.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Orh, Parameters.Empresa_Orh)
					' Registration happens inside the getter, so merely reading the property
					' changes the query even if the returned object is never used.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Orh, Parameters.Obra_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tomador_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tomador_Orh, Parameters.Tomador_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesTom_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesTom_Orh, Parameters.CodPesTom_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodGPS_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGPS_Orh, Parameters.CodGPS_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CnpjCei_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CnpjCei_Orh, Parameters.CnpjCei_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_Orh, Parameters.EmpresaProc_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_Orh, Parameters.ObraProc_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desoneracao_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desoneracao_Orh, Parameters.Desoneracao_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCAEPF_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCAEPF_Orh, Parameters.TipoCAEPF_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoLotacaoTrib_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoLotacaoTrib_Orh, Parameters.TipoLotacaoTrib_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpContratante_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpContratante_Orh, Parameters.EmpContratante_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpProprietario_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpProprietario_Orh, Parameters.EmpProprietario_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndSubstPatrObra_Orh() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IndSubstPatrObra_Orh, Parameters.IndSubstPatrObra_Orh)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The nested class reads _clause._entity, a private member of WhereClause. Visual
			''' Basic allows this because the class is nested inside WhereClause.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read goes through TearOff, which registers the parameter, and the result is
		''' kept. Later reads return the same object without registering again. Reading
		''' Where.Obra_Orh three times leaves one Obra_Orh condition, while reading
		''' Where.TearOff.Obra_Orh three times leaves three.
		''' </summary>
		Public ReadOnly Property Empresa_Orh() As WhereParameter 
			Get
				If _Empresa_Orh_W Is Nothing Then
					_Empresa_Orh_W = TearOff.Empresa_Orh
				End If
				Return _Empresa_Orh_W
			End Get
		End Property

		Public ReadOnly Property Obra_Orh() As WhereParameter 
			Get
				If _Obra_Orh_W Is Nothing Then
					_Obra_Orh_W = TearOff.Obra_Orh
				End If
				Return _Obra_Orh_W
			End Get
		End Property

		Public ReadOnly Property Tomador_Orh() As WhereParameter 
			Get
				If _Tomador_Orh_W Is Nothing Then
					_Tomador_Orh_W = TearOff.Tomador_Orh
				End If
				Return _Tomador_Orh_W
			End Get
		End Property

		Public ReadOnly Property CodPesTom_Orh() As WhereParameter 
			Get
				If _CodPesTom_Orh_W Is Nothing Then
					_CodPesTom_Orh_W = TearOff.CodPesTom_Orh
				End If
				Return _CodPesTom_Orh_W
			End Get
		End Property

		Public ReadOnly Property CodGPS_Orh() As WhereParameter 
			Get
				If _CodGPS_Orh_W Is Nothing Then
					_CodGPS_Orh_W = TearOff.CodGPS_Orh
				End If
				Return _CodGPS_Orh_W
			End Get
		End Property

		Public ReadOnly Property CnpjCei_Orh() As WhereParameter 
			Get
				If _CnpjCei_Orh_W Is Nothing Then
					_CnpjCei_Orh_W = TearOff.CnpjCei_Orh
				End If
				Return _CnpjCei_Orh_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Orh() As WhereParameter 
			Get
				If _EmpresaProc_Orh_W Is Nothing Then
					_EmpresaProc_Orh_W = TearOff.EmpresaProc_Orh
				End If
				Return _EmpresaProc_Orh_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_Orh() As WhereParameter 
			Get
				If _ObraProc_Orh_W Is Nothing Then
					_ObraProc_Orh_W = TearOff.ObraProc_Orh
				End If
				Return _ObraProc_Orh_W
			End Get
		End Property

		Public ReadOnly Property Desoneracao_Orh() As WhereParameter 
			Get
				If _Desoneracao_Orh_W Is Nothing Then
					_Desoneracao_Orh_W = TearOff.Desoneracao_Orh
				End If
				Return _Desoneracao_Orh_W
			End Get
		End Property

		Public ReadOnly Property TipoCAEPF_Orh() As WhereParameter 
			Get
				If _TipoCAEPF_Orh_W Is Nothing Then
					_TipoCAEPF_Orh_W = TearOff.TipoCAEPF_Orh
				End If
				Return _TipoCAEPF_Orh_W
			End Get
		End Property

		Public ReadOnly Property TipoLotacaoTrib_Orh() As WhereParameter 
			Get
				If _TipoLotacaoTrib_Orh_W Is Nothing Then
					_TipoLotacaoTrib_Orh_W = TearOff.TipoLotacaoTrib_Orh
				End If
				Return _TipoLotacaoTrib_Orh_W
			End Get
		End Property

		Public ReadOnly Property EmpContratante_Orh() As WhereParameter 
			Get
				If _EmpContratante_Orh_W Is Nothing Then
					_EmpContratante_Orh_W = TearOff.EmpContratante_Orh
				End If
				Return _EmpContratante_Orh_W
			End Get
		End Property

		Public ReadOnly Property EmpProprietario_Orh() As WhereParameter 
			Get
				If _EmpProprietario_Orh_W Is Nothing Then
					_EmpProprietario_Orh_W = TearOff.EmpProprietario_Orh
				End If
				Return _EmpProprietario_Orh_W
			End Get
		End Property

		Public ReadOnly Property IndSubstPatrObra_Orh() As WhereParameter 
			Get
				If _IndSubstPatrObra_Orh_W Is Nothing Then
					_IndSubstPatrObra_Orh_W = TearOff.IndSubstPatrObra_Orh
				End If
				Return _IndSubstPatrObra_Orh_W
			End Get
		End Property


		''' <summary>
		''' Caches behind the properties above. They stay Nothing until first read and are cleared
		''' again only by WhereClauseReset.
		''' </summary>
		Private _Empresa_Orh_W As WhereParameter = Nothing
		Private _Obra_Orh_W As WhereParameter = Nothing
		Private _Tomador_Orh_W As WhereParameter = Nothing
		Private _CodPesTom_Orh_W As WhereParameter = Nothing
		Private _CodGPS_Orh_W As WhereParameter = Nothing
		Private _CnpjCei_Orh_W As WhereParameter = Nothing
		Private _EmpresaProc_Orh_W As WhereParameter = Nothing
		Private _ObraProc_Orh_W As WhereParameter = Nothing
		Private _Desoneracao_Orh_W As WhereParameter = Nothing
		Private _TipoCAEPF_Orh_W As WhereParameter = Nothing
		Private _TipoLotacaoTrib_Orh_W As WhereParameter = Nothing
		Private _EmpContratante_Orh_W As WhereParameter = Nothing
		Private _EmpProprietario_Orh_W As WhereParameter = Nothing
		Private _IndSubstPatrObra_Orh_W As WhereParameter = Nothing


		''' <summary>
		''' Clears the caches and flushes the query's where parameters together. Clearing only the
		''' caches would leave the old conditions in the query. Flushing only would leave the caches
		''' returning parameters that the query no longer holds, and those parameters would never be
		''' registered again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_Orh_W = Nothing
			_Obra_Orh_W = Nothing
			_Tomador_Orh_W = Nothing
			_CodPesTom_Orh_W = Nothing
			_CodGPS_Orh_W = Nothing
			_CnpjCei_Orh_W = Nothing
			_EmpresaProc_Orh_W = Nothing
			_ObraProc_Orh_W = Nothing
			_Desoneracao_Orh_W = Nothing
			_TipoCAEPF_Orh_W = Nothing
			_TipoLotacaoTrib_Orh_W = Nothing
			_EmpContratante_Orh_W = Nothing
			_EmpProprietario_Orh_W = Nothing
			_IndSubstPatrObra_Orh_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity 
		Private _tearOff As TearOffWhereParameter
    End Class
#End Region	

#Region "AggregateClause"
    ''' <summary>
    ''' Same lazy pattern as Where. Aggregate parameters go to this entity's Query through
    ''' AddAggregateParameter.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
       
            Return _aggregateClause 
        End Get
    End Property
	
	Private _aggregateClause As AggregateClause = Nothing 
 
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per clause and reused.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameterTearOff"
		<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Orh, Parameters.Empresa_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Orh, Parameters.Obra_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tomador_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tomador_Orh, Parameters.Tomador_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesTom_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesTom_Orh, Parameters.CodPesTom_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodGPS_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGPS_Orh, Parameters.CodGPS_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CnpjCei_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CnpjCei_Orh, Parameters.CnpjCei_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc_Orh, Parameters.EmpresaProc_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_Orh, Parameters.ObraProc_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Desoneracao_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desoneracao_Orh, Parameters.Desoneracao_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCAEPF_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCAEPF_Orh, Parameters.TipoCAEPF_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoLotacaoTrib_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoLotacaoTrib_Orh, Parameters.TipoLotacaoTrib_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpContratante_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpContratante_Orh, Parameters.EmpContratante_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpProprietario_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpProprietario_Orh, Parameters.EmpProprietario_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IndSubstPatrObra_Orh() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndSubstPatrObra_Orh, Parameters.IndSubstPatrObra_Orh)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the parameter through TearOff and caches it. Later reads reuse
		''' it, so the aggregate is added once until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_Orh() As AggregateParameter 
			Get
				If _Empresa_Orh_W Is Nothing Then
					_Empresa_Orh_W = TearOff.Empresa_Orh
				End If
				Return _Empresa_Orh_W
			End Get
		End Property

		Public ReadOnly Property Obra_Orh() As AggregateParameter 
			Get
				If _Obra_Orh_W Is Nothing Then
					_Obra_Orh_W = TearOff.Obra_Orh
				End If
				Return _Obra_Orh_W
			End Get
		End Property

		Public ReadOnly Property Tomador_Orh() As AggregateParameter 
			Get
				If _Tomador_Orh_W Is Nothing Then
					_Tomador_Orh_W = TearOff.Tomador_Orh
				End If
				Return _Tomador_Orh_W
			End Get
		End Property

		Public ReadOnly Property CodPesTom_Orh() As AggregateParameter 
			Get
				If _CodPesTom_Orh_W Is Nothing Then
					_CodPesTom_Orh_W = TearOff.CodPesTom_Orh
				End If
				Return _CodPesTom_Orh_W
			End Get
		End Property

		Public ReadOnly Property CodGPS_Orh() As AggregateParameter 
			Get
				If _CodGPS_Orh_W Is Nothing Then
					_CodGPS_Orh_W = TearOff.CodGPS_Orh
				End If
				Return _CodGPS_Orh_W
			End Get
		End Property

		Public ReadOnly Property CnpjCei_Orh() As AggregateParameter 
			Get
				If _CnpjCei_Orh_W Is Nothing Then
					_CnpjCei_Orh_W = TearOff.CnpjCei_Orh
				End If
				Return _CnpjCei_Orh_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Orh() As AggregateParameter 
			Get
				If _EmpresaProc_Orh_W Is Nothing Then
					_EmpresaProc_Orh_W = TearOff.EmpresaProc_Orh
				End If
				Return _EmpresaProc_Orh_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_Orh() As AggregateParameter 
			Get
				If _ObraProc_Orh_W Is Nothing Then
					_ObraProc_Orh_W = TearOff.ObraProc_Orh
				End If
				Return _ObraProc_Orh_W
			End Get
		End Property

		Public ReadOnly Property Desoneracao_Orh() As AggregateParameter 
			Get
				If _Desoneracao_Orh_W Is Nothing Then
					_Desoneracao_Orh_W = TearOff.Desoneracao_Orh
				End If
				Return _Desoneracao_Orh_W
			End Get
		End Property

		Public ReadOnly Property TipoCAEPF_Orh() As AggregateParameter 
			Get
				If _TipoCAEPF_Orh_W Is Nothing Then
					_TipoCAEPF_Orh_W = TearOff.TipoCAEPF_Orh
				End If
				Return _TipoCAEPF_Orh_W
			End Get
		End Property

		Public ReadOnly Property TipoLotacaoTrib_Orh() As AggregateParameter 
			Get
				If _TipoLotacaoTrib_Orh_W Is Nothing Then
					_TipoLotacaoTrib_Orh_W = TearOff.TipoLotacaoTrib_Orh
				End If
				Return _TipoLotacaoTrib_Orh_W
			End Get
		End Property

		Public ReadOnly Property EmpContratante_Orh() As AggregateParameter 
			Get
				If _EmpContratante_Orh_W Is Nothing Then
					_EmpContratante_Orh_W = TearOff.EmpContratante_Orh
				End If
				Return _EmpContratante_Orh_W
			End Get
		End Property

		Public ReadOnly Property EmpProprietario_Orh() As AggregateParameter 
			Get
				If _EmpProprietario_Orh_W Is Nothing Then
					_EmpProprietario_Orh_W = TearOff.EmpProprietario_Orh
				End If
				Return _EmpProprietario_Orh_W
			End Get
		End Property

		Public ReadOnly Property IndSubstPatrObra_Orh() As AggregateParameter 
			Get
				If _IndSubstPatrObra_Orh_W Is Nothing Then
					_IndSubstPatrObra_Orh_W = TearOff.IndSubstPatrObra_Orh
				End If
				Return _IndSubstPatrObra_Orh_W
			End Get
		End Property


		''' <summary>
		''' Nothing until first read, and reset together in AggregateClauseReset.
		''' </summary>
		Private _Empresa_Orh_W As AggregateParameter = Nothing
		Private _Obra_Orh_W As AggregateParameter = Nothing
		Private _Tomador_Orh_W As AggregateParameter = Nothing
		Private _CodPesTom_Orh_W As AggregateParameter = Nothing
		Private _CodGPS_Orh_W As AggregateParameter = Nothing
		Private _CnpjCei_Orh_W As AggregateParameter = Nothing
		Private _EmpresaProc_Orh_W As AggregateParameter = Nothing
		Private _ObraProc_Orh_W As AggregateParameter = Nothing
		Private _Desoneracao_Orh_W As AggregateParameter = Nothing
		Private _TipoCAEPF_Orh_W As AggregateParameter = Nothing
		Private _TipoLotacaoTrib_Orh_W As AggregateParameter = Nothing
		Private _EmpContratante_Orh_W As AggregateParameter = Nothing
		Private _EmpProprietario_Orh_W As AggregateParameter = Nothing
		Private _IndSubstPatrObra_Orh_W As AggregateParameter = Nothing


		''' <summary>
		''' The caches and the query's aggregate list are cleared together, for the same reason as
		''' in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_Orh_W = Nothing
		_Obra_Orh_W = Nothing
		_Tomador_Orh_W = Nothing
		_CodPesTom_Orh_W = Nothing
		_CodGPS_Orh_W = Nothing
		_CnpjCei_Orh_W = Nothing
		_EmpresaProc_Orh_W = Nothing
		_ObraProc_Orh_W = Nothing
		_Desoneracao_Orh_W = Nothing
		_TipoCAEPF_Orh_W = Nothing
		_TipoLotacaoTrib_Orh_W = Nothing
		_EmpContratante_Orh_W = Nothing
		_EmpProprietario_Orh_W = Nothing
		_IndSubstPatrObra_Orh_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity 
		Private _tearOff As TearOffAggregateParameter
    End Class
#End Region	


#Region "Funções COM"
	Private _ObraRHColumnNames as ObraRHColumnNames 
	''' <summary>
	''' Returns one ObraRHColumnNames per entity, created on first call and reused after that.
	''' </summary>
	Public Function ColumnNamesCOM() As ObraRHColumnNames
		If (_ObraRHColumnNames Is Nothing) Then
			_ObraRHColumnNames = New ObraRHColumnNames() 
		End If 
		Return _ObraRHColumnNames
	End Function

	''' <summary>
	''' ComClass exposes this wrapper to COM. Its properties simply return the ColumnNames
	''' constants, giving COM callers the names that the ComVisible(false) classes hide from them.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class ObraRHColumnNames

	#Region "ObraRHColumnNames"
		Public ReadOnly Property Empresa_Orh As String
			Get
				Return ColumnNames.Empresa_Orh
			End Get
		End Property
		Public ReadOnly Property Obra_Orh As String
			Get
				Return ColumnNames.Obra_Orh
			End Get
		End Property
		Public ReadOnly Property Tomador_Orh As String
			Get
				Return ColumnNames.Tomador_Orh
			End Get
		End Property
		Public ReadOnly Property CodPesTom_Orh As String
			Get
				Return ColumnNames.CodPesTom_Orh
			End Get
		End Property
		Public ReadOnly Property CodGPS_Orh As String
			Get
				Return ColumnNames.CodGPS_Orh
			End Get
		End Property
		Public ReadOnly Property CnpjCei_Orh As String
			Get
				Return ColumnNames.CnpjCei_Orh
			End Get
		End Property
		Public ReadOnly Property EmpresaProc_Orh As String
			Get
				Return ColumnNames.EmpresaProc_Orh
			End Get
		End Property
		Public ReadOnly Property ObraProc_Orh As String
			Get
				Return ColumnNames.ObraProc_Orh
			End Get
		End Property
		Public ReadOnly Property Desoneracao_Orh As String
			Get
				Return ColumnNames.Desoneracao_Orh
			End Get
		End Property
		Public ReadOnly Property TipoCAEPF_Orh As String
			Get
				Return ColumnNames.TipoCAEPF_Orh
			End Get
		End Property
		Public ReadOnly Property TipoLotacaoTrib_Orh As String
			Get
				Return ColumnNames.TipoLotacaoTrib_Orh
			End Get
		End Property
		Public ReadOnly Property EmpContratante_Orh As String
			Get
				Return ColumnNames.EmpContratante_Orh
			End Get
		End Property
		Public ReadOnly Property EmpProprietario_Orh As String
			Get
				Return ColumnNames.EmpProprietario_Orh
			End Get
		End Property
		Public ReadOnly Property IndSubstPatrObra_Orh As String
			Get
				Return ColumnNames.IndSubstPatrObra_Orh
			End Get
		End Property
	#End Region

	End Class		
#End Region	

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
    Public Class JoinClause
		''' <summary>
		''' Keeps the JoinParameter that all conditions and result columns are applied to.
		''' </summary>
		Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		#Region "JoinClauseTearOff"
		<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Empresa_Orh") Then
					where = _clause.JoinConditions("Empresa_Orh")
				Else
					' A new condition defaults to the Equal operand and names its table with the
					' literal "ObraRH" instead of QuerySource.
					where = New JoinCondition(ColumnNames.Empresa_Orh, Parameters.Empresa_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Obra_Orh") Then
					where = _clause.JoinConditions("Obra_Orh")
				Else
					where = New JoinCondition(ColumnNames.Obra_Orh, Parameters.Obra_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Tomador_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Tomador_Orh") Then
					where = _clause.JoinConditions("Tomador_Orh")
				Else
					where = New JoinCondition(ColumnNames.Tomador_Orh, Parameters.Tomador_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesTom_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("CodPesTom_Orh") Then
					where = _clause.JoinConditions("CodPesTom_Orh")
				Else
					where = New JoinCondition(ColumnNames.CodPesTom_Orh, Parameters.CodPesTom_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodGPS_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("CodGPS_Orh") Then
					where = _clause.JoinConditions("CodGPS_Orh")
				Else
					where = New JoinCondition(ColumnNames.CodGPS_Orh, Parameters.CodGPS_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CnpjCei_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("CnpjCei_Orh") Then
					where = _clause.JoinConditions("CnpjCei_Orh")
				Else
					where = New JoinCondition(ColumnNames.CnpjCei_Orh, Parameters.CnpjCei_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("EmpresaProc_Orh") Then
					where = _clause.JoinConditions("EmpresaProc_Orh")
				Else
					where = New JoinCondition(ColumnNames.EmpresaProc_Orh, Parameters.EmpresaProc_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ObraProc_Orh") Then
					where = _clause.JoinConditions("ObraProc_Orh")
				Else
					where = New JoinCondition(ColumnNames.ObraProc_Orh, Parameters.ObraProc_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Desoneracao_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Desoneracao_Orh") Then
					where = _clause.JoinConditions("Desoneracao_Orh")
				Else
					where = New JoinCondition(ColumnNames.Desoneracao_Orh, Parameters.Desoneracao_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCAEPF_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("TipoCAEPF_Orh") Then
					where = _clause.JoinConditions("TipoCAEPF_Orh")
				Else
					where = New JoinCondition(ColumnNames.TipoCAEPF_Orh, Parameters.TipoCAEPF_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoLotacaoTrib_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("TipoLotacaoTrib_Orh") Then
					where = _clause.JoinConditions("TipoLotacaoTrib_Orh")
				Else
					where = New JoinCondition(ColumnNames.TipoLotacaoTrib_Orh, Parameters.TipoLotacaoTrib_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpContratante_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("EmpContratante_Orh") Then
					where = _clause.JoinConditions("EmpContratante_Orh")
				Else
					where = New JoinCondition(ColumnNames.EmpContratante_Orh, Parameters.EmpContratante_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpProprietario_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("EmpProprietario_Orh") Then
					where = _clause.JoinConditions("EmpProprietario_Orh")
				Else
					where = New JoinCondition(ColumnNames.EmpProprietario_Orh, Parameters.EmpProprietario_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property IndSubstPatrObra_Orh() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("IndSubstPatrObra_Orh") Then
					where = _clause.JoinConditions("IndSubstPatrObra_Orh")
				Else
					where = New JoinCondition(ColumnNames.IndSubstPatrObra_Orh, Parameters.IndSubstPatrObra_Orh,"",WhereParameter.Operand.Equal,false,nothing,"ObraRH")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


			''' <summary>
			''' The JoinParameter being edited. It is the same object the enclosing JoinClause
			''' wraps.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Created on first read over the same JoinParameter, so the tear-off and the cached
		''' properties share one JoinConditions collection.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property


		''' <summary>
		''' Both result-column methods pass straight through to the JoinParameter. They keep no
		''' record in this class.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub   
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub  

		''' <summary>
		''' Protected, so only a class derived from JoinClause can call it. The dictionary and the
		''' per-column caches are cleared together; otherwise a cached condition would outlive its
		''' removal from JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions() 
			_joinparameter.JoinConditions.Clear() 
			_Empresa_Orh_J = Nothing
			_Obra_Orh_J = Nothing
			_Tomador_Orh_J = Nothing
			_CodPesTom_Orh_J = Nothing
			_CodGPS_Orh_J = Nothing
			_CnpjCei_Orh_J = Nothing
			_EmpresaProc_Orh_J = Nothing
			_ObraProc_Orh_J = Nothing
			_Desoneracao_Orh_J = Nothing
			_TipoCAEPF_Orh_J = Nothing
			_TipoLotacaoTrib_Orh_J = Nothing
			_EmpContratante_Orh_J = Nothing
			_EmpProprietario_Orh_J = Nothing
			_IndSubstPatrObra_Orh_J = Nothing
		End Sub 

      ''' <summary>
      ''' Adds or reuses a condition keyed by a column of another join. The key is built from the
      ''' parameter's name, and FromJoinClause decides whether that key is qualified with the other
      ''' join's alias.
      ''' </summary>
      Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter , _
			 Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim JoinFieldFrom As String
		
		If (FromJoinClause Is Nothing) Then
			' Without a source clause the key is just the column name: "@Obra_Orh" becomes
			' "Obra_Orh".
			JoinFieldFrom = ColumnParameter.Name.Replace("@", "")
		Else
			' With a source clause whose alias is B, the key becomes "[B].[Obra_Orh]". The lookup
			' below then uses that qualified text rather than the plain name.
			JoinFieldFrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		Dim TearOffJoin As JoinCondition		
		' An existing condition is returned unchanged. Operand is used only when a condition is
		' created, so a later call with a different operand gets back the first condition as it
		' was.
		If (_joinparameter.JoinConditions.ContainsKey( JoinFieldFrom) = TRUE) Then
			TearOffJoin = _joinparameter.JoinConditions(JoinFieldFrom)
		Else
			' The table argument is Nothing here, while the per-column tear-offs pass "ObraRH".
			TearOffJoin = New JoinCondition( JoinFieldFrom, ColumnParameter,"",Operand,FALSE,NOTHING,NOTHING)
			_joinparameter.AddJoinCondition(TearOffJoin)
		End If
		
		Return TearOffJoin
		End Function

		''' <summary>
		''' The first read takes the condition from TearOff, which finds or creates it, and caches
		''' it in this wrapper only.
		''' </summary>
		Public ReadOnly Property Empresa_Orh() As JoinCondition
			Get
				If _Empresa_Orh_J Is Nothing Then
					_Empresa_Orh_J = TearOff.Empresa_Orh
				End If
				Return _Empresa_Orh_J
			End Get
		End Property

		Public ReadOnly Property Obra_Orh() As JoinCondition
			Get
				If _Obra_Orh_J Is Nothing Then
					_Obra_Orh_J = TearOff.Obra_Orh
				End If
				Return _Obra_Orh_J
			End Get
		End Property

		Public ReadOnly Property Tomador_Orh() As JoinCondition
			Get
				If _Tomador_Orh_J Is Nothing Then
					_Tomador_Orh_J = TearOff.Tomador_Orh
				End If
				Return _Tomador_Orh_J
			End Get
		End Property

		Public ReadOnly Property CodPesTom_Orh() As JoinCondition
			Get
				If _CodPesTom_Orh_J Is Nothing Then
					_CodPesTom_Orh_J = TearOff.CodPesTom_Orh
				End If
				Return _CodPesTom_Orh_J
			End Get
		End Property

		Public ReadOnly Property CodGPS_Orh() As JoinCondition
			Get
				If _CodGPS_Orh_J Is Nothing Then
					_CodGPS_Orh_J = TearOff.CodGPS_Orh
				End If
				Return _CodGPS_Orh_J
			End Get
		End Property

		Public ReadOnly Property CnpjCei_Orh() As JoinCondition
			Get
				If _CnpjCei_Orh_J Is Nothing Then
					_CnpjCei_Orh_J = TearOff.CnpjCei_Orh
				End If
				Return _CnpjCei_Orh_J
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Orh() As JoinCondition
			Get
				If _EmpresaProc_Orh_J Is Nothing Then
					_EmpresaProc_Orh_J = TearOff.EmpresaProc_Orh
				End If
				Return _EmpresaProc_Orh_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_Orh() As JoinCondition
			Get
				If _ObraProc_Orh_J Is Nothing Then
					_ObraProc_Orh_J = TearOff.ObraProc_Orh
				End If
				Return _ObraProc_Orh_J
			End Get
		End Property

		Public ReadOnly Property Desoneracao_Orh() As JoinCondition
			Get
				If _Desoneracao_Orh_J Is Nothing Then
					_Desoneracao_Orh_J = TearOff.Desoneracao_Orh
				End If
				Return _Desoneracao_Orh_J
			End Get
		End Property

		Public ReadOnly Property TipoCAEPF_Orh() As JoinCondition
			Get
				If _TipoCAEPF_Orh_J Is Nothing Then
					_TipoCAEPF_Orh_J = TearOff.TipoCAEPF_Orh
				End If
				Return _TipoCAEPF_Orh_J
			End Get
		End Property

		Public ReadOnly Property TipoLotacaoTrib_Orh() As JoinCondition
			Get
				If _TipoLotacaoTrib_Orh_J Is Nothing Then
					_TipoLotacaoTrib_Orh_J = TearOff.TipoLotacaoTrib_Orh
				End If
				Return _TipoLotacaoTrib_Orh_J
			End Get
		End Property

		Public ReadOnly Property EmpContratante_Orh() As JoinCondition
			Get
				If _EmpContratante_Orh_J Is Nothing Then
					_EmpContratante_Orh_J = TearOff.EmpContratante_Orh
				End If
				Return _EmpContratante_Orh_J
			End Get
		End Property

		Public ReadOnly Property EmpProprietario_Orh() As JoinCondition
			Get
				If _EmpProprietario_Orh_J Is Nothing Then
					_EmpProprietario_Orh_J = TearOff.EmpProprietario_Orh
				End If
				Return _EmpProprietario_Orh_J
			End Get
		End Property

		Public ReadOnly Property IndSubstPatrObra_Orh() As JoinCondition
			Get
				If _IndSubstPatrObra_Orh_J Is Nothing Then
					_IndSubstPatrObra_Orh_J = TearOff.IndSubstPatrObra_Orh
				End If
				Return _IndSubstPatrObra_Orh_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches. A JoinClause returned by a later Joins lookup starts with all of
		''' them Nothing.
		''' </summary>
		Private _Empresa_Orh_J As JoinCondition = Nothing
		Private _Obra_Orh_J As JoinCondition = Nothing
		Private _Tomador_Orh_J As JoinCondition = Nothing
		Private _CodPesTom_Orh_J As JoinCondition = Nothing
		Private _CodGPS_Orh_J As JoinCondition = Nothing
		Private _CnpjCei_Orh_J As JoinCondition = Nothing
		Private _EmpresaProc_Orh_J As JoinCondition = Nothing
		Private _ObraProc_Orh_J As JoinCondition = Nothing
		Private _Desoneracao_Orh_J As JoinCondition = Nothing
		Private _TipoCAEPF_Orh_J As JoinCondition = Nothing
		Private _TipoLotacaoTrib_Orh_J As JoinCondition = Nothing
		Private _EmpContratante_Orh_J As JoinCondition = Nothing
		Private _EmpProprietario_Orh_J As JoinCondition = Nothing
		Private _IndSubstPatrObra_Orh_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class


    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy 
        Inherits DynamicQuery.ListJoinsParameter 

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause 
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property 
    End Class
	Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first read, creates the proxy list and hands it to the query with SetJoins. The query and
    ''' this property then share one list for the rest of the entity's life.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get 
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy() 
                MyBase.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter)) 
            End If
            Return _joins
        End Get 
    End Property 

#End Region
	

#Region "Funções Auxiliares"
	
	 ''' <summary>
	 ''' Runs only the not-null check. A bare Throw rethrows the original exception with its stack
	 ''' trace intact.
	 ''' </summary>
	 Private Sub ValidaDados(objObraRHInfo As ObraRHInfo)
 
		Try
			'Valida as constraints NOT NULL
			ValidaDadosNotNull(objObraRHInfo)
	
		Catch ex As Exception
			Throw
		End Try
	 End Sub

	 Private Sub ValidaDELETE(Empresa_Orh As Int16, Obra_Orh As string)
	 End Sub

	''' <summary>
	''' Builds a comma-terminated list of the required fields that are Nothing and throws once with
	''' all of them. When both are missing, the message argument is "Obra_Orh,ObraProc_Orh,".
	''' </summary>
	Private Sub ValidaDadosNotNull(objObraRHInfo As ObraRHInfo)
		Dim erro As String = ""
		Try
			' Only these two string fields are checked. The numeric and Boolean fields are value
			' types and cannot be Nothing.
			If(objObraRHInfo.Obra_Orh Is Nothing) Then
				 erro = erro + "Obra_Orh,"
			End If
			If(objObraRHInfo.ObraProc_Orh Is Nothing) Then
				 erro = erro + "ObraProc_Orh,"
			End If

			If (erro <> "") Then
				Throw New ExceptionValoresInvalidos("", erro)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region				

#Region "AddNew, Insert, Alter, Delete, GetInfoData"	
	''' <summary>
	''' Works like an upsert within the loaded rows. When a loaded row has the same key it becomes
	''' current and is overwritten; otherwise a new row is appended. All columns are then copied
	''' from the info object onto the current row.
	''' </summary>
	Public Overloads Sub AddNew(objObraRHInfo As ObraRHInfo)	

		Try
			ValidaDados(objObraRHInfo)

			' With no rows loaded, the key search is skipped and a row is always appended.
			If(Me.RowCount <> 0) Then
				Me.FindByPrimaryKey(objObraRHInfo)
				' EOF after FindByPrimaryKey means no loaded row matched. When a row did match, it
				' stays current and the assignments below overwrite it, so no duplicate key is
				' added to the loaded set.
				If(Me.DefaultView.EOF) Then
					MyBase.AddNew() 
				End If
			Else
				MyBase.AddNew() 
			End If

		' These columns are copied without a null check. Obra_Orh and ObraProc_Orh have already
		' been checked against Nothing by ValidaDados.
		Me.Empresa_Orh = objObraRHInfo.Empresa_Orh
		Me.Obra_Orh = objObraRHInfo.Obra_Orh
		Me.Tomador_Orh = objObraRHInfo.Tomador_Orh

		' Nullable columns follow the info object: if it reports the column as null, the row's
		' column is set to null instead of taking a value.
		If (objObraRHInfo.IsColumnNull(objObraRHInfo.ColumnNames().CodPesTom_Orh)) Then
			 Me.SetColumnNull(objObraRHInfo.ColumnNames().CodPesTom_Orh) 
		Else 
			 Me.CodPesTom_Orh = objObraRHInfo.CodPesTom_Orh 
		End If 

		If (objObraRHInfo.IsColumnNull(objObraRHInfo.ColumnNames().CodGPS_Orh)) Then
			 Me.SetColumnNull(objObraRHInfo.ColumnNames().CodGPS_Orh) 
		Else 
			 Me.CodGPS_Orh = objObraRHInfo.CodGPS_Orh 
		End If 

		If (objObraRHInfo.IsColumnNull(objObraRHInfo.ColumnNames().CnpjCei_Orh)) Then
			 Me.SetColumnNull(objObraRHInfo.ColumnNames().CnpjCei_Orh) 
		Else 
			 Me.CnpjCei_Orh = objObraRHInfo.CnpjCei_Orh 
		End If 

		' Also copied unconditionally, like the group above. The Boolean Desoneracao_Orh takes
		' whatever value the info object holds.
		Me.EmpresaProc_Orh = objObraRHInfo.EmpresaProc_Orh
		Me.ObraProc_Orh = objObraRHInfo.ObraProc_Orh
		Me.Desoneracao_Orh = objObraRHInfo.Desoneracao_Orh

		If (objObraRHInfo.IsColumnNull(objObraRHInfo.ColumnNames().TipoCAEPF_Orh)) Then
			 Me.SetColumnNull(objObraRHInfo.ColumnNames().TipoCAEPF_Orh) 
		Else 
			 Me.TipoCAEPF_Orh = objObraRHInfo.TipoCAEPF_Orh 
		End If 

		If (objObraRHInfo.IsColumnNull(objObraRHInfo.ColumnNames().TipoLotacaoTrib_Orh)) Then
			 Me.SetColumnNull(objObraRHInfo.ColumnNames().TipoLotacaoTrib_Orh) 
		Else 
			 Me.TipoLotacaoTrib_Orh = objObraRHInfo.TipoLotacaoTrib_Orh 
		End If 

		If (objObraRHInfo.IsColumnNull(objObraRHInfo.ColumnNames().EmpContratante_Orh)) Then
			 Me.SetColumnNull(objObraRHInfo.ColumnNames().EmpContratante_Orh) 
		Else 
			 Me.EmpContratante_Orh = objObraRHInfo.EmpContratante_Orh 
		End If 

		If (objObraRHInfo.IsColumnNull(objObraRHInfo.ColumnNames().EmpProprietario_Orh)) Then
			 Me.SetColumnNull(objObraRHInfo.ColumnNames().EmpProprietario_Orh) 
		Else 
			 Me.EmpProprietario_Orh = objObraRHInfo.EmpProprietario_Orh 
		End If 

		If (objObraRHInfo.IsColumnNull(objObraRHInfo.ColumnNames().IndSubstPatrObra_Orh)) Then
			 Me.SetColumnNull(objObraRHInfo.ColumnNames().IndSubstPatrObra_Orh) 
		Else 
			 Me.IndSubstPatrObra_Orh = objObraRHInfo.IndSubstPatrObra_Orh 
		End If 

		Catch ex As Exception
			Throw
		End Try
	End Sub		
		
	''' <summary>
	''' Validation runs first, so a missing required string raises ExceptionValoresInvalidos before
	''' the base Insert is reached.
	''' </summary>
	Public Sub Insert(objObraRHInfo As ObraRHInfo)	
		Try
			ValidaDados(objObraRHInfo)
			Call MyBase.Insert(objObraRHInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub		

	''' <summary>
	''' Same order as Insert: the two required strings are checked before the base Alter gets the
	''' info object.
	''' </summary>
	Public Sub Alter(objObraRHInfo As ObraRHInfo)	
		Try
			ValidaDados(objObraRHInfo)
			Call MyBase.Alter(objObraRHInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub		

	''' <summary>
	''' Builds an info object holding only the two key values and delegates to the other overload,
	''' so both paths share the same in-memory cleanup.
	''' </summary>
	Public Overloads Sub Delete(Empresa_Orh As Int16, Obra_Orh As string)	

		Try
			ValidaDELETE(Empresa_Orh, Obra_Orh)
			Dim objInfo as ObraRHInfo = New ObraRHInfo()
			objInfo.Empresa_Orh = Empresa_Orh
			objInfo.Obra_Orh = Obra_Orh

			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base first, then removes the matching row from the loaded set, if
	''' present, so the rows in memory match the table. The saved position and filter are restored
	''' afterwards.
	''' </summary>
	Public Overloads Sub Delete(objObraRHInfo As ObraRHInfo)	
		Dim obj As ObraRH = New ObraRH()
		Try
			ValidaDELETE(objObraRHInfo.Empresa_Orh, objObraRHInfo.Obra_Orh)
			Call MyBase.Delete(objObraRHInfo)

			'Se a tabela ObraRH possuir registros 
			'na collection, executa a função
			If Not Me.RowCount = 0 Then
				'Armazena a posição e filtro atual
				MyBase.ArmazenarPosicaoEFiltro()
				'Carrega a consulta com a chave primária
				Dim objKey as ObraRHInfo = new ObraRHInfo
				 ' Only the key is copied into objKey, so the search depends on nothing but
				 ' Empresa_Orh and Obra_Orh.
				 objKey.Empresa_Orh = objObraRHInfo.Empresa_Orh
				 objKey.Obra_Orh = objObraRHInfo.Obra_Orh
				Me.FindByPrimaryKey(objKey)
				'Se o EOF do objeto da coleção DefaultView 
				'esta falso, executa a instrução
				If Not Me.DefaultView.EOF Then
					'Instrução clássica ADO para a função Delete do 
					'objeto DefaultView
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' adAffectCurrent restricts the acceptance to the row just removed. Other
					' pending edits in the loaded set are left as they were.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				'Restaura a posição e filtro atual
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub	


	''' <summary>
	''' Copies the current row into a new info object. With no current row, where BOF or EOF is
	''' true, it returns a new object with nothing set.
	''' </summary>
	Public Function GetInfoData() As ObraRHInfo	
		Dim objObraRHInfo As ObraRHInfo = New ObraRHInfo()	
		' The AndAlso skips the copy when EOF or BOF is true, that is, when there is no current
		' row.
		If((Me.DefaultView.EOF = false) AndAlso (Me.DefaultView.BOF = false)) Then
			' The key columns and the non-nullable columns are read without a null check.
			objObraRHInfo.Empresa_Orh = Me.Empresa_Orh
			objObraRHInfo.Obra_Orh = Me.Obra_Orh
			objObraRHInfo.Tomador_Orh = Me.Tomador_Orh

			' Nullable columns are copied only when they hold a value, so a null column leaves the
			' info object's field at whatever a new ObraRHInfo starts with.
			If Not Me.IsColumnNull("CodPesTom_Orh") Then
				objObraRHInfo.CodPesTom_Orh = Me.CodPesTom_Orh 
			End If 

			If Not Me.IsColumnNull("CodGPS_Orh") Then
				objObraRHInfo.CodGPS_Orh = Me.CodGPS_Orh 
			End If 

			If Not Me.IsColumnNull("CnpjCei_Orh") Then
				objObraRHInfo.CnpjCei_Orh = Me.CnpjCei_Orh 
			End If 

			objObraRHInfo.EmpresaProc_Orh = Me.EmpresaProc_Orh
			objObraRHInfo.ObraProc_Orh = Me.ObraProc_Orh
			objObraRHInfo.Desoneracao_Orh = Me.Desoneracao_Orh

			If Not Me.IsColumnNull("TipoCAEPF_Orh") Then
				objObraRHInfo.TipoCAEPF_Orh = Me.TipoCAEPF_Orh 
			End If 

			If Not Me.IsColumnNull("TipoLotacaoTrib_Orh") Then
				objObraRHInfo.TipoLotacaoTrib_Orh = Me.TipoLotacaoTrib_Orh 
			End If 

			If Not Me.IsColumnNull("EmpContratante_Orh") Then
				objObraRHInfo.EmpContratante_Orh = Me.EmpContratante_Orh 
			End If 

			If Not Me.IsColumnNull("EmpProprietario_Orh") Then
				objObraRHInfo.EmpProprietario_Orh = Me.EmpProprietario_Orh 
			End If 

			If Not Me.IsColumnNull("IndSubstPatrObra_Orh") Then
				objObraRHInfo.IndSubstPatrObra_Orh = Me.IndSubstPatrObra_Orh 
			End If 

		End If
		Return objObraRHInfo
	End Function

#End Region				

#Region "Infra"
	''' <summary>
	''' Builds an INSERT whose column list and positional "?" placeholders both come from
	''' CreateParameters, in the same order. With only Empresa_Orh and Obra_Orh it would read INSERT
	''' INTO [ObraRH] ([Empresa_Orh],[Obra_Orh]) VALUES (?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command  = New UAUADODB.CommandClass
		Dim parameterNames As StringBuilder = New StringBuilder()
		Dim parameterValues As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The order in CreateParameters fixes both the column order and the binding order of the
		' placeholders.
		Me.CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters
			parameterNames.Append("[")
			' The column name is the parameter name with "@" removed, which relies on every
			' parameter being named after its column.
			parameterNames.Append(p.Name.Replace("@", ""))
			parameterNames.Append("],")
			parameterValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. This assumes at least
		' one parameter, and CreateParameters always supplies fourteen.
		cmd.CommandText = String.Format("INSERT INTO [{0}] " & "({1}) VALUES ({2})  ", Me.QuerySource, parameterNames.ToString(0, (parameterNames.Length - 1)), parameterValues.ToString(0, (parameterValues.Length - 1)))

		Return cmd

	End Function	

	''' <summary>
	''' Appends all fourteen parameters and lets the base GetSQLUpdate build the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
 
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd) 

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd 

	End Function	

	''' <summary>
	''' Binds only the two key parameters, then prepends the CriaDeclaracaoParametros text to a
	''' DELETE limited by GetWherePrimaryKey. This is the same shape LoadByPrimaryKey uses for its
	''' SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
 
		Dim sbParameters As StringBuilder = new StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
    
		' Empresa_Orh then Obra_Orh, the same order as GetPrimaryKeyFields and LoadByPrimaryKey.
		cmd.Parameters.Append(Parameters.Empresa_Orh)
		cmd.Parameters.Append(Parameters.Obra_Orh)

		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        	    
		Return cmd

	End Function	

	''' <summary>
	''' Appends a fresh Parameter for every column in one fixed order. The insert and update
	''' commands both depend on this order, so a new column has to be added here as well as in
	''' Parameters and ColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ObraRH.Parameters.Empresa_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.Obra_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.Tomador_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.CodPesTom_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.CodGPS_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.CnpjCei_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.EmpresaProc_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.ObraProc_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.Desoneracao_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.TipoCAEPF_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.TipoLotacaoTrib_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.EmpContratante_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.EmpProprietario_Orh)
		cmd.Parameters.Append(_ObraRH.Parameters.IndSubstPatrObra_Orh)

	End Sub	

	''' <summary>
	''' Moves the current row to a zero-based position by rewinding and stepping forward. It does
	''' not return the row.
	''' </summary>
	Public Sub Item( ByVal Index As Integer ) 

		' An index at or past RowCount steps RowCount - 1 times from the first row and so ends on
		' the last row. With RowCount 3 and Index 5, there are two MoveNext calls after Rewind.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2 Step 1
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then 
			Me.Rewind()
		Else 
			' For an index inside the range, Index steps from the first row reach it. With Index
			' 2, Rewind and two MoveNext calls leave the third row current.
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
		
	End Sub
	
	''' <summary>
	''' pk(1) declares two slots, indexes 0 and 1, holding the key columns in the same order the key
	''' parameters are appended elsewhere in this class.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim pk(1) As String
		pk(0) = ColumnNames.Empresa_Orh
		pk(1) = ColumnNames.Obra_Orh
        Return pk
    
    End Function
#End Region
					
End Class
