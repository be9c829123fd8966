' Holds one record of nine typed values, each in a private field behind an Overridable property
' that stores and returns it unchanged. The nine-argument constructor sets them all through those
' properties, and the empty constructor leaves them at defaults for later setting. The first four
' fields share the Short, String, Integer, Integer layout of the other classes here, and
' NumVdd_vdi is an Integer like VendaDistratoInfo.Num_vdd. ColumnNames returns one cached
' column-names object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members to COM as a dual interface, so their order and signatures
''' matter to COM clients.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoItensInfo
    Inherits Info

    Private _Empresa_vdi As Short
    Private _Obra_vdi As String
    Private _NumVend_vdi As Integer
    Private _NumVhist_vdi As Integer
    ''' <summary>
    ''' NumProd_vdi and CodPerson_vdi are plain Integers, so 0 is both the unset default and a
    ''' storable value.
    ''' </summary>
    Private _NumProd_vdi As Integer
    Private _CodPerson_vdi As Integer
    ''' <summary>
    ''' ValMinimo_vdi and ValCorrigido_vdi are independent Doubles; nothing here compares them or
    ''' requires one to be below the other.
    ''' </summary>
    Private _ValMinimo_vdi As Double
    Private _ValCorrigido_vdi As Double
    Private _NumVdd_vdi As Integer

    ''' <summary>
    ''' Numbers start at 0 and Obra_vdi at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New( _
        ByVal Empresa_vdi As Short, _
        ByVal Obra_vdi As String, _
        ByVal NumVend_vdi As Integer, _
        ByVal NumVhist_vdi As Integer, _
        ByVal NumProd_vdi As Integer, _
        ByVal CodPerson_vdi As Integer, _
        ByVal ValMinimo_vdi As Double, _
        ByVal ValCorrigido_vdi As Double, _
        ByVal NumVdd_vdi As Integer)

        ' Values pass through the Overridable setters, so a subclass override runs for each of
        ' them.
        Me.Empresa_vdi = Empresa_vdi
        Me.Obra_vdi = Obra_vdi
        Me.NumVend_vdi = NumVend_vdi
        Me.NumVhist_vdi = NumVhist_vdi
        Me.NumProd_vdi = NumProd_vdi
        Me.CodPerson_vdi = CodPerson_vdi
        Me.ValMinimo_vdi = ValMinimo_vdi
        Me.ValCorrigido_vdi = ValCorrigido_vdi
        Me.NumVdd_vdi = NumVdd_vdi
    End Sub

    Public Overridable Property Empresa_vdi() As Short
        Get
            Return CType(Me._Empresa_vdi, Short)
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_vdi = Value
        End Set
    End Property

    Public Overridable Property Obra_vdi() As String
        Get
            Return CType(Me._Obra_vdi, String)
        End Get
        Set(ByVal Value As String)
            Me._Obra_vdi = Value
        End Set
    End Property

    Public Overridable Property NumVend_vdi() As Integer
        Get
            Return CType(Me._NumVend_vdi, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVend_vdi = Value
        End Set
    End Property

    Public Overridable Property NumVhist_vdi() As Integer
        Get
            Return CType(Me._NumVhist_vdi, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVhist_vdi = Value
        End Set
    End Property

    Public Overridable Property NumProd_vdi() As Integer
        Get
            Return CType(Me._NumProd_vdi, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumProd_vdi = Value
        End Set
    End Property

    Public Overridable Property CodPerson_vdi() As Integer
        Get
            Return CType(Me._CodPerson_vdi, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._CodPerson_vdi = Value
        End Set
    End Property

    Public Overridable Property ValMinimo_vdi() As Double
        Get
            Return CType(Me._ValMinimo_vdi, Double)
        End Get
        Set(ByVal Value As Double)
            Me._ValMinimo_vdi = Value
        End Set
    End Property

    Public Overridable Property ValCorrigido_vdi() As Double
        Get
            Return CType(Me._ValCorrigido_vdi, Double)
        End Get
        Set(ByVal Value As Double)
            Me._ValCorrigido_vdi = Value
        End Set
    End Property

    Public Overridable Property NumVdd_vdi() As Integer
        Get
            Return CType(Me._NumVdd_vdi, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVdd_vdi = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until the first ColumnNames call.
    ''' </summary>
    Private cta As _VendaDistratoItens.VendaDistratoItensColumnNames
    Public Function ColumnNames() As _VendaDistratoItens.VendaDistratoItensColumnNames
        ' Built once per instance and returned from the cache on every later call.
        If (cta Is Nothing) Then
            cta = New _VendaDistratoItens.VendaDistratoItensColumnNames()
        End If
        Return cta
    End Function

End Class
