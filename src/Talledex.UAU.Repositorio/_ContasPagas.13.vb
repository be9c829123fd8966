' Provides a typed way to attach join conditions for the ContasPagas entity to a joined query,
' with one read-only property per column parameter. Each property looks up its condition in the
' owning clause's JoinConditions by a fixed name. On the first read it builds an equality
' JoinCondition from the matching entry in _ContasPagas.Parameters, registers it with
' AddJoinCondition and returns it. Later reads return the registered object, so reading a property
' is the act that adds the condition. JoinsProxy is the entry point by alias: its default indexer
' wraps the join entry found by Where in a JoinClause, or gives Nothing when the alias is absent.
Imports Talledex.UAU.DAL


#Region "NameSpace Talledex.UAU.Repositorio"
Partial Public MustInherit Class _ContasPagas
    Inherits SqlClientEntity


#Region "Joined Classes"
    Partial Public Class JoinClause
    Partial Public Class TearOffJoinParameter 

        #Region "JoinParameter Clause"

     ''' <summary>
     ''' Reading this property for the first time changes the clause: a condition is added even if
     ''' the caller only inspects it. Do not touch the property when no join on this column is
     ''' wanted.
     ''' </summary>
     Public ReadOnly Property DtDocFisc_Pag() As JoinCondition
         Get
                ' Cache check. The key must be the same string the condition is stored under by
                ' AddJoinCondition; otherwise every read would build and add another condition.
                If Me._clause.JoinConditions.ContainsKey("DtDocFisc_Pag") Then
                    ' Second and later reads land here and return the very object added earlier.
                    ' Any value or operand that a previous caller set on it is still in place.
                    Return Me._clause.JoinConditions("DtDocFisc_Pag")
                Else
                    ' Defaults for a new condition: the name doubles as the lookup key, the column
                    ' comes from the shared Parameters definition, the comparison starts as Equal,
                    ' and the entity name is fixed to ContasPagas. The remaining arguments are an
                    ' empty string, False and Nothing.
                    Dim e As New JoinCondition("DtDocFisc_Pag", _ContasPagas.Parameters.DtDocFisc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    ' Registration must happen before the return. A condition that is returned but
                    ' never added would not be found by the check above, and the next read would
                    ' create a separate one.
                    Me._clause.AddJoinCondition(e)
                    ' Worked trace: with an empty JoinConditions, the first read takes this path
                    ' and leaves one entry. A second read finds the key and returns that entry, so
                    ' two reads still leave exactly one condition.
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Same get-or-create pattern as DtDocFisc_Pag, keyed on NumFiscal_Pag. Only the name string
     ''' and the Parameters member differ.
     ''' </summary>
     Public ReadOnly Property NumFiscal_Pag() As JoinCondition
         Get
                ' Changing this literal without changing the name passed at construction would
                ' make the check miss on every read and add a new condition each time.
                If Me._clause.JoinConditions.ContainsKey("NumFiscal_Pag") Then
                    Return Me._clause.JoinConditions("NumFiscal_Pag")
                Else
                    Dim e As New JoinCondition("NumFiscal_Pag", _ContasPagas.Parameters.NumFiscal_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on NumCot_Pag. A caller that reads it twice and changes the operand each time is
     ''' changing one shared condition, not two.
     ''' </summary>
     Public ReadOnly Property NumCot_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("NumCot_Pag") Then
                    Return Me._clause.JoinConditions("NumCot_Pag")
                Else
                    Dim e As New JoinCondition("NumCot_Pag", _ContasPagas.Parameters.NumCot_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' EndEntr_Pag and Endpag_Pag are different keys, so each gets its own entry in the clause and
     ''' both can be active at once.
     ''' </summary>
     Public ReadOnly Property EndEntr_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("EndEntr_Pag") Then
                    Return Me._clause.JoinConditions("EndEntr_Pag")
                Else
                    Dim e As New JoinCondition("EndEntr_Pag", _ContasPagas.Parameters.EndEntr_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' The key keeps the lowercase p of Endpag_Pag exactly as written. The literal in the check,
     ''' the name in the constructor and the Parameters member all use that spelling, and they must
     ''' stay identical.
     ''' </summary>
     Public ReadOnly Property Endpag_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("Endpag_Pag") Then
                    Return Me._clause.JoinConditions("Endpag_Pag")
                Else
                    Dim e As New JoinCondition("Endpag_Pag", _ContasPagas.Parameters.Endpag_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on CodMed_Pag and built from Parameters.CodMed_Pag with the default Equal comparison.
     ''' </summary>
     Public ReadOnly Property CodMed_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("CodMed_Pag") Then
                    Return Me._clause.JoinConditions("CodMed_Pag")
                Else
                    Dim e As New JoinCondition("CodMed_Pag", _ContasPagas.Parameters.CodMed_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on Contrato_Pag. As with the other properties, the condition exists in the clause
     ''' only after this getter has run at least once.
     ''' </summary>
     Public ReadOnly Property Contrato_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("Contrato_Pag") Then
                    Return Me._clause.JoinConditions("Contrato_Pag")
                Else
                    Dim e As New JoinCondition("Contrato_Pag", _ContasPagas.Parameters.Contrato_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' EmpPaga_Pag and EmpFatura_Pag below point at different Parameters entries, so a query may
     ''' hold conditions on both.
     ''' </summary>
     Public ReadOnly Property EmpPaga_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("EmpPaga_Pag") Then
                    Return Me._clause.JoinConditions("EmpPaga_Pag")
                Else
                    Dim e As New JoinCondition("EmpPaga_Pag", _ContasPagas.Parameters.EmpPaga_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on EmpFatura_Pag. Its new condition is tagged with the same ContasPagas entity name
     ''' as every other property here.
     ''' </summary>
     Public ReadOnly Property EmpFatura_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("EmpFatura_Pag") Then
                    Return Me._clause.JoinConditions("EmpFatura_Pag")
                Else
                    Dim e As New JoinCondition("EmpFatura_Pag", _ContasPagas.Parameters.EmpFatura_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on OrdemCompra_Pag. The first read creates the condition; all later reads share it.
     ''' </summary>
     Public ReadOnly Property OrdemCompra_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("OrdemCompra_Pag") Then
                    Return Me._clause.JoinConditions("OrdemCompra_Pag")
                Else
                    Dim e As New JoinCondition("OrdemCompra_Pag", _ContasPagas.Parameters.OrdemCompra_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on CategProc_Pag. The create branch runs at most once per clause as long as
     ''' AddJoinCondition stores the condition under this name.
     ''' </summary>
     Public ReadOnly Property CategProc_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("CategProc_Pag") Then
                    Return Me._clause.JoinConditions("CategProc_Pag")
                Else
                    Dim e As New JoinCondition("CategProc_Pag", _ContasPagas.Parameters.CategProc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' HistLanc_Pag and HistLancPago_Pag are separate keys. ContainsKey compares whole keys, so a
     ''' prefix match between them never returns the other's condition.
     ''' </summary>
     Public ReadOnly Property HistLanc_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("HistLanc_Pag") Then
                    Return Me._clause.JoinConditions("HistLanc_Pag")
                Else
                    Dim e As New JoinCondition("HistLanc_Pag", _ContasPagas.Parameters.HistLanc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on CategMovFin_Pag, built from Parameters.CategMovFin_Pag.
     ''' </summary>
     Public ReadOnly Property CategMovFin_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("CategMovFin_Pag") Then
                    Return Me._clause.JoinConditions("CategMovFin_Pag")
                Else
                    Dim e As New JoinCondition("CategMovFin_Pag", _ContasPagas.Parameters.CategMovFin_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' From Anexos_pag on, several keys end in lowercase _pag. Each literal is used as written and
     ''' must match its constructor name and Parameters member character for character.
     ''' </summary>
     Public ReadOnly Property Anexos_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("Anexos_pag") Then
                    Return Me._clause.JoinConditions("Anexos_pag")
                Else
                    Dim e As New JoinCondition("Anexos_pag", _ContasPagas.Parameters.Anexos_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on NumEnt_Pag. Reading it registers an Equal condition on that parameter in the
     ''' clause.
     ''' </summary>
     Public ReadOnly Property NumEnt_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("NumEnt_Pag") Then
                    Return Me._clause.JoinConditions("NumEnt_Pag")
                Else
                    Dim e As New JoinCondition("NumEnt_Pag", _ContasPagas.Parameters.NumEnt_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on DataVencParc_Pag. Like every property here, it starts as an equality test; any
     ''' other comparison has to be set on the returned object.
     ''' </summary>
     Public ReadOnly Property DataVencParc_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("DataVencParc_Pag") Then
                    Return Me._clause.JoinConditions("DataVencParc_Pag")
                Else
                    Dim e As New JoinCondition("DataVencParc_Pag", _ContasPagas.Parameters.DataVencParc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on HistLancPago_Pag, distinct from the HistLanc_Pag entry above.
     ''' </summary>
     Public ReadOnly Property HistLancPago_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("HistLancPago_Pag") Then
                    Return Me._clause.JoinConditions("HistLancPago_Pag")
                Else
                    Dim e As New JoinCondition("HistLancPago_Pag", _ContasPagas.Parameters.HistLancPago_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on AutenticaPgtoElet_Pag, built from Parameters.AutenticaPgtoElet_Pag.
     ''' </summary>
     Public ReadOnly Property AutenticaPgtoElet_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("AutenticaPgtoElet_Pag") Then
                    Return Me._clause.JoinConditions("AutenticaPgtoElet_Pag")
                Else
                    Dim e As New JoinCondition("AutenticaPgtoElet_Pag", _ContasPagas.Parameters.AutenticaPgtoElet_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on TipoPagParc_pag, with the lowercase suffix kept in all three places.
     ''' </summary>
     Public ReadOnly Property TipoPagParc_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("TipoPagParc_pag") Then
                    Return Me._clause.JoinConditions("TipoPagParc_pag")
                Else
                    Dim e As New JoinCondition("TipoPagParc_pag", _ContasPagas.Parameters.TipoPagParc_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on StatusBoleto_pag. Repeat reads return the stored condition unchanged.
     ''' </summary>
     Public ReadOnly Property StatusBoleto_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("StatusBoleto_pag") Then
                    Return Me._clause.JoinConditions("StatusBoleto_pag")
                Else
                    Dim e As New JoinCondition("StatusBoleto_pag", _ContasPagas.Parameters.StatusBoleto_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on CodigoBarra_pag, built from Parameters.CodigoBarra_pag.
     ''' </summary>
     Public ReadOnly Property CodigoBarra_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("CodigoBarra_pag") Then
                    Return Me._clause.JoinConditions("CodigoBarra_pag")
                Else
                    Dim e As New JoinCondition("CodigoBarra_pag", _ContasPagas.Parameters.CodigoBarra_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on NossoNumero_pag. The first read adds it to the clause.
     ''' </summary>
     Public ReadOnly Property NossoNumero_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("NossoNumero_pag") Then
                    Return Me._clause.JoinConditions("NossoNumero_pag")
                Else
                    Dim e As New JoinCondition("NossoNumero_pag", _ContasPagas.Parameters.NossoNumero_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on DataPag_pag, which is a separate key from DataVencParc_Pag and
     ''' DataAprovEmissao_pag.
     ''' </summary>
     Public ReadOnly Property DataPag_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("DataPag_pag") Then
                    Return Me._clause.JoinConditions("DataPag_pag")
                Else
                    Dim e As New JoinCondition("DataPag_pag", _ContasPagas.Parameters.DataPag_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on ConvenioConta_pag, built from Parameters.ConvenioConta_pag.
     ''' </summary>
     Public ReadOnly Property ConvenioConta_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("ConvenioConta_pag") Then
                    Return Me._clause.JoinConditions("ConvenioConta_pag")
                Else
                    Dim e As New JoinCondition("ConvenioConta_pag", _ContasPagas.Parameters.ConvenioConta_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' DataAprovEmissao_pag and UsrAprovEmissao_pag below are independent conditions. Reading one
     ''' does not create the other.
     ''' </summary>
     Public ReadOnly Property DataAprovEmissao_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("DataAprovEmissao_pag") Then
                    Return Me._clause.JoinConditions("DataAprovEmissao_pag")
                Else
                    Dim e As New JoinCondition("DataAprovEmissao_pag", _ContasPagas.Parameters.DataAprovEmissao_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     Public ReadOnly Property UsrAprovEmissao_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("UsrAprovEmissao_pag") Then
                    Return Me._clause.JoinConditions("UsrAprovEmissao_pag")
                Else
                    Dim e As New JoinCondition("UsrAprovEmissao_pag", _ContasPagas.Parameters.UsrAprovEmissao_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on DataInicioCorrecao_Pag, which uses an uppercase suffix unlike its neighbours,
     ''' exactly as the literal shows.
     ''' </summary>
     Public ReadOnly Property DataInicioCorrecao_Pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("DataInicioCorrecao_Pag") Then
                    Return Me._clause.JoinConditions("DataInicioCorrecao_Pag")
                Else
                    Dim e As New JoinCondition("DataInicioCorrecao_Pag", _ContasPagas.Parameters.DataInicioCorrecao_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on IndiceReajuste_pag, built from Parameters.IndiceReajuste_pag.
     ''' </summary>
     Public ReadOnly Property IndiceReajuste_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("IndiceReajuste_pag") Then
                    Return Me._clause.JoinConditions("IndiceReajuste_pag")
                Else
                    Dim e As New JoinCondition("IndiceReajuste_pag", _ContasPagas.Parameters.IndiceReajuste_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on EnviadoComoRiscoSacado_pag. Reading it even once leaves an Equal condition in the
     ''' clause.
     ''' </summary>
     Public ReadOnly Property EnviadoComoRiscoSacado_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("EnviadoComoRiscoSacado_pag") Then
                    Return Me._clause.JoinConditions("EnviadoComoRiscoSacado_pag")
                Else
                    Dim e As New JoinCondition("EnviadoComoRiscoSacado_pag", _ContasPagas.Parameters.EnviadoComoRiscoSacado_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on CodPesNovoBeneficiario_pag, built from Parameters.CodPesNovoBeneficiario_pag.
     ''' </summary>
     Public ReadOnly Property CodPesNovoBeneficiario_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("CodPesNovoBeneficiario_pag") Then
                    Return Me._clause.JoinConditions("CodPesNovoBeneficiario_pag")
                Else
                    Dim e As New JoinCondition("CodPesNovoBeneficiario_pag", _ContasPagas.Parameters.CodPesNovoBeneficiario_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' PixCopiaCola_pag and PixTxid_pag below are separate keys with separate Parameters entries.
     ''' </summary>
     Public ReadOnly Property PixCopiaCola_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("PixCopiaCola_pag") Then
                    Return Me._clause.JoinConditions("PixCopiaCola_pag")
                Else
                    Dim e As New JoinCondition("PixCopiaCola_pag", _ContasPagas.Parameters.PixCopiaCola_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property


     ''' <summary>
     ''' Keyed on PixTxid_pag. This is the last property in the set, and it follows the same
     ''' get-or-create steps as all the others.
     ''' </summary>
     Public ReadOnly Property PixTxid_pag() As JoinCondition
         Get
                If Me._clause.JoinConditions.ContainsKey("PixTxid_pag") Then
                    Return Me._clause.JoinConditions("PixTxid_pag")
                Else
                    Dim e As New JoinCondition("PixTxid_pag", _ContasPagas.Parameters.PixTxid_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                    Me._clause.AddJoinCondition(e)
                    Return e
                End if
         End Get
     End Property

        #End Region	
                
    End Class
    End Class

    ''' <summary>
    ''' Hidden from COM clients. Derives from ListJoinsParameter and adds only a typed lookup by
    ''' alias on top of it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter 

        ''' <summary>
        ''' Default property, so a caller can write proxy(alias) to get the JoinClause for that
        ''' alias.
        ''' </summary>
        Public Default ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so Where is only called for an alias that is present.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every read. Two reads with the same alias
                    ' therefore give distinct wrapper objects around whatever Where returns for
                    ' it.
                    Return New JoinClause(MyBase.Where(JoinedAlias))
                Else
                    ' An unknown alias yields Nothing rather than an exception, so a caller must
                    ' test the result before using it.
                    Return Nothing
                End If
            End Get
        End Property
    End Class


#End Region

End Class
#End Region
