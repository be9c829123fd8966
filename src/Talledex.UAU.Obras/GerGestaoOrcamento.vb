' Declares the constants and private state shared by the parts of this COM-visible partial class.
' Each boolean filter field is written only through a matching write-only property in the other
' part. The column letters are read back as strings through ColunaQtde and ColunaCusto.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.StringHelper
Imports Talledex.UAU.Repositorio
Imports System
Imports System.Collections.Generic

<ComClass()>
Partial Public Class GerGestaoOrcamento

#Region "Declarations"

    Private Const QtdeFixasGestao As Byte = 5
    ''' <summary>
    ''' ColunaQtde returns this as the one-letter string "Q", and ColunaCusto returns COLCUSTO as
    ''' "C".
    ''' </summary>
    Private Const COLQTDE As Char = "Q"c
    Private Const COLCUSTO As Char = "C"c
    Private Const TOTAL As String = "TOTAL"
    Private Const ACUMULADO As String = "ACUMULADO"

#End Region

#Region "VariaveisTemporarias"

    Private infoGestao As New GestaoOrcamento
    Private indiceValor As Integer = 0
    Private valorMes As Double = 0

#End Region

#Region "ColecoesRetornoProp"

    Private _listGestaoOrcamento As New List(Of GestaoOrcamento)
    Private _mesesGestaoOrcamento As New List(Of Date)

    'filtros
    Private _atual As Boolean
    Private _gestao As Boolean
    Private _realizado As Boolean
    Private _fisico As Boolean
    Private _financeiro As Boolean
    Private _mostrarItens As Boolean
    Private _mostrarServicos As Boolean

    Private _filtroItem As New List(Of String)
    Private _filtroServico As New List(Of String)

#End Region

End Class
