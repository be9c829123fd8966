' Holds one history record as ten typed values behind overridable properties, for code built on
' the Info base class and, through the AutoDual class interface, for COM clients that bind either
' late or early. Callers either fill every value at once through the full constructor or start
' empty and set the properties one by one. Only Anexos_HistPat is backed by a nullable field, so
' it is the one value whose read can fail before it is set. ColumnNames builds a column-name
' object on first use and keeps it for the life of the instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistPatInfo
    Inherits Info

    ''' <summary>
    ''' Until assigned, the fields hold their type defaults: dates hold Date.MinValue, numbers hold
    ''' 0 and strings hold Nothing. None of the setters checks ranges or empty values.
    ''' </summary>
    Private _DataAquis_HistPat As Date

    Private _UsrCad_HistPat As String

    Private _DataCad_HistPat As Date

    ''' <summary>
    ''' This field backs a property typed plain Byte. It is empty only until the first assignment,
    ''' because the setter always supplies a value and no other code in the class writes this field.
    ''' </summary>
    Private _Anexos_HistPat As Nullable(Of Byte)

    Private _NumPat_HistPat As Integer

    Private _Empresa_HistPat As Short

    Private _NumProc_HistPat As Integer

    Private _Obra_HistPat As String

    Private _CodIns_HistPat As String

    Private _Num_HistPat As Integer

    ''' <summary>
    ''' Leaves every field at its default, so Anexos_HistPat must be assigned before it is read.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the properties rather than the fields, so a derived class that overrides a
    ''' setter has that override run here as well. After this constructor every field holds a value,
    ''' including the nullable one.
    ''' </summary>
    Public Sub New(ByVal DataAquis_HistPat As Date, _
                   ByVal UsrCad_HistPat As String, _
                   ByVal DataCad_HistPat As Date, _
                   ByVal Anexos_HistPat As Byte, _
                   ByVal NumPat_HistPat As Integer, _
                   ByVal Empresa_HistPat As Short, _
                   ByVal NumProc_HistPat As Integer, _
                   ByVal Obra_HistPat As String, _
                   ByVal CodIns_HistPat As String, _
                   ByVal Num_HistPat As Integer)

        Me.DataAquis_HistPat = DataAquis_HistPat
        Me.UsrCad_HistPat = UsrCad_HistPat
        Me.DataCad_HistPat = DataCad_HistPat
        Me.Anexos_HistPat = Anexos_HistPat
        Me.NumPat_HistPat = NumPat_HistPat
        Me.Empresa_HistPat = Empresa_HistPat
        Me.NumProc_HistPat = NumProc_HistPat
        Me.Obra_HistPat = Obra_HistPat
        Me.CodIns_HistPat = CodIns_HistPat
        Me.Num_HistPat = Num_HistPat

    End Sub

    Public Overridable Property DataAquis_HistPat() As Date
        Get
            Return _DataAquis_HistPat
        End Get

        Set(ByVal Value As Date)
            _DataAquis_HistPat = Value
        End Set
    End Property

    Public Overridable Property UsrCad_HistPat() As String
        Get
            Return _UsrCad_HistPat
        End Get

        Set(ByVal Value As String)
            _UsrCad_HistPat = Value
        End Set
    End Property

    Public Overridable Property DataCad_HistPat() As Date
        Get
            Return _DataCad_HistPat
        End Get

        Set(ByVal Value As Date)
            _DataCad_HistPat = Value
        End Set
    End Property

    Public Overridable Property Anexos_HistPat() As Byte
        Get
            ' Nullable.Value throws InvalidOperationException when nothing was ever assigned. For
            ' example, reading this right after New HistPatInfo() fails, while after
            ' Anexos_HistPat = 3 the read returns 3.
            Return _Anexos_HistPat.Value
        End Get

        Set(ByVal Value As Byte)
            _Anexos_HistPat = Value
        End Set
    End Property

    Public Overridable Property NumPat_HistPat() As Integer
        Get
            Return _NumPat_HistPat
        End Get

        Set(ByVal Value As Integer)
            _NumPat_HistPat = Value
        End Set
    End Property

    Public Overridable Property Empresa_HistPat() As Short
        Get
            Return _Empresa_HistPat
        End Get

        Set(ByVal Value As Short)
            _Empresa_HistPat = Value
        End Set
    End Property

    Public Overridable Property NumProc_HistPat() As Integer
        Get
            Return _NumProc_HistPat
        End Get

        Set(ByVal Value As Integer)
            _NumProc_HistPat = Value
        End Set
    End Property

    Public Overridable Property Obra_HistPat() As String
        Get
            Return _Obra_HistPat
        End Get

        Set(ByVal Value As String)
            _Obra_HistPat = Value
        End Set
    End Property

    Public Overridable Property CodIns_HistPat() As String
        Get
            Return _CodIns_HistPat
        End Get

        Set(ByVal Value As String)
            _CodIns_HistPat = Value
        End Set
    End Property

    Public Overridable Property Num_HistPat() As Integer
        Get
            Return _Num_HistPat
        End Get

        Set(ByVal Value As Integer)
            _Num_HistPat = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _HistPat.HistPatColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call for this HistPatInfo. Each HistPatInfo instance gets its own cached object.
    ''' </summary>
    Public Function ColumnNames() As _HistPat.HistPatColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _HistPat.HistPatColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
