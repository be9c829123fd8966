Namespace UAUControls
   ''' <summary>
   ''' classe por armazenar os dados de configurações de layout da tela para versão desktop
   ''' </summary>
   Public Class LayoutTela
      ''' <summary>
      ''' Height and width are plain integers with no range check here.
      ''' </summary>
      Public Property Altura() As Integer
      Public Property Largura() As Integer
   End Class
End Namespace
