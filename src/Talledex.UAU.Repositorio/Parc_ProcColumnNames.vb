' Supplies the column names of one table as strings through read-only instance properties of the
' nested Parc_ProcColumnNames class, so callers can name a column by property instead of typing
' the literal. Each getter returns a fixed literal spelled exactly like its own property name,
' including the case of the _Proc or _proc suffix. No getter reads a field, so the value is the
' same on every call and for every instance. The properties share no state and can be read in any
' order. Being public and nested inside the partial class _Parc_Proc, the class is reached as
' _Parc_Proc.Parc_ProcColumnNames.
Partial Public Class _Parc_Proc
    <ComClass()> _
    Partial Public Class Parc_ProcColumnNames

        ''' <summary>
        ''' Parc_ProcColumnNames returns each column name of the installment table as a fixed
        ''' string, so callers can refer to columns by property rather than by literal. The class is
        ''' marked ComClass, and these are instance properties, so a COM client reads them from an
        ''' instance rather than through the type. Each string must stay identical to the literal
        ''' used in GetInfoData and to the parameter name without its "@". A renamed column needs
        ''' all three changed together.
        ''' </summary>
        Public ReadOnly Property Empresa_proc() As String
            Get
                ' The compiler does not tie this literal to the property name, so renaming the
                ' property leaves the returned string unchanged. Both must be edited together.
                Return "Empresa_proc"
            End Get
        End Property
        Public ReadOnly Property Obra_Proc() As String
            Get
                ' Obra_Proc and ObraFisc_Proc further down are two distinct names, so keep them
                ' apart when mapping columns.
                Return "Obra_Proc"
            End Get
        End Property
        Public ReadOnly Property Num_Proc() As String
            Get
                ' Num_Proc, NumParc_Proc and NumReg_Proc all begin with Num but are three separate
                ' names. Only this one has nothing between Num and the suffix.
                Return "Num_Proc"
            End Get
        End Property
        Public ReadOnly Property NumParc_Proc() As String
            Get
                Return "NumParc_Proc"
            End Get
        End Property
        Public ReadOnly Property DtVencParc_Proc() As String
            Get
                ' DtVencParc_Proc and DtPagParc_Proc on the next property differ only in the
                ' middle segment, so copying one to make the other needs that segment changed.
                Return "DtVencParc_Proc"
            End Get
        End Property
        Public ReadOnly Property DtPagParc_Proc() As String
            Get
                Return "DtPagParc_Proc"
            End Get
        End Property
        Public ReadOnly Property ValorParc_Proc() As String
            Get
                Return "ValorParc_Proc"
            End Get
        End Property
        Public ReadOnly Property ProvParc_Proc() As String
            Get
                Return "ProvParc_Proc"
            End Get
        End Property
        Public ReadOnly Property VlDocFisc_Proc() As String
            Get
                ' VlDocFisc_Proc, DocFiscal_Proc and DtDocFisc_Proc are three separate names. Note
                ' that Fisc is abbreviated here but spelled Fiscal in DocFiscal_Proc.
                Return "VlDocFisc_Proc"
            End Get
        End Property
        ''' <summary>
        ''' StatusParc_proc, BanContParc_proc and TipopagParc_proc keep the lowercase _proc suffix,
        ''' as does Empresa_proc above. Writing _Proc here gives a different string from the one
        ''' GetInfoData passes to IsColumnNull.
        ''' </summary>
        Public ReadOnly Property StatusParc_proc() As String
            Get
                Return "StatusParc_proc"
            End Get
        End Property
        Public ReadOnly Property BanContParc_proc() As String
            Get
                Return "BanContParc_proc"
            End Get
        End Property
        Public ReadOnly Property Conta_Proc() As String
            Get
                ' Conta_Proc keeps the uppercase suffix although both of its neighbours end in
                ' lowercase _proc, so copying a neighbour's suffix would change this string.
                Return "Conta_Proc"
            End Get
        End Property
        Public ReadOnly Property TipopagParc_proc() As String
            Get
                Return "TipopagParc_proc"
            End Get
        End Property
        Public ReadOnly Property PrioParc_Proc() As String
            Get
                Return "PrioParc_Proc"
            End Get
        End Property
        Public ReadOnly Property UsrConfDt_Proc() As String
            Get
                ' The Dt, Vl and Qdade names here pair with DataConfDt_Proc, DataConfVl_Proc and
                ' DataConfQdade_Proc below. UsrConfEmiss_Proc has no such partner, so building
                ' names by swapping Usr for Data would produce DataConfEmiss_Proc, which no
                ' property here returns.
                Return "UsrConfDt_Proc"
            End Get
        End Property
        Public ReadOnly Property UsrConfVl_Proc() As String
            Get
                Return "UsrConfVl_Proc"
            End Get
        End Property
        Public ReadOnly Property UsrConfQdade_Proc() As String
            Get
                Return "UsrConfQdade_Proc"
            End Get
        End Property
        Public ReadOnly Property UsrConfEmiss_Proc() As String
            Get
                Return "UsrConfEmiss_Proc"
            End Get
        End Property
        Public ReadOnly Property Conf_Proc() As String
            Get
                ' Conf_Proc and ConfEmissao_Proc are separate names, and the second spells Emissao
                ' in full, unlike UsrConfEmiss_Proc above.
                Return "Conf_Proc"
            End Get
        End Property
        Public ReadOnly Property ConfEmissao_Proc() As String
            Get
                Return "ConfEmissao_Proc"
            End Get
        End Property
        Public ReadOnly Property TipoChq_Proc() As String
            Get
                ' Chq sits at the end of TipoChq_Proc but at the start of ChqNome_Proc, so the two
                ' names do not follow one pattern.
                Return "TipoChq_Proc"
            End Get
        End Property
        Public ReadOnly Property ChqNome_Proc() As String
            Get
                Return "ChqNome_Proc"
            End Get
        End Property
        Public ReadOnly Property AcrescParc_Proc() As String
            Get
                ' AcrescParc_Proc and DescParc_Proc share the Parc segment but have different
                ' prefixes, and each has its own property.
                Return "AcrescParc_Proc"
            End Get
        End Property
        Public ReadOnly Property DescParc_Proc() As String
            Get
                Return "DescParc_Proc"
            End Get
        End Property
        ''' <summary>
        ''' GetInfoData reads DocEntreg_Proc without a null test, but the name is listed here like
        ''' any other column.
        ''' </summary>
        Public ReadOnly Property DocEntreg_Proc() As String
            Get
                Return "DocEntreg_Proc"
            End Get
        End Property
        Public ReadOnly Property DataConfDt_Proc() As String
            Get
                ' DataConfDt_Proc, DataConfVl_Proc and DataConfQdade_Proc match the suffixes of
                ' the UsrConf names above letter for letter, including the uppercase Q in Qdade.
                Return "DataConfDt_Proc"
            End Get
        End Property
        Public ReadOnly Property DataConfVl_Proc() As String
            Get
                Return "DataConfVl_Proc"
            End Get
        End Property
        Public ReadOnly Property DataConfQdade_Proc() As String
            Get
                Return "DataConfQdade_Proc"
            End Get
        End Property
        Public ReadOnly Property CodigoBarra_Proc() As String
            Get
                ' CodigoBarra_Proc and CodigoCedente_Proc spell Codigo in full, while
                ' CodPesNovoBeneficiario_proc below shortens it to Cod.
                Return "CodigoBarra_Proc"
            End Get
        End Property
        Public ReadOnly Property StatusBoleto_Proc() As String
            Get
                Return "StatusBoleto_Proc"
            End Get
        End Property
        Public ReadOnly Property Grupo_Proc() As String
            Get
                Return "Grupo_Proc"
            End Get
        End Property
        Public ReadOnly Property DocFiscal_Proc() As String
            Get
                Return "DocFiscal_Proc"
            End Get
        End Property
        Public ReadOnly Property ObsPag_Proc() As String
            Get
                ' ObsPag_Proc and ObsEntreg_Proc use Entreg, as does DocEntreg_Proc, but
                ' EndEntr_Proc below shortens it to Entr. Check each spelling separately.
                Return "ObsPag_Proc"
            End Get
        End Property
        Public ReadOnly Property ObsEntreg_Proc() As String
            Get
                Return "ObsEntreg_Proc"
            End Get
        End Property
        Public ReadOnly Property DtDocFisc_Proc() As String
            Get
                Return "DtDocFisc_Proc"
            End Get
        End Property
        Public ReadOnly Property DtEnvio_Proc() As String
            Get
                Return "DtEnvio_Proc"
            End Get
        End Property
        Public ReadOnly Property AgCedente_Proc() As String
            Get
                ' AgCedente_Proc and CodigoCedente_Proc are separate names and do not share one
                ' property.
                Return "AgCedente_Proc"
            End Get
        End Property
        Public ReadOnly Property CodigoCedente_Proc() As String
            Get
                Return "CodigoCedente_Proc"
            End Get
        End Property
        Public ReadOnly Property NossoNumero_Proc() As String
            Get
                Return "NossoNumero_Proc"
            End Get
        End Property
        Public ReadOnly Property ObraFisc_Proc() As String
            Get
                Return "ObraFisc_Proc"
            End Get
        End Property
        Public ReadOnly Property EndEntr_Proc() As String
            Get
                ' EndEntr_Proc ends its middle segment in Entr, not Entreg, so writing it by
                ' analogy with ObsEntreg_Proc gives a string no property returns.
                Return "EndEntr_Proc"
            End Get
        End Property
        Public ReadOnly Property EndPag_Proc() As String
            Get
                Return "EndPag_Proc"
            End Get
        End Property
        Public ReadOnly Property NumReg_Proc() As String
            Get
                Return "NumReg_Proc"
            End Get
        End Property
        Public ReadOnly Property HistLanc_Proc() As String
            Get
                ' HistLanc_Proc is a prefix of HistLancPago_Proc, so a search that matches names
                ' by prefix finds both.
                Return "HistLanc_Proc"
            End Get
        End Property
        Public ReadOnly Property CategMovFin_Proc() As String
            Get
                Return "CategMovFin_Proc"
            End Get
        End Property
        Public ReadOnly Property HistLancPago_Proc() As String
            Get
                Return "HistLancPago_Proc"
            End Get
        End Property
        Public ReadOnly Property ConvenioConta_Proc() As String
            Get
                Return "ConvenioConta_Proc"
            End Get
        End Property
        ''' <summary>
        ''' From here on, every name except DataInicioCorrecao_Proc and the two PIX names ends in
        ''' lowercase _proc. Check the case before comparing or adding names.
        ''' </summary>
        Public ReadOnly Property DataAprovEmissao_proc() As String
            Get
                ' DataAprovEmissao_proc and UsrAprovEmissao_proc both end in lowercase _proc and
                ' both spell Emissao in full.
                Return "DataAprovEmissao_proc"
            End Get
        End Property
        Public ReadOnly Property UsrAprovEmissao_proc() As String
            Get
                Return "UsrAprovEmissao_proc"
            End Get
        End Property
        Public ReadOnly Property DataInicioCorrecao_Proc() As String
            Get
                Return "DataInicioCorrecao_Proc"
            End Get
        End Property
        Public ReadOnly Property IndiceReajuste_proc() As String
            Get
                Return "IndiceReajuste_proc"
            End Get
        End Property
        Public ReadOnly Property EnviadoComoRiscoSacado_proc() As String
            Get
                Return "EnviadoComoRiscoSacado_proc"
            End Get
        End Property
        Public ReadOnly Property CodPesNovoBeneficiario_proc() As String
            Get
                ' Cod is abbreviated in this name, unlike CodigoBarra_Proc and CodigoCedente_Proc,
                ' and the suffix is lowercase.
                Return "CodPesNovoBeneficiario_proc"
            End Get
        End Property
        ''' <summary>
        ''' New columns are appended after the PIX pair, in the same order as the Parameters class
        ''' and the copy blocks in GetInfoData.
        ''' </summary>
        Public ReadOnly Property PixCopiaCola_Proc() As String
            Get
                Return "PixCopiaCola_Proc"
            End Get
        End Property
        Public ReadOnly Property PixTxid_Proc() As String
            Get
                ' Txid is written with only the T in uppercase. For example, PixTxid_Proc and
                ' PixTxId_Proc differ in one letter and are different strings.
                Return "PixTxid_Proc"
            End Get
        End Property
    End Class
End Class
