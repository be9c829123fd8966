' Holds, inside the abstract entity base _Obras, a private nested container of handles: one
' auto-implemented property of type UAUADODB.Field per member, each left as Nothing until other
' code assigns it. Because MyFields is partial, other declarations can add members to it, and
' because it is private, only code within _Obras can reach it. Option Strict Off allows late-bound
' calls and implicit narrowing conversions in this file, while Option Explicit On still requires
' every variable to be declared.
Option Strict Off
Option Explicit On 
Partial Public MustInherit Class _Obras
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Private Class MyFields

        ''' <summary>
        ''' Every property is an auto-implemented Field handle that starts as Nothing, so reading a
        ''' member such as Value before the handle is assigned raises a NullReferenceException
        ''' instead of returning an empty value.
        ''' </summary>
        Public Property Cod_obr() As UAUADODB.Field

        Public Property Fisc_obr() As UAUADODB.Field

        Public Property Descr_obr() As UAUADODB.Field

        Public Property Ender_obr() As UAUADODB.Field

        Public Property Setor_obr() As UAUADODB.Field

        Public Property Cid_obr() As UAUADODB.Field

        Public Property Uf_obr() As UAUADODB.Field

        Public Property Cep_obr() As UAUADODB.Field

        ''' <summary>
        ''' Dtini_obr and Dtfim_obr are independent handles, and nothing in this class relates the
        ''' value held by one to the other.
        ''' </summary>
        Public Property Dtini_obr() As UAUADODB.Field

        Public Property Dtfim_obr() As UAUADODB.Field

        Public Property Status_obr() As UAUADODB.Field

        Public Property Fone_obr() As UAUADODB.Field

        Public Property Fax_obr() As UAUADODB.Field

        Public Property CodGrupo_obr() As UAUADODB.Field

        Public Property TipoObra_obr() As UAUADODB.Field

        Public Property FiscRec_obr() As UAUADODB.Field

        ''' <summary>
        ''' The Entr-named properties from here through CepEntr_obr, plus FoneEntr_obr and
        ''' FaxEntr_obr below, are separate handles from the plain address and phone ones, so
        ''' assigning one never sets its counterpart.
        ''' </summary>
        Public Property EnderEntr_obr() As UAUADODB.Field

        Public Property SetorEntr_obr() As UAUADODB.Field

        Public Property CidEntr_obr() As UAUADODB.Field

        Public Property UfEntr_obr() As UAUADODB.Field

        Public Property CepEntr_obr() As UAUADODB.Field

        Public Property TipoOC_obr() As UAUADODB.Field

        Public Property EmpPaga_obr() As UAUADODB.Field

        Public Property EmpFatura_obr() As UAUADODB.Field

        Public Property CodObrNet_obr() As UAUADODB.Field

        Public Property CodCentroCustoNet_obr() As UAUADODB.Field

        Public Property CodEnderEntregaNet_obr() As UAUADODB.Field

        Public Property CodRegiaoNet_obr() As UAUADODB.Field

        Public Property DataCad_obr() As UAUADODB.Field

        Public Property UsrCad_obr() As UAUADODB.Field

        Public Property DataAlt_obr() As UAUADODB.Field

        Public Property UsrAlt_obr() As UAUADODB.Field

        Public Property Anexos_obr() As UAUADODB.Field

        Public Property CarenciaAtraso_obr() As UAUADODB.Field

        Public Property Multa_obr() As UAUADODB.Field

        Public Property Juros_obr() As UAUADODB.Field

        Public Property JurosContrato_obr() As UAUADODB.Field

        Public Property CorrecaoAtr_obr() As UAUADODB.Field

        ''' <summary>
        ''' Visual Basic names are case-insensitive, so the _Obr suffix here is the same identifier
        ''' as _obr; adding a property that differs from an existing one only by case fails to
        ''' compile as a duplicate declaration.
        ''' </summary>
        Public Property TipoUtilFis_Obr() As UAUADODB.Field

        Public Property TipoUtilFin_Obr() As UAUADODB.Field

        Public Property FoneEntr_obr() As UAUADODB.Field

        Public Property FaxEntr_obr() As UAUADODB.Field

        Public Property MesReplanejar_obr() As UAUADODB.Field

        Public Property ContaPlc_obr() As UAUADODB.Field

        Public Property ContaBanco_obr() As UAUADODB.Field

        Public Property NumeroBanco_obr() As UAUADODB.Field

        Public Property Carteira_obr() As UAUADODB.Field

        Public Property LotacaoFolha_obr() As UAUADODB.Field

        Public Property CEI_obr() As UAUADODB.Field

        Public Property NumCid_obr() As UAUADODB.Field

        Public Property NumCidEntr_obr() As UAUADODB.Field

        Public Property PorcTolEntrega_obr() As UAUADODB.Field

        ''' <summary>
        ''' The Pg and Adm variants of ContaBanco and NumeroBanco are distinct properties from
        ''' ContaBanco_obr and NumeroBanco_obr, and each must be assigned on its own.
        ''' </summary>
        Public Property ContaBancoPg_obr() As UAUADODB.Field

        Public Property NumeroBancoPg_obr() As UAUADODB.Field

        Public Property Empresa_obr() As UAUADODB.Field

        Public Property NumeroBancoAdm_obr() As UAUADODB.Field

        Public Property ContaBancoAdm_obr() As UAUADODB.Field

        Public Property CarteiraAdm_obr() As UAUADODB.Field

        Public Property ValidaFeriado_Obr() As UAUADODB.Field

        Public Property NumSet_obr() As UAUADODB.Field

        Public Property NumContEmpree_obr() As UAUADODB.Field

        Public Property NumEmpree_obr() As UAUADODB.Field

        Public Property ReajusteAnual_obr() As UAUADODB.Field

        ''' <summary>
        ''' Each auto-implemented property gets a hidden backing field named with a leading
        ''' underscore, such as _DataLancamento_obr. Declaring a field of that name anywhere in
        ''' MyFields, including its other partial parts, therefore clashes with the property.
        ''' </summary>
        Public Property DataLancamento_obr() As UAUADODB.Field

    End Class

End Class
