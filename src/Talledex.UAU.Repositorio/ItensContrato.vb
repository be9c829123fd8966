''' <summary>
''' Publishes _ItensContrato to COM through AutoDual and makes it listable from arbitrary SQL.
''' CarregarConsulta and loadDefaultView both pass the text to the inherited LoadFromSql, and
''' QuantidadeRegistros and Registros then expose RowCount and DefaultView.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContrato
    Inherits _ItensContrato
    Implements IListable

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub


    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property


    ''' <summary>
    ''' Private, so Registros can be reached only through an IListable reference.
    ''' </summary>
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

End Class
