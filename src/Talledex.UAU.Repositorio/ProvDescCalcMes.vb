' Makes _ProvDescCalcMes listable through IListable, which reports RowCount, exposes DefaultView
' and loads from SQL. It also keeps a loadDefaultView loader for COM clients.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvDescCalcMes
    Inherits _ProvDescCalcMes
    Implements IListable

#Region "Properties"
    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so only IListable callers see it; it returns the current DefaultView after the last
    ''' load.
    ''' </summary>
    Private ReadOnly Property IListable_Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property
#End Region

#Region "Métodos da Interface"
    ''' <summary>
    ''' Has no Try block, so any failure goes straight back to the caller.
    ''' </summary>
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub
#End Region

#Region "Load By"
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

End Class
