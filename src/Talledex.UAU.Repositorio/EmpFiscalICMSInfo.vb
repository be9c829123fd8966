' Holds one dated ICMS setting for a company as a DAL Info data object. It records whether the
' company is an ICMS contributor, whether it has an ICMS benefit, a fixed ICMS rate, and who
' registered the entry and when. Every field is a non-nullable or string value that its property
' reads or writes directly.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmpFiscalICMSInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' These fields are Private and non-nullable. After New() the booleans read False, the rate
    ''' reads 0.0 and both dates read Date.MinValue, so an unset record looks the same as one
    ''' explicitly stored with those values.
    ''' </summary>
    Private _Empresa_efisc As Int16
    Private _Data_efisc As Date
    Private _ContribuinteICMS_efisc As Boolean
    Private _PossuiBeneficioICMS_efisc As Boolean
    ''' <summary>
    ''' The rate is stored as given, with no range or scale check, so 18 and 0.18 are both accepted
    ''' unchanged.
    ''' </summary>
    Private _AliquotaICMSFixa_efisc As Double
    Private _UsrCad_efisc As String
    Private _DataCad_efisc As Date

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The parameters include two Dates and two Booleans. Data_efisc and DataCad_efisc, or
    ''' ContribuinteICMS_efisc and PossuiBeneficioICMS_efisc, can therefore be swapped without a
    ''' compile error.
    ''' </summary>
    Public Sub New(Empresa_efisc As Int16, Data_efisc As Date, ContribuinteICMS_efisc As Boolean, PossuiBeneficioICMS_efisc As Boolean, AliquotaICMSFixa_efisc As Double, UsrCad_efisc As String, DataCad_efisc As Date)
        Me.Empresa_efisc = Empresa_efisc
        Me.Data_efisc = Data_efisc
        Me.ContribuinteICMS_efisc = ContribuinteICMS_efisc
        Me.PossuiBeneficioICMS_efisc = PossuiBeneficioICMS_efisc
        Me.AliquotaICMSFixa_efisc = AliquotaICMSFixa_efisc
        Me.UsrCad_efisc = UsrCad_efisc
        Me.DataCad_efisc = DataCad_efisc
        
    End Sub

    
    Public Overridable Property Empresa_efisc() As Int16
        Get
                Return _Empresa_efisc
        End Get
            Set(ByVal Value As Int16)
                _Empresa_efisc = Value
        End Set
    End Property
    Public Overridable Property Data_efisc() As Date
        Get
                Return _Data_efisc
        End Get
            Set(ByVal Value As Date)
                _Data_efisc = Value
        End Set
    End Property
    Public Overridable Property ContribuinteICMS_efisc() As Boolean
        Get
                Return _ContribuinteICMS_efisc
        End Get
            Set(ByVal Value As Boolean)
                _ContribuinteICMS_efisc = Value
        End Set
    End Property
    Public Overridable Property PossuiBeneficioICMS_efisc() As Boolean
        Get
                Return _PossuiBeneficioICMS_efisc
        End Get
            Set(ByVal Value As Boolean)
                _PossuiBeneficioICMS_efisc = Value
        End Set
    End Property
    Public Overridable Property AliquotaICMSFixa_efisc() As Double
        Get
                Return _AliquotaICMSFixa_efisc
        End Get
            Set(ByVal Value As Double)
                _AliquotaICMSFixa_efisc = Value
        End Set
    End Property
    Public Overridable Property UsrCad_efisc() As String
        Get
                Return _UsrCad_efisc
        End Get
            Set(ByVal Value As String)
                _UsrCad_efisc = Value
        End Set
    End Property
    Public Overridable Property DataCad_efisc() As Date
        Get
                Return _DataCad_efisc
        End Get
            Set(ByVal Value As Date)
                _DataCad_efisc = Value
        End Set
    End Property

    Private _ColumnNames As _EmpFiscalICMS.EmpFiscalICMSColumnNames
    ''' <summary>
    ''' Built lazily on the first call; later calls return the cached helper.
    ''' </summary>
    Public Function ColumnNames() As _EmpFiscalICMS.EmpFiscalICMSColumnNames

        If _ColumnNames Is Nothing Then _ColumnNames = New _EmpFiscalICMS.EmpFiscalICMSColumnNames

        Return _ColumnNames

    End Function

End Class
