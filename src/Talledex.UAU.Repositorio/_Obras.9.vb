' Supplies parameter definitions named after _obr fields, each exposed as a shared read-only
' property on the nested Parameters class of the abstract _Obras entity. Every getter makes a
' single call to UAU.DAL.UAUADODBUtil.CriaADODBAParameter with a name, a type and size arguments,
' and returns whatever that call yields. Nothing is stored in a field, so the properties share no
' state and can be read in any order. Option Strict Off allows implicit narrowing conversions and
' late binding here, while Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On
Imports UAUADODB

Partial Public MustInherit Class _Obras
	Inherits UAU.DAL.SqlClientEntity
	
#Region "Table Parameters"
	
    Partial Public Class Parameters
		
		''' <summary>
		''' Each name string is the property name with @ in front, casing included. The suffix is
		''' written _obr on some properties and _Obr on others, and each string follows its property
		''' exactly, so renaming a property means editing its string too.
		''' </summary>
		Public Shared ReadOnly Property NumeroBancoAdm_obr() As UAUADODB.Parameter
			Get
				' The factory runs on every read of the property, so reading the same property
				' twice makes two calls. Nothing here reuses an earlier result.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumeroBancoAdm_obr", SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property ContaBancoAdm_obr() As UAUADODB.Parameter
			Get
				' For VarChar entries the size argument is the only bound given. It is 20 here,
				' and 2, 3, 5, 25, 30, 40, 50 or 150 elsewhere in the list.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ContaBancoAdm_obr", SqlDbType.VarChar , 20 )
			End Get
		End Property

		Public Shared ReadOnly Property CarteiraAdm_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@CarteiraAdm_obr", SqlDbType.VarChar , 5 )
			End Get
		End Property

		Public Shared ReadOnly Property ValidaFeriado_Obr() As UAUADODB.Parameter
			Get
				' TinyInt, not Bit, so the value can run from 0 to 255 instead of only 0 or 1.
				' ReajusteAnual_obr and ControlaServExterno_obr use the same type.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ValidaFeriado_Obr", SqlDbType.TinyInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property NumSet_obr() As UAUADODB.Parameter
			Get
				' Fixed-width SqlDbType entries such as SmallInt, Int, TinyInt, Bit and DateTime
				' all pass 0 as size. A SQL Server smallint holds -32768 to 32767.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumSet_obr", SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property NumContEmpree_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumContEmpree_obr", SqlDbType.VarChar , 40 )
			End Get
		End Property

		Public Shared ReadOnly Property NumEmpree_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumEmpree_obr", SqlDbType.VarChar , 50 )
			End Get
		End Property

		Public Shared ReadOnly Property ReajusteAnual_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ReajusteAnual_obr", SqlDbType.TinyInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property DataLancamento_obr() As UAUADODB.Parameter
			Get
				' This is the only DateTime parameter in the list. Like the other fixed-width
				' types, it gets size 0.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@DataLancamento_obr", SqlDbType.DateTime, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property NumCreci_obr() As UAUADODB.Parameter
			Get
				' Int instead of SmallInt gives the full 32-bit range, up to 2147483647.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumCreci_obr", SqlDbType.Int, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property TipoCreci_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@TipoCreci_obr", SqlDbType.VarChar , 3 )
			End Get
		End Property

		Public Shared ReadOnly Property FimAnuncio_obr() As UAUADODB.Parameter
			Get
				' At 150, this is the widest VarChar entry in the list.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@FimAnuncio_obr", SqlDbType.VarChar , 150 )
			End Get
		End Property

		Public Shared ReadOnly Property DiaUtil_Obr() As UAUADODB.Parameter
			Get
				' This is the first Bit entry. Most of the entries below it use Bit as well, and
				' these take 0 or 1 (or null), unlike the TinyInt entries.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@DiaUtil_Obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaIntermediadora_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@EmpresaIntermediadora_Obr", SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property EmpSet_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@EmpSet_obr", SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property CustoDesembolso_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@CustoDesembolso_Obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property DDDFone_Obr() As UAUADODB.Parameter
			Get
				' This is the first of four consecutive DDD entries, each VarChar with size 2.
				' They differ only in their names.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@DDDFone_Obr", SqlDbType.VarChar , 2 )
			End Get
		End Property

		Public Shared ReadOnly Property DDDFoneEntr_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@DDDFoneEntr_Obr", SqlDbType.VarChar , 2 )
			End Get
		End Property

		Public Shared ReadOnly Property DDDFax_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@DDDFax_Obr", SqlDbType.VarChar , 2 )
			End Get
		End Property

		Public Shared ReadOnly Property DDDFaxEnt_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@DDDFaxEnt_Obr", SqlDbType.VarChar , 2 )
			End Get
		End Property

		Public Shared ReadOnly Property BoletoDetalhado_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@BoletoDetalhado_obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property PorcTxAdm_Obr() As UAUADODB.Parameter
			Get
				' This entry passes a UAUADODB.DataTypeEnum value instead of a SqlDbType, which
				' selects the other CriaADODBAParameter overload. That overload takes two trailing
				' numbers, here 18 and 6.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@PorcTxAdm_Obr", UAUADODB.DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property

		Public Shared ReadOnly Property FecharMesAutomatico_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@FecharMesAutomatico_obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property TipoCaucaoTxAdm_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@TipoCaucaoTxAdm_Obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property CaucaoTxAdm_Obr() As UAUADODB.Parameter
			Get
				' The pair is 9 and 6: a smaller first number than PorcTxAdm_Obr, with the same
				' second number. ImpostosTxAdm_Obr below uses the identical pair.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@CaucaoTxAdm_Obr", UAUADODB.DataTypeEnum.adDouble, 9, 6 )
			End Get
		End Property

		Public Shared ReadOnly Property ImpostosTxAdm_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ImpostosTxAdm_Obr", UAUADODB.DataTypeEnum.adDouble, 9, 6 )
			End Get
		End Property

		Public Shared ReadOnly Property NumPcbObra_obr() As UAUADODB.Parameter
			Get
				' This is one of four Int entries sharing the NumPcb prefix. The others are
				' NumPcbAdm_obr, NumPcbAvulso_obr and NumPcbAvulsoPIX_obr at the end of the list,
				' and all pass size 0.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumPcbObra_obr", SqlDbType.Int, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property NumPcbAdm_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumPcbAdm_obr", SqlDbType.Int, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property NumPcbAvulso_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumPcbAvulso_obr", SqlDbType.Int, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@AtInat_obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property TipoTxAdm_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@TipoTxAdm_Obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property ApropriarCustoDtPgto_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ApropriarCustoDtPgto_Obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property ProcessoPago_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ProcessoPago_Obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property NumeroBancoBI_obr() As UAUADODB.Parameter
			Get
				' Together with ContaBi_obr, this repeats the shape of the NumeroBancoAdm_obr and
				' ContaBancoAdm_obr pair: SmallInt followed by VarChar 20.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumeroBancoBI_obr", SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property ContaBi_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ContaBi_obr", SqlDbType.VarChar , 20 )
			End Get
		End Property

		Public Shared ReadOnly Property PorcTotPrecoUnit_Obr() As UAUADODB.Parameter
			Get
				' This entry passes 5 and 2 through the DataTypeEnum overload.
				' PorcTotPrecoUnitReducao_Obr further down uses the same pair.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@PorcTotPrecoUnit_Obr", UAUADODB.DataTypeEnum.adDouble, 5, 2 )
			End Get
		End Property

		Public Shared ReadOnly Property ApontSiAplic_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ApontSiAplic_obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property ControlaEstornoPL_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ControlaEstornoPL_obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property FiscFolha_obr() As UAUADODB.Parameter
			Get
				' Size 5 is shared with CarteiraAdm_obr, ModalidadesCartao_obr and
				' FiscControleFin_obr.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@FiscFolha_obr", SqlDbType.VarChar , 5 )
			End Get
		End Property

		Public Shared ReadOnly Property ParcCustaAdm_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ParcCustaAdm_obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property ConvenioBancoPg_obr() As UAUADODB.Parameter
			Get
				' The VarChar size of 25 appears only here.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ConvenioBancoPg_obr", SqlDbType.VarChar , 25 )
			End Get
		End Property

		Public Shared ReadOnly Property ControlaValorLimite_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ControlaValorLimite_obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property PorcInadimp_obr() As UAUADODB.Parameter
			Get
				' This entry uses the same overload as the other adDouble entries, but its second
				' number, 15, is the largest in the list. It is nearly as large as the first
				' number, 18.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@PorcInadimp_obr", UAUADODB.DataTypeEnum.adDouble, 18, 15 )
			End Get
		End Property

		Public Shared ReadOnly Property ControleSolicitacao_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ControleSolicitacao_obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property ObraTipoDepart_Obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ObraTipoDepart_Obr", SqlDbType.Bit, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property CodGrupoContabil_obr() As UAUADODB.Parameter
			Get
				' The VarChar size of 30 appears only here.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@CodGrupoContabil_obr", SqlDbType.VarChar , 30 )
			End Get
		End Property

		Public Shared ReadOnly Property ControlaServExterno_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ControlaServExterno_obr", SqlDbType.TinyInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property MaxParcelamento_obr() As UAUADODB.Parameter
			Get
				' This entry uses SmallInt like the bank-number entries, so values above 32767
				' fall outside the declared type.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@MaxParcelamento_obr", SqlDbType.SmallInt, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property ModalidadesCartao_obr() As UAUADODB.Parameter
			Get
				' This entry follows the same VarChar 5 pattern as FiscFolha_obr.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@ModalidadesCartao_obr", SqlDbType.VarChar , 5 )
			End Get
		End Property

		Public Shared ReadOnly Property FiscControleFin_obr() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@FiscControleFin_obr", SqlDbType.VarChar , 5 )
			End Get
		End Property

		Public Shared ReadOnly Property CodPesObra_obr() As UAUADODB.Parameter
			Get
				' This is another Int entry with size 0, built exactly like NumCreci_obr.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@CodPesObra_obr", SqlDbType.Int, 0 )
			End Get
		End Property

		Public Shared ReadOnly Property PorcTotPrecoUnitReducao_Obr() As UAUADODB.Parameter
			Get
				' This is the same call as PorcTotPrecoUnit_Obr except for the name. Changing one
				' pair without the other leaves the two entries with different declared bounds.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@PorcTotPrecoUnitReducao_Obr", UAUADODB.DataTypeEnum.adDouble, 5, 2 )
			End Get
		End Property

		Public Shared ReadOnly Property NumPcbAvulsoPIX_obr() As UAUADODB.Parameter
			Get
				' This is the last entry and follows the NumPcb pattern: Int with size 0. The
				' nested Parameters class ends after this property.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumPcbAvulsoPIX_obr", SqlDbType.Int, 0 )
			End Get
		End Property
	End Class
#End Region
End Class
