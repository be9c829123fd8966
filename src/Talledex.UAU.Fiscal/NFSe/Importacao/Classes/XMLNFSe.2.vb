' Este arquivo foi gerado utilizando o arquivo xsd do GINFES
Imports System.Xml.Serialization

Namespace NFSe.Importacao.Classes
    ''' <summary>
    ''' XML text must match exactly, accents and spaces included, so "Isenção" reads as Isencao
    ''' while unaccented "Isencao" is not recognised; Nulo is declared first and is therefore the
    ''' default.
    ''' </summary>
    Public Enum XmlNfseExigibilidade
        <XmlEnum("")>
        Nulo
        <XmlEnum("Exigivel")>
        Exigivel
        ''' <summary>
        ''' The text mixes an accented word with an unaccented one, and reading accepts only this
        ''' exact form.
        ''' </summary>
        <XmlEnum("Não Incidencia")>
        NaoIncidencia
        <XmlEnum("Isenção")>
        Isencao
        <XmlEnum("Exportação")>
        Exportacao
        <XmlEnum("Imunidade")>
        Imunidade
        <XmlEnum("Exigibilidade Suspensa por Decisão Judicial")>
        ExigibilidadeSuspensaporDecisaoJudicial
        <XmlEnum("Exigibilidade Suspensa por Processo Administrativo")>
        ExigibilidadeSuspensaporProcessoAdministrativo
    End Enum

    ''' <summary>
    ''' Members number from 0 in declaration order, so inserting a member shifts the stored integers
    ''' of those after it without changing their XML text.
    ''' </summary>
    Public Enum XmlNfseRegime
        <XmlEnum("")>
        Nulo
        <XmlEnum("Faturamento")>
        Faturamento
        <XmlEnum("Isento")>
        Isento
        <XmlEnum("Simples")>
        Simples
        <XmlEnum("Estimativa")>
        Estimativa
        <XmlEnum("MEI")>
        MEI
        <XmlEnum("Fixo Anual")>
        FixoAnual
        <XmlEnum("Sociedade Profissional")>
        SociedadeProfissional
    End Enum

    ''' <summary>
    ''' Parentheses and accents are part of the code, so only "Microempresário Individual (MEI)"
    ''' reads as MicroempresárioIndividualMEI.
    ''' </summary>
    Public Enum XmlNfseRegimeEspecialTrib
        <XmlEnum("")>
        Nulo
        <XmlEnum("Nenhum")>
        Nenhum
        <XmlEnum("Microempresa Municipal")>
        MicroempresaMunicipal
        <XmlEnum("Estimativa")>
        Estimativa
        <XmlEnum("Sociedade de Profissionais")>
        SociedadedeProfissionais
        <XmlEnum("Cooperativa")>
        Cooperativa
        <XmlEnum("Microempresário Individual (MEI)")>
        MicroempresárioIndividualMEI
        <XmlEnum("Microempresário e Empresa de Pequeno Porte (ME EPP)")>
        MicroempresárioeEmpresadePequenoPorteMEEPP

    End Enum

    ''' <summary>
    ''' Besides Nulo, only the uppercase letters S and N are recognised; any other text fails
    ''' deserialization.
    ''' </summary>
    Public Enum XmlNfseSimNao
        <XmlEnum("")>
        Nulo
        ''' <summary>
        ''' Sim
        ''' </summary>
        <XmlEnum("S")>
        Sim
        ''' <summary>
        ''' Não
        ''' </summary>
        <XmlEnum("N")>
        Nao

    End Enum
End Namespace
