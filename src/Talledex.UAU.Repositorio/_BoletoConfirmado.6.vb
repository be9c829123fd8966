' Gives the boleto entity its column vocabulary in three parallel lists: public string constants
' naming each database column, a private holder with one UAUADODB.Field property per column, and
' one DAL.WhereParameter slot per column inside the nested WhereClause. The three lists carry the
' same 54 names in the same order, so a column that is added, removed or renamed has to be changed
' in all three regions to keep them matched. No methods are declared here. Because the class is
' MustInherit, it cannot be created directly, and only a derived class can be instantiated.
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _BoletoConfirmado
	Inherits DAL.SqlClientEntity


#Region "ColumnNames"
	''' <summary>
	''' ComVisible(False) keeps this nested class out of what COM callers see, even when the
	''' assembly itself is exposed to COM. The Imports of System.Runtime.InteropServices is there
	''' for this attribute.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		
		''' <summary>
		''' Each constant's value is the same text as its own identifier, so ColumnNames.X can stand
		''' wherever the column's name is needed as a string, without a hand-typed literal. Const
		''' strings are copied into the calling code at compile time, so a changed value here
		''' reaches other assemblies only after they are rebuilt.
		''' </summary>
		Public Const SeuNum_Bol As String = "SeuNum_Bol"
		Public Const Banco_Bol As String = "Banco_Bol"
		Public Const Num_Bol As String = "Num_Bol"
		Public Const NumDoc_Bol As String = "NumDoc_Bol"
		Public Const Aceite_Bol As String = "Aceite_Bol"
		Public Const Especie_Bol As String = "Especie_Bol"
		Public Const Carteira_Bol As String = "Carteira_Bol"
		Public Const EspecieDoc_Bol As String = "EspecieDoc_Bol"
		Public Const AgCodCed_Bol As String = "AgCodCed_Bol"
		Public Const NossoNum_Bol As String = "NossoNum_Bol"
		Public Const ValDesconto_Bol As String = "ValDesconto_Bol"
		Public Const ValDeducao_Bol As String = "ValDeducao_Bol"
		Public Const ValMoraMulta_Bol As String = "ValMoraMulta_Bol"
		Public Const ValAcrescimo_Bol As String = "ValAcrescimo_Bol"
		Public Const ValCobrado_Bol As String = "ValCobrado_Bol"
		Public Const ValDoc_Bol As String = "ValDoc_Bol"
		Public Const DataCorrecao_Bol As String = "DataCorrecao_Bol"
		Public Const UsoBanco_Bol As String = "UsoBanco_Bol"
		Public Const ClienteVen_Bol As String = "ClienteVen_Bol"
		Public Const Empresa_Bol As String = "Empresa_Bol"
		Public Const ContaBanco_Bol As String = "ContaBanco_Bol"
		Public Const BoletoParcial_Bol As String = "BoletoParcial_Bol"
		Public Const LinhaDigitavel_Bol As String = "LinhaDigitavel_Bol"
		Public Const DataEmis_Bol As String = "DataEmis_Bol"
		Public Const DataGera_Bol As String = "DataGera_Bol"
		Public Const NumArq_Bol As String = "NumArq_Bol"
		Public Const LocalPgto_Bol As String = "LocalPgto_Bol"
		Public Const Instrucao_Bol As String = "Instrucao_Bol"
		Public Const CampoLivre_Bol As String = "CampoLivre_Bol"
		Public Const DataVenc_Bol As String = "DataVenc_Bol"
		Public Const ValDiaAtraso_Bol As String = "ValDiaAtraso_Bol"
		Public Const ValMultaAtraso_Bol As String = "ValMultaAtraso_Bol"
		Public Const InstrucaoImp_Bol As String = "InstrucaoImp_Bol"
		Public Const StatusBanco_Bol As String = "StatusBanco_Bol"
		''' <summary>
		''' From here on, the suffix is sometimes spelled _bol instead of _Bol. Each constant keeps
		''' its text exactly as written, so any case-sensitive name matching depends on that exact
		''' spelling and not on the identifier's style.
		''' </summary>
		Public Const CedenteRemessa_bol As String = "CedenteRemessa_bol"
		Public Const EnviaPorEmail_bol As String = "EnviaPorEmail_bol"
		Public Const DataEnvioPorEmail_bol As String = "DataEnvioPorEmail_bol"
		Public Const TipoCobranca_bol As String = "TipoCobranca_bol"
		Public Const DataReenvioPorEmail_bol As String = "DataReenvioPorEmail_bol"
		Public Const EmpresaPcb_bol As String = "EmpresaPcb_bol"
		Public Const NumPcb_bol As String = "NumPcb_bol"
		Public Const Origem_bol As String = "Origem_bol"
		Public Const Agencia_bol As String = "Agencia_bol"
		Public Const Convenio_bol As String = "Convenio_bol"
		Public Const TipoInsc_bol As String = "TipoInsc_bol"
		Public Const CGC_bol As String = "CGC_bol"
		Public Const RegistroOnLine_Bol As String = "RegistroOnLine_Bol"
		Public Const OrigemBoleto_bol As String = "OrigemBoleto_bol"
		Public Const DataAlt_bol As String = "DataAlt_bol"
		Public Const Ididc_bol As String = "Ididc_bol"
		Public Const BoletoBase64_bol As String = "BoletoBase64_bol"
		Public Const IdUnicoIntermediario_bol As String = "IdUnicoIntermediario_bol"
		Public Const CodigoDeBarras_Bol As String = "CodigoDeBarras_Bol"
		''' <summary>
		''' Last of the 54 names. MyFields and WhereClause both end with this same column, so a new
		''' column appended here needs matching entries at the end of those two lists.
		''' </summary>
		Public Const IdUnicoCancelamento_bol As String = "IdUnicoCancelamento_bol"
	 End Class
#End Region	

#Region "Properties"
	''' <summary>
	''' Being Private, this class can be reached only by code inside _BoletoConfirmado. It has one
	''' auto-property per ColumnNames constant, under the same name. Each property is Nothing until
	''' a Field is assigned to it, so reading one before that yields Nothing and not an empty field.
	''' </summary>
	Private Class MyFields
		Public Property SeuNum_Bol As UAUADODB.Field
		Public Property Banco_Bol As UAUADODB.Field
		Public Property Num_Bol As UAUADODB.Field
		Public Property NumDoc_Bol As UAUADODB.Field
		Public Property Aceite_Bol As UAUADODB.Field
		Public Property Especie_Bol As UAUADODB.Field
		Public Property Carteira_Bol As UAUADODB.Field
		Public Property EspecieDoc_Bol As UAUADODB.Field
		Public Property AgCodCed_Bol As UAUADODB.Field
		Public Property NossoNum_Bol As UAUADODB.Field
		Public Property ValDesconto_Bol As UAUADODB.Field
		Public Property ValDeducao_Bol As UAUADODB.Field
		Public Property ValMoraMulta_Bol As UAUADODB.Field
		Public Property ValAcrescimo_Bol As UAUADODB.Field
		Public Property ValCobrado_Bol As UAUADODB.Field
		Public Property ValDoc_Bol As UAUADODB.Field
		Public Property DataCorrecao_Bol As UAUADODB.Field
		Public Property UsoBanco_Bol As UAUADODB.Field
		Public Property ClienteVen_Bol As UAUADODB.Field
		Public Property Empresa_Bol As UAUADODB.Field
		Public Property ContaBanco_Bol As UAUADODB.Field
		Public Property BoletoParcial_Bol As UAUADODB.Field
		Public Property LinhaDigitavel_Bol As UAUADODB.Field
		Public Property DataEmis_Bol As UAUADODB.Field
		Public Property DataGera_Bol As UAUADODB.Field
		Public Property NumArq_Bol As UAUADODB.Field
		Public Property LocalPgto_Bol As UAUADODB.Field
		Public Property Instrucao_Bol As UAUADODB.Field
		Public Property CampoLivre_Bol As UAUADODB.Field
		Public Property DataVenc_Bol As UAUADODB.Field
		Public Property ValDiaAtraso_Bol As UAUADODB.Field
		Public Property ValMultaAtraso_Bol As UAUADODB.Field
		Public Property InstrucaoImp_Bol As UAUADODB.Field
		Public Property StatusBanco_Bol As UAUADODB.Field
		Public Property CedenteRemessa_bol As UAUADODB.Field
		Public Property EnviaPorEmail_bol As UAUADODB.Field
		Public Property DataEnvioPorEmail_bol As UAUADODB.Field
		Public Property TipoCobranca_bol As UAUADODB.Field
		Public Property DataReenvioPorEmail_bol As UAUADODB.Field
		Public Property EmpresaPcb_bol As UAUADODB.Field
		Public Property NumPcb_bol As UAUADODB.Field
		Public Property Origem_bol As UAUADODB.Field
		Public Property Agencia_bol As UAUADODB.Field
		Public Property Convenio_bol As UAUADODB.Field
		Public Property TipoInsc_bol As UAUADODB.Field
		Public Property CGC_bol As UAUADODB.Field
		Public Property RegistroOnLine_Bol As UAUADODB.Field
		Public Property OrigemBoleto_bol As UAUADODB.Field
		Public Property DataAlt_bol As UAUADODB.Field
		Public Property Ididc_bol As UAUADODB.Field
		Public Property BoletoBase64_bol As UAUADODB.Field
		Public Property IdUnicoIntermediario_bol As UAUADODB.Field
		Public Property CodigoDeBarras_Bol As UAUADODB.Field
		''' <summary>
		''' This closes the list in the same order as ColumnNames, which keeps a property easy to
		''' find by its constant's position.
		''' </summary>
		Public Property IdUnicoCancelamento_bol As UAUADODB.Field
	End Class
#End Region	

#Region "WhereClause"
	<ComVisible(False)>
	Partial Public Class WhereClause
		''' <summary>
		''' One filter slot per column, named after the ColumnNames entry with a leading underscore
		''' and a _W suffix. Like any reference field these start as Nothing, so a slot holds a
		''' parameter only once something stores one in it.
		''' </summary>
		Private _SeuNum_Bol_W As DAL.WhereParameter
		Private _Banco_Bol_W As DAL.WhereParameter
		Private _Num_Bol_W As DAL.WhereParameter
		Private _NumDoc_Bol_W As DAL.WhereParameter
		Private _Aceite_Bol_W As DAL.WhereParameter
		Private _Especie_Bol_W As DAL.WhereParameter
		Private _Carteira_Bol_W As DAL.WhereParameter
		Private _EspecieDoc_Bol_W As DAL.WhereParameter
		Private _AgCodCed_Bol_W As DAL.WhereParameter
		Private _NossoNum_Bol_W As DAL.WhereParameter
		Private _ValDesconto_Bol_W As DAL.WhereParameter
		Private _ValDeducao_Bol_W As DAL.WhereParameter
		Private _ValMoraMulta_Bol_W As DAL.WhereParameter
		Private _ValAcrescimo_Bol_W As DAL.WhereParameter
		Private _ValCobrado_Bol_W As DAL.WhereParameter
		Private _ValDoc_Bol_W As DAL.WhereParameter
		Private _DataCorrecao_Bol_W As DAL.WhereParameter
		Private _UsoBanco_Bol_W As DAL.WhereParameter
		Private _ClienteVen_Bol_W As DAL.WhereParameter
		Private _Empresa_Bol_W As DAL.WhereParameter
		Private _ContaBanco_Bol_W As DAL.WhereParameter
		Private _BoletoParcial_Bol_W As DAL.WhereParameter
		Private _LinhaDigitavel_Bol_W As DAL.WhereParameter
		Private _DataEmis_Bol_W As DAL.WhereParameter
		Private _DataGera_Bol_W As DAL.WhereParameter
		Private _NumArq_Bol_W As DAL.WhereParameter
		Private _LocalPgto_Bol_W As DAL.WhereParameter
		Private _Instrucao_Bol_W As DAL.WhereParameter
		Private _CampoLivre_Bol_W As DAL.WhereParameter
		Private _DataVenc_Bol_W As DAL.WhereParameter
		Private _ValDiaAtraso_Bol_W As DAL.WhereParameter
		Private _ValMultaAtraso_Bol_W As DAL.WhereParameter
		Private _InstrucaoImp_Bol_W As DAL.WhereParameter
		Private _StatusBanco_Bol_W As DAL.WhereParameter
		Private _CedenteRemessa_bol_W As DAL.WhereParameter
		Private _EnviaPorEmail_bol_W As DAL.WhereParameter
		Private _DataEnvioPorEmail_bol_W As DAL.WhereParameter
		Private _TipoCobranca_bol_W As DAL.WhereParameter
		Private _DataReenvioPorEmail_bol_W As DAL.WhereParameter
		Private _EmpresaPcb_bol_W As DAL.WhereParameter
		Private _NumPcb_bol_W As DAL.WhereParameter
		Private _Origem_bol_W As DAL.WhereParameter
		Private _Agencia_bol_W As DAL.WhereParameter
		Private _Convenio_bol_W As DAL.WhereParameter
		Private _TipoInsc_bol_W As DAL.WhereParameter
		Private _CGC_bol_W As DAL.WhereParameter
		Private _RegistroOnLine_Bol_W As DAL.WhereParameter
		Private _OrigemBoleto_bol_W As DAL.WhereParameter
		Private _DataAlt_bol_W As DAL.WhereParameter
		Private _Ididc_bol_W As DAL.WhereParameter
		Private _BoletoBase64_bol_W As DAL.WhereParameter
		Private _IdUnicoIntermediario_bol_W As DAL.WhereParameter
		Private _CodigoDeBarras_Bol_W As DAL.WhereParameter
		Private _IdUnicoCancelamento_bol_W As DAL.WhereParameter
		''' <summary>
		''' This is the one field in WhereClause that is not tied to a column. It keeps a
		''' DAL.BusinessEntity reference beside the filter slots and, like them, is Nothing until
		''' set.
		''' </summary>
		Private _entity As DAL.BusinessEntity

		''' <summary>
		''' Declared apart from the per-column slots, it holds a single TearOffWhereParameter and
		''' starts as Nothing.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	End Class
#End Region

End Class
