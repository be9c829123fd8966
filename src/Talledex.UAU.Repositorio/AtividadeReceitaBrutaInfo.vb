' Holds one gross-revenue activity record in memory, with each private field read and written
' through an overridable property. The full constructor fills all six values through the setters,
' and the empty one leaves them at defaults for later assignment. No field is nullable, so any
' property can be read at any time. ColumnNames lazily provides the typed column-name helper.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members, inherited ones included, as a dual COM interface, so member
''' order is part of the contract seen by early-bound COM callers.
''' </summary>
<Runtime.InteropServices.ClassInterfaceAttribute(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AtividadeReceitaBrutaInfo
    Inherits Info

#Region " Declaração de Variaveis "

    Private _Codigo_arb As String
    Private _Descr_arb As String
    Private _NCM_arb As String
    Private _UsrCad_arb As String
    Private _DataCad_arb As DateTime
    ''' <summary>
    ''' A Byte flag, not a Boolean, so any value from 0 to 255 can be stored.
    ''' </summary>
    Private _AtInat_arb As Byte

#End Region


#Region " Definição do Esquema "


#End Region
#Region " Construtores "

    ''' <summary>
    ''' Leaves the strings at Nothing, DataCad_arb at DateTime.MinValue and AtInat_arb at 0.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' All arguments go through the overridable setters, so a derived override runs for each one
    ''' while the object is being built.
    ''' </summary>
    Public Sub New(ByVal Codigo_arb As String, ByVal Descr_arb As String, ByVal NCM_arb As String, ByVal UsrCad_arb As String, ByVal DataCad_arb As DateTime, ByVal AtInat_arb As Byte)
        Me.Codigo_arb = Codigo_arb
        Me.Descr_arb = Descr_arb
        Me.NCM_arb = NCM_arb
        Me.UsrCad_arb = UsrCad_arb
        Me.DataCad_arb = DataCad_arb
        Me.AtInat_arb = AtInat_arb
    End Sub

#End Region


#Region " Propriedades "

    Public Overridable Property Codigo_arb() As String
        Get
            Return _Codigo_arb
        End Get
        Set(ByVal Value As String)
            _Codigo_arb = Value
        End Set
    End Property

    Public Overridable Property Descr_arb() As String
        Get
            Return _Descr_arb
        End Get
        Set(ByVal Value As String)
            _Descr_arb = Value
        End Set
    End Property

    Public Overridable Property NCM_arb() As String
        Get
            Return _NCM_arb
        End Get
        Set(ByVal Value As String)
            _NCM_arb = Value
        End Set
    End Property

    Public Overridable Property UsrCad_arb() As String
        Get
            Return _UsrCad_arb
        End Get
        Set(ByVal Value As String)
            _UsrCad_arb = Value
        End Set
    End Property

    Public Overridable Property DataCad_arb() As DateTime
        Get
            Return _DataCad_arb
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_arb = Value
        End Set
    End Property

    Public Overridable Property AtInat_arb() As Byte
        Get
            ' Returns 0 on a fresh instance, because nothing distinguishes an unset flag from an
            ' explicit 0.
            Return _AtInat_arb
        End Get
        Set(ByVal Value As Byte)
            _AtInat_arb = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ' Esta propriedade fornece nomes fortemente tipados para as colunas, para 
    ' serem usados em classes de filtro e ordenação
    Private _colNomes As _AtividadeReceitaBruta.AtividadeReceitaBrutaColumnNames
    ''' <summary>
    ''' Creates the helper once per instance and caches it in _colNomes.
    ''' </summary>
    Public Function ColumnNames() As _AtividadeReceitaBruta.AtividadeReceitaBrutaColumnNames
        If _colNomes Is Nothing Then
            _colNomes = New _AtividadeReceitaBruta.AtividadeReceitaBrutaColumnNames
        End If
        Return _colNomes
    End Function
#End Region

End Class
