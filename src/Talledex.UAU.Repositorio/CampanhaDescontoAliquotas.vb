' COM-facing table class adapted to IListable. CarregarConsulta fills the rows from an SQL string,
' and QuantidadeRegistros and Registros report their count and default view.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CampanhaDescontoAliquotas : Inherits _CampanhaDescontoAliquotas : Implements IListable

  Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
    Get
      Return RowCount
    End Get
  End Property

  ''' <summary>
  ''' Private, so the view is reached only through IListable.
  ''' </summary>
  Private ReadOnly Property _Registros() As UAUrecordset Implements IListable.Registros
    Get
      Return DefaultView
    End Get
  End Property

  Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
    LoadFromSql(query)
  End Sub

  Public Sub New()
  End Sub
End Class
