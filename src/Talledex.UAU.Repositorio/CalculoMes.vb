' COM-facing table class adapted to IListable. Rows come either from raw SQL or from
' CarregarPorEmpresaFuncionario's company and employee filters, and QuantidadeRegistros and
' Registros then report the rows held.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CalculoMes : Inherits _CalculoMes : Implements IListable

   Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
     Get
       Return Me.RowCount
     End Get
   End Property

   Private ReadOnly Property _Registros() As UAUrecordset Implements IListable.Registros
     Get
       Return Me.DefaultView
     End Get
   End Property

   Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
     LoadFromSql(query)
   End Sub

   Public Sub New()
   End Sub

   Public Overloads Sub loadDefaultView(ByVal sql As String)
     Try
       Me.LoadFromSql(sql)
     Catch ex As Exception
       Throw
     End Try
   End Sub

   Public Sub CarregarPorEmpresaFuncionario(ByVal _Empresa As Integer, ByVal _CodigoFuncionario As Integer)
     Try
       ' Clears filters left by an earlier call so they do not narrow this load. Rows where
       ' Empresa_CalM and NumCapRH_CalM equal the arguments, for example 1 and 250, are then
       ' loaded into Me.
       Where.WhereClauseReset()
       Where.Empresa_CalM.Value = _Empresa
       Where.NumCapRH_CalM.Value = _CodigoFuncionario
       Query.Load()
     Catch ex As Exception
       Throw
     End Try
   End Sub


 End Class
