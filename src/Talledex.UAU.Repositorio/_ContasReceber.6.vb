' Supplies two fixed lookup sets for one receivables table inside an abstract, partial entity
' class derived from DAL.SqlClientEntity. Parameters turns each column into an ADO parameter
' description on demand, passing a @-prefixed name, a type and a size or two numeric arguments to
' DAL.UAUADODBUtil.CriaADODBAParameter. ContasReceberColumnNames returns the same columns as plain
' name strings for COM callers and .NET code alike. No state is held anywhere: every getter builds
' or returns its value afresh, so members can be read in any order. The two lists are kept in step
' only by hand, since nothing in the code ties a parameter to its column name.
Partial Public MustInherit Class _ContasReceber

    Inherits DAL.SqlClientEntity

#Region " Parameters "
    Partial Public Class Parameters

        ''' <summary>
        ''' Nothing is cached here: every read calls the factory again, so keep the object from one
        ''' read while setting its value and adding it to a command. Fixed-width types (DateTime,
        ''' SmallInt, TinyInt, Int, Bit) pass 0 as the size. Only the VarChar entries carry a real
        ''' length.
        ''' </summary>
        Public Shared ReadOnly Property DtJurParc_Prc As UAUADODB.Parameter
            Get
                ' SQL Server DateTime accepts dates from 1 January 1753 to 31 December 9999, so a
                ' .NET DateTime.MinValue (year 1) falls outside this type's range and cannot be
                ' stored through it.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtJurParc_Prc", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Read once, set Value, then append: reading Cap_Prc a second time yields a different
        ''' object that has no value yet.
        ''' </summary>
        Public Shared ReadOnly Property Cap_Prc As UAUADODB.Parameter
            Get
                ' VarChar with size 30: a value longer than 30 characters exceeds the declared
                ' size. The other Cap entries share the same 30-character limit.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Cap_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property TotParc_Prc As UAUADODB.Parameter
            Get
                ' SmallInt holds -32768 to 32767. A count above 32767 does not fit this
                ' declaration.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TotParc_Prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtParc_Prc As UAUADODB.Parameter
            Get
                ' SQL Server DateTime keeps time only in steps of .000, .003 or .007 seconds, so
                ' 12:00:00.002 sent through this parameter is held as 12:00:00.003.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtParc_Prc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorResiduo_Prc As UAUADODB.Parameter
            Get
                ' Unlike the SqlDbType entries, this uses the ADO DataTypeEnum overload, which
                ' takes two numeric arguments instead of one size. Whatever 18 and 6 mean to the
                ' factory, adDouble is a binary floating-point double, so a value such as 0.1 is
                ' not held exactly.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValorResiduo_Prc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoIdx_Prc As UAUADODB.Parameter
            Get
                ' SmallInt is signed, so -1 fits here while 40000 does not, the same bounds as
                ' TotParc_Prc.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@GrupoIdx_Prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoParc_Prc As UAUADODB.Parameter
            Get
                ' GrupoParc_Prc and GrupoIdx_Prc are separate SmallInt parameters with their own
                ' names; when copying one to make the other, the name string is the only part that
                ' must change.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@GrupoParc_Prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusCbr_Prc As UAUADODB.Parameter
            Get
                ' Declared at 255 characters, wider than the 30 used by the Cap entries.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@StatusCbr_Prc", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property CapCorrecaoAtr_Prc As UAUADODB.Parameter
            Get
                ' VarChar is a non-Unicode type, so characters outside the database code page may
                ' not arrive intact; 30 characters fit the declared size, 31 do not.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoAtr_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapJuros_Prc As UAUADODB.Parameter
            Get
                ' The size is this entry's own third argument, so widening one Cap column means
                ' editing that entry alone; the other Cap entries keep 30.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapJuros_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapCorrecao_Prc As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapMulta_Prc As UAUADODB.Parameter
            Get
                ' CapMulta_Prc and CobrarMulta_prc share a word but not a type: this one is
                ' VarChar(30), the Cobrar one TinyInt, so each takes its own kind of value.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapMulta_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapJurosAtr_Prc As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapJurosAtr_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapAcrescimo_Prc As UAUADODB.Parameter
            Get
                ' Same VarChar(30) declaration as every other Cap entry in this block.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapAcrescimo_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapDesconto_Prc As UAUADODB.Parameter
            Get
                ' Four Desconto entries are VarChar(30): CapDesconto, CapDescontoAntec,
                ' CapDescontoCusta and CapDescontoCondicional. The two Val Desconto entries are
                ' adDouble instead.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapDesconto_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Prc As UAUADODB.Parameter
            Get
                ' SQL Server TinyInt holds 0 to 255 with no negatives. This applies to every
                ' TinyInt flag and code in this class.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoAntec_Prc As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapDescontoAntec_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapTaxaBol_prc As UAUADODB.Parameter
            Get
                ' The first entry whose name ends in lowercase _prc. Both suffix spellings appear
                ' from here to the end, so copy the suffix from the matching ColumnNames property,
                ' not from the entry just above.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapTaxaBol_prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTaxaBol_prc As UAUADODB.Parameter
            Get
                ' Of the five adDouble entries in this class, four pass 18 and 6; only
                ' PorcSegJuros_prc passes different arguments.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTaxaBol_prc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumCtp_prc As UAUADODB.Parameter
            Get
                ' Int is 32-bit, from -2147483648 to 2147483647.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumCtp_prc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemCusta_prc As UAUADODB.Parameter
            Get
                ' TinyInt stops at 255, so a code of 256 or -1 does not fit this declaration.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@OrigemCusta_prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarMulta_prc As UAUADODB.Parameter
            Get
                ' The flags from CobrarMulta_prc through RepassarLocador_prc are all TinyInt.
                ' CInt(True) in VB gives -1, which TinyInt cannot hold, so a Boolean has to be
                ' passed as 1 or 0 explicitly.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarMulta_prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosAtr_prc As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosAtr_prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarTxAdm_prc As UAUADODB.Parameter
            Get
                ' Same TinyInt declaration as the other Cobrar flags in this run, so the 0 to 255
                ' range applies.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarTxAdm_prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarImposto_prc As UAUADODB.Parameter
            Get
                ' CobrarImposto_prc is a TinyInt flag, while the related ValDescontoImposto_prc
                ' further down carries an adDouble amount.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarImposto_prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarCorrecao_prc As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarCorrecao_prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarCPMF_prc As UAUADODB.Parameter
            Get
                ' TinyInt like its neighbours; the value still has to be passed when the command
                ' expects this parameter.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarCPMF_prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RepassarLocador_prc As UAUADODB.Parameter
            Get
                ' Last TinyInt in the run of flags. The related CapRepasse_Prc further down is
                ' VarChar(30), so the two are never interchangeable.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@RepassarLocador_prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValDescontoCusta_prc As UAUADODB.Parameter
            Get
                ' Double arithmetic drifts: adding 0.1 three times gives 0.30000000000000004, so
                ' totals built from these amounts should be compared with a tolerance rather than
                ' with equality.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValDescontoCusta_prc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoCusta_prc As UAUADODB.Parameter
            Get
                ' Fourth Desconto text entry, again VarChar(30).
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapDescontoCusta_prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property ValDescontoImposto_prc As UAUADODB.Parameter
            Get
                ' Another adDouble with 18 and 6, declared exactly like ValDescontoCusta_prc.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValDescontoImposto_prc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property TotParcGrupo_prc As UAUADODB.Parameter
            Get
                ' Like TotParc_Prc, a SmallInt, so a group total above 32767 does not fit.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TotParcGrupo_prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Prc As UAUADODB.Parameter
            Get
                ' SQL Server DateTime has no time-zone part, so a local and a UTC .NET DateTime
                ' carrying the same clock time arrive as the same value.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_Prc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtJurosComJuros_Prc As UAUADODB.Parameter
            Get
                ' Despite the Dt prefix, this is declared TinyInt, not DateTime, so it takes a
                ' small integer rather than a date.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_Prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_Prc As UAUADODB.Parameter
            Get
                ' 4000 characters is the largest declared size in this class.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Obs_Prc", SqlDbType.VarChar, 4000)
            End Get
        End Property

        Public Shared ReadOnly Property DataIniPeriodoAluguel_prc As UAUADODB.Parameter
            Get
                ' Subject to the same 1753 lower bound and .003-second time steps as the other
                ' DateTime entries.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataIniPeriodoAluguel_prc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapRepasse_Prc As UAUADODB.Parameter
            Get
                ' CapRepasse_Prc is text up to 30 characters, unlike the TinyInt flag
                ' RepassarLocador_prc.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapRepasse_Prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroBanco_prc As UAUADODB.Parameter
            Get
                ' Declared SmallInt, so any value above 32767 does not fit, and leading zeros are
                ' not kept.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaBanco_prc As UAUADODB.Parameter
            Get
                ' The account is carried as VarChar(20) text, while NumeroBanco is SmallInt.
                ' Leading zeros or non-digits survive only in this one.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ContaBanco_prc", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property NumPcb_prc As UAUADODB.Parameter
            Get
                ' Same 32-bit Int declaration as NumCtp_prc; a value that needs Long on the .NET
                ' side does not fit.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumPcb_prc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataSegJuros_prc As UAUADODB.Parameter
            Get
                ' DateTime again; a date before 1753 falls outside the range this declaration
                ' accepts.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_prc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSegJuros_prc As UAUADODB.Parameter
            Get
                ' The last argument here is 15, against 6 on the other adDouble entries. Copying a
                ' neighbouring line over this one would change it.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_prc", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtraso_prc As UAUADODB.Parameter
            Get
                ' SmallInt is signed, so the declaration itself accepts a negative value such as
                ' -5 as readily as a positive one.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_prc As UAUADODB.Parameter
            Get
                ' Declared the same as CarenciaAtraso_prc, a separate SmallInt parameter with its
                ' own name.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosProRata_prc As UAUADODB.Parameter
            Get
                ' This Cobrar entry is SmallInt, while the other Cobrar entries above are TinyInt
                ' and the PrimeiroMes entry below is Bit. Each caller must supply a value that
                ' fits this entry's own type.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_prc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoSeguro_prc As UAUADODB.Parameter
            Get
                ' TinyInt code from 0 to 255, placed between the two CobrarJurosProRata entries,
                ' which use SmallInt and Bit.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoSeguro_prc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_prc As UAUADODB.Parameter
            Get
                ' Bit carries only 0 or 1, so any other integer does not fit the declared type.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_prc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoCondicional_prc As UAUADODB.Parameter
            Get
                ' Same VarChar(30) declaration as the other three Desconto text entries.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapDescontoCondicional_prc", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property NumMdrPreferencial_prc As UAUADODB.Parameter
            Get
                ' Last parameter in the block; its name string matches the final ColumnNames
                ' property, which keeps both lists ending on the same column.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumMdrPreferencial_prc", SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region

#Region " ContasReceberColumnNames "

    ''' <summary>
    ''' ComClass publishes the public instance members of this class to COM clients, so each
    ''' property below is part of that COM interface. Renaming or removing one changes what existing
    ''' COM callers bind to. Shared members would not be visible to them, which is why these are
    ''' instance properties.
    ''' </summary>
    <ComClass()>
    Public Class ContasReceberColumnNames

        ''' <summary>
        ''' COM can only create the class through a public constructor with no arguments. Adding
        ''' parameters to it or removing it stops COM clients from creating instances.
        ''' </summary>
        Public Sub New()
            ' The class has no Inherits clause, so the base is Object and this call adds nothing
            ' beyond an implicit constructor.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each property returns its own name exactly, casing included, so a rename has to change
        ''' the property and the string together. The mix of _Prc and _prc follows each column as
        ''' written and must not be normalised.
        ''' </summary>
        Public ReadOnly Property NumParc_Prc As String
            Get
                ' The names from NumParc_Prc through DtIdxParc_Prc have no entry in the Parameters
                ' block above, so their SQL types are not described there.
                Return "NumParc_Prc"
            End Get
        End Property

        Public ReadOnly Property Tipo_Prc As String
            Get
                Return "Tipo_Prc"
            End Get
        End Property

        Public ReadOnly Property NumParcGer_Prc As String
            Get
                Return "NumParcGer_Prc"
            End Get
        End Property

        Public ReadOnly Property Empresa_prc As String
            Get
                ' The value is a string literal, and .NET strings are immutable, so callers can
                ' hold on to the result.
                Return "Empresa_prc"
            End Get
        End Property

        Public ReadOnly Property Obra_Prc As String
            Get
                Return "Obra_Prc"
            End Get
        End Property

        Public ReadOnly Property NumVend_prc As String
            Get
                Return "NumVend_prc"
            End Get
        End Property

        Public ReadOnly Property Data_Prc As String
            Get
                Return "Data_Prc"
            End Get
        End Property

        Public ReadOnly Property Valor_Prc As String
            Get
                ' Only the name is available here; unlike the later columns, the Parameters block
                ' gives no type for Valor_Prc.
                Return "Valor_Prc"
            End Get
        End Property

        Public ReadOnly Property Status_Prc As String
            Get
                Return "Status_Prc"
            End Get
        End Property

        Public ReadOnly Property EmBanco_Prc As String
            Get
                Return "EmBanco_Prc"
            End Get
        End Property

        Public ReadOnly Property Origem_Prc As String
            Get
                Return "Origem_Prc"
            End Get
        End Property

        Public ReadOnly Property Cliente_Prc As String
            Get
                ' Cliente_Prc returns a fixed literal; the getter neither looks anything up nor
                ' depends on other members.
                Return "Cliente_Prc"
            End Get
        End Property

        Public ReadOnly Property DataPror_Prc As String
            Get
                Return "DataPror_Prc"
            End Get
        End Property

        Public ReadOnly Property JurosParc_Prc As String
            Get
                Return "JurosParc_Prc"
            End Get
        End Property

        Public ReadOnly Property ComoParc_Prc As String
            Get
                Return "ComoParc_Prc"
            End Get
        End Property

        Public ReadOnly Property IdxReaj_Prc As String
            Get
                ' The text is returned exactly as written, with no prefix or trimming.
                Return "IdxReaj_Prc"
            End Get
        End Property

        Public ReadOnly Property AmortParc_Prc As String
            Get
                Return "AmortParc_Prc"
            End Get
        End Property

        Public ReadOnly Property BegEndParc_Prc As String
            Get
                Return "BegEndParc_Prc"
            End Get
        End Property

        Public ReadOnly Property DtIdxParc_Prc As String
            Get
                ' Last name with no Parameters counterpart; the next property starts the run that
                ' lines up with that block.
                Return "DtIdxParc_Prc"
            End Get
        End Property

        ''' <summary>
        ''' From here on the names match the Parameters entries above one for one and in the same
        ''' order, without the @ prefix. A column added to one list stays consistent only if the
        ''' other gets the same entry.
        ''' </summary>
        Public ReadOnly Property DtJurParc_Prc As String
            Get
                ' Pairs with @DtJurParc_Prc, declared DateTime in Parameters.
                Return "DtJurParc_Prc"
            End Get
        End Property

        Public ReadOnly Property Cap_Prc As String
            Get
                Return "Cap_Prc"
            End Get
        End Property

        Public ReadOnly Property TotParc_Prc As String
            Get
                Return "TotParc_Prc"
            End Get
        End Property

        Public ReadOnly Property DtParc_Prc As String
            Get
                Return "DtParc_Prc"
            End Get
        End Property

        Public ReadOnly Property ValorResiduo_Prc As String
            Get
                ' Pairs with the first adDouble parameter, which uses 18 and 6.
                Return "ValorResiduo_Prc"
            End Get
        End Property

        Public ReadOnly Property GrupoIdx_Prc As String
            Get
                Return "GrupoIdx_Prc"
            End Get
        End Property

        Public ReadOnly Property GrupoParc_Prc As String
            Get
                Return "GrupoParc_Prc"
            End Get
        End Property

        Public ReadOnly Property StatusCbr_Prc As String
            Get
                Return "StatusCbr_Prc"
            End Get
        End Property

        Public ReadOnly Property CapCorrecaoAtr_Prc As String
            Get
                Return "CapCorrecaoAtr_Prc"
            End Get
        End Property

        Public ReadOnly Property CapJuros_Prc As String
            Get
                Return "CapJuros_Prc"
            End Get
        End Property

        Public ReadOnly Property CapCorrecao_Prc As String
            Get
                Return "CapCorrecao_Prc"
            End Get
        End Property

        Public ReadOnly Property CapMulta_Prc As String
            Get
                Return "CapMulta_Prc"
            End Get
        End Property

        Public ReadOnly Property CapJurosAtr_Prc As String
            Get
                Return "CapJurosAtr_Prc"
            End Get
        End Property

        Public ReadOnly Property CapAcrescimo_Prc As String
            Get
                Return "CapAcrescimo_Prc"
            End Get
        End Property

        Public ReadOnly Property CapDesconto_Prc As String
            Get
                Return "CapDesconto_Prc"
            End Get
        End Property

        Public ReadOnly Property Anexos_Prc As String
            Get
                Return "Anexos_Prc"
            End Get
        End Property

        Public ReadOnly Property CapDescontoAntec_Prc As String
            Get
                Return "CapDescontoAntec_Prc"
            End Get
        End Property

        Public ReadOnly Property CapTaxaBol_prc As String
            Get
                Return "CapTaxaBol_prc"
            End Get
        End Property

        Public ReadOnly Property ValorTaxaBol_prc As String
            Get
                ' Counterpart of the adDouble ValorTaxaBol_prc parameter, with the same lowercase
                ' suffix.
                Return "ValorTaxaBol_prc"
            End Get
        End Property

        Public ReadOnly Property NumCtp_prc As String
            Get
                Return "NumCtp_prc"
            End Get
        End Property

        Public ReadOnly Property OrigemCusta_prc As String
            Get
                Return "OrigemCusta_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarMulta_prc As String
            Get
                ' Its parameter is TinyInt, so values read from this column follow the 0 to 255
                ' range.
                Return "CobrarMulta_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosAtr_prc As String
            Get
                Return "CobrarJurosAtr_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarTxAdm_prc As String
            Get
                Return "CobrarTxAdm_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarImposto_prc As String
            Get
                Return "CobrarImposto_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarCorrecao_prc As String
            Get
                Return "CobrarCorrecao_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_prc As String
            Get
                Return "CobrarCPMF_prc"
            End Get
        End Property

        Public ReadOnly Property RepassarLocador_prc As String
            Get
                Return "RepassarLocador_prc"
            End Get
        End Property

        Public ReadOnly Property ValDescontoCusta_prc As String
            Get
                Return "ValDescontoCusta_prc"
            End Get
        End Property

        Public ReadOnly Property CapDescontoCusta_prc As String
            Get
                Return "CapDescontoCusta_prc"
            End Get
        End Property

        Public ReadOnly Property ValDescontoImposto_prc As String
            Get
                Return "ValDescontoImposto_prc"
            End Get
        End Property

        Public ReadOnly Property TotParcGrupo_prc As String
            Get
                Return "TotParcGrupo_prc"
            End Get
        End Property

        Public ReadOnly Property DataCad_Prc As String
            Get
                Return "DataCad_Prc"
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_Prc As String
            Get
                ' Pairs with the TinyInt parameter of the same name, so this column holds a small
                ' integer.
                Return "DtJurosComJuros_Prc"
            End Get
        End Property

        Public ReadOnly Property Obs_Prc As String
            Get
                Return "Obs_Prc"
            End Get
        End Property

        Public ReadOnly Property DataIniPeriodoAluguel_prc As String
            Get
                Return "DataIniPeriodoAluguel_prc"
            End Get
        End Property

        Public ReadOnly Property CapRepasse_Prc As String
            Get
                Return "CapRepasse_Prc"
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_prc As String
            Get
                Return "NumeroBanco_prc"
            End Get
        End Property

        Public ReadOnly Property ContaBanco_prc As String
            Get
                ' Counterpart of the only VarChar(20) parameter in the class.
                Return "ContaBanco_prc"
            End Get
        End Property

        Public ReadOnly Property NumPcb_prc As String
            Get
                Return "NumPcb_prc"
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_prc As String
            Get
                Return "DataSegJuros_prc"
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_prc As String
            Get
                ' Pairs with the one adDouble parameter declared with 18 and 15.
                Return "PorcSegJuros_prc"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_prc As String
            Get
                Return "CarenciaAtraso_prc"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_prc As String
            Get
                Return "CarenciaAtrasoCorrecao_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_prc As String
            Get
                ' Pairs with a SmallInt parameter, not TinyInt like the earlier Cobrar columns.
                Return "CobrarJurosProRata_prc"
            End Get
        End Property

        Public ReadOnly Property TipoSeguro_prc As String
            Get
                Return "TipoSeguro_prc"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc As String
            Get
                ' Counterpart of the only Bit parameter, so the column carries 0 or 1.
                Return "CobrarJurosProRataPrimeiroMes_prc"
            End Get
        End Property

        Public ReadOnly Property CapDescontoCondicional_prc As String
            Get
                Return "CapDescontoCondicional_prc"
            End Get
        End Property

        Public ReadOnly Property NumMdrPreferencial_prc As String
            Get
                ' Final column name, matching the final parameter; an addition to either list
                ' belongs at the end of both to keep the order parallel.
                Return "NumMdrPreferencial_prc"
            End Get
        End Property

    End Class
#End Region

End Class
