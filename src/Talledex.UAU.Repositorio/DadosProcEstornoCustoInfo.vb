' Holds ten values, all of them numbers, codes, text or dates, as a plain data object whose
' properties only read and write private backing fields. An instance is filled in one of two ways:
' the parameterless constructor followed by property sets, or the ten-argument constructor, which
' passes each value through the Overridable setters. None of the fields is Nullable, so any
' property can be read at any time. A never-assigned number reads as 0, a date as
' DateTime.MinValue and a string as Nothing. ColumnNames hands out a helper object that is created
' once per instance.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._DadosProcEstornoCusto

''' <summary>
''' The AutoDual class interface is generated from the public members, so adding, removing or
''' reordering properties changes the dual interface that early-bound COM clients were built
''' against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DadosProcEstornoCustoInfo
    Inherits Info

#Region "Declarations"
    ''' <summary>
    ''' All ten backing fields are Private, so a subclass that overrides a property reaches the
    ''' stored value only through MyBase.
    ''' </summary>
    Private _NumCont_dest As Integer
    Private _Empresa_dest As Int16
    Private _Obra_dest As String
    Private _CodForn_dest As Integer
    Private _TipoDoc_dest As Byte
    Private _IntExt_dest As String
    Private _UsrCad_dest As String
    ''' <summary>
    ''' Both DateTime fields hold DateTime.MinValue until assigned, which cannot be told apart from
    ''' a real MinValue.
    ''' </summary>
    Private _DataCad_dest As DateTime
    Private _NumProc_dest As Integer
    Private _DataProc_dest As DateTime

#End Region

#Region "Properties"

    Public Overridable Property NumCont_dest() As Integer
        Get
            ' In VB, assigning to the property name sets the Get's return value. Overridable lets
            ' a derived class add checks without changing callers.
            NumCont_dest = Me._NumCont_dest
        End Get
        Set(ByVal Value As Integer)
            Me._NumCont_dest = Value
        End Set
    End Property

    Public Overridable Property Empresa_dest() As Int16
        Get
            Empresa_dest = Me._Empresa_dest
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_dest = Value
        End Set
    End Property

    Public Overridable Property Obra_dest() As String
        Get
            Obra_dest = Me._Obra_dest
        End Get
        Set(ByVal Value As String)
            Me._Obra_dest = Value
        End Set
    End Property

    Public Overridable Property CodForn_dest() As Integer
        Get
            CodForn_dest = Me._CodForn_dest
        End Get
        Set(ByVal Value As Integer)
            Me._CodForn_dest = Value
        End Set
    End Property

    Public Overridable Property TipoDoc_dest() As Byte
        Get
            TipoDoc_dest = Me._TipoDoc_dest
        End Get
        Set(ByVal Value As Byte)
            Me._TipoDoc_dest = Value
        End Set
    End Property

    Public Overridable Property IntExt_dest() As String
        Get
            IntExt_dest = Me._IntExt_dest
        End Get
        Set(ByVal Value As String)
            Me._IntExt_dest = Value
        End Set
    End Property

    Public Overridable Property UsrCad_dest() As String
        Get
            UsrCad_dest = Me._UsrCad_dest
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_dest = Value
        End Set
    End Property

    Public Overridable Property DataCad_dest() As DateTime
        Get
            DataCad_dest = Me._DataCad_dest
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_dest = Value
        End Set
    End Property

    Public Overridable Property NumProc_dest() As Integer
        Get
            NumProc_dest = Me._NumProc_dest
        End Get
        Set(ByVal Value As Integer)
            Me._NumProc_dest = Value
        End Set
    End Property

    Public Overridable Property DataProc_dest() As DateTime
        Get
            DataProc_dest = Me._DataProc_dest
        End Get
        Set(ByVal Value As DateTime)
            Me._DataProc_dest = Value
        End Set
    End Property


#End Region

#Region "Constructors"
    ''' <summary>
    ''' Leaves every field at its type default: 0 for the five numeric fields, Nothing for the three
    ''' strings and DateTime.MinValue for both dates.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Values go through the properties rather than the fields. A derived class that overrides a
    ''' setter therefore sees them here, before its own constructor body runs.
    ''' </summary>
    Public Sub New(ByVal NumCont_dest As Integer, ByVal Empresa_dest As Int16, ByVal Obra_dest As String, ByVal CodForn_dest As Integer, ByVal TipoDoc_dest As Byte, ByVal IntExt_dest As String, ByVal UsrCad_dest As String, ByVal DataCad_dest As DateTime, ByVal NumProc_dest As Integer, ByVal DataProc_dest As DateTime)
        Me.NumCont_dest = NumCont_dest
        Me.Empresa_dest = Empresa_dest
        Me.Obra_dest = Obra_dest
        Me.CodForn_dest = CodForn_dest
        Me.TipoDoc_dest = TipoDoc_dest
        Me.IntExt_dest = IntExt_dest
        Me.UsrCad_dest = UsrCad_dest
        Me.DataCad_dest = DataCad_dest
        Me.NumProc_dest = NumProc_dest
        Me.DataProc_dest = DataProc_dest
    End Sub

#End Region


#Region "ColumnNames"
    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called on this instance.
    ''' </summary>
    Private _columnNames As _DadosProcEstornoCusto.DadosProcEstornoCustoColumnNames
    Public Function ColumnNames() As DadosProcEstornoCustoColumnNames
        ' The first call creates the helper and later calls return that same object. Each instance
        ' keeps its own helper.
        If (_columnNames Is Nothing) Then
            _columnNames = New DadosProcEstornoCustoColumnNames
        End If
        Return _columnNames
    End Function

#End Region

End Class
