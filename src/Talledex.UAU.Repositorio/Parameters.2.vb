' Builds the ADO parameter objects for each column of this entity through a nested Parameters
' class of 43 Shared read-only properties. Each property passes the @-prefixed column name, a type
' and sizing to DAL.UAUADODBUtil.CriaADODBAParameter and returns what it gets back. Most entries
' use the SqlDbType form with one size: 12 Int, 8 SmallInt, 10 VarChar, 7 DateTime, 2 TinyInt, 1
' BigInt and 1 Text. The two numeric columns use UAUADODB.DataTypeEnum.adDouble with two sizing
' values instead. Property names and order are the same as in
' PendenciaFinanceiraHCMRateioColumnNames, so the two lists can be checked against each other one
' entry at a time.
Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Parameter factories, one per column of pfhr_000, hidden from COM. Each parameter name is the
    ''' column name prefixed with @. Its type and size must match the column so values are sent with
    ''' the right width. Nothing is cached in this class, and every read of a property calls the
    ''' factory again.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        ''' <summary>
        ''' Size 0 is passed for the fixed-width types (Int, SmallInt, TinyInt, BigInt, DateTime),
        ''' which need no length.
        ''' </summary>
        Public Shared ReadOnly Property Num_pfhr() As UAUADODB.Parameter
            Get
                ' A caller that needs Num_pfhr on a command should keep this result in a variable,
                ' set the value on it and add that same object to the command. Reading the
                ' property a second time calls the factory again rather than handing back the
                ' object already set up. Int parameters carry -2,147,483,648 to 2,147,483,647.
                ' NumPfh, CodFor, CodRat, CodPrj, CodRed, CtaFin, NumCad, CodCal, RatGps, CodOem
                ' and FilSap use the same Int form.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' NumPfh_pfhr is built exactly like Num_pfhr and differs only in its name. If the two
        ''' strings were swapped, the code would still compile and send each value under the other
        ''' column's name.
        ''' </summary>
        Public Shared ReadOnly Property NumPfh_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumPfh_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' DhiPen_pfhr and ValRat_pfhr are the only two entries built from UAUADODB.DataTypeEnum
        ''' rather than Data.SqlDbType, and so the only ones that call CriaADODBAParameter with four
        ''' arguments.
        ''' </summary>
        Public Shared ReadOnly Property DhiPen_pfhr() As UAUADODB.Parameter
            Get
                ' DhiPen_pfhr is a NUMERIC column mapped to a Double property. This entry
                ' therefore uses the ADO adDouble type rather than SqlDbType and passes two sizing
                ' values, 14 and 6, instead of a single length.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DhiPen_pfhr", UAUADODB.DataTypeEnum.adDouble, 14, 6)
            End Get
        End Property
        ''' <summary>
        ''' TipTit_pfhr is VarChar, while the similarly named TipCol_pfhr and TipCif_pfhr are
        ''' SmallInt. A new column should take its type from its own column definition, not from a
        ''' neighbour with a similar name.
        ''' </summary>
        Public Shared ReadOnly Property TipTit_pfhr() As UAUADODB.Parameter
            Get
                ' VarChar sizes follow the column widths: 3 here and for TipTis and SerNfi, 18 for
                ' CodCcu, 5 for CodTrs, 1 for StsOpr, TipAgr and ModPag, 30 for NumTit, 8 for
                ' UsrCad. Change a size together with its column.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipTit_pfhr", Data.SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property CodFor_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodFor_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodRat_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodRat_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCcu_pfhr() As UAUADODB.Parameter
            Get
                ' The text columns use VarChar, not NVarChar, so their values travel as
                ' non-Unicode text.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodCcu_pfhr", Data.SqlDbType.VarChar, 18)
            End Get
        End Property
        Public Shared ReadOnly Property CodPrj_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodPrj_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodFas_pfhr() As UAUADODB.Parameter
            Get
                ' SmallInt parameters carry -32,768 to 32,767. A code of 40,000 fits the Int
                ' columns but not this one. CodFas, CodCif, TipCol, CodDep, CodSin, CodNtg, OriGps
                ' and TipCif all use this form.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodFas_pfhr", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodRed_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodRed_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CtaFin_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CtaFin_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipTis_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipTis_pfhr", Data.SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property CodCif_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodCif_pfhr", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodTrs_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodTrs_pfhr", Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property SerNfi_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@SerNfi_pfhr", Data.SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property VncTit_pfhr() As UAUADODB.Parameter
            Get
                ' SqlDbType.DateTime matches the SQL Server datetime type, which keeps the time of
                ' day rounded to increments of .000, .003 or .007 seconds. VncTit, IniPer, IniFer,
                ' DatDem, DatEnt, DatEmi and DtCad all use it, so a value read back can differ
                ' from the .NET DateTime sent by a few milliseconds.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VncTit_pfhr", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipCol_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipCol_pfhr", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCad_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumCad_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCal_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodCal_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IniPer_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IniPer_pfhr", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IniFer_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IniFer_pfhr", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DatDem_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DatDem_pfhr", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodDep_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodDep_pfhr", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodSin_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodSin_pfhr", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' RatGps_pfhr is Int while OriGps_pfhr is SmallInt, so a value of 32,768 or more fits the
        ''' first but not the second.
        ''' </summary>
        Public Shared ReadOnly Property RatGps_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@RatGps_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StsOpr_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@StsOpr_pfhr", Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property TipAgr_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipAgr_pfhr", Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property CodNtg_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodNtg_pfhr", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValRat_pfhr() As UAUADODB.Parameter
            Get
                ' ValRat_pfhr uses the same adDouble form as DhiPen_pfhr, with 15 and 2. Both
                ' values must stay in step with the column definition.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValRat_pfhr", UAUADODB.DataTypeEnum.adDouble, 15, 2)
            End Get
        End Property
        Public Shared ReadOnly Property NumTit_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumTit_pfhr", Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property OriGps_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@OriGps_pfhr", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodOem_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodOem_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DatEnt_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DatEnt_pfhr", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DatEmi_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DatEmi_pfhr", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' ModPag_pfhr, StsOpr_pfhr and TipAgr_pfhr are the one-character VarChar columns. A
        ''' two-character value is wider than their declared size of 1.
        ''' </summary>
        Public Shared ReadOnly Property ModPag_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ModPag_pfhr", Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property FilSap_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@FilSap_pfhr", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipCif_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipCif_pfhr", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' BigInt carries up to 9,223,372,036,854,775,807, and CodUsu_pfhr is the only BigInt entry
        ''' in this class.
        ''' </summary>
        Public Shared ReadOnly Property CodUsu_pfhr() As UAUADODB.Parameter
            Get
                ' BigInt matches the Long property. An Int parameter would not hold values above
                ' 2,147,483,647.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodUsu_pfhr", Data.SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_pfhr", Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DtCad_pfhr() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtCad_pfhr", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Status_pfhr() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte property, range 0 to 255.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Status_pfhr", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' LogErros_pfhr is the only Text entry and the only SqlDbType entry whose size is neither
        ''' 0 nor a VarChar width.
        ''' </summary>
        Public Shared ReadOnly Property LogErros_pfhr() As UAUADODB.Parameter
            Get
                ' TEXT has no declared length, so the size is Int32.MaxValue, 2,147,483,647, the
                ' largest value an Integer size argument can take.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@LogErros_pfhr", Data.SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_pfhr() As UAUADODB.Parameter
            Get
                ' Anexos_pfhr shares TinyInt with Status_pfhr, so it also carries only 0 to 255.
                ' These two are the only TinyInt entries.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_pfhr", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class
End Class
