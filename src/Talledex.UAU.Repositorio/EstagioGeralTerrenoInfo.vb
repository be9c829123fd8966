' Holds one EstagioGeralTerreno record for COM callers: private fields back overridable
' properties, the nine-argument constructor routes every value through them, and ColumnNames
' caches one column-name object per instance. Three fields, _DataAlt_EstGTerr, _AtInat_EstGTerr
' and _Tipo_EstGTerr, are nullable while their properties return plain Date or Byte. On an
' instance built by the parameterless constructor, reading any of those three throws
' InvalidOperationException until it is assigned.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual exposes the public members through a generated dual COM interface shaped by those
''' members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class EstagioGeralTerrenoInfo
    Inherits Info

    Private _Codigo_EstGTerr As String
    Private _Descricao_EstGTerr As String
    Private _UsrCad_EstGTerr As String
    ''' <summary>
    ''' Plain Date, unlike _DataAlt_EstGTerr below: when unset it reads as Date.MinValue.
    ''' </summary>
    Private _DataCad_EstGTerr As Date
    Private _UsrAlt_EstGTerr As String
    Private _DataAlt_EstGTerr As Nullable(Of Date)
    Private _AtInat_EstGTerr As Nullable(Of Byte)
    ''' <summary>
    ''' A plain Byte, so it reads 0 when unset, while the neighbouring _AtInat_EstGTerr and
    ''' _Tipo_EstGTerr throw on read when unset.
    ''' </summary>
    Private _Anexos_EstGTerr As Byte
    Private _Tipo_EstGTerr As Nullable(Of Byte)

#Region "Constructors"
    ''' <summary>
    ''' Construtor Padrão de EstagioGeralTerreno
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Construtor com valores iniciais de EstagioGeralTerreno
    ''' </summary>
    Public Sub New(ByVal Codigo_EstGTerr As String, ByVal Descricao_EstGTerr As String, ByVal UsrCad_EstGTerr As String,
                   ByVal DataCad_EstGTerr As Date, ByVal UsrAlt_EstGTerr As String, ByVal DataAlt_EstGTerr As Date,
                   ByVal AtInat_EstGTerr As Byte, ByVal Anexos_EstGTerr As Byte, ByVal Tipo_EstGTerr As Byte)
        ' Every argument is a plain type, so this constructor leaves all three nullable fields
        ' holding values; passing 0 for Tipo_EstGTerr stores 0, not Nothing.
        Me.Codigo_EstGTerr = Codigo_EstGTerr
        Me.Descricao_EstGTerr = Descricao_EstGTerr
        Me.UsrCad_EstGTerr = UsrCad_EstGTerr
        Me.DataCad_EstGTerr = DataCad_EstGTerr
        Me.UsrAlt_EstGTerr = UsrAlt_EstGTerr
        Me.DataAlt_EstGTerr = DataAlt_EstGTerr
        Me.AtInat_EstGTerr = AtInat_EstGTerr
        Me.Anexos_EstGTerr = Anexos_EstGTerr
        Me.Tipo_EstGTerr = Tipo_EstGTerr
    End Sub

#End Region

#Region "Public Properties"
    Public Overridable Property Codigo_EstGTerr() As String
        Get
            Return _Codigo_EstGTerr
        End Get
        Set(ByVal value As String)
            _Codigo_EstGTerr = value
        End Set
    End Property

    Public Overridable Property Descricao_EstGTerr() As String
        Get
            Return _Descricao_EstGTerr
        End Get
        Set(ByVal value As String)
            _Descricao_EstGTerr = value
        End Set
    End Property

    Public Overridable Property UsrCad_EstGTerr() As String
        Get
            Return _UsrCad_EstGTerr
        End Get
        Set(ByVal value As String)
            _UsrCad_EstGTerr = value
        End Set
    End Property

    Public Overridable Property DataCad_EstGTerr() As Date
        Get
            Return _DataCad_EstGTerr
        End Get
        Set(ByVal value As Date)
            _DataCad_EstGTerr = value
        End Set
    End Property

    Public Overridable Property UsrAlt_EstGTerr() As String
        Get
            Return _UsrAlt_EstGTerr
        End Get
        Set(ByVal value As String)
            _UsrAlt_EstGTerr = value
        End Set
    End Property

    Public Overridable Property DataAlt_EstGTerr() As Date
        Get
            ' Converts Date? to Date and throws InvalidOperationException while no value has been
            ' stored.
            Return _DataAlt_EstGTerr
        End Get
        Set(ByVal value As Date)
            _DataAlt_EstGTerr = value
        End Set
    End Property

    Public Overridable Property AtInat_EstGTerr() As Byte
        Get
            Return _AtInat_EstGTerr
        End Get
        Set(ByVal value As Byte)
            _AtInat_EstGTerr = value
        End Set
    End Property

    Public Overridable Property Anexos_EstGTerr() As Byte
        Get
            Return _Anexos_EstGTerr
        End Get
        Set(ByVal value As Byte)
            _Anexos_EstGTerr = value
        End Set
    End Property

    Public Overridable Property Tipo_EstGTerr() As Byte
        Get
            ' Same conversion as DataAlt_EstGTerr, here Byte? to Byte, failing if the field is
            ' empty; AtInat_EstGTerr behaves likewise.
            Return _Tipo_EstGTerr
        End Get
        Set(ByVal value As Byte)
            _Tipo_EstGTerr = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Referencia de programação para uso com colletions em EstagioGeralTerreno
    ''' </summary>	
    Public Function ColumnNames() As _EstagioGeralTerreno.EstagioGeralTerrenoColumnNames
        ' Creates the column-name object on the first call only and returns the cached one
        ' afterwards.
        If Me.m_ColumnNames Is Nothing Then
            Me.m_ColumnNames = New _EstagioGeralTerreno.EstagioGeralTerrenoColumnNames()
        End If
        Return Me.m_ColumnNames
    End Function

    ''' <summary>
    ''' Nothing until ColumnNames first runs.
    ''' </summary>
    Private m_ColumnNames As _EstagioGeralTerreno.EstagioGeralTerrenoColumnNames

End Class
