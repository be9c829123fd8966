' Offers two entry points into the inherited LoadFromSql, IListable.CarregarConsulta and
' loadDefaultView; the row count and view are then read through the interface.
Imports System.Runtime.InteropServices

''' <summary>
''' OM 33284 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoCPRBDetalhe
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoCPRBDetalhe
 Inherits _ApuracaoCPRBDetalhe

 Implements IListable

#Region "Interfaces Implementadas"

  Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
   Get
    Return MyBase.RowCount
   End Get
  End Property

  Private ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
   Get
    Return Me.DefaultView
   End Get
  End Property

  Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
   MyBase.LoadFromSql(query)
  End Sub
#End Region

  Sub New()

 End Sub

 Public Sub loadDefaultView(sql As String)

  Try
   ' The bare Throw rethrows the original exception with its stack, so on failure this behaves
   ' like CarregarConsulta.
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub

End Class
