' Builds equality join conditions for the VendaDistrato columns and caches them in two layers.
' TearOffJoinParameter wraps a JoinParameter. Each of its column properties returns the
' JoinCondition already stored under that column's name in the clause's JoinConditions. If none is
' stored, it creates one bound to the matching Parameters entry with the Equal operand and adds it
' to the clause. JoinClause sits in front of a TearOff member and keeps each condition it obtains
' in a private field per column, so the lookup through TearOff runs once per column while that
' field is set. Reading these properties therefore changes state: a first read can register a new
' condition, and later reads hand back that same object.
Imports Talledex.UAU.DAL
Imports System
Imports System.Data.SqlClient
Imports UAUADODB
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _VendaDistrato
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"

    Partial Public Class JoinClause

        ''' <summary>
        ''' Each property in JoinClause caches the condition that TearOff returns for one column in
        ''' a private field. Repeated reads then avoid another TearOff lookup and give back one
        ''' shared object until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property DataCalculo_vdd As JoinCondition
            Get
                ' The only cache test is this reference check against Nothing. No separate flag
                ' records that TearOff was already asked, so a Nothing result is not remembered
                ' and the next read asks TearOff again.
                If (Me._DataCalculo_vdd_J Is Nothing) Then
                    ' From the first non-Nothing result on, this property returns that same object
                    ' until ClearJoinConditions. Changes a caller makes to it, such as its value
                    ' or operand, are seen by every later reader of this JoinClause.
                    Me._DataCalculo_vdd_J = TearOff.DataCalculo_vdd
                End If
                ' Example: a first read with the field empty calls TearOff.DataCalculo_vdd and
                ' stores condition A. A second read skips the If and returns A without touching
                ' TearOff.
                Return Me._DataCalculo_vdd_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as DataCalculo_vdd. The first non-Nothing result from
        ''' TearOff.DataCad_vdd is kept until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property DataCad_vdd As JoinCondition
            Get
                If (Me._DataCad_vdd_J Is Nothing) Then
                    ' Dropping this assignment would still return a condition on each read, but
                    ' every read would then go through TearOff instead of the field.
                    Me._DataCad_vdd_J = TearOff.DataCad_vdd
                End If
                ' The field is returned on both paths, never the TearOff result directly, so a
                ' read right after the fill and any later read yield the same reference.
                Return Me._DataCad_vdd_J
            End Get
        End Property

        ''' <summary>
        ''' All JoinClause properties share one shape: test the field, fill it from the TearOff
        ''' member of the same name, return the field. A new column needs a matching property, a
        ''' _&lt;name&gt;_J field and a TearOff member.
        ''' </summary>
        Public ReadOnly Property UsrCad_vdd As JoinCondition
            Get
                If (Me._UsrCad_vdd_J Is Nothing) Then
                    ' The TearOff member read here must carry this property's own name. Pairing it
                    ' with another column's member would still compile, but it would cache that
                    ' other column's condition under UsrCad_vdd.
                    Me._UsrCad_vdd_J = TearOff.UsrCad_vdd
                End If
                Return Me._UsrCad_vdd_J
            End Get
        End Property

        Public ReadOnly Property DataAprov_vdd As JoinCondition
            Get
                ' JoinCondition is tested with Is Nothing, so it is a reference type. The field
                ' holds a reference to the object TearOff handed back, not a separate value.
                If (Me._DataAprov_vdd_J Is Nothing) Then
                    Me._DataAprov_vdd_J = TearOff.DataAprov_vdd
                End If
                Return Me._DataAprov_vdd_J
            End Get
        End Property

        Public ReadOnly Property UsrAprov_vdd As JoinCondition
            Get
                If (Me._UsrAprov_vdd_J Is Nothing) Then
                    Me._UsrAprov_vdd_J = TearOff.UsrAprov_vdd
                End If
                Return Me._UsrAprov_vdd_J
            End Get
        End Property

        Public ReadOnly Property StatusAprov_vdd As JoinCondition
            Get
                If (Me._StatusAprov_vdd_J Is Nothing) Then
                    ' On the first filled read of StatusAprov_vdd, this is the one call into
                    ' TearOff for that column. Later reads never reach it while the field is set.
                    Me._StatusAprov_vdd_J = TearOff.StatusAprov_vdd
                End If
                Return Me._StatusAprov_vdd_J
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_vdd As JoinCondition
            Get
                If (Me._EmpresaProc_vdd_J Is Nothing) Then
                    ' EmpresaProc_vdd, ObraProc_vdd and NumProc_vdd each keep their own field.
                    ' Reading one fills only that field, and the other two still call TearOff on
                    ' their own first reads.
                    Me._EmpresaProc_vdd_J = TearOff.EmpresaProc_vdd
                End If
                Return Me._EmpresaProc_vdd_J
            End Get
        End Property

        Public ReadOnly Property ObraProc_vdd As JoinCondition
            Get
                If (Me._ObraProc_vdd_J Is Nothing) Then
                    ' The getter passes nothing to TearOff. The column is chosen only by which
                    ' TearOff member is named, here ObraProc_vdd.
                    Me._ObraProc_vdd_J = TearOff.ObraProc_vdd
                End If
                Return Me._ObraProc_vdd_J
            End Get
        End Property

        Public ReadOnly Property NumProc_vdd As JoinCondition
            Get
                If (Me._NumProc_vdd_J Is Nothing) Then
                    Me._NumProc_vdd_J = TearOff.NumProc_vdd
                End If
                Return Me._NumProc_vdd_J
            End Get
        End Property

        Public ReadOnly Property CorrigirProd_vdd As JoinCondition
            Get
                If (Me._CorrigirProd_vdd_J Is Nothing) Then
                    ' Merely reading this property triggers the TearOff call, so even code that
                    ' only inspects the condition causes that first lookup.
                    Me._CorrigirProd_vdd_J = TearOff.CorrigirProd_vdd
                End If
                Return Me._CorrigirProd_vdd_J
            End Get
        End Property

        Public ReadOnly Property ComPlanoIdxProd_vdd As JoinCondition
            Get
                If (Me._ComPlanoIdxProd_vdd_J Is Nothing) Then
                    ' A Nothing field means either that the property was never read or that
                    ' TearOff returned Nothing last time. The getter cannot tell these apart and
                    ' handles both by calling TearOff.
                    Me._ComPlanoIdxProd_vdd_J = TearOff.ComPlanoIdxProd_vdd
                End If
                Return Me._ComPlanoIdxProd_vdd_J
            End Get
        End Property

        Public ReadOnly Property CodIdxProd_vdd As JoinCondition
            Get
                If (Me._CodIdxProd_vdd_J Is Nothing) Then
                    Me._CodIdxProd_vdd_J = TearOff.CodIdxProd_vdd
                End If
                Return Me._CodIdxProd_vdd_J
            End Get
        End Property

        Public ReadOnly Property GrupoIdxProd_vdd As JoinCondition
            Get
                If (Me._GrupoIdxProd_vdd_J Is Nothing) Then
                    ' Example: reading GrupoIdxProd_vdd three times makes one TearOff call if the
                    ' first call returns a condition, and three calls if each returns Nothing.
                    Me._GrupoIdxProd_vdd_J = TearOff.GrupoIdxProd_vdd
                End If
                Return Me._GrupoIdxProd_vdd_J
            End Get
        End Property

        Public ReadOnly Property CorrigirParc_vdd As JoinCondition
            Get
                If (Me._CorrigirParc_vdd_J Is Nothing) Then
                    ' CorrigirParc_vdd is cached apart from CorrigirProd_vdd. The two share no
                    ' field, so filling one leaves the other empty.
                    Me._CorrigirParc_vdd_J = TearOff.CorrigirParc_vdd
                End If
                Return Me._CorrigirParc_vdd_J
            End Get
        End Property

        Public ReadOnly Property ComPlanoIdxParc_vdd As JoinCondition
            Get
                If (Me._ComPlanoIdxParc_vdd_J Is Nothing) Then
                    Me._ComPlanoIdxParc_vdd_J = TearOff.ComPlanoIdxParc_vdd
                End If
                Return Me._ComPlanoIdxParc_vdd_J
            End Get
        End Property

        Public ReadOnly Property CodIdxParc_vdd As JoinCondition
            Get
                If (Me._CodIdxParc_vdd_J Is Nothing) Then
                    Me._CodIdxParc_vdd_J = TearOff.CodIdxParc_vdd
                End If
                Return Me._CodIdxParc_vdd_J
            End Get
        End Property

        Public ReadOnly Property CorrigirCustaSeg_vdd As JoinCondition
            Get
                If (Me._CorrigirCustaSeg_vdd_J Is Nothing) Then
                    Me._CorrigirCustaSeg_vdd_J = TearOff.CorrigirCustaSeg_vdd
                End If
                Return Me._CorrigirCustaSeg_vdd_J
            End Get
        End Property

        Public ReadOnly Property DevPorcMin_vdd As JoinCondition
            Get
                If (Me._DevPorcMin_vdd_J Is Nothing) Then
                    ' After the first filled read, the result stays fixed even if
                    ' TearOff.DevPorcMin_vdd would now yield a different object. The field alone
                    ' decides what is returned.
                    Me._DevPorcMin_vdd_J = TearOff.DevPorcMin_vdd
                End If
                Return Me._DevPorcMin_vdd_J
            End Get
        End Property

        Public ReadOnly Property PorcMinRec_vdd As JoinCondition
            Get
                If (Me._PorcMinRec_vdd_J Is Nothing) Then
                    Me._PorcMinRec_vdd_J = TearOff.PorcMinRec_vdd
                End If
                Return Me._PorcMinRec_vdd_J
            End Get
        End Property

        Public ReadOnly Property AbaterCustaSeg_vdd As JoinCondition
            Get
                If (Me._AbaterCustaSeg_vdd_J Is Nothing) Then
                    ' The field is assigned only inside the If, so once it is set this getter
                    ' never overwrites it.
                    Me._AbaterCustaSeg_vdd_J = TearOff.AbaterCustaSeg_vdd
                End If
                Return Me._AbaterCustaSeg_vdd_J
            End Get
        End Property

        Public ReadOnly Property AbaterDesc_vdd As JoinCondition
            Get
                If (Me._AbaterDesc_vdd_J Is Nothing) Then
                    Me._AbaterDesc_vdd_J = TearOff.AbaterDesc_vdd
                End If
                Return Me._AbaterDesc_vdd_J
            End Get
        End Property

        Public ReadOnly Property NumParcDev_vdd As JoinCondition
            Get
                If (Me._NumParcDev_vdd_J Is Nothing) Then
                    ' The getter does nothing besides filling and returning the field. Anything
                    ' else that happens on a first read comes from TearOff.NumParcDev_vdd.
                    Me._NumParcDev_vdd_J = TearOff.NumParcDev_vdd
                End If
                Return Me._NumParcDev_vdd_J
            End Get
        End Property

        Public ReadOnly Property ValTotDistrato_vdd As JoinCondition
            Get
                If (Me._ValTotDistrato_vdd_J Is Nothing) Then
                    Me._ValTotDistrato_vdd_J = TearOff.ValTotDistrato_vdd
                End If
                Return Me._ValTotDistrato_vdd_J
            End Get
        End Property

        Public ReadOnly Property ValCessao_vdd As JoinCondition
            Get
                If (Me._ValCessao_vdd_J Is Nothing) Then
                    ' As with every column here, ValCessao_vdd reaches TearOff at most once
                    ' between resets, provided that first call returns a condition.
                    Me._ValCessao_vdd_J = TearOff.ValCessao_vdd
                End If
                Return Me._ValCessao_vdd_J
            End Get
        End Property

        Public ReadOnly Property Anexos_vdd As JoinCondition
            Get
                If (Me._Anexos_vdd_J Is Nothing) Then
                    Me._Anexos_vdd_J = TearOff.Anexos_vdd
                End If
                Return Me._Anexos_vdd_J
            End Get
        End Property

        Public ReadOnly Property DataVenc_vdd As JoinCondition
            Get
                If (Me._DataVenc_vdd_J Is Nothing) Then
                    Me._DataVenc_vdd_J = TearOff.DataVenc_vdd
                End If
                Return Me._DataVenc_vdd_J
            End Get
        End Property

        Public ReadOnly Property FrequenciaDia_vdd As JoinCondition
            Get
                If (Me._FrequenciaDia_vdd_J Is Nothing) Then
                    ' The test and the assignment are separate statements with no lock around them
                    ' in this getter.
                    Me._FrequenciaDia_vdd_J = TearOff.FrequenciaDia_vdd
                End If
                Return Me._FrequenciaDia_vdd_J
            End Get
        End Property

        Public ReadOnly Property GerarProcPgto_vdd As JoinCondition
            Get
                If (Me._GerarProcPgto_vdd_J Is Nothing) Then
                    Me._GerarProcPgto_vdd_J = TearOff.GerarProcPgto_vdd
                End If
                Return Me._GerarProcPgto_vdd_J
            End Get
        End Property

        Public ReadOnly Property TipoDistrato_vdd As JoinCondition
            Get
                If (Me._TipoDistrato_vdd_J Is Nothing) Then
                    ' TipoDistrato_vdd and CategDistrato_vdd are separate slots. Reading one never
                    ' fills the other.
                    Me._TipoDistrato_vdd_J = TearOff.TipoDistrato_vdd
                End If
                Return Me._TipoDistrato_vdd_J
            End Get
        End Property

        Public ReadOnly Property DataAssinatura_vdd As JoinCondition
            Get
                If (Me._DataAssinatura_vdd_J Is Nothing) Then
                    Me._DataAssinatura_vdd_J = TearOff.DataAssinatura_vdd
                End If
                Return Me._DataAssinatura_vdd_J
            End Get
        End Property

        Public ReadOnly Property CategDistrato_vdd As JoinCondition
            Get
                If (Me._CategDistrato_vdd_J Is Nothing) Then
                    ' To add a column beside CategDistrato_vdd, copy this pattern with a new field
                    ' name. Reusing an existing field would make two properties return the same
                    ' condition.
                    Me._CategDistrato_vdd_J = TearOff.CategDistrato_vdd
                End If
                Return Me._CategDistrato_vdd_J
            End Get
        End Property

        Public ReadOnly Property PermitirGerarProcDistNaoAprov_vdd As JoinCondition
            Get
                If (Me._PermitirGerarProcDistNaoAprov_vdd_J Is Nothing) Then
                    Me._PermitirGerarProcDistNaoAprov_vdd_J = TearOff.PermitirGerarProcDistNaoAprov_vdd
                End If
                Return Me._PermitirGerarProcDistNaoAprov_vdd_J
            End Get
        End Property

        Public ReadOnly Property EmpresaBanco_vdd As JoinCondition
            Get
                If (Me._EmpresaBanco_vdd_J Is Nothing) Then
                    ' EmpresaBanco_vdd, NumeroBanco_vdd and ContaBanco_vdd are three independent
                    ' cache slots. Filling one does not prefill the others.
                    Me._EmpresaBanco_vdd_J = TearOff.EmpresaBanco_vdd
                End If
                Return Me._EmpresaBanco_vdd_J
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_vdd As JoinCondition
            Get
                If (Me._NumeroBanco_vdd_J Is Nothing) Then
                    Me._NumeroBanco_vdd_J = TearOff.NumeroBanco_vdd
                End If
                Return Me._NumeroBanco_vdd_J
            End Get
        End Property

        Public ReadOnly Property ContaBanco_vdd As JoinCondition
            Get
                If (Me._ContaBanco_vdd_J Is Nothing) Then
                    Me._ContaBanco_vdd_J = TearOff.ContaBanco_vdd
                End If
                Return Me._ContaBanco_vdd_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like the rest. After a non-Nothing result, TearOff.Num_vdd is read again only
        ''' after ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Num_vdd As JoinCondition
            Get
                If (Me._Num_vdd_J Is Nothing) Then
                    Me._Num_vdd_J = TearOff.Num_vdd
                End If
                Return Me._Num_vdd_J
            End Get
        End Property

        Public ReadOnly Property TipoAditivo_vdd As JoinCondition
            Get
                If (Me._TipoAditivo_vdd_J Is Nothing) Then
                    Me._TipoAditivo_vdd_J = TearOff.TipoAditivo_vdd
                End If
                ' Like the other properties, this returns Nothing only when
                ' TearOff.TipoAditivo_vdd returned Nothing on this read.
                Return Me._TipoAditivo_vdd_J
            End Get
        End Property

        <Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The wrapped JoinParameter. Every property below reads its JoinConditions and, on a
            ''' miss, calls its AddJoinCondition. The constructor below assigns it.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' clause must not be Nothing. The constructor does not check it, so a Nothing would
            ''' surface only on the first property read, when _clause.JoinConditions is
            ''' dereferenced.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                _clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-create on the wrapped clause. A read that finds the Empresa_vdd key returns
            ''' what is stored there. Otherwise the read registers a new Equal condition for this
            ''' column.
            ''' </summary>
            Public ReadOnly Property Empresa_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The key tested here and the first JoinCondition argument below are the same
                    ' literal. An edit that changes one must change the other.
                    If _clause.JoinConditions.ContainsKey("Empresa_vdd") Then
                        ' Whatever is stored under the key is returned unchanged, whatever its
                        ' operand. The defaults on the other branch apply only when the key is
                        ' absent.
                        where = _clause.JoinConditions("Empresa_vdd")
                    Else
                        ' A new condition takes its value source from Parameters.Empresa_vdd and
                        ' uses Operand.Equal. This getter takes no arguments, so it cannot create
                        ' a condition with any other operand.
                        where = New JoinCondition("Empresa_vdd", Parameters.Empresa_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        ' Registering before returning puts the new condition into the wrapped
                        ' clause. Without this call, each read would build a fresh condition that
                        ' the clause never holds.
                        _clause.AddJoinCondition(where)
                    End If

                    ' The caller gets the reference just taken from or added to the clause. On the
                    ' miss path, that is the same object passed to AddJoinCondition.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' Trace: with JoinConditions empty, reading Empresa_vdd and then Obra_vdd adds
                    ' two conditions, one per column. Each getter looks only at its own key.
                    If _clause.JoinConditions.ContainsKey("Obra_vdd") Then
                        where = _clause.JoinConditions("Obra_vdd")
                    Else
                        where = New JoinCondition("Obra_vdd", Parameters.Obra_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' Trace: on a clause without this key, the first read builds and adds the
                    ' NumVend_vdd condition and returns it. A read after that finds the key and
                    ' skips AddJoinCondition.
                    If _clause.JoinConditions.ContainsKey("NumVend_vdd") Then
                        where = _clause.JoinConditions("NumVend_vdd")
                    Else
                        where = New JoinCondition("NumVend_vdd", Parameters.NumVend_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("NumVhist_vdd") Then
                        where = _clause.JoinConditions("NumVhist_vdd")
                    Else
                        ' Every getter in this class passes the literal "VendaDistrato" as the
                        ' last argument, so all conditions created here carry the same value in
                        ' that slot.
                        where = New JoinCondition("NumVhist_vdd", Parameters.NumVhist_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCalculo_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("DataCalculo_vdd") Then
                        where = _clause.JoinConditions("DataCalculo_vdd")
                    Else
                        ' Parameters.DataCalculo_vdd is read only on this miss path. A condition
                        ' already stored under the key keeps whatever parameter it was built with.
                        where = New JoinCondition("DataCalculo_vdd", Parameters.DataCalculo_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("DataCad_vdd") Then
                        where = _clause.JoinConditions("DataCad_vdd")
                    Else
                        ' Only this Else branch calls the JoinCondition constructor for
                        ' DataCad_vdd. A hit never allocates.
                        where = New JoinCondition("DataCad_vdd", Parameters.DataCad_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("UsrCad_vdd") Then
                        where = _clause.JoinConditions("UsrCad_vdd")
                    Else
                        ' The False and Nothing arguments are the same constants in every getter
                        ' here. No constructor argument other than the column name and its
                        ' Parameters entry varies by column.
                        where = New JoinCondition("UsrCad_vdd", Parameters.UsrCad_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("DataAprov_vdd") Then
                        ' The indexer is used only after ContainsKey has found the key, so this
                        ' read does not ask for a missing entry.
                        where = _clause.JoinConditions("DataAprov_vdd")
                    Else
                        where = New JoinCondition("DataAprov_vdd", Parameters.DataAprov_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("UsrAprov_vdd") Then
                        where = _clause.JoinConditions("UsrAprov_vdd")
                    Else
                        where = New JoinCondition("UsrAprov_vdd", Parameters.UsrAprov_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        ' After this call, later reads find the UsrAprov_vdd key and add nothing
                        ' more, for as long as ContainsKey keeps finding it.
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusAprov_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("StatusAprov_vdd") Then
                        where = _clause.JoinConditions("StatusAprov_vdd")
                    Else
                        ' Every condition this getter creates uses Equal and the
                        ' Parameters.StatusAprov_vdd source. Any other setting has to be made on
                        ' the returned object or elsewhere.
                        where = New JoinCondition("StatusAprov_vdd", Parameters.StatusAprov_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The lookup uses this exact literal. Whether a differently cased name would
                    ' match depends on the comparer of JoinConditions, which this class does not
                    ' choose.
                    If _clause.JoinConditions.ContainsKey("EmpresaProc_vdd") Then
                        where = _clause.JoinConditions("EmpresaProc_vdd")
                    Else
                        where = New JoinCondition("EmpresaProc_vdd", Parameters.EmpresaProc_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("ObraProc_vdd") Then
                        where = _clause.JoinConditions("ObraProc_vdd")
                    Else
                        ' Both branches leave where pointing at the ObraProc_vdd condition for
                        ' this clause, and the one Return below serves both.
                        where = New JoinCondition("ObraProc_vdd", Parameters.ObraProc_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("NumProc_vdd") Then
                        where = _clause.JoinConditions("NumProc_vdd")
                    Else
                        ' Column keys are independent. A NumProc_vdd entry does not satisfy the
                        ' lookup for EmpresaProc_vdd or ObraProc_vdd, even though the three are
                        ' often read together.
                        where = New JoinCondition("NumProc_vdd", Parameters.NumProc_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrigirProd_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("CorrigirProd_vdd") Then
                        where = _clause.JoinConditions("CorrigirProd_vdd")
                    Else
                        where = New JoinCondition("CorrigirProd_vdd", Parameters.CorrigirProd_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        ' Reading CorrigirProd_vdd modifies the clause on its first read. A getter
                        ' used only to look at a condition still adds that condition when it is
                        ' absent.
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ComPlanoIdxProd_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("ComPlanoIdxProd_vdd") Then
                        where = _clause.JoinConditions("ComPlanoIdxProd_vdd")
                    Else
                        where = New JoinCondition("ComPlanoIdxProd_vdd", Parameters.ComPlanoIdxProd_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIdxProd_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("CodIdxProd_vdd") Then
                        where = _clause.JoinConditions("CodIdxProd_vdd")
                    Else
                        ' Example: reading CodIdxProd_vdd and then CodIdxParc_vdd adds two
                        ' distinct entries. The names differ only in Prod and Parc and map to
                        ' separate keys.
                        where = New JoinCondition("CodIdxProd_vdd", Parameters.CodIdxProd_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property GrupoIdxProd_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("GrupoIdxProd_vdd") Then
                        where = _clause.JoinConditions("GrupoIdxProd_vdd")
                    Else
                        ' The Parameters member matches the key name, so a column's condition
                        ' always draws on the parameter with that column's name.
                        where = New JoinCondition("GrupoIdxProd_vdd", Parameters.GrupoIdxProd_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrigirParc_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("CorrigirParc_vdd") Then
                        where = _clause.JoinConditions("CorrigirParc_vdd")
                    Else
                        where = New JoinCondition("CorrigirParc_vdd", Parameters.CorrigirParc_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ComPlanoIdxParc_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("ComPlanoIdxParc_vdd") Then
                        where = _clause.JoinConditions("ComPlanoIdxParc_vdd")
                    Else
                        ' A ComPlanoIdxParc_vdd entry placed by other code under this key is
                        ' returned as found, with no check that it was built with Equal.
                        where = New JoinCondition("ComPlanoIdxParc_vdd", Parameters.ComPlanoIdxParc_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIdxParc_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("CodIdxParc_vdd") Then
                        where = _clause.JoinConditions("CodIdxParc_vdd")
                    Else
                        where = New JoinCondition("CodIdxParc_vdd", Parameters.CodIdxParc_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrigirCustaSeg_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("CorrigirCustaSeg_vdd") Then
                        where = _clause.JoinConditions("CorrigirCustaSeg_vdd")
                    Else
                        ' Adding a column to this class means a new getter with the same three
                        ' literals aligned: the key, the constructor name and the Parameters
                        ' member.
                        where = New JoinCondition("CorrigirCustaSeg_vdd", Parameters.CorrigirCustaSeg_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DevPorcMin_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("DevPorcMin_vdd") Then
                        where = _clause.JoinConditions("DevPorcMin_vdd")
                    Else
                        ' The key, the condition name and the value source all use the column name
                        ' DevPorcMin_vdd. Parameters supplies the parameter by the same name as
                        ' this property.
                        where = New JoinCondition("DevPorcMin_vdd", Parameters.DevPorcMin_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcMinRec_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("PorcMinRec_vdd") Then
                        where = _clause.JoinConditions("PorcMinRec_vdd")
                    Else
                        ' The miss path both allocates and registers. A caller that reads
                        ' PorcMinRec_vdd inside a loop pays that cost once, then only dictionary
                        ' lookups.
                        where = New JoinCondition("PorcMinRec_vdd", Parameters.PorcMinRec_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AbaterCustaSeg_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("AbaterCustaSeg_vdd") Then
                        where = _clause.JoinConditions("AbaterCustaSeg_vdd")
                    Else
                        where = New JoinCondition("AbaterCustaSeg_vdd", Parameters.AbaterCustaSeg_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AbaterDesc_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("AbaterDesc_vdd") Then
                        where = _clause.JoinConditions("AbaterDesc_vdd")
                    Else
                        ' AbaterDesc_vdd and AbaterCustaSeg_vdd are separate keys. Reading one
                        ' never registers the other.
                        where = New JoinCondition("AbaterDesc_vdd", Parameters.AbaterDesc_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcDev_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("NumParcDev_vdd") Then
                        where = _clause.JoinConditions("NumParcDev_vdd")
                    Else
                        where = New JoinCondition("NumParcDev_vdd", Parameters.NumParcDev_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotDistrato_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValTotDistrato_vdd") Then
                        where = _clause.JoinConditions("ValTotDistrato_vdd")
                    Else
                        ' A read through this getter counts as a registration. After it, the
                        ' clause holds a ValTotDistrato_vdd condition even if no value is ever set
                        ' on that condition.
                        where = New JoinCondition("ValTotDistrato_vdd", Parameters.ValTotDistrato_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCessao_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValCessao_vdd") Then
                        where = _clause.JoinConditions("ValCessao_vdd")
                    Else
                        ' The order of reads decides the order of AddJoinCondition calls. Reading
                        ' ValCessao_vdd before ValTotDistrato_vdd adds ValCessao_vdd first.
                        where = New JoinCondition("ValCessao_vdd", Parameters.ValCessao_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_vdd As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Anexos_vdd") Then
                        where = _clause.JoinConditions("Anexos_vdd")
                    Else
                        ' Last getter of this class. Like the others, it checks ContainsKey first,
                        ' then falls back to creating an Equal condition from
                        ' Parameters.Anexos_vdd and adding it.
                        where = New JoinCondition("Anexos_vdd", Parameters.Anexos_vdd, "", WhereParameter.Operand.Equal, False, Nothing, "VendaDistrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
