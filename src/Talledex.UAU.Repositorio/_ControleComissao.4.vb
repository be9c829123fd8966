' Gives a commission-control table's columns a single set of names and uses that set to build
' database parameters and to hold field references for each column. Each column name appears four
' ways: as a string constant in ColumnNames, as an instance property on
' ControleComissaoColumnNames for COM callers, as an "@"-prefixed typed parameter from Parameters,
' and as a UAUADODB.Field slot in the private MyFields holder. The shared members hold no state of
' their own, so they need no call order. Only MyFields instances carry per-object data, and their
' slots stay Nothing until assigned.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ControleComissao
	Inherits SqlClientEntity

	Partial Public Class Parameters
		Public Shared ReadOnly Property DataCancelou_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCancelou_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' The 255 here is the declared length of the observation text. Each VarChar parameter's
		''' size should stay equal to its column's width: 255 here, 5 for ObraProc_ctrc, 8 for the
		''' Usr* columns, 20 for ContaBanco_ctrc and 3 for TipoPar_ctc.
		''' </summary>
		Public Shared ReadOnly Property Obs_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_ctrc", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_ctrc() As UAUADODB.Parameter
			Get
				' Anexos_ctrc and the other TinyInt entries (PgtoDireto_ctrc, TipoLanc_ctrc) pass
				' size 0 like the other fixed-width types.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ctrc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_ctrc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_ctrc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataAcrescimo_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAcrescimo_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAcrescimo_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAcrescimo_ctrc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property ValAcrescimo_ctrc() As UAUADODB.Parameter
			Get
				' Unlike its neighbours, this entry passes UAUADODB.DataTypeEnum.adDouble instead
				' of a SqlDbType and adds a fourth Short argument, 6S. That selects a different
				' overload of CriaADODBAParameter with arguments 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@ValAcrescimo_ctrc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property DataDesconto_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataDesconto_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrDesconto_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrDesconto_ctrc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property ValDesconto_ctrc() As UAUADODB.Parameter
			Get
				' Matches ValAcrescimo_ctrc argument for argument, so a change to the type, 18 or
				' 6S in one of the two value parameters should be made in both.
				Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_ctrc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property PgtoDireto_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PgtoDireto_ctrc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoLanc_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoLanc_ctrc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumRecibo_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRecibo_ctrc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrLiberacao_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrLiberacao_ctrc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaBanco_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaBanco_ctrc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumeroBanco_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_ctrc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContaBanco_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_ctrc", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property DataPrevPgto_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPrevPgto_ctrc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_ctrc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_ctrc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParcGer_ctc() As UAUADODB.Parameter
			Get
				' Here and in the two entries below, the suffix is _ctc rather than _ctrc. The
				' text after "@" must equal the matching ColumnNames constant character for
				' character, odd suffix included.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_ctc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPar_ctc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_ctc", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property StatusEscritura_ctc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusEscritura_ctc", SqlDbType.Int, 0)
			End Get
		End Property
	End Class

	''' <summary>
	''' ComClass exposes this class's public instance members to COM. COM clients cannot see the
	''' Const values of ColumnNames, which carries ComVisible(False), so they read each column name
	''' through one of these instance properties.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ControleComissaoColumnNames

		''' <summary>
		''' Every property in this class returns the ColumnNames constant of the same name, so
		''' adding a column means adding both the constant and a property here. There is one
		''' property per constant, with 38 of each.
		''' </summary>
		Public ReadOnly Property Empresa_ctrc() As String
			Get
				Return ColumnNames.Empresa_ctrc
			End Get
		End Property

		Public ReadOnly Property CodPes_ctrc() As String
			Get
				Return ColumnNames.CodPes_ctrc
			End Get
		End Property

		Public ReadOnly Property Obra_ctrc() As String
			Get
				Return ColumnNames.Obra_ctrc
			End Get
		End Property

		Public ReadOnly Property NumVend_ctrc() As String
			Get
				Return ColumnNames.NumVend_ctrc
			End Get
		End Property

		Public ReadOnly Property NumComissao_ctrc() As String
			Get
				Return ColumnNames.NumComissao_ctrc
			End Get
		End Property

		Public ReadOnly Property CodCargo_ctrc() As String
			Get
				Return ColumnNames.CodCargo_ctrc
			End Get
		End Property

		Public ReadOnly Property ValComissao_ctrc() As String
			Get
				Return ColumnNames.ValComissao_ctrc
			End Get
		End Property

		Public ReadOnly Property DataPgto_ctrc() As String
			Get
				Return ColumnNames.DataPgto_ctrc
			End Get
		End Property

		Public ReadOnly Property PorcentVenda_ctrc() As String
			Get
				Return ColumnNames.PorcentVenda_ctrc
			End Get
		End Property

		Public ReadOnly Property Status_ctrc() As String
			Get
				Return ColumnNames.Status_ctrc
			End Get
		End Property

		Public ReadOnly Property GerarProcesso_ctrc() As String
			Get
				Return ColumnNames.GerarProcesso_ctrc
			End Get
		End Property

		Public ReadOnly Property NumProc_ctrc() As String
			Get
				Return ColumnNames.NumProc_ctrc
			End Get
		End Property

		Public ReadOnly Property DataLiberacao_ctrc() As String
			Get
				Return ColumnNames.DataLiberacao_ctrc
			End Get
		End Property

		Public ReadOnly Property UsrPagou_ctrc() As String
			Get
				Return ColumnNames.UsrPagou_ctrc
			End Get
		End Property

		Public ReadOnly Property UsrCancelou_ctrc() As String
			Get
				Return ColumnNames.UsrCancelou_ctrc
			End Get
		End Property

		Public ReadOnly Property DataCancelou_ctrc() As String
			Get
				Return ColumnNames.DataCancelou_ctrc
			End Get
		End Property

		Public ReadOnly Property Obs_ctrc() As String
			Get
				Return ColumnNames.Obs_ctrc
			End Get
		End Property

		Public ReadOnly Property Anexos_ctrc() As String
			Get
				Return ColumnNames.Anexos_ctrc
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ctrc() As String
			Get
				Return ColumnNames.EmpresaProc_ctrc
			End Get
		End Property

		Public ReadOnly Property ObraProc_ctrc() As String
			Get
				Return ColumnNames.ObraProc_ctrc
			End Get
		End Property

		Public ReadOnly Property DataAcrescimo_ctrc() As String
			Get
				Return ColumnNames.DataAcrescimo_ctrc
			End Get
		End Property

		Public ReadOnly Property UsrAcrescimo_ctrc() As String
			Get
				Return ColumnNames.UsrAcrescimo_ctrc
			End Get
		End Property

		Public ReadOnly Property ValAcrescimo_ctrc() As String
			Get
				Return ColumnNames.ValAcrescimo_ctrc
			End Get
		End Property

		Public ReadOnly Property DataDesconto_ctrc() As String
			Get
				Return ColumnNames.DataDesconto_ctrc
			End Get
		End Property

		Public ReadOnly Property UsrDesconto_ctrc() As String
			Get
				Return ColumnNames.UsrDesconto_ctrc
			End Get
		End Property

		Public ReadOnly Property ValDesconto_ctrc() As String
			Get
				Return ColumnNames.ValDesconto_ctrc
			End Get
		End Property

		Public ReadOnly Property PgtoDireto_ctrc() As String
			Get
				Return ColumnNames.PgtoDireto_ctrc
			End Get
		End Property

		Public ReadOnly Property TipoLanc_ctrc() As String
			Get
				Return ColumnNames.TipoLanc_ctrc
			End Get
		End Property

		Public ReadOnly Property NumRecibo_ctrc() As String
			Get
				Return ColumnNames.NumRecibo_ctrc
			End Get
		End Property

		Public ReadOnly Property UsrLiberacao_ctrc() As String
			Get
				Return ColumnNames.UsrLiberacao_ctrc
			End Get
		End Property

		Public ReadOnly Property EmpresaBanco_ctrc() As String
			Get
				Return ColumnNames.EmpresaBanco_ctrc
			End Get
		End Property

		Public ReadOnly Property NumeroBanco_ctrc() As String
			Get
				Return ColumnNames.NumeroBanco_ctrc
			End Get
		End Property

		Public ReadOnly Property ContaBanco_ctrc() As String
			Get
				Return ColumnNames.ContaBanco_ctrc
			End Get
		End Property

		Public ReadOnly Property DataPrevPgto_ctrc() As String
			Get
				Return ColumnNames.DataPrevPgto_ctrc
			End Get
		End Property

		Public ReadOnly Property NumParc_ctrc() As String
			Get
				Return ColumnNames.NumParc_ctrc
			End Get
		End Property

		''' <summary>
		''' This one and the two after it read _ctc constants, keeping the same suffix as the
		''' ColumnNames entries they return.
		''' </summary>
		Public ReadOnly Property NumParcGer_ctc() As String
			Get
				Return ColumnNames.NumParcGer_ctc
			End Get
		End Property

		Public ReadOnly Property TipoPar_ctc() As String
			Get
				Return ColumnNames.TipoPar_ctc
			End Get
		End Property

		Public ReadOnly Property StatusEscritura_ctc() As String
			Get
				Return ColumnNames.StatusEscritura_ctc
			End Get
		End Property
	End Class

	''' <summary>
	''' ComVisible(False) keeps this class out of COM, which leaves ControleComissaoColumnNames as
	''' the COM route to these names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' Each value equals its constant's identifier. Because they are Const, Visual Basic copies
		''' the text into any code that uses it when that code is compiled, so renaming a value here
		''' only reaches callers after they are rebuilt.
		''' </summary>
		Public Const Empresa_ctrc As String = "Empresa_ctrc"
		Public Const CodPes_ctrc As String = "CodPes_ctrc"
		Public Const Obra_ctrc As String = "Obra_ctrc"
		Public Const NumVend_ctrc As String = "NumVend_ctrc"
		Public Const NumComissao_ctrc As String = "NumComissao_ctrc"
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
		''' NumParcGer_ctc, TipoPar_ctc and StatusEscritura_ctc end in _ctc, and the Parameters and
		''' ControleComissaoColumnNames members use the same spelling.
		''' </summary>
		Public Const NumParcGer_ctc As String = "NumParcGer_ctc"
		Public Const TipoPar_ctc As String = "TipoPar_ctc"
		Public Const StatusEscritura_ctc As String = "StatusEscritura_ctc"
	End Class

	Partial Private Class MyFields

		''' <summary>
		''' These explicit private Field variables cover the columns from UsrDesconto_ctrc through
		''' StatusEscritura_ctc. Visual Basic names an auto-implemented property's hidden backing
		''' field with a leading underscore. So declaring UsrDesconto_ctrc or any of these other
		''' names as an auto-property would clash with the variable of the same name here, and such
		''' a property would need explicit Get and Set blocks.
		''' </summary>
		Private _UsrDesconto_ctrc As UAUADODB.Field
		Private _ValDesconto_ctrc As UAUADODB.Field
		Private _PgtoDireto_ctrc As UAUADODB.Field
		Private _TipoLanc_ctrc As UAUADODB.Field
		Private _NumRecibo_ctrc As UAUADODB.Field
		Private _UsrLiberacao_ctrc As UAUADODB.Field
		Private _EmpresaBanco_ctrc As UAUADODB.Field
		Private _NumeroBanco_ctrc As UAUADODB.Field
		Private _ContaBanco_ctrc As UAUADODB.Field
		Private _DataPrevPgto_ctrc As UAUADODB.Field
		Private _NumParc_ctrc As UAUADODB.Field
		Private _NumParcGer_ctc As UAUADODB.Field
		Private _TipoPar_ctc As UAUADODB.Field
		Private _StatusEscritura_ctc As UAUADODB.Field

		''' <summary>
		''' Empresa_ctrc through DataDesconto_ctrc are auto-implemented, each with a compiler-made
		''' backing field such as _Empresa_ctrc. Each starts as Nothing until a UAUADODB.Field is
		''' assigned, so a reader must expect Nothing before that.
		''' </summary>
		Public Property Empresa_ctrc() As UAUADODB.Field

		Public Property CodPes_ctrc() As UAUADODB.Field

		Public Property Obra_ctrc() As UAUADODB.Field

		Public Property NumVend_ctrc() As UAUADODB.Field

		Public Property NumComissao_ctrc() As UAUADODB.Field

		Public Property CodCargo_ctrc() As UAUADODB.Field

		Public Property ValComissao_ctrc() As UAUADODB.Field

		Public Property DataPgto_ctrc() As UAUADODB.Field

		Public Property PorcentVenda_ctrc() As UAUADODB.Field

		Public Property Status_ctrc() As UAUADODB.Field

		Public Property GerarProcesso_ctrc() As UAUADODB.Field

		Public Property NumProc_ctrc() As UAUADODB.Field

		Public Property DataLiberacao_ctrc() As UAUADODB.Field

		Public Property UsrPagou_ctrc() As UAUADODB.Field

		Public Property UsrCancelou_ctrc() As UAUADODB.Field

		Public Property DataCancelou_ctrc() As UAUADODB.Field

		Public Property Obs_ctrc() As UAUADODB.Field

		Public Property Anexos_ctrc() As UAUADODB.Field

		Public Property EmpresaProc_ctrc() As UAUADODB.Field

		Public Property ObraProc_ctrc() As UAUADODB.Field

		Public Property DataAcrescimo_ctrc() As UAUADODB.Field

		Public Property UsrAcrescimo_ctrc() As UAUADODB.Field

		Public Property ValAcrescimo_ctrc() As UAUADODB.Field

		''' <summary>
		''' This is the last auto-property. Together with the fourteen explicit variables above,
		''' MyFields has one Field slot for each of the 38 column names in ColumnNames.
		''' </summary>
		Public Property DataDesconto_ctrc() As UAUADODB.Field
	End Class
End Class
