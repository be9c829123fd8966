' Carries one PessoaChavePix row as a COM-visible data object: a number, a person code, a Byte
' type, a key string, a registration date and user, and two Byte values. None of the fields are
' nullable, so every getter returns a value even on a fresh instance: 0 for numbers and Bytes,
' Nothing for strings and DateTime.MinValue for the date. ColumnNames supplies a DAL column-name
' helper that is created on first use and reused.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates the dual COM interface from the public members, so their order and signatures
''' matter to COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PessoaChavePixInfo
    Inherits Info

#Region "Atributos"

    ''' <summary>
    ''' Private fields, reachable by derived classes only through the Overridable properties.
    ''' </summary>
    Private _Num_pespix As Integer
    Private _CodPes_pespix As Integer
    ''' <summary>
    ''' Plain Byte with no check in the setter, so any value from 0 to 255 is stored as given.
    ''' </summary>
    Private _TipoChave_pespix As Byte
    Private _Chave_pespix As String
    Private _DataCad_pespix As DateTime
    Private _UsrCad_pespix As String
    ''' <summary>
    ''' AtInat_pespix and Padrao_pespix are Byte rather than Boolean, so values other than 0 and 1
    ''' are accepted and kept unchanged.
    ''' </summary>
    Private _AtInat_pespix As Byte
    ''' <summary>
    ''' Defaults to 0 on a fresh instance, the same as an explicitly assigned 0.
    ''' </summary>
    Private _Padrao_pespix As Byte

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves the numeric and Byte fields at 0, the strings at Nothing and DataCad_pespix at
    ''' DateTime.MinValue.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each of the eight values goes through its Overridable setter, so derived overrides take part
    ''' in construction.
    ''' </summary>
    Public Sub New(ByVal Num_pespix As Integer, ByVal CodPes_pespix As Integer, ByVal TipoChave_pespix As Byte, ByVal Chave_pespix As String, ByVal DataCad_pespix As DateTime, ByVal UsrCad_pespix As String, ByVal AtInat_pespix As Byte, ByVal Padrao_pespix As Byte)
        Me.Num_pespix = Num_pespix
        Me.CodPes_pespix = CodPes_pespix
        Me.TipoChave_pespix = TipoChave_pespix
        Me.Chave_pespix = Chave_pespix
        Me.DataCad_pespix = DataCad_pespix
        Me.UsrCad_pespix = UsrCad_pespix
        Me.AtInat_pespix = AtInat_pespix
        Me.Padrao_pespix = Padrao_pespix
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property Num_pespix() As Integer
        Get
            Return _Num_pespix
        End Get
        Set(ByVal Value As Integer)
            _Num_pespix = Value
        End Set
    End Property

    Public Overridable Property CodPes_pespix() As Integer
        Get
            Return _CodPes_pespix
        End Get
        Set(ByVal Value As Integer)
            _CodPes_pespix = Value
        End Set
    End Property

    Public Overridable Property TipoChave_pespix() As Byte
        Get
            Return _TipoChave_pespix
        End Get
        Set(ByVal Value As Byte)
            _TipoChave_pespix = Value
        End Set
    End Property

    Public Overridable Property Chave_pespix() As String
        Get
            Return _Chave_pespix
        End Get
        Set(ByVal Value As String)
            _Chave_pespix = Value
        End Set
    End Property

    Public Overridable Property DataCad_pespix() As DateTime
        Get
            Return _DataCad_pespix
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_pespix = Value
        End Set
    End Property

    Public Overridable Property UsrCad_pespix() As String
        Get
            Return _UsrCad_pespix
        End Get
        Set(ByVal Value As String)
            _UsrCad_pespix = Value
        End Set
    End Property

    Public Overridable Property AtInat_pespix() As Byte
        Get
            Return _AtInat_pespix
        End Get
        Set(ByVal Value As Byte)
            _AtInat_pespix = Value
        End Set
    End Property

    Public Overridable Property Padrao_pespix() As Byte
        Get
            Return _Padrao_pespix
        End Get
        Set(ByVal Value As Byte)
            _Padrao_pespix = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Holds the helper after the first ColumnNames call.
    ''' </summary>
    Private _columnNames As _PessoaChavePix.PessoaChavePixColumnNames
    Public Function ColumnNames() As _PessoaChavePix.PessoaChavePixColumnNames
        ' Only the first call creates the helper; every later call returns the cached one.
        If (_columnNames Is Nothing) Then
            _columnNames = New _PessoaChavePix.PessoaChavePixColumnNames()
        End If
        Return _columnNames
    End Function

End Class
