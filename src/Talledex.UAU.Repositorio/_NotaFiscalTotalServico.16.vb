' Builds equality join conditions on demand for columns of the NotaFiscalTotalServico table,
' records them in a shared join clause, and gives access to stored joins by alias. Each property
' of TearOffJoinParameter works on the same _clause. It looks its key up in JoinConditions and
' returns the stored condition on a hit. On a miss it creates a JoinCondition from the matching
' Parameters member, adds it through AddJoinCondition and returns it, so the clause collects
' conditions in the order the properties are first read. JoinsProxy sits over a ListJoinsParameter
' and, for a known alias, wraps the stored join in a fresh JoinClause. A join must already be held
' under its alias before the proxy can return a clause for it.
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _NotaFiscalTotalServico
    Inherits SqlClientEntity

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter


            ''' <summary>
            ''' Gives the join condition for DeduzirNfCSSL_nfts and creates it on first read.
            ''' The literal is spelled CSSL, and Parameters.DeduzirNfCSSL_nfts must carry the
            ''' same spelling.
            ''' </summary>
            Public ReadOnly Property DeduzirNfCSSL_nfts() As JoinCondition
            Get
                ' The same literal is used for the ContainsKey test, the indexer fetch and the
                ' new condition's name. The three must stay identical in every property. If
                ' they differ, the stored entry is not found, and the property keeps building
                ' new conditions instead of reusing the first.
                If Me._clause.JoinConditions.ContainsKey("DeduzirNfCSSL_nfts") Then
                    ' On a hit the stored condition is returned unchanged. Nothing checks that its
                    ' parameter, operand or table still match what the Else branch would build, so
                    ' any change made through an earlier read shows up here.
                    Return Me._clause.JoinConditions("DeduzirNfCSSL_nfts")
                Else
                    ' The condition ties the column parameter to table
                    ' "NotaFiscalTotalServico" with WhereParameter.Operand.Equal. Every
                    ' property in this class passes the same remaining arguments, so only the
                    ' name and the parameter change between them.
                    Dim e As New JoinCondition("DeduzirNfCSSL_nfts", Parameters.DeduzirNfCSSL_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    ' Reading any of these properties changes the clause. The first Get adds
                    ' the condition to _clause, so just touching a property puts that column
                    ' into the join. Later reads find it in JoinConditions and return that
                    ' same instance, so settings made on it are kept.
                    Me._clause.AddJoinCondition(e)
                    ' The local e is returned rather than fetched back through the indexer. The
                    ' first read therefore hands the caller the very object passed to
                    ' AddJoinCondition, with no second lookup.
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The INSS columns from here on follow the same create-on-first-read pattern. The
            ''' key for each must match its Parameters member exactly.
            ''' </summary>
            Public ReadOnly Property PorcBaseCalculoINSS_nfts() As JoinCondition
            Get
                ' A debugger watch or any reflection that reads this property runs this Get as
                ' well. Just inspecting it adds the condition to _clause, the same as a real read
                ' would.
                If Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoINSS_nfts") Then
                    ' This branch never calls AddJoinCondition, so reading
                    ' PorcBaseCalculoINSS_nfts many times leaves one condition for that key, not
                    ' one per read.
                    Return Me._clause.JoinConditions("PorcBaseCalculoINSS_nfts")
                Else
                    ' Example: with JoinConditions empty, reading PorcBaseCalculoINSS_nfts and
                    ' then ValBaseCalculoINSS_nfts takes the Else branch twice and leaves two
                    ' conditions. A third read, of PorcBaseCalculoINSS_nfts again, takes the Then
                    ' branch and the count stays at two.
                    Dim e As New JoinCondition("PorcBaseCalculoINSS_nfts", Parameters.PorcBaseCalculoINSS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    ' The condition is added before it is returned, so the clause already holds it
                    ' when the caller gets it. A caller that reads the property only to get a
                    ' handle cannot avoid adding it.
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' Declaration order here has no effect on the clause, because conditions are added
            ''' when first read. Reading ValBaseCalculoINSS_nfts before PorcBaseCalculoINSS_nfts
            ''' adds it first.
            ''' </summary>
            Public ReadOnly Property ValBaseCalculoINSS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValBaseCalculoINSS_nfts") Then
                    Return Me._clause.JoinConditions("ValBaseCalculoINSS_nfts")
                Else
                    ' When a property is copied to make a new one, the Parameters member on this
                    ' line must change along with the literals. If it is left unchanged, the new
                    ' key carries the old column's parameter.
                    Dim e As New JoinCondition("ValBaseCalculoINSS_nfts", Parameters.ValBaseCalculoINSS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' PorcINSS_nfts and PorcBaseCalculoINSS_nfts are distinct keys, and reading one never
            ''' brings in the other. A condition meant for one of these columns must go through its
            ''' own property.
            ''' </summary>
            Public ReadOnly Property PorcINSS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("PorcINSS_nfts") Then
                    Return Me._clause.JoinConditions("PorcINSS_nfts")
                Else
                    ' The operand is fixed at WhereParameter.Operand.Equal when the condition is
                    ' created. This property offers no way to build any other comparison for
                    ' PorcINSS_nfts.
                    Dim e As New JoinCondition("PorcINSS_nfts", Parameters.PorcINSS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    ' As in every Else branch here, the return comes after AddJoinCondition. If
                    ' that call throws, the exception reaches the caller and no condition is
                    ' returned.
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' Both the key and the Parameters member use the abbreviation Calc, not Calculo as in
            ''' the two base properties above, so the literal must keep Calc.
            ''' </summary>
            Public ReadOnly Property OrigemBaseCalcINSS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("OrigemBaseCalcINSS_nfts") Then
                    Return Me._clause.JoinConditions("OrigemBaseCalcINSS_nfts")
                Else
                    ' Parameters.OrigemBaseCalcINSS_nfts is read only on the first read for this
                    ' key. Later reads return the stored condition without consulting Parameters
                    ' again.
                    Dim e As New JoinCondition("OrigemBaseCalcINSS_nfts", Parameters.OrigemBaseCalcINSS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' ValINSS_nfts and ValBaseCalculoINSS_nfts are separate keys, and reading one adds
            ''' only its own condition.
            ''' </summary>
            Public ReadOnly Property ValINSS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValINSS_nfts") Then
                    Return Me._clause.JoinConditions("ValINSS_nfts")
                Else
                    Dim e As New JoinCondition("ValINSS_nfts", Parameters.ValINSS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' DeduzirNfINSS_nfts and DeduzirNfCSSL_nfts, at the top of the class, are independent.
            ''' Reading one leaves the other out of the clause.
            ''' </summary>
            Public ReadOnly Property DeduzirNfINSS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("DeduzirNfINSS_nfts") Then
                    Return Me._clause.JoinConditions("DeduzirNfINSS_nfts")
                Else
                    ' Each Else branch builds a fresh JoinCondition, and no instance is shared
                    ' between keys. Changing the one returned for DeduzirNfINSS_nfts leaves
                    ' DeduzirNfCSSL_nfts untouched.
                    Dim e As New JoinCondition("DeduzirNfINSS_nfts", Parameters.DeduzirNfINSS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' ValBenSociais_nfts carries no tax suffix, unlike the groups around it, but it still
            ''' gets its own key and its own condition.
            ''' </summary>
            Public ReadOnly Property ValBenSociais_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValBenSociais_nfts") Then
                    Return Me._clause.JoinConditions("ValBenSociais_nfts")
                Else
                    Dim e As New JoinCondition("ValBenSociais_nfts", Parameters.ValBenSociais_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property ValDesconto_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValDesconto_nfts") Then
                    Return Me._clause.JoinConditions("ValDesconto_nfts")
                Else
                    ' Every condition built here names the table literal NotaFiscalTotalServico,
                    ' whichever clause _clause happens to be.
                    Dim e As New JoinCondition("ValDesconto_nfts", Parameters.ValDesconto_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' IncideDescTotServ_nfts is a key of its own, and reading ValDesconto_nfts does not
            ''' add it. Code that needs both columns in the join must read both properties.
            ''' </summary>
            Public ReadOnly Property IncideDescTotServ_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("IncideDescTotServ_nfts") Then
                    Return Me._clause.JoinConditions("IncideDescTotServ_nfts")
                Else
                    Dim e As New JoinCondition("IncideDescTotServ_nfts", Parameters.IncideDescTotServ_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The CodImposto columns follow the same pattern, one condition per tax.
            ''' CodImpostoCSSL_nfts is spelled CSSL, while NumCimpCSLL_nfts further down is
            ''' spelled CSLL, and each literal must match its own Parameters member.
            ''' </summary>
            Public ReadOnly Property CodImpostoIRRF_nfts() As JoinCondition
            Get
                ' Two callers that read CodImpostoIRRF_nfts on the same clause both get the entry
                ' stored under this one key, not two separate conditions.
                If Me._clause.JoinConditions.ContainsKey("CodImpostoIRRF_nfts") Then
                    Return Me._clause.JoinConditions("CodImpostoIRRF_nfts")
                Else
                    Dim e As New JoinCondition("CodImpostoIRRF_nfts", Parameters.CodImpostoIRRF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' This group runs IRRF, PIS, COFINS, CSSL, INSS, ISS, while the NumCimp group further
            ''' down starts with ISS. Pairing properties across the two groups by position gives
            ''' wrong matches.
            ''' </summary>
            Public ReadOnly Property CodImpostoPIS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("CodImpostoPIS_nfts") Then
                    Return Me._clause.JoinConditions("CodImpostoPIS_nfts")
                Else
                    Dim e As New JoinCondition("CodImpostoPIS_nfts", Parameters.CodImpostoPIS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' Reading CodImpostoCOFINS_nfts has no effect on CodImpostoPIS_nfts above. Each
            ''' tax-code key is added only when its own property is read.
            ''' </summary>
            Public ReadOnly Property CodImpostoCOFINS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("CodImpostoCOFINS_nfts") Then
                    Return Me._clause.JoinConditions("CodImpostoCOFINS_nfts")
                Else
                    Dim e As New JoinCondition("CodImpostoCOFINS_nfts", Parameters.CodImpostoCOFINS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' A search for CSLL across this class finds neither this property nor its Parameters
            ''' member, because both are spelled CSSL.
            ''' </summary>
            Public ReadOnly Property CodImpostoCSSL_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("CodImpostoCSSL_nfts") Then
                    Return Me._clause.JoinConditions("CodImpostoCSSL_nfts")
                Else
                    Dim e As New JoinCondition("CodImpostoCSSL_nfts", Parameters.CodImpostoCSSL_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' CodImpostoINSS_nfts, NumCimpINSS_nfts and the INSS properties near the top are all
            ''' distinct keys. Bringing several INSS columns into the join takes one read per
            ''' column.
            ''' </summary>
            Public ReadOnly Property CodImpostoINSS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("CodImpostoINSS_nfts") Then
                    Return Me._clause.JoinConditions("CodImpostoINSS_nfts")
                Else
                    Dim e As New JoinCondition("CodImpostoINSS_nfts", Parameters.CodImpostoINSS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' ISS also appears in PorcISSRetido_nfts, ValISSRetido_nfts and NumCimpISS_nfts. Each
            ''' is a separate key, and this one covers only CodImpostoISS_nfts.
            ''' </summary>
            Public ReadOnly Property CodImpostoISS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("CodImpostoISS_nfts") Then
                    Return Me._clause.JoinConditions("CodImpostoISS_nfts")
                Else
                    Dim e As New JoinCondition("CodImpostoISS_nfts", Parameters.CodImpostoISS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' Same pattern, keyed "ValParcDeduzirIRRF_nfts".
            ''' </summary>
            Public ReadOnly Property ValParcDeduzirIRRF_nfts() As JoinCondition
            Get
                ' This key shares IRRF with CodImpostoIRRF_nfts and NumCimpIRRF_nfts but matches
                ' neither, so the stored entries for those keys are never returned here.
                If Me._clause.JoinConditions.ContainsKey("ValParcDeduzirIRRF_nfts") Then
                    Return Me._clause.JoinConditions("ValParcDeduzirIRRF_nfts")
                Else
                    Dim e As New JoinCondition("ValParcDeduzirIRRF_nfts", Parameters.ValParcDeduzirIRRF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The PIS and COFINS debit base and value columns each get their own condition.
            ''' Reading the base property does not add the value condition, or the other way
            ''' round.
            ''' </summary>
            Public ReadOnly Property ValBasePisDebito_nfts() As JoinCondition
            Get
                ' Example: reading ValBasePisDebito_nfts and then ValPisDebito_nfts on an empty
                ' clause adds two conditions, base first, because that is the order of the first
                ' reads.
                If Me._clause.JoinConditions.ContainsKey("ValBasePisDebito_nfts") Then
                    Return Me._clause.JoinConditions("ValBasePisDebito_nfts")
                Else
                    Dim e As New JoinCondition("ValBasePisDebito_nfts", Parameters.ValBasePisDebito_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property ValPisDebito_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValPisDebito_nfts") Then
                    Return Me._clause.JoinConditions("ValPisDebito_nfts")
                Else
                    Dim e As New JoinCondition("ValPisDebito_nfts", Parameters.ValPisDebito_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The COFINS pair works like the PIS pair above. All four debit keys are independent,
            ''' so any subset of them can end up in the clause.
            ''' </summary>
            Public ReadOnly Property ValBaseCofinsDebito_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValBaseCofinsDebito_nfts") Then
                    Return Me._clause.JoinConditions("ValBaseCofinsDebito_nfts")
                Else
                    Dim e As New JoinCondition("ValBaseCofinsDebito_nfts", Parameters.ValBaseCofinsDebito_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property ValCofinsDebito_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValCofinsDebito_nfts") Then
                    Return Me._clause.JoinConditions("ValCofinsDebito_nfts")
                Else
                    Dim e As New JoinCondition("ValCofinsDebito_nfts", Parameters.ValCofinsDebito_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The retained ISS rate and value columns, each created independently on first
            ''' read.
            ''' </summary>
            Public ReadOnly Property PorcISSRetido_nfts() As JoinCondition
            Get
                ' Example: reading PorcISSRetido_nfts alone adds one condition and leaves
                ' ValISSRetido_nfts absent. Reading ValISSRetido_nfts afterwards takes its own
                ' Else branch and brings the count to two.
                If Me._clause.JoinConditions.ContainsKey("PorcISSRetido_nfts") Then
                    Return Me._clause.JoinConditions("PorcISSRetido_nfts")
                Else
                    Dim e As New JoinCondition("PorcISSRetido_nfts", Parameters.PorcISSRetido_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property ValISSRetido_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValISSRetido_nfts") Then
                    Return Me._clause.JoinConditions("ValISSRetido_nfts")
                Else
                    Dim e As New JoinCondition("ValISSRetido_nfts", Parameters.ValISSRetido_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The NumCimp columns, one per tax. The literal is NumCimpCSLL_nfts with CSLL, and
            ''' it must match Parameters.NumCimpCSLL_nfts.
            ''' </summary>
            Public ReadOnly Property NumCimpISS_nfts() As JoinCondition
            Get
                ' The NumCimp group is declared ISS, IRRF, PIS, COFINS, CSLL, INSS. That is only
                ' declaration order and does not set the order in which conditions join the
                ' clause.
                If Me._clause.JoinConditions.ContainsKey("NumCimpISS_nfts") Then
                    Return Me._clause.JoinConditions("NumCimpISS_nfts")
                Else
                    Dim e As New JoinCondition("NumCimpISS_nfts", Parameters.NumCimpISS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property NumCimpIRRF_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("NumCimpIRRF_nfts") Then
                    Return Me._clause.JoinConditions("NumCimpIRRF_nfts")
                Else
                    Dim e As New JoinCondition("NumCimpIRRF_nfts", Parameters.NumCimpIRRF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property NumCimpPIS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("NumCimpPIS_nfts") Then
                    Return Me._clause.JoinConditions("NumCimpPIS_nfts")
                Else
                    Dim e As New JoinCondition("NumCimpPIS_nfts", Parameters.NumCimpPIS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property NumCimpCOFINS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("NumCimpCOFINS_nfts") Then
                    Return Me._clause.JoinConditions("NumCimpCOFINS_nfts")
                Else
                    Dim e As New JoinCondition("NumCimpCOFINS_nfts", Parameters.NumCimpCOFINS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' A search for CSSL finds CodImpostoCSSL_nfts and DeduzirNfCSSL_nfts but misses this
            ''' property, whose key and Parameters member are spelled CSLL.
            ''' </summary>
            Public ReadOnly Property NumCimpCSLL_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("NumCimpCSLL_nfts") Then
                    Return Me._clause.JoinConditions("NumCimpCSLL_nfts")
                Else
                    Dim e As New JoinCondition("NumCimpCSLL_nfts", Parameters.NumCimpCSLL_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' NumCimpINSS_nfts closes the group. Like every property here, it leaves the clause
            ''' untouched when its key is already present.
            ''' </summary>
            Public ReadOnly Property NumCimpINSS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("NumCimpINSS_nfts") Then
                    Return Me._clause.JoinConditions("NumCimpINSS_nfts")
                Else
                    Dim e As New JoinCondition("NumCimpINSS_nfts", Parameters.NumCimpINSS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The CBS and IBS rate columns. The plain rate and the Efetiva rate are separate
            ''' keys, so each becomes a separate condition when read.
            ''' </summary>
            Public ReadOnly Property PorcCBS_nfts() As JoinCondition
            Get
                ' Example: reading PorcCBSEfetiva_nfts first and PorcCBS_nfts second adds the
                ' Efetiva condition first. The shared prefix has no bearing on either lookup.
                If Me._clause.JoinConditions.ContainsKey("PorcCBS_nfts") Then
                    Return Me._clause.JoinConditions("PorcCBS_nfts")
                Else
                    Dim e As New JoinCondition("PorcCBS_nfts", Parameters.PorcCBS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property PorcCBSEfetiva_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("PorcCBSEfetiva_nfts") Then
                    Return Me._clause.JoinConditions("PorcCBSEfetiva_nfts")
                Else
                    Dim e As New JoinCondition("PorcCBSEfetiva_nfts", Parameters.PorcCBSEfetiva_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The IBS rates come in UF and Municipio forms, each with an Efetiva variant. That
            ''' gives four keys, each looked up and added on its own.
            ''' </summary>
            Public ReadOnly Property PorcIBSUF_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("PorcIBSUF_nfts") Then
                    Return Me._clause.JoinConditions("PorcIBSUF_nfts")
                Else
                    Dim e As New JoinCondition("PorcIBSUF_nfts", Parameters.PorcIBSUF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property PorcIBSUFEfetiva_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("PorcIBSUFEfetiva_nfts") Then
                    Return Me._clause.JoinConditions("PorcIBSUFEfetiva_nfts")
                Else
                    Dim e As New JoinCondition("PorcIBSUFEfetiva_nfts", Parameters.PorcIBSUFEfetiva_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property PorcIBSMunicipio_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("PorcIBSMunicipio_nfts") Then
                    Return Me._clause.JoinConditions("PorcIBSMunicipio_nfts")
                Else
                    Dim e As New JoinCondition("PorcIBSMunicipio_nfts", Parameters.PorcIBSMunicipio_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The literal and the Parameters member must keep the Municipio and Efetiva parts in
            ''' this order. PorcIBSMunicipio_nfts above is a different key, and its entry is not
            ''' returned here.
            ''' </summary>
            Public ReadOnly Property PorcIBSMunicipioEfetiva_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("PorcIBSMunicipioEfetiva_nfts") Then
                    Return Me._clause.JoinConditions("PorcIBSMunicipioEfetiva_nfts")
                Else
                    Dim e As New JoinCondition("PorcIBSMunicipioEfetiva_nfts", Parameters.PorcIBSMunicipioEfetiva_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The shared CBS/IBS base and the value columns. ValBaseCBSIBS_nfts is a single
            ''' key used for both taxes.
            ''' </summary>
            Public ReadOnly Property ValBaseCBSIBS_nfts() As JoinCondition
            Get
                ' Reading ValBaseCBSIBS_nfts does not add ValCBS_nfts, ValIBSUF_nfts or
                ' ValIBSMunicipio_nfts. Each of those columns needs its own read.
                If Me._clause.JoinConditions.ContainsKey("ValBaseCBSIBS_nfts") Then
                    Return Me._clause.JoinConditions("ValBaseCBSIBS_nfts")
                Else
                    Dim e As New JoinCondition("ValBaseCBSIBS_nfts", Parameters.ValBaseCBSIBS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property ValCBS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValCBS_nfts") Then
                    Return Me._clause.JoinConditions("ValCBS_nfts")
                Else
                    Dim e As New JoinCondition("ValCBS_nfts", Parameters.ValCBS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' ValIBSUF_nfts and ValIBSMunicipio_nfts are not tied to the PorcIBSUF_nfts and
            ''' PorcIBSMunicipio_nfts keys above. Each is added only when read on its own.
            ''' </summary>
            Public ReadOnly Property ValIBSUF_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValIBSUF_nfts") Then
                    Return Me._clause.JoinConditions("ValIBSUF_nfts")
                Else
                    Dim e As New JoinCondition("ValIBSUF_nfts", Parameters.ValIBSUF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            Public ReadOnly Property ValIBSMunicipio_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("ValIBSMunicipio_nfts") Then
                    Return Me._clause.JoinConditions("ValIBSMunicipio_nfts")
                Else
                    Dim e As New JoinCondition("ValIBSMunicipio_nfts", Parameters.ValIBSMunicipio_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' The CBS and IBS reduction percentages, kept as two separate conditions.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoCBS_nfts() As JoinCondition
            Get
                ' The reduction keys spell Porcent in full, unlike the Porc prefix of the rate
                ' keys. The literal and the Parameters member must both keep PorcentReducao.
                If Me._clause.JoinConditions.ContainsKey("PorcentReducaoCBS_nfts") Then
                    Return Me._clause.JoinConditions("PorcentReducaoCBS_nfts")
                Else
                    Dim e As New JoinCondition("PorcentReducaoCBS_nfts", Parameters.PorcentReducaoCBS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


            ''' <summary>
            ''' PorcentReducaoIBS_nfts is the last condition here. Like the rest, it changes _clause
            ''' only on the first read for its key.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoIBS_nfts() As JoinCondition
            Get
                If Me._clause.JoinConditions.ContainsKey("PorcentReducaoIBS_nfts") Then
                    Return Me._clause.JoinConditions("PorcentReducaoIBS_nfts")
                Else
                    Dim e As New JoinCondition("PorcentReducaoIBS_nfts", Parameters.PorcentReducaoIBS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End If
            End Get
            End Property


        End Class


    End Class


    ''' <summary>
    ''' ComVisible(False) keeps this proxy out of COM type exposure even when the assembly is
    ''' COM-visible.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' The constructor only calls the base constructor, so the alias list starts as the
        ''' base class sets it up.
        ''' </summary>
        Public Sub New()
            ' MyBase.New() is the call VB would insert anyway. The proxy declares no fields, so
            ' all its state lives in the base list, and Item can only wrap aliases that list
            ' already holds.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' This Item uses Shadows, not Overrides, so the lookup is chosen by the variable's
        ''' declared type. Code that holds this object as a ListJoinsParameter gets the base
        ''' Item and the base return type, not a JoinClause.
        ''' </summary>
        Default Public Shadows ReadOnly Property [Item](JoinedAlias As String) As JoinClause
        Get
            ' Contains is checked before the base Item is called, so an unknown alias returns
            ' Nothing instead of reaching the base lookup.
            If (MyBase.Contains(JoinedAlias)) Then
                ' Every read builds a new JoinClause around the stored join parameter. Two
                ' reads of the same alias give different wrapper objects, so compare or cache
                ' the underlying join, not the wrappers.
                Return New JoinClause(MyBase.Item(JoinedAlias))
            Else
                ' An alias that was never added gives Nothing, not an exception. Callers must
                ' test the result before using it, or the next member access fails with a
                ' NullReferenceException.
                Return Nothing
            End If
        End Get
        End Property

    End Class


End Class
