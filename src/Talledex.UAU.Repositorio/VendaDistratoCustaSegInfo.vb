' Holds one record as ten typed private fields. Each field is exposed through an Overridable
' property whose getter returns it unchanged and whose setter stores the value without checks. A
' caller fills the object either in one step with the ten-argument constructor, which sends every
' value through those properties, or by creating it empty and setting properties one at a time.
' Its first four fields are Short, String, Integer and Integer, the same leading types as every
' other class in this document. ColumnNames returns one column-names object per instance, built on
' first request.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM generate a dual interface from the public members, so COM clients are bound to
''' their order and signatures; adding, removing or reordering public members changes that
''' interface.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoCustaSegInfo
    Inherits Info

    ''' <summary>
    ''' A Short holds -32768 to 32767, so a caller value such as 40000 overflows in the caller's
    ''' conversion and never reaches this field.
    ''' </summary>
    Private _Empresa_vdcs As Short
    Private _Obra_vdcs As String
    Private _NumVend_vdcs As Integer
    Private _NumVhist_vdcs As Integer
    Private _Tipo_vdcs As String
    Private _NumParc_vdcs As Integer
    Private _NumParcGer_vdcs As Integer
    Private _ValCorrig_vdcs As Double
    ''' <summary>
    ''' Byte, so only 0 to 255, and 0 when never set.
    ''' </summary>
    Private _StatusDev_vdcs As Byte
    Private _NumVdd_vdcs As Integer

    ''' <summary>
    ''' Leaves every field at its default (0 for the numbers, Nothing for the two strings) so
    ''' properties can be filled one by one; COM activation also needs a public parameterless
    ''' constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New( _
        ByVal Empresa_vdcs As Short, _
        ByVal Obra_vdcs As String, _
        ByVal NumVend_vdcs As Integer, _
        ByVal NumVhist_vdcs As Integer, _
        ByVal Tipo_vdcs As String, _
        ByVal NumParc_vdcs As Integer, _
        ByVal NumParcGer_vdcs As Integer, _
        ByVal ValCorrig_vdcs As Double, _
        ByVal StatusDev_vdcs As Byte, _
        ByVal NumVdd_vdcs As Integer)

        ' Assigns through the properties rather than the fields, so a derived class that overrides
        ' a setter sees each value during construction.
        Me.Empresa_vdcs = Empresa_vdcs
        Me.Obra_vdcs = Obra_vdcs
        Me.NumVend_vdcs = NumVend_vdcs
        Me.NumVhist_vdcs = NumVhist_vdcs
        Me.Tipo_vdcs = Tipo_vdcs
        Me.NumParc_vdcs = NumParc_vdcs
        Me.NumParcGer_vdcs = NumParcGer_vdcs
        Me.ValCorrig_vdcs = ValCorrig_vdcs
        Me.StatusDev_vdcs = StatusDev_vdcs
        Me.NumVdd_vdcs = NumVdd_vdcs
    End Sub

    Public Overridable Property Empresa_vdcs() As Short
        Get
            Return CType(Me._Empresa_vdcs, Short)
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_vdcs = Value
        End Set
    End Property

    Public Overridable Property Obra_vdcs() As String
        Get
            Return CType(Me._Obra_vdcs, String)
        End Get
        Set(ByVal Value As String)
            Me._Obra_vdcs = Value
        End Set
    End Property

    Public Overridable Property NumVend_vdcs() As Integer
        Get
            Return CType(Me._NumVend_vdcs, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVend_vdcs = Value
        End Set
    End Property

    Public Overridable Property NumVhist_vdcs() As Integer
        Get
            Return CType(Me._NumVhist_vdcs, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVhist_vdcs = Value
        End Set
    End Property

    Public Overridable Property Tipo_vdcs() As String
        Get
            Return CType(Me._Tipo_vdcs, String)
        End Get
        Set(ByVal Value As String)
            Me._Tipo_vdcs = Value
        End Set
    End Property

    Public Overridable Property NumParc_vdcs() As Integer
        Get
            Return CType(Me._NumParc_vdcs, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumParc_vdcs = Value
        End Set
    End Property

    Public Overridable Property NumParcGer_vdcs() As Integer
        Get
            Return CType(Me._NumParcGer_vdcs, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumParcGer_vdcs = Value
        End Set
    End Property

    Public Overridable Property ValCorrig_vdcs() As Double
        Get
            Return CType(Me._ValCorrig_vdcs, Double)
        End Get
        Set(ByVal Value As Double)
            Me._ValCorrig_vdcs = Value
        End Set
    End Property

    Public Overridable Property StatusDev_vdcs() As Byte
        Get
            Return CType(Me._StatusDev_vdcs, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._StatusDev_vdcs = Value
        End Set
    End Property

    Public Overridable Property NumVdd_vdcs() As Integer
        Get
            Return CType(Me._NumVdd_vdcs, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVdd_vdcs = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called on this instance.
    ''' </summary>
    Private csx As _VendaDistratoCustaSeg.VendaDistratoCustaSegColumnNames
    Public Function ColumnNames() As _VendaDistratoCustaSeg.VendaDistratoCustaSegColumnNames
        ' Only the first call builds the object; later calls return that same object, so every
        ' caller of this instance shares it.
        If (csx Is Nothing) Then
            csx = New _VendaDistratoCustaSeg.VendaDistratoCustaSegColumnNames()
        End If
        Return csx
    End Function

End Class
