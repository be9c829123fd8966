' Builds the aggregate column list of a query on the _ItensNotaFiscalProduto entity, one column at
' a time, as callers read properties. AggregateClause exposes one read-only property per column.
' The first read of each property asks TearOff for a parameter and keeps it in a _W cache field.
' TearOffAggregateParameter creates each AggregateParameter from a column name and its Parameters
' member, then adds it to the entity's query. The _W fields and the query's aggregate parameter
' list are shared state that must stay in step. The caller reads the properties it wants for one
' query, then calls AggregateClauseReset before building the next aggregate query.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

    #Region "Aggregate Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Every property in this clause uses the same lazy pattern. The first read asks
        ''' TearOff for a parameter, and TearOff also registers it with the entity's query. The
        ''' result is kept in the matching _W field, and later reads return that same object, so
        ''' reading the property several times while building one query adds the column only
        ''' once.
        ''' </summary>
        Public ReadOnly Property ValIPIFrete_infp() As AggregateParameter
            Get
                ' Nothing means the property has not been read yet, or AggregateClauseReset
                ' has cleared it. In both cases a fresh parameter is built and registered.
                If _ValIPIFrete_infp_W Is Nothing Then
                    ' TearOff creates and registers a new parameter on every call, so this
                    ' assignment has to stay inside the Nothing check. Moved outside it, each
                    ' read would add another copy of the column to the query.
                    _ValIPIFrete_infp_W = TearOff.ValIPIFrete_infp
                End If
                ' The returned object is the one TearOff already registered with the query.
                ' Anything a caller sets on it therefore reaches the query without another
                ' registration step.
                Return _ValIPIFrete_infp_W
            End Get
        End Property

        ''' <summary>
        ''' A new property here needs its own _W field and its own line in AggregateClauseReset.
        ''' Without the reset line, a reset flushes the query but this property keeps handing
        ''' back its old parameter and never registers again.
        ''' </summary>
        Public ReadOnly Property ValOutrasIPIFrete_infp() As AggregateParameter
            Get
                ' Worked case: reading this property three times while building one query calls
                ' TearOff once. The second and third reads find the field set and go straight to
                ' the return, so the query gains one parameter, not three.
                If _ValOutrasIPIFrete_infp_W Is Nothing Then
                    ' The TearOff member has the same name as this property, and that pairing ties
                    ' the cached parameter to the right column. A getter copied from another one
                    ' but left with the old TearOff name would cache that other column's parameter
                    ' under this property.
                    _ValOutrasIPIFrete_infp_W = TearOff.ValOutrasIPIFrete_infp
                End If
                ' Returns the field rather than a fresh TearOff result, so the first read and
                ' every later read give back one and the same reference.
                Return _ValOutrasIPIFrete_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Each getter checks and fills only its own field. Reading ValIPIFrete_infp,
        ''' ValOutrasIPIFrete_infp and this property once each registers three parameters, one per
        ''' column.
        ''' </summary>
        Public ReadOnly Property ValIsentaIPIFrete_infp() As AggregateParameter
            Get
                ' The field is Nothing both before the first read and after a reset. The check
                ' cannot tell those two states apart, and it does not need to.
                If _ValIsentaIPIFrete_infp_W Is Nothing Then
                    _ValIsentaIPIFrete_infp_W = TearOff.ValIsentaIPIFrete_infp
                End If
                Return _ValIsentaIPIFrete_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The Seguro group starts here. It uses the same pattern as the Frete properties above,
        ''' but every column has its own cache field, so the two groups never share a parameter.
        ''' </summary>
        Public ReadOnly Property ValBaseIPISeguro_infp() As AggregateParameter
            Get
                ' If TearOff throws while registering, the assignment never happens and the field
                ' stays Nothing. The next read then calls TearOff again instead of returning a
                ' half-built parameter.
                If _ValBaseIPISeguro_infp_W Is Nothing Then
                    _ValBaseIPISeguro_infp_W = TearOff.ValBaseIPISeguro_infp
                End If
                ' Like the other getters, this return needs no lock or extra check once the field
                ' is set. After the first read it costs only a field read.
                Return _ValBaseIPISeguro_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIPISeguro_infp() As AggregateParameter
            Get
                If _ValIPISeguro_infp_W Is Nothing Then
                    ' ValBaseIPISeguro_infp and this property are separate parameters. Asking for
                    ' the base and the value in one query registers two entries, and nothing
                    ' combines them.
                    _ValIPISeguro_infp_W = TearOff.ValIPISeguro_infp
                End If
                Return _ValIPISeguro_infp_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPISeguro_infp() As AggregateParameter
            Get
                If _ValOutrasIPISeguro_infp_W Is Nothing Then
                    ' A rename of this column has to reach the property, the cache field, the
                    ' TearOff member and the reset line. The compiler catches a mismatch in the
                    ' field or TearOff name, but not a reset line that was never added.
                    _ValOutrasIPISeguro_infp_W = TearOff.ValOutrasIPISeguro_infp
                End If
                Return _ValOutrasIPISeguro_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPISeguro_infp() As AggregateParameter
            Get
                If _ValIsentaIPISeguro_infp_W Is Nothing Then
                    _ValIsentaIPISeguro_infp_W = TearOff.ValIsentaIPISeguro_infp
                End If
                Return _ValIsentaIPISeguro_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The DespAcess group has four properties in this clause. Each has its own cache field and
        ''' its own reset line near the end of AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property ValBaseIPIDespAcess_infp() As AggregateParameter
            Get
                If _ValBaseIPIDespAcess_infp_W Is Nothing Then
                    _ValBaseIPIDespAcess_infp_W = TearOff.ValBaseIPIDespAcess_infp
                End If
                Return _ValBaseIPIDespAcess_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIPIDespAcess_infp() As AggregateParameter
            Get
                If _ValIPIDespAcess_infp_W Is Nothing Then
                    ' The value, base, Outras and Isenta columns of a group are independent.
                    ' Reading any one of them never registers its siblings.
                    _ValIPIDespAcess_infp_W = TearOff.ValIPIDespAcess_infp
                End If
                Return _ValIPIDespAcess_infp_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPIDespAcess_infp() As AggregateParameter
            Get
                If _ValOutrasIPIDespAcess_infp_W Is Nothing Then
                    _ValOutrasIPIDespAcess_infp_W = TearOff.ValOutrasIPIDespAcess_infp
                End If
                Return _ValOutrasIPIDespAcess_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPIDespAcess_infp() As AggregateParameter
            Get
                If _ValIsentaIPIDespAcess_infp_W Is Nothing Then
                    ' This is the last property of the DespAcess group. It follows the same
                    ' Nothing check, assignment and return as the rest.
                    _ValIsentaIPIDespAcess_infp_W = TearOff.ValIsentaIPIDespAcess_infp
                End If
                Return _ValIsentaIPIDespAcess_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The totals are columns of their own. This clause does no arithmetic between columns,
        ''' so a total is aggregated as stored, not rebuilt from the freight, insurance and
        ''' expense amounts above.
        ''' </summary>
        Public ReadOnly Property ValTotBaseIPI_infp() As AggregateParameter
            Get
                If _ValTotBaseIPI_infp_W Is Nothing Then
                    ' Requesting a total and its parts in one query registers both as separate
                    ' parameters. The clause does not drop either one because the other is
                    ' present.
                    _ValTotBaseIPI_infp_W = TearOff.ValTotBaseIPI_infp
                End If
                Return _ValTotBaseIPI_infp_W
            End Get
        End Property

        Public ReadOnly Property ValTotIPI_infp() As AggregateParameter
            Get
                If _ValTotIPI_infp_W Is Nothing Then
                    ' ValTotIPI_infp is cached under its own field, apart from the group amounts
                    ' above. Resetting clears it along with them in the same pass.
                    _ValTotIPI_infp_W = TearOff.ValTotIPI_infp
                End If
                Return _ValTotIPI_infp_W
            End Get
        End Property

        Public ReadOnly Property ValTotOutrasIPI_infp() As AggregateParameter
            Get
                If _ValTotOutrasIPI_infp_W Is Nothing Then
                    _ValTotOutrasIPI_infp_W = TearOff.ValTotOutrasIPI_infp
                End If
                Return _ValTotOutrasIPI_infp_W
            End Get
        End Property

        Public ReadOnly Property ValTotIsentaIPI_infp() As AggregateParameter
            Get
                If _ValTotIsentaIPI_infp_W Is Nothing Then
                    _ValTotIsentaIPI_infp_W = TearOff.ValTotIsentaIPI_infp
                End If
                Return _ValTotIsentaIPI_infp_W
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_infp() As AggregateParameter
            Get
                ' NumMscPlc_infp, AnoPlc_infp and ContaPlc_infp go through the same getter code as
                ' the value columns. The getter is identical whatever the column holds, and any
                ' type information travels in the Parameters member the tear-off passes.
                If _NumMscPlc_infp_W Is Nothing Then
                    _NumMscPlc_infp_W = TearOff.NumMscPlc_infp
                End If
                Return _NumMscPlc_infp_W
            End Get
        End Property

        Public ReadOnly Property AnoPlc_infp() As AggregateParameter
            Get
                If _AnoPlc_infp_W Is Nothing Then
                    ' Reading this property alone registers only this column. Other columns reach
                    ' the query only when their own properties are read.
                    _AnoPlc_infp_W = TearOff.AnoPlc_infp
                End If
                Return _AnoPlc_infp_W
            End Get
        End Property

        Public ReadOnly Property ContaPlc_infp() As AggregateParameter
            Get
                If _ContaPlc_infp_W Is Nothing Then
                    _ContaPlc_infp_W = TearOff.ContaPlc_infp
                End If
                Return _ContaPlc_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Rate columns and value columns are aggregated independently. Nothing here weights a
        ''' rate by its base, so an aggregate over a rate column works on the rates as stored.
        ''' </summary>
        Public ReadOnly Property PorcICMSInter_infp() As AggregateParameter
            Get
                If _PorcICMSInter_infp_W Is Nothing Then
                    ' PorcICMSInter_infp and PorcICMSUFDest_infp are separate rate columns with
                    ' separate caches. Requesting both registers two parameters.
                    _PorcICMSInter_infp_W = TearOff.PorcICMSInter_infp
                End If
                Return _PorcICMSInter_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcICMSUFDest_infp() As AggregateParameter
            Get
                ' A rate column and its value column, such as PorcICMSUFDest_infp and
                ' ValICMSUFDest_infp, are two parameters. Nothing here derives the value from the
                ' rate and base.
                If _PorcICMSUFDest_infp_W Is Nothing Then
                    _PorcICMSUFDest_infp_W = TearOff.PorcICMSUFDest_infp
                End If
                Return _PorcICMSUFDest_infp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseICMSUFDest_infp() As AggregateParameter
            Get
                If _ValBaseICMSUFDest_infp_W Is Nothing Then
                    _ValBaseICMSUFDest_infp_W = TearOff.ValBaseICMSUFDest_infp
                End If
                Return _ValBaseICMSUFDest_infp_W
            End Get
        End Property

        Public ReadOnly Property ValICMSUFDest_infp() As AggregateParameter
            Get
                If _ValICMSUFDest_infp_W Is Nothing Then
                    _ValICMSUFDest_infp_W = TearOff.ValICMSUFDest_infp
                End If
                Return _ValICMSUFDest_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcICMSDiferido_infp() As AggregateParameter
            Get
                ' The Diferido pair follows the same rule as the UFDest pair above: rate and value
                ' are registered separately and only when read.
                If _PorcICMSDiferido_infp_W Is Nothing Then
                    _PorcICMSDiferido_infp_W = TearOff.PorcICMSDiferido_infp
                End If
                Return _PorcICMSDiferido_infp_W
            End Get
        End Property

        Public ReadOnly Property ValICMSDiferido_infp() As AggregateParameter
            Get
                If _ValICMSDiferido_infp_W Is Nothing Then
                    _ValICMSDiferido_infp_W = TearOff.ValICMSDiferido_infp
                End If
                Return _ValICMSDiferido_infp_W
            End Get
        End Property

        Public ReadOnly Property CodigoTbfi_infp() As AggregateParameter
            Get
                ' CodigoTbfi_infp is cached and registered like a value column. The clause does
                ' not treat code columns any differently.
                If _CodigoTbfi_infp_W Is Nothing Then
                    _CodigoTbfi_infp_W = TearOff.CodigoTbfi_infp
                End If
                Return _CodigoTbfi_infp_W
            End Get
        End Property

        Public ReadOnly Property ValCMSDesonerado_infp() As AggregateParameter
            Get
                ' The cache field, the TearOff member and the reset line all spell this column
                ' ValCMSDesonerado_infp. Keep them identical when touching any one of them.
                If _ValCMSDesonerado_infp_W Is Nothing Then
                    _ValCMSDesonerado_infp_W = TearOff.ValCMSDesonerado_infp
                End If
                Return _ValCMSDesonerado_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The CBS and IBS columns follow the same cached pattern. Each column has its own
        ''' cache field and its own line in AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property STCBS_infp() As AggregateParameter
            Get
                If _STCBS_infp_W Is Nothing Then
                    _STCBS_infp_W = TearOff.STCBS_infp
                End If
                Return _STCBS_infp_W
            End Get
        End Property

        Public ReadOnly Property NumSTCBS_infp() As AggregateParameter
            Get
                ' STCBS_infp and NumSTCBS_infp are two different columns. Reading one neither
                ' fills the other's cache nor registers it.
                If _NumSTCBS_infp_W Is Nothing Then
                    _NumSTCBS_infp_W = TearOff.NumSTCBS_infp
                End If
                Return _NumSTCBS_infp_W
            End Get
        End Property

        Public ReadOnly Property ClassTribCBS_infp() As AggregateParameter
            Get
                If _ClassTribCBS_infp_W Is Nothing Then
                    _ClassTribCBS_infp_W = TearOff.ClassTribCBS_infp
                End If
                Return _ClassTribCBS_infp_W
            End Get
        End Property

        Public ReadOnly Property NumCTCBS_infp() As AggregateParameter
            Get
                ' This is the CT counterpart of NumSTCBS_infp above, with its own field, so its
                ' cached parameter is never shared with the ST columns.
                If _NumCTCBS_infp_W Is Nothing Then
                    _NumCTCBS_infp_W = TearOff.NumCTCBS_infp
                End If
                Return _NumCTCBS_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcCBS_infp() As AggregateParameter
            Get
                ' The plain rate and its Efetiva counterpart below are independent parameters.
                ' This clause never computes one from the other.
                If _PorcCBS_infp_W Is Nothing Then
                    _PorcCBS_infp_W = TearOff.PorcCBS_infp
                End If
                Return _PorcCBS_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcCBSEfetiva_infp() As AggregateParameter
            Get
                If _PorcCBSEfetiva_infp_W Is Nothing Then
                    _PorcCBSEfetiva_infp_W = TearOff.PorcCBSEfetiva_infp
                End If
                Return _PorcCBSEfetiva_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSUF_infp() As AggregateParameter
            Get
                If _PorcIBSUF_infp_W Is Nothing Then
                    _PorcIBSUF_infp_W = TearOff.PorcIBSUF_infp
                End If
                Return _PorcIBSUF_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSUFEfetiva_infp() As AggregateParameter
            Get
                If _PorcIBSUFEfetiva_infp_W Is Nothing Then
                    ' Reading both the UF rate and the UF Efetiva rate registers two parameters.
                    ' Each keeps its own cache until the next reset.
                    _PorcIBSUFEfetiva_infp_W = TearOff.PorcIBSUFEfetiva_infp
                End If
                Return _PorcIBSUFEfetiva_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipio_infp() As AggregateParameter
            Get
                If _PorcIBSMunicipio_infp_W Is Nothing Then
                    _PorcIBSMunicipio_infp_W = TearOff.PorcIBSMunicipio_infp
                End If
                Return _PorcIBSMunicipio_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipioEfetiva_infp() As AggregateParameter
            Get
                ' The Municipio rate pair behaves exactly like the UF pair above, with separate
                ' fields and separate registration.
                If _PorcIBSMunicipioEfetiva_infp_W Is Nothing Then
                    _PorcIBSMunicipioEfetiva_infp_W = TearOff.PorcIBSMunicipioEfetiva_infp
                End If
                Return _PorcIBSMunicipioEfetiva_infp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCBSIBS_infp() As AggregateParameter
            Get
                ' ValBaseCBSIBS_infp is one column even though its name covers both CBS and IBS.
                ' Reading it registers one parameter.
                If _ValBaseCBSIBS_infp_W Is Nothing Then
                    _ValBaseCBSIBS_infp_W = TearOff.ValBaseCBSIBS_infp
                End If
                Return _ValBaseCBSIBS_infp_W
            End Get
        End Property

        Public ReadOnly Property ValCBS_infp() As AggregateParameter
            Get
                If _ValCBS_infp_W Is Nothing Then
                    _ValCBS_infp_W = TearOff.ValCBS_infp
                End If
                Return _ValCBS_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIBSUF_infp() As AggregateParameter
            Get
                If _ValIBSUF_infp_W Is Nothing Then
                    ' ValCBS_infp, ValIBSUF_infp and ValIBSMunicipio_infp each register on their
                    ' own. A query that needs all three has to read all three properties.
                    _ValIBSUF_infp_W = TearOff.ValIBSUF_infp
                End If
                Return _ValIBSUF_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIBSMunicipio_infp() As AggregateParameter
            Get
                If _ValIBSMunicipio_infp_W Is Nothing Then
                    _ValIBSMunicipio_infp_W = TearOff.ValIBSMunicipio_infp
                End If
                Return _ValIBSMunicipio_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoCBS_infp() As AggregateParameter
            Get
                If _PorcentReducaoCBS_infp_W Is Nothing Then
                    ' The reduction rates are plain columns aggregated as stored. They are not
                    ' applied to any value column here.
                    _PorcentReducaoCBS_infp_W = TearOff.PorcentReducaoCBS_infp
                End If
                Return _PorcentReducaoCBS_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoIBS_infp() As AggregateParameter
            Get
                If _PorcentReducaoIBS_infp_W Is Nothing Then
                    _PorcentReducaoIBS_infp_W = TearOff.PorcentReducaoIBS_infp
                End If
                Return _PorcentReducaoIBS_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The Reg columns are separate from the plain CBS and IBS columns above, with separate
        ''' cache fields. Reading one never caches or registers the other.
        ''' </summary>
        Public ReadOnly Property STCBSReg_infp() As AggregateParameter
            Get
                If _STCBSReg_infp_W Is Nothing Then
                    ' STCBSReg_infp and STCBS_infp name different columns, so a query that reads
                    ' both holds two parameters.
                    _STCBSReg_infp_W = TearOff.STCBSReg_infp
                End If
                Return _STCBSReg_infp_W
            End Get
        End Property

        Public ReadOnly Property NumSTCBSReg_infp() As AggregateParameter
            Get
                If _NumSTCBSReg_infp_W Is Nothing Then
                    ' Each Reg getter keeps the same once-per-query registration as its plain
                    ' counterpart, through its own field.
                    _NumSTCBSReg_infp_W = TearOff.NumSTCBSReg_infp
                End If
                Return _NumSTCBSReg_infp_W
            End Get
        End Property

        Public ReadOnly Property ClassTribCBSReg_infp() As AggregateParameter
            Get
                If _ClassTribCBSReg_infp_W Is Nothing Then
                    _ClassTribCBSReg_infp_W = TearOff.ClassTribCBSReg_infp
                End If
                Return _ClassTribCBSReg_infp_W
            End Get
        End Property

        Public ReadOnly Property NumCTCBSReg_infp() As AggregateParameter
            Get
                If _NumCTCBSReg_infp_W Is Nothing Then
                    _NumCTCBSReg_infp_W = TearOff.NumCTCBSReg_infp
                End If
                Return _NumCTCBSReg_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcCBSReg_infp() As AggregateParameter
            Get
                If _PorcCBSReg_infp_W Is Nothing Then
                    ' Worked case: reading PorcCBS_infp and PorcCBSReg_infp once each in one query
                    ' calls TearOff twice and leaves two parameters on the query, one for each
                    ' column.
                    _PorcCBSReg_infp_W = TearOff.PorcCBSReg_infp
                End If
                Return _PorcCBSReg_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSUFReg_infp() As AggregateParameter
            Get
                If _PorcIBSUFReg_infp_W Is Nothing Then
                    _PorcIBSUFReg_infp_W = TearOff.PorcIBSUFReg_infp
                End If
                Return _PorcIBSUFReg_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipioReg_infp() As AggregateParameter
            Get
                If _PorcIBSMunicipioReg_infp_W Is Nothing Then
                    _PorcIBSMunicipioReg_infp_W = TearOff.PorcIBSMunicipioReg_infp
                End If
                Return _PorcIBSMunicipioReg_infp_W
            End Get
        End Property

        Public ReadOnly Property ValCBSReg_infp() As AggregateParameter
            Get
                If _ValCBSReg_infp_W Is Nothing Then
                    ' The Reg value columns sit beside their plain counterparts in the query but
                    ' never share a cache field with them.
                    _ValCBSReg_infp_W = TearOff.ValCBSReg_infp
                End If
                Return _ValCBSReg_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIBSUFReg_infp() As AggregateParameter
            Get
                If _ValIBSUFReg_infp_W Is Nothing Then
                    _ValIBSUFReg_infp_W = TearOff.ValIBSUFReg_infp
                End If
                Return _ValIBSUFReg_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIBSMunicipioReg_infp() As AggregateParameter
            Get
                ' This is the last property of the clause. A new property placed after it needs
                ' its reset line added after the last field line of AggregateClauseReset, before
                ' the flush.
                If _ValIBSMunicipioReg_infp_W Is Nothing Then
                    _ValIBSMunicipioReg_infp_W = TearOff.ValIBSMunicipioReg_infp
                End If
                Return _ValIBSMunicipioReg_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to its unread state so a new aggregate query can be built. Call
        ''' it between queries; otherwise parameters cached from the previous query are handed
        ''' back and never registered again.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Every cached field is set to Nothing, so the next read of any property goes back
        ' through TearOff. A field missing from this list would keep its old object across
        ' resets.
        _Empresa_infp_W = Nothing
        ' Clearing does not depend on the field's current value. A field already Nothing stays
        ' Nothing, so a reset before any read, or two resets in a row, leave the cache in the same
        ' state.
        _NumNf_infp_W = Nothing
        _Num_infp_W = Nothing
        _NumProd_infp_W = Nothing
        _DescrProd_infp_W = Nothing
        _Unid_infp_W = Nothing
        _Qtde_infp_W = Nothing
        _ValUnit_infp_W = Nothing
        _PorcDescProd_infp_W = Nothing
        _ValTotProd_infp_W = Nothing
        _PorcIPI_Infp_W = Nothing
        _ValIpi_infp_W = Nothing
        _IpiIncideICMS_infp_W = Nothing
        _PorcICMS_Infp_W = Nothing
        _PorcReduc_Infp_W = Nothing
        _ValBaseIcms_Infp_W = Nothing
        _ValIcmsProd_infp_W = Nothing
        _St_infp_W = Nothing
        _ClassFisc_infp_W = Nothing
        _ValOutras_infp_W = Nothing
        _ValIsenta_infp_W = Nothing
        _NCM_infp_W = Nothing
        _ExTIPI_infp_W = Nothing
        _CFOP_infp_W = Nothing
        _IVA_infp_W = Nothing
        _DebitaIPI_infp_W = Nothing
        ' These assignments are independent of one another, so their order among themselves has no
        ' effect. What matters is that all of them come before the flush.
        _PorcReducIPI_infp_W = Nothing
        _ValBaseIPI_infp_W = Nothing
        _ValOutrasIPI_infp_W = Nothing
        _ValIsentaIPI_infp_W = Nothing
        _ValFrete_infp_W = Nothing
        _ValSeguro_infp_W = Nothing
        _ValDespAcess_infp_W = Nothing
        _ValDesconto_infp_W = Nothing
        _ValBaseICMSFrete_infp_W = Nothing
        _ValICMSFrete_infp_W = Nothing
        _ValOutrasFrete_infp_W = Nothing
        _ValIsentaFrete_infp_W = Nothing
        _ValBaseICMSSeguro_infp_W = Nothing
        _ValICMSSeguro_infp_W = Nothing
        _ValOutrasSeguro_infp_W = Nothing
        _ValIsentaSeguro_infp_W = Nothing
        _ValBaseICMSDespAcess_infp_W = Nothing
        _ValICMSDespAcess_infp_W = Nothing
        _ValOutrasDespAcess_infp_W = Nothing
        _ValIsentaDespAcess_infp_W = Nothing
        _ValBaseICMSSub_infp_W = Nothing
        _ValICMSSub_infp_W = Nothing
        _PorcICMSSub_infp_W = Nothing
        _Tipo_infp_W = Nothing
        ' Each line clears exactly one property's cache. The next read of that property then calls
        ' TearOff and registers a fresh parameter with the query.
        _NumSTPis_infp_W = Nothing
        _NumSTCofins_infp_W = Nothing
        _ValBasePisDebito_infp_W = Nothing
        _PorcPisDebito_infp_W = Nothing
        _ValPisDebito_infp_W = Nothing
        _ValBaseCofinsDebito_infp_W = Nothing
        _PorcCofinsDebito_infp_W = Nothing
        _ValCofinsDebito_infp_W = Nothing
        _CodigoEAN_infp_W = Nothing
        _ModalidadeBaseICMS_infp_W = Nothing
        _ModalidadeBaseICMSSub_infp_W = Nothing
        _PorcMargemICMSSub_infp_W = Nothing
        _PorcReducICMSSub_infp_W = Nothing
        _StIPI_infp_W = Nothing
        _MotivoDesoneracaoICMS_infp_W = Nothing
        _STPis_infp_W = Nothing
        _STCofins_infp_W = Nothing
        _NumSTIcms_infp_W = Nothing
        _ValTotBaseICMS_infp_W = Nothing
        _ValTotICMS_infp_W = Nothing
        _ValTotOutras_infp_W = Nothing
        _ValTotIsenta_infp_W = Nothing
        _CodNatOper_infp_W = Nothing
        _NumSTIpi_infp_W = Nothing
        _NumApi_infp_W = Nothing
        _CEST_infp_W = Nothing
        _NumCSOSN_infp_W = Nothing
        _CSOSN_infp_W = Nothing
        _OrigemProduto_infp_W = Nothing
        _PorcCreditoSimplesNacional_infp_W = Nothing
        _ValCreditoSimplesNacional_infp_W = Nothing
        _ValBaseIPIFrete_infp_W = Nothing
        ' From here the lines follow the order of the properties declared earlier in this clause.
        ' That makes it easy to check that each of those properties has its reset line.
        _ValIPIFrete_infp_W = Nothing
        _ValOutrasIPIFrete_infp_W = Nothing
        _ValIsentaIPIFrete_infp_W = Nothing
        _ValBaseIPISeguro_infp_W = Nothing
        _ValIPISeguro_infp_W = Nothing
        _ValOutrasIPISeguro_infp_W = Nothing
        _ValIsentaIPISeguro_infp_W = Nothing
        _ValBaseIPIDespAcess_infp_W = Nothing
        _ValIPIDespAcess_infp_W = Nothing
        _ValOutrasIPIDespAcess_infp_W = Nothing
        _ValIsentaIPIDespAcess_infp_W = Nothing
        ' The total fields are cleared with the rest. A total read in the previous query is
        ' registered again only if the new query reads it.
        _ValTotBaseIPI_infp_W = Nothing
        _ValTotIPI_infp_W = Nothing
        _ValTotOutrasIPI_infp_W = Nothing
        _ValTotIsentaIPI_infp_W = Nothing
        _NumMscPlc_infp_W = Nothing
        _AnoPlc_infp_W = Nothing
        _ContaPlc_infp_W = Nothing
        _PorcICMSInter_infp_W = Nothing
        _PorcICMSUFDest_infp_W = Nothing
        _ValBaseICMSUFDest_infp_W = Nothing
        _ValICMSUFDest_infp_W = Nothing
        _PorcICMSDiferido_infp_W = Nothing
        _ValICMSDiferido_infp_W = Nothing
        _CodigoTbfi_infp_W = Nothing
        _ValCMSDesonerado_infp_W = Nothing
        ' Worked case: read ValCBS_infp and STCBS_infp, then reset. Both fields become Nothing and
        ' the flush empties the query's list, so a later read of ValCBS_infp alone leaves the
        ' query with one parameter, not three.
        _STCBS_infp_W = Nothing
        _NumSTCBS_infp_W = Nothing
        _ClassTribCBS_infp_W = Nothing
        _NumCTCBS_infp_W = Nothing
        _PorcCBS_infp_W = Nothing
        _PorcCBSEfetiva_infp_W = Nothing
        _PorcIBSUF_infp_W = Nothing
        _PorcIBSUFEfetiva_infp_W = Nothing
        _PorcIBSMunicipio_infp_W = Nothing
        _PorcIBSMunicipioEfetiva_infp_W = Nothing
        _ValBaseCBSIBS_infp_W = Nothing
        _ValCBS_infp_W = Nothing
        _ValIBSUF_infp_W = Nothing
        _ValIBSMunicipio_infp_W = Nothing
        _PorcentReducaoCBS_infp_W = Nothing
        _PorcentReducaoIBS_infp_W = Nothing
        ' The Reg fields are cleared separately from the plain CBS and IBS fields above, matching
        ' their separate caches.
        _STCBSReg_infp_W = Nothing
        _NumSTCBSReg_infp_W = Nothing
        _ClassTribCBSReg_infp_W = Nothing
        _NumCTCBSReg_infp_W = Nothing
        _PorcCBSReg_infp_W = Nothing
        _PorcIBSUFReg_infp_W = Nothing
        _PorcIBSMunicipioReg_infp_W = Nothing
        _ValCBSReg_infp_W = Nothing
        _ValIBSUFReg_infp_W = Nothing
        ' This is the last field cleared. The flush of the query's aggregate parameters follows,
        ' after every cache field is already Nothing.
        _ValIBSMunicipioReg_infp_W = Nothing
            ' Comes after the fields are cleared so the cache and the query's aggregate
            ' parameters are reset together. If only the fields were cleared, the query would
            ' get a second copy of each column on the next read. If only the query were
            ' flushed, the cached getters would skip TearOff and never register again.
            _entity.Query.FlushAggregateParameters()

        End Sub

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class TearOffAggregateParameter

        ''' <summary>
        ''' Keeps the clause so every getter can reach the entity's query through it. The
        ''' clause's _entity must be set before any property here is read, because each getter
        ''' goes through _clause._entity.Query.
        ''' </summary>
        Public Sub New(ByVal clause As AggregateClause)
            ' The clause is stored as passed. A Nothing clause does not fail here but raises a
            ' NullReferenceException at the first property read, when _clause._entity is
            ' dereferenced.
            Me._clause = clause
        End Sub
    
        ''' <summary>
        ''' Unlike AggregateClause, this class caches nothing. Each read builds a new
        ''' AggregateParameter and adds it to the query, so reading the same property twice adds
        ''' the column twice. Go through AggregateClause to get the once-only behaviour.
        ''' </summary>
        Public ReadOnly Property Empresa_infp() As AggregateParameter
            Get
                ' The string is the column name, paired with the Parameters member of the same
                ' name. Both describe one column, so rename them together.
                Dim where As AggregateParameter = New AggregateParameter("Empresa_infp", Parameters.Empresa_infp)
                ' The parameter is registered before it is returned, so a caller never gets
                ' one the query has not been given.
                Me._clause._entity.Query.AddAggregateParameter(where)
                ' Returns the same object that was just registered. The AggregateClause cache
                ' relies on this, because it stores this object and hands it back as a parameter
                ' already in the query.
                Return where
            End Get
        End Property

        Public ReadOnly Property NumNf_infp() As AggregateParameter
            Get
                ' Worked case: reading NumNf_infp twice directly on the tear-off registers two
                ' parameters for the same column. Reading it twice through AggregateClause
                ' registers one.
                Dim where As AggregateParameter = New AggregateParameter("NumNf_infp", Parameters.NumNf_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Num_infp() As AggregateParameter
            Get
                ' These getters do not look at the query's current parameters first. Registration
                ' happens on every read, including reads made right after AggregateClauseReset.
                Dim where As AggregateParameter = New AggregateParameter("Num_infp", Parameters.Num_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumProd_infp() As AggregateParameter
            Get
                ' The query is reached anew through _clause._entity on each read rather than held
                ' in this class. Registration always goes to whatever query the clause's entity
                ' holds at that moment.
                Dim where As AggregateParameter = New AggregateParameter("NumProd_infp", Parameters.NumProd_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DescrProd_infp() As AggregateParameter
            Get
                ' The parameter is constructed before registration. If AddAggregateParameter
                ' throws, nothing is returned, and a cached getter in AggregateClause leaves its
                ' field at Nothing.
                Dim where As AggregateParameter = New AggregateParameter("DescrProd_infp", Parameters.DescrProd_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Unid_infp() As AggregateParameter
            Get
                ' Each getter here passes a different column name and Parameters member.
                ' Registering a parameter touches no state in this class.
                Dim where As AggregateParameter = New AggregateParameter("Unid_infp", Parameters.Unid_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Quantity, unit price and line total are separate columns. ValTotProd_infp is
        ''' aggregated from its own column and is not computed here as quantity times unit
        ''' price.
        ''' </summary>
        Public ReadOnly Property Qtde_infp() As AggregateParameter
            Get
                ' Quantity, unit price and line total each register their own parameter. A query
                ' that needs all three reads all three properties.
                Dim where As AggregateParameter = New AggregateParameter("Qtde_infp", Parameters.Qtde_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValUnit_infp() As AggregateParameter
            Get
                ' The string literal and the Parameters member name both match this property's
                ' name. Keeping the three identical lets a reader match a registered parameter to
                ' its getter by name.
                Dim where As AggregateParameter = New AggregateParameter("ValUnit_infp", Parameters.ValUnit_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' PorcDescProd_infp and the other Porc columns hold rates. Any aggregate over them
        ''' works on the stored rates, not on amounts derived from them.
        ''' </summary>
        Public ReadOnly Property PorcDescProd_infp() As AggregateParameter
            Get
                ' Like every getter here, this builds, registers and returns in that order.
                ' Reordering so the return comes before registration would hand out a parameter
                ' the query does not hold.
                Dim where As AggregateParameter = New AggregateParameter("PorcDescProd_infp", Parameters.PorcDescProd_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValTotProd_infp() As AggregateParameter
            Get
                ' The line total is registered from its own column. Reading it does not bring
                ' Qtde_infp or ValUnit_infp into the query.
                Dim where As AggregateParameter = New AggregateParameter("ValTotProd_infp", Parameters.ValTotProd_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcIPI_Infp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("PorcIPI_Infp", Parameters.PorcIPI_Infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValIpi_infp() As AggregateParameter
            Get
                ' Reading this property adds one IPI value parameter. The IPI rate column above is
                ' registered only if it is read too.
                Dim where As AggregateParameter = New AggregateParameter("ValIpi_infp", Parameters.ValIpi_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property IpiIncideICMS_infp() As AggregateParameter
            Get
                ' IpiIncideICMS_infp is registered like any value column. The tear-off applies no
                ' special handling for it.
                Dim where As AggregateParameter = New AggregateParameter("IpiIncideICMS_infp", Parameters.IpiIncideICMS_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcICMS_Infp() As AggregateParameter
            Get
                ' PorcICMS_Infp and PorcReduc_Infp below are separate rate columns. Each read of
                ' either one adds another parameter to the query.
                Dim where As AggregateParameter = New AggregateParameter("PorcICMS_Infp", Parameters.PorcICMS_Infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcReduc_Infp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("PorcReduc_Infp", Parameters.PorcReduc_Infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValBaseIcms_Infp() As AggregateParameter
            Get
                ' The ICMS base and ICMS value are separate parameters, and nothing here relates
                ' one to the other.
                Dim where As AggregateParameter = New AggregateParameter("ValBaseIcms_Infp", Parameters.ValBaseIcms_Infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValIcmsProd_infp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("ValIcmsProd_infp", Parameters.ValIcmsProd_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property St_infp() As AggregateParameter
            Get
                ' St_infp is a plain column for this class, built and registered the same way as
                ' the value columns.
                Dim where As AggregateParameter = New AggregateParameter("St_infp", Parameters.St_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ClassFisc_infp() As AggregateParameter
            Get
                ' This is the last getter here. A new tear-off getter keeps the same build,
                ' register and return shape, and needs a matching cached property and reset line
                ' in AggregateClause for once-per-query use.
                Dim where As AggregateParameter = New AggregateParameter("ClassFisc_infp", Parameters.ClassFisc_infp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


        ''' <summary>
        ''' Set only in the constructor. It is this class's only path to the entity and its
        ''' query.
        ''' </summary>
        Private _clause as AggregateClause
    End Class

    End Class
    #End Region	

End Class
