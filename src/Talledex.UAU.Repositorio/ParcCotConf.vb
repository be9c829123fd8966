' Makes _ParcCotConf usable as IListable: the count is RowCount, the recordset is DefaultView, and
' CarregarConsulta loads caller SQL as a text command with no parameters.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParcCotConf
  Inherits _ParcCotConf
  Implements IListable

  Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
    Get
      Return RowCount
    End Get
  End Property

  ''' <summary>
  ''' Private, so the recordset is reachable only through an IListable reference, not on the COM
  ''' class interface.
  ''' </summary>
  Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
    Get
      Return DefaultView
    End Get
  End Property

  Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
    LoadFromSql(query, Nothing, CommandTypeEnum.adCmdText)
  End Sub
End Class
