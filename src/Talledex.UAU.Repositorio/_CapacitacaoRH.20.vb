' Builds and caches one join condition per CapacitacaoRH column for the join clause of
' `_CapacitacaoRH`, a `SqlClientEntity`, by way of the nested `TearOffJoinParameter`. Every
' property getter follows the same path. It looks its column name up in the `JoinConditions` of
' the shared `_clause` and returns that entry, cast to `JoinCondition`, when it is there.
' Otherwise it builds a new `JoinCondition` from the matching `_CapacitacaoRH.Parameters` member,
' registers it with `AddJoinCondition` and returns it. Reading a property therefore changes
' `_clause`, so the conditions it carries depend on which properties callers have read, and
' `_clause` must be set before the first read. The `Talledex.UAU.DAL` import is compiled in only
' when `MakeSpDotNet` is not defined.
#If Not MakeSpDotNet Then
Imports Talledex.UAU.DAL
#End If

Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Partial Public MustInherit Class _CapacitacaoRH
    Inherits SqlClientEntity

#Region "Join Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The `JoinParameter` that every getter below both reads and writes, so one condition
            ''' added through any property is held in the same `JoinConditions` collection as all
            ''' the others. If this field is Nothing when a property is read, the `ContainsKey` call
            ''' throws `NullReferenceException` before anything is built.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' Get-or-create accessor. The first read on a clause without this key takes the else
            ''' branch and adds a condition. A later read that finds the key returns the stored
            ''' entry instead of building another. Reading the property is enough to add the
            ''' condition, even if the caller never uses the result, so a plain inspection of the
            ''' value changes `_clause`.
            ''' </summary>
            Public ReadOnly Property CartaoPonto_CapRh() As JoinCondition
                Get
                    ' The same literal appears in this test, in the indexer below and as the
                    ' constructor's first argument. If only one of them changed, the test and the
                    ' fetch could look at different entries.
                    If _clause.JoinConditions.ContainsKey("CartaoPonto_CapRh") Then
                        ' `CType` throws `InvalidCastException` if the object stored under this
                        ' key is not a `JoinCondition`, so any entry placed in `JoinConditions`
                        ' under a column name of this class must be of that type.
                        Return CType(_clause.JoinConditions("CartaoPonto_CapRh"), JoinCondition)
                    Else
                        ' Arguments in order: the key, the column's `Parameters` entry, an empty
                        ' string, `WhereParameter.Operand.Equal`, False, Nothing and the table
                        ' name "CapacitacaoRH". Every property in this class passes these same
                        ' values except the key and the `Parameters` member, so each condition
                        ' created here starts as an equality test.
                        Dim where As JoinCondition = New JoinCondition("CartaoPonto_CapRh", _CapacitacaoRH.Parameters.CartaoPonto_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        ' Registration comes before the return, so the object handed to the caller
                        ' is the one just given to `_clause`. Returning without this call would
                        ' give the caller a condition that this getter never records in the
                        ' clause.
                        _clause.AddJoinCondition(where)
                        ' The local is returned rather than a second read of `JoinConditions`, so
                        ' the result does not depend on the key under which `AddJoinCondition`
                        ' files the entry.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The lookup and the add are two separate calls with no lock around them. Two threads
            ''' that read this property for the first time on the same clause can therefore both
            ''' find the key missing and both reach the else branch, so a shared clause needs its
            ''' first reads serialized by the caller.
            ''' </summary>
            Public ReadOnly Property ValFgtsAc_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValFgtsAc_CapRh") Then
                        Return CType(_clause.JoinConditions("ValFgtsAc_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValFgtsAc_CapRh", _CapacitacaoRH.Parameters.ValFgtsAc_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Worked trace on a clause whose `JoinConditions` lacks "TxConvencao_CapRh":
            ''' `ContainsKey` returns False, a condition bound to `Parameters.TxConvencao_CapRh` is
            ''' built, passed to `AddJoinCondition` and returned. The clause now holds that
            ''' condition in addition to whatever it held before.
            ''' </summary>
            Public ReadOnly Property TxConvencao_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TxConvencao_CapRh") Then
                        Return CType(_clause.JoinConditions("TxConvencao_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("TxConvencao_CapRh", _CapacitacaoRH.Parameters.TxConvencao_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading two different properties adds two independent conditions. The order of their
            ''' first reads is the order in which `AddJoinCondition` receives them, so code that
            ''' depends on condition order must read the properties in that order.
            ''' </summary>
            Public ReadOnly Property ValDecTercAc_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValDecTercAc_CapRh") Then
                        Return CType(_clause.JoinConditions("ValDecTercAc_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValDecTercAc_CapRh", _CapacitacaoRH.Parameters.ValDecTercAc_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key literal and the `Parameters` member share one name. Renaming a column means
            ''' changing the literal in all three places and the `Parameters` reference together, or
            ''' the getter would bind a condition to one column under another column's key.
            ''' </summary>
            Public ReadOnly Property ValSaldoDev_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValSaldoDev_CapRh") Then
                        Return CType(_clause.JoinConditions("ValSaldoDev_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValSaldoDev_CapRh", _CapacitacaoRH.Parameters.ValSaldoDev_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property QtdeFerias_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("QtdeFerias_CapRh") Then
                        Return CType(_clause.JoinConditions("QtdeFerias_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("QtdeFerias_CapRh", _CapacitacaoRH.Parameters.QtdeFerias_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' On a second read of the same clause, `ContainsKey` is True and the else branch is
            ''' skipped. No second condition is built, provided the first one was stored under
            ''' "NumCracha_CapRh".
            ''' </summary>
            Public ReadOnly Property NumCracha_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumCracha_CapRh") Then
                        Return CType(_clause.JoinConditions("NumCracha_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumCracha_CapRh", _CapacitacaoRH.Parameters.NumCracha_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Date columns get the same `Equal` operand and the same fixed arguments as every
            ''' other column. Nothing in these getters varies with the column's type.
            ''' </summary>
            Public ReadOnly Property DataFerias_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataFerias_CapRh") Then
                        Return CType(_clause.JoinConditions("DataFerias_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataFerias_CapRh", _CapacitacaoRH.Parameters.DataFerias_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValeRef_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValeRef_CapRh") Then
                        Return CType(_clause.JoinConditions("ValeRef_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValeRef_CapRh", _CapacitacaoRH.Parameters.ValeRef_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataRetLic_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataRetLic_CapRh") Then
                        Return CType(_clause.JoinConditions("DataRetLic_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataRetLic_CapRh", _CapacitacaoRH.Parameters.DataRetLic_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' If some other code already stored an entry under "SegVida_CapRh", this getter
            ''' returns that entry rather than building its own. The returned condition may then
            ''' carry a different parameter or operand than the else branch would set.
            ''' </summary>
            Public ReadOnly Property SegVida_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("SegVida_CapRh") Then
                        Return CType(_clause.JoinConditions("SegVida_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("SegVida_CapRh", _CapacitacaoRH.Parameters.SegVida_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValeTransp_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValeTransp_CapRh") Then
                        Return CType(_clause.JoinConditions("ValeTransp_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValeTransp_CapRh", _CapacitacaoRH.Parameters.ValeTransp_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property LivroReg_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("LivroReg_CapRh") Then
                        Return CType(_clause.JoinConditions("LivroReg_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("LivroReg_CapRh", _CapacitacaoRH.Parameters.LivroReg_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property FolhaReg_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("FolhaReg_CapRh") Then
                        Return CType(_clause.JoinConditions("FolhaReg_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("FolhaReg_CapRh", _CapacitacaoRH.Parameters.FolhaReg_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' If `AddJoinCondition` or the constructor throws, the exception leaves the getter and
            ''' nothing is returned to the caller.
            ''' </summary>
            Public ReadOnly Property CartTrab_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CartTrab_CapRh") Then
                        Return CType(_clause.JoinConditions("CartTrab_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("CartTrab_CapRh", _CapacitacaoRH.Parameters.CartTrab_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAfastCorr_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataAfastCorr_CapRh") Then
                        Return CType(_clause.JoinConditions("DataAfastCorr_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataAfastCorr_CapRh", _CapacitacaoRH.Parameters.DataAfastCorr_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key spells "Ct" in this casing, while `DataEmissaoCT_CapRH` further down spells
            ''' "CT". Each literal is written exactly as its own `Parameters` member and property
            ''' are spelled, and the three must keep matching.
            ''' </summary>
            Public ReadOnly Property DvSerieCt_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DvSerieCt_CapRh") Then
                        Return CType(_clause.JoinConditions("DvSerieCt_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("DvSerieCt_CapRh", _CapacitacaoRH.Parameters.DvSerieCt_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NomeAbrev_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NomeAbrev_CapRh") Then
                        Return CType(_clause.JoinConditions("NomeAbrev_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("NomeAbrev_CapRh", _CapacitacaoRH.Parameters.NomeAbrev_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property MatInss_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MatInss_CapRh") Then
                        Return CType(_clause.JoinConditions("MatInss_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("MatInss_CapRh", _CapacitacaoRH.Parameters.MatInss_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Substituicao_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Substituicao_CapRh") Then
                        Return CType(_clause.JoinConditions("Substituicao_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("Substituicao_CapRh", _CapacitacaoRH.Parameters.Substituicao_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' From here on several names end in "_CapRH" instead of "_CapRh". The literal, the
            ''' `Parameters` member and the property keep the same casing in each block, while the
            ''' table name passed last stays "CapacitacaoRH" for both spellings.
            ''' </summary>
            Public ReadOnly Property NumHor_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumHor_CapRH") Then
                        Return CType(_clause.JoinConditions("NumHor_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumHor_CapRH", _CapacitacaoRH.Parameters.NumHor_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create path as the other columns. No handling in this getter depends on
            ''' what the column holds.
            ''' </summary>
            Public ReadOnly Property Foto_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Foto_CapRH") Then
                        Return CType(_clause.JoinConditions("Foto_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("Foto_CapRH", _CapacitacaoRH.Parameters.Foto_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property AtInat_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AtInat_CapRH") Then
                        Return CType(_clause.JoinConditions("AtInat_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("AtInat_CapRH", _CapacitacaoRH.Parameters.AtInat_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Funcionario_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Funcionario_CapRH") Then
                        Return CType(_clause.JoinConditions("Funcionario_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("Funcionario_CapRH", _CapacitacaoRH.Parameters.Funcionario_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DiasContratoExp_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DiasContratoExp_CapRH") Then
                        Return CType(_clause.JoinConditions("DiasContratoExp_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("DiasContratoExp_CapRH", _CapacitacaoRH.Parameters.DiasContratoExp_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' "DiasContratoExp_CapRH" is a prefix of this key, but the lookup compares the whole
            ''' string. The two properties keep separate entries, and reading one does not satisfy
            ''' the `ContainsKey` test of the other.
            ''' </summary>
            Public ReadOnly Property DiasContratoExpProrr_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DiasContratoExpProrr_CapRH") Then
                        Return CType(_clause.JoinConditions("DiasContratoExpProrr_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("DiasContratoExpProrr_CapRH", _CapacitacaoRH.Parameters.DiasContratoExpProrr_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Estagiario_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Estagiario_CapRH") Then
                        Return CType(_clause.JoinConditions("Estagiario_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("Estagiario_CapRH", _CapacitacaoRH.Parameters.Estagiario_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ContConfederativa_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ContConfederativa_CapRh") Then
                        Return CType(_clause.JoinConditions("ContConfederativa_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("ContConfederativa_CapRh", _CapacitacaoRH.Parameters.ContConfederativa_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ContAssociativa_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ContAssociativa_CapRh") Then
                        Return CType(_clause.JoinConditions("ContAssociativa_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("ContAssociativa_CapRh", _CapacitacaoRH.Parameters.ContAssociativa_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The upper-case "FGTS" inside the key is part of the literal as written. Keep it
            ''' identical to the `Parameters` member name when editing.
            ''' </summary>
            Public ReadOnly Property PorcAlimFGTSRes_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcAlimFGTSRes_CapRh") Then
                        Return CType(_clause.JoinConditions("PorcAlimFGTSRes_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcAlimFGTSRes_CapRh", _CapacitacaoRH.Parameters.PorcAlimFGTSRes_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoContrato_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoContrato_CapRh") Then
                        Return CType(_clause.JoinConditions("TipoContrato_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoContrato_CapRh", _CapacitacaoRH.Parameters.TipoContrato_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CodDep_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodDep_CapRh") Then
                        Return CType(_clause.JoinConditions("CodDep_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodDep_CapRh", _CapacitacaoRH.Parameters.CodDep_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CodMovRes_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodMovRes_CapRH") Then
                        Return CType(_clause.JoinConditions("CodMovRes_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodMovRes_CapRH", _CapacitacaoRH.Parameters.CodMovRes_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading this property and `UsrAlt_CapRh` below adds one equality condition each.
            ''' Neither getter reads or depends on the other's entry.
            ''' </summary>
            Public ReadOnly Property DataAlt_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataAlt_CapRh") Then
                        Return CType(_clause.JoinConditions("DataAlt_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataAlt_CapRh", _CapacitacaoRH.Parameters.DataAlt_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrAlt_CapRh") Then
                        Return CType(_clause.JoinConditions("UsrAlt_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("UsrAlt_CapRh", _CapacitacaoRH.Parameters.UsrAlt_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' `EmpresaProc_CapRh` and `ObraProc_CapRh` below each get their own entry. Reading one
            ''' never adds or returns the other.
            ''' </summary>
            Public ReadOnly Property EmpresaProc_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("EmpresaProc_CapRh") Then
                        Return CType(_clause.JoinConditions("EmpresaProc_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("EmpresaProc_CapRh", _CapacitacaoRH.Parameters.EmpresaProc_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ObraProc_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ObraProc_CapRh") Then
                        Return CType(_clause.JoinConditions("ObraProc_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("ObraProc_CapRh", _CapacitacaoRH.Parameters.ObraProc_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoEmissao_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoEmissao_CapRH") Then
                        Return CType(_clause.JoinConditions("TipoEmissao_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoEmissao_CapRH", _CapacitacaoRH.Parameters.TipoEmissao_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataEmissaoCT_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataEmissaoCT_CapRH") Then
                        Return CType(_clause.JoinConditions("DataEmissaoCT_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataEmissaoCT_CapRH", _CapacitacaoRH.Parameters.DataEmissaoCT_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property OcorrenciaSefip_CapRH() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("OcorrenciaSefip_CapRH") Then
                        Return CType(_clause.JoinConditions("OcorrenciaSefip_CapRH"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("OcorrenciaSefip_CapRH", _CapacitacaoRH.Parameters.OcorrenciaSefip_CapRH, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The third and sixth constructor arguments are the same empty string and Nothing here
            ''' as in every other block. Only the key and the `Parameters` member distinguish this
            ''' condition.
            ''' </summary>
            Public ReadOnly Property MotivoEstabilidade_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MotivoEstabilidade_CapRh") Then
                        Return CType(_clause.JoinConditions("MotivoEstabilidade_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("MotivoEstabilidade_CapRh", _CapacitacaoRH.Parameters.MotivoEstabilidade_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataTermEstab_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataTermEstab_CapRh") Then
                        Return CType(_clause.JoinConditions("DataTermEstab_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataTermEstab_CapRh", _CapacitacaoRH.Parameters.DataTermEstab_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumEndBeneficio_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumEndBeneficio_CapRh") Then
                        Return CType(_clause.JoinConditions("NumEndBeneficio_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumEndBeneficio_CapRh", _CapacitacaoRH.Parameters.NumEndBeneficio_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property MatriculaBeneficio_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MatriculaBeneficio_CapRh") Then
                        Return CType(_clause.JoinConditions("MatriculaBeneficio_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("MatriculaBeneficio_CapRh", _CapacitacaoRH.Parameters.MatriculaBeneficio_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This is the last accessor in the class. A new column would copy this block, change
            ''' the key in its three places and point at the matching `Parameters` member, keeping
            ''' all four in step.
            ''' </summary>
            Public ReadOnly Property RegimeJornada_CapRh() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("RegimeJornada_CapRh") Then
                        Return CType(_clause.JoinConditions("RegimeJornada_CapRh"), JoinCondition)
                    Else
                        Dim where As JoinCondition = New JoinCondition("RegimeJornada_CapRh", _CapacitacaoRH.Parameters.RegimeJornada_CapRh, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoRH")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
