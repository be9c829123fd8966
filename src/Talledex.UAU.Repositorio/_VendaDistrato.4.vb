' Provides the column-name strings and SQL parameter factories that the data layer uses for the
' VendaDistrato columns, inside an abstract partial class built on SqlClientEntity. The nested
' Parameters class builds one ADODB parameter per column. It passes "@" plus the column name, a
' SQL type and a size to DAL.UAUADODBUtil.CriaADODBAParameter. VendaDistratoColumnNames and
' ColumnNames both return the bare column names: the first as COM-exposed instance properties, the
' second as constants hidden from COM. The private MyFields class holds UAUADODB.Field references
' for a run of those columns. The nested classes share no runtime state, only the literal name
' strings, so renaming a column means editing the same text in each of them.
Partial Public MustInherit Class _VendaDistrato
	Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class Parameters
        Public Shared ReadOnly Property CorrigirParc_vdd() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-width SQL types. In this class only the VarChar
                ' parameters and the adDouble parameters pass nonzero numbers.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CorrigirParc_vdd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ComPlanoIdxParc_vdd() As UAUADODB.Parameter
            Get
                ' Same TinyInt type and zero size as CorrigirParc_vdd, so a value bound here is
                ' declared with an identical SQL type.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ComPlanoIdxParc_vdd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodIdxParc_vdd() As UAUADODB.Parameter
            Get
                ' The 5 is the declared VarChar length. It is the same length CategDistrato_vdd
                ' declares, while ContaBanco_vdd is the only text parameter declared with 20.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodIdxParc_vdd", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CorrigirCustaSeg_vdd() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0, like the other Corrigir and Abater parameters in this
                ' class.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CorrigirCustaSeg_vdd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DevPorcMin_vdd() As UAUADODB.Parameter
            Get
                ' Declared as TinyInt, unlike PorcMinRec_vdd just below, which goes through the
                ' adDouble overload.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DevPorcMin_vdd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcMinRec_vdd() As UAUADODB.Parameter
            Get
                ' Unlike its neighbours, this call passes an ADODB DataTypeEnum value (adDouble)
                ' instead of a SqlDbType, plus a fourth argument. The numbers 18 and 6 are handed
                ' to the helper as given, the same pair used by ValTotDistrato_vdd and
                ' ValCessao_vdd.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcMinRec_vdd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property AbaterCustaSeg_vdd() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0, the same declaration AbaterDesc_vdd uses.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@AbaterCustaSeg_vdd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AbaterDesc_vdd() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@AbaterDesc_vdd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumParcDev_vdd() As UAUADODB.Parameter
            Get
                ' Declared TinyInt, so whatever the helper does with the value, the SQL type bound
                ' for this parameter is the one-byte integer type.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcDev_vdd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValTotDistrato_vdd() As UAUADODB.Parameter
            Get
                ' Second of the three adDouble parameters, all built with the same 18 and 6
                ' arguments.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotDistrato_vdd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCessao_vdd() As UAUADODB.Parameter
            Get
                ' Third adDouble parameter. Changing the 18 or 6 here without changing the other
                ' two would give these columns different declarations.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValCessao_vdd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_vdd() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0, like the other single-byte settings in this class.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_vdd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataVenc_vdd() As UAUADODB.Parameter
            Get
                ' DateTime with size 0, the same declaration as DataAssinatura_vdd.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataVenc_vdd", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property FrequenciaDia_vdd() As UAUADODB.Parameter
            Get
                ' SmallInt, the same type the EmpresaBanco_vdd and NumeroBanco_vdd parameters use.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@FrequenciaDia_vdd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property GerarProcPgto_vdd() As UAUADODB.Parameter
            Get
                ' One of exactly two Bit parameters here, the other being
                ' PermitirGerarProcDistNaoAprov_vdd. Every other small setting in this class is
                ' declared TinyInt, so moving a value between them changes its SQL type.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@GerarProcPgto_vdd", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoDistrato_vdd() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0. TipoAditivo_vdd at the end of the class has the same
                ' declaration.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoDistrato_vdd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAssinatura_vdd() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataAssinatura_vdd", SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' VarChar of length 5, matching CodIdxParc_vdd.
        ''' </summary>
        Public Shared ReadOnly Property CategDistrato_vdd() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CategDistrato_vdd", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property PermitirGerarProcDistNaoAprov_vdd() As UAUADODB.Parameter
            Get
                ' Bit, matching GerarProcPgto_vdd; these two are the only Bit declarations in the
                ' class.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PermitirGerarProcDistNaoAprov_vdd", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaBanco_vdd() As UAUADODB.Parameter
            Get
                ' First of three bank-related parameters. Together with NumeroBanco_vdd and
                ' ContaBanco_vdd it is declared SmallInt, SmallInt, VarChar(20).
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaBanco_vdd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroBanco_vdd() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_vdd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ContaBanco_vdd() As UAUADODB.Parameter
            Get
                ' The longest text parameter in this class, declared with VarChar length 20.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ContaBanco_vdd", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property Num_vdd() As UAUADODB.Parameter
            Get
                ' The only Int parameter in this class; the other integer-like parameters use
                ' TinyInt or SmallInt.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_vdd", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoAditivo_vdd() As UAUADODB.Parameter
            Get
                ' Last parameter; its name matches the last entry of ColumnNames, TipoAditivo_vdd.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoAditivo_vdd", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ComClass makes the public instance members of this class visible to COM clients, which is
    ''' why the names are read-only instance properties rather than constants. A caller must create
    ''' an instance before reading any name.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class VendaDistratoColumnNames
        ''' <summary>
        ''' Every getter returns the exact text of its own property name, the same string as the
        ''' ColumnNames constant of that name. Both lists follow the same order and hold the same 41
        ''' names.
        ''' </summary>
        Public ReadOnly Property Empresa_vdd() As String
            Get
                Return "Empresa_vdd"
            End Get
        End Property
        Public ReadOnly Property Obra_vdd() As String
            Get
                Return "Obra_vdd"
            End Get
        End Property
        Public ReadOnly Property NumVend_vdd() As String
            Get
                Return "NumVend_vdd"
            End Get
        End Property
        Public ReadOnly Property NumVhist_vdd() As String
            Get
                Return "NumVhist_vdd"
            End Get
        End Property
        Public ReadOnly Property DataCalculo_vdd() As String
            Get
                Return "DataCalculo_vdd"
            End Get
        End Property
        Public ReadOnly Property DataCad_vdd() As String
            Get
                Return "DataCad_vdd"
            End Get
        End Property
        Public ReadOnly Property UsrCad_vdd() As String
            Get
                Return "UsrCad_vdd"
            End Get
        End Property
        Public ReadOnly Property DataAprov_vdd() As String
            Get
                Return "DataAprov_vdd"
            End Get
        End Property
        Public ReadOnly Property UsrAprov_vdd() As String
            Get
                Return "UsrAprov_vdd"
            End Get
        End Property
        Public ReadOnly Property StatusAprov_vdd() As String
            Get
                Return "StatusAprov_vdd"
            End Get
        End Property
        Public ReadOnly Property EmpresaProc_vdd() As String
            Get
                Return "EmpresaProc_vdd"
            End Get
        End Property
        Public ReadOnly Property ObraProc_vdd() As String
            Get
                Return "ObraProc_vdd"
            End Get
        End Property
        Public ReadOnly Property NumProc_vdd() As String
            Get
                Return "NumProc_vdd"
            End Get
        End Property
        Public ReadOnly Property CorrigirProd_vdd() As String
            Get
                Return "CorrigirProd_vdd"
            End Get
        End Property
        Public ReadOnly Property ComPlanoIdxProd_vdd() As String
            Get
                Return "ComPlanoIdxProd_vdd"
            End Get
        End Property
        Public ReadOnly Property CodIdxProd_vdd() As String
            Get
                Return "CodIdxProd_vdd"
            End Get
        End Property
        Public ReadOnly Property GrupoIdxProd_vdd() As String
            Get
                Return "GrupoIdxProd_vdd"
            End Get
        End Property
        ''' <summary>
        ''' From this property to TipoAditivo_vdd, each name also has a Parameters property, whose
        ''' parameter name is this string with "@" in front.
        ''' </summary>
        Public ReadOnly Property CorrigirParc_vdd() As String
            Get
                Return "CorrigirParc_vdd"
            End Get
        End Property
        Public ReadOnly Property ComPlanoIdxParc_vdd() As String
            Get
                Return "ComPlanoIdxParc_vdd"
            End Get
        End Property
        Public ReadOnly Property CodIdxParc_vdd() As String
            Get
                Return "CodIdxParc_vdd"
            End Get
        End Property
        Public ReadOnly Property CorrigirCustaSeg_vdd() As String
            Get
                Return "CorrigirCustaSeg_vdd"
            End Get
        End Property
        Public ReadOnly Property DevPorcMin_vdd() As String
            Get
                Return "DevPorcMin_vdd"
            End Get
        End Property
        Public ReadOnly Property PorcMinRec_vdd() As String
            Get
                Return "PorcMinRec_vdd"
            End Get
        End Property
        Public ReadOnly Property AbaterCustaSeg_vdd() As String
            Get
                Return "AbaterCustaSeg_vdd"
            End Get
        End Property
        Public ReadOnly Property AbaterDesc_vdd() As String
            Get
                Return "AbaterDesc_vdd"
            End Get
        End Property
        Public ReadOnly Property NumParcDev_vdd() As String
            Get
                Return "NumParcDev_vdd"
            End Get
        End Property
        Public ReadOnly Property ValTotDistrato_vdd() As String
            Get
                Return "ValTotDistrato_vdd"
            End Get
        End Property
        Public ReadOnly Property ValCessao_vdd() As String
            Get
                Return "ValCessao_vdd"
            End Get
        End Property
        Public ReadOnly Property Anexos_vdd() As String
            Get
                Return "Anexos_vdd"
            End Get
        End Property
        Public ReadOnly Property DataVenc_vdd() As String
            Get
                Return "DataVenc_vdd"
            End Get
        End Property
        Public ReadOnly Property FrequenciaDia_vdd() As String
            Get
                Return "FrequenciaDia_vdd"
            End Get
        End Property
        Public ReadOnly Property GerarProcPgto_vdd() As String
            Get
                Return "GerarProcPgto_vdd"
            End Get
        End Property
        Public ReadOnly Property TipoDistrato_vdd() As String
            Get
                Return "TipoDistrato_vdd"
            End Get
        End Property
        Public ReadOnly Property DataAssinatura_vdd() As String
            Get
                Return "DataAssinatura_vdd"
            End Get
        End Property
        Public ReadOnly Property CategDistrato_vdd() As String
            Get
                Return "CategDistrato_vdd"
            End Get
        End Property
        Public ReadOnly Property PermitirGerarProcDistNaoAprov_vdd() As String
            Get
                Return "PermitirGerarProcDistNaoAprov_vdd"
            End Get
        End Property
        Public ReadOnly Property EmpresaBanco_vdd() As String
            Get
                Return "EmpresaBanco_vdd"
            End Get
        End Property
        Public ReadOnly Property NumeroBanco_vdd() As String
            Get
                Return "NumeroBanco_vdd"
            End Get
        End Property
        Public ReadOnly Property ContaBanco_vdd() As String
            Get
                Return "ContaBanco_vdd"
            End Get
        End Property
        Public ReadOnly Property Num_vdd() As String
            Get
                Return "Num_vdd"
            End Get
        End Property
        Public ReadOnly Property TipoAditivo_vdd() As String
            Get
                Return "TipoAditivo_vdd"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this class out of COM, so .NET callers get the names as compile-time
    ''' constants, while COM callers use VendaDistratoColumnNames.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        ''' <summary>
        ''' These are VB Const values, so their text is copied into any assembly that references
        ''' them when it compiles. Changing a string here only affects such callers after they are
        ''' rebuilt.
        ''' </summary>
        Public Const Empresa_vdd As String = "Empresa_vdd"
        Public Const Obra_vdd As String = "Obra_vdd"
        Public Const NumVend_vdd As String = "NumVend_vdd"
        Public Const NumVhist_vdd As String = "NumVhist_vdd"
        Public Const DataCalculo_vdd As String = "DataCalculo_vdd"
        Public Const DataCad_vdd As String = "DataCad_vdd"
        Public Const UsrCad_vdd As String = "UsrCad_vdd"
        Public Const DataAprov_vdd As String = "DataAprov_vdd"
        Public Const UsrAprov_vdd As String = "UsrAprov_vdd"
        Public Const StatusAprov_vdd As String = "StatusAprov_vdd"
        Public Const EmpresaProc_vdd As String = "EmpresaProc_vdd"
        Public Const ObraProc_vdd As String = "ObraProc_vdd"
        Public Const NumProc_vdd As String = "NumProc_vdd"
        Public Const CorrigirProd_vdd As String = "CorrigirProd_vdd"
        Public Const ComPlanoIdxProd_vdd As String = "ComPlanoIdxProd_vdd"
        Public Const CodIdxProd_vdd As String = "CodIdxProd_vdd"
        Public Const GrupoIdxProd_vdd As String = "GrupoIdxProd_vdd"
        ''' <summary>
        ''' This constant and the 23 after it, up to TipoAditivo_vdd, each have a matching
        ''' Parameters property in this class. The 17 constants before it have no parameter property
        ''' here.
        ''' </summary>
        Public Const CorrigirParc_vdd As String = "CorrigirParc_vdd"
        Public Const ComPlanoIdxParc_vdd As String = "ComPlanoIdxParc_vdd"
        Public Const CodIdxParc_vdd As String = "CodIdxParc_vdd"
        Public Const CorrigirCustaSeg_vdd As String = "CorrigirCustaSeg_vdd"
        Public Const DevPorcMin_vdd As String = "DevPorcMin_vdd"
        Public Const PorcMinRec_vdd As String = "PorcMinRec_vdd"
        Public Const AbaterCustaSeg_vdd As String = "AbaterCustaSeg_vdd"
        Public Const AbaterDesc_vdd As String = "AbaterDesc_vdd"
        Public Const NumParcDev_vdd As String = "NumParcDev_vdd"
        Public Const ValTotDistrato_vdd As String = "ValTotDistrato_vdd"
        Public Const ValCessao_vdd As String = "ValCessao_vdd"
        Public Const Anexos_vdd As String = "Anexos_vdd"
        Public Const DataVenc_vdd As String = "DataVenc_vdd"
        Public Const FrequenciaDia_vdd As String = "FrequenciaDia_vdd"
        Public Const GerarProcPgto_vdd As String = "GerarProcPgto_vdd"
        Public Const TipoDistrato_vdd As String = "TipoDistrato_vdd"
        Public Const DataAssinatura_vdd As String = "DataAssinatura_vdd"
        Public Const CategDistrato_vdd As String = "CategDistrato_vdd"
        Public Const PermitirGerarProcDistNaoAprov_vdd As String = "PermitirGerarProcDistNaoAprov_vdd"
        Public Const EmpresaBanco_vdd As String = "EmpresaBanco_vdd"
        Public Const NumeroBanco_vdd As String = "NumeroBanco_vdd"
        Public Const ContaBanco_vdd As String = "ContaBanco_vdd"
        Public Const Num_vdd As String = "Num_vdd"
        Public Const TipoAditivo_vdd As String = "TipoAditivo_vdd"
    End Class

    Partial Private Class MyFields

        ''' <summary>
        ''' MyFields is private, so only code inside _VendaDistrato can reach it. Its
        ''' auto-implemented properties stay Nothing until something assigns a UAUADODB.Field, so
        ''' reading one before assignment yields Nothing. It covers the ColumnNames entries in the
        ''' same order from Empresa_vdd through CorrigirParc_vdd.
        ''' </summary>
        Public Property Empresa_vdd() As UAUADODB.Field
        Public Property Obra_vdd() As UAUADODB.Field
        Public Property NumVend_vdd() As UAUADODB.Field
        Public Property NumVhist_vdd() As UAUADODB.Field
        Public Property DataCalculo_vdd() As UAUADODB.Field
        Public Property DataCad_vdd() As UAUADODB.Field
        Public Property UsrCad_vdd() As UAUADODB.Field
        Public Property DataAprov_vdd() As UAUADODB.Field
        Public Property UsrAprov_vdd() As UAUADODB.Field
        ''' <summary>
        ''' Like every property here, this holds a Field reference and not a value; reading the
        ''' column's data goes through the Field object.
        ''' </summary>
        Public Property StatusAprov_vdd() As UAUADODB.Field
        Public Property EmpresaProc_vdd() As UAUADODB.Field
        Public Property ObraProc_vdd() As UAUADODB.Field
        Public Property NumProc_vdd() As UAUADODB.Field
        Public Property CorrigirProd_vdd() As UAUADODB.Field
        Public Property ComPlanoIdxProd_vdd() As UAUADODB.Field
        Public Property CodIdxProd_vdd() As UAUADODB.Field
        Public Property GrupoIdxProd_vdd() As UAUADODB.Field
        ''' <summary>
        ''' CorrigirParc_vdd is the one column that appears in all four nested classes here: as a
        ''' parameter, as a COM name property, as a constant and as a Field holder.
        ''' </summary>
        Public Property CorrigirParc_vdd() As UAUADODB.Field

    End Class

End Class
