' Lets callers choose columns of this entity for an aggregate query, adding one AggregateParameter
' per chosen column to the owning BusinessEntity's Query. AggregateClause is the entry point. On
' the first read of a column property it gets the parameter from TearOffAggregateParameter and
' caches it. TearOffAggregateParameter builds a new parameter from the column name and the
' matching Parameters entry, then adds it to Query. Both classes reach the same entity through the
' clause, so every parameter goes into one query. AggregateClauseReset starts a new set by
' clearing the caches and flushing the query's aggregate list together, which keeps the two in
' step.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalProduto
    Inherits SqlClientEntity

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause
        ''' <summary>
        ''' Stores the entity whose Query receives every parameter built through this clause. The
        ''' argument is not checked, so a Nothing entity only fails later, when a column property
        ''' reaches Me._entity.Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Gives one TearOffAggregateParameter per clause, created on the first read and returned
        ''' again on each later read. That instance holds only the clause reference, so it stays
        ''' valid across AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Only the first read reaches the constructor; every later read goes straight to
                ' the return of the stored instance.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the clause so that each property can reach the entity through _clause._entity.
            ''' The tear-off has no cache of its own, so it remembers nothing about which columns
            ''' were already added.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike AggregateClause.Empresa_nftp, each read of this property builds and registers
            ''' a new parameter. For example, reading it twice adds the column to the aggregate
            ''' query twice. Callers that want one entry per column should go through the caching
            ''' properties on AggregateClause instead.
            ''' </summary>
            Public ReadOnly Property Empresa_nftp() As AggregateParameter
                Get
                    ' The first argument is the column name as a literal string and the second is
                    ' the matching entry from Parameters. Renaming the property leaves the string
                    ' unchanged, so the two must be edited together to stay in agreement.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_nftp", Parameters.Empresa_nftp)
                    ' Registration is a side effect of the getter and happens before the caller
                    ' gets the object. Even a read whose result is thrown away adds the parameter
                    ' to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caching properties on AggregateClause store this return value, so this
                    ' is the object they keep handing out until the next reset.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Follows the same pattern as Empresa_nftp: a fresh parameter on each read, added to
            ''' the query at once, keyed by the literal "NumNf_nftp".
            ''' </summary>
            Public ReadOnly Property NumNf_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumNf_nftp", Parameters.NumNf_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each value column below repeats this build, register and return sequence; only the
            ''' name string and the Parameters entry change from one to the next.
            ''' </summary>
            Public ReadOnly Property ValTotProd_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotProd_nftp", Parameters.ValTotProd_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIcms_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIcms_nftp", Parameters.ValBaseIcms_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this in a loop would add ValIcms_nftp once per iteration, because nothing
            ''' here checks whether the query already holds it.
            ''' </summary>
            Public ReadOnly Property ValIcms_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIcms_nftp", Parameters.ValIcms_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIcmsSub_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIcmsSub_nftp", Parameters.ValBaseIcmsSub_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIcmsSub_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIcmsSub_nftp", Parameters.ValIcmsSub_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValFrete_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValFrete_nftp", Parameters.ValFrete_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValSeguro_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValSeguro_nftp", Parameters.ValSeguro_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDespAcess_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDespAcess_nftp", Parameters.ValDespAcess_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIpi_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIpi_nftp", Parameters.ValIpi_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SomaTotNFIcmsSub_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SomaTotNFIcmsSub_nftp", Parameters.SomaTotNFIcmsSub_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Built and registered the same way as the value columns; nothing in this class treats
            ''' the Incide columns differently from the Val or SomaTot ones.
            ''' </summary>
            Public ReadOnly Property IncideIcmsFrete_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIcmsFrete_nftp", Parameters.IncideIcmsFrete_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SomaTotNfFrete_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SomaTotNfFrete_nftp", Parameters.SomaTotNfFrete_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncideIcmsSeguro_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIcmsSeguro_nftp", Parameters.IncideIcmsSeguro_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SomaTotNfSeguro_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SomaTotNfSeguro_nftp", Parameters.SomaTotNfSeguro_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncideIcmsDespAcess_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIcmsDespAcess_nftp", Parameters.IncideIcmsDespAcess_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SomaTotNfDespAcess_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SomaTotNfDespAcess_nftp", Parameters.SomaTotNfDespAcess_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDesconto_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDesconto_nftp", Parameters.ValDesconto_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIPI_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIPI_nftp", Parameters.ValBaseIPI_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Parameters entry passed here must match the "ValBasePisDebito_nftp" string,
            ''' because the constructor receives both and nothing here checks that they agree.
            ''' </summary>
            Public ReadOnly Property ValBasePisDebito_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBasePisDebito_nftp", Parameters.ValBasePisDebito_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPisDebito_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValPisDebito_nftp", Parameters.ValPisDebito_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCofinsDebito_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCofinsDebito_nftp", Parameters.ValBaseCofinsDebito_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCofinsDebito_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCofinsDebito_nftp", Parameters.ValCofinsDebito_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncideIPIFrete_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIPIFrete_nftp", Parameters.IncideIPIFrete_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncideIPISeguro_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIPISeguro_nftp", Parameters.IncideIPISeguro_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncideIPIDespAcess_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIPIDespAcess_nftp", Parameters.IncideIPIDespAcess_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last column built by this tear-off; its getter has the same side effect on the query
            ''' as every other property here.
            ''' </summary>
            Public ReadOnly Property IncideIPIDesconto_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideIPIDesconto_nftp", Parameters.IncideIPIDesconto_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The only state in the tear-off. All parameters reach the query through
            ''' _clause._entity, so a tear-off always targets the entity of the clause that created
            ''' it.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Returns the Empresa_nftp parameter, adding it to the query only on the first read after
        ''' construction or after AggregateClauseReset. For example, reading this three times calls
        ''' AddAggregateParameter once, while reading TearOff.Empresa_nftp three times calls it
        ''' three times.
        ''' </summary>
        Public ReadOnly Property Empresa_nftp() As AggregateParameter
            Get
                ' Nothing in the field means the column has not been picked since the clause was
                ' built or last reset.
                If _Empresa_nftp_W Is Nothing Then
                    ' Going through TearOff both builds and registers the parameter, so the cache
                    ' field and the query's aggregate list gain the entry in the same step.
                    _Empresa_nftp_W = TearOff.Empresa_nftp
                End If
                ' Every later read returns this same object, so changes a caller makes to it are
                ' seen by all other readers of the property until the next reset.
                Return _Empresa_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like Empresa_nftp: the first read registers NumNf_nftp with the query, and later
        ''' reads do not.
        ''' </summary>
        Public ReadOnly Property NumNf_nftp() As AggregateParameter
            Get
                If _NumNf_nftp_W Is Nothing Then
                    _NumNf_nftp_W = TearOff.NumNf_nftp
                End If
                Return _NumNf_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Once cached, this keeps returning the same parameter even if other code changes the
        ''' query directly. Only AggregateClauseReset clears the field.
        ''' </summary>
        Public ReadOnly Property ValTotProd_nftp() As AggregateParameter
            Get
                If _ValTotProd_nftp_W Is Nothing Then
                    _ValTotProd_nftp_W = TearOff.ValTotProd_nftp
                End If
                Return _ValTotProd_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIcms_nftp() As AggregateParameter
            Get
                If _ValBaseIcms_nftp_W Is Nothing Then
                    _ValBaseIcms_nftp_W = TearOff.ValBaseIcms_nftp
                End If
                Return _ValBaseIcms_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Picking ValIcms_nftp here twice still yields one aggregate entry, which is the
        ''' difference from calling the tear-off directly.
        ''' </summary>
        Public ReadOnly Property ValIcms_nftp() As AggregateParameter
            Get
                If _ValIcms_nftp_W Is Nothing Then
                    _ValIcms_nftp_W = TearOff.ValIcms_nftp
                End If
                Return _ValIcms_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIcmsSub_nftp() As AggregateParameter
            Get
                If _ValBaseIcmsSub_nftp_W Is Nothing Then
                    _ValBaseIcmsSub_nftp_W = TearOff.ValBaseIcmsSub_nftp
                End If
                Return _ValBaseIcmsSub_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValIcmsSub_nftp() As AggregateParameter
            Get
                If _ValIcmsSub_nftp_W Is Nothing Then
                    _ValIcmsSub_nftp_W = TearOff.ValIcmsSub_nftp
                End If
                Return _ValIcmsSub_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValFrete_nftp() As AggregateParameter
            Get
                If _ValFrete_nftp_W Is Nothing Then
                    _ValFrete_nftp_W = TearOff.ValFrete_nftp
                End If
                Return _ValFrete_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValSeguro_nftp() As AggregateParameter
            Get
                If _ValSeguro_nftp_W Is Nothing Then
                    _ValSeguro_nftp_W = TearOff.ValSeguro_nftp
                End If
                Return _ValSeguro_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValDespAcess_nftp() As AggregateParameter
            Get
                If _ValDespAcess_nftp_W Is Nothing Then
                    _ValDespAcess_nftp_W = TearOff.ValDespAcess_nftp
                End If
                Return _ValDespAcess_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValIpi_nftp() As AggregateParameter
            Get
                If _ValIpi_nftp_W Is Nothing Then
                    _ValIpi_nftp_W = TearOff.ValIpi_nftp
                End If
                Return _ValIpi_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Same once-per-reset caching; the field name ends in _W like the others, and
        ''' AggregateClauseReset clears it alongside them.
        ''' </summary>
        Public ReadOnly Property SomaTotNFIcmsSub_nftp() As AggregateParameter
            Get
                If _SomaTotNFIcmsSub_nftp_W Is Nothing Then
                    _SomaTotNFIcmsSub_nftp_W = TearOff.SomaTotNFIcmsSub_nftp
                End If
                Return _SomaTotNFIcmsSub_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' The Incide and SomaTot flags are cached and registered exactly like the value columns.
        ''' </summary>
        Public ReadOnly Property IncideIcmsFrete_nftp() As AggregateParameter
            Get
                If _IncideIcmsFrete_nftp_W Is Nothing Then
                    _IncideIcmsFrete_nftp_W = TearOff.IncideIcmsFrete_nftp
                End If
                Return _IncideIcmsFrete_nftp_W
            End Get
        End Property

        Public ReadOnly Property SomaTotNfFrete_nftp() As AggregateParameter
            Get
                If _SomaTotNfFrete_nftp_W Is Nothing Then
                    _SomaTotNfFrete_nftp_W = TearOff.SomaTotNfFrete_nftp
                End If
                Return _SomaTotNfFrete_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIcmsSeguro_nftp() As AggregateParameter
            Get
                If _IncideIcmsSeguro_nftp_W Is Nothing Then
                    _IncideIcmsSeguro_nftp_W = TearOff.IncideIcmsSeguro_nftp
                End If
                Return _IncideIcmsSeguro_nftp_W
            End Get
        End Property

        Public ReadOnly Property SomaTotNfSeguro_nftp() As AggregateParameter
            Get
                If _SomaTotNfSeguro_nftp_W Is Nothing Then
                    _SomaTotNfSeguro_nftp_W = TearOff.SomaTotNfSeguro_nftp
                End If
                Return _SomaTotNfSeguro_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIcmsDespAcess_nftp() As AggregateParameter
            Get
                If _IncideIcmsDespAcess_nftp_W Is Nothing Then
                    _IncideIcmsDespAcess_nftp_W = TearOff.IncideIcmsDespAcess_nftp
                End If
                Return _IncideIcmsDespAcess_nftp_W
            End Get
        End Property

        Public ReadOnly Property SomaTotNfDespAcess_nftp() As AggregateParameter
            Get
                If _SomaTotNfDespAcess_nftp_W Is Nothing Then
                    _SomaTotNfDespAcess_nftp_W = TearOff.SomaTotNfDespAcess_nftp
                End If
                Return _SomaTotNfDespAcess_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' The first read after a reset creates the ValDesconto_nftp parameter; the reads after
        ''' that only return it.
        ''' </summary>
        Public ReadOnly Property ValDesconto_nftp() As AggregateParameter
            Get
                If _ValDesconto_nftp_W Is Nothing Then
                    _ValDesconto_nftp_W = TearOff.ValDesconto_nftp
                End If
                Return _ValDesconto_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIPI_nftp() As AggregateParameter
            Get
                If _ValBaseIPI_nftp_W Is Nothing Then
                    _ValBaseIPI_nftp_W = TearOff.ValBaseIPI_nftp
                End If
                Return _ValBaseIPI_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBasePisDebito_nftp() As AggregateParameter
            Get
                If _ValBasePisDebito_nftp_W Is Nothing Then
                    _ValBasePisDebito_nftp_W = TearOff.ValBasePisDebito_nftp
                End If
                Return _ValBasePisDebito_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValPisDebito_nftp() As AggregateParameter
            Get
                If _ValPisDebito_nftp_W Is Nothing Then
                    _ValPisDebito_nftp_W = TearOff.ValPisDebito_nftp
                End If
                Return _ValPisDebito_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCofinsDebito_nftp() As AggregateParameter
            Get
                If _ValBaseCofinsDebito_nftp_W Is Nothing Then
                    _ValBaseCofinsDebito_nftp_W = TearOff.ValBaseCofinsDebito_nftp
                End If
                Return _ValBaseCofinsDebito_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValCofinsDebito_nftp() As AggregateParameter
            Get
                If _ValCofinsDebito_nftp_W Is Nothing Then
                    _ValCofinsDebito_nftp_W = TearOff.ValCofinsDebito_nftp
                End If
                Return _ValCofinsDebito_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' The four IncideIPI properties from here on each have their own cache field, so picking
        ''' one does not register the others.
        ''' </summary>
        Public ReadOnly Property IncideIPIFrete_nftp() As AggregateParameter
            Get
                If _IncideIPIFrete_nftp_W Is Nothing Then
                    _IncideIPIFrete_nftp_W = TearOff.IncideIPIFrete_nftp
                End If
                Return _IncideIPIFrete_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIPISeguro_nftp() As AggregateParameter
            Get
                If _IncideIPISeguro_nftp_W Is Nothing Then
                    _IncideIPISeguro_nftp_W = TearOff.IncideIPISeguro_nftp
                End If
                Return _IncideIPISeguro_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIPIDespAcess_nftp() As AggregateParameter
            Get
                If _IncideIPIDespAcess_nftp_W Is Nothing Then
                    _IncideIPIDespAcess_nftp_W = TearOff.IncideIPIDespAcess_nftp
                End If
                Return _IncideIPIDespAcess_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIPIDesconto_nftp() As AggregateParameter
            Get
                If _IncideIPIDesconto_nftp_W Is Nothing Then
                    _IncideIPIDesconto_nftp_W = TearOff.IncideIPIDesconto_nftp
                End If
                Return _IncideIPIDesconto_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Caches whatever TearOff.ValICMSUFDest_nftp returns on its first read and hands back that
        ''' object until the next reset.
        ''' </summary>
        Public ReadOnly Property ValICMSUFDest_nftp() As AggregateParameter
            Get
                If _ValICMSUFDest_nftp_W Is Nothing Then
                    _ValICMSUFDest_nftp_W = TearOff.ValICMSUFDest_nftp
                End If
                Return _ValICMSUFDest_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching over TearOff.ValICMSDiferido_nftp; any registration comes from that
        ''' tear-off property, not from this getter.
        ''' </summary>
        Public ReadOnly Property ValICMSDiferido_nftp() As AggregateParameter
            Get
                If _ValICMSDiferido_nftp_W Is Nothing Then
                    _ValICMSDiferido_nftp_W = TearOff.ValICMSDiferido_nftp
                End If
                Return _ValICMSDiferido_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' The property name, cache field and tear-off member all use ValCMSDesonerado_nftp as
        ''' written. Any rename must change all three and the line in AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property ValCMSDesonerado_nftp() As AggregateParameter
            Get
                If _ValCMSDesonerado_nftp_W Is Nothing Then
                    _ValCMSDesonerado_nftp_W = TearOff.ValCMSDesonerado_nftp
                End If
                Return _ValCMSDesonerado_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the result of TearOff.ValBaseCBSIBS_nftp; the cache clears only through
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property ValBaseCBSIBS_nftp() As AggregateParameter
            Get
                If _ValBaseCBSIBS_nftp_W Is Nothing Then
                    _ValBaseCBSIBS_nftp_W = TearOff.ValBaseCBSIBS_nftp
                End If
                Return _ValBaseCBSIBS_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Once-per-reset caching over TearOff.ValCBS_nftp.
        ''' </summary>
        Public ReadOnly Property ValCBS_nftp() As AggregateParameter
            Get
                If _ValCBS_nftp_W Is Nothing Then
                    _ValCBS_nftp_W = TearOff.ValCBS_nftp
                End If
                Return _ValCBS_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Once-per-reset caching over TearOff.ValIBSUF_nftp.
        ''' </summary>
        Public ReadOnly Property ValIBSUF_nftp() As AggregateParameter
            Get
                If _ValIBSUF_nftp_W Is Nothing Then
                    _ValIBSUF_nftp_W = TearOff.ValIBSUF_nftp
                End If
                Return _ValIBSUF_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Last cached column; like the others, it is read from TearOff on first use and then kept.
        ''' </summary>
        Public ReadOnly Property ValIBSMunicipio_nftp() As AggregateParameter
            Get
                If _ValIBSMunicipio_nftp_W Is Nothing Then
                    _ValIBSMunicipio_nftp_W = TearOff.ValIBSMunicipio_nftp
                End If
                Return _ValIBSMunicipio_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' One cache field per column property. Nothing in a field means its column has not been
        ''' picked since construction or the last AggregateClauseReset. Each field is written only
        ''' by its own property and by AggregateClauseReset.
        ''' </summary>
        Private _Empresa_nftp_W As AggregateParameter = Nothing
        Private _NumNf_nftp_W As AggregateParameter = Nothing
        Private _ValTotProd_nftp_W As AggregateParameter = Nothing
        Private _ValBaseIcms_nftp_W As AggregateParameter = Nothing
        Private _ValIcms_nftp_W As AggregateParameter = Nothing
        Private _ValBaseIcmsSub_nftp_W As AggregateParameter = Nothing
        Private _ValIcmsSub_nftp_W As AggregateParameter = Nothing
        Private _ValFrete_nftp_W As AggregateParameter = Nothing
        Private _ValSeguro_nftp_W As AggregateParameter = Nothing
        Private _ValDespAcess_nftp_W As AggregateParameter = Nothing
        Private _ValIpi_nftp_W As AggregateParameter = Nothing
        Private _SomaTotNFIcmsSub_nftp_W As AggregateParameter = Nothing
        Private _IncideIcmsFrete_nftp_W As AggregateParameter = Nothing
        Private _SomaTotNfFrete_nftp_W As AggregateParameter = Nothing
        Private _IncideIcmsSeguro_nftp_W As AggregateParameter = Nothing
        Private _SomaTotNfSeguro_nftp_W As AggregateParameter = Nothing
        Private _IncideIcmsDespAcess_nftp_W As AggregateParameter = Nothing
        Private _SomaTotNfDespAcess_nftp_W As AggregateParameter = Nothing
        Private _ValDesconto_nftp_W As AggregateParameter = Nothing
        Private _ValBaseIPI_nftp_W As AggregateParameter = Nothing
        Private _ValBasePisDebito_nftp_W As AggregateParameter = Nothing
        Private _ValPisDebito_nftp_W As AggregateParameter = Nothing
        Private _ValBaseCofinsDebito_nftp_W As AggregateParameter = Nothing
        Private _ValCofinsDebito_nftp_W As AggregateParameter = Nothing
        Private _IncideIPIFrete_nftp_W As AggregateParameter = Nothing
        Private _IncideIPISeguro_nftp_W As AggregateParameter = Nothing
        Private _IncideIPIDespAcess_nftp_W As AggregateParameter = Nothing
        Private _IncideIPIDesconto_nftp_W As AggregateParameter = Nothing
        Private _ValICMSUFDest_nftp_W As AggregateParameter = Nothing
        Private _ValICMSDiferido_nftp_W As AggregateParameter = Nothing
        Private _ValCMSDesonerado_nftp_W As AggregateParameter = Nothing
        Private _ValBaseCBSIBS_nftp_W As AggregateParameter = Nothing
        Private _ValCBS_nftp_W As AggregateParameter = Nothing
        Private _ValIBSUF_nftp_W As AggregateParameter = Nothing
        Private _ValIBSMunicipio_nftp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears every cached parameter and then flushes the query's aggregate list, so the next
        ''' read of any column property builds and registers a new parameter. Both halves are
        ''' needed. Flushing alone would leave caches pointing at parameters no longer in the query,
        ''' and the properties would return them without adding them back. Clearing alone would
        ''' leave the old entries in the query, so a re-read would register the column a second
        ''' time.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' A field added for a new column must also be cleared here. Otherwise its property
            ' would keep returning a parameter that the flush has removed from the query.
            _Empresa_nftp_W = Nothing
            _NumNf_nftp_W = Nothing
            _ValTotProd_nftp_W = Nothing
            _ValBaseIcms_nftp_W = Nothing
            _ValIcms_nftp_W = Nothing
            _ValBaseIcmsSub_nftp_W = Nothing
            _ValIcmsSub_nftp_W = Nothing
            _ValFrete_nftp_W = Nothing
            _ValSeguro_nftp_W = Nothing
            _ValDespAcess_nftp_W = Nothing
            _ValIpi_nftp_W = Nothing
            _SomaTotNFIcmsSub_nftp_W = Nothing
            _IncideIcmsFrete_nftp_W = Nothing
            _SomaTotNfFrete_nftp_W = Nothing
            _IncideIcmsSeguro_nftp_W = Nothing
            _SomaTotNfSeguro_nftp_W = Nothing
            _IncideIcmsDespAcess_nftp_W = Nothing
            _SomaTotNfDespAcess_nftp_W = Nothing
            _ValDesconto_nftp_W = Nothing
            _ValBaseIPI_nftp_W = Nothing
            _ValBasePisDebito_nftp_W = Nothing
            _ValPisDebito_nftp_W = Nothing
            _ValBaseCofinsDebito_nftp_W = Nothing
            _ValCofinsDebito_nftp_W = Nothing
            _IncideIPIFrete_nftp_W = Nothing
            _IncideIPISeguro_nftp_W = Nothing
            _IncideIPIDespAcess_nftp_W = Nothing
            _IncideIPIDesconto_nftp_W = Nothing
            _ValICMSUFDest_nftp_W = Nothing
            _ValICMSDiferido_nftp_W = Nothing
            _ValCMSDesonerado_nftp_W = Nothing
            _ValBaseCBSIBS_nftp_W = Nothing
            _ValCBS_nftp_W = Nothing
            _ValIBSUF_nftp_W = Nothing
            _ValIBSMunicipio_nftp_W = Nothing

            ' Runs after all caches are cleared. _tearOff is left as it is, since it holds only
            ' the clause reference and needs no reset.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Shared by every property through the tear-off. It is set once in the constructor and
        ''' never replaced, so all parameters from one clause go to the same Query.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on the first read of TearOff and kept for the life of the clause, including
        ''' across every AggregateClauseReset.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class


#End Region

End Class
