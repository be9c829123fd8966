' Exposes one viability record, held in an ADO recordset that the entity reaches through
' DefaultView, in three forms: a detached SetViabilidadeInfo snapshot, named command parameters
' and column-name strings. GetInfoData reads the entity's typed column properties for the
' recordset's current row. So the caller must position the recordset before calling it, and an
' empty or exhausted recordset yields a snapshot left at its defaults. Parameters builds one
' '@'-prefixed parameter per column through a shared DAL helper. SetViabilidadeColumnNames returns
' the bare names. All three list the same 45 columns in the same order, so adding a column means
' touching each of them.
Partial Public MustInherit Class _SetViabilidade
    Inherits DAL.SqlClientEntity

    ''' <summary>
    ''' Takes a snapshot of the row the recordset is on: each column is read through the entity's
    ''' typed property of the same name and stored in the field with that name. Of the 45 columns,
    ''' 18 are copied directly and 27 go through the IsColumnNull guard. Nothing here moves the
    ''' recordset, so repeated calls without moving it copy the same row again. A loop over rows
    ''' must advance the recordset between calls.
    ''' </summary>
    Public Function GetInfoData() As SetViabilidadeInfo
        ' Created before the row check so the no-row case still has an object to return.
        Dim info As New SetViabilidadeInfo

        ' The copy is skipped when EOF or BOF is true, which in ADO means the recordset has no
        ' current row. The CType casts throw InvalidCastException if DefaultView is not a
        ' UAUADODB.RecordsetClass, so this method assumes the entity is backed by one.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' Columns copied without an IsColumnNull check, like this block, store whatever the
            ' typed property returns, so GetInfoData treats them as never null. If one of these
            ' columns becomes nullable in the table, wrap it in the guard used below.
            info.Num_Set = Num_Set
            info.NumContEmpree_Set = NumContEmpree_Set
            info.CodEmpree_Set = CodEmpree_Set
            info.Emp_Set = Emp_Set
            info.Status_Set = Status_Set
            info.DataCad_Set = DataCad_Set
            info.UsrCad_Set = UsrCad_Set
            ' Guard pattern for nullable columns: when the column is null, the info field is not
            ' assigned and keeps its default. The typed property is read only when the column is
            ' not null. New nullable columns should follow the same shape to keep that rule.
            If Not IsColumnNull("DataAprov_Set") Then
                ' The approval date and the approving user are guarded separately. A row with only
                ' one of them filled gives an info object with that field set and the other left
                ' at its default.
                info.DataAprov_Set = DataAprov_Set
            End If
            If Not IsColumnNull("UsrAprov_Set") Then
                info.UsrAprov_Set = UsrAprov_Set
            End If
            ' The start and end dates are read unguarded, unlike the approval date above, so they
            ' are expected to be present on every row this method reads.
            info.DtInicio_Set = DtInicio_Set
            info.DtFim_Set = DtFim_Set
            If Not IsColumnNull("Anexos_Set") Then
                info.Anexos_Set = Anexos_Set
            End If
            ' PorcPerm_set keeps a lowercase s here, in the Parameters property, in the
            ' "@PorcPerm_set" parameter name and in the column-name string. Visual Basic ignores
            ' case in identifiers but not in string literals, so a rename must change both strings
            ' by hand.
            info.PorcPerm_set = PorcPerm_set
            If Not IsColumnNull("VGV_Set") Then
                info.VGV_Set = VGV_Set
            End If
            If Not IsColumnNull("VGVLiq_Set") Then
                info.VGVLiq_Set = VGVLiq_Set
            End If
            If Not IsColumnNull("Tir_Set") Then
                info.Tir_Set = Tir_Set
            End If
            If Not IsColumnNull("MTir_Set") Then
                info.MTir_Set = MTir_Set
            End If
            ' These two rates are unguarded between guarded blocks. The order of the assignments
            ' carries no meaning, since each line writes a different field and reads nothing
            ' written earlier.
            info.TxAtratividade_Set = TxAtratividade_Set
            info.TxReinvestimento_Set = TxReinvestimento_Set
            If Not IsColumnNull("MargemLiq_Set") Then
                info.MargemLiq_Set = MargemLiq_Set
            End If
            If Not IsColumnNull("ExpMax_Set") Then
                info.ExpMax_Set = ExpMax_Set
            End If
            If Not IsColumnNull("VPL_Set") Then
                ' Worked case: if VPL_Set is null in the current row, info.VPL_Set is never
                ' assigned and holds whatever SetViabilidadeInfo gives it on construction. The
                ' typed VPL_Set property is not read at all for that row.
                info.VPL_Set = VPL_Set
            End If
            If Not IsColumnNull("PayBack_Set") Then
                ' PayBack_Set and PayBackMes_Set are guarded independently. According to the
                ' Parameters class, one travels as SmallInt and the other as DateTime, so they are
                ' not two forms of the same value.
                info.PayBack_Set = PayBack_Set
            End If
            If Not IsColumnNull("PayBackMes_Set") Then
                info.PayBackMes_Set = PayBackMes_Set
            End If
            If Not IsColumnNull("ValMargemLiq_Set") Then
                info.ValMargemLiq_Set = ValMargemLiq_Set
            End If
            ' TirAno_Set through TxFinanciamento_Set, five columns in a row, are copied unguarded,
            ' even though the neighbouring Tir_Set, MTir_Set and MargemLiq_Set above are guarded.
            info.TirAno_Set = TirAno_Set
            info.MTirAno_Set = MTirAno_Set
            info.MargemLiqCustoTotal_Set = MargemLiqCustoTotal_Set
            info.MargemLiqVGVLiq_Set = MargemLiqVGVLiq_Set
            info.TxFinanciamento_Set = TxFinanciamento_Set
            If Not IsColumnNull("TxInadimplencia_Set") Then
                info.TxInadimplencia_Set = TxInadimplencia_Set
            End If
            If Not IsColumnNull("NumMesRecup_Set") Then
                info.NumMesRecup_Set = NumMesRecup_Set
            End If
            If Not IsColumnNull("CategRecInad_Set") Then
                info.CategRecInad_Set = CategRecInad_Set
            End If
            If Not IsColumnNull("CategDespInad_Set") Then
                info.CategDespInad_Set = CategDespInad_Set
            End If
            If Not IsColumnNull("ModVendaInad_Set") Then
                info.ModVendaInad_Set = ModVendaInad_Set
            End If
            If Not IsColumnNull("CategPermuta_Set") Then
                info.CategPermuta_Set = CategPermuta_Set
            End If
            ' BasCalcPermuta_Set is the only unguarded column in this Permuta group. Each of its
            ' neighbours, down to CategAdmPerFisica_Set, falls back to its default when null.
            info.BasCalcPermuta_Set = BasCalcPermuta_Set
            If Not IsColumnNull("LimitePermuta_Set") Then
                info.LimitePermuta_Set = LimitePermuta_Set
            End If
            If Not IsColumnNull("MesInicioPermuta_Set") Then
                info.MesInicioPermuta_Set = MesInicioPermuta_Set
            End If
            If Not IsColumnNull("InicioPermPayBack_Set") Then
                info.InicioPermPayBack_Set = InicioPermPayBack_Set
            End If
            If Not IsColumnNull("NumParcPermuta_Set") Then
                info.NumParcPermuta_Set = NumParcPermuta_Set
            End If
            If Not IsColumnNull("BCalcPermInicioPagto_Set") Then
                info.BCalcPermInicioPagto_Set = BCalcPermInicioPagto_Set
            End If
            If Not IsColumnNull("TaxaAdmPerFisica_Set") Then
                info.TaxaAdmPerFisica_Set = TaxaAdmPerFisica_Set
            End If
            If Not IsColumnNull("CategPerFisica_Set") Then
                info.CategPerFisica_Set = CategPerFisica_Set
            End If
            If Not IsColumnNull("CategAdmPerFisica_Set") Then
                ' Last column copied. A new table column needs a line here, a property in
                ' Parameters and a property in SetViabilidadeColumnNames, because none of the
                ' three is derived from the others.
                info.CategAdmPerFisica_Set = CategAdmPerFisica_Set
            End If
        End If
        ' Reached both with a filled object and, when there is no current row, with one left
        ' at its defaults.
        Return info
    End Function

    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of what COM clients see, while the column-name
    ''' class below is exposed. Each property pairs the column name, prefixed with @, with a type.
    ''' Fixed-size SqlDbType values pass 0 as the third argument, VarChar columns pass a length, and
    ''' double columns use a four-argument call with UAUADODB.DataTypeEnum.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' The property is Shared and read-only, so callers write Parameters.Num_Set without an
        ''' instance. The getter calls the helper again on every read instead of returning a stored
        ''' field, so two reads mean two separate helper calls.
        ''' </summary>
        Public Shared ReadOnly Property Num_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_Set", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumContEmpree_Set() As UAUADODB.Parameter
            Get
                ' VarChar parameters pass their length as the third argument: 40 here, 50 for
                ' CodEmpree_Set, and 8 for both UsrCad_Set and UsrAprov_Set.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumContEmpree_Set", SqlDbType.VarChar, 40)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmpree_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodEmpree_Set", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Emp_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Emp_Set", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_Set() As UAUADODB.Parameter
            Get
                ' TinyInt is used for Status_Set, Anexos_Set and BasCalcPermuta_Set, each with 0
                ' as the size argument, like every other fixed-size SqlDbType in this class.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Status_Set", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Set() As UAUADODB.Parameter
            Get
                ' The DateTime parameters pass 0 like the other fixed-size types. PayBackMes_Set
                ' further down is also DateTime, although its name alone does not say so.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_Set", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_Set", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAprov_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataAprov_Set", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAprov_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAprov_Set", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DtInicio_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtInicio_Set", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtFim_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtFim_Set", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Set() As UAUADODB.Parameter
            Get
                ' Anexos_Set has the same TinyInt type as Status_Set, but GetInfoData reads it
                ' only when the column is not null.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Set", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcPerm_set() As UAUADODB.Parameter
            Get
                ' From here on, the double columns switch to UAUADODB.DataTypeEnum.adDouble with
                ' two trailing numbers. The pair 18, 6 is used here and for VGV_Set, VGVLiq_Set,
                ' ValMargemLiq_Set and LimitePermuta_Set. The other double columns use 8, 5, then
                ' 18, 5, or 8, 6.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcPerm_set", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VGV_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VGV_Set", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VGVLiq_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VGVLiq_Set", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Tir_Set() As UAUADODB.Parameter
            Get
                ' The pair 8, 5 is shared by nine parameters: Tir_Set, MTir_Set,
                ' TxAtratividade_Set, TxReinvestimento_Set, MargemLiq_Set, TirAno_Set,
                ' MTirAno_Set, MargemLiqCustoTotal_Set and MargemLiqVGVLiq_Set.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Tir_Set", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property MTir_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@MTir_Set", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property TxAtratividade_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TxAtratividade_Set", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property TxReinvestimento_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TxReinvestimento_Set", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property MargemLiq_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@MargemLiq_Set", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ExpMax_Set() As UAUADODB.Parameter
            Get
                ' ExpMax_Set and VPL_Set are the only two parameters with the pair 18, 5, which
                ' differs from the 18, 6 used by VGV_Set in its last number.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ExpMax_Set", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property VPL_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VPL_Set", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PayBack_Set() As UAUADODB.Parameter
            Get
                ' This double section is broken by two non-double parameters: PayBack_Set is
                ' SmallInt and PayBackMes_Set just below is DateTime. Both are nullable in
                ' GetInfoData.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PayBack_Set", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PayBackMes_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PayBackMes_Set", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValMargemLiq_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValMargemLiq_Set", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property TirAno_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TirAno_Set", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property MTirAno_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@MTirAno_Set", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property MargemLiqCustoTotal_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@MargemLiqCustoTotal_Set", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property MargemLiqVGVLiq_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@MargemLiqVGVLiq_Set", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property TxFinanciamento_Set() As UAUADODB.Parameter
            Get
                ' The pair 8, 6 is used only by TxFinanciamento_Set, TxInadimplencia_Set and
                ' TaxaAdmPerFisica_Set. Of these, TxFinanciamento_Set is the one GetInfoData
                ' copies without a null check.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TxFinanciamento_Set", UAUADODB.DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property

        Public Shared ReadOnly Property TxInadimplencia_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TxInadimplencia_Set", UAUADODB.DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumMesRecup_Set() As UAUADODB.Parameter
            Get
                ' Every Int parameter in this class maps to a column that GetInfoData reads only
                ' when it is not null.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumMesRecup_Set", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CategRecInad_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CategRecInad_Set", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CategDespInad_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CategDespInad_Set", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ModVendaInad_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ModVendaInad_Set", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CategPermuta_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CategPermuta_Set", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BasCalcPermuta_Set() As UAUADODB.Parameter
            Get
                ' BasCalcPermuta_Set is TinyInt, unlike the Int columns around it, and it is the
                ' one column in this group that GetInfoData copies without a null check.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@BasCalcPermuta_Set", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property LimitePermuta_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@LimitePermuta_Set", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property MesInicioPermuta_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@MesInicioPermuta_Set", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property InicioPermPayBack_Set() As UAUADODB.Parameter
            Get
                ' Bit is used only for InicioPermPayBack_Set and BCalcPermInicioPagto_Set. Both
                ' are guarded in GetInfoData, so a null flag leaves the info field at its default
                ' rather than false being read from the column.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@InicioPermPayBack_Set", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcPermuta_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcPermuta_Set", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BCalcPermInicioPagto_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@BCalcPermInicioPagto_Set", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TaxaAdmPerFisica_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TaxaAdmPerFisica_Set", UAUADODB.DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CategPerFisica_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CategPerFisica_Set", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CategAdmPerFisica_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CategAdmPerFisica_Set", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComClass exposes this class and its public properties to COM clients, unlike Parameters
    ''' above. The properties are instance members, not Shared, so a caller needs an instance. Each
    ''' returns the same literal that GetInfoData passes to IsColumnNull for the nullable columns.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class SetViabilidadeColumnNames

        ''' <summary>
        ''' Each getter returns a constant string with no lookup, so the result never depends on the
        ''' recordset, the current row or whether the entity holds data.
        ''' </summary>
        Public ReadOnly Property Num_Set() As String
            Get
                Return "Num_Set"
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_Set() As String
            Get
                Return "NumContEmpree_Set"
            End Get
        End Property

        Public ReadOnly Property CodEmpree_Set() As String
            Get
                Return "CodEmpree_Set"
            End Get
        End Property

        Public ReadOnly Property Emp_Set() As String
            Get
                Return "Emp_Set"
            End Get
        End Property

        Public ReadOnly Property Status_Set() As String
            Get
                Return "Status_Set"
            End Get
        End Property

        Public ReadOnly Property DataCad_Set() As String
            Get
                Return "DataCad_Set"
            End Get
        End Property

        Public ReadOnly Property UsrCad_Set() As String
            Get
                Return "UsrCad_Set"
            End Get
        End Property

        Public ReadOnly Property DataAprov_Set() As String
            Get
                Return "DataAprov_Set"
            End Get
        End Property

        Public ReadOnly Property UsrAprov_Set() As String
            Get
                Return "UsrAprov_Set"
            End Get
        End Property

        Public ReadOnly Property DtInicio_Set() As String
            Get
                Return "DtInicio_Set"
            End Get
        End Property

        Public ReadOnly Property DtFim_Set() As String
            Get
                Return "DtFim_Set"
            End Get
        End Property

        Public ReadOnly Property Anexos_Set() As String
            Get
                Return "Anexos_Set"
            End Get
        End Property

        Public ReadOnly Property PorcPerm_set() As String
            Get
                ' The lowercase s matches the Parameters name "@PorcPerm_set". Code that looks the
                ' column up by this string relies on that exact spelling.
                Return "PorcPerm_set"
            End Get
        End Property

        Public ReadOnly Property VGV_Set() As String
            Get
                Return "VGV_Set"
            End Get
        End Property

        Public ReadOnly Property VGVLiq_Set() As String
            Get
                Return "VGVLiq_Set"
            End Get
        End Property

        Public ReadOnly Property Tir_Set() As String
            Get
                Return "Tir_Set"
            End Get
        End Property

        Public ReadOnly Property MTir_Set() As String
            Get
                Return "MTir_Set"
            End Get
        End Property

        Public ReadOnly Property TxAtratividade_Set() As String
            Get
                Return "TxAtratividade_Set"
            End Get
        End Property

        Public ReadOnly Property TxReinvestimento_Set() As String
            Get
                Return "TxReinvestimento_Set"
            End Get
        End Property

        Public ReadOnly Property MargemLiq_Set() As String
            Get
                Return "MargemLiq_Set"
            End Get
        End Property

        Public ReadOnly Property ExpMax_Set() As String
            Get
                Return "ExpMax_Set"
            End Get
        End Property

        Public ReadOnly Property VPL_Set() As String
            Get
                Return "VPL_Set"
            End Get
        End Property

        Public ReadOnly Property PayBack_Set() As String
            Get
                Return "PayBack_Set"
            End Get
        End Property

        Public ReadOnly Property PayBackMes_Set() As String
            Get
                Return "PayBackMes_Set"
            End Get
        End Property

        Public ReadOnly Property ValMargemLiq_Set() As String
            Get
                Return "ValMargemLiq_Set"
            End Get
        End Property

        Public ReadOnly Property TirAno_Set() As String
            Get
                Return "TirAno_Set"
            End Get
        End Property

        Public ReadOnly Property MTirAno_Set() As String
            Get
                Return "MTirAno_Set"
            End Get
        End Property

        Public ReadOnly Property MargemLiqCustoTotal_Set() As String
            Get
                Return "MargemLiqCustoTotal_Set"
            End Get
        End Property

        Public ReadOnly Property MargemLiqVGVLiq_Set() As String
            Get
                Return "MargemLiqVGVLiq_Set"
            End Get
        End Property

        Public ReadOnly Property TxFinanciamento_Set() As String
            Get
                Return "TxFinanciamento_Set"
            End Get
        End Property

        Public ReadOnly Property TxInadimplencia_Set() As String
            Get
                Return "TxInadimplencia_Set"
            End Get
        End Property

        Public ReadOnly Property NumMesRecup_Set() As String
            Get
                Return "NumMesRecup_Set"
            End Get
        End Property

        Public ReadOnly Property CategRecInad_Set() As String
            Get
                Return "CategRecInad_Set"
            End Get
        End Property

        Public ReadOnly Property CategDespInad_Set() As String
            Get
                Return "CategDespInad_Set"
            End Get
        End Property

        Public ReadOnly Property ModVendaInad_Set() As String
            Get
                Return "ModVendaInad_Set"
            End Get
        End Property

        Public ReadOnly Property CategPermuta_Set() As String
            Get
                Return "CategPermuta_Set"
            End Get
        End Property

        Public ReadOnly Property BasCalcPermuta_Set() As String
            Get
                Return "BasCalcPermuta_Set"
            End Get
        End Property

        Public ReadOnly Property LimitePermuta_Set() As String
            Get
                Return "LimitePermuta_Set"
            End Get
        End Property

        Public ReadOnly Property MesInicioPermuta_Set() As String
            Get
                Return "MesInicioPermuta_Set"
            End Get
        End Property

        Public ReadOnly Property InicioPermPayBack_Set() As String
            Get
                Return "InicioPermPayBack_Set"
            End Get
        End Property

        Public ReadOnly Property NumParcPermuta_Set() As String
            Get
                Return "NumParcPermuta_Set"
            End Get
        End Property

        Public ReadOnly Property BCalcPermInicioPagto_Set() As String
            Get
                Return "BCalcPermInicioPagto_Set"
            End Get
        End Property

        Public ReadOnly Property TaxaAdmPerFisica_Set() As String
            Get
                Return "TaxaAdmPerFisica_Set"
            End Get
        End Property

        Public ReadOnly Property CategPerFisica_Set() As String
            Get
                Return "CategPerFisica_Set"
            End Get
        End Property

        Public ReadOnly Property CategAdmPerFisica_Set() As String
            Get
                ' Last column. The list runs in the same order as GetInfoData and Parameters,
                ' which makes a missing or extra entry easy to spot when the three are compared
                ' side by side.
                Return "CategAdmPerFisica_Set"
            End Get
        End Property
    End Class

End Class
