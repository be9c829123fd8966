' Holds one record's values in fields exposed through overridable properties, with no validation.
' The full constructor runs the parameterless constructor, which calls the Info base constructor,
' and then assigns each argument through its property. The first member keeps the _ppa suffix
' while the other members use _pca, and the constructor maps its first argument to NumProsp_ppa.
' All fields are non-nullable, so getters return type defaults before assignment. ColumnNames
' builds its column-names object once and reuses it.
Imports System
Imports Talledex.UAU.DAL
Imports UAU39DB
Imports UAU39DB.Data
Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProspectComentAcompInfo
    Inherits Info

#Region " Construtores "

    Public Sub New()
        MyBase.New()
    End Sub 'New

    ''' <summary>
    ''' Six Integer parameters lead the list, so a positional swap compiles silently and stores the
    ''' values in the wrong properties. The setters run for each value, so overriding them affects
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal NumProsp_ppa As Integer, ByVal NumGrlc_pca As Integer, ByVal NumPgr_pca As Integer, ByVal NumRlc_pca As Integer, ByVal NumPpa_pca As Integer, ByVal Num_pca As Integer, ByVal UsrCad_pca As String, ByVal Comentario_pca As String, ByVal DataCad_pca As Date)
        Me.New()
        Me.NumProsp_ppa = NumProsp_ppa
        Me.NumGrlc_pca = NumGrlc_pca
        Me.NumPgr_pca = NumPgr_pca
        Me.NumRlc_pca = NumRlc_pca
        Me.NumPpa_pca = NumPpa_pca
        Me.Num_pca = Num_pca
        Me.UsrCad_pca = UsrCad_pca
        Me.Comentario_pca = Comentario_pca
        Me.DataCad_pca = DataCad_pca
    End Sub 'New

#End Region

#Region "Propriedades"
    Public Overridable Property NumProsp_ppa() As Integer
        Get
            Return _NumProsp_ppa
        End Get
        Set(ByVal Value As Integer)
            _NumProsp_ppa = Value
        End Set
    End Property
    Public Overridable Property NumGrlc_pca() As Integer
        Get
            Return _NumGrlc_pca
        End Get
        Set(ByVal Value As Integer)
            _NumGrlc_pca = Value
        End Set
    End Property
    Public Overridable Property NumPgr_pca() As Integer
        Get
            Return _NumPgr_pca
        End Get
        Set(ByVal Value As Integer)
            _NumPgr_pca = Value
        End Set
    End Property
    Public Overridable Property NumRlc_pca() As Integer
        Get
            Return _NumRlc_pca
        End Get
        Set(ByVal Value As Integer)
            _NumRlc_pca = Value
        End Set
    End Property
    Public Overridable Property NumPpa_pca() As Integer
        Get
            Return _NumPpa_pca
        End Get
        Set(ByVal Value As Integer)
            _NumPpa_pca = Value
        End Set
    End Property
    Public Overridable Property Num_pca() As Integer
        Get
            Return _Num_pca
        End Get
        Set(ByVal Value As Integer)
            _Num_pca = Value
        End Set
    End Property
    Public Overridable Property UsrCad_pca() As String
        Get
            Return _UsrCad_pca
        End Get
        Set(ByVal Value As String)
            _UsrCad_pca = Value
        End Set
    End Property
    ''' <summary>
    ''' The comment text is stored as given, Nothing or empty included. No length is enforced here.
    ''' </summary>
    Public Overridable Property Comentario_pca() As String
        Get
            Return _Comentario_pca
        End Get
        Set(ByVal Value As String)
            _Comentario_pca = Value
        End Set
    End Property
    Public Overridable Property DataCad_pca() As Date
        Get
            Return _DataCad_pca
        End Get
        Set(ByVal Value As Date)
            _DataCad_pca = Value
        End Set
    End Property


#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Before assignment, the Integers are 0, the strings are Nothing and _DataCad_pca is
    ''' Date.MinValue.
    ''' </summary>
    Private _NumProsp_ppa As Integer
    Private _NumGrlc_pca As Integer
    Private _NumPgr_pca As Integer
    Private _NumRlc_pca As Integer
    Private _NumPpa_pca As Integer
    Private _Num_pca As Integer
    Private _UsrCad_pca As String
    Private _Comentario_pca As String
    Private _DataCad_pca As Date
    Private _ColumnNames As _ProspectComentAcomp.ProspectComentAcompColumnNames

    ''' <summary>
    ''' Creates the column-names object when it is first asked for, then returns that same instance
    ''' each time.
    ''' </summary>
    Public Function ColumnNames() As _ProspectComentAcomp.ProspectComentAcompColumnNames
        If _ColumnNames Is Nothing Then _ColumnNames = New _ProspectComentAcomp.ProspectComentAcompColumnNames
        Return _ColumnNames
    End Function

#End Region

End Class
