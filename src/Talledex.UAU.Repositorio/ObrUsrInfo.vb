' Holds one record's six values, each behind an overridable property, so callers and the data
' layer can pass them as a single object. The values are filled either through the six-argument
' constructor or one by one after the empty constructor. ColumnNames returns a column-names object
' that is created on first request and then reused by that instance. The two Nullable fields start
' with no value, so their getters may only be read after a value has been assigned.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM build a dual interface from the public members in declaration order, so adding,
''' removing or reordering members changes the interface that early-bound COM clients were compiled
''' against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObrUsrInfo
    Inherits Info
    Private _Usr_uo As String
    Private _Obr_uo As String
    Private _Emp_uo As Short
    Private _Quem_uo As String
    ''' <summary>
    ''' Nullable, unlike the plain fields, so a new empty instance has no value here at all, rather
    ''' than 0 or DateTime.MinValue.
    ''' </summary>
    Private _Anexos_uo As Nullable(Of Byte)
    Private _DataAlt_Uo As Nullable(Of DateTime)


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each argument goes through its property rather than straight into the field, so a derived
    ''' class that overrides a setter sees these values during construction.
    ''' </summary>
    Public Sub New(ByVal Usr_uo As String, ByVal Obr_uo As String, ByVal Emp_uo As Short, ByVal Quem_uo As String, ByVal Anexos_uo As Byte, ByVal DataAlt_Uo As DateTime)
        Me.Usr_uo = Usr_uo
        Me.Obr_uo = Obr_uo
        Me.Emp_uo = Emp_uo
        Me.Quem_uo = Quem_uo
        Me.Anexos_uo = Anexos_uo
        Me.DataAlt_Uo = DataAlt_Uo
    End Sub


    Public Overridable Property Usr_uo() As String
        Get
            Return _Usr_uo
        End Get
        Set(ByVal Value As String)
            _Usr_uo = Value
        End Set
    End Property


    Public Overridable Property Obr_uo() As String
        Get
            Return _Obr_uo
        End Get
        Set(ByVal Value As String)
            _Obr_uo = Value
        End Set
    End Property


    Public Overridable Property Emp_uo() As Short
        Get
            Return _Emp_uo
        End Get
        Set(ByVal Value As Short)
            _Emp_uo = Value
        End Set
    End Property


    Public Overridable Property Quem_uo() As String
        Get
            Return _Quem_uo
        End Get
        Set(ByVal Value As String)
            _Quem_uo = Value
        End Set
    End Property


    Public Overridable Property Anexos_uo() As Byte
        Get
            ' Calling .Value on an empty Nullable throws InvalidOperationException, so on an
            ' instance made with the empty constructor this property must be set before it is
            ' read.
            Return _Anexos_uo.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_uo = Value
        End Set
    End Property

    Public Overridable Property DataAlt_Uo() As DateTime
        Get
            Return _DataAlt_Uo.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_Uo = Value
        End Set
    End Property

    ''' <summary>
    ''' Lazy creation: the first call builds the object and stores it in _columnNames, and every
    ''' later call on the same instance returns that same object.
    ''' </summary>
    Public Function ColumnNames() As _ObrUsr.ObrUsrColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObrUsr.ObrUsrColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _ObrUsr.ObrUsrColumnNames
End Class
