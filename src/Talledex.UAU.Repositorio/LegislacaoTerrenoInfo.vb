' Holds one record of eight values linking CodTerr_LegTerr to CodLeg_LegTerr, with an observation,
' document version strings, change user and date, and two optional integers. It is an Info
' subclass exposed to COM through AutoDual. Values pass either through the full constructor or
' through individual setters into private fields. NumReviDoc_LegTerr and CodCadDoc_LegTerr are
' stored as Nullable(Of Integer) and unwrapped on read. ColumnNames gives each instance one lazily
' built column-name object.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> Public Class LegislacaoTerrenoInfo
    Inherits Info

#Region "Declarações internas"
    ''' <summary>
    ''' The two key-like codes are strings and stay Nothing until assigned. Nothing in this class
    ''' checks them for emptiness or format.
    ''' </summary>
    Private _CodTerr_LegTerr As String
    Private _CodLeg_LegTerr As String
    Private _Observacao_LegTerr As String
    Private _VersaoDoc_LegTerr As String
    Private _UsrAlt_LegTerr As String
    ''' <summary>
    ''' A Date value type, so without assignment it reads as the earliest Date rather than Nothing.
    ''' </summary>
    Private _DataAlt_LegTerr As Date
    ''' <summary>
    ''' Both nullable fields start empty. The full constructor always fills them because its
    ''' matching parameters are plain Int32.
    ''' </summary>
    Private _NumReviDoc_LegTerr As Nullable(Of Integer)
    Private _CodCadDoc_LegTerr As Nullable(Of Integer)
#End Region


#Region "Construtors e Destructors"
    ''' <summary>
    ''' Construtor
    ''' Construtor vazio
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Construtor
    ''' Construtor com alusão aos dados
    ''' </summary>
    Public Sub New(ByVal CodTerr_LegTerr As String, ByVal CodLeg_LegTerr As String, ByVal Observacao_LegTerr As String, ByVal VersaoDoc_LegTerr As String, ByVal UsrAlt_LegTerr As String, ByVal DataAlt_LegTerr As Date, ByVal NumReviDoc_LegTerr As Int32, ByVal CodCadDoc_LegTerr As Int32)
        MyBase.New()
        ' The order of assignments does not matter among these setters, since each touches only
        ' its own field. Passing Nothing for NumReviDoc_LegTerr or CodCadDoc_LegTerr stores 0 as a
        ' present value.
        Me.CodTerr_LegTerr = CodTerr_LegTerr
        Me.CodLeg_LegTerr = CodLeg_LegTerr
        Me.Observacao_LegTerr = Observacao_LegTerr
        Me.VersaoDoc_LegTerr = VersaoDoc_LegTerr
        Me.UsrAlt_LegTerr = UsrAlt_LegTerr
        Me.DataAlt_LegTerr = DataAlt_LegTerr
        Me.NumReviDoc_LegTerr = NumReviDoc_LegTerr
        Me.CodCadDoc_LegTerr = CodCadDoc_LegTerr
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property CodTerr_LegTerr() As String
        Get
            Return Me._CodTerr_LegTerr
        End Get
        Set(ByVal value As String)
            Me._CodTerr_LegTerr = value
        End Set
    End Property

    Public Overridable Property CodLeg_LegTerr() As String
        Get
            Return Me._CodLeg_LegTerr
        End Get
        Set(ByVal value As String)
            Me._CodLeg_LegTerr = value
        End Set
    End Property

    Public Overridable Property Observacao_LegTerr() As String
        Get
            Return Me._Observacao_LegTerr
        End Get
        Set(ByVal value As String)
            Me._Observacao_LegTerr = value
        End Set
    End Property

    Public Overridable Property VersaoDoc_LegTerr() As String
        Get
            Return Me._VersaoDoc_LegTerr
        End Get
        Set(ByVal value As String)
            Me._VersaoDoc_LegTerr = value
        End Set
    End Property

    Public Overridable Property UsrAlt_LegTerr() As String
        Get
            Return Me._UsrAlt_LegTerr
        End Get
        Set(ByVal value As String)
            Me._UsrAlt_LegTerr = value
        End Set
    End Property

    Public Overridable Property DataAlt_LegTerr() As Date
        Get
            Return Me._DataAlt_LegTerr
        End Get
        Set(ByVal value As Date)
            Me._DataAlt_LegTerr = value
        End Set
    End Property

    Public Overridable Property NumReviDoc_LegTerr() As Int32
        Get
            ' .Value on an empty nullable throws InvalidOperationException, so this property is
            ' readable only after the constructor with arguments or the setter has run.
            Return Me._NumReviDoc_LegTerr.Value
        End Get
        Set(ByVal value As Int32)
            ' Wraps the Int32 into the nullable field with HasValue True; the setter offers no way
            ' to store "no value".
            Me._NumReviDoc_LegTerr = value
        End Set
    End Property

    Public Overridable Property CodCadDoc_LegTerr() As Int32
        Get
            ' Behaves like NumReviDoc_LegTerr: a read before any assignment throws rather than
            ' returning a default.
            Return Me._CodCadDoc_LegTerr.Value
        End Get
        Set(ByVal value As Int32)
            Me._CodCadDoc_LegTerr = value
        End Set
    End Property
#End Region

#Region "Member Functions"
    ''' <summary>
    ''' The Static local of this non-Shared method is kept per instance, so the object is created
    ''' once on the first call and reused on every later call on the same object.
    ''' </summary>
    Public Function ColumnNames() As _LegislacaoTerreno.LegislacaoTerrenoColumnNames
        Static _ColumnNames As _LegislacaoTerreno.LegislacaoTerrenoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _LegislacaoTerreno.LegislacaoTerrenoColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
