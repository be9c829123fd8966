''' <summary>
''' The amortization types that TestaPeriodo tells apart, with the codes that AmortParc_Prc and
''' the sale model store (Gradiente 0, Price 1, SAC 2, Simples 3).
''' </summary>
Friend Module TiposAmortizacao
    ''' <summary>Gradiente: pro-rata interest fully compound.</summary>
    Public Const USECOMPOSTO As Integer = 0
    ''' <summary>Price: a daily interval is rounded to whole months or years.</summary>
    Public Const USEAM As Integer = 1
    ''' <summary>SAC: pro-rata in simple interest within a monthly or yearly interval.</summary>
    Public Const USESA As Integer = 2
    ''' <summary>Simples: pro-rata interest fully simple.</summary>
    Public Const TRUEAM As Integer = 3
End Module
