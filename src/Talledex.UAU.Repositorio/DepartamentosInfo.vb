''' <summary>
''' Carries one record of three strings, two Bytes and a Date behind Overridable properties on the
''' Info base class, marked for COM with an AutoDual class interface. Anexos_cad and DataAlt_Cad are
''' stored in Nullable fields but read and written as plain Byte and Date. Those two fields
''' therefore hold no value only until they are first assigned.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DepartamentosInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Cod_cad As String


    Private _Descr_cad As String


    ''' <summary>
    ''' This field is Nullable, yet the property takes and returns plain Byte. The getter's
    ''' narrowing conversion throws InvalidOperationException if it is read while the field is still
    ''' empty, as it is after the parameterless constructor.
    ''' </summary>
    Private _Anexos_cad As System.Nullable(Of Byte)


    Private _UsrAlt_Cad As String


    Private _DataAlt_Cad As System.Nullable(Of Date)


    ''' <summary>
    ''' Plain Byte, so a new instance reads 0 here rather than an empty value.
    ''' </summary>
    Private _AtInat_Cad As Byte


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Sets all six values through the Overridable properties. Because the arguments are
    ''' non-nullable, both Nullable fields always come out holding a value; for example, passing
    ''' Anexos_cad = 0 stores 0 with HasValue True.
    ''' </summary>
    Public Sub New(ByVal Cod_cad As String, ByVal Descr_cad As String, ByVal Anexos_cad As Byte, ByVal UsrAlt_Cad As String, ByVal DataAlt_Cad As Date, ByVal AtInat_Cad As Byte)
        Me.Cod_cad = Cod_cad

        Me.Descr_cad = Descr_cad

        Me.Anexos_cad = Anexos_cad

        Me.UsrAlt_Cad = UsrAlt_Cad

        Me.DataAlt_Cad = DataAlt_Cad

        Me.AtInat_Cad = AtInat_Cad

    End Sub

    Public Overridable Property Cod_cad() As String
        Get
            Return Me._Cod_cad
        End Get
        Set(ByVal Value As String)
            Me._Cod_cad = Value
        End Set
    End Property

    Public Overridable Property Descr_cad() As String
        Get
            Return Me._Descr_cad
        End Get
        Set(ByVal Value As String)
            Me._Descr_cad = Value
        End Set
    End Property

    Public Overridable Property Anexos_cad() As Byte
        Get
            Return Me._Anexos_cad
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_cad = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_Cad() As String
        Get
            Return Me._UsrAlt_Cad
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_Cad = Value
        End Set
    End Property

    Public Overridable Property DataAlt_Cad() As Date
        Get
            Return Me._DataAlt_Cad
        End Get
        Set(ByVal Value As Date)
            Me._DataAlt_Cad = Value
        End Set
    End Property

    Public Overridable Property AtInat_Cad() As Byte
        Get
            Return Me._AtInat_Cad
        End Get
        Set(ByVal Value As Byte)
            Me._AtInat_Cad = Value
        End Set
    End Property

    Private _columnNames As _Departamentos.DepartamentosColumnNames

    ''' <summary>
    ''' Lazily creates and caches the column-names object, returning the same instance on each later
    ''' call.
    ''' </summary>
    Public Function ColumnNames() As _Departamentos.DepartamentosColumnNames
        If _columnNames Is Nothing Then _columnNames = New _Departamentos.DepartamentosColumnNames()
        Return _columnNames
    End Function

End Class
