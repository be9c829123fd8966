' Treats two RendimentosExternosREINFInfo objects as equal when their IdRegistro_ree values match.
' GetHashCode hashes that same field, so hash-based sets and Distinct group items by it.
Imports Talledex.UAU.Repositorio
Namespace EFDREINF.Servicos
Public Class RendimentoExternoInfoComparer
  Implements IEqualityComparer(Of RendimentosExternosREINFInfo)

  Public Overloads Function Equals(ByVal x As RendimentosExternosREINFInfo, ByVal y As RendimentosExternosREINFInfo) As Boolean Implements IEqualityComparer(Of RendimentosExternosREINFInfo).Equals

    ' A Nothing x or y throws NullReferenceException on member access.
    Return x.IdRegistro_ree = y.IdRegistro_ree

  End Function

  Public Overloads Function GetHashCode(ByVal obj As RendimentosExternosREINFInfo) As Integer Implements IEqualityComparer(Of RendimentosExternosREINFInfo).GetHashCode

    Return obj.IdRegistro_ree.GetHashCode

  End Function

End Class
End Namespace
