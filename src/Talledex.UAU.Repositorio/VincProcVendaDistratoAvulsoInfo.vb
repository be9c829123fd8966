' Carries one record holding Num_vpvd and two keys, EmpresaVen/ObraVen/NumVen and
' EmpresaProc/ObraProc/Proc, as a property bag filled by the full constructor or the Overridable
' setters. The two company fields are Nullable but exposed as plain Int16. They are therefore
' empty only after the parameterless constructor, and reading one then throws. ColumnNames caches
' one column-name object per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VincProcVendaDistratoAvulsoInfo
    Inherits Info

#Region " Variables "

    Private _Num_vpvd As System.Int32
    ''' <summary>
    ''' Empty after New(); the Int16 getter's conversion throws InvalidOperationException until a
    ''' value is set, and setters cannot make it empty again. EmpresaProc_vpvd works the same way.
    ''' </summary>
    Private _EmpresaVen_vpvd As System.Nullable(Of System.Int16)
    Private _ObraVen_vpvd As System.String
    ''' <summary>
    ''' Property names mix the _vpvd and _Vpv suffixes, so any code that binds to these members by
    ''' name must use each spelling as it stands.
    ''' </summary>
    Private _NumVen_Vpv As System.Int32
    Private _EmpresaProc_vpvd As System.Nullable(Of System.Int16)
    Private _ObraProc_vpvd As System.String
    Private _Proc_Vpv As System.Int32

#End Region

#Region " Constructors "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so this constructor always fills both company fields; the
    ''' types run Int32, Int16, String, Int32, Int16, String, Int32, as in New(5, 1, "A", 10, 2,
    ''' "B", 20).
    ''' </summary>
    Public Sub New(
                    ByVal Num_vpvd As System.Int32, _
                    ByVal EmpresaVen_vpvd As System.Int16, _
                    ByVal ObraVen_vpvd As System.String, _
                    ByVal NumVen_Vpv As System.Int32, _
                    ByVal EmpresaProc_vpvd As System.Int16, _
                    ByVal ObraProc_vpvd As System.String, _
                    ByVal Proc_Vpv As System.Int32 _
                    )

        ' Goes through the Overridable properties, so derived overrides run during construction.
        Me.Num_vpvd = Num_vpvd
        Me.EmpresaVen_vpvd = EmpresaVen_vpvd
        Me.ObraVen_vpvd = ObraVen_vpvd
        Me.NumVen_Vpv = NumVen_Vpv
        Me.EmpresaProc_vpvd = EmpresaProc_vpvd
        Me.ObraProc_vpvd = ObraProc_vpvd
        Me.Proc_Vpv = Proc_Vpv
    End Sub

#End Region

#Region " Public Properties "

    Public Overridable Property Num_vpvd() As System.Int32
        Get
            Return _Num_vpvd
        End Get
        Set(ByVal Value As System.Int32)
            _Num_vpvd = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows Nullable(Of Int16) to Int16 and the setter widens back.
    ''' </summary>
    Public Overridable Property EmpresaVen_vpvd() As System.Int16
        Get
            Return _EmpresaVen_vpvd
        End Get
        Set(ByVal Value As System.Int16)
            _EmpresaVen_vpvd = Value
        End Set
    End Property

    Public Overridable Property ObraVen_vpvd() As System.String
        Get
            Return _ObraVen_vpvd
        End Get
        Set(ByVal Value As System.String)
            _ObraVen_vpvd = Value
        End Set
    End Property

    Public Overridable Property NumVen_Vpv() As System.Int32
        Get
            Return _NumVen_Vpv
        End Get
        Set(ByVal Value As System.Int32)
            _NumVen_Vpv = Value
        End Set
    End Property

    Public Overridable Property EmpresaProc_vpvd() As System.Int16
        Get
            Return _EmpresaProc_vpvd
        End Get
        Set(ByVal Value As System.Int16)
            _EmpresaProc_vpvd = Value
        End Set
    End Property

    Public Overridable Property ObraProc_vpvd() As System.String
        Get
            Return _ObraProc_vpvd
        End Get
        Set(ByVal Value As System.String)
            _ObraProc_vpvd = Value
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

#End Region

#Region " Column Names "

    Private _ColumnNames As _VincProcVendaDistratoAvulso.VincProcVendaDistratoAvulsoColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that cached object afterwards.
    ''' </summary>
    Public Function ColumnNames() As _VincProcVendaDistratoAvulso.VincProcVendaDistratoAvulsoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _VincProcVendaDistratoAvulso.VincProcVendaDistratoAvulsoColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
