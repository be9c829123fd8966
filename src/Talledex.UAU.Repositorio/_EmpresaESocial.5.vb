' Supplies the SQL column names and ADO parameter definitions that the _EmpresaESocial entity uses
' to read and write its columns. The nested Parameters class builds typed UAUADODB parameters
' whose names are the column names with an "@" prefix. ColumnNames keeps those same names as
' compile-time constants for .NET callers. EmpresaESocialColumnNames repeats every constant as an
' instance property so that COM clients can read the names too. The three lists must stay spelled
' alike, or lookups by column name and binding by parameter name will no longer match.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _EmpresaESocial
	Inherits SqlClientEntity

#Region "Parameters"
	Partial Public Class Parameters
        
		''' <summary>
		''' Each shared property builds its parameter through UAUADODBUtil.CriaADODBAParameter(name,
		''' SqlDbType, size) every time it is read, because nothing here caches the result. Callers
		''' should therefore assign a value to the object they get back instead of reading the
		''' property a second time and expecting the same instance.
		''' </summary>
		Public Shared ReadOnly Property DebitoAutomatico_empes() As UAUADODB.Parameter
			Get
				' Bit columns pass size 0 because SQL Server's bit type has a fixed width and so
				' needs no declared length, and a value of this type holds just 0 or 1.
				Return UAUADODBUtil.CriaADODBAParameter("@DebitoAutomatico_empes", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AvisoSMS_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AvisoSMS_empes", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AgendaRecolhimento_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AgendaRecolhimento_empes", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		''' <summary>
		''' DateTime is also a fixed-width type, so size 0 again and the length comes from the type
		''' itself.
		''' </summary>
		Public Shared ReadOnly Property DataAlt_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_empes", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_empes() As UAUADODB.Parameter
			Get
				' VarChar is variable-length, so the third argument becomes the parameter's
				' maximum size: for example "@UsrAlt_empes" is declared as VarChar with room for 8
				' characters. This width should match the column's declared width wherever the
				' table is defined.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_empes", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		''' <summary>
		''' TinyInt columns store a small code from 0 to 255 instead of a true/false flag, so a
		''' value outside that range does not fit this parameter type.
		''' </summary>
		Public Shared ReadOnly Property IndAcordoIsencaoMulta_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndAcordoIsencaoMulta_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property InfoComplementares_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InfoComplementares_empes", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IndSocioOstensivo_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndSocioOstensivo_empes", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		''' <summary>
		''' IndSituacaoEspecial_empes and IndSitucaoPesFis_empes are two separate parameters; the
		''' second name is spelled "Situcao" here, in ColumnNames and in EmpresaESocialColumnNames
		''' alike, and must keep that exact spelling to match its column.
		''' </summary>
		Public Shared ReadOnly Property IndSituacaoEspecial_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndSituacaoEspecial_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IndSitucaoPesFis_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndSitucaoPesFis_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' Int is a 32-bit signed integer, fixed width, so size 0; ProcJudTerceiro_empes and
		''' NumProcDeficiencia_empes below use the same pattern.
		''' </summary>
		Public Shared ReadOnly Property ProcMenorAprendiz_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProcMenorAprendiz_empes", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ProcJudTerceiro_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProcJudTerceiro_empes", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property RegistroPonto_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RegistroPonto_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IndContratoAprendiz_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndContratoAprendiz_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' IndEntidadeEducativa_empes is a Bit flag while its neighbours IndContratoAprendiz_empes
		''' and IndContDeficiencia_empes are TinyInt codes, so the type differs from property to
		''' property and has to be chosen per column, not per naming prefix.
		''' </summary>
		Public Shared ReadOnly Property IndEntidadeEducativa_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndEntidadeEducativa_empes", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IndContDeficiencia_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndContDeficiencia_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IndTrabalhoTemporario_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndTrabalhoTemporario_empes", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumRegTrabalhoTemporario_empes() As UAUADODB.Parameter
			Get
				' This is the other variable-length parameter in this class, declared as VarChar
				' with a maximum of 30 characters; as with UsrAlt_empes, the size is the only
				' place the column's width is stated in this class.
				Return UAUADODBUtil.CriaADODBAParameter("@NumRegTrabalhoTemporario_empes", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property NumProcDeficiencia_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProcDeficiencia_empes", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IndContrSubstituida_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndContrSubstituida_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IndDesFolha_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndDesFolha_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' DtInicioF1_empes through DtInicioF4_empes each pair a DateTime with a TinyInt
		''' TipoAmbF1_empes to TipoAmbF4_empes, giving four parallel date-and-code pairs that differ
		''' only by the digit in their names.
		''' </summary>
		Public Shared ReadOnly Property DtInicioF1_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtInicioF1_empes", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoAmbF1_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoAmbF1_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtInicioF2_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtInicioF2_empes", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoAmbF2_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoAmbF2_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtInicioF3_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtInicioF3_empes", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoAmbF3_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoAmbF3_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtInicioF4_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtInicioF4_empes", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoAmbF4_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoAmbF4_empes", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' DtSEFIPAlocacao_empes follows the same DateTime, size 0 pattern as the other date
		''' parameters.
		''' </summary>
		Public Shared ReadOnly Property DtSEFIPAlocacao_empes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtSEFIPAlocacao_empes", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IndOptRegEletron_empes() As UAUADODB.Parameter
			Get
				' IndOptRegEletron_empes closes the parameter list and, like every property in
				' Parameters, has a matching constant in ColumnNames with the "@" prefix removed.
				Return UAUADODBUtil.CriaADODBAParameter("@IndOptRegEletron_empes", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' ComVisible(False) hides ColumnNames from COM, since COM clients could not read Const fields
	''' anyway; EmpresaESocialColumnNames below exists to provide the same names through COM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' Each constant's value equals its own identifier, so code can refer to a column with
		''' ColumnNames.X and get the literal string "X" without typing it by hand.
		''' </summary>
		Public Const Empresa_empes As String = "Empresa_empes"
		Public Const CodSoftwareHouse_empes As String = "CodSoftwareHouse_empes"
		Public Const CodClasTributaria_empes As String = "CodClasTributaria_empes"
		Public Const TipoClasTributaria_empes As String = "TipoClasTributaria_empes"
		Public Const IndCooperativa_empes As String = "IndCooperativa_empes"
		Public Const IndConstrutora_empes As String = "IndConstrutora_empes"
		Public Const IndDadosIsencao_empes As String = "IndDadosIsencao_empes"
		Public Const SiglaMinisterio_empes As String = "SiglaMinisterio_empes"
		Public Const NumCertificado_empes As String = "NumCertificado_empes"
		Public Const DataEmissaoCert_empes As String = "DataEmissaoCert_empes"
		Public Const DataVenctoCert_empes As String = "DataVenctoCert_empes"
		Public Const NumProtRenovacao_empes As String = "NumProtRenovacao_empes"
		Public Const DataProtRenovacao_empes As String = "DataProtRenovacao_empes"
		Public Const DataDOU_empes As String = "DataDOU_empes"
		Public Const NumPagDOU_empes As String = "NumPagDOU_empes"
		Public Const IndInfoFGTS_empes As String = "IndInfoFGTS_empes"
		Public Const FinanciamentoFGTS_empes As String = "FinanciamentoFGTS_empes"
		''' <summary>
		''' From DebitoAutomatico_empes onward, every constant has a counterpart property in
		''' Parameters; the entries above it have no parameter definition in this class.
		''' </summary>
		Public Const DebitoAutomatico_empes As String = "DebitoAutomatico_empes"
		Public Const AvisoSMS_empes As String = "AvisoSMS_empes"
		Public Const AgendaRecolhimento_empes As String = "AgendaRecolhimento_empes"
		Public Const DataAlt_empes As String = "DataAlt_empes"
		Public Const UsrAlt_empes As String = "UsrAlt_empes"
		Public Const IndAcordoIsencaoMulta_empes As String = "IndAcordoIsencaoMulta_empes"
		Public Const InfoComplementares_empes As String = "InfoComplementares_empes"
		Public Const IndSocioOstensivo_empes As String = "IndSocioOstensivo_empes"
		Public Const IndSituacaoEspecial_empes As String = "IndSituacaoEspecial_empes"
		''' <summary>
		''' Same "Situcao" spelling as the parameter of the same column; keeping the three
		''' declarations identical matters more than the spelling itself.
		''' </summary>
		Public Const IndSitucaoPesFis_empes As String = "IndSitucaoPesFis_empes"
		Public Const ProcMenorAprendiz_empes As String = "ProcMenorAprendiz_empes"
		Public Const ProcJudTerceiro_empes As String = "ProcJudTerceiro_empes"
		Public Const RegistroPonto_empes As String = "RegistroPonto_empes"
		Public Const IndContratoAprendiz_empes As String = "IndContratoAprendiz_empes"
		Public Const IndEntidadeEducativa_empes As String = "IndEntidadeEducativa_empes"
		Public Const IndContDeficiencia_empes As String = "IndContDeficiencia_empes"
		Public Const IndTrabalhoTemporario_empes As String = "IndTrabalhoTemporario_empes"
		Public Const NumRegTrabalhoTemporario_empes As String = "NumRegTrabalhoTemporario_empes"
		Public Const NumProcDeficiencia_empes As String = "NumProcDeficiencia_empes"
		Public Const IndContrSubstituida_empes As String = "IndContrSubstituida_empes"
		Public Const IndDesFolha_empes As String = "IndDesFolha_empes"
		''' <summary>
		''' The four date and environment-code pairs appear here in the same F1 to F4 order as in
		''' Parameters.
		''' </summary>
		Public Const DtInicioF1_empes As String = "DtInicioF1_empes"
		Public Const TipoAmbF1_empes As String = "TipoAmbF1_empes"
		Public Const DtInicioF2_empes As String = "DtInicioF2_empes"
		Public Const TipoAmbF2_empes As String = "TipoAmbF2_empes"
		Public Const DtInicioF3_empes As String = "DtInicioF3_empes"
		Public Const TipoAmbF3_empes As String = "TipoAmbF3_empes"
		Public Const DtInicioF4_empes As String = "DtInicioF4_empes"
		Public Const TipoAmbF4_empes As String = "TipoAmbF4_empes"
		Public Const DtSEFIPAlocacao_empes As String = "DtSEFIPAlocacao_empes"
		''' <summary>
		''' Adding a column means adding a constant here, a property in EmpresaESocialColumnNames
		''' and, if the column is written through parameters, a property in Parameters.
		''' </summary>
		Public Const IndOptRegEletron_empes As String = "IndOptRegEletron_empes"
	End Class
#End Region

#Region "EmpresaESocialColumnNames"
	''' <summary>
	''' ComClass exposes this class's public instance members to COM, so every column name is
	''' repeated as a read-only property returning the same literal as the matching ColumnNames
	''' constant.
	''' </summary>
	<ComClass()> _
	Public Class EmpresaESocialColumnNames
#Region "Colunas"
		''' <summary>
		''' Every property here only returns a fixed string, so reading one has no side effects and
		''' gives the same result on each instance.
		''' </summary>
		Public ReadOnly Property Empresa_empes() As String
			Get
				Return "Empresa_empes"
			End Get
		End Property
		Public ReadOnly Property CodSoftwareHouse_empes() As String
			Get
				Return "CodSoftwareHouse_empes"
			End Get
		End Property
		Public ReadOnly Property CodClasTributaria_empes() As String
			Get
				Return "CodClasTributaria_empes"
			End Get
		End Property
		Public ReadOnly Property TipoClasTributaria_empes() As String
			Get
				Return "TipoClasTributaria_empes"
			End Get
		End Property
		Public ReadOnly Property IndCooperativa_empes() As String
			Get
				Return "IndCooperativa_empes"
			End Get
		End Property
		Public ReadOnly Property IndConstrutora_empes() As String
			Get
				Return "IndConstrutora_empes"
			End Get
		End Property
		Public ReadOnly Property IndDadosIsencao_empes() As String
			Get
				Return "IndDadosIsencao_empes"
			End Get
		End Property
		Public ReadOnly Property SiglaMinisterio_empes() As String
			Get
				Return "SiglaMinisterio_empes"
			End Get
		End Property
		Public ReadOnly Property NumCertificado_empes() As String
			Get
				Return "NumCertificado_empes"
			End Get
		End Property
		Public ReadOnly Property DataEmissaoCert_empes() As String
			Get
				Return "DataEmissaoCert_empes"
			End Get
		End Property
		Public ReadOnly Property DataVenctoCert_empes() As String
			Get
				Return "DataVenctoCert_empes"
			End Get
		End Property
		Public ReadOnly Property NumProtRenovacao_empes() As String
			Get
				Return "NumProtRenovacao_empes"
			End Get
		End Property
		Public ReadOnly Property DataProtRenovacao_empes() As String
			Get
				Return "DataProtRenovacao_empes"
			End Get
		End Property
		Public ReadOnly Property DataDOU_empes() As String
			Get
				Return "DataDOU_empes"
			End Get
		End Property
		Public ReadOnly Property NumPagDOU_empes() As String
			Get
				Return "NumPagDOU_empes"
			End Get
		End Property
		Public ReadOnly Property IndInfoFGTS_empes() As String
			Get
				Return "IndInfoFGTS_empes"
			End Get
		End Property
		''' <summary>
		''' FinanciamentoFGTS_empes is the last column name before the range that also has a
		''' parameter definition in this class.
		''' </summary>
		Public ReadOnly Property FinanciamentoFGTS_empes() As String
			Get
				Return "FinanciamentoFGTS_empes"
			End Get
		End Property
		Public ReadOnly Property DebitoAutomatico_empes() As String
			Get
				Return "DebitoAutomatico_empes"
			End Get
		End Property
		Public ReadOnly Property AvisoSMS_empes() As String
			Get
				Return "AvisoSMS_empes"
			End Get
		End Property
		Public ReadOnly Property AgendaRecolhimento_empes() As String
			Get
				Return "AgendaRecolhimento_empes"
			End Get
		End Property
		Public ReadOnly Property DataAlt_empes() As String
			Get
				Return "DataAlt_empes"
			End Get
		End Property
		Public ReadOnly Property UsrAlt_empes() As String
			Get
				Return "UsrAlt_empes"
			End Get
		End Property
		Public ReadOnly Property IndAcordoIsencaoMulta_empes() As String
			Get
				Return "IndAcordoIsencaoMulta_empes"
			End Get
		End Property
		Public ReadOnly Property InfoComplementares_empes() As String
			Get
				Return "InfoComplementares_empes"
			End Get
		End Property
		Public ReadOnly Property IndSocioOstensivo_empes() As String
			Get
				Return "IndSocioOstensivo_empes"
			End Get
		End Property
		Public ReadOnly Property IndSituacaoEspecial_empes() As String
			Get
				Return "IndSituacaoEspecial_empes"
			End Get
		End Property
		''' <summary>
		''' Returns the "Situcao" spelling, matching both the constant and the parameter for this
		''' column.
		''' </summary>
		Public ReadOnly Property IndSitucaoPesFis_empes() As String
			Get
				Return "IndSitucaoPesFis_empes"
			End Get
		End Property
		Public ReadOnly Property ProcMenorAprendiz_empes() As String
			Get
				Return "ProcMenorAprendiz_empes"
			End Get
		End Property
		Public ReadOnly Property ProcJudTerceiro_empes() As String
			Get
				Return "ProcJudTerceiro_empes"
			End Get
		End Property
		Public ReadOnly Property RegistroPonto_empes() As String
			Get
				Return "RegistroPonto_empes"
			End Get
		End Property
		Public ReadOnly Property IndContratoAprendiz_empes() As String
			Get
				Return "IndContratoAprendiz_empes"
			End Get
		End Property
		Public ReadOnly Property IndEntidadeEducativa_empes() As String
			Get
				Return "IndEntidadeEducativa_empes"
			End Get
		End Property
		Public ReadOnly Property IndContDeficiencia_empes() As String
			Get
				Return "IndContDeficiencia_empes"
			End Get
		End Property
		Public ReadOnly Property IndTrabalhoTemporario_empes() As String
			Get
				Return "IndTrabalhoTemporario_empes"
			End Get
		End Property
		Public ReadOnly Property NumRegTrabalhoTemporario_empes() As String
			Get
				Return "NumRegTrabalhoTemporario_empes"
			End Get
		End Property
		Public ReadOnly Property NumProcDeficiencia_empes() As String
			Get
				Return "NumProcDeficiencia_empes"
			End Get
		End Property
		Public ReadOnly Property IndContrSubstituida_empes() As String
			Get
				Return "IndContrSubstituida_empes"
			End Get
		End Property
		Public ReadOnly Property IndDesFolha_empes() As String
			Get
				Return "IndDesFolha_empes"
			End Get
		End Property
		''' <summary>
		''' The F1 to F4 date and code names repeat here in the same order as in ColumnNames and
		''' Parameters.
		''' </summary>
		Public ReadOnly Property DtInicioF1_empes() As String
			Get
				Return "DtInicioF1_empes"
			End Get
		End Property
		Public ReadOnly Property TipoAmbF1_empes() As String
			Get
				Return "TipoAmbF1_empes"
			End Get
		End Property
		Public ReadOnly Property DtInicioF2_empes() As String
			Get
				Return "DtInicioF2_empes"
			End Get
		End Property
		Public ReadOnly Property TipoAmbF2_empes() As String
			Get
				Return "TipoAmbF2_empes"
			End Get
		End Property
		Public ReadOnly Property DtInicioF3_empes() As String
			Get
				Return "DtInicioF3_empes"
			End Get
		End Property
		Public ReadOnly Property TipoAmbF3_empes() As String
			Get
				Return "TipoAmbF3_empes"
			End Get
		End Property
		Public ReadOnly Property DtInicioF4_empes() As String
			Get
				Return "DtInicioF4_empes"
			End Get
		End Property
		Public ReadOnly Property TipoAmbF4_empes() As String
			Get
				Return "TipoAmbF4_empes"
			End Get
		End Property
		Public ReadOnly Property DtSEFIPAlocacao_empes() As String
			Get
				Return "DtSEFIPAlocacao_empes"
			End Get
		End Property
		''' <summary>
		''' IndOptRegEletron_empes is the last of the column-name properties, matching the final
		''' constant in ColumnNames, so the COM view and the .NET view list the same columns.
		''' </summary>
		Public ReadOnly Property IndOptRegEletron_empes() As String
			Get
				Return "IndOptRegEletron_empes"
			End Get
		End Property
#End Region
	End Class
#End Region

End Class
