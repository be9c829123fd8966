' Builds, on demand, the join conditions that link a query to ContratoVendaHist, one per column.
' JoinClause exposes each column as a read-only property that asks TearOff once and keeps the
' result in a field for that column. TearOffJoinParameter answers by looking the column name up in
' the JoinConditions of the JoinParameter it wraps. Only when the name is absent does it build an
' Equal condition and add it there. Control therefore runs from a JoinClause property, through
' TearOff, to the shared JoinParameter, which is where the conditions are collected. A
' TearOffJoinParameter needs a non-Nothing JoinParameter before any property is read, and reading
' a property can leave a condition on that parameter.
Imports Talledex.UAU.DAL


#Region "ContratoVendaHist Class"

Partial Public MustInherit Class _ContratoVendaHist
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Join Clause"
    Partial Public Class JoinClause

        ''' <summary>
        ''' Each property here gives out one JoinCondition per column and keeps it for the life
        ''' of this JoinClause. The first read takes the condition from TearOff and stores it in
        ''' the matching _..._J field. Every later read returns that stored object, so a change
        ''' made through one read is seen by the next. For example, reading Status_conv twice
        ''' calls TearOff.Status_conv once and returns the same instance both times.
        ''' </summary>
        Public ReadOnly Property NumHist_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The test is only for Nothing. If TearOff returns Nothing, nothing is cached
                ' and the next read asks TearOff again.
                If _NumHist_conv_J Is Nothing Then
                    ' Each property must use the TearOff member of the same name and its own
                    ' field. If two properties shared one field, whichever was read second
                    ' would return the first one's condition.
                    _NumHist_conv_J = TearOff.NumHist_conv
                End If
                ' The field is returned even when it is still Nothing. A caller that chains a
                ' member access straight onto this property would then throw a
                ' NullReferenceException instead of receiving a condition.
                Return _NumHist_conv_J
            End Get
        End Property

        ''' <summary>
        ''' Traced on a fresh JoinClause whose TearOff is a TearOffJoinParameter: the field is
        ''' Nothing, so TearOff.UsrCad_conv runs. Finding no "UsrCad_conv" key, it builds an Equal
        ''' condition, adds it to the JoinParameter and returns it, and the condition is then stored
        ''' here. A second read skips TearOff and the JoinParameter entirely.
        ''' </summary>
        Public ReadOnly Property UsrCad_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The test reads only this JoinClause's own field, never the JoinParameter. Once a
                ' condition is stored here, it keeps being returned even if the entry under
                ' "UsrCad_conv" in the parameter's JoinConditions is later replaced by other code.
                If _UsrCad_conv_J Is Nothing Then
                    _UsrCad_conv_J = TearOff.UsrCad_conv
                End If
                Return _UsrCad_conv_J
            End Get
        End Property

        ''' <summary>
        ''' The property has no setter, so the CodCli_conv join can only be shaped through members
        ''' of the returned object. Because every read hands back the same stored instance, such
        ''' changes build up on that one condition rather than being spread over several.
        ''' </summary>
        Public ReadOnly Property CodCli_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Reading columns in any order gives the same result. Each getter touches only its
                ' own field and its own TearOff member, so reading CodCli_conv never fills or
                ' alters the field of any other column.
                If _CodCli_conv_J Is Nothing Then
                    _CodCli_conv_J = TearOff.CodCli_conv
                End If
                Return _CodCli_conv_J
            End Get
        End Property

        ''' <summary>
        ''' Caching is per JoinClause object. Two JoinClause instances each call TearOff once for
        ''' DataCad_conv. If both TearOff objects wrap the same JoinParameter, the second call finds
        ''' the key already present, and both JoinClause objects end up holding the same condition.
        ''' </summary>
        Public ReadOnly Property DataCad_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_conv_J Is Nothing Then
                    ' This is the only place in this file where the field is written, and nothing
                    ' here sets it back to Nothing. The JoinClause therefore keeps the first
                    ' non-Nothing condition for as long as it lives.
                    _DataCad_conv_J = TearOff.DataCad_conv
                End If
                Return _DataCad_conv_J
            End Get
        End Property

        ''' <summary>
        ''' Nothing in this getter depends on what the column holds. The JoinClause only forwards to
        ''' TearOff, so what the condition compares, and against which parameter, is settled when
        ''' TearOff builds it.
        ''' </summary>
        Public ReadOnly Property DataInicio_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataInicio_conv_J Is Nothing Then
                    _DataInicio_conv_J = TearOff.DataInicio_conv
                End If
                Return _DataInicio_conv_J
            End Get
        End Property

        ''' <summary>
        ''' Reading this property has a side effect. On the first read TearOff may add a
        ''' DataFim_conv condition to the shared JoinParameter, so a read made only to inspect the
        ''' condition still puts that column into the join.
        ''' </summary>
        Public ReadOnly Property DataFim_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataFim_conv_J Is Nothing Then
                    _DataFim_conv_J = TearOff.DataFim_conv
                End If
                Return _DataFim_conv_J
            End Get
        End Property

        ''' <summary>
        ''' Renaming this property also means renaming the TearOff member it calls and, inside
        ''' TearOff, the key string and the condition name. The lookup there goes by that string,
        ''' not by this property's name.
        ''' </summary>
        Public ReadOnly Property CodTipoCon_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodTipoCon_conv_J Is Nothing Then
                    _CodTipoCon_conv_J = TearOff.CodTipoCon_conv
                End If
                Return _CodTipoCon_conv_J
            End Get
        End Property

        ''' <summary>
        ''' CodTipoCon_conv and CodTipoEst_conv differ by one letter. A getter copied from the other
        ''' and left with the wrong TearOff member would still compile, and would return the other
        ''' column's condition under this column's name.
        ''' </summary>
        Public ReadOnly Property CodTipoEst_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodTipoEst_conv_J Is Nothing Then
                    _CodTipoEst_conv_J = TearOff.CodTipoEst_conv
                End If
                Return _CodTipoEst_conv_J
            End Get
        End Property

        Public ReadOnly Property Anexos_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Only a Nothing result sends control to TearOff. A stored condition is never
                ' checked again against the JoinParameter's entry for "Anexos_conv".
                If _Anexos_conv_J Is Nothing Then
                    _Anexos_conv_J = TearOff.Anexos_conv
                End If
                Return _Anexos_conv_J
            End Get
        End Property

        Public ReadOnly Property Status_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Status_conv_J Is Nothing Then
                    _Status_conv_J = TearOff.Status_conv
                End If
                Return _Status_conv_J
            End Get
        End Property

        Public ReadOnly Property Objeto_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Objeto_conv_J Is Nothing Then
                    _Objeto_conv_J = TearOff.Objeto_conv
                End If
                Return _Objeto_conv_J
            End Get
        End Property

        ''' <summary>
        ''' TearOff finds an existing condition by the string "Obs_conv". A condition that other
        ''' code added for the same column under a different name is not found, and a second
        ''' condition is built.
        ''' </summary>
        Public ReadOnly Property Obs_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Obs_conv_J Is Nothing Then
                    _Obs_conv_J = TearOff.Obs_conv
                End If
                Return _Obs_conv_J
            End Get
        End Property

        ''' <summary>
        ''' EnderEntrega_conv, SetorEntrega_conv, CidadeEntrega_conv, UfEntrega_conv,
        ''' CepEntrega_conv and ReferEntrega_conv are independent properties. Reading one adds only
        ''' its own condition, so a join on several of these columns needs each of them read.
        ''' </summary>
        Public ReadOnly Property EnderEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EnderEntrega_conv_J Is Nothing Then
                    _EnderEntrega_conv_J = TearOff.EnderEntrega_conv
                End If
                Return _EnderEntrega_conv_J
            End Get
        End Property

        Public ReadOnly Property SetorEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _SetorEntrega_conv_J Is Nothing Then
                    _SetorEntrega_conv_J = TearOff.SetorEntrega_conv
                End If
                Return _SetorEntrega_conv_J
            End Get
        End Property

        Public ReadOnly Property CidadeEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CidadeEntrega_conv_J Is Nothing Then
                    _CidadeEntrega_conv_J = TearOff.CidadeEntrega_conv
                End If
                Return _CidadeEntrega_conv_J
            End Get
        End Property

        ''' <summary>
        ''' As with every column here, a read that finds the field already set makes no call at all.
        ''' Any number of repeated reads cost one Nothing test each after the first.
        ''' </summary>
        Public ReadOnly Property UfEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UfEntrega_conv_J Is Nothing Then
                    _UfEntrega_conv_J = TearOff.UfEntrega_conv
                End If
                Return _UfEntrega_conv_J
            End Get
        End Property

        Public ReadOnly Property CepEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CepEntrega_conv_J Is Nothing Then
                    _CepEntrega_conv_J = TearOff.CepEntrega_conv
                End If
                Return _CepEntrega_conv_J
            End Get
        End Property

        Public ReadOnly Property ReferEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ReferEntrega_conv_J Is Nothing Then
                    _ReferEntrega_conv_J = TearOff.ReferEntrega_conv
                End If
                Return _ReferEntrega_conv_J
            End Get
        End Property

        ''' <summary>
        ''' Situacao_conv and Status_conv use separate fields and separate TearOff members, so
        ''' reading one never returns the other's condition, even though both names suggest a state
        ''' column.
        ''' </summary>
        Public ReadOnly Property Situacao_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Situacao_conv_J Is Nothing Then
                    _Situacao_conv_J = TearOff.Situacao_conv
                End If
                Return _Situacao_conv_J
            End Get
        End Property

        Public ReadOnly Property DataAssinatura_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataAssinatura_conv_J Is Nothing Then
                    _DataAssinatura_conv_J = TearOff.DataAssinatura_conv
                End If
                Return _DataAssinatura_conv_J
            End Get
        End Property

        ''' <summary>
        ''' The first read of DataVencimento_conv decides which object this JoinClause keeps. If
        ''' other code had already put a condition under that key on the JoinParameter, that
        ''' condition, not a newly built one, is the one stored here.
        ''' </summary>
        Public ReadOnly Property DataVencimento_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataVencimento_conv_J Is Nothing Then
                    _DataVencimento_conv_J = TearOff.DataVencimento_conv
                End If
                Return _DataVencimento_conv_J
            End Get
        End Property

        Public ReadOnly Property DataIniObra_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataIniObra_conv_J Is Nothing Then
                    _DataIniObra_conv_J = TearOff.DataIniObra_conv
                End If
                Return _DataIniObra_conv_J
            End Get
        End Property

        ''' <summary>
        ''' DataPrestConta_conv and StatusPrestConta_conv share a stem but are separate columns with
        ''' separate keys. Reading one leaves the other's field Nothing.
        ''' </summary>
        Public ReadOnly Property DataPrestConta_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataPrestConta_conv_J Is Nothing Then
                    _DataPrestConta_conv_J = TearOff.DataPrestConta_conv
                End If
                Return _DataPrestConta_conv_J
            End Get
        End Property

        Public ReadOnly Property PrazoProrrog_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PrazoProrrog_conv_J Is Nothing Then
                    _PrazoProrrog_conv_J = TearOff.PrazoProrrog_conv
                End If
                Return _PrazoProrrog_conv_J
            End Get
        End Property

        ''' <summary>
        ''' A column is joined only if its property is read at least once, either here or directly
        ''' on TearOff. Leaving NumCm_conv unread leaves it out of the JoinParameter altogether.
        ''' </summary>
        Public ReadOnly Property NumCm_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCm_conv_J Is Nothing Then
                    _NumCm_conv_J = TearOff.NumCm_conv
                End If
                Return _NumCm_conv_J
            End Get
        End Property

        Public ReadOnly Property NumContrOrgao_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumContrOrgao_conv_J Is Nothing Then
                    _NumContrOrgao_conv_J = TearOff.NumContrOrgao_conv
                End If
                Return _NumContrOrgao_conv_J
            End Get
        End Property

        ''' <summary>
        ''' The property, field and TearOff member here end in a capital "Conv", unlike the
        ''' lowercase "_conv" used for the other columns. Keep that spelling when referring to
        ''' this column.
        ''' </summary>
        Public ReadOnly Property CodPesProp_Conv() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Visual Basic identifiers are not case-sensitive, so CodPesProp_conv and
                ' CodPesProp_Conv name the same field and member here. The capital-C spelling
                ' matters only for the string keys inside TearOff, where comparison is on data,
                ' not on identifiers.
                If _CodPesProp_Conv_J Is Nothing Then
                    _CodPesProp_Conv_J = TearOff.CodPesProp_Conv
                End If
                Return _CodPesProp_Conv_J
            End Get
        End Property

        Public ReadOnly Property StatusPrestConta_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _StatusPrestConta_conv_J Is Nothing Then
                    _StatusPrestConta_conv_J = TearOff.StatusPrestConta_conv
                End If
                Return _StatusPrestConta_conv_J
            End Get
        End Property

        ''' <summary>
        ''' The getter follows the same cache-on-first-read pattern as every column above. A new
        ''' column is added by copying this block and changing the property name, the field and the
        ''' TearOff member together.
        ''' </summary>
        Public ReadOnly Property AdmCarteira_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AdmCarteira_conv_J Is Nothing Then
                    _AdmCarteira_conv_J = TearOff.AdmCarteira_conv
                End If
                Return _AdmCarteira_conv_J
            End Get
        End Property

        Public ReadOnly Property OcultarCustasAdm_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _OcultarCustasAdm_conv_J Is Nothing Then
                    _OcultarCustasAdm_conv_J = TearOff.OcultarCustasAdm_conv
                End If
                Return _OcultarCustasAdm_conv_J
            End Get
        End Property

        ''' <summary>
        ''' If TearOff.UtilizarCodServicoFiscal_conv returns Nothing, the field stays Nothing. Each
        ''' later read then calls TearOff again rather than returning a cached value.
        ''' </summary>
        Public ReadOnly Property UtilizarCodServicoFiscal_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UtilizarCodServicoFiscal_conv_J Is Nothing Then
                    _UtilizarCodServicoFiscal_conv_J = TearOff.UtilizarCodServicoFiscal_conv
                End If
                Return _UtilizarCodServicoFiscal_conv_J
            End Get
        End Property

        ''' <summary>
        ''' The caching here is the only state JoinClause keeps for this column. The join condition
        ''' itself lives on whatever object TearOff uses to build and hold it.
        ''' </summary>
        Public ReadOnly Property MunicipioPorAcomp_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If _MunicipioPorAcomp_conv_J Is Nothing Then
                    _MunicipioPorAcomp_conv_J = TearOff.MunicipioPorAcomp_conv
                End If
                Return _MunicipioPorAcomp_conv_J
            End Get
        End Property

#Region "JoinParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Wraps a JoinParameter and exposes one JoinCondition per column, each built
            ''' against ContratoVendaHist. The wrapper has no cache of its own, because existing
            ''' conditions are looked up in the wrapped clause. Two wrappers built over the same
            ''' JoinParameter therefore see the same set of conditions. ComVisible(False) keeps
            ''' this type hidden from COM clients.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' The clause is stored once and never replaced. It must not be Nothing,
                ' because every property reads _clause.JoinConditions first and would throw a
                ' NullReferenceException.
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The key checked here must be the same string passed as the condition's
                    ' name on the construction line below. When AddJoinCondition files the new
                    ' condition under that name, later reads take this branch and return the
                    ' existing object instead of adding a second condition for the column.
                    If _clause.JoinConditions.ContainsKey("Empresa_conv") Then
                        ' Returns whatever condition is already stored under this key,
                        ' including one put on the clause by other code, not only one built by
                        ' this property.
                        Return _clause.JoinConditions("Empresa_conv")
                    Else
                        ' Every column in this class is built the same way: the Equal operand,
                        ' an empty string, False, Nothing and "ContratoVendaHist" as the last
                        ' argument. Only the name and the Parameters member change from
                        ' property to property, so a change to one of the shared arguments has
                        ' to be made in every property to keep them alike.
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("Empresa_conv", _ContratoVendaHist.Parameters.Empresa_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        ' The condition is added to the clause before it is returned. Reading
                        ' the property is enough to put a join condition on the clause, even
                        ' if the caller never sets anything on it.
                        Me._clause.AddJoinCondition(whereClause)
                        ' The reference returned is the one just passed to AddJoinCondition. If
                        ' the clause keeps that reference, settings the caller makes on the
                        ' returned object reach the condition the clause holds.
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Traced twice on one wrapper: the first read finds no "Obra_conv" key, builds a
            ''' condition over Parameters.Obra_conv and adds it. The second read finds the key and
            ''' returns that object, so the clause holds one Obra_conv condition, not two.
            ''' </summary>
            Public ReadOnly Property Obra_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' ContainsKey and then the indexer make two lookups with the same literal. If
                    ' the key were edited on one line and not the other, the check could pass
                    ' while the indexer asks for a key that is not present.
                    If _clause.JoinConditions.ContainsKey("Obra_conv") Then
                        Return _clause.JoinConditions("Obra_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("Obra_conv", _ContratoVendaHist.Parameters.Obra_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter is wrapped, not owned. Any other code holding the same
            ''' JoinParameter sees the NumContrato_conv condition as soon as this getter adds it,
            ''' and can change or replace it.
            ''' </summary>
            Public ReadOnly Property NumContrato_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumContrato_conv") Then
                        Return _clause.JoinConditions("NumContrato_conv")
                    Else
                        ' The condition is built only on the Else branch, so a read that finds the
                        ' key creates no object and does not touch the Parameters member.
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("NumContrato_conv", _ContratoVendaHist.Parameters.NumContrato_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' When JoinClause's TearOff is this wrapper, JoinClause.NumHist_conv calls this getter
            ''' on its first read only. After that, JoinClause serves its stored reference, and this
            ''' getter runs again only for callers that use the wrapper directly.
            ''' </summary>
            Public ReadOnly Property NumHist_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumHist_conv") Then
                        Return _clause.JoinConditions("NumHist_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("NumHist_conv", _ContratoVendaHist.Parameters.NumHist_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' If other code put a condition under "UsrCad_conv" with an operand other than Equal,
            ''' this getter returns it unchanged. The Equal operand applies only to conditions that
            ''' this getter builds itself.
            ''' </summary>
            Public ReadOnly Property UsrCad_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrCad_conv") Then
                        Return _clause.JoinConditions("UsrCad_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("UsrCad_conv", _ContratoVendaHist.Parameters.UsrCad_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property CodCli_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodCli_conv") Then
                        Return _clause.JoinConditions("CodCli_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("CodCli_conv", _ContratoVendaHist.Parameters.CodCli_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Columns reach AddJoinCondition in the order in which they are first read. Whether
            ''' that order appears in the resulting join is up to JoinParameter.
            ''' </summary>
            Public ReadOnly Property DataCad_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataCad_conv") Then
                        Return _clause.JoinConditions("DataCad_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("DataCad_conv", _ContratoVendaHist.Parameters.DataCad_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property DataInicio_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataInicio_conv") Then
                        Return _clause.JoinConditions("DataInicio_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("DataInicio_conv", _ContratoVendaHist.Parameters.DataInicio_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property DataFim_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataFim_conv") Then
                        Return _clause.JoinConditions("DataFim_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("DataFim_conv", _ContratoVendaHist.Parameters.DataFim_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property CodTipoCon_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' A miss on "CodTipoCon_conv" and a later hit both return a JoinCondition. A
                    ' caller cannot tell from the result whether this read created the condition
                    ' or found one already there.
                    If _clause.JoinConditions.ContainsKey("CodTipoCon_conv") Then
                        Return _clause.JoinConditions("CodTipoCon_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("CodTipoCon_conv", _ContratoVendaHist.Parameters.CodTipoCon_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property CodTipoEst_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodTipoEst_conv") Then
                        Return _clause.JoinConditions("CodTipoEst_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("CodTipoEst_conv", _ContratoVendaHist.Parameters.CodTipoEst_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property Anexos_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Anexos_conv") Then
                        Return _clause.JoinConditions("Anexos_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("Anexos_conv", _ContratoVendaHist.Parameters.Anexos_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Status_conv and StatusPrestConta_conv are different keys, so neither lookup finds
            ''' the other's entry, and each read adds its own condition.
            ''' </summary>
            Public ReadOnly Property Status_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Status_conv") Then
                        Return _clause.JoinConditions("Status_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("Status_conv", _ContratoVendaHist.Parameters.Status_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property Objeto_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Objeto_conv") Then
                        Return _clause.JoinConditions("Objeto_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("Objeto_conv", _ContratoVendaHist.Parameters.Objeto_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property Obs_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Obs_conv") Then
                        Return _clause.JoinConditions("Obs_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("Obs_conv", _ContratoVendaHist.Parameters.Obs_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Once the condition is on the clause, a read costs two lookups and builds nothing.
            ''' Reading EnderEntrega_conv many times on one wrapper therefore builds it only once,
            ''' provided AddJoinCondition files it under its name.
            ''' </summary>
            Public ReadOnly Property EnderEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("EnderEntrega_conv") Then
                        Return _clause.JoinConditions("EnderEntrega_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("EnderEntrega_conv", _ContratoVendaHist.Parameters.EnderEntrega_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property SetorEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("SetorEntrega_conv") Then
                        Return _clause.JoinConditions("SetorEntrega_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("SetorEntrega_conv", _ContratoVendaHist.Parameters.SetorEntrega_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property CidadeEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CidadeEntrega_conv") Then
                        Return _clause.JoinConditions("CidadeEntrega_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("CidadeEntrega_conv", _ContratoVendaHist.Parameters.CidadeEntrega_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property UfEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UfEntrega_conv") Then
                        Return _clause.JoinConditions("UfEntrega_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("UfEntrega_conv", _ContratoVendaHist.Parameters.UfEntrega_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property CepEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CepEntrega_conv") Then
                        Return _clause.JoinConditions("CepEntrega_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("CepEntrega_conv", _ContratoVendaHist.Parameters.CepEntrega_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property ReferEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ReferEntrega_conv") Then
                        Return _clause.JoinConditions("ReferEntrega_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("ReferEntrega_conv", _ContratoVendaHist.Parameters.ReferEntrega_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property Situacao_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The key literal, the condition name on the construction line and the
                    ' Parameters member all read Situacao_conv. Changing any one of the two
                    ' strings alone would stop later reads from finding the condition added here.
                    If _clause.JoinConditions.ContainsKey("Situacao_conv") Then
                        Return _clause.JoinConditions("Situacao_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("Situacao_conv", _ContratoVendaHist.Parameters.Situacao_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAssinatura_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataAssinatura_conv") Then
                        Return _clause.JoinConditions("DataAssinatura_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("DataAssinatura_conv", _ContratoVendaHist.Parameters.DataAssinatura_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property DataVencimento_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataVencimento_conv") Then
                        Return _clause.JoinConditions("DataVencimento_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("DataVencimento_conv", _ContratoVendaHist.Parameters.DataVencimento_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property DataIniObra_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataIniObra_conv") Then
                        Return _clause.JoinConditions("DataIniObra_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("DataIniObra_conv", _ContratoVendaHist.Parameters.DataIniObra_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property DataPrestConta_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Two TearOffJoinParameter objects wrapping one JoinParameter share this
                    ' lookup. Whichever reads DataPrestConta_conv first builds the condition, and
                    ' the other returns that same object.
                    If _clause.JoinConditions.ContainsKey("DataPrestConta_conv") Then
                        Return _clause.JoinConditions("DataPrestConta_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("DataPrestConta_conv", _ContratoVendaHist.Parameters.DataPrestConta_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property PrazoProrrog_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PrazoProrrog_conv") Then
                        Return _clause.JoinConditions("PrazoProrrog_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("PrazoProrrog_conv", _ContratoVendaHist.Parameters.PrazoProrrog_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A read that adds a condition changes the clause's JoinConditions. Code that is
            ''' walking that collection at the same moment should not trigger the first read of
            ''' NumCm_conv from inside the walk.
            ''' </summary>
            Public ReadOnly Property NumCm_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumCm_conv") Then
                        Return _clause.JoinConditions("NumCm_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("NumCm_conv", _ContratoVendaHist.Parameters.NumCm_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property NumContrOrgao_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumContrOrgao_conv") Then
                        Return _clause.JoinConditions("NumContrOrgao_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("NumContrOrgao_conv", _ContratoVendaHist.Parameters.NumContrOrgao_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key string, the condition name and the Parameters member all use the
            ''' capital-C "Conv" spelling. Keep the three identical so the lookup finds the
            ''' condition added here.
            ''' </summary>
            Public ReadOnly Property CodPesProp_Conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Unlike identifiers, these string literals are compared as data. Writing
                    ' "CodPesProp_conv" here while the name below stays "CodPesProp_Conv" could
                    ' make the check miss on every read, depending on the comparer JoinConditions
                    ' uses.
                    If _clause.JoinConditions.ContainsKey("CodPesProp_Conv") Then
                        Return _clause.JoinConditions("CodPesProp_Conv")
                    Else
                        ' Parameters.CodPesProp_Conv resolves whatever its case, because it is a
                        ' Visual Basic member access. Only the string literals on this line and
                        ' the check line have to agree.
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("CodPesProp_Conv", _ContratoVendaHist.Parameters.CodPesProp_Conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            Public ReadOnly Property StatusPrestConta_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("StatusPrestConta_conv") Then
                        Return _clause.JoinConditions("StatusPrestConta_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("StatusPrestConta_conv", _ContratoVendaHist.Parameters.StatusPrestConta_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The last argument ties the condition to ContratoVendaHist, the same as in every
            ''' getter. Changing it here alone would make this one column disagree with the rest.
            ''' </summary>
            Public ReadOnly Property AdmCarteira_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AdmCarteira_conv") Then
                        Return _clause.JoinConditions("AdmCarteira_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("AdmCarteira_conv", _ContratoVendaHist.Parameters.AdmCarteira_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This getter ends the list, but its position means nothing at run time. A column
            ''' added after it needs its own key, name and Parameters member, each using the same
            ''' spelling.
            ''' </summary>
            Public ReadOnly Property OcultarCustasAdm_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("OcultarCustasAdm_conv") Then
                        Return _clause.JoinConditions("OcultarCustasAdm_conv")
                    Else
                        Dim whereClause As New Talledex.UAU.DAL.JoinCondition("OcultarCustasAdm_conv", _ContratoVendaHist.Parameters.OcultarCustasAdm_conv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaHist")
                        Me._clause.AddJoinCondition(whereClause)
                        Return whereClause
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The only field. It is set by the constructor and read by every property, and it
            ''' holds all the state this class relies on.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

    End Class
#End Region

End Class

#End Region
