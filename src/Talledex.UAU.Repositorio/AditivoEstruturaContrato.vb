' Exposes the inherited table access to COM and to IListable consumers, and loads rows only from
' SQL text the caller supplies.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AditivoEstruturaContrato
 Inherits _AditivoEstruturaContrato

 Implements IListable


 Public Sub New()
 End Sub

 Public Sub LoadDefaultView(sql As String)
  Try
   ' The bare Throw passes any failure from the inherited load to the caller unchanged.
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try
 End Sub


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

End Class
