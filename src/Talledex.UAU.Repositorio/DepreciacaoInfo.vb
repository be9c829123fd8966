' Carries one record of six strings and six other values behind Overridable properties on the Info
' base class, marked for COM with an AutoDual class interface. Every non-string field is Nullable,
' while its property exposes a plain Date, Byte or Double. The parameterless constructor therefore
' leaves six values that fail when read until they are assigned. The full constructor, with
' non-nullable arguments, fills them all.
Imports System.Data.SqlClient

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DepreciacaoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Cod_dep As String


    ''' <summary>
    ''' Nullable field behind a plain Date property; DataCad_dep and DataAlt_dep follow the same
    ''' pattern.
    ''' </summary>
    Private _DataIncid_dep As System.Nullable(Of Date)


    Private _Desc_dep As String


    Private _UsrCad_dep As String


    Private _DataCad_dep As System.Nullable(Of Date)


    Private _UsrAlt_dep As String


    Private _DataAlt_dep As System.Nullable(Of Date)


    ''' <summary>
    ''' Byte, so only 0 to 255 fits; a value like 300 cannot be stored here.
    ''' </summary>
    Private _Prazo_dep As System.Nullable(Of Byte)


    ''' <summary>
    ''' Nullable Double. Nothing in this class ties it to Prazo_dep or checks its range.
    ''' </summary>
    Private _Taxa_dep As System.Nullable(Of Double)


    Private _Anexos_dep As System.Nullable(Of Byte)


    Private _Cap_Dep As String


    Private _CodDepAux_Dep As String


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns all twelve arguments through the Overridable properties. Passing Nothing for a Date
    ''' argument stores #1/1/0001# as a present value, since the parameters cannot be empty.
    ''' </summary>
    Public Sub New(ByVal Cod_dep As String, ByVal DataIncid_dep As Date, ByVal Desc_dep As String, ByVal UsrCad_dep As String, ByVal DataCad_dep As Date, ByVal UsrAlt_dep As String, ByVal DataAlt_dep As Date, ByVal Prazo_dep As Byte, ByVal Taxa_dep As Double, ByVal Anexos_dep As Byte, ByVal Cap_Dep As String, ByVal CodDepAux_Dep As String)
        Me.Cod_dep = Cod_dep

        Me.DataIncid_dep = DataIncid_dep

        Me.Desc_dep = Desc_dep

        Me.UsrCad_dep = UsrCad_dep

        Me.DataCad_dep = DataCad_dep

        Me.UsrAlt_dep = UsrAlt_dep

        Me.DataAlt_dep = DataAlt_dep

        Me.Prazo_dep = Prazo_dep

        Me.Taxa_dep = Taxa_dep

        Me.Anexos_dep = Anexos_dep

        Me.Cap_Dep = Cap_Dep

        Me.CodDepAux_Dep = CodDepAux_Dep

    End Sub

    Public Overridable Property Cod_dep() As String
        Get
            Return Me._Cod_dep
        End Get
        Set(ByVal Value As String)
            Me._Cod_dep = Value
        End Set
    End Property

    ''' <summary>
    ''' Narrowing from Nullable(Of Date) to Date throws InvalidOperationException when the field is
    ''' still empty. Every getter over a Nullable field here works the same way.
    ''' </summary>
    Public Overridable Property DataIncid_dep() As Date
        Get
            Return Me._DataIncid_dep
        End Get
        Set(ByVal Value As Date)
            Me._DataIncid_dep = Value
        End Set
    End Property

    Public Overridable Property Desc_dep() As String
        Get
            Return Me._Desc_dep
        End Get
        Set(ByVal Value As String)
            Me._Desc_dep = Value
        End Set
    End Property

    Public Overridable Property UsrCad_dep() As String
        Get
            Return Me._UsrCad_dep
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_dep = Value
        End Set
    End Property

    Public Overridable Property DataCad_dep() As Date
        Get
            Return Me._DataCad_dep
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_dep = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_dep() As String
        Get
            Return Me._UsrAlt_dep
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_dep = Value
        End Set
    End Property

    Public Overridable Property DataAlt_dep() As Date
        Get
            Return Me._DataAlt_dep
        End Get
        Set(ByVal Value As Date)
            Me._DataAlt_dep = Value
        End Set
    End Property

    ''' <summary>
    ''' Once assigned through this setter, the field keeps HasValue True. The property offers no way
    ''' back to empty.
    ''' </summary>
    Public Overridable Property Prazo_dep() As Byte
        Get
            Return Me._Prazo_dep
        End Get
        Set(ByVal Value As Byte)
            Me._Prazo_dep = Value
        End Set
    End Property

    Public Overridable Property Taxa_dep() As Double
        Get
            Return Me._Taxa_dep
        End Get
        Set(ByVal Value As Double)
            Me._Taxa_dep = Value
        End Set
    End Property

    Public Overridable Property Anexos_dep() As Byte
        Get
            Return Me._Anexos_dep
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_dep = Value
        End Set
    End Property

    Public Overridable Property Cap_Dep() As String
        Get
            Return Me._Cap_Dep
        End Get
        Set(ByVal Value As String)
            Me._Cap_Dep = Value
        End Set
    End Property

    Public Overridable Property CodDepAux_Dep() As String
        Get
            Return Me._CodDepAux_Dep
        End Get
        Set(ByVal Value As String)
            Me._CodDepAux_Dep = Value
        End Set
    End Property

    Private _columnNames As _Depreciacao.DepreciacaoColumnNames

    ''' <summary>
    ''' Lazily creates the column-names object and hands back the same instance on every later call.
    ''' </summary>
    Public Function ColumnNames() As _Depreciacao.DepreciacaoColumnNames
        If _columnNames Is Nothing Then _columnNames = New _Depreciacao.DepreciacaoColumnNames()
        Return _columnNames
    End Function

End Class
