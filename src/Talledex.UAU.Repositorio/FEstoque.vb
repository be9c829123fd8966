' Lets _FEstoque act as an IListable by mapping the interface members onto the inherited RowCount,
' DefaultView and LoadFromSql. CarregarConsulta and LoadDefaultView both run caller-supplied SQL
' text with no bound parameters. Rows loaded by either one are then read through
' QuantidadeRegistros and Registros.
Imports System.Collections.Generic
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports UAUADODB
Imports CollectionsSpec = System.Collections.Specialized

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FEstoque
    Inherits _FEstoque
    Implements IListable

#Region "IListable"
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Declared Private, so DefaultView can be reached under this name only through an IListable
    ''' reference.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    ''' <summary>
    ''' Does the same load as LoadDefaultView, but without the rethrowing Try.
    ''' </summary>
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Dim list As ListDictionary = Nothing
        Me.LoadFromSql(query, list, CommandTypeEnum.adCmdText)
    End Sub
#End Region

    Public Sub New()
        MyBase.New

    End Sub

    Public Sub LoadDefaultView(ByVal sql As String)

        Try
            Dim query As String = sql
            Dim list As CollectionsSpec.ListDictionary = Nothing

            Me.LoadFromSql(query, list, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
