' Keeps the view's column names in two forms, along with the Field slots behind the typed
' properties. ColumnNames holds the names as constants for .NET code, and the where and aggregate
' tear-offs take their column names from it. VwContab_AdiantamentoRubricaColumnNames returns each
' constant through a read-only property for COM clients, and ColumnNamesCOM hands out one instance
' per entity. MyFields keeps one Field reference per column; the typed properties pass that slot
' to GetField together with the same name written as a literal.
Imports System


Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VwContab_AdiantamentoRubrica
	
	''' <summary>
	''' Column-name constants for the view. The where and aggregate tear-offs use them to name each
	''' parameter's column. Each value must match the view's column and the Parameters name without
	''' "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		
		''' <summary>
		''' The string properties pass literal names equal to these constants to IsColumnNull and
		''' SetColumnNull, so a change here must be repeated there.
		''' </summary>
		Public Const Liquido As String = "Liquido"
		''' <summary>
		''' Each constant equals its own member name, so ColumnNames.EmpresaLot and the literal
		''' "EmpresaLot" are interchangeable.
		''' </summary>
		Public Const EmpresaLot As String = "EmpresaLot"
		Public Const EmpresaContab As String = "EmpresaContab"
		Public Const EmpresaPagamento As String = "EmpresaPagamento"
		Public Const EmpresaProc As String = "EmpresaProc"
		''' <summary>
		''' ObraLot is the first text column in this list, whose order matches CreateParameters.
		''' </summary>
		Public Const ObraLot As String = "ObraLot"
		Public Const ObraContab As String = "ObraContab"
		Public Const ObraPagamento As String = "ObraPagamento"
		Public Const ObraProc As String = "ObraProc"
		''' <summary>
		''' DataFolha names the DateTime column that ValidaDadosNotNull treats as required.
		''' </summary>
		Public Const DataFolha As String = "DataFolha"
		Public Const TipoFolha As String = "TipoFolha"
		''' <summary>
		''' Valor and Valor_Pag name the two Double columns.
		''' </summary>
		Public Const Valor As String = "Valor"
		Public Const Valor_Pag As String = "Valor_Pag"
		''' <summary>
		''' CAP names one of the six required columns.
		''' </summary>
		Public Const CAP As String = "CAP"
		Public Const Tipo_PD As String = "Tipo_PD"
		Public Const Retencao_PD As String = "Retencao_PD"
		Public Const CodProvDesc As String = "CodProvDesc"
		Public Const NumProc As String = "NumProc"
		Public Const NumProcPDC As String = "NumProcPDC"
		''' <summary>
		''' Cod_pes is written with a lower-case suffix, and the literal in its typed property
		''' matches it.
		''' </summary>
		Public Const Cod_pes As String = "Cod_pes"
		Public Const Nome_pes As String = "Nome_pes"
		Public Const Reintegrado As String = "Reintegrado"
		''' <summary>
		''' Tipo names a required column.
		''' </summary>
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
		''' Complementar_Res is the last of the 35 names, as it is last in CreateParameters.
		''' </summary>
		Public Const Complementar_Res As String = "Complementar_Res"
	End Class

	
	''' <summary>
	''' COM-visible mirror of ColumnNames. Constants are not part of a COM interface, so each name
	''' is exposed as a read-only property. ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()> _
	Public Class VwContab_AdiantamentoRubricaColumnNames

		''' <summary>
		''' Returns the ColumnNames constant unchanged.
		''' </summary>
		Public ReadOnly Property Liquido() As string 
			Get
				' A Const is compiled into each caller, so this property returns the string as it
				' stood when this assembly was built.
				Return VwContab_AdiantamentoRubrica.ColumnNames.Liquido
			End Get
		End Property

		Public ReadOnly Property EmpresaLot() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.EmpresaLot
			End Get
		End Property

		Public ReadOnly Property EmpresaContab() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.EmpresaContab
			End Get
		End Property

		Public ReadOnly Property EmpresaPagamento() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.EmpresaPagamento
			End Get
		End Property

		Public ReadOnly Property EmpresaProc() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.EmpresaProc
			End Get
		End Property

		Public ReadOnly Property ObraLot() As string 
			Get
				' ObraLot exposed as a property, so COM clients read it by name rather than
				' through the constant.
				Return VwContab_AdiantamentoRubrica.ColumnNames.ObraLot
			End Get
		End Property

		Public ReadOnly Property ObraContab() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.ObraContab
			End Get
		End Property

		Public ReadOnly Property ObraPagamento() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.ObraPagamento
			End Get
		End Property

		Public ReadOnly Property ObraProc() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.ObraProc
			End Get
		End Property

		Public ReadOnly Property DataFolha() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.DataFolha
			End Get
		End Property

		Public ReadOnly Property TipoFolha() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.TipoFolha
			End Get
		End Property

		Public ReadOnly Property Valor() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.Valor
			End Get
		End Property

		Public ReadOnly Property Valor_Pag() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.Valor_Pag
			End Get
		End Property

		Public ReadOnly Property CAP() As string 
			Get
				' CAP returns the same text that the where and aggregate tear-offs use as the
				' column name.
				Return VwContab_AdiantamentoRubrica.ColumnNames.CAP
			End Get
		End Property

		Public ReadOnly Property Tipo_PD() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.Tipo_PD
			End Get
		End Property

		Public ReadOnly Property Retencao_PD() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.Retencao_PD
			End Get
		End Property

		Public ReadOnly Property CodProvDesc() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.CodProvDesc
			End Get
		End Property

		Public ReadOnly Property NumProc() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.NumProc
			End Get
		End Property

		Public ReadOnly Property NumProcPDC() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.NumProcPDC
			End Get
		End Property

		Public ReadOnly Property Cod_pes() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.Cod_pes
			End Get
		End Property

		Public ReadOnly Property Nome_pes() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.Nome_pes
			End Get
		End Property

		Public ReadOnly Property Reintegrado() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.Reintegrado
			End Get
		End Property

		Public ReadOnly Property Tipo() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.Tipo
			End Get
		End Property

		Public ReadOnly Property Ord() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.Ord
			End Get
		End Property

		Public ReadOnly Property DescCap() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.DescCap
			End Get
		End Property

		Public ReadOnly Property DataPgto() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.DataPgto
			End Get
		End Property

		Public ReadOnly Property NumCapRH() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.NumCapRH
			End Get
		End Property

		Public ReadOnly Property NumResFer() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.NumResFer
			End Get
		End Property

		Public ReadOnly Property DataAnoAqFerias() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.DataAnoAqFerias
			End Get
		End Property

		Public ReadOnly Property DataRetorno() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.DataRetorno
			End Get
		End Property

		Public ReadOnly Property NumReintegracao() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.NumReintegracao
			End Get
		End Property

		Public ReadOnly Property DataRescisao() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.DataRescisao
			End Get
		End Property

		Public ReadOnly Property ContabilizaPagadora_CapEmp() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.ContabilizaPagadora_CapEmp
			End Get
		End Property

		Public ReadOnly Property Tipo_RatRes() As string 
			Get
				Return VwContab_AdiantamentoRubrica.ColumnNames.Tipo_RatRes
			End Get
		End Property

		Public ReadOnly Property Complementar_Res() As string 
			Get
				' The last COM property, mirroring the last constant.
				Return VwContab_AdiantamentoRubrica.ColumnNames.Complementar_Res
			End Get
		End Property


	End Class
	
	''' <summary>
	''' Field slots for every column, read through the entity's fields member. A new instance has
	''' every slot set to Nothing.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Plain get and set with no checks.
		''' </summary>
		Public Property Liquido() As Field
			Get
				' Returns the slot as last set, and a fresh MyFields returns Nothing.
				Return _Liquido
			End Get
			Set(ByVal Value As Field)
			' Stores whatever is passed, Nothing included.
			_Liquido = Value
			End Set
		End Property

		Public Property EmpresaLot() As Field
			Get
				Return _EmpresaLot
			End Get
			Set(ByVal Value As Field)
			_EmpresaLot = Value
			End Set
		End Property

		Public Property EmpresaContab() As Field
			Get
				Return _EmpresaContab
			End Get
			Set(ByVal Value As Field)
			_EmpresaContab = Value
			End Set
		End Property

		Public Property EmpresaPagamento() As Field
			Get
				Return _EmpresaPagamento
			End Get
			Set(ByVal Value As Field)
			_EmpresaPagamento = Value
			End Set
		End Property

		Public Property EmpresaProc() As Field
			Get
				Return _EmpresaProc
			End Get
			Set(ByVal Value As Field)
			_EmpresaProc = Value
			End Set
		End Property

		Public Property ObraLot() As Field
			Get
				Return _ObraLot
			End Get
			Set(ByVal Value As Field)
			_ObraLot = Value
			End Set
		End Property

		Public Property ObraContab() As Field
			Get
				Return _ObraContab
			End Get
			Set(ByVal Value As Field)
			_ObraContab = Value
			End Set
		End Property

		Public Property ObraPagamento() As Field
			Get
				Return _ObraPagamento
			End Get
			Set(ByVal Value As Field)
			_ObraPagamento = Value
			End Set
		End Property

		Public Property ObraProc() As Field
			Get
				Return _ObraProc
			End Get
			Set(ByVal Value As Field)
			_ObraProc = Value
			End Set
		End Property

		Public Property DataFolha() As Field
			Get
				' DataFolha's slot is handed to GetField by both the typed and the text DataFolha
				' properties.
				Return _DataFolha
			End Get
			Set(ByVal Value As Field)
			_DataFolha = Value
			End Set
		End Property

		Public Property TipoFolha() As Field
			Get
				Return _TipoFolha
			End Get
			Set(ByVal Value As Field)
			_TipoFolha = Value
			End Set
		End Property

		Public Property Valor() As Field
			Get
				Return _Valor
			End Get
			Set(ByVal Value As Field)
			_Valor = Value
			End Set
		End Property

		Public Property Valor_Pag() As Field
			Get
				Return _Valor_Pag
			End Get
			Set(ByVal Value As Field)
			_Valor_Pag = Value
			End Set
		End Property

		Public Property CAP() As Field
			Get
				Return _CAP
			End Get

			Set(ByVal Value As Field)
				' CAP's setter stores the reference with no checks, like every other setter here.
				_CAP = Value
			End Set
		End Property

		Public Property Tipo_PD() As Field
			Get
				Return _Tipo_PD
			End Get
			Set(ByVal Value As Field)
			_Tipo_PD = Value
			End Set
		End Property

		Public Property Retencao_PD() As Field
			Get
				Return _Retencao_PD
			End Get
			Set(ByVal Value As Field)
			_Retencao_PD = Value
			End Set
		End Property

		Public Property CodProvDesc() As Field
			Get
				Return _CodProvDesc
			End Get
			Set(ByVal Value As Field)
			_CodProvDesc = Value
			End Set
		End Property

		Public Property NumProc() As Field
			Get
				Return _NumProc
			End Get
			Set(ByVal Value As Field)
			_NumProc = Value
			End Set
		End Property

		Public Property NumProcPDC() As Field
			Get
				Return _NumProcPDC
			End Get
			Set(ByVal Value As Field)
			_NumProcPDC = Value
			End Set
		End Property

		Public Property Cod_pes() As Field
			Get
				' Cod_pes's slot is the one used by Cod_pes and s_Cod_pes.
				Return _Cod_pes
			End Get
			Set(ByVal Value As Field)
			_Cod_pes = Value
			End Set
		End Property

		Public Property Nome_pes() As Field
			Get
				Return _Nome_pes
			End Get
			Set(ByVal Value As Field)
			_Nome_pes = Value
			End Set
		End Property

		Public Property Reintegrado() As Field
			Get
				Return _Reintegrado
			End Get
			Set(ByVal Value As Field)
			_Reintegrado = Value
			End Set
		End Property

		Public Property Tipo() As Field
			Get
				Return _Tipo
			End Get
			Set(ByVal Value As Field)
			_Tipo = Value
			End Set
		End Property

		Public Property Ord() As Field
			Get
				Return _Ord
			End Get
			Set(ByVal Value As Field)
			_Ord = Value
			End Set
		End Property

		Public Property DescCap() As Field
			Get
				Return _DescCap
			End Get
			Set(ByVal Value As Field)
			_DescCap = Value
			End Set
		End Property

		Public Property DataPgto() As Field
			Get
				Return _DataPgto
			End Get
			Set(ByVal Value As Field)
			_DataPgto = Value
			End Set
		End Property

		Public Property NumCapRH() As Field
			Get
				Return _NumCapRH
			End Get
			Set(ByVal Value As Field)
			_NumCapRH = Value
			End Set
		End Property

		Public Property NumResFer() As Field
			Get
				Return _NumResFer
			End Get
			Set(ByVal Value As Field)
			_NumResFer = Value
			End Set
		End Property

		Public Property DataAnoAqFerias() As Field
			Get
				Return _DataAnoAqFerias
			End Get
			Set(ByVal Value As Field)
			_DataAnoAqFerias = Value
			End Set
		End Property

		Public Property DataRetorno() As Field
			Get
				Return _DataRetorno
			End Get
			Set(ByVal Value As Field)
			_DataRetorno = Value
			End Set
		End Property

		Public Property NumReintegracao() As Field
			Get
				Return _NumReintegracao
			End Get
			Set(ByVal Value As Field)
			_NumReintegracao = Value
			End Set
		End Property

		Public Property DataRescisao() As Field
			Get
				Return _DataRescisao
			End Get
			Set(ByVal Value As Field)
			_DataRescisao = Value
			End Set
		End Property

		Public Property ContabilizaPagadora_CapEmp() As Field
			Get
				Return _ContabilizaPagadora_CapEmp
			End Get
			Set(ByVal Value As Field)
			_ContabilizaPagadora_CapEmp = Value
			End Set
		End Property

		Public Property Tipo_RatRes() As Field
			Get
				Return _Tipo_RatRes
			End Get
			Set(ByVal Value As Field)
			_Tipo_RatRes = Value
			End Set
		End Property

		Public Property Complementar_Res() As Field
			Get
				' Complementar_Res is the last slot, read by the last typed property.
				Return _Complementar_Res
			End Get
			Set(ByVal Value As Field)
			' The last setter, which stores the value unchanged.
			_Complementar_Res = Value
			End Set
		End Property


		''' <summary>
		''' Backing fields. Each one stays Nothing until a setter assigns it.
		''' </summary>
		Private _Liquido As Field
		''' <summary>
		''' Each backing field matches one column name, and the typed property for that column
		''' reaches it through fields.
		''' </summary>
		Private _EmpresaLot As Field
		Private _EmpresaContab As Field
		Private _EmpresaPagamento As Field
		Private _EmpresaProc As Field
		Private _ObraLot As Field
		Private _ObraContab As Field
		Private _ObraPagamento As Field
		Private _ObraProc As Field
		Private _DataFolha As Field
		Private _TipoFolha As Field
		Private _Valor As Field
		Private _Valor_Pag As Field
		Private _CAP As Field
		Private _Tipo_PD As Field
		Private _Retencao_PD As Field
		Private _CodProvDesc As Field
		Private _NumProc As Field
		Private _NumProcPDC As Field
		Private _Cod_pes As Field
		Private _Nome_pes As Field
		Private _Reintegrado As Field
		Private _Tipo As Field
		Private _Ord As Field
		Private _DescCap As Field
		Private _DataPgto As Field
		Private _NumCapRH As Field
		Private _NumResFer As Field
		Private _DataAnoAqFerias As Field
		Private _DataRetorno As Field
		Private _NumReintegracao As Field
		Private _DataRescisao As Field
		Private _ContabilizaPagadora_CapEmp As Field
		Private _Tipo_RatRes As Field
		Private _Complementar_Res As Field

	End Class
End Class
