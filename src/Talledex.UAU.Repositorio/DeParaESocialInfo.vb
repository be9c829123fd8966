' Holds one record of six values (a number, an Integer type code, two code strings, a user string
' and a date) as Overridable properties over private fields. The properties store and return
' values exactly as given, so pairing a CodUAU_dpes value with a CodESocial_dpes value is left
' entirely to callers. It is built either empty or by the six-argument constructor, which goes
' through each setter. ColumnNames lazily creates and keeps one
' _DeParaESocial.DeParaESocialColumnNames object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DeParaESocialInfo
    Inherits Info

    Private _Num_dpes As Integer
    Private _Tipo_dpes As Integer
    Private _CodUAU_dpes As String
    Private _CodESocial_dpes As String
    Private _UsrAlt_dpes As String
    ''' <summary>
    ''' A plain DateTime, not Nullable, so after the empty constructor it reads as DateTime's
    ''' default value rather than throwing.
    ''' </summary>
    Private _DataAlt_dpes As DateTime

    Sub New()
    End Sub


    Sub New(ByVal Num_dpes As Integer, ByVal Tipo_dpes As Integer, ByVal CodUAU_dpes As String, ByVal CodESocial_dpes As String, ByVal UsrAlt_dpes As String, ByVal DataAlt_dpes As DateTime)
        ' Assigning through the properties rather than the fields lets derived-class overrides run
        ' during construction.
        Me.Num_dpes = Num_dpes
        Me.Tipo_dpes = Tipo_dpes
        Me.CodUAU_dpes = CodUAU_dpes
        Me.CodESocial_dpes = CodESocial_dpes
        Me.UsrAlt_dpes = UsrAlt_dpes
        Me.DataAlt_dpes = DataAlt_dpes
    End Sub

    Public Overridable Property Num_dpes() As Integer
        Get
            Return _Num_dpes
        End Get
        Set(ByVal Value As Integer)
            _Num_dpes = Value
        End Set
    End Property

    Public Overridable Property Tipo_dpes() As Integer
        Get
            Return _Tipo_dpes
        End Get
        Set(ByVal Value As Integer)
            _Tipo_dpes = Value
        End Set
    End Property

    Public Overridable Property CodUAU_dpes() As String
        Get
            Return _CodUAU_dpes
        End Get
        Set(ByVal Value As String)
            _CodUAU_dpes = Value
        End Set
    End Property

    Public Overridable Property CodESocial_dpes() As String
        Get
            Return _CodESocial_dpes
        End Get
        Set(ByVal Value As String)
            _CodESocial_dpes = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_dpes() As String
        Get
            Return _UsrAlt_dpes
        End Get
        Set(ByVal Value As String)
            _UsrAlt_dpes = Value
        End Set
    End Property

    Public Overridable Property DataAlt_dpes() As DateTime
        Get
            Return _DataAlt_dpes
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_dpes = Value
        End Set
    End Property

    Public Function ColumnNames() As _DeParaESocial.DeParaESocialColumnNames
        ' Per-instance Static cache: built on the first call and returned as the same reference
        ' afterwards.
        Static columns As _DeParaESocial.DeParaESocialColumnNames
        If columns Is Nothing Then
            columns = New _DeParaESocial.DeParaESocialColumnNames()
        End If
        Return columns
    End Function
End Class
