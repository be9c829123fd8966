' Defines, for _ControleComissaoHist, the fixed set of names and holders the rest of the partial
' class works with. The nested Parameters class builds ADO parameters whose names are "@" plus a
' column name. ControleComissaoHistColumnNames and ColumnNames give the same column-name strings
' in two forms: instance properties for COM callers and compile-time constants for .NET code.
' MyFields keeps one UAUADODB.Field reference per column and starts empty. Every column's spelling
' has to match across all four places, because lookups and parameter binding go by string, so
' renaming a column means editing each of them together.
Partial Public MustInherit Class _ControleComissaoHist
	Inherits DAL.SqlClientEntity


#Region "Parameters"
	Partial Public Class Parameters

		''' <summary>
		''' Each read calls DAL.UAUADODBUtil.CriaADODBAParameter again, and nothing in this class
		''' keeps the result between reads. The name passed is "@" plus the matching ColumnNames
		''' constant, here "@" &amp; "PorcentVenda_ctrc". This property and the two other value
		''' properties use the UAUADODB.DataTypeEnum.adDouble overload with the two numeric
		''' arguments 18 and 6. The others pass a SqlDbType and a single size.
		''' </summary>
		Public Shared ReadOnly Property PorcentVenda_ctrc() As UAUADODB.Parameter
			Get
				' The 18 and 6 here are repeated unchanged for ValAcrescimo_ctrc and
				' ValDesconto_ctrc, so all three value parameters are declared alike and should be
				' kept that way if one changes.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcentVenda_ctrc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' TinyInt is a fixed-width type, so the size argument is 0. The same 0 is passed for every
		''' TinyInt, SmallInt, Int and DateTime parameter in this class.
		''' </summary>
		Public Shared ReadOnly Property Status_ctrc() As UAUADODB.Parameter
			Get
				' The string must be "@" followed by exactly the text of ColumnNames.Status_ctrc,
				' otherwise the parameter no longer lines up with its column name.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Status_ctrc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property GerarProcesso_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@GerarProcesso_ctrc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_ctrc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataLiberacao_ctrc() As UAUADODB.Parameter
			Get
				' All five date parameters (DataLiberacao, DataCancelou, DataAcrescimo,
				' DataDesconto, DataPrevPgto) use SqlDbType.DateTime with size 0.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataLiberacao_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrPagou_ctrc() As UAUADODB.Parameter
			Get
				' VarChar parameters carry an explicit length. Every Usr parameter in this class
				' (UsrPagou, UsrCancelou, UsrAcrescimo, UsrDesconto, UsrLiberacao) declares 8
				' characters.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrPagou_ctrc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCancelou_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCancelou_ctrc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCancelou_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataCancelou_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_ctrc() As UAUADODB.Parameter
			Get
				' At 255 characters, Obs_ctrc is the widest VarChar declared in Parameters.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Obs_ctrc", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_ctrc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_ctrc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc_ctrc() As UAUADODB.Parameter
			Get
				' ObraProc_ctrc is declared as a VarChar of length 5, while EmpresaProc_ctrc just
				' above is a SmallInt.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@ObraProc_ctrc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataAcrescimo_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataAcrescimo_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAcrescimo_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAcrescimo_ctrc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property ValAcrescimo_ctrc() As UAUADODB.Parameter
			Get
				' Uses the same adDouble overload with 18 and 6 as PorcentVenda_ctrc, not a
				' SqlDbType.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValAcrescimo_ctrc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DataDesconto_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataDesconto_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrDesconto_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrDesconto_ctrc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property ValDesconto_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValDesconto_ctrc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PgtoDireto_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@PgtoDireto_ctrc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoLanc_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoLanc_ctrc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumRecibo_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumRecibo_ctrc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrLiberacao_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrLiberacao_ctrc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaBanco_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaBanco_ctrc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumeroBanco_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_ctrc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContaBanco_ctrc() As UAUADODB.Parameter
			Get
				' ContaBanco_ctrc is a VarChar of length 20, while its companions
				' EmpresaBanco_ctrc and NumeroBanco_ctrc are SmallInt with size 0.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@ContaBanco_ctrc", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property DataPrevPgto_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataPrevPgto_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_ctrc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_ctrc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGer_ctc() As UAUADODB.Parameter
			Get
				' This and the next two parameters end in _ctc rather than _ctrc. The parameter
				' name, the ColumnNames constant, the ControleComissaoHistColumnNames property and
				' any caller must all use this exact spelling.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcGer_ctc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPar_ctc() As UAUADODB.Parameter
			Get
				' TipoPar_ctc is a VarChar of length 3, the shortest declared length in
				' Parameters.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPar_ctc", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property StatusEscritura_ctc() As UAUADODB.Parameter
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@StatusEscritura_ctc", SqlDbType.Int, 0)
			End Get
		End Property

	End Class
#End Region


#Region "Columns Name"
	''' <summary>
	''' The ComClass attribute exposes this class to COM. Each column name is therefore offered as
	''' an instance read-only property returning the same text as the matching ColumnNames constant.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class ControleComissaoHistColumnNames

		''' <summary>
		''' A ComClass type must have a public parameterless constructor to be creatable through
		''' COM, and this empty one provides it.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Each getter returns its own literal rather than reading the ColumnNames constant, so an
		''' edit made in only one of the two classes lets them disagree. Keep every string identical
		''' to its counterpart.
		''' </summary>
		Public ReadOnly Property NumVhist_ctrc() As String
			Get
				Return "NumVhist_ctrc"
			End Get
		End Property

		Public ReadOnly Property NumComissao_ctrc() As String
			Get
				Return "NumComissao_ctrc"
			End Get
		End Property

		Public ReadOnly Property Empresa_ctrc() As String
			Get
				Return "Empresa_ctrc"
			End Get
		End Property

		Public ReadOnly Property Obra_ctrc() As String
			Get
				Return "Obra_ctrc"
			End Get
		End Property

		Public ReadOnly Property NumVenda_ctrc() As String
			Get
				Return "NumVenda_ctrc"
			End Get
		End Property

		Public ReadOnly Property CodPes_ctrc() As String
			Get
				Return "CodPes_ctrc"
			End Get
		End Property

		Public ReadOnly Property CodCargo_ctrc() As String
			Get
				Return "CodCargo_ctrc"
			End Get
		End Property

		Public ReadOnly Property ValComissao_ctrc() As String
			Get
				Return "ValComissao_ctrc"
			End Get
		End Property

		Public ReadOnly Property DataPgto_ctrc() As String
			Get
				Return "DataPgto_ctrc"
			End Get
		End Property

		Public ReadOnly Property PorcentVenda_ctrc() As String
			Get
				' Returns the same text that Parameters.PorcentVenda_ctrc uses after the "@".
				Return "PorcentVenda_ctrc"
			End Get
		End Property

		Public ReadOnly Property Status_ctrc() As String
			Get
				Return "Status_ctrc"
			End Get
		End Property

		Public ReadOnly Property GerarProcesso_ctrc() As String
			Get
				Return "GerarProcesso_ctrc"
			End Get
		End Property

		Public ReadOnly Property NumProc_ctrc() As String
			Get
				Return "NumProc_ctrc"
			End Get
		End Property

		Public ReadOnly Property DataLiberacao_ctrc() As String
			Get
				Return "DataLiberacao_ctrc"
			End Get
		End Property

		Public ReadOnly Property UsrPagou_ctrc() As String
			Get
				Return "UsrPagou_ctrc"
			End Get
		End Property

		Public ReadOnly Property UsrCancelou_ctrc() As String
			Get
				Return "UsrCancelou_ctrc"
			End Get
		End Property

		Public ReadOnly Property DataCancelou_ctrc() As String
			Get
				Return "DataCancelou_ctrc"
			End Get
		End Property

		Public ReadOnly Property Obs_ctrc() As String
			Get
				Return "Obs_ctrc"
			End Get
		End Property

		Public ReadOnly Property Anexos_ctrc() As String
			Get
				Return "Anexos_ctrc"
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ctrc() As String
			Get
				Return "EmpresaProc_ctrc"
			End Get
		End Property

		Public ReadOnly Property ObraProc_ctrc() As String
			Get
				Return "ObraProc_ctrc"
			End Get
		End Property

		Public ReadOnly Property DataAcrescimo_ctrc() As String
			Get
				Return "DataAcrescimo_ctrc"
			End Get
		End Property

		Public ReadOnly Property UsrAcrescimo_ctrc() As String
			Get
				Return "UsrAcrescimo_ctrc"
			End Get
		End Property

		Public ReadOnly Property ValAcrescimo_ctrc() As String
			Get
				Return "ValAcrescimo_ctrc"
			End Get
		End Property

		Public ReadOnly Property DataDesconto_ctrc() As String
			Get
				Return "DataDesconto_ctrc"
			End Get
		End Property

		Public ReadOnly Property UsrDesconto_ctrc() As String
			Get
				Return "UsrDesconto_ctrc"
			End Get
		End Property

		Public ReadOnly Property ValDesconto_ctrc() As String
			Get
				Return "ValDesconto_ctrc"
			End Get
		End Property

		Public ReadOnly Property PgtoDireto_ctrc() As String
			Get
				Return "PgtoDireto_ctrc"
			End Get
		End Property

		Public ReadOnly Property TipoLanc_ctrc() As String
			Get
				Return "TipoLanc_ctrc"
			End Get
		End Property

		Public ReadOnly Property NumRecibo_ctrc() As String
			Get
				Return "NumRecibo_ctrc"
			End Get
		End Property

		Public ReadOnly Property UsrLiberacao_ctrc() As String
			Get
				Return "UsrLiberacao_ctrc"
			End Get
		End Property

		Public ReadOnly Property EmpresaBanco_ctrc() As String
			Get
				Return "EmpresaBanco_ctrc"
			End Get
		End Property

		Public ReadOnly Property NumeroBanco_ctrc() As String
			Get
				Return "NumeroBanco_ctrc"
			End Get
		End Property

		Public ReadOnly Property ContaBanco_ctrc() As String
			Get
				Return "ContaBanco_ctrc"
			End Get
		End Property

		Public ReadOnly Property DataPrevPgto_ctrc() As String
			Get
				Return "DataPrevPgto_ctrc"
			End Get
		End Property

		Public ReadOnly Property NumParc_ctrc() As String
			Get
				Return "NumParc_ctrc"
			End Get
		End Property

		''' <summary>
		''' Spelled with _ctc like the two properties after it. The returned text must equal
		''' ColumnNames.NumParcGer_ctc exactly.
		''' </summary>
		Public ReadOnly Property NumParcGer_ctc() As String
			Get
				Return "NumParcGer_ctc"
			End Get
		End Property

		Public ReadOnly Property TipoPar_ctc() As String
			Get
				Return "TipoPar_ctc"
			End Get
		End Property

		Public ReadOnly Property StatusEscritura_ctc() As String
			Get
				' Last column name in this class. It matches the final ColumnNames constant and
				' the final Parameters property.
				Return "StatusEscritura_ctc"
			End Get
		End Property

	End Class

	''' <summary>
	''' This class is hidden from COM. Its members are Const, so .NET code can use them where a
	''' constant expression is required, such as Case labels or attribute arguments.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		Public Const NumVhist_ctrc As String = "NumVhist_ctrc"
		Public Const NumComissao_ctrc As String = "NumComissao_ctrc"
		Public Const Empresa_ctrc As String = "Empresa_ctrc"
		Public Const Obra_ctrc As String = "Obra_ctrc"
		Public Const NumVenda_ctrc As String = "NumVenda_ctrc"
		Public Const CodPes_ctrc As String = "CodPes_ctrc"
		Public Const CodCargo_ctrc As String = "CodCargo_ctrc"
		Public Const ValComissao_ctrc As String = "ValComissao_ctrc"
		Public Const DataPgto_ctrc As String = "DataPgto_ctrc"
		Public Const PorcentVenda_ctrc As String = "PorcentVenda_ctrc"
		Public Const Status_ctrc As String = "Status_ctrc"
		Public Const GerarProcesso_ctrc As String = "GerarProcesso_ctrc"
		Public Const NumProc_ctrc As String = "NumProc_ctrc"
		Public Const DataLiberacao_ctrc As String = "DataLiberacao_ctrc"
		Public Const UsrPagou_ctrc As String = "UsrPagou_ctrc"
		Public Const UsrCancelou_ctrc As String = "UsrCancelou_ctrc"
		Public Const DataCancelou_ctrc As String = "DataCancelou_ctrc"
		Public Const Obs_ctrc As String = "Obs_ctrc"
		Public Const Anexos_ctrc As String = "Anexos_ctrc"
		Public Const EmpresaProc_ctrc As String = "EmpresaProc_ctrc"
		Public Const ObraProc_ctrc As String = "ObraProc_ctrc"
		Public Const DataAcrescimo_ctrc As String = "DataAcrescimo_ctrc"
		Public Const UsrAcrescimo_ctrc As String = "UsrAcrescimo_ctrc"
		Public Const ValAcrescimo_ctrc As String = "ValAcrescimo_ctrc"
		Public Const DataDesconto_ctrc As String = "DataDesconto_ctrc"
		Public Const UsrDesconto_ctrc As String = "UsrDesconto_ctrc"
		Public Const ValDesconto_ctrc As String = "ValDesconto_ctrc"
		Public Const PgtoDireto_ctrc As String = "PgtoDireto_ctrc"
		Public Const TipoLanc_ctrc As String = "TipoLanc_ctrc"
		Public Const NumRecibo_ctrc As String = "NumRecibo_ctrc"
		Public Const UsrLiberacao_ctrc As String = "UsrLiberacao_ctrc"
		Public Const EmpresaBanco_ctrc As String = "EmpresaBanco_ctrc"
		Public Const NumeroBanco_ctrc As String = "NumeroBanco_ctrc"
		Public Const ContaBanco_ctrc As String = "ContaBanco_ctrc"
		Public Const DataPrevPgto_ctrc As String = "DataPrevPgto_ctrc"
		Public Const NumParc_ctrc As String = "NumParc_ctrc"
		''' <summary>
		''' The last three constants keep the _ctc suffix, matching the properties and parameters of
		''' the same names.
		''' </summary>
		Public Const NumParcGer_ctc As String = "NumParcGer_ctc"
		Public Const TipoPar_ctc As String = "TipoPar_ctc"
		Public Const StatusEscritura_ctc As String = "StatusEscritura_ctc"
		''' <summary>
		''' The public constructor only allows instances. All members are Const and are read through
		''' the type name, so an instance adds nothing.
		''' </summary>
		Public Sub New()
		End Sub
	End Class
#End Region

	Partial Private Class MyFields
		''' <summary>
		''' MyFields is private to _ControleComissaoHist, so only that class's own code reaches
		''' these holders. Each field is Nothing until its setter runs.
		''' </summary>
		Private _NumVhist_ctrc As UAUADODB.Field
		Private _NumComissao_ctrc As UAUADODB.Field
		Private _Empresa_ctrc As UAUADODB.Field
		Private _Obra_ctrc As UAUADODB.Field
		Private _NumVenda_ctrc As UAUADODB.Field
		Private _CodPes_ctrc As UAUADODB.Field
		Private _CodCargo_ctrc As UAUADODB.Field
		Private _ValComissao_ctrc As UAUADODB.Field
		Private _DataPgto_ctrc As UAUADODB.Field
		Private _PorcentVenda_ctrc As UAUADODB.Field
		Private _Status_ctrc As UAUADODB.Field
		Private _GerarProcesso_ctrc As UAUADODB.Field
		Private _NumProc_ctrc As UAUADODB.Field
		Private _DataLiberacao_ctrc As UAUADODB.Field
		Private _UsrPagou_ctrc As UAUADODB.Field
		Private _UsrCancelou_ctrc As UAUADODB.Field

		''' <summary>
		''' Nothing is looked up or assigned here. Callers must set each property before reading
		''' through it, or they get Nothing back.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' The getter returns whatever reference was last assigned, with no check or fallback. The
		''' setter stores the value as given, and assigning Nothing clears it. Every property below
		''' repeats this pattern.
		''' </summary>
		Public Property NumVhist_ctrc() As UAUADODB.Field
			Get
				Return _NumVhist_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				' Only the reference is stored here. What the Field itself holds or points to is
				' left to UAUADODB.
				_NumVhist_ctrc = value
			End Set
		End Property

		Public Property NumComissao_ctrc() As UAUADODB.Field
			Get
				Return _NumComissao_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumComissao_ctrc = value
			End Set
		End Property

		Public Property Empresa_ctrc() As UAUADODB.Field
			Get
				Return _Empresa_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Empresa_ctrc = value
			End Set
		End Property

		Public Property Obra_ctrc() As UAUADODB.Field
			Get
				Return _Obra_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Obra_ctrc = value
			End Set
		End Property

		Public Property NumVenda_ctrc() As UAUADODB.Field
			Get
				Return _NumVenda_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumVenda_ctrc = value
			End Set
		End Property

		Public Property CodPes_ctrc() As UAUADODB.Field
			Get
				Return _CodPes_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodPes_ctrc = value
			End Set
		End Property

		Public Property CodCargo_ctrc() As UAUADODB.Field
			Get
				Return _CodCargo_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodCargo_ctrc = value
			End Set
		End Property

		''' <summary>
		''' Holds the Field for the value column whose name ColumnNames.ValComissao_ctrc gives.
		''' Parameters declares no adDouble counterpart with this name.
		''' </summary>
		Public Property ValComissao_ctrc() As UAUADODB.Field
			Get
				Return _ValComissao_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValComissao_ctrc = value
			End Set
		End Property

		Public Property DataPgto_ctrc() As UAUADODB.Field
			Get
				Return _DataPgto_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataPgto_ctrc = value
			End Set
		End Property

		Public Property PorcentVenda_ctrc() As UAUADODB.Field
			Get
				Return _PorcentVenda_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcentVenda_ctrc = value
			End Set
		End Property

		''' <summary>
		''' Same pass-through pattern as the others. Whether the Field's value is the TinyInt that
		''' Parameters.Status_ctrc declares depends on what was assigned.
		''' </summary>
		Public Property Status_ctrc() As UAUADODB.Field
			Get
				Return _Status_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Status_ctrc = value
			End Set
		End Property

		Public Property GerarProcesso_ctrc() As UAUADODB.Field
			Get
				Return _GerarProcesso_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_GerarProcesso_ctrc = value
			End Set
		End Property

		Public Property NumProc_ctrc() As UAUADODB.Field
			Get
				Return _NumProc_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumProc_ctrc = value
			End Set
		End Property

		Public Property DataLiberacao_ctrc() As UAUADODB.Field
			Get
				Return _DataLiberacao_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataLiberacao_ctrc = value
			End Set
		End Property

		Public Property UsrPagou_ctrc() As UAUADODB.Field
			Get
				Return _UsrPagou_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrPagou_ctrc = value
			End Set
		End Property

		''' <summary>
		''' Last holder in MyFields. As with the others, reading it before any assignment yields
		''' Nothing.
		''' </summary>
		Public Property UsrCancelou_ctrc() As UAUADODB.Field
			Get
				Return _UsrCancelou_ctrc
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrCancelou_ctrc = value
			End Set
		End Property
	End Class
End Class
