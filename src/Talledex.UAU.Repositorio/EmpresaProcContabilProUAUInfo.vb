' A flat record of seven values on top of Talledex.UAU.DAL.Info, each kept in a private field and
' exposed through an Overridable property. It is filled either by the empty constructor plus
' setters, or by the seven-argument constructor that routes each argument through its setter. None
' of its fields are Nullable, so unset properties read as 0, Nothing or DateTime.MinValue rather
' than throwing. ColumnNames builds and caches an
' _EmpresaProcContabilProUAU.EmpresaProcContabilProUAUColumnNames instance.
#Region "EmpresaProcContabilProUAU Class"

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmpresaProcContabilProUAUInfo

    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_epcpu As Int16
    Private _Ano_epcpu As Int32
    ''' <summary>
    ''' MesInicial_epcpu and MesFinal_epcpu are independent Int16 values; nothing here checks their
    ''' range or that the first does not exceed the second.
    ''' </summary>
    Private _MesInicial_epcpu As Int16
    Private _MesFinal_epcpu As Int16
    Private _DataCad_epcpu As DateTime
    Private _UsrCad_epcpu As String
    Private _Status_hpcp As Byte

    Public Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so derived-class setter overrides run during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_epcpu As Int16, ByVal Ano_epcpu As Int32, ByVal MesInicial_epcpu As Int16, ByVal MesFinal_epcpu As Int16, ByVal DataCad_epcpu As DateTime, ByVal UsrCad_epcpu As String, ByVal Status_hpcp As Byte)
        Me.Empresa_epcpu = Empresa_epcpu
        Me.Ano_epcpu = Ano_epcpu
        Me.MesInicial_epcpu = MesInicial_epcpu
        Me.MesFinal_epcpu = MesFinal_epcpu
        Me.DataCad_epcpu = DataCad_epcpu
        Me.UsrCad_epcpu = UsrCad_epcpu
        Me.Status_hpcp = Status_hpcp
    End Sub


    Public Overridable Property Empresa_epcpu() As Int16
        Get
            Return Me._Empresa_epcpu
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_epcpu = Value
        End Set
    End Property


    Public Overridable Property Ano_epcpu() As Int32
        Get
            Return Me._Ano_epcpu
        End Get
        Set(ByVal Value As Int32)
            Me._Ano_epcpu = Value
        End Set
    End Property


    Public Overridable Property MesInicial_epcpu() As Int16
        Get
            Return Me._MesInicial_epcpu
        End Get
        Set(ByVal Value As Int16)
            Me._MesInicial_epcpu = Value
        End Set
    End Property


    Public Overridable Property MesFinal_epcpu() As Int16
        Get
            Return Me._MesFinal_epcpu
        End Get
        Set(ByVal Value As Int16)
            Me._MesFinal_epcpu = Value
        End Set
    End Property


    Public Overridable Property DataCad_epcpu() As DateTime
        Get
            Return Me._DataCad_epcpu
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_epcpu = Value
        End Set
    End Property


    Public Overridable Property UsrCad_epcpu() As String
        Get
            Return Me._UsrCad_epcpu
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_epcpu = Value
        End Set
    End Property


    ''' <summary>
    ''' Byte, so the stored value is limited to 0 to 255 with no further check.
    ''' </summary>
    Public Overridable Property Status_hpcp() As Byte
        Get
            Return Me._Status_hpcp
        End Get
        Set(ByVal Value As Byte)
            Me._Status_hpcp = Value
        End Set
    End Property


    Private _columnNames As _EmpresaProcContabilProUAU.EmpresaProcContabilProUAUColumnNames

    Public Function ColumnNames() As _EmpresaProcContabilProUAU.EmpresaProcContabilProUAUColumnNames
        ' Created on the first call and reused afterwards for this instance.
        If _columnNames Is Nothing Then _columnNames = New _EmpresaProcContabilProUAU.EmpresaProcContabilProUAUColumnNames

        Return _columnNames
    End Function

End Class

#End Region
