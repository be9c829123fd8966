' Exposes the column names through an instance class marked ComClass, because the nested
' ColumnNames constants are hidden from COM by ComVisible(False). ColumnNamesCOM creates one
' instance on its first call and returns that same instance afterwards.
Partial Public MustInherit Class _ConfigCadObrigatorio
   Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "ConfigCadObrigatorioColumnNames"
   ''' <summary>
   '''  Holds the internal column names of the class
   ''' </summary>
   <ComClass()> Public Class ConfigCadObrigatorioColumnNames

''' <summary>
''' Each property returns the same text as the matching ColumnNames constant, so the two lists must
''' change together.
''' </summary>
Public ReadOnly Property Processo_Obrig() As String 
Get
	return "Processo_Obrig"
End Get
End Property

Public ReadOnly Property Tabela_Obrig() As String 
Get
	return "Tabela_Obrig"
End Get
End Property

Public ReadOnly Property Descricao_Obrig() As String 
Get
	return "Descricao_Obrig"
End Get
End Property

Public ReadOnly Property Extensao_Obrig() As String 
Get
	return "Extensao_Obrig"
End Get
End Property

Public ReadOnly Property UsrAlt_Obrig() As String 
Get
	return "UsrAlt_Obrig"
End Get
End Property

Public ReadOnly Property DataAlt_Obrig() As String 
Get
	return "DataAlt_Obrig"
End Get
End Property

Public ReadOnly Property Anexos_Obrig() As String 
Get
	return "Anexos_Obrig"
End Get
End Property


End Class
#End Region	

   Public Function ColumnNamesCOM() As ConfigCadObrigatorioColumnNames

      ' The instance is created only when _colunas is still Nothing, so every caller of one entity
      ' shares a single object.
      If (Me._colunas Is Nothing) Then Me._colunas = New ConfigCadObrigatorioColumnNames
      Return Me._colunas

   End Function
   Private _colunas As ConfigCadObrigatorioColumnNames
End Class
