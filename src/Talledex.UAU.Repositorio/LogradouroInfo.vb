''' <summary>
''' Holds a seven-field record of an Int32 number, four strings, a DateTime and a Boolean. The
''' constructor sets all seven through their properties. ColumnNames lazily creates and reuses one
''' LogradouroColumnNames. AutoDual exposes the public members to COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LogradouroInfo
    Inherits UAU.DAL.Info
    Public Sub New()
    End Sub
    Public Sub New(ByVal Num_logr As Int32, ByVal Desc_Logr As String, ByVal CEP_Logr As String, ByVal UsrCad_logr As String, ByVal DataCad_logr As DateTime, ByVal AtInat_logr As Boolean, ByVal SiglaCaixa_logr As String)
        Me.Num_logr = Num_logr
        Me.Desc_Logr = Desc_Logr
        Me.CEP_Logr = CEP_Logr
        Me.UsrCad_logr = UsrCad_logr
        Me.DataCad_logr = DataCad_logr
        Me.AtInat_logr = AtInat_logr
        Me.SiglaCaixa_logr = SiglaCaixa_logr
    End Sub
    Private _Num_logr As Int32
    Public Overridable Property Num_logr() As Int32
        Get
            Return _Num_logr
        End Get
        Set(ByVal Value As Int32)
            _Num_logr = Value
        End Set
    End Property
    Private _Desc_Logr As String
    Public Overridable Property Desc_Logr() As String
        Get
            Return _Desc_Logr
        End Get
        Set(ByVal Value As String)
            _Desc_Logr = Value
        End Set
    End Property
    ''' <summary>
    ''' CEP_Logr is a String, so leading zeros and any separators survive as given; the class does
    ''' no formatting or validation.
    ''' </summary>
    Private _CEP_Logr As String
    Public Overridable Property CEP_Logr() As String
        Get
            Return _CEP_Logr
        End Get
        Set(ByVal Value As String)
            _CEP_Logr = Value
        End Set
    End Property
    Private _UsrCad_logr As String
    Public Overridable Property UsrCad_logr() As String
        Get
            Return _UsrCad_logr
        End Get
        Set(ByVal Value As String)
            _UsrCad_logr = Value
        End Set
    End Property
    ''' <summary>
    ''' The field is Nullable(Of DateTime) while the property is DateTime. The constructor always
    ''' sets it, but after the parameterless constructor reading DataCad_logr throws
    ''' InvalidOperationException until a value is assigned.
    ''' </summary>
    Private _DataCad_logr As Nullable(Of DateTime)
    Public Overridable Property DataCad_logr() As DateTime
        Get
            Return _DataCad_logr.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_logr = Value
        End Set
    End Property
    ''' <summary>
    ''' AtInat_logr is a plain Boolean and reads False when never set.
    ''' </summary>
    Private _AtInat_logr As Boolean
    Public Overridable Property AtInat_logr() As Boolean
        Get
            Return _AtInat_logr
        End Get
        Set(ByVal Value As Boolean)
            _AtInat_logr = Value
        End Set
    End Property
    Private _SiglaCaixa_logr As String
    Public Overridable Property SiglaCaixa_logr() As String
        Get
            Return _SiglaCaixa_logr
        End Get
        Set(ByVal Value As String)
            _SiglaCaixa_logr = Value
        End Set
    End Property
    Private _columnNames As _Logradouro.LogradouroColumnNames
    Public Function ColumnNames() As _Logradouro.LogradouroColumnNames
        If (_columnNames Is Nothing) Then _columnNames = New _Logradouro.LogradouroColumnNames
        Return _columnNames
    End Function
End Class
