' Carries one record made of two keys, Empresa_Vpv/Venda_Vpv/ObraVen_Vpv and
' EmpresaProc_Vpv/Proc_Vpv/ObraProc_Vpv, as a property bag filled by the full constructor or the
' Overridable setters. No field is Nullable, so a default-constructed instance reads 0 and
' Nothing. ColumnNames caches one column-name object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members as a COM dual interface, so changing them changes what
''' early-bound COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VincProcVendInfo
    Inherits Info

#Region " Variables "

    ''' <summary>
    ''' The two key groups are stored in different orders: Empresa_Vpv leads the first group, while
    ''' EmpresaProc_Vpv comes last in the second.
    ''' </summary>
    Private _Empresa_Vpv As System.Int16
    Private _Venda_Vpv As System.Int32
    Private _ObraVen_Vpv As System.String
    Private _Proc_Vpv As System.Int32
    Private _ObraProc_Vpv As System.String
    Private _EmpresaProc_Vpv As System.Int16

#End Region

#Region " Constructors "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Parameter types run Int16, Int32, String, Int32, String, Int16, with the two company values
    ''' at opposite ends; for example, New(1, 10, "A", 20, "B", 2) sets Empresa_Vpv to 1 and
    ''' EmpresaProc_Vpv to 2.
    ''' </summary>
    Public Sub New(
                    ByVal Empresa_Vpv As System.Int16, _
                    ByVal Venda_Vpv As System.Int32, _
                    ByVal ObraVen_Vpv As System.String, _
                    ByVal Proc_Vpv As System.Int32, _
                    ByVal ObraProc_Vpv As System.String, _
                    ByVal EmpresaProc_Vpv As System.Int16 _
                    )

        ' Setters are called instead of writing the fields, so derived overrides run during
        ' construction.
        Me.Empresa_Vpv = Empresa_Vpv
        Me.Venda_Vpv = Venda_Vpv
        Me.ObraVen_Vpv = ObraVen_Vpv
        Me.Proc_Vpv = Proc_Vpv
        Me.ObraProc_Vpv = ObraProc_Vpv
        Me.EmpresaProc_Vpv = EmpresaProc_Vpv
    End Sub

#End Region

#Region " Public Properties "

    Public Overridable Property Empresa_Vpv() As System.Int16
        Get
            Return _Empresa_Vpv
        End Get
        Set(ByVal Value As System.Int16)
            _Empresa_Vpv = Value
        End Set
    End Property

    Public Overridable Property Venda_Vpv() As System.Int32
        Get
            Return _Venda_Vpv
        End Get
        Set(ByVal Value As System.Int32)
            _Venda_Vpv = Value
        End Set
    End Property

    Public Overridable Property ObraVen_Vpv() As System.String
        Get
            Return _ObraVen_Vpv
        End Get
        Set(ByVal Value As System.String)
            _ObraVen_Vpv = Value
        End Set
    End Property

    Public Overridable Property Proc_Vpv() As System.Int32
        Get
            Return _Proc_Vpv
        End Get
        Set(ByVal Value As System.Int32)
            _Proc_Vpv = Value
        End Set
    End Property

    Public Overridable Property ObraProc_Vpv() As System.String
        Get
            Return _ObraProc_Vpv
        End Get
        Set(ByVal Value As System.String)
            _ObraProc_Vpv = Value
        End Set
    End Property

    Public Overridable Property EmpresaProc_Vpv() As System.Int16
        Get
            Return _EmpresaProc_Vpv
        End Get
        Set(ByVal Value As System.Int16)
            _EmpresaProc_Vpv = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    Private _ColumnNames As _VincProcVend.VincProcVendColumnNames

    ''' <summary>
    ''' Builds the column-name object on the first call and returns the same one from then on.
    ''' </summary>
    Public Function ColumnNames() As _VincProcVend.VincProcVendColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _VincProcVend.VincProcVendColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
