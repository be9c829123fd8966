' Exposes one UAUADODB.Parameter per _infep column as Shared read-only properties of the nested
' Parameters class, so callers need no instance of the MustInherit entity to get them. Each getter
' builds its parameter from three or four values: the "@"-prefixed name, a data type and a size.
' The builder is Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter. Integer and text columns are
' described with SqlDbType values. Fractional amounts and rates use UAUADODB.DataTypeEnum.adDouble
' plus an extra Short argument. No field is kept, so every property read calls the factory again
' rather than handing back a value stored in this class.
Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits Talledex.UAU.DAL.SqlClientEntity    
#Region "Parameters Inner Class"	
	Partial Public Class Parameters

#Region "Public Properties"		
		Public Shared ReadOnly Property NumSTIpi_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumSTIpi_infep", SqlDbType.Int, 0)
	End Get
End Property

Public Shared ReadOnly Property NumApi_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumApi_infep", SqlDbType.SmallInt, 0)
	End Get
End Property

''' <summary>
''' Length 7 is the only size limit this parameter declares, so it must be kept in step with the
''' column if the column's width changes.
''' </summary>
Public Shared ReadOnly Property CEST_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CEST_infep", SqlDbType.VarChar, 7)
	End Get
End Property

Public Shared ReadOnly Property NumCSOSN_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCSOSN_infep", SqlDbType.Int, 0)
	End Get
End Property

''' <summary>
''' Text parameter of length 3, declared alongside the integer NumCSOSN_infep above, so both forms
''' of this value have their own parameter.
''' </summary>
Public Shared ReadOnly Property CSOSN_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CSOSN_infep", SqlDbType.VarChar, 3)
	End Get
End Property

''' <summary>
''' TinyInt is the narrowest integer type in this class and, like the other integers, passes size 0.
''' </summary>
Public Shared ReadOnly Property OrigemProduto_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@OrigemProduto_infep", SqlDbType.TinyInt, 0)
	End Get
End Property

''' <summary>
''' This is the first adDouble parameter, and from here on the overload takes a fourth Short
''' argument. Rates named Porc pass 18 with 15S, while the amounts named Val that follow pass 18
''' with 6S.
''' </summary>
Public Shared ReadOnly Property PorcCreditoSimplesNacional_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcCreditoSimplesNacional_infep", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
	End Get
End Property

Public Shared ReadOnly Property ValCreditoSimplesNacional_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCreditoSimplesNacional_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

''' <summary>
''' The freight, insurance and DespAcess groups each repeat the same four-part pattern of base,
''' value, Outras and Isenta. All twelve parameters in these groups use 18 with 6S, so a change to
''' one group's sizing should be mirrored in the others.
''' </summary>
Public Shared ReadOnly Property ValBaseIPIFrete_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseIPIFrete_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValIPIFrete_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIPIFrete_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValOutrasIPIFrete_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasIPIFrete_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValIsentaIPIFrete_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaIPIFrete_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValBaseIPISeguro_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseIPISeguro_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValIPISeguro_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIPISeguro_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValOutrasIPISeguro_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasIPISeguro_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValIsentaIPISeguro_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaIPISeguro_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValBaseIPIDespAcess_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseIPIDespAcess_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValIPIDespAcess_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIPIDespAcess_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValOutrasIPIDespAcess_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasIPIDespAcess_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValIsentaIPIDespAcess_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIsentaIPIDespAcess_infep", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
	End Get
End Property

''' <summary>
''' The four ValTot parameters pass 21 where the per-group values above pass 18, keeping the same
''' 6S. Each is named after one of the four parts repeated in every group.
''' </summary>
Public Shared ReadOnly Property ValTotBaseIPI_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotBaseIPI_infep", UAUADODB.DataTypeEnum.adDouble, 21, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValTotIPI_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotIPI_infep", UAUADODB.DataTypeEnum.adDouble, 21, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValTotOutrasIPI_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotOutrasIPI_infep", UAUADODB.DataTypeEnum.adDouble, 21, 6S)
	End Get
End Property

Public Shared ReadOnly Property ValTotIsentaIPI_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotIsentaIPI_infep", UAUADODB.DataTypeEnum.adDouble, 21, 6S)
	End Get
End Property

''' <summary>
''' NumMscPlc_infep and AnoPlc_infep are both SmallInt with size 0. They sit next to ContaPlc_infep,
''' a VarChar of length 25.
''' </summary>
Public Shared ReadOnly Property NumMscPlc_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMscPlc_infep", SqlDbType.SmallInt, 0)
	End Get
End Property

Public Shared ReadOnly Property AnoPlc_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AnoPlc_infep", SqlDbType.SmallInt, 0)
	End Get
End Property

Public Shared ReadOnly Property ContaPlc_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContaPlc_infep", SqlDbType.VarChar, 25)
	End Get
End Property

''' <summary>
''' Text code of length 3, paired with the integer NumSTCBS_infep just below.
''' </summary>
Public Shared ReadOnly Property STCBS_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@STCBS_infep", SqlDbType.VarChar, 3)
	End Get
End Property

Public Shared ReadOnly Property NumSTCBS_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumSTCBS_infep", SqlDbType.Int, 0)
	End Get
End Property

''' <summary>
''' Text value of length 6, paired with the integer NumCTCBS_infep that follows. It is the longest
''' of the short code fields in the CBS block.
''' </summary>
Public Shared ReadOnly Property ClassTribCBS_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ClassTribCBS_infep", SqlDbType.VarChar, 6)
	End Get
End Property

Public Shared ReadOnly Property NumCTCBS_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCTCBS_infep", SqlDbType.Int, 0)
	End Get
End Property

''' <summary>
''' The CBS and IBS rates, each with an Efetiva companion, all use 18 with 15S, the same as
''' PorcCreditoSimplesNacional_infep.
''' </summary>
Public Shared ReadOnly Property PorcCBS_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcCBS_infep", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
	End Get
End Property

Public Shared ReadOnly Property PorcCBSEfetiva_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcCBSEfetiva_infep", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
	End Get
End Property

Public Shared ReadOnly Property PorcIBSUF_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcIBSUF_infep", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
	End Get
End Property

Public Shared ReadOnly Property PorcIBSUFEfetiva_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcIBSUFEfetiva_infep", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
	End Get
End Property

Public Shared ReadOnly Property PorcIBSMunicipio_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcIBSMunicipio_infep", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
	End Get
End Property

Public Shared ReadOnly Property PorcIBSMunicipioEfetiva_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcIBSMunicipioEfetiva_infep", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
	End Get
End Property

''' <summary>
''' The four CBS and IBS amounts from here to ValIBSMunicipio_infep pass 2S, unlike the IPI and
''' Simples Nacional amounts above, which pass 6S.
''' </summary>
Public Shared ReadOnly Property ValBaseCBSIBS_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValBaseCBSIBS_infep", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
	End Get
End Property

Public Shared ReadOnly Property ValCBS_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCBS_infep", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
	End Get
End Property

Public Shared ReadOnly Property ValIBSUF_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIBSUF_infep", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
	End Get
End Property

Public Shared ReadOnly Property ValIBSMunicipio_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIBSMunicipio_infep", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
	End Get
End Property

''' <summary>
''' The two reduction rates close the list and use 18 with 15S, in line with every other rate whose
''' name starts with Porc.
''' </summary>
Public Shared ReadOnly Property PorcentReducaoCBS_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoCBS_infep", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
	End Get
End Property

Public Shared ReadOnly Property PorcentReducaoIBS_infep() As UAUADODB.Parameter
	Get
		Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoIBS_infep", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
	End Get
End Property


#End Region

	End Class
#End Region

End Class
