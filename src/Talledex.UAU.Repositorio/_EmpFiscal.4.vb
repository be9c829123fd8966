' Declares three helpers nested in _EmpFiscal: WhereClause, which supplies one WhereParameter per
' column; MyFields, a private holder of UAUADODB.Field references, one per column; and
' ColumnNames, string constants that spell the column names. For each column property, WhereClause
' first reaches the TearOff property, which builds a TearOffWhereParameter on first use. It then
' asks that tear-off for the column's parameter and caches the answer in a private field, so later
' reads return the same object and any condition already set on it is kept. No call order is
' required, because whichever column property is read first also creates the tear-off.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _EmpFiscal
    Inherits SqlClientEntity

#Region "Where Clause"
    <ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' Only stores the entity passed in, with no check for Nothing. The tear-off and every
        ''' cached parameter therefore stay Nothing until a property is first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the TearOffWhereParameter on first read, giving it this WhereClause, and returns
        ''' that same instance on every later read of this object. Every column property below goes
        ''' through here, so reading any one of them is enough to build it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Nothing is the only sign that the tear-off has not been built yet. Within this
                ' class, only this getter assigns _tearOff.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "Where Clause"
        ''' <summary>
        ''' Returns the Empresa_efisc filter. On the first read _Empresa_efisc_W is Nothing, so
        ''' TearOff, built now if needed, supplies the parameter and it is stored. On the second
        ''' read the branch is skipped and the stored object comes back, so a value set on it
        ''' earlier is still there.
        ''' </summary>
        Public ReadOnly Property Empresa_efisc() As WhereParameter
            Get
                If _Empresa_efisc_W Is Nothing Then
                    ' Stores whatever reference the tear-off returns. If that is Nothing, the
                    ' field stays Nothing and the next read asks the tear-off again; otherwise the
                    ' tear-off is not consulted for this column again.
                    _Empresa_efisc_W = TearOff.Empresa_efisc
                End If
                Return _Empresa_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same lazy cache as Empresa_efisc, backed by _RegTributario_efisc_W. Two reads
        ''' from one WhereClause return one shared parameter object.
        ''' </summary>
        Public ReadOnly Property RegTributario_efisc() As WhereParameter
            Get
                If _RegTributario_efisc_W Is Nothing Then
                    _RegTributario_efisc_W = TearOff.RegTributario_efisc
                End If
                Return _RegTributario_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the IdentificadorSCP_efisc parameter in _IdentificadorSCP_efisc_W. The first read
        ''' builds the tear-off if no other property has built it yet.
        ''' </summary>
        Public ReadOnly Property IdentificadorSCP_efisc() As WhereParameter
            Get
                If _IdentificadorSCP_efisc_W Is Nothing Then
                    _IdentificadorSCP_efisc_W = TearOff.IdentificadorSCP_efisc
                End If
                Return _IdentificadorSCP_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the TipoEscrituracao_efisc parameter in its own field. A condition set through
        ''' one reference is seen through every later read of this property on the same WhereClause.
        ''' </summary>
        Public ReadOnly Property TipoEscrituracao_efisc() As WhereParameter
            Get
                If _TipoEscrituracao_efisc_W Is Nothing Then
                    _TipoEscrituracao_efisc_W = TearOff.TipoEscrituracao_efisc
                End If
                Return _TipoEscrituracao_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the BuscaReceitaSPED_efisc parameter. This property and the tear-off both hand
        ''' out the parameter, but callers here only ever get the cached copy once it is set.
        ''' </summary>
        Public ReadOnly Property BuscaReceitaSPED_efisc() As WhereParameter
            Get
                If _BuscaReceitaSPED_efisc_W Is Nothing Then
                    _BuscaReceitaSPED_efisc_W = TearOff.BuscaReceitaSPED_efisc
                End If
                Return _BuscaReceitaSPED_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the ReceitaValFuturoSPED_efisc parameter in _ReceitaValFuturoSPED_efisc_W, using
        ''' the same check-then-assign steps as the properties above.
        ''' </summary>
        Public ReadOnly Property ReceitaValFuturoSPED_efisc() As WhereParameter
            Get
                If _ReceitaValFuturoSPED_efisc_W Is Nothing Then
                    _ReceitaValFuturoSPED_efisc_W = TearOff.ReceitaValFuturoSPED_efisc
                End If
                Return _ReceitaValFuturoSPED_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the CodigoArb_efisc parameter. If the cache field is renamed, the test, the
        ''' assignment and the return below must all change together, or the getter will read one
        ''' field and fill another.
        ''' </summary>
        Public ReadOnly Property CodigoArb_efisc() As WhereParameter
            Get
                If _CodigoArb_efisc_W Is Nothing Then
                    _CodigoArb_efisc_W = TearOff.CodigoArb_efisc
                End If
                Return _CodigoArb_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the CodigoCMC_efisc parameter. The getter has no side effect beyond filling its
        ''' own field and, on the very first property read, _tearOff.
        ''' </summary>
        Public ReadOnly Property CodigoCMC_efisc() As WhereParameter
            Get
                If _CodigoCMC_efisc_W Is Nothing Then
                    _CodigoCMC_efisc_W = TearOff.CodigoCMC_efisc
                End If
                Return _CodigoCMC_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumApiEntrada_efisc parameter in _NumApiEntrada_efisc_W, supplied by the
        ''' tear-off member with the same name.
        ''' </summary>
        Public ReadOnly Property NumApiEntrada_efisc() As WhereParameter
            Get
                If _NumApiEntrada_efisc_W Is Nothing Then
                    _NumApiEntrada_efisc_W = TearOff.NumApiEntrada_efisc
                End If
                Return _NumApiEntrada_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the NumApiSaida_efisc parameter. The column name matches the tear-off member, so
        ''' adding a column here also needs a member of that name on TearOffWhereParameter.
        ''' </summary>
        Public ReadOnly Property NumApiSaida_efisc() As WhereParameter
            Get
                If _NumApiSaida_efisc_W Is Nothing Then
                    _NumApiSaida_efisc_W = TearOff.NumApiSaida_efisc
                End If
                Return _NumApiSaida_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the PorcCreditoSimplesNacional_efisc parameter, following the same first-read
        ''' rule: fetch from the tear-off only while the field is Nothing.
        ''' </summary>
        Public ReadOnly Property PorcCreditoSimplesNacional_efisc() As WhereParameter
            Get
                If _PorcCreditoSimplesNacional_efisc_W Is Nothing Then
                    _PorcCreditoSimplesNacional_efisc_W = TearOff.PorcCreditoSimplesNacional_efisc
                End If
                Return _PorcCreditoSimplesNacional_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the IndObrigatoriedadeECD_efisc parameter in _IndObrigatoriedadeECD_efisc_W.
        ''' </summary>
        Public ReadOnly Property IndObrigatoriedadeECD_efisc() As WhereParameter
            Get
                If _IndObrigatoriedadeECD_efisc_W Is Nothing Then
                    _IndObrigatoriedadeECD_efisc_W = TearOff.IndObrigatoriedadeECD_efisc
                End If
                Return _IndObrigatoriedadeECD_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the EnviarEFDReinf_efisc parameter. Like the other caches, it lives as long as
        ''' this WhereClause, and a new WhereClause starts with every cache empty.
        ''' </summary>
        Public ReadOnly Property EnviarEFDReinf_efisc() As WhereParameter
            Get
                If _EnviarEFDReinf_efisc_W Is Nothing Then
                    _EnviarEFDReinf_efisc_W = TearOff.EnviarEFDReinf_efisc
                End If
                Return _EnviarEFDReinf_efisc_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the DataInicioValidadeReinf_efisc parameter. Its first read can be the one that
        ''' creates the shared tear-off if no other property was read before it.
        ''' </summary>
        Public ReadOnly Property DataInicioValidadeReinf_efisc() As WhereParameter
            Get
                If _DataInicioValidadeReinf_efisc_W Is Nothing Then
                    _DataInicioValidadeReinf_efisc_W = TearOff.DataInicioValidadeReinf_efisc
                End If
                Return _DataInicioValidadeReinf_efisc_W
            End Get
        End Property


        ''' <summary>
        ''' These fields start as Nothing. The getters above fill the matching field on first read
        ''' and return that same object afterwards, so the fields act as a per-instance cache keyed
        ''' by column.
        ''' </summary>
        Private _Empresa_efisc_W As WhereParameter = Nothing
        Private _RegTributario_efisc_W As WhereParameter = Nothing
        Private _IdentificadorSCP_efisc_W As WhereParameter = Nothing
        Private _TipoEscrituracao_efisc_W As WhereParameter = Nothing
        Private _BuscaReceitaSPED_efisc_W As WhereParameter = Nothing
        Private _ReceitaValFuturoSPED_efisc_W As WhereParameter = Nothing
        Private _CodigoArb_efisc_W As WhereParameter = Nothing
        Private _CodigoCMC_efisc_W As WhereParameter = Nothing
        Private _NumApiEntrada_efisc_W As WhereParameter = Nothing
        Private _NumApiSaida_efisc_W As WhereParameter = Nothing
        Private _PorcCreditoSimplesNacional_efisc_W As WhereParameter = Nothing
        Private _IndObrigatoriedadeECD_efisc_W As WhereParameter = Nothing
        Private _EnviarEFDReinf_efisc_W As WhereParameter = Nothing
        Private _DataInicioValidadeReinf_efisc_W As WhereParameter = Nothing
        Private _TipoAmbienteReinf_efisc_W As WhereParameter = Nothing
        Private _ContabilizaPagadora_efisc_W As WhereParameter = Nothing
        Private _TipoContribuinteICMS_efisc_W As WhereParameter = Nothing
        Private _NumApiEntradaServ_efisc_W As WhereParameter = Nothing
        Private _NumApiSaidaServ_efisc_W As WhereParameter = Nothing
        Private _SerieNFSaidaServ_efisc_W As WhereParameter = Nothing
        Private _CriarDocFiscalProcApuracao_efisc_W As WhereParameter = Nothing
        Private _EspecieDocFiscalProcApuracao_efisc_W As WhereParameter = Nothing
        Private _GerarGuiaTributoApuracao_efisc_W As WhereParameter = Nothing
        Private _ParcelarPagamentoApuracao_efisc_W As WhereParameter = Nothing
        Private _QtdeParcelasPgtoApuracao_efisc_W As WhereParameter = Nothing
        Private _ValorMinimoPgtoApuracao_efisc_W As WhereParameter = Nothing
        Private _SerieNFEntradaServ_efisc_W As WhereParameter = Nothing
        Private _ValorMinimoPgtoRET_efisc_W As WhereParameter = Nothing
        Private _CalculoICMSDesonerado_efisc_W As WhereParameter = Nothing
#End Region	'Where Clause

        ''' <summary>
        ''' Holds the entity given to the constructor. Within this class it is only stored, never
        ''' read.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Built lazily by the TearOff getter and shared by all column properties of this
        ''' WhereClause, so every cached parameter comes from one tear-off.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region	'WhereClause

#Region "MyFields"
    ''' <summary>
    ''' Private to _EmpFiscal, so only code of that class can reach these Field slots. Each property
    ''' holds one UAUADODB.Field reference for the column of the same name.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Plain get and set with no check or conversion. It returns Nothing until some code
        ''' assigns a Field, and assigning Nothing clears the slot.
        ''' </summary>
        Public Property Empresa_efisc() As UAUADODB.Field
            Get
                Return Me._Empresa_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Empresa_efisc = value
            End Set
        End Property

        ''' <summary>
        ''' Same plain accessor pair, backed by _RegTributario_efisc. Reading it before assignment
        ''' yields Nothing.
        ''' </summary>
        Public Property RegTributario_efisc() As UAUADODB.Field
            Get
                Return Me._RegTributario_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._RegTributario_efisc = value
            End Set
        End Property

        Public Property IdentificadorSCP_efisc() As UAUADODB.Field
            Get
                Return Me._IdentificadorSCP_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._IdentificadorSCP_efisc = value
            End Set
        End Property

        Public Property TipoEscrituracao_efisc() As UAUADODB.Field
            Get
                Return Me._TipoEscrituracao_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._TipoEscrituracao_efisc = value
            End Set
        End Property

        Public Property BuscaReceitaSPED_efisc() As UAUADODB.Field
            Get
                Return Me._BuscaReceitaSPED_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._BuscaReceitaSPED_efisc = value
            End Set
        End Property

        Public Property ReceitaValFuturoSPED_efisc() As UAUADODB.Field
            Get
                Return Me._ReceitaValFuturoSPED_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ReceitaValFuturoSPED_efisc = value
            End Set
        End Property

        ''' <summary>
        ''' Stores and returns the Field reference as given, so the Field object's own state is what
        ''' callers see.
        ''' </summary>
        Public Property CodigoArb_efisc() As UAUADODB.Field
            Get
                Return Me._CodigoArb_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodigoArb_efisc = value
            End Set
        End Property

        Public Property CodigoCMC_efisc() As UAUADODB.Field
            Get
                Return Me._CodigoCMC_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodigoCMC_efisc = value
            End Set
        End Property

        Public Property NumApiEntrada_efisc() As UAUADODB.Field
            Get
                Return Me._NumApiEntrada_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumApiEntrada_efisc = value
            End Set
        End Property

        Public Property NumApiSaida_efisc() As UAUADODB.Field
            Get
                Return Me._NumApiSaida_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumApiSaida_efisc = value
            End Set
        End Property

        Public Property PorcCreditoSimplesNacional_efisc() As UAUADODB.Field
            Get
                Return Me._PorcCreditoSimplesNacional_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcCreditoSimplesNacional_efisc = value
            End Set
        End Property

        Public Property IndObrigatoriedadeECD_efisc() As UAUADODB.Field
            Get
                Return Me._IndObrigatoriedadeECD_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._IndObrigatoriedadeECD_efisc = value
            End Set
        End Property

        Public Property EnviarEFDReinf_efisc() As UAUADODB.Field
            Get
                Return Me._EnviarEFDReinf_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._EnviarEFDReinf_efisc = value
            End Set
        End Property

        ''' <summary>
        ''' Stores the Field for DataInicioValidadeReinf_efisc. Any conversion of its value is left
        ''' to whoever reads the Field.
        ''' </summary>
        Public Property DataInicioValidadeReinf_efisc() As UAUADODB.Field
            Get
                Return Me._DataInicioValidadeReinf_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataInicioValidadeReinf_efisc = value
            End Set
        End Property

        ''' <summary>
        ''' From here to the end of this class, each property is backed by a field of the same name
        ''' with an underscore prefix, following the same pattern as the earlier properties.
        ''' </summary>
        Public Property TipoAmbienteReinf_efisc() As UAUADODB.Field
            Get
                Return Me._TipoAmbienteReinf_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._TipoAmbienteReinf_efisc = value
            End Set
        End Property

        Public Property ContabilizaPagadora_efisc() As UAUADODB.Field
            Get
                Return Me._ContabilizaPagadora_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ContabilizaPagadora_efisc = value
            End Set
        End Property

        Public Property TipoContribuinteICMS_efisc() As UAUADODB.Field
            Get
                Return Me._TipoContribuinteICMS_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._TipoContribuinteICMS_efisc = value
            End Set
        End Property

        Public Property NumApiEntradaServ_efisc() As UAUADODB.Field
            Get
                Return Me._NumApiEntradaServ_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumApiEntradaServ_efisc = value
            End Set
        End Property

        Public Property NumApiSaidaServ_efisc() As UAUADODB.Field
            Get
                Return Me._NumApiSaidaServ_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumApiSaidaServ_efisc = value
            End Set
        End Property

        Public Property SerieNFSaidaServ_efisc() As UAUADODB.Field
            Get
                Return Me._SerieNFSaidaServ_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._SerieNFSaidaServ_efisc = value
            End Set
        End Property

        Public Property CriarDocFiscalProcApuracao_efisc() As UAUADODB.Field
            Get
                Return Me._CriarDocFiscalProcApuracao_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CriarDocFiscalProcApuracao_efisc = value
            End Set
        End Property

        Public Property EspecieDocFiscalProcApuracao_efisc() As UAUADODB.Field
            Get
                Return Me._EspecieDocFiscalProcApuracao_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._EspecieDocFiscalProcApuracao_efisc = value
            End Set
        End Property

        Public Property GerarGuiaTributoApuracao_efisc() As UAUADODB.Field
            Get
                Return Me._GerarGuiaTributoApuracao_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._GerarGuiaTributoApuracao_efisc = value
            End Set
        End Property

        Public Property ParcelarPagamentoApuracao_efisc() As UAUADODB.Field
            Get
                Return Me._ParcelarPagamentoApuracao_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ParcelarPagamentoApuracao_efisc = value
            End Set
        End Property

        Public Property QtdeParcelasPgtoApuracao_efisc() As UAUADODB.Field
            Get
                Return Me._QtdeParcelasPgtoApuracao_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._QtdeParcelasPgtoApuracao_efisc = value
            End Set
        End Property

        Public Property ValorMinimoPgtoApuracao_efisc() As UAUADODB.Field
            Get
                Return Me._ValorMinimoPgtoApuracao_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValorMinimoPgtoApuracao_efisc = value
            End Set
        End Property

        Public Property SerieNFEntradaServ_efisc() As UAUADODB.Field
            Get
                Return Me._SerieNFEntradaServ_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._SerieNFEntradaServ_efisc = value
            End Set
        End Property

        Public Property ValorMinimoPgtoRET_efisc() As UAUADODB.Field
            Get
                Return Me._ValorMinimoPgtoRET_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValorMinimoPgtoRET_efisc = value
            End Set
        End Property

        ''' <summary>
        ''' Last accessor pair, backed by _CalculoICMSDesonerado_efisc. It keeps the reference only
        ''' and does no validation.
        ''' </summary>
        Public Property CalculoICMSDesonerado_efisc() As UAUADODB.Field
            Get
                Return Me._CalculoICMSDesonerado_efisc
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CalculoICMSDesonerado_efisc = value
            End Set
        End Property

        ''' <summary>
        ''' Backing storage for the properties above. Each field is Nothing until its setter runs.
        ''' </summary>
        Private _Empresa_efisc As UAUADODB.Field
        Private _RegTributario_efisc As UAUADODB.Field
        Private _IdentificadorSCP_efisc As UAUADODB.Field
        Private _TipoEscrituracao_efisc As UAUADODB.Field
        Private _BuscaReceitaSPED_efisc As UAUADODB.Field
        Private _ReceitaValFuturoSPED_efisc As UAUADODB.Field
        Private _CodigoArb_efisc As UAUADODB.Field
        Private _CodigoCMC_efisc As UAUADODB.Field
        Private _NumApiEntrada_efisc As UAUADODB.Field
        Private _NumApiSaida_efisc As UAUADODB.Field
        Private _PorcCreditoSimplesNacional_efisc As UAUADODB.Field
        Private _IndObrigatoriedadeECD_efisc As UAUADODB.Field
        Private _EnviarEFDReinf_efisc As UAUADODB.Field
        Private _DataInicioValidadeReinf_efisc As UAUADODB.Field
        Private _TipoAmbienteReinf_efisc As UAUADODB.Field
        Private _ContabilizaPagadora_efisc As UAUADODB.Field
        Private _TipoContribuinteICMS_efisc As UAUADODB.Field
        Private _NumApiEntradaServ_efisc As UAUADODB.Field
        Private _NumApiSaidaServ_efisc As UAUADODB.Field
        Private _SerieNFSaidaServ_efisc As UAUADODB.Field
        Private _CriarDocFiscalProcApuracao_efisc As UAUADODB.Field
        Private _EspecieDocFiscalProcApuracao_efisc As UAUADODB.Field
        Private _GerarGuiaTributoApuracao_efisc As UAUADODB.Field
        Private _ParcelarPagamentoApuracao_efisc As UAUADODB.Field
        Private _QtdeParcelasPgtoApuracao_efisc As UAUADODB.Field
        Private _ValorMinimoPgtoApuracao_efisc As UAUADODB.Field
        Private _SerieNFEntradaServ_efisc As UAUADODB.Field
        Private _ValorMinimoPgtoRET_efisc As UAUADODB.Field
        Private _CalculoICMSDesonerado_efisc As UAUADODB.Field
    End Class
#End Region	'MyFields

#Region "ColumnNames"
    ''' <summary>
    ''' ComVisible(False) leaves this class out of what is exposed to COM clients, even though the
    ''' enclosing assembly uses COM interop.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value equals its own member name, so code can refer to a column through
        ''' ColumnNames instead of typing the string. Because VB inlines Const values at compile
        ''' time, changing a value here does not reach callers in other assemblies until they are
        ''' rebuilt.
        ''' </summary>
        Public Const Empresa_efisc As String = "Empresa_efisc"
        Public Const RegTributario_efisc As String = "RegTributario_efisc"
        Public Const IdentificadorSCP_efisc As String = "IdentificadorSCP_efisc"
        Public Const TipoEscrituracao_efisc As String = "TipoEscrituracao_efisc"
        Public Const BuscaReceitaSPED_efisc As String = "BuscaReceitaSPED_efisc"
        Public Const ReceitaValFuturoSPED_efisc As String = "ReceitaValFuturoSPED_efisc"
        Public Const CodigoArb_efisc As String = "CodigoArb_efisc"
        Public Const CodigoCMC_efisc As String = "CodigoCMC_efisc"
        Public Const NumApiEntrada_efisc As String = "NumApiEntrada_efisc"
        Public Const NumApiSaida_efisc As String = "NumApiSaida_efisc"
        Public Const PorcCreditoSimplesNacional_efisc As String = "PorcCreditoSimplesNacional_efisc"
        Public Const IndObrigatoriedadeECD_efisc As String = "IndObrigatoriedadeECD_efisc"
        Public Const EnviarEFDReinf_efisc As String = "EnviarEFDReinf_efisc"
        Public Const DataInicioValidadeReinf_efisc As String = "DataInicioValidadeReinf_efisc"
        ''' <summary>
        ''' Renaming a database column means changing the string value here; the member name can
        ''' stay the same so that callers still compile.
        ''' </summary>
        Public Const TipoAmbienteReinf_efisc As String = "TipoAmbienteReinf_efisc"
        Public Const ContabilizaPagadora_efisc As String = "ContabilizaPagadora_efisc"
        Public Const TipoContribuinteICMS_efisc As String = "TipoContribuinteICMS_efisc"
        Public Const NumApiEntradaServ_efisc As String = "NumApiEntradaServ_efisc"
        Public Const NumApiSaidaServ_efisc As String = "NumApiSaidaServ_efisc"
        Public Const SerieNFSaidaServ_efisc As String = "SerieNFSaidaServ_efisc"
        Public Const CriarDocFiscalProcApuracao_efisc As String = "CriarDocFiscalProcApuracao_efisc"
        Public Const EspecieDocFiscalProcApuracao_efisc As String = "EspecieDocFiscalProcApuracao_efisc"
        Public Const GerarGuiaTributoApuracao_efisc As String = "GerarGuiaTributoApuracao_efisc"
        Public Const ParcelarPagamentoApuracao_efisc As String = "ParcelarPagamentoApuracao_efisc"
        Public Const QtdeParcelasPgtoApuracao_efisc As String = "QtdeParcelasPgtoApuracao_efisc"
        Public Const ValorMinimoPgtoApuracao_efisc As String = "ValorMinimoPgtoApuracao_efisc"
        Public Const SerieNFEntradaServ_efisc As String = "SerieNFEntradaServ_efisc"
        Public Const ValorMinimoPgtoRET_efisc As String = "ValorMinimoPgtoRET_efisc"
        ''' <summary>
        ''' This is the last column constant; the list runs in the same order as the MyFields
        ''' properties above.
        ''' </summary>
        Public Const CalculoICMSDesonerado_efisc As String = "CalculoICMSDesonerado_efisc"
    End Class
#End Region	'ColumnNames

    Partial Public Class EmpFiscalColumnNames
    End Class
End Class
