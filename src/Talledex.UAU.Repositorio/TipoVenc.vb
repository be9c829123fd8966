' Lets _TipoVenc be used through IListable. CarregarConsulta and loadDefaultView both pass a SQL
' string to the inherited LoadFromSql. Afterwards, Registros returns DefaultView and
' QuantidadeRegistros returns RowCount, so load before reading.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoVenc
    Inherits _TipoVenc
    Implements IListable

    ''' <summary>
    ''' Private, so Registros can be reached only through an IListable reference, not through
    ''' TipoVenc or its COM interface.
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


    ''' <summary>
    ''' Has the same effect as CarregarConsulta, since the Catch only rethrows with Throw and keeps
    ''' the original stack trace.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
