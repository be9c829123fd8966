' Represents a clock time or a duration in two separate forms: the hour, minute and second fields,
' and a standalone DateTime in _Data. Constructors fill these from a DateTime, separate parts, a
' packed integer or an "hh:mm" string, and not every constructor sets both forms. TotalEmMinutos,
' ToDate and HorasMinutos read the fields, while DataParaNumerico and HorarioParaNumerico read
' _Data. SomarHoras and SubtrairHoras convert both operands to total minutes and rebuild the
' result through the minutes constructor.
Imports System.ComponentModel.DataAnnotations

Public Class clsHora
    ''' <summary>
    ''' _Horas has no range check, so it can hold totals above 23 or negative values from
    ''' subtraction.
    ''' </summary>
    Private _Horas     As Integer
    Private _minutos   As Int16
    Private _Segundos  As Byte
    ''' <summary>
    ''' _Data is set by only some constructors; when it is not set, the numeric conversions work
    ''' from its default value.
    ''' </summary>
    Private _Data As DateTime

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Seconds are not copied into Segundos, which stays 0, although _Data keeps them.
    ''' </summary>
    Public Sub New(ByVal Data As DateTime)
        Horas = Data.Hour
        Minutos = Data.Minute
        _Data = Data
    End Sub

    Public Sub New(ByVal Hora As Integer, ByVal Min As Int16)
        Horas = Hora
        Minutos = Min
        _Data = New DateTime(Now.Year, Now.Month, Now.Day, CType(Hora, Integer), CType(Min, Integer), 0)
    End Sub

    ''' <summary>
    ''' Leaves _Data unset, so DataParaNumerico and HorarioParaNumerico do not reflect these parts.
    ''' </summary>
    Public Sub New(ByVal hora As Integer, ByVal minutos As Int16, ByVal segundos As Byte)
        Horas = hora
        Me.Minutos = minutos
        Me.Segundos = segundos
    End Sub

    Public Sub New(ByVal Valor As Integer, ByVal TipoValorEntrada As EnumTipoValor)
        Dim Hora As Integer
        Dim Min As Byte
        Dim Seg As Byte

        Select Case TipoValorEntrada
            Case EnumTipoValor.TotalEmMinutos
                Hora = CInt(Math.Floor(Valor / 60))
                ' Example: Valor 135 gives Hora 2 and Min (2.25 - 2) * 60 = 15. Valor -30 gives
                ' Hora -1 and Min 30, because Floor rounds down. _Data is not set in this case.
                Min = (Valor / 60 - Hora) * 60
                Horas = Hora
                Minutos = Min
                Segundos = 0
                Exit Sub
            Case EnumTipoValor.HoraEmNumerico
                ' Splits a packed hhmmss integer: 143005 gives Hora 14, Min 30 and Seg 5.
                Hora = Valor \ 10000
                Min = (Valor - (Hora * 10000)) \ 100
                Seg = (Valor - (Hora * 10000)) Mod 100
                Horas = Hora
                Minutos = Min
                Segundos = Seg
                _Data = New DateTime(Now.Year, Now.Month, Now.Day, Hora, Min, Seg)

                Exit Sub
            Case EnumTipoValor.DataEmNumerico
                Hora = Valor \ 10000
                Min = (Valor - (Hora * 10000)) \ 100
                Seg = (Valor - (Hora * 10000)) Mod 100
                ' Uses the same digit split, but the three parts are passed to DateTime as year,
                ' month and day. Only _Data is set, and the hour fields stay 0.
                _Data = New DateTime(Hora, Min, Seg)
                Exit Sub
        End Select
    End Sub

    Public Sub New(ByVal strHora As String)
        ' Cria a Hora com uma String passada na forma "hh:mm" ou "hh:mm:ss"
        Dim strSplit() As String
        Dim StrHoras As String
        Dim StrMinutos As String

        'Procurando o ponto
        strSplit = strHora.Split(":"c)

        ' Only the first two parts are read, so a seconds part is accepted but ignored and
        ' Segundos stays 0.
        If strSplit.GetLength(0) < 2 Then
            Throw New Exception("A string deve ser informada no formato ""hh:mm"" ou ""hh:mm:ss """)
        End If

        StrHoras = strSplit(0)
        StrMinutos = strSplit(1)
        Horas = Convert.ToInt64(StrHoras)
        ' Convert.ToInt64 throws on non-numeric text, and the Minutos setter then applies its
        ' range check.
        Minutos = Convert.ToInt64(StrMinutos)
        _Data = New DateTime(Now.Year, Now.Month, Now.Day, CType(Horas, Integer), CInt(Minutos), 0)

    End Sub

    Public ReadOnly Property HorasMinutos() As String
        Get
            Dim Retorno As String
            ' Each part is padded to two digits, so hours above 99 print with all their digits.
            Retorno = Format(_Horas, "00") + ":" + Format(_minutos, "00")
            Return Retorno
        End Get
    End Property

    ''' <summary>
    ''' The properties are typed Object, so assignments and the comparisons in the setters are
    ''' resolved at run time.
    ''' </summary>
    Public Property Horas() As Object
        Get
            Return _Horas
        End Get
        Set(ByVal Value As Object)
            _Horas = Value
        End Set
    End Property

    Public Property Minutos() As Object
        Get
            Return _minutos
        End Get
        Set(ByVal Value As Object)
            ' Accepts values from 0 to 60 inclusive.
            If Value > 60 Or Value < 0 Then
                Throw New Exception("MINUTOS DEVE SER ENTRE 0(zero) E 60(sessenta)")
            End If
            _minutos = Value
        End Set
    End Property

    Public Property Segundos() As Object
        Get
            Return _Segundos
        End Get
        Set(ByVal Value As Object)
            If Value > 60 Or Value < 0 Then
                Throw New Exception("SEGUNDOS DEVE SER ENTRE 0(zero) E 60(sessenta)")
            End If
            _Segundos = Value
        End Set
    End Property

    Public Function TotalEmMinutos() As Integer
        ' Seconds are dropped from the total.
        Return _Horas * 60 + _minutos
    End Function

    '//@-Descrição:-Adição da Função que converte a Hora para DateTime.<br>
    Public Function ToDate() As DateTime
        ' Builds today's date with the stored fields, not with _Data.
        Return New DateTime(Now.Year, Now.Month, Now.Day, CType(Horas, Integer), CType(Minutos, Integer), CType(Segundos, Integer))
    End Function

    '//@-Descrição:-Novas funções implementadas, para retornar as Datas e hora em valores numéricos.<br>
    Public Function DataParaNumerico() As Integer
        'Padrão: unid 8
        Dim Dia As Integer
        Dim Mes As Integer
        Dim Ano As Integer

        ' Packs _Data as yyyymmdd: year times 10000, plus month times 100, plus day.
        Ano = _Data.Year * 10000
        Mes = _Data.Month * 100
        Dia = _Data.Day

        Return (Ano + Mes + Dia)

    End Function

    Public Function HorarioParaNumerico() As Integer
        'Padrão: unid.6

        Dim Horas As Integer = 0
        Dim Minutos As Integer
        Dim Segundo As Integer

        ' Packs the time of _Data as hhmmss, so 14:30:05 gives 143005. The local Horas and Minutos
        ' shadow the properties of the same name.
        Horas = _Data.Hour * 10000

        Minutos = _Data.Minute * 100

        Segundo = _Data.Second

        Return (Horas + Minutos + Segundo)

    End Function

    '//@-Descrição:-Novas funções implementadas, para realizar operações entre dois objetos do tipo Hora.<br>
    Public Function SomarHoras(ByVal HorasASomar As clsHora) As clsHora
        ' Tempo total em minutos
        Dim totalEmMin As Integer = TotalEmMinutos() + HorasASomar.TotalEmMinutos

        ' Works in whole minutes, so seconds from either operand are lost and the result has no
        ' _Data.
        Return (New clsHora(totalEmMin, EnumTipoValor.TotalEmMinutos))
    End Function

    Public Overloads Function SubtrairHoras(ByVal HorasASomar As clsHora) As clsHora
        ' Tempo total em minutos
        Dim totalEmMin As Integer = TotalEmMinutos() - HorasASomar.TotalEmMinutos

        ' A negative difference comes back as negative Horas with non-negative Minutos, as traced
        ' in the minutes constructor.
        Return (New clsHora(totalEmMin, EnumTipoValor.TotalEmMinutos))
    End Function

End Class
