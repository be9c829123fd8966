' Wraps the generated _TabelasESocial class. It can be filled from raw SQL through
' IListable.CarregarConsulta or loadDefaultView. ConsultarPorCodigoTipo instead builds a filtered
' query on a new instance and returns it, leaving the instance it was called on untouched.
Imports System.Data
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TabelasESocial
    Inherits _TabelasESocial
    Implements IListable

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property
    ''' <summary>
    ''' Private, so the rows are visible only through the IListable interface.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

    Public Sub New()

    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a separate TabelasESocial loaded with rows matching both the table type and the
    ''' code. Callers must read the returned object, not Me. For example, (13, "01") keeps rows
    ''' where TipoTabela_tes is 13 and Codigo_tes is "01".
    ''' </summary>
    Public Function ConsultarPorCodigoTipo(ByVal tipoTabela As Integer, ByVal codigo As String) As TabelasESocial
        Try
            Dim tabela As New TabelasESocial
            tabela.Where.TipoTabela_tes.Value = tipoTabela
            tabela.Where.Codigo_tes.Value = codigo
            ' Passes "AND" as the connector, so a row must satisfy both Where values to be loaded.
            tabela.Query.Load("AND")
            Return tabela

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
