' Builds the named database handles for the receipt records: the nested Parameters class creates
' ADO parameter objects whose names are column names with "@" in front, and RecebidasColumnNames
' returns column names as plain strings. The two sets are written out by hand and not derived from
' each other, so renaming or adding a column means editing both with the same spelling and casing.
' Each Parameters getter is Shared and calls UAUADODBUtil.CriaADODBAParameter on every read. Most
' getters pass a SqlDbType and a size; decimal amounts pass DataTypeEnum.adDouble with two
' trailing numbers. RecebidasColumnNames is a COM class, so its names are read through an instance
' rather than Shared members.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Partial Public MustInherit Class _Recebidas
    Inherits SqlClientEntity

#Region "Parameters"
    Partial Public Class Parameters

        ''' <summary>
        ''' Shared getter with no backing field. Every read repeats the CriaADODBAParameter call, so
        ''' code that sets a value and then adds the parameter to a command should keep the returned
        ''' object in one variable rather than read the property twice. Size 0 is passed here and
        ''' for the other fixed-width types in this class: TinyInt, SmallInt, Int, Bit and DateTime.
        ''' </summary>
        Public Shared ReadOnly Property OrigemCusta_Rec() As UAUADODB.Parameter
            Get
                ' The name is the column string from RecebidasColumnNames.OrigemCusta_Rec with "@"
                ' added. Every getter in Parameters follows this pattern.
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemCusta_Rec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The flags from CobrarMulta_rec through CobrarCPMF_rec are all declared TinyInt with size
        ''' 0. CobrarJurosProRata_rec is SmallInt and CobrarJurosProRataPrimeiroMes_rec is Bit, so a
        ''' new flag should copy its own column's type rather than a neighbour's.
        ''' </summary>
        Public Shared ReadOnly Property CobrarMulta_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarMulta_rec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosAtr_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosAtr_rec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Same TinyInt shape as the other Cobrar flags. Only the name string distinguishes these
        ''' getters, so a copy-paste slip in the name would bind the value to the wrong column.
        ''' </summary>
        Public Shared ReadOnly Property CobrarTxAdm_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarTxAdm_rec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarImposto_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarImposto_rec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarCorrecao_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarCorrecao_rec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Last of the consecutive TinyInt Cobrar flags. The next getter, RepassarLocador_rec, uses
        ''' the same type but is not one of the Cobrar group.
        ''' </summary>
        Public Shared ReadOnly Property CobrarCPMF_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarCPMF_rec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt with size 0, like the Cobrar flags above it.
        ''' </summary>
        Public Shared ReadOnly Property RepassarLocador_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RepassarLocador_rec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Amounts use the DataTypeEnum.adDouble overload with trailing arguments 18 and 6 instead
        ''' of a SqlDbType and size. Every Val and Valor getter in this class passes that same pair.
        ''' Only PorcSegJuros_rec differs.
        ''' </summary>
        Public Shared ReadOnly Property ValDescontoCusta_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCusta_rec", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Twin of ValDescontoCusta_rec, built with the identical type and arguments. If one of the
        ''' pair changes, change the other too so both columns keep the same binding.
        ''' </summary>
        Public Shared ReadOnly Property ValDescontoCustaConf_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCustaConf_rec", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Text column declared VarChar with length 30. The same declaration is used for
        ''' CapRepasse_Rec and CapDescontoCondicional_rec. Together with the two getters above it,
        ''' this completes the custa discount group of value, Conf value and Cap text.
        ''' </summary>
        Public Shared ReadOnly Property CapDescontoCusta_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCusta_rec", SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' Starts the tax discount pair, which has the same adDouble 18, 6 shape as the custa pair
        ''' but no matching Cap text parameter.
        ''' </summary>
        Public Shared ReadOnly Property ValDescontoImposto_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoImposto_rec", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValDescontoImpostoConf_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoImpostoConf_rec", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt, the same type used below for NumeroBanco_rec and both Carencia getters.
        ''' </summary>
        Public Shared ReadOnly Property TotParcGrupo_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TotParcGrupo_rec", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime with size 0. DataIniPeriodoAluguel_rec and DataSegJuros_rec are declared the
        ''' same way.
        ''' </summary>
        Public Shared ReadOnly Property DataCad_Rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Rec", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Despite the Dt prefix, this is declared TinyInt, not DateTime, so it carries a small
        ''' number rather than a date. Do not copy the date getters' type here.
        ''' </summary>
        Public Shared ReadOnly Property DtJurosComJuros_Rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_Rec", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar 4000 is the widest text length declared in this class. Every other VarChar here
        ''' is 20 or 30.
        ''' </summary>
        Public Shared ReadOnly Property Obs_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_rec", SqlDbType.VarChar, 4000)
            End Get
        End Property

        Public Shared ReadOnly Property DataIniPeriodoAluguel_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIniPeriodoAluguel_rec", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar 30, matching the other Cap text parameters.
        ''' </summary>
        Public Shared ReadOnly Property CapRepasse_Rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapRepasse_Rec", SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt bank number, paired by name with the VarChar 20 account getter that follows it.
        ''' </summary>
        Public Shared ReadOnly Property NumeroBanco_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_rec", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The only VarChar of length 20 in this class.
        ''' </summary>
        Public Shared ReadOnly Property ContaBanco_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_rec", SqlDbType.VarChar, 20)
            End Get
        End Property

        ''' <summary>
        ''' Declared Int, a wider integer than the SmallInt counts around it. NumMdrPreferencial_rec
        ''' is the only other Int.
        ''' </summary>
        Public Shared ReadOnly Property NumPcb_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPcb_rec", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataSegJuros_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_rec", SqlDbType.DateTime, 0)
            End Get
        End Property


        ''' <summary>
        ''' The only getter whose second trailing number is 15 instead of 6. Keep that difference if
        ''' this getter is copied for another column.
        ''' </summary>
        Public Shared ReadOnly Property PorcSegJuros_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_rec", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property


        ''' <summary>
        ''' SmallInt, declared identically to CarenciaAtrasoCorrecao_rec just below.
        ''' </summary>
        Public Shared ReadOnly Property CarenciaAtraso_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_rec", SqlDbType.SmallInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_rec", SqlDbType.SmallInt, 0)
            End Get
        End Property


        ''' <summary>
        ''' SmallInt, even though its name matches the TinyInt Cobrar flags above. The type follows
        ''' this column, not the naming pattern.
        ''' </summary>
        Public Shared ReadOnly Property CobrarJurosProRata_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_rec", SqlDbType.SmallInt, 0)
            End Get
        End Property


        ''' <summary>
        ''' TinyInt with size 0.
        ''' </summary>
        Public Shared ReadOnly Property TipoSeguro_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoSeguro_rec", SqlDbType.TinyInt, 0)
            End Get
        End Property


        ''' <summary>
        ''' Together with ValorJurosPrice_rec, this forms a pair declared with adDouble 18, 6, the
        ''' same as the discount amounts.
        ''' </summary>
        Public Shared ReadOnly Property ValorPrincipalPrice_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorPrincipalPrice_rec", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorJurosPrice_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorJurosPrice_rec", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' The only Bit parameter here, unlike the related CobrarJurosProRata_rec, which is
        ''' SmallInt. A caller must supply a value that fits a single bit.
        ''' </summary>
        Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_rec", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Starts the conditional discount group. Here the Cap text comes first, followed by the
        ''' value and its Conf twin. The custa group lists the values first. The order is only the
        ''' order of declaration; each getter stands alone.
        ''' </summary>
        Public Shared ReadOnly Property CapDescontoCondicional_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCondicional_rec", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property ValDescontoCondicional_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCondicional_rec", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Conf twin of ValDescontoCondicional_rec, with the same adDouble 18, 6 arguments.
        ''' </summary>
        Public Shared ReadOnly Property ValDescontoCondicionalConf_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCondicionalConf_rec", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Int with size 0. This is the last entry, and it matches the last RecebidasColumnNames
        ''' member.
        ''' </summary>
        Public Shared ReadOnly Property NumMdrPreferencial_rec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMdrPreferencial_rec", SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region

#Region "RecebidasColumnNames"
    <ComClass()> Partial Public Class RecebidasColumnNames

        ''' <summary>
        ''' COM clients create the object through this constructor, so it must stay Public and take
        ''' no parameters for the ComClass attribute to work.
        ''' </summary>
        Public Sub New()
            ' Only the base constructor runs. Nothing else needs setting up, because every
            ' property returns a literal.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' These are instance getters rather than Shared ones because COM exposes only instance
        ''' members. Each returns a fixed literal equal to the column name, so reading one never
        ''' touches the database.
        ''' </summary>
        Public ReadOnly Property Empresa_rec() As String
            Get
                ' This text must keep the exact spelling and casing callers use for the column.
                ' Where a matching Parameters getter exists, this string is the parameter name
                ' without the "@".
                Return "Empresa_rec"
            End Get
        End Property

        Public ReadOnly Property NumVend_Rec() As String
            Get
                Return "NumVend_Rec"
            End Get
        End Property

        Public ReadOnly Property Obra_Rec() As String
            Get
                Return "Obra_Rec"
            End Get
        End Property

        Public ReadOnly Property NumParc_Rec() As String
            Get
                Return "NumParc_Rec"
            End Get
        End Property

        ''' <summary>
        ''' The names mix English and Portuguese words, such as ParcType next to Tipo. Return them
        ''' as they stand, because the strings must equal the column names.
        ''' </summary>
        Public ReadOnly Property ParcType_Rec() As String
            Get
                Return "ParcType_Rec"
            End Get
        End Property

        Public ReadOnly Property Tipo_Rec() As String
            Get
                Return "Tipo_Rec"
            End Get
        End Property

        Public ReadOnly Property NumParcGer_Rec() As String
            Get
                Return "NumParcGer_Rec"
            End Get
        End Property

        Public ReadOnly Property NumReceb_Rec() As String
            Get
                Return "NumReceb_Rec"
            End Get
        End Property

        Public ReadOnly Property Data_Rec() As String
            Get
                Return "Data_Rec"
            End Get
        End Property

        Public ReadOnly Property PorcentVl_Rec() As String
            Get
                Return "PorcentVl_Rec"
            End Get
        End Property

        ''' <summary>
        ''' From here through VlAcres_Rec, each amount name has a twin ending in Conf, for example
        ''' Valor_Rec with ValorConf_Rec and VlMulta_Rec with VlMultaConf_Rec.
        ''' </summary>
        Public ReadOnly Property Valor_Rec() As String
            Get
                Return "Valor_Rec"
            End Get
        End Property

        Public ReadOnly Property ValorConf_Rec() As String
            Get
                Return "ValorConf_Rec"
            End Get
        End Property

        Public ReadOnly Property VlCorrecao_Rec() As String
            Get
                Return "VlCorrecao_Rec"
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoConf_Rec() As String
            Get
                Return "VlCorrecaoConf_Rec"
            End Get
        End Property

        Public ReadOnly Property VlMulta_Rec() As String
            Get
                Return "VlMulta_Rec"
            End Get
        End Property

        Public ReadOnly Property VlMultaConf_Rec() As String
            Get
                Return "VlMultaConf_Rec"
            End Get
        End Property

        Public ReadOnly Property VlJurosParc_Rec() As String
            Get
                Return "VlJurosParc_Rec"
            End Get
        End Property

        Public ReadOnly Property VlJurosParcConf_Rec() As String
            Get
                Return "VlJurosParcConf_Rec"
            End Get
        End Property

        Public ReadOnly Property VlJuros_Rec() As String
            Get
                Return "VlJuros_Rec"
            End Get
        End Property

        Public ReadOnly Property VlJurosConf_Rec() As String
            Get
                Return "VlJurosConf_Rec"
            End Get
        End Property

        Public ReadOnly Property VlDesconto_Rec() As String
            Get
                Return "VlDesconto_Rec"
            End Get
        End Property

        Public ReadOnly Property VlDescontoConf_Rec() As String
            Get
                Return "VlDescontoConf_Rec"
            End Get
        End Property

        ''' <summary>
        ''' The Conf member comes before its base member here, the reverse of the other pairs.
        ''' Members are looked up by name, so the order has no effect.
        ''' </summary>
        Public ReadOnly Property VlAcresConf_Rec() As String
            Get
                Return "VlAcresConf_Rec"
            End Get
        End Property

        Public ReadOnly Property VlAcres_Rec() As String
            Get
                Return "VlAcres_Rec"
            End Get
        End Property

        ''' <summary>
        ''' A plain name string like the others. This class adds no type or length information for
        ''' the columns that lack a Parameters getter.
        ''' </summary>
        Public ReadOnly Property Status_Rec() As String
            Get
                Return "Status_Rec"
            End Get
        End Property

        Public ReadOnly Property User_Rec() As String
            Get
                Return "User_Rec"
            End Get
        End Property

        Public ReadOnly Property UserDesc_Rec() As String
            Get
                Return "UserDesc_Rec"
            End Get
        End Property

        Public ReadOnly Property OrigParc_Rec() As String
            Get
                Return "OrigParc_Rec"
            End Get
        End Property

        Public ReadOnly Property DataVenci_Rec() As String
            Get
                Return "DataVenci_Rec"
            End Get
        End Property

        Public ReadOnly Property Cliente_Rec() As String
            Get
                Return "Cliente_Rec"
            End Get
        End Property

        Public ReadOnly Property EParte_Rec() As String
            Get
                Return "EParte_Rec"
            End Get
        End Property

        Public ReadOnly Property JurosParc_Rec() As String
            Get
                Return "JurosParc_Rec"
            End Get
        End Property

        Public ReadOnly Property ComoParc_Rec() As String
            Get
                Return "ComoParc_Rec"
            End Get
        End Property

        Public ReadOnly Property IdxReaj_Rec() As String
            Get
                Return "IdxReaj_Rec"
            End Get
        End Property

        Public ReadOnly Property AmortParc_Rec() As String
            Get
                Return "AmortParc_Rec"
            End Get
        End Property

        Public ReadOnly Property BegEndParc_Rec() As String
            Get
                Return "BegEndParc_Rec"
            End Get
        End Property

        Public ReadOnly Property DtIdxParc_Rec() As String
            Get
                Return "DtIdxParc_Rec"
            End Get
        End Property

        Public ReadOnly Property DtJurParc_Rec() As String
            Get
                Return "DtJurParc_Rec"
            End Get
        End Property

        ''' <summary>
        ''' The Cap-prefixed names here and from CapCorrecaoAtr_Rec to CapDescontoAntec_Rec have no
        ''' Parameters getter. Cap names that do have one, such as CapDescontoCusta_rec, are
        ''' declared VarChar 30 there.
        ''' </summary>
        Public ReadOnly Property Cap_Rec() As String
            Get
                Return "Cap_Rec"
            End Get
        End Property

        Public ReadOnly Property TotParc_Rec() As String
            Get
                Return "TotParc_Rec"
            End Get
        End Property

        Public ReadOnly Property DtParc_Rec() As String
            Get
                Return "DtParc_Rec"
            End Get
        End Property

        Public ReadOnly Property ValorResiduo_Rec() As String
            Get
                Return "ValorResiduo_Rec"
            End Get
        End Property

        Public ReadOnly Property GrupoIdx_Rec() As String
            Get
                Return "GrupoIdx_Rec"
            End Get
        End Property

        Public ReadOnly Property GrupoParc_Rec() As String
            Get
                Return "GrupoParc_Rec"
            End Get
        End Property

        Public ReadOnly Property DtCalReaj_Rec() As String
            Get
                Return "DtCalReaj_Rec"
            End Get
        End Property

        Public ReadOnly Property VlrDescAdiant_Rec() As String
            Get
                Return "VlrDescAdiant_Rec"
            End Get
        End Property

        ''' <summary>
        ''' The Conf member again comes before its base name, as with VlAcres. This does not matter
        ''' for lookups.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoAtrConf_Rec() As String
            Get
                Return "VlCorrecaoAtrConf_Rec"
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoAtr_Rec() As String
            Get
                Return "VlCorrecaoAtr_Rec"
            End Get
        End Property

        Public ReadOnly Property CapCorrecaoAtr_Rec() As String
            Get
                Return "CapCorrecaoAtr_Rec"
            End Get
        End Property

        Public ReadOnly Property CapJuros_Rec() As String
            Get
                Return "CapJuros_Rec"
            End Get
        End Property

        Public ReadOnly Property CapCorrecao_Rec() As String
            Get
                Return "CapCorrecao_Rec"
            End Get
        End Property

        Public ReadOnly Property CapMulta_Rec() As String
            Get
                Return "CapMulta_Rec"
            End Get
        End Property

        Public ReadOnly Property CapJurosAtr_Rec() As String
            Get
                Return "CapJurosAtr_Rec"
            End Get
        End Property

        Public ReadOnly Property CapAcrescimo_Rec() As String
            Get
                Return "CapAcrescimo_Rec"
            End Get
        End Property

        Public ReadOnly Property CapDesconto_Rec() As String
            Get
                Return "CapDesconto_Rec"
            End Get
        End Property

        Public ReadOnly Property Anexos_Rec() As String
            Get
                Return "Anexos_Rec"
            End Get
        End Property

        Public ReadOnly Property CapDescontoAntec_Rec() As String
            Get
                Return "CapDescontoAntec_Rec"
            End Get
        End Property


        ''' <summary>
        ''' This starts the Emb pairs: VlJurosParcEmb_Rec and VlCorrecaoEmb_Rec, each followed by
        ''' its Conf twin.
        ''' </summary>
        Public ReadOnly Property VlJurosParcEmb_Rec() As String
            Get
                Return "VlJurosParcEmb_Rec"
            End Get
        End Property

        Public ReadOnly Property VlJurosParcEmbConf_Rec() As String
            Get
                Return "VlJurosParcEmbConf_Rec"
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoEmb_Rec() As String
            Get
                Return "VlCorrecaoEmb_Rec"
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoEmbConf_Rec() As String
            Get
                Return "VlCorrecaoEmbConf_Rec"
            End Get
        End Property

        ''' <summary>
        ''' The TaxaBol group is one Cap name followed by a value name and its Conf twin, the same
        ''' layout as the conditional discount group in Parameters.
        ''' </summary>
        Public ReadOnly Property CapTaxaBol_Rec() As String
            Get
                Return "CapTaxaBol_Rec"
            End Get
        End Property

        Public ReadOnly Property VlTaxaBol_Rec() As String
            Get
                Return "VlTaxaBol_Rec"
            End Get
        End Property

        Public ReadOnly Property VlTaxaBolConf_Rec() As String
            Get
                Return "VlTaxaBolConf_Rec"
            End Get
        End Property

        Public ReadOnly Property NumCtp_Rec() As String
            Get
                Return "NumCtp_Rec"
            End Get
        End Property


        ''' <summary>
        ''' From here to the end, every name has a Parameters getter in the same order, and this
        ''' string equals that parameter's name without the "@". A rename must be made in both
        ''' places.
        ''' </summary>
        Public ReadOnly Property OrigemCusta_Rec() As String
            Get
                Return "OrigemCusta_Rec"
            End Get
        End Property


        Public ReadOnly Property CobrarMulta_rec() As String
            Get
                Return "CobrarMulta_rec"
            End Get
        End Property


        Public ReadOnly Property CobrarJurosAtr_rec() As String
            Get
                Return "CobrarJurosAtr_rec"
            End Get
        End Property


        Public ReadOnly Property CobrarTxAdm_rec() As String
            Get
                Return "CobrarTxAdm_rec"
            End Get
        End Property


        Public ReadOnly Property CobrarImposto_rec() As String
            Get
                Return "CobrarImposto_rec"
            End Get
        End Property


        Public ReadOnly Property CobrarCorrecao_rec() As String
            Get
                Return "CobrarCorrecao_rec"
            End Get
        End Property


        Public ReadOnly Property CobrarCPMF_rec() As String
            Get
                Return "CobrarCPMF_rec"
            End Get
        End Property


        Public ReadOnly Property RepassarLocador_rec() As String
            Get
                Return "RepassarLocador_rec"
            End Get
        End Property


        ''' <summary>
        ''' Its Parameters counterpart is the first adDouble 18, 6 getter. The names that follow
        ''' keep the value, Conf and Cap order used there.
        ''' </summary>
        Public ReadOnly Property ValDescontoCusta_rec() As String
            Get
                Return "ValDescontoCusta_rec"
            End Get
        End Property


        Public ReadOnly Property ValDescontoCustaConf_rec() As String
            Get
                Return "ValDescontoCustaConf_rec"
            End Get
        End Property


        Public ReadOnly Property CapDescontoCusta_rec() As String
            Get
                Return "CapDescontoCusta_rec"
            End Get
        End Property


        Public ReadOnly Property ValDescontoImposto_rec() As String
            Get
                Return "ValDescontoImposto_rec"
            End Get
        End Property


        Public ReadOnly Property ValDescontoImpostoConf_rec() As String
            Get
                Return "ValDescontoImpostoConf_rec"
            End Get
        End Property


        Public ReadOnly Property TotParcGrupo_rec() As String
            Get
                Return "TotParcGrupo_rec"
            End Get
        End Property


        Public ReadOnly Property DataCad_Rec() As String
            Get
                Return "DataCad_Rec"
            End Get
        End Property


        ''' <summary>
        ''' The matching parameter is TinyInt, not DateTime, despite the Dt prefix.
        ''' </summary>
        Public ReadOnly Property DtJurosComJuros_Rec() As String
            Get
                Return "DtJurosComJuros_Rec"
            End Get
        End Property


        ''' <summary>
        ''' The matching parameter is VarChar 4000.
        ''' </summary>
        Public ReadOnly Property Obs_rec() As String
            Get
                Return "Obs_rec"
            End Get
        End Property


        Public ReadOnly Property DataIniPeriodoAluguel_rec() As String
            Get
                Return "DataIniPeriodoAluguel_rec"
            End Get
        End Property


        Public ReadOnly Property CapRepasse_Rec() As String
            Get
                Return "CapRepasse_Rec"
            End Get
        End Property


        Public ReadOnly Property NumeroBanco_rec() As String
            Get
                Return "NumeroBanco_rec"
            End Get
        End Property


        Public ReadOnly Property ContaBanco_rec() As String
            Get
                Return "ContaBanco_rec"
            End Get
        End Property


        Public ReadOnly Property NumPcb_rec() As String
            Get
                Return "NumPcb_rec"
            End Get
        End Property


        Public ReadOnly Property DataSegJuros_rec() As String
            Get
                Return "DataSegJuros_rec"
            End Get
        End Property


        ''' <summary>
        ''' The matching parameter uses trailing arguments 18 and 15, unlike the 18 and 6 used for
        ''' the amounts.
        ''' </summary>
        Public ReadOnly Property PorcSegJuros_rec() As String
            Get
                Return "PorcSegJuros_rec"
            End Get
        End Property


        Public ReadOnly Property CarenciaAtraso_rec() As String
            Get
                Return "CarenciaAtraso_rec"
            End Get
        End Property


        Public ReadOnly Property CarenciaAtrasoCorrecao_rec() As String
            Get
                Return "CarenciaAtrasoCorrecao_rec"
            End Get
        End Property


        Public ReadOnly Property CobrarJurosProRata_rec() As String
            Get
                Return "CobrarJurosProRata_rec"
            End Get
        End Property


        Public ReadOnly Property TipoSeguro_rec() As String
            Get
                Return "TipoSeguro_rec"
            End Get
        End Property


        Public ReadOnly Property ValorPrincipalPrice_rec() As String
            Get
                Return "ValorPrincipalPrice_rec"
            End Get
        End Property


        Public ReadOnly Property ValorJurosPrice_rec() As String
            Get
                Return "ValorJurosPrice_rec"
            End Get
        End Property

        ''' <summary>
        ''' The matching parameter is the only Bit in Parameters.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_rec() As String
            Get
                Return "CobrarJurosProRataPrimeiroMes_rec"
            End Get
        End Property

        Public ReadOnly Property CapDescontoCondicional_rec() As String
            Get
                Return "CapDescontoCondicional_rec"
            End Get
        End Property

        Public ReadOnly Property ValDescontoCondicional_rec() As String
            Get
                Return "ValDescontoCondicional_rec"
            End Get
        End Property

        Public ReadOnly Property ValDescontoCondicionalConf_rec() As String
            Get
                Return "ValDescontoCondicionalConf_rec"
            End Get
        End Property

        ''' <summary>
        ''' Last name in the list. Its Parameters counterpart is also the last getter there, so the
        ''' two lists end together.
        ''' </summary>
        Public ReadOnly Property NumMdrPreferencial_rec() As String
            Get
                Return "NumMdrPreferencial_rec"
            End Get
        End Property


    End Class
#End Region

End Class
