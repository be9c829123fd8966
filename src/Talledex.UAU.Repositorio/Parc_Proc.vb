' Adapts _Parc_Proc to IListable, mapping the count to RowCount and the recordset to DefaultView.
' Rows can be loaded three ways: CarregarConsulta runs SQL as a text command, loadDefaultView uses
' the one-argument LoadFromSql, and ConsultarParcProcPorChave loads one record by its key. Every
' path leaves the result in this instance rather than returning it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Parc_Proc
  Inherits _Parc_Proc
  Implements IListable


  Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
    Get
      Return RowCount
    End Get
  End Property


  Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
    Get
      Return DefaultView
    End Get
  End Property

  Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
    LoadFromSql(query, Nothing, CommandTypeEnum.adCmdText)
  End Sub

  Public Sub New()

  End Sub

''' <summary>
''' Unlike CarregarConsulta, this calls the one-argument LoadFromSql overload, so the command type
''' is whatever that overload uses.
''' </summary>
Public Sub loadDefaultView(ByVal sql As String)

Try
	LoadFromSql(sql)

Catch ex As Exception
	Throw
End Try

End Sub

  Public Sub ConsultarParcProcPorChave(Empresa As Integer, Obra As String, Processo As Integer, numeroParcela As Integer)
    Try
      ' The arguments go to LoadByPrimaryKey as empresa, parcela, processo, obra, not in this
      ' method's parameter order; keep that sequence if either signature changes.
      Me.LoadByPrimaryKey(Empresa, numeroParcela, Processo, Obra)
    Catch ex As Exception
      Throw
    End Try
  End Sub

End Class
