' Builds two kinds of query helpers for an entity: equality filters on columns, and aggregate
' parameters on columns. Each where tear-off property, when read, creates an Equal WhereParameter
' for one column and registers it on the entity's Query against its QuerySource. So reading a
' property is itself the act of adding a filter. AggregateClause keeps the business entity from
' its constructor and creates one TearOffAggregateParameter on first use. It then caches each
' column's AggregateParameter in its own field the first time it is asked for. Callers should
' treat where properties as commands that add conditions, and aggregate properties as lookups that
' repeat the same result within one clause instance.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's class"

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Every read of this property builds a new equality condition on
            ''' ValTotBaseIPI_infep and appends it to the entity's query. Reading it twice
            ''' appends two conditions, so a caller should read it once into a variable and work
            ''' with that. The other properties in this class follow the same pattern.
            ''' </summary>
            Public ReadOnly Property ValTotBaseIPI_infep() As WhereParameter
                Get
                    ' The column name string and the Parameters member must name the same
                    ' column. Renaming one without the other makes the condition's name
                    ' disagree with the parameter it carries.
                    Dim where As WhereParameter = New WhereParameter("ValTotBaseIPI_infep", Parameters.ValTotBaseIPI_infep, WhereParameter.Operand.Equal)
                    ' The condition is registered against the entity's QuerySource before it
                    ' is returned. So it is part of the query even if the caller discards the
                    ' returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The condition was registered above, so returning it only gives the caller a
                    ' handle to it; dropping the return value does not take the filter out of the
                    ' query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as ValTotBaseIPI_infep: each read appends a new equality condition
            ''' on ValTotIPI_infep.
            ''' </summary>
            Public ReadOnly Property ValTotIPI_infep() As WhereParameter
                Get
                    ' The column name and its Parameters member are paired by hand, as in
                    ' ValTotBaseIPI_infep. The operand passed here is always Equal, so this getter
                    ' builds only an equality test.
                    Dim where As WhereParameter = New WhereParameter("ValTotIPI_infep", Parameters.ValTotIPI_infep, WhereParameter.Operand.Equal)
                    ' Reading ValTotIPI_infep twice in one expression, for example once to test it
                    ' and once to log it, registers two identical Equal conditions on the same
                    ' column.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same add-on-read rule. Example: three reads inside a loop leave three Equal
            ''' conditions on ValTotOutrasIPI_infep in the query, not one.
            ''' </summary>
            Public ReadOnly Property ValTotOutrasIPI_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotOutrasIPI_infep", Parameters.ValTotOutrasIPI_infep, WhereParameter.Operand.Equal)
                    ' The entity is reached through the clause that owns this tear-off, so the
                    ' condition goes to that clause's entity and to no other.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Compares ValTotIsentaIPI_infep against Parameters.ValTotIsentaIPI_infep. The value
            ''' tested comes from that parameter, because the property takes no argument.
            ''' </summary>
            Public ReadOnly Property ValTotIsentaIPI_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotIsentaIPI_infep", Parameters.ValTotIsentaIPI_infep, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both read from the entity at the moment of the
                    ' read, so the condition attaches to whatever source the entity holds at that
                    ' time.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on NumMscPlc_infep on each read. Reading this, AnoPlc_infep
            ''' and ContaPlc_infep once each adds three conditions, one per column.
            ''' </summary>
            Public ReadOnly Property NumMscPlc_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumMscPlc_infep", Parameters.NumMscPlc_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AnoPlc_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AnoPlc_infep", Parameters.AnoPlc_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on ContaPlc_infep each time it is read. Nothing in the
            ''' getter checks whether such a condition is already there.
            ''' </summary>
            Public ReadOnly Property ContaPlc_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaPlc_infep", Parameters.ContaPlc_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' From here the properties cover the CBS and IBS columns. Each one still appends a
            ''' fresh condition on every read.
            ''' </summary>
            Public ReadOnly Property STCBS_infep() As WhereParameter
                Get
                    ' Adds an Equal condition on STCBS_infep on each read, with
                    ' Parameters.STCBS_infep as the value compared.
                    Dim where As WhereParameter = New WhereParameter("STCBS_infep", Parameters.STCBS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumSTCBS_infep gets its own condition on each read. Filtering on both STCBS_infep
            ''' and NumSTCBS_infep means reading each property, which adds two separate conditions.
            ''' </summary>
            Public ReadOnly Property NumSTCBS_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumSTCBS_infep", Parameters.NumSTCBS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on ClassTribCBS_infep. The returned object is the same one
            ''' that was just registered.
            ''' </summary>
            Public ReadOnly Property ClassTribCBS_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ClassTribCBS_infep", Parameters.ClassTribCBS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same rule for NumCTCBS_infep: one new Equal condition on each read.
            ''' </summary>
            Public ReadOnly Property NumCTCBS_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCTCBS_infep", Parameters.NumCTCBS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on PorcCBS_infep on each read. Example: reading
            ''' PorcCBS_infep and then PorcCBSEfetiva_infep adds two conditions on two different
            ''' columns, not one condition covering both.
            ''' </summary>
            Public ReadOnly Property PorcCBS_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcCBS_infep", Parameters.PorcCBS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCBSEfetiva_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcCBSEfetiva_infep", Parameters.PorcCBSEfetiva_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcIBSUF_infep and PorcIBSUFEfetiva_infep each map to their own column and
            ''' parameter. Reading either one adds one Equal condition.
            ''' </summary>
            Public ReadOnly Property PorcIBSUF_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcIBSUF_infep", Parameters.PorcIBSUF_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIBSUFEfetiva_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcIBSUFEfetiva_infep", Parameters.PorcIBSUFEfetiva_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on PorcIBSMunicipio_infep on each read. The Efetiva property
            ''' below is a separate column with its own getter.
            ''' </summary>
            Public ReadOnly Property PorcIBSMunicipio_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcIBSMunicipio_infep", Parameters.PorcIBSMunicipio_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIBSMunicipioEfetiva_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcIBSMunicipioEfetiva_infep", Parameters.PorcIBSMunicipioEfetiva_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on ValBaseCBSIBS_infep on each read, compared against
            ''' Parameters.ValBaseCBSIBS_infep.
            ''' </summary>
            Public ReadOnly Property ValBaseCBSIBS_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValBaseCBSIBS_infep", Parameters.ValBaseCBSIBS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValCBS_infep, ValIBSUF_infep and ValIBSMunicipio_infep follow one another with the
            ''' same body. Only the column name and the Parameters member differ between them.
            ''' </summary>
            Public ReadOnly Property ValCBS_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCBS_infep", Parameters.ValCBS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIBSUF_infep() As WhereParameter
                Get
                    ' Like its neighbours, this registers against the QuerySource the entity holds
                    ' at the moment of the read, not at the moment the tear-off was created.
                    Dim where As WhereParameter = New WhereParameter("ValIBSUF_infep", Parameters.ValIBSUF_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIBSMunicipio_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIBSMunicipio_infep", Parameters.ValIBSMunicipio_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on PorcentReducaoCBS_infep on each read.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoCBS_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcentReducaoCBS_infep", Parameters.PorcentReducaoCBS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last where getter in the class and follows the same rule: each read adds
            ''' one Equal condition on PorcentReducaoIBS_infep.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoIBS_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcentReducaoIBS_infep", Parameters.PorcentReducaoIBS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class
#End Region

    End Class
#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The entity is kept so the lazily created tear-off and the parameters it returns
        ''' refer back to the same business entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is stored as given, with no check for Nothing. The tear-off built in
            ' TearOff receives this clause, not the entity.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created on first read and then cached. Every aggregate property of
        ''' this clause therefore goes through one shared TearOffAggregateParameter instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' A Nothing field means no column parameter has been requested yet. After the
                ' first read the field never returns to Nothing, because nothing shown resets
                ' it.
                If _tearOff Is Nothing Then
                    ' Passing Me ties the tear-off to this clause instance. Another
                    ' AggregateClause on the same entity builds and caches its own tear-off.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                ' After the first read this returns the same instance, so TearOff Is TearOff is
                ' True within one clause.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where tear-off, this property caches what it gets. TearOff.Empresa_infep
        ''' is read only on the first access, and later reads return the same
        ''' AggregateParameter. Any effect of that tear-off read therefore happens at most once
        ''' per clause.
        ''' </summary>
        Public ReadOnly Property Empresa_infep() As AggregateParameter
            Get
                ' Testing for Nothing rather than using a flag means the tear-off is read
                ' again on the next access if it ever returns Nothing.
                If _Empresa_infep_W Is Nothing Then
                    ' If this is the first property read on the clause, reading TearOff here also
                    ' creates _tearOff. No separate setup call is needed before the column
                    ' getters.
                    _Empresa_infep_W = TearOff.Empresa_infep
                End If
                ' Later reads return this field directly and do not touch TearOff again, as long
                ' as the field is not Nothing.
                Return _Empresa_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Cached per clause like Empresa_infep; only the first read reaches the tear-off.
        ''' </summary>
        Public ReadOnly Property NumNfe_infep() As AggregateParameter
            Get
                If _NumNfe_infep_W Is Nothing Then
                    ' Reads TearOff.NumNfe_infep only when the field is Nothing. The order in
                    ' which the column getters are first read does not matter, because each has
                    ' its own field.
                    _NumNfe_infep_W = TearOff.NumNfe_infep
                End If
                Return _NumNfe_infep_W
            End Get
        End Property

        Public ReadOnly Property Num_infep() As AggregateParameter
            Get
                ' Num_infep and NumProd_infep use separate fields, so caching one leaves the other
                ' at Nothing until it is read.
                If _Num_infep_W Is Nothing Then
                    _Num_infep_W = TearOff.Num_infep
                End If
                Return _Num_infep_W
            End Get
        End Property

        Public ReadOnly Property NumProd_infep() As AggregateParameter
            Get
                If _NumProd_infep_W Is Nothing Then
                    _NumProd_infep_W = TearOff.NumProd_infep
                End If
                Return _NumProd_infep_W
            End Get
        End Property

        Public ReadOnly Property DescrProd_infep() As AggregateParameter
            Get
                ' The first read stores TearOff.DescrProd_infep. If that value was Nothing, the
                ' next read asks the tear-off again.
                If _DescrProd_infep_W Is Nothing Then
                    _DescrProd_infep_W = TearOff.DescrProd_infep
                End If
                Return _DescrProd_infep_W
            End Get
        End Property

        Public ReadOnly Property Unid_infep() As AggregateParameter
            Get
                ' Same check-then-fetch for Unid_infep: one tear-off read on the first access and
                ' none after that.
                If _Unid_infep_W Is Nothing Then
                    _Unid_infep_W = TearOff.Unid_infep
                End If
                Return _Unid_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Quantity column. The first read's result is cached, so every aggregate built on this
        ''' clause uses the same parameter object.
        ''' </summary>
        Public ReadOnly Property Qtde_infep() As AggregateParameter
            Get
                If _Qtde_infep_W Is Nothing Then
                    ' Example: reading Qtde_infep three times calls TearOff.Qtde_infep once. The
                    ' second and third reads return _Qtde_infep_W.
                    _Qtde_infep_W = TearOff.Qtde_infep
                End If
                Return _Qtde_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Unit value column, cached the same way as Qtde_infep.
        ''' </summary>
        Public ReadOnly Property ValUnit_infep() As AggregateParameter
            Get
                If _ValUnit_infep_W Is Nothing Then
                    ' Only the first read of ValUnit_infep reaches TearOff. The cached value is
                    ' not refreshed, even if the tear-off would later return something different.
                    _ValUnit_infep_W = TearOff.ValUnit_infep
                End If
                Return _ValUnit_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcDescProd_infep() As AggregateParameter
            Get
                ' Cached like the others. _PorcDescProd_infep_W is the only field this getter
                ' reads or writes.
                If _PorcDescProd_infep_W Is Nothing Then
                    _PorcDescProd_infep_W = TearOff.PorcDescProd_infep
                End If
                Return _PorcDescProd_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Product total column, cached the same way. Each clause instance keeps its own cache,
        ''' so two AggregateClause objects built on one entity do not share parameters.
        ''' </summary>
        Public ReadOnly Property ValTotProd_infep() As AggregateParameter
            Get
                ' Fetches from this clause's own tear-off, which is why the caches are not shared
                ' between clause instances.
                If _ValTotProd_infep_W Is Nothing Then
                    _ValTotProd_infep_W = TearOff.ValTotProd_infep
                End If
                Return _ValTotProd_infep_W
            End Get
        End Property

        ''' <summary>
        ''' One backing field per column, all starting at Nothing. A property's field stays
        ''' Nothing until that property is first read, which is how a getter tells "not yet
        ''' fetched" from "fetched".
        ''' </summary>
        Private _Empresa_infep_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Each field name is the column name with a leading underscore and a trailing _W, matching
        ''' the getters above. A new cached column getter therefore needs a field in this same form.
        ''' </summary>
        Private _NumNfe_infep_W As AggregateParameter = Nothing
        Private _Num_infep_W As AggregateParameter = Nothing
        Private _NumProd_infep_W As AggregateParameter = Nothing
        Private _DescrProd_infep_W As AggregateParameter = Nothing
        Private _Unid_infep_W As AggregateParameter = Nothing
        Private _Qtde_infep_W As AggregateParameter = Nothing
        Private _ValUnit_infep_W As AggregateParameter = Nothing
        Private _PorcDescProd_infep_W As AggregateParameter = Nothing
        Private _ValTotProd_infep_W As AggregateParameter = Nothing
        ''' <summary>
        ''' These fields follow the same rule of staying Nothing until first read. Each belongs to
        ''' the getter named by the column part of its name.
        ''' </summary>
        Private _PorcIPI_Infep_W As AggregateParameter = Nothing
        Private _ValIpi_infep_W As AggregateParameter = Nothing
        Private _IpiIncideICMS_infep_W As AggregateParameter = Nothing
        Private _PorcICMS_Infep_W As AggregateParameter = Nothing
        Private _PorcReduc_Infep_W As AggregateParameter = Nothing
        Private _ValBaseIcms_Infep_W As AggregateParameter = Nothing
        Private _ValIcmsProd_infep_W As AggregateParameter = Nothing
        Private _St_infep_W As AggregateParameter = Nothing
        Private _ClassFisc_infep_W As AggregateParameter = Nothing
        Private _ValOutras_infep_W As AggregateParameter = Nothing
        Private _ValIsenta_infep_W As AggregateParameter = Nothing
        Private _NCM_infep_W As AggregateParameter = Nothing
        Private _CFOP_infep_W As AggregateParameter = Nothing
        Private _CreditaIPI_infep_W As AggregateParameter = Nothing
        Private _PorcReducIPI_infep_W As AggregateParameter = Nothing
        Private _ValBaseIPI_infep_W As AggregateParameter = Nothing
        Private _ValOutrasIPI_infep_W As AggregateParameter = Nothing
        Private _ValIsentaIPI_infep_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Every field is declared with an explicit = Nothing, which is the same as its default
        ''' value. The initializer does not change behaviour.
        ''' </summary>
        Private _ValFrete_infep_W As AggregateParameter = Nothing
        Private _ValSeguro_infep_W As AggregateParameter = Nothing
        Private _ValDespAcess_infep_W As AggregateParameter = Nothing
        Private _ValDesconto_infep_W As AggregateParameter = Nothing
        Private _ValBaseICMSFrete_infep_W As AggregateParameter = Nothing
        Private _ValICMSFrete_infep_W As AggregateParameter = Nothing
        Private _ValOutrasFrete_infep_W As AggregateParameter = Nothing
        Private _ValIsentaFrete_infep_W As AggregateParameter = Nothing
        Private _ValBaseICMSSeguro_infep_W As AggregateParameter = Nothing
        Private _ValICMSSeguro_infep_W As AggregateParameter = Nothing
        Private _ValOutrasSeguro_infep_W As AggregateParameter = Nothing
        Private _ValIsentaSeguro_infep_W As AggregateParameter = Nothing
        Private _ValBaseICMSDespAcess_infep_W As AggregateParameter = Nothing
        Private _ValICMSDespAcess_infep_W As AggregateParameter = Nothing
        Private _ValOutrasDespAcess_infep_W As AggregateParameter = Nothing
        Private _ValIsentaDespAcess_infep_W As AggregateParameter = Nothing
        Private _ValBaseICMSSub_infep_W As AggregateParameter = Nothing
        Private _ValICMSSub_infep_W As AggregateParameter = Nothing
        Private _PorcICMSSub_infep_W As AggregateParameter = Nothing
        Private _Tipo_infep_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Each field is private to this clause, so only code inside the class can fill the cache,
        ''' through the matching getter.
        ''' </summary>
        Private _NumSTPis_infep_W As AggregateParameter = Nothing
        Private _NumSTCofins_infep_W As AggregateParameter = Nothing
        Private _ValBasePisCredito_infep_W As AggregateParameter = Nothing
        Private _PorcPisCredito_infep_W As AggregateParameter = Nothing
        Private _ValPisCredito_infep_W As AggregateParameter = Nothing
        Private _ValBaseCofinsCredito_infep_W As AggregateParameter = Nothing
        Private _PorcCofinsCredito_infep_W As AggregateParameter = Nothing
        Private _ValCofinsCredito_infep_W As AggregateParameter = Nothing
        Private _NaturezaCredito_infep_W As AggregateParameter = Nothing
        Private _STPis_infep_W As AggregateParameter = Nothing
        Private _STCofins_infep_W As AggregateParameter = Nothing
        Private _NumSTIcms_infep_W As AggregateParameter = Nothing
        Private _ValTotBaseICMS_infep_W As AggregateParameter = Nothing
        Private _ValTotICMS_infep_W As AggregateParameter = Nothing
        Private _ValTotOutras_infep_W As AggregateParameter = Nothing
        Private _ValTotIsenta_infep_W As AggregateParameter = Nothing
        Private _CodigoEAN_infep_W As AggregateParameter = Nothing
        Private _ModalidadeBaseICMS_infep_W As AggregateParameter = Nothing
        Private _ModalidadeBaseICMSSub_infep_W As AggregateParameter = Nothing
        Private _PorcMargemICMSSub_infep_W As AggregateParameter = Nothing
        Private _PorcReducICMSSub_infep_W As AggregateParameter = Nothing
        Private _StIPI_infep_W As AggregateParameter = Nothing
        Private _MotivoDesoneracaoICMS_infep_W As AggregateParameter = Nothing
        Private _CodNatOper_infep_W As AggregateParameter = Nothing
        Private _NumSTIpi_infep_W As AggregateParameter = Nothing
        Private _NumApi_infep_W As AggregateParameter = Nothing
        Private _CEST_infep_W As AggregateParameter = Nothing
        Private _NumCSOSN_infep_W As AggregateParameter = Nothing
        Private _CSOSN_infep_W As AggregateParameter = Nothing
        Private _OrigemProduto_infep_W As AggregateParameter = Nothing
        Private _PorcCreditoSimplesNacional_infep_W As AggregateParameter = Nothing
        Private _ValCreditoSimplesNacional_infep_W As AggregateParameter = Nothing
        Private _ValBaseIPIFrete_infep_W As AggregateParameter = Nothing
        Private _ValIPIFrete_infep_W As AggregateParameter = Nothing
        Private _ValOutrasIPIFrete_infep_W As AggregateParameter = Nothing
        Private _ValIsentaIPIFrete_infep_W As AggregateParameter = Nothing
        Private _ValBaseIPISeguro_infep_W As AggregateParameter = Nothing
        Private _ValIPISeguro_infep_W As AggregateParameter = Nothing
        Private _ValOutrasIPISeguro_infep_W As AggregateParameter = Nothing
        Private _ValIsentaIPISeguro_infep_W As AggregateParameter = Nothing
        Private _ValBaseIPIDespAcess_infep_W As AggregateParameter = Nothing
        Private _ValIPIDespAcess_infep_W As AggregateParameter = Nothing
        Private _ValOutrasIPIDespAcess_infep_W As AggregateParameter = Nothing
        Private _ValIsentaIPIDespAcess_infep_W As AggregateParameter = Nothing
        ''' <summary>
        ''' ValTotBaseIPI_infep_W through ValTotIsentaIPI_infep_W share column names with the where
        ''' tear-off getters, but the where getters never store anything in these fields.
        ''' </summary>
        Private _ValTotBaseIPI_infep_W As AggregateParameter = Nothing
        Private _ValTotIPI_infep_W As AggregateParameter = Nothing
        Private _ValTotOutrasIPI_infep_W As AggregateParameter = Nothing
        Private _ValTotIsentaIPI_infep_W As AggregateParameter = Nothing
        Private _NumMscPlc_infep_W As AggregateParameter = Nothing
        Private _AnoPlc_infep_W As AggregateParameter = Nothing
        Private _ContaPlc_infep_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The CBS and IBS fields match the where getters from STCBS_infep to
        ''' PorcentReducaoIBS_infep, one field per column.
        ''' </summary>
        Private _STCBS_infep_W As AggregateParameter = Nothing
        Private _NumSTCBS_infep_W As AggregateParameter = Nothing
        Private _ClassTribCBS_infep_W As AggregateParameter = Nothing
        Private _NumCTCBS_infep_W As AggregateParameter = Nothing
        Private _PorcCBS_infep_W As AggregateParameter = Nothing
        Private _PorcCBSEfetiva_infep_W As AggregateParameter = Nothing
        Private _PorcIBSUF_infep_W As AggregateParameter = Nothing
        Private _PorcIBSUFEfetiva_infep_W As AggregateParameter = Nothing
        Private _PorcIBSMunicipio_infep_W As AggregateParameter = Nothing
        Private _PorcIBSMunicipioEfetiva_infep_W As AggregateParameter = Nothing
        Private _ValBaseCBSIBS_infep_W As AggregateParameter = Nothing
        Private _ValCBS_infep_W As AggregateParameter = Nothing
        Private _ValIBSUF_infep_W As AggregateParameter = Nothing
        Private _ValIBSMunicipio_infep_W As AggregateParameter = Nothing
        Private _PorcentReducaoCBS_infep_W As AggregateParameter = Nothing
        ''' <summary>
        ''' This is the last column field. Nothing shown assigns Nothing to it again, so a fresh
        ''' cache comes from a new AggregateClause.
        ''' </summary>
        Private _PorcentReducaoIBS_infep_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Assigned only in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read, and is never replaced after that.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

End Class
