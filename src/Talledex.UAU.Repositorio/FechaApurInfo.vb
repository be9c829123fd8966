' Carries one row of twenty-five values as an Info-derived data object, mixing plain fields with
' Nullable ones. Plain-field properties always read back a value, defaulting to 0, Nothing or
' DateTime.MinValue. Nullable-backed properties unwrap with .Value and can only be read after they
' have been given a value, either through their setter or through the twenty-five-argument
' constructor. ColumnNames returns one column-name object per instance, created on first use.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual puts all public members on a generated COM dual interface, so COM clients see each
''' property below as a get/put pair.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FechaApurInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Empresa_fa, Mes_fa and TipoApur_fa are plain value types, so after New() they read 0,
    ''' DateTime.MinValue and 0 rather than failing.
    ''' </summary>
    Private _Empresa_fa As Short
    ''' <summary>
    ''' Mes_fa keeps the full date and time it is given, and nothing here trims it to a month, so 15
    ''' March and 1 March are stored as different values.
    ''' </summary>
    Private _Mes_fa As Date
    Private _TipoApur_fa As Byte
    ''' <summary>
    ''' The Nullable fields in this list start empty and stay empty until their property is set; the
    ''' string fields are reference types and simply start as Nothing.
    ''' </summary>
    Private _Status_fa As Nullable(Of Short)
    Private _Quem_fa As String
    Private _OutDebDI_fa As Nullable(Of Double)
    Private _EstCreDI_fa As Nullable(Of Double)
    Private _OutCreCI_fa As Nullable(Of Double)
    Private _EstDebCI_fa As Nullable(Of Double)
    Private _DeducAp_fa As Nullable(Of Double)
    Private _SaldoTrans_fa As Nullable(Of Double)
    ''' <summary>
    ''' NumRec_fa, like the other string fields, reads Nothing until set and never throws.
    ''' </summary>
    Private _NumRec_fa As String
    Private _DataRec_fa As Nullable(Of Date)
    Private _VlOrgRec_fa As Nullable(Of Double)
    Private _DataEntInf_fa As Nullable(Of Date)
    Private _LocalEntInf_fa As String
    Private _CodigoObrigacao_fa As String
    Private _DataVenc_fa As Nullable(Of Date)
    Private _NumCimp_fa As Nullable(Of Integer)
    Private _NumeroProcesso_fa As String
    Private _IndicadorOrigemProc_fa As Nullable(Of Byte)
    Private _DescrProcesso_fa As String
    Private _DescrCompl_fa As String
    ''' <summary>
    ''' OutDebDoc_fa and OutCreDoc_fa are plain Doubles, unlike the other amount fields, so they
    ''' read 0 after New() instead of throwing.
    ''' </summary>
    Private _OutDebDoc_fa As Double
    Private _OutCreDoc_fa As Double

    Public Sub New()

    End Sub

    ''' <summary>
    ''' All twenty-five parameters are non-nullable, so a call through this constructor leaves every
    ''' Nullable field holding a value and every getter readable. Assignments go through the
    ''' Overridable properties, so subclass overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_fa As Short, ByVal Mes_fa As Date, ByVal TipoApur_fa As Byte, ByVal Status_fa As Short, ByVal Quem_fa As String, ByVal OutDebDI_fa As Double, ByVal EstCreDI_fa As Double, ByVal OutCreCI_fa As Double, ByVal EstDebCI_fa As Double, ByVal DeducAp_fa As Double, ByVal SaldoTrans_fa As Double, ByVal NumRec_fa As String, ByVal DataRec_fa As Date, ByVal VlOrgRec_fa As Double, ByVal DataEntInf_fa As Date, ByVal LocalEntInf_fa As String, ByVal CodigoObrigacao_fa As String, ByVal DataVenc_fa As Date, ByVal NumCimp_fa As Integer, ByVal NumeroProcesso_fa As String, ByVal IndicadorOrigemProc_fa As Byte, ByVal DescrProcesso_fa As String, ByVal DescrCompl_fa As String, ByVal OutDebDoc_fa As Double, ByVal OutCreDoc_fa As Double)
        Me.Empresa_fa = Empresa_fa
        Me.Mes_fa = Mes_fa
        Me.TipoApur_fa = TipoApur_fa
        Me.Status_fa = Status_fa
        Me.Quem_fa = Quem_fa
        Me.OutDebDI_fa = OutDebDI_fa
        Me.EstCreDI_fa = EstCreDI_fa
        Me.OutCreCI_fa = OutCreCI_fa
        Me.EstDebCI_fa = EstDebCI_fa
        Me.DeducAp_fa = DeducAp_fa
        Me.SaldoTrans_fa = SaldoTrans_fa
        Me.NumRec_fa = NumRec_fa
        Me.DataRec_fa = DataRec_fa
        Me.VlOrgRec_fa = VlOrgRec_fa
        Me.DataEntInf_fa = DataEntInf_fa
        Me.LocalEntInf_fa = LocalEntInf_fa
        Me.CodigoObrigacao_fa = CodigoObrigacao_fa
        Me.DataVenc_fa = DataVenc_fa
        Me.NumCimp_fa = NumCimp_fa
        Me.NumeroProcesso_fa = NumeroProcesso_fa
        Me.IndicadorOrigemProc_fa = IndicadorOrigemProc_fa
        Me.DescrProcesso_fa = DescrProcesso_fa
        Me.DescrCompl_fa = DescrCompl_fa
        Me.OutDebDoc_fa = OutDebDoc_fa
        Me.OutCreDoc_fa = OutCreDoc_fa
    End Sub

    Public Overridable Property Empresa_fa() As Short
        Get
            Return _Empresa_fa
        End Get
        Set(ByVal Value As Short)
            _Empresa_fa = Value
        End Set
    End Property

    Public Overridable Property Mes_fa() As Date
        Get
            Return _Mes_fa
        End Get
        Set(ByVal Value As Date)
            _Mes_fa = Value
        End Set
    End Property

    Public Overridable Property TipoApur_fa() As Byte
        Get
            Return _TipoApur_fa
        End Get
        Set(ByVal Value As Byte)
            _TipoApur_fa = Value
        End Set
    End Property

    Public Overridable Property Status_fa() As Short
        Get
            ' Throws InvalidOperationException if Status_fa was never assigned; the same holds for
            ' every getter in this class that returns a Nullable field's .Value.
            Return _Status_fa.Value
        End Get
        Set(ByVal Value As Short)
            _Status_fa = Value
        End Set
    End Property

    Public Overridable Property Quem_fa() As String
        Get
            Return _Quem_fa
        End Get
        Set(ByVal Value As String)
            _Quem_fa = Value
        End Set
    End Property

    Public Overridable Property OutDebDI_fa() As Double
        Get
            ' Returns the stored Double. An assigned 0 reads back as 0, while a value that was
            ' never assigned throws instead of returning 0.
            Return _OutDebDI_fa.Value
        End Get
        Set(ByVal Value As Double)
            _OutDebDI_fa = Value
        End Set
    End Property

    Public Overridable Property EstCreDI_fa() As Double
        Get
            Return _EstCreDI_fa.Value
        End Get
        Set(ByVal Value As Double)
            _EstCreDI_fa = Value
        End Set
    End Property

    Public Overridable Property OutCreCI_fa() As Double
        Get
            Return _OutCreCI_fa.Value
        End Get
        Set(ByVal Value As Double)
            _OutCreCI_fa = Value
        End Set
    End Property

    Public Overridable Property EstDebCI_fa() As Double
        Get
            Return _EstDebCI_fa.Value
        End Get
        Set(ByVal Value As Double)
            _EstDebCI_fa = Value
        End Set
    End Property

    Public Overridable Property DeducAp_fa() As Double
        Get
            Return _DeducAp_fa.Value
        End Get
        Set(ByVal Value As Double)
            _DeducAp_fa = Value
        End Set
    End Property

    Public Overridable Property SaldoTrans_fa() As Double
        Get
            Return _SaldoTrans_fa.Value
        End Get
        Set(ByVal Value As Double)
            _SaldoTrans_fa = Value
        End Set
    End Property

    Public Overridable Property NumRec_fa() As String
        Get
            Return _NumRec_fa
        End Get
        Set(ByVal Value As String)
            _NumRec_fa = Value
        End Set
    End Property

    Public Overridable Property DataRec_fa() As Date
        Get
            ' DataRec_fa has no default date: reading it before assignment throws rather than
            ' returning DateTime.MinValue as Mes_fa would.
            Return _DataRec_fa.Value
        End Get
        Set(ByVal Value As Date)
            _DataRec_fa = Value
        End Set
    End Property

    Public Overridable Property VlOrgRec_fa() As Double
        Get
            Return _VlOrgRec_fa.Value
        End Get
        Set(ByVal Value As Double)
            _VlOrgRec_fa = Value
        End Set
    End Property

    Public Overridable Property DataEntInf_fa() As Date
        Get
            Return _DataEntInf_fa.Value
        End Get
        Set(ByVal Value As Date)
            _DataEntInf_fa = Value
        End Set
    End Property

    Public Overridable Property LocalEntInf_fa() As String
        Get
            Return _LocalEntInf_fa
        End Get
        Set(ByVal Value As String)
            _LocalEntInf_fa = Value
        End Set
    End Property

    Public Overridable Property CodigoObrigacao_fa() As String
        Get
            Return _CodigoObrigacao_fa
        End Get
        Set(ByVal Value As String)
            _CodigoObrigacao_fa = Value
        End Set
    End Property

    Public Overridable Property DataVenc_fa() As Date
        Get
            ' DataVenc_fa follows the same rule as DataRec_fa and must be set before it is read.
            Return _DataVenc_fa.Value
        End Get
        Set(ByVal Value As Date)
            _DataVenc_fa = Value
        End Set
    End Property

    Public Overridable Property NumCimp_fa() As Integer
        Get
            ' NumCimp_fa has no empty marker in its public type, so callers must set it before
            ' reading it; an Integer 0 here is a real stored value, not absence.
            Return _NumCimp_fa.Value
        End Get
        Set(ByVal Value As Integer)
            _NumCimp_fa = Value
        End Set
    End Property

    Public Overridable Property NumeroProcesso_fa() As String
        Get
            Return _NumeroProcesso_fa
        End Get
        Set(ByVal Value As String)
            _NumeroProcesso_fa = Value
        End Set
    End Property

    Public Overridable Property IndicadorOrigemProc_fa() As Byte
        Get
            ' The setter takes a Byte (0 to 255) and wraps it, while the getter unwraps it and
            ' throws if nothing was set.
            Return _IndicadorOrigemProc_fa.Value
        End Get
        Set(ByVal Value As Byte)
            _IndicadorOrigemProc_fa = Value
        End Set
    End Property

    Public Overridable Property DescrProcesso_fa() As String
        Get
            Return _DescrProcesso_fa
        End Get
        Set(ByVal Value As String)
            _DescrProcesso_fa = Value
        End Set
    End Property

    Public Overridable Property DescrCompl_fa() As String
        Get
            Return _DescrCompl_fa
        End Get
        Set(ByVal Value As String)
            _DescrCompl_fa = Value
        End Set
    End Property

    Public Overridable Property OutDebDoc_fa() As Double
        Get
            ' Plain field read: it never throws and returns 0 until set.
            Return _OutDebDoc_fa
        End Get
        Set(ByVal Value As Double)
            _OutDebDoc_fa = Value
        End Set
    End Property

    Public Overridable Property OutCreDoc_fa() As Double
        Get
            Return _OutCreDoc_fa
        End Get
        Set(ByVal Value As Double)
            _OutCreDoc_fa = Value
        End Set
    End Property

    Private _columnNames As _FechaApur.FechaApurColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns the same cached instance on
    ''' every later call for this object.
    ''' </summary>
    Public Function ColumnNames() As _FechaApur.FechaApurColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FechaApur.FechaApurColumnNames()
        End If
        Return _columnNames
    End Function

End Class
