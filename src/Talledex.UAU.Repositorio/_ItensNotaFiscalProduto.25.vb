' Builds join conditions on demand, one for each column of the ItensNotaFiscalProduto entity, so
' that a query's fluent join syntax can compare these columns with columns of other entities. Each
' read-only property first looks in the shared _clause.JoinConditions collection for an entry
' under its own column-name key and returns it if one is there. If none is there, it constructs a
' new JoinCondition from the matching member of _ItensNotaFiscalProduto.Parameters, registers it
' through _clause.AddJoinCondition and returns it. No setup call is needed before a property is
' read. The order in which properties are first read only decides the order in which their
' conditions are added to the clause.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

#Region "JoinClause"

    ''' <summary>
    ''' This nested class is used to simplify the building of join
    ''' conditions against  parent and related entities.
    ''' </summary>
    Partial Public Class JoinClause

#Region "TearOffJoinParameter"
        ''' <summary>
        ''' This inner class is used in conjunction with the JoinClause inner class in order
        ''' to enable a Fluent interface capable of performing operations like the following:
        ''' <br />
        ''' <code>
        '''    query.Join.Cliente.NomeCLiente = query.Join.Fornecedor.Nome
        ''' </code>
        ''' </summary>
        Partial Public Class TearOffJoinParameter

#Region "ItensNotaFiscalProduto"
            Public ReadOnly Property StIPI_infp() As JoinCondition
                Get
                    ' The key looked up here is the same literal that is passed to the constructor
                    ' below. If AddJoinCondition files the condition under that name, a second
                    ' read of StIPI_infp finds the first condition, so reading the property twice
                    ' leaves one condition in the clause, not two.
                    If _clause.JoinConditions.ContainsKey("StIPI_infp") Then
                        Return _clause.JoinConditions("StIPI_infp")
                    Else
                        ' Apart from the name and the parameter, the arguments are the same fixed
                        ' set used by every property in this region: an empty string,
                        ' WhereParameter.Operand.Equal, False, Nothing and the entity name
                        ' ItensNotaFiscalProduto. Only the key text and the Parameters member
                        ' differ from one property to the next.
                        Dim jc As New JoinCondition("StIPI_infp", _ItensNotaFiscalProduto.Parameters.StIPI_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        ' The condition must be registered before it is returned. If this call
                        ' were skipped, the caller would still get a condition, but _clause would
                        ' not keep it, so every later ContainsKey check would miss and a new,
                        ' unrelated condition would be built on each read.
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Follows the same lookup-or-create path as StIPI_infp. Renaming this column means
            ''' changing the three string literals and the Parameters reference together, because
            ''' they are the only inputs specific to this property.
            ''' </summary>
            Public ReadOnly Property MotivoDesoneracaoICMS_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MotivoDesoneracaoICMS_infp") Then
                        Return _clause.JoinConditions("MotivoDesoneracaoICMS_infp")
                    Else
                        ' On a fresh clause, ContainsKey for this key is False, so this line runs
                        ' once. Every later read of the property takes the Then branch above and
                        ' returns the instance created here.
                        Dim jc As New JoinCondition("MotivoDesoneracaoICMS_infp", _ItensNotaFiscalProduto.Parameters.MotivoDesoneracaoICMS_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The three literals in this property must stay identical to one another. If only one
            ''' is edited, the lookup key and the stored name no longer match, and each read builds
            ''' and adds a fresh condition instead of reusing the registered one.
            ''' </summary>
            Public ReadOnly Property STPis_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("STPis_infp") Then
                        Return _clause.JoinConditions("STPis_infp")
                    Else
                        ' The Parameters member passed here decides which column the join
                        ' condition refers to. The string literal is only the name it is stored
                        ' and found under.
                        Dim jc As New JoinCondition("STPis_infp", _ItensNotaFiscalProduto.Parameters.STPis_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Like the other getters, this one has no argument and no side effect beyond
            ''' registering its own key. Reading STCofins_infp never touches the entries of other
            ''' properties in _clause.
            ''' </summary>
            Public ReadOnly Property STCofins_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("STCofins_infp") Then
                        Return _clause.JoinConditions("STCofins_infp")
                    Else
                        Dim jc As New JoinCondition("STCofins_infp", _ItensNotaFiscalProduto.Parameters.STCofins_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' No setter is declared, so a query cannot put its own condition under this key
            ''' through the property. The creation path in the Else branch is the only way this
            ''' getter produces one.
            ''' </summary>
            Public ReadOnly Property NumSTIcms_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumSTIcms_infp") Then
                        Return _clause.JoinConditions("NumSTIcms_infp")
                    Else
                        ' This constructor call runs only when the key is absent, so any change to
                        ' its arguments affects only clauses that have not yet cached
                        ' NumSTIcms_infp.
                        Dim jc As New JoinCondition("NumSTIcms_infp", _ItensNotaFiscalProduto.Parameters.NumSTIcms_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Reading the property is enough to create and register the condition. Even an
            ''' expression that only inspects ValTotBaseICMS_infp adds an entry to the clause the
            ''' first time it runs.
            ''' </summary>
            Public ReadOnly Property ValTotBaseICMS_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotBaseICMS_infp") Then
                        Return _clause.JoinConditions("ValTotBaseICMS_infp")
                    Else
                        Dim jc As New JoinCondition("ValTotBaseICMS_infp", _ItensNotaFiscalProduto.Parameters.ValTotBaseICMS_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' In an expression such as the comparison shown in the class comment, the getters on
            ''' both sides are evaluated before the comparison itself. So this condition is already
            ''' registered in the clause by the time the two sides are compared.
            ''' </summary>
            Public ReadOnly Property ValTotICMS_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotICMS_infp") Then
                        Return _clause.JoinConditions("ValTotICMS_infp")
                    Else
                        Dim jc As New JoinCondition("ValTotICMS_infp", _ItensNotaFiscalProduto.Parameters.ValTotICMS_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' All properties here share the one _clause collection, so their keys must be unique.
            ''' Each key in this region is distinct. A copied block whose key was not updated would
            ''' return the original property's condition instead of its own.
            ''' </summary>
            Public ReadOnly Property ValTotOutras_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotOutras_infp") Then
                        Return _clause.JoinConditions("ValTotOutras_infp")
                    Else
                        Dim jc As New JoinCondition("ValTotOutras_infp", _ItensNotaFiscalProduto.Parameters.ValTotOutras_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' When JoinConditions is still empty, ContainsKey is False and this getter takes the
            ''' Else branch. So the first read of any property on a new clause always creates and
            ''' adds a condition.
            ''' </summary>
            Public ReadOnly Property ValTotIsenta_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotIsenta_infp") Then
                        Return _clause.JoinConditions("ValTotIsenta_infp")
                    Else
                        Dim jc As New JoinCondition("ValTotIsenta_infp", _ItensNotaFiscalProduto.Parameters.ValTotIsenta_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' If this constructor were pointed at a different Parameters entry, CodNatOper_infp
            ''' would join on that other column while keeping its own name as the key.
            ''' </summary>
            Public ReadOnly Property CodNatOper_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodNatOper_infp") Then
                        Return _clause.JoinConditions("CodNatOper_infp")
                    Else
                        Dim jc As New JoinCondition("CodNatOper_infp", _ItensNotaFiscalProduto.Parameters.CodNatOper_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' NumSTIpi_infp, StIPI_infp and NumSTIcms_infp are three separate keys backed by three
            ''' separate Parameters members. Reading one never returns or creates either of the
            ''' others.
            ''' </summary>
            Public ReadOnly Property NumSTIpi_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumSTIpi_infp") Then
                        Return _clause.JoinConditions("NumSTIpi_infp")
                    Else
                        Dim jc As New JoinCondition("NumSTIpi_infp", _ItensNotaFiscalProduto.Parameters.NumSTIpi_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Two reads in a row: the first takes the Else branch, and the number of conditions in
            ''' the clause grows by one. The second takes the Then branch and leaves the count
            ''' unchanged, provided AddJoinCondition stores the condition under this key.
            ''' </summary>
            Public ReadOnly Property NumApi_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumApi_infp") Then
                        Return _clause.JoinConditions("NumApi_infp")
                    Else
                        Dim jc As New JoinCondition("NumApi_infp", _ItensNotaFiscalProduto.Parameters.NumApi_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Same lookup-or-create shape. The key CEST_infp is checked before anything is
            ''' constructed, so no JoinCondition object is allocated on reads after the first.
            ''' </summary>
            Public ReadOnly Property CEST_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CEST_infp") Then
                        Return _clause.JoinConditions("CEST_infp")
                    Else
                        Dim jc As New JoinCondition("CEST_infp", _ItensNotaFiscalProduto.Parameters.CEST_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' NumCSOSN_infp here and CSOSN_infp below are distinct keys with distinct parameters.
            ''' A query that reads both adds two independent conditions to the clause.
            ''' </summary>
            Public ReadOnly Property NumCSOSN_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumCSOSN_infp") Then
                        Return _clause.JoinConditions("NumCSOSN_infp")
                    Else
                        Dim jc As New JoinCondition("NumCSOSN_infp", _ItensNotaFiscalProduto.Parameters.NumCSOSN_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The cached branch returns whatever object the collection holds under CSOSN_infp, so
            ''' the value returned depends only on what is registered under that key, not on how the
            ''' object was first built.
            ''' </summary>
            Public ReadOnly Property CSOSN_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CSOSN_infp") Then
                        Return _clause.JoinConditions("CSOSN_infp")
                    Else
                        Dim jc As New JoinCondition("CSOSN_infp", _ItensNotaFiscalProduto.Parameters.CSOSN_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Every join condition built in this region uses the Equal operand, so
            ''' OrigemProduto_infp compares columns for equality unless the caller changes the
            ''' returned condition.
            ''' </summary>
            Public ReadOnly Property OrigemProduto_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("OrigemProduto_infp") Then
                        Return _clause.JoinConditions("OrigemProduto_infp")
                    Else
                        Dim jc As New JoinCondition("OrigemProduto_infp", _ItensNotaFiscalProduto.Parameters.OrigemProduto_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' PorcCreditoSimplesNacional_infp and ValCreditoSimplesNacional_infp below have
            ''' similar names, but each has its own key and parameter. Neither getter registers the
            ''' other's condition.
            ''' </summary>
            Public ReadOnly Property PorcCreditoSimplesNacional_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcCreditoSimplesNacional_infp") Then
                        Return _clause.JoinConditions("PorcCreditoSimplesNacional_infp")
                    Else
                        Dim jc As New JoinCondition("PorcCreditoSimplesNacional_infp", _ItensNotaFiscalProduto.Parameters.PorcCreditoSimplesNacional_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The entity name passed last is the same literal in every property here. All
            ''' conditions created in this region are therefore tagged with one entity, whichever
            ''' column they use.
            ''' </summary>
            Public ReadOnly Property ValCreditoSimplesNacional_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValCreditoSimplesNacional_infp") Then
                        Return _clause.JoinConditions("ValCreditoSimplesNacional_infp")
                    Else
                        Dim jc As New JoinCondition("ValCreditoSimplesNacional_infp", _ItensNotaFiscalProduto.Parameters.ValCreditoSimplesNacional_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' From here on, the four Frete properties (ValBaseIPIFrete_infp, ValIPIFrete_infp,
            ''' ValOutrasIPIFrete_infp and ValIsentaIPIFrete_infp) each own one key. Reading one of
            ''' them does not create the other three.
            ''' </summary>
            Public ReadOnly Property ValBaseIPIFrete_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBaseIPIFrete_infp") Then
                        Return _clause.JoinConditions("ValBaseIPIFrete_infp")
                    Else
                        Dim jc As New JoinCondition("ValBaseIPIFrete_infp", _ItensNotaFiscalProduto.Parameters.ValBaseIPIFrete_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' If ContainsKey throws because the collection is missing, the getter fails before any
            ''' condition is built, so nothing is half-registered.
            ''' </summary>
            Public ReadOnly Property ValIPIFrete_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValIPIFrete_infp") Then
                        Return _clause.JoinConditions("ValIPIFrete_infp")
                    Else
                        Dim jc As New JoinCondition("ValIPIFrete_infp", _ItensNotaFiscalProduto.Parameters.ValIPIFrete_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The Else branch adds only the single condition named ValOutrasIPIFrete_infp.
            ''' Conditions for the other Frete columns appear only when their own getters are read.
            ''' </summary>
            Public ReadOnly Property ValOutrasIPIFrete_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValOutrasIPIFrete_infp") Then
                        Return _clause.JoinConditions("ValOutrasIPIFrete_infp")
                    Else
                        Dim jc As New JoinCondition("ValOutrasIPIFrete_infp", _ItensNotaFiscalProduto.Parameters.ValOutrasIPIFrete_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Last of the Frete group. Its key ends in IsentaIPIFrete_infp, which is easy to
            ''' confuse with ValTotIsentaIPI_infp further down. They are different entries in the
            ''' clause.
            ''' </summary>
            Public ReadOnly Property ValIsentaIPIFrete_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValIsentaIPIFrete_infp") Then
                        Return _clause.JoinConditions("ValIsentaIPIFrete_infp")
                    Else
                        Dim jc As New JoinCondition("ValIsentaIPIFrete_infp", _ItensNotaFiscalProduto.Parameters.ValIsentaIPIFrete_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The Seguro group repeats the Frete layout with separate keys. For example, reading
            ''' ValBaseIPISeguro_infp and ValBaseIPIFrete_infp adds two conditions, one under each
            ''' name.
            ''' </summary>
            Public ReadOnly Property ValBaseIPISeguro_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBaseIPISeguro_infp") Then
                        Return _clause.JoinConditions("ValBaseIPISeguro_infp")
                    Else
                        Dim jc As New JoinCondition("ValBaseIPISeguro_infp", _ItensNotaFiscalProduto.Parameters.ValBaseIPISeguro_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Same sequence as the other getters: check the key, otherwise create, register and
            ''' return. The order of these steps matters, because registering after the return
            ''' statement would never run.
            ''' </summary>
            Public ReadOnly Property ValIPISeguro_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValIPISeguro_infp") Then
                        Return _clause.JoinConditions("ValIPISeguro_infp")
                    Else
                        Dim jc As New JoinCondition("ValIPISeguro_infp", _ItensNotaFiscalProduto.Parameters.ValIPISeguro_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The parameter reference is resolved through the class name _ItensNotaFiscalProduto,
            ''' not through an instance. So the condition does not depend on which entity object the
            ''' query belongs to.
            ''' </summary>
            Public ReadOnly Property ValOutrasIPISeguro_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValOutrasIPISeguro_infp") Then
                        Return _clause.JoinConditions("ValOutrasIPISeguro_infp")
                    Else
                        Dim jc As New JoinCondition("ValOutrasIPISeguro_infp", _ItensNotaFiscalProduto.Parameters.ValOutrasIPISeguro_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Closes the Seguro group. Like the others, it returns the cached condition whenever
            ''' one is already stored under ValIsentaIPISeguro_infp.
            ''' </summary>
            Public ReadOnly Property ValIsentaIPISeguro_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValIsentaIPISeguro_infp") Then
                        Return _clause.JoinConditions("ValIsentaIPISeguro_infp")
                    Else
                        Dim jc As New JoinCondition("ValIsentaIPISeguro_infp", _ItensNotaFiscalProduto.Parameters.ValIsentaIPISeguro_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The DespAcess group is the third repetition of the base, value, outras and isenta
            ''' layout. Its keys contain DespAcess, which keeps them apart from the Frete and Seguro
            ''' keys.
            ''' </summary>
            Public ReadOnly Property ValBaseIPIDespAcess_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBaseIPIDespAcess_infp") Then
                        Return _clause.JoinConditions("ValBaseIPIDespAcess_infp")
                    Else
                        Dim jc As New JoinCondition("ValBaseIPIDespAcess_infp", _ItensNotaFiscalProduto.Parameters.ValBaseIPIDespAcess_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Reading ValIPIDespAcess_infp before ValBaseIPIDespAcess_infp only changes the order
            ''' in which the two conditions are added. Each is still created once.
            ''' </summary>
            Public ReadOnly Property ValIPIDespAcess_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValIPIDespAcess_infp") Then
                        Return _clause.JoinConditions("ValIPIDespAcess_infp")
                    Else
                        Dim jc As New JoinCondition("ValIPIDespAcess_infp", _ItensNotaFiscalProduto.Parameters.ValIPIDespAcess_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The empty string passed as the third argument is the same in every property here.
            ''' Nothing in this region supplies a different value for it.
            ''' </summary>
            Public ReadOnly Property ValOutrasIPIDespAcess_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValOutrasIPIDespAcess_infp") Then
                        Return _clause.JoinConditions("ValOutrasIPIDespAcess_infp")
                    Else
                        Dim jc As New JoinCondition("ValOutrasIPIDespAcess_infp", _ItensNotaFiscalProduto.Parameters.ValOutrasIPIDespAcess_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Ends the DespAcess group. Its key and parameter name match character for character,
            ''' which is what keeps lookups and registration in step.
            ''' </summary>
            Public ReadOnly Property ValIsentaIPIDespAcess_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValIsentaIPIDespAcess_infp") Then
                        Return _clause.JoinConditions("ValIsentaIPIDespAcess_infp")
                    Else
                        Dim jc As New JoinCondition("ValIsentaIPIDespAcess_infp", _ItensNotaFiscalProduto.Parameters.ValIsentaIPIDespAcess_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The ValTot properties that follow have their own keys, separate from the Frete,
            ''' Seguro and DespAcess entries. Reading a total does not register any of those
            ''' per-item conditions.
            ''' </summary>
            Public ReadOnly Property ValTotBaseIPI_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotBaseIPI_infp") Then
                        Return _clause.JoinConditions("ValTotBaseIPI_infp")
                    Else
                        Dim jc As New JoinCondition("ValTotBaseIPI_infp", _ItensNotaFiscalProduto.Parameters.ValTotBaseIPI_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Same shape as ValTotICMS_infp above. The two differ only in the key literal and in
            ''' the Parameters member that selects the column.
            ''' </summary>
            Public ReadOnly Property ValTotIPI_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotIPI_infp") Then
                        Return _clause.JoinConditions("ValTotIPI_infp")
                    Else
                        Dim jc As New JoinCondition("ValTotIPI_infp", _ItensNotaFiscalProduto.Parameters.ValTotIPI_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The Nothing argument is passed unchanged for every column, so no per-property value
            ''' is supplied in that position anywhere in this region.
            ''' </summary>
            Public ReadOnly Property ValTotOutrasIPI_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotOutrasIPI_infp") Then
                        Return _clause.JoinConditions("ValTotOutrasIPI_infp")
                    Else
                        Dim jc As New JoinCondition("ValTotOutrasIPI_infp", _ItensNotaFiscalProduto.Parameters.ValTotOutrasIPI_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' ValTotIsentaIPI_infp and ValIsentaIPIFrete_infp have similar text but are different
            ''' keys. Reading one never satisfies the ContainsKey check of the other.
            ''' </summary>
            Public ReadOnly Property ValTotIsentaIPI_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValTotIsentaIPI_infp") Then
                        Return _clause.JoinConditions("ValTotIsentaIPI_infp")
                    Else
                        Dim jc As New JoinCondition("ValTotIsentaIPI_infp", _ItensNotaFiscalProduto.Parameters.ValTotIsentaIPI_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' NumMscPlc_infp, AnoPlc_infp and ContaPlc_infp are independent. Joining on all three
            ''' requires reading all three getters, and each read adds its own condition on first
            ''' use.
            ''' </summary>
            Public ReadOnly Property NumMscPlc_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumMscPlc_infp") Then
                        Return _clause.JoinConditions("NumMscPlc_infp")
                    Else
                        Dim jc As New JoinCondition("NumMscPlc_infp", _ItensNotaFiscalProduto.Parameters.NumMscPlc_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The False argument is the same for every property in this region, so the columns are
            ''' not distinguished by it.
            ''' </summary>
            Public ReadOnly Property AnoPlc_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AnoPlc_infp") Then
                        Return _clause.JoinConditions("AnoPlc_infp")
                    Else
                        Dim jc As New JoinCondition("AnoPlc_infp", _ItensNotaFiscalProduto.Parameters.AnoPlc_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The last of the three Plc properties. The clause holds each of them at most once, as
            ''' long as their keys stay unique.
            ''' </summary>
            Public ReadOnly Property ContaPlc_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ContaPlc_infp") Then
                        Return _clause.JoinConditions("ContaPlc_infp")
                    Else
                        Dim jc As New JoinCondition("ContaPlc_infp", _ItensNotaFiscalProduto.Parameters.ContaPlc_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' PorcICMSInter_infp and PorcICMSUFDest_infp below both start with PorcICMS, but the
            ''' whole literal is the key, so they never collide.
            ''' </summary>
            Public ReadOnly Property PorcICMSInter_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcICMSInter_infp") Then
                        Return _clause.JoinConditions("PorcICMSInter_infp")
                    Else
                        Dim jc As New JoinCondition("PorcICMSInter_infp", _ItensNotaFiscalProduto.Parameters.PorcICMSInter_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The lookup uses the full key PorcICMSUFDest_infp. A shared prefix with other keys
            ''' has no effect on which cached condition is returned.
            ''' </summary>
            Public ReadOnly Property PorcICMSUFDest_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcICMSUFDest_infp") Then
                        Return _clause.JoinConditions("PorcICMSUFDest_infp")
                    Else
                        Dim jc As New JoinCondition("PorcICMSUFDest_infp", _ItensNotaFiscalProduto.Parameters.PorcICMSUFDest_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' ValBaseICMSUFDest_infp and ValICMSUFDest_infp below form a pair in name only. Each
            ''' getter creates and registers just its own condition.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSUFDest_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValBaseICMSUFDest_infp") Then
                        Return _clause.JoinConditions("ValBaseICMSUFDest_infp")
                    Else
                        Dim jc As New JoinCondition("ValBaseICMSUFDest_infp", _ItensNotaFiscalProduto.Parameters.ValBaseICMSUFDest_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Same pattern. A misspelled key here would cause a new condition to be added on every
            ''' read instead of one cached entry.
            ''' </summary>
            Public ReadOnly Property ValICMSUFDest_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValICMSUFDest_infp") Then
                        Return _clause.JoinConditions("ValICMSUFDest_infp")
                    Else
                        Dim jc As New JoinCondition("ValICMSUFDest_infp", _ItensNotaFiscalProduto.Parameters.ValICMSUFDest_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' PorcICMSDiferido_infp and ValICMSDiferido_infp below are independent. Reading the
            ''' percentage does not register the value condition.
            ''' </summary>
            Public ReadOnly Property PorcICMSDiferido_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcICMSDiferido_infp") Then
                        Return _clause.JoinConditions("PorcICMSDiferido_infp")
                    Else
                        Dim jc As New JoinCondition("PorcICMSDiferido_infp", _ItensNotaFiscalProduto.Parameters.PorcICMSDiferido_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The last property of the region follows the same contract as the rest: the first
            ''' read creates and registers the condition, and later reads return the stored one. A
            ''' column added after it should copy this shape with all three literals and the
            ''' Parameters member changed together.
            ''' </summary>
            Public ReadOnly Property ValICMSDiferido_infp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValICMSDiferido_infp") Then
                        Return _clause.JoinConditions("ValICMSDiferido_infp")
                    Else
                        Dim jc As New JoinCondition("ValICMSDiferido_infp", _ItensNotaFiscalProduto.Parameters.ValICMSDiferido_infp, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
                        _clause.AddJoinCondition(jc)

                        Return jc
                    End If
                End Get
            End Property

#End Region	' ItensNotaFiscalProduto

        End Class
#End Region	'TearOffJoinParameter

    End Class
#End Region	'JoinClause

End Class
