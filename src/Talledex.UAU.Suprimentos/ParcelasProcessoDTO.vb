' Holds one record's values as a flat set of read-write properties on a subclass of Info, with no
' logic beyond storing and returning each value. Every property wraps its own private field.
' Setters store the value as given, with no checks, trimming or change notification, and getters
' return it unchanged. Strings start as Nothing when never set. Three integer properties keep
' their value in a nullable field but expose a plain Int32, so callers must set those before
' reading them. The others can be read in any order.
Imports Talledex.UAU.DAL

''' <summary>
''' Value-type members default to 0, or to Date.MinValue for the date, when not set, so an unset
''' member reads the same as a real zero.
''' </summary>
Public Class ParcelasProcessoDTO
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' String properties such as this one accept Nothing and empty text alike, so a caller cannot
    ''' tell a never-set value from one explicitly set to Nothing.
    ''' </summary>
    Private _ChqNome_Proc As String
    Public Property ChqNome_Proc As String
        Get
            Return _ChqNome_Proc
        End Get
        Set(value As String)
            _ChqNome_Proc = value
        End Set
    End Property

    Private _DtPagParc_Proc As Date
    Public Property DtPagParc_Proc As Date
        Get
            Return _DtPagParc_Proc
        End Get
        Set(value As Date)
            _DtPagParc_Proc = value
        End Set
    End Property

    Private _BanContParc_Proc As Int32
    Public Property BanContParc_Proc As Int32
        Get
            Return _BanContParc_Proc
        End Get
        Set(value As Int32)
            _BanContParc_Proc = value
        End Set
    End Property

    Private _Conta_Proc As String
    Public Property Conta_Proc As String
        Get
            Return _Conta_Proc
        End Get
        Set(value As String)
            _Conta_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field is nullable, but the property is not. Reading before any set converts an
    ''' empty field and throws InvalidOperationException. Once set, the field can't be made empty
    ''' again through the property.
    ''' </summary>
    Private _TipoDoc_Proc As Integer?
    Public Property TipoDoc_Proc As Int32
        Get
            ' Returning an Integer? from an Int32 property is an implicit narrowing conversion,
            ' which Visual Basic allows only with Option Strict Off. StatusBoleto_Proc and
            ' TipoFolha_ProcPar rely on the same conversion.
            Return _TipoDoc_Proc
        End Get
        Set(value As Int32)
            ' Widening Int32 to Integer? always yields a value, so any assignment marks the field
            ' as set, including 0. For example, setting 0 here makes later reads return 0 instead
            ' of throwing.
            _TipoDoc_Proc = value
        End Set
    End Property

    Private _TipoChq_Proc As String
    Public Property TipoChq_Proc As String
        Get
            Return _TipoChq_Proc
        End Get
        Set(value As String)
            _TipoChq_Proc = value
        End Set
    End Property

    Private _CodForn_Proc As Int32
    Public Property CodForn_Proc As Int32
        Get
            Return _CodForn_Proc
        End Get
        Set(value As Int32)
            _CodForn_Proc = value
        End Set
    End Property

    Private _TipoPagParc_Proc As String
    Public Property TipoPagParc_Proc As String
        Get
            Return _TipoPagParc_Proc
        End Get
        Set(value As String)
            _TipoPagParc_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Same nullable backing as TipoDoc_Proc: read only after a set, or the conversion throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _StatusBoleto_Proc As Integer?
    Public Property StatusBoleto_Proc As Int32
        Get
            Return _StatusBoleto_Proc
        End Get
        Set(value As Int32)
            _StatusBoleto_Proc = value
        End Set
    End Property

    Private _CodigoBarra_Proc As String
    Public Property CodigoBarra_Proc As String
        Get
            Return _CodigoBarra_Proc
        End Get
        Set(value As String)
            _CodigoBarra_Proc = value
        End Set
    End Property

    Private _CategMovFin_Proc As String
    Public Property CategMovFin_Proc As String
        Get
            Return _CategMovFin_Proc
        End Get
        Set(value As String)
            _CategMovFin_Proc = value
        End Set
    End Property

    Private _Grupo_Proc As String
    Public Property Grupo_Proc As String
        Get
            Return _Grupo_Proc
        End Get
        Set(value As String)
            _Grupo_Proc = value
        End Set
    End Property

    Private _Empresa_Proc As Int32
    Public Property Empresa_Proc As Int32
        Get
            Return _Empresa_Proc
        End Get
        Set(value As Int32)
            _Empresa_Proc = value
        End Set
    End Property

    Private _Obra_Proc As String
    Public Property Obra_Proc As String
        Get
            Return _Obra_Proc
        End Get
        Set(value As String)
            _Obra_Proc = value
        End Set
    End Property

    Private _Num_Proc As Int32
    Public Property Num_Proc As Int32
        Get
            Return _Num_Proc
        End Get
        Set(value As Int32)
            _Num_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' The lowercase _proc suffix differs from the other names only in case. Visual Basic matches
    ''' identifiers case-insensitively, but reflection lookups by name without an ignore-case option
    ''' see the exact spelling.
    ''' </summary>
    Private _CodPesNovoBeneficiario_proc As Int32
    Public Property CodPesNovoBeneficiario_proc As Int32
        Get
            Return _CodPesNovoBeneficiario_proc
        End Get
        Set(value As Int32)
            _CodPesNovoBeneficiario_proc = value
        End Set
    End Property

    Private _NumParc_Proc As Int32
    Public Property NumParc_Proc As Int32
        Get
            Return _NumParc_Proc
        End Get
        Set(value As Int32)
            _NumParc_Proc = value
        End Set
    End Property

    Private _ConvenioConta_Proc As String
    ''' <summary>
    ''' The empty parentheses declare no parameters, so this is an ordinary property, the same as
    ''' the others written without them.
    ''' </summary>
    Public Property ConvenioConta_Proc() As String
        Get
            Return _ConvenioConta_Proc
        End Get
        Set(value As String)
            _ConvenioConta_Proc = value
        End Set
    End Property

    ''' <summary>
    ''' Integer and Int32 are the same type in Visual Basic. The field and property therefore differ
    ''' only in spelling, and no conversion occurs, unlike the nullable-backed properties.
    ''' </summary>
    Private _Venda_Vpv As Integer
    Public Property Venda_Vpv As Int32
        Get
            Return _Venda_Vpv
        End Get
        Set(value As Int32)
            _Venda_Vpv = value
        End Set
    End Property

    ''' <summary>
    ''' Same nullable backing as TipoDoc_Proc: the property must be set before it is read.
    ''' </summary>
    Private _TipoFolha_ProcPar As Integer?
    Public Property TipoFolha_ProcPar As Int32
        Get
            ' A freshly constructed instance throws here. Code that reads every property of this
            ' class, such as a copy or serializer loop, must first set TipoFolha_ProcPar,
            ' TipoDoc_Proc and StatusBoleto_Proc, or skip them.
            Return _TipoFolha_ProcPar
        End Get
        Set(value As Int32)
            _TipoFolha_ProcPar = value
        End Set
    End Property
End Class
