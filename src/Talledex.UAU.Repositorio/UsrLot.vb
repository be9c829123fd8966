' Lets _UsrLot be used through IListable. CarregarConsulta loads rows with the inherited
' LoadFromSql, then Registros returns DefaultView and QuantidadeRegistros returns RowCount.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UsrLot
    Inherits _UsrLot
    Implements IListable

    ''' <summary>
    ''' Private, so Registros is reachable only through an IListable reference.
    ''' </summary>
    Private ReadOnly Property PrivateRegistros() As UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub


End Class
