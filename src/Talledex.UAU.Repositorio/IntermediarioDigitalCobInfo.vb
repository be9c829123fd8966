' Holds the values of one IntermediarioDigitalCob record, including Empresa_pcb and Num_pcb, and
' inherits Info. Every field is reached through an Overridable property. The full constructor sets
' them all through those properties, while the empty one leaves them at their defaults. The two
' day-count fields are Nullable but exposed as Short, so their getters only work once a value has
' been set. ColumnNames supplies a per-instance, lazily created column-name object.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._IntermediarioDigitalCob

''' <summary>
''' AutoDual exposes the public members to COM as a dual interface, so the order and signatures of
''' the public properties are part of what COM callers see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntermediarioDigitalCobInfo
    Inherits Info

    ''' <summary>
    ''' Protected fields let derived classes bypass the properties, including storing no value in
    ''' the two Nullable fields.
    ''' </summary>
    Protected _Id_idc As Long
    Protected _Empresa_pcb As Short
    Protected _Num_pcb As Integer
    Protected _NumIntermediario_idc As Short
    ''' <summary>
    ''' Defaults to False after the empty constructor.
    ''' </summary>
    Protected _Status_idc As Boolean
    Protected _UrlWebHook_idc As String
    Protected _LogoImpressaoBoleto_idc As String
    Protected _CapTarifa_idc As String
    Protected _CodCategFinan_idc As String
    ''' <summary>
    ''' Nullable, yet the property is Short. After the empty constructor, reading
    ''' QtdeDiasBaixaBoleto_idc throws InvalidOperationException until the setter or the full
    ''' constructor gives it a value.
    ''' </summary>
    Protected _QtdeDiasBaixaBoleto_idc As Nullable(Of Short)
    Protected _QtdeDiasBaixaBoletoAvulso_idc As Nullable(Of Short)
    Protected _LayoutImpressao_idc As Byte

    ''' <summary>
    ''' Leaves Id_idc, Empresa_pcb, Num_pcb, NumIntermediario_idc and LayoutImpressao_idc at 0,
    ''' Status_idc False, the four strings Nothing, and both day counts empty.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Num_pcb is taken as Int32, which is the same type as the Integer field. The two day counts
    ''' arrive as plain Short, so after this constructor both Nullable fields always hold a value,
    ''' even 0.
    ''' </summary>
    Public Sub New(Id_idc As Long, Empresa_pcb As Short, Num_pcb As Int32, NumIntermediario_idc As Short, Status_idc As Boolean, UrlWebHook_idc As String, LogoImpressaoBoleto_idc As String, CapTarifa_idc As String, CodCategFinan_idc As String, QtdeDiasBaixaBoleto_idc As Short, QtdeDiasBaixaBoletoAvulso_idc As Short, LayoutImpressao_idc As Byte)
        Me.Id_idc = Id_idc
        Me.Empresa_pcb = Empresa_pcb
        Me.Num_pcb = Num_pcb
        Me.NumIntermediario_idc = NumIntermediario_idc
        Me.Status_idc = Status_idc
        Me.UrlWebHook_idc = UrlWebHook_idc
        Me.LogoImpressaoBoleto_idc = LogoImpressaoBoleto_idc
        Me.CapTarifa_idc = CapTarifa_idc
        Me.CodCategFinan_idc = CodCategFinan_idc
        Me.QtdeDiasBaixaBoleto_idc = QtdeDiasBaixaBoleto_idc
        Me.QtdeDiasBaixaBoletoAvulso_idc = QtdeDiasBaixaBoletoAvulso_idc
        Me.LayoutImpressao_idc = LayoutImpressao_idc
    End Sub

    Public Overridable Property Id_idc() As Long
        Get
            Return _Id_idc
        End Get
        Set(value As Long)
            _Id_idc = value
        End Set
    End Property

    Public Overridable Property Empresa_pcb() As Short
        Get
            Return _Empresa_pcb
        End Get
        Set(value As Short)
            _Empresa_pcb = value
        End Set
    End Property

    Public Overridable Property Num_pcb() As Int32
        Get
            Return _Num_pcb
        End Get
        Set(value As Int32)
            _Num_pcb = value
        End Set
    End Property

    Public Overridable Property NumIntermediario_idc() As Short
        Get
            Return _NumIntermediario_idc
        End Get
        Set(value As Short)
            _NumIntermediario_idc = value
        End Set
    End Property

    Public Overridable Property Status_idc() As Boolean
        Get
            Return _Status_idc
        End Get
        Set(value As Boolean)
            _Status_idc = value
        End Set
    End Property

    Public Overridable Property UrlWebHook_idc() As String
        Get
            Return _UrlWebHook_idc
        End Get
        Set(value As String)
            _UrlWebHook_idc = value
        End Set
    End Property

    Public Overridable Property LogoImpressaoBoleto_idc() As String
        Get
            Return _LogoImpressaoBoleto_idc
        End Get
        Set(value As String)
            _LogoImpressaoBoleto_idc = value
        End Set
    End Property

    Public Overridable Property CapTarifa_idc() As String
        Get
            Return _CapTarifa_idc
        End Get
        Set(value As String)
            _CapTarifa_idc = value
        End Set
    End Property

    Public Overridable Property CodCategFinan_idc() As String
        Get
            Return _CodCategFinan_idc
        End Get
        Set(value As String)
            _CodCategFinan_idc = value
        End Set
    End Property

    Public Overridable Property QtdeDiasBaixaBoleto_idc() As Short
        Get
            ' .Value throws when no day count was ever set; a caller that may see an unset
            ' instance must set it first.
            Return _QtdeDiasBaixaBoleto_idc.Value
        End Get
        Set(value As Short)
            _QtdeDiasBaixaBoleto_idc = New Nullable(Of Short)(value)
        End Set
    End Property

    Public Overridable Property QtdeDiasBaixaBoletoAvulso_idc() As Short
        Get
            ' Same rule as QtdeDiasBaixaBoleto_idc: unset means the getter throws, and it never
            ' returns a default.
            Return _QtdeDiasBaixaBoletoAvulso_idc.Value
        End Get
        Set(value As Short)
            _QtdeDiasBaixaBoletoAvulso_idc = New Nullable(Of Short)(value)
        End Set
    End Property

    Public Overridable Property LayoutImpressao_idc() As Byte
        Get
            Return _LayoutImpressao_idc
        End Get
        Set(value As Byte)
            _LayoutImpressao_idc = value
        End Set
    End Property

    ''' <summary>
    ''' The Static local is per instance: the first call builds IntermediarioDigitalCobColumnNames
    ''' and later calls on this object return it.
    ''' </summary>
    Function ColumnNames() As IntermediarioDigitalCobColumnNames
        Static _Colunas As IntermediarioDigitalCobColumnNames
        If _Colunas Is Nothing Then
            _Colunas = New IntermediarioDigitalCobColumnNames
        End If
        Return _Colunas
    End Function
End Class
