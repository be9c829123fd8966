' Builds equality join conditions for the columns of the ProvDescEmp table and hands them out as
' read-only properties. TearOffJoinParameter wraps one JoinParameter and, for each column, looks a
' condition up by its column key in that parameter's JoinConditions. When the key is absent it
' builds the condition from the matching _ProvDescEmp.Parameters member and passes it to
' AddJoinCondition. The nested JoinClause adds a second layer: each of its accessors reads the
' same-named TearOff member once and keeps the result in its own private field. The shared state
' is the JoinParameter's JoinConditions plus those per-column fields, and reading any property can
' add to that collection.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient

Partial Public MustInherit Class _ProvDescEmp
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary acts as the cache for every
            ''' property below. Conditions created here are registered on it, so anything else
            ''' holding the same JoinParameter sees them too.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter

            ''' <summary>
            ''' There is no null check, so a Nothing clause raises a NullReferenceException on
            ''' the first property read, not here.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                ' Only the reference is kept, and the wrapper has no collection of its own. Two
                ' TearOffJoinParameter objects built on one JoinParameter therefore read and fill
                ' the same JoinConditions, and neither can tell which of them created a given
                ' entry.
                _clause = clause
            End Sub

#Region "ProvDescEmp"

            ''' <summary>
            ''' Returns the Equal join condition for this column and creates it only on the
            ''' first read for a given JoinParameter. Later reads return the same instance, so
            ''' any change a caller makes to the returned object is seen by every later reader
            ''' of this property on the same clause. Every other property in this class follows
            ''' this pattern, with only the column key changed.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The local has no initial value. Both branches of the If below assign it, so
                    ' the Return never sees it unset.
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' The key literal appears three times in each property: in this check, in
                    ' the fetch below, and as the name passed to the constructor. Keep all
                    ' three identical when renaming a column. If the constructor name differs
                    ' from the key checked here, this check may never find what was
                    ' registered, and each read would create and add a new condition.
                    If _clause.JoinConditions.ContainsKey("CodProvDesc_PDEmp") Then
                        ' The indexer runs only after ContainsKey returned True, so it cannot fail
                        ' for a missing key here. A key stored with a Nothing value is returned as
                        ' Nothing and no new condition is built, because the check tests the key,
                        ' not the value.
                        where = _clause.JoinConditions("CodProvDesc_PDEmp")
                    Else
                        ' Every condition in this class is built with Operand.Equal and the
                        ' table name "ProvDescEmp". The remaining arguments are also the same
                        ' for every column, so only the key and the matching Parameters member
                        ' change from property to property.
                        where = New Talledex.UAU.DAL.JoinCondition("CodProvDesc_PDEmp", _ProvDescEmp.Parameters.CodProvDesc_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        ' Registration happens only on the miss branch, after construction.
                        ' The instance added to the clause is the same one returned below, so
                        ' the caller and the clause share one object, not two.
                        _clause.AddJoinCondition(where)
                    End If
                    ' On a hit, this is the instance stored in the clause by an earlier read.
                    ' On a miss, it is the one just registered.
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Same cache-or-create pattern as CodProvDesc_PDEmp. The key "CodEmp_PDEmp" must
            ''' match Parameters.CodEmp_PDEmp's column and stay identical in all three places.
            ''' </summary>
            Public ReadOnly Property CodEmp_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Conditions come into being one column at a time. Reading CodEmp_PDEmp alone
                    ' leaves every other column's key absent. The order in which properties are
                    ' first read is the order in which AddJoinCondition is called.
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' This is a read-only property with a side effect: evaluating it, even from a
                    ' debugger watch or a logging statement, adds the condition on a miss. Code
                    ' that only needs to know whether a condition exists should test
                    ' JoinConditions.ContainsKey directly.
                    If _clause.JoinConditions.ContainsKey("CodEmp_PDEmp") Then
                        ' The stored entry comes back as it is, whatever operand or parameter it
                        ' now holds. Nothing here checks that it still matches the values the Else
                        ' branch would use.
                        where = _clause.JoinConditions("CodEmp_PDEmp")
                    Else
                        ' The second argument ties the condition to a column through
                        ' _ProvDescEmp.Parameters.CodEmp_PDEmp. Pairing this key with another
                        ' column's Parameters member would compile and run, but the entry named
                        ' CodEmp_PDEmp would then describe that other column.
                        where = New Talledex.UAU.DAL.JoinCondition("CodEmp_PDEmp", _ProvDescEmp.Parameters.CodEmp_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        ' The call comes after the constructor returns, so a constructor that
                        ' throws leaves JoinConditions unchanged and the next read tries the miss
                        ' branch again.
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Trace for Descricao_PDEmp on a JoinParameter whose JoinConditions is empty:
            ''' ContainsKey returns False, a condition is built with key "Descricao_PDEmp" and
            ''' Operand.Equal, AddJoinCondition receives it, and it is returned. A second read takes
            ''' the ContainsKey branch, provided the add stored it under that key.
            ''' </summary>
            Public ReadOnly Property Descricao_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descricao_PDEmp") Then
                        where = _clause.JoinConditions("Descricao_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Descricao_PDEmp", _ProvDescEmp.Parameters.Descricao_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Only Equal can be produced here. A caller that needs another comparison for this
            ''' column has to register its own entry under "Tipo_PDEmp" before the first read,
            ''' because an existing entry is returned instead of a new one being built.
            ''' </summary>
            Public ReadOnly Property Tipo_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tipo_PDEmp") Then
                        where = _clause.JoinConditions("Tipo_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Tipo_PDEmp", _ProvDescEmp.Parameters.Tipo_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Reading TipoCalculo_PDEmp has no effect on whether Tipo_PDEmp exists. The two keys
            ''' share a prefix, but the lookup uses the full key string.
            ''' </summary>
            Public ReadOnly Property TipoCalculo_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoCalculo_PDEmp") Then
                        where = _clause.JoinConditions("TipoCalculo_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoCalculo_PDEmp", _ProvDescEmp.Parameters.TipoCalculo_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The third constructor argument is the empty string and the sixth is Nothing in every
            ''' property here. Callers cannot supply other values for them through these properties.
            ''' </summary>
            Public ReadOnly Property QtdeValor_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("QtdeValor_PDEmp") Then
                        where = _clause.JoinConditions("QtdeValor_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("QtdeValor_PDEmp", _ProvDescEmp.Parameters.QtdeValor_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The literal "ProvDescEmp" passed last is the same table name for every column, so
            ''' every condition this class builds refers to that one table, whichever JoinParameter
            ''' holds it.
            ''' </summary>
            Public ReadOnly Property Porcentual_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Porcentual_PDEmp") Then
                        where = _clause.JoinConditions("Porcentual_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Porcentual_PDEmp", _ProvDescEmp.Parameters.Porcentual_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Adding a column means copying one of these blocks, changing the key in all three
            ''' places and pointing the second argument at the matching Parameters member. No other
            ''' member of this class needs editing, since nothing here lists the columns.
            ''' </summary>
            Public ReadOnly Property BaseCalculo_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("BaseCalculo_PDEmp") Then
                        where = _clause.JoinConditions("BaseCalculo_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("BaseCalculo_PDEmp", _ProvDescEmp.Parameters.BaseCalculo_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Once the entry exists, each read costs two key lookups (ContainsKey, then the
            ''' indexer) and builds nothing. Only the first read on a given JoinParameter constructs
            ''' a condition.
            ''' </summary>
            Public ReadOnly Property HoraExtraDSR_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("HoraExtraDSR_PDEmp") Then
                        where = _clause.JoinConditions("HoraExtraDSR_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("HoraExtraDSR_PDEmp", _ProvDescEmp.Parameters.HoraExtraDSR_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Expected order of use: obtain the condition through this property first, then
            ''' configure it. A condition constructed separately with the same key is not what this
            ''' property returns unless that object is the one stored in JoinConditions.
            ''' </summary>
            Public ReadOnly Property PorcDSR_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("PorcDSR_PDEmp") Then
                        where = _clause.JoinConditions("PorcDSR_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PorcDSR_PDEmp", _ProvDescEmp.Parameters.PorcDSR_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Two wrappers on different JoinParameter objects each create their own RAIS_PDEmp
            ''' condition. The reuse is per JoinParameter, never across them.
            ''' </summary>
            Public ReadOnly Property RAIS_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("RAIS_PDEmp") Then
                        where = _clause.JoinConditions("RAIS_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("RAIS_PDEmp", _ProvDescEmp.Parameters.RAIS_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The key is spelled exactly as written here. Lookups elsewhere in JoinConditions
            ''' should use the same spelling to reach this entry.
            ''' </summary>
            Public ReadOnly Property CategDirf_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CategDirf_PDEmp") Then
                        where = _clause.JoinConditions("CategDirf_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CategDirf_PDEmp", _ProvDescEmp.Parameters.CategDirf_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The Boolean False passed fifth is the same for every column, so no property here can
            ''' yield a condition with that flag set at creation.
            ''' </summary>
            Public ReadOnly Property Rescisao_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Rescisao_PDEmp") Then
                        where = _clause.JoinConditions("Rescisao_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Rescisao_PDEmp", _ProvDescEmp.Parameters.Rescisao_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The getter never removes or replaces an entry. Once Irrf_PDEmp is in JoinConditions
            ''' it stays there until other code on the JoinParameter takes it out.
            ''' </summary>
            Public ReadOnly Property Irrf_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Irrf_PDEmp") Then
                        where = _clause.JoinConditions("Irrf_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Irrf_PDEmp", _ProvDescEmp.Parameters.Irrf_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' If AddJoinCondition throws, the property throws and the condition just built is not
            ''' returned. Whether the key was stored before the failure decides whether the next
            ''' read hits or misses.
            ''' </summary>
            Public ReadOnly Property Inss_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Inss_PDEmp") Then
                        where = _clause.JoinConditions("Inss_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Inss_PDEmp", _ProvDescEmp.Parameters.Inss_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' A caller that discards the returned object still leaves the condition in
            ''' JoinConditions, because registration happened during the read itself.
            ''' </summary>
            Public ReadOnly Property Fgts_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Fgts_PDEmp") Then
                        where = _clause.JoinConditions("Fgts_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Fgts_PDEmp", _ProvDescEmp.Parameters.Fgts_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Example: with JoinConditions already holding "Fgts_PDEmp" and "Inss_PDEmp", a first
            ''' read of DecTerceiro_PDEmp misses, then builds and registers a third entry. The two
            ''' existing entries are not touched.
            ''' </summary>
            Public ReadOnly Property DecTerceiro_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DecTerceiro_PDEmp") Then
                        where = _clause.JoinConditions("DecTerceiro_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DecTerceiro_PDEmp", _ProvDescEmp.Parameters.DecTerceiro_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Only the key is looked up. A caller that replaced the Ferias_PDEmp entry with a
            ''' condition for another operand receives that replacement here, not an Equal
            ''' condition.
            ''' </summary>
            Public ReadOnly Property Ferias_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Ferias_PDEmp") Then
                        where = _clause.JoinConditions("Ferias_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Ferias_PDEmp", _ProvDescEmp.Parameters.Ferias_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Reading this property inside a loop has the same effect as reading it once, apart
            ''' from lookup cost, because every read after the first returns the stored entry.
            ''' </summary>
            Public ReadOnly Property PensaoAl_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("PensaoAl_PDEmp") Then
                        where = _clause.JoinConditions("PensaoAl_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PensaoAl_PDEmp", _ProvDescEmp.Parameters.PensaoAl_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The property name, the key string and the Parameters member all share the text
            ''' ContSindical_PDEmp. The key string, not the property name, decides which entry is
            ''' reused.
            ''' </summary>
            Public ReadOnly Property ContSindical_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ContSindical_PDEmp") Then
                        where = _clause.JoinConditions("ContSindical_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ContSindical_PDEmp", _ProvDescEmp.Parameters.ContSindical_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The Parameters member is read only on the miss branch. After the first read, the
            ''' stored entry is returned without reading _ProvDescEmp.Parameters.BaseAdtoQuinz_PDEmp
            ''' again.
            ''' </summary>
            Public ReadOnly Property BaseAdtoQuinz_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("BaseAdtoQuinz_PDEmp") Then
                        where = _clause.JoinConditions("BaseAdtoQuinz_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("BaseAdtoQuinz_PDEmp", _ProvDescEmp.Parameters.BaseAdtoQuinz_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' A new TearOffJoinParameter on a JoinParameter that already holds "AtInat_PDEmp"
            ''' returns that entry on its very first read. The wrapper's own lifetime plays no part.
            ''' </summary>
            Public ReadOnly Property AtInat_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("AtInat_PDEmp") Then
                        where = _clause.JoinConditions("AtInat_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("AtInat_PDEmp", _ProvDescEmp.Parameters.AtInat_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The three Verba properties that start here are independent entries with separate
            ''' keys. Reading one never creates the others.
            ''' </summary>
            Public ReadOnly Property VerbaIrrf_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("VerbaIrrf_PDEmp") Then
                        where = _clause.JoinConditions("VerbaIrrf_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("VerbaIrrf_PDEmp", _ProvDescEmp.Parameters.VerbaIrrf_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Miss path: build with Parameters.VerbaDec_PDEmp, register, return. Hit path: fetch
            ''' by key, return. Neither path returns Nothing unless Nothing is stored under the key.
            ''' </summary>
            Public ReadOnly Property VerbaDec_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("VerbaDec_PDEmp") Then
                        where = _clause.JoinConditions("VerbaDec_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("VerbaDec_PDEmp", _ProvDescEmp.Parameters.VerbaDec_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Renaming this property alone leaves the key "VerbaInss_PDEmp" unchanged, so entries
            ''' created before and after the rename still match each other.
            ''' </summary>
            Public ReadOnly Property VerbaInss_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("VerbaInss_PDEmp") Then
                        where = _clause.JoinConditions("VerbaInss_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("VerbaInss_PDEmp", _ProvDescEmp.Parameters.VerbaInss_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Nothing in the getter depends on other properties having been read first. Any subset
            ''' of columns can be requested in any order.
            ''' </summary>
            Public ReadOnly Property Fixo_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Fixo_PDEmp") Then
                        where = _clause.JoinConditions("Fixo_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Fixo_PDEmp", _ProvDescEmp.Parameters.Fixo_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Each getter touches only _clause and the Parameters member for its own column.
            ''' Editing one property cannot change another's result except through a shared key
            ''' string.
            ''' </summary>
            Public ReadOnly Property ValorLimite_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorLimite_PDEmp") Then
                        where = _clause.JoinConditions("ValorLimite_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValorLimite_PDEmp", _ProvDescEmp.Parameters.ValorLimite_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' If two properties were given the same key string, the one read first would decide
            ''' the stored entry. The other would then return that column's condition instead of its
            ''' own.
            ''' </summary>
            Public ReadOnly Property ValorExterno_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorExterno_PDEmp") Then
                        where = _clause.JoinConditions("ValorExterno_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValorExterno_PDEmp", _ProvDescEmp.Parameters.ValorExterno_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Removing a property from this class leaves any entry it already created in
            ''' JoinConditions untouched, because the entries live on the JoinParameter.
            ''' </summary>
            Public ReadOnly Property Instituto_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Instituto_PDEmp") Then
                        where = _clause.JoinConditions("Instituto_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Instituto_PDEmp", _ProvDescEmp.Parameters.Instituto_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrCad_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_PDEmp") Then
                        where = _clause.JoinConditions("UsrCad_PDEmp")
                    Else
                        ' The key comes first and the table name last, and both are strings.
                        ' Swapping them would still compile and would produce an entry named after
                        ' the table.
                        where = New Talledex.UAU.DAL.JoinCondition("UsrCad_PDEmp", _ProvDescEmp.Parameters.UsrCad_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Example: reading DataCad_PDEmp three times on one JoinParameter gives one
            ''' construction, one AddJoinCondition call and three returns of the same entry,
            ''' assuming the add stores it under "DataCad_PDEmp".
            ''' </summary>
            Public ReadOnly Property DataCad_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_PDEmp") Then
                        where = _clause.JoinConditions("DataCad_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataCad_PDEmp", _ProvDescEmp.Parameters.DataCad_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Conditions last as long as the JoinParameter does. Discarding the
            ''' TearOffJoinParameter does not discard them, since they are kept only in
            ''' _clause.JoinConditions.
            ''' </summary>
            Public ReadOnly Property CodEntidade_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodEntidade_PDEmp") Then
                        where = _clause.JoinConditions("CodEntidade_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodEntidade_PDEmp", _ProvDescEmp.Parameters.CodEntidade_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The short key "Cap_PDEmp" is matched in full. It is a separate entry from anything
            ''' keyed "CapEstorno_PDEmp".
            ''' </summary>
            Public ReadOnly Property Cap_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Cap_PDEmp") Then
                        where = _clause.JoinConditions("Cap_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Cap_PDEmp", _ProvDescEmp.Parameters.Cap_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Like every getter here, it can only add to JoinConditions. These properties offer no
            ''' way to reset a column's entry to a freshly built Equal condition.
            ''' </summary>
            Public ReadOnly Property UsrAlt_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrAlt_PDEmp") Then
                        where = _clause.JoinConditions("UsrAlt_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrAlt_PDEmp", _ProvDescEmp.Parameters.UsrAlt_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The hit branch never rechecks the table name. An entry under "DataAlt_PDEmp" created
            ''' for another table would be returned as if it belonged to ProvDescEmp.
            ''' </summary>
            Public ReadOnly Property DataAlt_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAlt_PDEmp") Then
                        where = _clause.JoinConditions("DataAlt_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataAlt_PDEmp", _ProvDescEmp.Parameters.DataAlt_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The local where lives for one call only. Nothing is kept between reads except what
            ''' JoinConditions holds.
            ''' </summary>
            Public ReadOnly Property Retencao_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Retencao_PDEmp") Then
                        where = _clause.JoinConditions("Retencao_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Retencao_PDEmp", _ProvDescEmp.Parameters.Retencao_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Precondition for every getter: _clause must be non-Nothing and its JoinConditions
            ''' usable. The getter raises whatever those members raise and has no fallback.
            ''' </summary>
            Public ReadOnly Property CodTv_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodTv_PDEmp") Then
                        where = _clause.JoinConditions("CodTv_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodTv_PDEmp", _ProvDescEmp.Parameters.CodTv_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Read-order example: reading CodTv_PDEmp and then CodPesFav_PDEmp on an empty
            ''' JoinParameter gives two AddJoinCondition calls in that order. Reading them the other
            ''' way round reverses the calls but yields the same two entries.
            ''' </summary>
            Public ReadOnly Property CodPesFav_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodPesFav_PDEmp") Then
                        where = _clause.JoinConditions("CodPesFav_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodPesFav_PDEmp", _ProvDescEmp.Parameters.CodPesFav_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' On a miss, the object built here is both the value passed to AddJoinCondition and
            ''' the value returned. Later reads see this object if the add stores it under its key.
            ''' </summary>
            Public ReadOnly Property ChequeNominal_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ChequeNominal_PDEmp") Then
                        where = _clause.JoinConditions("ChequeNominal_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ChequeNominal_PDEmp", _ProvDescEmp.Parameters.ChequeNominal_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' This key covers only DiasTrab_PDEmp. The DiasTrabDesc accessors on JoinClause use
            ''' their own keys and their own fields.
            ''' </summary>
            Public ReadOnly Property DiasTrab_PDEmp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DiasTrab_PDEmp") Then
                        where = _clause.JoinConditions("DiasTrab_PDEmp")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DiasTrab_PDEmp", _ProvDescEmp.Parameters.DiasTrab_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescEmp")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

#End Region

        End Class
#End Region

#Region "JoinCondition Accessors"
        ''' <summary>
        ''' Lazy accessor on JoinClause itself. The first read stores whatever TearOff returns
        ''' in _DiasTrabDescFolha_PDEmp_J, and later reads return that field without consulting
        ''' TearOff again. The field therefore keeps the first instance even if TearOff would
        ''' later hand out a different one.
        ''' </summary>
        Public ReadOnly Property DiasTrabDescFolha_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                ' If TearOff returns Nothing, the field stays Nothing and the next read asks
                ' TearOff again. Nothing is never cached as a result.
                If (Me._DiasTrabDescFolha_PDEmp_J Is Nothing) Then
                    ' TearOff is read only inside the If. Any work the TearOff member does
                    ' therefore runs only while the field is still Nothing.
                    Me._DiasTrabDescFolha_PDEmp_J = TearOff.DiasTrabDescFolha_PDEmp
                End If
                Return Me._DiasTrabDescFolha_PDEmp_J
            End Get
        End Property
        ''' <summary>
        ''' Same lazy pattern as DiasTrabDescFolha_PDEmp, backed by _DiasTrabDescAdiant_PDEmp_J.
        ''' </summary>
        Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Checks only this accessor's field. Reading DiasTrabDescFolha_PDEmp first fills
                ' nothing here.
                If (Me._DiasTrabDescAdiant_PDEmp_J Is Nothing) Then
                    Me._DiasTrabDescAdiant_PDEmp_J = TearOff.DiasTrabDescAdiant_PDEmp
                End If
                Return Me._DiasTrabDescAdiant_PDEmp_J
            End Get
        End Property
        ''' <summary>
        ''' Same lazy pattern, backed by _DiasTrabDescRescisao_PDEmp_J. The field is filled from
        ''' TearOff.DiasTrabDescRescisao_PDEmp on the first read that finds it Nothing.
        ''' </summary>
        Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._DiasTrabDescRescisao_PDEmp_J Is Nothing) Then
                    Me._DiasTrabDescRescisao_PDEmp_J = TearOff.DiasTrabDescRescisao_PDEmp
                End If
                Return Me._DiasTrabDescRescisao_PDEmp_J
            End Get
        End Property
        ''' <summary>
        ''' Same lazy pattern, backed by _CapEstorno_PDEmp_J. Each accessor in this region reads
        ''' and writes only its own field, so renaming one accessor means renaming its field and
        ''' its TearOff member together.
        ''' </summary>
        Public ReadOnly Property CapEstorno_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Nothing in this accessor clears the field back to Nothing. After a non-Nothing
                ' fill, the TearOff member is not read again by this JoinClause.
                If (Me._CapEstorno_PDEmp_J Is Nothing) Then
                    Me._CapEstorno_PDEmp_J = TearOff.CapEstorno_PDEmp
                End If
                Return Me._CapEstorno_PDEmp_J
            End Get
        End Property
        ''' <summary>
        ''' Same lazy pattern, backed by _Observacao_PDEmp_J. Each JoinClause instance has its own
        ''' field, so two JoinClause objects fill theirs separately.
        ''' </summary>
        Public ReadOnly Property Observacao_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Observacao_PDEmp_J Is Nothing) Then
                    Me._Observacao_PDEmp_J = TearOff.Observacao_PDEmp
                End If
                Return Me._Observacao_PDEmp_J
            End Get
        End Property
        ''' <summary>
        ''' Same lazy pattern, backed by _Natureza_PDEmp_J. Only the first read pays for
        ''' TearOff.Natureza_PDEmp, and later reads are a single field test.
        ''' </summary>
        Public ReadOnly Property Natureza_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Natureza_PDEmp_J Is Nothing) Then
                    Me._Natureza_PDEmp_J = TearOff.Natureza_PDEmp
                End If
                Return Me._Natureza_PDEmp_J
            End Get
        End Property
        ''' <summary>
        ''' Same lazy pattern, backed by _Alocacao_PDEmp_J. It is independent of
        ''' AlocacaoDiasTrabDesc_PDEmp despite the shared prefix.
        ''' </summary>
        Public ReadOnly Property Alocacao_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Alocacao_PDEmp_J Is Nothing) Then
                    Me._Alocacao_PDEmp_J = TearOff.Alocacao_PDEmp
                End If
                Return Me._Alocacao_PDEmp_J
            End Get
        End Property
        ''' <summary>
        ''' Same lazy pattern, backed by _AlocacaoDiasTrabDesc_PDEmp_J. Reading it never fills
        ''' _Alocacao_PDEmp_J.
        ''' </summary>
        Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._AlocacaoDiasTrabDesc_PDEmp_J Is Nothing) Then
                    Me._AlocacaoDiasTrabDesc_PDEmp_J = TearOff.AlocacaoDiasTrabDesc_PDEmp
                End If
                Return Me._AlocacaoDiasTrabDesc_PDEmp_J
            End Get
        End Property
        ''' <summary>
        ''' Same lazy pattern, backed by _IncImp_PDEmp_J.
        ''' </summary>
        Public ReadOnly Property IncImp_PDEmp() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Example: the first read finds _IncImp_PDEmp_J Nothing and stores
                ' TearOff.IncImp_PDEmp in it. A second read finds the field set and skips TearOff.
                If (Me._IncImp_PDEmp_J Is Nothing) Then
                    Me._IncImp_PDEmp_J = TearOff.IncImp_PDEmp
                End If
                Return Me._IncImp_PDEmp_J
            End Get
        End Property
#End Region

    End Class
#End Region

End Class
