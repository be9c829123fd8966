' Builds and hands out JoinCondition objects for the Boleto columns, all kept by column name in
' the JoinConditions of the one JoinParameter given to the JoinClause constructor. Each
' clause-level column property caches its result in a private field. Otherwise it asks the lazily
' created TearOff, which looks the bare column name up and builds and registers a condition only
' on a miss. AddJoinCondition is a second route into the same dictionary, and it can also build
' alias-qualified keys. Because every route shares that dictionary, whichever call first registers
' a key decides the object that later calls receive.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Boleto
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "JoinClause"

    Partial Public Class JoinClause

        ''' <summary>
        ''' Returns the join condition for one column of this clause, creating and registering it on
        ''' first request. When FromJoinClause is given, the column is qualified with that clause's
        ''' joined alias. When it is Nothing, only the bare column name is used. The resulting name
        ''' is both the SQL column text and the dictionary key, so a qualified and an unqualified
        ''' request for the same column give two separate conditions.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            ' Filled on both branches below, either by the dictionary lookup or by a new
            ' JoinCondition, so Return always has a value assigned.
            Dim retVal As Talledex.UAU.DAL.JoinCondition
            ' One string serves as both the SQL column text and the dictionary key, so its shape
            ' depends only on whether FromJoinClause is given; Operand plays no part in it.
            Dim columnName As String
            ' No source clause means the column belongs to this clause's own table, so no alias is
            ' added.
            If (FromJoinClause Is Nothing) Then
                ' Replace strips every "@" in the parameter name, not only a leading one. For
                ' example, "@NumDoc_Bol" becomes "NumDoc_Bol".
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from the other clause's join parameter, not from this one. For
                ' example, alias "B2" and parameter "@Banco_Bol" give "[B2].[Banco_Bol]". Changing
                ' the bracket format also changes the key, so existing entries would stop
                ' matching.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' An existing entry is returned exactly as stored. A later call for the same column
            ' with different arguments gets the first condition back, not a new one built from
            ' those arguments.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                ' Only ColumnParameter.Name went into the key, so two distinct Parameter objects
                ' with the same name, such as two both named "@Banco_Bol", resolve to the one
                ' stored condition.
                retVal = _joinparameter.JoinConditions(columnName)
            Else
                ' New conditions from this method pass Nothing as the last constructor argument,
                ' while the tear-off properties pass "Boleto".
                retVal = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registering under the same key used in the lookup above means the next call for
                ' this column finds this object instead of adding a second one.
                _joinparameter.AddJoinCondition(retVal)
            End If
            ' Failures happen before this point. A Nothing ColumnParameter throws
            ' NullReferenceException when its Name is read. A clause built with Nothing throws at
            ' its ContainsKey test, and a FromJoinClause built with Nothing throws when its
            ' JoinedAlias is read.
            Return retVal
        End Function

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' Every property of the tear-off reads and writes the JoinConditions of the
            ''' JoinParameter passed here. Conditions it creates belong to that clause and are
            ''' shared with any other code using the same JoinParameter.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                ' The argument is stored without any check; passing Nothing still lets the
                ' tear-off be created, but its first property read then throws
                ' NullReferenceException at _clause.JoinConditions.
                Me._clause = clause
            End Sub
            ''' <summary>
            ''' Every getter below reaches the shared dictionary through this field, so its
            ''' conditions are added to that JoinParameter and not to anything held by the tear-off
            ''' itself.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter

            ''' <summary>
            ''' Each property below follows the same get-or-create pattern. It looks up the bare
            ''' column name, and on a miss it builds a condition from the matching
            ''' _Boleto.Parameters entry and registers it. Keys here never carry an alias or
            ''' brackets, so they only match entries that AddJoinCondition created without a
            ''' FromJoinClause.
            ''' </summary>
            Public ReadOnly Property SeuNum_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' The key must be spelled exactly like the name passed to the JoinCondition
                    ' constructor below. Otherwise the lookup misses and a second condition for
                    ' the column is registered on every access.
                    If _clause.JoinConditions.ContainsKey("SeuNum_Bol") Then
                        ' A hit returns whatever is stored under this key. That may be a condition
                        ' AddJoinCondition registered first, with another Operand and with Nothing
                        ' in place of "Boleto".
                        retVal = _clause.JoinConditions("SeuNum_Bol")
                    Else
                        ' The last constructor argument is the table name "Boleto". Conditions
                        ' from AddJoinCondition pass Nothing there instead.
                        retVal = New Talledex.UAU.DAL.JoinCondition("SeuNum_Bol", _Boleto.Parameters.SeuNum_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        ' After registration, any later lookup of this key on the same
                        ' JoinParameter returns this object, whether it goes through this tear-off
                        ' or through AddJoinCondition.
                        _clause.AddJoinCondition(retVal)
                    End If
                    ' The clause-level SeuNum_Bol property keeps this result in _SeuNum_Bol_J, so
                    ' after its first read it no longer calls this getter.
                    Return retVal
                End Get
            End Property
            ''' <summary>
            ''' Same pattern as SeuNum_Bol; only the key and the parameter differ. The key string,
            ''' the constructor name and the property name have to stay in step.
            ''' </summary>
            Public ReadOnly Property Banco_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' Whichever route runs first owns this key. For example,
                    ' AddJoinCondition(Nothing, p) with a non-Equal operand and p.Name
                    ' "@Banco_Bol" builds a condition for the bare key "Banco_Bol". If it runs
                    ' first, this getter later returns that condition rather than an Equal one of
                    ' its own.
                    If _clause.JoinConditions.ContainsKey("Banco_Bol") Then
                        retVal = _clause.JoinConditions("Banco_Bol")
                    Else
                        ' The operand is fixed at Equal on this route. A different operand for
                        ' this column can only come from an AddJoinCondition call that registers
                        ' the bare key before this getter first misses.
                        retVal = New Talledex.UAU.DAL.JoinCondition("Banco_Bol", _Boleto.Parameters.Banco_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property DataEmis_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' Tear-off getters do no caching of their own; each read repeats the
                    ' ContainsKey test, and the indexer read follows on a hit.
                    If _clause.JoinConditions.ContainsKey("DataEmis_Bol") Then
                        retVal = _clause.JoinConditions("DataEmis_Bol")
                    Else
                        ' From SeuNum_Bol through UsoBanco_Bol, every constructor call passes the
                        ' same "", Equal, False, Nothing and "Boleto"; only the column key and the
                        ' Parameters entry vary.
                        retVal = New Talledex.UAU.DAL.JoinCondition("DataEmis_Bol", _Boleto.Parameters.DataEmis_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property DataGera_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' Two JoinClause objects over one JoinParameter each build their own TearOff,
                    ' yet both test this same dictionary. The first to miss builds the condition,
                    ' and once it is registered under "DataGera_Bol" the other receives that
                    ' object.
                    If _clause.JoinConditions.ContainsKey("DataGera_Bol") Then
                        retVal = _clause.JoinConditions("DataGera_Bol")
                    Else
                        ' A condition built here keeps "Boleto" as its last argument while it
                        ' stays registered, even when a later AddJoinCondition call without an
                        ' alias finds it under the bare key.
                        retVal = New Talledex.UAU.DAL.JoinCondition("DataGera_Bol", _Boleto.Parameters.DataGera_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property NumArq_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' Only an entry registered under exactly "NumArq_Bol" is found; an
                    ' alias-qualified key such as "[B2].[NumArq_Bol]" from AddJoinCondition is a
                    ' different string and is not seen here.
                    If _clause.JoinConditions.ContainsKey("NumArq_Bol") Then
                        retVal = _clause.JoinConditions("NumArq_Bol")
                    Else
                        ' On a miss the condition takes its parameter from _Boleto.Parameters,
                        ' reached through the _Boleto type rather than an instance, and not from
                        ' anything the caller passes in.
                        retVal = New Talledex.UAU.DAL.JoinCondition("NumArq_Bol", _Boleto.Parameters.NumArq_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property LocalPgto_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' The getter reads _clause.JoinConditions anew on every call, so it always
                    ' works against whatever dictionary that JoinParameter exposes at the moment
                    ' of the read.
                    If _clause.JoinConditions.ContainsKey("LocalPgto_Bol") Then
                        retVal = _clause.JoinConditions("LocalPgto_Bol")
                    Else
                        ' Compared with the constructor call in AddJoinCondition, positions three,
                        ' five and six carry the same "", False and Nothing. The seventh argument
                        ' differs, and so does Operand when a non-Equal one is given there.
                        retVal = New Talledex.UAU.DAL.JoinCondition("LocalPgto_Bol", _Boleto.Parameters.LocalPgto_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property NumDoc_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' Example: AddJoinCondition(Nothing, p) with p.Name "@NumDoc_Bol" produces
                    ' this same key, so both routes share one entry for this column and the first
                    ' to run fills it.
                    If _clause.JoinConditions.ContainsKey("NumDoc_Bol") Then
                        retVal = _clause.JoinConditions("NumDoc_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("NumDoc_Bol", _Boleto.Parameters.NumDoc_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property Aceite_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' A read has a side effect: on a miss it registers a new condition with the
                    ' JoinParameter, so even inspecting this property changes the shared clause.
                    If _clause.JoinConditions.ContainsKey("Aceite_Bol") Then
                        retVal = _clause.JoinConditions("Aceite_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("Aceite_Bol", _Boleto.Parameters.Aceite_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property Especie_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' Keys are compared as whole strings, so "Especie_Bol" and "EspecieDoc_Bol"
                    ' never match each other despite the shared prefix.
                    If _clause.JoinConditions.ContainsKey("Especie_Bol") Then
                        retVal = _clause.JoinConditions("Especie_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("Especie_Bol", _Boleto.Parameters.Especie_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property Carteira_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' The getter calls _clause.AddJoinCondition, not the JoinClause method of that
                    ' name, so no alias or bracket handling happens on this route; the key is the
                    ' literal as written.
                    If _clause.JoinConditions.ContainsKey("Carteira_Bol") Then
                        retVal = _clause.JoinConditions("Carteira_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("Carteira_Bol", _Boleto.Parameters.Carteira_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property EspecieDoc_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' Copying Especie_Bol's getter and changing only the key literal would build
                    ' this condition with the Especie_Bol parameter. The key, the constructor name
                    ' and the Parameters member must all be changed together.
                    If _clause.JoinConditions.ContainsKey("EspecieDoc_Bol") Then
                        retVal = _clause.JoinConditions("EspecieDoc_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("EspecieDoc_Bol", _Boleto.Parameters.EspecieDoc_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property AgCodCed_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' On a hit the key is looked up twice, once by ContainsKey and once by the
                    ' indexer; a miss takes only the first lookup before building a condition.
                    If _clause.JoinConditions.ContainsKey("AgCodCed_Bol") Then
                        retVal = _clause.JoinConditions("AgCodCed_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("AgCodCed_Bol", _Boleto.Parameters.AgCodCed_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property NossoNum_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' NossoNum_Bol is built on demand like the rest, so a clause that never reads
                    ' it adds no entry for it through this getter.
                    If _clause.JoinConditions.ContainsKey("NossoNum_Bol") Then
                        retVal = _clause.JoinConditions("NossoNum_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("NossoNum_Bol", _Boleto.Parameters.NossoNum_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property ValDesconto_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValDesconto_Bol") Then
                        retVal = _clause.JoinConditions("ValDesconto_Bol")
                    Else
                        ' _Boleto.Parameters.ValDesconto_Bol is read only on a miss; when the key
                        ' already exists, the stored condition keeps whatever parameter it was
                        ' built with.
                        retVal = New Talledex.UAU.DAL.JoinCondition("ValDesconto_Bol", _Boleto.Parameters.ValDesconto_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property ValDeducao_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' Like the other getters, this one never removes or replaces an existing
                    ' entry; it either returns the one found or hands a new one to
                    ' AddJoinCondition.
                    If _clause.JoinConditions.ContainsKey("ValDeducao_Bol") Then
                        retVal = _clause.JoinConditions("ValDeducao_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("ValDeducao_Bol", _Boleto.Parameters.ValDeducao_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property ValMoraMulta_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' The returned condition may differ from one built here in its Operand and
                    ' last argument, so code that relies on Equal or on "Boleto" cannot assume
                    ' either after a hit.
                    If _clause.JoinConditions.ContainsKey("ValMoraMulta_Bol") Then
                        retVal = _clause.JoinConditions("ValMoraMulta_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("ValMoraMulta_Bol", _Boleto.Parameters.ValMoraMulta_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property ValAcrescimo_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValAcrescimo_Bol") Then
                        retVal = _clause.JoinConditions("ValAcrescimo_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("ValAcrescimo_Bol", _Boleto.Parameters.ValAcrescimo_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property ValCobrado_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValCobrado_Bol") Then
                        retVal = _clause.JoinConditions("ValCobrado_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("ValCobrado_Bol", _Boleto.Parameters.ValCobrado_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property ValDoc_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' The If sets retVal from the dictionary and the Else sets it from the new
                    ' condition, so the Return below always passes back one of those two.
                    If _clause.JoinConditions.ContainsKey("ValDoc_Bol") Then
                        retVal = _clause.JoinConditions("ValDoc_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("ValDoc_Bol", _Boleto.Parameters.ValDoc_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property Instrucao_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    ' Instrucao_Bol here and the clause-level InstrucaoImp_bol are different
                    ' properties with different caches; reading one has no effect on the other.
                    If _clause.JoinConditions.ContainsKey("Instrucao_Bol") Then
                        retVal = _clause.JoinConditions("Instrucao_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("Instrucao_Bol", _Boleto.Parameters.Instrucao_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property CampoLivre_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CampoLivre_Bol") Then
                        retVal = _clause.JoinConditions("CampoLivre_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("CampoLivre_Bol", _Boleto.Parameters.CampoLivre_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property DataCorrecao_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCorrecao_Bol") Then
                        retVal = _clause.JoinConditions("DataCorrecao_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("DataCorrecao_Bol", _Boleto.Parameters.DataCorrecao_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        ' Registration comes after construction in each getter, so if building the
                        ' condition throws, nothing is added under this key and the next read
                        ' tries again.
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
            Public ReadOnly Property UsoBanco_Bol() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim retVal As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsoBanco_Bol") Then
                        retVal = _clause.JoinConditions("UsoBanco_Bol")
                    Else
                        retVal = New Talledex.UAU.DAL.JoinCondition("UsoBanco_Bol", _Boleto.Parameters.UsoBanco_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        _clause.AddJoinCondition(retVal)
                    End If
                    Return retVal
                End Get
            End Property
        End Class
#End Region
        ''' <summary>
        ''' The clause-level properties cache the tear-off's result in a private field on first
        ''' access. Later reads return that field without consulting JoinConditions again. If the
        ''' dictionary entry for the column is replaced afterwards, this property keeps returning
        ''' the object it first received.
        ''' </summary>
        Public ReadOnly Property SeuNum_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The field is only filled while it is Nothing, so TearOff is evaluated at most
                ' once per property while the field stays set.
                If (Me._SeuNum_Bol_J Is Nothing) Then
                    ' TearOff is lazy too, so the first column read on a clause may also be the
                    ' call that creates the tear-off object.
                    Me._SeuNum_Bol_J = TearOff.SeuNum_Bol
                End If
                ' If the tear-off ever returned Nothing, the field would stay Nothing and the next
                ' read would call the tear-off again rather than caching the empty result.
                Return Me._SeuNum_Bol_J
            End Get
        End Property
        Public ReadOnly Property Banco_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Banco_Bol_J Is Nothing) Then
                    ' Per clause, Banco_Bol reaches the tear-off once; later reads are just a
                    ' field test and a return, with no dictionary access.
                    Me._Banco_Bol_J = TearOff.Banco_Bol
                End If
                Return Me._Banco_Bol_J
            End Get
        End Property
        Public ReadOnly Property DataEmis_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._DataEmis_Bol_J Is Nothing) Then
                    ' Example: clause A reads DataEmis_Bol and caches condition X. Clause B on the
                    ' same JoinParameter reads it next, and once X is registered under
                    ' "DataEmis_Bol", B's tear-off finds it and B caches X too.
                    Me._DataEmis_Bol_J = TearOff.DataEmis_Bol
                End If
                Return Me._DataEmis_Bol_J
            End Get
        End Property
        Public ReadOnly Property DataGera_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._DataGera_Bol_J Is Nothing) Then
                    ' Each cached field belongs to one JoinClause instance, so a second clause
                    ' over the same JoinParameter keeps its own field but fills it from the same
                    ' dictionary entry.
                    Me._DataGera_Bol_J = TearOff.DataGera_Bol
                End If
                Return Me._DataGera_Bol_J
            End Get
        End Property
        Public ReadOnly Property NumArq_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._NumArq_Bol_J Is Nothing) Then
                    ' Example: on the first NumArq_Bol read of a fresh clause, TearOff creates the
                    ' tear-off, the tear-off misses the key and builds a condition, and this field
                    ' stores it; a second read returns the field directly.
                    Me._NumArq_Bol_J = TearOff.NumArq_Bol
                End If
                Return Me._NumArq_Bol_J
            End Get
        End Property
        Public ReadOnly Property LocalPgto_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._LocalPgto_Bol_J Is Nothing) Then
                    Me._LocalPgto_Bol_J = TearOff.LocalPgto_Bol
                End If
                Return Me._LocalPgto_Bol_J
            End Get
        End Property
        Public ReadOnly Property NumDoc_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._NumDoc_Bol_J Is Nothing) Then
                    ' This object differs from what AddJoinCondition(Me, p) returns for p named
                    ' "@NumDoc_Bol". That call's key carries this clause's JoinedAlias in
                    ' brackets, so it gets a separate condition.
                    Me._NumDoc_Bol_J = TearOff.NumDoc_Bol
                End If
                Return Me._NumDoc_Bol_J
            End Get
        End Property
        Public ReadOnly Property Aceite_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Aceite_Bol_J Is Nothing) Then
                    Me._Aceite_Bol_J = TearOff.Aceite_Bol
                End If
                Return Me._Aceite_Bol_J
            End Get
        End Property
        Public ReadOnly Property Especie_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Especie_Bol_J Is Nothing) Then
                    ' The field is filled from TearOff, and TearOff is built over _joinparameter,
                    ' so the value cached here comes from the JoinParameter this clause holds.
                    Me._Especie_Bol_J = TearOff.Especie_Bol
                End If
                Return Me._Especie_Bol_J
            End Get
        End Property
        Public ReadOnly Property Carteira_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Carteira_Bol_J Is Nothing) Then
                    Me._Carteira_Bol_J = TearOff.Carteira_Bol
                End If
                Return Me._Carteira_Bol_J
            End Get
        End Property
        Public ReadOnly Property EspecieDoc_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._EspecieDoc_Bol_J Is Nothing) Then
                    ' Example: EspecieDoc_Bol is read here first and cached. A later
                    ' AddJoinCondition(Nothing, p) with p.Name "@EspecieDoc_Bol" finds the bare
                    ' key registered by that read and returns the same condition, ignoring its own
                    ' Operand.
                    Me._EspecieDoc_Bol_J = TearOff.EspecieDoc_Bol
                End If
                Return Me._EspecieDoc_Bol_J
            End Get
        End Property
        Public ReadOnly Property AgCodCed_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._AgCodCed_Bol_J Is Nothing) Then
                    Me._AgCodCed_Bol_J = TearOff.AgCodCed_Bol
                End If
                Return Me._AgCodCed_Bol_J
            End Get
        End Property
        Public ReadOnly Property NossoNum_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._NossoNum_Bol_J Is Nothing) Then
                    ' Nothing here resets the field, so clearing or rebuilding the JoinParameter's
                    ' conditions does not reset this property; it keeps handing out the old
                    ' condition.
                    Me._NossoNum_Bol_J = TearOff.NossoNum_Bol
                End If
                Return Me._NossoNum_Bol_J
            End Get
        End Property
        Public ReadOnly Property ValDesconto_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._ValDesconto_Bol_J Is Nothing) Then
                    Me._ValDesconto_Bol_J = TearOff.ValDesconto_Bol
                End If
                Return Me._ValDesconto_Bol_J
            End Get
        End Property
        Public ReadOnly Property ValDeducao_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._ValDeducao_Bol_J Is Nothing) Then
                    Me._ValDeducao_Bol_J = TearOff.ValDeducao_Bol
                End If
                Return Me._ValDeducao_Bol_J
            End Get
        End Property
        Public ReadOnly Property ValMoraMulta_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._ValMoraMulta_Bol_J Is Nothing) Then
                    Me._ValMoraMulta_Bol_J = TearOff.ValMoraMulta_Bol
                End If
                Return Me._ValMoraMulta_Bol_J
            End Get
        End Property
        Public ReadOnly Property ValAcrescimo_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._ValAcrescimo_Bol_J Is Nothing) Then
                    Me._ValAcrescimo_Bol_J = TearOff.ValAcrescimo_Bol
                End If
                Return Me._ValAcrescimo_Bol_J
            End Get
        End Property
        Public ReadOnly Property ValCobrado_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._ValCobrado_Bol_J Is Nothing) Then
                    Me._ValCobrado_Bol_J = TearOff.ValCobrado_Bol
                End If
                Return Me._ValCobrado_Bol_J
            End Get
        End Property
        Public ReadOnly Property ValDoc_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._ValDoc_Bol_J Is Nothing) Then
                    ' A caller that needs the live dictionary entry instead of the cached one can
                    ' read TearOff.ValDoc_Bol directly, which repeats the lookup on each read.
                    Me._ValDoc_Bol_J = TearOff.ValDoc_Bol
                End If
                Return Me._ValDoc_Bol_J
            End Get
        End Property
        Public ReadOnly Property Instrucao_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Instrucao_Bol_J Is Nothing) Then
                    Me._Instrucao_Bol_J = TearOff.Instrucao_Bol
                End If
                Return Me._Instrucao_Bol_J
            End Get
        End Property
        Public ReadOnly Property CampoLivre_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._CampoLivre_Bol_J Is Nothing) Then
                    ' The cache is per clause and per column: filling this field leaves every
                    ' other field of the clause at Nothing until its own property is read.
                    Me._CampoLivre_Bol_J = TearOff.CampoLivre_Bol
                End If
                Return Me._CampoLivre_Bol_J
            End Get
        End Property
        Public ReadOnly Property DataCorrecao_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._DataCorrecao_Bol_J Is Nothing) Then
                    Me._DataCorrecao_Bol_J = TearOff.DataCorrecao_Bol
                End If
                Return Me._DataCorrecao_Bol_J
            End Get
        End Property
        Public ReadOnly Property UsoBanco_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._UsoBanco_Bol_J Is Nothing) Then
                    Me._UsoBanco_Bol_J = TearOff.UsoBanco_Bol
                End If
                Return Me._UsoBanco_Bol_J
            End Get
        End Property
        Public ReadOnly Property ClienteVen_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._ClienteVen_Bol_J Is Nothing) Then
                    Me._ClienteVen_Bol_J = TearOff.ClienteVen_Bol
                End If
                Return Me._ClienteVen_Bol_J
            End Get
        End Property
        ''' <summary>
        ''' Unlike most columns above, this property name and its cached field end in "_bol" with a
        ''' lower-case b. Any key derived from it must keep that exact spelling.
        ''' </summary>
        Public ReadOnly Property DataVenc_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._DataVenc_bol_J Is Nothing) Then
                    ' VB binds member names without regard to case, so writing _bol or _Bol in
                    ' this reference makes no difference to which tear-off member is called.
                    Me._DataVenc_bol_J = TearOff.DataVenc_bol
                End If
                Return Me._DataVenc_bol_J
            End Get
        End Property
        Public ReadOnly Property ValDiaAtraso_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._ValDiaAtraso_Bol_J Is Nothing) Then
                    Me._ValDiaAtraso_Bol_J = TearOff.ValDiaAtraso_Bol
                End If
                Return Me._ValDiaAtraso_Bol_J
            End Get
        End Property
        Public ReadOnly Property ValMultaAtraso_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._ValMultaAtraso_Bol_J Is Nothing) Then
                    Me._ValMultaAtraso_Bol_J = TearOff.ValMultaAtraso_Bol
                End If
                Return Me._ValMultaAtraso_Bol_J
            End Get
        End Property
        Public ReadOnly Property Empresa_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Empresa_bol_J Is Nothing) Then
                    ' Empresa_bol and EmpresaPcb_bol further down are separate properties with
                    ' separate cached fields; reading one never fills the other's cache.
                    Me._Empresa_bol_J = TearOff.Empresa_bol
                End If
                Return Me._Empresa_bol_J
            End Get
        End Property
        Public ReadOnly Property ContaBanco_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._ContaBanco_bol_J Is Nothing) Then
                    Me._ContaBanco_bol_J = TearOff.ContaBanco_bol
                End If
                Return Me._ContaBanco_bol_J
            End Get
        End Property
        Public ReadOnly Property BoletoParcial_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._BoletoParcial_bol_J Is Nothing) Then
                    ' When nothing reads BoletoParcial_bol, no tear-off lookup for it happens
                    ' through this property and its field stays Nothing.
                    Me._BoletoParcial_bol_J = TearOff.BoletoParcial_bol
                End If
                Return Me._BoletoParcial_bol_J
            End Get
        End Property
        Public ReadOnly Property InstrucaoImp_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._InstrucaoImp_bol_J Is Nothing) Then
                    Me._InstrucaoImp_bol_J = TearOff.InstrucaoImp_bol
                End If
                Return Me._InstrucaoImp_bol_J
            End Get
        End Property
        Public ReadOnly Property LinhaDigitavel_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._LinhaDigitavel_Bol_J Is Nothing) Then
                    Me._LinhaDigitavel_Bol_J = TearOff.LinhaDigitavel_Bol
                End If
                Return Me._LinhaDigitavel_Bol_J
            End Get
        End Property
        Public ReadOnly Property DataAlt_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._DataAlt_Bol_J Is Nothing) Then
                    Me._DataAlt_Bol_J = TearOff.DataAlt_Bol
                End If
                Return Me._DataAlt_Bol_J
            End Get
        End Property
        Public ReadOnly Property CedenteRemessa_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._CedenteRemessa_bol_J Is Nothing) Then
                    Me._CedenteRemessa_bol_J = TearOff.CedenteRemessa_bol
                End If
                Return Me._CedenteRemessa_bol_J
            End Get
        End Property
        Public ReadOnly Property EnviaPorEmail_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._EnviaPorEmail_bol_J Is Nothing) Then
                    Me._EnviaPorEmail_bol_J = TearOff.EnviaPorEmail_bol
                End If
                Return Me._EnviaPorEmail_bol_J
            End Get
        End Property
        Public ReadOnly Property DataEnvioPorEmail_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._DataEnvioPorEmail_bol_J Is Nothing) Then
                    Me._DataEnvioPorEmail_bol_J = TearOff.DataEnvioPorEmail_bol
                End If
                Return Me._DataEnvioPorEmail_bol_J
            End Get
        End Property
        Public ReadOnly Property TipoCobranca_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._TipoCobranca_bol_J Is Nothing) Then
                    Me._TipoCobranca_bol_J = TearOff.TipoCobranca_bol
                End If
                Return Me._TipoCobranca_bol_J
            End Get
        End Property
        Public ReadOnly Property DataReenvioPorEmail_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._DataReenvioPorEmail_bol_J Is Nothing) Then
                    ' This property tests and fills its own field, _DataReenvioPorEmail_bol_J, not
                    ' the one used by DataEnvioPorEmail_bol. Copying a neighbouring getter without
                    ' renaming the field would make two properties share one cache and return the
                    ' same condition.
                    Me._DataReenvioPorEmail_bol_J = TearOff.DataReenvioPorEmail_bol
                End If
                Return Me._DataReenvioPorEmail_bol_J
            End Get
        End Property
        Public ReadOnly Property EmpresaPcb_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._EmpresaPcb_bol_J Is Nothing) Then
                    Me._EmpresaPcb_bol_J = TearOff.EmpresaPcb_bol
                End If
                Return Me._EmpresaPcb_bol_J
            End Get
        End Property
        Public ReadOnly Property NumPcb_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._NumPcb_bol_J Is Nothing) Then
                    Me._NumPcb_bol_J = TearOff.NumPcb_bol
                End If
                Return Me._NumPcb_bol_J
            End Get
        End Property
        Public ReadOnly Property Origem_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Origem_bol_J Is Nothing) Then
                    ' Origem_bol and OrigemBoleto_bol further down are separate properties; their
                    ' fields _Origem_bol_J and _OrigemBoleto_bol_J must not be swapped when
                    ' editing either getter.
                    Me._Origem_bol_J = TearOff.Origem_bol
                End If
                Return Me._Origem_bol_J
            End Get
        End Property
        Public ReadOnly Property Agencia_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Agencia_bol_J Is Nothing) Then
                    Me._Agencia_bol_J = TearOff.Agencia_bol
                End If
                Return Me._Agencia_bol_J
            End Get
        End Property
        Public ReadOnly Property Convenio_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Convenio_bol_J Is Nothing) Then
                    Me._Convenio_bol_J = TearOff.Convenio_bol
                End If
                Return Me._Convenio_bol_J
            End Get
        End Property
        Public ReadOnly Property TipoInsc_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._TipoInsc_bol_J Is Nothing) Then
                    Me._TipoInsc_bol_J = TearOff.TipoInsc_bol
                End If
                Return Me._TipoInsc_bol_J
            End Get
        End Property
        Public ReadOnly Property CGC_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._CGC_bol_J Is Nothing) Then
                    Me._CGC_bol_J = TearOff.CGC_bol
                End If
                Return Me._CGC_bol_J
            End Get
        End Property
        Public ReadOnly Property RegistroOnLine_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._RegistroOnLine_Bol_J Is Nothing) Then
                    ' RegistroOnLine_Bol keeps _Bol with a capital B among mostly _bol neighbours,
                    ' and its field carries the same spelling.
                    Me._RegistroOnLine_Bol_J = TearOff.RegistroOnLine_Bol
                End If
                Return Me._RegistroOnLine_Bol_J
            End Get
        End Property
        Public ReadOnly Property OrigemBoleto_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._OrigemBoleto_bol_J Is Nothing) Then
                    Me._OrigemBoleto_bol_J = TearOff.OrigemBoleto_bol
                End If
                Return Me._OrigemBoleto_bol_J
            End Get
        End Property
        Public ReadOnly Property Ididc_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._Ididc_bol_J Is Nothing) Then
                    Me._Ididc_bol_J = TearOff.Ididc_bol
                End If
                Return Me._Ididc_bol_J
            End Get
        End Property
        Public ReadOnly Property BoletoBase64_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._BoletoBase64_bol_J Is Nothing) Then
                    Me._BoletoBase64_bol_J = TearOff.BoletoBase64_bol
                End If
                Return Me._BoletoBase64_bol_J
            End Get
        End Property
        Public ReadOnly Property IdUnicoIntermediario_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._IdUnicoIntermediario_bol_J Is Nothing) Then
                    Me._IdUnicoIntermediario_bol_J = TearOff.IdUnicoIntermediario_bol
                End If
                Return Me._IdUnicoIntermediario_bol_J
            End Get
        End Property
        Public ReadOnly Property CodigoDeBarras_Bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._CodigoDeBarras_Bol_J Is Nothing) Then
                    Me._CodigoDeBarras_Bol_J = TearOff.CodigoDeBarras_Bol
                End If
                Return Me._CodigoDeBarras_Bol_J
            End Get
        End Property
        Public ReadOnly Property IdUnicoCancelamento_bol() As Talledex.UAU.DAL.JoinCondition
            Get
                If (Me._IdUnicoCancelamento_bol_J Is Nothing) Then
                    ' IdUnicoCancelamento_bol is the last cached column. A new column needs a
                    ' property here, a field in the list below and a matching TearOff member, or
                    ' this pattern breaks.
                    Me._IdUnicoCancelamento_bol_J = TearOff.IdUnicoCancelamento_bol
                End If
                Return Me._IdUnicoCancelamento_bol_J
            End Get
        End Property

        ''' <summary>
        ''' The clause never creates a JoinParameter itself. Whoever constructs it chooses the
        ''' dictionary and JoinedAlias, and clauses built on the same JoinParameter share every
        ''' condition in it.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            ' A Nothing argument is stored without a check. TearOff still builds, but the first
            ' column read or AddJoinCondition call then throws NullReferenceException.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Public, so callers can skip the clause-level caches and read the dictionary-backed
        ''' getters directly; the two agree only while the dictionary entry stays the one first
        ''' cached.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' Created at most once per clause while _tearOff stays set, and every clause-level
                ' column property goes through this one instance.
                If _tearOff Is Nothing Then
                    ' The tear-off receives the current _joinparameter reference at this moment,
                    ' so it keeps working on that JoinParameter even if the field were later
                    ' pointed elsewhere.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                ' Returns the stored instance, so the clause-level properties and any outside
                ' caller reading TearOff all work through the same tear-off and its single _clause
                ' reference.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Starts as Nothing, the signal SeuNum_Bol checks before calling the tear-off; the
        ''' explicit initializer gives the same value a reference field has by default.
        ''' </summary>
        Private _SeuNum_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' Paired with Banco_Bol, which tests and fills it; these fields fill independently, in
        ''' whatever order their properties are read.
        ''' </summary>
        Private _Banco_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataEmis_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataGera_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumArq_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _LocalPgto_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumDoc_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Aceite_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Especie_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Carteira_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _EspecieDoc_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AgCodCed_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NossoNum_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValDesconto_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValDeducao_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValMoraMulta_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValAcrescimo_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValCobrado_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValDoc_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Instrucao_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CampoLivre_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCorrecao_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsoBanco_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ClienteVen_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' Lower-case bol, as in the DataVenc_bol property that tests and fills it.
        ''' </summary>
        Private _DataVenc_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValDiaAtraso_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValMultaAtraso_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Empresa_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ContaBanco_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _BoletoParcial_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _InstrucaoImp_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _LinhaDigitavel_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAlt_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CedenteRemessa_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _EnviaPorEmail_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataEnvioPorEmail_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoCobranca_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataReenvioPorEmail_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _EmpresaPcb_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumPcb_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Origem_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Agencia_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Convenio_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoInsc_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CGC_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _RegistroOnLine_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _OrigemBoleto_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Ididc_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _BoletoBase64_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _IdUnicoIntermediario_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodigoDeBarras_Bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' Last of the per-column caches; the list has one field for each clause-level property
        ''' from SeuNum_Bol down to IdUnicoCancelamento_bol.
        ''' </summary>
        Private _IdUnicoCancelamento_bol_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' The one JoinParameter behind this clause. AddJoinCondition reads its JoinConditions and
        ''' the tear-off is built over it. Other clauses read its JoinedAlias when this clause is
        ''' passed to them as FromJoinClause.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' Stays Nothing until TearOff is first read, so a clause that only uses AddJoinCondition
        ''' never creates one.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class
#End Region

End Class
