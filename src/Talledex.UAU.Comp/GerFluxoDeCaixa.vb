' Exposed to COM, this partial class holds three settable names for the work tables its cash flow
' processing uses, and a single SQL execution entity that all instances share and that is created
' the first time it is read. The default table names start with '#', which in SQL Server marks
' local temporary tables.
<ComClass()>
Partial Public Class GerFluxoDeCaixa
	Implements IDisposable

       ''' <summary>
       ''' Callers may replace this default through the property before the name is used.
       ''' </summary>
       Private tabelaMovimentoValue As String = "#SaldoMovimento"
       Public Property tabelaMovimento As String
           Get
               Return tabelaMovimentoValue
           End Get
           Set(value As String)
               tabelaMovimentoValue = value
           End Set
       End Property

       Private tabelaAnaliticoValue As String = "#SaldoAnalitico"
       Public Property tabelaAnalitico As String
           Get
               Return tabelaAnaliticoValue
           End Get
           Set(value As String)
               tabelaAnaliticoValue = value
           End Set
       End Property

       Private tabelaMovimentoSinteticaValue As String = "#SaldoMovimentoSintetica"
       Public Property tabelaMovimentoSintetica As String
           Get
               Return tabelaMovimentoSinteticaValue
           End Get
           Set(value As String)
               tabelaMovimentoSinteticaValue = value
           End Set
       End Property

#If False Then
       Public Event StatusProcessamentoFluxoCaixa As StatusProcessamentoFluxoCaixaEventHandler
#End If

       ''' <summary>
       ''' Being Shared, one entity serves every instance of the class.
       ''' </summary>
       Private Shared SQLExecutarValue As DAL.SqlClientEntity
       Protected Shared ReadOnly Property SQLExecutar As DAL.SqlClientEntity
           Get
               ' Built on first access; every later read returns that same object.
               If SQLExecutarValue Is Nothing Then
                   SQLExecutarValue = New DAL.SqlClientEntity()
               End If
               Return SQLExecutarValue
           End Get
       End Property

   End Class
