' Gives callers, COM clients included, the column names of this entity as strings through
' PendenciaFinanceiraHCMRateioColumnNames. Each of its 43 read-only properties returns a literal
' identical to the property's own name. The class has no fields and no state, so the properties
' can be read in any order and any number of times and always give the same strings. The columns
' appear in the same order as in Parameters, and each name pairs with the Parameters property of
' the same name there.
Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Exposed to COM through ComClass, so renaming or removing a property breaks COM callers bound
    ''' to it. The properties are instance members, not Shared, so a caller needs an instance of
    ''' this class to read a name.
    ''' </summary>
    <ComClass()> _
    Public Class PendenciaFinanceiraHCMRateioColumnNames

        ''' <summary>
        ''' Each property returns its own name as the column name. These strings must match the
        ''' literals passed to IsColumnNull and SetColumnNull in GetInfoData. With @ in front, they
        ''' must also match the parameter names built in Parameters. A column rename has to touch
        ''' all three places.
        ''' </summary>
        Public ReadOnly Property Num_pfhr() As String
            Get
                ' The compiler does not compare a literal with its property name. A misspelling
                ' such as "Num_pfrh" would still compile and return a name that matches no column.
                Return "Num_pfhr"
            End Get
        End Property
        ''' <summary>
        ''' Num_pfhr and NumPfh_pfhr name two Int columns that differ only in the Pfh part. Picking
        ''' the wrong getter gives a valid name for the wrong column.
        ''' </summary>
        Public ReadOnly Property NumPfh_pfhr() As String
            Get
                Return "NumPfh_pfhr"
            End Get
        End Property
        ''' <summary>
        ''' DhiPen_pfhr names one of the two columns that Parameters sends as adDouble with two
        ''' sizing values instead of a SqlDbType.
        ''' </summary>
        Public ReadOnly Property DhiPen_pfhr() As String
            Get
                Return "DhiPen_pfhr"
            End Get
        End Property
        ''' <summary>
        ''' TipTit_pfhr names a VarChar column of width 3, while TipCol_pfhr and TipCif_pfhr name
        ''' SmallInt columns. The names alone do not show the type.
        ''' </summary>
        Public ReadOnly Property TipTit_pfhr() As String
            Get
                Return "TipTit_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodFor_pfhr() As String
            Get
                Return "CodFor_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodRat_pfhr() As String
            Get
                Return "CodRat_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodCcu_pfhr() As String
            Get
                Return "CodCcu_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodPrj_pfhr() As String
            Get
                Return "CodPrj_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodFas_pfhr() As String
            Get
                Return "CodFas_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodRed_pfhr() As String
            Get
                Return "CodRed_pfhr"
            End Get
        End Property
        Public ReadOnly Property CtaFin_pfhr() As String
            Get
                Return "CtaFin_pfhr"
            End Get
        End Property
        Public ReadOnly Property TipTis_pfhr() As String
            Get
                Return "TipTis_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodCif_pfhr() As String
            Get
                Return "CodCif_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodTrs_pfhr() As String
            Get
                Return "CodTrs_pfhr"
            End Get
        End Property
        Public ReadOnly Property SerNfi_pfhr() As String
            Get
                Return "SerNfi_pfhr"
            End Get
        End Property
        ''' <summary>
        ''' VncTit_pfhr is the first of seven DateTime column names here. The others are IniPer,
        ''' IniFer, DatDem, DatEnt, DatEmi and DtCad.
        ''' </summary>
        Public ReadOnly Property VncTit_pfhr() As String
            Get
                Return "VncTit_pfhr"
            End Get
        End Property
        Public ReadOnly Property TipCol_pfhr() As String
            Get
                Return "TipCol_pfhr"
            End Get
        End Property
        Public ReadOnly Property NumCad_pfhr() As String
            Get
                Return "NumCad_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodCal_pfhr() As String
            Get
                Return "CodCal_pfhr"
            End Get
        End Property
        Public ReadOnly Property IniPer_pfhr() As String
            Get
                Return "IniPer_pfhr"
            End Get
        End Property
        Public ReadOnly Property IniFer_pfhr() As String
            Get
                Return "IniFer_pfhr"
            End Get
        End Property
        Public ReadOnly Property DatDem_pfhr() As String
            Get
                Return "DatDem_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodDep_pfhr() As String
            Get
                Return "CodDep_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodSin_pfhr() As String
            Get
                Return "CodSin_pfhr"
            End Get
        End Property
        Public ReadOnly Property RatGps_pfhr() As String
            Get
                Return "RatGps_pfhr"
            End Get
        End Property
        Public ReadOnly Property StsOpr_pfhr() As String
            Get
                Return "StsOpr_pfhr"
            End Get
        End Property
        Public ReadOnly Property TipAgr_pfhr() As String
            Get
                Return "TipAgr_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodNtg_pfhr() As String
            Get
                Return "CodNtg_pfhr"
            End Get
        End Property
        ''' <summary>
        ''' ValRat_pfhr names the other adDouble column, sent with 15 and 2 in Parameters. It is a
        ''' different column from the Int column named by CodRat_pfhr.
        ''' </summary>
        Public ReadOnly Property ValRat_pfhr() As String
            Get
                Return "ValRat_pfhr"
            End Get
        End Property
        Public ReadOnly Property NumTit_pfhr() As String
            Get
                Return "NumTit_pfhr"
            End Get
        End Property
        Public ReadOnly Property OriGps_pfhr() As String
            Get
                Return "OriGps_pfhr"
            End Get
        End Property
        Public ReadOnly Property CodOem_pfhr() As String
            Get
                Return "CodOem_pfhr"
            End Get
        End Property
        Public ReadOnly Property DatEnt_pfhr() As String
            Get
                Return "DatEnt_pfhr"
            End Get
        End Property
        Public ReadOnly Property DatEmi_pfhr() As String
            Get
                Return "DatEmi_pfhr"
            End Get
        End Property
        ''' <summary>
        ''' ModPag_pfhr names a one-character VarChar column, like StsOpr_pfhr and TipAgr_pfhr.
        ''' </summary>
        Public ReadOnly Property ModPag_pfhr() As String
            Get
                Return "ModPag_pfhr"
            End Get
        End Property
        Public ReadOnly Property FilSap_pfhr() As String
            Get
                Return "FilSap_pfhr"
            End Get
        End Property
        Public ReadOnly Property TipCif_pfhr() As String
            Get
                Return "TipCif_pfhr"
            End Get
        End Property
        ''' <summary>
        ''' CodUsu_pfhr names the only column that Parameters sends as BigInt.
        ''' </summary>
        Public ReadOnly Property CodUsu_pfhr() As String
            Get
                Return "CodUsu_pfhr"
            End Get
        End Property
        Public ReadOnly Property UsrCad_pfhr() As String
            Get
                Return "UsrCad_pfhr"
            End Get
        End Property
        Public ReadOnly Property DtCad_pfhr() As String
            Get
                Return "DtCad_pfhr"
            End Get
        End Property
        ''' <summary>
        ''' Status_pfhr and Anexos_pfhr name the two TinyInt columns, which hold 0 to 255.
        ''' </summary>
        Public ReadOnly Property Status_pfhr() As String
            Get
                Return "Status_pfhr"
            End Get
        End Property
        ''' <summary>
        ''' LogErros_pfhr names the only Text column, which Parameters sends with size
        ''' Int32.MaxValue.
        ''' </summary>
        Public ReadOnly Property LogErros_pfhr() As String
            Get
                Return "LogErros_pfhr"
            End Get
        End Property
        Public ReadOnly Property Anexos_pfhr() As String
            Get
                Return "Anexos_pfhr"
            End Get
        End Property
    End Class
End Class
