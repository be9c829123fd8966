' Builds the aggregate part of a query for the _CodigoServicoFiscal entity, with one
' AggregateParameter per column. A caller reads a column on AggregateClause. On the first read
' since the last reset, the clause asks the matching TearOff member, which creates an
' AggregateParameter from the column's name and its Parameters entry, adds it to the entity's
' Query and returns it to be cached in a _W field. The _W fields and the entity's Query are the
' shared state: the fields decide whether a read registers anything, and the Query holds what was
' registered. AggregateClauseReset should run between two aggregate queries built on the same
' clause, because it clears both the fields and the Query's aggregate parameters.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _CodigoServicoFiscal
	Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Each property in this class hands out one AggregateParameter per column and keeps it in
        ''' a _W field. Repeated reads then return the same object instead of registering a new one
        ''' with the query each time.
        ''' </summary>
        Public ReadOnly Property CodigoNbs_csf() As AggregateParameter
            Get
                ' The field stays Nothing until the first read, and again after
                ' AggregateClauseReset; only then is TearOff consulted. This check and the
                ' assignment below are not atomic, so a clause is meant to be used from one thread
                ' at a time. Otherwise two reads could each register a parameter.
                If _CodigoNbs_csf_W Is Nothing Then
                    ' Reading a TearOff property has a side effect: it builds the parameter and
                    ' adds it to the entity's query. Caching the result here keeps that to once
                    ' per column between resets.
                    _CodigoNbs_csf_W = TearOff.CodigoNbs_csf
                End If
                ' Later reads get this same instance, so the caller always works on the parameter
                ' the query already holds.
                Return _CodigoNbs_csf_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache-then-register pattern as CodigoNbs_csf. When adding or renaming a column,
        ''' keep its field, its TearOff member and its line in AggregateClauseReset in step.
        ''' </summary>
        Public ReadOnly Property NumSTCBSIBS_csf() As AggregateParameter
            Get
                ' Worked example: reading NumSTCBSIBS_csf three times in a row registers one
                ' parameter on the first read and returns that same object on the second and
                ' third. The field only becomes Nothing again through AggregateClauseReset.
                If _NumSTCBSIBS_csf_W Is Nothing Then
                    ' If the TearOff read throws, this assignment never happens and the field
                    ' stays Nothing, so the next read simply tries the TearOff member again.
                    _NumSTCBSIBS_csf_W = TearOff.NumSTCBSIBS_csf
                End If
                ' The value returned is whatever TearOff handed back. If that were Nothing, the
                ' field would still be Nothing and every later read would go back to TearOff.
                Return _NumSTCBSIBS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' NumClassTrib_csf and NumClassTribReg_csf are separate columns with separate fields, so
        ''' reading one never fills or clears the cache of the other.
        ''' </summary>
        Public ReadOnly Property NumClassTrib_csf() As AggregateParameter
            Get
                ' Is Nothing is a reference test. It only asks whether a parameter has been cached
                ' since the last reset, not whether the cached object's contents have been changed
                ' by a caller.
                If _NumClassTrib_csf_W Is Nothing Then
                    ' When paths are mixed, a caller that reads TearOff.NumClassTrib_csf directly
                    ' and then this property ends up with two parameters for the column in the
                    ' query. This field then holds only the second one.
                    _NumClassTrib_csf_W = TearOff.NumClassTrib_csf
                End If
                Return _NumClassTrib_csf_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimpCBS_csf, NumCimpIBSUF_csf and NumCimpIBSMun_csf each keep their own field.
        ''' Reading all three makes three AddAggregateParameter calls, one per column, issued in the
        ''' order the properties are read.
        ''' </summary>
        Public ReadOnly Property NumCimpCBS_csf() As AggregateParameter
            Get
                If _NumCimpCBS_csf_W Is Nothing Then
                    _NumCimpCBS_csf_W = TearOff.NumCimpCBS_csf
                End If
                ' A caller that keeps the returned object and reads the property again after a
                ' reset holds two different parameter objects for the same column. Only the newer
                ' one is cached here.
                Return _NumCimpCBS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimpIBSUF_csf is filled only on demand. A clause whose query never touches this
        ''' column never creates or registers a parameter for it.
        ''' </summary>
        Public ReadOnly Property NumCimpIBSUF_csf() As AggregateParameter
            Get
                If _NumCimpIBSUF_csf_W Is Nothing Then
                    _NumCimpIBSUF_csf_W = TearOff.NumCimpIBSUF_csf
                End If
                Return _NumCimpIBSUF_csf_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property only registers and returns a parameter. Nothing in this class
        ''' inspects or validates the column's values.
        ''' </summary>
        Public ReadOnly Property NumCimpIBSMun_csf() As AggregateParameter
            Get
                If _NumCimpIBSMun_csf_W Is Nothing Then
                    _NumCimpIBSMun_csf_W = TearOff.NumCimpIBSMun_csf
                End If
                Return _NumCimpIBSMun_csf_W
            End Get
        End Property

        ''' <summary>
        ''' Worked trace across a reset. Reading CapCBS_csf registers one parameter and sets the
        ''' field. AggregateClauseReset then puts the field back to Nothing and flushes the query.
        ''' Reading CapCBS_csf again finds Nothing, so TearOff registers a fresh parameter and that
        ''' one is cached.
        ''' </summary>
        Public ReadOnly Property CapCBS_csf() As AggregateParameter
            Get
                If _CapCBS_csf_W Is Nothing Then
                    _CapCBS_csf_W = TearOff.CapCBS_csf
                End If
                Return _CapCBS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' CapIBSUF_csf and CapIBSMun_csf are distinct columns. Caching one leaves the other's
        ''' field at Nothing until it is read.
        ''' </summary>
        Public ReadOnly Property CapIBSUF_csf() As AggregateParameter
            Get
                If _CapIBSUF_csf_W Is Nothing Then
                    _CapIBSUF_csf_W = TearOff.CapIBSUF_csf
                End If
                Return _CapIBSUF_csf_W
            End Get
        End Property

        ''' <summary>
        ''' Each property tests and sets only its own field. Two different columns therefore never
        ''' share or overwrite a cached parameter.
        ''' </summary>
        Public ReadOnly Property CapIBSMun_csf() As AggregateParameter
            Get
                If _CapIBSMun_csf_W Is Nothing Then
                    _CapIBSMun_csf_W = TearOff.CapIBSMun_csf
                End If
                Return _CapIBSMun_csf_W
            End Get
        End Property

        ''' <summary>
        ''' PorcentReducaoCBS_csf and PorcentReducaoIBS_csf follow the same rule. No range or
        ''' percentage check is made here, because the property only supplies the parameter object.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoCBS_csf() As AggregateParameter
            Get
                If _PorcentReducaoCBS_csf_W Is Nothing Then
                    _PorcentReducaoCBS_csf_W = TearOff.PorcentReducaoCBS_csf
                End If
                Return _PorcentReducaoCBS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' A second read without a reset costs nothing beyond the Nothing test, since no new
        ''' AggregateParameter is built and the query is not called.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoIBS_csf() As AggregateParameter
            Get
                If _PorcentReducaoIBS_csf_W Is Nothing Then
                    _PorcentReducaoIBS_csf_W = TearOff.PorcentReducaoIBS_csf
                End If
                Return _PorcentReducaoIBS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' CodigoTctn_csf behaves like the other CBS/IBS columns. Its field must also appear in the
        ''' CBS/IBS block of AggregateClauseReset, or it would survive a reset.
        ''' </summary>
        Public ReadOnly Property CodigoTctn_csf() As AggregateParameter
            Get
                If _CodigoTctn_csf_W Is Nothing Then
                    _CodigoTctn_csf_W = TearOff.CodigoTctn_csf
                End If
                Return _CodigoTctn_csf_W
            End Get
        End Property

        ''' <summary>
        ''' NumSTCBSIBSReg_csf is a separate column from NumSTCBSIBS_csf with its own field. Both
        ''' fields are cleared by AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumSTCBSIBSReg_csf() As AggregateParameter
            Get
                If _NumSTCBSIBSReg_csf_W Is Nothing Then
                    _NumSTCBSIBSReg_csf_W = TearOff.NumSTCBSIBSReg_csf
                End If
                Return _NumSTCBSIBSReg_csf_W
            End Get
        End Property

        ''' <summary>
        ''' Like its neighbours, this getter has no setter counterpart. The only ways the field
        ''' changes are this first-read assignment and the reset.
        ''' </summary>
        Public ReadOnly Property NumClassTribReg_csf() As AggregateParameter
            Get
                If _NumClassTribReg_csf_W Is Nothing Then
                    _NumClassTribReg_csf_W = TearOff.NumClassTribReg_csf
                End If
                Return _NumClassTribReg_csf_W
            End Get
        End Property

        ''' <summary>
        ''' CodigoTiop_csf and TipoOperacao_csf are distinct columns. Each needs its own field,
        ''' TearOff member and reset line.
        ''' </summary>
        Public ReadOnly Property CodigoTiop_csf() As AggregateParameter
            Get
                If _CodigoTiop_csf_W Is Nothing Then
                    _CodigoTiop_csf_W = TearOff.CodigoTiop_csf
                End If
                Return _CodigoTiop_csf_W
            End Get
        End Property

        ''' <summary>
        ''' TipoOperacao_csf is the last cached column, and its field is also the last one cleared
        ''' in AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property TipoOperacao_csf() As AggregateParameter
            Get
                If _TipoOperacao_csf_W Is Nothing Then
                    _TipoOperacao_csf_W = TearOff.TipoOperacao_csf
                End If
                Return _TipoOperacao_csf_W
            End Get
        End Property

        ''' <summary>
        ''' Forgets every cached parameter and then flushes the query's aggregate parameters, so the
        ''' next read of any column starts a fresh registration. Every _W field used by a property
        ''' must be listed here. A field left out would keep returning its old parameter after a
        ''' reset without adding it to the query again.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Clearing a field only drops this clause's reference. A parameter object a caller kept
        ' from an earlier read is untouched, but it is no longer what the property returns.
        _Num_csf_W = Nothing
        ' Sixty fields are cleared in all: forty-four for the older columns from Num_csf to
        ' CodigoTnrr_csf, then sixteen for the CBS/IBS columns.
        _Descr_csf_W = Nothing
        _PorcBaseCalculoIRRF_csf_W = Nothing
        _PorcIRRF_csf_W = Nothing
        _DeduzirNfIRRF_csf_W = Nothing
        _ReterINSSMenorQueMinimo_csf_W = Nothing
        _PorcBaseCalculoINSS_csf_W = Nothing
        _PorcINSS_csf_W = Nothing
        _DeduzirNfINSS_csf_W = Nothing
        ' Resetting a field that was never read is harmless, because it is already Nothing and
        ' assigning Nothing again changes nothing.
        _PorcBaseCalculoPIS_csf_W = Nothing
        _PorcPIS_csf_W = Nothing
        _DeduzirNfPIS_csf_W = Nothing
        _PorcBaseCalculoCOFINS_csf_W = Nothing
        _PorcCOFINS_csf_W = Nothing
        _DeduzirNfCOFINS_csf_W = Nothing
        _PorcBaseCalculoCSLL_csf_W = Nothing
        _PorcCSLL_csf_W = Nothing
        _DeduzirNfCSLL_csf_W = Nothing
        _UsrCad_csf_W = Nothing
        _DataCad_csf_W = Nothing
        _AtInat_csf_W = Nothing
        ' The NumCimp fields for IRRF, PIS, COFINS, CSLL and INSS are cleared here, and the ISS
        ' one a few lines further down, so every tax group is covered.
        _NumCimpIRRF_csf_W = Nothing
        _NumCimpPIS_csf_W = Nothing
        _NumCimpCOFINS_csf_W = Nothing
        _NumCimpCSLL_csf_W = Nothing
        _NumCimpINSS_csf_W = Nothing
        _PorcBaseCalculoISS_csf_W = Nothing
        _PorcISS_csf_W = Nothing
        _DeduzirNfISS_csf_W = Nothing
        _NumCimpISS_csf_W = Nothing
        _UsoPara_csf_W = Nothing
        _CodigoTtsr_csf_W = Nothing
        ' The INSSAdicional fields are separate from the INSS ones, so both sets must be cleared
        ' for a reset to cover both.
        _PorcBaseCalculoINSSAdicional_csf_W = Nothing
        _PorcINSSAdicional_csf_W = Nothing
        _DeduzirNfINSSAdicional_csf_W = Nothing
        _TipoINSSAdicional_csf_W = Nothing
        _CodigoCsrf_csf_W = Nothing
        ' The Cap fields for ISS, IRRF, PIS, COFINS, CSLL and INSS are cleared together here.
        _CapISS_csf_W = Nothing
        _CapIRRF_csf_W = Nothing
        _CapPIS_csf_W = Nothing
        _CapCOFINS_csf_W = Nothing
        _CapCSLL_csf_W = Nothing
        _CapINSS_csf_W = Nothing
        ' CodigoTnrr_csf is the last of the older columns, and the CBS/IBS block follows.
        _CodigoTnrr_csf_W = Nothing
        ' Each line is an independent assignment, so the order of the fields in this list has no
        ' effect.
        _CodigoNbs_csf_W = Nothing
        ' The sixteen CBS/IBS fields cleared from here to the end match the sixteen cached
        ' properties above one for one. A new cached property needs its field added to this block
        ' too.
        _NumSTCBSIBS_csf_W = Nothing
        _NumClassTrib_csf_W = Nothing
        _NumCimpCBS_csf_W = Nothing
        _NumCimpIBSUF_csf_W = Nothing
        _NumCimpIBSMun_csf_W = Nothing
        _CapCBS_csf_W = Nothing
        _CapIBSUF_csf_W = Nothing
        _CapIBSMun_csf_W = Nothing
        _PorcentReducaoCBS_csf_W = Nothing
        _PorcentReducaoIBS_csf_W = Nothing
        _CodigoTctn_csf_W = Nothing
        _NumSTCBSIBSReg_csf_W = Nothing
        _NumClassTribReg_csf_W = Nothing
        _CodigoTiop_csf_W = Nothing
        ' The flush runs only after all sixty assignments have completed. By the time the query is
        ' touched, no property can hand back a parameter from before the reset.
        _TipoOperacao_csf_W = Nothing
            ' The cached fields are cleared before this call. If it throws, later reads still
            ' register new parameters, whatever the query still holds from before.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning clause so each property can reach the entity's query through
            ''' _clause._entity.Query. A clause passed as Nothing is not rejected here; it fails
            ''' when a property is first read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' The clause is stored by reference. Each property therefore reaches whatever
                ' entity and Query that clause refers to when the property is read, not when the
                ' constructor ran.
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Unlike the AggregateClause properties, these are not cached. Every read builds a new
            ''' AggregateParameter and adds it to the query, so two reads of the same member
            ''' register the column twice. Go through AggregateClause unless a second registration
            ''' is wanted.
            ''' </summary>
            Public ReadOnly Property Num_csf() As AggregateParameter
                Get
                    ' The string literal is the name the parameter carries alongside its
                    ' Parameters entry. Renaming the property does not change it, so the two must
                    ' be edited together.
                    Dim where As AggregateParameter = New AggregateParameter("Num_csf", Parameters.Num_csf)
                    ' Registration happens before the parameter is returned, so the query already
                    ' holds it even if the caller discards the result.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Descr_csf uses the same build-and-register body as Num_csf. Two reads here give two
            ''' distinct AggregateParameter objects with the same name and Parameters entry, and
            ''' both are added to the query.
            ''' </summary>
            Public ReadOnly Property Descr_csf() As AggregateParameter
                Get
                    ' The string argument and the Parameters member must name the same column.
                    ' Nothing here compares them, so a mismatch would register a parameter whose
                    ' name and column disagree.
                    Dim where As AggregateParameter = New AggregateParameter("Descr_csf", Parameters.Descr_csf)
                    ' If the clause or its entity is Nothing, this line throws before
                    ' AddAggregateParameter runs. Nothing is registered for that read, and the
                    ' AggregateClause field that asked for it stays Nothing.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoIRRF_csf() As AggregateParameter
                Get
                    ' The IRRF, INSS, PIS, COFINS, CSLL, ISS and INSSAdicional groups each repeat
                    ' the same trio of PorcBaseCalculo, Porc and DeduzirNf members, each with its
                    ' own literal and Parameters entry.
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoIRRF_csf", Parameters.PorcBaseCalculoIRRF_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIRRF_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIRRF_csf", Parameters.PorcIRRF_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfIRRF_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfIRRF_csf", Parameters.DeduzirNfIRRF_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ReterINSSMenorQueMinimo_csf() As AggregateParameter
                Get
                    ' ReterINSSMenorQueMinimo_csf sits inside the INSS group but is handled like
                    ' every other column here, with no extra condition.
                    Dim where As AggregateParameter = New AggregateParameter("ReterINSSMenorQueMinimo_csf", Parameters.ReterINSSMenorQueMinimo_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoINSS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoINSS_csf", Parameters.PorcBaseCalculoINSS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcINSS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcINSS_csf", Parameters.PorcINSS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each DeduzirNf member is registered exactly like the percentage members. This class
            ''' does not treat flag-like columns any differently.
            ''' </summary>
            Public ReadOnly Property DeduzirNfINSS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfINSS_csf", Parameters.DeduzirNfINSS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoPIS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoPIS_csf", Parameters.PorcBaseCalculoPIS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcPIS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcPIS_csf", Parameters.PorcPIS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfPIS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfPIS_csf", Parameters.DeduzirNfPIS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoCOFINS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoCOFINS_csf", Parameters.PorcBaseCalculoCOFINS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCOFINS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCOFINS_csf", Parameters.PorcCOFINS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfCOFINS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfCOFINS_csf", Parameters.DeduzirNfCOFINS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoCSLL_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoCSLL_csf", Parameters.PorcBaseCalculoCSLL_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCSLL_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCSLL_csf", Parameters.PorcCSLL_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfCSLL_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfCSLL_csf", Parameters.DeduzirNfCSLL_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_csf and DataCad_csf get no special treatment here. They are built and
            ''' registered the same way as the tax columns.
            ''' </summary>
            Public ReadOnly Property UsrCad_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_csf", Parameters.UsrCad_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_csf", Parameters.DataCad_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AtInat_csf", Parameters.AtInat_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCimpIRRF_csf begins the NumCimp members, one per tax group from IRRF to INSS,
            ''' with NumCimpISS_csf defined further down.
            ''' </summary>
            Public ReadOnly Property NumCimpIRRF_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpIRRF_csf", Parameters.NumCimpIRRF_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpPIS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpPIS_csf", Parameters.NumCimpPIS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpCOFINS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpCOFINS_csf", Parameters.NumCimpCOFINS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpCSLL_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpCSLL_csf", Parameters.NumCimpCSLL_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpINSS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpINSS_csf", Parameters.NumCimpINSS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The ISS trio and NumCimpISS_csf follow the same body. Only the literal and the
            ''' Parameters member differ from one property to the next.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoISS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoISS_csf", Parameters.PorcBaseCalculoISS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcISS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcISS_csf", Parameters.PorcISS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfISS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfISS_csf", Parameters.DeduzirNfISS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpISS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpISS_csf", Parameters.NumCimpISS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoPara_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsoPara_csf", Parameters.UsoPara_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoTtsr_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoTtsr_csf", Parameters.CodigoTtsr_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The INSSAdicional members use their own literals and Parameters entries, so a
            ''' parameter for INSSAdicional never stands in for the plain INSS column.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoINSSAdicional_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoINSSAdicional_csf", Parameters.PorcBaseCalculoINSSAdicional_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcINSSAdicional_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcINSSAdicional_csf", Parameters.PorcINSSAdicional_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfINSSAdicional_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfINSSAdicional_csf", Parameters.DeduzirNfINSSAdicional_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoINSSAdicional_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoINSSAdicional_csf", Parameters.TipoINSSAdicional_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoCsrf_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoCsrf_csf", Parameters.CodigoCsrf_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Cap members, one per tax group, start here with ISS and run through INSS, and
            ''' each one registers a new parameter on every read.
            ''' </summary>
            Public ReadOnly Property CapISS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapISS_csf", Parameters.CapISS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapIRRF_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapIRRF_csf", Parameters.CapIRRF_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapPIS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapPIS_csf", Parameters.CapPIS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCOFINS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapCOFINS_csf", Parameters.CapCOFINS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCSLL_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapCSLL_csf", Parameters.CapCSLL_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapINSS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapINSS_csf", Parameters.CapINSS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodigoTnrr_csf closes the older tax columns. The CBS/IBS members after it share the
            ''' same body.
            ''' </summary>
            Public ReadOnly Property CodigoTnrr_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoTnrr_csf", Parameters.CodigoTnrr_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The CBS/IBS columns from here on use the same build-and-register body as the older
            ''' tax columns.
            ''' </summary>
            Public ReadOnly Property CodigoNbs_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoNbs_csf", Parameters.CodigoNbs_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCBSIBS_csf() As AggregateParameter
                Get
                    ' A direct read of NumSTCBSIBS_csf adds a parameter even if AggregateClause
                    ' already cached one for this column, so the query would then hold two for it.
                    Dim where As AggregateParameter = New AggregateParameter("NumSTCBSIBS_csf", Parameters.NumSTCBSIBS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumClassTrib_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumClassTrib_csf", Parameters.NumClassTrib_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpCBS_csf() As AggregateParameter
                Get
                    ' NumCimpCBS_csf, NumCimpIBSUF_csf and NumCimpIBSMun_csf each build from their
                    ' own Parameters entry. Reading all three registers three independent
                    ' parameters.
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpCBS_csf", Parameters.NumCimpCBS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpIBSUF_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpIBSUF_csf", Parameters.NumCimpIBSUF_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpIBSMun_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpIBSMun_csf", Parameters.NumCimpIBSMun_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCBS_csf() As AggregateParameter
                Get
                    ' For CapCBS_csf, CapIBSUF_csf and CapIBSMun_csf, the literal passed here is
                    ' the name the AggregateParameter carries alongside the column, so it must
                    ' match the property it sits in.
                    Dim where As AggregateParameter = New AggregateParameter("CapCBS_csf", Parameters.CapCBS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapIBSUF_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapIBSUF_csf", Parameters.CapIBSUF_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapIBSMun_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapIBSMun_csf", Parameters.CapIBSMun_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentReducaoCBS_csf() As AggregateParameter
                Get
                    ' The PorcentReducao members register a parameter and return it unchanged. No
                    ' value is read from or written to the entity here.
                    Dim where As AggregateParameter = New AggregateParameter("PorcentReducaoCBS_csf", Parameters.PorcentReducaoCBS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentReducaoIBS_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcentReducaoIBS_csf", Parameters.PorcentReducaoIBS_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoTctn_csf() As AggregateParameter
                Get
                    ' CodigoTctn_csf is the last property in this class, and it relies on _clause
                    ' being set just like every other property does.
                    Dim where As AggregateParameter = New AggregateParameter("CodigoTctn_csf", Parameters.CodigoTctn_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and not reassigned in this class; every property depends
            ''' on it being non-Nothing.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
    
    End Class
#End Region	

End Class
