' Holds one record of seven values (two Integer codes, a date, an observation string, a user
' string, a second date and a Byte count or flag) as Overridable properties over private fields.
' Six fields are plain value or reference types, but the Byte field is Nullable, so that one
' property behaves differently from the rest. The seven-argument constructor sets every field
' through its setter, including the Nullable one. The empty constructor leaves the Nullable field
' unset. ColumnNames caches one _DeclaracaoEscolar.DeclaracaoEscolarColumnNames object per
' instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DeclaracaoEscolarInfo
    Inherits Info

    Private _CodFunc_DecEscolar As Integer
    Private _CodDepCad_DecEscolar As Integer
    Private _DataDeclaracao_DecEscolar As DateTime
    Private _Observacao_DecEscolar As String
    Private _UsrAlt_DecEscolar As String
    Private _DataAlt_DecEscolar As DateTime
    ''' <summary>
    ''' Starts as Nothing. It is the only Nullable field here, and only the Anexos_DecEscolar setter
    ''' gives it a value.
    ''' </summary>
    Private _Anexos_DecEscolar As Nullable(Of Byte)

    Sub New()
    End Sub


    ''' <summary>
    ''' The Anexos_DecEscolar parameter is a plain Byte, so this constructor always leaves the
    ''' Nullable field holding a value, even 0.
    ''' </summary>
    Sub New(ByVal CodFunc_DecEscolar As Integer, ByVal CodDepCad_DecEscolar As Integer, ByVal DataDeclaracao_DecEscolar As DateTime, ByVal Observacao_DecEscolar As String, ByVal UsrAlt_DecEscolar As String, ByVal DataAlt_DecEscolar As DateTime, ByVal Anexos_DecEscolar As Byte)
        Me.CodFunc_DecEscolar = CodFunc_DecEscolar
        Me.CodDepCad_DecEscolar = CodDepCad_DecEscolar
        Me.DataDeclaracao_DecEscolar = DataDeclaracao_DecEscolar
        Me.Observacao_DecEscolar = Observacao_DecEscolar
        Me.UsrAlt_DecEscolar = UsrAlt_DecEscolar
        Me.DataAlt_DecEscolar = DataAlt_DecEscolar
        Me.Anexos_DecEscolar = Anexos_DecEscolar
    End Sub

    Public Overridable Property CodFunc_DecEscolar() As Integer
        Get
            Return _CodFunc_DecEscolar
        End Get
        Set(ByVal Value As Integer)
            _CodFunc_DecEscolar = Value
        End Set
    End Property

    Public Overridable Property CodDepCad_DecEscolar() As Integer
        Get
            Return _CodDepCad_DecEscolar
        End Get
        Set(ByVal Value As Integer)
            _CodDepCad_DecEscolar = Value
        End Set
    End Property

    Public Overridable Property DataDeclaracao_DecEscolar() As DateTime
        Get
            Return _DataDeclaracao_DecEscolar
        End Get
        Set(ByVal Value As DateTime)
            _DataDeclaracao_DecEscolar = Value
        End Set
    End Property

    Public Overridable Property Observacao_DecEscolar() As String
        Get
            Return _Observacao_DecEscolar
        End Get
        Set(ByVal Value As String)
            _Observacao_DecEscolar = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_DecEscolar() As String
        Get
            Return _UsrAlt_DecEscolar
        End Get
        Set(ByVal Value As String)
            _UsrAlt_DecEscolar = Value
        End Set
    End Property

    Public Overridable Property DataAlt_DecEscolar() As DateTime
        Get
            Return _DataAlt_DecEscolar
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_DecEscolar = Value
        End Set
    End Property

    Public Overridable Property Anexos_DecEscolar() As Byte
        Get
            ' Calling .Value on an empty Nullable throws InvalidOperationException, so an object
            ' built with the empty constructor must have Anexos_DecEscolar set before it is read.
            Return _Anexos_DecEscolar.Value
        End Get
        Set(ByVal Value As Byte)
            ' The setter takes a non-nullable Byte, so once a value is stored, the field cannot be
            ' returned to Nothing through this property.
            _Anexos_DecEscolar = Value
        End Set
    End Property

    Public Function ColumnNames() As _DeclaracaoEscolar.DeclaracaoEscolarColumnNames
        ' The Static local is kept per object; the first call creates the column-names object and
        ' later calls return it.
        Static columns As _DeclaracaoEscolar.DeclaracaoEscolarColumnNames
        If columns Is Nothing Then
            columns = New _DeclaracaoEscolar.DeclaracaoEscolarColumnNames()
        End If
        Return columns
    End Function
End Class
