' Lists the numbered reference-table types as read-only properties and can return them as display
' strings. Each property builds a new EnumeradorBase from a literal code and a Portuguese
' description, so the object holds no state. RetornaTodasTabelasReferencia reads the properties in
' ascending code order and formats each one as "code - description". An optional prompt can be
' placed first, which suits filling a selection list.
Imports Talledex.Fmk

''' <summary>
''' ComClass exposes the class, its properties and RetornaTodasTabelasReferencia to COM clients.
''' </summary>
<ComClass()> _
Public Class EnumTabelaReferencia


    ''' <summary>
    ''' As with every property here, each read creates a new instance, so compare by Codigo and not
    ''' by reference.
    ''' </summary>
    Public ReadOnly Property ClassificacaoTributaria() As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Classificação Tributária")
        End Get
    End Property

    Public ReadOnly Property TipoLogradouro() As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Tipo de Logradouro")
        End Get
    End Property

    Public ReadOnly Property TipoLotacao() As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "Tipo de Lotação")
        End Get
    End Property

    Public ReadOnly Property ParteCorpoAtingidaCAT() As EnumeradorBase
        Get
            Return New EnumeradorBase(5, "Parte do Corpo Atingida")
        End Get
    End Property

    Public ReadOnly Property AgenteCausadorCAT() As EnumeradorBase
        Get
            Return New EnumeradorBase(6, "Agente Causador do Acidente de trabalho")
        End Get
    End Property

    ''' <summary>
    ''' This property is declared after FatoresdeRiscodoAmbienteTrabalho but carries code 8, one
    ''' above that property's 7. The list built below puts 7 before 8, which keeps it in ascending
    ''' code order.
    ''' </summary>
    Public ReadOnly Property MotivosAfastamento() As EnumeradorBase
        Get
            Return New EnumeradorBase(8, "Motivo de afastamento eSocial")
        End Get
    End Property

    Public ReadOnly Property FatoresdeRiscodoAmbienteTrabalho() As EnumeradorBase
        Get
            Return New EnumeradorBase(7, "Fatores de Riscos do Meio Ambiente do Trabalho")
        End Get
    End Property

    Public ReadOnly Property MotivosDesligamento() As EnumeradorBase
        Get
            Return New EnumeradorBase(9, "Motivos de Desligamento")
        End Get
    End Property

    Public ReadOnly Property NaturezaLesao() As EnumeradorBase
        Get
            Return New EnumeradorBase(10, "Natureza da Lesão")
        End Get
    End Property

    Public ReadOnly Property NaturezaRubrica() As EnumeradorBase
        Get
            Return New EnumeradorBase(11, "Natureza da rubrica")
        End Get
    End Property

    Public ReadOnly Property AgenteQuimico() As EnumeradorBase
        Get
            Return New EnumeradorBase(12, "Agente Químico")
        End Get
    End Property

    Public ReadOnly Property ResultMonitBiologica() As EnumeradorBase
        Get
            Return New EnumeradorBase(13, "Resultado da Monitorização Biológica")
        End Get
    End Property

    Public ReadOnly Property Nacao() As EnumeradorBase
        Get
            Return New EnumeradorBase(14, "Nação")
        End Get
    End Property

    Public ReadOnly Property AposentadoriaEspecial() As EnumeradorBase
        Get
            Return New EnumeradorBase(15, "Aposentadoria Especial")
        End Get
    End Property

    Public ReadOnly Property GeradoraDoencaProfissional() As EnumeradorBase
        Get
            Return New EnumeradorBase(16, "Situação Geradora do Acidente de Trabalho / Agente Causador e Situação Geradora de Doença Profissional")
        End Get
    End Property

    ''' <summary>
    ''' The codes jump from 16 to 19 here; no property returns 17 or 18.
    ''' </summary>
    Public ReadOnly Property CessacaoBeneficio() As EnumeradorBase
        Get
            Return New EnumeradorBase(19, "Motivos de Cessação de Benefícios")
        End Get
    End Property

    Public ReadOnly Property ProcedimentosDiagnosticos() As EnumeradorBase
        Get
            Return New EnumeradorBase(20, "Procedimentos diagnósticos")
        End Get
    End Property

    Public ReadOnly Property AtividadesPerigosas() As EnumeradorBase
        Get
            Return New EnumeradorBase(21, "Atividades Perigosas, Insalubres e/ou Especiais")
        End Get
    End Property

    Public ReadOnly Property TreinamentosCapacitacao() As EnumeradorBase
        Get
            Return New EnumeradorBase(22, "Treinamentos, Capacitações, Exercícios Simulados e Outras Anotações")
        End Get
    End Property

    Public ReadOnly Property AgentesNocivosEAtividades() As EnumeradorBase
        Get
            Return New EnumeradorBase(23, "Agentes Nocivos e Atividades - Aposentadoria Especial")
        End Get
    End Property

    ''' <summary>
    ''' Returns 23, the same code as AgentesNocivosEAtividades, which is the highest code here.
    ''' RetornaTodasTabelasReferencia does not include this entry.
    ''' </summary>
    Public ReadOnly Property TamMaximo() As EnumeradorBase
        Get
            Return New EnumeradorBase(23, "TamMaximo")
        End Get
    End Property

    ''' <summary>
    ''' Builds the list from the properties by reading each one twice, once for Codigo and once for
    ''' Descricao. With the default True the result has 21 strings: the prompt at index 0 and "1 -
    ''' Classificação Tributária" at index 1. With False it has 20 strings, starting with that same
    ''' entry, so a caller that maps a list index to a table must account for the prompt offset.
    ''' </summary>
    Public Function RetornaTodasTabelasReferencia(Optional ByVal primeiroItemPadrao As Boolean = True) As String()

        ' An ArrayList collects the entries, and the last line converts it to a typed string
        ' array.
        Dim oArrayList As New ArrayList
        With oArrayList
            ' The prompt has no numeric prefix, so code that parses the text before the first " -
            ' " must skip it.
            If primeiroItemPadrao Then
                .Add("Selecione o tipo da tabela")
            End If

            ' For example, Codigo 1 and Descricao "Classificação Tributária" format as "1 -
            ' Classificação Tributária".
            .Add(String.Format("{0} - {1}", ClassificacaoTributaria.Codigo, ClassificacaoTributaria.Descricao))
            .Add(String.Format("{0} - {1}", TipoLogradouro.Codigo, TipoLogradouro.Descricao))
            .Add(String.Format("{0} - {1}", TipoLotacao.Codigo, TipoLotacao.Descricao))
            .Add(String.Format("{0} - {1}", ParteCorpoAtingidaCAT.Codigo, ParteCorpoAtingidaCAT.Descricao))
            .Add(String.Format("{0} - {1}", AgenteCausadorCAT.Codigo, AgenteCausadorCAT.Descricao))
            .Add(String.Format("{0} - {1}", FatoresdeRiscodoAmbienteTrabalho.Codigo, FatoresdeRiscodoAmbienteTrabalho.Descricao))
            .Add(String.Format("{0} - {1}", MotivosAfastamento.Codigo, MotivosAfastamento.Descricao))
            .Add(String.Format("{0} - {1}", MotivosDesligamento.Codigo, MotivosDesligamento.Descricao))
            .Add(String.Format("{0} - {1}", NaturezaLesao.Codigo, NaturezaLesao.Descricao))
            .Add(String.Format("{0} - {1}", NaturezaRubrica.Codigo, NaturezaRubrica.Descricao))
            .Add(String.Format("{0} - {1}", AgenteQuimico.Codigo, AgenteQuimico.Descricao))
            .Add(String.Format("{0} - {1}", ResultMonitBiologica.Codigo, ResultMonitBiologica.Descricao))
            .Add(String.Format("{0} - {1}", Nacao.Codigo, Nacao.Descricao))
            .Add(String.Format("{0} - {1}", AposentadoriaEspecial.Codigo, AposentadoriaEspecial.Descricao))
            .Add(String.Format("{0} - {1}", GeradoraDoencaProfissional.Codigo, GeradoraDoencaProfissional.Descricao))
            .Add(String.Format("{0} - {1}", CessacaoBeneficio.Codigo, CessacaoBeneficio.Descricao))
            .Add(String.Format("{0} - {1}", ProcedimentosDiagnosticos.Codigo, ProcedimentosDiagnosticos.Descricao))
            .Add(String.Format("{0} - {1}", AtividadesPerigosas.Codigo, AtividadesPerigosas.Descricao))
            .Add(String.Format("{0} - {1}", TreinamentosCapacitacao.Codigo, TreinamentosCapacitacao.Descricao))
            ' This is the last entry, code 23. Any new table property must be added to this
            ' sequence by hand, or it will not appear in the list.
            .Add(String.Format("{0} - {1}", AgentesNocivosEAtividades.Codigo, AgentesNocivosEAtividades.Descricao))

        End With

        ' Passing GetType(String) makes ToArray return an Array whose elements are typed as
        ' String, which the String() return type requires.
        Return oArrayList.ToArray(GetType(String))

    End Function

End Class
