' Holds ten values as overridable properties with a dual class interface generated for COM. They
' are filled one at a time after the empty constructor or together by the ten-argument
' constructor. Three DateTime properties and the Byte Anexos_Vac are backed by Nullable fields, so
' on an instance built piece by piece each must be assigned before it is read. The Short, Integer
' and String properties simply start at 0 or Nothing. ColumnNames returns a column-names object
' built lazily per instance.
#Region " Imports "
Imports System
#End Region

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class VacinasInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' NumTVac_Vac comes first and the Integers Num_Vac and CodPes_Vac come last, with the two
    ''' Posto strings and their dates interleaved between them. Values passed here go through the
    ''' setters, so none of the Nullable fields are left empty.
    ''' </summary>
    Public Sub New(ByVal NumTVac_Vac As Short, ByVal Posto_Vac As String, ByVal DataVacina_Vac As DateTime, ByVal PostoReforco_Vac As String, ByVal DataReforco_Vac As DateTime, ByVal UsrCad_Vac As String, ByVal DataCad_Vac As DateTime, ByVal Anexos_Vac As Byte, ByVal Num_Vac As Integer, ByVal CodPes_Vac As Integer)
        Me.NumTVac_Vac = NumTVac_Vac
        Me.Posto_Vac = Posto_Vac
        Me.DataVacina_Vac = DataVacina_Vac
        Me.PostoReforco_Vac = PostoReforco_Vac
        Me.DataReforco_Vac = DataReforco_Vac
        Me.UsrCad_Vac = UsrCad_Vac
        Me.DataCad_Vac = DataCad_Vac
        Me.Anexos_Vac = Anexos_Vac
        Me.Num_Vac = Num_Vac
        Me.CodPes_Vac = CodPes_Vac
    End Sub
#End Region

#Region " Public Properties "
    Private _NumTVac_Vac As Short
    Public Overridable Property NumTVac_Vac() As Short
        Get
            Return _NumTVac_Vac
        End Get
        Set(ByVal Value As Short)
            _NumTVac_Vac = Value
        End Set
    End Property

    Private _Posto_Vac As String
    Public Overridable Property Posto_Vac() As String
        Get
            Return _Posto_Vac
        End Get
        Set(ByVal Value As String)
            _Posto_Vac = Value
        End Set
    End Property

    Private _DataVacina_Vac As Nullable(Of DateTime)
    ''' <summary>
    ''' Reading DataVacina_Vac before any assignment throws InvalidOperationException, because the
    ''' getter unwraps the empty Nullable.
    ''' </summary>
    Public Overridable Property DataVacina_Vac() As DateTime
        Get
            Return _DataVacina_Vac
        End Get
        Set(ByVal Value As DateTime)
            _DataVacina_Vac = Value
        End Set
    End Property

    Private _PostoReforco_Vac As String
    Public Overridable Property PostoReforco_Vac() As String
        Get
            Return _PostoReforco_Vac
        End Get
        Set(ByVal Value As String)
            _PostoReforco_Vac = Value
        End Set
    End Property

    Private _DataReforco_Vac As Nullable(Of DateTime)
    ''' <summary>
    ''' Assigning Nothing stores 1/1/0001 and lets later reads succeed. Never assigning
    ''' DataReforco_Vac leaves the field empty, and a read then throws InvalidOperationException.
    ''' </summary>
    Public Overridable Property DataReforco_Vac() As DateTime
        Get
            Return _DataReforco_Vac
        End Get
        Set(ByVal Value As DateTime)
            _DataReforco_Vac = Value
        End Set
    End Property

    Private _UsrCad_Vac As String
    Public Overridable Property UsrCad_Vac() As String
        Get
            Return _UsrCad_Vac
        End Get
        Set(ByVal Value As String)
            _UsrCad_Vac = Value
        End Set
    End Property

    Private _DataCad_Vac As Nullable(Of DateTime)
    Public Overridable Property DataCad_Vac() As DateTime
        Get
            Return _DataCad_Vac
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_Vac = Value
        End Set
    End Property

    Private _Anexos_Vac As Nullable(Of Byte)
    ''' <summary>
    ''' Anexos_Vac follows the same rule as the dates: it holds 0 to 255 once set, and reading it
    ''' while unset raises an exception.
    ''' </summary>
    Public Overridable Property Anexos_Vac() As Byte
        Get
            Return _Anexos_Vac
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Vac = Value
        End Set
    End Property

    Private _Num_Vac As Integer
    ''' <summary>
    ''' Num_Vac and CodPes_Vac are plain Integers and read 0 when unset, so unlike the
    ''' Nullable-backed members they cannot signal that no value was assigned.
    ''' </summary>
    Public Overridable Property Num_Vac() As Integer
        Get
            Return _Num_Vac
        End Get
        Set(ByVal Value As Integer)
            _Num_Vac = Value
        End Set
    End Property

    Private _CodPes_Vac As Integer
    Public Overridable Property CodPes_Vac() As Integer
        Get
            Return _CodPes_Vac
        End Get
        Set(ByVal Value As Integer)
            _CodPes_Vac = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _Vacinas.VacinasColumnNames
        ' Created on the first call for this instance and returned unchanged afterwards.
        Static columnNamesInstance As _Vacinas.VacinasColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _Vacinas.VacinasColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
