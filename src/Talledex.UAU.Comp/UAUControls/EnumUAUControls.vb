Namespace UAUControls
   ''' <summary>
   ''' Enum que retém as configurações de carregamento automático de dados do helper
   ''' </summary>
   Public Class EnumUAUControls

      ''' <summary>
      ''' Values 1 to 24 come in groups of three per period: previous, current, next. For example,
      ''' 10, 11 and 12 are previous month, month and next month.
      ''' </summary>
      Public Enum opcaoSelecaoData
         anteriorHoje = 1
         hoje = 2
         proximoHoje = 3
         anteriorSemana = 4
         semana = 5
         proximoSemana = 6
         anteriorQuinzena = 7
         quinzena = 8
         proximoQuinzena = 9
         anteriorMes = 10
         mes = 11
         proximoMes = 12
         anteriorBimestre = 13
         bimestre = 14
         proximoBimestre = 15
         anteriorTrimestre = 16
         trimestre = 17
         proximoTrimestre = 18
         anteriorSemestre = 19
         semestre = 20
         proximoSemestre = 21
         anteriorAno = 22
         ano = 23
         proximoAno = 24
      End Enum

      ''' <summary>
      ''' Identifies the control a saved user setting belongs to; the bank-account service stores
      ''' its entries under SelecaoBancoConta.
      ''' </summary>
      Public Enum UserControls
         SelecaoEmpresaObra = 0
         SelecaoBancoConta = 1
         SelecaoData = 2
      End Enum

      ''' <summary>
      ''' Configuração de carregamento automático de constantes
      ''' </summary>
      Public Enum CarregamentoAutomatico
         ''' <summary>
         ''' Valor neutro para quando não houver carregamento automático
         ''' </summary>
         Nenhum = 0
         ''' <summary>
         ''' Constante que representa a configuração de carregamento automático baseada na configuração padrão do usuário
         ''' </summary>
         Padrao = 1
         ''' <summary>
         ''' Constante que representa a configuração de carregamento automático baseada no último elemento utilizado pelo usuário
         ''' </summary>
         UltimoUtilizado = 2
      End Enum

   End Class
End Namespace
