' Holds the six field values of one CodFiscal record as a data object derived from Info, with
' overridable properties over private fields. Only Anexos_cf is Nullable-backed, so it is the one
' property that throws when read before assignment. The others return their type defaults.
' ColumnNames lazily builds and caches a _CodFiscal.CodFiscalColumnNames object.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CodFiscalInfo
Inherits Info

    ''' <summary>
    ''' Assigns through the properties, so derived setter overrides run, and Anexos_cf always holds
    ''' a value once this constructor returns.
    ''' </summary>
    Public Sub New(ByVal CodFisc_cf As String, ByVal Natureza_cf As String, ByVal Anexos_cf As Byte, ByVal UsrCad_cf As String, ByVal DataCad_cf As Date, ByVal AtInat_cf As Byte)
        Me.CodFisc_cf = CodFisc_cf
        Me.Natureza_cf = Natureza_cf
        Me.Anexos_cf = Anexos_cf
        Me.UsrCad_cf = UsrCad_cf
        Me.DataCad_cf = DataCad_cf
        Me.AtInat_cf = AtInat_cf
    End Sub

    ''' <summary>
    ''' After this constructor DataCad_cf reads #1/1/0001# and AtInat_cf reads 0, while reading
    ''' Anexos_cf throws InvalidOperationException until it is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
     
    Private _CodFisc_cf as string
    Public Overridable Property CodFisc_cf As string
        Get
            Return _CodFisc_cf
        End Get
        Set
            _CodFisc_cf = Value
        End Set
    End Property

    Private _Natureza_cf as string
    Public Overridable Property Natureza_cf As string
        Get
            Return _Natureza_cf
        End Get
        Set
            _Natureza_cf = Value
        End Set
    End Property

    Private _Anexos_cf As Nullable (Of Byte)
     Public Overridable Property Anexos_cf() As Byte
        Get
            ' .Value throws when _Anexos_cf was never assigned. Any call to the setter makes
            ' HasValue True from then on.
            Return _Anexos_cf.Value
        End Get
        Set
            _Anexos_cf = New Nullable (Of Byte)(Value)
        End Set
    End Property

    Private _UsrCad_cf as string
    Public Overridable Property UsrCad_cf As string
        Get
            Return _UsrCad_cf
        End Get
        Set
            _UsrCad_cf = Value
        End Set
    End Property

    Private _DataCad_cf as date
    Public Overridable Property DataCad_cf As date
        Get
            Return _DataCad_cf
        End Get
        Set
            _DataCad_cf = Value
        End Set
    End Property

    ''' <summary>
    ''' AtInat_cf is a plain Byte, so 0 on a new object cannot be told apart from an explicit 0.
    ''' </summary>
    Private _AtInat_cf as byte
    Public Overridable Property AtInat_cf As byte
        Get
            Return _AtInat_cf
        End Get
        Set
            _AtInat_cf = Value
        End Set
    End Property

    Private _ColumnNames As _CodFiscal.CodFiscalColumnNames
    Public Function ColumnNames() As _CodFiscal.CodFiscalColumnNames
        ' One column-names object is made per instance, on first call, and returned again on later
        ' calls.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CodFiscal.CodFiscalColumnNames()
        End If
        Return _ColumnNames
    End Function
     
End Class
