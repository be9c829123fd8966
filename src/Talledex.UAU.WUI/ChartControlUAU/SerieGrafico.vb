' Describes one chart series as a COM-visible settings object: name, axis title, series type, the
' scale kind for arguments and values, point display options for the series and its legend, number
' format and precision, a UAUADODB recordset and an in-memory list of points. A COM client first
' creates an instance through the parameterless constructor. It then either sets the properties
' one by one or calls Configurar to get a fully populated new instance, and appends points with
' AddPonto. Both constructors create the point list, so AddPonto works at once unless PontosSerie
' is later replaced by Nothing.
Option Explicit On

Imports Talledex.UAU.UAU_Comp.DX
Imports DevExpress.XtraCharts

Namespace ChartControlUAU
    ''' <summary>
    ''' ComClass exposes the public members to COM, and COM activation can only use a public
    ''' parameterless constructor, which is why New() exists beside the parameterized one.
    ''' </summary>
    <ComClass()>
    Public Class SerieGrafico

        ''' <summary>
        ''' One enum serves both EscalaArgumento and EscalaValor, so either axis can be given any of
        ''' the three kinds.
        ''' </summary>
        Enum TipoEscala
            Argumento
            Valor
            Temporal
        End Enum

        Private nomeValue As String
        Private tituloEixoValue As String
        Private dataSourceValue As UAUADODB.Recordset
        Private tipoSerieValue As ConfigGrafico.TipoSerie
        Private escalaArgumentoValue As TipoEscala
        Private escalaValorValue As TipoEscala
        Private argumentoValue As String
        Private valorArgumentoValue As String
        Private pointOptionValue As ConfigGrafico.TipoPonto
        Private legendPointOptionValue As ConfigGrafico.TipoPonto
        ''' <summary>
        ''' Filled by AddPonto in call order; it is independent of dataSourceValue, and nothing here
        ''' copies recordset rows into it.
        ''' </summary>
        Private pontosSerieValue As List(Of PontoGrafico)
        ''' <summary>
        ''' Neither constructor sets this single point, so it stays Nothing until a caller assigns
        ''' PontoSerie.
        ''' </summary>
        Private pontoSerieValue As PontoGrafico
        Private formatoValorValue As ConfigGrafico.FormatoValor
        Private precicaoValue As Integer
        ''' <summary>
        ''' Neither constructor nor Configurar sets this, so it keeps the enum's zero value unless
        ''' formatoValorLegenda is assigned.
        ''' </summary>
        Private formatoVlLegenda As ConfigGrafico.FormatoValor

        Public Property Nome As String
            Get
                Return nomeValue
            End Get
            Set(value As String)
                nomeValue = value
            End Set
        End Property

        Public Property TituloEixo As String
            Get
                Return tituloEixoValue
            End Get
            Set(value As String)
                tituloEixoValue = value
            End Set
        End Property

        Public Property DataSource As UAUADODB.Recordset
            Get
                Return dataSourceValue
            End Get
            Set(value As UAUADODB.Recordset)
                dataSourceValue = value
            End Set
        End Property

        Public Property TipoSerie As ConfigGrafico.TipoSerie
            Get
                Return tipoSerieValue
            End Get
            Set(value As ConfigGrafico.TipoSerie)
                tipoSerieValue = value
            End Set
        End Property

        Public Property EscalaArgumento As TipoEscala
            Get
                Return escalaArgumentoValue
            End Get
            Set(value As TipoEscala)
                escalaArgumentoValue = value
            End Set
        End Property

        Public Property EscalaValor As TipoEscala
            Get
                Return escalaValorValue
            End Get
            Set(value As TipoEscala)
                escalaValorValue = value
            End Set
        End Property

        Public Property Argumento As String
            Get
                Return argumentoValue
            End Get
            Set(value As String)
                argumentoValue = value
            End Set
        End Property

        Public Property ValorArgumento As String
            Get
                Return valorArgumentoValue
            End Get
            Set(value As String)
                valorArgumentoValue = value
            End Set
        End Property

        Public Property PointOption As ConfigGrafico.TipoPonto
            Get
                Return pointOptionValue
            End Get
            Set(value As ConfigGrafico.TipoPonto)
                pointOptionValue = value
            End Set
        End Property

        Public Property LegendePointOption As ConfigGrafico.TipoPonto
            Get
                Return legendPointOptionValue
            End Get
            Set(value As ConfigGrafico.TipoPonto)
                legendPointOptionValue = value
            End Set
        End Property

        Public Property PontosSerie As List(Of PontoGrafico)
            Get
                Return pontosSerieValue
            End Get
            Set(value As List(Of PontoGrafico))
                pontosSerieValue = value
            End Set
        End Property

        Public Property PontoSerie As PontoGrafico
            Get
                Return pontoSerieValue
            End Get
            Set(value As PontoGrafico)
                pontoSerieValue = value
            End Set
        End Property

        Public Property FormatoValor As ConfigGrafico.FormatoValor
            Get
                Return formatoValorValue
            End Get
            Set(value As ConfigGrafico.FormatoValor)
                formatoValorValue = value
            End Set
        End Property

        Public Property Precisao As Integer
            Get
                Return precicaoValue
            End Get
            Set(value As Integer)
                precicaoValue = value
            End Set
        End Property

        Public Property formatoValorLegenda As ConfigGrafico.FormatoValor
            Get
                Return formatoVlLegenda
            End Get
            Set(value As ConfigGrafico.FormatoValor)
                formatoVlLegenda = value
            End Set
        End Property


        ''' <summary>
        ''' Returns a brand-new series and leaves the instance it is called on untouched. This gives
        ''' COM callers, who cannot pass constructor arguments, a way to build a configured object.
        ''' Omitting the last two arguments yields FormatoValor.Valor and precision 0.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(True)>
        Public Function Configurar(nome As String, tituloEixo As String, tipoSerie As ConfigGrafico.TipoSerie,
                                    escalaArgumento As TipoEscala, argumento As String, escalaValorArgumento As TipoEscala,
                                    valorArgumento As String, rs As UAUADODB.Recordset, pontoLegenda As ConfigGrafico.TipoPonto,
                                    pontoSerie As ConfigGrafico.TipoPonto, Optional formatoValor As ConfigGrafico.FormatoValor = ConfigGrafico.FormatoValor.Valor, Optional precisao As Integer = 0) As SerieGrafico

            Return New SerieGrafico(nome, tituloEixo, tipoSerie, escalaArgumento, argumento, escalaValorArgumento, valorArgumento, rs, pontoLegenda, pontoSerie, formatoValor, precisao)
        End Function

        ''' <summary>
        ''' Takes the recordset as Object and casts it. Nothing passes through as Nothing, while any
        ''' object that is not a UAUADODB.Recordset raises InvalidCastException before the remaining
        ''' properties are set.
        ''' </summary>
        Public Sub New(nome As String, tituloEixo As String, tipoSerie As ConfigGrafico.TipoSerie,
                                    escalaArgumento As TipoEscala, argumento As String, escalaValorArgumento As TipoEscala,
                                    valorArgumento As String, rs As Object, pontoLegenda As ConfigGrafico.TipoPonto,
                                    pontoSerie As ConfigGrafico.TipoPonto, formatoValor As ConfigGrafico.FormatoValor, precisao As Integer)
            Me.Nome = nome
            Me.TituloEixo = tituloEixo
            Me.TipoSerie = tipoSerie
            Me.EscalaArgumento = escalaArgumento
            Me.Argumento = argumento
            ' The value-axis scale arrives under the parameter name escalaValorArgumento but is
            ' stored in EscalaValor.
            Me.EscalaValor = escalaValorArgumento
            Me.ValorArgumento = valorArgumento
            Me.DataSource = CType(rs, UAUADODB.Recordset)
            ' The signature lists pontoLegenda before pontoSerie, the reverse of this assignment
            ' order. A call site that swaps them silently swaps the series and legend point
            ' options.
            Me.PointOption = pontoSerie
            Me.LegendePointOption = pontoLegenda
            ' A fresh list per construction means two series built here never share points.
            PontosSerie = New List(Of PontoGrafico)
            Me.FormatoValor = formatoValor
            Me.Precisao = precisao
        End Sub

        ''' <summary>
        ''' Only the point list is created; every other property, including FormatoValor and
        ''' Precisao, keeps its type default (Nothing, the enum's zero value, or 0).
        ''' </summary>
        Public Sub New()
            'Valores Padrão para as propriedades.
            PontosSerie = New List(Of PontoGrafico)
            FormatoValor = FormatoValor
            Precisao = Precisao
        End Sub

        ''' <summary>
        ''' Points are appended in call order and duplicates of the same argument are kept as
        ''' separate entries. If PontosSerie has been set to Nothing, the Add call raises
        ''' NullReferenceException.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(True)>
        Public Sub AddPonto(argumento As String, valor As Double)
            Dim p As PontoGrafico = New PontoGrafico(argumento, valor)
            PontosSerie.Add(p)
        End Sub
    End Class

End Namespace
