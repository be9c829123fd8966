' Holds seven values of one record (a Byte, a description, two Boolean flags, a Byte status, a
' DateTime and a user string) in a COM-visible object derived from Info, plus a lazily created
' column-name object from the data layer.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class TipoContaTributoInfo
    Inherits Info


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns in declaration order through the Overridable properties, so a subclass setter
    ''' override also applies to values given here.
    ''' </summary>
    Public Sub New(ByVal Tipo_tct As Byte,ByVal Descr_tct As String,ByVal PodeParcelar_tct As Boolean,ByVal AtInat_tct As Byte,ByVal DataCad_tct As DateTime,ByVal UsrCad_tct As String,ByVal IPTU_tct As Boolean)
        Me.Tipo_tct = Tipo_tct
        Me.Descr_tct = Descr_tct
        Me.PodeParcelar_tct = PodeParcelar_tct
        Me.AtInat_tct = AtInat_tct
        Me.DataCad_tct = DataCad_tct
        Me.UsrCad_tct = UsrCad_tct
        Me.IPTU_tct = IPTU_tct
    End Sub

    ''' <summary>
    ''' The field is a Byte, so it only accepts 0 to 255. Wider numeric values from callers must fit
    ''' that range before they reach this setter.
    ''' </summary>
    Private _Tipo_tct As Byte
    Public Overridable Property Tipo_tct() As Byte
        Get
            Return _Tipo_tct
        End Get
        Set(ByVal Value As Byte)
            _Tipo_tct = Value
        End Set
    End Property

    Private _Descr_tct As String
    Public Overridable Property Descr_tct() As String
        Get
            Return _Descr_tct
        End Get
        Set(ByVal Value As String)
            _Descr_tct = Value
        End Set
    End Property

    Private _PodeParcelar_tct As Boolean
    Public Overridable Property PodeParcelar_tct() As Boolean
        Get
            Return _PodeParcelar_tct
        End Get
        Set(ByVal Value As Boolean)
            _PodeParcelar_tct = Value
        End Set
    End Property

    ''' <summary>
    ''' This is a Byte, not a Boolean as in TipoCombustivelInfo and TipologiaProducaoInfo, so
    ''' callers store a number here and any value 0 to 255 is accepted without checking.
    ''' </summary>
    Private _AtInat_tct As Byte
    Public Overridable Property AtInat_tct() As Byte
        Get
            Return _AtInat_tct
        End Get
        Set(ByVal Value As Byte)
            _AtInat_tct = Value
        End Set
    End Property

    ''' <summary>
    ''' Not nullable: an object built with the parameterless constructor reads DateTime.MinValue
    ''' here until set.
    ''' </summary>
    Private _DataCad_tct As DateTime
    Public Overridable Property DataCad_tct() As DateTime
        Get
            Return _DataCad_tct
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_tct = Value
        End Set
    End Property

    Private _UsrCad_tct As String
    Public Overridable Property UsrCad_tct() As String
        Get
            Return _UsrCad_tct
        End Get
        Set(ByVal Value As String)
            _UsrCad_tct = Value
        End Set
    End Property

    Private _IPTU_tct As Boolean
    Public Overridable Property IPTU_tct() As Boolean
        Get
            Return _IPTU_tct
        End Get
        Set(ByVal Value As Boolean)
            _IPTU_tct = Value
        End Set
    End Property

    Private _ColumnNames As _TipoContaTributo.TipoContaTributoColumnNames

    ''' <summary>
    ''' The first call creates the column-name object, and later calls return that same instance
    ''' instead of a new one.
    ''' </summary>
    Public Function ColumnNames() As _TipoContaTributo.TipoContaTributoColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _TipoContaTributo.TipoContaTributoColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
