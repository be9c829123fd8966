' Supplies the table metadata the sales-contract entity uses to build commands and read rows:
' command parameter factories, column-name strings and slots for UAUADODB.Field objects. A caller
' names a column with a constant from ColumnNames in .NET code, or with a property of
' ContratoVendaColumnNames over COM. It pairs that name with the Parameters member whose name is
' the same text prefixed with "@". Nothing here keeps state between calls: parameter getters build
' their result from literals on every read and the name members return fixed strings, so no call
' order is required. MyFields keeps one Field slot per column name, private to the enclosing
' class.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ContratoVenda
    Inherits SqlClientEntity

    Partial Public Class Parameters
        ''' <summary>
        ''' Each Shared getter passes a name, a SQL Server type and a size straight to
        ''' UAUADODBUtil.CriaADODBAParameter and returns the result, so reading a property twice
        ''' calls the factory twice rather than returning a stored object. The name is "@" followed
        ''' by the exact column name listed in ColumnNames, so renaming a column means changing both
        ''' places.
        ''' </summary>
        Public Shared ReadOnly Property SetorEntrega_conv() As Parameter
            Get
                ' Every VarChar parameter in this class passes its maximum length as the third
                ' argument (20 here), while every TinyInt, SmallInt, Int, Bit and DateTime
                ' parameter passes 0. Keep each length equal to its column width when the table
                ' changes.
                Return UAUADODBUtil.CriaADODBAParameter("@SetorEntrega_conv", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property CidadeEntrega_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CidadeEntrega_conv", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property UfEntrega_conv() As Parameter
            Get
                ' Length 5, the same width used by CategMovFin_conv and the three frequency
                ' parameters further down.
                Return UAUADODBUtil.CriaADODBAParameter("@UfEntrega_conv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CepEntrega_conv() As Parameter
            Get
                ' Length 8 is the narrowest VarChar size in this class: an eight-character value
                ' fits exactly, a nine-character one does not.
                Return UAUADODBUtil.CriaADODBAParameter("@CepEntrega_conv", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property ReferEntrega_conv() As Parameter
            Get
                ' At 80 characters this is the widest VarChar parameter in the class.
                Return UAUADODBUtil.CriaADODBAParameter("@ReferEntrega_conv", SqlDbType.VarChar, 80)
            End Get
        End Property
        Public Shared ReadOnly Property Situacao_conv() As Parameter
            Get
                ' SQL Server TinyInt holds only 0 to 255, so any value bound through this
                ' parameter must stay in that range; 256 does not fit.
                Return UAUADODBUtil.CriaADODBAParameter("@Situacao_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAssinatura_conv() As Parameter
            Get
                ' SQL Server datetime has a narrower range than .NET DateTime, so a value such as
                ' DateTime.MinValue cannot be stored through this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAssinatura_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataVencimento_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVencimento_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataIniObra_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIniObra_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataPrestConta_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPrestConta_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PrazoProrrog_conv() As Parameter
            Get
                ' SmallInt is a 16-bit signed type: values from -32768 to 32767 fit, while 40000
                ' would not.
                Return UAUADODBUtil.CriaADODBAParameter("@PrazoProrrog_conv", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCm_conv() As Parameter
            Get
                ' Int is the 32-bit signed SQL Server type, matching a VB Integer.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCm_conv", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumContrOrgao_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumContrOrgao_conv", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property CodPesProp_Conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesProp_Conv", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StatusPrestConta_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusPrestConta_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AdmCarteira_conv() As Parameter
            Get
                ' Bit takes 0 or 1, and a VB Boolean maps onto it with True stored as 1.
                Return UAUADODBUtil.CriaADODBAParameter("@AdmCarteira_conv", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property OcultarCustasAdm_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OcultarCustasAdm_conv", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumPcb_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPcb_conv", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CategMovFin_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_conv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property DataIniMed_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIniMed_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumMed_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMed_conv", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumParc_conv() As Parameter
            Get
                ' Same SmallInt range as NumMed_conv above, so at most 32767.
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_conv", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property FreqMed_conv() As Parameter
            Get
                ' FreqMed_conv, FreqParc_conv and FreqPrimeiraParc_conv all share VarChar length
                ' 5.
                Return UAUADODBUtil.CriaADODBAParameter("@FreqMed_conv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property FreqParc_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FreqParc_conv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property FreqPrimeiraParc_conv() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FreqPrimeiraParc_conv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property UtilizarCodServicoFiscal_conv() As Parameter
            Get
                ' Declared as TinyInt rather than Bit, so this column can carry any value from 0
                ' to 255, not just two.
                Return UAUADODBUtil.CriaADODBAParameter("@UtilizarCodServicoFiscal_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MunicipioPorAcomp_conv() As Parameter
            Get
                ' Last parameter factory. The list runs from SetorEntrega_conv to here, the same
                ' 27 columns that close ColumnNames, each at the same relative position.
                Return UAUADODBUtil.CriaADODBAParameter("@MunicipioPorAcomp_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ComClass makes the compiler generate COM class and interface definitions for the public
    ''' members. That is why the names are instance properties here: a COM client can read a
    ''' property of an object it created, but it cannot see VB constants.
    ''' </summary>
    <ComClass()> Public Class ContratoVendaColumnNames

        ''' <summary>
        ''' COM can only create a .NET class that has a public parameterless constructor, so this
        ''' constructor must stay even though it only calls the base constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each property returns the same literal as the matching constant in ColumnNames. Nothing
        ''' ties the two lists together at compile time, so they must be edited together.
        ''' </summary>
        Public ReadOnly Property Empresa_conv() As String
            Get
                Return "Empresa_conv"
            End Get
        End Property
        Public ReadOnly Property Obra_conv() As String
            Get
                Return "Obra_conv"
            End Get
        End Property
        Public ReadOnly Property NumContrato_conv() As String
            Get
                Return "NumContrato_conv"
            End Get
        End Property
        Public ReadOnly Property UsrCad_conv() As String
            Get
                Return "UsrCad_conv"
            End Get
        End Property
        Public ReadOnly Property CodCli_conv() As String
            Get
                Return "CodCli_conv"
            End Get
        End Property
        Public ReadOnly Property DataCad_conv() As String
            Get
                Return "DataCad_conv"
            End Get
        End Property
        Public ReadOnly Property DataInicio_conv() As String
            Get
                Return "DataInicio_conv"
            End Get
        End Property
        Public ReadOnly Property DataFim_conv() As String
            Get
                Return "DataFim_conv"
            End Get
        End Property
        Public ReadOnly Property CodTipoCon_conv() As String
            Get
                Return "CodTipoCon_conv"
            End Get
        End Property
        Public ReadOnly Property CodTipoEst_conv() As String
            Get
                Return "CodTipoEst_conv"
            End Get
        End Property
        Public ReadOnly Property Anexos_conv() As String
            Get
                Return "Anexos_conv"
            End Get
        End Property
        Public ReadOnly Property Status_conv() As String
            Get
                Return "Status_conv"
            End Get
        End Property
        Public ReadOnly Property Objeto_conv() As String
            Get
                Return "Objeto_conv"
            End Get
        End Property
        Public ReadOnly Property Obs_conv() As String
            Get
                Return "Obs_conv"
            End Get
        End Property
        Public ReadOnly Property EnderEntrega_conv() As String
            Get
                Return "EnderEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property SetorEntrega_conv() As String
            Get
                Return "SetorEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property CidadeEntrega_conv() As String
            Get
                Return "CidadeEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property UfEntrega_conv() As String
            Get
                Return "UfEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property CepEntrega_conv() As String
            Get
                Return "CepEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property ReferEntrega_conv() As String
            Get
                Return "ReferEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property Situacao_conv() As String
            Get
                Return "Situacao_conv"
            End Get
        End Property
        Public ReadOnly Property DataAssinatura_conv() As String
            Get
                Return "DataAssinatura_conv"
            End Get
        End Property
        Public ReadOnly Property DataVencimento_conv() As String
            Get
                Return "DataVencimento_conv"
            End Get
        End Property
        Public ReadOnly Property DataIniObra_conv() As String
            Get
                Return "DataIniObra_conv"
            End Get
        End Property
        Public ReadOnly Property DataPrestConta_conv() As String
            Get
                Return "DataPrestConta_conv"
            End Get
        End Property
        Public ReadOnly Property PrazoProrrog_conv() As String
            Get
                Return "PrazoProrrog_conv"
            End Get
        End Property
        Public ReadOnly Property NumCm_conv() As String
            Get
                Return "NumCm_conv"
            End Get
        End Property
        Public ReadOnly Property NumContrOrgao_conv() As String
            Get
                Return "NumContrOrgao_conv"
            End Get
        End Property
        ''' <summary>
        ''' Spelled with a capital Conv, unlike the other names. The parameter, this property, the
        ''' constant and the MyFields member all repeat that exact spelling, so any comparison of
        ''' names by ordinal string equality must use it as written.
        ''' </summary>
        Public ReadOnly Property CodPesProp_Conv() As String
            Get
                Return "CodPesProp_Conv"
            End Get
        End Property
        Public ReadOnly Property StatusPrestConta_conv() As String
            Get
                Return "StatusPrestConta_conv"
            End Get
        End Property
        Public ReadOnly Property AdmCarteira_conv() As String
            Get
                Return "AdmCarteira_conv"
            End Get
        End Property
        Public ReadOnly Property OcultarCustasAdm_conv() As String
            Get
                Return "OcultarCustasAdm_conv"
            End Get
        End Property
        Public ReadOnly Property NumPcb_conv() As String
            Get
                Return "NumPcb_conv"
            End Get
        End Property
        Public ReadOnly Property CategMovFin_conv() As String
            Get
                Return "CategMovFin_conv"
            End Get
        End Property
        Public ReadOnly Property DataIniMed_conv() As String
            Get
                Return "DataIniMed_conv"
            End Get
        End Property
        Public ReadOnly Property NumMed_conv() As String
            Get
                Return "NumMed_conv"
            End Get
        End Property
        Public ReadOnly Property NumParc_conv() As String
            Get
                Return "NumParc_conv"
            End Get
        End Property
        Public ReadOnly Property FreqMed_conv() As String
            Get
                Return "FreqMed_conv"
            End Get
        End Property
        Public ReadOnly Property FreqParc_conv() As String
            Get
                Return "FreqParc_conv"
            End Get
        End Property
        Public ReadOnly Property FreqPrimeiraParc_conv() As String
            Get
                Return "FreqPrimeiraParc_conv"
            End Get
        End Property
        Public ReadOnly Property UtilizarCodServicoFiscal_conv() As String
            Get
                Return "UtilizarCodServicoFiscal_conv"
            End Get
        End Property
        ''' <summary>
        ''' Last entry. This list ends on the same column as Parameters and ColumnNames, so a new
        ''' column needs a member in each of those three lists and in MyFields.
        ''' </summary>
        Public ReadOnly Property MunicipioPorAcomp_conv() As String
            Get
                Return "MunicipioPorAcomp_conv"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this class out of the COM type library. Const values are copied into
    ''' each referencing assembly when that assembly is compiled, so changing one of these strings
    ''' has no effect on a referencing assembly until it is rebuilt.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        ''' <summary>
        ''' A Const with no As clause takes the type of its constant expression, so every entry here
        ''' is a String.
        ''' </summary>
        Public Const Empresa_conv = "Empresa_conv"
        Public Const Obra_conv = "Obra_conv"
        Public Const NumContrato_conv = "NumContrato_conv"
        Public Const UsrCad_conv = "UsrCad_conv"
        Public Const CodCli_conv = "CodCli_conv"
        Public Const DataCad_conv = "DataCad_conv"
        Public Const DataInicio_conv = "DataInicio_conv"
        Public Const DataFim_conv = "DataFim_conv"
        Public Const CodTipoCon_conv = "CodTipoCon_conv"
        Public Const CodTipoEst_conv = "CodTipoEst_conv"
        Public Const Anexos_conv = "Anexos_conv"
        Public Const Status_conv = "Status_conv"
        Public Const Objeto_conv = "Objeto_conv"
        Public Const Obs_conv = "Obs_conv"
        Public Const EnderEntrega_conv = "EnderEntrega_conv"
        Public Const SetorEntrega_conv = "SetorEntrega_conv"
        Public Const CidadeEntrega_conv = "CidadeEntrega_conv"
        Public Const UfEntrega_conv = "UfEntrega_conv"
        Public Const CepEntrega_conv = "CepEntrega_conv"
        Public Const ReferEntrega_conv = "ReferEntrega_conv"
        Public Const Situacao_conv = "Situacao_conv"
        Public Const DataAssinatura_conv = "DataAssinatura_conv"
        Public Const DataVencimento_conv = "DataVencimento_conv"
        Public Const DataIniObra_conv = "DataIniObra_conv"
        Public Const DataPrestConta_conv = "DataPrestConta_conv"
        Public Const PrazoProrrog_conv = "PrazoProrrog_conv"
        Public Const NumCm_conv = "NumCm_conv"
        Public Const NumContrOrgao_conv = "NumContrOrgao_conv"
        ''' <summary>
        ''' Capital Conv again, identical to the parameter and COM property names.
        ''' </summary>
        Public Const CodPesProp_Conv = "CodPesProp_Conv"
        Public Const StatusPrestConta_conv = "StatusPrestConta_conv"
        Public Const AdmCarteira_conv = "AdmCarteira_conv"
        Public Const OcultarCustasAdm_conv = "OcultarCustasAdm_conv"
        Public Const NumPcb_conv = "NumPcb_conv"
        Public Const CategMovFin_conv = "CategMovFin_conv"
        Public Const DataIniMed_conv = "DataIniMed_conv"
        Public Const NumMed_conv = "NumMed_conv"
        Public Const NumParc_conv = "NumParc_conv"
        Public Const FreqMed_conv = "FreqMed_conv"
        Public Const FreqParc_conv = "FreqParc_conv"
        Public Const FreqPrimeiraParc_conv = "FreqPrimeiraParc_conv"
        Public Const UtilizarCodServicoFiscal_conv = "UtilizarCodServicoFiscal_conv"
        Public Const MunicipioPorAcomp_conv = "MunicipioPorAcomp_conv"

    End Class


    Partial Private Class MyFields
        ''' <summary>
        ''' Explicit private fields cover the 23 columns from ReferEntrega_conv to
        ''' MunicipioPorAcomp_conv. The auto-properties below cover the first 19 columns, from
        ''' Empresa_conv to CepEntrega_conv. Between them, each of the 42 names in ColumnNames
        ''' appears exactly once in MyFields.
        ''' </summary>
        Private _ReferEntrega_conv As UAUADODB.Field
        Private _Situacao_conv As UAUADODB.Field
        Private _DataAssinatura_conv As UAUADODB.Field
        Private _DataVencimento_conv As UAUADODB.Field
        Private _DataIniObra_conv As UAUADODB.Field
        Private _DataPrestConta_conv As UAUADODB.Field
        Private _PrazoProrrog_conv As UAUADODB.Field
        Private _NumCm_conv As UAUADODB.Field
        Private _NumContrOrgao_conv As UAUADODB.Field
        Private _CodPesProp_Conv As UAUADODB.Field
        Private _StatusPrestConta_conv As UAUADODB.Field
        Private _AdmCarteira_conv As UAUADODB.Field
        Private _OcultarCustasAdm_conv As UAUADODB.Field
        Private _NumPcb_conv As UAUADODB.Field
        Private _CategMovFin_conv As UAUADODB.Field
        Private _DataIniMed_conv As UAUADODB.Field
        Private _NumMed_conv As UAUADODB.Field
        Private _NumParc_conv As UAUADODB.Field
        Private _FreqMed_conv As UAUADODB.Field
        Private _FreqParc_conv As UAUADODB.Field
        Private _FreqPrimeiraParc_conv As UAUADODB.Field
        Private _UtilizarCodServicoFiscal_conv As UAUADODB.Field
        Private _MunicipioPorAcomp_conv As UAUADODB.Field

        ''' <summary>
        ''' VB gives each auto-property a hidden backing field named with a leading underscore, such
        ''' as _Empresa_conv. To replace one of the private fields above with an auto-property of
        ''' the matching name, delete that field first, or the two declarations clash.
        ''' </summary>
        Public Property Empresa_conv As UAUADODB.Field
        Public Property Obra_conv As UAUADODB.Field
        Public Property NumContrato_conv As UAUADODB.Field
        Public Property UsrCad_conv As UAUADODB.Field
        Public Property CodCli_conv As UAUADODB.Field
        Public Property DataCad_conv As UAUADODB.Field
        Public Property DataInicio_conv As UAUADODB.Field
        Public Property DataFim_conv As UAUADODB.Field
        Public Property CodTipoCon_conv As UAUADODB.Field
        Public Property CodTipoEst_conv As UAUADODB.Field
        Public Property Anexos_conv As UAUADODB.Field
        Public Property Status_conv As UAUADODB.Field
        Public Property Objeto_conv As UAUADODB.Field
        Public Property Obs_conv As UAUADODB.Field
        Public Property EnderEntrega_conv As UAUADODB.Field
        Public Property SetorEntrega_conv As UAUADODB.Field
        Public Property CidadeEntrega_conv As UAUADODB.Field
        Public Property UfEntrega_conv As UAUADODB.Field
        ''' <summary>
        ''' Last auto-property. These are public members of a Private nested class, so only code
        ''' inside _ContratoVenda can reach them.
        ''' </summary>
        Public Property CepEntrega_conv As UAUADODB.Field
    End Class

End Class
