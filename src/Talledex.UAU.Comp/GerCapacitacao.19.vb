' Defines the coded enumerations that GerCapacitacao uses for worker category, admission type,
' dependant type, income-tax discount mode, salary unit, transfer type and employee situation.
' Each member fixes its integer code explicitly, so the numbers, not the declaration order, are
' what get stored or compared, and a gap in a sequence means that integer has no named member.
' Most members carry a System.ComponentModel Description attribute holding the Portuguese label,
' which reflection over DescriptionAttribute returns for display.
Imports System.ComponentModel

Partial Public Class GerCapacitacao

    ''' <summary>
    ''' Codes run in three-digit groups with wide gaps (201, 202, then 304 and so on) and there is
    ''' no member for 0, so a field of this type left at its default holds 0, which names no
    ''' category and fails Enum.IsDefined.
    ''' </summary>
    Public Enum EnCategoriaTrabalhador
        <Description("Trabalhador avulso portuário")> AvulsoPortuario = 201
        <Description("Trabalhador avulso não portuário")> AvulsoNaoPortuario = 202
        <Description("Servidor público exercente de mandato eletivo, inclusive com exercício de cargo em comissão")> ServidorPublicoEletivo = 304
        <Description("Servidor público indicado para conselho ou órgão deliberativo, na condição de representante do governo, órgão ou entidade da administração pública")> ServidorPublicoIndicado = 305
        <Description("Conscrito")> Conscrito = 308
        <Description("Dirigente sindical - Informação prestada pelo sindicato")> DirigenteSindical = 401
        <Description("Trabalhador cedido/exercício em outro órgão/juiz auxiliar - Informação prestada pelo cessionário/destino")> JuizAuxiliar = 410
        <Description("Contribuinte individual - Diretor não empregado, com FGTS")> DiretorComFGTS = 721
        <Description("Contribuinte individual - Diretor não empregado, sem FGTS")> DiretorSemFGTS = 722
        <Description("Contribuinte individual - Empresário, sócio e membro de conselho de administração ou fiscal")> Empresario = 723
        <Description("Contribuinte individual - Cooperado que presta serviços por intermédio de cooperativa de trabalho")> Cooperado = 731
        <Description("Contribuinte individual - Transportador cooperado que presta serviços por intermédio de cooperativa de trabalho")> Transportador = 734
        <Description("Contribuinte individual - Cooperado filiado a cooperativa de produção")> CooperadoFiliado = 738
        <Description("Contribuinte individual - Associado eleito para direção de cooperativa, associação ou entidade de classe de qualquer natureza ou finalidade, bem como o síndico ou administrador eleito para exercer atividade de direção condominial, desde que recebam remuneração")> Associado = 761
        <Description("Contribuinte individual - Membro de conselho tutelar, nos termos da Lei 8.069/1990")> ConselhoTutelar = 771
        <Description("Estagiário")> Estagiario = 901
        <Description("Médico residente ou residente em área profissional de saúde")> Medico = 902
    End Enum

    ''' <summary>
    ''' Values 1 to 6 are contiguous; 5 and 6 carry no Description attribute, so a label lookup
    ''' through DescriptionAttribute finds no attribute for them.
    ''' </summary>
    Public Enum EnTipoAdmissao
        <Description("Admissão")> Admissao = 1
        <Description("Transferência de empresa do mesmo grupo econômico ou transferência entre órgãos do mesmo ente federativo")> TransferenciaEmpresaMesmoGrupo = 2
        <Description("Transferência de empresa consorciada ou de consórcio")> TransferenciaEmpresaConsorciada = 3
        <Description("Transferência por motivo de sucessão, incorporação, cisão ou fusão")> TransferenciaPorSucessao = 4
        TransferenciaEmpregadoDomesticoParaOutroFamiliar = 5
        MudancaCPF = 6
    End Enum

    ''' <summary>
    ''' Codes 5 and 8 are skipped and Agregado/Outros jumps to 99; casting 5 or 8 to this type does
    ''' not throw in Visual Basic but yields a value with no member name.
    ''' </summary>
    Public Enum EnTipoDependente
        <Description("Cônjuge")> Conjuge = 1
        <Description("Companheiro(a) com o(a) qual tenha filho ou viva há mais de 5 (cinco) anos ou possua declaração de união estável")> CompanheiroUniaoEstavel = 2
        <Description("Filho(a) ou enteado(a)")> FilhoOuEnteado = 3
        <Description("Filho(a) ou enteado(a), universitário(a) ou cursando escola técnica de 2º grau")> FilhoOuEnteadoUniversitario = 4
        <Description("Irmão(ã), neto(a) ou bisneto(a) sem arrimo dos pais, do(a) qual detenha a guarda judicial")> IrmaoNetoBisnetoGuardaJudicial = 6
        <Description("Irmão(ã), neto(a) ou bisneto(a) sem arrimo dos pais, universitário(a) ou cursando escola técnica de 2° grau, do(a) qual detenha a guarda judicial")> IrmaoNetoBisnetoGuardaJudicialUniversitario = 7
        <Description("Pais, avós e bisavós")> PaisAvosBisavos = 9
        <Description("Menor pobre do qual detenha a guarda judicial")> MenorPobreGuardaJudicial = 10
        <Description("A pessoa absolutamente incapaz, da qual seja tutor ou curador")> PessoaIncapaz = 11
        <Description("Ex-cônjuge")> ExConjuge = 12
        <Description("Agregado/Outros")> AgredadosOutros = 99
    End Enum

    ''' <summary>
    ''' Only two modes exist; DeducaoLegal is 0, so an unset field of this type reads as legal
    ''' deductions.
    ''' </summary>
    Public Enum EnTipoDescontoIRRF
        <Description("Deduções legais")> DeducaoLegal = 0
        <Description("Desconto Simplificado")> DescontoSimplificado = 1
    End Enum

    ''' <summary>
    ''' Units run 1 to 7 with no 0; NaoAplicavel (7) has to be set explicitly for a salary with no
    ''' unit, since the default 0 is unnamed.
    ''' </summary>
    Public Enum EnTipoSalarioESocial
        <Description("Por hora")> Hora = 1
        <Description("Por dia")> Dia = 2
        <Description("Por semana")> Semana = 3
        <Description("Por quinzena")> Quinzena = 4
        <Description("Por mês")> Mes = 5
        <Description("Por tarefa")> Tarefa = 6
        <Description("Não aplicável")> NaoAplicavel = 7
    End Enum

    ''' <summary>
    ''' Estabelecimento is 0 and therefore the default; Gerencial (2) covers a move between works or
    ''' departments, apart from the two company-level transfers.
    ''' </summary>
    Public Enum EnTipoTransferencia
        <Description("Transferência entre estabelecimentos")> Estabelecimento = 0
        <Description("Transferência entre empresas (Sucessão)")> Sucessao = 1
        <Description("Transferência entre obras departamento (Gerencial)")> Gerencial = 2
    End Enum

    ''' <summary>
    ''' The situation filter of ConsultarCapacitacoesFuncionarios: Demitido takes dismissed
    ''' employees, todos takes everyone, and any other value those not dismissed. todos is also
    ''' the status that leaves AtInat_pes (0 or 1) unfiltered.
    ''' </summary>
    Public Enum enumSituacaoFunc
        Demitido = 1
        todos = 2
    End Enum

    ''' <summary>
    ''' Funcionario_CapRH beyond its 0 (not an employee) and 1 (employee): 2 for a cancelled
    ''' employee.
    ''' </summary>
    Public Enum enumSituacaoFunccionario As Byte
        ''' <summary>
        ''' Byte as the underlying type holds 0 to 255; only 2 is named, so the 0 and 1 states
        ''' appear only as raw numbers, and converting a value above 255 to this type raises an
        ''' overflow.
        ''' </summary>
        Cancelado = 2
    End Enum

End Class
