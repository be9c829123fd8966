' Holds one record of six columns in plain fields behind get/set properties, filled field by field
' or through the six-argument constructor, and exposed to COM through an AutoDual interface. No
' field is Nullable, so after the empty constructor the properties read 0, False,
' DateTime.MinValue or Nothing rather than throwing. ColumnNames returns a column-names object
' that is built on first use and then reused by the same instance.
Imports System
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CapRhEmpresaInfo
    Inherits Info

    ''' <summary>
    ''' The numeric and Boolean fields carry no "unset" state: 0 and False are both the default and
    ''' possible real values.
    ''' </summary>
    Protected _NumCapRh_CapEmp As Int32
    Protected _Empresa_CapEmp As Int16
    Protected _DataFolha_CapEmp As System.DateTime
    Protected _Obra_CapEmp As String
    Protected _ContabilizaPagadora_CapEmp As Boolean
    Protected _IndicaCalculoIRRF_CapEmp As Byte

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties in parameter order, so any subclass setter
    ''' overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal NumCapRh_CapEmp As Int32, ByVal Empresa_CapEmp As Int16, ByVal DataFolha_CapEmp As System.DateTime, ByVal Obra_CapEmp As String, ByVal ContabilizaPagadora_CapEmp As Boolean, ByVal IndicaCalculoIRRF_CapEmp As Byte)
        MyBase.New()
        Me.NumCapRh_CapEmp = NumCapRh_CapEmp
        Me.Empresa_CapEmp = Empresa_CapEmp
        Me.DataFolha_CapEmp = DataFolha_CapEmp
        Me.Obra_CapEmp = Obra_CapEmp
        Me.ContabilizaPagadora_CapEmp = ContabilizaPagadora_CapEmp
        Me.IndicaCalculoIRRF_CapEmp = IndicaCalculoIRRF_CapEmp
    End Sub

    Public Overridable Property NumCapRh_CapEmp() As Int32
        Get
            Return _NumCapRh_CapEmp
        End Get
        Set(ByVal value As Int32)
            _NumCapRh_CapEmp = value
        End Set
    End Property

    Public Overridable Property Empresa_CapEmp() As Int16
        Get
            Return _Empresa_CapEmp
        End Get
        Set(ByVal value As Int16)
            _Empresa_CapEmp = value
        End Set
    End Property

    Public Overridable Property DataFolha_CapEmp() As System.DateTime
        Get
            Return _DataFolha_CapEmp
        End Get
        Set(ByVal value As System.DateTime)
            _DataFolha_CapEmp = value
        End Set
    End Property

    Public Overridable Property Obra_CapEmp() As String
        Get
            Return _Obra_CapEmp
        End Get
        Set(ByVal value As String)
            _Obra_CapEmp = value
        End Set
    End Property

    Public Overridable Property ContabilizaPagadora_CapEmp() As Boolean
        Get
            Return _ContabilizaPagadora_CapEmp
        End Get
        Set(ByVal value As Boolean)
            _ContabilizaPagadora_CapEmp = value
        End Set
    End Property

    Public Overridable Property IndicaCalculoIRRF_CapEmp() As Byte
        Get
            Return _IndicaCalculoIRRF_CapEmp
        End Get
        Set(ByVal value As Byte)
            _IndicaCalculoIRRF_CapEmp = value
        End Set
    End Property

    ''' <summary>
    ''' The Static local persists across calls on the same instance: it is built on the first call
    ''' and then reused.
    ''' </summary>
    Public Function ColumnNames() As _CapRhEmpresa.CapRhEmpresaColumnNames
        Static oColumnNames As _CapRhEmpresa.CapRhEmpresaColumnNames
        If oColumnNames Is Nothing Then
            oColumnNames = New _CapRhEmpresa.CapRhEmpresaColumnNames()
        End If
        Return oColumnNames
    End Function

End Class
