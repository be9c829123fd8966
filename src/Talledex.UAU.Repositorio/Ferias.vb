' Extends _Ferias with IListable support and two loaders. CarregarConsulta and loadDefaultView
' both fill this instance from raw SQL text. CarregarPorEmpresaFuncionario instead builds a
' filtered load from the inherited Where clause. After any of these loads, the rows are read
' through RowCount or DefaultView, which the IListable members return.
Imports System.Collections.Generic
Imports System.Data
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports UAUADODB
Imports CollectionsSpec = System.Collections.Specialized

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Ferias
    Inherits _Ferias
    Implements IListable

#Region "IListable"
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private implementation, so Registros is visible only when the object is used as an
    ''' IListable.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Dim list As ListDictionary = Nothing
        Me.LoadFromSql(query, list, CommandTypeEnum.adCmdText)
    End Sub
#End Region


    Public Sub New()
        MyBase.New


    End Sub


    Public Sub loadDefaultView(ByVal sql As String)
        Try

            Dim query As String = sql
            Dim list As CollectionsSpec.ListDictionary = Nothing

            Me.LoadFromSql(query, list, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Clears the Where clause first so filters from an earlier load don't leak into this one. The
    ''' two conditions are joined with AND, so a row must match both the company and the employee
    ''' number.
    ''' </summary>
    Public Sub CarregarPorEmpresaFuncionario(ByVal _Empresa As Integer, ByVal _CodigoFuncionario As Integer)
        Try
            Me.Where.WhereClauseReset()
            Me.Where.Empresa_Fer.Value = _Empresa
            Me.Where.NumCapRH_Fer.Value = _CodigoFuncionario

            Me.Query.Load("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
