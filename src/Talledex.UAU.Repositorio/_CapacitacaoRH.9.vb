' Builds, for the CapacitacaoRH table, ready-made ADO parameter descriptors and literal
' column-name strings, both nested in the abstract partial entity _CapacitacaoRH. The Parameters
' class holds constant join-table names and Shared getters. Each getter asks
' UAUADODBUtil.CriaADODBAParameter for a parameter named "@" plus a column, with a SqlDbType or
' UAUADODB.DataTypeEnum type and its size arguments. CapacitacaoRHColumnNames is exposed to COM
' and returns the bare column names from instance properties. Neither class keeps state and no
' call order is required. The two are tied only by identical spelling of each column, including
' its mixed "_CapRh" and "_CapRH" casing.
Imports System.ComponentModel
Imports System.Data
Imports Talledex.UAU.DAL
Imports Microsoft.VisualBasic

Partial Public MustInherit Class _CapacitacaoRH
	Inherits SqlClientEntity

	Partial Public Class Parameters
		''' <summary>
		''' Names of the tables CapacitacaoRH is joined with, as the joins are added.
		''' </summary>
		Public Const Pessoas As String = "Pessoas"
		''' <summary>
		''' Each constant's value is the same text as its identifier, so code that reads
		''' Parameters.Empresas sends exactly "Empresas" as the join name. Editing a value changes
		''' the table name that every caller sends, while the identifier stays the same.
		''' </summary>
		Public Const Empresas As String = "Empresas"
		Public Const Obras As String = "Obras"
		Public Const ObrUsr As String = "ObrUsr"
		Public Const Departamentos As String = "Departamentos"
		''' <summary>
		''' Because these are Public Const members, their values are compiled into any calling
		''' assembly. A changed value reaches other assemblies only after they are rebuilt.
		''' </summary>
		Public Const SituacaoFunc As String = "SituacaoFunc"
		''' <summary>
		''' Each getter calls the factory on every access instead of holding a stored instance. The
		''' name passed is "@" followed by the column name, spelled exactly like the column-name
		''' property of the same name in CapacitacaoRHColumnNames. A rename on one side has to be
		''' made on the other.
		''' </summary>
		Public Shared ReadOnly Property TipoSal_CapRh() As UAUADODB.Parameter
			Get
				' TinyInt accepts only 0 to 255. Fixed-width types in this class pass 0 as the
				' size argument, and VarChar entries pass the column width instead.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoSal_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property HoraTrab_CapRh() As UAUADODB.Parameter
			Get
				' SmallInt accepts -32768 to 32767, so a worked-hours value above 32767 cannot be
				' sent through this parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@HoraTrab_CapRh", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataRescisao_CapRh() As UAUADODB.Parameter
			Get
				' SQL Server datetime has a lower bound well above DateTime.MinValue, so an unset
				' .NET date cannot be sent as is through this or any other DateTime parameter
				' here.
				Return UAUADODBUtil.CriaADODBAParameter("@DataRescisao_CapRh", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property AdicAdiant_CapRh() As UAUADODB.Parameter
			Get
				' Floating-point values use the UAUADODB.DataTypeEnum overload with two numeric
				' arguments instead of a SqlDbType with a size. Most value columns in this class
				' pass 18 and 6, and the percentage columns pass different pairs.
				Return UAUADODBUtil.CriaADODBAParameter("@AdicAdiant_CapRh", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property FeriasVenc_CapRh() As UAUADODB.Parameter
			Get
				' FeriasVenc_CapRh uses the same TinyInt declaration as TipoSal_CapRh, so the 0 to
				' 255 range applies to it too.
				Return UAUADODBUtil.CriaADODBAParameter("@FeriasVenc_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DepIrrf_CapRh() As UAUADODB.Parameter
			Get
				' DepIrrf_CapRh uses SmallInt, so any value outside -32768 to 32767 cannot be
				' carried by this parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@DepIrrf_CapRh", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DepSalFam_CapRh() As UAUADODB.Parameter
			Get
				' This is declared exactly like DepIrrf_CapRh and only the name string differs. A
				' copied getter must have its "@" name changed along with the property name.
				Return UAUADODBUtil.CriaADODBAParameter("@DepSalFam_CapRh", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property HoraTrabSem_CapRh() As UAUADODB.Parameter
			Get
				' HoraTrabSem_CapRh is SmallInt like HoraTrab_CapRh, while NumHor_CapRH and
				' NumHorTr_CapRh use Int. Values that fit the Int pair can overflow this one.
				Return UAUADODBUtil.CriaADODBAParameter("@HoraTrabSem_CapRh", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property BaseInss_Caprh() As UAUADODB.Parameter
			Get
				' The suffix here is "_Caprh" with a lowercase "rh". BaseInss_Caprh in
				' CapacitacaoRHColumnNames returns the same spelling, so both strings have to stay
				' identical.
				Return UAUADODBUtil.CriaADODBAParameter("@BaseInss_Caprh", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property RecInss_CapRh() As UAUADODB.Parameter
			Get
				' RecInss_CapRh returns to the regular "_CapRh" casing. BaseInss_Caprh is the only
				' adDouble entry spelled differently.
				Return UAUADODBUtil.CriaADODBAParameter("@RecInss_CapRh", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property BaseIrrf_CapRh() As UAUADODB.Parameter
			Get
				' BaseIrrf_CapRh and RecIrrf_CapRh use the same 18 and 6 pair as the INSS entries
				' above them.
				Return UAUADODBUtil.CriaADODBAParameter("@BaseIrrf_CapRh", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property RecIrrf_CapRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RecIrrf_CapRh", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property VerbaFixa_CapRh() As UAUADODB.Parameter
			Get
				' VerbaFixa_CapRh is TinyInt and not Bit, so the parameter itself admits any value
				' from 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@VerbaFixa_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Dependente_CapRh() As UAUADODB.Parameter
			Get
				' Dependente_CapRh is a single TinyInt. It is separate from the two SmallInt
				' entries DepIrrf_CapRh and DepSalFam_CapRh, and its range is much narrower.
				Return UAUADODBUtil.CriaADODBAParameter("@Dependente_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ArredAnt_CapRh() As UAUADODB.Parameter
			Get
				' ArredAnt_CapRh shares the 18 and 6 pair with the other value columns.
				Return UAUADODBUtil.CriaADODBAParameter("@ArredAnt_CapRh", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property NumCartao_CapRh() As UAUADODB.Parameter
			Get
				' The width is 5 characters. It has to match the column's declared width, like
				' every other VarChar size in this class.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCartao_CapRh", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property PorcAlim_CapRh() As UAUADODB.Parameter
			Get
				' This column passes 8 and 5, while PorcAlimFGTSRes_CapRh passes 8 and 6. Each
				' pair follows its own column and they are not interchangeable.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcAlim_CapRh", UAUADODB.DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property
		Public Shared ReadOnly Property CartaoPonto_CapRh() As UAUADODB.Parameter
			Get
				' CartaoPonto_CapRh is a numeric TinyInt, whereas NumCartao_CapRh is a 5-character
				' VarChar. Swapping the two getters would send the wrong type.
				Return UAUADODBUtil.CriaADODBAParameter("@CartaoPonto_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValFgtsAc_CapRh() As UAUADODB.Parameter
			Get
				' ValFgtsAc_CapRh, ValDecTercAc_CapRh and ValSaldoDev_CapRh are three more
				' adDouble entries with the 18 and 6 pair. Counting these three, nine entries in
				' this class use that pair.
				Return UAUADODBUtil.CriaADODBAParameter("@ValFgtsAc_CapRh", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property TxConvencao_CapRh() As UAUADODB.Parameter
			Get
				' TxConvencao_CapRh is TinyInt, so it is limited to 0 to 255 like the other
				' TinyInt entries.
				Return UAUADODBUtil.CriaADODBAParameter("@TxConvencao_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValDecTercAc_CapRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDecTercAc_CapRh", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property ValSaldoDev_CapRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValSaldoDev_CapRh", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property QtdeFerias_CapRh() As UAUADODB.Parameter
			Get
				' A quantity greater than 255 cannot be passed through QtdeFerias_CapRh because of
				' its TinyInt type.
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeFerias_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumCracha_CapRh() As UAUADODB.Parameter
			Get
				' The width is 10 characters, twice that of NumCartao_CapRh.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCracha_CapRh", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property DataFerias_CapRh() As UAUADODB.Parameter
			Get
				' DataFerias_CapRh is one of seven DateTime parameters in this class, and all
				' seven pass 0 as the size argument.
				Return UAUADODBUtil.CriaADODBAParameter("@DataFerias_CapRh", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValeRef_CapRh() As UAUADODB.Parameter
			Get
				' ValeRef_CapRh and ValeTransp_CapRh are both TinyInt, so they share the 0 to 255
				' range.
				Return UAUADODBUtil.CriaADODBAParameter("@ValeRef_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataRetLic_CapRh() As UAUADODB.Parameter
			Get
				' DataRetLic_CapRh has the same DateTime declaration as DataFerias_CapRh.
				Return UAUADODBUtil.CriaADODBAParameter("@DataRetLic_CapRh", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property SegVida_CapRh() As UAUADODB.Parameter
			Get
				' SegVida_CapRh is TinyInt like the neighbouring ValeRef_CapRh and
				' ValeTransp_CapRh.
				Return UAUADODBUtil.CriaADODBAParameter("@SegVida_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValeTransp_CapRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValeTransp_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property LivroReg_CapRh() As UAUADODB.Parameter
			Get
				' LivroReg_CapRh is 6 characters wide and FolhaReg_CapRh is 4. For example, a
				' 6-character value fits the first but not the second.
				Return UAUADODBUtil.CriaADODBAParameter("@LivroReg_CapRh", SqlDbType.VarChar, 6)
			End Get
		End Property
		Public Shared ReadOnly Property FolhaReg_CapRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FolhaReg_CapRh", SqlDbType.VarChar, 4)
			End Get
		End Property
		Public Shared ReadOnly Property CartTrab_CapRh() As UAUADODB.Parameter
			Get
				' CartTrab_CapRh is 8 characters wide, the same width as UsrAlt_CapRh.
				Return UAUADODBUtil.CriaADODBAParameter("@CartTrab_CapRh", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataAfastCorr_CapRh() As UAUADODB.Parameter
			Get
				' DataAfastCorr_CapRh is another DateTime entry with size argument 0.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAfastCorr_CapRh", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DvSerieCt_CapRh() As UAUADODB.Parameter
			Get
				' The width is 1, so only a single character fits.
				Return UAUADODBUtil.CriaADODBAParameter("@DvSerieCt_CapRh", SqlDbType.VarChar, 1)
			End Get
		End Property
		Public Shared ReadOnly Property NomeAbrev_CapRh() As UAUADODB.Parameter
			Get
				' The width is 30 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@NomeAbrev_CapRh", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property MatInss_CapRh() As UAUADODB.Parameter
			Get
				' MatInss_CapRh is 12 characters wide. Longer text does not fit the declared size.
				Return UAUADODBUtil.CriaADODBAParameter("@MatInss_CapRh", SqlDbType.VarChar, 12)
			End Get
		End Property
		Public Shared ReadOnly Property Substituicao_CapRh() As UAUADODB.Parameter
			Get
				' Substituicao_CapRh is TinyInt.
				Return UAUADODBUtil.CriaADODBAParameter("@Substituicao_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumHor_CapRH() As UAUADODB.Parameter
			Get
				' This uses Int, not SmallInt as HoraTrab_CapRh does, so it accepts values up to
				' 2147483647.
				Return UAUADODBUtil.CriaADODBAParameter("@NumHor_CapRH", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Foto_CapRH() As UAUADODB.Parameter
			Get
				' Foto_CapRH is TinyInt, so it carries a single number in the 0 to 255 range, not
				' a block of bytes.
				Return UAUADODBUtil.CriaADODBAParameter("@Foto_CapRH", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property AtInat_CapRH() As UAUADODB.Parameter
			Get
				' AtInat_CapRH and Funcionario_CapRH are TinyInt rather than Bit, so unlike
				' Estagiario_CapRH they accept values from 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_CapRH", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Funcionario_CapRH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Funcionario_CapRH", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DiasContratoExp_CapRH() As UAUADODB.Parameter
			Get
				' DiasContratoExp_CapRH and DiasContratoExpProrr_CapRH are both SmallInt, so each
				' accepts at most 32767.
				Return UAUADODBUtil.CriaADODBAParameter("@DiasContratoExp_CapRH", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DiasContratoExpProrr_CapRH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DiasContratoExpProrr_CapRH", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Estagiario_CapRH() As UAUADODB.Parameter
			Get
				' Bit maps to a Boolean. It accepts only 0 or 1, unlike the TinyInt columns, which
				' accept any value from 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Estagiario_CapRH", SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ContConfederativa_CapRh() As UAUADODB.Parameter
			Get
				' ContConfederativa_CapRh and ContAssociativa_CapRh are both TinyInt.
				Return UAUADODBUtil.CriaADODBAParameter("@ContConfederativa_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ContAssociativa_CapRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContAssociativa_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PorcAlimFGTSRes_CapRh() As UAUADODB.Parameter
			Get
				' This column passes 8 and 6 rather than the 8 and 5 used by PorcAlim_CapRh.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcAlimFGTSRes_CapRh", UAUADODB.DataTypeEnum.adDouble, 8, 6)
			End Get
		End Property
		Public Shared ReadOnly Property TipoContrato_CapRh() As UAUADODB.Parameter
			Get
				' TipoContrato_CapRh is TinyInt.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoContrato_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodDep_CapRh() As UAUADODB.Parameter
			Get
				' CodDep_CapRh is a 5-character VarChar. NumCartao_CapRh, ObraProc_CapRh and
				' ObraAdmissao_CapRH use the same width.
				Return UAUADODBUtil.CriaADODBAParameter("@CodDep_CapRh", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property CodMovRes_CapRH() As UAUADODB.Parameter
			Get
				' CodMovRes_CapRH keeps the uppercase "_CapRH" suffix among lowercase neighbours.
				' The column-name property of the same name returns the matching spelling.
				Return UAUADODBUtil.CriaADODBAParameter("@CodMovRes_CapRH", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataAlt_CapRh() As UAUADODB.Parameter
			Get
				' DataAlt_CapRh is declared like the other DateTime entries.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_CapRh", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAlt_CapRh() As UAUADODB.Parameter
			Get
				' The width is 8 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CapRh", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property EmpresaProc_CapRh() As UAUADODB.Parameter
			Get
				' EmpresaProc_CapRh is SmallInt like EmpAdmissao_CapRH, while ObraProc_CapRh and
				' ObraAdmissao_CapRH are 5-character VarChar. Each pair mixes a numeric and a text
				' parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_CapRh", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObraProc_CapRh() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_CapRh", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property TipoEmissao_CapRH() As UAUADODB.Parameter
			Get
				' TipoEmissao_CapRH is a 20-character VarChar and not a numeric code like the
				' TinyInt entries.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoEmissao_CapRH", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property DataEmissaoCT_CapRH() As UAUADODB.Parameter
			Get
				' DataEmissaoCT_CapRH is DateTime with size argument 0.
				Return UAUADODBUtil.CriaADODBAParameter("@DataEmissaoCT_CapRH", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property OcorrenciaSefip_CapRH() As UAUADODB.Parameter
			Get
				' The width is 2 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@OcorrenciaSefip_CapRH", SqlDbType.VarChar, 2)
			End Get
		End Property
		Public Shared ReadOnly Property MotivoEstabilidade_CapRh() As UAUADODB.Parameter
			Get
				' At 150 characters this is the widest text parameter in the class.
				Return UAUADODBUtil.CriaADODBAParameter("@MotivoEstabilidade_CapRh", SqlDbType.VarChar, 150)
			End Get
		End Property
		Public Shared ReadOnly Property DataTermEstab_CapRh() As UAUADODB.Parameter
			Get
				' DataTermEstab_CapRh is the last of the seven DateTime parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermEstab_CapRh", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumEndBeneficio_CapRh() As UAUADODB.Parameter
			Get
				' NumEndBeneficio_CapRh is SmallInt, so it is limited to -32768 to 32767.
				Return UAUADODBUtil.CriaADODBAParameter("@NumEndBeneficio_CapRh", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property MatriculaBeneficio_CapRh() As UAUADODB.Parameter
			Get
				' The width is 15 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@MatriculaBeneficio_CapRh", SqlDbType.VarChar, 15)
			End Get
		End Property
		Public Shared ReadOnly Property RegimeJornada_CapRh() As UAUADODB.Parameter
			Get
				' RegimeJornada_CapRh is TinyInt.
				Return UAUADODBUtil.CriaADODBAParameter("@RegimeJornada_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumHorTr_CapRh() As UAUADODB.Parameter
			Get
				' Like NumHor_CapRH, this uses Int rather than SmallInt.
				Return UAUADODBUtil.CriaADODBAParameter("@NumHorTr_CapRh", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property FeriasColetivas_CapRh() As UAUADODB.Parameter
			Get
				' FeriasColetivas_CapRh is one of three Bit parameters, together with
				' Estagiario_CapRH and ContabilizaPagadora_CapRh.
				Return UAUADODBUtil.CriaADODBAParameter("@FeriasColetivas_CapRh", SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpAdmissao_CapRH() As UAUADODB.Parameter
			Get
				' EmpAdmissao_CapRH is SmallInt, the same type as EmpresaProc_CapRh.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpAdmissao_CapRH", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObraAdmissao_CapRH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraAdmissao_CapRH", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property BancoHora_CapRh() As UAUADODB.Parameter
			Get
				' BancoHora_CapRh is TinyInt.
				Return UAUADODBUtil.CriaADODBAParameter("@BancoHora_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ContabilizaPagadora_CapRh() As UAUADODB.Parameter
			Get
				' ContabilizaPagadora_CapRh is the third Bit parameter, so it accepts only 0 or 1.
				Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_CapRh", SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IndicaCalculoIRRF_CapRh() As UAUADODB.Parameter
			Get
				' IndicaCalculoIRRF_CapRh is TinyInt, so it is not limited to 0 and 1 the way the
				' Bit entries are.
				Return UAUADODBUtil.CriaADODBAParameter("@IndicaCalculoIRRF_CapRh", SqlDbType.TinyInt, 0)
			End Get
		End Property
	End Class

	<ComClass()>
	Partial Public Class CapacitacaoRHColumnNames

		''' <summary>
		''' COM clients can only create this class through a public constructor with no arguments,
		''' so this one must stay public and parameterless.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' These are instance properties and not Shared ones because COM does not expose Shared
		''' members. Each property returns the literal column name, so the returned string must stay
		''' the same even if the property itself is renamed.
		''' </summary>
		Public ReadOnly Property Num_CapRH() As String
			Get
				' The names from here through CodSitF_CapRH all end in uppercase "_CapRH". Each
				' literal must be copied as written, not rebuilt from a pattern.
				Return "Num_CapRH"
			End Get
		End Property
		Public ReadOnly Property CodPes_CapRH() As String
			Get
				' CodPes_CapRH is returned exactly as written. A caller that builds the name
				' itself with a different suffix names a different string.
				Return "CodPes_CapRH"
			End Get
		End Property
		''' <summary>
		''' The returned string has to match the column name exactly as stored. It is not derived
		''' from the property name at run time.
		''' </summary>
		Public ReadOnly Property DtAdimissao_CapRH() As String
			Get
				Return "DtAdimissao_CapRH"
			End Get
		End Property
		Public ReadOnly Property DtDemissao_CapRH() As String
			Get
				' DtDemissao_CapRH uses "Dt" where DataRescisao_CapRh uses "Data". Each literal
				' follows its own column.
				Return "DtDemissao_CapRH"
			End Get
		End Property
		Public ReadOnly Property MotivoDemi_CapRH() As String
			Get
				Return "MotivoDemi_CapRH"
			End Get
		End Property
		Public ReadOnly Property Curr_CapRH() As String
			Get
				Return "Curr_CapRH"
			End Get
		End Property
		Public ReadOnly Property Anexos_CapRH() As String
			Get
				Return "Anexos_CapRH"
			End Get
		End Property
		Public ReadOnly Property PorcAdiant_CapRH() As String
			Get
				' PorcAdiant_CapRH and Adiant_CapRH are separate columns, and AdicAdiant_CapRh
				' further down is a third. A lookup must use the exact property for each.
				Return "PorcAdiant_CapRH"
			End Get
		End Property
		Public ReadOnly Property Adiant_CapRH() As String
			Get
				Return "Adiant_CapRH"
			End Get
		End Property
		Public ReadOnly Property Empresa_CapRH() As String
			Get
				' Empresa_CapRH and Obra_CapRH are column names. They differ from the join-table
				' constants Empresas and Obras in Parameters and cannot stand in for them.
				Return "Empresa_CapRH"
			End Get
		End Property
		Public ReadOnly Property Obra_CapRH() As String
			Get
				Return "Obra_CapRH"
			End Get
		End Property
		Public ReadOnly Property CodSitR_CapRH() As String
			Get
				' CodSitR_CapRH and CodSitF_CapRH differ by one letter. Using one for the other
				' still compiles and names the wrong column.
				Return "CodSitR_CapRH"
			End Get
		End Property
		Public ReadOnly Property CodCTrab_CapRH() As String
			Get
				Return "CodCTrab_CapRH"
			End Get
		End Property
		Public ReadOnly Property CodSitF_CapRH() As String
			Get
				Return "CodSitF_CapRH"
			End Get
		End Property
		Public ReadOnly Property CodPesSind_CapRh() As String
			Get
				' From CodPesSind_CapRh onward most names end in lowercase "_CapRh". The uppercase
				' exceptions further down are returned in their own spelling.
				Return "CodPesSind_CapRh"
			End Get
		End Property
		Public ReadOnly Property CodRes_CapRh() As String
			Get
				Return "CodRes_CapRh"
			End Get
		End Property
		Public ReadOnly Property CodVinc_CapRh() As String
			Get
				Return "CodVinc_CapRh"
			End Get
		End Property
		Public ReadOnly Property CodMov_CapRh() As String
			Get
				Return "CodMov_CapRh"
			End Get
		End Property
		Public ReadOnly Property CodCargo_CapRh() As String
			Get
				Return "CodCargo_CapRh"
			End Get
		End Property
		Public ReadOnly Property NumFunc_CapRh() As String
			Get
				Return "NumFunc_CapRh"
			End Get
		End Property
		Public ReadOnly Property MatFunc_CapRh() As String
			Get
				Return "MatFunc_CapRh"
			End Get
		End Property
		Public ReadOnly Property PisPasep_CapRh() As String
			Get
				' PisPasep_CapRh is returned exactly as written.
				Return "PisPasep_CapRh"
			End Get
		End Property
		Public ReadOnly Property SerieCT_CapRh() As String
			Get
				' SerieCT_CapRh is a separate column from DvSerieCt_CapRh, which the Parameters
				' class sizes to a single character.
				Return "SerieCT_CapRh"
			End Get
		End Property
		Public ReadOnly Property NacaoCT_CapRh() As String
			Get
				Return "NacaoCT_CapRh"
			End Get
		End Property
		Public ReadOnly Property UfCt_CapRh() As String
			Get
				Return "UfCt_CapRh"
			End Get
		End Property
		Public ReadOnly Property ContSindical_CapRh() As String
			Get
				Return "ContSindical_CapRh"
			End Get
		End Property
		Public ReadOnly Property ContSindicalMes_CapRh() As String
			Get
				' ContSindicalMes_CapRh is a different column from ContSindical_CapRh, even though
				' one name contains the other.
				Return "ContSindicalMes_CapRh"
			End Get
		End Property
		Public ReadOnly Property ContInss_CapRh() As String
			Get
				Return "ContInss_CapRh"
			End Get
		End Property
		Public ReadOnly Property OptFGTS_CapRh() As String
			Get
				' OptFGTS_CapRh writes "FGTS" in capitals, while DataOpcFgts_CapRh and
				' DataRetFgts_CapRh write "Fgts". Each literal keeps its column's own casing.
				Return "OptFGTS_CapRh"
			End Get
		End Property
		Public ReadOnly Property DataOpcFgts_CapRh() As String
			Get
				Return "DataOpcFgts_CapRh"
			End Get
		End Property
		Public ReadOnly Property DataRetFgts_CapRh() As String
			Get
				Return "DataRetFgts_CapRh"
			End Get
		End Property
		''' <summary>
		''' From here on each name has a matching "@" parameter in the Parameters class. Both
		''' strings must spell the column the same way, including case.
		''' </summary>
		Public ReadOnly Property TipoSal_CapRh() As String
			Get
				Return "TipoSal_CapRh"
			End Get
		End Property
		Public ReadOnly Property HoraTrab_CapRh() As String
			Get
				' Each name returned from here on is its parameter name without the leading "@".
				' For example, "@HoraTrab_CapRh" minus its first character gives "HoraTrab_CapRh".
				' The properties also follow the same order as the getters in Parameters.
				Return "HoraTrab_CapRh"
			End Get
		End Property
		Public ReadOnly Property DataRescisao_CapRh() As String
			Get
				' DataRescisao_CapRh is the bare form of "@DataRescisao_CapRh".
				Return "DataRescisao_CapRh"
			End Get
		End Property
		Public ReadOnly Property AdicAdiant_CapRh() As String
			Get
				Return "AdicAdiant_CapRh"
			End Get
		End Property
		Public ReadOnly Property FeriasVenc_CapRh() As String
			Get
				Return "FeriasVenc_CapRh"
			End Get
		End Property
		Public ReadOnly Property DepIrrf_CapRh() As String
			Get
				Return "DepIrrf_CapRh"
			End Get
		End Property
		Public ReadOnly Property DepSalFam_CapRh() As String
			Get
				Return "DepSalFam_CapRh"
			End Get
		End Property
		Public ReadOnly Property HoraTrabSem_CapRh() As String
			Get
				Return "HoraTrabSem_CapRh"
			End Get
		End Property
		''' <summary>
		''' This returns the lowercase-"rh" spelling also used by the parameter BaseInss_Caprh.
		''' </summary>
		Public ReadOnly Property BaseInss_Caprh() As String
			Get
				Return "BaseInss_Caprh"
			End Get
		End Property
		Public ReadOnly Property RecInss_CapRh() As String
			Get
				' RecInss_CapRh returns the regular lowercase-"h" suffix, unlike BaseInss_Caprh
				' just above.
				Return "RecInss_CapRh"
			End Get
		End Property
		Public ReadOnly Property BaseIrrf_CapRh() As String
			Get
				Return "BaseIrrf_CapRh"
			End Get
		End Property
		Public ReadOnly Property RecIrrf_CapRh() As String
			Get
				Return "RecIrrf_CapRh"
			End Get
		End Property
		Public ReadOnly Property VerbaFixa_CapRh() As String
			Get
				Return "VerbaFixa_CapRh"
			End Get
		End Property
		Public ReadOnly Property Dependente_CapRh() As String
			Get
				Return "Dependente_CapRh"
			End Get
		End Property
		Public ReadOnly Property ArredAnt_CapRh() As String
			Get
				Return "ArredAnt_CapRh"
			End Get
		End Property
		Public ReadOnly Property NumCartao_CapRh() As String
			Get
				' NumCartao_CapRh pairs with the 5-character VarChar parameter of the same name.
				Return "NumCartao_CapRh"
			End Get
		End Property
		Public ReadOnly Property PorcAlim_CapRh() As String
			Get
				' PorcAlim_CapRh and PorcAlimFGTSRes_CapRh are separate columns, each with its own
				' size pair in Parameters.
				Return "PorcAlim_CapRh"
			End Get
		End Property
		Public ReadOnly Property CartaoPonto_CapRh() As String
			Get
				Return "CartaoPonto_CapRh"
			End Get
		End Property
		Public ReadOnly Property ValFgtsAc_CapRh() As String
			Get
				Return "ValFgtsAc_CapRh"
			End Get
		End Property
		Public ReadOnly Property TxConvencao_CapRh() As String
			Get
				Return "TxConvencao_CapRh"
			End Get
		End Property
		Public ReadOnly Property ValDecTercAc_CapRh() As String
			Get
				Return "ValDecTercAc_CapRh"
			End Get
		End Property
		Public ReadOnly Property ValSaldoDev_CapRh() As String
			Get
				Return "ValSaldoDev_CapRh"
			End Get
		End Property
		Public ReadOnly Property QtdeFerias_CapRh() As String
			Get
				Return "QtdeFerias_CapRh"
			End Get
		End Property
		Public ReadOnly Property NumCracha_CapRh() As String
			Get
				' NumCracha_CapRh pairs with the 10-character VarChar parameter.
				Return "NumCracha_CapRh"
			End Get
		End Property
		Public ReadOnly Property DataFerias_CapRh() As String
			Get
				Return "DataFerias_CapRh"
			End Get
		End Property
		Public ReadOnly Property ValeRef_CapRh() As String
			Get
				Return "ValeRef_CapRh"
			End Get
		End Property
		Public ReadOnly Property DataRetLic_CapRh() As String
			Get
				Return "DataRetLic_CapRh"
			End Get
		End Property
		Public ReadOnly Property SegVida_CapRh() As String
			Get
				Return "SegVida_CapRh"
			End Get
		End Property
		Public ReadOnly Property ValeTransp_CapRh() As String
			Get
				Return "ValeTransp_CapRh"
			End Get
		End Property
		Public ReadOnly Property LivroReg_CapRh() As String
			Get
				Return "LivroReg_CapRh"
			End Get
		End Property
		Public ReadOnly Property FolhaReg_CapRh() As String
			Get
				Return "FolhaReg_CapRh"
			End Get
		End Property
		Public ReadOnly Property CartTrab_CapRh() As String
			Get
				Return "CartTrab_CapRh"
			End Get
		End Property
		Public ReadOnly Property DataAfastCorr_CapRh() As String
			Get
				Return "DataAfastCorr_CapRh"
			End Get
		End Property
		Public ReadOnly Property DvSerieCt_CapRh() As String
			Get
				' DvSerieCt_CapRh writes "Ct" in mixed case, while SerieCT_CapRh above writes
				' "CT". Each literal keeps its column's own casing.
				Return "DvSerieCt_CapRh"
			End Get
		End Property
		Public ReadOnly Property NomeAbrev_CapRh() As String
			Get
				Return "NomeAbrev_CapRh"
			End Get
		End Property
		Public ReadOnly Property MatInss_CapRh() As String
			Get
				Return "MatInss_CapRh"
			End Get
		End Property
		Public ReadOnly Property Substituicao_CapRh() As String
			Get
				Return "Substituicao_CapRh"
			End Get
		End Property
		''' <summary>
		''' This is uppercase "_CapRH", matching the parameter NumHor_CapRH.
		''' </summary>
		Public ReadOnly Property NumHor_CapRH() As String
			Get
				Return "NumHor_CapRH"
			End Get
		End Property
		Public ReadOnly Property Foto_CapRH() As String
			Get
				' Foto_CapRH through Estagiario_CapRH keep the uppercase suffix, and each matches
				' its parameter.
				Return "Foto_CapRH"
			End Get
		End Property
		Public ReadOnly Property AtInat_CapRH() As String
			Get
				Return "AtInat_CapRH"
			End Get
		End Property
		Public ReadOnly Property Funcionario_CapRH() As String
			Get
				Return "Funcionario_CapRH"
			End Get
		End Property
		Public ReadOnly Property DiasContratoExp_CapRH() As String
			Get
				Return "DiasContratoExp_CapRH"
			End Get
		End Property
		Public ReadOnly Property DiasContratoExpProrr_CapRH() As String
			Get
				Return "DiasContratoExpProrr_CapRH"
			End Get
		End Property
		Public ReadOnly Property Estagiario_CapRH() As String
			Get
				Return "Estagiario_CapRH"
			End Get
		End Property
		Public ReadOnly Property ContConfederativa_CapRh() As String
			Get
				' ContConfederativa_CapRh and ContAssociativa_CapRh return to the lowercase
				' suffix.
				Return "ContConfederativa_CapRh"
			End Get
		End Property
		Public ReadOnly Property ContAssociativa_CapRh() As String
			Get
				Return "ContAssociativa_CapRh"
			End Get
		End Property
		Public ReadOnly Property PorcAlimFGTSRes_CapRh() As String
			Get
				Return "PorcAlimFGTSRes_CapRh"
			End Get
		End Property
		Public ReadOnly Property TipoContrato_CapRh() As String
			Get
				Return "TipoContrato_CapRh"
			End Get
		End Property
		Public ReadOnly Property CodDep_CapRh() As String
			Get
				Return "CodDep_CapRh"
			End Get
		End Property
		Public ReadOnly Property CodMovRes_CapRH() As String
			Get
				' CodMovRes_CapRH is uppercase among lowercase neighbours, matching
				' "@CodMovRes_CapRH".
				Return "CodMovRes_CapRH"
			End Get
		End Property
		Public ReadOnly Property DataAlt_CapRh() As String
			Get
				Return "DataAlt_CapRh"
			End Get
		End Property
		Public ReadOnly Property UsrAlt_CapRh() As String
			Get
				Return "UsrAlt_CapRh"
			End Get
		End Property
		Public ReadOnly Property EmpresaProc_CapRh() As String
			Get
				Return "EmpresaProc_CapRh"
			End Get
		End Property
		Public ReadOnly Property ObraProc_CapRh() As String
			Get
				Return "ObraProc_CapRh"
			End Get
		End Property
		Public ReadOnly Property TipoEmissao_CapRH() As String
			Get
				' TipoEmissao_CapRH, DataEmissaoCT_CapRH and OcorrenciaSefip_CapRH use the
				' uppercase suffix. MotivoEstabilidade_CapRh then returns to lowercase.
				Return "TipoEmissao_CapRH"
			End Get
		End Property
		Public ReadOnly Property DataEmissaoCT_CapRH() As String
			Get
				Return "DataEmissaoCT_CapRH"
			End Get
		End Property
		Public ReadOnly Property OcorrenciaSefip_CapRH() As String
			Get
				Return "OcorrenciaSefip_CapRH"
			End Get
		End Property
		Public ReadOnly Property MotivoEstabilidade_CapRh() As String
			Get
				Return "MotivoEstabilidade_CapRh"
			End Get
		End Property
		Public ReadOnly Property DataTermEstab_CapRh() As String
			Get
				Return "DataTermEstab_CapRh"
			End Get
		End Property
		Public ReadOnly Property NumEndBeneficio_CapRh() As String
			Get
				Return "NumEndBeneficio_CapRh"
			End Get
		End Property
		Public ReadOnly Property MatriculaBeneficio_CapRh() As String
			Get
				Return "MatriculaBeneficio_CapRh"
			End Get
		End Property
		Public ReadOnly Property RegimeJornada_CapRh() As String
			Get
				Return "RegimeJornada_CapRh"
			End Get
		End Property
		Public ReadOnly Property NumHorTr_CapRh() As String
			Get
				' NumHorTr_CapRh is lowercase, unlike NumHor_CapRH, although both pair with Int
				' parameters.
				Return "NumHorTr_CapRh"
			End Get
		End Property
		Public ReadOnly Property FeriasColetivas_CapRh() As String
			Get
				Return "FeriasColetivas_CapRh"
			End Get
		End Property
		Public ReadOnly Property EmpAdmissao_CapRH() As String
			Get
				' EmpAdmissao_CapRH and ObraAdmissao_CapRH are the last uppercase-suffix names.
				' The names after them are lowercase.
				Return "EmpAdmissao_CapRH"
			End Get
		End Property
		Public ReadOnly Property ObraAdmissao_CapRH() As String
			Get
				Return "ObraAdmissao_CapRH"
			End Get
		End Property
		Public ReadOnly Property BancoHora_CapRh() As String
			Get
				Return "BancoHora_CapRh"
			End Get
		End Property
		Public ReadOnly Property ContabilizaPagadora_CapRh() As String
			Get
				Return "ContabilizaPagadora_CapRh"
			End Get
		End Property
		Public ReadOnly Property IndicaCalculoIRRF_CapRh() As String
			Get
				' IndicaCalculoIRRF_CapRh is the last name here, and its parameter is also the
				' last getter in Parameters, so both lists end on the same column.
				Return "IndicaCalculoIRRF_CapRh"
			End Get
		End Property
	End Class
End Class
