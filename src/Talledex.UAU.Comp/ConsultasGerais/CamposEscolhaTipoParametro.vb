' Declares the private per-instance state of 28 parameter-choice classes in ConsultasGerais, one
' block per class. Every class gets a ListParametroConsulta in _parametros and a
' ListColunaParametro in listaColunas, and 18 of them also get a ListItensSelecionados in
' _ItensSelecionados. Since each class is Partial, these fields belong to the single compiled type
' of that name, so any member of that class can use them. No field is Shared or initialized, so a
' new object starts with all of its fields set to Nothing.
Namespace ConsultasGerais

    Partial Public Class EscolhaTipoParametroCategoriasDeInsumos
        ''' <summary>
        ''' Both fields start as Nothing, so any member that reads them must run after one that
        ''' assigns them; calling a member on either one beforehand throws NullReferenceException.
        ''' </summary>
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
    End Class

    Partial Public Class EscolhaTipoParametroCategoriasDeTipoDeMovimentacao
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
    End Class

    Partial Public Class EscolhaTipoParametroContratoMaterialServico
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
    End Class

    Partial Public Class EscolhaTipoParametroEmpresaBancoContaBanco
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
    End Class

    Partial Public Class EscolhaTipoParametroEmpresaNumero
        ''' <summary>
        ''' This is the first class here with _ItensSelecionados. Like the other two fields it is
        ''' Private, so neither a derived class nor another class of ConsultasGerais can reach it.
        ''' </summary>
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroEmpresaObra
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroEstado
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroFuncionarioNumCapRH
        ''' <summary>
        ''' This class, like nine others here, declares no _ItensSelecionados. The 18 classes that
        ''' do each hold their own copy, since a Private field of one class is not a member of any
        ''' other.
        ''' </summary>
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
    End Class

    Partial Public Class EscolhaTipoParametroInsumoCodigo
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroObraCodigo
        ''' <summary>
        ''' Each new instance of this class gets its own three fields. Two instances never share
        ''' _parametros, listaColunas or _ItensSelecionados, because none of them is Shared.
        ''' </summary>
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroOrcamentoDescricao
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroOrcamentoNumero
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroPerguntasCodigo
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroPerguntasDescricao
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroPessoasCodigo
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroPessoasNome
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroProdutoCodigo
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroProdutoEmpObraCodigo
        ''' <summary>
        ''' ProdutoEmpObraCodigo is a separate type from ProdutoCodigo and ProdutoNumero. Unlike
        ''' both of them it declares no _ItensSelecionados here, and changes to their fields do not
        ''' reach it.
        ''' </summary>
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
    End Class

    Partial Public Class EscolhaTipoParametroProdutoNumero
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroQuestionario
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroQuestionarioCodigo
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroRespostasDescricao
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroServicoCodigo
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroTipoRelacionamento
        ''' <summary>
        ''' Because these fields are Private, code outside the class can reach them only through
        ''' members the class itself exposes; nothing else in the namespace can set them directly.
        ''' </summary>
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
        Private _ItensSelecionados As ListItensSelecionados
    End Class

    Partial Public Class EscolhaTipoParametroUsuarioCodigo
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
    End Class

    Partial Public Class EscolhaTipoParametroValoresRespostaCodigo
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
    End Class

    Partial Public Class EscolhaTipoParametroVeiculoDivulgacaoCodigo
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
    End Class

    Partial Public Class EscolhaTipoParametroVendaNumero
        ''' <summary>
        ''' The same field names repeat in every class, but each one is a separate declaration.
        ''' Renaming _parametros or listaColunas in one class leaves the other classes as they are.
        ''' </summary>
        Private _parametros As ListParametroConsulta
        Private listaColunas As ListColunaParametro
    End Class

End Namespace
