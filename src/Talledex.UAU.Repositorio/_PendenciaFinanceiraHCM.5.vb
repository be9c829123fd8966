' Collects metadata for the columns whose names end in _pfh, in three parallel forms inside the
' partial class. Parameters builds an ADO parameter for a column on each property read: the name
' is "@" plus the column name, with a fixed data type and size. PendenciaFinanceiraHCMColumnNames
' exposes the column names to COM clients as instance properties, and each property returns the
' matching constant from ColumnNames. ColumnNames holds those names as compile-time string
' constants for .NET callers. The three lists use the same identifiers, so adding or renaming a
' column means changing every list that holds it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PendenciaFinanceiraHCM
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class Parameters

		''' <summary>
		''' Each property in Parameters works as a factory: its getter calls
		''' UAUADODBUtil.CriaADODBAParameter on every read and passes the parameter name, a type and
		''' a size. No field caches the result, so two reads of VncTit_pfh make two separate calls.
		''' A caller that sets a value and then appends the parameter to a command should keep the
		''' returned reference rather than read the property again. DateTime parameters pass 0 as
		''' the size, as every fixed-width type here does.
		''' </summary>
		Public Shared ReadOnly Property VncTit_pfh() As UAUADODB.Parameter
            Get
                ' The name literal must stay equal to "@" followed by ColumnNames.VncTit_pfh. It
                ' is written out by hand rather than built from the constant, so renaming a column
                ' means editing both places.
                Return UAUADODBUtil.CriaADODBAParameter("@VncTit_pfh" , SqlDbType.DateTime , 0)
            End Get
        End Property

		Public Shared ReadOnly Property ValTit_pfh() As UAUADODB.Parameter
            Get
                ' ValTit_pfh is the only getter here that passes an ADO DataTypeEnum member
                ' (adDouble) instead of a SqlDbType, and the only one with a fourth argument. The
                ' values 14 and 6 therefore go to a four-argument overload of CriaADODBAParameter,
                ' not the three-argument form used everywhere else. Swapping the type for a
                ' SqlDbType value would change which overload runs.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTit_pfh" , UAUADODB.DataTypeEnum.adDouble , 14 , 6)
            End Get
        End Property

		''' <summary>
		''' SmallInt is a 16-bit signed type, so values for TipCol_pfh must lie between -32768 and
		''' 32767. The same range applies to TipCal_pfh, CodDep_pfh, CodSin_pfh, CodNtg_pfh,
		''' OriGps_pfh, CodRec_pfh, CodBan_pfh, TipOpe_pfh and Empresa_pfh.
		''' </summary>
		Public Shared ReadOnly Property TipCol_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipCol_pfh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property NumCad_pfh() As UAUADODB.Parameter
            Get
                ' Int parameters such as NumCad_pfh carry 32-bit signed values, a maximum of
                ' 2147483647. A number larger than that cannot be passed through these parameters
                ' without changing the declared type.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCad_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property CodCal_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCal_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property TipCal_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipCal_pfh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property IniPer_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IniPer_pfh" , SqlDbType.DateTime , 0)
            End Get
        End Property

		Public Shared ReadOnly Property IniFer_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IniFer_pfh" , SqlDbType.DateTime , 0)
            End Get
        End Property

		Public Shared ReadOnly Property DatDem_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DatDem_pfh" , SqlDbType.DateTime , 0)
            End Get
        End Property

		Public Shared ReadOnly Property CodDep_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDep_pfh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property CodSin_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodSin_pfh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property RatGps_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RatGps_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property ObsTit_pfh() As UAUADODB.Parameter
            Get
                ' ObsTit_pfh is the widest VarChar parameter at 300 characters. Any observation
                ' text longer than that exceeds the declared length of the parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@ObsTit_pfh" , SqlDbType.VarChar , 300)
            End Get
        End Property

		Public Shared ReadOnly Property StsOpr_pfh() As UAUADODB.Parameter
            Get
                ' StsOpr_pfh, TipAgr_pfh and ModPag_pfh are VarChar parameters of length 1, so
                ' each holds a single-character code. A longer string exceeds the declared size.
                Return UAUADODBUtil.CriaADODBAParameter("@StsOpr_pfh" , SqlDbType.VarChar , 1)
            End Get
        End Property

		Public Shared ReadOnly Property TipAgr_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipAgr_pfh" , SqlDbType.VarChar , 1)
            End Get
        End Property

		Public Shared ReadOnly Property CodRed_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRed_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property CtaFin_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CtaFin_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property CodNtg_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodNtg_pfh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property CodCcu_pfh() As UAUADODB.Parameter
            Get
                ' CodCcu_pfh is declared as VarChar(18) rather than a numeric type. Its value is
                ' passed as text, so leading zeros and non-digit characters are kept as given.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCcu_pfh" , SqlDbType.VarChar , 18)
            End Get
        End Property

		Public Shared ReadOnly Property CodRat_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRat_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property OriGps_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OriGps_pfh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property CodOem_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodOem_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property DatEnt_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DatEnt_pfh" , SqlDbType.DateTime , 0)
            End Get
        End Property

		Public Shared ReadOnly Property DatEmi_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DatEmi_pfh" , SqlDbType.DateTime , 0)
            End Get
        End Property

		Public Shared ReadOnly Property ModPag_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ModPag_pfh" , SqlDbType.VarChar , 1)
            End Get
        End Property

		Public Shared ReadOnly Property FilSap_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FilSap_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property GruCon_pfh() As UAUADODB.Parameter
            Get
                ' GruCon_pfh is text of at most 3 characters, even though the value looks like a
                ' code.
                Return UAUADODBUtil.CriaADODBAParameter("@GruCon_pfh" , SqlDbType.VarChar , 3)
            End Get
        End Property

		Public Shared ReadOnly Property CodRec_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRec_pfh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property TitTer_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TitTer_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property CodUsu_pfh() As UAUADODB.Parameter
            Get
                ' CodUsu_pfh is the only BigInt parameter here. It takes a 64-bit value (Long in
                ' Visual Basic), while every other numeric code is Int or SmallInt.
                Return UAUADODBUtil.CriaADODBAParameter("@CodUsu_pfh" , SqlDbType.BigInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property CodBan_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodBan_pfh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property CodAge_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodAge_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property NumTit_pfh() As UAUADODB.Parameter
            Get
                ' NumTit_pfh is VarChar(30), so the title number travels as text and may contain
                ' characters other than digits.
                Return UAUADODBUtil.CriaADODBAParameter("@NumTit_pfh" , SqlDbType.VarChar , 30)
            End Get
        End Property

		Public Shared ReadOnly Property IdProc_pfh() As UAUADODB.Parameter
            Get
                ' IdProc_pfh is VarChar(100). Any process identifier longer than 100 characters
                ' exceeds the declared size.
                Return UAUADODBUtil.CriaADODBAParameter("@IdProc_pfh" , SqlDbType.VarChar , 100)
            End Get
        End Property

		Public Shared ReadOnly Property TipOpe_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipOpe_pfh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property UsrCad_pfh() As UAUADODB.Parameter
            Get
                ' UsrCad_pfh allows at most 8 characters. In contrast, CodUsu_pfh above is a
                ' BigInt number, so the two user fields cannot be used in place of each other.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pfh" , SqlDbType.VarChar , 8)
            End Get
        End Property

		Public Shared ReadOnly Property DtCad_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtCad_pfh" , SqlDbType.DateTime , 0)
            End Get
        End Property

		Public Shared ReadOnly Property Status_pfh() As UAUADODB.Parameter
            Get
                ' In SQL Server, TinyInt is unsigned and ranges from 0 to 255, so Status_pfh
                ' cannot take a negative code or one above 255. Anexos_pfh and StatusTituloHCM_pfh
                ' share this range.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_pfh" , SqlDbType.TinyInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property LogErros_pfh() As UAUADODB.Parameter
            Get
                ' LogErros_pfh uses the Text type with size 2147483647. That number is
                ' Int32.MaxValue (2^31 - 1), the largest length SQL Server allows for text, so the
                ' error log has no small fixed cap like the VarChar parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@LogErros_pfh" , SqlDbType.Text , 2147483647)
            End Get
        End Property

		Public Shared ReadOnly Property Anexos_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_pfh" , SqlDbType.TinyInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property Empresa_pfh() As UAUADODB.Parameter
            Get
                ' Empresa_pfh is a SmallInt, while FilialHCM_pfh below is an Int. A caller that
                ' fills both must respect the narrower range for Empresa_pfh.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pfh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

		Public Shared ReadOnly Property FilialHCM_pfh() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FilialHCM_pfh" , SqlDbType.Int , 0)
            End Get
        End Property

		Public Shared ReadOnly Property StatusTituloHCM_pfh() As UAUADODB.Parameter
            Get
                ' StatusTituloHCM_pfh is the last parameter. From VncTit_pfh down to here, the
                ' properties follow the same order as the matching constants in ColumnNames.
                Return UAUADODBUtil.CriaADODBAParameter("@StatusTituloHCM_pfh" , SqlDbType.TinyInt , 0)
            End Get
        End Property


    End Class
    ''' <summary>
    ''' ComClass makes Visual Basic generate a COM class interface from the public instance members.
    ''' This gives COM clients a way to read the column names, which they cannot reach through the
    ''' Const members of ColumnNames because constants are shared.
    ''' </summary>
    <ComClass()> _
    Public Class PendenciaFinanceiraHCMColumnNames
        ''' <summary>
        ''' COM clients need a public constructor with no parameters to create the class. Adding
        ''' parameters or making it non-public would stop COM creation.
        ''' </summary>
        Public Sub New()
            ' The class keeps no state, so the explicit call to the base constructor is the only
            ' setup it needs.
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Each property returns the matching ColumnNames constant, so a COM client sees exactly
        ''' the string that .NET code uses. A new column needs both a constant and a property here,
        ''' and the two must carry the same name.
        ''' </summary>
        Public ReadOnly Property Num_pfh() As String
            Get
                Return ColumnNames.Num_pfh
            End Get
        End Property
        Public ReadOnly Property NumIefh_pfh() As String
            Get
                Return ColumnNames.NumIefh_pfh
            End Get
        End Property
        Public ReadOnly Property EmpresaHCM_pfh() As String
            Get
                Return ColumnNames.EmpresaHCM_pfh
            End Get
        End Property
        Public ReadOnly Property DhiPen_pfh() As String
            Get
                Return ColumnNames.DhiPen_pfh
            End Get
        End Property
        Public ReadOnly Property TipTit_pfh() As String
            Get
                Return ColumnNames.TipTit_pfh
            End Get
        End Property
        Public ReadOnly Property CodFor_pfh() As String
            Get
                Return ColumnNames.CodFor_pfh
            End Get
        End Property
        Public ReadOnly Property TipTis_pfh() As String
            Get
                Return ColumnNames.TipTis_pfh
            End Get
        End Property
        Public ReadOnly Property CodCif_pfh() As String
            Get
                Return ColumnNames.CodCif_pfh
            End Get
        End Property
        Public ReadOnly Property CodTrs_pfh() As String
            Get
                Return ColumnNames.CodTrs_pfh
            End Get
        End Property
        Public ReadOnly Property SerNfi_pfh() As String
            Get
                Return ColumnNames.SerNfi_pfh
            End Get
        End Property
        ''' <summary>
        ''' From VncTit_pfh onward, each name returned here also has a factory in Parameters whose
        ''' parameter name is "@" followed by this string.
        ''' </summary>
        Public ReadOnly Property VncTit_pfh() As String
            Get
                Return ColumnNames.VncTit_pfh
            End Get
        End Property
        ''' <summary>
        ''' The string returned for ValTit_pfh is only the column name. The adDouble type and the 14
        ''' and 6 arguments live solely in the Parameters factory.
        ''' </summary>
        Public ReadOnly Property ValTit_pfh() As String
            Get
                Return ColumnNames.ValTit_pfh
            End Get
        End Property
        Public ReadOnly Property TipCol_pfh() As String
            Get
                Return ColumnNames.TipCol_pfh
            End Get
        End Property
        Public ReadOnly Property NumCad_pfh() As String
            Get
                Return ColumnNames.NumCad_pfh
            End Get
        End Property
        Public ReadOnly Property CodCal_pfh() As String
            Get
                Return ColumnNames.CodCal_pfh
            End Get
        End Property
        Public ReadOnly Property TipCal_pfh() As String
            Get
                Return ColumnNames.TipCal_pfh
            End Get
        End Property
        Public ReadOnly Property IniPer_pfh() As String
            Get
                Return ColumnNames.IniPer_pfh
            End Get
        End Property
        Public ReadOnly Property IniFer_pfh() As String
            Get
                Return ColumnNames.IniFer_pfh
            End Get
        End Property
        Public ReadOnly Property DatDem_pfh() As String
            Get
                Return ColumnNames.DatDem_pfh
            End Get
        End Property
        Public ReadOnly Property CodDep_pfh() As String
            Get
                Return ColumnNames.CodDep_pfh
            End Get
        End Property
        Public ReadOnly Property CodSin_pfh() As String
            Get
                Return ColumnNames.CodSin_pfh
            End Get
        End Property
        Public ReadOnly Property RatGps_pfh() As String
            Get
                Return ColumnNames.RatGps_pfh
            End Get
        End Property
        Public ReadOnly Property ObsTit_pfh() As String
            Get
                Return ColumnNames.ObsTit_pfh
            End Get
        End Property
        Public ReadOnly Property StsOpr_pfh() As String
            Get
                Return ColumnNames.StsOpr_pfh
            End Get
        End Property
        Public ReadOnly Property TipAgr_pfh() As String
            Get
                Return ColumnNames.TipAgr_pfh
            End Get
        End Property
        Public ReadOnly Property CodRed_pfh() As String
            Get
                Return ColumnNames.CodRed_pfh
            End Get
        End Property
        Public ReadOnly Property CtaFin_pfh() As String
            Get
                Return ColumnNames.CtaFin_pfh
            End Get
        End Property
        Public ReadOnly Property CodNtg_pfh() As String
            Get
                Return ColumnNames.CodNtg_pfh
            End Get
        End Property
        ''' <summary>
        ''' CodCcu_pfh returns only the column name. Its text type, VarChar(18), is defined in
        ''' Parameters.
        ''' </summary>
        Public ReadOnly Property CodCcu_pfh() As String
            Get
                Return ColumnNames.CodCcu_pfh
            End Get
        End Property
        Public ReadOnly Property CodRat_pfh() As String
            Get
                Return ColumnNames.CodRat_pfh
            End Get
        End Property
        Public ReadOnly Property OriGps_pfh() As String
            Get
                Return ColumnNames.OriGps_pfh
            End Get
        End Property
        Public ReadOnly Property CodOem_pfh() As String
            Get
                Return ColumnNames.CodOem_pfh
            End Get
        End Property
        Public ReadOnly Property DatEnt_pfh() As String
            Get
                Return ColumnNames.DatEnt_pfh
            End Get
        End Property
        Public ReadOnly Property DatEmi_pfh() As String
            Get
                Return ColumnNames.DatEmi_pfh
            End Get
        End Property
        Public ReadOnly Property ModPag_pfh() As String
            Get
                Return ColumnNames.ModPag_pfh
            End Get
        End Property
        Public ReadOnly Property FilSap_pfh() As String
            Get
                Return ColumnNames.FilSap_pfh
            End Get
        End Property
        Public ReadOnly Property GruCon_pfh() As String
            Get
                Return ColumnNames.GruCon_pfh
            End Get
        End Property
        Public ReadOnly Property CodRec_pfh() As String
            Get
                Return ColumnNames.CodRec_pfh
            End Get
        End Property
        Public ReadOnly Property TitTer_pfh() As String
            Get
                Return ColumnNames.TitTer_pfh
            End Get
        End Property
        ''' <summary>
        ''' CodUsu_pfh and UsrCad_pfh are separate columns. One is numeric and the other is text, so
        ''' callers must pick the name that matches the value they hold.
        ''' </summary>
        Public ReadOnly Property CodUsu_pfh() As String
            Get
                Return ColumnNames.CodUsu_pfh
            End Get
        End Property
        Public ReadOnly Property CodBan_pfh() As String
            Get
                Return ColumnNames.CodBan_pfh
            End Get
        End Property
        Public ReadOnly Property CodAge_pfh() As String
            Get
                Return ColumnNames.CodAge_pfh
            End Get
        End Property
        Public ReadOnly Property NumTit_pfh() As String
            Get
                Return ColumnNames.NumTit_pfh
            End Get
        End Property
        Public ReadOnly Property IdProc_pfh() As String
            Get
                Return ColumnNames.IdProc_pfh
            End Get
        End Property
        Public ReadOnly Property TipOpe_pfh() As String
            Get
                Return ColumnNames.TipOpe_pfh
            End Get
        End Property
        Public ReadOnly Property UsrCad_pfh() As String
            Get
                Return ColumnNames.UsrCad_pfh
            End Get
        End Property
        Public ReadOnly Property DtCad_pfh() As String
            Get
                Return ColumnNames.DtCad_pfh
            End Get
        End Property
        Public ReadOnly Property Status_pfh() As String
            Get
                Return ColumnNames.Status_pfh
            End Get
        End Property
        ''' <summary>
        ''' LogErros_pfh returns just the name. The unbounded Text type that lets it hold long logs
        ''' is set in Parameters.
        ''' </summary>
        Public ReadOnly Property LogErros_pfh() As String
            Get
                Return ColumnNames.LogErros_pfh
            End Get
        End Property
        Public ReadOnly Property Anexos_pfh() As String
            Get
                Return ColumnNames.Anexos_pfh
            End Get
        End Property
        Public ReadOnly Property Empresa_pfh() As String
            Get
                Return ColumnNames.Empresa_pfh
            End Get
        End Property
        Public ReadOnly Property FilialHCM_pfh() As String
            Get
                Return ColumnNames.FilialHCM_pfh
            End Get
        End Property
        ''' <summary>
        ''' StatusTituloHCM_pfh is the last property. It must stay distinct from Status_pfh, since
        ''' lookups by name match the whole string.
        ''' </summary>
        Public ReadOnly Property StatusTituloHCM_pfh() As String
            Get
                Return ColumnNames.StatusTituloHCM_pfh
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComVisible(False) keeps ColumnNames out of the COM type library. COM callers read the same
    ''' names through PendenciaFinanceiraHCMColumnNames instead.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
		
		''' <summary>
		''' Each constant's value equals its own identifier. Const values are copied into the
		''' calling assemblies at compile time, so changing a value here takes effect in other
		''' projects only after they are rebuilt.
		''' </summary>
		Public Const Num_pfh As String = "Num_pfh"
		Public Const NumIefh_pfh As String = "NumIefh_pfh"
		Public Const EmpresaHCM_pfh As String = "EmpresaHCM_pfh"
		''' <summary>
		''' DhiPen_pfh, like the other names from Num_pfh through SerNfi_pfh, is reachable as a name
		''' through this class and the COM wrapper.
		''' </summary>
		Public Const DhiPen_pfh As String = "DhiPen_pfh"
		Public Const TipTit_pfh As String = "TipTit_pfh"
		Public Const CodFor_pfh As String = "CodFor_pfh"
		Public Const TipTis_pfh As String = "TipTis_pfh"
		Public Const CodCif_pfh As String = "CodCif_pfh"
		Public Const CodTrs_pfh As String = "CodTrs_pfh"
		Public Const SerNfi_pfh As String = "SerNfi_pfh"
		''' <summary>
		''' From VncTit_pfh onward, the constants follow the same order as the Parameters
		''' properties. Keeping that order makes it possible to check the two lists line by line.
		''' </summary>
		Public Const VncTit_pfh As String = "VncTit_pfh"
		Public Const ValTit_pfh As String = "ValTit_pfh"
		Public Const TipCol_pfh As String = "TipCol_pfh"
		Public Const NumCad_pfh As String = "NumCad_pfh"
		Public Const CodCal_pfh As String = "CodCal_pfh"
		Public Const TipCal_pfh As String = "TipCal_pfh"
		Public Const IniPer_pfh As String = "IniPer_pfh"
		Public Const IniFer_pfh As String = "IniFer_pfh"
		Public Const DatDem_pfh As String = "DatDem_pfh"
		Public Const CodDep_pfh As String = "CodDep_pfh"
		Public Const CodSin_pfh As String = "CodSin_pfh"
		Public Const RatGps_pfh As String = "RatGps_pfh"
		Public Const ObsTit_pfh As String = "ObsTit_pfh"
		Public Const StsOpr_pfh As String = "StsOpr_pfh"
		Public Const TipAgr_pfh As String = "TipAgr_pfh"
		Public Const CodRed_pfh As String = "CodRed_pfh"
		Public Const CtaFin_pfh As String = "CtaFin_pfh"
		Public Const CodNtg_pfh As String = "CodNtg_pfh"
		Public Const CodCcu_pfh As String = "CodCcu_pfh"
		Public Const CodRat_pfh As String = "CodRat_pfh"
		Public Const OriGps_pfh As String = "OriGps_pfh"
		Public Const CodOem_pfh As String = "CodOem_pfh"
		Public Const DatEnt_pfh As String = "DatEnt_pfh"
		Public Const DatEmi_pfh As String = "DatEmi_pfh"
		Public Const ModPag_pfh As String = "ModPag_pfh"
		Public Const FilSap_pfh As String = "FilSap_pfh"
		Public Const GruCon_pfh As String = "GruCon_pfh"
		Public Const CodRec_pfh As String = "CodRec_pfh"
		Public Const TitTer_pfh As String = "TitTer_pfh"
		Public Const CodUsu_pfh As String = "CodUsu_pfh"
		Public Const CodBan_pfh As String = "CodBan_pfh"
		Public Const CodAge_pfh As String = "CodAge_pfh"
		Public Const NumTit_pfh As String = "NumTit_pfh"
		Public Const IdProc_pfh As String = "IdProc_pfh"
		Public Const TipOpe_pfh As String = "TipOpe_pfh"
		Public Const UsrCad_pfh As String = "UsrCad_pfh"
		Public Const DtCad_pfh As String = "DtCad_pfh"
		''' <summary>
		''' Status_pfh and StatusTituloHCM_pfh are separate columns that both map to TinyInt
		''' parameters. Mixing up the two names would write one status into the other column.
		''' </summary>
		Public Const Status_pfh As String = "Status_pfh"
		Public Const LogErros_pfh As String = "LogErros_pfh"
		Public Const Anexos_pfh As String = "Anexos_pfh"
		Public Const Empresa_pfh As String = "Empresa_pfh"
		Public Const FilialHCM_pfh As String = "FilialHCM_pfh"
		Public Const StatusTituloHCM_pfh As String = "StatusTituloHCM_pfh"
    End Class

End Class
