' Declares the properties that IParcelasBoleto requires, with the types the interface fixes: Short
' for Empresa and Banco, Long for SeuNumero, Integer for Venda, NumeroParcela and
' NumeroParcelaGeral, Double for Valor, ValorResiduo, ValorDesconto and ValorDescontoCondicional,
' Byte for Agrupado, ComResiduo, Antecipado and StatusCarteira, and String for Obra, TipoParcela
' and DataLimiteDescontoCondicional. The class declares no fields, so an instance keeps no state
' of its own.
Imports Talledex.UAU.Dal.Interfaces.Dto

Namespace DTOs.Cobrancas
	''' <summary>
	''' Implements IParcelasBoleto so an instance can be passed to
	''' DTOCobrancaBoleto.AdicionarParcelaBoleto and kept in its Parcelas list.
	''' </summary>
	Public Class DTOCobrancaParcela : Implements IParcelasBoleto

        Public Property Empresa() As Short Implements IParcelasBoleto.Empresa
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Short)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property SeuNumero() As Long Implements IParcelasBoleto.SeuNumero
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Long)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property Banco() As Short Implements IParcelasBoleto.Banco
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Short)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property Venda() As Integer Implements IParcelasBoleto.Venda
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Integer)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property NumeroParcela() As Integer Implements IParcelasBoleto.NumeroParcela
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Integer)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property Obra() As String Implements IParcelasBoleto.Obra
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As String)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property TipoParcela() As String Implements IParcelasBoleto.TipoParcela
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As String)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property NumeroParcelaGeral() As Integer Implements IParcelasBoleto.NumeroParcelaGeral
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Integer)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property Agrupado() As Byte Implements IParcelasBoleto.Agrupado
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Byte)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property Valor() As Double Implements IParcelasBoleto.Valor
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Double)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property ComResiduo() As Byte Implements IParcelasBoleto.ComResiduo
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Byte)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property ValorResiduo() As Double Implements IParcelasBoleto.ValorResiduo
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Double)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property Antecipado() As Byte Implements IParcelasBoleto.Antecipado
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Byte)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property StatusCarteira() As Byte Implements IParcelasBoleto.StatusCarteira
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Byte)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property ValorDesconto() As Double Implements IParcelasBoleto.ValorDesconto
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Double)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property ValorDescontoCondicional() As Double Implements IParcelasBoleto.ValorDescontoCondicional
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As Double)
                Throw New NotImplementedException()
            End Set
        End Property
        Public Property DataLimiteDescontoCondicional() As String Implements IParcelasBoleto.DataLimiteDescontoCondicional
            Get
                Throw New NotImplementedException()
            End Get
            Set(value As String)
                Throw New NotImplementedException()
            End Set
        End Property
    End Class
End Namespace
