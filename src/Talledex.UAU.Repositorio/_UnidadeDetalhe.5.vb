' Supplies the column names and database parameter definitions for the unit-detail entity, as one
' partial piece of an abstract class derived from SqlClientEntity. The nested Parameters class
' builds ADODB parameters on demand through UAUADODBUtil.CriaADODBAParameter. Each parameter is
' named "@" plus its column name and typed for that column. The other two nested classes expose
' the same column-name strings twice: once as instance properties on a COM-registered class, and
' once as constants hidden from COM. Every column that has a parameter here is spelled identically
' in all three lists, so renaming one means editing each list together.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util
Imports UAUADODB


Partial Public MustInherit Class _UnidadeDetalhe
    Inherits SqlClientEntity

    Partial Public Class Parameters
		
		''' <summary>
		''' Each property is Shared and has only a getter, so every read calls CriaADODBAParameter
		''' again instead of returning a stored field. A caller that must set a value on the
		''' parameter or add it to a command should read the property once and keep that reference.
		''' Integer types such as Int pass 0 as the size because their width is fixed by the type.
		''' </summary>
		Public Shared ReadOnly Property NumBrrLogBrr_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumBrrLogBrr_udt", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumLogrLogBrr_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumLogrLogBrr_udt", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Anuncio_udt() As UAUADODB.Parameter
			Get
				' NText parameters receive 1073741823 as the size, which is 2^30 - 1, the largest
				' number of characters an ntext column can hold. Descr_udt below uses the same
				' limit.
				Return UAUADODBUtil.CriaADODBAParameter("@Anuncio_udt", Global.System.Data.SqlDbType.NText, 1073741823)
			End Get
		End Property
		Public Shared ReadOnly Property CodPesRespon_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesRespon_udt", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ReterPrimAluguel_udt() As UAUADODB.Parameter
			Get
				' SQL Server tinyint holds only 0 to 255, so a negative value or one above 255
				' cannot be carried by this parameter. The same applies to TipoImovel_Udt,
				' TipoUnidShop_udt and TipoUnidMultipropriedade_udt.
				Return UAUADODBUtil.CriaADODBAParameter("@ReterPrimAluguel_udt", Global.System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NaoDeclaraDimob_udt() As UAUADODB.Parameter
			Get
				' Bit carries a single true/false flag, passed with size 0 like the other
				' fixed-width types.
				Return UAUADODBUtil.CriaADODBAParameter("@NaoDeclaraDimob_udt", Global.System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		''' <summary>
		''' Both the property and the parameter name keep the capital "U" in "_Udt", unlike the
		''' other members. The string must stay identical to ColumnNames.TipoImovel_Udt and to the
		''' column-name property further down, so do not normalize it to "_udt".
		''' </summary>
		Public Shared ReadOnly Property TipoImovel_Udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoImovel_Udt", Global.System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Descr_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_udt", Global.System.Data.SqlDbType.NText, 1073741823)
			End Get
		End Property
		Public Shared ReadOnly Property QtdeParcPrimAluguel_udt() As UAUADODB.Parameter
			Get
				' SmallInt holds -32768 to 32767. Every count parameter (installments, listings,
				' rooms, suites, garages, bathrooms) and the status and classification parameters
				' use this range.
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeParcPrimAluguel_udt", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PorcPrimAluguel_udt() As UAUADODB.Parameter
			Get
				' Fractional columns go through a different call form, which takes an ADODB
				' DataTypeEnum value and two numbers instead of a SqlDbType. This one passes
				' adDouble with 5 and 2, a narrower pair than the 11 and 2 used for the shop
				' dimensions and areas below.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcPrimAluguel_udt", UAUADODB.DataTypeEnum.adDouble, 5, CShort(2))
			End Get
		End Property
		Public Shared ReadOnly Property QtdeAnuncio_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeAnuncio_udt", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property QtdeQuarto_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeQuarto_udt", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property QtdeSuite_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeSuite_udt", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property QtdeGaragem_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeGaragem_udt", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoUnidShop_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoUnidShop_udt", Global.System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumLojaShop_udt() As UAUADODB.Parameter
			Get
				' VarChar parameters carry their column's character limit as the size. The limit
				' is 10 here, 20 for NumEnd_udt and 2 for TipoImovelDAI_udt, so a longer string
				' exceeds the declared length.
				Return UAUADODBUtil.CriaADODBAParameter("@NumLojaShop_udt", Global.System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property FrenteShop_udt() As UAUADODB.Parameter
			Get
				' FrenteShop_udt, LarguraShop_udt, ProfundShop_udt, AreaUtilConstruida_udt,
				' AreaTotalConstruida_udt and AreaTerreno_udt all share the pair 11 and 2. A
				' change to the storage of one of these columns therefore leaves it different from
				' the others unless they are edited together.
				Return UAUADODBUtil.CriaADODBAParameter("@FrenteShop_udt", UAUADODB.DataTypeEnum.adDouble, 11, CShort(2))
			End Get
		End Property
		Public Shared ReadOnly Property LarguraShop_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@LarguraShop_udt", UAUADODB.DataTypeEnum.adDouble, 11, CShort(2))
			End Get
		End Property
		Public Shared ReadOnly Property ProfundShop_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProfundShop_udt", UAUADODB.DataTypeEnum.adDouble, 11, CShort(2))
			End Get
		End Property
		Public Shared ReadOnly Property AreaUtilConstruida_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AreaUtilConstruida_udt", UAUADODB.DataTypeEnum.adDouble, 11, CShort(2))
			End Get
		End Property
		Public Shared ReadOnly Property NumFatorLocal_udt() As UAUADODB.Parameter
			Get
				' NumFatorLocal_udt is a plain Int parameter with size 0, like the two
				' address-link numbers at the top of this class.
				Return UAUADODBUtil.CriaADODBAParameter("@NumFatorLocal_udt", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataContrato_udt() As UAUADODB.Parameter
			Get
				' DateTime passes 0 as the size because the type alone fixes the value's width.
				Return UAUADODBUtil.CriaADODBAParameter("@DataContrato_udt", Global.System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UnidadesCRD_udt() As UAUADODB.Parameter
			Get
				' UnidadesCRD_udt and PorcentCRD_udt use 18 and 15, while ValorM2_udt uses 18 and
				' 6. In every adDouble call, CShort passes the second number as a Short rather
				' than an Integer.
				Return UAUADODBUtil.CriaADODBAParameter("@UnidadesCRD_udt", UAUADODB.DataTypeEnum.adDouble, 18, CShort(15))
			End Get
		End Property
		Public Shared ReadOnly Property ValorM2_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorM2_udt", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		Public Shared ReadOnly Property PorcentCRD_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentCRD_udt", UAUADODB.DataTypeEnum.adDouble, 18, CShort(15))
			End Get
		End Property
		Public Shared ReadOnly Property AreaTotalConstruida_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AreaTotalConstruida_udt", UAUADODB.DataTypeEnum.adDouble, 11, CShort(2))
			End Get
		End Property
		Public Shared ReadOnly Property NumEnd_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEnd_udt", Global.System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property AreaTerreno_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AreaTerreno_udt", UAUADODB.DataTypeEnum.adDouble, 11, CShort(2))
			End Get
		End Property
		Public Shared ReadOnly Property QtdeBanheiros_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeBanheiros_udt", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoImovelDAI_udt() As UAUADODB.Parameter
			Get
				' TipoImovelDAI_udt allows at most 2 characters, the shortest string parameter in
				' this class.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoImovelDAI_udt", Global.System.Data.SqlDbType.VarChar, 2)
			End Get
		End Property
		Public Shared ReadOnly Property NumQT_udt() As UAUADODB.Parameter
			Get
				' BigInt is the only 64-bit integer among these parameters, so its matching VB
				' type is Long. An Integer variable would cap the value at 2147483647.
				Return UAUADODBUtil.CriaADODBAParameter("@NumQT_udt", Global.System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Pavimento_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Pavimento_udt", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IdentificacaoOnus_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdentificacaoOnus_udt", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ClassificacaoDirecionamento_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ClassificacaoDirecionamento_udt", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property StatusUnidade_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusUnidade_udt", Global.System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoUnidMultipropriedade_udt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoUnidMultipropriedade_udt", Global.System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumUnidFisica_udt() As UAUADODB.Parameter
			Get
				' NumUnidFisica_udt closes the parameter list. Its name matches the last entry in
				' both column-name classes below.
				Return UAUADODBUtil.CriaADODBAParameter("@NumUnidFisica_udt", Global.System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
    End Class
    ''' <summary>
    ''' The ComClass attribute registers this class for COM. COM clients see only public instance
    ''' members, not constants or Shared members, so the column names are repeated here as read-only
    ''' properties. Each getter returns a literal equal to the property's own name.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
	Public Class UnidadeDetalheColumnNames

        ''' <summary>
        ''' Empresa_udt through NumFin_udt have no matching property in the Parameters class above,
        ''' so this part of the class offers only their names.
        ''' </summary>
        Public ReadOnly Property Empresa_udt() As String
            Get
                Return "Empresa_udt"
            End Get
        End Property
        Public ReadOnly Property Prod_udt() As String
            Get
                Return "Prod_udt"
            End Get
        End Property
        Public ReadOnly Property NumPer_udt() As String
            Get
                Return "NumPer_udt"
            End Get
        End Property
        Public ReadOnly Property ComplEnd_udt() As String
            Get
                Return "ComplEnd_udt"
            End Get
        End Property
        Public ReadOnly Property ReferEnd_udt() As String
            Get
                Return "ReferEnd_udt"
            End Get
        End Property
        ''' <summary>
        ''' DiasAlugar_udt, PorcTaxaAdm_udt and ValCondominio_udt follow the same pattern: a literal
        ''' identical to the property name, with no other logic.
        ''' </summary>
        Public ReadOnly Property DiasAlugar_udt() As String
            Get
                Return "DiasAlugar_udt"
            End Get
        End Property
        Public ReadOnly Property PorcTaxaAdm_udt() As String
            Get
                Return "PorcTaxaAdm_udt"
            End Get
        End Property
        Public ReadOnly Property ValCondominio_udt() As String
            Get
                Return "ValCondominio_udt"
            End Get
        End Property
        Public ReadOnly Property CodPesCapta_udt() As String
            Get
                Return "CodPesCapta_udt"
            End Get
        End Property
        Public ReadOnly Property DataCapta_udt() As String
            Get
                Return "DataCapta_udt"
            End Get
        End Property
        ''' <summary>
        ''' UsrCad_udt and DataCad_udt are plain name strings like the rest. Nothing here fills or
        ''' checks their values.
        ''' </summary>
        Public ReadOnly Property UsrCad_udt() As String
            Get
                Return "UsrCad_udt"
            End Get
        End Property
        Public ReadOnly Property DataCad_udt() As String
            Get
                Return "DataCad_udt"
            End Get
        End Property
        Public ReadOnly Property TipoContrato_udt() As String
            Get
                Return "TipoContrato_udt"
            End Get
        End Property
        Public ReadOnly Property NumEdf_udt() As String
            Get
                Return "NumEdf_udt"
            End Get
        End Property
        Public ReadOnly Property NumFin_udt() As String
            Get
                Return "NumFin_udt"
            End Get
        End Property
		
		''' <summary>
		''' From here on, each name has a parameter in Parameters with the same text after the "@"
		''' prefix. An edit to one of these strings must be repeated in Parameters and in
		''' ColumnNames.
		''' </summary>
		Public ReadOnly Property NumBrrLogBrr_udt() As String
			Get
				Return "NumBrrLogBrr_udt"
			End Get
		End Property
		Public ReadOnly Property NumLogrLogBrr_udt() As String
			Get
				Return "NumLogrLogBrr_udt"
			End Get
		End Property
		Public ReadOnly Property Anuncio_udt() As String
			Get
				Return "Anuncio_udt"
			End Get
		End Property
		Public ReadOnly Property CodPesRespon_udt() As String
			Get
				Return "CodPesRespon_udt"
			End Get
		End Property
		Public ReadOnly Property ReterPrimAluguel_udt() As String
			Get
				Return "ReterPrimAluguel_udt"
			End Get
		End Property
		Public ReadOnly Property NaoDeclaraDimob_udt() As String
			Get
				Return "NaoDeclaraDimob_udt"
			End Get
		End Property
		''' <summary>
		''' Returns "TipoImovel_Udt" with the capital U, exactly as the constant and the parameter
		''' name spell it.
		''' </summary>
		Public ReadOnly Property TipoImovel_Udt() As String
			Get
				Return "TipoImovel_Udt"
			End Get
		End Property
		Public ReadOnly Property Descr_udt() As String
			Get
				Return "Descr_udt"
			End Get
		End Property
		Public ReadOnly Property QtdeParcPrimAluguel_udt() As String
			Get
				Return "QtdeParcPrimAluguel_udt"
			End Get
		End Property
		Public ReadOnly Property PorcPrimAluguel_udt() As String
			Get
				Return "PorcPrimAluguel_udt"
			End Get
		End Property
		Public ReadOnly Property QtdeAnuncio_udt() As String
			Get
				Return "QtdeAnuncio_udt"
			End Get
		End Property
		Public ReadOnly Property QtdeQuarto_udt() As String
			Get
				Return "QtdeQuarto_udt"
			End Get
		End Property
		Public ReadOnly Property QtdeSuite_udt() As String
			Get
				Return "QtdeSuite_udt"
			End Get
		End Property
		Public ReadOnly Property QtdeGaragem_udt() As String
			Get
				Return "QtdeGaragem_udt"
			End Get
		End Property
		Public ReadOnly Property TipoUnidShop_udt() As String
			Get
				Return "TipoUnidShop_udt"
			End Get
		End Property
		''' <summary>
		''' NumLojaShop_udt is a string column, the only shop field passed as VarChar rather than as
		''' a number.
		''' </summary>
		Public ReadOnly Property NumLojaShop_udt() As String
			Get
				Return "NumLojaShop_udt"
			End Get
		End Property
		Public ReadOnly Property FrenteShop_udt() As String
			Get
				Return "FrenteShop_udt"
			End Get
		End Property
		Public ReadOnly Property LarguraShop_udt() As String
			Get
				Return "LarguraShop_udt"
			End Get
		End Property
		Public ReadOnly Property ProfundShop_udt() As String
			Get
				Return "ProfundShop_udt"
			End Get
		End Property
		Public ReadOnly Property AreaUtilConstruida_udt() As String
			Get
				Return "AreaUtilConstruida_udt"
			End Get
		End Property
		Public ReadOnly Property NumFatorLocal_udt() As String
			Get
				Return "NumFatorLocal_udt"
			End Get
		End Property
		Public ReadOnly Property DataContrato_udt() As String
			Get
				Return "DataContrato_udt"
			End Get
		End Property
		''' <summary>
		''' UnidadesCRD_udt, ValorM2_udt and PorcentCRD_udt are the three names whose parameters use
		''' the 18-digit adDouble definitions.
		''' </summary>
		Public ReadOnly Property UnidadesCRD_udt() As String
			Get
				Return "UnidadesCRD_udt"
			End Get
		End Property
		Public ReadOnly Property ValorM2_udt() As String
			Get
				Return "ValorM2_udt"
			End Get
		End Property
		Public ReadOnly Property PorcentCRD_udt() As String
			Get
				Return "PorcentCRD_udt"
			End Get
		End Property
		Public ReadOnly Property AreaTotalConstruida_udt() As String
			Get
				Return "AreaTotalConstruida_udt"
			End Get
		End Property
		Public ReadOnly Property NumEnd_udt() As String
			Get
				Return "NumEnd_udt"
			End Get
		End Property
		Public ReadOnly Property AreaTerreno_udt() As String
			Get
				Return "AreaTerreno_udt"
			End Get
		End Property
		Public ReadOnly Property QtdeBanheiros_udt() As String
			Get
				Return "QtdeBanheiros_udt"
			End Get
		End Property
		Public ReadOnly Property TipoImovelDAI_udt() As String
			Get
				Return "TipoImovelDAI_udt"
			End Get
		End Property
		''' <summary>
		''' NumQT_udt names the column behind the single BigInt parameter.
		''' </summary>
		Public ReadOnly Property NumQT_udt() As String
			Get
				Return "NumQT_udt"
			End Get
		End Property
		Public ReadOnly Property Pavimento_udt() As String
			Get
				Return "Pavimento_udt"
			End Get
		End Property
		Public ReadOnly Property IdentificacaoOnus_udt() As String
			Get
				Return "IdentificacaoOnus_udt"
			End Get
		End Property
		Public ReadOnly Property ClassificacaoDirecionamento_udt() As String
			Get
				Return "ClassificacaoDirecionamento_udt"
			End Get
		End Property
		Public ReadOnly Property StatusUnidade_udt() As String
			Get
				Return "StatusUnidade_udt"
			End Get
		End Property
		Public ReadOnly Property TipoUnidMultipropriedade_udt() As String
			Get
				Return "TipoUnidMultipropriedade_udt"
			End Get
		End Property
		''' <summary>
		''' This is the last entry. A new column needs a property here and a constant in ColumnNames
		''' with the same text, or COM and .NET callers will see different sets of names.
		''' </summary>
		Public ReadOnly Property NumUnidFisica_udt() As String
			Get
				Return "NumUnidFisica_udt"
			End Get
		End Property
		
    End Class

	''' <summary>
	''' ComVisible(False) keeps this class out of COM, so .NET code reads the names as constants
	''' instead. Constants are copied into calling code at compile time, so a changed value reaches
	''' another assembly only after that assembly is recompiled.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' The constants follow the same order and spelling as UnidadeDetalheColumnNames, which
        ''' makes it easy to compare the two lists line by line.
        ''' </summary>
        Public Const Empresa_udt As String = "Empresa_udt"
        Public Const Prod_udt As String = "Prod_udt"
        Public Const NumPer_udt As String = "NumPer_udt"
        Public Const ComplEnd_udt As String = "ComplEnd_udt"
        Public Const ReferEnd_udt As String = "ReferEnd_udt"
        Public Const DiasAlugar_udt As String = "DiasAlugar_udt"
        Public Const PorcTaxaAdm_udt As String = "PorcTaxaAdm_udt"
        Public Const ValCondominio_udt As String = "ValCondominio_udt"
        Public Const CodPesCapta_udt As String = "CodPesCapta_udt"
        ''' <summary>
        ''' DataCapta_udt and DataCad_udt are only names here. Their parameter types are not defined
        ''' in this part of the class.
        ''' </summary>
        Public Const DataCapta_udt As String = "DataCapta_udt"
        Public Const UsrCad_udt As String = "UsrCad_udt"
        Public Const DataCad_udt As String = "DataCad_udt"
        Public Const TipoContrato_udt As String = "TipoContrato_udt"
        Public Const NumEdf_udt As String = "NumEdf_udt"
        Public Const NumFin_udt As String = "NumFin_udt"
		
		''' <summary>
		''' This second group corresponds one-to-one with the Parameters properties, in the same
		''' order.
		''' </summary>
		Public Const NumBrrLogBrr_udt As String = "NumBrrLogBrr_udt"
		Public Const NumLogrLogBrr_udt As String = "NumLogrLogBrr_udt"
		Public Const Anuncio_udt As String = "Anuncio_udt"
		Public Const CodPesRespon_udt As String = "CodPesRespon_udt"
		Public Const ReterPrimAluguel_udt As String = "ReterPrimAluguel_udt"
		Public Const NaoDeclaraDimob_udt As String = "NaoDeclaraDimob_udt"
		''' <summary>
		''' The capital "U" is kept deliberately consistent across the parameter, the COM property
		''' and this constant.
		''' </summary>
		Public Const TipoImovel_Udt As String = "TipoImovel_Udt"
		Public Const Descr_udt As String = "Descr_udt"
		Public Const QtdeParcPrimAluguel_udt As String = "QtdeParcPrimAluguel_udt"
		Public Const PorcPrimAluguel_udt As String = "PorcPrimAluguel_udt"
		Public Const QtdeAnuncio_udt As String = "QtdeAnuncio_udt"
		Public Const QtdeQuarto_udt As String = "QtdeQuarto_udt"
		Public Const QtdeSuite_udt As String = "QtdeSuite_udt"
		Public Const QtdeGaragem_udt As String = "QtdeGaragem_udt"
		Public Const TipoUnidShop_udt As String = "TipoUnidShop_udt"
		Public Const NumLojaShop_udt As String = "NumLojaShop_udt"
		Public Const FrenteShop_udt As String = "FrenteShop_udt"
		Public Const LarguraShop_udt As String = "LarguraShop_udt"
		Public Const ProfundShop_udt As String = "ProfundShop_udt"
		Public Const AreaUtilConstruida_udt As String = "AreaUtilConstruida_udt"
		Public Const NumFatorLocal_udt As String = "NumFatorLocal_udt"
		Public Const DataContrato_udt As String = "DataContrato_udt"
		''' <summary>
		''' The three CRD and price-per-square-meter constants sit between the area names, matching
		''' their position in the other two lists.
		''' </summary>
		Public Const UnidadesCRD_udt As String = "UnidadesCRD_udt"
		Public Const ValorM2_udt As String = "ValorM2_udt"
		Public Const PorcentCRD_udt As String = "PorcentCRD_udt"
		Public Const AreaTotalConstruida_udt As String = "AreaTotalConstruida_udt"
		Public Const NumEnd_udt As String = "NumEnd_udt"
		Public Const AreaTerreno_udt As String = "AreaTerreno_udt"
		Public Const QtdeBanheiros_udt As String = "QtdeBanheiros_udt"
		Public Const TipoImovelDAI_udt As String = "TipoImovelDAI_udt"
		Public Const NumQT_udt As String = "NumQT_udt"
		Public Const Pavimento_udt As String = "Pavimento_udt"
		Public Const IdentificacaoOnus_udt As String = "IdentificacaoOnus_udt"
		Public Const ClassificacaoDirecionamento_udt As String = "ClassificacaoDirecionamento_udt"
		Public Const StatusUnidade_udt As String = "StatusUnidade_udt"
		Public Const TipoUnidMultipropriedade_udt As String = "TipoUnidMultipropriedade_udt"
		''' <summary>
		''' Last constant. It matches the final parameter and the final COM property exactly.
		''' </summary>
		Public Const NumUnidFisica_udt As String = "NumUnidFisica_udt"
		
    End Class

End Class
