' Exposes the Boleto columns as join conditions and gives access to joined clauses by alias. Each
' read-only property of the nested tear-off class looks up a condition by column name in the
' JoinConditions collection of the shared _clause. Only on the first read does it build one from
' the matching Parameters member with the Equal operand and register it through AddJoinCondition,
' so repeated reads hand back the same stored object. JoinsProxy sits on the inherited list of
' join parameters and wraps the entry found for an alias in a fresh JoinClause, returning Nothing
' when the alias is absent. Option Strict On forces every conversion in the file to be explicit,
' so the collection's indexer must already yield a JoinCondition for the getters to compile.
Option Compare Binary
Option Explicit On
Option Strict On

Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _Boleto
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

#Region "TearOff's"
        Partial Public Class TearOffJoinParameter

#Region "JoinParameter TearOff's"

            ''' <summary>
            ''' Join condition for the ClienteVen_Bol column. Reading the property is enough to
            ''' register it on the clause, so touching it while building a query adds an entry even
            ''' if nothing else is done with it.
            ''' </summary>
            Public ReadOnly Property ClienteVen_Bol() As JoinCondition
                Get
                    ' Worked trace: with an empty JoinConditions collection, the first read finds
                    ' no "ClienteVen_Bol" key, then creates, adds and returns the condition. A
                    ' second read takes the Else branch and returns that stored object, so
                    ' anything set through the first reference is seen through the second.
                    If Not Me._clause.JoinConditions.ContainsKey("ClienteVen_Bol") Then
                        ' Arguments are the same literal used as the lookup key, the Parameters
                        ' member of the same name, the Equal operand, False, Nothing and the
                        ' string "Boleto". Keep this literal identical to the ones given to
                        ' ContainsKey and the indexer, because those lookups are what let later
                        ' reads reuse this condition.
                        Dim p As JoinCondition = New JoinCondition("ClienteVen_Bol", Parameters.ClienteVen_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        ' Registration happens before the return, so the caller receives a
                        ' condition that is already part of the clause; no path returns an
                        ' unregistered instance.
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        ' Reached only after ContainsKey has confirmed the key, so the indexer
                        ' returns the condition created on an earlier read.
                        Return Me._clause.JoinConditions("ClienteVen_Bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same create-once pattern. The operand is chosen only when the condition is first
            ''' created, so a later read never resets an existing condition to Equal.
            ''' </summary>
            Public ReadOnly Property DataVenc_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("DataVenc_bol") Then
                        Dim p As JoinCondition = New JoinCondition("DataVenc_bol", Parameters.DataVenc_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("DataVenc_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' As in every getter here, the condition is bound to the Parameters member of the same
            ''' name. A new column therefore needs both that member and a getter whose three name
            ''' literals agree.
            ''' </summary>
            Public ReadOnly Property ValDiaAtraso_Bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("ValDiaAtraso_Bol") Then
                        Dim p As JoinCondition = New JoinCondition("ValDiaAtraso_Bol", Parameters.ValDiaAtraso_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("ValDiaAtraso_Bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Nothing is created until this getter runs, so a query that never reads
            ''' ValMultaAtraso_Bol leaves JoinConditions without this key.
            ''' </summary>
            Public ReadOnly Property ValMultaAtraso_Bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("ValMultaAtraso_Bol") Then
                        Dim p As JoinCondition = New JoinCondition("ValMultaAtraso_Bol", Parameters.ValMultaAtraso_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("ValMultaAtraso_Bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Every getter in this class reaches the collection through Me._clause, so they all
            ''' add to and read from one shared collection.
            ''' </summary>
            Public ReadOnly Property Empresa_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("Empresa_bol") Then
                        Dim p As JoinCondition = New JoinCondition("Empresa_bol", Parameters.Empresa_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("Empresa_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This getter cannot cause a duplicate registration, because it calls AddJoinCondition
            ''' only when the key is absent.
            ''' </summary>
            Public ReadOnly Property ContaBanco_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("ContaBanco_bol") Then
                        Dim p As JoinCondition = New JoinCondition("ContaBanco_bol", Parameters.ContaBanco_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("ContaBanco_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The False and Nothing arguments are the same in every getter here; only the name
            ''' literal and the Parameters member differ from one property to the next.
            ''' </summary>
            Public ReadOnly Property BoletoParcial_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("BoletoParcial_bol") Then
                        Dim p As JoinCondition = New JoinCondition("BoletoParcial_bol", Parameters.BoletoParcial_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("BoletoParcial_bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property InstrucaoImp_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("InstrucaoImp_bol") Then
                        Dim p As JoinCondition = New JoinCondition("InstrucaoImp_bol", Parameters.InstrucaoImp_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("InstrucaoImp_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The literal ends in "_Bol" with a capital B, unlike most names here. Keep that exact
            ''' spelling in all three places so the check, the creation and the indexer use the same
            ''' key.
            ''' </summary>
            Public ReadOnly Property LinhaDigitavel_Bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("LinhaDigitavel_Bol") Then
                        Dim p As JoinCondition = New JoinCondition("LinhaDigitavel_Bol", Parameters.LinhaDigitavel_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("LinhaDigitavel_Bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAlt_Bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("DataAlt_Bol") Then
                        Dim p As JoinCondition = New JoinCondition("DataAlt_Bol", Parameters.DataAlt_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("DataAlt_Bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The Else branch does not compare the stored condition with the settings below. A
            ''' condition already added under this key by other code is returned unchanged.
            ''' </summary>
            Public ReadOnly Property CedenteRemessa_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("CedenteRemessa_bol") Then
                        Dim p As JoinCondition = New JoinCondition("CedenteRemessa_bol", Parameters.CedenteRemessa_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("CedenteRemessa_bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property EnviaPorEmail_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("EnviaPorEmail_bol") Then
                        Dim p As JoinCondition = New JoinCondition("EnviaPorEmail_bol", Parameters.EnviaPorEmail_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("EnviaPorEmail_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DataEnvioPorEmail_bol and DataReenvioPorEmail_bol produce two separate conditions
            ''' under two keys; keys are per column, so reading one never replaces the other.
            ''' </summary>
            Public ReadOnly Property DataEnvioPorEmail_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("DataEnvioPorEmail_bol") Then
                        Dim p As JoinCondition = New JoinCondition("DataEnvioPorEmail_bol", Parameters.DataEnvioPorEmail_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("DataEnvioPorEmail_bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoCobranca_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("TipoCobranca_bol") Then
                        Dim p As JoinCondition = New JoinCondition("TipoCobranca_bol", Parameters.TipoCobranca_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("TipoCobranca_bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property DataReenvioPorEmail_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("DataReenvioPorEmail_bol") Then
                        Dim p As JoinCondition = New JoinCondition("DataReenvioPorEmail_bol", Parameters.DataReenvioPorEmail_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("DataReenvioPorEmail_bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpresaPcb_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("EmpresaPcb_bol") Then
                        Dim p As JoinCondition = New JoinCondition("EmpresaPcb_bol", Parameters.EmpresaPcb_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("EmpresaPcb_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' EmpresaPcb_bol and NumPcb_bol are independent entries. Reading one does not create
            ''' the other, so code that needs both must read both.
            ''' </summary>
            Public ReadOnly Property NumPcb_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("NumPcb_bol") Then
                        Dim p As JoinCondition = New JoinCondition("NumPcb_bol", Parameters.NumPcb_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("NumPcb_bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property Origem_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("Origem_bol") Then
                        Dim p As JoinCondition = New JoinCondition("Origem_bol", Parameters.Origem_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("Origem_bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property Agencia_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("Agencia_bol") Then
                        Dim p As JoinCondition = New JoinCondition("Agencia_bol", Parameters.Agencia_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("Agencia_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' These getters never remove entries. Once created, the Convenio_bol condition stays
            ''' in the collection unless other code removes it.
            ''' </summary>
            Public ReadOnly Property Convenio_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("Convenio_bol") Then
                        Dim p As JoinCondition = New JoinCondition("Convenio_bol", Parameters.Convenio_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("Convenio_bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoInsc_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("TipoInsc_bol") Then
                        Dim p As JoinCondition = New JoinCondition("TipoInsc_bol", Parameters.TipoInsc_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("TipoInsc_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The order of first reads decides the order of AddJoinCondition calls. For example,
            ''' reading CGC_bol and then TipoInsc_bol adds CGC_bol first; later reads of either make
            ''' no further calls.
            ''' </summary>
            Public ReadOnly Property CGC_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("CGC_bol") Then
                        Dim p As JoinCondition = New JoinCondition("CGC_bol", Parameters.CGC_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("CGC_bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property RegistroOnLine_Bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("RegistroOnLine_Bol") Then
                        Dim p As JoinCondition = New JoinCondition("RegistroOnLine_Bol", Parameters.RegistroOnLine_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("RegistroOnLine_Bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property OrigemBoleto_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("OrigemBoleto_bol") Then
                        Dim p As JoinCondition = New JoinCondition("OrigemBoleto_bol", Parameters.OrigemBoleto_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("OrigemBoleto_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The name is used verbatim as the key, the constructor literal and the Parameters
            ''' member.
            ''' </summary>
            Public ReadOnly Property Ididc_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("Ididc_bol") Then
                        Dim p As JoinCondition = New JoinCondition("Ididc_bol", Parameters.Ididc_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("Ididc_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Follows the same check, create, add and return sequence, so any number of reads
            ''' leaves exactly one entry under "BoletoBase64_bol".
            ''' </summary>
            Public ReadOnly Property BoletoBase64_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("BoletoBase64_bol") Then
                        Dim p As JoinCondition = New JoinCondition("BoletoBase64_bol", Parameters.BoletoBase64_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("BoletoBase64_bol")
                    End If
                End Get
            End Property

            Public ReadOnly Property IdUnicoIntermediario_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("IdUnicoIntermediario_bol") Then
                        Dim p As JoinCondition = New JoinCondition("IdUnicoIntermediario_bol", Parameters.IdUnicoIntermediario_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("IdUnicoIntermediario_bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Another name ending in capital "_Bol"; renaming it means changing the literal in all
            ''' three places and the Parameters member together.
            ''' </summary>
            Public ReadOnly Property CodigoDeBarras_Bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("CodigoDeBarras_Bol") Then
                        Dim p As JoinCondition = New JoinCondition("CodigoDeBarras_Bol", Parameters.CodigoDeBarras_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("CodigoDeBarras_Bol")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Last getter of the tear-off. Any getter added after it must keep the same shape so
            ''' that repeated reads stay idempotent.
            ''' </summary>
            Public ReadOnly Property IdUnicoCancelamento_bol() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("IdUnicoCancelamento_bol") Then
                        Dim p As JoinCondition = New JoinCondition("IdUnicoCancelamento_bol", Parameters.IdUnicoCancelamento_bol, "", WhereParameter.Operand.Equal, False, Nothing, "Boleto")
                        Me._clause.AddJoinCondition(p)
                        Return p
                    Else
                        Return Me._clause.JoinConditions("IdUnicoCancelamento_bol")
                    End If
                End Get
            End Property

#End Region

        End Class

#End Region

    End Class

#End Region

#Region "JoinProxy"
    ''' <summary>
    ''' Hidden from COM clients, so this proxy type is not exposed through COM interop.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Shadows replaces the inherited default indexer with one typed as JoinClause, so
        ''' proxy(alias) yields the wrapper. Code holding the object as ListJoinsParameter still
        ''' reaches the base Item instead.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' Contains guards the base lookup, so an unknown alias produces Nothing rather
                ' than a call to MyBase.Item. Callers must test the result before using it.
                If Me.Contains(JoinedAlias) Then
                    ' MyBase.Item reaches the inherited indexer and avoids recursing into this
                    ' shadowing property. A new JoinClause is built on each call, so two reads of
                    ' the same alias give two distinct wrappers around what the base indexer
                    ' returns.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

End Class
