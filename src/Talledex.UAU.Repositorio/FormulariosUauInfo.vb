''' <summary>
''' Stores five values (code and description strings, a DateTime, a user string and a Byte) behind
''' overridable properties, inheriting Talledex.UAU.DAL.Info. Every field is either a string or a
''' non-nullable value type, so each getter returns its field directly. Callers use the
''' five-argument constructor or set the properties after the empty one. ColumnNames returns a
''' helper object that is created lazily.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FormulariosUauInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    Private _Cod_frm As String
    Private _Descr_frm As String
    Private _DataCad_frm As DateTime
    Private _UsrCad_frm As String
    ''' <summary>
    ''' This is a Byte, so AtInat_frm stores 0 to 255 and is 0 after the empty constructor.
    ''' </summary>
    Private _AtInat_frm As Byte
#End Region

#Region "Construtores"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the overridable properties in parameter order. No argument is checked, so
    ''' Nothing strings are stored as given.
    ''' </summary>
    Public Sub New(ByVal Cod_frm As String, ByVal Descr_frm As String, ByVal DataCad_frm As DateTime, ByVal UsrCad_frm As String, ByVal AtInat_frm As Byte)
        Me.Cod_frm = Cod_frm
        Me.Descr_frm = Descr_frm
        Me.DataCad_frm = DataCad_frm
        Me.UsrCad_frm = UsrCad_frm
        Me.AtInat_frm = AtInat_frm
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property Cod_frm() As String
        Get
            Return _Cod_frm
        End Get
        Set(ByVal value As String)
            _Cod_frm = value
        End Set
    End Property

    Public Overridable Property Descr_frm() As String
        Get
            Return _Descr_frm
        End Get
        Set(ByVal value As String)
            _Descr_frm = value
        End Set
    End Property

    Public Overridable Property DataCad_frm() As DateTime
        Get
            Return _DataCad_frm
        End Get
        Set(ByVal value As DateTime)
            _DataCad_frm = value
        End Set
    End Property

    Public Overridable Property UsrCad_frm() As String
        Get
            Return _UsrCad_frm
        End Get
        Set(ByVal value As String)
            _UsrCad_frm = value
        End Set
    End Property

    Public Overridable Property AtInat_frm() As Byte
        Get
            Return _AtInat_frm
        End Get
        Set(ByVal value As Byte)
            _AtInat_frm = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    Private _columnNames As _FormulariosUau.FormulariosUauColumnNames
    ''' <summary>
    ''' Creates the helper on the first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNames() As _FormulariosUau.FormulariosUauColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FormulariosUau.FormulariosUauColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
