' Carries one row of five values as an Info-derived data object: a Short, a string, a date, a
' string and a Nullable date. Values come in through the five-argument constructor or the setters,
' and ColumnNames returns a column-name object created once per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FecharEmpRhFolhaObraInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_FechObraRh As Short
    Private _Obra_FechObraRh As String
    Private _DataFolha_FechObraRh As Date
    Private _UsrCad_FechObraRh As String
    ''' <summary>
    ''' This is the only Nullable field: it stays empty after New(), and its getter throws until a
    ''' date is assigned.
    ''' </summary>
    Private _DataCad_FechObraRh As Nullable(Of Date)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes a plain Date for DataCad_FechObraRh, so this constructor always leaves that property
    ''' readable. Assignments go through the Overridable properties.
    ''' </summary>
    Public Sub New(ByVal Empresa_FechObraRh As Short, ByVal Obra_FechObraRh As String, ByVal DataFolha_FechObraRh As Date, ByVal UsrCad_FechObraRh As String, ByVal DataCad_FechObraRh As Date)
        Me.Empresa_FechObraRh = Empresa_FechObraRh
        Me.Obra_FechObraRh = Obra_FechObraRh
        Me.DataFolha_FechObraRh = DataFolha_FechObraRh
        Me.UsrCad_FechObraRh = UsrCad_FechObraRh
        Me.DataCad_FechObraRh = DataCad_FechObraRh
    End Sub

    Public Overridable Property Empresa_FechObraRh() As Short
        Get
            Return _Empresa_FechObraRh
        End Get
        Set(ByVal Value As Short)
            _Empresa_FechObraRh = Value
        End Set
    End Property

    Public Overridable Property Obra_FechObraRh() As String
        Get
            Return _Obra_FechObraRh
        End Get
        Set(ByVal Value As String)
            _Obra_FechObraRh = Value
        End Set
    End Property

    Public Overridable Property DataFolha_FechObraRh() As Date
        Get
            Return _DataFolha_FechObraRh
        End Get
        Set(ByVal Value As Date)
            _DataFolha_FechObraRh = Value
        End Set
    End Property

    Public Overridable Property UsrCad_FechObraRh() As String
        Get
            Return _UsrCad_FechObraRh
        End Get
        Set(ByVal Value As String)
            _UsrCad_FechObraRh = Value
        End Set
    End Property

    Public Overridable Property DataCad_FechObraRh() As Date
        Get
            ' Throws InvalidOperationException when read before assignment, unlike
            ' DataFolha_FechObraRh, which reads DateTime.MinValue.
            Return _DataCad_FechObraRh.Value
        End Get
        Set(ByVal Value As Date)
            _DataCad_FechObraRh = Value
        End Set
    End Property

    Private _columnNames As _FecharEmpRhFolhaObra.FecharEmpRhFolhaObraColumnNames

    Public Function ColumnNames() As _FecharEmpRhFolhaObra.FecharEmpRhFolhaObraColumnNames
        ' Built on the first call and then cached, so one object always returns the same
        ' column-name instance.
        If _columnNames Is Nothing Then
            _columnNames = New _FecharEmpRhFolhaObra.FecharEmpRhFolhaObraColumnNames()
        End If
        Return _columnNames
    End Function

End Class
