' Holds one EstagioTerreno record for COM callers: private fields back overridable properties, the
' eight-argument constructor sets each through its property, and ColumnNames lazily caches one
' column-name object. Only _Anexos_EstTerr and _Tipo_EstTerr are nullable, and their properties
' return plain Byte. Reading either on an instance built by the parameterless constructor
' therefore throws InvalidOperationException until a value is set.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual generates a dual COM interface whose layout follows the public members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class EstagioTerrenoInfo
    Inherits Info

    Private _CodTerr_EstTerr As String
    Private _CodEstagio_EstTerr As String
    ''' <summary>
    ''' Int16, so Num_EstTerr holds -32768 through 32767.
    ''' </summary>
    Private _Num_EstTerr As Int16
    Private _UsrCad_EstTerr As String
    Private _DataCad_EstTerr As Date
    ''' <summary>
    ''' Nullable, while Anexos_EstTerr exposes Byte; the setter always stores a value, so once
    ''' assigned it never returns to Nothing through the property.
    ''' </summary>
    Private _Anexos_EstTerr As Nullable(Of Byte)
    Private _Observacao_EstTerr As String
    Private _Tipo_EstTerr As Nullable(Of Byte)


    ''' <summary>
    ''' Construtor Padrão de EstagioTerreno
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Construtor com valores iniciais de EstagioTerreno
    ''' </summary>
    Public Sub New(ByVal CodTerr_EstTerr As String, ByVal CodEstagio_EstTerr As String, ByVal Num_EstTerr As Int16,
                   ByVal UsrCad_EstTerr As String, ByVal DataCad_EstTerr As Date, ByVal Anexos_EstTerr As Byte,
                    ByVal Observacao_EstTerr As String, ByVal Tipo_EstTerr As Byte)
        ' Assigning through overridable properties lets a derived setter override run during
        ' construction; both nullable fields end up with values.
        Me.CodTerr_EstTerr = CodTerr_EstTerr
        Me.CodEstagio_EstTerr = CodEstagio_EstTerr
        Me.Num_EstTerr = Num_EstTerr
        Me.UsrCad_EstTerr = UsrCad_EstTerr
        Me.DataCad_EstTerr = DataCad_EstTerr
        Me.Anexos_EstTerr = Anexos_EstTerr
        Me.Observacao_EstTerr = Observacao_EstTerr
        Me.Tipo_EstTerr = Tipo_EstTerr
    End Sub

    Public Overridable Property CodTerr_EstTerr() As String
        Get
            Return _CodTerr_EstTerr
        End Get
        Set(ByVal value As String)
            _CodTerr_EstTerr = value
        End Set
    End Property

    Public Overridable Property CodEstagio_EstTerr() As String
        Get
            Return _CodEstagio_EstTerr
        End Get
        Set(ByVal value As String)
            _CodEstagio_EstTerr = value
        End Set
    End Property

    Public Overridable Property Num_EstTerr() As Int16
        Get
            Return _Num_EstTerr
        End Get
        Set(ByVal value As Int16)
            _Num_EstTerr = value
        End Set
    End Property

    Public Overridable Property UsrCad_EstTerr() As String
        Get
            Return _UsrCad_EstTerr
        End Get
        Set(ByVal value As String)
            _UsrCad_EstTerr = value
        End Set
    End Property

    Public Overridable Property DataCad_EstTerr() As Date
        Get
            Return _DataCad_EstTerr
        End Get
        Set(ByVal value As Date)
            _DataCad_EstTerr = value
        End Set
    End Property

    Public Overridable Property Anexos_EstTerr() As Byte
        Get
            ' Byte? converted to Byte, which throws InvalidOperationException when no value is
            ' stored; Tipo_EstTerr reads the same way.
            Return _Anexos_EstTerr
        End Get
        Set(ByVal value As Byte)
            _Anexos_EstTerr = value
        End Set
    End Property

    Public Overridable Property Observacao_EstTerr() As String
        Get
            Return _Observacao_EstTerr
        End Get
        Set(ByVal value As String)
            _Observacao_EstTerr = value
        End Set
    End Property

    Public Overridable Property Tipo_EstTerr() As Byte
        Get
            Return _Tipo_EstTerr
        End Get
        Set(ByVal value As Byte)
            _Tipo_EstTerr = value
        End Set
    End Property

    ''' <summary>
    ''' Referencia de programação para uso com colletions em EstagioTerreno
    ''' </summary>	
    Public Function ColumnNames() As _EstagioTerreno.EstagioTerrenoColumnNames
        ' The first call allocates the column-name object; each later call returns that same
        ' cached instance.
        If Me.m_ColumnNames Is Nothing Then
            Me.m_ColumnNames = New _EstagioTerreno.EstagioTerrenoColumnNames()
        End If
        Return Me.m_ColumnNames
    End Function

    ''' <summary>
    ''' Cache for ColumnNames; Nothing until first used.
    ''' </summary>
    Private m_ColumnNames As _EstagioTerreno.EstagioTerrenoColumnNames

End Class
