' Gives _PesBanco a COM dual interface and an IListable face. CarregarConsulta and loadDefaultView
' both pass caller-built SQL to the inherited LoadFromSql. QuantidadeRegistros then reports
' RowCount, and Registros hands back DefaultView.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesBanco
    Inherits _PesBanco
    Implements IListable

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so callers reach these rows only through an IListable reference.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        MyBase.LoadFromSql(query)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
