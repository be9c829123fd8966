' Wraps the inherited table access for COM callers: IListable exposes the row count, the loaded
' view and raw SQL loading, and a separate method loads the rows filtered by company and employee.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AdiantamentoQuinz
 Inherits _AdiantamentoQuinz
 Implements IListable

#Region "Interfaces Implementadas"

 Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
  Get
   Return MyBase.RowCount
  End Get
 End Property

 ''' <summary>
 ''' Private, so callers can reach it only through an IListable reference.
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

 Sub New()

 End Sub

 Public Sub loadDefaultView(sql As String)
  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try
 End Sub

 Public Sub CarregarPorEmpresaFuncionario(ByVal _Empresa As Integer, ByVal _CodigoFuncionario As Integer)
  Try
   ' Carrega o objeto especificado pelos dados nele informados
   Me.Where.WhereClauseReset()
   ' Both filter values are set after the reset, so values left from an earlier call on this
   ' object are not combined with them.
   Me.Where.Empresa_AdQ.Value = _Empresa
   Me.Where.NumCapRH_AdQ.Value = _CodigoFuncionario

   ' Pede para o objeto procurar a PK especificada e ao achar
   ' carrega o objeto.
   Me.Query.Load("AND")
  Catch ex As Exception
   Throw
  End Try

 End Sub

End Class
