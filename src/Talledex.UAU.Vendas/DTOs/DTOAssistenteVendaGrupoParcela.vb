' Holds the settings of one installment group for a sales assistant as a plain data object:
' number, text, date and flag values that callers set and read back with no calculation or
' validation. Every property is either auto-implemented or forwards its get and set unchanged to a
' private member, so the object enforces no rules beyond the ranges of its declared types. The
' class is exposed to COM through ComClass and implements IDisposable, but it holds no resources,
' and disposal only records that it ran.
Namespace DTOs
    ''' <summary>
    ''' ComClass makes the public properties and methods visible to COM callers, so renaming a
    ''' member or changing its type changes what those callers see.
    ''' </summary>
    <ComClass()>
    Public Class DTOAssistenteVendaGrupoParcela
        Implements IDisposable

        ''' <summary>
        ''' These auto-implemented properties start unassigned: Integer, Short and Double read 0,
        ''' String reads Nothing, and Date reads Date.MinValue (1/1/0001) until a caller sets them.
        ''' </summary>
        Public Property NumeroGrupo As Integer
        Public Property TipoParcela As String
        Public Property QuantidadeParcela As Integer
        Public Property DataVencimento As Date
        Public Property Valor As Double
        Public Property ValorGrupo As Double
        Public Property TipoParcelamento As Integer
        Public Property TipoSeguro As Short
        Public Property TipoCusta As Integer

        ''' <summary>
        ''' Backing field for Competencia; the public accessors read and write it directly, so any
        ''' Integer value is stored as given.
        ''' </summary>
        Private _Competenciaa As Integer
        Public Property Competencia As Integer
            Get
                Return _Competenciaa
            End Get
            Set(value As Integer)
                _Competenciaa = value
            End Set
        End Property
        ''' <summary>
        ''' Each private property from here on backs the public property after it, and the public
        ''' accessors pass values through untouched, so a value set on the public property reads
        ''' back unchanged.
        ''' </summary>
        Private Property _DataCompetencia As Date
        Public Property DataCompetencia As Date
            Get
                Return Me._DataCompetencia
            End Get
            Set(value As Date)
                Me._DataCompetencia = value
            End Set
        End Property
        Private Property _Status As String
        Public Property Status As String
            Get
                Return Me._Status
            End Get
            Set(value As String)
                Me._Status = value
            End Set
        End Property
        Private Property _DataPrimeiroReajuste As Date
        Public Property DataPrimeiroReajuste As Date
            Get
                Return Me._DataPrimeiroReajuste
            End Get
            Set(value As Date)
                Me._DataPrimeiroReajuste = value
            End Set
        End Property
        Private Property _DataPrimeiroJuros As Date
        Public Property DataPrimeiroJuros As Date
            Get
                Return Me._DataPrimeiroJuros
            End Get
            Set(value As Date)
                Me._DataPrimeiroJuros = value
            End Set
        End Property
        Private Property _Frequencia As String
        Public Property Frequencia As String
            Get
                Return Me._Frequencia
            End Get
            Set(value As String)
                Me._Frequencia = value
            End Set
        End Property
        ''' <summary>
        ''' Byte holds 0 to 255; with VB's default overflow checking, assigning an Integer such as
        ''' 256 to this property raises OverflowException instead of wrapping to 0.
        ''' </summary>
        Private Property _PossuiCorrecao As Byte
        Public Property PossuiCorrecao As Byte
            Get
                Return Me._PossuiCorrecao
            End Get
            Set(value As Byte)
                Me._PossuiCorrecao = value
            End Set
        End Property
        ''' <summary>
        ''' Short holds -32768 to 32767, the same range as TipoSeguro, both carência day counts and
        ''' CobrarJurosProRata; larger values fail the same way.
        ''' </summary>
        Private Property _Amortizacao As Short
        Public Property Amortizacao As Short
            Get
                Return Me._Amortizacao
            End Get
            Set(value As Short)
                Me._Amortizacao = value
            End Set
        End Property
        Private Property _TaxaPrimeiroJuros As Double
        Public Property TaxaPrimeiroJuros As Double
            Get
                Return Me._TaxaPrimeiroJuros
            End Get
            Set(value As Double)
                Me._TaxaPrimeiroJuros = value
            End Set
        End Property
        Private Property _BeginEndPrice As Byte
        Public Property BeginEndPrice As Byte
            Get
                Return Me._BeginEndPrice
            End Get
            Set(value As Byte)
                Me._BeginEndPrice = value
            End Set
        End Property
        Private Property _IndiceDeReajuste As String
        Public Property IndiceDeReajuste As String
            Get
                Return Me._IndiceDeReajuste
            End Get
            Set(value As String)
                Me._IndiceDeReajuste = value
            End Set
        End Property
        Private Property _PlanoIndexador As Integer
        Public Property PlanoIndexador As Integer
            Get
                ' Assigning to the property's own name sets the getter's return value, so this
                ' line returns the same value as Return Me._PlanoIndexador.
                PlanoIndexador = Me._PlanoIndexador
            End Get
            Set(value As Integer)
                Me._PlanoIndexador = value
            End Set
        End Property
        Private Property _JurosNoMesDiaDaDataDeJuros As Byte
        Public Property JurosNoMesDiaDaDataDeJuros As Byte
            Get
                Return Me._JurosNoMesDiaDaDataDeJuros
            End Get
            Set(value As Byte)
                Me._JurosNoMesDiaDaDataDeJuros = value
            End Set
        End Property
        ''' <summary>
        ''' Boolean defaults to False, so an instance nobody has set reads TipoDeValor as False
        ''' rather than as an unknown state.
        ''' </summary>
        Private Property _TipoDeValor As Boolean
        Public Property TipoDeValor As Boolean
            Get
                Return Me._TipoDeValor
            End Get
            Set(value As Boolean)
                Me._TipoDeValor = value
            End Set
        End Property
        ''' <summary>
        ''' Unlike the other Date members, the second date and rate are Nullable. An unassigned
        ''' instance therefore reports HasValue = False instead of Date.MinValue or 0. Reading Value
        ''' while HasValue is False throws InvalidOperationException.
        ''' </summary>
        Private Property _DataSegundoJuros As Nullable(Of Date)
        Public Property DataSegundoJuros As Nullable(Of Date)
            Get
                Return Me._DataSegundoJuros
            End Get
            Set(value As Nullable(Of Date))
                Me._DataSegundoJuros = value
            End Set
        End Property
        Private Property _TaxaSegundoJuros As Nullable(Of Double)
        Public Property TaxaSegundoJuros As Nullable(Of Double)
            Get
                Return Me._TaxaSegundoJuros
            End Get
            Set(value As Nullable(Of Double))
                Me._TaxaSegundoJuros = value
            End Set
        End Property
        ''' <summary>
        ''' Day counts are stored as Short, so negative values are accepted and not rejected here.
        ''' </summary>
        Private Property _DiasDeCarenciaParaCobrancaDeJurosMulta As Short
        Public Property DiasDeCarenciaParaCobrancaDeJurosMulta As Short
            Get
                Return Me._DiasDeCarenciaParaCobrancaDeJurosMulta
            End Get
            Set(value As Short)
                Me._DiasDeCarenciaParaCobrancaDeJurosMulta = value
            End Set
        End Property
        Private Property _DiasDeCarenciaParaCobrancaDeCorrecaoPorAtraso As Short
        Public Property DiasDeCarenciaParaCobrancaDeCorrecaoPorAtraso As Short
            Get
                Return Me._DiasDeCarenciaParaCobrancaDeCorrecaoPorAtraso
            End Get
            Set(value As Short)
                Me._DiasDeCarenciaParaCobrancaDeCorrecaoPorAtraso = value
            End Set
        End Property
        Private Property _CobrarJurosProRata As Short
        Public Property CobrarJurosProRata As Short
            Get
                Return Me._CobrarJurosProRata
            End Get
            Set(value As Short)
                Me._CobrarJurosProRata = value
            End Set
        End Property
        Private Property _CobrarJurosProRataPrimeiroMes As Boolean
        Public Property CobrarJurosProRataPrimeiroMes As Boolean
            Get
                Return Me._CobrarJurosProRataPrimeiroMes
            End Get
            Set(value As Boolean)
                Me._CobrarJurosProRataPrimeiroMes = value
            End Set
        End Property
        ''' <summary>
        ''' Set to True by Dispose(disposing) and never reset, so it marks that disposal has run at
        ''' least once.
        ''' </summary>
        Private disposedValue As Boolean

        ''' <summary>
        ''' Overridable so that a subclass can add cleanup. This version releases nothing and only
        ''' sets disposedValue, so later calls have no further effect.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

        ''' <summary>
        ''' Using blocks and COM callers reach cleanup through this method, which delegates to the
        ''' overridable Dispose with disposing set to True.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Não altere este código. Coloque o código de limpeza no método 'Dispose(disposing As Boolean)'.
            Dispose(True)
        End Sub

    End Class
End Namespace
