Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Funcionario
    Public Class FuncionarioDTO
        '1	CodigoEmpresa NUMÉRICO	 
        <Required>
        Public Property CodigoEmpresa As Int16 '9999

        '2	NomeEmpresa ALFANUMÉRICO	 
        <Required>
        Public Property NomeEmpresa As String

        '3	CnpjEmpresa ALFANUMÉRICO	 
        <Required>
        Public Property CnpjEmpresa As String

        '4	CodigoObra ALFANUMÉRICO	 
        <Required>
        Public Property CodigoObra As String

        '5	NomeObra ALFANUMÉRICO	 
        <Required>
        Public Property NomeObra As String

        '6	CNOObra ALFANUMÉRICO Não Obrigatório *
        Public Property CNOObra As String

        '7	CodigoPessoa NUMÉRICO	 
        <Required>
        Public Property CodigoPessoa As Integer '650

        '8	CodigoFuncionario NUMÉRICO	 
        <Required>
        Public Property CodigoFuncionario As Integer '60

        '9	NomeFuncionario ALFANUMÉRICO	 
        <Required>
        Public Property NomeFuncionario As String

        '10	Matricula ALFANUMÉRICO	 
        <Required>
        Public Property Matricula As String

        '11	DtNascimento 'DataHora NULL	Dd-MM-yyyy
        <Required>
        Public Property DtNascimento As Date '06/06/1987

        '12	Sexo NUMÉRICO	 
        <Required>
        Public Property Sexo As Int16 '0

        '13	EstadoCivil NUMÉRICO	 
        <Required>
        Public Property EstadoCivil As Int16 '4

        '14	CPF ALFANUMÉRICO	 
        <Required>
        Public Property CPF As String '11122233355

        'NIS ALFANUMÉRICO Não obrigatório
        Public Property NIS As String

        '16	RG ALFANUMÉRICO	 
        Public Property RG As String

        'UfRG ALFANUMÉRICO Não Obrigatório
        Public Property UfRG As String

        '17	RGOrgaoEmissor ALFANUMÉRICO	 
        Public Property RGOrgaoEmissor As String

        '18	CTPS ALFANUMÉRICO	 
        Public Property CTPS As String

        '19	SerieCTPS ALFANUMÉRICO	 
        Public Property SerieCTPS As String

        '20	UFCTPS ALFANUMÉRICO	 
        Public Property UFCTPS As String

        '21	Endereco ALFANUMÉRICO	 
        Public Property Endereco As String

        '22	Bairro ALFANUMÉRICO	 
        Public Property Bairro As String

        '23	Municipio ALFANUMÉRICO	 
        Public Property Municipio As String

        '24	Estado ALFANUMÉRICO	 
        Public Property Estado As String

        '25	CEP ALFANUMÉRICO	 
        Public Property CEP As String

        '26	Telefone ALFANUMÉRICO	 
        Public Property Telefone As String

        '27	Nacionalidade ALFANUMÉRICO	 
        <Required>
        Public Property Nacionalidade As String '4

        '28	Naturalidade ALFANUMÉRICO	 
        <Required>
        Public Property Naturalidade As String

        '29	RacaCor ALFANUMÉRICO	 
        <Required>
        Public Property RacaCor As String

        '30	Email ALFANUMÉRICO	 
        Public Property Email As String

        '31	NomeDaMae ALFANUMÉRICO	 
        Public Property NomeDaMae As String

        '32	DataEmissaoCtps 'Date NULL Dd-MM-yyyy
        Public Property DataEmissaoCtps As Date '06/06/1987

        '33	GrauInstrucao ALFANUMÉRICO	 
        Public Property GrauInstrucao As String

        '34	DtAdmissao 'DataHora 	Dd-MM-yyyy
        <Required>
        Public Property DtAdmissao As Date '06/06/1987

        '35	CBO ALFANUMÉRICO	 
        <Required>
        Public Property CBO As String '99999999

        '36	CodigoDepartamento ALFANUMÉRICO	 
        Public Property CodigoDepartamento As String

        '37	NomeDepartamento ALFANUMÉRICO	 
        Public Property NomeDepartamento As String

        '38	CodigoCargo ALFANUMÉRICO	 
        <Required>
        Public Property CodigoCargo As String '99999999

        '39	NomeCargo ALFANUMÉRICO Obrigatório
        <Required>
        Public Property NomeCargo As String 'Nome do cargo é Obrigatório e Aceita Alfanumérico

        '40	CodigoFuncao ALFANUMÉRICO Não Obrigatório
        Public Property CodigoFuncao As Integer

        '41 NomeFuncao ALFANUMÉRICO Não Obrigatório
        Public Property NomeFuncao As String

        '42	CodigoSindicato ALFANUMÉRICO Não Obrigatório
        Public Property CodigoSindicato As String

        '43	NomeSindicato ALFANUMÉRICO Não Obrigatório
        Public Property NomeSindicato As String

        '44	ContribuiINSS NUMÉRICO Não Obrigatório
        Public Property ContribuiINSS As Integer

        '45	Situacao NUMÉRICO	 
        <Required>
        Public Property Situacao As String '0

        '46	DtDemissao 'DataHora NULL	Dd-MM-yyyy
        Public Property DtDemissao As Date '06/06/1987

        '47	Categoria ALFANUMÉRICO	 
        <Required>
        Public Property Categoria As String '0

        '48	TipoContrato NUMÉRICO Não Obrigatório
        Public Property TipoContrato As Integer

        '49	TerminoContrato 'DataHora	Dd-MM-yyyy Não Obrigatório
        Public Property TerminoContrato As Date '06/06/1987

        '50	ClausulaAssecuratoria NUMÉRICO Não Obrigatório
        Public Property ClausulaAssecuratoria As Int16

        '51	ObjetoDeterminante ALFANUMÉRICO Não Obrigatório
        Public Property ObjetoDeterminante As String

        '52	RegTrabalhista NUMÉRICO Não Obrigatório
        Public Property RegTrabalhista As Int16

        '53	RegPrevidencia NUMÉRICO Não Obrigatório
        Public Property RegPrevidencia As Int16

        '54	TipoAdmissao NUMÉRICO Não Obrigatório
        Public Property TipoAdmissao As Int16

        '55	IndicativoAdmissao NUMÉRICO Não Obrigatório
        Public Property IndicativoAdmissao As Int16

        '56  NaturezaAtividade NUMÉRICO Não Obrigatório *
        Public Property NaturezaAtividade As Int16

        '57  InstituicaoEnsino NUMÉRICO Não Obrigatório *
        Public Property InstituicaoEnsino As Integer

        '58  CNPJInstituicaoEnsino NUMÉRICO Não Obrigatório *
        Public Property CNPJInstituicaoEnsino As String

        '59  NaturezaEstagio NUMÉRICO Não Obrigatório *
        Public Property NaturezaEstagio As Int16

        '60  TerminoEstagio	'DataHora	Não Obrigatório *
        Public Property TerminoEstagio As Date

        '61  NivelEstagio NUMÉRICO Não Obrigatório *
        Public Property NivelEstagio As Int16

        '62  MotivoContratacao NUMÉRICO Não Obrigatório *
        Public Property MotivoContratacao As Integer

        '63  TipoInclusao NUMÉRICO Não Obrigatório *
        Public Property TipoInclusao As Integer

        '64	CPFSubstituido ALFANUMÉRICO Não Obrigatório *
        Public Property CPFSubstituido As String

        '65	JustificativaContratacao ALFANUMÉRICO Não Obrigatório *
        Public Property JustificativaContratacao As String

        '66	JustificativaProrrogacao ALFANUMÉRICO Não Obrigatório *
        Public Property JustificativaProrrogacao As String

        '67	HorasMensais NUMÉRICO	 
        <Required>
        Public Property HorasMensais As String '220

        '68	HorasSemanais NUMÉRICO	 
        <Required>
        Public Property HorasSemanais As Integer '50

        '69	TipoDeSalario NUMÉRICO	 
        <Required>
        Public Property TipoDeSalario As Integer '3

        '70    SalarioFuncionario NUMÉRICO	 
        <Required>
        Public Property SalarioFuncionario As Decimal '1000.00

        '71	CodigoEmpresaPagto NUMÉRICO	 
        <Required>
        Public Property CodigoEmpresaPagto As Int32

        '72	CodigoObraPagto ALFANUMÉRICO	 
        <Required>
        Public Property CodigoObraPagto As String

    End Class


End Namespace
