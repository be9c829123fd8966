' Supplies, for the _ContasReceberHist entity, the column names and typed ADODB parameters of its
' columns through two nested classes. Parameters exposes Shared properties that each hand a
' parameter name, a SqlDbType or ADODB DataTypeEnum, and a size (or two numbers for adDouble) to
' UAUADODBUtil.CriaADODBAParameter and return what it builds, so the type and width of each
' parameter are fixed in this file. ContasReceberHistColumnNames is a COM-visible class whose
' instance properties return the bare column names as strings. The two classes share no state; the
' only link between them is that a parameter name is a column name with "@" in front, kept in step
' by hand. The one order the code needs is that a ContasReceberHistColumnNames instance is created
' before any name is read from it.
Partial Public MustInherit Class _ContasReceberHist
    Inherits Talledex.UAU.DAL.SqlClientEntity


    Partial Public Class Parameters

        ''' <summary>
        ''' Each parameter name is a column name from ContasReceberHistColumnNames with "@" added in
        ''' front. If a column is renamed, change both lists together, or the parameter will name a
        ''' column that no longer exists. Each property read calls CriaADODBAParameter again, and
        ''' nothing here caches the result. All Cap* parameters are VarChar of length 30, so their
        ''' values are sent as text, not as numbers.
        ''' </summary>
        Public Shared ReadOnly Property CapCorrecaoAtr_Prc() As UAUADODB.Parameter
            Get
                ' Nothing in this property sets a value, so a value a caller assigns lives only on
                ' the object the caller kept; reading CapCorrecaoAtr_Prc a second time calls
                ' CriaADODBAParameter again rather than handing back that object.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoAtr_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CapJuros_Prc() As UAUADODB.Parameter
            Get
                ' A text longer than 30 characters exceeds the declared size; what happens then is
                ' decided by CriaADODBAParameter and the ADO provider, not by anything in this
                ' property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapJuros_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CapCorrecao_Prc() As UAUADODB.Parameter
            Get
                ' The parameter name comes only from this literal, not from the property name, so
                ' renaming the property leaves "@CapCorrecao_Prc" as sent, and editing the literal
                ' alone changes it with no compile error.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CapMulta_Prc() As UAUADODB.Parameter
            Get
                ' Because the type is VarChar, the parameter holds whatever text the caller
                ' assigns; for example a value written as "2,5" and one written as "2.5" arrive as
                ' two different strings.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapMulta_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CapJurosAtr_Prc() As UAUADODB.Parameter
            Get
                ' Size 30 counts characters: a 30-character value fits exactly, and a 31-character
                ' value is one over.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapJurosAtr_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CapAcrescimo_Prc() As UAUADODB.Parameter
            Get
                ' Passing a System.Data.SqlDbType member selects the three-argument overload of
                ' CriaADODBAParameter, so the 30 here is the only size information given for this
                ' parameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapAcrescimo_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CapDesconto_Prc() As UAUADODB.Parameter
            Get
                ' CapDesconto_Prc is one of twelve Cap* parameters, and each of the twelve writes
                ' out its own VarChar 30 declaration, so widening the Cap* columns means editing
                ' every one of them separately.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapDesconto_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_Prc() As UAUADODB.Parameter
            Get
                ' Anexos_Prc, OrigemCusta_prc and most Cobrar* flags are TinyInt, so their values
                ' must fall between 0 and 255.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CapDescontoAntec_Prc() As UAUADODB.Parameter
            Get
                ' Like the other Cap* values, CapDescontoAntec_Prc gets no numeric range check
                ' here; any text of up to 30 characters can be placed in it.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapDescontoAntec_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CapTaxaBol_prc() As UAUADODB.Parameter
            Get
                ' The suffix here is lowercase "_prc", matching CapTaxaBol_prc in
                ' ContasReceberHistColumnNames; copying the "_Prc" casing from the line above
                ' would break that match.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapTaxaBol_prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTaxaBol_prc() As UAUADODB.Parameter
            Get
                ' adDouble parameters use the UAUADODB.DataTypeEnum overload, which takes two
                ' trailing numbers (here 18 and 6). The SqlDbType calls take a single size
                ' instead.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTaxaBol_prc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property NumCtp_prc() As UAUADODB.Parameter
            Get
                ' Fixed-width types pass 0 as the size argument. Only the VarChar parameters pass
                ' a real length.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCtp_prc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property OrigemCusta_prc() As UAUADODB.Parameter
            Get
                ' OrigemCusta_prc shares TinyInt with Anexos_Prc, so a value of 256 or any
                ' negative number does not fit.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@OrigemCusta_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarMulta_prc() As UAUADODB.Parameter
            Get
                ' CobrarMulta_prc starts a run of six TinyInt Cobrar* parameters that ends at
                ' CobrarCPMF_prc.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarMulta_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarJurosAtr_prc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosAtr_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarTxAdm_prc() As UAUADODB.Parameter
            Get
                ' A TinyInt holds a whole number, so a fractional value such as 1.5 cannot be kept
                ' as given.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarTxAdm_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarImposto_prc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarImposto_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarCorrecao_prc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarCorrecao_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarCPMF_prc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarCPMF_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property RepassarLocador_prc() As UAUADODB.Parameter
            Get
                ' RepassarLocador_prc is TinyInt like the six Cobrar* flags above it, so the same
                ' 0 to 255 range applies.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RepassarLocador_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValDescontoCusta_prc() As UAUADODB.Parameter
            Get
                ' As an adDouble, this value is binary floating point: an amount such as 0.1 is
                ' held as the nearest double, unlike the Cap* values, which keep the caller's text
                ' exactly.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDescontoCusta_prc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CapDescontoCusta_prc() As UAUADODB.Parameter
            Get
                ' CapDescontoCusta_prc is text while ValDescontoCusta_prc just above is adDouble,
                ' so the two values sharing the DescontoCusta stem are sent in different forms.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapDescontoCusta_prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property ValDescontoImposto_prc() As UAUADODB.Parameter
            Get
                ' ValDescontoImposto_prc repeats the 18 and 6 of ValorTaxaBol_prc and
                ' ValDescontoCusta_prc; the three calls are written out separately, so each must
                ' be edited on its own.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDescontoImposto_prc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property TotParcGrupo_prc() As UAUADODB.Parameter
            Get
                ' TotParcGrupo_prc is SmallInt, so it must stay between -32768 and 32767.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TotParcGrupo_prc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_Prc() As UAUADODB.Parameter
            Get
                ' SQL Server datetime covers a narrower range than .NET DateTime, so a value such
                ' as DateTime.MinValue falls outside what this parameter can carry.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_Prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DtJurosComJuros_Prc() As UAUADODB.Parameter
            Get
                ' Despite the Dt at the start of its name, this parameter is TinyInt, so it
                ' carries a whole number from 0 to 255 rather than a date.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_Prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obs_Prc() As UAUADODB.Parameter
            Get
                ' Obs_Prc is the widest text parameter here at 4000 characters. The Cap* values
                ' allow 30 and ContaBanco_prc allows 20.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obs_Prc", System.Data.SqlDbType.VarChar, 4000)
            End Get
        End Property
        Public Shared ReadOnly Property DataIniPeriodoAluguel_prc() As UAUADODB.Parameter
            Get
                ' DataIniPeriodoAluguel_prc is DateTime with size 0, like DataCad_Prc, so the same
                ' range limit applies.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataIniPeriodoAluguel_prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CapRepasse_Prc() As UAUADODB.Parameter
            Get
                ' CapRepasse_Prc keeps the VarChar 30 form of the other Cap* parameters although
                ' it is placed among date and bank entries.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapRepasse_Prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroBanco_prc() As UAUADODB.Parameter
            Get
                ' NumeroBanco_prc is a SmallInt, while the account in ContaBanco_prc below is
                ' text.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_prc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ContaBanco_prc() As UAUADODB.Parameter
            Get
                ' Because ContaBanco_prc is text, leading zeros in an account number reach the
                ' server unchanged. Longer accounts need a size above 20.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContaBanco_prc", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property NumPcb_prc() As UAUADODB.Parameter
            Get
                ' NumPcb_prc is Int, so it holds whole numbers from -2147483648 to 2147483647; a
                ' .NET Long beyond that range does not fit.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPcb_prc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataSegJuros_prc() As UAUADODB.Parameter
            Get
                ' DataSegJuros_prc is DateTime, so the datetime range noted at DataCad_Prc applies
                ' here as well.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_prc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcSegJuros_prc() As UAUADODB.Parameter
            Get
                ' PorcSegJuros_prc passes 18 and 15, unlike the other adDouble parameters, which
                ' pass 18 and 6. Changing one of these does not change the others.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_prc", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        Public Shared ReadOnly Property CarenciaAtraso_prc() As UAUADODB.Parameter
            Get
                ' Both carência values are SmallInt, so a count above 32767 does not fit.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_prc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_prc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_prc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarJurosProRata_prc() As UAUADODB.Parameter
            Get
                ' CobrarJurosProRata_prc is SmallInt, while the other Cobrar* flags are TinyInt
                ' and CobrarJurosProRataPrimeiroMes_prc is Bit. Each value must fit its own type,
                ' so these flags cannot share one conversion.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_prc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoSeguro_prc() As UAUADODB.Parameter
            Get
                ' TipoSeguro_prc is TinyInt, so only whole numbers from 0 to 255 fit, the same
                ' range as the TinyInt Cobrar* flags.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoSeguro_prc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As UAUADODB.Parameter
            Get
                ' As a Bit parameter, this can carry only 0 or 1 (or null), unlike the wider
                ' Cobrar* flags.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_prc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CapDescontoCondicional_prc() As UAUADODB.Parameter
            Get
                ' CapDescontoCondicional_prc is the last of the twelve Cap* parameters, each
                ' declared VarChar 30.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapDescontoCondicional_prc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Renegociada_prc() As UAUADODB.Parameter
            Get
                ' As a Bit parameter, Renegociada_prc carries only 0 or 1 (or null).
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Renegociada_prc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumMdrPreferencial_prc() As UAUADODB.Parameter
            Get
                ' NumMdrPreferencial_prc is the last parameter and matches the last name in
                ' ContasReceberHistColumnNames; a column added at the end has to be added to both
                ' classes.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMdrPreferencial_prc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
    End Class 'Fim Classe Parameters

   
    ''' <summary>
    ''' ComClass exposes this class to COM clients. COM sees only instance members, so these are
    ''' instance properties rather than Shared, and a client has to create an instance before
    ''' reading any name.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class ContasReceberHistColumnNames

        ''' <summary>
        ''' COM clients can only create the class through a public parameterless constructor.
        ''' Removing this empty Sub, or adding parameters to it, stops COM clients from creating the
        ''' class.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each property returns its own name, in its exact casing, as the column name. Some
        ''' columns end in "_Prc" and others in "_prc". Renaming a property changes what COM clients
        ''' must call. Editing only the string changes which column is read, with no compile error.
        ''' </summary>
        Public ReadOnly Property NumVhist_prc() As String
            Get
                ' NumVhist_prc ends in lowercase "_prc" while the next names end in "_Prc";
                ' because the suffix casing varies, a name cannot be built from a stem plus one
                ' fixed suffix, and each literal has to be taken as written.
                Return "NumVhist_prc"
            End Get
        End Property
        Public ReadOnly Property NumParc_Prc() As String
            Get
                Return "NumParc_Prc"
            End Get
        End Property
        Public ReadOnly Property Tipo_Prc() As String
            Get
                Return "Tipo_Prc"
            End Get
        End Property
        Public ReadOnly Property NumParcGer_Prc() As String
            Get
                Return "NumParcGer_Prc"
            End Get
        End Property
        Public ReadOnly Property Empresa_prc() As String
            Get
                ' Empresa_prc breaks the "_Prc" run around it, so copying a neighbouring line when
                ' adding a name can bring the wrong casing.
                Return "Empresa_prc"
            End Get
        End Property
        Public ReadOnly Property Obra_Prc() As String
            Get
                Return "Obra_Prc"
            End Get
        End Property
        Public ReadOnly Property NumVend_prc() As String
            Get
                Return "NumVend_prc"
            End Get
        End Property
        Public ReadOnly Property Data_Prc() As String
            Get
                ' Data_Prc, DataPror_Prc, DtIdxParc_Prc, DtJurParc_Prc and DtParc_Prc get no SQL
                ' type anywhere in this file; only the later DataCad_Prc,
                ' DataIniPeriodoAluguel_prc and DataSegJuros_prc are typed as DateTime.
                Return "Data_Prc"
            End Get
        End Property
        Public ReadOnly Property Valor_Prc() As String
            Get
                Return "Valor_Prc"
            End Get
        End Property
        Public ReadOnly Property Status_Prc() As String
            Get
                Return "Status_Prc"
            End Get
        End Property
        Public ReadOnly Property EmBanco_Prc() As String
            Get
                Return "EmBanco_Prc"
            End Get
        End Property
        Public ReadOnly Property Origem_Prc() As String
            Get
                Return "Origem_Prc"
            End Get
        End Property
        Public ReadOnly Property Cliente_Prc() As String
            Get
                Return "Cliente_Prc"
            End Get
        End Property
        Public ReadOnly Property DataPror_Prc() As String
            Get
                Return "DataPror_Prc"
            End Get
        End Property
        Public ReadOnly Property JurosParc_Prc() As String
            Get
                Return "JurosParc_Prc"
            End Get
        End Property
        Public ReadOnly Property ComoParc_Prc() As String
            Get
                Return "ComoParc_Prc"
            End Get
        End Property
        Public ReadOnly Property IdxReaj_Prc() As String
            Get
                Return "IdxReaj_Prc"
            End Get
        End Property
        Public ReadOnly Property AmortParc_Prc() As String
            Get
                Return "AmortParc_Prc"
            End Get
        End Property
        Public ReadOnly Property BegEndParc_Prc() As String
            Get
                Return "BegEndParc_Prc"
            End Get
        End Property
        Public ReadOnly Property DtIdxParc_Prc() As String
            Get
                Return "DtIdxParc_Prc"
            End Get
        End Property
        Public ReadOnly Property DtJurParc_Prc() As String
            Get
                Return "DtJurParc_Prc"
            End Get
        End Property
        Public ReadOnly Property Cap_Prc() As String
            Get
                ' Cap_Prc is only a name here; unlike the twelve Cap* columns after it, it has no
                ' VarChar 30 parameter in this file.
                Return "Cap_Prc"
            End Get
        End Property
        Public ReadOnly Property TotParc_Prc() As String
            Get
                Return "TotParc_Prc"
            End Get
        End Property
        Public ReadOnly Property DtParc_Prc() As String
            Get
                Return "DtParc_Prc"
            End Get
        End Property
        Public ReadOnly Property ValorResiduo_Prc() As String
            Get
                Return "ValorResiduo_Prc"
            End Get
        End Property
        Public ReadOnly Property GrupoIdx_Prc() As String
            Get
                Return "GrupoIdx_Prc"
            End Get
        End Property
        Public ReadOnly Property GrupoParc_Prc() As String
            Get
                Return "GrupoParc_Prc"
            End Get
        End Property
        Public ReadOnly Property StatusCbr_Prc() As String
            Get
                Return "StatusCbr_Prc"
            End Get
        End Property
        ''' <summary>
        ''' From CapCorrecaoAtr_Prc to the end, every name has a matching "@" parameter in the
        ''' Parameters class above, in the same order. The names before this point have no parameter
        ''' there.
        ''' </summary>
        Public ReadOnly Property CapCorrecaoAtr_Prc() As String
            Get
                ' The matching parameter "@CapCorrecaoAtr_Prc" is VarChar 30, so a value read
                ' under this name and written back through it must fit in 30 characters.
                Return "CapCorrecaoAtr_Prc"
            End Get
        End Property
        Public ReadOnly Property CapJuros_Prc() As String
            Get
                Return "CapJuros_Prc"
            End Get
        End Property
        Public ReadOnly Property CapCorrecao_Prc() As String
            Get
                Return "CapCorrecao_Prc"
            End Get
        End Property
        Public ReadOnly Property CapMulta_Prc() As String
            Get
                Return "CapMulta_Prc"
            End Get
        End Property
        Public ReadOnly Property CapJurosAtr_Prc() As String
            Get
                Return "CapJurosAtr_Prc"
            End Get
        End Property
        Public ReadOnly Property CapAcrescimo_Prc() As String
            Get
                Return "CapAcrescimo_Prc"
            End Get
        End Property
        Public ReadOnly Property CapDesconto_Prc() As String
            Get
                Return "CapDesconto_Prc"
            End Get
        End Property
        Public ReadOnly Property Anexos_Prc() As String
            Get
                ' The matching parameter is TinyInt, so a value held under Anexos_Prc and passed
                ' back through "@Anexos_Prc" must lie between 0 and 255.
                Return "Anexos_Prc"
            End Get
        End Property
        Public ReadOnly Property CapDescontoAntec_Prc() As String
            Get
                Return "CapDescontoAntec_Prc"
            End Get
        End Property
        Public ReadOnly Property CapTaxaBol_prc() As String
            Get
                ' Both this literal and the parameter "@CapTaxaBol_prc" use lowercase "_prc", and
                ' they must stay identical apart from the "@".
                Return "CapTaxaBol_prc"
            End Get
        End Property
        Public ReadOnly Property ValorTaxaBol_prc() As String
            Get
                ' Its parameter is adDouble with 18 and 6, so the value goes back as a binary
                ' double rather than as text.
                Return "ValorTaxaBol_prc"
            End Get
        End Property
        Public ReadOnly Property NumCtp_prc() As String
            Get
                ' The matching "@NumCtp_prc" parameter is Int, so values outside the 32-bit signed
                ' range do not fit.
                Return "NumCtp_prc"
            End Get
        End Property
        Public ReadOnly Property OrigemCusta_prc() As String
            Get
                Return "OrigemCusta_prc"
            End Get
        End Property
        Public ReadOnly Property CobrarMulta_prc() As String
            Get
                Return "CobrarMulta_prc"
            End Get
        End Property
        Public ReadOnly Property CobrarJurosAtr_prc() As String
            Get
                Return "CobrarJurosAtr_prc"
            End Get
        End Property
        Public ReadOnly Property CobrarTxAdm_prc() As String
            Get
                Return "CobrarTxAdm_prc"
            End Get
        End Property
        Public ReadOnly Property CobrarImposto_prc() As String
            Get
                Return "CobrarImposto_prc"
            End Get
        End Property
        Public ReadOnly Property CobrarCorrecao_prc() As String
            Get
                Return "CobrarCorrecao_prc"
            End Get
        End Property
        Public ReadOnly Property CobrarCPMF_prc() As String
            Get
                Return "CobrarCPMF_prc"
            End Get
        End Property
        Public ReadOnly Property RepassarLocador_prc() As String
            Get
                Return "RepassarLocador_prc"
            End Get
        End Property
        Public ReadOnly Property ValDescontoCusta_prc() As String
            Get
                Return "ValDescontoCusta_prc"
            End Get
        End Property
        Public ReadOnly Property CapDescontoCusta_prc() As String
            Get
                Return "CapDescontoCusta_prc"
            End Get
        End Property
        Public ReadOnly Property ValDescontoImposto_prc() As String
            Get
                Return "ValDescontoImposto_prc"
            End Get
        End Property
        Public ReadOnly Property TotParcGrupo_prc() As String
            Get
                Return "TotParcGrupo_prc"
            End Get
        End Property
        Public ReadOnly Property DataCad_Prc() As String
            Get
                Return "DataCad_Prc"
            End Get
        End Property
        Public ReadOnly Property DtJurosComJuros_Prc() As String
            Get
                Return "DtJurosComJuros_Prc"
            End Get
        End Property
        Public ReadOnly Property Obs_Prc() As String
            Get
                Return "Obs_Prc"
            End Get
        End Property
        Public ReadOnly Property DataIniPeriodoAluguel_prc() As String
            Get
                Return "DataIniPeriodoAluguel_prc"
            End Get
        End Property
        Public ReadOnly Property CapRepasse_Prc() As String
            Get
                Return "CapRepasse_Prc"
            End Get
        End Property
        Public ReadOnly Property NumeroBanco_prc() As String
            Get
                ' "@NumeroBanco_prc" is SmallInt, so a value above 32767 cannot be sent back
                ' through the parameter for this name.
                Return "NumeroBanco_prc"
            End Get
        End Property
        Public ReadOnly Property ContaBanco_prc() As String
            Get
                ' "@ContaBanco_prc" is VarChar 20, so the text under this column must stay within
                ' 20 characters to be passed back.
                Return "ContaBanco_prc"
            End Get
        End Property
        Public ReadOnly Property NumPcb_prc() As String
            Get
                Return "NumPcb_prc"
            End Get
        End Property
        Public ReadOnly Property DataSegJuros_prc() As String
            Get
                Return "DataSegJuros_prc"
            End Get
        End Property
        Public ReadOnly Property PorcSegJuros_prc() As String
            Get
                Return "PorcSegJuros_prc"
            End Get
        End Property
        Public ReadOnly Property CarenciaAtraso_prc() As String
            Get
                Return "CarenciaAtraso_prc"
            End Get
        End Property
        Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As String
            Get
                Return "CarenciaAtrasoCorrecao_prc"
            End Get
        End Property
        Public ReadOnly Property CobrarJurosProRata_prc() As String
            Get
                Return "CobrarJurosProRata_prc"
            End Get
        End Property
        Public ReadOnly Property TipoSeguro_prc() As String
            Get
                Return "TipoSeguro_prc"
            End Get
        End Property
        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As String
            Get
                Return "CobrarJurosProRataPrimeiroMes_prc"
            End Get
        End Property
        Public ReadOnly Property CapDescontoCondicional_prc() As String
            Get
                Return "CapDescontoCondicional_prc"
            End Get
        End Property
        Public ReadOnly Property Renegociada_prc() As String
            Get
                Return "Renegociada_prc"
            End Get
        End Property
        Public ReadOnly Property NumMdrPreferencial_prc() As String
            Get
                ' NumMdrPreferencial_prc is the last name; its "@" parameter is Int and also last,
                ' so the two lists end together.
                Return "NumMdrPreferencial_prc"
            End Get
        End Property

    End Class 'Fim Classe ColumnNames

End Class 'Fim Classe
