' Declares two nested helper classes for _InsumosGeral. Parameters has Shared read-only
' properties, and each one calls Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter with an
' "@"-prefixed name, a type and size figures. InsumosGeralColumnNames has instance properties that
' each return a fixed column-name string equal to the property's own name. For every entry in both
' classes, the parameter name is the column name with "@" in front and the same casing, so
' changing one string without the other breaks that match. No state is shared or cached, every
' read builds its value again, and callers need no particular order of calls.
Partial Public MustInherit Class _InsumosGeral
    Inherits Talledex.UAU.DAL.SqlClientEntity
    Partial Public Class Parameters
        Public Shared ReadOnly Property Conf_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Conf_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' QuemCad_ins shares the VarChar length 8 with UsrAlt_ins and NCM_Ins. A change of width
        ''' for one of them is not carried to the others.
        ''' </summary>
        Public Shared ReadOnly Property QuemCad_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QuemCad_ins", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Tvenc_ins is one of five VarChar parameters of length 5, with Tcompra_ins, Moeda_ins,
        ''' CapacTrabEquip_ins and CategMovFin_ins. The number is all the factory receives as the
        ''' size, whatever the name suggests.
        ''' </summary>
        Public Shared ReadOnly Property Tvenc_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tvenc_ins", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Compra_ins() As UAUADODB.Parameter
            Get
                ' Compra_ins, Antec_ins, Util_ins, NTVenc_ins, NCompra_ins and NumApi_ins are
                ' SmallInt, a 16-bit SQL Server type that can hold only -32768 to 32767. A value
                ' such as 40000 does not fit any of them.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Compra_ins", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Antec_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Antec_ins", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Util_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Util_ins", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Est_ins is one of the TinyInt parameters, which on SQL Server hold only 0 to 255. A
        ''' negative number or 256 cannot be carried by any of them.
        ''' </summary>
        Public Shared ReadOnly Property Est_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Est_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TPagto_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TPagto_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Categ_ins begins the VarChar group of length 30. That group also includes Cap_ins,
        ''' CodGrupo_Ins, CapAplic_Ins, CapEstorno_ins, CodMarcPat_Ins and CapTransacaoFin_ins.
        ''' </summary>
        Public Shared ReadOnly Property Categ_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Categ_ins", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property G1G2_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@G1G2_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Cap_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cap_ins", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Mao_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Mao_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Encargo_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Encargo_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tcompra_ins() As UAUADODB.Parameter
            Get
                ' Tcompra_ins repeats the pattern of Tvenc_ins exactly: VarChar, length 5.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tcompra_ins", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NTVenc_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NTVenc_ins", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NCompra_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NCompra_ins", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DtVenc_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtVenc_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' DataCad_ins, DataAlt_ins and Dtcot_ins are the DateTime parameters. Like the other
        ''' fixed-size types, they take 0 where a VarChar would take its length.
        ''' </summary>
        Public Shared ReadOnly Property DataCad_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_ins", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_ins", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' UsrAlt_ins uses the same VarChar length 8 as QuemCad_ins near the top of the block.
        ''' </summary>
        Public Shared ReadOnly Property UsrAlt_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ins", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' CodTipoNet_ins uses a different call shape. Its type is UAUADODB.DataTypeEnum.adDouble
        ''' instead of a System.Data.SqlDbType, and two numbers follow, 10 and 0. With four
        ''' arguments and a different enum, this call resolves to another CriaADODBAParameter
        ''' signature than the three-argument SqlDbType calls.
        ''' </summary>
        Public Shared ReadOnly Property CodTipoNet_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTipoNet_ins", UAUADODB.DataTypeEnum.adDouble, 10, 0)
            End Get
        End Property
        ''' <summary>
        ''' CodDeprec_ins has the largest VarChar length in the block, 100.
        ''' </summary>
        Public Shared ReadOnly Property CodDeprec_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodDeprec_ins", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property CodGrupo_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodGrupo_Ins", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Patrimonio_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Patrimonio_Ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Preco_ins uses adDouble with the pair 18, 6. PrecoImProd_ins, PorServ_Ins,
        ''' QtdeEstMin_Ins and QtdeEstMax_Ins use the same pair, so editing one of the five leaves
        ''' it declared differently from the rest.
        ''' </summary>
        Public Shared ReadOnly Property Preco_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Preco_ins", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Dtcot_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Dtcot_ins", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' Moeda_ins is another VarChar of length 5, the same as Tvenc_ins and Tcompra_ins.
        ''' </summary>
        Public Shared ReadOnly Property Moeda_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Moeda_ins", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property PrecoImProd_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PrecoImProd_ins", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property PorServ_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorServ_Ins", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CapAplic_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapAplic_Ins", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        ''' <summary>
        ''' QtdeEstMin_Ins and QtdeEstMax_Ins are declared identically, so nothing at the parameter
        ''' level enforces any relation between the two values.
        ''' </summary>
        Public Shared ReadOnly Property QtdeEstMin_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeEstMin_Ins", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeEstMax_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeEstMax_Ins", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' CodLocArm_Ins is the only VarChar of length 10 in the block. CEST_ins further down is
        ''' the only one of length 7.
        ''' </summary>
        Public Shared ReadOnly Property CodLocArm_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodLocArm_Ins", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property
        ''' <summary>
        ''' NCM_Ins is VarChar 8, the same width as the two user fields QuemCad_ins and UsrAlt_ins.
        ''' </summary>
        Public Shared ReadOnly Property NCM_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NCM_Ins", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property IndUtilizacaoBem_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndUtilizacaoBem_ins", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CapEstorno_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapEstorno_ins", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        ''' <summary>
        ''' ControlaPrecoMeta_Ins and ItemManutPat_Ins are the Bit parameters in the block, each
        ''' carrying a single 0 or 1 value.
        ''' </summary>
        Public Shared ReadOnly Property ControlaPrecoMeta_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ControlaPrecoMeta_Ins", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CapacTrabEquip_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapacTrabEquip_ins", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CodMarcPat_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodMarcPat_Ins", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property ItemManutPat_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ItemManutPat_Ins", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        ''' <summary>
        ''' CodSubGrPat_Ins is the one 32-bit Int parameter, so it accepts values beyond the
        ''' SmallInt range used by the other integer codes.
        ''' </summary>
        Public Shared ReadOnly Property CodSubGrPat_Ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodSubGrPat_Ins", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' NumApi_ins is SmallInt, like the Compra_ins group, and is limited to -32768 to 32767.
        ''' </summary>
        Public Shared ReadOnly Property NumApi_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumApi_ins", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CEST_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CEST_ins", System.Data.SqlDbType.VarChar, 7)
            End Get
        End Property
        ''' <summary>
        ''' CapTransacaoFin_ins is VarChar 30 like the other Cap-prefixed parameters.
        ''' CategMovFin_ins below it drops to length 5.
        ''' </summary>
        Public Shared ReadOnly Property CapTransacaoFin_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapTransacaoFin_ins", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CategMovFin_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategMovFin_ins", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        ''' <summary>
        ''' PorcTolEntrega_ins, PorcTotPrecoUnit_ins and PorcTotPrecoUnitReducao_ins use adDouble
        ''' with the smaller pair 5, 2, unlike the 18, 6 pair used by prices and quantities.
        ''' </summary>
        Public Shared ReadOnly Property PorcTolEntrega_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcTolEntrega_ins", UAUADODB.DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property
        Public Shared ReadOnly Property PorcTotPrecoUnit_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcTotPrecoUnit_ins", UAUADODB.DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property
        ''' <summary>
        ''' PorcTotPrecoUnitReducao_ins is the last parameter in the block. A new one added here
        ''' needs its "@" string to equal the new property name, so that it lines up with the column
        ''' name class.
        ''' </summary>
        Public Shared ReadOnly Property PorcTotPrecoUnitReducao_ins() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcTotPrecoUnitReducao_ins", UAUADODB.DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' InsumosGeralColumnNames is exposed to COM through ComClass. COM callers can reach only
    ''' instance members, which is why these are instance properties while Parameters uses Shared
    ''' ones. Each getter returns a literal equal to its own property name, so callers can use the
    ''' property instead of typing the string.
    ''' </summary>
    <ComClass()> _
    Public Class InsumosGeralColumnNames

        ''' <summary>
        ''' ComClass needs a public constructor with no parameters so COM can create the object.
        ''' Adding parameters here or removing this constructor prevents COM from creating it.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Cod_ins, Descr_ins and Unid_ins are named here, but the Parameters block above has no
        ''' properties for them. For these three, the "@" pairing cannot be checked within this
        ''' file.
        ''' </summary>
        Public ReadOnly Property Cod_ins() As String
            Get
                Return "Cod_ins"
            End Get
        End Property

        Public ReadOnly Property Descr_ins() As String
            Get
                Return "Descr_ins"
            End Get
        End Property

        Public ReadOnly Property Unid_ins() As String
            Get
                Return "Unid_ins"
            End Get
        End Property

        ''' <summary>
        ''' From Conf_ins to PorcTotPrecoUnitReducao_ins, these properties follow the Parameters
        ''' block in the same order, one for one. Adding a column at the same position in both lists
        ''' makes a gap easy to spot.
        ''' </summary>
        Public ReadOnly Property Conf_ins() As String
            Get
                Return "Conf_ins"
            End Get
        End Property

        Public ReadOnly Property QuemCad_ins() As String
            Get
                Return "QuemCad_ins"
            End Get
        End Property

        Public ReadOnly Property AtInat_ins() As String
            Get
                Return "AtInat_ins"
            End Get
        End Property

        Public ReadOnly Property Tvenc_ins() As String
            Get
                Return "Tvenc_ins"
            End Get
        End Property

        Public ReadOnly Property Compra_ins() As String
            Get
                Return "Compra_ins"
            End Get
        End Property

        Public ReadOnly Property Antec_ins() As String
            Get
                Return "Antec_ins"
            End Get
        End Property

        Public ReadOnly Property Util_ins() As String
            Get
                Return "Util_ins"
            End Get
        End Property

        Public ReadOnly Property Est_ins() As String
            Get
                Return "Est_ins"
            End Get
        End Property

        Public ReadOnly Property TPagto_ins() As String
            Get
                Return "TPagto_ins"
            End Get
        End Property

        Public ReadOnly Property Categ_ins() As String
            Get
                Return "Categ_ins"
            End Get
        End Property

        Public ReadOnly Property G1G2_ins() As String
            Get
                Return "G1G2_ins"
            End Get
        End Property

        Public ReadOnly Property Cap_ins() As String
            Get
                Return "Cap_ins"
            End Get
        End Property

        Public ReadOnly Property Mao_ins() As String
            Get
                Return "Mao_ins"
            End Get
        End Property

        Public ReadOnly Property Encargo_ins() As String
            Get
                Return "Encargo_ins"
            End Get
        End Property

        Public ReadOnly Property Tcompra_ins() As String
            Get
                Return "Tcompra_ins"
            End Get
        End Property

        Public ReadOnly Property NTVenc_ins() As String
            Get
                Return "NTVenc_ins"
            End Get
        End Property

        Public ReadOnly Property Tipo_ins() As String
            Get
                Return "Tipo_ins"
            End Get
        End Property

        Public ReadOnly Property NCompra_ins() As String
            Get
                Return "NCompra_ins"
            End Get
        End Property

        Public ReadOnly Property DtVenc_ins() As String
            Get
                Return "DtVenc_ins"
            End Get
        End Property

        ''' <summary>
        ''' DataCad_ins and DataAlt_ins match the two DateTime parameters of the same names, and
        ''' Dtcot_ins further down matches the third.
        ''' </summary>
        Public ReadOnly Property DataCad_ins() As String
            Get
                Return "DataCad_ins"
            End Get
        End Property

        Public ReadOnly Property DataAlt_ins() As String
            Get
                Return "DataAlt_ins"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ins() As String
            Get
                Return "UsrAlt_ins"
            End Get
        End Property

        Public ReadOnly Property Anexos_ins() As String
            Get
                Return "Anexos_ins"
            End Get
        End Property

        Public ReadOnly Property CodTipoNet_ins() As String
            Get
                Return "CodTipoNet_ins"
            End Get
        End Property

        Public ReadOnly Property CodDeprec_ins() As String
            Get
                Return "CodDeprec_ins"
            End Get
        End Property

        ''' <summary>
        ''' The literal keeps "_Ins" with a capital I, exactly as the parameter string does. A
        ''' case-sensitive comparison against a column spelled "_ins" would not match.
        ''' </summary>
        Public ReadOnly Property CodGrupo_Ins() As String
            Get
                Return "CodGrupo_Ins"
            End Get
        End Property

        Public ReadOnly Property Patrimonio_Ins() As String
            Get
                Return "Patrimonio_Ins"
            End Get
        End Property

        Public ReadOnly Property Preco_ins() As String
            Get
                Return "Preco_ins"
            End Get
        End Property

        Public ReadOnly Property Dtcot_ins() As String
            Get
                Return "Dtcot_ins"
            End Get
        End Property

        Public ReadOnly Property Moeda_ins() As String
            Get
                Return "Moeda_ins"
            End Get
        End Property

        Public ReadOnly Property PrecoImProd_ins() As String
            Get
                Return "PrecoImProd_ins"
            End Get
        End Property

        Public ReadOnly Property PorServ_Ins() As String
            Get
                Return "PorServ_Ins"
            End Get
        End Property

        Public ReadOnly Property CapAplic_Ins() As String
            Get
                Return "CapAplic_Ins"
            End Get
        End Property

        Public ReadOnly Property QtdeEstMin_Ins() As String
            Get
                Return "QtdeEstMin_Ins"
            End Get
        End Property

        Public ReadOnly Property QtdeEstMax_Ins() As String
            Get
                Return "QtdeEstMax_Ins"
            End Get
        End Property

        Public ReadOnly Property CodLocArm_Ins() As String
            Get
                Return "CodLocArm_Ins"
            End Get
        End Property

        Public ReadOnly Property NCM_Ins() As String
            Get
                Return "NCM_Ins"
            End Get
        End Property

        Public ReadOnly Property IndUtilizacaoBem_ins() As String
            Get
                Return "IndUtilizacaoBem_ins"
            End Get
        End Property

        Public ReadOnly Property CapEstorno_ins() As String
            Get
                Return "CapEstorno_ins"
            End Get
        End Property

        ''' <summary>
        ''' ControlaPrecoMeta_Ins names the column whose parameter is a Bit, so the value read from
        ''' it is expected to be a single 0 or 1 flag.
        ''' </summary>
        Public ReadOnly Property ControlaPrecoMeta_Ins() As String
            Get
                Return "ControlaPrecoMeta_Ins"
            End Get
        End Property

        Public ReadOnly Property CapacTrabEquip_ins() As String
            Get
                Return "CapacTrabEquip_ins"
            End Get
        End Property

        Public ReadOnly Property CodMarcPat_Ins() As String
            Get
                Return "CodMarcPat_Ins"
            End Get
        End Property

        Public ReadOnly Property ItemManutPat_Ins() As String
            Get
                Return "ItemManutPat_Ins"
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_Ins() As String
            Get
                Return "CodSubGrPat_Ins"
            End Get
        End Property

        Public ReadOnly Property NumApi_ins() As String
            Get
                Return "NumApi_ins"
            End Get
        End Property

        Public ReadOnly Property CEST_ins() As String
            Get
                Return "CEST_ins"
            End Get
        End Property

        Public ReadOnly Property CapTransacaoFin_ins() As String
            Get
                Return "CapTransacaoFin_ins"
            End Get
        End Property

        Public ReadOnly Property CategMovFin_ins() As String
            Get
                Return "CategMovFin_ins"
            End Get
        End Property

        ''' <summary>
        ''' PorcTolEntrega_ins and the two PorcTotPrecoUnit names pair with the 5, 2 adDouble
        ''' parameters, the last three entries of Parameters.
        ''' </summary>
        Public ReadOnly Property PorcTolEntrega_ins() As String
            Get
                Return "PorcTolEntrega_ins"
            End Get
        End Property

        Public ReadOnly Property PorcTotPrecoUnit_ins() As String
            Get
                Return "PorcTotPrecoUnit_ins"
            End Get
        End Property

        Public ReadOnly Property PorcTotPrecoUnitReducao_ins() As String
            Get
                Return "PorcTotPrecoUnitReducao_ins"
            End Get
        End Property

        ''' <summary>
        ''' Controlar_ins through Verifi_ins follow the last mirrored entry. None of these seven has
        ''' a matching property in the Parameters block above.
        ''' </summary>
        Public ReadOnly Property Controlar_ins() As String
            Get
                Return "Controlar_ins"
            End Get
        End Property

        Public ReadOnly Property Crite_ins() As String
            Get
                Return "Crite_ins"
            End Get
        End Property

        Public ReadOnly Property Especi_ins() As String
            Get
                Return "Especi_ins"
            End Get
        End Property

        Public ReadOnly Property Iden_ins() As String
            Get
                Return "Iden_ins"
            End Get
        End Property

        Public ReadOnly Property Orienta_ins() As String
            Get
                Return "Orienta_ins"
            End Get
        End Property

        Public ReadOnly Property Obs_ins() As String
            Get
                Return "Obs_ins"
            End Get
        End Property

        ''' <summary>
        ''' Verifi_ins ends the list. Any property added to either nested class should return a
        ''' string equal to its property name so the two naming schemes stay in line.
        ''' </summary>
        Public ReadOnly Property Verifi_ins() As String
            Get
                Return "Verifi_ins"
            End Get
        End Property
    End Class
End Class
