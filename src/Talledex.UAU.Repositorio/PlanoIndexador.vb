' Gives _PlanoIndexador a COM dual interface and an IListable face. Its only SQL entry point is
' CarregarConsulta, which feeds the inherited LoadFromSql; QuantidadeRegistros and Registros then
' expose RowCount and DefaultView.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoIndexador
    Inherits _PlanoIndexador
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

End Class
