' Gives each column of the table behind _ContratoVendaHist a COM-visible, read-only property that
' returns the column's name as a fixed string. Callers can then pass a property value wherever a
' column name is expected instead of typing the literal. Each getter sets its result by assigning
' to the property's own name, which is the Visual Basic alternative to Return. No getter keeps any
' state, so the properties can be read in any order and as often as needed. Option Explicit On
' forces every variable to be declared, though these getters declare none.
Option Explicit On

Partial Public MustInherit Class _ContratoVendaHist

    <ComClass()> _
    Partial Public Class ContratoVendaHistColumnNames

        ''' <summary>
        ''' ComClass exposes these read-only properties to COM clients, so renaming or removing one
        ''' changes that COM interface. They are instance properties, reached through an instance
        ''' such as the info's ColumnNames, as AddNew does. Each returns its own name as a literal,
        ''' and those values must match the table's columns and the literals GetInfoData passes to
        ''' IsColumnNull.
        ''' </summary>
        Public ReadOnly Property Empresa_conv() As String
            Get
                ' Assigning to Empresa_conv here is the function-name form of return: the getter
                ' ends with this string as its value. No field backs the property, so each read
                ' yields the same literal again.
                Empresa_conv = "Empresa_conv"
            End Get
        End Property
        Public ReadOnly Property Obra_conv() As String
            Get
                Obra_conv = "Obra_conv"
            End Get
        End Property
        Public ReadOnly Property NumContrato_conv() As String
            Get
                NumContrato_conv = "NumContrato_conv"
            End Get
        End Property
        ''' <summary>
        ''' NumHist_conv completes the four-column key, with Empresa_conv, Obra_conv and
        ''' NumContrato_conv, that Delete copies for its lookup.
        ''' </summary>
        Public ReadOnly Property NumHist_conv() As String
            Get
                NumHist_conv = "NumHist_conv"
            End Get
        End Property
        Public ReadOnly Property UsrCad_conv() As String
            Get
                UsrCad_conv = "UsrCad_conv"
            End Get
        End Property
        Public ReadOnly Property CodCli_conv() As String
            Get
                CodCli_conv = "CodCli_conv"
            End Get
        End Property
        Public ReadOnly Property DataCad_conv() As String
            Get
                DataCad_conv = "DataCad_conv"
            End Get
        End Property
        Public ReadOnly Property DataInicio_conv() As String
            Get
                DataInicio_conv = "DataInicio_conv"
            End Get
        End Property
        Public ReadOnly Property DataFim_conv() As String
            Get
                DataFim_conv = "DataFim_conv"
            End Get
        End Property
        Public ReadOnly Property CodTipoCon_conv() As String
            Get
                CodTipoCon_conv = "CodTipoCon_conv"
            End Get
        End Property
        Public ReadOnly Property CodTipoEst_conv() As String
            Get
                CodTipoEst_conv = "CodTipoEst_conv"
            End Get
        End Property
        Public ReadOnly Property Anexos_conv() As String
            Get
                Anexos_conv = "Anexos_conv"
            End Get
        End Property
        ''' <summary>
        ''' Status_conv, Situacao_conv and StatusPrestConta_conv are three separate properties with
        ''' three different literals. Code that reads one of them learns nothing about the names of
        ''' the other two.
        ''' </summary>
        Public ReadOnly Property Status_conv() As String
            Get
                Status_conv = "Status_conv"
            End Get
        End Property
        Public ReadOnly Property Objeto_conv() As String
            Get
                Objeto_conv = "Objeto_conv"
            End Get
        End Property
        Public ReadOnly Property Obs_conv() As String
            Get
                Obs_conv = "Obs_conv"
            End Get
        End Property
        Public ReadOnly Property EnderEntrega_conv() As String
            Get
                ' The six names ending in Entrega_conv, from EnderEntrega_conv down to
                ' ReferEntrega_conv, are independent properties. None is built from another, so
                ' renaming one column means editing only that property and its literal.
                EnderEntrega_conv = "EnderEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property SetorEntrega_conv() As String
            Get
                SetorEntrega_conv = "SetorEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property CidadeEntrega_conv() As String
            Get
                CidadeEntrega_conv = "CidadeEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property UfEntrega_conv() As String
            Get
                UfEntrega_conv = "UfEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property CepEntrega_conv() As String
            Get
                CepEntrega_conv = "CepEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property ReferEntrega_conv() As String
            Get
                ReferEntrega_conv = "ReferEntrega_conv"
            End Get
        End Property
        Public ReadOnly Property Situacao_conv() As String
            Get
                Situacao_conv = "Situacao_conv"
            End Get
        End Property
        Public ReadOnly Property DataAssinatura_conv() As String
            Get
                DataAssinatura_conv = "DataAssinatura_conv"
            End Get
        End Property
        Public ReadOnly Property DataVencimento_conv() As String
            Get
                DataVencimento_conv = "DataVencimento_conv"
            End Get
        End Property
        ''' <summary>
        ''' DataIniObra_conv is a different property from DataInicio_conv despite the similar names.
        ''' Picking the wrong one raises no error, since both return valid strings. It simply yields
        ''' the other column's name.
        ''' </summary>
        Public ReadOnly Property DataIniObra_conv() As String
            Get
                DataIniObra_conv = "DataIniObra_conv"
            End Get
        End Property
        Public ReadOnly Property DataPrestConta_conv() As String
            Get
                DataPrestConta_conv = "DataPrestConta_conv"
            End Get
        End Property
        Public ReadOnly Property PrazoProrrog_conv() As String
            Get
                PrazoProrrog_conv = "PrazoProrrog_conv"
            End Get
        End Property
        Public ReadOnly Property NumCm_conv() As String
            Get
                NumCm_conv = "NumCm_conv"
            End Get
        End Property
        Public ReadOnly Property NumContrOrgao_conv() As String
            Get
                NumContrOrgao_conv = "NumContrOrgao_conv"
            End Get
        End Property
        ''' <summary>
        ''' The capital C is part of the name and is used the same way in the property, the
        ''' parameter and GetInfoData. Any new use should copy it exactly.
        ''' </summary>
        Public ReadOnly Property CodPesProp_Conv() As String
            Get
                CodPesProp_Conv = "CodPesProp_Conv"
            End Get
        End Property
        Public ReadOnly Property StatusPrestConta_conv() As String
            Get
                StatusPrestConta_conv = "StatusPrestConta_conv"
            End Get
        End Property
        Public ReadOnly Property AdmCarteira_conv() As String
            Get
                AdmCarteira_conv = "AdmCarteira_conv"
            End Get
        End Property
        Public ReadOnly Property OcultarCustasAdm_conv() As String
            Get
                OcultarCustasAdm_conv = "OcultarCustasAdm_conv"
            End Get
        End Property
        Public ReadOnly Property UtilizarCodServicoFiscal_conv() As String
            Get
                ' Example: reading UtilizarCodServicoFiscal_conv returns the 29-character string
                ' "UtilizarCodServicoFiscal_conv" unchanged. Like every getter here, it applies no
                ' trimming, case change or prefix, so the caller receives the name exactly as
                ' written in the literal.
                UtilizarCodServicoFiscal_conv = "UtilizarCodServicoFiscal_conv"
            End Get
        End Property
        ''' <summary>
        ''' This is the last property in the list. A new column needs another property of the same
        ''' shape: read-only, with a getter that assigns its exact column name. Only that literal
        ''' decides which name callers receive.
        ''' </summary>
        Public ReadOnly Property MunicipioPorAcomp_conv() As String
            Get
                MunicipioPorAcomp_conv = "MunicipioPorAcomp_conv"
            End Get
        End Property
    End Class

End Class
