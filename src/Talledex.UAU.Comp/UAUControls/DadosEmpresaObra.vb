Namespace UAUControls
   ''' <summary>
   ''' Carregamento de Recordsets de Grupos,Empresas e Obras
   ''' </summary>
   Public Class DadosEmpresaObra

      Public Property recordsetGrupos() As UAUADODB.Recordset
      Public Property recordsetEmpresasObras() As UAUADODB.Recordset
   End Class
End Namespace
