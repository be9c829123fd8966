''' <summary>
''' Lists employee occurrence types as code-and-description pairs, one read-only property per type,
''' each building an EnumeradorBase from a fixed integer code and a Portuguese label. The ComClass
''' attribute exposes the class to COM, so callers create an instance and read the properties by
''' name; nothing is cached or shared between reads. Codes run from 1 to 40, with 30 and 38 unused,
''' plus 72. Source order does not follow code order, so a lookup by code must not assume a
''' contiguous or sorted range.
''' </summary>
<ComClass()>
Public Class EnTipoOcorrencia
    ''' <summary>
    ''' Every read builds a new EnumeradorBase, so two reads of the same property are distinct
    ''' objects and comparing them with Is yields False; any match must rest on the values passed
    ''' in, here 1 and its label.
    ''' </summary>
    Public ReadOnly Property Admissao As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Admissão")
        End Get
    End Property

    Public ReadOnly Property Demissao As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Demissão")
        End Get
    End Property

    ''' <summary>
    ''' Transfer origin and destination are separate types with their own codes, 3 and 4, rather
    ''' than one type carrying a direction.
    ''' </summary>
    Public ReadOnly Property TransferenciaOrigem As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "Transferência de origem")
        End Get
    End Property

    Public ReadOnly Property TransferenciaDestino As EnumeradorBase
        Get
            Return New EnumeradorBase(4, "Transferência de destino")
        End Get
    End Property

    Public ReadOnly Property Falta As EnumeradorBase
        Get
            Return New EnumeradorBase(5, "Falta")
        End Get
    End Property

    Public ReadOnly Property Atraso As EnumeradorBase
        Get
            Return New EnumeradorBase(6, "Atraso")
        End Get
    End Property

    ''' <summary>
    ''' Start and return of holidays take consecutive codes, 7 and 8; the
    ''' InicioLicenca/RetornoLicenca pair (12, 13) and the Disposicao/RetornoDisposicao pair (15,
    ''' 16) follow the same layout.
    ''' </summary>
    Public ReadOnly Property InicioFerias As EnumeradorBase
        Get
            Return New EnumeradorBase(7, "Início de férias")
        End Get
    End Property

    Public ReadOnly Property RetornoFerias As EnumeradorBase
        Get
            Return New EnumeradorBase(8, "Retorno de férias")
        End Get
    End Property

    Public ReadOnly Property Advertencia As EnumeradorBase
        Get
            Return New EnumeradorBase(9, "Adivertência")
        End Get
    End Property

    Public ReadOnly Property Suspensao As EnumeradorBase
        Get
            Return New EnumeradorBase(10, "Suspensão")
        End Get
    End Property

    Public ReadOnly Property HorasExtras As EnumeradorBase
        Get
            Return New EnumeradorBase(11, "Horas extras")
        End Get
    End Property

    Public ReadOnly Property InicioLicenca As EnumeradorBase
        Get
            Return New EnumeradorBase(12, "Início de licença")
        End Get
    End Property

    Public ReadOnly Property RetornoLicenca As EnumeradorBase
        Get
            Return New EnumeradorBase(13, "Retorno da licença")
        End Get
    End Property

    Public ReadOnly Property Elogio As EnumeradorBase
        Get
            Return New EnumeradorBase(14, "Elogio")
        End Get
    End Property

    Public ReadOnly Property Disposicao As EnumeradorBase
        Get
            Return New EnumeradorBase(15, "Disposição para outros orgão da empresa")
        End Get
    End Property

    Public ReadOnly Property RetornoDisposicao As EnumeradorBase
        Get
            Return New EnumeradorBase(16, "Retorno da disposição")
        End Get
    End Property

    ''' <summary>
    ''' Codes 17 to 26 each stand for a change to one item of employee data, from the name (17)
    ''' through to the admission date (26).
    ''' </summary>
    Public ReadOnly Property NomeEmpregado As EnumeradorBase
        Get
            Return New EnumeradorBase(17, "Mudança no nome do empregado")
        End Get
    End Property

    Public ReadOnly Property Matricula As EnumeradorBase
        Get
            Return New EnumeradorBase(18, "Mudança de matrícula")
        End Get
    End Property

    Public ReadOnly Property DataNascimento As EnumeradorBase
        Get
            Return New EnumeradorBase(19, "Mudança da data de nascimento")
        End Get
    End Property

    Public ReadOnly Property AlteracaoSalarial As EnumeradorBase
        Get
            Return New EnumeradorBase(20, "Alteração salárial")
        End Get
    End Property

    Public ReadOnly Property MudancaFuncao As EnumeradorBase
        Get
            Return New EnumeradorBase(21, "Mudança de função na empresa")
        End Get
    End Property

    Public ReadOnly Property CTPS As EnumeradorBase
        Get
            Return New EnumeradorBase(22, "Mudança de carteira de trabalho")
        End Get
    End Property

    Public ReadOnly Property PisPasep As EnumeradorBase
        Get
            Return New EnumeradorBase(23, "Mudança de PIS/PASEP")
        End Get
    End Property

    Public ReadOnly Property CBO As EnumeradorBase
        Get
            Return New EnumeradorBase(24, "Mudança de CBO da função")
        End Get
    End Property

    Public ReadOnly Property Endereco As EnumeradorBase
        Get
            Return New EnumeradorBase(25, "Mudança de endereço")
        End Get
    End Property

    Public ReadOnly Property DataAdmissao As EnumeradorBase
        Get
            Return New EnumeradorBase(26, "Alteração da data de admissão")
        End Get
    End Property

    Public ReadOnly Property RescCompl As EnumeradorBase
        Get
            Return New EnumeradorBase(27, "Rescisão complementar")
        End Get
    End Property

    ''' <summary>
    ''' Unlike its neighbours, the label for 28 describes a permission to change the count of
    ''' overdue or taken holidays rather than an event.
    ''' </summary>
    Public ReadOnly Property FeriasVencEfet As EnumeradorBase
        Get
            Return New EnumeradorBase(28, "Permitir mudar a quantidade de férias vencidas ou efetivadas")
        End Get
    End Property

    Public ReadOnly Property TipoMovimentacao As EnumeradorBase
        Get
            Return New EnumeradorBase(29, "Movimentação do funcionário de acordo com o tipo de rescisão")
        End Get
    End Property

    ''' <summary>
    ''' Code 30 is skipped: TipoMovimentacao ends at 29 and this property resumes at 31, so a lookup
    ''' for 30 finds no property here.
    ''' </summary>
    Public ReadOnly Property TerminoVinculo As EnumeradorBase
        Get
            Return New EnumeradorBase(31, "Término de vinculo")
        End Get
    End Property

    Public ReadOnly Property AtestadoMedico As EnumeradorBase
        Get
            Return New EnumeradorBase(32, "Atestado médico")
        End Get
    End Property

    Public ReadOnly Property MotivoEstabilidade As EnumeradorBase
        Get
            Return New EnumeradorBase(33, "Motivo estabilidade")
        End Get
    End Property

    Public ReadOnly Property Dependentes As EnumeradorBase
        Get
            Return New EnumeradorBase(34, "Mudança na quantidade de dependentes")
        End Get
    End Property

    Public ReadOnly Property ValorNegativoIRRF As EnumeradorBase
        Get
            Return New EnumeradorBase(35, "IRRF com valor negativo no cálculo")
        End Get
    End Property

    Public ReadOnly Property GeracaoNIS As EnumeradorBase
        Get
            Return New EnumeradorBase(36, "Geração do arquivo NIS")
        End Get
    End Property

    Public ReadOnly Property ImportacaoNIS As EnumeradorBase
        Get
            Return New EnumeradorBase(37, "Importação do arquivo NIS")
        End Get
    End Property

    ''' <summary>
    ''' Code 38 is likewise absent, so 37 is followed directly by 39.
    ''' </summary>
    Public ReadOnly Property MudancaEmpObra As EnumeradorBase
        Get
            Return New EnumeradorBase(39, "Alteração de empresa/obra de lotação")
        End Get
    End Property

    ''' <summary>
    ''' This property uses 72, far outside the 1 to 40 run, and it sits before 40 in source order; a
    ''' property's position says nothing about its code.
    ''' </summary>
    Public ReadOnly Property MudancaCargo As EnumeradorBase
        Get
            Return New EnumeradorBase(72, "Alteração do cargo")
        End Get
    End Property

    ''' <summary>
    ''' The last property returns 40, the top of the contiguous run, even though it is declared
    ''' after 72.
    ''' </summary>
    Public ReadOnly Property IndicativoCalculo As EnumeradorBase
        Get
            Return New EnumeradorBase(40, "Indicativo de cálculo do IRRF")
        End Get
    End Property
End Class
