' Supplies the column names and matching ADO parameter definitions for the received-installment
' rows handled by the abstract partial entity _PropostaParcelaRecebida, which is built on
' SqlClientEntity. The nested Parameters class has shared read-only properties. Each one calls
' UAUADODBUtil.CriaADODBAParameter on every read, passing an @-prefixed name, a data type and size
' arguments, and this code keeps no reference to what comes back. The COM-visible
' PropostaParcelaRecebidaColumnNames class returns bare column names as strings. Each parameter
' name in Parameters is one of those column names with @ in front. Neither nested class holds
' state, so their members can be read in any order.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _PropostaParcelaRecebida
    Inherits SqlClientEntity

#Region " Parameters "


    Partial Public Class Parameters

    
        ''' <summary>
        ''' The getter stores nothing, so reading VlMultaConf_ppr twice makes two separate helper
        ''' calls. A caller that fills in a value must keep the reference it received rather than
        ''' reading the property again.
        ''' </summary>
        Public Shared ReadOnly Property VlMultaConf_ppr() As _
            UAUADODB.Parameter
            Get
                ' adDouble is ADO's double-precision floating-point type, so amounts are binary
                ' approximations; the trailing 18 and 6 are passed to the helper unchanged and are
                ' the same for every adDouble parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@VlMultaConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        ''' <summary>
        ''' VlJurosParc_ppr and its Conf twin below are declared identically apart from the name, so
        ''' both accept the same kind of value.
        ''' </summary>
        Public Shared ReadOnly Property VlJurosParc_ppr() As _
            UAUADODB.Parameter
            Get
                ' The name keeps the exact spelling returned by ColumnNames.VlJurosParc_ppr with @
                ' in front, and the other parameters here follow the same pattern.
                Return UAUADODBUtil.CriaADODBAParameter("@VlJurosParc_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlJurosParcConf_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlJurosParcConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        ''' <summary>
        ''' VlJuros_ppr has no "Parc" in its name, so it is a different parameter from
        ''' VlJurosParc_ppr above even though both are built with the same type and size arguments.
        ''' </summary>
        Public Shared ReadOnly Property VlJuros_ppr() As _
            UAUADODB.Parameter
            Get
                ' If this column is renamed, the string here and the literal in the matching
                ' ColumnNames property must change together to keep the @-prefix relationship.
                Return UAUADODBUtil.CriaADODBAParameter("@VlJuros_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlJurosConf_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlJurosConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        ''' <summary>
        ''' Each discount-related value parameter in this class, VlDesconto_ppr and the ValDesconto*
        ''' group further down, is built with adDouble and the same 18 and 6 arguments.
        ''' </summary>
        Public Shared ReadOnly Property VlDesconto_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlDesconto_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlDescontoConf_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlDescontoConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        ''' <summary>
        ''' VlAcresConf_ppr is declared before VlAcres_ppr, the reverse of the plain-then-Conf order
        ''' used by most pairs; the ColumnNames class lists them in the same order.
        ''' </summary>
        Public Shared ReadOnly Property VlAcresConf_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlAcresConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlAcres_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlAcres_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        ''' <summary>
        ''' Status_ppr is the first property here built with SqlDbType instead of an ADO
        ''' DataTypeEnum value, so the helper is called in two forms: type with two numbers, or
        ''' SqlDbType with one.
        ''' </summary>
        Public Shared ReadOnly Property Status_ppr() As _
            UAUADODB.Parameter
            Get
                ' SQL Server tinyint holds whole numbers 0 through 255, so a status above 255 or
                ' below 0 does not fit; the single 0 is the size argument, used for every
                ' fixed-width SqlDbType parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_ppr", SqlDbType.TinyInt, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property UserDesc_ppr() As _
            UAUADODB.Parameter
            Get
                ' VarChar is a non-Unicode string type and 8 is the length argument, the shortest
                ' string length among these parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@UserDesc_ppr", SqlDbType.VarChar, 8)
            End Get
        End Property
    
        Public Shared ReadOnly Property EParte_ppr() As _
            UAUADODB.Parameter
            Get
                ' EParte_ppr uses the same tinyint form as Status_ppr, so its values also have to
                ' stay within 0 through 255.
                Return UAUADODBUtil.CriaADODBAParameter("@EParte_ppr", SqlDbType.TinyInt, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Cap_ppr() As _
            UAUADODB.Parameter
            Get
                ' Cap_ppr begins the Cap* family, and every Cap* parameter in this class is a
                ' VarChar of length 30.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValorResiduo_ppr() As _
            UAUADODB.Parameter
            Get
                ' ValorResiduo_ppr is a floating-point amount, built like the Vl* values even
                ' though its name starts with Valor.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorResiduo_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property DtCalReaj_ppr() As _
            UAUADODB.Parameter
            Get
                ' DateTime is a fixed-width type, so its size argument is 0, as with the tinyint
                ' parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@DtCalReaj_ppr", SqlDbType.DateTime, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlrDescAdiant_ppr() As _
            UAUADODB.Parameter
            Get
                ' VlrDescAdiant_ppr is spelled with "Vlr" rather than "Vl". It must stay spelled
                ' exactly as ColumnNames.VlrDescAdiant_ppr returns it, so the names still
                ' correspond.
                Return UAUADODBUtil.CriaADODBAParameter("@VlrDescAdiant_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        ''' <summary>
        ''' The Conf twin is declared before the plain VlCorrecaoAtr_ppr here, as in the VlAcres
        ''' pair above.
        ''' </summary>
        Public Shared ReadOnly Property VlCorrecaoAtrConf_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoAtrConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlCorrecaoAtr_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoAtr_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapCorrecaoAtr_ppr() As _
            UAUADODB.Parameter
            Get
                ' CapCorrecaoAtr_ppr pairs by name with the VlCorrecaoAtr amounts above, but it is
                ' a 30-character string, not a number.
                Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoAtr_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapJuros_ppr() As _
            UAUADODB.Parameter
            Get
                ' For CapJuros_ppr, the 30 is the only per-parameter detail besides the name; its
                ' construction otherwise matches Cap_ppr.
                Return UAUADODBUtil.CriaADODBAParameter("@CapJuros_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapCorrecao_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapMulta_ppr() As _
            UAUADODB.Parameter
            Get
                ' CapMulta_ppr is a string of length 30; the multa amounts VlMultaConf_ppr at the
                ' top of this class are doubles.
                Return UAUADODBUtil.CriaADODBAParameter("@CapMulta_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapJurosAtr_ppr() As _
            UAUADODB.Parameter
            Get
                ' CapJurosAtr_ppr has no numeric twin among these parameters, but it is still
                ' built with length 30 like the rest of the Cap* family.
                Return UAUADODBUtil.CriaADODBAParameter("@CapJurosAtr_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapAcrescimo_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapAcrescimo_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapDesconto_ppr() As _
            UAUADODB.Parameter
            Get
                ' CapDesconto_ppr and CapDescontoAntec_ppr below are separate parameters, so a
                ' value set on one is not seen by the other.
                Return UAUADODBUtil.CriaADODBAParameter("@CapDesconto_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property Anexos_ppr() As _
            UAUADODB.Parameter
            Get
                ' Anexos_ppr is a tinyint even though its name is a plural noun, so only whole
                ' numbers 0 through 255 fit.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ppr", SqlDbType.TinyInt, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapDescontoAntec_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoAntec_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlJurosParcEmb_ppr() As _
            UAUADODB.Parameter
            Get
                ' The Emb amounts follow the same plain-then-Conf pairing as VlJurosParc_ppr, with
                ' identical adDouble construction.
                Return UAUADODBUtil.CriaADODBAParameter("@VlJurosParcEmb_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlJurosParcEmbConf_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlJurosParcEmbConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlCorrecaoEmb_ppr() As _
            UAUADODB.Parameter
            Get
                ' VlCorrecaoEmb_ppr and VlCorrecaoEmbConf_ppr below are declared identically apart
                ' from the name.
                Return UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoEmb_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlCorrecaoEmbConf_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoEmbConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapTaxaBol_ppr() As _
            UAUADODB.Parameter
            Get
                ' CapTaxaBol_ppr is declared before its numeric pair VlTaxaBol_ppr, and it uses
                ' the usual length 30.
                Return UAUADODBUtil.CriaADODBAParameter("@CapTaxaBol_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlTaxaBol_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlTaxaBol_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property VlTaxaBolConf_ppr() As _
            UAUADODB.Parameter
            Get
                ' VlTaxaBolConf_ppr ends the Vl* group. The Val* amounts after it use the prefix
                ' Val instead of Vl but keep the same adDouble form.
                Return UAUADODBUtil.CriaADODBAParameter("@VlTaxaBolConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValDescontoCusta_ppr() As _
            UAUADODB.Parameter
            Get
                ' ValDescontoCusta_ppr and its Conf twin come before CapDescontoCusta_ppr, the
                ' reverse of the TaxaBol ordering, but declaration order here does not change how
                ' any parameter is built.
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCusta_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValDescontoCustaConf_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCustaConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapDescontoCusta_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCusta_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValDescontoImposto_ppr() As _
            UAUADODB.Parameter
            Get
                ' ValDescontoImposto_ppr has no Cap* string among these parameters, unlike the
                ' Custa and Condicional discounts.
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoImposto_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValDescontoImpostoConf_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoImpostoConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property DataCad_ppr() As _
            UAUADODB.Parameter
            Get
                ' DataCad_ppr is a second DateTime parameter and is built exactly like
                ' DtCalReaj_ppr, with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ppr", SqlDbType.DateTime, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapRepasse_ppr() As _
            UAUADODB.Parameter
            Get
                ' CapRepasse_ppr is a string of length 30, built like the other Cap* parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@CapRepasse_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property NumeroBanco_ppr() As _
            UAUADODB.Parameter
            Get
                ' SQL Server int is a 32-bit signed integer, so NumeroBanco_ppr takes whole
                ' numbers from -2,147,483,648 to 2,147,483,647; the 0 is the fixed-width size
                ' argument.
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_ppr", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property ContaBanco_ppr() As _
            UAUADODB.Parameter
            Get
                ' ContaBanco_ppr is a string of length 20, so an account written with separators
                ' or leading zeros is kept as text rather than as a number.
                Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_ppr", SqlDbType.VarChar, 20)
            End Get
        End Property
    
        Public Shared ReadOnly Property TipoSeguro_ppr() As _
            UAUADODB.Parameter
            Get
                ' TipoSeguro_ppr is another tinyint, so its codes are also limited to 0 through
                ' 255.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoSeguro_ppr", SqlDbType.TinyInt, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValorPrincipalPrice_ppr() As _
            UAUADODB.Parameter
            Get
                ' ValorPrincipalPrice_ppr and ValorJurosPrice_ppr are built identically apart from
                ' the name, both as adDouble with 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorPrincipalPrice_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValorJurosPrice_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorJurosPrice_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_ppr() As _
            UAUADODB.Parameter
            Get
                ' The SQL Server bit type holds only 0 or 1 (or null), so this flag takes a yes/no
                ' value; as a fixed-width type its size argument is 0.
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_ppr", SqlDbType.Bit, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property CapDescontoCondicional_ppr() As _
            UAUADODB.Parameter
            Get
                ' CapDescontoCondicional_ppr follows the Cap* rule of a string of length 30, and
                ' its two numeric amounts come right after it.
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCondicional_ppr", SqlDbType.VarChar, 30)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValDescontoCondicional_ppr() As _
            UAUADODB.Parameter
            Get
                ' ValDescontoCondicional_ppr and its Conf twin below are built identically apart
                ' from the name.
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCondicional_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValDescontoCondicionalConf_ppr() As _
            UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCondicionalConf_ppr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property NumMdrPreferencial_ppr() As _
            UAUADODB.Parameter
            Get
                ' NumMdrPreferencial_ppr is the last parameter and, like NumeroBanco_ppr, a 32-bit
                ' int with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMdrPreferencial_ppr", SqlDbType.Int, 0)
            End Get
        End Property
    
    End Class

#End Region

    <Microsoft.VisualBasic.ComClass()> _
    Partial Public Class PropostaParcelaRecebidaColumnNames

        ''' <summary>
        ''' ComClass exposes this class to COM, and COM clients can only create it through a public
        ''' constructor with no arguments. No base class is named, so MyBase.New() runs Object's
        ''' constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

#Region "Declara Todos os nomes de colunas como Properties"

        ''' <summary>
        ''' Each property returns its own name as a string literal, so callers can refer to a column
        ''' through a compiled member instead of retyping the text. These are instance members, so
        ''' an object must be created first, unlike the shared Parameters properties.
        ''' </summary>
        Public ReadOnly Property Num_ppr() As String
            Get
                Return "Num_ppr"
            End Get
        End Property

        Public ReadOnly Property User_ppr() As String
            Get
                Return "User_ppr"
            End Get
        End Property

        ''' <summary>
        ''' NumParcGer_ppr is a different column from NumParc_ppr below even though one name begins
        ''' with the other.
        ''' </summary>
        Public ReadOnly Property NumParcGer_ppr() As String
            Get
                Return "NumParcGer_ppr"
            End Get
        End Property

        Public ReadOnly Property Tipo_ppr() As String
            Get
                Return "Tipo_ppr"
            End Get
        End Property

        Public ReadOnly Property NumParc_ppr() As String
            Get
                Return "NumParc_ppr"
            End Get
        End Property

        Public ReadOnly Property NumProp_ppr() As String
            Get
                Return "NumProp_ppr"
            End Get
        End Property

        Public ReadOnly Property NumReceb_ppr() As String
            Get
                Return "NumReceb_ppr"
            End Get
        End Property

        ''' <summary>
        ''' Data_ppr is a different column from DataCad_ppr, even though one name begins with the
        ''' other.
        ''' </summary>
        Public ReadOnly Property Data_ppr() As String
            Get
                Return "Data_ppr"
            End Get
        End Property

        Public ReadOnly Property PorcentVl_ppr() As String
            Get
                Return "PorcentVl_ppr"
            End Get
        End Property

        ''' <summary>
        ''' Valor_ppr and ValorConf_ppr below follow the same plain-then-Conf pairing that the
        ''' numeric parameters use.
        ''' </summary>
        Public ReadOnly Property Valor_ppr() As String
            Get
                Return "Valor_ppr"
            End Get
        End Property

        Public ReadOnly Property ValorConf_ppr() As String
            Get
                Return "ValorConf_ppr"
            End Get
        End Property

        Public ReadOnly Property VlCorrecao_ppr() As String
            Get
                Return "VlCorrecao_ppr"
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoConf_ppr() As String
            Get
                Return "VlCorrecaoConf_ppr"
            End Get
        End Property

        Public ReadOnly Property VlMulta_ppr() As String
            Get
                Return "VlMulta_ppr"
            End Get
        End Property

        ''' <summary>
        ''' From this column on, every name returned here also appears in the Parameters class with
        ''' an @ prefix.
        ''' </summary>
        Public ReadOnly Property VlMultaConf_ppr() As String
            Get
                Return "VlMultaConf_ppr"
            End Get
        End Property

        Public ReadOnly Property VlJurosParc_ppr() As String
            Get
                Return "VlJurosParc_ppr"
            End Get
        End Property

        Public ReadOnly Property VlJurosParcConf_ppr() As String
            Get
                Return "VlJurosParcConf_ppr"
            End Get
        End Property

        Public ReadOnly Property VlJuros_ppr() As String
            Get
                Return "VlJuros_ppr"
            End Get
        End Property

        Public ReadOnly Property VlJurosConf_ppr() As String
            Get
                Return "VlJurosConf_ppr"
            End Get
        End Property

        Public ReadOnly Property VlDesconto_ppr() As String
            Get
                Return "VlDesconto_ppr"
            End Get
        End Property

        Public ReadOnly Property VlDescontoConf_ppr() As String
            Get
                Return "VlDescontoConf_ppr"
            End Get
        End Property

        ''' <summary>
        ''' VlAcresConf_ppr comes before VlAcres_ppr, matching the order of the Parameters class.
        ''' </summary>
        Public ReadOnly Property VlAcresConf_ppr() As String
            Get
                Return "VlAcresConf_ppr"
            End Get
        End Property

        Public ReadOnly Property VlAcres_ppr() As String
            Get
                Return "VlAcres_ppr"
            End Get
        End Property

        ''' <summary>
        ''' Status_ppr returns only the column name; whether the column is a tinyint is decided by
        ''' the Parameters.Status_ppr definition, not here.
        ''' </summary>
        Public ReadOnly Property Status_ppr() As String
            Get
                Return "Status_ppr"
            End Get
        End Property

        Public ReadOnly Property UserDesc_ppr() As String
            Get
                Return "UserDesc_ppr"
            End Get
        End Property

        Public ReadOnly Property EParte_ppr() As String
            Get
                Return "EParte_ppr"
            End Get
        End Property

        ''' <summary>
        ''' Cap_ppr and Parameters.Cap_ppr share a name but differ in kind: this one is an instance
        ''' property returning text, the other a shared property returning a parameter object.
        ''' </summary>
        Public ReadOnly Property Cap_ppr() As String
            Get
                Return "Cap_ppr"
            End Get
        End Property

        Public ReadOnly Property ValorResiduo_ppr() As String
            Get
                Return "ValorResiduo_ppr"
            End Get
        End Property

        Public ReadOnly Property DtCalReaj_ppr() As String
            Get
                Return "DtCalReaj_ppr"
            End Get
        End Property

        Public ReadOnly Property VlrDescAdiant_ppr() As String
            Get
                Return "VlrDescAdiant_ppr"
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoAtrConf_ppr() As String
            Get
                Return "VlCorrecaoAtrConf_ppr"
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoAtr_ppr() As String
            Get
                Return "VlCorrecaoAtr_ppr"
            End Get
        End Property

        Public ReadOnly Property CapCorrecaoAtr_ppr() As String
            Get
                Return "CapCorrecaoAtr_ppr"
            End Get
        End Property

        Public ReadOnly Property CapJuros_ppr() As String
            Get
                Return "CapJuros_ppr"
            End Get
        End Property

        Public ReadOnly Property CapCorrecao_ppr() As String
            Get
                Return "CapCorrecao_ppr"
            End Get
        End Property

        Public ReadOnly Property CapMulta_ppr() As String
            Get
                Return "CapMulta_ppr"
            End Get
        End Property

        Public ReadOnly Property CapJurosAtr_ppr() As String
            Get
                Return "CapJurosAtr_ppr"
            End Get
        End Property

        Public ReadOnly Property CapAcrescimo_ppr() As String
            Get
                Return "CapAcrescimo_ppr"
            End Get
        End Property

        Public ReadOnly Property CapDesconto_ppr() As String
            Get
                Return "CapDesconto_ppr"
            End Get
        End Property

        ''' <summary>
        ''' Anexos_ppr returns only the column name; the tinyint range applies to the matching
        ''' parameter, not to this string.
        ''' </summary>
        Public ReadOnly Property Anexos_ppr() As String
            Get
                Return "Anexos_ppr"
            End Get
        End Property

        Public ReadOnly Property CapDescontoAntec_ppr() As String
            Get
                Return "CapDescontoAntec_ppr"
            End Get
        End Property

        Public ReadOnly Property VlJurosParcEmb_ppr() As String
            Get
                Return "VlJurosParcEmb_ppr"
            End Get
        End Property

        Public ReadOnly Property VlJurosParcEmbConf_ppr() As String
            Get
                Return "VlJurosParcEmbConf_ppr"
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoEmb_ppr() As String
            Get
                Return "VlCorrecaoEmb_ppr"
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoEmbConf_ppr() As String
            Get
                Return "VlCorrecaoEmbConf_ppr"
            End Get
        End Property

        ''' <summary>
        ''' CapTaxaBol_ppr keeps the order used in Parameters, with the Cap column before its two Vl
        ''' amounts.
        ''' </summary>
        Public ReadOnly Property CapTaxaBol_ppr() As String
            Get
                Return "CapTaxaBol_ppr"
            End Get
        End Property

        Public ReadOnly Property VlTaxaBol_ppr() As String
            Get
                Return "VlTaxaBol_ppr"
            End Get
        End Property

        Public ReadOnly Property VlTaxaBolConf_ppr() As String
            Get
                Return "VlTaxaBolConf_ppr"
            End Get
        End Property

        Public ReadOnly Property ValDescontoCusta_ppr() As String
            Get
                Return "ValDescontoCusta_ppr"
            End Get
        End Property

        Public ReadOnly Property ValDescontoCustaConf_ppr() As String
            Get
                Return "ValDescontoCustaConf_ppr"
            End Get
        End Property

        Public ReadOnly Property CapDescontoCusta_ppr() As String
            Get
                Return "CapDescontoCusta_ppr"
            End Get
        End Property

        Public ReadOnly Property ValDescontoImposto_ppr() As String
            Get
                Return "ValDescontoImposto_ppr"
            End Get
        End Property

        Public ReadOnly Property ValDescontoImpostoConf_ppr() As String
            Get
                Return "ValDescontoImpostoConf_ppr"
            End Get
        End Property

        ''' <summary>
        ''' DataCad_ppr and DtCalReaj_ppr are the two column names whose parameters are DateTime.
        ''' </summary>
        Public ReadOnly Property DataCad_ppr() As String
            Get
                Return "DataCad_ppr"
            End Get
        End Property

        Public ReadOnly Property CapRepasse_ppr() As String
            Get
                Return "CapRepasse_ppr"
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_ppr() As String
            Get
                Return "NumeroBanco_ppr"
            End Get
        End Property

        ''' <summary>
        ''' ContaBanco_ppr is the column whose parameter is a VarChar of length 20 rather than 30.
        ''' </summary>
        Public ReadOnly Property ContaBanco_ppr() As String
            Get
                Return "ContaBanco_ppr"
            End Get
        End Property

        Public ReadOnly Property TipoSeguro_ppr() As String
            Get
                Return "TipoSeguro_ppr"
            End Get
        End Property

        Public ReadOnly Property ValorPrincipalPrice_ppr() As String
            Get
                Return "ValorPrincipalPrice_ppr"
            End Get
        End Property

        Public ReadOnly Property ValorJurosPrice_ppr() As String
            Get
                Return "ValorJurosPrice_ppr"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppr() As String
            Get
                Return "CobrarJurosProRataPrimeiroMes_ppr"
            End Get
        End Property

        Public ReadOnly Property CapDescontoCondicional_ppr() As String
            Get
                Return "CapDescontoCondicional_ppr"
            End Get
        End Property

        Public ReadOnly Property ValDescontoCondicional_ppr() As String
            Get
                Return "ValDescontoCondicional_ppr"
            End Get
        End Property

        Public ReadOnly Property ValDescontoCondicionalConf_ppr() As String
            Get
                Return "ValDescontoCondicionalConf_ppr"
            End Get
        End Property

        ''' <summary>
        ''' NumMdrPreferencial_ppr is last here as in Parameters, so both nested classes end with
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property NumMdrPreferencial_ppr() As String
            Get
                Return "NumMdrPreferencial_ppr"
            End Get
        End Property

#End Region

    End Class

End Class
