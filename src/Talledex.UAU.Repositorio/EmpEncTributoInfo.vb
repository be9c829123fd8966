' Holds one record of four values as a DAL Info data object: Empresa_EncTri (Int16), NumEnc_EncTri
' and NumTri_EncTri (Int32), and Tipo_EncTri (Byte). Each property reads and writes its protected
' field directly.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmpEncTributoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' All four fields are non-nullable value types, so the empty constructor leaves each at zero
    ''' rather than unset.
    ''' </summary>
    Protected _Empresa_EncTri As Int16
    Protected _NumEnc_EncTri As Int32
    Protected _NumTri_EncTri As Int32
    Protected _Tipo_EncTri As Byte

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Parameter order matters here. The two Int32 arguments sit side by side, so swapping NumEnc
    ''' and NumTri compiles and stores each value in the other's property.
    ''' </summary>
    Public Sub New(Empresa_EncTri As Int16, NumEnc_EncTri As Int32, NumTri_EncTri As Int32, Tipo_EncTri As Byte)
        Me.Empresa_EncTri = Empresa_EncTri
        Me.NumEnc_EncTri = NumEnc_EncTri
        Me.NumTri_EncTri = NumTri_EncTri
        Me.Tipo_EncTri = Tipo_EncTri
    End Sub


    Public Overridable Property Empresa_EncTri() As Int16

        Get
            Return _Empresa_EncTri
        End Get
        Set(ByVal Value As Int16)
            _Empresa_EncTri = Value
        End Set
    End Property
    Public Overridable Property NumEnc_EncTri() As Int32

        Get
            Return _NumEnc_EncTri
        End Get
        Set(ByVal Value As Int32)
            _NumEnc_EncTri = Value
        End Set
    End Property
    Public Overridable Property NumTri_EncTri() As Int32

        Get
            Return _NumTri_EncTri
        End Get
        Set(ByVal Value As Int32)
            _NumTri_EncTri = Value
        End Set
    End Property
    Public Overridable Property Tipo_EncTri() As Byte

        Get
            Return _Tipo_EncTri
        End Get
        Set(ByVal Value As Byte)
            _Tipo_EncTri = Value
        End Set
    End Property

    Private _ColumnNames As _EmpEncTributo.EmpEncTributoColumnNames
    ''' <summary>
    ''' Built lazily on the first call and cached for this instance's lifetime.
    ''' </summary>
    Public Function ColumnNames() As _EmpEncTributo.EmpEncTributoColumnNames

        If _ColumnNames Is Nothing Then _ColumnNames = New _EmpEncTributo.EmpEncTributoColumnNames

        Return _ColumnNames

    End Function

End Class
