' Maps the VwContab_FeriasLiquido view onto an ADO-backed entity. Typed properties read and write
' the current recordset row through per-column Field slots, and s_ properties wrap them with a
' NULL-to-empty-string conversion. AddNew, Insert and Alter each run ValidaDadosNotNull on a
' VwContab_FeriasLiquidoInfo before doing anything else, and GetInfoData copies the current row
' back into such an info, which Delete() then uses. INSERT, UPDATE and DELETE text is built from
' the Parameters factories, and the append order in CreateParameters fixes the column and
' placeholder order. Where and Aggregate lazily create clause objects that register conditions
' with the entity's Query and cache one per column until their reset methods clear both the cache
' and the query.
Imports Talledex.UAU.DAL

''' <summary>
''' Base entity for the VwContab_FeriasLiquido view. It provides typed and string accessors for its
''' 35 columns, the INSERT, UPDATE and DELETE command builders, and the where and aggregate
''' builders. It is MustInherit, so it is used through a derived class such as
''' VwContab_FeriasLiquido.
''' </summary>
Public MustInherit Class _VwContab_FeriasLiquido
	Inherits SqlClientEntity
		''' <summary>
		''' Construction only sets QuerySource. The MyFields holder is created by its field
		''' initializer as part of this constructor. The where clause, the aggregate clause and the
		''' COM name list stay Nothing until they are first read. A derived class that assigns
		''' QuerySource after this point changes the view name used by later LoadAll calls, later
		''' generated INSERT and DELETE text, and where parameters registered afterwards.
		''' </summary>
		Public Sub New() 
			' QuerySource names the view used by LoadAll, by the INSERT and DELETE commands, and
			' by every registered where parameter.
			Me.QuerySource = "VwContab_FeriasLiquido"
		End Sub
	
		''' <summary>
		''' Passes straight to the base AddNew with no validation and no key search. The
		''' AddNew(info) overload below does both and then fills every column from the info. With
		''' this overload, filling the columns through the typed or s_ properties is left to the
		''' caller.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew
		End Sub
		
		''' <summary>
		''' Returns whatever LoadFromSql returns; this method gives the Boolean no meaning of its
		''' own. The SELECT text is built here with no reference to the Query, so this method does
		''' not add conditions registered through Where or Aggregate to it.
		''' </summary>
		Public Function LoadAll() As Boolean
	
			' Nothing is passed instead of an empty dictionary. The statement has no parameter
			' markers, so there is nothing to bind.
			Dim [paramArray] As System.Collections.Specialized.ListDictionary = Nothing
			' Loads every row of the view as plain text with no parameters. There is no WHERE or
			' ORDER BY, so row order is whatever SQL Server returns.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)
	
		End Function
	
	''' <summary>
	''' A COM-visible copy of the names in ColumnNames, which is hidden from COM. Both lists must
	''' hold the same strings.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class VwContab_FeriasLiquidoColumnNames
		
		''' <summary>
		''' Each getter returns a fixed literal and the class holds no state, so any two instances
		''' give identical answers. ColumnNamesCOM hands out one instance per entity. Code that is
		''' not COM-facing uses the ColumnNames constants instead, through the clause classes and
		''' AddNew(info).
		''' </summary>
		Public ReadOnly Property Liquido() As String 
			Get
				Return "Liquido"
			End Get
		End Property
		
		Public ReadOnly Property EmpresaLot() As String 
			Get
				Return "EmpresaLot"
			End Get
		End Property
		
		Public ReadOnly Property EmpresaContab() As String 
			Get
				Return "EmpresaContab"
			End Get
		End Property
		
		Public ReadOnly Property EmpresaPagamento() As String 
			Get
				Return "EmpresaPagamento"
			End Get
		End Property
		
		Public ReadOnly Property EmpresaProc() As String 
			Get
				Return "EmpresaProc"
			End Get
		End Property
		
		Public ReadOnly Property ObraLot() As String 
			Get
				Return "ObraLot"
			End Get
		End Property
		
		Public ReadOnly Property ObraContab() As String 
			Get
				Return "ObraContab"
			End Get
		End Property
		
		Public ReadOnly Property ObraPagamento() As String 
			Get
				Return "ObraPagamento"
			End Get
		End Property
		
		Public ReadOnly Property ObraProc() As String 
			Get
				Return "ObraProc"
			End Get
		End Property
		
		Public ReadOnly Property DataFolha() As String 
			Get
				Return "DataFolha"
			End Get
		End Property
		
		Public ReadOnly Property TipoFolha() As String 
			Get
				Return "TipoFolha"
			End Get
		End Property
		
		Public ReadOnly Property Valor() As String 
			Get
				Return "Valor"
			End Get
		End Property
		
		Public ReadOnly Property Valor_Pag() As String 
			Get
				Return "Valor_Pag"
			End Get
		End Property
		
		Public ReadOnly Property CAP() As String 
			Get
				Return "CAP"
			End Get
		End Property
		
		Public ReadOnly Property Tipo_PD() As String 
			Get
				Return "Tipo_PD"
			End Get
		End Property
		
		Public ReadOnly Property Retencao_PD() As String 
			Get
				Return "Retencao_PD"
			End Get
		End Property
		
		Public ReadOnly Property CodProvDesc() As String 
			Get
				Return "CodProvDesc"
			End Get
		End Property
		
		Public ReadOnly Property NumProc() As String 
			Get
				Return "NumProc"
			End Get
		End Property
		
		Public ReadOnly Property Cod_pes() As String 
			Get
				Return "Cod_pes"
			End Get
		End Property
		
		Public ReadOnly Property Nome_pes() As String 
			Get
				Return "Nome_pes"
			End Get
		End Property
		
		Public ReadOnly Property Reintegrado() As String 
			Get
				Return "Reintegrado"
			End Get
		End Property
		
		Public ReadOnly Property GeraProcessoEhEstavaVazio() As String 
			Get
				Return "GeraProcessoEhEstavaVazio"
			End Get
		End Property
		
		Public ReadOnly Property Tipo() As String 
			Get
				Return "Tipo"
			End Get
		End Property
		
		Public ReadOnly Property Ord() As String 
			Get
				Return "Ord"
			End Get
		End Property
		
		Public ReadOnly Property DescCap() As String 
			Get
				Return "DescCap"
			End Get
		End Property
		
		Public ReadOnly Property DataPgto() As String 
			Get
				Return "DataPgto"
			End Get
		End Property
		
		Public ReadOnly Property NumCapRH() As String 
			Get
				Return "NumCapRH"
			End Get
		End Property
		
		Public ReadOnly Property NumResFer() As String 
			Get
				Return "NumResFer"
			End Get
		End Property
		
		Public ReadOnly Property DataAnoAqFerias() As String 
			Get
				Return "DataAnoAqFerias"
			End Get
		End Property
		
		Public ReadOnly Property DataRetorno() As String 
			Get
				Return "DataRetorno"
			End Get
		End Property
		
		Public ReadOnly Property NumReintegracao() As String 
			Get
				Return "NumReintegracao"
			End Get
		End Property
		
		Public ReadOnly Property DataRescisao() As String 
			Get
				Return "DataRescisao"
			End Get
		End Property
		
		Public ReadOnly Property ContabilizaPagadora_CapEmp() As String 
			Get
				Return "ContabilizaPagadora_CapEmp"
			End Get
		End Property
		
		Public ReadOnly Property Tipo_RatRes() As String 
			Get
				Return "Tipo_RatRes"
			End Get
		End Property
		
		''' <summary>
		''' Last of the 35 names. A column added to the view needs a property here and a constant in
		''' ColumnNames. It also needs a MyFields slot, typed and s_ accessors, a Parameters factory
		''' and a CreateParameters line. Finally it needs entries in both clause classes and in both
		''' reset methods, or the generated SQL and the accessors drift apart.
		''' </summary>
		Public ReadOnly Property Complementar_Res() As String 
			Get
				Return "Complementar_Res"
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Starts as Nothing and is assigned only inside ColumnNamesCOM. It belongs to one entity, so
	''' two entities each build their own copy of the name list.
	''' </summary>
	Private _VwContab_FeriasLiquidoColumnNames As VwContab_FeriasLiquidoColumnNames
	''' <summary>
	''' Creates the instance on the first call and returns that same instance on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As VwContab_FeriasLiquidoColumnNames
		' The Nothing test makes creation lazy. Nothing in this class sets the field back to
		' Nothing, so the first instance created is returned for the rest of the entity's life.
		If _VwContab_FeriasLiquidoColumnNames Is Nothing Then
			_VwContab_FeriasLiquidoColumnNames = New VwContab_FeriasLiquidoColumnNames()
		End If
		Return _VwContab_FeriasLiquidoColumnNames
	End Function
	
	''' <summary>
	''' A single instance per entity; every typed and s_ accessor reads its slot from here.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Holds one Field slot per column. Each typed accessor passes its slot and the column name to
	''' GetField, and the two must refer to the same column.
	''' </summary>
	Private Class MyFields
	
		''' <summary>
		''' All 35 slots start as Nothing. A slot is read and written only through its property
		''' below. The typed accessors pass it to GetField together with the column's name. What
		''' GetField does with an empty slot is decided by the base class.
		''' </summary>
		Private _Liquido As UAUADODB.Field
		Private _EmpresaLot As UAUADODB.Field
		Private _EmpresaContab As UAUADODB.Field
		Private _EmpresaPagamento As UAUADODB.Field
		Private _EmpresaProc As UAUADODB.Field
		Private _ObraLot As UAUADODB.Field
		Private _ObraContab As UAUADODB.Field
		Private _ObraPagamento As UAUADODB.Field
		Private _ObraProc As UAUADODB.Field
		Private _DataFolha As UAUADODB.Field
		Private _TipoFolha As UAUADODB.Field
		Private _Valor As UAUADODB.Field
		Private _Valor_Pag As UAUADODB.Field
		Private _CAP As UAUADODB.Field
		Private _Tipo_PD As UAUADODB.Field
		Private _Retencao_PD As UAUADODB.Field
		Private _CodProvDesc As UAUADODB.Field
		Private _NumProc As UAUADODB.Field
		Private _Cod_pes As UAUADODB.Field
		Private _Nome_pes As UAUADODB.Field
		Private _Reintegrado As UAUADODB.Field
		Private _GeraProcessoEhEstavaVazio As UAUADODB.Field
		Private _Tipo As UAUADODB.Field
		Private _Ord As UAUADODB.Field
		Private _DescCap As UAUADODB.Field
		Private _DataPgto As UAUADODB.Field
		Private _NumCapRH As UAUADODB.Field
		Private _NumResFer As UAUADODB.Field
		Private _DataAnoAqFerias As UAUADODB.Field
		Private _DataRetorno As UAUADODB.Field
		Private _NumReintegracao As UAUADODB.Field
		Private _DataRescisao As UAUADODB.Field
		Private _ContabilizaPagadora_CapEmp As UAUADODB.Field
		Private _Tipo_RatRes As UAUADODB.Field
		Private _Complementar_Res As UAUADODB.Field

		''' <summary>
		''' A plain pass-through to the backing slot, with no checks. The property name mirrors the
		''' column name, but what ties a slot to a column is the string handed to GetField next to
		''' it in the typed accessor, not this name.
		''' </summary>
		Public Property Liquido As UAUADODB.Field
			Get
				Return _Liquido
			End Get
			Set(Value As UAUADODB.Field)
				_Liquido = Value
			End Set
		End Property
		Public Property EmpresaLot As UAUADODB.Field
			Get
				Return _EmpresaLot
			End Get
			Set(Value As UAUADODB.Field)
				_EmpresaLot = Value
			End Set
		End Property
		Public Property EmpresaContab As UAUADODB.Field
			Get
				Return _EmpresaContab
			End Get
			Set(Value As UAUADODB.Field)
				_EmpresaContab = Value
			End Set
		End Property
		Public Property EmpresaPagamento As UAUADODB.Field
			Get
				Return _EmpresaPagamento
			End Get
			Set(Value As UAUADODB.Field)
				_EmpresaPagamento = Value
			End Set
		End Property
		Public Property EmpresaProc As UAUADODB.Field
			Get
				Return _EmpresaProc
			End Get
			Set(Value As UAUADODB.Field)
				_EmpresaProc = Value
			End Set
		End Property
		Public Property ObraLot As UAUADODB.Field
			Get
				Return _ObraLot
			End Get
			Set(Value As UAUADODB.Field)
				_ObraLot = Value
			End Set
		End Property
		Public Property ObraContab As UAUADODB.Field
			Get
				Return _ObraContab
			End Get
			Set(Value As UAUADODB.Field)
				_ObraContab = Value
			End Set
		End Property
		Public Property ObraPagamento As UAUADODB.Field
			Get
				Return _ObraPagamento
			End Get
			Set(Value As UAUADODB.Field)
				_ObraPagamento = Value
			End Set
		End Property
		Public Property ObraProc As UAUADODB.Field
			Get
				Return _ObraProc
			End Get
			Set(Value As UAUADODB.Field)
				_ObraProc = Value
			End Set
		End Property
		Public Property DataFolha As UAUADODB.Field
			Get
				Return _DataFolha
			End Get
			Set(Value As UAUADODB.Field)
				_DataFolha = Value
			End Set
		End Property
		Public Property TipoFolha As UAUADODB.Field
			Get
				Return _TipoFolha
			End Get
			Set(Value As UAUADODB.Field)
				_TipoFolha = Value
			End Set
		End Property
		Public Property Valor As UAUADODB.Field
			Get
				Return _Valor
			End Get
			Set(Value As UAUADODB.Field)
				_Valor = Value
			End Set
		End Property
		Public Property Valor_Pag As UAUADODB.Field
			Get
				Return _Valor_Pag
			End Get
			Set(Value As UAUADODB.Field)
				_Valor_Pag = Value
			End Set
		End Property
		''' <summary>
		''' Written with Me. qualification, which changes nothing here. CAP behaves like every other
		''' slot.
		''' </summary>
		Public Property CAP As UAUADODB.Field
			Get
				Return Me._CAP
			End Get
			Set(Value As UAUADODB.Field)
				Me._CAP = Value
			End Set
		End Property
		Public Property Tipo_PD As UAUADODB.Field
			Get
				Return _Tipo_PD
			End Get
			Set(Value As UAUADODB.Field)
				_Tipo_PD = Value
			End Set
		End Property
		Public Property Retencao_PD As UAUADODB.Field
			Get
				Return _Retencao_PD
			End Get
			Set(Value As UAUADODB.Field)
				_Retencao_PD = Value
			End Set
		End Property
		Public Property CodProvDesc As UAUADODB.Field
			Get
				Return _CodProvDesc
			End Get
			Set(Value As UAUADODB.Field)
				_CodProvDesc = Value
			End Set
		End Property
		Public Property NumProc As UAUADODB.Field
			Get
				Return _NumProc
			End Get
			Set(Value As UAUADODB.Field)
				_NumProc = Value
			End Set
		End Property
		Public Property Cod_pes As UAUADODB.Field
			Get
				Return _Cod_pes
			End Get
			Set(Value As UAUADODB.Field)
				_Cod_pes = Value
			End Set
		End Property
		Public Property Nome_pes As UAUADODB.Field
			Get
				Return _Nome_pes
			End Get
			Set(Value As UAUADODB.Field)
				_Nome_pes = Value
			End Set
		End Property
		Public Property Reintegrado As UAUADODB.Field
			Get
				Return _Reintegrado
			End Get
			Set(Value As UAUADODB.Field)
				_Reintegrado = Value
			End Set
		End Property
		Public Property GeraProcessoEhEstavaVazio As UAUADODB.Field
			Get
				Return _GeraProcessoEhEstavaVazio
			End Get
			Set(Value As UAUADODB.Field)
				_GeraProcessoEhEstavaVazio = Value
			End Set
		End Property
		Public Property Tipo As UAUADODB.Field
			Get
				Return _Tipo
			End Get
			Set(Value As UAUADODB.Field)
				_Tipo = Value
			End Set
		End Property
		Public Property Ord As UAUADODB.Field
			Get
				Return _Ord
			End Get
			Set(Value As UAUADODB.Field)
				_Ord = Value
			End Set
		End Property
		Public Property DescCap As UAUADODB.Field
			Get
				Return _DescCap
			End Get
			Set(Value As UAUADODB.Field)
				_DescCap = Value
			End Set
		End Property
		Public Property DataPgto As UAUADODB.Field
			Get
				Return _DataPgto
			End Get
			Set(Value As UAUADODB.Field)
				_DataPgto = Value
			End Set
		End Property
		Public Property NumCapRH As UAUADODB.Field
			Get
				Return _NumCapRH
			End Get
			Set(Value As UAUADODB.Field)
				_NumCapRH = Value
			End Set
		End Property
		Public Property NumResFer As UAUADODB.Field
			Get
				Return _NumResFer
			End Get
			Set(Value As UAUADODB.Field)
				_NumResFer = Value
			End Set
		End Property
		Public Property DataAnoAqFerias As UAUADODB.Field
			Get
				Return _DataAnoAqFerias
			End Get
			Set(Value As UAUADODB.Field)
				_DataAnoAqFerias = Value
			End Set
		End Property
		Public Property DataRetorno As UAUADODB.Field
			Get
				Return _DataRetorno
			End Get
			Set(Value As UAUADODB.Field)
				_DataRetorno = Value
			End Set
		End Property
		Public Property NumReintegracao As UAUADODB.Field
			Get
				Return _NumReintegracao
			End Get
			Set(Value As UAUADODB.Field)
				_NumReintegracao = Value
			End Set
		End Property
		Public Property DataRescisao As UAUADODB.Field
			Get
				Return _DataRescisao
			End Get
			Set(Value As UAUADODB.Field)
				_DataRescisao = Value
			End Set
		End Property
		Public Property ContabilizaPagadora_CapEmp As UAUADODB.Field
			Get
				Return _ContabilizaPagadora_CapEmp
			End Get
			Set(Value As UAUADODB.Field)
				_ContabilizaPagadora_CapEmp = Value
			End Set
		End Property
		Public Property Tipo_RatRes As UAUADODB.Field
			Get
				Return _Tipo_RatRes
			End Get
			Set(Value As UAUADODB.Field)
				_Tipo_RatRes = Value
			End Set
		End Property
		''' <summary>
		''' Last slot. Like the other 34, it matters only through the typed accessor that pairs it
		''' with its column name.
		''' </summary>
		Public Property Complementar_Res As UAUADODB.Field
			Get
				Return _Complementar_Res
			End Get
			Set(Value As UAUADODB.Field)
				_Complementar_Res = Value
			End Set
		End Property

	End Class
	
	'Public Property Liquido
	Public Overridable Property Liquido As Integer
		Get
			' The property types pair with the parameter types in Parameters: Integer with Int,
			' Short with SmallInt, Double with adDouble, Boolean with Bit, DateTime with DateTime.
			' Changing one side requires changing the other.
			Return MyBase.GetInteger(MyBase.GetField(fields.Liquido, "Liquido"))
		End Get
		Set(Value As Integer)
			' The setter resolves the column through the same GetField call as the getter, so a
			' read right after a write addresses the same Field. Assigning here never produces
			' NULL. NULL is written only through SetColumnNull, as the s_ setters and AddNew(info)
			' do.
			MyBase.SetInteger(MyBase.GetField(fields.Liquido, "Liquido"), value)
		End Set
	End Property

	'Public Property EmpresaLot
	Public Overridable Property EmpresaLot As Short
		Get
			' Short, paired with a SmallInt parameter. A caller that converts a number outside
			' -32768 to 32767 to Short fails in that conversion before the setter is reached, so
			' such a number never arrives at SetShort through this property.
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaLot, "EmpresaLot"))
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaLot, "EmpresaLot"), value)
		End Set
	End Property

	'Public Property EmpresaContab
	Public Overridable Property EmpresaContab As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaContab, "EmpresaContab"))
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaContab, "EmpresaContab"), value)
		End Set
	End Property

	'Public Property EmpresaPagamento
	Public Overridable Property EmpresaPagamento As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPagamento, "EmpresaPagamento"))
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaPagamento, "EmpresaPagamento"), value)
		End Set
	End Property

	'Public Property EmpresaProc
	Public Overridable Property EmpresaProc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc, "EmpresaProc"))
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProc, "EmpresaProc"), value)
		End Set
	End Property

	'Public Property ObraLot
	Public Overridable Property ObraLot As String
		Get
			' The VarChar size 5 is attached only to the @ObraLot parameter. This property passes
			' a string of any length to SetString and does not reject a longer value itself.
			Return MyBase.GetString(MyBase.GetField(fields.ObraLot, "ObraLot"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraLot, "ObraLot"), value)
		End Set
	End Property

	'Public Property ObraContab
	Public Overridable Property ObraContab As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraContab, "ObraContab"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraContab, "ObraContab"), value)
		End Set
	End Property

	'Public Property ObraPagamento
	Public Overridable Property ObraPagamento As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraPagamento, "ObraPagamento"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraPagamento, "ObraPagamento"), value)
		End Set
	End Property

	'Public Property ObraProc
	Public Overridable Property ObraProc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc, "ObraProc"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraProc, "ObraProc"), value)
		End Set
	End Property

	'Public Property DataFolha
	Public Overridable Property DataFolha As DateTime
		Get
			' DateTime cannot hold NULL. To tell a NULL column apart from a stored date, test
			' IsColumnNull first, as GetInfoData does for DataPgto, DataRetorno and DataRescisao.
			' DataFolha itself is copied there without that test.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha, "DataFolha"))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFolha, "DataFolha"), value)
		End Set
	End Property

	'Public Property TipoFolha
	Public Overridable Property TipoFolha As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoFolha, "TipoFolha"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.TipoFolha, "TipoFolha"), value)
		End Set
	End Property

	'Public Property Valor
	Public Overridable Property Valor As Double
		Get
			' Valor and Valor_Pag are the only Double properties. They pair with the
			' adDouble-based parameters rather than with a SqlDbType, so the property type and the
			' factory in Parameters must change together.
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor, "Valor"))
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor, "Valor"), value)
		End Set
	End Property

	'Public Property Valor_Pag
	Public Overridable Property Valor_Pag As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Pag, "Valor_Pag"))
		End Get
		Set(Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_Pag, "Valor_Pag"), value)
		End Set
	End Property

	'Public Property CAP
	Public Overridable Property CAP As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CAP, "CAP"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.CAP, "CAP"), value)
		End Set
	End Property

	'Public Property Tipo_PD
	Public Overridable Property Tipo_PD As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_PD, "Tipo_PD"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_PD, "Tipo_PD"), value)
		End Set
	End Property

	'Public Property Retencao_PD
	Public Overridable Property Retencao_PD As Boolean
		Get
			' Boolean, paired with a Bit parameter. The s_ form converts through
			' GetBooleanAsString and SetBooleanAsString rather than through this getter's
			' GetBoolean.
			Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PD, "Retencao_PD"))
		End Get
		Set(Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PD, "Retencao_PD"), value)
		End Set
	End Property

	'Public Property CodProvDesc
	Public Overridable Property CodProvDesc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc, "CodProvDesc"))
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodProvDesc, "CodProvDesc"), value)
		End Set
	End Property

	'Public Property NumProc
	Public Overridable Property NumProc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc, "NumProc"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc, "NumProc"), value)
		End Set
	End Property

	'Public Property Cod_pes
	Public Overridable Property Cod_pes As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pes, "Cod_pes"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Cod_pes, "Cod_pes"), value)
		End Set
	End Property

	'Public Property Nome_pes
	Public Overridable Property Nome_pes As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Nome_pes, "Nome_pes"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.Nome_pes, "Nome_pes"), value)
		End Set
	End Property

	'Public Property Reintegrado
	Public Overridable Property Reintegrado As Integer
		Get
			' Reintegrado is an Integer, not a Boolean, and pairs with an Int parameter. Nothing
			' in this class limits its values to 0 and 1.
			Return MyBase.GetInteger(MyBase.GetField(fields.Reintegrado, "Reintegrado"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Reintegrado, "Reintegrado"), value)
		End Set
	End Property

	'Public Property GeraProcessoEhEstavaVazio
	Public Overridable Property GeraProcessoEhEstavaVazio As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.GeraProcessoEhEstavaVazio, "GeraProcessoEhEstavaVazio"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.GeraProcessoEhEstavaVazio, "GeraProcessoEhEstavaVazio"), value)
		End Set
	End Property

	'Public Property Tipo
	Public Overridable Property Tipo As String
		Get
			' Tipo is one of the three text columns ValidaDadosNotNull treats as required. That
			' check rejects Nothing but accepts an empty string, and a direct assignment here is
			' not validated at all.
			Return MyBase.GetString(MyBase.GetField(fields.Tipo, "Tipo"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo, "Tipo"), value)
		End Set
	End Property

	'Public Property Ord
	Public Overridable Property Ord As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Ord, "Ord"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Ord, "Ord"), value)
		End Set
	End Property

	'Public Property DescCap
	Public Overridable Property DescCap As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescCap, "DescCap"))
		End Get
		Set(Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescCap, "DescCap"), value)
		End Set
	End Property

	'Public Property DataPgto
	Public Overridable Property DataPgto As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto, "DataPgto"))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPgto, "DataPgto"), value)
		End Set
	End Property

	'Public Property NumCapRH
	Public Overridable Property NumCapRH As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH, "NumCapRH"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH, "NumCapRH"), value)
		End Set
	End Property

	'Public Property NumResFer
	Public Overridable Property NumResFer As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumResFer, "NumResFer"))
		End Get
		Set(Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumResFer, "NumResFer"), value)
		End Set
	End Property

	'Public Property DataAnoAqFerias
	Public Overridable Property DataAnoAqFerias As DateTime
		Get
			' DataAnoAqFerias is one of the two dates ValidaDadosNotNull checks against the
			' midnight literal. Assigning through this property applies no such rule; the check
			' runs only inside AddNew(info), Insert and Alter.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"), value)
		End Set
	End Property

	'Public Property DataRetorno
	Public Overridable Property DataRetorno As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRetorno, "DataRetorno"))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataRetorno, "DataRetorno"), value)
		End Set
	End Property

	'Public Property NumReintegracao
	Public Overridable Property NumReintegracao As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumReintegracao, "NumReintegracao"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumReintegracao, "NumReintegracao"), value)
		End Set
	End Property

	'Public Property DataRescisao
	Public Overridable Property DataRescisao As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRescisao, "DataRescisao"))
		End Get
		Set(Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataRescisao, "DataRescisao"), value)
		End Set
	End Property

	'Public Property ContabilizaPagadora_CapEmp
	Public Overridable Property ContabilizaPagadora_CapEmp As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
		End Get
		Set(Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"), value)
		End Set
	End Property

	'Public Property Tipo_RatRes
	Public Overridable Property Tipo_RatRes As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Tipo_RatRes, "Tipo_RatRes"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Tipo_RatRes, "Tipo_RatRes"), value)
		End Set
	End Property

	'Public Property Complementar_Res
	Public Overridable Property Complementar_Res As Integer
		Get
			' Last typed accessor. All 35 typed properties are Overridable, and the s_ setters,
			' AddNew(info) and GetInfoData call them through Me. A derived class that overrides
			' one therefore changes the behaviour of those paths too.
			Return MyBase.GetInteger(MyBase.GetField(fields.Complementar_Res, "Complementar_Res"))
		End Get
		Set(Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Complementar_Res, "Complementar_Res"), value)
		End Set
	End Property


	'Public Property sLiquido
	Public Overridable property s_Liquido As String
		Get
			' The string accessors map NULL to an empty string and back. Reading a NULL column
			' gives "", and assigning "" sets the column to NULL. An empty string therefore can
			' never be stored through an s_ property.
			If MyBase.IsColumnNull("Liquido") Then
				Return String.Empty
			Else
				' The NULL test runs first, so GetIntegerAsString only sees a column that holds a
				' value. The text returned is whatever that base formatter produces.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Liquido, "Liquido"))
			End If
		End Get
		Set(Value As String)
			' VB string equality treats Nothing as equal to the empty string. Assigning Nothing
			' therefore sets the column to NULL, just as assigning "" does.
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Liquido")
			Else
				' Non-empty text is converted by SetIntegerAsString and then written through the
				' typed setter. It follows the same path as assigning Liquido directly. Every s_
				' setter below works this way with its own converter.
				Me.Liquido = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	'Public Property sEmpresaLot
	Public Overridable property s_EmpresaLot As String
		Get
			If MyBase.IsColumnNull("EmpresaLot") Then
				Return String.Empty
			Else
				' Short columns format through GetShortAsString and parse through
				' SetShortAsString. The parsed result is then assigned to the Short property, so
				' it follows the same path as a direct assignment.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaLot, "EmpresaLot"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("EmpresaLot")
			Else
				Me.EmpresaLot = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	'Public Property sEmpresaContab
	Public Overridable property s_EmpresaContab As String
		Get
			If MyBase.IsColumnNull("EmpresaContab") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaContab, "EmpresaContab"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("EmpresaContab")
			Else
				Me.EmpresaContab = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	'Public Property sEmpresaPagamento
	Public Overridable property s_EmpresaPagamento As String
		Get
			If MyBase.IsColumnNull("EmpresaPagamento") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPagamento, "EmpresaPagamento"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("EmpresaPagamento")
			Else
				Me.EmpresaPagamento = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	'Public Property sEmpresaProc
	Public Overridable property s_EmpresaProc As String
		Get
			If MyBase.IsColumnNull("EmpresaProc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc, "EmpresaProc"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("EmpresaProc")
			Else
				Me.EmpresaProc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	'Public Property sObraLot
	Public Overridable property s_ObraLot As String
		Get
			If MyBase.IsColumnNull("ObraLot") Then
				Return String.Empty
			Else
				' Text columns follow the same NULL rule. s_ObraLot gives "" for NULL, while
				' ObraLot calls GetString directly without the IsColumnNull test.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraLot, "ObraLot"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("ObraLot")
			Else
				Me.ObraLot = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'Public Property sObraContab
	Public Overridable property s_ObraContab As String
		Get
			If MyBase.IsColumnNull("ObraContab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraContab, "ObraContab"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("ObraContab")
			Else
				Me.ObraContab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'Public Property sObraPagamento
	Public Overridable property s_ObraPagamento As String
		Get
			If MyBase.IsColumnNull("ObraPagamento") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraPagamento, "ObraPagamento"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("ObraPagamento")
			Else
				Me.ObraPagamento = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'Public Property sObraProc
	Public Overridable property s_ObraProc As String
		Get
			If MyBase.IsColumnNull("ObraProc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc, "ObraProc"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("ObraProc")
			Else
				Me.ObraProc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'Public Property sDataFolha
	Public Overridable property s_DataFolha As String
		Get
			If MyBase.IsColumnNull("DataFolha") Then
				Return String.Empty
			Else
				' Dates go out through GetDateTimeAsString and come back through
				' SetDateTimeAsString. Reading s_DataFolha and writing the same text back keeps
				' the value only as far as those two agree on the text format.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha, "DataFolha"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("DataFolha")
			Else
				Me.DataFolha = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	'Public Property sTipoFolha
	Public Overridable property s_TipoFolha As String
		Get
			If MyBase.IsColumnNull("TipoFolha") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoFolha, "TipoFolha"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("TipoFolha")
			Else
				Me.TipoFolha = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'Public Property sValor
	Public Overridable property s_Valor As String
		Get
			If MyBase.IsColumnNull("Valor") Then
				Return String.Empty
			Else
				' Double text is formatted by GetDoubleAsString and parsed by SetDoubleAsString. A
				' read-then-write round trip keeps the exact number only if the formatter writes
				' enough digits for the parser to rebuild it.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor, "Valor"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Valor")
			Else
				Me.Valor = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	'Public Property sValor_Pag
	Public Overridable property s_Valor_Pag As String
		Get
			If MyBase.IsColumnNull("Valor_Pag") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Pag, "Valor_Pag"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Valor_Pag")
			Else
				Me.Valor_Pag = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	'Public Property sCAP
	Public Overridable property s_CAP As String
		Get
			If MyBase.IsColumnNull("CAP") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP, "CAP"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("CAP")
			Else
				Me.CAP = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'Public Property sTipo_PD
	Public Overridable property s_Tipo_PD As String
		Get
			If MyBase.IsColumnNull("Tipo_PD") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_PD, "Tipo_PD"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Tipo_PD")
			Else
				Me.Tipo_PD = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'Public Property sRetencao_PD
	Public Overridable property s_Retencao_PD As String
		Get
			If MyBase.IsColumnNull("Retencao_PD") Then
				Return String.Empty
			Else
				' For Bit columns the text is whatever GetBooleanAsString produces.
				' SetBooleanAsString has to accept that same text for a read-then-write to keep
				' the value.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Retencao_PD, "Retencao_PD"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Retencao_PD")
			Else
				Me.Retencao_PD = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	'Public Property sCodProvDesc
	Public Overridable property s_CodProvDesc As String
		Get
			If MyBase.IsColumnNull("CodProvDesc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc, "CodProvDesc"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("CodProvDesc")
			Else
				Me.CodProvDesc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	'Public Property sNumProc
	Public Overridable property s_NumProc As String
		Get
			If MyBase.IsColumnNull("NumProc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc, "NumProc"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("NumProc")
			Else
				Me.NumProc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	'Public Property sCod_pes
	Public Overridable property s_Cod_pes As String
		Get
			If MyBase.IsColumnNull("Cod_pes") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pes, "Cod_pes"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Cod_pes")
			Else
				Me.Cod_pes = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	'Public Property sNome_pes
	Public Overridable property s_Nome_pes As String
		Get
			If MyBase.IsColumnNull("Nome_pes") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_pes, "Nome_pes"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Nome_pes")
			Else
				Me.Nome_pes = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'Public Property sReintegrado
	Public Overridable property s_Reintegrado As String
		Get
			If MyBase.IsColumnNull("Reintegrado") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Reintegrado, "Reintegrado"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Reintegrado")
			Else
				Me.Reintegrado = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	'Public Property sGeraProcessoEhEstavaVazio
	Public Overridable property s_GeraProcessoEhEstavaVazio As String
		Get
			If MyBase.IsColumnNull("GeraProcessoEhEstavaVazio") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.GeraProcessoEhEstavaVazio, "GeraProcessoEhEstavaVazio"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("GeraProcessoEhEstavaVazio")
			Else
				Me.GeraProcessoEhEstavaVazio = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	'Public Property sTipo
	Public Overridable property s_Tipo As String
		Get
			If MyBase.IsColumnNull("Tipo") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo, "Tipo"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Tipo")
			Else
				Me.Tipo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'Public Property sOrd
	Public Overridable property s_Ord As String
		Get
			If MyBase.IsColumnNull("Ord") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Ord, "Ord"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Ord")
			Else
				Me.Ord = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	'Public Property sDescCap
	Public Overridable property s_DescCap As String
		Get
			If MyBase.IsColumnNull("DescCap") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescCap, "DescCap"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("DescCap")
			Else
				Me.DescCap = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	'Public Property sDataPgto
	Public Overridable property s_DataPgto As String
		Get
			If MyBase.IsColumnNull("DataPgto") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto, "DataPgto"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("DataPgto")
			Else
				Me.DataPgto = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	'Public Property sNumCapRH
	Public Overridable property s_NumCapRH As String
		Get
			If MyBase.IsColumnNull("NumCapRH") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH, "NumCapRH"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("NumCapRH")
			Else
				Me.NumCapRH = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	'Public Property sNumResFer
	Public Overridable property s_NumResFer As String
		Get
			If MyBase.IsColumnNull("NumResFer") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumResFer, "NumResFer"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("NumResFer")
			Else
				Me.NumResFer = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	'Public Property sDataAnoAqFerias
	Public Overridable property s_DataAnoAqFerias As String
		Get
			If MyBase.IsColumnNull("DataAnoAqFerias") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAqFerias, "DataAnoAqFerias"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("DataAnoAqFerias")
			Else
				Me.DataAnoAqFerias = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	'Public Property sDataRetorno
	Public Overridable property s_DataRetorno As String
		Get
			If MyBase.IsColumnNull("DataRetorno") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRetorno, "DataRetorno"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("DataRetorno")
			Else
				Me.DataRetorno = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	'Public Property sNumReintegracao
	Public Overridable property s_NumReintegracao As String
		Get
			If MyBase.IsColumnNull("NumReintegracao") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReintegracao, "NumReintegracao"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("NumReintegracao")
			Else
				Me.NumReintegracao = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	'Public Property sDataRescisao
	Public Overridable property s_DataRescisao As String
		Get
			If MyBase.IsColumnNull("DataRescisao") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRescisao, "DataRescisao"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("DataRescisao")
			Else
				Me.DataRescisao = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	'Public Property sContabilizaPagadora_CapEmp
	Public Overridable property s_ContabilizaPagadora_CapEmp As String
		Get
			If MyBase.IsColumnNull("ContabilizaPagadora_CapEmp") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContabilizaPagadora_CapEmp, "ContabilizaPagadora_CapEmp"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("ContabilizaPagadora_CapEmp")
			Else
				Me.ContabilizaPagadora_CapEmp = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	'Public Property sTipo_RatRes
	Public Overridable property s_Tipo_RatRes As String
		Get
			If MyBase.IsColumnNull("Tipo_RatRes") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tipo_RatRes, "Tipo_RatRes"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Tipo_RatRes")
			Else
				Me.Tipo_RatRes = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	'Public Property sComplementar_Res
	Public Overridable property s_Complementar_Res As String
		Get
			If MyBase.IsColumnNull("Complementar_Res") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Complementar_Res, "Complementar_Res"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				MyBase.SetColumnNull("Complementar_Res")
			Else
				' Last s_ accessor. All 35 follow the same NULL-or-convert pattern, so a new
				' column needs its own copy with the converter pair that matches its type.
				Me.Complementar_Res = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Stays Nothing until Where is first read, then lives as long as the entity. Conditions built
	''' through it accumulate on the Query until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created once per entity. The same WhereClause and its cached conditions stay on this object
	''' until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Passing Me gives the clause access to this entity's Query and QuerySource, which
			' every condition it registers needs.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until Aggregate is first read, then is kept. Aggregates registered through it
	''' accumulate on the Query until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created once per entity; cached aggregates stay until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Passing Me gives the clause access to this entity's Query, where each aggregate is
			' registered.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Each call builds a new Command and fetches new Parameter objects from the Parameters
	''' getters, so no Command or Parameter is shared between two inserts. The column list and the
	''' placeholder list are derived from the parameters rather than written out by hand, which
	''' keeps both aligned with CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		' columns and values grow in step inside one loop. After it, each holds one entry per
		' parameter, every entry ending in a comma.
		Dim columns As New System.Text.StringBuilder
		Dim values As New System.Text.StringBuilder
	
		' Plain text with positional ? markers. ADO matches them to parameters by position, not by
		' the @ names.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		' This must run before the loop, because the loop reads the names back from
		' cmd.Parameters. Appending parameters after the loop would leave them out of the
		' statement text.
		Me.CreateParameters(cmd)  
		
		For Each myParameter As UAUADODB.Parameter In cmd.Parameters
			columns.Append("[")
			' Parameter names carry an "@" prefix, as in "@Liquido". Stripping it gives the column
			' name, so each parameter name in Parameters must equal its column name in the view.
			columns.Append(myParameter.Name.Replace("@", ""))
			' Square brackets quote each column name. For example, "@Valor_Pag" becomes
			' "[Valor_Pag]," in the column list.
			columns.Append("],")
			
			' One marker per parameter, so with all 35 parameters the values list is 35 "?,"
			' entries before the trailing comma is cut.
			values.Append("?,")
		Next
	
		' Columns and "?" placeholders come from the same loop over the parameters, so the n-th
		' placeholder binds the n-th parameter. With three parameters the text is "INSERT INTO
		' [VwContab_FeriasLiquido] ([Liquido],[EmpresaLot],[EmpresaContab]) VALUES (?,?,?)".
		' ToString(0, Length-1) drops the trailing comma of each list. CreateParameters always
		' appends 35 entries, so Length-1 is never negative.
		cmd.CommandText = System.String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, _
			columns.ToString(0, columns.Length-1), _
			values.ToString(0, values.Length-1))
		
		' The command returned carries typed parameters and statement text. This method assigns no
		' parameter values.
		Return cmd
	
	End Function
	
	''' <summary>
	''' Follows the same steps as GetInsertCommand up to the text: a new Command, adCmdText and the
	''' 35 parameters. The statement text is then produced by GetSQLUpdate rather than built here.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim paramList as UAUADODB.Parameters
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		' The same private CreateParameters as in GetInsertCommand, called here without Me.
		CreateParameters(cmd)
		paramList = cmd.Parameters
		
		' GetSQLUpdate receives the list built by CreateParameters, so UPDATE sees the same
		' parameters in the same order as INSERT.
		cmd.CommandText = Me.GetSQLUpdate(paramList)

		Return cmd
	
	End Function
	
	''' <summary>
	''' Unlike GetInsertCommand and GetUpdateCommand, this method does not call CreateParameters.
	''' The command returned has only the text built below.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim sqltext As New System.Text.StringBuilder
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
	
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The command text begins with what CriaDeclaracaoParametros returns for this command, and
		' the DELETE statement is appended after it. The WHERE text comes from GetWherePrimaryKey.
		cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
		' Both & and + concatenate here, since every operand is a String. With the view name set
		' in New, the DELETE part starts "DELETE FROM [VwContab_FeriasLiquido] WHERE " and ends
		' with the text GetWherePrimaryKey returns.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey
	
		Return cmd
	
	End Function
	

	''' <summary>
	''' The append order here sets the INSERT column order and the order of the list handed to
	''' GetSQLUpdate. INSERT values bind by position, so reorder or drop a column here and nowhere
	''' else. All 35 columns are appended, so every INSERT and UPDATE sends every column.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
	
		' Appended first, so @Liquido binds to the first ? of the INSERT and is the first entry in
		' the list GetSQLUpdate receives.
		cmd.Parameters.Append(Parameters.Liquido)

		cmd.Parameters.Append(Parameters.EmpresaLot)

		cmd.Parameters.Append(Parameters.EmpresaContab)

		cmd.Parameters.Append(Parameters.EmpresaPagamento)

		cmd.Parameters.Append(Parameters.EmpresaProc)

		' The four Obra parameters are appended together, in the same order as their properties
		' and constants.
		cmd.Parameters.Append(Parameters.ObraLot)

		cmd.Parameters.Append(Parameters.ObraContab)

		cmd.Parameters.Append(Parameters.ObraPagamento)

		cmd.Parameters.Append(Parameters.ObraProc)

		cmd.Parameters.Append(Parameters.DataFolha)

		cmd.Parameters.Append(Parameters.TipoFolha)

		cmd.Parameters.Append(Parameters.Valor)

		' Valor and Valor_Pag are appended the same way as the others, even though their
		' parameters are created from adDouble instead of a SqlDbType.
		cmd.Parameters.Append(Parameters.Valor_Pag)

		cmd.Parameters.Append(Parameters.CAP)

		cmd.Parameters.Append(Parameters.Tipo_PD)

		cmd.Parameters.Append(Parameters.Retencao_PD)

		cmd.Parameters.Append(Parameters.CodProvDesc)

		cmd.Parameters.Append(Parameters.NumProc)

		cmd.Parameters.Append(Parameters.Cod_pes)

		cmd.Parameters.Append(Parameters.Nome_pes)

		cmd.Parameters.Append(Parameters.Reintegrado)

		cmd.Parameters.Append(Parameters.GeraProcessoEhEstavaVazio)

		cmd.Parameters.Append(Parameters.Tipo)

		cmd.Parameters.Append(Parameters.Ord)

		cmd.Parameters.Append(Parameters.DescCap)

		cmd.Parameters.Append(Parameters.DataPgto)

		cmd.Parameters.Append(Parameters.NumCapRH)

		cmd.Parameters.Append(Parameters.NumResFer)

		cmd.Parameters.Append(Parameters.DataAnoAqFerias)

		cmd.Parameters.Append(Parameters.DataRetorno)

		cmd.Parameters.Append(Parameters.NumReintegracao)

		cmd.Parameters.Append(Parameters.DataRescisao)

		cmd.Parameters.Append(Parameters.ContabilizaPagadora_CapEmp)

		cmd.Parameters.Append(Parameters.Tipo_RatRes)

		' Thirty-fifth and last, so the INSERT lists 35 bracketed columns and 35 placeholders.
		cmd.Parameters.Append(Parameters.Complementar_Res)

	End Sub

	''' <summary>
	''' Returns nothing. Its only effect is the cursor position left by Rewind and MoveNext, which
	''' the typed properties then read.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' Positioning always starts from the first row and steps forward, so the cost grows with
		' Index. An Index at or beyond RowCount steps RowCount - 1 times and leaves the cursor on
		' the last row. An Index of 0 or less leaves it on the first row. Example with RowCount 3:
		' Index 2 does two MoveNext calls and lands on the third row; Index 5 does two and ends on
		' the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With RowCount 1 the range is 0 to -1, so no MoveNext runs and the single row stays
			' current. With no rows, every Index of 0 or more takes this branch, and only Rewind
			' runs.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' The upper bound Index - 1 gives exactly Index MoveNext calls. For example, Index 1
			' makes one step, to the second row.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Currently only the null checks; any further rule added here applies to AddNew, Insert and
	''' Alter alike.
	''' </summary>
	Private Sub ValidaDados(ByVal objVwContab_FeriasLiquidoInfo As VwContab_FeriasLiquidoInfo)
		Try
			' A bare Throw rethrows the same exception with its original stack trace, so callers
			' see ExceptionValoresInvalidos or any other error unchanged. The other Catch blocks
			' in this class do the same.
			ValidaDadosNotNull(objVwContab_FeriasLiquidoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Checks five members. ObraLot, TipoFolha and Tipo are tested against Nothing, and DataFolha
	''' and DataAnoAqFerias against the midnight literal. No numeric or Boolean member is checked,
	''' so zeros and False pass.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVwContab_FeriasLiquidoInfo As VwContab_FeriasLiquidoInfo)
		' Starts empty, so the final <> "" test is true exactly when at least one name was
		' appended.
		Dim camposInvalidos As String = ""
		Try
			' For strings only Nothing counts as missing; an empty string passes. Each missing
			' name is appended with a comma, so all gaps are collected before anything is thrown.
			' For example, ObraLot and Tipo missing gives "ObraLot,Tipo,".
			If objVwContab_FeriasLiquidoInfo.ObraLot Is Nothing Then
				' Each name is appended with its own trailing comma, so a non-empty list always
				' ends in a comma.
				camposInvalidos &= "ObraLot,"
			End If
			' The field is listed when it equals exactly the value CDate produces for this
			' midnight literal. DateTime.Compare matches the full instant, so any other time of
			' day passes. DataAnoAqFerias below uses the same rule.
			If DateTime.Compare(objVwContab_FeriasLiquidoInfo.DataFolha, CDate("#12:00:00 AM#")) = 0 Then
				camposInvalidos &= "DataFolha,"
			End If
			If objVwContab_FeriasLiquidoInfo.TipoFolha Is Nothing Then
				camposInvalidos &= "TipoFolha,"
			End If
			' Tipo is tested like ObraLot and TipoFolha: Nothing fails and an empty string passes.
			If objVwContab_FeriasLiquidoInfo.Tipo Is Nothing Then
				camposInvalidos &= "Tipo,"
			End If
			If DateTime.Compare(objVwContab_FeriasLiquidoInfo.DataAnoAqFerias, CDate("#12:00:00 AM#")) = 0 Then
				camposInvalidos &= "DataAnoAqFerias,"
			End If
			' A single ExceptionValoresInvalidos is raised after all checks, carrying the
			' comma-terminated list as its second argument.
			If camposInvalidos <> "" Then
				' Names keep the check order. With all five missing, the list is
				' "ObraLot,DataFolha,TipoFolha,Tipo,DataAnoAqFerias,". The first constructor
				' argument is an empty string.
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Fills a recordset row from the info. A row found by key is overwritten; otherwise a new row
	''' is added. Every assignment goes through the Overridable typed properties or through
	''' SetColumnNull. This method builds no SQL command itself.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVwContab_FeriasLiquidoInfo As VwContab_FeriasLiquidoInfo)
		Try
			' Validation runs before any row is located or added, so invalid input leaves the
			' recordset untouched.
			ValidaDados(objVwContab_FeriasLiquidoInfo)
			' This works as an upsert. When rows are loaded, FindByPrimaryKey searches for the
			' info's key. If the search ends at EOF, a new row is appended. Otherwise the found
			' row stays current and the assignments below overwrite it. With no rows loaded there
			' is nothing to search, so a new row is always added.
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey receives the whole info. Which members form the key is decided
				' by the base class.
				MyBase.FindByPrimaryKey(objVwContab_FeriasLiquidoInfo)
				' The cast assumes DefaultView is a RecordsetClass. Any other type throws
				' InvalidCastException, which reaches the caller through the rethrow below.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				' Empty recordset: AddNew runs without a search.
				MyBase.AddNew()
			End If
			' These columns are copied without a null check: Liquido, EmpresaLot, ObraLot,
			' DataFolha, TipoFolha, Valor, Valor_Pag, Cod_pes, Reintegrado,
			' GeraProcessoEhEstavaVazio, Tipo, Ord, NumCapRH, NumResFer, DataAnoAqFerias and
			' ContabilizaPagadora_CapEmp. Every other column honours the info's null flag.
			Me.Liquido = objVwContab_FeriasLiquidoInfo.Liquido
			' If a setter throws partway through, the columns already assigned keep their new
			' values and the row stays added or found. The Catch only rethrows.
			Me.EmpresaLot = objVwContab_FeriasLiquidoInfo.EmpresaLot
			' For nullable columns the info's null flag wins: a NULL in the info writes NULL to
			' the row, not the info's default value.
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().EmpresaContab) Then
				' NULL is set on this entity's current row using the name taken from the info's
				' ColumnNames. The info and this entity must therefore use the same column names.
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().EmpresaContab)
			Else
				Me.EmpresaContab = objVwContab_FeriasLiquidoInfo.EmpresaContab
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().EmpresaPagamento) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().EmpresaPagamento)
			Else
				Me.EmpresaPagamento = objVwContab_FeriasLiquidoInfo.EmpresaPagamento
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().EmpresaProc) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().EmpresaProc)
			Else
				Me.EmpresaProc = objVwContab_FeriasLiquidoInfo.EmpresaProc
			End If
			' ObraLot has already passed ValidaDadosNotNull, so it is never Nothing here, though
			' it may be an empty string.
			Me.ObraLot = objVwContab_FeriasLiquidoInfo.ObraLot
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().ObraContab) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().ObraContab)
			Else
				Me.ObraContab = objVwContab_FeriasLiquidoInfo.ObraContab
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().ObraPagamento) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().ObraPagamento)
			Else
				Me.ObraPagamento = objVwContab_FeriasLiquidoInfo.ObraPagamento
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().ObraProc) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().ObraProc)
			Else
				Me.ObraProc = objVwContab_FeriasLiquidoInfo.ObraProc
			End If
			' DataFolha has passed the midnight check, so the value written here is any date
			' except that one literal value.
			Me.DataFolha = objVwContab_FeriasLiquidoInfo.DataFolha
			Me.TipoFolha = objVwContab_FeriasLiquidoInfo.TipoFolha
			Me.Valor = objVwContab_FeriasLiquidoInfo.Valor
			Me.Valor_Pag = objVwContab_FeriasLiquidoInfo.Valor_Pag
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().CAP) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().CAP)
			Else
				Me.CAP = objVwContab_FeriasLiquidoInfo.CAP
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().Tipo_PD) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().Tipo_PD)
			Else
				Me.Tipo_PD = objVwContab_FeriasLiquidoInfo.Tipo_PD
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().Retencao_PD) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().Retencao_PD)
			Else
				Me.Retencao_PD = objVwContab_FeriasLiquidoInfo.Retencao_PD
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().CodProvDesc) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().CodProvDesc)
			Else
				Me.CodProvDesc = objVwContab_FeriasLiquidoInfo.CodProvDesc
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().NumProc) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().NumProc)
			Else
				Me.NumProc = objVwContab_FeriasLiquidoInfo.NumProc
			End If
			' Cod_pes is copied unconditionally, although its neighbours NumProc and Nome_pes
			' check the info's null flag.
			Me.Cod_pes = objVwContab_FeriasLiquidoInfo.Cod_pes
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().Nome_pes) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().Nome_pes)
			Else
				Me.Nome_pes = objVwContab_FeriasLiquidoInfo.Nome_pes
			End If
			Me.Reintegrado = objVwContab_FeriasLiquidoInfo.Reintegrado
			Me.GeraProcessoEhEstavaVazio = objVwContab_FeriasLiquidoInfo.GeraProcessoEhEstavaVazio
			Me.Tipo = objVwContab_FeriasLiquidoInfo.Tipo
			Me.Ord = objVwContab_FeriasLiquidoInfo.Ord
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().DescCap) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().DescCap)
			Else
				Me.DescCap = objVwContab_FeriasLiquidoInfo.DescCap
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().DataPgto) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().DataPgto)
			Else
				Me.DataPgto = objVwContab_FeriasLiquidoInfo.DataPgto
			End If
			Me.NumCapRH = objVwContab_FeriasLiquidoInfo.NumCapRH
			Me.NumResFer = objVwContab_FeriasLiquidoInfo.NumResFer
			' DataAnoAqFerias has passed the same midnight check as DataFolha.
			Me.DataAnoAqFerias = objVwContab_FeriasLiquidoInfo.DataAnoAqFerias
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().DataRetorno) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().DataRetorno)
			Else
				Me.DataRetorno = objVwContab_FeriasLiquidoInfo.DataRetorno
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().NumReintegracao) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().NumReintegracao)
			Else
				Me.NumReintegracao = objVwContab_FeriasLiquidoInfo.NumReintegracao
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().DataRescisao) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().DataRescisao)
			Else
				Me.DataRescisao = objVwContab_FeriasLiquidoInfo.DataRescisao
			End If
			' For this Boolean the info's null flag is not consulted; the info's Boolean value is
			' written as it stands.
			Me.ContabilizaPagadora_CapEmp = objVwContab_FeriasLiquidoInfo.ContabilizaPagadora_CapEmp
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().Tipo_RatRes) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().Tipo_RatRes)
			Else
				Me.Tipo_RatRes = objVwContab_FeriasLiquidoInfo.Tipo_RatRes
			End If
			If objVwContab_FeriasLiquidoInfo.IsColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().Complementar_Res) Then
				MyBase.SetColumnNull(objVwContab_FeriasLiquidoInfo.ColumnNames().Complementar_Res)
			Else
				' Last column. The row now holds every value from the info, or NULL for the
				' nullable columns the info marks as NULL.
				Me.Complementar_Res = objVwContab_FeriasLiquidoInfo.Complementar_Res
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then leaves the whole write to MyBase.Insert. Unlike AddNew(info), this method
	''' does not search or fill the loaded rows itself.
	''' </summary>
	Public Overloads Sub Insert(ByVal objVwContab_FeriasLiquidoInfo As VwContab_FeriasLiquidoInfo)
		Try
			' Validation runs before the base call, so MyBase.Insert never receives an info that
			' fails ValidaDadosNotNull.
			ValidaDados(objVwContab_FeriasLiquidoInfo)
			' MyBase.Insert receives the same info object that just passed validation.
			MyBase.Insert(objVwContab_FeriasLiquidoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same shape as Insert: validate, then hand the same info to MyBase.Alter. This method does
	''' not touch the loaded rows itself.
	''' </summary>
	Public Overloads Sub Alter(ByVal objVwContab_FeriasLiquidoInfo As VwContab_FeriasLiquidoInfo)
		Try
			' Validation runs before the base call, so MyBase.Alter never receives an info that
			' fails ValidaDadosNotNull.
			ValidaDados(objVwContab_FeriasLiquidoInfo)
			MyBase.Alter(objVwContab_FeriasLiquidoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes using a snapshot of the current row. With no current row, GetInfoData returns a
	''' default-valued info, and the delete runs with that.
	''' </summary>
	Public Overloads Sub Delete()
		Try
			Dim objVwContab_FeriasLiquidoInfo As VwContab_FeriasLiquidoInfo = GetInfoData()
			' Goes through the Delete(info) overload below, so the base delete and the removal of
			' the loaded row both run.
			Delete(objVwContab_FeriasLiquidoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the base delete for the info, then removes the matching row from the loaded recordset.
	''' If the base delete throws, the local removal does not run, because the exception leaves the
	''' method before it.
	''' </summary>
	Public Overloads Sub Delete(ByVal objVwContab_FeriasLiquidoInfo As VwContab_FeriasLiquidoInfo)
		Dim objVwContab_FeriasLiquido As New VwContab_FeriasLiquido()
		Try
			' The base Delete runs first; the code after it only touches the in-memory recordset.
			MyBase.Delete(objVwContab_FeriasLiquidoInfo)
			' Skipped when no rows are loaded.
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the current row, so the search sits between
				' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro. Keep the two calls paired.
				MyBase.ArmazenarPosicaoEFiltro()
				' objInfoBusca refers to the same object as the parameter; no new info is built
				' for the search.
				Dim objInfoBusca As VwContab_FeriasLiquidoInfo = objVwContab_FeriasLiquidoInfo
				MyBase.FindByPrimaryKey(objInfoBusca)
				' EOF after the search means no loaded row has that key. In that case nothing is
				' removed locally.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' The current row is deleted, and AcceptChanges is applied with
					' adAffectCurrent. Only that row is affected; other pending edits in the
					' recordset stay as they are.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs on both the found and the not-found path, so the cursor and filter go back
				' to where they were before the search.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info. Columns without a null check are copied directly,
	''' and nullable ones only when the column holds a value. Delete() uses the result to describe
	''' the row to delete.
	''' </summary>
	Public Function GetInfoData() As VwContab_FeriasLiquidoInfo
		Dim objInfo As New VwContab_FeriasLiquidoInfo()
		' The condition is false when EOF or BOF is true, which ADO reports when there is no
		' current row. In that case a default-valued info is returned.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' The columns read here without a NULL test are the same 16 that AddNew(info) copies
			' without one, so the two methods treat each column alike.
			objInfo.Liquido = Me.Liquido
			objInfo.EmpresaLot = Me.EmpresaLot
			' NULL columns are not assigned on objInfo, so those members keep the info's default
			' values.
			If Not MyBase.IsColumnNull("EmpresaContab") Then
				objInfo.EmpresaContab = Me.EmpresaContab
			End If
			If Not MyBase.IsColumnNull("EmpresaPagamento") Then
				objInfo.EmpresaPagamento = Me.EmpresaPagamento
			End If
			If Not MyBase.IsColumnNull("EmpresaProc") Then
				objInfo.EmpresaProc = Me.EmpresaProc
			End If
			objInfo.ObraLot = Me.ObraLot
			If Not MyBase.IsColumnNull("ObraContab") Then
				objInfo.ObraContab = Me.ObraContab
			End If
			If Not MyBase.IsColumnNull("ObraPagamento") Then
				objInfo.ObraPagamento = Me.ObraPagamento
			End If
			If Not MyBase.IsColumnNull("ObraProc") Then
				objInfo.ObraProc = Me.ObraProc
			End If
			' DataFolha is copied without a NULL test, so a NULL column yields whatever
			' GetDateTime returns for it.
			objInfo.DataFolha = Me.DataFolha
			objInfo.TipoFolha = Me.TipoFolha
			objInfo.Valor = Me.Valor
			objInfo.Valor_Pag = Me.Valor_Pag
			If Not MyBase.IsColumnNull("CAP") Then
				objInfo.CAP = Me.CAP
			End If
			If Not MyBase.IsColumnNull("Tipo_PD") Then
				objInfo.Tipo_PD = Me.Tipo_PD
			End If
			If Not MyBase.IsColumnNull("Retencao_PD") Then
				objInfo.Retencao_PD = Me.Retencao_PD
			End If
			If Not MyBase.IsColumnNull("CodProvDesc") Then
				objInfo.CodProvDesc = Me.CodProvDesc
			End If
			If Not MyBase.IsColumnNull("NumProc") Then
				objInfo.NumProc = Me.NumProc
			End If
			objInfo.Cod_pes = Me.Cod_pes
			If Not MyBase.IsColumnNull("Nome_pes") Then
				objInfo.Nome_pes = Me.Nome_pes
			End If
			objInfo.Reintegrado = Me.Reintegrado
			objInfo.GeraProcessoEhEstavaVazio = Me.GeraProcessoEhEstavaVazio
			' Tipo is copied unconditionally. If GetString gives Nothing for a NULL column,
			' passing this info to Insert or Alter fails ValidaDadosNotNull on Tipo.
			objInfo.Tipo = Me.Tipo
			objInfo.Ord = Me.Ord
			If Not MyBase.IsColumnNull("DescCap") Then
				objInfo.DescCap = Me.DescCap
			End If
			If Not MyBase.IsColumnNull("DataPgto") Then
				objInfo.DataPgto = Me.DataPgto
			End If
			objInfo.NumCapRH = Me.NumCapRH
			objInfo.NumResFer = Me.NumResFer
			' DataAnoAqFerias is copied unconditionally. An info built from a row where this
			' column holds the midnight literal would fail the date check in Insert or Alter.
			objInfo.DataAnoAqFerias = Me.DataAnoAqFerias
			If Not MyBase.IsColumnNull("DataRetorno") Then
				objInfo.DataRetorno = Me.DataRetorno
			End If
			If Not MyBase.IsColumnNull("NumReintegracao") Then
				objInfo.NumReintegracao = Me.NumReintegracao
			End If
			If Not MyBase.IsColumnNull("DataRescisao") Then
				objInfo.DataRescisao = Me.DataRescisao
			End If
			objInfo.ContabilizaPagadora_CapEmp = Me.ContabilizaPagadora_CapEmp
			If Not MyBase.IsColumnNull("Tipo_RatRes") Then
				objInfo.Tipo_RatRes = Me.Tipo_RatRes
			End If
			If Not MyBase.IsColumnNull("Complementar_Res") Then
				objInfo.Complementar_Res = Me.Complementar_Res
			End If
		End If
		' Returned whether or not a row was current, so the return value alone does not tell an
		' empty result apart from a row of default values.
		Return objInfo
	End Function
	
	''' <summary>
	''' Not exposed to COM. Each shared getter works as a factory, so two reads give two distinct
	''' Parameter objects. CreateParameters and both tear-off classes read these getters once per
	''' use.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
	
		Public Shared ReadOnly Property Liquido As UAUADODB.Parameter
			Get
				' The shared getter calls CriaADODBAParameter on every read rather than returning
				' a stored instance. Size 0 is passed for types whose size is fixed by the SQL
				' type.
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Liquido", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property EmpresaLot As UAUADODB.Parameter
			Get
				' SmallInt with size 0, matching the Short properties. EmpresaContab,
				' EmpresaPagamento, EmpresaProc, CodProvDesc and NumResFer are built the same way.
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaLot", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property EmpresaContab As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaContab", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property EmpresaPagamento As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaPagamento", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property EmpresaProc As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaProc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property ObraLot As UAUADODB.Parameter
			Get
				' Text sizes: the four Obra columns use 5, TipoFolha and Tipo use 6, CAP and
				' Tipo_PD use 30, DescCap uses 50 and Nome_pes uses 150. Keep them in step with
				' the view's column widths.
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraLot", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property ObraContab As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraContab", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property ObraPagamento As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraPagamento", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property ObraProc As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraProc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataFolha As UAUADODB.Parameter
			Get
				' DateTime with size 0. DataPgto, DataAnoAqFerias, DataRetorno and DataRescisao
				' match it.
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@DataFolha", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property TipoFolha As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoFolha", System.Data.SqlDbType.VarChar, 6)
			End Get
		End Property
	
		Public Shared ReadOnly Property Valor As UAUADODB.Parameter
			Get
				' Valor and Valor_Pag are the only parameters built from ADO's adDouble, with 18
				' and 6 as the extra arguments, instead of from a SqlDbType.
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
	
		Public Shared ReadOnly Property Valor_Pag As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_Pag", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
	
		Public Shared ReadOnly Property CAP As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@CAP", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
	
		Public Shared ReadOnly Property Tipo_PD As UAUADODB.Parameter
			Get
				' Tipo_PD is the only column declared as fixed-length Char; the other text columns
				' are VarChar.
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_PD", System.Data.SqlDbType.Char, 30)
			End Get
		End Property
	
		Public Shared ReadOnly Property Retencao_PD As UAUADODB.Parameter
			Get
				' Retencao_PD and ContabilizaPagadora_CapEmp are the two Bit parameters, matching
				' their Boolean properties.
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Retencao_PD", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodProvDesc As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@CodProvDesc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumProc As UAUADODB.Parameter
			Get
				' Int with size 0, matching the Integer properties such as NumProc, Cod_pes, Ord
				' and NumCapRH.
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Cod_pes As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Cod_pes", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Nome_pes As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Nome_pes", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property
	
		Public Shared ReadOnly Property Reintegrado As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Reintegrado", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property GeraProcessoEhEstavaVazio As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@GeraProcessoEhEstavaVazio", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Tipo As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo", System.Data.SqlDbType.VarChar, 6)
			End Get
		End Property
	
		Public Shared ReadOnly Property Ord As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Ord", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DescCap As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@DescCap", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataPgto As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@DataPgto", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumCapRH As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumResFer As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@NumResFer", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataAnoAqFerias As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAnoAqFerias", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataRetorno As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@DataRetorno", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumReintegracao As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@NumReintegracao", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataRescisao As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@DataRescisao", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property ContabilizaPagadora_CapEmp As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapEmp", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Tipo_RatRes As UAUADODB.Parameter
			Get
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Complementar_Res As UAUADODB.Parameter
			Get
				' Last factory. Its name without the @ must stay equal to the Complementar_Res
				' column, because GetInsertCommand rebuilds the column list from that name.
				Return Uau.DAL.UAUADODBUtil.CriaADODBAParameter("@Complementar_Res", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
	End Class

	
	''' <summary>
	''' Plain constants used by the where and aggregate parameters and by AddNew's null checks. Each
	''' value must equal the view's column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		''' <summary>
		''' Compile-time constants. The where and aggregate tear-offs pass them as the column name.
		''' Being Const, their values are copied into any assembly that uses them when that assembly
		''' is compiled.
		''' </summary>
		Public Const Liquido As String = "Liquido"
		Public Const EmpresaLot As String = "EmpresaLot"
		Public Const EmpresaContab As String = "EmpresaContab"
		Public Const EmpresaPagamento As String = "EmpresaPagamento"
		Public Const EmpresaProc As String = "EmpresaProc"
		Public Const ObraLot As String = "ObraLot"
		Public Const ObraContab As String = "ObraContab"
		Public Const ObraPagamento As String = "ObraPagamento"
		Public Const ObraProc As String = "ObraProc"
		Public Const DataFolha As String = "DataFolha"
		Public Const TipoFolha As String = "TipoFolha"
		Public Const Valor As String = "Valor"
		Public Const Valor_Pag As String = "Valor_Pag"
		Public Const CAP As String = "CAP"
		Public Const Tipo_PD As String = "Tipo_PD"
		Public Const Retencao_PD As String = "Retencao_PD"
		Public Const CodProvDesc As String = "CodProvDesc"
		Public Const NumProc As String = "NumProc"
		Public Const Cod_pes As String = "Cod_pes"
		Public Const Nome_pes As String = "Nome_pes"
		Public Const Reintegrado As String = "Reintegrado"
		Public Const GeraProcessoEhEstavaVazio As String = "GeraProcessoEhEstavaVazio"
		Public Const Tipo As String = "Tipo"
		Public Const Ord As String = "Ord"
		Public Const DescCap As String = "DescCap"
		Public Const DataPgto As String = "DataPgto"
		Public Const NumCapRH As String = "NumCapRH"
		Public Const NumResFer As String = "NumResFer"
		Public Const DataAnoAqFerias As String = "DataAnoAqFerias"
		Public Const DataRetorno As String = "DataRetorno"
		Public Const NumReintegracao As String = "NumReintegracao"
		Public Const DataRescisao As String = "DataRescisao"
		Public Const ContabilizaPagadora_CapEmp As String = "ContabilizaPagadora_CapEmp"
		Public Const Tipo_RatRes As String = "Tipo_RatRes"
		''' <summary>
		''' Last constant. AddNew(info) reads the same names through the info's ColumnNames when it
		''' writes NULLs.
		''' </summary>
		Public Const Complementar_Res As String = "Complementar_Res"
	End Class
	
#Region "WhereClause"
	''' <summary>
	''' Builds equality conditions on the view's columns. Every condition is registered with the
	''' entity's Query under QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Creates a new registered condition on every read; WhereClause caches one condition per
		''' column on top of it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning WhereClause so each property can reach the entity's Query and
			''' QuerySource through it.
			''' </summary>
			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Liquido() As WhereParameter
				Get
					' Each read builds a new WhereParameter and registers it with the query.
					' Reading a tear-off property twice therefore adds two conditions on the
					' column; use this route when one column needs more than one condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Liquido, Parameters.Liquido, WhereParameter.Operand.Equal)
					' Registered under the entity's QuerySource, the same view name LoadAll
					' selects from.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As WhereParameter
				Get
					' Parameters.EmpresaLot is read anew here, so each condition gets its own
					' parameter object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraLot() As WhereParameter
				Get
					' Text conditions carry the sized VarChar parameter, so the condition's
					' parameter has the same width as the column's INSERT parameter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraLot, Parameters.ObraLot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraContab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraContab, Parameters.ObraContab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc, Parameters.ObraProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha, Parameters.DataFolha, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFolha, Parameters.TipoFolha, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor() As WhereParameter
				Get
					' Valor conditions use the adDouble-based parameter, the same factory the
					' INSERT uses.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor, Parameters.Valor, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP, Parameters.CAP, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As WhereParameter
				Get
					' Tipo_PD conditions use the fixed-length Char parameter rather than VarChar.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc, Parameters.NumProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Reintegrado, Parameters.Reintegrado, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GeraProcessoEhEstavaVazio() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.GeraProcessoEhEstavaVazio, Parameters.GeraProcessoEhEstavaVazio, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo, Parameters.Tipo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ord() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ord, Parameters.Ord, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescCap() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCap, Parameters.DescCap, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto, Parameters.DataPgto, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH, Parameters.NumCapRH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumResFer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumResFer, Parameters.NumResFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRetorno, Parameters.DataRetorno, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRescisao, Parameters.DataRescisao, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As WhereParameter
				Get
					' Last tear-off property. Every one of the 35 constructs its WhereParameter
					' with Operand.Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor; the tear-off has no other state.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region
		
		''' <summary>
		''' The entity passed here owns the Query that receives every condition.
		''' </summary>
		Public Sub New(entity As BusinessEntity)
			' Only the entity's Query and QuerySource are used, both reached through the tear-off.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once and shared. It holds no per-column state, so sharing it does not change how
		''' many conditions get registered.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Nothing until TearOff is first read. WhereClauseReset does not clear it, since it holds
		''' no conditions.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		
		''' <summary>
		''' The first read registers one condition through TearOff, and later reads return that same
		''' object. Where.Liquido can be read any number of times without adding conditions. Every
		''' property below works the same way.
		''' </summary>
		Public ReadOnly Property Liquido() As WhereParameter 
			Get
				If _Liquido_W Is Nothing Then
					' Storing the tear-off's result in the cache is what stops later reads from
					' registering a second condition.
					_Liquido_W = TearOff.Liquido
				End If
				Return _Liquido_W
			End Get
		End Property

		Public ReadOnly Property EmpresaLot() As WhereParameter 
			Get
				If _EmpresaLot_W Is Nothing Then
					_EmpresaLot_W = TearOff.EmpresaLot
				End If
				Return _EmpresaLot_W
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As WhereParameter 
			Get
				If _EmpresaContab_W Is Nothing Then
					_EmpresaContab_W = TearOff.EmpresaContab
				End If
				Return _EmpresaContab_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As WhereParameter 
			Get
				If _EmpresaPagamento_W Is Nothing Then
					_EmpresaPagamento_W = TearOff.EmpresaPagamento
				End If
				Return _EmpresaPagamento_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As WhereParameter 
			Get
				If _EmpresaProc_W Is Nothing Then
					_EmpresaProc_W = TearOff.EmpresaProc
				End If
				Return _EmpresaProc_W
			End Get
		End Property

		Public ReadOnly Property ObraLot() As WhereParameter 
			Get
				If _ObraLot_W Is Nothing Then
					_ObraLot_W = TearOff.ObraLot
				End If
				Return _ObraLot_W
			End Get
		End Property

		Public ReadOnly Property ObraContab() As WhereParameter 
			Get
				If _ObraContab_W Is Nothing Then
					_ObraContab_W = TearOff.ObraContab
				End If
				Return _ObraContab_W
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As WhereParameter 
			Get
				If _ObraPagamento_W Is Nothing Then
					_ObraPagamento_W = TearOff.ObraPagamento
				End If
				Return _ObraPagamento_W
			End Get
		End Property

		Public ReadOnly Property ObraProc() As WhereParameter 
			Get
				If _ObraProc_W Is Nothing Then
					_ObraProc_W = TearOff.ObraProc
				End If
				Return _ObraProc_W
			End Get
		End Property

		Public ReadOnly Property DataFolha() As WhereParameter 
			Get
				If _DataFolha_W Is Nothing Then
					_DataFolha_W = TearOff.DataFolha
				End If
				Return _DataFolha_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As WhereParameter 
			Get
				If _TipoFolha_W Is Nothing Then
					_TipoFolha_W = TearOff.TipoFolha
				End If
				Return _TipoFolha_W
			End Get
		End Property

		Public ReadOnly Property Valor() As WhereParameter 
			Get
				If _Valor_W Is Nothing Then
					_Valor_W = TearOff.Valor
				End If
				Return _Valor_W
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As WhereParameter 
			Get
				If _Valor_Pag_W Is Nothing Then
					_Valor_Pag_W = TearOff.Valor_Pag
				End If
				Return _Valor_Pag_W
			End Get
		End Property

		Public ReadOnly Property CAP() As WhereParameter 
			Get
				If _CAP_W Is Nothing Then
					_CAP_W = TearOff.CAP
				End If
				Return _CAP_W
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As WhereParameter 
			Get
				If _Tipo_PD_W Is Nothing Then
					_Tipo_PD_W = TearOff.Tipo_PD
				End If
				Return _Tipo_PD_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As WhereParameter 
			Get
				If _Retencao_PD_W Is Nothing Then
					_Retencao_PD_W = TearOff.Retencao_PD
				End If
				Return _Retencao_PD_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As WhereParameter 
			Get
				If _CodProvDesc_W Is Nothing Then
					_CodProvDesc_W = TearOff.CodProvDesc
				End If
				Return _CodProvDesc_W
			End Get
		End Property

		Public ReadOnly Property NumProc() As WhereParameter 
			Get
				If _NumProc_W Is Nothing Then
					_NumProc_W = TearOff.NumProc
				End If
				Return _NumProc_W
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As WhereParameter 
			Get
				If _Cod_pes_W Is Nothing Then
					_Cod_pes_W = TearOff.Cod_pes
				End If
				Return _Cod_pes_W
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As WhereParameter 
			Get
				If _Nome_pes_W Is Nothing Then
					_Nome_pes_W = TearOff.Nome_pes
				End If
				Return _Nome_pes_W
			End Get
		End Property

		Public ReadOnly Property Reintegrado() As WhereParameter 
			Get
				If _Reintegrado_W Is Nothing Then
					_Reintegrado_W = TearOff.Reintegrado
				End If
				Return _Reintegrado_W
			End Get
		End Property

		Public ReadOnly Property GeraProcessoEhEstavaVazio() As WhereParameter 
			Get
				If _GeraProcessoEhEstavaVazio_W Is Nothing Then
					_GeraProcessoEhEstavaVazio_W = TearOff.GeraProcessoEhEstavaVazio
				End If
				Return _GeraProcessoEhEstavaVazio_W
			End Get
		End Property

		Public ReadOnly Property Tipo() As WhereParameter 
			Get
				If _Tipo_W Is Nothing Then
					_Tipo_W = TearOff.Tipo
				End If
				Return _Tipo_W
			End Get
		End Property

		Public ReadOnly Property Ord() As WhereParameter 
			Get
				If _Ord_W Is Nothing Then
					_Ord_W = TearOff.Ord
				End If
				Return _Ord_W
			End Get
		End Property

		Public ReadOnly Property DescCap() As WhereParameter 
			Get
				If _DescCap_W Is Nothing Then
					_DescCap_W = TearOff.DescCap
				End If
				Return _DescCap_W
			End Get
		End Property

		Public ReadOnly Property DataPgto() As WhereParameter 
			Get
				If _DataPgto_W Is Nothing Then
					_DataPgto_W = TearOff.DataPgto
				End If
				Return _DataPgto_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As WhereParameter 
			Get
				If _NumCapRH_W Is Nothing Then
					_NumCapRH_W = TearOff.NumCapRH
				End If
				Return _NumCapRH_W
			End Get
		End Property

		Public ReadOnly Property NumResFer() As WhereParameter 
			Get
				If _NumResFer_W Is Nothing Then
					_NumResFer_W = TearOff.NumResFer
				End If
				Return _NumResFer_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As WhereParameter 
			Get
				If _DataAnoAqFerias_W Is Nothing Then
					_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
				End If
				Return _DataAnoAqFerias_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As WhereParameter 
			Get
				If _DataRetorno_W Is Nothing Then
					_DataRetorno_W = TearOff.DataRetorno
				End If
				Return _DataRetorno_W
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As WhereParameter 
			Get
				If _NumReintegracao_W Is Nothing Then
					_NumReintegracao_W = TearOff.NumReintegracao
				End If
				Return _NumReintegracao_W
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As WhereParameter 
			Get
				If _DataRescisao_W Is Nothing Then
					_DataRescisao_W = TearOff.DataRescisao
				End If
				Return _DataRescisao_W
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As WhereParameter 
			Get
				If _ContabilizaPagadora_CapEmp_W Is Nothing Then
					_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
				End If
				Return _ContabilizaPagadora_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As WhereParameter 
			Get
				If _Tipo_RatRes_W Is Nothing Then
					_Tipo_RatRes_W = TearOff.Tipo_RatRes
				End If
				Return _Tipo_RatRes_W
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As WhereParameter 
			Get
				If _Complementar_Res_W Is Nothing Then
					' Last cached property. Each of the 35 has its own cache field below, and all
					' are cleared in WhereClauseReset.
					_Complementar_Res_W = TearOff.Complementar_Res
				End If
				Return _Complementar_Res_W
			End Get
		End Property


		''' <summary>
		''' Cache for Where.Liquido. If a cache field were left out of WhereClauseReset, it would
		''' keep handing out a condition the flushed query no longer holds.
		''' </summary>
		Private _Liquido_W As WhereParameter = Nothing
		Private _EmpresaLot_W As WhereParameter = Nothing
		Private _EmpresaContab_W As WhereParameter = Nothing
		Private _EmpresaPagamento_W As WhereParameter = Nothing
		Private _EmpresaProc_W As WhereParameter = Nothing
		Private _ObraLot_W As WhereParameter = Nothing
		Private _ObraContab_W As WhereParameter = Nothing
		Private _ObraPagamento_W As WhereParameter = Nothing
		Private _ObraProc_W As WhereParameter = Nothing
		Private _DataFolha_W As WhereParameter = Nothing
		Private _TipoFolha_W As WhereParameter = Nothing
		Private _Valor_W As WhereParameter = Nothing
		Private _Valor_Pag_W As WhereParameter = Nothing
		Private _CAP_W As WhereParameter = Nothing
		Private _Tipo_PD_W As WhereParameter = Nothing
		Private _Retencao_PD_W As WhereParameter = Nothing
		Private _CodProvDesc_W As WhereParameter = Nothing
		Private _NumProc_W As WhereParameter = Nothing
		Private _Cod_pes_W As WhereParameter = Nothing
		Private _Nome_pes_W As WhereParameter = Nothing
		Private _Reintegrado_W As WhereParameter = Nothing
		Private _GeraProcessoEhEstavaVazio_W As WhereParameter = Nothing
		Private _Tipo_W As WhereParameter = Nothing
		Private _Ord_W As WhereParameter = Nothing
		Private _DescCap_W As WhereParameter = Nothing
		Private _DataPgto_W As WhereParameter = Nothing
		Private _NumCapRH_W As WhereParameter = Nothing
		Private _NumResFer_W As WhereParameter = Nothing
		Private _DataAnoAqFerias_W As WhereParameter = Nothing
		Private _DataRetorno_W As WhereParameter = Nothing
		Private _NumReintegracao_W As WhereParameter = Nothing
		Private _DataRescisao_W As WhereParameter = Nothing
		Private _ContabilizaPagadora_CapEmp_W As WhereParameter = Nothing
		Private _Tipo_RatRes_W As WhereParameter = Nothing
		Private _Complementar_Res_W As WhereParameter = Nothing

		''' <summary>
		''' Both the cached parameters and the query's list must be cleared. Clearing only the cache
		''' would leave old conditions in the query. Flushing only the query would make later reads
		''' return cached parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()
		
			' The caches are cleared first; the query flush follows at the end.
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_GeraProcessoEhEstavaVazio_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
			Me._entity.Query.FlushWhereParameters()
	
		End Sub
		
		''' <summary>
		''' Typed as BusinessEntity rather than this entity's class; the clause needs only Query and
		''' QuerySource from it.
		''' </summary>
		Private _entity As BusinessEntity
	End Class
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Builds aggregate parameters on the view's columns and registers them with the entity's
	''' Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause
	
		''' <summary>
		''' The entity passed here owns the Query that receives every aggregate.
		''' </summary>
		Public Sub New(entity As BusinessEntity)
			' Only the entity's Query is used. Unlike WhereClause, the aggregate tear-offs never
			' read QuerySource.
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created once and shared, as in WhereClause. It holds no per-column state.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
	
		''' <summary>
		''' The first read registers one aggregate through TearOff; later reads return the same
		''' object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Liquido() As AggregateParameter 
			Get
				If _Liquido_W Is Nothing Then
					' The first read creates and registers the aggregate through the tear-off;
					' later reads return the cached object.
					_Liquido_W = TearOff.Liquido
				End If
				Return _Liquido_W
			End Get
		End Property

		Public ReadOnly Property EmpresaLot() As AggregateParameter 
			Get
				If _EmpresaLot_W Is Nothing Then
					_EmpresaLot_W = TearOff.EmpresaLot
				End If
				Return _EmpresaLot_W
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As AggregateParameter 
			Get
				If _EmpresaContab_W Is Nothing Then
					_EmpresaContab_W = TearOff.EmpresaContab
				End If
				Return _EmpresaContab_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As AggregateParameter 
			Get
				If _EmpresaPagamento_W Is Nothing Then
					_EmpresaPagamento_W = TearOff.EmpresaPagamento
				End If
				Return _EmpresaPagamento_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As AggregateParameter 
			Get
				If _EmpresaProc_W Is Nothing Then
					_EmpresaProc_W = TearOff.EmpresaProc
				End If
				Return _EmpresaProc_W
			End Get
		End Property

		Public ReadOnly Property ObraLot() As AggregateParameter 
			Get
				If _ObraLot_W Is Nothing Then
					_ObraLot_W = TearOff.ObraLot
				End If
				Return _ObraLot_W
			End Get
		End Property

		Public ReadOnly Property ObraContab() As AggregateParameter 
			Get
				If _ObraContab_W Is Nothing Then
					_ObraContab_W = TearOff.ObraContab
				End If
				Return _ObraContab_W
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As AggregateParameter 
			Get
				If _ObraPagamento_W Is Nothing Then
					_ObraPagamento_W = TearOff.ObraPagamento
				End If
				Return _ObraPagamento_W
			End Get
		End Property

		Public ReadOnly Property ObraProc() As AggregateParameter 
			Get
				If _ObraProc_W Is Nothing Then
					_ObraProc_W = TearOff.ObraProc
				End If
				Return _ObraProc_W
			End Get
		End Property

		Public ReadOnly Property DataFolha() As AggregateParameter 
			Get
				If _DataFolha_W Is Nothing Then
					_DataFolha_W = TearOff.DataFolha
				End If
				Return _DataFolha_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As AggregateParameter 
			Get
				If _TipoFolha_W Is Nothing Then
					_TipoFolha_W = TearOff.TipoFolha
				End If
				Return _TipoFolha_W
			End Get
		End Property

		Public ReadOnly Property Valor() As AggregateParameter 
			Get
				If _Valor_W Is Nothing Then
					_Valor_W = TearOff.Valor
				End If
				Return _Valor_W
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As AggregateParameter 
			Get
				If _Valor_Pag_W Is Nothing Then
					_Valor_Pag_W = TearOff.Valor_Pag
				End If
				Return _Valor_Pag_W
			End Get
		End Property

		Public ReadOnly Property CAP() As AggregateParameter 
			Get
				If _CAP_W Is Nothing Then
					_CAP_W = TearOff.CAP
				End If
				Return _CAP_W
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As AggregateParameter 
			Get
				If _Tipo_PD_W Is Nothing Then
					_Tipo_PD_W = TearOff.Tipo_PD
				End If
				Return _Tipo_PD_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As AggregateParameter 
			Get
				If _Retencao_PD_W Is Nothing Then
					_Retencao_PD_W = TearOff.Retencao_PD
				End If
				Return _Retencao_PD_W
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As AggregateParameter 
			Get
				If _CodProvDesc_W Is Nothing Then
					_CodProvDesc_W = TearOff.CodProvDesc
				End If
				Return _CodProvDesc_W
			End Get
		End Property

		Public ReadOnly Property NumProc() As AggregateParameter 
			Get
				If _NumProc_W Is Nothing Then
					_NumProc_W = TearOff.NumProc
				End If
				Return _NumProc_W
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As AggregateParameter 
			Get
				If _Cod_pes_W Is Nothing Then
					_Cod_pes_W = TearOff.Cod_pes
				End If
				Return _Cod_pes_W
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As AggregateParameter 
			Get
				If _Nome_pes_W Is Nothing Then
					_Nome_pes_W = TearOff.Nome_pes
				End If
				Return _Nome_pes_W
			End Get
		End Property

		Public ReadOnly Property Reintegrado() As AggregateParameter 
			Get
				If _Reintegrado_W Is Nothing Then
					_Reintegrado_W = TearOff.Reintegrado
				End If
				Return _Reintegrado_W
			End Get
		End Property

		Public ReadOnly Property GeraProcessoEhEstavaVazio() As AggregateParameter 
			Get
				If _GeraProcessoEhEstavaVazio_W Is Nothing Then
					_GeraProcessoEhEstavaVazio_W = TearOff.GeraProcessoEhEstavaVazio
				End If
				Return _GeraProcessoEhEstavaVazio_W
			End Get
		End Property

		Public ReadOnly Property Tipo() As AggregateParameter 
			Get
				If _Tipo_W Is Nothing Then
					_Tipo_W = TearOff.Tipo
				End If
				Return _Tipo_W
			End Get
		End Property

		Public ReadOnly Property Ord() As AggregateParameter 
			Get
				If _Ord_W Is Nothing Then
					_Ord_W = TearOff.Ord
				End If
				Return _Ord_W
			End Get
		End Property

		Public ReadOnly Property DescCap() As AggregateParameter 
			Get
				If _DescCap_W Is Nothing Then
					_DescCap_W = TearOff.DescCap
				End If
				Return _DescCap_W
			End Get
		End Property

		Public ReadOnly Property DataPgto() As AggregateParameter 
			Get
				If _DataPgto_W Is Nothing Then
					_DataPgto_W = TearOff.DataPgto
				End If
				Return _DataPgto_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As AggregateParameter 
			Get
				If _NumCapRH_W Is Nothing Then
					_NumCapRH_W = TearOff.NumCapRH
				End If
				Return _NumCapRH_W
			End Get
		End Property

		Public ReadOnly Property NumResFer() As AggregateParameter 
			Get
				If _NumResFer_W Is Nothing Then
					_NumResFer_W = TearOff.NumResFer
				End If
				Return _NumResFer_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As AggregateParameter 
			Get
				If _DataAnoAqFerias_W Is Nothing Then
					_DataAnoAqFerias_W = TearOff.DataAnoAqFerias
				End If
				Return _DataAnoAqFerias_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As AggregateParameter 
			Get
				If _DataRetorno_W Is Nothing Then
					_DataRetorno_W = TearOff.DataRetorno
				End If
				Return _DataRetorno_W
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As AggregateParameter 
			Get
				If _NumReintegracao_W Is Nothing Then
					_NumReintegracao_W = TearOff.NumReintegracao
				End If
				Return _NumReintegracao_W
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As AggregateParameter 
			Get
				If _DataRescisao_W Is Nothing Then
					_DataRescisao_W = TearOff.DataRescisao
				End If
				Return _DataRescisao_W
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter 
			Get
				If _ContabilizaPagadora_CapEmp_W Is Nothing Then
					_ContabilizaPagadora_CapEmp_W = TearOff.ContabilizaPagadora_CapEmp
				End If
				Return _ContabilizaPagadora_CapEmp_W
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As AggregateParameter 
			Get
				If _Tipo_RatRes_W Is Nothing Then
					_Tipo_RatRes_W = TearOff.Tipo_RatRes
				End If
				Return _Tipo_RatRes_W
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As AggregateParameter 
			Get
				If _Complementar_Res_W Is Nothing Then
					_Complementar_Res_W = TearOff.Complementar_Res
				End If
				Return _Complementar_Res_W
			End Get
		End Property


		''' <summary>
		''' Cache for Aggregate.Liquido. The fields share the _W suffix with WhereClause but hold
		''' AggregateParameter objects.
		''' </summary>
		Private _Liquido_W As AggregateParameter = Nothing
		Private _EmpresaLot_W As AggregateParameter = Nothing
		Private _EmpresaContab_W As AggregateParameter = Nothing
		Private _EmpresaPagamento_W As AggregateParameter = Nothing
		Private _EmpresaProc_W As AggregateParameter = Nothing
		Private _ObraLot_W As AggregateParameter = Nothing
		Private _ObraContab_W As AggregateParameter = Nothing
		Private _ObraPagamento_W As AggregateParameter = Nothing
		Private _ObraProc_W As AggregateParameter = Nothing
		Private _DataFolha_W As AggregateParameter = Nothing
		Private _TipoFolha_W As AggregateParameter = Nothing
		Private _Valor_W As AggregateParameter = Nothing
		Private _Valor_Pag_W As AggregateParameter = Nothing
		Private _CAP_W As AggregateParameter = Nothing
		Private _Tipo_PD_W As AggregateParameter = Nothing
		Private _Retencao_PD_W As AggregateParameter = Nothing
		Private _CodProvDesc_W As AggregateParameter = Nothing
		Private _NumProc_W As AggregateParameter = Nothing
		Private _Cod_pes_W As AggregateParameter = Nothing
		Private _Nome_pes_W As AggregateParameter = Nothing
		Private _Reintegrado_W As AggregateParameter = Nothing
		Private _GeraProcessoEhEstavaVazio_W As AggregateParameter = Nothing
		Private _Tipo_W As AggregateParameter = Nothing
		Private _Ord_W As AggregateParameter = Nothing
		Private _DescCap_W As AggregateParameter = Nothing
		Private _DataPgto_W As AggregateParameter = Nothing
		Private _NumCapRH_W As AggregateParameter = Nothing
		Private _NumResFer_W As AggregateParameter = Nothing
		Private _DataAnoAqFerias_W As AggregateParameter = Nothing
		Private _DataRetorno_W As AggregateParameter = Nothing
		Private _NumReintegracao_W As AggregateParameter = Nothing
		Private _DataRescisao_W As AggregateParameter = Nothing
		Private _ContabilizaPagadora_CapEmp_W As AggregateParameter = Nothing
		Private _Tipo_RatRes_W As AggregateParameter = Nothing
		Private _Complementar_Res_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears all 35 cached aggregates, then flushes the query's aggregate list. The next
		''' Aggregate read therefore registers a new aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			_Liquido_W = Nothing
			_EmpresaLot_W = Nothing
			_EmpresaContab_W = Nothing
			_EmpresaPagamento_W = Nothing
			_EmpresaProc_W = Nothing
			_ObraLot_W = Nothing
			_ObraContab_W = Nothing
			_ObraPagamento_W = Nothing
			_ObraProc_W = Nothing
			_DataFolha_W = Nothing
			_TipoFolha_W = Nothing
			_Valor_W = Nothing
			_Valor_Pag_W = Nothing
			_CAP_W = Nothing
			_Tipo_PD_W = Nothing
			_Retencao_PD_W = Nothing
			_CodProvDesc_W = Nothing
			_NumProc_W = Nothing
			_Cod_pes_W = Nothing
			_Nome_pes_W = Nothing
			_Reintegrado_W = Nothing
			_GeraProcessoEhEstavaVazio_W = Nothing
			_Tipo_W = Nothing
			_Ord_W = Nothing
			_DescCap_W = Nothing
			_DataPgto_W = Nothing
			_NumCapRH_W = Nothing
			_NumResFer_W = Nothing
			_DataAnoAqFerias_W = Nothing
			_DataRetorno_W = Nothing
			_NumReintegracao_W = Nothing
			_DataRescisao_W = Nothing
			_ContabilizaPagadora_CapEmp_W = Nothing
			_Tipo_RatRes_W = Nothing
			_Complementar_Res_W = Nothing
			' Pairs with the cache reset above, for the same reason as WhereClauseReset: cache and
			' query list must be emptied together.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Set in the constructor. It is the entity whose Query receives every aggregate.
		''' </summary>
		Private _entity As BusinessEntity

		''' <summary>
		''' Creates a new registered aggregate on every read; AggregateClause caches one per column
		''' on top of it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning AggregateClause so each property can reach the entity's Query.
			''' </summary>
			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Liquido() As AggregateParameter
				Get
					' Each read adds a new aggregate to the query. The cached properties of
					' AggregateClause avoid duplicates.
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Liquido, Parameters.Liquido)
					' Unlike where parameters, aggregates are registered without the query source.
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property EmpresaLot() As AggregateParameter
				Get
					' No operand is passed, unlike the where tear-offs. Each AggregateParameter
					' gets the column name and a new Parameter from the factory.
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaLot, Parameters.EmpresaLot)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property EmpresaContab() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaContab, Parameters.EmpresaContab)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property EmpresaPagamento() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPagamento, Parameters.EmpresaPagamento)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property EmpresaProc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc, Parameters.EmpresaProc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property ObraLot() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ObraLot, Parameters.ObraLot)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property ObraContab() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ObraContab, Parameters.ObraContab)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property ObraPagamento() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ObraPagamento, Parameters.ObraPagamento)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property ObraProc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc, Parameters.ObraProc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property DataFolha() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha, Parameters.DataFolha)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property TipoFolha() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.TipoFolha, Parameters.TipoFolha)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Valor() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Valor, Parameters.Valor)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Valor_Pag() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Pag, Parameters.Valor_Pag)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property CAP() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CAP, Parameters.CAP)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Tipo_PD() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_PD, Parameters.Tipo_PD)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Retencao_PD() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PD, Parameters.Retencao_PD)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property CodProvDesc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc, Parameters.CodProvDesc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumProc() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumProc, Parameters.NumProc)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Cod_pes() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Nome_pes() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Reintegrado() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Reintegrado, Parameters.Reintegrado)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property GeraProcessoEhEstavaVazio() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.GeraProcessoEhEstavaVazio, Parameters.GeraProcessoEhEstavaVazio)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Tipo() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Tipo, Parameters.Tipo)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Ord() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Ord, Parameters.Ord)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property DescCap() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DescCap, Parameters.DescCap)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property DataPgto() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto, Parameters.DataPgto)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumCapRH() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH, Parameters.NumCapRH)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumResFer() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumResFer, Parameters.NumResFer)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property DataAnoAqFerias() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAqFerias, Parameters.DataAnoAqFerias)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property DataRetorno() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno, Parameters.DataRetorno)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumReintegracao() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumReintegracao, Parameters.NumReintegracao)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property DataRescisao() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataRescisao, Parameters.DataRescisao)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property ContabilizaPagadora_CapEmp() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.ContabilizaPagadora_CapEmp, Parameters.ContabilizaPagadora_CapEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Tipo_RatRes() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Complementar_Res() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Complementar_Res, Parameters.Complementar_Res)
					' Last tear-off. Each of the 35 reads its Parameters factory afresh.
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			''' <summary>
			''' Set once in the constructor; the tear-off has no other state.
			''' </summary>
			Private _clause As AggregateClause
		End Class
	End Class
#End Region	

End Class
