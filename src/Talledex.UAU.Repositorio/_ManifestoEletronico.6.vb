Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ManifestoEletronico
    Inherits SqlClientEntity

#Region "ManifestoEletronicoColumnNames (Class)"

    Partial Public Class ManifestoEletronicoColumnNames
    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this class of constants out of the COM type library, even if the
    ''' assembly is exposed to COM, so COM clients never see it. Lookups by column name stay on
    ''' the .NET side.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' Each constant's value is the exact column name, spelled the same as the constant,
        ''' including the _me suffix. A lookup by name works only while the string matches the
        ''' table's column. These are Const, so VB copies the string into every compiled caller.
        ''' If a value changes, assemblies that use it keep the old name until they are rebuilt.
        ''' </summary>
        Public Const Empresa_me As String = "Empresa_me"
        ''' <summary>
        ''' Every value here is a bare column name with no table prefix, schema or bracket quoting,
        ''' so any SQL text built from these constants must add its own qualification and quoting.
        ''' </summary>
        Public Const Num_me As String = "Num_me"
        ''' <summary>
        ''' Num_me, NumMDFe_me and NumMnf_me share the Num prefix but are distinct strings, so a
        ''' lookup with one never matches another's column.
        ''' </summary>
        Public Const NumMDFe_me As String = "NumMDFe_me"
        Public Const DataEmis_me As String = "DataEmis_me"
        Public Const DataViagem_me As String = "DataViagem_me"
        Public Const NumMnf_me As String = "NumMnf_me"
        Public Const Serie_me As String = "Serie_me"
        Public Const TipoEmitente_me As String = "TipoEmitente_me"
        Public Const TipoTransportador_me As String = "TipoTransportador_me"
        ''' <summary>
        ''' UFDescarregamento_me and CodNacaoDescarregamento_me form a UF/CodNacao pair. The same
        ''' pairing recurs for Emitente, Veiculo and Carregamento, but the Carregamento pair sits
        ''' far down the list, away from Descarregamento.
        ''' </summary>
        Public Const UFDescarregamento_me As String = "UFDescarregamento_me"
        Public Const CodNacaoDescarregamento_me As String = "CodNacaoDescarregamento_me"
        Public Const UFEmitente_me As String = "UFEmitente_me"
        Public Const CodNacaoEmitente_me As String = "CodNacaoEmitente_me"
        ''' <summary>
        ''' NumBrrLogBrr_me and NumLogrLogBrr_me differ only in their middle letters, and both are
        ''' valid constants, so using one in place of the other still compiles and targets the other
        ''' column.
        ''' </summary>
        Public Const NumBrrLogBrr_me As String = "NumBrrLogBrr_me"
        Public Const NumLogrLogBrr_me As String = "NumLogrLogBrr_me"
        Public Const NumEnd_me As String = "NumEnd_me"
        Public Const Compl_me As String = "Compl_me"
        Public Const CNPJ_me As String = "CNPJ_me"
        Public Const TipoPes_me As String = "TipoPes_me"
        Public Const InscrEst_me As String = "InscrEst_me"
        Public Const RNTRC_me As String = "RNTRC_me"
        Public Const CodAgendPorto_me As String = "CodAgendPorto_me"
        Public Const CodigoInternoVeiculo_me As String = "CodigoInternoVeiculo_me"
        Public Const PlacaVeiculo_me As String = "PlacaVeiculo_me"
        Public Const RenavanVeiculo_me As String = "RenavanVeiculo_me"
        ''' <summary>
        ''' TaraVeiculo_me, CapacidadeKGVeiculo_me and CapacidadeM3Veiculo_me carry their unit only
        ''' in the name. The constants hold no type or unit information, so callers must convert
        ''' values themselves.
        ''' </summary>
        Public Const TaraVeiculo_me As String = "TaraVeiculo_me"
        Public Const CapacidadeKGVeiculo_me As String = "CapacidadeKGVeiculo_me"
        Public Const CapacidadeM3Veiculo_me As String = "CapacidadeM3Veiculo_me"
        Public Const TipoCarroceria_me As String = "TipoCarroceria_me"
        Public Const TipoRodado_me As String = "TipoRodado_me"
        ''' <summary>
        ''' ProprietarioNaoEhEmitente_me is followed by the three owner columns,
        ''' RNTRCProprietario_me, TipoProprietario_me and CodPesProprietario_me. MyFields keeps
        ''' these four adjacent in the same order.
        ''' </summary>
        Public Const ProprietarioNaoEhEmitente_me As String = "ProprietarioNaoEhEmitente_me"
        Public Const RNTRCProprietario_me As String = "RNTRCProprietario_me"
        Public Const TipoProprietario_me As String = "TipoProprietario_me"
        Public Const CodPesProprietario_me As String = "CodPesProprietario_me"
        Public Const ChaveMDFe_me As String = "ChaveMDFe_me"
        Public Const Situacao_me As String = "Situacao_me"
        Public Const TotalNFe_me As String = "TotalNFe_me"
        Public Const ValorTotalMDFe_me As String = "ValorTotalMDFe_me"
        Public Const CodigoUnidadeMedida_me As String = "CodigoUnidadeMedida_me"
        Public Const PesoTotalCarga_me As String = "PesoTotalCarga_me"
        Public Const InfoAdicionaisFisco_me As String = "InfoAdicionaisFisco_me"
        Public Const InfoAdicionaisContribuinte_me As String = "InfoAdicionaisContribuinte_me"
        Public Const XML_me As String = "XML_me"
        Public Const DataCadastro_me As String = "DataCadastro_me"
        Public Const UsrCad_me As String = "UsrCad_me"
        ''' <summary>
        ''' Like every other name here, IdRegistro_me is only a string. Nothing in this class marks
        ''' any column as a key or as required.
        ''' </summary>
        Public Const IdRegistro_me As String = "IdRegistro_me"
        Public Const CodigoOrgaoRecepcao_me As String = "CodigoOrgaoRecepcao_me"
        Public Const TipoAmbiente_me As String = "TipoAmbiente_me"
        Public Const TipoEvento_me As String = "TipoEvento_me"
        Public Const ReciboEntrega_me As String = "ReciboEntrega_me"
        Public Const ObsMDFe_me As String = "ObsMDFe_me"
        Public Const NumLote_me As String = "NumLote_me"
        Public Const UFVeiculo_me As String = "UFVeiculo_me"
        Public Const CodNacaoVeiculo_me As String = "CodNacaoVeiculo_me"
        Public Const JustificativaCancelamento_me As String = "JustificativaCancelamento_me"
        ''' <summary>
        ''' ReciboEntrega_me and ReciboEntregaEvento_me are two separate columns. Lookups use the
        ''' exact string, so one never stands in for the other.
        ''' </summary>
        Public Const ReciboEntregaEvento_me As String = "ReciboEntregaEvento_me"
        Public Const UFCarregamento_me As String = "UFCarregamento_me"
        Public Const CodNacaoCarregamento_me As String = "CodNacaoCarregamento_me"
        Public Const ProtocoloAutorizacao_me As String = "ProtocoloAutorizacao_me"
        ''' <summary>
        ''' CategoriaCombVeicular_me is the last column before the Reboque block. Inserting a new
        ''' non-trailer column above this point keeps the trailer block contiguous at the end of the
        ''' list.
        ''' </summary>
        Public Const CategoriaCombVeicular_me As String = "CategoriaCombVeicular_me"
        ''' <summary>
        ''' The trailer columns repeat the vehicle set with a Reboque suffix. TipoRodado and
        ''' CodNacaoVeiculo have no trailer counterpart, so code that copies vehicle data to the
        ''' trailer cannot map those two one to one.
        ''' </summary>
        Public Const CodigoInternoVeiculoReboque_me As String = "CodigoInternoVeiculoReboque_me"
        Public Const PlacaVeiculoReboque_me As String = "PlacaVeiculoReboque_me"
        Public Const RenavanVeiculoReboque_me As String = "RenavanVeiculoReboque_me"
        Public Const TaraVeiculoReboque_me As String = "TaraVeiculoReboque_me"
        Public Const CapacidadeKGVeiculoReboque_me As String = "CapacidadeKGVeiculoReboque_me"
        Public Const CapacidadeM3VeiculoReboque_me As String = "CapacidadeM3VeiculoReboque_me"
        ''' <summary>
        ''' The trailer order differs from the vehicle order. UFVeiculoReboque_me comes before
        ''' TipoCarroceriaReboque_me, while UFVeiculo_me sits well after TipoCarroceria_me, so code
        ''' that pairs the two sets by position would mismatch these entries.
        ''' </summary>
        Public Const UFVeiculoReboque_me As String = "UFVeiculoReboque_me"
        Public Const TipoCarroceriaReboque_me As String = "TipoCarroceriaReboque_me"
    End Class

#End Region

#Region "MyFields (Class)"

    Partial Private Class MyFields

        ''' <summary>
        ''' MyFields is Private, so only _ManifestoEletronico and its nested types can reach
        ''' these holders; derived classes cannot. There is one holder for each ColumnNames
        ''' constant, in the same order and with the same name plus a leading underscore. When
        ''' adding a column, add the constant, the holder and its property together so the lists
        ''' stay aligned. Every holder is Nothing until its setter runs. Reading .Value through
        ''' a holder that was never bound throws a NullReferenceException.
        ''' </summary>
        Private _Empresa_me As UAUADODB.Field
        ''' <summary>
        ''' The holders are instance members of MyFields, so each MyFields object keeps its own
        ''' bindings. Assigning a Field on one instance does not change another instance's holder.
        ''' </summary>
        Private _Num_me As UAUADODB.Field
        Private _NumMDFe_me As UAUADODB.Field
        Private _DataEmis_me As UAUADODB.Field
        Private _DataViagem_me As UAUADODB.Field
        Private _NumMnf_me As UAUADODB.Field
        Private _Serie_me As UAUADODB.Field
        Private _TipoEmitente_me As UAUADODB.Field
        Private _TipoTransportador_me As UAUADODB.Field
        Private _UFDescarregamento_me As UAUADODB.Field
        Private _CodNacaoDescarregamento_me As UAUADODB.Field
        Private _UFEmitente_me As UAUADODB.Field
        Private _CodNacaoEmitente_me As UAUADODB.Field
        Private _NumBrrLogBrr_me As UAUADODB.Field
        Private _NumLogrLogBrr_me As UAUADODB.Field
        Private _NumEnd_me As UAUADODB.Field
        Private _Compl_me As UAUADODB.Field
        Private _CNPJ_me As UAUADODB.Field
        Private _TipoPes_me As UAUADODB.Field
        Private _InscrEst_me As UAUADODB.Field
        Private _RNTRC_me As UAUADODB.Field
        Private _CodAgendPorto_me As UAUADODB.Field
        Private _CodigoInternoVeiculo_me As UAUADODB.Field
        Private _PlacaVeiculo_me As UAUADODB.Field
        Private _RenavanVeiculo_me As UAUADODB.Field
        Private _TaraVeiculo_me As UAUADODB.Field
        Private _CapacidadeKGVeiculo_me As UAUADODB.Field
        Private _CapacidadeM3Veiculo_me As UAUADODB.Field
        Private _TipoCarroceria_me As UAUADODB.Field
        Private _TipoRodado_me As UAUADODB.Field
        Private _ProprietarioNaoEhEmitente_me As UAUADODB.Field
        Private _RNTRCProprietario_me As UAUADODB.Field
        Private _TipoProprietario_me As UAUADODB.Field
        Private _CodPesProprietario_me As UAUADODB.Field
        Private _ChaveMDFe_me As UAUADODB.Field
        Private _Situacao_me As UAUADODB.Field
        Private _TotalNFe_me As UAUADODB.Field
        Private _ValorTotalMDFe_me As UAUADODB.Field
        Private _CodigoUnidadeMedida_me As UAUADODB.Field
        Private _PesoTotalCarga_me As UAUADODB.Field
        Private _InfoAdicionaisFisco_me As UAUADODB.Field
        Private _InfoAdicionaisContribuinte_me As UAUADODB.Field
        ''' <summary>
        ''' _XML_me is a UAUADODB.Field like every other holder. The holder type says nothing about
        ''' the column's data, so no conversion of its value to text or XML is done here.
        ''' </summary>
        Private _XML_me As UAUADODB.Field
        Private _DataCadastro_me As UAUADODB.Field
        Private _UsrCad_me As UAUADODB.Field
        Private _IdRegistro_me As UAUADODB.Field
        Private _CodigoOrgaoRecepcao_me As UAUADODB.Field
        Private _TipoAmbiente_me As UAUADODB.Field
        Private _TipoEvento_me As UAUADODB.Field
        Private _ReciboEntrega_me As UAUADODB.Field
        Private _ObsMDFe_me As UAUADODB.Field
        Private _NumLote_me As UAUADODB.Field
        Private _UFVeiculo_me As UAUADODB.Field
        Private _CodNacaoVeiculo_me As UAUADODB.Field
        Private _JustificativaCancelamento_me As UAUADODB.Field
        Private _ReciboEntregaEvento_me As UAUADODB.Field
        Private _UFCarregamento_me As UAUADODB.Field
        Private _CodNacaoCarregamento_me As UAUADODB.Field
        Private _ProtocoloAutorizacao_me As UAUADODB.Field
        Private _CategoriaCombVeicular_me As UAUADODB.Field
        ''' <summary>
        ''' The trailer holders begin here and follow the trailer constants one for one, eight in
        ''' all. The holder list therefore ends exactly where the constant list ends.
        ''' </summary>
        Private _CodigoInternoVeiculoReboque_me As UAUADODB.Field
        Private _PlacaVeiculoReboque_me As UAUADODB.Field
        Private _RenavanVeiculoReboque_me As UAUADODB.Field
        Private _TaraVeiculoReboque_me As UAUADODB.Field
        Private _CapacidadeKGVeiculoReboque_me As UAUADODB.Field
        Private _CapacidadeM3VeiculoReboque_me As UAUADODB.Field
        Private _UFVeiculoReboque_me As UAUADODB.Field
        Private _TipoCarroceriaReboque_me As UAUADODB.Field

        ''' <summary>
        ''' These properties only pass values through. The setter stores the Field reference and
        ''' checks nothing: not for Nothing, and not whether the Field belongs to the column the
        ''' property is named after. Neither accessor reads or writes the column's value, so
        ''' assigning here only changes which Field the holder points to.
        ''' </summary>
        Public Property Empresa_me() As UAUADODB.Field
            Get
                ' Nothing is looked up on first access, and the getter may return Nothing. Callers
                ' that can run before binding must test the result before using it.
                Return _Empresa_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Overwrites the previous reference without disposing, closing or comparing it.
                ' Assigning the same Field again has no further effect, and assigning Nothing
                ' returns the holder to its unbound state.
                _Empresa_me = value
            End Set
        End Property

        ''' <summary>
        ''' Property names equal the column strings, so NameOf(Num_me) gives the same text as
        ''' ColumnNames.Num_me. Renaming either one requires renaming the other to keep them in
        ''' step.
        ''' </summary>
        Public Property Num_me() As UAUADODB.Field
            Get
                Return _Num_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_me = value
            End Set
        End Property

        Public Property NumMDFe_me() As UAUADODB.Field
            Get
                Return _NumMDFe_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumMDFe_me = value
            End Set
        End Property

        Public Property DataEmis_me() As UAUADODB.Field
            Get
                Return _DataEmis_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' No type check runs, so a Field for any column, date or not, can be stored here.
                ' The DataEmis_me property would then expose that other column's value under this
                ' name.
                _DataEmis_me = value
            End Set
        End Property

        Public Property DataViagem_me() As UAUADODB.Field
            Get
                Return _DataViagem_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataViagem_me = value
            End Set
        End Property

        Public Property NumMnf_me() As UAUADODB.Field
            Get
                Return _NumMnf_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumMnf_me = value
            End Set
        End Property

        Public Property Serie_me() As UAUADODB.Field
            Get
                Return _Serie_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Serie_me = value
            End Set
        End Property

        Public Property TipoEmitente_me() As UAUADODB.Field
            Get
                Return _TipoEmitente_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoEmitente_me = value
            End Set
        End Property

        Public Property TipoTransportador_me() As UAUADODB.Field
            Get
                Return _TipoTransportador_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoTransportador_me = value
            End Set
        End Property

        Public Property UFDescarregamento_me() As UAUADODB.Field
            Get
                Return _UFDescarregamento_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UFDescarregamento_me = value
            End Set
        End Property

        Public Property CodNacaoDescarregamento_me() As UAUADODB.Field
            Get
                Return _CodNacaoDescarregamento_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodNacaoDescarregamento_me = value
            End Set
        End Property

        ''' <summary>
        ''' UFEmitente_me and CodNacaoEmitente_me are bound independently. Setting one never sets
        ''' its paired CodNacao holder, so both must be assigned.
        ''' </summary>
        Public Property UFEmitente_me() As UAUADODB.Field
            Get
                Return _UFEmitente_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UFEmitente_me = value
            End Set
        End Property

        Public Property CodNacaoEmitente_me() As UAUADODB.Field
            Get
                Return _CodNacaoEmitente_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodNacaoEmitente_me = value
            End Set
        End Property

        Public Property NumBrrLogBrr_me() As UAUADODB.Field
            Get
                Return _NumBrrLogBrr_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumBrrLogBrr_me = value
            End Set
        End Property

        Public Property NumLogrLogBrr_me() As UAUADODB.Field
            Get
                Return _NumLogrLogBrr_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumLogrLogBrr_me = value
            End Set
        End Property

        Public Property NumEnd_me() As UAUADODB.Field
            Get
                Return _NumEnd_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumEnd_me = value
            End Set
        End Property

        Public Property Compl_me() As UAUADODB.Field
            Get
                Return _Compl_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Compl_me = value
            End Set
        End Property

        ''' <summary>
        ''' CNPJ_me returns the Field object itself, not a formatted value. This property does no
        ''' masking or validation of the number.
        ''' </summary>
        Public Property CNPJ_me() As UAUADODB.Field
            Get
                Return _CNPJ_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CNPJ_me = value
            End Set
        End Property

        Public Property TipoPes_me() As UAUADODB.Field
            Get
                Return _TipoPes_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoPes_me = value
            End Set
        End Property

        Public Property InscrEst_me() As UAUADODB.Field
            Get
                Return _InscrEst_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _InscrEst_me = value
            End Set
        End Property

        Public Property RNTRC_me() As UAUADODB.Field
            Get
                Return _RNTRC_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _RNTRC_me = value
            End Set
        End Property

        Public Property CodAgendPorto_me() As UAUADODB.Field
            Get
                Return _CodAgendPorto_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodAgendPorto_me = value
            End Set
        End Property

        ''' <summary>
        ''' CodigoInternoVeiculo_me holds only the main vehicle's Field.
        ''' CodigoInternoVeiculoReboque_me is a separate holder, so binding one leaves the other
        ''' unchanged.
        ''' </summary>
        Public Property CodigoInternoVeiculo_me() As UAUADODB.Field
            Get
                Return _CodigoInternoVeiculo_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodigoInternoVeiculo_me = value
            End Set
        End Property
    End Class

#End Region

End Class
