' Holds the field values of two related record types, ContratoSocialHistoricoInfo and
' ContratoSocialInfo, as data objects derived from Info and exposed to COM. Each class keeps
' private backing fields behind Overridable properties. The full constructors pass every argument
' through those properties, so a subclass override also runs during construction. Some backing
' fields are Nullable while their properties are not, so reading one while it is empty throws.
' ColumnNames builds one column-name object on first use and returns that same object afterwards.
Imports System
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so adding, removing or
''' reordering public members changes what COM callers see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ContratoSocialHistoricoInfo
    Inherits Info

    Private _NumHist_csh As Int32

    Private _Empresa_csh As Int16

    Private _Descricao_csh As String

    ''' <summary>
    ''' Starts empty like _DataRegistro_csh; only setting a value through the property or the full
    ''' constructor fills it.
    ''' </summary>
    Private _AlteracaoContratual_csh As Nullable(Of Int32)

    Private _DataRegistro_csh As Nullable(Of DateTime)

    Private _ValTotalContrato_csh As Double

    Private _UsrCad_csh As String

    Private _DataCad_csh As DateTime

#Region "Construtores"

    ''' <summary>
    ''' Leaves both Nullable fields without a value, so reading AlteracaoContratual_csh or
    ''' DataRegistro_csh throws InvalidOperationException until they are set. The other fields keep
    ''' type defaults: 0, Nothing or DateTime.MinValue.
    ''' </summary>
    Public Sub New()
        ' Do nothing!
    End Sub

    ''' <summary>
    ''' Both AlteracaoContratual_csh and DataRegistro_csh arrive as non-nullable values, so every
    ''' object built here has them filled. Passing 0 stores 0, not an empty value.
    ''' </summary>
    Public Sub New(ByVal NumHist_csh As Int32,
              ByVal Empresa_csh As Int16,
              ByVal Descricao_csh As String,
              ByVal AlteracaoContratual_csh As Int32,
              ByVal DataRegistro_csh As DateTime,
              ByVal ValTotalContrato_csh As Double,
              ByVal UsrCad_csh As String,
              ByVal DataCad_csh As DateTime)
        Me.NumHist_csh = NumHist_csh
        Me.Empresa_csh = Empresa_csh
        Me.Descricao_csh = Descricao_csh
        Me.AlteracaoContratual_csh = AlteracaoContratual_csh
        Me.DataRegistro_csh = DataRegistro_csh
        Me.ValTotalContrato_csh = ValTotalContrato_csh
        Me.UsrCad_csh = UsrCad_csh
        Me.DataCad_csh = DataCad_csh
    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property NumHist_csh() As Int32
        Get
            NumHist_csh = Me._NumHist_csh
        End Get
        Set
            Me._NumHist_csh = Value
        End Set
    End Property

    Public Overridable Property Empresa_csh() As Int16
        Get
            Empresa_csh = Me._Empresa_csh
        End Get
        Set
            Me._Empresa_csh = Value
        End Set
    End Property

    Public Overridable Property Descricao_csh() As String
        Get
            Descricao_csh = Me._Descricao_csh
        End Get
        Set
            Me._Descricao_csh = Value
        End Set
    End Property

    Public Overridable Property AlteracaoContratual_csh() As Int32
        Get
            ' .Value throws when the field is empty. For example, New() followed by reading this
            ' property raises InvalidOperationException.
            AlteracaoContratual_csh = Me._AlteracaoContratual_csh.Value
        End Get
        Set
            ' The Int32 widens to a Nullable with HasValue True. Once this setter has run, the
            ' field cannot be emptied again through this property.
            Me._AlteracaoContratual_csh = Value
        End Set
    End Property

    Public Overridable Property DataRegistro_csh() As DateTime
        Get
            DataRegistro_csh = Me._DataRegistro_csh.Value
        End Get
        Set
            Me._DataRegistro_csh = Value
        End Set
    End Property

    Public Overridable Property ValTotalContrato_csh() As Double
        Get
            ValTotalContrato_csh = Me._ValTotalContrato_csh
        End Get
        Set
            Me._ValTotalContrato_csh = Value
        End Set
    End Property

    Public Overridable Property UsrCad_csh() As String
        Get
            UsrCad_csh = Me._UsrCad_csh
        End Get
        Set
            Me._UsrCad_csh = Value
        End Set
    End Property

    Public Overridable Property DataCad_csh() As DateTime
        Get
            DataCad_csh = Me._DataCad_csh
        End Get
        Set
            Me._DataCad_csh = Value
        End Set
    End Property
#End Region

#Region "Property for Columns Names"

    ''' <summary>
    ''' Stays Nothing until the first ColumnNames call.
    ''' </summary>
    Private _columnNames As _ContratoSocialHistorico.ContratoSocialHistoricoColumnNames

    ''' <summary>
    ''' The first call creates the object and caches it. Later calls on the same instance return
    ''' that same object, so changes made to it are visible to every caller.
    ''' </summary>
    Public Function ColumnNames() As _ContratoSocialHistorico.ContratoSocialHistoricoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ContratoSocialHistorico.ContratoSocialHistoricoColumnNames
        End If

        Return _columnNames
    End Function

#End Region

End Class

''' <summary>
''' Mirrors the history class with two differences: Anexos_cs keeps its Nullable type all the way
''' out to callers, and AlteracaoContratual_cs is a plain Int32.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ContratoSocialInfo
    Inherits Info

    Private _Anexos_cs As Nullable(Of Byte)

    Private _Empresa_cs As Int16

    Private _Descricao_cs As String

    Private _DataRegistro_cs As Nullable(Of DateTime)

    Private _ValTotalContrato_cs As Double

    Private _UsrCad_cs As String

    Private _DataCad_cs As DateTime

    ''' <summary>
    ''' A plain Int32 defaults to 0 rather than empty, so reading it never throws, unlike the
    ''' Nullable field in the history class.
    ''' </summary>
    Private _AlteracaoContratual_cs As Int32

#Region "Construtores"

    Public Sub New()
        ' Do nothing!
    End Sub

    ''' <summary>
    ''' Anexos_cs is taken as Nullable(Of Byte), so Nothing can be passed in and is stored as empty.
    ''' </summary>
    Public Sub New(ByVal Anexos_cs As Nullable(Of Byte),
              ByVal Empresa_cs As Int16,
              ByVal Descricao_cs As String,
              ByVal DataRegistro_cs As DateTime,
              ByVal ValTotalContrato_cs As Double,
              ByVal UsrCad_cs As String,
              ByVal DataCad_cs As DateTime,
              ByVal AlteracaoContratual_cs As Int32)
        Me.Anexos_cs = Anexos_cs
        Me.Empresa_cs = Empresa_cs
        Me.Descricao_cs = Descricao_cs
        Me.DataRegistro_cs = DataRegistro_cs
        Me.ValTotalContrato_cs = ValTotalContrato_cs
        Me.UsrCad_cs = UsrCad_cs
        Me.DataCad_cs = DataCad_cs
        Me.AlteracaoContratual_cs = AlteracaoContratual_cs
    End Sub

#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Returns the Nullable itself, so an empty value comes back as empty rather than throwing.
    ''' Callers must check HasValue before using it.
    ''' </summary>
    Public Overridable Property Anexos_cs() As Nullable(Of Byte)
        Get
            Anexos_cs = Me._Anexos_cs
        End Get
        Set
            Me._Anexos_cs = Value
        End Set
    End Property

    Public Overridable Property Empresa_cs() As Int16
        Get
            Empresa_cs = Me._Empresa_cs
        End Get
        Set
            Me._Empresa_cs = Value
        End Set
    End Property

    Public Overridable Property Descricao_cs() As String
        Get
            Descricao_cs = Me._Descricao_cs
        End Get
        Set
            Me._Descricao_cs = Value
        End Set
    End Property

    Public Overridable Property DataRegistro_cs() As DateTime
        Get
            ' Throws InvalidOperationException when the field is empty, which is the case after
            ' the parameterless constructor.
            DataRegistro_cs = Me._DataRegistro_cs.Value
        End Get
        Set
            Me._DataRegistro_cs = Value
        End Set
    End Property

    Public Overridable Property ValTotalContrato_cs() As Double
        Get
            ValTotalContrato_cs = Me._ValTotalContrato_cs
        End Get
        Set
            Me._ValTotalContrato_cs = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cs() As String
        Get
            UsrCad_cs = Me._UsrCad_cs
        End Get
        Set
            Me._UsrCad_cs = Value
        End Set
    End Property

    Public Overridable Property DataCad_cs() As DateTime
        Get
            DataCad_cs = Me._DataCad_cs
        End Get
        Set
            Me._DataCad_cs = Value
        End Set
    End Property

    Public Overridable Property AlteracaoContratual_cs() As Int32
        Get
            AlteracaoContratual_cs = Me._AlteracaoContratual_cs
        End Get
        Set
            Me._AlteracaoContratual_cs = Value
        End Set
    End Property
#End Region

#Region "Property for Columns Names"

    Private _columnNames As _ContratoSocial.ContratoSocialColumnNames

    ''' <summary>
    ''' Same lazy caching as in the history class: the object is created once per instance and then
    ''' reused.
    ''' </summary>
    Public Function ColumnNames() As _ContratoSocial.ContratoSocialColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ContratoSocial.ContratoSocialColumnNames
        End If

        Return _columnNames
    End Function

#End Region

End Class
