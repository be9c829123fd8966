' Exposes this COM-visible record class through IListable. CarregarConsulta loads rows from the
' given query, and the count and default view then reflect those rows.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Comentario
    Inherits _Comentario
    Implements IListable


    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    ''' <summary>
    ''' This is Private, so callers reach it only through IListable.
    ''' </summary>
    Private ReadOnly Property Registros As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

End Class
