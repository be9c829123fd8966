' Holds one record of nine typed values in private fields, each exposed through an Overridable
' property with a pass-through getter and an unchecked setter. The nine-argument constructor fills
' every field through those properties, and the empty constructor leaves defaults for
' property-by-property filling. The leading Short, String, Integer, Integer fields match the other
' classes here, and NumVdd_vdp is an Integer like VendaDistratoInfo.Num_vdd. ColumnNames lazily
' creates and then reuses a single column-names object.
Imports Talledex.UAU.DAL

''' <summary>
''' Public members form an AutoDual COM interface, so reordering or changing them affects COM
''' clients.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoParcInfo
    Inherits Info

    Private _Empresa_vdp As Short
    Private _Obra_vdp As String
    Private _NumVend_vdp As Integer
    Private _NumVhist_vdp As Integer
    ''' <summary>
    ''' NumTipoVal_vdp and StatusDev_vdp are Bytes, each limited to 0 to 255 and 0 when unset.
    ''' </summary>
    Private _NumTipoVal_vdp As Byte
    ''' <summary>
    ''' ValRec_vdp and ValRecCorrig_vdp are separate Doubles; nothing in this class derives one from
    ''' the other.
    ''' </summary>
    Private _ValRec_vdp As Double
    Private _ValRecCorrig_vdp As Double
    Private _StatusDev_vdp As Byte
    Private _NumVdd_vdp As Integer

    ''' <summary>
    ''' Numbers default to 0 and Obra_vdp to Nothing until set.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New( _
        ByVal Empresa_vdp As Short, _
        ByVal Obra_vdp As String, _
        ByVal NumVend_vdp As Integer, _
        ByVal NumVhist_vdp As Integer, _
        ByVal NumTipoVal_vdp As Byte, _
        ByVal ValRec_vdp As Double, _
        ByVal ValRecCorrig_vdp As Double, _
        ByVal StatusDev_vdp As Byte, _
        ByVal NumVdd_vdp As Integer)

        ' Assigns through the Overridable properties, so derived setters take part in
        ' construction.
        Me.Empresa_vdp = Empresa_vdp
        Me.Obra_vdp = Obra_vdp
        Me.NumVend_vdp = NumVend_vdp
        Me.NumVhist_vdp = NumVhist_vdp
        Me.NumTipoVal_vdp = NumTipoVal_vdp
        Me.ValRec_vdp = ValRec_vdp
        Me.ValRecCorrig_vdp = ValRecCorrig_vdp
        Me.StatusDev_vdp = StatusDev_vdp
        Me.NumVdd_vdp = NumVdd_vdp
    End Sub

    Public Overridable Property Empresa_vdp() As Short
        Get
            Return CType(Me._Empresa_vdp, Short)
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_vdp = Value
        End Set
    End Property

    Public Overridable Property Obra_vdp() As String
        Get
            Return CType(Me._Obra_vdp, String)
        End Get
        Set(ByVal Value As String)
            Me._Obra_vdp = Value
        End Set
    End Property

    Public Overridable Property NumVend_vdp() As Integer
        Get
            Return CType(Me._NumVend_vdp, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVend_vdp = Value
        End Set
    End Property

    Public Overridable Property NumVhist_vdp() As Integer
        Get
            Return CType(Me._NumVhist_vdp, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVhist_vdp = Value
        End Set
    End Property

    Public Overridable Property NumTipoVal_vdp() As Byte
        Get
            Return CType(Me._NumTipoVal_vdp, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._NumTipoVal_vdp = Value
        End Set
    End Property

    Public Overridable Property ValRec_vdp() As Double
        Get
            Return CType(Me._ValRec_vdp, Double)
        End Get
        Set(ByVal Value As Double)
            Me._ValRec_vdp = Value
        End Set
    End Property

    Public Overridable Property ValRecCorrig_vdp() As Double
        Get
            Return CType(Me._ValRecCorrig_vdp, Double)
        End Get
        Set(ByVal Value As Double)
            Me._ValRecCorrig_vdp = Value
        End Set
    End Property

    Public Overridable Property StatusDev_vdp() As Byte
        Get
            Return CType(Me._StatusDev_vdp, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._StatusDev_vdp = Value
        End Set
    End Property

    Public Overridable Property NumVdd_vdp() As Integer
        Get
            Return CType(Me._NumVdd_vdp, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVdd_vdp = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until ColumnNames is first called.
    ''' </summary>
    Private ctb As _VendaDistratoParc.VendaDistratoParcColumnNames
    Public Function ColumnNames() As _VendaDistratoParc.VendaDistratoParcColumnNames
        ' Only the first call creates the object, and every later call on the instance returns it.
        If (ctb Is Nothing) Then
            ctb = New _VendaDistratoParc.VendaDistratoParcColumnNames()
        End If
        Return ctb
    End Function

End Class
