' Builds and hands out reusable join conditions, one per column of the ApuracaoIRPJCSLL table, so
' that callers can describe how that table is joined in a query. The nested tear-off class wraps a
' JoinParameter and, for each column, looks up a JoinCondition keyed by the column name in that
' parameter's JoinConditions, creating and registering one with an Equal operand the first time it
' is asked for. The JoinClause properties sit in front of the tear-off and cache in a private
' field the condition they get back, so later reads skip the dictionary lookup. A condition, once
' created, lives in the JoinParameter, and every later read through either layer returns that same
' object, so changes a caller makes to it reach the join being built. The wrapped JoinParameter
' has to be supplied before any property is read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ApuracaoIRPJCSLL
    Inherits SqlClientEntity

#Region "Classes Private - Where e Join Clause"
#Region "Join Clause"

    Partial Public Class JoinClause

#Region "TearOff's class"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' Keeps the JoinParameter whose JoinConditions every getter below reads and adds to;
            ''' the tear-off holds no conditions of its own. If Nothing is passed, nothing fails
            ''' here, but the first property read throws a NullReferenceException when it reaches
            ''' Me._clause.JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' This is the only assignment of _clause in this class, so one tear-off instance
                ' stays bound to one JoinParameter for its whole life.
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Get-or-create: a first read finds no "Num_aic" key, builds an Equal condition on
            ''' that column, adds it to the clause and returns it, and a later read returns the
            ''' stored instance. Two reads therefore give back one object and leave one entry in the
            ''' clause, not two.
            ''' </summary>
            Public ReadOnly Property Num_aic() As JoinCondition
                Get
                    ' Both branches assign where, so the getter returns Nothing only if the
                    ' dictionary itself holds Nothing under this key.
                    Dim where As JoinCondition = Nothing
                    ' The key tested here is the same literal passed as the first JoinCondition
                    ' argument below. When a column is renamed, keep the two strings in step, or
                    ' later reads will miss the stored condition and try to build another one.
                    If Me._clause.JoinConditions.ContainsKey("Num_aic") Then
                        where = Me._clause.JoinConditions("Num_aic")
                    Else
                        ' The arguments are the column name, the matching entry from
                        ' _ApuracaoIRPJCSLL.Parameters, an empty string, the Equal operand, False,
                        ' Nothing and the table name "ApuracaoIRPJCSLL". Every getter in this
                        ' class passes these same fixed values and changes only the column.
                        where = New JoinCondition("Num_aic", _ApuracaoIRPJCSLL.Parameters.Num_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        ' The new condition is registered in the shared JoinParameter before it is
                        ' returned, so it takes part in the join even if the caller sets nothing
                        ' on it.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' The object returned is the one the clause holds, not a copy, so setting
                    ' values on it through the caller changes the join directly.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create rule as Num_aic, applied to Empresa_aic and bound to
            ''' _ApuracaoIRPJCSLL.Parameters.Empresa_aic. It compares by equality unless the caller
            ''' changes the returned condition.
            ''' </summary>
            Public ReadOnly Property Empresa_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Empresa_aic") Then
                        where = Me._clause.JoinConditions("Empresa_aic")
                    Else
                        ' The table name argument is the same "ApuracaoIRPJCSLL" literal used by
                        ' every getter here, which ties each column condition to this table's side
                        ' of the join.
                        where = New JoinCondition("Empresa_aic", _ApuracaoIRPJCSLL.Parameters.Empresa_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for Ano_aic: reading it twice in a row adds one condition to the
            ''' clause and returns the same instance both times.
            ''' </summary>
            Public ReadOnly Property Ano_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Ano_aic") Then
                        where = Me._clause.JoinConditions("Ano_aic")
                    Else
                        where = New JoinCondition("Ano_aic", _ApuracaoIRPJCSLL.Parameters.Ano_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for Periodo_aic. Together with Num_aic, Empresa_aic and Ano_aic, this
            ''' is one of the columns a caller can combine into a multi-column join, each column
            ''' adding its own entry to the same JoinParameter.
            ''' </summary>
            Public ReadOnly Property Periodo_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Periodo_aic") Then
                        where = Me._clause.JoinConditions("Periodo_aic")
                    Else
                        where = New JoinCondition("Periodo_aic", _ApuracaoIRPJCSLL.Parameters.Periodo_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValTotRecOperacional_aic; the dictionary key, the condition name
            ''' and the Parameters member all carry this exact spelling.
            ''' </summary>
            Public ReadOnly Property ValTotRecOperacional_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValTotRecOperacional_aic") Then
                        where = Me._clause.JoinConditions("ValTotRecOperacional_aic")
                    Else
                        where = New JoinCondition("ValTotRecOperacional_aic", _ApuracaoIRPJCSLL.Parameters.ValTotRecOperacional_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValTotRecFinanceira_aic. A condition built here starts with the
            ''' default Equal operand, and the getter makes no further changes to it.
            ''' </summary>
            Public ReadOnly Property ValTotRecFinanceira_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValTotRecFinanceira_aic") Then
                        where = Me._clause.JoinConditions("ValTotRecFinanceira_aic")
                    Else
                        where = New JoinCondition("ValTotRecFinanceira_aic", _ApuracaoIRPJCSLL.Parameters.ValTotRecFinanceira_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValTotOutrasReceitas_aic; an existing entry under this key is
            ''' returned as it is, including any operand the caller set on it earlier.
            ''' </summary>
            Public ReadOnly Property ValTotOutrasReceitas_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValTotOutrasReceitas_aic") Then
                        where = Me._clause.JoinConditions("ValTotOutrasReceitas_aic")
                    Else
                        where = New JoinCondition("ValTotOutrasReceitas_aic", _ApuracaoIRPJCSLL.Parameters.ValTotOutrasReceitas_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValTotBaseIRPJ_aic, keyed by the column name in the wrapped
            ''' clause's JoinConditions.
            ''' </summary>
            Public ReadOnly Property ValTotBaseIRPJ_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValTotBaseIRPJ_aic") Then
                        where = Me._clause.JoinConditions("ValTotBaseIRPJ_aic")
                    Else
                        where = New JoinCondition("ValTotBaseIRPJ_aic", _ApuracaoIRPJCSLL.Parameters.ValTotBaseIRPJ_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for PorcAliqIRPJ_aic; the getter does no checking of its own on the
            ''' column's values, which stay with whatever consumes the JoinParameter.
            ''' </summary>
            Public ReadOnly Property PorcAliqIRPJ_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("PorcAliqIRPJ_aic") Then
                        where = Me._clause.JoinConditions("PorcAliqIRPJ_aic")
                    Else
                        where = New JoinCondition("PorcAliqIRPJ_aic", _ApuracaoIRPJCSLL.Parameters.PorcAliqIRPJ_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValIRPJ_aic, sharing the single wrapped JoinParameter with every
            ''' other property of this tear-off.
            ''' </summary>
            Public ReadOnly Property ValIRPJ_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValIRPJ_aic") Then
                        where = Me._clause.JoinConditions("ValIRPJ_aic")
                    Else
                        where = New JoinCondition("ValIRPJ_aic", _ApuracaoIRPJCSLL.Parameters.ValIRPJ_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for PorcAliqAdicIRPJ_aic, bound to
            ''' _ApuracaoIRPJCSLL.Parameters.PorcAliqAdicIRPJ_aic.
            ''' </summary>
            Public ReadOnly Property PorcAliqAdicIRPJ_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("PorcAliqAdicIRPJ_aic") Then
                        where = Me._clause.JoinConditions("PorcAliqAdicIRPJ_aic")
                    Else
                        where = New JoinCondition("PorcAliqAdicIRPJ_aic", _ApuracaoIRPJCSLL.Parameters.PorcAliqAdicIRPJ_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValLimiteAdicIRPJ_aic. The JoinClause property of the same name
            ''' reads this getter once and keeps the result.
            ''' </summary>
            Public ReadOnly Property ValLimiteAdicIRPJ_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValLimiteAdicIRPJ_aic") Then
                        where = Me._clause.JoinConditions("ValLimiteAdicIRPJ_aic")
                    Else
                        where = New JoinCondition("ValLimiteAdicIRPJ_aic", _ApuracaoIRPJCSLL.Parameters.ValLimiteAdicIRPJ_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValAdicIRPJ_aic. The JoinClause property of the same name calls
            ''' into it the first time it is read.
            ''' </summary>
            Public ReadOnly Property ValAdicIRPJ_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValAdicIRPJ_aic") Then
                        where = Me._clause.JoinConditions("ValAdicIRPJ_aic")
                    Else
                        where = New JoinCondition("ValAdicIRPJ_aic", _ApuracaoIRPJCSLL.Parameters.ValAdicIRPJ_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValTotIRPJ_aic, returning the stored condition once the key
            ''' exists.
            ''' </summary>
            Public ReadOnly Property ValTotIRPJ_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValTotIRPJ_aic") Then
                        where = Me._clause.JoinConditions("ValTotIRPJ_aic")
                    Else
                        where = New JoinCondition("ValTotIRPJ_aic", _ApuracaoIRPJCSLL.Parameters.ValTotIRPJ_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValIRRFretido_aic; note the lower-case "retido" in the key, which
            ''' has to match exactly for the lookup to succeed.
            ''' </summary>
            Public ReadOnly Property ValIRRFretido_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValIRRFretido_aic") Then
                        where = Me._clause.JoinConditions("ValIRRFretido_aic")
                    Else
                        where = New JoinCondition("ValIRRFretido_aic", _ApuracaoIRPJCSLL.Parameters.ValIRRFretido_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValIRPJpagar_aic, again with the key spelled exactly as the column
            ''' name.
            ''' </summary>
            Public ReadOnly Property ValIRPJpagar_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValIRPJpagar_aic") Then
                        where = Me._clause.JoinConditions("ValIRPJpagar_aic")
                    Else
                        where = New JoinCondition("ValIRPJpagar_aic", _ApuracaoIRPJCSLL.Parameters.ValIRPJpagar_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValTotBaseCSLL_aic, the first of this class's getters that name
            ''' CSLL; they follow the same rule as the IRPJ ones.
            ''' </summary>
            Public ReadOnly Property ValTotBaseCSLL_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValTotBaseCSLL_aic") Then
                        where = Me._clause.JoinConditions("ValTotBaseCSLL_aic")
                    Else
                        where = New JoinCondition("ValTotBaseCSLL_aic", _ApuracaoIRPJCSLL.Parameters.ValTotBaseCSLL_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for PorcAliqCSLL_aic, bound to
            ''' _ApuracaoIRPJCSLL.Parameters.PorcAliqCSLL_aic.
            ''' </summary>
            Public ReadOnly Property PorcAliqCSLL_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("PorcAliqCSLL_aic") Then
                        where = Me._clause.JoinConditions("PorcAliqCSLL_aic")
                    Else
                        where = New JoinCondition("PorcAliqCSLL_aic", _ApuracaoIRPJCSLL.Parameters.PorcAliqCSLL_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValCSLL_aic; ValCSLLretida_aic and ValCSLLpagar_aic use their own
            ''' keys, so they do not collide with it.
            ''' </summary>
            Public ReadOnly Property ValCSLL_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValCSLL_aic") Then
                        where = Me._clause.JoinConditions("ValCSLL_aic")
                    Else
                        where = New JoinCondition("ValCSLL_aic", _ApuracaoIRPJCSLL.Parameters.ValCSLL_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValCSLLretida_aic, keyed with lower-case "retida".
            ''' </summary>
            Public ReadOnly Property ValCSLLretida_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValCSLLretida_aic") Then
                        where = Me._clause.JoinConditions("ValCSLLretida_aic")
                    Else
                        where = New JoinCondition("ValCSLLretida_aic", _ApuracaoIRPJCSLL.Parameters.ValCSLLretida_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValCSLLpagar_aic.
            ''' </summary>
            Public ReadOnly Property ValCSLLpagar_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValCSLLpagar_aic") Then
                        where = Me._clause.JoinConditions("ValCSLLpagar_aic")
                    Else
                        where = New JoinCondition("ValCSLLpagar_aic", _ApuracaoIRPJCSLL.Parameters.ValCSLLpagar_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for UsrCad_aic, built with the same Equal default as the value
            ''' columns.
            ''' </summary>
            Public ReadOnly Property UsrCad_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_aic") Then
                        where = Me._clause.JoinConditions("UsrCad_aic")
                    Else
                        where = New JoinCondition("UsrCad_aic", _ApuracaoIRPJCSLL.Parameters.UsrCad_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for DataCad_aic; the getter builds this condition the same way as for
            ''' any other column.
            ''' </summary>
            Public ReadOnly Property DataCad_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataCad_aic") Then
                        where = Me._clause.JoinConditions("DataCad_aic")
                    Else
                        where = New JoinCondition("DataCad_aic", _ApuracaoIRPJCSLL.Parameters.DataCad_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for NumCimpIRPJ_aic.
            ''' </summary>
            Public ReadOnly Property NumCimpIRPJ_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumCimpIRPJ_aic") Then
                        where = Me._clause.JoinConditions("NumCimpIRPJ_aic")
                    Else
                        where = New JoinCondition("NumCimpIRPJ_aic", _ApuracaoIRPJCSLL.Parameters.NumCimpIRPJ_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for NumCimpCSLL_aic, kept under a separate key from NumCimpIRPJ_aic.
            ''' </summary>
            Public ReadOnly Property NumCimpCSLL_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumCimpCSLL_aic") Then
                        where = Me._clause.JoinConditions("NumCimpCSLL_aic")
                    Else
                        where = New JoinCondition("NumCimpCSLL_aic", _ApuracaoIRPJCSLL.Parameters.NumCimpCSLL_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValTotExclusao_aic.
            ''' </summary>
            Public ReadOnly Property ValTotExclusao_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValTotExclusao_aic") Then
                        where = Me._clause.JoinConditions("ValTotExclusao_aic")
                    Else
                        where = New JoinCondition("ValTotExclusao_aic", _ApuracaoIRPJCSLL.Parameters.ValTotExclusao_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValTotCreditoIRPJ_aic.
            ''' </summary>
            Public ReadOnly Property ValTotCreditoIRPJ_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValTotCreditoIRPJ_aic") Then
                        where = Me._clause.JoinConditions("ValTotCreditoIRPJ_aic")
                    Else
                        where = New JoinCondition("ValTotCreditoIRPJ_aic", _ApuracaoIRPJCSLL.Parameters.ValTotCreditoIRPJ_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValTotCreditoCSLL_aic.
            ''' </summary>
            Public ReadOnly Property ValTotCreditoCSLL_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValTotCreditoCSLL_aic") Then
                        where = Me._clause.JoinConditions("ValTotCreditoCSLL_aic")
                    Else
                        where = New JoinCondition("ValTotCreditoCSLL_aic", _ApuracaoIRPJCSLL.Parameters.ValTotCreditoCSLL_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValAcumuladoCreditoIRPJ_aic; a later read returns the object
            ''' created by the first read.
            ''' </summary>
            Public ReadOnly Property ValAcumuladoCreditoIRPJ_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValAcumuladoCreditoIRPJ_aic") Then
                        where = Me._clause.JoinConditions("ValAcumuladoCreditoIRPJ_aic")
                    Else
                        where = New JoinCondition("ValAcumuladoCreditoIRPJ_aic", _ApuracaoIRPJCSLL.Parameters.ValAcumuladoCreditoIRPJ_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create for ValAcumuladoCreditoCSLL_aic, the last get-or-create getter in this
            ''' class.
            ''' </summary>
            Public ReadOnly Property ValAcumuladoCreditoCSLL_aic() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValAcumuladoCreditoCSLL_aic") Then
                        where = Me._clause.JoinConditions("ValAcumuladoCreditoCSLL_aic")
                    Else
                        where = New JoinCondition("ValAcumuladoCreditoCSLL_aic", _ApuracaoIRPJCSLL.Parameters.ValAcumuladoCreditoCSLL_aic, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter that owns the conditions. The tear-off only looks them up and adds
            ''' to them, and it never removes or replaces entries in it.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' A lazy cache over the tear-off: the first read finds the backing field empty, fetches
        ''' the condition through TearOff (which may create and register it) and stores it, and each
        ''' later read returns the stored field without touching the dictionary.
        ''' </summary>
        Public ReadOnly Property ValLimiteAdicIRPJ_aic() As JoinCondition
            Get
                ' The cache is filled only while the field is Nothing, and nothing in these
                ' getters clears it, so the first condition obtained is the one this property
                ' keeps returning.
                If Me._ValLimiteAdicIRPJ_aic_J Is Nothing Then
                    ' The getter assigns the field before it returns it, so the tear-off lookup
                    ' and any creation it triggers happen at most once through this property.
                    _ValLimiteAdicIRPJ_aic_J = TearOff.ValLimiteAdicIRPJ_aic
                End If
                Return Me._ValLimiteAdicIRPJ_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValAdicIRPJ_aic condition, filled from TearOff on first read.
        ''' </summary>
        Public ReadOnly Property ValAdicIRPJ_aic() As JoinCondition
            Get
                If Me._ValAdicIRPJ_aic_J Is Nothing Then
                    _ValAdicIRPJ_aic_J = TearOff.ValAdicIRPJ_aic
                End If
                Return Me._ValAdicIRPJ_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValTotIRPJ_aic condition, following the same first-read fill as
        ''' ValLimiteAdicIRPJ_aic.
        ''' </summary>
        Public ReadOnly Property ValTotIRPJ_aic() As JoinCondition
            Get
                If Me._ValTotIRPJ_aic_J Is Nothing Then
                    _ValTotIRPJ_aic_J = TearOff.ValTotIRPJ_aic
                End If
                Return Me._ValTotIRPJ_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValIRRFretido_aic condition.
        ''' </summary>
        Public ReadOnly Property ValIRRFretido_aic() As JoinCondition
            Get
                If Me._ValIRRFretido_aic_J Is Nothing Then
                    _ValIRRFretido_aic_J = TearOff.ValIRRFretido_aic
                End If
                Return Me._ValIRRFretido_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValIRPJpagar_aic condition.
        ''' </summary>
        Public ReadOnly Property ValIRPJpagar_aic() As JoinCondition
            Get
                If Me._ValIRPJpagar_aic_J Is Nothing Then
                    _ValIRPJpagar_aic_J = TearOff.ValIRPJpagar_aic
                End If
                Return Me._ValIRPJpagar_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValTotBaseCSLL_aic condition. After the first read, TearOff is no
        ''' longer consulted for this column.
        ''' </summary>
        Public ReadOnly Property ValTotBaseCSLL_aic() As JoinCondition
            Get
                If Me._ValTotBaseCSLL_aic_J Is Nothing Then
                    _ValTotBaseCSLL_aic_J = TearOff.ValTotBaseCSLL_aic
                End If
                Return Me._ValTotBaseCSLL_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the PorcAliqCSLL_aic condition.
        ''' </summary>
        Public ReadOnly Property PorcAliqCSLL_aic() As JoinCondition
            Get
                If Me._PorcAliqCSLL_aic_J Is Nothing Then
                    _PorcAliqCSLL_aic_J = TearOff.PorcAliqCSLL_aic
                End If
                Return Me._PorcAliqCSLL_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValCSLL_aic condition.
        ''' </summary>
        Public ReadOnly Property ValCSLL_aic() As JoinCondition
            Get
                If Me._ValCSLL_aic_J Is Nothing Then
                    _ValCSLL_aic_J = TearOff.ValCSLL_aic
                End If
                Return Me._ValCSLL_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValCSLLretida_aic condition.
        ''' </summary>
        Public ReadOnly Property ValCSLLretida_aic() As JoinCondition
            Get
                If Me._ValCSLLretida_aic_J Is Nothing Then
                    _ValCSLLretida_aic_J = TearOff.ValCSLLretida_aic
                End If
                Return Me._ValCSLLretida_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValCSLLpagar_aic condition.
        ''' </summary>
        Public ReadOnly Property ValCSLLpagar_aic() As JoinCondition
            Get
                If Me._ValCSLLpagar_aic_J Is Nothing Then
                    _ValCSLLpagar_aic_J = TearOff.ValCSLLpagar_aic
                End If
                Return Me._ValCSLLpagar_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the UsrCad_aic condition.
        ''' </summary>
        Public ReadOnly Property UsrCad_aic() As JoinCondition
            Get
                If Me._UsrCad_aic_J Is Nothing Then
                    _UsrCad_aic_J = TearOff.UsrCad_aic
                End If
                Return Me._UsrCad_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the DataCad_aic condition.
        ''' </summary>
        Public ReadOnly Property DataCad_aic() As JoinCondition
            Get
                If Me._DataCad_aic_J Is Nothing Then
                    _DataCad_aic_J = TearOff.DataCad_aic
                End If
                Return Me._DataCad_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the NumCimpIRPJ_aic condition.
        ''' </summary>
        Public ReadOnly Property NumCimpIRPJ_aic() As JoinCondition
            Get
                If Me._NumCimpIRPJ_aic_J Is Nothing Then
                    _NumCimpIRPJ_aic_J = TearOff.NumCimpIRPJ_aic
                End If
                Return Me._NumCimpIRPJ_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the NumCimpCSLL_aic condition.
        ''' </summary>
        Public ReadOnly Property NumCimpCSLL_aic() As JoinCondition
            Get
                If Me._NumCimpCSLL_aic_J Is Nothing Then
                    _NumCimpCSLL_aic_J = TearOff.NumCimpCSLL_aic
                End If
                Return Me._NumCimpCSLL_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValTotExclusao_aic condition.
        ''' </summary>
        Public ReadOnly Property ValTotExclusao_aic() As JoinCondition
            Get
                If Me._ValTotExclusao_aic_J Is Nothing Then
                    _ValTotExclusao_aic_J = TearOff.ValTotExclusao_aic
                End If
                Return Me._ValTotExclusao_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValTotCreditoIRPJ_aic condition.
        ''' </summary>
        Public ReadOnly Property ValTotCreditoIRPJ_aic() As JoinCondition
            Get
                If Me._ValTotCreditoIRPJ_aic_J Is Nothing Then
                    _ValTotCreditoIRPJ_aic_J = TearOff.ValTotCreditoIRPJ_aic
                End If
                Return Me._ValTotCreditoIRPJ_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValTotCreditoCSLL_aic condition.
        ''' </summary>
        Public ReadOnly Property ValTotCreditoCSLL_aic() As JoinCondition
            Get
                If Me._ValTotCreditoCSLL_aic_J Is Nothing Then
                    _ValTotCreditoCSLL_aic_J = TearOff.ValTotCreditoCSLL_aic
                End If
                Return Me._ValTotCreditoCSLL_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValAcumuladoCreditoIRPJ_aic condition.
        ''' </summary>
        Public ReadOnly Property ValAcumuladoCreditoIRPJ_aic() As JoinCondition
            Get
                If Me._ValAcumuladoCreditoIRPJ_aic_J Is Nothing Then
                    _ValAcumuladoCreditoIRPJ_aic_J = TearOff.ValAcumuladoCreditoIRPJ_aic
                End If
                Return Me._ValAcumuladoCreditoIRPJ_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValAcumuladoCreditoCSLL_aic condition.
        ''' </summary>
        Public ReadOnly Property ValAcumuladoCreditoCSLL_aic() As JoinCondition
            Get
                If Me._ValAcumuladoCreditoCSLL_aic_J Is Nothing Then
                    _ValAcumuladoCreditoCSLL_aic_J = TearOff.ValAcumuladoCreditoCSLL_aic
                End If
                Return Me._ValAcumuladoCreditoCSLL_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValCreditoPeriodoIRPJ_aic condition, using the same
        ''' check-the-field-then-call-TearOff pattern as the properties above it.
        ''' </summary>
        Public ReadOnly Property ValCreditoPeriodoIRPJ_aic() As JoinCondition
            Get
                If Me._ValCreditoPeriodoIRPJ_aic_J Is Nothing Then
                    _ValCreditoPeriodoIRPJ_aic_J = TearOff.ValCreditoPeriodoIRPJ_aic
                End If
                Return Me._ValCreditoPeriodoIRPJ_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the ValCreditoPeriodoCSLL_aic condition.
        ''' </summary>
        Public ReadOnly Property ValCreditoPeriodoCSLL_aic() As JoinCondition
            Get
                If Me._ValCreditoPeriodoCSLL_aic_J Is Nothing Then
                    _ValCreditoPeriodoCSLL_aic_J = TearOff.ValCreditoPeriodoCSLL_aic
                End If
                Return Me._ValCreditoPeriodoCSLL_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the CapIRRFRetido_aic condition; here "Retido" is capitalised, unlike
        ''' ValIRRFretido_aic, and the name passed to TearOff has to match exactly.
        ''' </summary>
        Public ReadOnly Property CapIRRFRetido_aic() As JoinCondition
            Get
                If Me._CapIRRFRetido_aic_J Is Nothing Then
                    _CapIRRFRetido_aic_J = TearOff.CapIRRFRetido_aic
                End If
                Return Me._CapIRRFRetido_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the CapIRPJTotal_aic condition.
        ''' </summary>
        Public ReadOnly Property CapIRPJTotal_aic() As JoinCondition
            Get
                If Me._CapIRPJTotal_aic_J Is Nothing Then
                    _CapIRPJTotal_aic_J = TearOff.CapIRPJTotal_aic
                End If
                Return Me._CapIRPJTotal_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the CapIRPJCredito_aic condition.
        ''' </summary>
        Public ReadOnly Property CapIRPJCredito_aic() As JoinCondition
            Get
                If Me._CapIRPJCredito_aic_J Is Nothing Then
                    _CapIRPJCredito_aic_J = TearOff.CapIRPJCredito_aic
                End If
                Return Me._CapIRPJCredito_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the CapCSLLRetida_aic condition.
        ''' </summary>
        Public ReadOnly Property CapCSLLRetida_aic() As JoinCondition
            Get
                If Me._CapCSLLRetida_aic_J Is Nothing Then
                    _CapCSLLRetida_aic_J = TearOff.CapCSLLRetida_aic
                End If
                Return Me._CapCSLLRetida_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the CapCSLLTotal_aic condition.
        ''' </summary>
        Public ReadOnly Property CapCSLLTotal_aic() As JoinCondition
            Get
                If Me._CapCSLLTotal_aic_J Is Nothing Then
                    _CapCSLLTotal_aic_J = TearOff.CapCSLLTotal_aic
                End If
                Return Me._CapCSLLTotal_aic_J
            End Get
        End Property
        ''' <summary>
        ''' Cached access to the CapCSLLCredito_aic condition. Like every cached property here, the
        ''' first read fills the field from TearOff and later reads return that stored condition.
        ''' </summary>
        Public ReadOnly Property CapCSLLCredito_aic() As JoinCondition
            Get
                If Me._CapCSLLCredito_aic_J Is Nothing Then
                    _CapCSLLCredito_aic_J = TearOff.CapCSLLCredito_aic
                End If
                Return Me._CapCSLLCredito_aic_J
            End Get
        End Property
    End Class
#End Region
#End Region

End Class
