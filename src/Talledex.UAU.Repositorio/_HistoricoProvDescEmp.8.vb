' Declares part of a MustInherit entity class derived from SqlClientEntity, whose only content
' here is a private nested class that groups one Field-typed property per column, every name
' ending in _PDEmp. Nothing in this code assigns those properties, so each holds its type's
' default value until other members of the class set it. The order of declaration carries no
' behaviour of its own here.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits SqlClientEntity

    ''' <summary>
    ''' Being Private and nested, MyFields can be named only from code inside _HistoricoProvDescEmp;
    ''' classes that inherit from _HistoricoProvDescEmp cannot refer to it.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each property is an auto-implemented, read-write Field with no initializer or attribute,
        ''' so adding or dropping a column for this entity means adding or dropping a property in
        ''' this list.
        ''' </summary>
        Public Property Num_PDEmp As Field
        Public Property CodProvDesc_PDEmp As Field
        Public Property CodEmp_PDEmp As Field
        Public Property Descricao_PDEmp As Field
        Public Property Tipo_PDEmp As Field
        Public Property TipoCalculo_PDEmp As Field
        Public Property QtdeValor_PDEmp As Field
        Public Property Porcentual_PDEmp As Field
        Public Property BaseCalculo_PDEmp As Field
        Public Property HoraExtraDSR_PDEmp As Field
        Public Property PorcDSR_PDEmp As Field
        Public Property RAIS_PDEmp As Field
        Public Property CategDirf_PDEmp As Field
        Public Property Rescisao_PDEmp As Field
        Public Property Irrf_PDEmp As Field
        Public Property Inss_PDEmp As Field
        Public Property Fgts_PDEmp As Field
        Public Property DecTerceiro_PDEmp As Field
        Public Property Ferias_PDEmp As Field
        Public Property PensaoAl_PDEmp As Field
        Public Property ContSindical_PDEmp As Field
        Public Property BaseAdtoQuinz_PDEmp As Field
        Public Property AtInat_PDEmp As Field
        Public Property VerbaIrrf_PDEmp As Field
        Public Property VerbaDec_PDEmp As Field
        Public Property VerbaInss_PDEmp As Field
        Public Property Fixo_PDEmp As Field
        Public Property ValorLimite_PDEmp As Field
        Public Property ValorExterno_PDEmp As Field
        Public Property Instituto_PDEmp As Field
        Public Property UsrCad_PDEmp As Field
        ''' <summary>
        ''' Even properties whose names suggest dates, users or amounts are declared as Field rather
        ''' than Date, String or Decimal, so no value type is enforced by these declarations.
        ''' </summary>
        Public Property DataCad_PDEmp As Field
        Public Property CodEntidade_PDEmp As Field
        Public Property Cap_PDEmp As Field
        Public Property UsrAlt_PDEmp As Field
        Public Property DataAlt_PDEmp As Field
        Public Property Retencao_PDEmp As Field
        Public Property CodTv_PDEmp As Field
        Public Property CodPesFav_PDEmp As Field
        Public Property ChequeNominal_PDEmp As Field
        Public Property DiasTrab_PDEmp As Field
        Public Property CodEventoRes_PDEmp As Field
        Public Property CodEventoPonto_PDEmp As Field
        Public Property Anexos_PDEmp As Field
        Public Property Salario_PDEmp As Field
        Public Property Natureza_PDEmp As Field
        Public Property NumProcINSS_PDEmp As Field
        Public Property NumProcIRRF_PDEmp As Field
        Public Property NumProcFGTS_PDEmp As Field
        Public Property VerbaIrrfPlr_PDEmp As Field
        Public Property DiasHoras_PDEmp As Field
        Public Property CodIncINSS_PDEmp As Field
        Public Property CodIncIRRF_PDEmp As Field
        Public Property CodIncFGTS_PDEmp As Field
        Public Property ExtensaoDecisao_PDEmp As Field
        Public Property InicioValidade_PDEmp As Field
        Public Property TerminoValidade_PDEmp As Field
        Public Property DiasTrabDescFolha_PDEmp As Field
        Public Property DiasTrabDescAdiant_PDEmp As Field
        Public Property DiasTrabDescRescisao_PDEmp As Field
        Public Property CapEstorno_PDEmp As Field
        Public Property Observacao_PDEmp As Field
        Public Property DataInicio_PDEmp As Field
        Public Property DataTermino_PDEmp As Field
        Public Property Acao_PDEmp As Field
        Public Property CodEvento_PDEmp As Field
        Public Property Alocacao_PDEmp As Field
        Public Property AlocacaoDiasTrabDesc_PDEmp As Field
        Public Property TipoHistorico_PDEmp As Field
        ''' <summary>
        ''' This is the last column in the list; any code that walks the fields in a fixed order
        ''' would end here.
        ''' </summary>
        Public Property IncImp_PDEmp As Field
    End Class
End Class
