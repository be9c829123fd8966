' Carries one invoice, identified by company and number, with an optional event date and the gross
' total plus base and amount pairs for several withheld taxes. The first constructor sets only
' identity and date. The second chains to it and adds the gross total and the INSS pair. The third
' chains with a date and adds the gross total and the IR, PIS, COFINS, CSLL and Agreg pairs. Any
' amount the chosen constructor doesn't cover stays 0 until set through its property, and every
' property reads or replaces its field without checks.
Namespace EFDREINF.Eventos.Base
    Public Class NotasFiscaisReinf


        Private _EmpresaNota As Short
        Private _NumeroNota As Integer
        Private _DataEvento As Date
        ''' <summary>
        ''' Omitting dataEvento passes Nothing, which for a Date means the default value, midnight
        ''' of 1 January 0001.
        ''' </summary>
        Public Sub New(ByVal empresa As Short, ByVal numeroNota As Integer, Optional ByVal dataEvento As Date = Nothing)
            _EmpresaNota = empresa
            _NumeroNota = numeroNota
            _DataEvento = dataEvento
        End Sub
        ''' <summary>
        ''' INSS overload. It chains without a date, so dataEvento is the default Date and the IR,
        ''' PIS, COFINS, CSLL and Agreg fields stay 0. For example, (1, 500, 1000, 1000, 110) gives
        ''' gross 1000, INSS base 1000 and INSS 110.
        ''' </summary>
        Public Sub New(ByVal empresaNota As Short, ByVal numeroNota As Integer, ByVal valTotalBruto As Double, ByVal valBaseCalculoINSS As Double, ByVal valINSS As Double)
            ' MyClass.New must be the first statement, and MyClass makes the call go to this
            ' class's own constructor.
            MyClass.New(empresaNota, numeroNota)
            _ValTotalBruto = valTotalBruto
            _ValBaseCalculoINSS = valBaseCalculoINSS
            _ValINSS = valINSS
        End Sub
        ''' <summary>
        ''' Retention overload. It passes dataEvento to the base constructor and leaves the INSS
        ''' base and amount at 0.
        ''' </summary>
        Public Sub New(ByVal empresaNota As Short, ByVal numeroNota As Integer, ByVal dataEvento As Date, ByVal valTotalBruto As Double, ByVal valBaseCalculoIR As Double, ByVal valIR As Double, ByVal valBaseCalculoPIS As Double, ByVal valPIS As Double, ByVal valBaseCalculoCOFINS As Double, ByVal valCOFINS As Double, ByVal valBaseCalculoCSLL As Double, ByVal valCSLL As Double, ByVal valBaseCalculoAgreg As Double, ByVal valAgreg As Double)
            MyClass.New(empresaNota, numeroNota, dataEvento)
            _ValTotalBruto = valTotalBruto
            _ValBaseCalculoIR = valBaseCalculoIR
            _ValIR = valIR
            _ValBaseCalculoPIS = valBaseCalculoPIS
            _ValPIS = valPIS
            _ValBaseCalculoCOFINS = valBaseCalculoCOFINS
            _ValCOFINS = valCOFINS
            _ValBaseCalculoCSLL = valBaseCalculoCSLL
            _ValCSLL = valCSLL
            _ValBaseCalculoAgreg = valBaseCalculoAgreg
            _ValAgreg = valAgreg
        End Sub
        ''' <summary>
        ''' Reads and writes the same field the constructors fill, so setting it after construction
        ''' changes the invoice identity.
        ''' </summary>
        Public Property EmpresaNotaFiscal As Short
            Get
                Return _EmpresaNota
            End Get
            Set(ByVal value As Short)
                _EmpresaNota = value
            End Set
        End Property
        Public Property NumeroNotaFiscal As Integer
            Get
                Return _NumeroNota
            End Get
            Set(ByVal value As Integer)
                _NumeroNota = value
            End Set
        End Property

        ''' <summary>
        ''' Same value the first and third constructors receive as dataEvento; the INSS overload
        ''' leaves it at the Date default.
        ''' </summary>
        Public Property dataEvento As Date
            Get
                Return _DataEvento
            End Get
            Set(ByVal value As Date)
                _DataEvento = value
            End Set
        End Property

        ''' <summary>
        ''' The gross total is the only amount that both tax overloads set.
        ''' </summary>
        Private _ValTotalBruto As Double
        Public Property valTotalBruto As Double
            Get
                Return _ValTotalBruto
            End Get
            Set(ByVal value As Double)
                _ValTotalBruto = value
            End Set
        End Property
        ''' <summary>
        ''' IR pair, filled only by the fourteen-argument constructor or by its setters. The PIS,
        ''' COFINS, CSLL and Agreg pairs below follow the same rule.
        ''' </summary>
        Private _ValBaseCalculoIR As Double
        Public Property valBaseCalculoIR As Double
            Get
                Return _ValBaseCalculoIR
            End Get
            Set(ByVal value As Double)
                _ValBaseCalculoIR = value
            End Set
        End Property
        Private _ValIR As Double
        Public Property valIR As Double
            Get
                Return _ValIR
            End Get
            Set(ByVal value As Double)
                _ValIR = value
            End Set
        End Property
        Private _ValBaseCalculoPIS As Double
        Public Property valBaseCalculoPIS As Double
            Get
                Return _ValBaseCalculoPIS
            End Get
            Set(ByVal value As Double)
                _ValBaseCalculoPIS = value
            End Set
        End Property
        Private _ValPIS As Double
        Public Property valPIS As Double
            Get
                Return _ValPIS
            End Get
            Set(ByVal value As Double)
                _ValPIS = value
            End Set
        End Property
        Private _ValBaseCalculoCOFINS As Double
        Public Property valBaseCalculoCOFINS As Double
            Get
                Return _ValBaseCalculoCOFINS
            End Get
            Set(ByVal value As Double)
                _ValBaseCalculoCOFINS = value
            End Set
        End Property
        Private _ValCOFINS As Double
        Public Property valCOFINS As Double
            Get
                Return _ValCOFINS
            End Get
            Set(ByVal value As Double)
                _ValCOFINS = value
            End Set
        End Property
        Private _ValBaseCalculoCSLL As Double
        Public Property valBaseCalculoCSLL As Double
            Get
                Return _ValBaseCalculoCSLL
            End Get
            Set(ByVal value As Double)
                _ValBaseCalculoCSLL = value
            End Set
        End Property
        Private _ValCSLL As Double
        Public Property valCSLL As Double
            Get
                Return _ValCSLL
            End Get
            Set(ByVal value As Double)
                _ValCSLL = value
            End Set
        End Property
        Private _ValBaseCalculoAgreg As Double
        Public Property valBaseCalculoAgreg As Double
            Get
                Return _ValBaseCalculoAgreg
            End Get
            Set(ByVal value As Double)
                _ValBaseCalculoAgreg = value
            End Set
        End Property
        Private _ValAgreg As Double
        Public Property valAgreg As Double
            Get
                Return _ValAgreg
            End Get
            Set(ByVal value As Double)
                _ValAgreg = value
            End Set
        End Property

        ''' <summary>
        ''' INSS pair, filled only by the five-argument constructor or by its setters; the
        ''' fourteen-argument constructor leaves both at 0.
        ''' </summary>
        Private _ValBaseCalculoINSS As Double
        Public Property valBaseCalculoINSS As Double
            Get
                Return _ValBaseCalculoINSS
            End Get
            Set(ByVal value As Double)
                _ValBaseCalculoINSS = value
            End Set
        End Property
        Private _ValINSS As Double
        Public Property valINSS As Double
            Get
                Return _ValINSS
            End Get
            Set(ByVal value As Double)
                _ValINSS = value
            End Set
        End Property
    End Class
End Namespace
