' Supplies per-column join conditions for VendasRecebidas through two nested layers. JoinClause
' properties each fetch a JoinCondition from TearOff once and keep it in a matching private field,
' so later reads skip TearOff. TearOffJoinParameter wraps a JoinParameter. For each column it
' covers, it returns the condition already held in that parameter's JoinConditions under the
' column's name, or it builds one with an Equal operand and adds it through AddJoinCondition.
' Reading a TearOffJoinParameter property can therefore change the wrapped JoinParameter, and
' conditions are added in the order their properties are first read.
#Region "Imports"
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _VendasRecebidas
    Inherits SqlClientEntity

    Partial Public Class JoinClause

        ''' <summary>
        ''' Reading this property is how a caller gets the Txt3Fianca_vrec join condition. The
        ''' object comes from TearOff and is not built here, so any registration that happens on
        ''' first read happens inside TearOff.
        ''' </summary>
        Public ReadOnly Property Txt3Fianca_vrec() As JoinCondition
            Get
                ' If TearOff hands back Nothing, the field stays Nothing, this test passes again
                ' on the next read, and TearOff is asked once more. The cache only holds once a
                ' non-Nothing value has arrived.
                If _Txt3Fianca_vrec_J Is Nothing Then
                    ' ClearJoinConditions resets the field. Until then, once it is set,
                    ' TearOff.Txt3Fianca_vrec is not called again for this JoinClause
                    ' instance, even if TearOff would now hand back a different object.
                    _Txt3Fianca_vrec_J = TearOff.Txt3Fianca_vrec
                End If
                ' Every caller after the first gets this same reference, so a change one caller
                ' makes to the returned JoinCondition is seen by every later reader of this
                ' JoinClause.
                Return _Txt3Fianca_vrec_J
            End Get
        End Property

        ''' <summary>
        ''' Uses the same lazy pattern as Txt3Fianca_vrec but with its own field,
        ''' _DataFianca_vrec_J. Each property needs a distinct backing field; if two shared one, the
        ''' second column read would get the first column's condition.
        ''' </summary>
        Public ReadOnly Property DataFianca_vrec() As JoinCondition
            Get
                If _DataFianca_vrec_J Is Nothing Then
                    ' Trace: on the first read, _DataFianca_vrec_J is Nothing, so
                    ' TearOff.DataFianca_vrec is called once and its result is stored. On a second
                    ' read this line is skipped and the stored object is returned, so TearOff is
                    ' not called again.
                    _DataFianca_vrec_J = TearOff.DataFianca_vrec
                End If
                Return _DataFianca_vrec_J
            End Get
        End Property

        Public ReadOnly Property ValFianca_vrec() As JoinCondition
            Get
                If _ValFianca_vrec_J Is Nothing Then
                    ' This assignment is the only write to _ValFianca_vrec_J inside this getter,
                    ' and it runs only on the Nothing branch, so the getter never overwrites a
                    ' non-Nothing cached condition.
                    _ValFianca_vrec_J = TearOff.ValFianca_vrec
                End If
                Return _ValFianca_vrec_J
            End Get
        End Property

        Public ReadOnly Property NomeSegIncendio_vrec() As JoinCondition
            Get
                If _NomeSegIncendio_vrec_J Is Nothing Then
                    ' NomeSegIncendio_vrec, ApoliceSegIncendio_vrec, ValSegIncendio_vrec and
                    ' DataVencSegIncendio_vrec each cache on their own. Reading one does not fill
                    ' the others, so a caller that uses all four triggers four TearOff calls on
                    ' first use.
                    _NomeSegIncendio_vrec_J = TearOff.NomeSegIncendio_vrec
                End If
                Return _NomeSegIncendio_vrec_J
            End Get
        End Property

        Public ReadOnly Property ApoliceSegIncendio_vrec() As JoinCondition
            Get
                If _ApoliceSegIncendio_vrec_J Is Nothing Then
                    _ApoliceSegIncendio_vrec_J = TearOff.ApoliceSegIncendio_vrec
                End If
                Return _ApoliceSegIncendio_vrec_J
            End Get
        End Property

        Public ReadOnly Property ValSegIncendio_vrec() As JoinCondition
            Get
                If _ValSegIncendio_vrec_J Is Nothing Then
                    _ValSegIncendio_vrec_J = TearOff.ValSegIncendio_vrec
                End If
                Return _ValSegIncendio_vrec_J
            End Get
        End Property

        Public ReadOnly Property DataVencSegIncendio_vrec() As JoinCondition
            Get
                If _DataVencSegIncendio_vrec_J Is Nothing Then
                    _DataVencSegIncendio_vrec_J = TearOff.DataVencSegIncendio_vrec
                End If
                Return _DataVencSegIncendio_vrec_J
            End Get
        End Property

        ''' <summary>
        ''' Visual Basic identifiers are case-insensitive, so spelling this one with _Vrec instead
        ''' of _VRec has no effect on which field or TearOff member is bound.
        ''' </summary>
        Public ReadOnly Property MultaFracionada_Vrec() As JoinCondition
            Get
                If _MultaFracionada_Vrec_J Is Nothing Then
                    _MultaFracionada_Vrec_J = TearOff.MultaFracionada_Vrec
                End If
                Return _MultaFracionada_Vrec_J
            End Get
        End Property

        Public ReadOnly Property AntecipaJurosLinear_vrec() As JoinCondition
            Get
                If _AntecipaJurosLinear_vrec_J Is Nothing Then
                    _AntecipaJurosLinear_vrec_J = TearOff.AntecipaJurosLinear_vrec
                End If
                Return _AntecipaJurosLinear_vrec_J
            End Get
        End Property

        Public ReadOnly Property ValDescontoImposto_vrec() As JoinCondition
            Get
                If _ValDescontoImposto_vrec_J Is Nothing Then
                    _ValDescontoImposto_vrec_J = TearOff.ValDescontoImposto_vrec
                End If
                Return _ValDescontoImposto_vrec_J
            End Get
        End Property

        Public ReadOnly Property PeriodoMesReajuste_vrec() As JoinCondition
            Get
                If _PeriodoMesReajuste_vrec_J Is Nothing Then
                    _PeriodoMesReajuste_vrec_J = TearOff.PeriodoMesReajuste_vrec
                End If
                Return _PeriodoMesReajuste_vrec_J
            End Get
        End Property

        Public ReadOnly Property HistLanc_vrec() As JoinCondition
            Get
                If _HistLanc_vrec_J Is Nothing Then
                    ' HistLanc_vrec, HistLancRec_vrec and HistLancJurosCorrecao_vrec differ only
                    ' in name. Each reads the TearOff member of the same name, so a copied block
                    ' with a name left unchanged would quietly fetch another column's condition.
                    _HistLanc_vrec_J = TearOff.HistLanc_vrec
                End If
                Return _HistLanc_vrec_J
            End Get
        End Property

        Public ReadOnly Property HistLancRec_vrec() As JoinCondition
            Get
                If _HistLancRec_vrec_J Is Nothing Then
                    _HistLancRec_vrec_J = TearOff.HistLancRec_vrec
                End If
                Return _HistLancRec_vrec_J
            End Get
        End Property

        Public ReadOnly Property HistLancJurosCorrecao_vrec() As JoinCondition
            Get
                If _HistLancJurosCorrecao_vrec_J Is Nothing Then
                    _HistLancJurosCorrecao_vrec_J = TearOff.HistLancJurosCorrecao_vrec
                End If
                Return _HistLancJurosCorrecao_vrec_J
            End Get
        End Property

        Public ReadOnly Property ZerarCorrecaoNegativa_vrec() As JoinCondition
            Get
                If _ZerarCorrecaoNegativa_vrec_J Is Nothing Then
                    _ZerarCorrecaoNegativa_vrec_J = TearOff.ZerarCorrecaoNegativa_vrec
                End If
                Return _ZerarCorrecaoNegativa_vrec_J
            End Get
        End Property

        Public ReadOnly Property JuroAtrasoMensal_vrec() As JoinCondition
            Get
                If _JuroAtrasoMensal_vrec_J Is Nothing Then
                    ' Reading several of these properties in a row, such as JuroAtrasoMensal_vrec
                    ' and then CorrecaoCrescente_VRec, costs one TearOff call each on first read
                    ' and none afterwards, in whatever order they are read.
                    _JuroAtrasoMensal_vrec_J = TearOff.JuroAtrasoMensal_vrec
                End If
                Return _JuroAtrasoMensal_vrec_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoCrescente_VRec() As JoinCondition
            Get
                If _CorrecaoCrescente_VRec_J Is Nothing Then
                    _CorrecaoCrescente_VRec_J = TearOff.CorrecaoCrescente_VRec
                End If
                Return _CorrecaoCrescente_VRec_J
            End Get
        End Property

        Public ReadOnly Property SPEDPisCofins_vrec() As JoinCondition
            Get
                If _SPEDPisCofins_vrec_J Is Nothing Then
                    _SPEDPisCofins_vrec_J = TearOff.SPEDPisCofins_vrec
                End If
                Return _SPEDPisCofins_vrec_J
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtrasoPerson_vrec() As JoinCondition
            Get
                If _CorrecaoAtrasoPerson_vrec_J Is Nothing Then
                    _CorrecaoAtrasoPerson_vrec_J = TearOff.CorrecaoAtrasoPerson_vrec
                End If
                Return _CorrecaoAtrasoPerson_vrec_J
            End Get
        End Property

        Public ReadOnly Property ContratoCEF_vrec() As JoinCondition
            Get
                If _ContratoCEF_vrec_J Is Nothing Then
                    _ContratoCEF_vrec_J = TearOff.ContratoCEF_vrec
                End If
                Return _ContratoCEF_vrec_J
            End Get
        End Property

        Public ReadOnly Property Atividade_vrec() As JoinCondition
            Get
                If _Atividade_vrec_J Is Nothing Then
                    _Atividade_vrec_J = TearOff.Atividade_vrec
                End If
                Return _Atividade_vrec_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurtoBaixa_vrec() As JoinCondition
            Get
                If _ValProvisaoCurtoBaixa_vrec_J Is Nothing Then
                    _ValProvisaoCurtoBaixa_vrec_J = TearOff.ValProvisaoCurtoBaixa_vrec
                End If
                Return _ValProvisaoCurtoBaixa_vrec_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongoBaixa_vrec() As JoinCondition
            Get
                If _ValProvisaoLongoBaixa_vrec_J Is Nothing Then
                    _ValProvisaoLongoBaixa_vrec_J = TearOff.ValProvisaoLongoBaixa_vrec
                End If
                Return _ValProvisaoLongoBaixa_vrec_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoCurtoCessao_vrec() As JoinCondition
            Get
                If _ValProvisaoCurtoCessao_vrec_J Is Nothing Then
                    _ValProvisaoCurtoCessao_vrec_J = TearOff.ValProvisaoCurtoCessao_vrec
                End If
                Return _ValProvisaoCurtoCessao_vrec_J
            End Get
        End Property

        Public ReadOnly Property ValProvisaoLongoCessao_vrec() As JoinCondition
            Get
                If _ValProvisaoLongoCessao_vrec_J Is Nothing Then
                    _ValProvisaoLongoCessao_vrec_J = TearOff.ValProvisaoLongoCessao_vrec
                End If
                Return _ValProvisaoLongoCessao_vrec_J
            End Get
        End Property

        Public ReadOnly Property CapProvisaoCurtoBaixa_vrec() As JoinCondition
            Get
                If _CapProvisaoCurtoBaixa_vrec_J Is Nothing Then
                    ' CapProvisaoCurtoBaixa_vrec and CapProvisaoLongoBaixa_vrec have getters of
                    ' identical shape but keep separate fields. Pointing both at one field would
                    ' make whichever is read second return the first one's condition.
                    _CapProvisaoCurtoBaixa_vrec_J = TearOff.CapProvisaoCurtoBaixa_vrec
                End If
                Return _CapProvisaoCurtoBaixa_vrec_J
            End Get
        End Property

        Public ReadOnly Property CapProvisaoLongoBaixa_vrec() As JoinCondition
            Get
                If _CapProvisaoLongoBaixa_vrec_J Is Nothing Then
                    _CapProvisaoLongoBaixa_vrec_J = TearOff.CapProvisaoLongoBaixa_vrec
                End If
                Return _CapProvisaoLongoBaixa_vrec_J
            End Get
        End Property

        Public ReadOnly Property HistLancBaixaProvisao_vrec() As JoinCondition
            Get
                If _HistLancBaixaProvisao_vrec_J Is Nothing Then
                    _HistLancBaixaProvisao_vrec_J = TearOff.HistLancBaixaProvisao_vrec
                End If
                Return _HistLancBaixaProvisao_vrec_J
            End Get
        End Property

        Public ReadOnly Property Validador_vrec() As JoinCondition
            Get
                If _Validador_vrec_J Is Nothing Then
                    _Validador_vrec_J = TearOff.Validador_vrec
                End If
                Return _Validador_vrec_J
            End Get
        End Property

        Public ReadOnly Property JurosAnual_vrec() As JoinCondition
            Get
                If _JurosAnual_vrec_J Is Nothing Then
                    _JurosAnual_vrec_J = TearOff.JurosAnual_vrec
                End If
                Return _JurosAnual_vrec_J
            End Get
        End Property

        Public ReadOnly Property PeriodoMesJuros_vrec() As JoinCondition
            Get
                If _PeriodoMesJuros_vrec_J Is Nothing Then
                    _PeriodoMesJuros_vrec_J = TearOff.PeriodoMesJuros_vrec
                End If
                Return _PeriodoMesJuros_vrec_J
            End Get
        End Property

        Public ReadOnly Property ValPrestServico_vrec() As JoinCondition
            Get
                If _ValPrestServico_vrec_J Is Nothing Then
                    _ValPrestServico_vrec_J = TearOff.ValPrestServico_vrec
                End If
                Return _ValPrestServico_vrec_J
            End Get
        End Property

        Public ReadOnly Property AnteciparCorrecaoProxPer_vrec() As JoinCondition
            Get
                If _AnteciparCorrecaoProxPer_vrec_J Is Nothing Then
                    _AnteciparCorrecaoProxPer_vrec_J = TearOff.AnteciparCorrecaoProxPer_vrec
                End If
                Return _AnteciparCorrecaoProxPer_vrec_J
            End Get
        End Property

        Public ReadOnly Property RET_vrec() As JoinCondition
            Get
                If _RET_vrec_J Is Nothing Then
                    _RET_vrec_J = TearOff.RET_vrec
                End If
                Return _RET_vrec_J
            End Get
        End Property

        Public ReadOnly Property NumRet_vrec() As JoinCondition
            Get
                If _NumRet_vrec_J Is Nothing Then
                    ' NumRet_vrec and RET_vrec stay distinct identifiers even under Visual Basic's
                    ' case-insensitive matching, so each has its own field and its own TearOff
                    ' call.
                    _NumRet_vrec_J = TearOff.NumRet_vrec
                End If
                Return _NumRet_vrec_J
            End Get
        End Property

        Public ReadOnly Property NumCsf_vrec() As JoinCondition
            Get
                If _NumCsf_vrec_J Is Nothing Then
                    _NumCsf_vrec_J = TearOff.NumCsf_vrec
                End If
                Return _NumCsf_vrec_J
            End Get
        End Property

        ''' <summary>
        ''' To add a column in this style, you need a matching _..._J field and a TearOff member
        ''' with the same name. Without the field, the Is Nothing test has nothing to check and the
        ''' property cannot cache.
        ''' </summary>
        Public ReadOnly Property UtilizarDescUltimaParc_vrec() As JoinCondition
            Get
                If _UtilizarDescUltimaParc_vrec_J Is Nothing Then
                    _UtilizarDescUltimaParc_vrec_J = TearOff.UtilizarDescUltimaParc_vrec
                End If
                Return _UtilizarDescUltimaParc_vrec_J
            End Get
        End Property

#Region "TearOffJoinParameter"

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Stores the JoinParameter that every property reads and adds to. A Nothing argument
            ''' is not rejected here; instead, the first property read throws a
            ''' NullReferenceException when it reaches _clause.JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' This is a find-or-create accessor. The first read on a given JoinParameter adds an
            ''' Empresa_vrec condition to it, and later reads return the stored one instead of
            ''' building a new one.
            ''' </summary>
            Public ReadOnly Property Empresa_vrec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' The check runs against the wrapped JoinParameter, not a field of this
                    ' wrapper. So a condition that other code added earlier under the key
                    ' Empresa_vrec is reused and not duplicated.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_vrec") Then
                        ' This line is reached only after ContainsKey returned True for the same
                        ' literal, so the key string here and the one checked above must be
                        ' spelled identically.
                        e = Me._clause.JoinConditions("Empresa_vrec")
                    Else
                        ' A new condition takes the column name as its first argument, which
                        ' matches the key checked above. Parameters.Empresa_vrec is the second
                        ' argument, the operand is WhereParameter.Operand.Equal, and the literal
                        ' VendasRecebidas is the last argument.
                        e = New JoinCondition("Empresa_vrec", Parameters.Empresa_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        ' Later reads reuse this object only if AddJoinCondition stores it where
                        ' ContainsKey("Empresa_vrec") will find it. That storage is what makes the
                        ' first branch reachable on a second read.
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Both branches end by returning the same variable, so a caller cannot tell
                    ' whether the condition was just created or was already present.
                    Return e
                End Get
            End Property

            Public ReadOnly Property Num_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' Keys here are string literals, not identifiers, so unlike the property names
                    ' their casing matters unless JoinConditions compares keys case-insensitively.
                    ' Num_VRec must be spelled the same way in all three places in this getter.
                    If Me._clause.JoinConditions.ContainsKey("Num_VRec") Then
                        e = Me._clause.JoinConditions("Num_VRec")
                    Else
                        e = New JoinCondition("Num_VRec", Parameters.Num_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Obra_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_VRec") Then
                        e = Me._clause.JoinConditions("Obra_VRec")
                    Else
                        e = New JoinCondition("Obra_VRec", Parameters.Obra_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Contrato_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Contrato_VRec") Then
                        e = Me._clause.JoinConditions("Contrato_VRec")
                    Else
                        e = New JoinCondition("Contrato_VRec", Parameters.Contrato_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Vendedor_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Vendedor_VRec") Then
                        e = Me._clause.JoinConditions("Vendedor_VRec")
                    Else
                        ' Parameters.Vendedor_VRec is read only on the create branch. When the key
                        ' already exists, the stored condition is returned and Parameters is not
                        ' touched.
                        e = New JoinCondition("Vendedor_VRec", Parameters.Vendedor_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Cliente_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Cliente_VRec") Then
                        e = Me._clause.JoinConditions("Cliente_VRec")
                    Else
                        e = New JoinCondition("Cliente_VRec", Parameters.Cliente_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property ValorTot_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorTot_VRec") Then
                        e = Me._clause.JoinConditions("ValorTot_VRec")
                    Else
                        ' Trace for ValorTot_VRec on a fresh JoinParameter: ContainsKey returns
                        ' False, so a condition is built from Parameters.ValorTot_VRec with the
                        ' Equal operand and then added. Reading ValorTot_VRec again returns that
                        ' object, while reading Juros_VRec next adds a second, separate entry.
                        e = New JoinCondition("ValorTot_VRec", Parameters.ValorTot_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Juros_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Juros_VRec") Then
                        e = Me._clause.JoinConditions("Juros_VRec")
                    Else
                        e = New JoinCondition("Juros_VRec", Parameters.Juros_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Multa_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Multa_VRec") Then
                        e = Me._clause.JoinConditions("Multa_VRec")
                    Else
                        e = New JoinCondition("Multa_VRec", Parameters.Multa_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Desconto_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Desconto_VRec") Then
                        e = Me._clause.JoinConditions("Desconto_VRec")
                    Else
                        ' The empty string, False and Nothing arguments are the same for every
                        ' column in this class, as are the operand and the final VendasRecebidas
                        ' literal. Only the name and the Parameters member change from one getter
                        ' to the next.
                        e = New JoinCondition("Desconto_VRec", Parameters.Desconto_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property User_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("User_VRec") Then
                        e = Me._clause.JoinConditions("User_VRec")
                    Else
                        e = New JoinCondition("User_VRec", Parameters.User_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property IntExt_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IntExt_VRec") Then
                        e = Me._clause.JoinConditions("IntExt_VRec")
                    Else
                        e = New JoinCondition("IntExt_VRec", Parameters.IntExt_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Data_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Data_VRec") Then
                        e = Me._clause.JoinConditions("Data_VRec")
                    Else
                        ' Date columns such as Data_VRec are also built with Operand.Equal. No
                        ' getter in this class creates a condition with any other operand.
                        e = New JoinCondition("Data_VRec", Parameters.Data_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Status_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Status_VRec") Then
                        e = Me._clause.JoinConditions("Status_VRec")
                    Else
                        e = New JoinCondition("Status_VRec", Parameters.Status_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property UserStatus_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UserStatus_VRec") Then
                        e = Me._clause.JoinConditions("UserStatus_VRec")
                    Else
                        e = New JoinCondition("UserStatus_VRec", Parameters.UserStatus_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Acrescimo_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Acrescimo_VRec") Then
                        e = Me._clause.JoinConditions("Acrescimo_VRec")
                    Else
                        e = New JoinCondition("Acrescimo_VRec", Parameters.Acrescimo_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property PlanoIndexador_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PlanoIndexador_VRec") Then
                        e = Me._clause.JoinConditions("PlanoIndexador_VRec")
                    Else
                        e = New JoinCondition("PlanoIndexador_VRec", Parameters.PlanoIndexador_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property JurContrato_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("JurContrato_VRec") Then
                        e = Me._clause.JoinConditions("JurContrato_VRec")
                    Else
                        e = New JoinCondition("JurContrato_VRec", Parameters.JurContrato_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Adiantamento_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Adiantamento_VRec") Then
                        e = Me._clause.JoinConditions("Adiantamento_VRec")
                    Else
                        e = New JoinCondition("Adiantamento_VRec", Parameters.Adiantamento_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property StatusEscritura_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("StatusEscritura_VRec") Then
                        e = Me._clause.JoinConditions("StatusEscritura_VRec")
                    Else
                        e = New JoinCondition("StatusEscritura_VRec", Parameters.StatusEscritura_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property StatusCobranca_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("StatusCobranca_VRec") Then
                        e = Me._clause.JoinConditions("StatusCobranca_VRec")
                    Else
                        ' To add a column to this wrapper, copy a getter, change the key literal
                        ' in three places (ContainsKey, the indexer and the constructor's name
                        ' argument), and change the Parameters member. If one literal is left
                        ' unchanged, the lookup key and the created condition's name no longer
                        ' agree.
                        e = New JoinCondition("StatusCobranca_VRec", Parameters.StatusCobranca_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property VlrCorretagem_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("VlrCorretagem_VRec") Then
                        e = Me._clause.JoinConditions("VlrCorretagem_VRec")
                    Else
                        e = New JoinCondition("VlrCorretagem_VRec", Parameters.VlrCorretagem_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property VlrLiberarCorretor_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("VlrLiberarCorretor_VRec") Then
                        e = Me._clause.JoinConditions("VlrLiberarCorretor_VRec")
                    Else
                        e = New JoinCondition("VlrLiberarCorretor_VRec", Parameters.VlrLiberarCorretor_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property ReajusteAnual_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ReajusteAnual_VRec") Then
                        e = Me._clause.JoinConditions("ReajusteAnual_VRec")
                    Else
                        e = New JoinCondition("ReajusteAnual_VRec", Parameters.ReajusteAnual_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property GerarResiduo_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("GerarResiduo_VRec") Then
                        e = Me._clause.JoinConditions("GerarResiduo_VRec")
                    Else
                        e = New JoinCondition("GerarResiduo_VRec", Parameters.GerarResiduo_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property CarenciaAtraso_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CarenciaAtraso_VRec") Then
                        e = Me._clause.JoinConditions("CarenciaAtraso_VRec")
                    Else
                        e = New JoinCondition("CarenciaAtraso_VRec", Parameters.CarenciaAtraso_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property RetroagirIdx_VRec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("RetroagirIdx_VRec") Then
                        e = Me._clause.JoinConditions("RetroagirIdx_VRec")
                    Else
                        ' Lookups go by name in the shared JoinParameter. So two wrappers built
                        ' around the same JoinParameter that both read RetroagirIdx_VRec return
                        ' one condition, created by whichever read came first, provided
                        ' AddJoinCondition stores it under that name.
                        e = New JoinCondition("RetroagirIdx_VRec", Parameters.RetroagirIdx_VRec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property DataBaseResiduo_Vrec() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataBaseResiduo_Vrec") Then
                        e = Me._clause.JoinConditions("DataBaseResiduo_Vrec")
                    Else
                        ' This key ends in _Vrec, while most keys here end in _VRec. The
                        ' ContainsKey key, the indexer key and the constructor's name argument all
                        ' use the same spelling, which is what keeps find and create aimed at one
                        ' entry.
                        e = New JoinCondition("DataBaseResiduo_Vrec", Parameters.DataBaseResiduo_Vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' This field is set by the constructor and read by every property shown, and none of
            ''' them reassigns it. So through these properties, a wrapper keeps working on the
            ''' JoinParameter it was built with.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

    End Class
End Class
