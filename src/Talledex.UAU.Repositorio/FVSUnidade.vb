Imports Talledex.UAU.DAL

''' <summary>
''' Concrete entity type. All table logic is inherited from _FVSUnidade.
''' </summary>
Partial Public Class FVSUnidade
   Inherits _FVSUnidade

End Class
