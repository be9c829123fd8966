' Declares, for the _OrdemCompra entity, the names of one set of table columns and the holders
' that go with them. Column names appear twice: as instance String properties in
' OrdemCompraColumnNames, for COM callers, and as String constants in ColumnNames, for .NET code.
' MyFields keeps a UAUADODB.Field reference for each column. WhereClause keeps a WhereParameter
' for each column, plus a BusinessEntity reference and a TearOffWhereParameter. None of that code
' fills a holder, so each stays Nothing until something assigns it.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _OrdemCompra
	Inherits SqlClientEntity

	Partial Public Class OrdemCompraColumnNames

		''' <summary>
		''' This class exposes the column names as instance properties because Const members are
		''' Shared, and COM interop exposes only instance members. ColumnNames below is hidden
		''' from COM with ComVisible(False), while this class has no such attribute. Each getter
		''' returns the exact database column name, and that text must match the ColumnNames
		''' constant of the same name character for character.
		''' </summary>
		Public ReadOnly Property EndPag_Ocp() As String
			Get
				' The returned text names the SQL column, not the property. Renaming the
				' property changes only what callers write, while changing the literal changes
				' which column queries refer to.
				Return "EndPag_Ocp"
			End Get
		End Property

		''' <summary>
		''' These getters keep no fields. One OrdemCompraColumnNames instance can therefore be
		''' created once and reused for every lookup, and reading any of its properties never fails
		''' and never returns Nothing.
		''' </summary>
		Public ReadOnly Property ObsEntreg_Ocp() As String
			Get
				Return "ObsEntreg_Ocp"
			End Get
		End Property

		Public ReadOnly Property EndEntr_Ocp() As String
			Get
				Return "EndEntr_Ocp"
			End Get
		End Property

		Public ReadOnly Property Contato_Ocp() As String
			Get
				Return "Contato_Ocp"
			End Get
		End Property

		''' <summary>
		''' Tipo_Ocp, TipoPgto_Ocp, TipoEndPag_Ocp and TipoEndEntr_Ocp share a prefix but are
		''' separate columns. If one getter returns another's name, the code still compiles, and the
		''' mistake shows only when a query reads or writes the wrong column.
		''' </summary>
		Public ReadOnly Property Tipo_Ocp() As String
			Get
				Return "Tipo_Ocp"
			End Get
		End Property

		Public ReadOnly Property EmpPaga_Ocp() As String
			Get
				Return "EmpPaga_Ocp"
			End Get
		End Property

		Public ReadOnly Property EmpFatura_Ocp() As String
			Get
				Return "EmpFatura_Ocp"
			End Get
		End Property

		Public ReadOnly Property Desc_Ocp() As String
			Get
				Return "Desc_Ocp"
			End Get
		End Property

		Public ReadOnly Property TipoPgto_Ocp() As String
			Get
				Return "TipoPgto_Ocp"
			End Get
		End Property

		Public ReadOnly Property TemFrete_Ocp() As String
			Get
				Return "TemFrete_Ocp"
			End Get
		End Property

		Public ReadOnly Property TipoEndPag_Ocp() As String
			Get
				Return "TipoEndPag_Ocp"
			End Get
		End Property

		Public ReadOnly Property TipoEndEntr_Ocp() As String
			Get
				Return "TipoEndEntr_Ocp"
			End Get
		End Property

		Public ReadOnly Property NumCot_Ocp() As String
			Get
				Return "NumCot_Ocp"
			End Get
		End Property

		Public ReadOnly Property Origem_Ocp() As String
			Get
				Return "Origem_Ocp"
			End Get
		End Property

		Public ReadOnly Property Obs_Ocp() As String
			Get
				Return "Obs_Ocp"
			End Get
		End Property

		Public ReadOnly Property TransfCusto_Ocp() As String
			Get
				Return "TransfCusto_Ocp"
			End Get
		End Property

		Public ReadOnly Property Anexos_Ocp() As String
			Get
				Return "Anexos_Ocp"
			End Get
		End Property

		''' <summary>
		''' CasaDecQtde_Ocp and CasaDecPreco_Ocp differ only after the CasaDec prefix. Swapping
		''' their literals would point each name at the other column, and nothing would report it at
		''' build time.
		''' </summary>
		Public ReadOnly Property CasaDecQtde_Ocp() As String
			Get
				Return "CasaDecQtde_Ocp"
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_Ocp() As String
			Get
				Return "CasaDecPreco_Ocp"
			End Get
		End Property

		Public ReadOnly Property NumAc_Ocp() As String
			Get
				Return "NumAc_Ocp"
			End Get
		End Property

		Public ReadOnly Property StatusEnvio_Ocp() As String
			Get
				Return "StatusEnvio_Ocp"
			End Get
		End Property

		Public ReadOnly Property DataEnvioEmail_Ocp() As String
			Get
				Return "DataEnvioEmail_Ocp"
			End Get
		End Property

		''' <summary>
		''' The capital M in EMailFornecedor_Ocp is part of the text. Under the default Option
		''' Compare Binary, a String comparison with = or Equals is case-sensitive, so a literal
		''' with a lowercase m would not equal ColumnNames.EMailFornecedor_Ocp.
		''' </summary>
		Public ReadOnly Property EMailFornecedor_Ocp() As String
			Get
				Return "EMailFornecedor_Ocp"
			End Get
		End Property

		Public ReadOnly Property QuemConfReceb_Ocp() As String
			Get
				Return "QuemConfReceb_Ocp"
			End Get
		End Property

		Public ReadOnly Property DataConfReceb_Ocp() As String
			Get
				Return "DataConfReceb_Ocp"
			End Get
		End Property

		Public ReadOnly Property QtdeDiasEntreg_Ocp() As String
			Get
				Return "QtdeDiasEntreg_Ocp"
			End Get
		End Property

		''' <summary>
		''' Replacing a fragment such as Obs across this file would change Obs_Ocp, ObsEntreg_Ocp
		''' and ObsConfForn_Ocp together, in both name lists. Edits need to target one full name at
		''' a time.
		''' </summary>
		Public ReadOnly Property StatusConfForn_Ocp() As String
			Get
				Return "StatusConfForn_Ocp"
			End Get
		End Property

		Public ReadOnly Property ObsConfForn_Ocp() As String
			Get
				' A column added to the table gets its getter after this one and its constant
				' after the last one in ColumnNames, which keeps the two lists in the same order.
				Return "ObsConfForn_Ocp"
			End Get
		End Property

	End Class

	''' <summary>
	''' ComVisible(False) keeps these constants out of the COM type library, so COM callers must
	''' use the properties above. .NET callers read them as compile-time constants, which are
	''' copied into each calling assembly when it is built. After changing a value here, every
	''' assembly that uses it needs a rebuild, or it will keep the old name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' This list follows the same column order as the field holders in MyFields and the
		''' parameters in WhereClause. A column added to or renamed in the table needs matching
		''' entries in each of them, or the lists drift apart.
		''' </summary>
		Public Const Empresa_Ocp As String = "Empresa_Ocp"
		''' <summary>
		''' Because these members are Const, their values can appear in Select Case labels,
		''' attribute arguments and other constant expressions, which the instance properties above
		''' cannot.
		''' </summary>
		Public Const Obra_Ocp As String = "Obra_Ocp"
		Public Const NumeroOC_Ocp As String = "NumeroOC_Ocp"
		Public Const CodForn_Ocp As String = "CodForn_Ocp"
		Public Const DataGer_Ocp As String = "DataGer_Ocp"
		Public Const Usuario_Ocp As String = "Usuario_Ocp"
		Public Const ObsPag_Ocp As String = "ObsPag_Ocp"
		Public Const EndPag_Ocp As String = "EndPag_Ocp"
		Public Const ObsEntreg_Ocp As String = "ObsEntreg_Ocp"
		Public Const EndEntr_Ocp As String = "EndEntr_Ocp"
		Public Const Contato_Ocp As String = "Contato_Ocp"
		''' <summary>
		''' A reference such as ColumnNames.Tipo_Ocp is checked by the compiler, so a misspelled
		''' member name fails the build. A misspelled literal on the right-hand side still compiles
		''' and fails only when a query uses it.
		''' </summary>
		Public Const Tipo_Ocp As String = "Tipo_Ocp"
		Public Const EmpPaga_Ocp As String = "EmpPaga_Ocp"
		Public Const EmpFatura_Ocp As String = "EmpFatura_Ocp"
		Public Const Desc_Ocp As String = "Desc_Ocp"
		Public Const TipoPgto_Ocp As String = "TipoPgto_Ocp"
		Public Const TemFrete_Ocp As String = "TemFrete_Ocp"
		Public Const TipoEndPag_Ocp As String = "TipoEndPag_Ocp"
		Public Const TipoEndEntr_Ocp As String = "TipoEndEntr_Ocp"
		Public Const NumCot_Ocp As String = "NumCot_Ocp"
		Public Const Origem_Ocp As String = "Origem_Ocp"
		Public Const Obs_Ocp As String = "Obs_Ocp"
		Public Const TransfCusto_Ocp As String = "TransfCusto_Ocp"
		Public Const Anexos_Ocp As String = "Anexos_Ocp"
		Public Const CasaDecQtde_Ocp As String = "CasaDecQtde_Ocp"
		Public Const CasaDecPreco_Ocp As String = "CasaDecPreco_Ocp"
		Public Const NumAc_Ocp As String = "NumAc_Ocp"
		Public Const StatusEnvio_Ocp As String = "StatusEnvio_Ocp"
		Public Const DataEnvioEmail_Ocp As String = "DataEnvioEmail_Ocp"
		Public Const EMailFornecedor_Ocp As String = "EMailFornecedor_Ocp"
		Public Const QuemConfReceb_Ocp As String = "QuemConfReceb_Ocp"
		Public Const DataConfReceb_Ocp As String = "DataConfReceb_Ocp"
		Public Const QtdeDiasEntreg_Ocp As String = "QtdeDiasEntreg_Ocp"
		Public Const StatusConfForn_Ocp As String = "StatusConfForn_Ocp"
		Public Const ObsConfForn_Ocp As String = "ObsConfForn_Ocp"
	End Class

	''' <summary>
	''' Holds one ADODB Field per column of the order's recordset. Being Private, it can be
	''' reached only from _OrdemCompra and the types nested in it.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Every holder starts as Nothing. A getter read before its setter has run returns
		''' Nothing, and using that result raises a NullReferenceException.
		''' </summary>
		Private _Empresa_Ocp As UAUADODB.Field
		''' <summary>
		''' Each holder stores a reference to a Field object, not the value it contained at that
		''' moment. What a getter returns reflects that Field's current state, not a snapshot taken
		''' when it was stored.
		''' </summary>
		Private _Obra_Ocp As UAUADODB.Field
		Private _NumeroOC_Ocp As UAUADODB.Field
		Private _CodForn_Ocp As UAUADODB.Field
		Private _DataGer_Ocp As UAUADODB.Field
		Private _Usuario_Ocp As UAUADODB.Field
		Private _ObsPag_Ocp As UAUADODB.Field
		Private _EndPag_Ocp As UAUADODB.Field
		Private _ObsEntreg_Ocp As UAUADODB.Field
		Private _EndEntr_Ocp As UAUADODB.Field
		Private _Contato_Ocp As UAUADODB.Field
		Private _Tipo_Ocp As UAUADODB.Field
		Private _EmpPaga_Ocp As UAUADODB.Field
		Private _EmpFatura_Ocp As UAUADODB.Field
		Private _Desc_Ocp As UAUADODB.Field
		Private _TipoPgto_Ocp As UAUADODB.Field
		Private _TemFrete_Ocp As UAUADODB.Field
		Private _TipoEndPag_Ocp As UAUADODB.Field
		Private _TipoEndEntr_Ocp As UAUADODB.Field
		Private _NumCot_Ocp As UAUADODB.Field
		Private _Origem_Ocp As UAUADODB.Field
		Private _Obs_Ocp As UAUADODB.Field
		Private _TransfCusto_Ocp As UAUADODB.Field
		Private _Anexos_Ocp As UAUADODB.Field
		Private _CasaDecQtde_Ocp As UAUADODB.Field
		Private _CasaDecPreco_Ocp As UAUADODB.Field
		Private _NumAc_Ocp As UAUADODB.Field
		Private _StatusEnvio_Ocp As UAUADODB.Field
		Private _DataEnvioEmail_Ocp As UAUADODB.Field
		Private _EMailFornecedor_Ocp As UAUADODB.Field
		Private _QuemConfReceb_Ocp As UAUADODB.Field
		Private _DataConfReceb_Ocp As UAUADODB.Field
		Private _QtdeDiasEntreg_Ocp As UAUADODB.Field
		Private _StatusConfForn_Ocp As UAUADODB.Field
		Private _ObsConfForn_Ocp As UAUADODB.Field

		''' <summary>
		''' The setters store whatever they are given without checking it, and Nothing is
		''' accepted and clears the holder. The member name is the only link between a holder
		''' and its column, so a Field taken from the wrong column is not detected here.
		''' </summary>
		Public Property Empresa_Ocp() As UAUADODB.Field
			Get
				' The getter returns the stored reference itself, so repeated reads give the same
				' object until the setter replaces it.
				Return _Empresa_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Empresa_Ocp = value
			End Set
		End Property

		''' <summary>
		''' Each property reads and writes only its own backing field. Setting one column's Field
		''' leaves every other holder as it was.
		''' </summary>
		Public Property Obra_Ocp() As UAUADODB.Field
			Get
				Return _Obra_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Obra_Ocp = value
			End Set
		End Property

		Public Property NumeroOC_Ocp() As UAUADODB.Field
			Get
				Return _NumeroOC_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumeroOC_Ocp = value
			End Set
		End Property

		Public Property CodForn_Ocp() As UAUADODB.Field
			Get
				Return _CodForn_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodForn_Ocp = value
			End Set
		End Property

		Public Property DataGer_Ocp() As UAUADODB.Field
			Get
				Return _DataGer_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataGer_Ocp = value
			End Set
		End Property

		Public Property Usuario_Ocp() As UAUADODB.Field
			Get
				Return _Usuario_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Usuario_Ocp = value
			End Set
		End Property

		Public Property ObsPag_Ocp() As UAUADODB.Field
			Get
				Return _ObsPag_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObsPag_Ocp = value
			End Set
		End Property

		Public Property EndPag_Ocp() As UAUADODB.Field
			Get
				Return _EndPag_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EndPag_Ocp = value
			End Set
		End Property

		Public Property ObsEntreg_Ocp() As UAUADODB.Field
			Get
				Return _ObsEntreg_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObsEntreg_Ocp = value
			End Set
		End Property

		Public Property EndEntr_Ocp() As UAUADODB.Field
			Get
				Return _EndEntr_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EndEntr_Ocp = value
			End Set
		End Property

		Public Property Contato_Ocp() As UAUADODB.Field
			Get
				Return _Contato_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Contato_Ocp = value
			End Set
		End Property

		Public Property Tipo_Ocp() As UAUADODB.Field
			Get
				Return _Tipo_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Tipo_Ocp = value
			End Set
		End Property

		Public Property EmpPaga_Ocp() As UAUADODB.Field
			Get
				Return _EmpPaga_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpPaga_Ocp = value
			End Set
		End Property

		Public Property EmpFatura_Ocp() As UAUADODB.Field
			Get
				Return _EmpFatura_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpFatura_Ocp = value
			End Set
		End Property

		Public Property Desc_Ocp() As UAUADODB.Field
			Get
				Return _Desc_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Desc_Ocp = value
			End Set
		End Property

		Public Property TipoPgto_Ocp() As UAUADODB.Field
			Get
				Return _TipoPgto_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoPgto_Ocp = value
			End Set
		End Property

		Public Property TemFrete_Ocp() As UAUADODB.Field
			Get
				Return _TemFrete_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TemFrete_Ocp = value
			End Set
		End Property

		Public Property TipoEndPag_Ocp() As UAUADODB.Field
			Get
				Return _TipoEndPag_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoEndPag_Ocp = value
			End Set
		End Property

		Public Property TipoEndEntr_Ocp() As UAUADODB.Field
			Get
				Return _TipoEndEntr_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoEndEntr_Ocp = value
			End Set
		End Property

		Public Property NumCot_Ocp() As UAUADODB.Field
			Get
				Return _NumCot_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCot_Ocp = value
			End Set
		End Property

		Public Property Origem_Ocp() As UAUADODB.Field
			Get
				Return _Origem_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Origem_Ocp = value
			End Set
		End Property

		Public Property Obs_Ocp() As UAUADODB.Field
			Get
				Return _Obs_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Obs_Ocp = value
			End Set
		End Property

		Public Property TransfCusto_Ocp() As UAUADODB.Field
			Get
				Return _TransfCusto_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TransfCusto_Ocp = value
			End Set
		End Property

		Public Property Anexos_Ocp() As UAUADODB.Field
			Get
				Return _Anexos_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Anexos_Ocp = value
			End Set
		End Property

		Public Property CasaDecQtde_Ocp() As UAUADODB.Field
			Get
				Return _CasaDecQtde_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CasaDecQtde_Ocp = value
			End Set
		End Property

		Public Property CasaDecPreco_Ocp() As UAUADODB.Field
			Get
				Return _CasaDecPreco_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CasaDecPreco_Ocp = value
			End Set
		End Property

		Public Property NumAc_Ocp() As UAUADODB.Field
			Get
				Return _NumAc_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumAc_Ocp = value
			End Set
		End Property

		Public Property StatusEnvio_Ocp() As UAUADODB.Field
			Get
				Return _StatusEnvio_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_StatusEnvio_Ocp = value
			End Set
		End Property

		Public Property DataEnvioEmail_Ocp() As UAUADODB.Field
			Get
				Return _DataEnvioEmail_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataEnvioEmail_Ocp = value
			End Set
		End Property

		Public Property EMailFornecedor_Ocp() As UAUADODB.Field
			Get
				Return _EMailFornecedor_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EMailFornecedor_Ocp = value
			End Set
		End Property

		Public Property QuemConfReceb_Ocp() As UAUADODB.Field
			Get
				Return _QuemConfReceb_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_QuemConfReceb_Ocp = value
			End Set
		End Property

		Public Property DataConfReceb_Ocp() As UAUADODB.Field
			Get
				Return _DataConfReceb_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataConfReceb_Ocp = value
			End Set
		End Property

		Public Property QtdeDiasEntreg_Ocp() As UAUADODB.Field
			Get
				Return _QtdeDiasEntreg_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_QtdeDiasEntreg_Ocp = value
			End Set
		End Property

		Public Property StatusConfForn_Ocp() As UAUADODB.Field
			Get
				Return _StatusConfForn_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_StatusConfForn_Ocp = value
			End Set
		End Property

		''' <summary>
		''' A new column needs both a holder and a property here, placed in the same order as the
		''' other lists. If a property is accidentally wired to another column's backing field, it
		''' compiles without any warning, so that pairing is kept only by matching the names.
		''' </summary>
		Public Property ObsConfForn_Ocp() As UAUADODB.Field
			Get
				Return _ObsConfForn_Ocp
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObsConfForn_Ocp = value
			End Set
		End Property
	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' One WhereParameter per column, each named after its column with a _W suffix. All of
		''' them start as Nothing, and this class is also hidden from COM by ComVisible(False).
		''' </summary>
		Private _Empresa_Ocp_W As Talledex.UAU.DAL.WhereParameter

		''' <summary>
		''' Every parameter field is Private, so code outside WhereClause cannot read or replace one
		''' directly. Access has to go through members of this class.
		''' </summary>
		Private _Obra_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _NumeroOC_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _CodForn_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _DataGer_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _Usuario_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _ObsPag_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _EndPag_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _ObsEntreg_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _EndEntr_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _Contato_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _Tipo_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _EmpPaga_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _EmpFatura_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _Desc_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _TipoPgto_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _TemFrete_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _TipoEndPag_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _TipoEndEntr_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _NumCot_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _Origem_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _Obs_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _TransfCusto_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _Anexos_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _CasaDecQtde_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _CasaDecPreco_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _NumAc_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _StatusEnvio_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _DataEnvioEmail_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _EMailFornecedor_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _QuemConfReceb_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _DataConfReceb_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _QtdeDiasEntreg_Ocp_W As Talledex.UAU.DAL.WhereParameter

		Private _StatusConfForn_Ocp_W As Talledex.UAU.DAL.WhereParameter

		''' <summary>
		''' ObsConfForn_Ocp_W is the last parameter that belongs to a column. The two fields after
		''' it are not column parameters and are not part of the shared column order.
		''' </summary>
		Private _ObsConfForn_Ocp_W As Talledex.UAU.DAL.WhereParameter

		''' <summary>
		''' _entity is typed as BusinessEntity rather than _OrdemCompra, so it can hold any object
		''' of that type. Code that treats it as an _OrdemCompra needs a cast, and that cast raises
		''' InvalidCastException when the object is of another entity type.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity


		''' <summary>
		''' The field's type is written by its full path, so TearOffWhereParameter is a type nested
		''' inside WhereClause. Like the column parameters, this field starts as Nothing until it is
		''' assigned.
		''' </summary>
		Private _tearOff As _OrdemCompra.WhereClause.TearOffWhereParameter

	End Class

End Class
