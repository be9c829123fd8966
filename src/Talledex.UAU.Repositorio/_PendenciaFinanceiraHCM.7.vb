' Builds equality filters on the columns of the _PendenciaFinanceiraHCM entity and registers each
' filter with the entity's query as soon as it is built. The nested tear-off class does the
' building: each of its properties creates a new WhereParameter for one column, using that
' column's entry from Parameters and Operand.Equal, then adds it to the entity's Query under the
' entity's QuerySource. The WhereClause properties act as a lazy cache in front of the tear-off
' and call it only while their backing field is Nothing, so a column is registered once however
' often it is read. WhereClauseReset clears those cached fields and then flushes the query's where
' parameters, so the next read of a column builds and registers a fresh filter.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PendenciaFinanceiraHCM
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Link back to the enclosing WhereClause. Every property reaches the entity's Query
            ''' and QuerySource through its _entity member, so it must be set before any property is
            ''' read.
            ''' </summary>
            Private _clause As _PendenciaFinanceiraHCM.WhereClause

            ''' <summary>
            ''' The clause is stored without a check, so passing Nothing fails only later, when a
            ''' property dereferences _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As _PendenciaFinanceiraHCM.WhereClause)
                ' Only the reference is kept here; no parameter is created or registered until a
                ' property is read.
                _clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the cached WhereClause properties, each read of a tear-off property builds a
            ''' new WhereParameter and registers it. Reading Num_pfh twice therefore adds two
            ''' equality filters for the same column to the query.
            ''' </summary>
            Public ReadOnly Property Num_pfh() As WhereParameter
                Get
                    ' The first argument is the column name as a string literal and the second is
                    ' that column's entry from Parameters. The operand is fixed at Equal, and no
                    ' comparison value is passed at this point.
                    Dim where As WhereParameter = New WhereParameter("Num_pfh", Parameters.Num_pfh, WhereParameter.Operand.Equal)
                    ' Registration is a side effect of the getter, so just reading the property
                    ' changes the entity's query. QuerySource is passed with the filter, which
                    ' ties it to the entity's current query source.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The new filter is returned so that the cached properties on WhereClause can
                    ' keep it in their backing fields.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this right after Num_pfh leaves two filters in the query, one for each
            ''' column, both compared with Operand.Equal. How they are combined is left to the Query
            ''' that receives them.
            ''' </summary>
            Public ReadOnly Property NumIefh_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumIefh_pfh", Parameters.NumIefh_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No property in this class offers another operand, because each one hard-codes
            ''' Operand.Equal. A range or inequality on this column cannot come from here.
            ''' </summary>
            Public ReadOnly Property EmpresaHCM_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpresaHCM_pfh", Parameters.EmpresaHCM_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal "DhiPen_pfh" and Parameters.DhiPen_pfh are passed side by side with no
            ''' check that they agree, so renaming the column means changing both.
            ''' </summary>
            Public ReadOnly Property DhiPen_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DhiPen_pfh", Parameters.DhiPen_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter takes no argument, so nothing here sets what TipTit_pfh is compared
            ''' against. The returned WhereParameter is the caller's handle for whatever follows.
            ''' </summary>
            Public ReadOnly Property TipTit_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipTit_pfh", Parameters.TipTit_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Because registration happens inside the getter, anything that evaluates this
            ''' property, such as a debugger watch, could add a CodFor_pfh filter to the query.
            ''' </summary>
            Public ReadOnly Property CodFor_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodFor_pfh", Parameters.CodFor_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipTis_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipTis_pfh", Parameters.TipTis_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The tear-off keeps no record of what it has registered. Only the entity's query
            ''' holds the filters, so the tear-off cannot undo or deduplicate them.
            ''' </summary>
            Public ReadOnly Property CodCif_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodCif_pfh", Parameters.CodCif_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTrs_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodTrs_pfh", Parameters.CodTrs_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SerNfi_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("SerNfi_pfh", Parameters.SerNfi_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VncTit_pfh and the columns after it are also exposed as cached properties on
            ''' WhereClause, and those call these getters only on a first read.
            ''' </summary>
            Public ReadOnly Property VncTit_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VncTit_pfh", Parameters.VncTit_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This filter is built the same way whatever the column's data type. Any type handling
            ''' rests with Parameters.ValTit_pfh and WhereParameter.
            ''' </summary>
            Public ReadOnly Property ValTit_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTit_pfh", Parameters.ValTit_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipCol_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipCol_pfh", Parameters.TipCol_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCad_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCad_pfh", Parameters.NumCad_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCal_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodCal_pfh", Parameters.CodCal_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipCal_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipCal_pfh", Parameters.TipCal_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The cached WhereClause.IniPer_pfh reaches this getter through TearOff only on its
            ''' first read. Calling the tear-off directly bypasses that cache and registers again.
            ''' </summary>
            Public ReadOnly Property IniPer_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IniPer_pfh", Parameters.IniPer_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IniFer_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IniFer_pfh", Parameters.IniFer_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A second DatDem_pfh filter registered this way is not visible to the WhereClause
            ''' cache. That cache keeps only the instance it got on its own first read.
            ''' </summary>
            Public ReadOnly Property DatDem_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DatDem_pfh", Parameters.DatDem_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDep_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodDep_pfh", Parameters.CodDep_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSin_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodSin_pfh", Parameters.CodSin_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RatGps_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("RatGps_pfh", Parameters.RatGps_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsTit_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObsTit_pfh", Parameters.ObsTit_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StsOpr_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StsOpr_pfh", Parameters.StsOpr_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipAgr_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipAgr_pfh", Parameters.TipAgr_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRed_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodRed_pfh", Parameters.CodRed_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Me._clause._entity is read again on every call. If the clause's entity or its
            ''' QuerySource changes between reads, later filters go to the new query and source.
            ''' </summary>
            Public ReadOnly Property CtaFin_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CtaFin_pfh", Parameters.CtaFin_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNtg_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodNtg_pfh", Parameters.CodNtg_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCcu_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodCcu_pfh", Parameters.CodCcu_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRat_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodRat_pfh", Parameters.CodRat_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OriGps_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("OriGps_pfh", Parameters.OriGps_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodOem_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodOem_pfh", Parameters.CodOem_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DatEnt_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DatEnt_pfh", Parameters.DatEnt_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DatEmi_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DatEmi_pfh", Parameters.DatEmi_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' To add a column, this pattern needs a getter here, a cached property on WhereClause,
            ''' its _W backing field, and a line in WhereClauseReset that clears that field.
            ''' </summary>
            Public ReadOnly Property ModPag_pfh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ModPag_pfh", Parameters.ModPag_pfh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class
#End Region

        ''' <summary>
        ''' This is a lazy cache over the tear-off. The first read calls TearOff.VncTit_pfh, which
        ''' creates and registers the filter, and later reads return that same instance until
        ''' WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property VncTit_pfh() As WhereParameter
            Get
                ' The Is Nothing test is the only guard against registering twice. Reading
                ' VncTit_pfh three times calls the tear-off once and leaves one VncTit_pfh filter
                ' from this path in the query.
                If _VncTit_pfh_W Is Nothing Then
                    ' Assigning the field before returning is what makes the next read skip the
                    ' tear-off. Without the assignment, every read would register another filter.
                    _VncTit_pfh_W = TearOff.VncTit_pfh
                End If
                Return _VncTit_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same caching as VncTit_pfh, so only the first read after construction or after
        ''' a reset touches the query.
        ''' </summary>
        Public ReadOnly Property ValTit_pfh() As WhereParameter
            Get
                If _ValTit_pfh_W Is Nothing Then
                    _ValTit_pfh_W = TearOff.ValTit_pfh
                End If
                Return _ValTit_pfh_W
            End Get
        End Property

        Public ReadOnly Property TipCol_pfh() As WhereParameter
            Get
                If _TipCol_pfh_W Is Nothing Then
                    _TipCol_pfh_W = TearOff.TipCol_pfh
                End If
                Return _TipCol_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' The cached object itself is returned, so code that reads NumCad_pfh in two places works
        ''' with one filter, not two.
        ''' </summary>
        Public ReadOnly Property NumCad_pfh() As WhereParameter
            Get
                If _NumCad_pfh_W Is Nothing Then
                    _NumCad_pfh_W = TearOff.NumCad_pfh
                End If
                Return _NumCad_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodCal_pfh() As WhereParameter
            Get
                If _CodCal_pfh_W Is Nothing Then
                    _CodCal_pfh_W = TearOff.CodCal_pfh
                End If
                Return _CodCal_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' Because WhereParameter is tested with Is Nothing, it is a reference type, and the cache
        ''' holds a reference to the very object the tear-off produced.
        ''' </summary>
        Public ReadOnly Property TipCal_pfh() As WhereParameter
            Get
                If _TipCal_pfh_W Is Nothing Then
                    _TipCal_pfh_W = TearOff.TipCal_pfh
                End If
                Return _TipCal_pfh_W
            End Get
        End Property

        Public ReadOnly Property IniPer_pfh() As WhereParameter
            Get
                If _IniPer_pfh_W Is Nothing Then
                    _IniPer_pfh_W = TearOff.IniPer_pfh
                End If
                Return _IniPer_pfh_W
            End Get
        End Property

        Public ReadOnly Property IniFer_pfh() As WhereParameter
            Get
                If _IniFer_pfh_W Is Nothing Then
                    _IniFer_pfh_W = TearOff.IniFer_pfh
                End If
                Return _IniFer_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' If the tear-off getter returned Nothing, this field would stay Nothing and every read
        ''' would call the tear-off again.
        ''' </summary>
        Public ReadOnly Property DatDem_pfh() As WhereParameter
            Get
                If _DatDem_pfh_W Is Nothing Then
                    _DatDem_pfh_W = TearOff.DatDem_pfh
                End If
                Return _DatDem_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodDep_pfh() As WhereParameter
            Get
                If _CodDep_pfh_W Is Nothing Then
                    _CodDep_pfh_W = TearOff.CodDep_pfh
                End If
                Return _CodDep_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodSin_pfh() As WhereParameter
            Get
                If _CodSin_pfh_W Is Nothing Then
                    _CodSin_pfh_W = TearOff.CodSin_pfh
                End If
                Return _CodSin_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' The cache is per WhereClause instance. Another WhereClause on the same entity keeps its
        ''' own field and would register its own RatGps_pfh filter.
        ''' </summary>
        Public ReadOnly Property RatGps_pfh() As WhereParameter
            Get
                If _RatGps_pfh_W Is Nothing Then
                    _RatGps_pfh_W = TearOff.RatGps_pfh
                End If
                Return _RatGps_pfh_W
            End Get
        End Property

        Public ReadOnly Property ObsTit_pfh() As WhereParameter
            Get
                If _ObsTit_pfh_W Is Nothing Then
                    _ObsTit_pfh_W = TearOff.ObsTit_pfh
                End If
                Return _ObsTit_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' Reading StsOpr_pfh after a reset behaves like a first read, creating and registering a
        ''' new filter and caching it.
        ''' </summary>
        Public ReadOnly Property StsOpr_pfh() As WhereParameter
            Get
                If _StsOpr_pfh_W Is Nothing Then
                    _StsOpr_pfh_W = TearOff.StsOpr_pfh
                End If
                Return _StsOpr_pfh_W
            End Get
        End Property

        Public ReadOnly Property TipAgr_pfh() As WhereParameter
            Get
                If _TipAgr_pfh_W Is Nothing Then
                    _TipAgr_pfh_W = TearOff.TipAgr_pfh
                End If
                Return _TipAgr_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodRed_pfh() As WhereParameter
            Get
                If _CodRed_pfh_W Is Nothing Then
                    _CodRed_pfh_W = TearOff.CodRed_pfh
                End If
                Return _CodRed_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' The lazy test has no locking, so the single-registration behaviour described for
        ''' VncTit_pfh assumes reads from one thread at a time.
        ''' </summary>
        Public ReadOnly Property CtaFin_pfh() As WhereParameter
            Get
                If _CtaFin_pfh_W Is Nothing Then
                    _CtaFin_pfh_W = TearOff.CtaFin_pfh
                End If
                Return _CtaFin_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodNtg_pfh() As WhereParameter
            Get
                If _CodNtg_pfh_W Is Nothing Then
                    _CodNtg_pfh_W = TearOff.CodNtg_pfh
                End If
                Return _CodNtg_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodCcu_pfh() As WhereParameter
            Get
                If _CodCcu_pfh_W Is Nothing Then
                    _CodCcu_pfh_W = TearOff.CodCcu_pfh
                End If
                Return _CodCcu_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' The caching here only controls how often the tear-off is asked. What the filter compares
        ''' against and with which operand still comes from the tear-off getter.
        ''' </summary>
        Public ReadOnly Property CodRat_pfh() As WhereParameter
            Get
                If _CodRat_pfh_W Is Nothing Then
                    _CodRat_pfh_W = TearOff.CodRat_pfh
                End If
                Return _CodRat_pfh_W
            End Get
        End Property

        Public ReadOnly Property OriGps_pfh() As WhereParameter
            Get
                If _OriGps_pfh_W Is Nothing Then
                    _OriGps_pfh_W = TearOff.OriGps_pfh
                End If
                Return _OriGps_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodOem_pfh() As WhereParameter
            Get
                If _CodOem_pfh_W Is Nothing Then
                    _CodOem_pfh_W = TearOff.CodOem_pfh
                End If
                Return _CodOem_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' A column that is never read adds nothing to the query, so a query built through this
        ''' clause is filtered only on the columns actually touched.
        ''' </summary>
        Public ReadOnly Property DatEnt_pfh() As WhereParameter
            Get
                If _DatEnt_pfh_W Is Nothing Then
                    _DatEnt_pfh_W = TearOff.DatEnt_pfh
                End If
                Return _DatEnt_pfh_W
            End Get
        End Property

        Public ReadOnly Property DatEmi_pfh() As WhereParameter
            Get
                If _DatEmi_pfh_W Is Nothing Then
                    _DatEmi_pfh_W = TearOff.DatEmi_pfh
                End If
                Return _DatEmi_pfh_W
            End Get
        End Property

        Public ReadOnly Property ModPag_pfh() As WhereParameter
            Get
                If _ModPag_pfh_W Is Nothing Then
                    _ModPag_pfh_W = TearOff.ModPag_pfh
                End If
                Return _ModPag_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' The same pattern applies to columns reached only through TearOff. Every cached column
        ''' goes through the TearOff accessor rather than building a WhereParameter itself.
        ''' </summary>
        Public ReadOnly Property FilSap_pfh() As WhereParameter
            Get
                If _FilSap_pfh_W Is Nothing Then
                    _FilSap_pfh_W = TearOff.FilSap_pfh
                End If
                Return _FilSap_pfh_W
            End Get
        End Property

        Public ReadOnly Property GruCon_pfh() As WhereParameter
            Get
                If _GruCon_pfh_W Is Nothing Then
                    _GruCon_pfh_W = TearOff.GruCon_pfh
                End If
                Return _GruCon_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodRec_pfh() As WhereParameter
            Get
                If _CodRec_pfh_W Is Nothing Then
                    _CodRec_pfh_W = TearOff.CodRec_pfh
                End If
                Return _CodRec_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' The backing field _TitTer_pfh_W is the state that WhereClauseReset clears. Forgetting to
        ''' clear it there would pin the old filter across resets.
        ''' </summary>
        Public ReadOnly Property TitTer_pfh() As WhereParameter
            Get
                If _TitTer_pfh_W Is Nothing Then
                    _TitTer_pfh_W = TearOff.TitTer_pfh
                End If
                Return _TitTer_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodUsu_pfh() As WhereParameter
            Get
                If _CodUsu_pfh_W Is Nothing Then
                    _CodUsu_pfh_W = TearOff.CodUsu_pfh
                End If
                Return _CodUsu_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodBan_pfh() As WhereParameter
            Get
                If _CodBan_pfh_W Is Nothing Then
                    _CodBan_pfh_W = TearOff.CodBan_pfh
                End If
                Return _CodBan_pfh_W
            End Get
        End Property

        Public ReadOnly Property CodAge_pfh() As WhereParameter
            Get
                If _CodAge_pfh_W Is Nothing Then
                    _CodAge_pfh_W = TearOff.CodAge_pfh
                End If
                Return _CodAge_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' The first read registers the filter and later reads are free, so reading NumTit_pfh
        ''' inside a loop is cheap after the first pass.
        ''' </summary>
        Public ReadOnly Property NumTit_pfh() As WhereParameter
            Get
                If _NumTit_pfh_W Is Nothing Then
                    _NumTit_pfh_W = TearOff.NumTit_pfh
                End If
                Return _NumTit_pfh_W
            End Get
        End Property

        Public ReadOnly Property IdProc_pfh() As WhereParameter
            Get
                If _IdProc_pfh_W Is Nothing Then
                    _IdProc_pfh_W = TearOff.IdProc_pfh
                End If
                Return _IdProc_pfh_W
            End Get
        End Property

        Public ReadOnly Property TipOpe_pfh() As WhereParameter
            Get
                If _TipOpe_pfh_W Is Nothing Then
                    _TipOpe_pfh_W = TearOff.TipOpe_pfh
                End If
                Return _TipOpe_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' The pattern does not check whether a UsrCad_pfh filter is already in the query from a
        ''' direct tear-off read. It only knows about its own cached instance.
        ''' </summary>
        Public ReadOnly Property UsrCad_pfh() As WhereParameter
            Get
                If _UsrCad_pfh_W Is Nothing Then
                    _UsrCad_pfh_W = TearOff.UsrCad_pfh
                End If
                Return _UsrCad_pfh_W
            End Get
        End Property

        Public ReadOnly Property DtCad_pfh() As WhereParameter
            Get
                If _DtCad_pfh_W Is Nothing Then
                    _DtCad_pfh_W = TearOff.DtCad_pfh
                End If
                Return _DtCad_pfh_W
            End Get
        End Property

        Public ReadOnly Property Status_pfh() As WhereParameter
            Get
                If _Status_pfh_W Is Nothing Then
                    _Status_pfh_W = TearOff.Status_pfh
                End If
                Return _Status_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' Like the other cached properties, this one keeps working after WhereClauseReset, because
        ''' the Nothing field sends the next read back through TearOff.
        ''' </summary>
        Public ReadOnly Property LogErros_pfh() As WhereParameter
            Get
                If _LogErros_pfh_W Is Nothing Then
                    _LogErros_pfh_W = TearOff.LogErros_pfh
                End If
                Return _LogErros_pfh_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pfh() As WhereParameter
            Get
                If _Anexos_pfh_W Is Nothing Then
                    _Anexos_pfh_W = TearOff.Anexos_pfh
                End If
                Return _Anexos_pfh_W
            End Get
        End Property

        Public ReadOnly Property Empresa_pfh() As WhereParameter
            Get
                If _Empresa_pfh_W Is Nothing Then
                    _Empresa_pfh_W = TearOff.Empresa_pfh
                End If
                Return _Empresa_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' Each cached property pairs one column name with one backing field named after it with a
        ''' _W suffix. That naming is how WhereClauseReset lines up with these getters.
        ''' </summary>
        Public ReadOnly Property FilialHCM_pfh() As WhereParameter
            Get
                If _FilialHCM_pfh_W Is Nothing Then
                    _FilialHCM_pfh_W = TearOff.FilialHCM_pfh
                End If
                Return _FilialHCM_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last cached column. WhereClauseReset must clear its field as well, or this
        ''' getter would keep returning the old instance after a reset and never register a new one.
        ''' </summary>
        Public ReadOnly Property StatusTituloHCM_pfh() As WhereParameter
            Get
                If _StatusTituloHCM_pfh_W Is Nothing Then
                    _StatusTituloHCM_pfh_W = TearOff.StatusTituloHCM_pfh
                End If
                Return _StatusTituloHCM_pfh_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to an unfiltered state in two steps. It drops each cached filter so
        ''' the next property read goes back through TearOff and registers anew, and it asks the
        ''' entity's query to flush its where parameters.
        ''' </summary>
        Public Sub WhereClauseReset()
            ' Clearing the caches alone would not touch the query, so earlier filters would stay
            ' registered and the next read would add a second one for the same column. The flush
            ' at the end covers that.
            _Num_pfh_W = Nothing
            _NumIefh_pfh_W = Nothing
            _EmpresaHCM_pfh_W = Nothing
            _DhiPen_pfh_W = Nothing
            _TipTit_pfh_W = Nothing
            _CodFor_pfh_W = Nothing
            _TipTis_pfh_W = Nothing
            _CodCif_pfh_W = Nothing
            _CodTrs_pfh_W = Nothing
            _SerNfi_pfh_W = Nothing
            ' Setting a field to Nothing is all it takes to re-arm its lazy getter. This includes
            ' columns whose only cached path is the WhereClause property.
            _VncTit_pfh_W = Nothing
            _ValTit_pfh_W = Nothing
            _TipCol_pfh_W = Nothing
            _NumCad_pfh_W = Nothing
            _CodCal_pfh_W = Nothing
            _TipCal_pfh_W = Nothing
            _IniPer_pfh_W = Nothing
            _IniFer_pfh_W = Nothing
            _DatDem_pfh_W = Nothing
            _CodDep_pfh_W = Nothing
            _CodSin_pfh_W = Nothing
            _RatGps_pfh_W = Nothing
            _ObsTit_pfh_W = Nothing
            _StsOpr_pfh_W = Nothing
            _TipAgr_pfh_W = Nothing
            _CodRed_pfh_W = Nothing
            _CtaFin_pfh_W = Nothing
            _CodNtg_pfh_W = Nothing
            _CodCcu_pfh_W = Nothing
            _CodRat_pfh_W = Nothing
            _OriGps_pfh_W = Nothing
            _CodOem_pfh_W = Nothing
            _DatEnt_pfh_W = Nothing
            _DatEmi_pfh_W = Nothing
            ' The fields are independent of each other, so the order in which they are cleared
            ' does not matter. What matters is that all of them are cleared before the clause is
            ' used again.
            _ModPag_pfh_W = Nothing
            _FilSap_pfh_W = Nothing
            _GruCon_pfh_W = Nothing
            _CodRec_pfh_W = Nothing
            _TitTer_pfh_W = Nothing
            _CodUsu_pfh_W = Nothing
            _CodBan_pfh_W = Nothing
            _CodAge_pfh_W = Nothing
            _NumTit_pfh_W = Nothing
            _IdProc_pfh_W = Nothing
            _TipOpe_pfh_W = Nothing
            _UsrCad_pfh_W = Nothing
            _DtCad_pfh_W = Nothing
            _Status_pfh_W = Nothing
            _LogErros_pfh_W = Nothing
            _Anexos_pfh_W = Nothing
            _Empresa_pfh_W = Nothing
            _FilialHCM_pfh_W = Nothing
            _StatusTituloHCM_pfh_W = Nothing
            ' This runs after the fields are cleared. Filters added by reading TearOff properties
            ' directly were never cached here, so this flush is the only step in the reset that
            ' acts on them.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    End Class
#End Region

End Class
