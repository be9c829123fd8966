''' <summary>
''' Holds one set of values behind overridable properties over Protected fields, filled after New()
''' or through the full constructor. Only DataFim_hih uses Nullable storage while exposing a plain
''' Date. Reading it before any value is set raises InvalidOperationException, while the start date
''' reads as DateTime.MinValue. ColumnNames caches one
''' _HistIntegracaoHCM.HistIntegracaoHCMColumnNames per instance, and AutoDual publishes the public
''' members as a dual COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistIntegracaoHCMInfo
Inherits Talledex.UAU.DAL.Info

#Region " Variáveis Locais "

    ''' <summary>
    ''' Protected, so derived classes can use these fields directly and bypass the properties. Tipo
    ''' and Status are Byte, holding 0 through 255 and reading 0 until set.
    ''' </summary>
    Protected _Num_hih As Int32
    Protected _Tipo_hih As Byte
    Protected _Empresa_hih As Int16
    Protected _Status_hih As Byte
    Protected _Resultado_hih As String
    Protected _DataInicio_hih As Date
    ''' <summary>
    ''' The only Nullable field here; it stays empty until DataFim_hih or the full constructor
    ''' assigns it.
    ''' </summary>
    Protected _DataFim_hih As Nullable(Of Date)
    Protected _UsrCad_hih As String

#End Region

#Region " Construtores "

    ''' <summary>
    ''' DataFim_hih is left empty, so its getter throws until it is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' DataFim_hih arrives as a plain Date, so an instance built here always has an end date
    ''' stored.
    ''' </summary>
    Public Sub New( _
            ByVal Num_hih As Int32, _
            ByVal Tipo_hih As Byte, _
            ByVal Empresa_hih As Int16, _
            ByVal Status_hih As Byte, _
            ByVal Resultado_hih As String, _
            ByVal DataInicio_hih As Date, _
            ByVal DataFim_hih As Date, _
            ByVal UsrCad_hih As String _
    )
        MyBase.New()
        ' Sets each member through its Overridable property, so overrides in a subclass take part
        ' in construction.
        Me.Num_hih = Num_hih
        Me.Tipo_hih = Tipo_hih
        Me.Empresa_hih = Empresa_hih
        Me.Status_hih = Status_hih
        Me.Resultado_hih = Resultado_hih
        Me.DataInicio_hih = DataInicio_hih
        Me.DataFim_hih = DataFim_hih
        Me.UsrCad_hih = UsrCad_hih
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Num_hih() As Int32
        Get
            Return _Num_hih
        End Get
        Set(ByVal Value As Int32)
            _Num_hih = Value
        End Set
    End Property

    Public Overridable Property Tipo_hih() As Byte
        Get
            Return _Tipo_hih
        End Get
        Set(ByVal Value As Byte)
            _Tipo_hih = Value
        End Set
    End Property

    Public Overridable Property Empresa_hih() As Int16
        Get
            Return _Empresa_hih
        End Get
        Set(ByVal Value As Int16)
            _Empresa_hih = Value
        End Set
    End Property

    Public Overridable Property Status_hih() As Byte
        Get
            Return _Status_hih
        End Get
        Set(ByVal Value As Byte)
            _Status_hih = Value
        End Set
    End Property

    Public Overridable Property Resultado_hih() As String
        Get
            Return _Resultado_hih
        End Get
        Set(ByVal Value As String)
            _Resultado_hih = Value
        End Set
    End Property

    Public Overridable Property DataInicio_hih() As Date
        Get
            Return _DataInicio_hih
        End Get
        Set(ByVal Value As Date)
            _DataInicio_hih = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows the Nullable Date to Date and raises InvalidOperationException when no
    ''' value is stored.
    ''' </summary>
    Public Overridable Property DataFim_hih() As Date
        Get
            Return _DataFim_hih
        End Get
        Set(ByVal Value As Date)
            _DataFim_hih = Value
        End Set
    End Property

    Public Overridable Property UsrCad_hih() As String
        Get
            Return _UsrCad_hih
        End Get
        Set(ByVal Value As String)
            _UsrCad_hih = Value
        End Set
    End Property

#End Region

#Region " Classes Internas "

    Private _ColumnNames As _HistIntegracaoHCM.HistIntegracaoHCMColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and reuses it afterwards.
    ''' </summary>
    Public Function ColumnNames() As _HistIntegracaoHCM.HistIntegracaoHCMColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _HistIntegracaoHCM.HistIntegracaoHCMColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
