' Carries only the company code, as an Int32.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao

Public Class VerificarControleEmpAprovDeptoMedicaoRequest

  Public Property empresa As Int32

End Class
End Namespace
