' Holds the fields of one employee movement entry for import: period, rubric code, quantity,
' value, user, allocation and lotação data, and an API flag. The ComClass attribute exposes the
' class to COM clients so they can create and fill it.
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Dal.Repositorio
Imports Talledex.UAU.Pessoas.Services
Imports System.Runtime.InteropServices

<ComClass()>
Public Class DTOImportaMovimentacao

    Public Property NumCapRH As Int32
    Public Property MesMovimento As Date
    Public Property CodigoRubrica As Int32
    Public Property Quantidade As Double
    Public Property Valor As Double
    Public Property Usuario As String
    Public Property EmpresaRateio As Int32
    Public Property ObraLotacao As String
    Public Property ObraRateio As String
    Public Property EmpresaLotacao As Int32
    Public Property MatriculaFuncionario As String
    Public Property Semana As Byte

    Public Property CodPessoa As Int32

    Public Property IsApi As Boolean
End Class
