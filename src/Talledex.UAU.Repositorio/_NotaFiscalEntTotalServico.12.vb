' Equality filters on the entity's columns are built here and kept registered on the entity's
' query. Each TearOffWhereParameter accessor creates a new WhereParameter with Operand.Equal and
' adds it through Query.AddWhereParemeter on every read. The cached properties of WhereClause call
' TearOff's accessor of the same name only while their _..._W field is Nothing, and after that
' they keep returning the stored object. The _..._W fields and the query's where parameters are
' shared state that must change together. WhereClauseReset clears both, and it has to run before a
' new set of filters is built for the same entity; otherwise cached reads return objects from the
' earlier set.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalEntTotalServico
	Inherits SqlClientEntity

       Partial Public Class WhereClause

#Region "WhereClause Members"

           ''' <summary>
           ''' Clears every cached column filter and then the filters held by the entity's query.
           ''' Afterwards the next read of any cached property builds and registers a fresh
           ''' parameter instead of handing back one from before the reset.
           ''' </summary>
           Public Sub WhereClauseReset()

#Region "Default WhereClauseReset"

               ' Every _..._W field behind a cached property must be in this list. A field left
               ' out keeps its old WhereParameter after a reset, so its property returns that
               ' object without calling TearOff again, and that column's filter is not added to
               ' the query again. When a column property is added, add its field here too.
               _Empresa_nfets_W = Nothing
               ' The order of this list has no effect, because each line only drops one cached
               ' reference and no line reads another. What matters is that the list stays
               ' complete, with one line per cached field.
               _NumNfe_nfets_W = Nothing
               ' Clearing a field drops only this clause's reference. A caller that saved the
               ' WhereParameter returned before the reset still holds that object, but the cached
               ' property never returns it again, and its next read returns a newly built one.
               _ISSNota_nfets_W = Nothing
               _PorcISS_nfets_W = Nothing
               _ValTotServ_nfets_W = Nothing
               _OrigemBaseCalcISS_nfets_W = Nothing
               _ValISS_nfets_W = Nothing
               _DeduzirNfISS_nfets_W = Nothing
               ' From here the fields run in groups of four per tax (Porc, OrigemBaseCalc, Val and
               ' DeduzirNf) for IRRF, PIS, COFINS, CSSL and then INSS. A column of that shape
               ' added for another tax needs its field in this list like these.
               _PorcIRRF_nfets_W = Nothing
               _OrigemBaseCalcIRRF_nfets_W = Nothing
               _ValIRRF_nfets_W = Nothing
               _DeduzirNfIRRF_nfets_W = Nothing
               _PorcPIS_nfets_W = Nothing
               _OrigemBaseCalcPIS_nfets_W = Nothing
               _ValPIS_nfets_W = Nothing
               _DeduzirNfPIS_nfets_W = Nothing
               _PorcCOFINS_nfets_W = Nothing
               _OrigemBaseCalcCOFINS_nfets_W = Nothing
               _ValCOFINS_nfets_W = Nothing
               _DeduzirNfCOFINS_nfets_W = Nothing
               _PorcCSSL_nfets_W = Nothing
               _OrigemBaseCalcCSSL_nfets_W = Nothing
               _ValCSSL_nfets_W = Nothing
               _DeduzirNfCSSL_nfets_W = Nothing
               ' These four INSS fields back the cached PorcINSS_nfets, OrigemBaseCalcINSS_nfets,
               ' ValINSS_nfets and DeduzirNfINSS_nfets properties below. Without these lines,
               ' those getters would keep returning parameters that the flush at the end has taken
               ' out of the query.
               _PorcINSS_nfets_W = Nothing
               _OrigemBaseCalcINSS_nfets_W = Nothing
               _ValINSS_nfets_W = Nothing
               _DeduzirNfINSS_nfets_W = Nothing
               _ValBenSociais_nfets_W = Nothing
               ' There are six CodImposto fields, IRRF through ISS, one for each cached CodImposto
               ' property below. Each getter tests exactly the field cleared on its line here.
               _CodImpostoIRRF_nfets_W = Nothing
               _CodImpostoPIS_nfets_W = Nothing
               _CodImpostoCOFINS_nfets_W = Nothing
               _CodImpostoCSSL_nfets_W = Nothing
               _CodImpostoINSS_nfets_W = Nothing
               _CodImpostoISS_nfets_W = Nothing
               ' The PorcBaseCalculo and ValBaseCalculo fields come in pairs per tax, twelve lines
               ' in all. Each has its own cached property, so clearing one half of a pair leaves
               ' the other half's cache untouched.
               _PorcBaseCalculoISS_nfets_W = Nothing
               _ValBaseCalculoISS_nfets_W = Nothing
               _PorcBaseCalculoIRRF_nfets_W = Nothing
               _ValBaseCalculoIRRF_nfets_W = Nothing
               _PorcBaseCalculoPIS_nfets_W = Nothing
               _ValBaseCalculoPIS_nfets_W = Nothing
               _PorcBaseCalculoCOFINS_nfets_W = Nothing
               _ValBaseCalculoCOFINS_nfets_W = Nothing
               _PorcBaseCalculoCSSL_nfets_W = Nothing
               _ValBaseCalculoCSSL_nfets_W = Nothing
               _PorcBaseCalculoINSS_nfets_W = Nothing
               _ValBaseCalculoINSS_nfets_W = Nothing
               ' ValParcDeduzirIRRF and the four PIS and COFINS credit fields after it each back
               ' one cached property below and follow the same rule as the tax groups.
               _ValParcDeduzirIRRF_nfets_W = Nothing
               _ValBasePisCredito_nfets_W = Nothing
               _ValPisCredito_nfets_W = Nothing
               _ValBaseCofinsCredito_nfets_W = Nothing
               _ValCofinsCredito_nfets_W = Nothing
               ' There are six NumCimp fields, and each name here must be the exact field its
               ' getter tests. A name that matches no field fails to compile, while one that
               ' matches another field clears the wrong cache and leaves this one stale.
               _NumCimpISS_nfets_W = Nothing
               _NumCimpIRRF_nfets_W = Nothing
               _NumCimpPIS_nfets_W = Nothing
               _NumCimpCOFINS_nfets_W = Nothing
               _NumCimpCSLL_nfets_W = Nothing
               _NumCimpINSS_nfets_W = Nothing
               ' There are seven INSSAdicional fields, including TipoINSSAdicional, which has no
               ' counterpart in the other tax groups but is reset by the same rule.
               _OrigemBaseCalcINSSAdicional_nfets_W = Nothing
               _PorcBaseCalculoINSSAdicional_nfets_W = Nothing
               _PorcINSSAdicional_nfets_W = Nothing
               _DeduzirNfINSSAdicional_nfets_W = Nothing
               _TipoINSSAdicional_nfets_W = Nothing
               _ValINSSAdicional_nfets_W = Nothing
               _ValBaseCalculoINSSAdicional_nfets_W = Nothing
               ' There are six PossuiDiferencaXML fields, ISS through INSS. For the fifth tax they
               ' use the CSLL spelling, matching their properties, not the CSSL spelling of the
               ' Porc and Val fields above.
               _ISSPossuiDiferencaXML_nfets_W = Nothing
               _IRRFPossuiDiferencaXML_nfets_W = Nothing
               _PISPossuiDiferencaXML_nfets_W = Nothing
               _COFINSPossuiDiferencaXML_nfets_W = Nothing
               _CSLLPossuiDiferencaXML_nfets_W = Nothing
               _INSSPossuiDiferencaXML_nfets_W = Nothing
               ' Eighteen CBS and IBS fields run from here through CodImpostoIBSMun_nfets, and
               ' they match one to one the eighteen cached CBS and IBS properties at the end of
               ' WhereClause.
               _PorcCBS_nfets_W = Nothing
               _PorcCBSEfetiva_nfets_W = Nothing
               _PorcIBSUF_nfets_W = Nothing
               _PorcIBSUFEfetiva_nfets_W = Nothing
               _PorcIBSMunicipio_nfets_W = Nothing
               _PorcIBSMunicipioEfetiva_nfets_W = Nothing
               _ValBaseCBSIBS_nfets_W = Nothing
               _ValCBS_nfets_W = Nothing
               _ValIBSUF_nfets_W = Nothing
               _ValIBSMunicipio_nfets_W = Nothing
               _NumCimpCBS_nfets_W = Nothing
               _NumCimpIBSUF_nfets_W = Nothing
               _NumCimpIBSMun_nfets_W = Nothing
               _PorcentReducaoCBS_nfets_W = Nothing
               _PorcentReducaoIBS_nfets_W = Nothing
               _CodImpostoCBS_nfets_W = Nothing
               _CodImpostoIBSUF_nfets_W = Nothing
               ' This is the last field cleared. Fields for new cached properties belong in this
               ' list, before the flush call that ends the method.
               _CodImpostoIBSMun_nfets_W = Nothing
               ' Both halves are needed. If only the fields are cleared, the query keeps the
               ' parameters added earlier while new ones are added beside them. If only the query
               ' is flushed, the cached getters keep returning their old objects, because they
               ' reach TearOff only while their field is Nothing, so those filters are never
               ' added again.
               Me._entity.Query.FlushWhereParameters()

#End Region

           End Sub
       
#End Region	

#Region "WhereParameter TearOff's"
           <System.Runtime.InteropServices.ComVisible(False)> _
       Partial Public Class TearOffWhereParameter

           ''' <summary>
           ''' The clause is stored, not its entity or query, so each accessor reads
           ''' _clause._entity.Query and QuerySource at the moment it is used. A Nothing clause is
           ''' accepted here and fails only with a NullReferenceException on the first property
           ''' read.
           ''' </summary>
           Public Sub New(ByVal clause As WhereClause)
               ' Construction touches neither the entity nor its query, and nothing is added until
               ' one of the properties below is read.
               Me._clause = clause
           End Sub

       
           ''' <summary>
           ''' Uncached accessor: every read builds a new equality parameter and adds it to the
           ''' query, so reading the property twice adds the same condition twice. The cached
           ''' properties on WhereClause call these accessors at most once per field between
           ''' resets.
           ''' </summary>
           Public ReadOnly Property Empresa_nfets() As WhereParameter
               Get
                   ' The column name string and the Parameters member are written separately.
                   ' When editing or copying an accessor, keep both naming the same column. Only
                   ' Operand.Equal is built here.
                   Dim where As WhereParameter = New WhereParameter("Empresa_nfets", Parameters.Empresa_nfets, WhereParameter.Operand.Equal)
                   ' The parameter is added to the query before it is returned, so just reading
                   ' the property adds a condition, even if the caller discards the result.
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   ' The object returned is the same one just passed to AddWhereParemeter. The
                   ' cached properties on WhereClause store exactly this return value, which is
                   ' how their later reads hand back the parameter registered by the first read.
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Reading Empresa_nfets and NumNfe_nfets once each registers two separate parameters,
           ''' one per column. Nothing in these accessors links them, so how they combine in the
           ''' final query is left to the query object.
           ''' </summary>
           Public ReadOnly Property NumNfe_nfets() As WhereParameter
               Get
                   ' Same pattern as Empresa_nfets: each read adds another equality condition on
                   ' NumNfe_nfets.
                   Dim where As WhereParameter = New WhereParameter("NumNfe_nfets", Parameters.NumNfe_nfets, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ISSNota_nfets() As WhereParameter
               Get
                   ' The column name and the Parameters member are both ISSNota_nfets, and the
                   ' operand is fixed to Equal. This accessor cannot by itself produce a range or
                   ' inequality test, and each accessor in this class uses Equal the same way.
                   Dim where As WhereParameter = New WhereParameter("ISSNota_nfets", Parameters.ISSNota_nfets, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property PorcISS_nfets() As WhereParameter
               Get
                   ' Example: a caller reads PorcISS_nfets, WhereClauseReset runs, and the caller
                   ' reads it again. The flush removes the first parameter and this read adds a
                   ' new one, so the query ends with one. Without the reset in between it would
                   ' hold two, since nothing here remembers the first read.
                   Dim where As WhereParameter = New WhereParameter("PorcISS_nfets", Parameters.PorcISS_nfets, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ValTotServ_nfets() As WhereParameter
               Get
                   ' Each call creates a separate instance, so two reads return two distinct
                   ' objects that describe the same column and operand. Comparing the two results
                   ' with Is gives False.
                   Dim where As WhereParameter = New WhereParameter("ValTotServ_nfets", Parameters.ValTotServ_nfets, WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property OrigemBaseCalcISS_nfets() As WhereParameter
               Get
                   ' Like the other accessors in this class, this one has no cache. Callers that
                   ' read it in a loop or from several places add one condition per read.
                   Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcISS_nfets", Parameters.OrigemBaseCalcISS_nfets, WhereParameter.Operand.Equal)
                   ' AddWhereParemeter runs before Return, so if it throws, the exception leaves
                   ' the getter and the caller receives no parameter. The object built on the line
                   ' above is then unreachable.
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
               End Get
           End Property


           ''' <summary>
           ''' Set only by the constructor and never reassigned. Every accessor reaches the entity
           ''' and its query through it.
           ''' </summary>
           Private _clause as WhereClause
       End Class
       #End Region	
	
       #Region "TearOff's"

           ''' <summary>
           ''' Lazy cache: TearOff is called only while the field is Nothing, so this column's
           ''' filter is built and added to the query at most once until WhereClauseReset clears
           ''' the field. Every later read returns the same object.
           ''' </summary>
           Public ReadOnly Property PorcINSS_nfets() As WhereParameter 
               Get
                   ' The Nothing check is the only thing that separates a first read from later
                   ' ones. Setting the field to Nothing anywhere other than WhereClauseReset
                   ' makes the next read register a second parameter without the old one being
                   ' flushed.
                   If _PorcINSS_nfets_W Is Nothing Then
                       ' The value is stored before it is returned, so the registration done
                       ' inside TearOff happens once per cached lifetime, not once per read.
                       _PorcINSS_nfets_W = TearOff.PorcINSS_nfets
                   End If
                   ' Example: the first read finds the field Nothing, calls TearOff.PorcINSS_nfets
                   ' (which adds one parameter) and stores the result. A second read skips the If
                   ' and returns that object, so the query still holds one parameter. After
                   ' WhereClauseReset, a third read builds and adds a new one to the flushed
                   ' query.
                   Return _PorcINSS_nfets_W
               End Get
           End Property

           Public ReadOnly Property OrigemBaseCalcINSS_nfets() As WhereParameter 
               Get
                   If _OrigemBaseCalcINSS_nfets_W Is Nothing Then
                       _OrigemBaseCalcINSS_nfets_W = TearOff.OrigemBaseCalcINSS_nfets
                   End If
                   ' The field tested, assigned and returned is the same one. If a copied getter
                   ' mixes in another column's field, two properties would share one cache, and
                   ' one of them would return the other column's parameter.
                   Return _OrigemBaseCalcINSS_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValINSS_nfets() As WhereParameter 
               Get
                   If _ValINSS_nfets_W Is Nothing Then
                       ' Whatever TearOff.ValINSS_nfets returns is stored as it is. If it returned
                       ' Nothing, the field would stay Nothing and the If would call TearOff again
                       ' on the next read.
                       _ValINSS_nfets_W = TearOff.ValINSS_nfets
                   End If
                   Return _ValINSS_nfets_W
               End Get
           End Property

           Public ReadOnly Property DeduzirNfINSS_nfets() As WhereParameter 
               Get
                   If _DeduzirNfINSS_nfets_W Is Nothing Then
                       ' Several routines that each read this property before the next reset all
                       ' get the same object and register DeduzirNfINSS_nfets once, because they
                       ' share the same field.
                       _DeduzirNfINSS_nfets_W = TearOff.DeduzirNfINSS_nfets
                   End If
                   Return _DeduzirNfINSS_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBenSociais_nfets() As WhereParameter 
               Get
                   If _ValBenSociais_nfets_W Is Nothing Then
                       ' Two reads between resets return the same instance, so comparing their
                       ' results with Is gives True, unlike two reads of a TearOffWhereParameter
                       ' accessor.
                       _ValBenSociais_nfets_W = TearOff.ValBenSociais_nfets
                   End If
                   Return _ValBenSociais_nfets_W
               End Get
           End Property

           ''' <summary>
           ''' The CodImposto properties follow the same caching rule. Each field is cleared in
           ''' WhereClauseReset, and a new one must be added there as well.
           ''' </summary>
           Public ReadOnly Property CodImpostoIRRF_nfets() As WhereParameter 
               Get
                   If _CodImpostoIRRF_nfets_W Is Nothing Then
                       _CodImpostoIRRF_nfets_W = TearOff.CodImpostoIRRF_nfets
                   End If
                   Return _CodImpostoIRRF_nfets_W
               End Get
           End Property

           Public ReadOnly Property CodImpostoPIS_nfets() As WhereParameter 
               Get
                   If _CodImpostoPIS_nfets_W Is Nothing Then
                       ' The property is ReadOnly, so callers cannot replace the cached object
                       ' through it; WhereClauseReset is the way to discard it.
                       _CodImpostoPIS_nfets_W = TearOff.CodImpostoPIS_nfets
                   End If
                   Return _CodImpostoPIS_nfets_W
               End Get
           End Property

           Public ReadOnly Property CodImpostoCOFINS_nfets() As WhereParameter 
               Get
                   If _CodImpostoCOFINS_nfets_W Is Nothing Then
                       ' Even a read made only to inspect the value, such as logging it, performs
                       ' the registration when the field is Nothing. From then on the filter stays
                       ' in the query until the next reset.
                       _CodImpostoCOFINS_nfets_W = TearOff.CodImpostoCOFINS_nfets
                   End If
                   Return _CodImpostoCOFINS_nfets_W
               End Get
           End Property

           Public ReadOnly Property CodImpostoCSSL_nfets() As WhereParameter 
               Get
                   If _CodImpostoCSSL_nfets_W Is Nothing Then
                       ' Members for this tax use both the CSSL and CSLL spellings. This one uses
                       ' CSSL, so a search for every member of the tax has to cover both forms.
                       _CodImpostoCSSL_nfets_W = TearOff.CodImpostoCSSL_nfets
                   End If
                   Return _CodImpostoCSSL_nfets_W
               End Get
           End Property

           Public ReadOnly Property CodImpostoINSS_nfets() As WhereParameter 
               Get
                   If _CodImpostoINSS_nfets_W Is Nothing Then
                       ' CodImpostoINSS_nfets and PorcINSS_nfets are different columns, each with
                       ' its own field and TearOff member. A filter on one does not replace a
                       ' filter on the other.
                       _CodImpostoINSS_nfets_W = TearOff.CodImpostoINSS_nfets
                   End If
                   Return _CodImpostoINSS_nfets_W
               End Get
           End Property

           Public ReadOnly Property CodImpostoISS_nfets() As WhereParameter 
               Get
                   If _CodImpostoISS_nfets_W Is Nothing Then
                       _CodImpostoISS_nfets_W = TearOff.CodImpostoISS_nfets
                   End If
                   Return _CodImpostoISS_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcBaseCalculoISS_nfets() As WhereParameter 
               Get
                   If _PorcBaseCalculoISS_nfets_W Is Nothing Then
                       ' PorcBaseCalculoISS_nfets and ValBaseCalculoISS_nfets are independent.
                       ' Reading both registers two parameters, reading only one registers one,
                       ' and neither getter looks at the other's field.
                       _PorcBaseCalculoISS_nfets_W = TearOff.PorcBaseCalculoISS_nfets
                   End If
                   Return _PorcBaseCalculoISS_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBaseCalculoISS_nfets() As WhereParameter 
               Get
                   If _ValBaseCalculoISS_nfets_W Is Nothing Then
                       _ValBaseCalculoISS_nfets_W = TearOff.ValBaseCalculoISS_nfets
                   End If
                   Return _ValBaseCalculoISS_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcBaseCalculoIRRF_nfets() As WhereParameter 
               Get
                   If _PorcBaseCalculoIRRF_nfets_W Is Nothing Then
                       ' The getter never checks whether the stored parameter is still in the
                       ' query. It relies on the field being Nothing after every flush, which
                       ' WhereClauseReset provides by clearing the fields and flushing together.
                       _PorcBaseCalculoIRRF_nfets_W = TearOff.PorcBaseCalculoIRRF_nfets
                   End If
                   Return _PorcBaseCalculoIRRF_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBaseCalculoIRRF_nfets() As WhereParameter 
               Get
                   If _ValBaseCalculoIRRF_nfets_W Is Nothing Then
                       ' On every read after the first, the only work done is the Nothing test and
                       ' the return. No query call happens until the field is cleared.
                       _ValBaseCalculoIRRF_nfets_W = TearOff.ValBaseCalculoIRRF_nfets
                   End If
                   Return _ValBaseCalculoIRRF_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcBaseCalculoPIS_nfets() As WhereParameter 
               Get
                   If _PorcBaseCalculoPIS_nfets_W Is Nothing Then
                       _PorcBaseCalculoPIS_nfets_W = TearOff.PorcBaseCalculoPIS_nfets
                   End If
                   Return _PorcBaseCalculoPIS_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBaseCalculoPIS_nfets() As WhereParameter 
               Get
                   If _ValBaseCalculoPIS_nfets_W Is Nothing Then
                       _ValBaseCalculoPIS_nfets_W = TearOff.ValBaseCalculoPIS_nfets
                   End If
                   Return _ValBaseCalculoPIS_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcBaseCalculoCOFINS_nfets() As WhereParameter 
               Get
                   If _PorcBaseCalculoCOFINS_nfets_W Is Nothing Then
                       _PorcBaseCalculoCOFINS_nfets_W = TearOff.PorcBaseCalculoCOFINS_nfets
                   End If
                   Return _PorcBaseCalculoCOFINS_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBaseCalculoCOFINS_nfets() As WhereParameter 
               Get
                   If _ValBaseCalculoCOFINS_nfets_W Is Nothing Then
                       _ValBaseCalculoCOFINS_nfets_W = TearOff.ValBaseCalculoCOFINS_nfets
                   End If
                   Return _ValBaseCalculoCOFINS_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcBaseCalculoCSSL_nfets() As WhereParameter 
               Get
                   If _PorcBaseCalculoCSSL_nfets_W Is Nothing Then
                       _PorcBaseCalculoCSSL_nfets_W = TearOff.PorcBaseCalculoCSSL_nfets
                   End If
                   Return _PorcBaseCalculoCSSL_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBaseCalculoCSSL_nfets() As WhereParameter 
               Get
                   If _ValBaseCalculoCSSL_nfets_W Is Nothing Then
                       _ValBaseCalculoCSSL_nfets_W = TearOff.ValBaseCalculoCSSL_nfets
                   End If
                   Return _ValBaseCalculoCSSL_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcBaseCalculoINSS_nfets() As WhereParameter 
               Get
                   If _PorcBaseCalculoINSS_nfets_W Is Nothing Then
                       _PorcBaseCalculoINSS_nfets_W = TearOff.PorcBaseCalculoINSS_nfets
                   End If
                   Return _PorcBaseCalculoINSS_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBaseCalculoINSS_nfets() As WhereParameter 
               Get
                   If _ValBaseCalculoINSS_nfets_W Is Nothing Then
                       _ValBaseCalculoINSS_nfets_W = TearOff.ValBaseCalculoINSS_nfets
                   End If
                   Return _ValBaseCalculoINSS_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValParcDeduzirIRRF_nfets() As WhereParameter 
               Get
                   If _ValParcDeduzirIRRF_nfets_W Is Nothing Then
                       ' ValParcDeduzirIRRF_nfets sits outside the four-column IRRF group in the
                       ' reset list, but it is cached and cleared the same way.
                       _ValParcDeduzirIRRF_nfets_W = TearOff.ValParcDeduzirIRRF_nfets
                   End If
                   Return _ValParcDeduzirIRRF_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBasePisCredito_nfets() As WhereParameter 
               Get
                   If _ValBasePisCredito_nfets_W Is Nothing Then
                       ' The PIS credit base and value are cached separately, so filtering on both
                       ' adds two equality parameters, each once per reset.
                       _ValBasePisCredito_nfets_W = TearOff.ValBasePisCredito_nfets
                   End If
                   Return _ValBasePisCredito_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValPisCredito_nfets() As WhereParameter 
               Get
                   If _ValPisCredito_nfets_W Is Nothing Then
                       _ValPisCredito_nfets_W = TearOff.ValPisCredito_nfets
                   End If
                   Return _ValPisCredito_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBaseCofinsCredito_nfets() As WhereParameter 
               Get
                   If _ValBaseCofinsCredito_nfets_W Is Nothing Then
                       _ValBaseCofinsCredito_nfets_W = TearOff.ValBaseCofinsCredito_nfets
                   End If
                   Return _ValBaseCofinsCredito_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValCofinsCredito_nfets() As WhereParameter 
               Get
                   If _ValCofinsCredito_nfets_W Is Nothing Then
                       ' Repeated reads while building one query do not change the parameter
                       ' count. The first read adds the filter, and later reads only return it.
                       _ValCofinsCredito_nfets_W = TearOff.ValCofinsCredito_nfets
                   End If
                   Return _ValCofinsCredito_nfets_W
               End Get
           End Property

           ''' <summary>
           ''' The NumCimp properties cache the same way. NumCimpCSLL_nfets is spelled differently
           ''' from the CSSL members above, and its field in WhereClauseReset uses that same
           ''' spelling.
           ''' </summary>
           Public ReadOnly Property NumCimpISS_nfets() As WhereParameter 
               Get
                   If _NumCimpISS_nfets_W Is Nothing Then
                       ' Example: reading NumCimpISS_nfets and NumCimpIRRF_nfets twice each before
                       ' a reset adds two parameters to the query, one per column, not four.
                       _NumCimpISS_nfets_W = TearOff.NumCimpISS_nfets
                   End If
                   Return _NumCimpISS_nfets_W
               End Get
           End Property

           Public ReadOnly Property NumCimpIRRF_nfets() As WhereParameter 
               Get
                   If _NumCimpIRRF_nfets_W Is Nothing Then
                       _NumCimpIRRF_nfets_W = TearOff.NumCimpIRRF_nfets
                   End If
                   Return _NumCimpIRRF_nfets_W
               End Get
           End Property

           Public ReadOnly Property NumCimpPIS_nfets() As WhereParameter 
               Get
                   If _NumCimpPIS_nfets_W Is Nothing Then
                       _NumCimpPIS_nfets_W = TearOff.NumCimpPIS_nfets
                   End If
                   Return _NumCimpPIS_nfets_W
               End Get
           End Property

           Public ReadOnly Property NumCimpCOFINS_nfets() As WhereParameter 
               Get
                   If _NumCimpCOFINS_nfets_W Is Nothing Then
                       _NumCimpCOFINS_nfets_W = TearOff.NumCimpCOFINS_nfets
                   End If
                   Return _NumCimpCOFINS_nfets_W
               End Get
           End Property

           Public ReadOnly Property NumCimpCSLL_nfets() As WhereParameter 
               Get
                   If _NumCimpCSLL_nfets_W Is Nothing Then
                       _NumCimpCSLL_nfets_W = TearOff.NumCimpCSLL_nfets
                   End If
                   Return _NumCimpCSLL_nfets_W
               End Get
           End Property

           Public ReadOnly Property NumCimpINSS_nfets() As WhereParameter 
               Get
                   If _NumCimpINSS_nfets_W Is Nothing Then
                       _NumCimpINSS_nfets_W = TearOff.NumCimpINSS_nfets
                   End If
                   Return _NumCimpINSS_nfets_W
               End Get
           End Property

           ''' <summary>
           ''' The INSSAdicional group, from here through ValBaseCalculoINSSAdicional_nfets, relies
           ''' on the same reset list. All seven of its fields are cleared there.
           ''' </summary>
           Public ReadOnly Property OrigemBaseCalcINSSAdicional_nfets() As WhereParameter 
               Get
                   If _OrigemBaseCalcINSSAdicional_nfets_W Is Nothing Then
                       ' The first read of any INSSAdicional property registers only that column's
                       ' filter. Reading the other six properties of the group is what adds their
                       ' filters.
                       _OrigemBaseCalcINSSAdicional_nfets_W = TearOff.OrigemBaseCalcINSSAdicional_nfets
                   End If
                   Return _OrigemBaseCalcINSSAdicional_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcBaseCalculoINSSAdicional_nfets() As WhereParameter 
               Get
                   If _PorcBaseCalculoINSSAdicional_nfets_W Is Nothing Then
                       _PorcBaseCalculoINSSAdicional_nfets_W = TearOff.PorcBaseCalculoINSSAdicional_nfets
                   End If
                   Return _PorcBaseCalculoINSSAdicional_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcINSSAdicional_nfets() As WhereParameter 
               Get
                   If _PorcINSSAdicional_nfets_W Is Nothing Then
                       _PorcINSSAdicional_nfets_W = TearOff.PorcINSSAdicional_nfets
                   End If
                   Return _PorcINSSAdicional_nfets_W
               End Get
           End Property

           Public ReadOnly Property DeduzirNfINSSAdicional_nfets() As WhereParameter 
               Get
                   If _DeduzirNfINSSAdicional_nfets_W Is Nothing Then
                       _DeduzirNfINSSAdicional_nfets_W = TearOff.DeduzirNfINSSAdicional_nfets
                   End If
                   Return _DeduzirNfINSSAdicional_nfets_W
               End Get
           End Property

           Public ReadOnly Property TipoINSSAdicional_nfets() As WhereParameter 
               Get
                   If _TipoINSSAdicional_nfets_W Is Nothing Then
                       ' TipoINSSAdicional_nfets is cached like the other columns beside it.
                       ' Whatever filter TearOff builds for it is kept as it is, and no check is
                       ' added here.
                       _TipoINSSAdicional_nfets_W = TearOff.TipoINSSAdicional_nfets
                   End If
                   Return _TipoINSSAdicional_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValINSSAdicional_nfets() As WhereParameter 
               Get
                   If _ValINSSAdicional_nfets_W Is Nothing Then
                       ' ValINSSAdicional_nfets and ValINSS_nfets are separate columns with
                       ' separate caches and separate reset lines, so reading one never supplies
                       ' the other's filter.
                       _ValINSSAdicional_nfets_W = TearOff.ValINSSAdicional_nfets
                   End If
                   Return _ValINSSAdicional_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBaseCalculoINSSAdicional_nfets() As WhereParameter 
               Get
                   If _ValBaseCalculoINSSAdicional_nfets_W Is Nothing Then
                       _ValBaseCalculoINSSAdicional_nfets_W = TearOff.ValBaseCalculoINSSAdicional_nfets
                   End If
                   Return _ValBaseCalculoINSSAdicional_nfets_W
               End Get
           End Property

           ''' <summary>
           ''' The PossuiDiferencaXML properties cache one parameter each. Reading several of them
           ''' adds one condition per column to the query, each at most once between resets.
           ''' </summary>
           Public ReadOnly Property ISSPossuiDiferencaXML_nfets() As WhereParameter 
               Get
                   If _ISSPossuiDiferencaXML_nfets_W Is Nothing Then
                       ' Reading all six PossuiDiferencaXML properties once adds six parameters,
                       ' and reading them again before a reset adds none.
                       _ISSPossuiDiferencaXML_nfets_W = TearOff.ISSPossuiDiferencaXML_nfets
                   End If
                   Return _ISSPossuiDiferencaXML_nfets_W
               End Get
           End Property

           Public ReadOnly Property IRRFPossuiDiferencaXML_nfets() As WhereParameter 
               Get
                   If _IRRFPossuiDiferencaXML_nfets_W Is Nothing Then
                       _IRRFPossuiDiferencaXML_nfets_W = TearOff.IRRFPossuiDiferencaXML_nfets
                   End If
                   Return _IRRFPossuiDiferencaXML_nfets_W
               End Get
           End Property

           Public ReadOnly Property PISPossuiDiferencaXML_nfets() As WhereParameter 
               Get
                   If _PISPossuiDiferencaXML_nfets_W Is Nothing Then
                       _PISPossuiDiferencaXML_nfets_W = TearOff.PISPossuiDiferencaXML_nfets
                   End If
                   Return _PISPossuiDiferencaXML_nfets_W
               End Get
           End Property

           Public ReadOnly Property COFINSPossuiDiferencaXML_nfets() As WhereParameter 
               Get
                   If _COFINSPossuiDiferencaXML_nfets_W Is Nothing Then
                       _COFINSPossuiDiferencaXML_nfets_W = TearOff.COFINSPossuiDiferencaXML_nfets
                   End If
                   Return _COFINSPossuiDiferencaXML_nfets_W
               End Get
           End Property

           Public ReadOnly Property CSLLPossuiDiferencaXML_nfets() As WhereParameter 
               Get
                   If _CSLLPossuiDiferencaXML_nfets_W Is Nothing Then
                       _CSLLPossuiDiferencaXML_nfets_W = TearOff.CSLLPossuiDiferencaXML_nfets
                   End If
                   Return _CSLLPossuiDiferencaXML_nfets_W
               End Get
           End Property

           Public ReadOnly Property INSSPossuiDiferencaXML_nfets() As WhereParameter 
               Get
                   If _INSSPossuiDiferencaXML_nfets_W Is Nothing Then
                       _INSSPossuiDiferencaXML_nfets_W = TearOff.INSSPossuiDiferencaXML_nfets
                   End If
                   Return _INSSPossuiDiferencaXML_nfets_W
               End Get
           End Property

           ''' <summary>
           ''' The CBS and IBS properties, from here through CodImpostoIBSMun_nfets, use the same
           ''' lazy pattern. Their fields are also listed in WhereClauseReset, so a reset makes
           ''' each of them build and register a new parameter on its next read.
           ''' </summary>
           Public ReadOnly Property PorcCBS_nfets() As WhereParameter 
               Get
                   If _PorcCBS_nfets_W Is Nothing Then
                       ' Example: reading each of the eighteen CBS and IBS properties once
                       ' registers eighteen parameters. After WhereClauseReset, none of them is in
                       ' the query until each property is read again.
                       _PorcCBS_nfets_W = TearOff.PorcCBS_nfets
                   End If
                   Return _PorcCBS_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcCBSEfetiva_nfets() As WhereParameter 
               Get
                   If _PorcCBSEfetiva_nfets_W Is Nothing Then
                       ' PorcCBS_nfets and PorcCBSEfetiva_nfets are separate columns with separate
                       ' caches, so reading one never returns or registers the other.
                       _PorcCBSEfetiva_nfets_W = TearOff.PorcCBSEfetiva_nfets
                   End If
                   Return _PorcCBSEfetiva_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcIBSUF_nfets() As WhereParameter 
               Get
                   If _PorcIBSUF_nfets_W Is Nothing Then
                       _PorcIBSUF_nfets_W = TearOff.PorcIBSUF_nfets
                   End If
                   Return _PorcIBSUF_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcIBSUFEfetiva_nfets() As WhereParameter 
               Get
                   If _PorcIBSUFEfetiva_nfets_W Is Nothing Then
                       _PorcIBSUFEfetiva_nfets_W = TearOff.PorcIBSUFEfetiva_nfets
                   End If
                   Return _PorcIBSUFEfetiva_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcIBSMunicipio_nfets() As WhereParameter 
               Get
                   If _PorcIBSMunicipio_nfets_W Is Nothing Then
                       _PorcIBSMunicipio_nfets_W = TearOff.PorcIBSMunicipio_nfets
                   End If
                   Return _PorcIBSMunicipio_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcIBSMunicipioEfetiva_nfets() As WhereParameter 
               Get
                   If _PorcIBSMunicipioEfetiva_nfets_W Is Nothing Then
                       _PorcIBSMunicipioEfetiva_nfets_W = TearOff.PorcIBSMunicipioEfetiva_nfets
                   End If
                   Return _PorcIBSMunicipioEfetiva_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValBaseCBSIBS_nfets() As WhereParameter 
               Get
                   If _ValBaseCBSIBS_nfets_W Is Nothing Then
                       ' One column and one cache field cover the base named for both CBS and IBS,
                       ' so code for either tax that reads it gets the same object.
                       _ValBaseCBSIBS_nfets_W = TearOff.ValBaseCBSIBS_nfets
                   End If
                   Return _ValBaseCBSIBS_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValCBS_nfets() As WhereParameter 
               Get
                   If _ValCBS_nfets_W Is Nothing Then
                       ' ValCBS_nfets caches one parameter. Filtering on the CBS value and both
                       ' IBS values means reading this property and the two IBS value properties,
                       ' which gives three parameters.
                       _ValCBS_nfets_W = TearOff.ValCBS_nfets
                   End If
                   Return _ValCBS_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValIBSUF_nfets() As WhereParameter 
               Get
                   If _ValIBSUF_nfets_W Is Nothing Then
                       _ValIBSUF_nfets_W = TearOff.ValIBSUF_nfets
                   End If
                   Return _ValIBSUF_nfets_W
               End Get
           End Property

           Public ReadOnly Property ValIBSMunicipio_nfets() As WhereParameter 
               Get
                   If _ValIBSMunicipio_nfets_W Is Nothing Then
                       _ValIBSMunicipio_nfets_W = TearOff.ValIBSMunicipio_nfets
                   End If
                   Return _ValIBSMunicipio_nfets_W
               End Get
           End Property

           Public ReadOnly Property NumCimpCBS_nfets() As WhereParameter 
               Get
                   If _NumCimpCBS_nfets_W Is Nothing Then
                       _NumCimpCBS_nfets_W = TearOff.NumCimpCBS_nfets
                   End If
                   Return _NumCimpCBS_nfets_W
               End Get
           End Property

           Public ReadOnly Property NumCimpIBSUF_nfets() As WhereParameter 
               Get
                   If _NumCimpIBSUF_nfets_W Is Nothing Then
                       _NumCimpIBSUF_nfets_W = TearOff.NumCimpIBSUF_nfets
                   End If
                   Return _NumCimpIBSUF_nfets_W
               End Get
           End Property

           Public ReadOnly Property NumCimpIBSMun_nfets() As WhereParameter 
               Get
                   If _NumCimpIBSMun_nfets_W Is Nothing Then
                       ' The municipal IBS members use both IBSMun and IBSMunicipio in their
                       ' names, so a search for that group has to cover both forms.
                       _NumCimpIBSMun_nfets_W = TearOff.NumCimpIBSMun_nfets
                   End If
                   Return _NumCimpIBSMun_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcentReducaoCBS_nfets() As WhereParameter 
               Get
                   If _PorcentReducaoCBS_nfets_W Is Nothing Then
                       _PorcentReducaoCBS_nfets_W = TearOff.PorcentReducaoCBS_nfets
                   End If
                   Return _PorcentReducaoCBS_nfets_W
               End Get
           End Property

           Public ReadOnly Property PorcentReducaoIBS_nfets() As WhereParameter 
               Get
                   If _PorcentReducaoIBS_nfets_W Is Nothing Then
                       ' PorcentReducaoIBS_nfets has one cache for IBS as a whole, while the IBS
                       ' rate and value properties are split into UF and Municipio columns.
                       _PorcentReducaoIBS_nfets_W = TearOff.PorcentReducaoIBS_nfets
                   End If
                   Return _PorcentReducaoIBS_nfets_W
               End Get
           End Property

           Public ReadOnly Property CodImpostoCBS_nfets() As WhereParameter 
               Get
                   If _CodImpostoCBS_nfets_W Is Nothing Then
                       ' The CodImposto properties for CBS and the two IBS columns follow the same
                       ' rule as the six earlier CodImposto properties, and each is cleared on its
                       ' own line in WhereClauseReset.
                       _CodImpostoCBS_nfets_W = TearOff.CodImpostoCBS_nfets
                   End If
                   Return _CodImpostoCBS_nfets_W
               End Get
           End Property

           Public ReadOnly Property CodImpostoIBSUF_nfets() As WhereParameter 
               Get
                   If _CodImpostoIBSUF_nfets_W Is Nothing Then
                       _CodImpostoIBSUF_nfets_W = TearOff.CodImpostoIBSUF_nfets
                   End If
                   Return _CodImpostoIBSUF_nfets_W
               End Get
           End Property

           Public ReadOnly Property CodImpostoIBSMun_nfets() As WhereParameter 
               Get
                   If _CodImpostoIBSMun_nfets_W Is Nothing Then
                       _CodImpostoIBSMun_nfets_W = TearOff.CodImpostoIBSMun_nfets
                   End If
                   ' This is the last cached property. A new one added after it needs the same
                   ' test, assign and return getter, and its field must be listed in
                   ' WhereClauseReset, or it would keep its first parameter across resets.
                   Return _CodImpostoIBSMun_nfets_W
               End Get
           End Property

       #End Region	
       End Class
	End Class
