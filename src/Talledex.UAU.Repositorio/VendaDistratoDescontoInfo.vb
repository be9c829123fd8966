' Stores one record of eleven typed values in private fields, each behind an Overridable property
' that passes the value straight through with no checks. The eleven-argument constructor fills all
' of them through those properties; the empty constructor leaves them at their defaults for
' piecemeal setting. The first four fields repeat the Short, String, Integer, Integer layout
' shared by the other classes here, and the last one, NumVdd_vdc, is an Integer like
' VendaDistratoInfo.Num_vdd. ColumnNames caches a single column-names object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' The AutoDual class interface makes the public member list part of what COM clients see, so
''' member order and signatures must stay stable for them.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoDescontoInfo
    Inherits Info

    ''' <summary>
    ''' Short range applies: values outside -32768 to 32767 cannot be stored.
    ''' </summary>
    Private _Empresa_vdc As Short
    Private _Obra_vdc As String
    Private _NumVend_vdc As Integer
    Private _NumVhist_vdc As Integer
    Private _Num_vdc As Integer
    ''' <summary>
    ''' PorcDesc_vdc and ValBase_vdc are Doubles stored exactly as given; nothing in this class
    ''' scales, rounds or combines them.
    ''' </summary>
    Private _PorcDesc_vdc As Double
    ''' <summary>
    ''' Byte: 0 to 255, and 0 after the empty constructor.
    ''' </summary>
    Private _TipoDesc_vdc As Byte
    Private _ValBase_vdc As Double
    Private _Descr_vdc As String
    ''' <summary>
    ''' Boolean, so it is False until set; an unset field cannot be told apart from a stored False.
    ''' </summary>
    Private _Tipo_vdc As Boolean
    Private _NumVdd_vdc As Integer

    ''' <summary>
    ''' All numbers start at 0, Tipo_vdc at False and both strings at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New( _
        ByVal Empresa_vdc As Short, _
        ByVal Obra_vdc As String, _
        ByVal NumVend_vdc As Integer, _
        ByVal NumVhist_vdc As Integer, _
        ByVal Num_vdc As Integer, _
        ByVal PorcDesc_vdc As Double, _
        ByVal TipoDesc_vdc As Byte, _
        ByVal ValBase_vdc As Double, _
        ByVal Descr_vdc As String, _
        ByVal Tipo_vdc As Boolean, _
        ByVal NumVdd_vdc As Integer)

        ' Each value goes through its Overridable property, so a subclass override runs for every
        ' argument here.
        Me.Empresa_vdc = Empresa_vdc
        Me.Obra_vdc = Obra_vdc
        Me.NumVend_vdc = NumVend_vdc
        Me.NumVhist_vdc = NumVhist_vdc
        Me.Num_vdc = Num_vdc
        Me.PorcDesc_vdc = PorcDesc_vdc
        Me.TipoDesc_vdc = TipoDesc_vdc
        Me.ValBase_vdc = ValBase_vdc
        Me.Descr_vdc = Descr_vdc
        Me.Tipo_vdc = Tipo_vdc
        Me.NumVdd_vdc = NumVdd_vdc
    End Sub

    Public Overridable Property Empresa_vdc() As Short
        Get
            Return CType(Me._Empresa_vdc, Short)
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_vdc = Value
        End Set
    End Property

    Public Overridable Property Obra_vdc() As String
        Get
            Return CType(Me._Obra_vdc, String)
        End Get
        Set(ByVal Value As String)
            Me._Obra_vdc = Value
        End Set
    End Property

    Public Overridable Property NumVend_vdc() As Integer
        Get
            Return CType(Me._NumVend_vdc, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVend_vdc = Value
        End Set
    End Property

    Public Overridable Property NumVhist_vdc() As Integer
        Get
            Return CType(Me._NumVhist_vdc, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVhist_vdc = Value
        End Set
    End Property

    Public Overridable Property Num_vdc() As Integer
        Get
            Return CType(Me._Num_vdc, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._Num_vdc = Value
        End Set
    End Property

    Public Overridable Property PorcDesc_vdc() As Double
        Get
            Return CType(Me._PorcDesc_vdc, Double)
        End Get
        Set(ByVal Value As Double)
            Me._PorcDesc_vdc = Value
        End Set
    End Property

    Public Overridable Property TipoDesc_vdc() As Byte
        Get
            Return CType(Me._TipoDesc_vdc, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._TipoDesc_vdc = Value
        End Set
    End Property

    Public Overridable Property ValBase_vdc() As Double
        Get
            Return CType(Me._ValBase_vdc, Double)
        End Get
        Set(ByVal Value As Double)
            Me._ValBase_vdc = Value
        End Set
    End Property

    Public Overridable Property Descr_vdc() As String
        Get
            Return CType(Me._Descr_vdc, String)
        End Get
        Set(ByVal Value As String)
            Me._Descr_vdc = Value
        End Set
    End Property

    Public Overridable Property Tipo_vdc() As Boolean
        Get
            Return CType(Me._Tipo_vdc, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            Me._Tipo_vdc = Value
        End Set
    End Property

    Public Overridable Property NumVdd_vdc() As Integer
        Get
            Return CType(Me._NumVdd_vdc, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVdd_vdc = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until the first ColumnNames call.
    ''' </summary>
    Private csy As _VendaDistratoDesconto.VendaDistratoDescontoColumnNames
    Public Function ColumnNames() As _VendaDistratoDesconto.VendaDistratoDescontoColumnNames
        ' Builds the object once per instance and returns the cached one afterwards.
        If (csy Is Nothing) Then
            csy = New _VendaDistratoDesconto.VendaDistratoDescontoColumnNames()
        End If
        Return csy
    End Function

End Class
