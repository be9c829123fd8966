''' <summary>
''' Publishes _ItemPedSiTemp to COM and makes it listable from SQL, as IListable requires. It also
''' deletes rows filtered by empresa, obra and month through the inherited Where and Query.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItemPedSiTemp
    Inherits _ItemPedSiTemp
    Implements IListable

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub


    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property


    Private ReadOnly Property IListable_Registros() As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub loadDefaultView(sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirPorEmpresaObraEMes(empresa As Int16, obra As String, mes As Date)
        Try
            Me.Where.Empresa_Tmp.Value = empresa
            Me.Where.Obra_Tmp.Value = obra
            ' The custom format puts the month first, so month 3, day 5 becomes 03/05/ followed by
            ' the year. In a custom format, "/" is replaced by the current culture's date
            ' separator.
            Me.Where.Mes_Tmp.Value = mes.ToString("MM/dd/yyyy")
            ' All three filters are set before this single delete call, so none of them is dropped
            ' from the condition.
            Me.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
