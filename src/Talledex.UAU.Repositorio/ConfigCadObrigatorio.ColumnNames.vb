' Maps each column of the ConfigCadObrigatorio table to a constant holding its name; the entity's
' typed properties and null checks pass these constants to the base class to pick a column.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ConfigCadObrigatorio
   Inherits Talledex.UAU.DAL.SqlClientEntity
   <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
      Public Const Processo_Obrig As String = "Processo_Obrig"
      Public Const Tabela_Obrig As String = "Tabela_Obrig"
      Public Const Descricao_Obrig As String = "Descricao_Obrig"
      Public Const Extensao_Obrig As String = "Extensao_Obrig"
      Public Const UsrAlt_Obrig As String = "UsrAlt_Obrig"
      Public Const DataAlt_Obrig As String = "DataAlt_Obrig"
      Public Const Anexos_Obrig As String = "Anexos_Obrig"
   End Class
End Class
