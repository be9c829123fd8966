' Lets IListable consumers load the generated _RegrasInadimplenciaConfig class from any SQL string
' through CarregarConsulta, then read the base RowCount and the DefaultView rows.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RegrasInadimplenciaConfig
    Inherits _RegrasInadimplenciaConfig
    Implements IListable

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property
    ''' <summary>
    ''' Private, so the rows are reachable only through an IListable reference, not on the class
    ''' itself.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

End Class
