' COM-facing table class adapted to IListable. CarregarConsulta and loadDefaultView both run
' LoadFromSql on a caller's SQL string, after which QuantidadeRegistros gives the row count and
' Registros the default view.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CaixaObra : Inherits _CaixaObra : Implements IListable

  Public Sub New()
  End Sub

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

  Public Overloads Sub loadDefaultView(ByVal sql As String)
    Try
      Me.LoadFromSql(sql)
    Catch ex As Exception
      Throw
    End Try
  End Sub
End Class
