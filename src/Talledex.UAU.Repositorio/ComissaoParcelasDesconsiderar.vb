' Combines IListable loading of this COM-visible record class with a separate in-memory list of
' integers that callers clear, add to, remove from and count. The list is independent of the
' loaded rows, and none of these members reads it when loading.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ComissaoParcelasDesconsiderar
    Inherits _ComissaoParcelasDesconsiderar
    Implements IListable

    Private TiposParcelas As List(Of Integer)

    Public Sub New()
        Me.TiposParcelas = New List(Of Integer)

        TiposParcelas = New List(Of Integer)
    End Sub
    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub
    Public Sub LimparItensADeletar()
        TiposParcelas.Clear()
    End Sub
    Public Sub AdicionarItensDeletar(ByVal item As Integer)

        TiposParcelas.Add(item)
    End Sub
    Public Sub RemoverItensDeletar(ByVal item As Integer)

        ' Removes only the first matching entry and does nothing if the value is absent; after
        ' adding 3 twice and removing 3 once, the count is 1.
        TiposParcelas.Remove(item)
    End Sub
    Public Function QuantidadeItensDeletar() As Integer

        Dim quantidade As Integer
        quantidade = TiposParcelas.Count
        Return quantidade
    End Function


End Class
