''' <summary>
''' Holds five values (a Short, a String, an Integer, a Date and another String) on a COM-visible
''' Info subclass with an automatically generated dual interface. All five properties are
''' overridable direct wrappers over their fields, with no validation. Callers fill the object
''' through the five-argument constructor or the setters. ColumnNames gives a column-names object
''' that is built on first request and reused afterwards.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComissaoObraInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_cob As Short

    Private _Obra_cob As String

    Private _NumCom_cob As Integer

    Private _DataCad_cob As Date

    Private _UsrCad_cob As String

    Private _ColumnNames As Talledex.UAU.Repositorio._ComissaoObra.ComissaoObraColumnNames
    ''' <summary>
    ''' Fields keep their defaults: 0 for the numbers, Nothing for the strings and the minimum Date
    ''' value.
    ''' </summary>
    Sub New()

    End Sub
    Sub New(ByVal Empresa_cob As Short, ByVal Obra_cob As String, ByVal NumCom_cob As Integer, ByVal DataCad_cob As Date, ByVal UsrCad_cob As String)
        Me.Empresa_cob = Empresa_cob
        Me.Obra_cob = Obra_cob
        Me.NumCom_cob = NumCom_cob
        Me.DataCad_cob = DataCad_cob
        Me.UsrCad_cob = UsrCad_cob
    End Sub

    Public Overridable Property Empresa_cob As Short
        Get
            Return Me._Empresa_cob
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_cob = Value
        End Set
    End Property

    Public Overridable Property Obra_cob As String
        Get
            Return Me._Obra_cob
        End Get
        Set(ByVal Value As String)
            Me._Obra_cob = Value
        End Set
    End Property

    Public Overridable Property NumCom_cob As Integer
        Get
            Return Me._NumCom_cob
        End Get
        Set(ByVal Value As Integer)
            Me._NumCom_cob = Value
        End Set
    End Property

    Public Overridable Property DataCad_cob As Date
        Get
            Return Me._DataCad_cob
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_cob = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cob As String
        Get
            Return Me._UsrCad_cob
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_cob = Value
        End Set
    End Property

    ''' <summary>
    ''' Because of the null check, only the first call allocates. Every later call on the same
    ''' instance returns the cached object.
    ''' </summary>
    Public Function ColumnNames() As Talledex.UAU.Repositorio._ComissaoObra.ComissaoObraColumnNames
        If (Me._ColumnNames Is Nothing) Then
            Me._ColumnNames = New Talledex.UAU.Repositorio._ComissaoObra.ComissaoObraColumnNames
        End If
        Return Me._ColumnNames
    End Function


End Class
