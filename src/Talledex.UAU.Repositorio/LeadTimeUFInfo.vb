' Holds one record of eight values, including Num_leaduf, CodNacaoUF_leaduf, Tipo_leaduf,
' QtdeDias_leaduf and the change user and date, as an Info subclass that COM clients can reach
' through its AutoDual interface. Seven fields are plain values or strings returned as stored.
' Anexo_leaduf sits in a Nullable(Of Byte) field, so it has no value until something assigns it.
' ColumnNames lazily supplies the matching column-name object for each instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> Public Class LeadTimeUFInfo
    Inherits Info

#Region "Declarações internas"
    Private _Num_leaduf As Integer
    Private _CodNacaoUF_leaduf As String
    Private _DescUF_leaduf As String
    ''' <summary>
    ''' Tipo_leaduf is a Byte, so only 0 to 255 fit, and it reads as 0 until set.
    ''' </summary>
    Private _Tipo_leaduf As Byte
    Private _QtdeDias_leaduf As Integer
    Private _UsuarioAlt_leaduf As String
    ''' <summary>
    ''' Without the full constructor this stays at the Date default, midnight of 1 January of year
    ''' 1, not Nothing.
    ''' </summary>
    Private _DataAlt_leaduf As Date
    ''' <summary>
    ''' The only nullable field here; it begins with HasValue False and gets a value only through
    ''' the Anexo_leaduf setter.
    ''' </summary>
    Private _Anexo_leaduf As Nullable(Of Byte)
#End Region

#Region "Construtors e Destructors"
    ''' <summary>
    ''' Construtor
    ''' Construtor vazio
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Construtor
    ''' Construtor com alusão aos dados
    ''' </summary>
    Public Sub New(ByVal Num_leaduf As Integer, ByVal CodNacaoUF_leaduf As String, ByVal DescUF_leaduf As String, ByVal Tipo_leaduf As Byte, ByVal QtdeDias_leaduf As Integer, ByVal UsuarioAlt_leaduf As String, ByVal DataAlt_leaduf As Date, ByVal Anexo_leaduf As Byte)
        MyBase.New()
        ' Every argument goes through its property setter, so Anexo_leaduf always holds a value
        ' after this constructor. Passing Nothing for a value-type argument in VB gives its
        ' default, for example Anexo_leaduf 0, which is then stored as a real value.
        Me.Num_leaduf = Num_leaduf
        Me.CodNacaoUF_leaduf = CodNacaoUF_leaduf
        Me.DescUF_leaduf = DescUF_leaduf
        Me.Tipo_leaduf = Tipo_leaduf
        Me.QtdeDias_leaduf = QtdeDias_leaduf
        Me.UsuarioAlt_leaduf = UsuarioAlt_leaduf
        Me.DataAlt_leaduf = DataAlt_leaduf
        Me.Anexo_leaduf = Anexo_leaduf
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property Num_leaduf() As Integer
        Get
            Return Me._Num_leaduf
        End Get
        Set(ByVal value As Integer)
            Me._Num_leaduf = value
        End Set
    End Property

    Public Overridable Property CodNacaoUF_leaduf() As String
        Get
            Return Me._CodNacaoUF_leaduf
        End Get
        Set(ByVal value As String)
            Me._CodNacaoUF_leaduf = value
        End Set
    End Property

    Public Overridable Property DescUF_leaduf() As String
        Get
            Return Me._DescUF_leaduf
        End Get
        Set(ByVal value As String)
            Me._DescUF_leaduf = value
        End Set
    End Property

    Public Overridable Property Tipo_leaduf() As Byte
        Get
            Return Me._Tipo_leaduf
        End Get
        Set(ByVal value As Byte)
            Me._Tipo_leaduf = value
        End Set
    End Property

    Public Overridable Property QtdeDias_leaduf() As Integer
        Get
            Return Me._QtdeDias_leaduf
        End Get
        Set(ByVal value As Integer)
            Me._QtdeDias_leaduf = value
        End Set
    End Property

    Public Overridable Property UsuarioAlt_leaduf() As String
        Get
            Return Me._UsuarioAlt_leaduf
        End Get
        Set(ByVal value As String)
            Me._UsuarioAlt_leaduf = value
        End Set
    End Property

    Public Overridable Property DataAlt_leaduf() As Date
        Get
            Return Me._DataAlt_leaduf
        End Get
        Set(ByVal value As Date)
            Me._DataAlt_leaduf = value
        End Set
    End Property

    Public Overridable Property Anexo_leaduf() As Byte
        Get
            ' Reading .Value on an empty Nullable throws InvalidOperationException, so after the
            ' parameterless constructor the setter must run before this getter.
            Return Me._Anexo_leaduf.Value
        End Get
        Set(ByVal value As Byte)
            ' The Byte is wrapped into the nullable field with HasValue True. Because the setter
            ' takes a plain Byte, it cannot clear the field back to no value.
            Me._Anexo_leaduf = value
        End Set
    End Property

#End Region

#Region "Member Functions"
    ''' <summary>
    ''' The Static local is kept per instance because the method is not Shared. The object is built
    ''' on the first call and the same one comes back on every later call on that instance.
    ''' </summary>
    Public Function ColumnNames() As _LeadTimeUF.LeadTimeUFColumnNames
        Static _ColumnNames As _LeadTimeUF.LeadTimeUFColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _LeadTimeUF.LeadTimeUFColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
