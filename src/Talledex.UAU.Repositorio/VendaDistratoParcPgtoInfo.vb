' Holds one record of eight typed values, each in a private field behind an Overridable property
' that passes it through unchanged. The eight-argument constructor fills them through those
' properties, and the empty constructor leaves defaults for setting one by one. Its four leading
' fields match the Short, String, Integer, Integer layout of the other classes here. ColumnNames
' caches one column-names object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual ties COM clients to the public member layout, so keep it stable.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoParcPgtoInfo
    Inherits Info

    Private _Empresa_vdpp As Short
    Private _Obra_vdpp As String
    Private _NumVend_vdpp As Integer
    Private _NumVhist_vdpp As Integer
    ''' <summary>
    ''' Num_vdpp is a Short, so it tops out at 32767, while the neighbouring NumVdd_vdpp is an
    ''' Integer.
    ''' </summary>
    Private _Num_vdpp As Short
    ''' <summary>
    ''' A plain Date, so unset reads #1/1/0001# rather than throwing as the Nullable dates in
    ''' VendaDistratoInfo do.
    ''' </summary>
    Private _DataVenc_vdpp As Date
    Private _ValParc_vdpp As Double
    Private _NumVdd_vdpp As Integer

    ''' <summary>
    ''' Numbers start at 0, DataVenc_vdpp at #1/1/0001# and Obra_vdpp at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New( _
        ByVal Empresa_vdpp As Short, _
        ByVal Obra_vdpp As String, _
        ByVal NumVend_vdpp As Integer, _
        ByVal NumVhist_vdpp As Integer, _
        ByVal Num_vdpp As Short, _
        ByVal DataVenc_vdpp As Date, _
        ByVal ValParc_vdpp As Double, _
        ByVal NumVdd_vdpp As Integer)

        ' Each value passes through its Overridable property, so subclass overrides run during
        ' construction.
        Me.Empresa_vdpp = Empresa_vdpp
        Me.Obra_vdpp = Obra_vdpp
        Me.NumVend_vdpp = NumVend_vdpp
        Me.NumVhist_vdpp = NumVhist_vdpp
        Me.Num_vdpp = Num_vdpp
        Me.DataVenc_vdpp = DataVenc_vdpp
        Me.ValParc_vdpp = ValParc_vdpp
        Me.NumVdd_vdpp = NumVdd_vdpp
    End Sub

    Public Overridable Property Empresa_vdpp() As Short
        Get
            Return CType(Me._Empresa_vdpp, Short)
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_vdpp = Value
        End Set
    End Property

    Public Overridable Property Obra_vdpp() As String
        Get
            Return CType(Me._Obra_vdpp, String)
        End Get
        Set(ByVal Value As String)
            Me._Obra_vdpp = Value
        End Set
    End Property

    Public Overridable Property NumVend_vdpp() As Integer
        Get
            Return CType(Me._NumVend_vdpp, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVend_vdpp = Value
        End Set
    End Property

    Public Overridable Property NumVhist_vdpp() As Integer
        Get
            Return CType(Me._NumVhist_vdpp, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVhist_vdpp = Value
        End Set
    End Property

    Public Overridable Property Num_vdpp() As Short
        Get
            Return CType(Me._Num_vdpp, Short)
        End Get
        Set(ByVal Value As Short)
            Me._Num_vdpp = Value
        End Set
    End Property

    Public Overridable Property DataVenc_vdpp() As Date
        Get
            Return CType(Me._DataVenc_vdpp, Date)
        End Get
        Set(ByVal Value As Date)
            Me._DataVenc_vdpp = Value
        End Set
    End Property

    Public Overridable Property ValParc_vdpp() As Double
        Get
            Return CType(Me._ValParc_vdpp, Double)
        End Get
        Set(ByVal Value As Double)
            Me._ValParc_vdpp = Value
        End Set
    End Property

    Public Overridable Property NumVdd_vdpp() As Integer
        Get
            Return CType(Me._NumVdd_vdpp, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVdd_vdpp = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until the first ColumnNames call.
    ''' </summary>
    Private ctc As _VendaDistratoParcPgto.VendaDistratoParcPgtoColumnNames
    Public Function ColumnNames() As _VendaDistratoParcPgto.VendaDistratoParcPgtoColumnNames
        ' Creates the object once and returns the cached instance on every later call.
        If (ctc Is Nothing) Then
            ctc = New _VendaDistratoParcPgto.VendaDistratoParcPgtoColumnNames()
        End If
        Return ctc
    End Function

End Class
