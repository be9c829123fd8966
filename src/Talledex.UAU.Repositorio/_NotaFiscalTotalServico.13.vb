' Builds aggregate parameters for the _NotaFiscalTotalServico entity, with one read-only property
' for each column name ending in _nfts. Reading a property constructs an AggregateParameter from a
' literal copy of the column name and the matching Parameters entry. It passes that object to the
' Query of the entity reached through _clause._entity and returns it. That Query is the only state
' the properties share, so every read has a side effect. AddAggregateParameter receives parameters
' in exactly the order the properties are read, whatever their order in this file.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalServico
    Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' This getter writes to the query. Evaluating ValISS_nfts in a debugger watch, a log
            ''' statement or a second expression registers another parameter. Read it once and keep
            ''' the returned object whenever it is needed more than once.
            ''' </summary>
            Public ReadOnly Property ValISS_nfts() As AggregateParameter
                Get
                    ' The first argument repeats the property name as a string instead of deriving
                    ' it. Renaming the property, the literal or the Parameters member therefore
                    ' means changing all three together. Here the pair is "ValISS_nfts" with
                    ' Parameters.ValISS_nfts.
                    Dim where As AggregateParameter = New AggregateParameter("ValISS_nfts", Parameters.ValISS_nfts)
                    ' _clause leads back to the enclosing AggregateClause, and its _entity leads
                    ' to the owning entity. The parameter therefore joins that entity's existing
                    ' Query, not a new one. Without this call the parameter would be built and
                    ' returned, but the query would never receive it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The value returned is the same one just passed to AddAggregateParameter, so
                    ' the caller can use it without searching the query for it.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked case: reading DeduzirNfISS_nfts twice builds two separate parameters, both
            ''' named "DeduzirNfISS_nfts". It also calls AddAggregateParameter twice, and what the
            ''' query keeps of the second call is decided by AddAggregateParameter, not here.
            ''' </summary>
            Public ReadOnly Property DeduzirNfISS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfISS_nfts", Parameters.DeduzirNfISS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The IRRF group starts here, with names in the order PorcBaseCalculo, ValBaseCalculo,
            ''' Porc, OrigemBaseCalc, Val, DeduzirNf. PIS, COFINS, CSSL and INSS repeat that order.
            ''' ISS has only ValISS_nfts and DeduzirNfISS_nfts above, and shows up again further
            ''' down under CodImposto, Retido and NumCimp.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoIRRF_nfts() As AggregateParameter
                Get
                    ' The compiler checks that Parameters.ValBaseCalculoIRRF_nfts exists, but it
                    ' cannot check the string literal. A typo in the quoted name still builds and
                    ' only shows up at run time, in whatever consumes the name.
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoIRRF_nfts", Parameters.PorcBaseCalculoIRRF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCalculoIRRF_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoIRRF_nfts", Parameters.ValBaseCalculoIRRF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' With no setter, PorcIRRF_nfts gives no way to replace or withdraw a parameter
            ''' already registered. Each read only adds another through AddAggregateParameter.
            ''' </summary>
            Public ReadOnly Property PorcIRRF_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIRRF_nfts", Parameters.PorcIRRF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemBaseCalcIRRF_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcIRRF_nfts", Parameters.OrigemBaseCalcIRRF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No field caches the parameter: ValIRRF_nfts builds a new AggregateParameter in a
            ''' local variable on every read. Two callers therefore never share the object produced
            ''' by one read.
            ''' </summary>
            Public ReadOnly Property ValIRRF_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIRRF_nfts", Parameters.ValIRRF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfIRRF_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfIRRF_nfts", Parameters.DeduzirNfIRRF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked case for the name pairing: putting Parameters.PorcBaseCalculoCOFINS_nfts here
            ''' would still compile. The result would be a parameter carrying the PIS name with the
            ''' COFINS entry, which is why each literal and member are written side by side with the
            ''' same text.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoPIS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoPIS_nfts", Parameters.PorcBaseCalculoPIS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCalculoPIS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoPIS_nfts", Parameters.ValBaseCalculoPIS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcPIS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcPIS_nfts", Parameters.PorcPIS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemBaseCalcPIS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcPIS_nfts", Parameters.OrigemBaseCalcPIS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading ValPIS_nfts before ValCOFINS_nfts hands the PIS parameter to
            ''' AddAggregateParameter first. The order of these getters in the file has no effect,
            ''' because a getter runs only when it is read.
            ''' </summary>
            Public ReadOnly Property ValPIS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValPIS_nfts", Parameters.ValPIS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfPIS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfPIS_nfts", Parameters.DeduzirNfPIS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcBaseCalculoCOFINS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoCOFINS_nfts", Parameters.PorcBaseCalculoCOFINS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCalculoCOFINS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoCOFINS_nfts", Parameters.ValBaseCalculoCOFINS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCOFINS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCOFINS_nfts", Parameters.PorcCOFINS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemBaseCalcCOFINS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcCOFINS_nfts", Parameters.OrigemBaseCalcCOFINS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every getter in the COFINS group follows the same three steps: construct, register
            ''' on _clause._entity.Query, return. A change to that pattern, such as an extra check
            ''' before registering, has to be made in each property, since nothing here shares code
            ''' between them.
            ''' </summary>
            Public ReadOnly Property ValCOFINS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCOFINS_nfts", Parameters.ValCOFINS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfCOFINS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfCOFINS_nfts", Parameters.DeduzirNfCOFINS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This group spells its suffix CSSL in every literal and Parameters member.
            ''' NumCimpCSLL_nfts further down uses CSLL, so a text search for one spelling misses
            ''' the other.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoCSSL_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoCSSL_nfts", Parameters.PorcBaseCalculoCSSL_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCalculoCSSL_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoCSSL_nfts", Parameters.ValBaseCalculoCSSL_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcCSSL_nfts and PorcBaseCalculoCSSL_nfts are separate columns with separate
            ''' literals. Reading one registers only its own name, never the other.
            ''' </summary>
            Public ReadOnly Property PorcCSSL_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCSSL_nfts", Parameters.PorcCSSL_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemBaseCalcCSSL_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcCSSL_nfts", Parameters.OrigemBaseCalcCSSL_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSSL_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCSSL_nfts", Parameters.ValCSSL_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfCSSL_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfCSSL_nfts", Parameters.DeduzirNfCSSL_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' INSS is the last of the six-name tax groups. After DeduzirNfINSS_nfts the names no
            ''' longer follow the PorcBaseCalculo-to-DeduzirNf layout.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoINSS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcBaseCalculoINSS_nfts", Parameters.PorcBaseCalculoINSS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCalculoINSS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCalculoINSS_nfts", Parameters.ValBaseCalculoINSS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal "PorcINSS_nfts" and Parameters.PorcINSS_nfts must stay identical when
            ''' renaming. The getter never compares them, so a mismatch passes silently.
            ''' </summary>
            Public ReadOnly Property PorcINSS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcINSS_nfts", Parameters.PorcINSS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemBaseCalcINSS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBaseCalcINSS_nfts", Parameters.OrigemBaseCalcINSS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValINSS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValINSS_nfts", Parameters.ValINSS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DeduzirNfINSS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DeduzirNfINSS_nfts", Parameters.DeduzirNfINSS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValBenSociais_nfts, ValDesconto_nfts and IncideDescTotServ_nfts stand outside any
            ''' tax group but use the same build, register and return steps. The getters treat every
            ''' prefix alike (Val, Porc, Incide, Cod, Num), so the choice of aggregate rests with
            ''' the caller and AggregateParameter.
            ''' </summary>
            Public ReadOnly Property ValBenSociais_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBenSociais_nfts", Parameters.ValBenSociais_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDesconto_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDesconto_nfts", Parameters.ValDesconto_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncideDescTotServ_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IncideDescTotServ_nfts", Parameters.IncideDescTotServ_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The CodImposto block runs IRRF, PIS, COFINS, CSSL, INSS and then ISS, which is a
            ''' different order from the groups above. When matching these against Parameters, go by
            ''' name, not by position.
            ''' </summary>
            Public ReadOnly Property CodImpostoIRRF_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoIRRF_nfts", Parameters.CodImpostoIRRF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodImpostoPIS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoPIS_nfts", Parameters.CodImpostoPIS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodImpostoCOFINS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoCOFINS_nfts", Parameters.CodImpostoCOFINS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodImpostoCSSL_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoCSSL_nfts", Parameters.CodImpostoCSSL_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodImpostoINSS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoINSS_nfts", Parameters.CodImpostoINSS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodImpostoISS_nfts is the only ISS entry in the CodImposto block and comes last. Its
            ''' literal and member follow the same upper-case ISS spelling as ValISS_nfts at the
            ''' top.
            ''' </summary>
            Public ReadOnly Property CodImpostoISS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodImpostoISS_nfts", Parameters.CodImpostoISS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValParcDeduzirIRRF_nfts carries the IRRF suffix but sits apart from the IRRF group
            ''' above. A search confined to that block will not find it.
            ''' </summary>
            Public ReadOnly Property ValParcDeduzirIRRF_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValParcDeduzirIRRF_nfts", Parameters.ValParcDeduzirIRRF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' These four names write Pis and Cofins in mixed case, not the upper-case PIS and
            ''' COFINS used above. The literal keeps that exact casing, and only the Parameters
            ''' member half of the pair is checked by the compiler.
            ''' </summary>
            Public ReadOnly Property ValBasePisDebito_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBasePisDebito_nfts", Parameters.ValBasePisDebito_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPisDebito_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValPisDebito_nfts", Parameters.ValPisDebito_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCofinsDebito_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCofinsDebito_nfts", Parameters.ValBaseCofinsDebito_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValCofinsDebito_nfts and ValCOFINS_nfts differ only in casing and the Debito part.
            ''' They are distinct properties with distinct literals, and reading one never registers
            ''' the other.
            ''' </summary>
            Public ReadOnly Property ValCofinsDebito_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCofinsDebito_nfts", Parameters.ValCofinsDebito_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcISSRetido_nfts and ValISSRetido_nfts are separate from ValISS_nfts at the top of
            ''' the class. Each registers only its own name when read.
            ''' </summary>
            Public ReadOnly Property PorcISSRetido_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcISSRetido_nfts", Parameters.PorcISSRetido_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValISSRetido_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValISSRetido_nfts", Parameters.ValISSRetido_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The NumCimp block lists ISS first, then IRRF, PIS, COFINS, CSLL and INSS. This is
            ''' the reverse of CodImposto, where ISS comes last.
            ''' </summary>
            Public ReadOnly Property NumCimpISS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpISS_nfts", Parameters.NumCimpISS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpIRRF_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpIRRF_nfts", Parameters.NumCimpIRRF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpPIS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpPIS_nfts", Parameters.NumCimpPIS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpCOFINS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpCOFINS_nfts", Parameters.NumCimpCOFINS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Both the literal and Parameters.NumCimpCSLL_nfts spell CSLL, unlike
            ''' CodImpostoCSSL_nfts and the CSSL group. Changing the spelling on one side alone
            ''' would leave this pair out of step.
            ''' </summary>
            Public ReadOnly Property NumCimpCSLL_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpCSLL_nfts", Parameters.NumCimpCSLL_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpINSS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCimpINSS_nfts", Parameters.NumCimpINSS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The CBS and IBS rates come in pairs: a plain PorcX_nfts name followed by a
            ''' PorcXEfetiva_nfts name. Each member of a pair is its own column and is registered
            ''' only when its own property is read.
            ''' </summary>
            Public ReadOnly Property PorcCBS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCBS_nfts", Parameters.PorcCBS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCBSEfetiva_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCBSEfetiva_nfts", Parameters.PorcCBSEfetiva_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcIBSUF_nfts and PorcIBSMunicipio_nfts split IBS into UF and Municipio columns.
            ''' Each has a separate Efetiva partner, so covering all IBS rates takes four reads.
            ''' </summary>
            Public ReadOnly Property PorcIBSUF_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIBSUF_nfts", Parameters.PorcIBSUF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIBSUFEfetiva_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIBSUFEfetiva_nfts", Parameters.PorcIBSUFEfetiva_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIBSMunicipio_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIBSMunicipio_nfts", Parameters.PorcIBSMunicipio_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIBSMunicipioEfetiva_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIBSMunicipioEfetiva_nfts", Parameters.PorcIBSMunicipioEfetiva_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValBaseCBSIBS_nfts is a single base name covering both CBS and IBS, whereas each tax
            ''' group above has its own ValBaseCalculo column. The value columns that follow are
            ''' split into ValCBS_nfts, ValIBSUF_nfts and ValIBSMunicipio_nfts.
            ''' </summary>
            Public ReadOnly Property ValBaseCBSIBS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCBSIBS_nfts", Parameters.ValBaseCBSIBS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCBS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCBS_nfts", Parameters.ValCBS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like the other getters, ValIBSUF_nfts registers its parameter before returning it. A
            ''' caller that never uses the returned value has still changed the query just by
            ''' reading the property.
            ''' </summary>
            Public ReadOnly Property ValIBSUF_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIBSUF_nfts", Parameters.ValIBSUF_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIBSMunicipio_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIBSMunicipio_nfts", Parameters.ValIBSMunicipio_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The last two names use the prefix Porcent, not Porc. A search for Porc still finds
            ''' them, but the literal must keep Porcent exactly as the Parameters member spells it.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoCBS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcentReducaoCBS_nfts", Parameters.PorcentReducaoCBS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A new column only needs another getter with the same three steps. Where it sits in
            ''' the file does not matter to the query, since only the order of reads decides what
            ''' AddAggregateParameter receives.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoIBS_nfts() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcentReducaoIBS_nfts", Parameters.PorcentReducaoIBS_nfts)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
