' Makes this COM-visible record class usable through IListable. CarregarConsulta loads rows from a
' query, and QuantidadeRegistros and Registros then report the row count and the default view.
' loadDefaultView loads in the same way but names the text command type explicitly and passes no
' parameter list.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CodigoServicoFiscal
    Inherits _CodigoServicoFiscal
    Implements IListable

    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    ''' <summary>
    ''' This is Private, so it is reachable only through an IListable reference.
    ''' </summary>
    Private ReadOnly Property Registros As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

    Public Sub loadDefaultView(sql As String)
        Try
            Dim query As String = sql
            Dim lista As ListDictionary = Nothing
            Me.LoadFromSql(query, lista, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Sub


End Class
