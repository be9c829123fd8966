' Holds one economic-activity record in memory, with private fields behind overridable properties
' and a code string as the first value. The full constructor fills all six fields through the
' setters, and the empty constructor leaves them at defaults. Only Anexos_aec is nullable, so it
' alone must be set before it is read. ColumnNames lazily supplies the typed column-name helper.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual builds a dual COM interface from the public members, inherited ones included, so
''' reordering them changes the interface seen by early-bound COM callers.
''' </summary>
<Runtime.InteropServices.ClassInterfaceAttribute(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AtividadeEconomicaInfo
    Inherits Info

#Region " Declaração de Variaveis "

    Private _Codigo_aec As String
    Private _Descricao_aec As String
    Private _Complemento_aec As String
    Private _DataCad_aec As DateTime
    Private _UsrCad_aec As String
    ''' <summary>
    ''' Stays empty under the empty constructor until Anexos_aec is assigned.
    ''' </summary>
    Private _Anexos_aec As Nullable(Of Byte)

#End Region


#Region " Definição do Esquema "


#End Region
#Region " Construtores "

    ''' <summary>
    ''' Strings start at Nothing, DataCad_aec at DateTime.MinValue, and Anexos_aec empty.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Passing values through the overridable setters means Anexos_aec always ends with a value and
    ''' derived overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Codigo_aec As String, ByVal Descricao_aec As String, ByVal Complemento_aec As String, ByVal DataCad_aec As DateTime, ByVal UsrCad_aec As String, ByVal Anexos_aec As Byte)
        Me.Codigo_aec = Codigo_aec
        Me.Descricao_aec = Descricao_aec
        Me.Complemento_aec = Complemento_aec
        Me.DataCad_aec = DataCad_aec
        Me.UsrCad_aec = UsrCad_aec
        Me.Anexos_aec = Anexos_aec
    End Sub

#End Region


#Region " Propriedades "

    Public Overridable Property Codigo_aec() As String
        Get
            Return _Codigo_aec
        End Get
        Set(ByVal Value As String)
            _Codigo_aec = Value
        End Set
    End Property

    Public Overridable Property Descricao_aec() As String
        Get
            Return _Descricao_aec
        End Get
        Set(ByVal Value As String)
            _Descricao_aec = Value
        End Set
    End Property

    Public Overridable Property Complemento_aec() As String
        Get
            Return _Complemento_aec
        End Get
        Set(ByVal Value As String)
            _Complemento_aec = Value
        End Set
    End Property

    Public Overridable Property DataCad_aec() As DateTime
        Get
            Return _DataCad_aec
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_aec = Value
        End Set
    End Property

    Public Overridable Property UsrCad_aec() As String
        Get
            Return _UsrCad_aec
        End Get
        Set(ByVal Value As String)
            _UsrCad_aec = Value
        End Set
    End Property

    Public Overridable Property Anexos_aec() As Byte
        Get
            ' Narrowing an empty Nullable(Of Byte) throws InvalidOperationException. For example,
            ' after New() the read fails, while after Anexos_aec = 2 it returns 2.
            Return _Anexos_aec
        End Get
        Set(ByVal Value As Byte)
            _Anexos_aec = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ' Esta propriedade fornece nomes fortemente tipados para as colunas, para 
    ' serem usados em classes de filtro e ordenação
    Private _colNomes As _AtividadeEconomica.AtividadeEconomicaColumnNames
    ''' <summary>
    ''' Creates the helper on the first call and returns the cached _colNomes afterwards.
    ''' </summary>
    Public Function ColumnNames() As _AtividadeEconomica.AtividadeEconomicaColumnNames
        If _colNomes Is Nothing Then
            _colNomes = New _AtividadeEconomica.AtividadeEconomicaColumnNames
        End If
        Return _colNomes
    End Function
#End Region

End Class
