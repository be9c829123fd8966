' Builds per-column query filters and holds per-column field slots for one generated entity class
' that inherits SqlClientEntity. The WhereClause nested type is built around a BusinessEntity and
' creates its TearOffWhereParameter only when a column property is first read. Each column
' property then asks that tear-off for its WhereParameter once and caches it in its own backing
' field. Calls must follow this order: construct, read the column property, then set conditions on
' the returned parameter. MyFields is a separate nested type whose properties simply store and
' return one Field per column, with no link to the WhereClause caches.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _CodigoServicoFiscal
    Inherits SqlClientEntity

#Region "Wheres Class"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' Builds the filter set for one entity. The ComVisible(False) attribute hides this nested
        ''' type from COM clients. The constructor only stores the entity. No column condition
        ''' exists until a column property below is first read, so a new WhereClause adds nothing to
        ''' a query by itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Kept for the life of this clause and never reassigned in this class.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The single source of column parameters for this clause. It is created on first use and
        ''' then reused, so every column property draws from the one tear-off bound to this
        ''' WhereClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Nothing is the only "not yet created" marker. The field is never reset in this
                ' class, so one tear-off serves the clause for its whole life.
                If _tearOff Is Nothing Then
                    ' Passing Me binds the tear-off to this clause rather than to the entity
                    ' directly.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' A new WhereClause starts with no tear-off, so two clauses built for the same
                ' entity each get their own tear-off and their parameters never mix.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every column property follows the same lazy pattern. The first read fetches the
        ''' parameter from the tear-off and caches it. Each later read returns that same instance,
        ''' so a condition a caller sets on it is still there on the next read of the same property.
        ''' </summary>
        Public ReadOnly Property Num_csf() As WhereParameter
            Get
                ' Later reads never consult the tear-off again. Whatever the first call returned
                ' stays as this clause's parameter for the column.
                If _Num_csf_W Is Nothing Then
                    ' On a fresh clause this line reads TearOff, which creates the tear-off first.
                    ' Reading Num_csf and then Descr_csf therefore creates one tear-off and two
                    ' parameters, and a second read of Num_csf creates nothing.
                    _Num_csf_W = TearOff.Num_csf
                End If
                ' After the first read the field is no longer Nothing, so every later call returns
                ' this same cached object and skips the tear-off.
                Return _Num_csf_W
            End Get
        End Property

        ''' <summary>
        ''' Each getter reads the tear-off member of its own name and caches it in its own backing
        ''' field. When a column is added or renamed, the property, the backing field and the
        ''' tear-off member must all match. If a getter is paired with another column's field, two
        ''' columns silently share one parameter.
        ''' </summary>
        Public ReadOnly Property Descr_csf() As WhereParameter
            Get
                ' The test is on Descr_csf's own field, so a cached Num_csf has no effect here;
                ' each column makes its first trip to the tear-off separately.
                If _Descr_csf_W Is Nothing Then
                    ' This may be the first TearOff access of the clause if Descr_csf is read
                    ' before any other column, and the tear-off is created at that point.
                    _Descr_csf_W = TearOff.Descr_csf
                End If
                Return _Descr_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This base-percentage, rate and deduction-flag trio repeats below for INSS, PIS, COFINS,
        ''' CSLL, ISS and INSS adicional. Each property is cached on its own, so reading one creates
        ''' no parameter for the others.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoIRRF_csf() As WhereParameter
            Get
                ' This starts the IRRF group. Reading PorcBaseCalculoIRRF_csf leaves
                ' _PorcIRRF_csf_W and _DeduzirNfIRRF_csf_W at Nothing until their own properties
                ' are read.
                If _PorcBaseCalculoIRRF_csf_W Is Nothing Then
                    _PorcBaseCalculoIRRF_csf_W = TearOff.PorcBaseCalculoIRRF_csf
                End If
                ' Reading this property twice returns the same instance. The first read stores it
                ' in _PorcBaseCalculoIRRF_csf_W, and the second read finds that field set.
                Return _PorcBaseCalculoIRRF_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the rate member of the IRRF group. It is cached in _PorcIRRF_csf_W and kept
        ''' apart from the base-percentage parameter above.
        ''' </summary>
        Public ReadOnly Property PorcIRRF_csf() As WhereParameter
            Get
                If _PorcIRRF_csf_W Is Nothing Then
                    _PorcIRRF_csf_W = TearOff.PorcIRRF_csf
                End If
                Return _PorcIRRF_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the deduction flag of the IRRF group. A condition set on the returned parameter
        ''' stays on it for every later read of DeduzirNfIRRF_csf on this clause.
        ''' </summary>
        Public ReadOnly Property DeduzirNfIRRF_csf() As WhereParameter
            Get
                If _DeduzirNfIRRF_csf_W Is Nothing Then
                    _DeduzirNfIRRF_csf_W = TearOff.DeduzirNfIRRF_csf
                End If
                Return _DeduzirNfIRRF_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This property sits between the IRRF and INSS groups but belongs to neither. It has its
        ''' own cache field and shares nothing with PorcINSS_csf or the INSS base-percentage
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property ReterINSSMenorQueMinimo_csf() As WhereParameter
            Get
                If _ReterINSSMenorQueMinimo_csf_W Is Nothing Then
                    _ReterINSSMenorQueMinimo_csf_W = TearOff.ReterINSSMenorQueMinimo_csf
                End If
                Return _ReterINSSMenorQueMinimo_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This starts the INSS group, which has the same three-part shape as IRRF. Its
        ''' base-percentage parameter comes from the tear-off member of the same name.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoINSS_csf() As WhereParameter
            Get
                If _PorcBaseCalculoINSS_csf_W Is Nothing Then
                    _PorcBaseCalculoINSS_csf_W = TearOff.PorcBaseCalculoINSS_csf
                End If
                Return _PorcBaseCalculoINSS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' Reading PorcINSS_csf on a clause where PorcBaseCalculoINSS_csf was already read still
        ''' calls the tear-off once, because the two columns use different cache fields.
        ''' </summary>
        Public ReadOnly Property PorcINSS_csf() As WhereParameter
            Get
                If _PorcINSS_csf_W Is Nothing Then
                    _PorcINSS_csf_W = TearOff.PorcINSS_csf
                End If
                Return _PorcINSS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the INSS deduction flag. It is cached in _DeduzirNfINSS_csf_W, and only this
        ''' getter assigns that field.
        ''' </summary>
        Public ReadOnly Property DeduzirNfINSS_csf() As WhereParameter
            Get
                If _DeduzirNfINSS_csf_W Is Nothing Then
                    _DeduzirNfINSS_csf_W = TearOff.DeduzirNfINSS_csf
                End If
                Return _DeduzirNfINSS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This starts the PIS group. Like every getter here, it fills its field at most once per
        ''' WhereClause instance.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoPIS_csf() As WhereParameter
            Get
                If _PorcBaseCalculoPIS_csf_W Is Nothing Then
                    _PorcBaseCalculoPIS_csf_W = TearOff.PorcBaseCalculoPIS_csf
                End If
                Return _PorcBaseCalculoPIS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the PIS rate. The property name, the tear-off member PorcPIS_csf and the field
        ''' _PorcPIS_csf_W must stay in step if the column is renamed.
        ''' </summary>
        Public ReadOnly Property PorcPIS_csf() As WhereParameter
            Get
                If _PorcPIS_csf_W Is Nothing Then
                    _PorcPIS_csf_W = TearOff.PorcPIS_csf
                End If
                Return _PorcPIS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the PIS deduction flag. Until it is first read, this clause holds no parameter
        ''' for the column.
        ''' </summary>
        Public ReadOnly Property DeduzirNfPIS_csf() As WhereParameter
            Get
                If _DeduzirNfPIS_csf_W Is Nothing Then
                    _DeduzirNfPIS_csf_W = TearOff.DeduzirNfPIS_csf
                End If
                Return _DeduzirNfPIS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This starts the COFINS group. Its base-percentage parameter is cached separately from
        ''' the PIS parameters, even though the group has the same shape.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoCOFINS_csf() As WhereParameter
            Get
                If _PorcBaseCalculoCOFINS_csf_W Is Nothing Then
                    _PorcBaseCalculoCOFINS_csf_W = TearOff.PorcBaseCalculoCOFINS_csf
                End If
                Return _PorcBaseCalculoCOFINS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the COFINS rate, cached in _PorcCOFINS_csf_W.
        ''' </summary>
        Public ReadOnly Property PorcCOFINS_csf() As WhereParameter
            Get
                If _PorcCOFINS_csf_W Is Nothing Then
                    _PorcCOFINS_csf_W = TearOff.PorcCOFINS_csf
                End If
                Return _PorcCOFINS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the COFINS deduction flag. Its first read fetches TearOff.DeduzirNfCOFINS_csf,
        ''' and every later read returns that cached result.
        ''' </summary>
        Public ReadOnly Property DeduzirNfCOFINS_csf() As WhereParameter
            Get
                If _DeduzirNfCOFINS_csf_W Is Nothing Then
                    _DeduzirNfCOFINS_csf_W = TearOff.DeduzirNfCOFINS_csf
                End If
                Return _DeduzirNfCOFINS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This starts the CSLL group, the last trio before the user and date columns.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoCSLL_csf() As WhereParameter
            Get
                If _PorcBaseCalculoCSLL_csf_W Is Nothing Then
                    _PorcBaseCalculoCSLL_csf_W = TearOff.PorcBaseCalculoCSLL_csf
                End If
                Return _PorcBaseCalculoCSLL_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the CSLL rate. If it were pointed at another column's field, for example
        ''' _PorcCOFINS_csf_W, both properties would return one shared parameter.
        ''' </summary>
        Public ReadOnly Property PorcCSLL_csf() As WhereParameter
            Get
                If _PorcCSLL_csf_W Is Nothing Then
                    _PorcCSLL_csf_W = TearOff.PorcCSLL_csf
                End If
                Return _PorcCSLL_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the CSLL deduction flag. It ends the run of trios that comes before UsrCad_csf.
        ''' </summary>
        Public ReadOnly Property DeduzirNfCSLL_csf() As WhereParameter
            Get
                If _DeduzirNfCSLL_csf_W Is Nothing Then
                    _DeduzirNfCSLL_csf_W = TearOff.DeduzirNfCSLL_csf
                End If
                Return _DeduzirNfCSLL_csf_W
            End Get
        End Property

        ''' <summary>
        ''' These user and date columns use the same cache-on-first-read pattern. Nothing here
        ''' treats them differently from the tax columns.
        ''' </summary>
        Public ReadOnly Property UsrCad_csf() As WhereParameter
            Get
                ' The first read of UsrCad_csf caches it in _UsrCad_csf_W. Conditions added later
                ' to that parameter are seen on every further read through this property.
                If _UsrCad_csf_W Is Nothing Then
                    _UsrCad_csf_W = TearOff.UsrCad_csf
                End If
                Return _UsrCad_csf_W
            End Get
        End Property

        ''' <summary>
        ''' DataCad_csf is cached on its own. Reading UsrCad_csf does not create it.
        ''' </summary>
        Public ReadOnly Property DataCad_csf() As WhereParameter
            Get
                If _DataCad_csf_W Is Nothing Then
                    _DataCad_csf_W = TearOff.DataCad_csf
                End If
                Return _DataCad_csf_W
            End Get
        End Property

        ''' <summary>
        ''' AtInat_csf is cached in _AtInat_csf_W, and the tear-off is consulted for it only on the
        ''' first read.
        ''' </summary>
        Public ReadOnly Property AtInat_csf() As WhereParameter
            Get
                If _AtInat_csf_W Is Nothing Then
                    _AtInat_csf_W = TearOff.AtInat_csf
                End If
                Return _AtInat_csf_W
            End Get
        End Property

        ''' <summary>
        ''' The NumCimp columns also follow the cache pattern. Reading one creates only that
        ''' column's parameter.
        ''' </summary>
        Public ReadOnly Property NumCimpIRRF_csf() As WhereParameter
            Get
                ' This is the first of the NumCimp columns. It is fetched from
                ' TearOff.NumCimpIRRF_csf and is independent of the IRRF trio above.
                If _NumCimpIRRF_csf_W Is Nothing Then
                    _NumCimpIRRF_csf_W = TearOff.NumCimpIRRF_csf
                End If
                Return _NumCimpIRRF_csf_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimpPIS_csf has its own cache slot, so reading it leaves the PIS trio's fields
        ''' untouched.
        ''' </summary>
        Public ReadOnly Property NumCimpPIS_csf() As WhereParameter
            Get
                If _NumCimpPIS_csf_W Is Nothing Then
                    _NumCimpPIS_csf_W = TearOff.NumCimpPIS_csf
                End If
                Return _NumCimpPIS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimpCOFINS_csf follows the same rule: its field is filled once and then returned as
        ''' it is.
        ''' </summary>
        Public ReadOnly Property NumCimpCOFINS_csf() As WhereParameter
            Get
                If _NumCimpCOFINS_csf_W Is Nothing Then
                    _NumCimpCOFINS_csf_W = TearOff.NumCimpCOFINS_csf
                End If
                Return _NumCimpCOFINS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimpCSLL_csf is looked up from the tear-off member with the same name and stored in
        ''' _NumCimpCSLL_csf_W.
        ''' </summary>
        Public ReadOnly Property NumCimpCSLL_csf() As WhereParameter
            Get
                If _NumCimpCSLL_csf_W Is Nothing Then
                    _NumCimpCSLL_csf_W = TearOff.NumCimpCSLL_csf
                End If
                Return _NumCimpCSLL_csf_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimpINSS_csf is the last NumCimp column before the ISS trio begins.
        ''' </summary>
        Public ReadOnly Property NumCimpINSS_csf() As WhereParameter
            Get
                If _NumCimpINSS_csf_W Is Nothing Then
                    _NumCimpINSS_csf_W = TearOff.NumCimpINSS_csf
                End If
                Return _NumCimpINSS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This starts the ISS trio. Its NumCimp column, NumCimpISS_csf, comes just after the
        ''' deduction flag rather than in the NumCimp run above.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoISS_csf() As WhereParameter
            Get
                If _PorcBaseCalculoISS_csf_W Is Nothing Then
                    _PorcBaseCalculoISS_csf_W = TearOff.PorcBaseCalculoISS_csf
                End If
                Return _PorcBaseCalculoISS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the ISS rate, cached in _PorcISS_csf_W.
        ''' </summary>
        Public ReadOnly Property PorcISS_csf() As WhereParameter
            Get
                If _PorcISS_csf_W Is Nothing Then
                    _PorcISS_csf_W = TearOff.PorcISS_csf
                End If
                Return _PorcISS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the ISS deduction flag. Like the other flags, it is stored only while its field
        ''' is still Nothing.
        ''' </summary>
        Public ReadOnly Property DeduzirNfISS_csf() As WhereParameter
            Get
                If _DeduzirNfISS_csf_W Is Nothing Then
                    _DeduzirNfISS_csf_W = TearOff.DeduzirNfISS_csf
                End If
                Return _DeduzirNfISS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' NumCimpISS_csf keeps to the same naming as the other NumCimp columns, even though it is
        ''' placed apart from them.
        ''' </summary>
        Public ReadOnly Property NumCimpISS_csf() As WhereParameter
            Get
                If _NumCimpISS_csf_W Is Nothing Then
                    _NumCimpISS_csf_W = TearOff.NumCimpISS_csf
                End If
                Return _NumCimpISS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' UsoPara_csf is cached in _UsoPara_csf_W, and only this getter assigns that field.
        ''' </summary>
        Public ReadOnly Property UsoPara_csf() As WhereParameter
            Get
                If _UsoPara_csf_W Is Nothing Then
                    _UsoPara_csf_W = TearOff.UsoPara_csf
                End If
                Return _UsoPara_csf_W
            End Get
        End Property

        ''' <summary>
        ''' CodigoTtsr_csf gets its own parameter from the tear-off on first read.
        ''' </summary>
        Public ReadOnly Property CodigoTtsr_csf() As WhereParameter
            Get
                If _CodigoTtsr_csf_W Is Nothing Then
                    _CodigoTtsr_csf_W = TearOff.CodigoTtsr_csf
                End If
                Return _CodigoTtsr_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This starts the INSS adicional group. It is cached separately from the plain INSS trio,
        ''' so filtering one group does not touch the other.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoINSSAdicional_csf() As WhereParameter
            Get
                If _PorcBaseCalculoINSSAdicional_csf_W Is Nothing Then
                    _PorcBaseCalculoINSSAdicional_csf_W = TearOff.PorcBaseCalculoINSSAdicional_csf
                End If
                Return _PorcBaseCalculoINSSAdicional_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the INSS adicional rate, cached in _PorcINSSAdicional_csf_W.
        ''' </summary>
        Public ReadOnly Property PorcINSSAdicional_csf() As WhereParameter
            Get
                If _PorcINSSAdicional_csf_W Is Nothing Then
                    _PorcINSSAdicional_csf_W = TearOff.PorcINSSAdicional_csf
                End If
                Return _PorcINSSAdicional_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the INSS adicional deduction flag. Its first read is a single call to the
        ''' tear-off member with the same name.
        ''' </summary>
        Public ReadOnly Property DeduzirNfINSSAdicional_csf() As WhereParameter
            Get
                If _DeduzirNfINSSAdicional_csf_W Is Nothing Then
                    _DeduzirNfINSSAdicional_csf_W = TearOff.DeduzirNfINSSAdicional_csf
                End If
                Return _DeduzirNfINSSAdicional_csf_W
            End Get
        End Property

        ''' <summary>
        ''' TipoINSSAdicional_csf is a fourth INSS adicional column with no match in the other
        ''' groups. It has its own cache field like the rest.
        ''' </summary>
        Public ReadOnly Property TipoINSSAdicional_csf() As WhereParameter
            Get
                If _TipoINSSAdicional_csf_W Is Nothing Then
                    _TipoINSSAdicional_csf_W = TearOff.TipoINSSAdicional_csf
                End If
                Return _TipoINSSAdicional_csf_W
            End Get
        End Property

        ''' <summary>
        ''' CodigoCsrf_csf follows the same first-read caching. Its parameter is kept for the life
        ''' of the clause.
        ''' </summary>
        Public ReadOnly Property CodigoCsrf_csf() As WhereParameter
            Get
                If _CodigoCsrf_csf_W Is Nothing Then
                    _CodigoCsrf_csf_W = TearOff.CodigoCsrf_csf
                End If
                Return _CodigoCsrf_csf_W
            End Get
        End Property

        ''' <summary>
        ''' This is the first Cap column. The returned parameter comes from TearOff.CapISS_csf and
        ''' is cached in _CapISS_csf_W.
        ''' </summary>
        Public ReadOnly Property CapISS_csf() As WhereParameter
            Get
                If _CapISS_csf_W Is Nothing Then
                    _CapISS_csf_W = TearOff.CapISS_csf
                End If
                Return _CapISS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' CapIRRF_csf is cached separately from CapISS_csf. Reading either one leaves the other at
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property CapIRRF_csf() As WhereParameter
            Get
                If _CapIRRF_csf_W Is Nothing Then
                    _CapIRRF_csf_W = TearOff.CapIRRF_csf
                End If
                Return _CapIRRF_csf_W
            End Get
        End Property

        ''' <summary>
        ''' CapPIS_csf is fetched once from the tear-off and returned unchanged on every later read.
        ''' </summary>
        Public ReadOnly Property CapPIS_csf() As WhereParameter
            Get
                If _CapPIS_csf_W Is Nothing Then
                    _CapPIS_csf_W = TearOff.CapPIS_csf
                End If
                Return _CapPIS_csf_W
            End Get
        End Property

        ''' <summary>
        ''' These are the caches behind the column properties. Each one starts as Nothing. A getter
        ''' above assigns its field only while the field is still Nothing, so a cached parameter is
        ''' never replaced once set.
        ''' </summary>
        Private _Num_csf_W As WhereParameter = Nothing
        ''' <summary>
        ''' Each field in this list is owned by one column. Sharing one field between two getters
        ''' would merge those columns' conditions into one parameter.
        ''' </summary>
        Private _Descr_csf_W As WhereParameter = Nothing
        Private _PorcBaseCalculoIRRF_csf_W As WhereParameter = Nothing
        Private _PorcIRRF_csf_W As WhereParameter = Nothing
        Private _DeduzirNfIRRF_csf_W As WhereParameter = Nothing
        Private _ReterINSSMenorQueMinimo_csf_W As WhereParameter = Nothing
        Private _PorcBaseCalculoINSS_csf_W As WhereParameter = Nothing
        Private _PorcINSS_csf_W As WhereParameter = Nothing
        Private _DeduzirNfINSS_csf_W As WhereParameter = Nothing
        Private _PorcBaseCalculoPIS_csf_W As WhereParameter = Nothing
        Private _PorcPIS_csf_W As WhereParameter = Nothing
        Private _DeduzirNfPIS_csf_W As WhereParameter = Nothing
        Private _PorcBaseCalculoCOFINS_csf_W As WhereParameter = Nothing
        Private _PorcCOFINS_csf_W As WhereParameter = Nothing
        Private _DeduzirNfCOFINS_csf_W As WhereParameter = Nothing
        Private _PorcBaseCalculoCSLL_csf_W As WhereParameter = Nothing
        Private _PorcCSLL_csf_W As WhereParameter = Nothing
        Private _DeduzirNfCSLL_csf_W As WhereParameter = Nothing
        Private _UsrCad_csf_W As WhereParameter = Nothing
        Private _DataCad_csf_W As WhereParameter = Nothing
        Private _AtInat_csf_W As WhereParameter = Nothing
        Private _NumCimpIRRF_csf_W As WhereParameter = Nothing
        Private _NumCimpPIS_csf_W As WhereParameter = Nothing
        Private _NumCimpCOFINS_csf_W As WhereParameter = Nothing
        Private _NumCimpCSLL_csf_W As WhereParameter = Nothing
        Private _NumCimpINSS_csf_W As WhereParameter = Nothing
        Private _PorcBaseCalculoISS_csf_W As WhereParameter = Nothing
        Private _PorcISS_csf_W As WhereParameter = Nothing
        Private _DeduzirNfISS_csf_W As WhereParameter = Nothing
        Private _NumCimpISS_csf_W As WhereParameter = Nothing
        Private _UsoPara_csf_W As WhereParameter = Nothing
        Private _CodigoTtsr_csf_W As WhereParameter = Nothing
        Private _PorcBaseCalculoINSSAdicional_csf_W As WhereParameter = Nothing
        Private _PorcINSSAdicional_csf_W As WhereParameter = Nothing
        Private _DeduzirNfINSSAdicional_csf_W As WhereParameter = Nothing
        Private _TipoINSSAdicional_csf_W As WhereParameter = Nothing
        Private _CodigoCsrf_csf_W As WhereParameter = Nothing
        Private _CapISS_csf_W As WhereParameter = Nothing
        Private _CapIRRF_csf_W As WhereParameter = Nothing
        Private _CapPIS_csf_W As WhereParameter = Nothing
        ''' <summary>
        ''' The Cap fields from here on follow the same rule as the fields above. Each one stays
        ''' Nothing until the getter with the matching name stores a parameter in it.
        ''' </summary>
        Private _CapCOFINS_csf_W As WhereParameter = Nothing
        Private _CapCSLL_csf_W As WhereParameter = Nothing
        Private _CapINSS_csf_W As WhereParameter = Nothing
        Private _CodigoTnrr_csf_W As WhereParameter = Nothing
        Private _CodigoNbs_csf_W As WhereParameter = Nothing
        ''' <summary>
        ''' NumSTCBSIBS and its Reg counterpart have separate cache slots here as well, so a
        ''' condition on one never appears on the other.
        ''' </summary>
        Private _NumSTCBSIBS_csf_W As WhereParameter = Nothing
        Private _NumClassTrib_csf_W As WhereParameter = Nothing
        Private _NumCimpCBS_csf_W As WhereParameter = Nothing
        Private _NumCimpIBSUF_csf_W As WhereParameter = Nothing
        Private _NumCimpIBSMun_csf_W As WhereParameter = Nothing
        Private _CapCBS_csf_W As WhereParameter = Nothing
        Private _CapIBSUF_csf_W As WhereParameter = Nothing
        Private _CapIBSMun_csf_W As WhereParameter = Nothing
        ''' <summary>
        ''' The two reduction percentages have separate caches, so filtering on CBS creates no
        ''' parameter for IBS.
        ''' </summary>
        Private _PorcentReducaoCBS_csf_W As WhereParameter = Nothing
        Private _PorcentReducaoIBS_csf_W As WhereParameter = Nothing
        Private _CodigoTctn_csf_W As WhereParameter = Nothing
        Private _NumSTCBSIBSReg_csf_W As WhereParameter = Nothing
        Private _NumClassTribReg_csf_W As WhereParameter = Nothing
        Private _CodigoTiop_csf_W As WhereParameter = Nothing
        ''' <summary>
        ''' This is the last cache slot. Adding a column means adding a field here, a getter and a
        ''' tear-off member, all with matching names.
        ''' </summary>
        Private _TipoOperacao_csf_W As WhereParameter = Nothing

        ''' <summary>
        ''' This is the entity given to the constructor. It is stored once and not changed
        ''' afterwards in this class.
        ''' </summary>
        Private _entity As BusinessEntity

#Region "TearOff's"
        ''' <summary>
        ''' This is shared by all column getters and is created lazily by the TearOff property.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
#End Region

    End Class

#End Region

#Region "MyFields Class"

    Partial Private Class MyFields

        ''' <summary>
        ''' The getter and setter touch only the backing field, with no validation. A column that
        ''' was never assigned reads back as Nothing, so a caller has to check for it before use.
        ''' </summary>
        Public Property DeduzirNfISS_csf As Field
            Get
                ' Reading a property does not create or change anything in MyFields. It returns
                ' whatever the setter last stored, or Nothing if the setter was never called.
                Return _DeduzirNfISS_csf
            End Get
            Set(ByVal value As Field)
                ' A later assignment replaces the earlier one, and assigning Nothing returns the
                ' property to the unset state.
                _DeduzirNfISS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' NumCimpISS_csf has its own backing field. Setting DeduzirNfISS_csf has no effect on it.
        ''' </summary>
        Public Property NumCimpISS_csf As Field
            Get
                Return _NumCimpISS_csf
            End Get
            Set(ByVal value As Field)
                _NumCimpISS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' UsoPara_csf is a plain pass-through to its backing field.
        ''' </summary>
        Public Property UsoPara_csf As Field
            Get
                Return _UsoPara_csf
            End Get
            Set(ByVal value As Field)
                _UsoPara_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CodigoTtsr_csf has the same pass-through shape. The getter returns exactly the Field
        ''' last assigned.
        ''' </summary>
        Public Property CodigoTtsr_csf As Field
            Get
                Return _CodigoTtsr_csf
            End Get
            Set(ByVal value As Field)
                _CodigoTtsr_csf = value
            End Set
        End Property

        ''' <summary>
        ''' This starts the INSS adicional columns in MyFields. Each is stored separately, so
        ''' setting one leaves the others as they were.
        ''' </summary>
        Public Property PorcBaseCalculoINSSAdicional_csf As Field
            Get
                Return _PorcBaseCalculoINSSAdicional_csf
            End Get
            Set(ByVal value As Field)
                _PorcBaseCalculoINSSAdicional_csf = value
            End Set
        End Property

        ''' <summary>
        ''' The INSS adicional rate field is independent of the base-percentage field above.
        ''' </summary>
        Public Property PorcINSSAdicional_csf As Field
            Get
                Return _PorcINSSAdicional_csf
            End Get
            Set(ByVal value As Field)
                _PorcINSSAdicional_csf = value
            End Set
        End Property

        ''' <summary>
        ''' The INSS adicional deduction flag is stored as given, with no check against the other
        ''' INSS adicional fields.
        ''' </summary>
        Public Property DeduzirNfINSSAdicional_csf As Field
            Get
                Return _DeduzirNfINSSAdicional_csf
            End Get
            Set(ByVal value As Field)
                _DeduzirNfINSSAdicional_csf = value
            End Set
        End Property

        ''' <summary>
        ''' TipoINSSAdicional_csf has its own slot, and no other property here reads or sets it.
        ''' </summary>
        Public Property TipoINSSAdicional_csf As Field
            Get
                Return _TipoINSSAdicional_csf
            End Get
            Set(ByVal value As Field)
                _TipoINSSAdicional_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CodigoCsrf_csf is a simple store-and-return property.
        ''' </summary>
        Public Property CodigoCsrf_csf As Field
            Get
                Return _CodigoCsrf_csf
            End Get
            Set(ByVal value As Field)
                _CodigoCsrf_csf = value
            End Set
        End Property

        ''' <summary>
        ''' This starts the Cap properties of MyFields. Each Cap column has a separate backing
        ''' field.
        ''' </summary>
        Public Property CapISS_csf As Field
            Get
                Return _CapISS_csf
            End Get
            Set(ByVal value As Field)
                _CapISS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CapIRRF_csf is set and read independently of CapISS_csf.
        ''' </summary>
        Public Property CapIRRF_csf As Field
            Get
                Return _CapIRRF_csf
            End Get
            Set(ByVal value As Field)
                _CapIRRF_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CapPIS_csf keeps only the last Field assigned to it.
        ''' </summary>
        Public Property CapPIS_csf As Field
            Get
                Return _CapPIS_csf
            End Get
            Set(ByVal value As Field)
                _CapPIS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CapCOFINS_csf is a pass-through with no link to the WhereClause cache of the same
        ''' column.
        ''' </summary>
        Public Property CapCOFINS_csf As Field
            Get
                Return _CapCOFINS_csf
            End Get
            Set(ByVal value As Field)
                _CapCOFINS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CapCSLL_csf has its own backing field, and no other property here reads it.
        ''' </summary>
        Public Property CapCSLL_csf As Field
            Get
                Return _CapCSLL_csf
            End Get
            Set(ByVal value As Field)
                _CapCSLL_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CapINSS_csf is the last of the first run of Cap properties before the code columns.
        ''' </summary>
        Public Property CapINSS_csf As Field
            Get
                Return _CapINSS_csf
            End Get
            Set(ByVal value As Field)
                _CapINSS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CodigoTnrr_csf returns Nothing until it is assigned.
        ''' </summary>
        Public Property CodigoTnrr_csf As Field
            Get
                Return _CodigoTnrr_csf
            End Get
            Set(ByVal value As Field)
                _CodigoTnrr_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CodigoNbs_csf is stored and returned unchanged.
        ''' </summary>
        Public Property CodigoNbs_csf As Field
            Get
                Return _CodigoNbs_csf
            End Get
            Set(ByVal value As Field)
                _CodigoNbs_csf = value
            End Set
        End Property

        ''' <summary>
        ''' NumSTCBSIBS and NumClassTrib each have a Reg counterpart further down. The two are held
        ''' in separate fields, and setting one never changes the other.
        ''' </summary>
        Public Property NumSTCBSIBS_csf As Field
            Get
                Return _NumSTCBSIBS_csf
            End Get
            Set(ByVal value As Field)
                _NumSTCBSIBS_csf = value
            End Set
        End Property

        Public Property NumClassTrib_csf As Field
            Get
                Return _NumClassTrib_csf
            End Get
            Set(ByVal value As Field)
                _NumClassTrib_csf = value
            End Set
        End Property

        ''' <summary>
        ''' This starts the NumCimp columns for CBS, IBSUF and IBSMun. They are three independent
        ''' slots.
        ''' </summary>
        Public Property NumCimpCBS_csf As Field
            Get
                Return _NumCimpCBS_csf
            End Get
            Set(ByVal value As Field)
                _NumCimpCBS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' NumCimpIBSUF_csf is kept apart from NumCimpIBSMun_csf, even though the names differ only
        ''' in the suffix.
        ''' </summary>
        Public Property NumCimpIBSUF_csf As Field
            Get
                Return _NumCimpIBSUF_csf
            End Get
            Set(ByVal value As Field)
                _NumCimpIBSUF_csf = value
            End Set
        End Property

        ''' <summary>
        ''' NumCimpIBSMun_csf is stored in its own field.
        ''' </summary>
        Public Property NumCimpIBSMun_csf As Field
            Get
                Return _NumCimpIBSMun_csf
            End Get
            Set(ByVal value As Field)
                _NumCimpIBSMun_csf = value
            End Set
        End Property

        ''' <summary>
        ''' This starts the Cap columns for CBS, IBSUF and IBSMun. Each one keeps the last Field
        ''' assigned to it.
        ''' </summary>
        Public Property CapCBS_csf As Field
            Get
                Return _CapCBS_csf
            End Get
            Set(ByVal value As Field)
                _CapCBS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CapIBSUF_csf and CapIBSMun_csf are separate, so setting one does not set the other.
        ''' </summary>
        Public Property CapIBSUF_csf As Field
            Get
                Return _CapIBSUF_csf
            End Get
            Set(ByVal value As Field)
                _CapIBSUF_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CapIBSMun_csf is a plain store-and-return property.
        ''' </summary>
        Public Property CapIBSMun_csf As Field
            Get
                Return _CapIBSMun_csf
            End Get
            Set(ByVal value As Field)
                _CapIBSMun_csf = value
            End Set
        End Property

        ''' <summary>
        ''' The two reduction fields are independent of each other. Nothing in this class keeps them
        ''' in step.
        ''' </summary>
        Public Property PorcentReducaoCBS_csf As Field
            Get
                Return _PorcentReducaoCBS_csf
            End Get
            Set(ByVal value As Field)
                _PorcentReducaoCBS_csf = value
            End Set
        End Property

        Public Property PorcentReducaoIBS_csf As Field
            Get
                Return _PorcentReducaoIBS_csf
            End Get
            Set(ByVal value As Field)
                _PorcentReducaoIBS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CodigoTctn_csf returns Nothing until it is assigned.
        ''' </summary>
        Public Property CodigoTctn_csf As Field
            Get
                Return _CodigoTctn_csf
            End Get
            Set(ByVal value As Field)
                _CodigoTctn_csf = value
            End Set
        End Property

        ''' <summary>
        ''' This Reg property pairs with NumSTCBSIBS_csf, but it is set and read on its own.
        ''' </summary>
        Public Property NumSTCBSIBSReg_csf As Field
            Get
                Return _NumSTCBSIBSReg_csf
            End Get
            Set(ByVal value As Field)
                _NumSTCBSIBSReg_csf = value
            End Set
        End Property

        ''' <summary>
        ''' This Reg property pairs with NumClassTrib_csf and has its own backing field.
        ''' </summary>
        Public Property NumClassTribReg_csf As Field
            Get
                Return _NumClassTribReg_csf
            End Get
            Set(ByVal value As Field)
                _NumClassTribReg_csf = value
            End Set
        End Property

        ''' <summary>
        ''' CodigoTiop_csf is stored and returned as given.
        ''' </summary>
        Public Property CodigoTiop_csf As Field
            Get
                Return _CodigoTiop_csf
            End Get
            Set(ByVal value As Field)
                _CodigoTiop_csf = value
            End Set
        End Property

        ''' <summary>
        ''' TipoOperacao_csf is the last column property of MyFields and is a pass-through like the
        ''' others.
        ''' </summary>
        Public Property TipoOperacao_csf As Field
            Get
                Return _TipoOperacao_csf
            End Get
            Set(ByVal value As Field)
                ' The setter only stores the value, so any checks on the Field have to be done by
                ' the caller.
                _TipoOperacao_csf = value
            End Set
        End Property
    End Class

#End Region

End Class
