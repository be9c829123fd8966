' Lets IListable consumers load AprovacaoMedicao rows from SQL text and read their count and view;
' loadDefaultView offers the same load outside the interface.
Imports System.Runtime.InteropServices

''' <summary>
''' OM 37226 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoMedicao
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoMedicao
 Inherits _AprovacaoMedicao
 Implements IListable

#Region "Construtor"

 Public Sub New()
 End Sub

#End Region

#Region "Interfaces Implementadas"

 Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
  Get
   Return MyBase.RowCount
  End Get
 End Property

 ''' <summary>
 ''' Private, so it can be read only through IListable.
 ''' </summary>
 Private ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
  Get
   Return Me.DefaultView
  End Get
 End Property

 Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
  MyBase.LoadFromSql(query)
 End Sub
#End Region

 ''' <summary>
 ''' Makes the same inherited call as CarregarConsulta, wrapped in a bare rethrow.
 ''' </summary>
 Public Sub loadDefaultView(sql As String)

  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub

End Class
