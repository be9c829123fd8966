' Holds one record of eleven values behind overridable properties on an Info subclass exposed to
' COM through an AutoDual class interface. DataFim_ine alone is nullable-backed, so it is the one
' value whose read fails until assigned. AtInat_ine here is a Byte while Pendente_ine is a
' Boolean, so callers must supply the matching types. An instance is filled either by the
' eleven-argument constructor or by setters, and ColumnNames returns one cached column-name object
' per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class InadimpEtapaInfo
    Inherits Info

    ''' <summary>
    ''' An Integer, while Num_ine and NumIeg_ine are Short.
    ''' </summary>
    Private _NumIep_ine As Integer

    Private _Num_ine As Short

    Private _NumIeg_ine As Short

    Private _DataInicio_ine As Date

    ''' <summary>
    ''' Empty after New() and given a value by its first assignment. The Date setter cannot empty it
    ''' again.
    ''' </summary>
    Private _DataFim_ine As Nullable(Of Date)

    ''' <summary>
    ''' A Byte with range 0 to 255 and default 0, unlike the Boolean AtInat_ieg in
    ''' InadimpEtapaGeralInfo.
    ''' </summary>
    Private _AtInat_ine As Byte

    Private _UsrCad_ine As String

    Private _UsrResp_ine As String

    Private _UsrFinalizou_ine As String

    Private _Descr_ine As String

    Private _Pendente_ine As Boolean

    ''' <summary>
    ''' Leaves DataFim_ine empty, so reading it before setting throws, while Pendente_ine reads
    ''' False and the strings read Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every argument is non-nullable, so all eleven values, DataFim_ine included, are present
    ''' after construction.
    ''' </summary>
    Public Sub New(ByVal NumIep_ine As Integer, _
                   ByVal Num_ine As Short, _
                   ByVal NumIeg_ine As Short, _
                   ByVal DataInicio_ine As Date, _
                   ByVal DataFim_ine As Date, _
                   ByVal AtInat_ine As Byte, _
                   ByVal UsrCad_ine As String, _
                   ByVal UsrResp_ine As String, _
                   ByVal UsrFinalizou_ine As String, _
                   ByVal Descr_ine As String, _
                   ByVal Pendente_ine As Boolean)

        Me.NumIep_ine = NumIep_ine
        Me.Num_ine = Num_ine
        Me.NumIeg_ine = NumIeg_ine
        Me.DataInicio_ine = DataInicio_ine
        Me.DataFim_ine = DataFim_ine
        Me.AtInat_ine = AtInat_ine
        Me.UsrCad_ine = UsrCad_ine
        Me.UsrResp_ine = UsrResp_ine
        Me.UsrFinalizou_ine = UsrFinalizou_ine
        Me.Descr_ine = Descr_ine
        Me.Pendente_ine = Pendente_ine

    End Sub

    Public Overridable Property NumIep_ine() As Integer
        Get
            Return _NumIep_ine
        End Get

        Set(ByVal Value As Integer)
            _NumIep_ine = Value
        End Set
    End Property

    Public Overridable Property Num_ine() As Short
        Get
            Return _Num_ine
        End Get

        Set(ByVal Value As Short)
            _Num_ine = Value
        End Set
    End Property

    Public Overridable Property NumIeg_ine() As Short
        Get
            Return _NumIeg_ine
        End Get

        Set(ByVal Value As Short)
            _NumIeg_ine = Value
        End Set
    End Property

    Public Overridable Property DataInicio_ine() As Date
        Get
            Return _DataInicio_ine
        End Get

        Set(ByVal Value As Date)
            _DataInicio_ine = Value
        End Set
    End Property

    Public Overridable Property DataFim_ine() As Date
        Get
            ' Throws InvalidOperationException when DataFim_ine was never set. Otherwise it
            ' returns the stored date.
            Return _DataFim_ine.Value
        End Get

        Set(ByVal Value As Date)
            _DataFim_ine = Value
        End Set
    End Property

    Public Overridable Property AtInat_ine() As Byte
        Get
            Return _AtInat_ine
        End Get

        Set(ByVal Value As Byte)
            _AtInat_ine = Value
        End Set
    End Property

    Public Overridable Property UsrCad_ine() As String
        Get
            Return _UsrCad_ine
        End Get

        Set(ByVal Value As String)
            _UsrCad_ine = Value
        End Set
    End Property

    Public Overridable Property UsrResp_ine() As String
        Get
            Return _UsrResp_ine
        End Get

        Set(ByVal Value As String)
            _UsrResp_ine = Value
        End Set
    End Property

    Public Overridable Property UsrFinalizou_ine() As String
        Get
            Return _UsrFinalizou_ine
        End Get

        Set(ByVal Value As String)
            _UsrFinalizou_ine = Value
        End Set
    End Property

    Public Overridable Property Descr_ine() As String
        Get
            Return _Descr_ine
        End Get

        Set(ByVal Value As String)
            _Descr_ine = Value
        End Set
    End Property

    Public Overridable Property Pendente_ine() As Boolean
        Get
            Return _Pendente_ine
        End Get

        Set(ByVal Value As Boolean)
            _Pendente_ine = Value
        End Set
    End Property


    ' Column Names

    Private WithEvents _columnNamesCache As _InadimpEtapa.InadimpEtapaColumnNames

    ''' <summary>
    ''' The first call creates the object and later calls return the cached one.
    ''' </summary>
    Public Function ColumnNames() As _InadimpEtapa.InadimpEtapaColumnNames

        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _InadimpEtapa.InadimpEtapaColumnNames
        End If
        Return _columnNamesCache

    End Function

End Class
