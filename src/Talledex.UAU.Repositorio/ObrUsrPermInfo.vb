' Holds the seven values of one record as overridable properties, filled either by the
' seven-argument constructor or property by property after the empty constructor. Only DataAlt_Po
' is Nullable: the other value-type fields fall back to their defaults (0 for Emp_po and Nivel_po)
' when never set, but that one has no default and its getter fails until it is assigned.
' ColumnNames hands out one column-names object per instance, built on demand.
Imports Talledex.UAU.DAL

''' <summary>
''' The COM dual interface is generated from the public members in their declared order, so changing
''' that order or the member set changes what early-bound COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObrUsrPermInfo
    Inherits Info
    Private _Obra_po As String
    Private _Usr_po As String
    Private _Emp_po As Short
    Private _Prg_po As String
    ''' <summary>
    ''' A plain Byte holds 0 to 255 and reads as 0 until it is set.
    ''' </summary>
    Private _Nivel_po As Byte
    Private _Quem_po As String
    Private _DataAlt_Po As Nullable(Of DateTime)


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Values are assigned through the overridable properties, so setter overrides in a derived
    ''' class already run while the base object is being constructed.
    ''' </summary>
    Public Sub New(ByVal Obra_po As String, ByVal Usr_po As String, ByVal Emp_po As Short, ByVal Prg_po As String, ByVal Nivel_po As Byte, ByVal Quem_po As String, ByVal DataAlt_Po As DateTime)
        Me.Obra_po = Obra_po
        Me.Usr_po = Usr_po
        Me.Emp_po = Emp_po
        Me.Prg_po = Prg_po
        Me.Nivel_po = Nivel_po
        Me.Quem_po = Quem_po
        Me.DataAlt_Po = DataAlt_Po
    End Sub


    Public Overridable Property Obra_po() As String
        Get
            Return _Obra_po
        End Get
        Set(ByVal Value As String)
            _Obra_po = Value
        End Set
    End Property


    Public Overridable Property Usr_po() As String
        Get
            Return _Usr_po
        End Get
        Set(ByVal Value As String)
            _Usr_po = Value
        End Set
    End Property


    Public Overridable Property Emp_po() As Short
        Get
            Return _Emp_po
        End Get
        Set(ByVal Value As Short)
            _Emp_po = Value
        End Set
    End Property


    Public Overridable Property Prg_po() As String
        Get
            Return _Prg_po
        End Get
        Set(ByVal Value As String)
            _Prg_po = Value
        End Set
    End Property


    Public Overridable Property Nivel_po() As Byte
        Get
            Return _Nivel_po
        End Get
        Set(ByVal Value As Byte)
            _Nivel_po = Value
        End Set
    End Property


    Public Overridable Property Quem_po() As String
        Get
            Return _Quem_po
        End Get
        Set(ByVal Value As String)
            _Quem_po = Value
        End Set
    End Property


    Public Overridable Property DataAlt_Po() As DateTime
        Get
            ' Throws InvalidOperationException if nothing has been assigned, because an empty
            ' Nullable has no Value; the constructor with arguments always assigns it.
            Return _DataAlt_Po.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_Po = Value
        End Set
    End Property

    ''' <summary>
    ''' The first call creates the column-names object and later calls return the cached instance,
    ''' so every caller of one record shares that one object.
    ''' </summary>
    Public Function ColumnNames() As _ObrUsrPerm.ObrUsrPermColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObrUsrPerm.ObrUsrPermColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _ObrUsrPerm.ObrUsrPermColumnNames
End Class
