' Supplies the name plumbing for one table's columns, all ending in _rpd: factory properties that
' build ADO parameters for three of them, two parallel catalogs of the column-name strings, and a
' private holder for one Field reference per column. The column-name strings are written out
' twice, once as COM-exposed instance properties and once as constants, and the two lists must
' stay identical in spelling and in coverage. Parameter names are the column names with an "@"
' prefix, so the catalogs line up by name rather than through any shared table.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data.SqlClient

Partial Public MustInherit Class _PropostaRecebePgtoDiv
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Parameters"
    Partial Public Class Parameters
        ''' <summary>
        ''' Shared and read-only, yet not a stored value: each Get runs the helper again, so a
        ''' caller that reads this property twice gets the results of two separate calls rather than
        ''' one cached object.
        ''' </summary>
        Public Shared ReadOnly Property ValorJurosPrice_rpd() As UAUADODB.Parameter
            Get
                ' The name passed is the column name with "@" in front, so ValorJurosPrice_rpd
                ' becomes @ValorJurosPrice_rpd; renaming the column means changing this literal,
                ' the matching ColumnNames constant and the matching property in
                ' PropostaRecebePgtoDivColumnNames together.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorJurosPrice_rpd", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property
        ''' <summary>
        ''' Built with exactly the same type, size and short argument as ValorJurosPrice_rpd, so the
        ''' two double-valued parameters differ only in name; copying this block is the pattern for
        ''' another double column of the same kind.
        ''' </summary>
        Public Shared ReadOnly Property PercentDescontoCondicional_rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentDescontoCondicional_rpd", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property
        ''' <summary>
        ''' Unlike the two entries above, this one goes through the helper overload that takes a
        ''' System.Data.SqlDbType and a single size argument, here Int with 0, instead of an ADO
        ''' DataTypeEnum with two numbers.
        ''' </summary>
        Public Shared ReadOnly Property NumMdr_rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMdr_rpd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
    End Class
#End Region

#Region "Classes para acesso com Reflexão"
    ''' <summary>
    ''' ComClass makes the public instance members of this class reachable from COM clients, which
    ''' cannot see Const fields; that is why the names are repeated here as read-only instance
    ''' properties that each return their own name as a literal.
    ''' </summary>
    <ComClass()> _
    Public Class PropostaRecebePgtoDivColumnNames
        ''' <summary>
        ''' Each getter returns a string identical to its property name, so NumPpr_rpd yields
        ''' "NumPpr_rpd"; the property's own name and its returned value can be used
        ''' interchangeably.
        ''' </summary>
        Public ReadOnly Property NumPpr_rpd() As String
            Get
                Return "NumPpr_rpd"
            End Get
        End Property
        Public ReadOnly Property NumPrpg_rpd() As String
            Get
                Return "NumPrpg_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentValor_rpd() As String
            Get
                Return "PercentValor_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentPrinc_rpd() As String
            Get
                Return "PercentPrinc_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentCorr_rpd() As String
            Get
                Return "PercentCorr_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentJurComp_rpd() As String
            Get
                Return "PercentJurComp_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentJurAtr_rpd() As String
            Get
                Return "PercentJurAtr_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentMultaAtr_rpd() As String
            Get
                Return "PercentMultaAtr_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentAcres_rpd() As String
            Get
                Return "PercentAcres_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentDesc_rpd() As String
            Get
                Return "PercentDesc_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentCorrAtr_rpd() As String
            Get
                Return "PercentCorrAtr_rpd"
            End Get
        End Property
        Public ReadOnly Property Cap_rpd() As String
            Get
                Return "Cap_rpd"
            End Get
        End Property
        Public ReadOnly Property CapCorrecaoAtr_rpd() As String
            Get
                Return "CapCorrecaoAtr_rpd"
            End Get
        End Property
        Public ReadOnly Property CapJuros_rpd() As String
            Get
                Return "CapJuros_rpd"
            End Get
        End Property
        Public ReadOnly Property CapCorrecao_rpd() As String
            Get
                Return "CapCorrecao_rpd"
            End Get
        End Property
        Public ReadOnly Property CapMulta_rpd() As String
            Get
                Return "CapMulta_rpd"
            End Get
        End Property
        Public ReadOnly Property CapJurosAtr_rpd() As String
            Get
                Return "CapJurosAtr_rpd"
            End Get
        End Property
        Public ReadOnly Property CapAcrescimo_rpd() As String
            Get
                Return "CapAcrescimo_rpd"
            End Get
        End Property
        Public ReadOnly Property CapDesconto_rpd() As String
            Get
                Return "CapDesconto_rpd"
            End Get
        End Property
        Public ReadOnly Property CapDescontoAntec_rpd() As String
            Get
                Return "CapDescontoAntec_rpd"
            End Get
        End Property
        Public ReadOnly Property CapTaxaBol_rpd() As String
            Get
                Return "CapTaxaBol_rpd"
            End Get
        End Property
        Public ReadOnly Property CapDescontoCusta_rpd() As String
            Get
                Return "CapDescontoCusta_rpd"
            End Get
        End Property
        Public ReadOnly Property CapDescontoCondicional_rpd() As String
            Get
                Return "CapDescontoCondicional_rpd"
            End Get
        End Property
        Public ReadOnly Property CapRepasse_rpd() As String
            Get
                Return "CapRepasse_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentDescAntec_rpd() As String
            Get
                Return "PercentDescAntec_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentJurCompEmb_rpd() As String
            Get
                Return "PercentJurCompEmb_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentCorrEmb_rpd() As String
            Get
                Return "PercentCorrEmb_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentTaxaBol_rpd() As String
            Get
                Return "PercentTaxaBol_rpd"
            End Get
        End Property
        Public ReadOnly Property ObraFiscal_rpd() As String
            Get
                Return "ObraFiscal_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentDescontoCusta_rpd() As String
            Get
                Return "PercentDescontoCusta_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentDescontoImposto_rpd() As String
            Get
                Return "PercentDescontoImposto_rpd"
            End Get
        End Property
        Public ReadOnly Property HistLancRec_rpd() As String
            Get
                Return "HistLancRec_rpd"
            End Get
        End Property
        Public ReadOnly Property DataContabil_rpd() As String
            Get
                Return "DataContabil_rpd"
            End Get
        End Property
        Public ReadOnly Property ValorPrincipalPrice_rpd() As String
            Get
                Return "ValorPrincipalPrice_rpd"
            End Get
        End Property
        Public ReadOnly Property ValorJurosPrice_rpd() As String
            Get
                Return "ValorJurosPrice_rpd"
            End Get
        End Property
        Public ReadOnly Property PercentDescontoCondicional_rpd() As String
            Get
                Return "PercentDescontoCondicional_rpd"
            End Get
        End Property
        ''' <summary>
        ''' The last entry here matches the last constant in ColumnNames; both lists run in the same
        ''' order, from NumPpr_rpd through NumMdr_rpd, so a missing or misspelled entry shows up
        ''' when the two are compared line by line.
        ''' </summary>
        Public ReadOnly Property NumMdr_rpd() As String
            Get
                Return "NumMdr_rpd"
            End Get
        End Property
    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' The constant twin of the catalog above, hidden from COM by ComVisible(False), for .NET
    ''' callers that want compile-time strings usable in Select Case labels or attribute arguments.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Const values are copied into each calling assembly when it compiles, so changing a
        ''' string here reaches other assemblies only after they are rebuilt.
        ''' </summary>
        Public Const NumPpr_rpd As String = "NumPpr_rpd"
        Public Const NumPrpg_rpd As String = "NumPrpg_rpd"
        Public Const PercentValor_rpd As String = "PercentValor_rpd"
        Public Const PercentPrinc_rpd As String = "PercentPrinc_rpd"
        Public Const PercentCorr_rpd As String = "PercentCorr_rpd"
        Public Const PercentJurComp_rpd As String = "PercentJurComp_rpd"
        Public Const PercentJurAtr_rpd As String = "PercentJurAtr_rpd"
        Public Const PercentMultaAtr_rpd As String = "PercentMultaAtr_rpd"
        Public Const PercentAcres_rpd As String = "PercentAcres_rpd"
        Public Const PercentDesc_rpd As String = "PercentDesc_rpd"
        Public Const PercentCorrAtr_rpd As String = "PercentCorrAtr_rpd"
        Public Const Cap_rpd As String = "Cap_rpd"
        Public Const CapCorrecaoAtr_rpd As String = "CapCorrecaoAtr_rpd"
        Public Const CapJuros_rpd As String = "CapJuros_rpd"
        Public Const CapCorrecao_rpd As String = "CapCorrecao_rpd"
        Public Const CapMulta_rpd As String = "CapMulta_rpd"
        Public Const CapJurosAtr_rpd As String = "CapJurosAtr_rpd"
        Public Const CapAcrescimo_rpd As String = "CapAcrescimo_rpd"
        Public Const CapDesconto_rpd As String = "CapDesconto_rpd"
        Public Const CapDescontoAntec_rpd As String = "CapDescontoAntec_rpd"
        Public Const CapTaxaBol_rpd As String = "CapTaxaBol_rpd"
        Public Const CapDescontoCusta_rpd As String = "CapDescontoCusta_rpd"
        Public Const CapDescontoCondicional_rpd As String = "CapDescontoCondicional_rpd"
        Public Const CapRepasse_rpd As String = "CapRepasse_rpd"
        Public Const PercentDescAntec_rpd As String = "PercentDescAntec_rpd"
        Public Const PercentJurCompEmb_rpd As String = "PercentJurCompEmb_rpd"
        Public Const PercentCorrEmb_rpd As String = "PercentCorrEmb_rpd"
        Public Const PercentTaxaBol_rpd As String = "PercentTaxaBol_rpd"
        Public Const ObraFiscal_rpd As String = "ObraFiscal_rpd"
        Public Const PercentDescontoCusta_rpd As String = "PercentDescontoCusta_rpd"
        Public Const PercentDescontoImposto_rpd As String = "PercentDescontoImposto_rpd"
        Public Const HistLancRec_rpd As String = "HistLancRec_rpd"
        Public Const DataContabil_rpd As String = "DataContabil_rpd"
        Public Const ValorPrincipalPrice_rpd As String = "ValorPrincipalPrice_rpd"
        Public Const ValorJurosPrice_rpd As String = "ValorJurosPrice_rpd"
        Public Const PercentDescontoCondicional_rpd As String = "PercentDescontoCondicional_rpd"
        Public Const NumMdr_rpd As String = "NumMdr_rpd"
    End Class
#End Region

    ''' <summary>
    ''' Private holder with one auto-property per column, typed as the Field wrapper from UAUADODB;
    ''' the property names repeat the column names, so each Field can be paired with its column by
    ''' name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Auto-properties without initializers start as Nothing, so a property read before it is
        ''' assigned gives Nothing rather than a Field.
        ''' </summary>
        Public Property NumPpr_rpd() As UAUADODB.Field
        Public Property NumPrpg_rpd() As UAUADODB.Field
        Public Property PercentValor_rpd() As UAUADODB.Field
        Public Property PercentPrinc_rpd() As UAUADODB.Field
        Public Property PercentCorr_rpd() As UAUADODB.Field
        Public Property PercentJurComp_rpd() As UAUADODB.Field
        Public Property PercentJurAtr_rpd() As UAUADODB.Field
        Public Property PercentMultaAtr_rpd() As UAUADODB.Field
        Public Property PercentAcres_rpd() As UAUADODB.Field
        Public Property PercentDesc_rpd() As UAUADODB.Field
        Public Property PercentCorrAtr_rpd() As UAUADODB.Field
        Public Property Cap_rpd() As UAUADODB.Field
        Public Property CapCorrecaoAtr_rpd() As UAUADODB.Field
        Public Property CapJuros_rpd() As UAUADODB.Field
        Public Property CapCorrecao_rpd() As UAUADODB.Field
        Public Property CapMulta_rpd() As UAUADODB.Field
        Public Property CapJurosAtr_rpd() As UAUADODB.Field
        Public Property CapAcrescimo_rpd() As UAUADODB.Field
        Public Property CapDesconto_rpd() As UAUADODB.Field
        Public Property CapDescontoAntec_rpd() As UAUADODB.Field
        Public Property CapTaxaBol_rpd() As UAUADODB.Field
        Public Property CapDescontoCusta_rpd() As UAUADODB.Field
        Public Property CapDescontoCondicional_rpd() As UAUADODB.Field
        Public Property CapRepasse_rpd() As UAUADODB.Field
        Public Property PercentDescAntec_rpd() As UAUADODB.Field
        Public Property PercentJurCompEmb_rpd() As UAUADODB.Field
        Public Property PercentCorrEmb_rpd() As UAUADODB.Field
        Public Property PercentTaxaBol_rpd() As UAUADODB.Field
        Public Property ObraFiscal_rpd() As UAUADODB.Field
        Public Property PercentDescontoCusta_rpd() As UAUADODB.Field
        Public Property PercentDescontoImposto_rpd() As UAUADODB.Field
        Public Property HistLancRec_rpd() As UAUADODB.Field
        Public Property DataContabil_rpd() As UAUADODB.Field
        Public Property ValorPrincipalPrice_rpd() As UAUADODB.Field
        Public Property ValorJurosPrice_rpd() As UAUADODB.Field
        Public Property PercentDescontoCondicional_rpd() As UAUADODB.Field
        ''' <summary>
        ''' The properties here match the two name catalogs above entry for entry; adding a column
        ''' means adding it in all three places, and also in Parameters if it is passed as a
        ''' parameter.
        ''' </summary>
        Public Property NumMdr_rpd() As UAUADODB.Field
    End Class
End Class
