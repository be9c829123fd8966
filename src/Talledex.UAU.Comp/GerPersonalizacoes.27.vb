' Defines plain data holders for importing custom fields. CamposCustom pairs a list of
' ListChavesUnid keys with a list of ListValoresUnid values, and ListChavesUnid carries the four
' key values. None of the types here check their input.
Imports System.Data.SqlClient
Imports UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Utils.Excel.Classes
Imports UAU.Helpers.Excel
Imports Talledex.UAU.Comp.Helpers
Imports System.ComponentModel.DataAnnotations
Imports UAU.Api.Client.Core

Partial Public Class GerPersonalizacoes

End Class

#Region "Campos Customizados"

#Region "Classes Get Set para Campos Customizados"
''' <summary>
''' Padrao para as importações, uma lista com as chaves das unidades(obrigatoriamente)
''' e uma lista com os valores dos campos a serem editados
''' </summary>
''' <remarks></remarks>
Public Class CamposCustom
    ''' <summary>
    ''' Starts as an empty list, so a CamposCustom built with the parameterless constructor returns
    ''' a usable list from ListChavesUnid until a caller assigns Nothing.
    ''' </summary>
    Private _listChavesUnid As New List(Of ListChavesUnid)
    Private _listValoresUnid As New List(Of ListValoresUnid)
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores the caller's own list references, not copies, so later changes the caller makes to
    ''' those lists show through the properties. Passing Nothing replaces the empty default lists.
    ''' </summary>
    Public Sub New(ByVal listChavesUnid As List(Of ListChavesUnid), ByVal listValoresUnid As List(Of ListValoresUnid))
        _listChavesUnid = listChavesUnid
        _listValoresUnid = listValoresUnid
    End Sub

    ''' <summary>
    ''' The setter takes any list, including Nothing, with no check.
    ''' </summary>
    Public Property ListChavesUnid() As List(Of ListChavesUnid)
        Get
            Return _listChavesUnid
        End Get
        Set(ByVal value As List(Of ListChavesUnid))
            _listChavesUnid = value
        End Set
    End Property

    Public Property ListValoresUnid() As List(Of ListValoresUnid)
        Get
            Return _listValoresUnid
        End Get
        Set(ByVal value As List(Of ListValoresUnid))
            _listValoresUnid = value
        End Set
    End Property
End Class
''' <summary>
''' Holds one key as Empresa, Obra, Produto and CodPerson. With the parameterless constructor the
''' three integers stay at 0 and Obra stays Nothing.
''' </summary>
Public Class ListChavesUnid
    Private _empresa As Integer
    Private _obra As String
    Private _produto As Integer
    Private _codPerson As Integer
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns the four values unchanged, with no range check and no null check on obra.
    ''' </summary>
    Public Sub New(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal codPerson As Integer)
        _empresa = empresa
        _obra = obra
        _produto = produto
        _codPerson = codPerson
    End Sub

    Public Property Empresa() As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property Obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property

    Public Property Produto() As Integer
        Get
            Return _produto
        End Get
        Set(ByVal value As Integer)
            _produto = value
        End Set
    End Property

    Public Property CodPerson() As Integer
        Get
            Return _codPerson
        End Get
        Set(ByVal value As Integer)
            _codPerson = value
        End Set
    End Property
End Class
#End Region

#End Region
