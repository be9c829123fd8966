' Names the columns of the _ContratoVendaHist entity twice, inside that partial SqlClientEntity
' class. ColumnNames exposes each column name as a public String constant that callers can use
' wherever a constant expression is allowed. MyFields is a private holder with one UAUADODB.Field
' slot per column, set and read only by code of the entity itself. Both lists hold 35 entries in
' the same order. They share no state and need no call order: the constants are fixed at compile
' time, while each MyFields instance keeps whatever fields were last assigned to it. The nested
' ContratoVendaHistColumnNames partial class is empty here.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ContratoVendaHist
	Inherits SqlClientEntity

#Region "Property Names Collection Class"
    Partial Public Class ContratoVendaHistColumnNames
    End Class

    ''' <summary>
    ''' The table's column names as string constants, so callers do not type the names as literals.
    ''' Each value repeats its constant's name exactly. Keep both equal to the table's column when
    ''' either one changes. Because these are Const, Visual Basic copies each value into every
    ''' compiled caller. A changed value reaches other assemblies only after they are rebuilt.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        ''' <summary>
        ''' The constants follow the same order as the WhereClause cache fields and the MyFields
        ''' properties, so the three lists can be checked against each other line by line.
        ''' </summary>
        Public Const Empresa_conv As String = "Empresa_conv"
        ''' <summary>
        ''' Obra_conv through NumContrOrgao_conv all end in a lower-case _conv suffix. A test such
        ''' as name.EndsWith("_conv"), which compares case-sensitively by default, returns True for
        ''' each of them but False for CodPesProp_Conv further down.
        ''' </summary>
        Public Const Obra_conv As String = "Obra_conv"
        Public Const NumContrato_conv As String = "NumContrato_conv"
        Public Const NumHist_conv As String = "NumHist_conv"
        Public Const UsrCad_conv As String = "UsrCad_conv"
        Public Const CodCli_conv As String = "CodCli_conv"
        ''' <summary>
        ''' Because DataCad_conv and the rest are constants and not Shared ReadOnly fields, they can
        ''' be passed as attribute arguments, which accept only constant expressions.
        ''' </summary>
        Public Const DataCad_conv As String = "DataCad_conv"
        Public Const DataInicio_conv As String = "DataInicio_conv"
        Public Const DataFim_conv As String = "DataFim_conv"
        Public Const CodTipoCon_conv As String = "CodTipoCon_conv"
        Public Const CodTipoEst_conv As String = "CodTipoEst_conv"
        Public Const Anexos_conv As String = "Anexos_conv"
        Public Const Status_conv As String = "Status_conv"
        Public Const Objeto_conv As String = "Objeto_conv"
        Public Const Obs_conv As String = "Obs_conv"
        ''' <summary>
        ''' Comparing a column name read at run time against these values with = follows the file's
        ''' Option Compare setting. Under Option Compare Binary, "enderentrega_conv" does not equal
        ''' EnderEntrega_conv; under Option Compare Text it does.
        ''' </summary>
        Public Const EnderEntrega_conv As String = "EnderEntrega_conv"
        Public Const SetorEntrega_conv As String = "SetorEntrega_conv"
        Public Const CidadeEntrega_conv As String = "CidadeEntrega_conv"
        Public Const UfEntrega_conv As String = "UfEntrega_conv"
        Public Const CepEntrega_conv As String = "CepEntrega_conv"
        Public Const ReferEntrega_conv As String = "ReferEntrega_conv"
        Public Const Situacao_conv As String = "Situacao_conv"
        Public Const DataAssinatura_conv As String = "DataAssinatura_conv"
        Public Const DataVencimento_conv As String = "DataVencimento_conv"
        Public Const DataIniObra_conv As String = "DataIniObra_conv"
        Public Const DataPrestConta_conv As String = "DataPrestConta_conv"
        Public Const PrazoProrrog_conv As String = "PrazoProrrog_conv"
        Public Const NumCm_conv As String = "NumCm_conv"
        ''' <summary>
        ''' NumContrOrgao_conv ends the first run of lower-case suffixes. Code that builds names by
        ''' appending "_conv" to a stem will not produce the constant declared after the summary
        ''' below.
        ''' </summary>
        Public Const NumContrOrgao_conv As String = "NumContrOrgao_conv"
        ''' <summary>
        ''' Unlike the others, this one has a capital C in Conv in both its name and its value. Keep
        ''' that spelling as it stands so it still matches its column and the MyFields property of
        ''' the same name.
        ''' </summary>
        Public Const CodPesProp_Conv As String = "CodPesProp_Conv"
        ''' <summary>
        ''' StatusPrestConta_conv and the four constants after it return to the lower-case _conv
        ''' suffix.
        ''' </summary>
        Public Const StatusPrestConta_conv As String = "StatusPrestConta_conv"
        Public Const AdmCarteira_conv As String = "AdmCarteira_conv"
        Public Const OcultarCustasAdm_conv As String = "OcultarCustasAdm_conv"
        Public Const UtilizarCodServicoFiscal_conv As String = "UtilizarCodServicoFiscal_conv"
        ''' <summary>
        ''' ColumnNames declares no constructor, so Visual Basic supplies a public parameterless
        ''' one. An instance carries no data, and the constants are read through the class name, as
        ''' in ColumnNames.MunicipioPorAcomp_conv.
        ''' </summary>
        Public Const MunicipioPorAcomp_conv As String = "MunicipioPorAcomp_conv"

    End Class
#End Region	

#Region "Hidden Column Names Collection Class"
    ''' <summary>
    ''' Private holder for one UAUADODB.Field per column. Only code inside _ContratoVendaHist,
    ''' including its other partial files, can reach it. The properties are plain get and set with
    ''' no checks. Each one returns Nothing until assigned and accepts Nothing. A later assignment
    ''' replaces the earlier field and does nothing else.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Every backing field here pairs with a property of the same name. Those names match the
        ''' ColumnNames constants one to one. A column added there needs its field and property
        ''' added here too, and the reverse.
        ''' </summary>
        Private _Empresa_conv As UAUADODB.Field
        ''' <summary>
        ''' No lazy creation here, unlike WhereClause. A read before anything is assigned returns
        ''' Nothing, so check for Nothing before using the result.
        ''' </summary>
        Public Property Empresa_conv() As UAUADODB.Field
            Get
                ' The getter returns whatever reference the setter last stored and has no side
                ' effect. Calling it repeatedly, or in any order with the other properties, gives
                ' the same result until the next assignment.
                Return Me._Empresa_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Nothing checks that the assigned field belongs to this column, so assigning
                ' another column's field to Empresa_conv is accepted without error. The name
                ' pairing is kept only by the code that makes the assignment.
                Me._Empresa_conv = value
            End Set
        End Property

        ''' <summary>
        ''' Each backing field is an independent reference. Setting Obra_conv leaves Empresa_conv
        ''' and every other slot untouched, so an instance with only a few slots filled is a valid
        ''' state.
        ''' </summary>
        Private _Obra_conv As UAUADODB.Field
        Public Property Obra_conv() As UAUADODB.Field
            Get
                Return Me._Obra_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Obra_conv = value
            End Set
        End Property

        ''' <summary>
        ''' Reference reads and writes are atomic in .NET, so a concurrent reader of
        ''' NumContrato_conv sees either the old field or the new one. Nothing here locks, though,
        ''' so another thread is not guaranteed to see several properties that were set together all
        ''' at once.
        ''' </summary>
        Private _NumContrato_conv As UAUADODB.Field
        Public Property NumContrato_conv() As UAUADODB.Field
            Get
                Return Me._NumContrato_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumContrato_conv = value
            End Set
        End Property

        Private _NumHist_conv As UAUADODB.Field
        Public Property NumHist_conv() As UAUADODB.Field
            Get
                Return Me._NumHist_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumHist_conv = value
            End Set
        End Property

        Private _UsrCad_conv As UAUADODB.Field
        Public Property UsrCad_conv() As UAUADODB.Field
            Get
                Return Me._UsrCad_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UsrCad_conv = value
            End Set
        End Property

        ''' <summary>
        ''' Every backing field is an instance member, so two MyFields instances never share slots.
        ''' Assigning CodCli_conv on one leaves the other's value as it was.
        ''' </summary>
        Private _CodCli_conv As UAUADODB.Field
        Public Property CodCli_conv() As UAUADODB.Field
            Get
                Return Me._CodCli_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodCli_conv = value
            End Set
        End Property

        Private _DataCad_conv As UAUADODB.Field
        Public Property DataCad_conv() As UAUADODB.Field
            Get
                Return Me._DataCad_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataCad_conv = value
            End Set
        End Property

        Private _DataInicio_conv As UAUADODB.Field
        Public Property DataInicio_conv() As UAUADODB.Field
            Get
                Return Me._DataInicio_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataInicio_conv = value
            End Set
        End Property

        Private _DataFim_conv As UAUADODB.Field
        Public Property DataFim_conv() As UAUADODB.Field
            Get
                Return Me._DataFim_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataFim_conv = value
            End Set
        End Property

        Private _CodTipoCon_conv As UAUADODB.Field
        Public Property CodTipoCon_conv() As UAUADODB.Field
            Get
                Return Me._CodTipoCon_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodTipoCon_conv = value
            End Set
        End Property

        Private _CodTipoEst_conv As UAUADODB.Field
        Public Property CodTipoEst_conv() As UAUADODB.Field
            Get
                Return Me._CodTipoEst_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodTipoEst_conv = value
            End Set
        End Property

        ''' <summary>
        ''' Visual Basic names are case-insensitive, so the leading underscore, not capitalization,
        ''' is what keeps _Anexos_conv and Anexos_conv distinct. Dropping the underscore would make
        ''' the field and the property clash.
        ''' </summary>
        Private _Anexos_conv As UAUADODB.Field
        Public Property Anexos_conv() As UAUADODB.Field
            Get
                Return Me._Anexos_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Anexos_conv = value
            End Set
        End Property

        Private _Status_conv As UAUADODB.Field
        Public Property Status_conv() As UAUADODB.Field
            Get
                Return Me._Status_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Status_conv = value
            End Set
        End Property

        Private _Objeto_conv As UAUADODB.Field
        Public Property Objeto_conv() As UAUADODB.Field
            Get
                Return Me._Objeto_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Objeto_conv = value
            End Set
        End Property

        Private _Obs_conv As UAUADODB.Field
        Public Property Obs_conv() As UAUADODB.Field
            Get
                Return Me._Obs_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Obs_conv = value
            End Set
        End Property

        Private _EnderEntrega_conv As UAUADODB.Field
        Public Property EnderEntrega_conv() As UAUADODB.Field
            Get
                Return Me._EnderEntrega_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._EnderEntrega_conv = value
            End Set
        End Property

        Private _SetorEntrega_conv As UAUADODB.Field
        Public Property SetorEntrega_conv() As UAUADODB.Field
            Get
                Return Me._SetorEntrega_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._SetorEntrega_conv = value
            End Set
        End Property

        Private _CidadeEntrega_conv As UAUADODB.Field
        Public Property CidadeEntrega_conv() As UAUADODB.Field
            Get
                Return Me._CidadeEntrega_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CidadeEntrega_conv = value
            End Set
        End Property

        Private _UfEntrega_conv As UAUADODB.Field
        Public Property UfEntrega_conv() As UAUADODB.Field
            Get
                Return Me._UfEntrega_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UfEntrega_conv = value
            End Set
        End Property

        Private _CepEntrega_conv As UAUADODB.Field
        Public Property CepEntrega_conv() As UAUADODB.Field
            Get
                Return Me._CepEntrega_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CepEntrega_conv = value
            End Set
        End Property

        Private _ReferEntrega_conv As UAUADODB.Field
        Public Property ReferEntrega_conv() As UAUADODB.Field
            Get
                Return Me._ReferEntrega_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ReferEntrega_conv = value
            End Set
        End Property

        ''' <summary>
        ''' A getter that returned another slot's field, for example _Status_conv from
        ''' Situacao_conv, would still compile. When copying one of these blocks to add a slot,
        ''' check both the field name and the name used in the getter and setter.
        ''' </summary>
        Private _Situacao_conv As UAUADODB.Field
        Public Property Situacao_conv() As UAUADODB.Field
            Get
                Return Me._Situacao_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Situacao_conv = value
            End Set
        End Property

        Private _DataAssinatura_conv As UAUADODB.Field
        Public Property DataAssinatura_conv() As UAUADODB.Field
            Get
                Return Me._DataAssinatura_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataAssinatura_conv = value
            End Set
        End Property

        Private _DataVencimento_conv As UAUADODB.Field
        Public Property DataVencimento_conv() As UAUADODB.Field
            Get
                Return Me._DataVencimento_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataVencimento_conv = value
            End Set
        End Property

        Private _DataIniObra_conv As UAUADODB.Field
        Public Property DataIniObra_conv() As UAUADODB.Field
            Get
                Return Me._DataIniObra_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataIniObra_conv = value
            End Set
        End Property

        Private _DataPrestConta_conv As UAUADODB.Field
        Public Property DataPrestConta_conv() As UAUADODB.Field
            Get
                Return Me._DataPrestConta_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataPrestConta_conv = value
            End Set
        End Property

        Private _PrazoProrrog_conv As UAUADODB.Field
        Public Property PrazoProrrog_conv() As UAUADODB.Field
            Get
                Return Me._PrazoProrrog_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PrazoProrrog_conv = value
            End Set
        End Property

        Private _NumCm_conv As UAUADODB.Field
        Public Property NumCm_conv() As UAUADODB.Field
            Get
                Return Me._NumCm_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCm_conv = value
            End Set
        End Property

        Private _NumContrOrgao_conv As UAUADODB.Field
        Public Property NumContrOrgao_conv() As UAUADODB.Field
            Get
                Return Me._NumContrOrgao_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumContrOrgao_conv = value
            End Set
        End Property

        ''' <summary>
        ''' Spelled with a capital C to match its ColumnNames constant. Change both spellings
        ''' together, or neither.
        ''' </summary>
        Private _CodPesProp_Conv As UAUADODB.Field
        ''' <summary>
        ''' Because Visual Basic names are case-insensitive, code can refer to this property as
        ''' CodPesProp_conv and still compile. Only string comparisons, such as one against
        ''' ColumnNames.CodPesProp_Conv, see the capital C.
        ''' </summary>
        Public Property CodPesProp_Conv() As UAUADODB.Field
            Get
                Return Me._CodPesProp_Conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodPesProp_Conv = value
            End Set
        End Property

        ''' <summary>
        ''' The five properties from StatusPrestConta_conv to MunicipioPorAcomp_conv mirror, in the
        ''' same order, the five constants that follow CodPesProp_Conv in ColumnNames.
        ''' </summary>
        Private _StatusPrestConta_conv As UAUADODB.Field
        Public Property StatusPrestConta_conv() As UAUADODB.Field
            Get
                Return Me._StatusPrestConta_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._StatusPrestConta_conv = value
            End Set
        End Property

        Private _AdmCarteira_conv As UAUADODB.Field
        Public Property AdmCarteira_conv() As UAUADODB.Field
            Get
                Return Me._AdmCarteira_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._AdmCarteira_conv = value
            End Set
        End Property

        Private _OcultarCustasAdm_conv As UAUADODB.Field
        Public Property OcultarCustasAdm_conv() As UAUADODB.Field
            Get
                Return Me._OcultarCustasAdm_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._OcultarCustasAdm_conv = value
            End Set
        End Property

        Private _UtilizarCodServicoFiscal_conv As UAUADODB.Field
        Public Property UtilizarCodServicoFiscal_conv() As UAUADODB.Field
            Get
                Return Me._UtilizarCodServicoFiscal_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UtilizarCodServicoFiscal_conv = value
            End Set
        End Property

        ''' <summary>
        ''' MunicipioPorAcomp_conv is the last slot. MyFields declares no constructor, so New
        ''' MyFields() from inside _ContratoVendaHist yields an instance with all 35 slots set to
        ''' Nothing.
        ''' </summary>
        Private _MunicipioPorAcomp_conv As UAUADODB.Field
        Public Property MunicipioPorAcomp_conv() As UAUADODB.Field
            Get
                Return Me._MunicipioPorAcomp_conv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._MunicipioPorAcomp_conv = value
            End Set
        End Property

    End Class

#End Region

End Class
