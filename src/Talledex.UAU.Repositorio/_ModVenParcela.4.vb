' Declares the ModVenParcela column names and the typed parameter descriptors for the
' _ModVenParcela entity, so that code elsewhere can refer to them by symbol instead of repeating
' string literals. Parameters turns a column into an ADODB parameter through
' UAUADODBUtil.CriaADODBAParameter, using the column name with an @ prefix, a SqlDbType and a
' third argument of 0. ColumnNames gives the same names as compile-time constants for .NET
' callers. ModVenParcelaColumnNames repeats them as instance properties for COM callers. MyFields
' is a private holder of UAUADODB.Field references, one per column, with plain get and set.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ModVenParcela
    Inherits SqlClientEntity

    Partial Public Class Parameters

        ''' <summary>
        ''' Each property here is Shared and computed: the getter calls CriaADODBAParameter on every
        ''' read and stores nothing, so two reads are two separate calls. The parameter name is the
        ''' column name with an @ prefix and the same casing, here the lowercase mvpar suffix also
        ''' used in ColumnNames.CarenciaAtrasoCorrecao_mvpar. Renaming a column means changing this
        ''' string, the constant and the COM property together.
        ''' </summary>
        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_mvpar As UAUADODB.Parameter
            Get
                ' SmallInt holds -32768 to 32767. The third argument is 0 for every parameter in
                ' this class, whatever the SQL type.
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_mvpar", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Also SmallInt, unlike the Cobrar* flags further down, which use TinyInt. A value of 300
        ''' fits here but would be outside a TinyInt's 0 to 255 range.
        ''' </summary>
        Public Shared ReadOnly Property CobrarJurosProRata_mvpar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_mvpar", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The three QtdDifMeses parameters are 32-bit Int, roughly plus or minus 2.1 billion, so a
        ''' negative month difference such as -3 can be carried, which a TinyInt could not hold.
        ''' </summary>
        Public Shared ReadOnly Property QtdDifMesesDtContrReaj_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdDifMesesDtContrReaj_MvPar", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdDifMesesDtContrJuros_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdDifMesesDtContrJuros_MvPar", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Same Int type and factory call as the two QtdDifMeses parameters above; only the name
        ''' differs.
        ''' </summary>
        Public Shared ReadOnly Property QtdDifMesesDtContrParc_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdDifMesesDtContrParc_MvPar", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' This is the only Bit parameter in the class. SQL Server stores a bit as 0 or 1 and
        ''' converts any nonzero value to 1, so 2 sent here is stored as 1.
        ''' </summary>
        Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_MvPar", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt accepts only 0 to 255. A value such as 256 or -1 is not a valid TinyInt and is
        ''' rejected rather than wrapped around.
        ''' </summary>
        Public Shared ReadOnly Property Competencia_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Competencia_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoParcContrato_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoParcContrato_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' NumCtp_MvPar is the one Int parameter outside the QtdDifMeses group, so values above 255
        ''' are allowed here, unlike in its TinyInt neighbours.
        ''' </summary>
        Public Shared ReadOnly Property NumCtp_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCtp_MvPar", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemCusta_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemCusta_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' CobrarMulta_MvPar through BegEndParc_MvPar are all TinyInt and appear in the same order
        ''' as their entries in ColumnNames.
        ''' </summary>
        Public Shared ReadOnly Property CobrarMulta_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarMulta_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosAtr_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosAtr_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarTxAdm_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarTxAdm_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarImposto_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarImposto_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarCorrecao_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarCorrecao_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarCPMF_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarCPMF_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RepassarLocador_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RepassarLocador_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' This is the last parameter. The eighteen properties here match, in order, the last
        ''' eighteen names of ColumnNames, from CarenciaAtrasoCorrecao_mvpar to BegEndParc_MvPar;
        ''' the names before those have no parameter in this class.
        ''' </summary>
        Public Shared ReadOnly Property BegEndParc_MvPar As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BegEndParc_MvPar", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ComClass exposes this class's public members to COM clients. COM interfaces carry properties
    ''' but not Const fields, so the column names are repeated here as read-only instance properties
    ''' instead of being reused from ColumnNames.
    ''' </summary>
    <ComClass()>
    Public Class ModVenParcelaColumnNames

        ''' <summary>
        ''' A COM-creatable class needs a public constructor without parameters. Removing this one,
        ''' or giving it parameters, would stop COM clients from creating the object.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Every property returns a literal identical to its own name and to the matching
        ''' ColumnNames constant. All 41 follow the order of ColumnNames. Because they are instance
        ''' members, a caller creates an object first and then reads, for example, NumMven_MvPar to
        ''' get the string "NumMven_MvPar".
        ''' </summary>
        Public ReadOnly Property NumMven_MvPar As String
            Get
                Return "NumMven_MvPar"
            End Get
        End Property
        Public ReadOnly Property Num_MvPar As String
            Get
                Return "Num_MvPar"
            End Get
        End Property
        Public ReadOnly Property TipoPar_MvPar As String
            Get
                Return "TipoPar_MvPar"
            End Get
        End Property
        Public ReadOnly Property Qtde_MvPar As String
            Get
                Return "Qtde_MvPar"
            End Get
        End Property
        Public ReadOnly Property Reajuste_MvPar As String
            Get
                Return "Reajuste_MvPar"
            End Get
        End Property
        Public ReadOnly Property PlanoIdx_MvPar As String
            Get
                Return "PlanoIdx_MvPar"
            End Get
        End Property
        Public ReadOnly Property Juros_MvPar As String
            Get
                Return "Juros_MvPar"
            End Get
        End Property
        Public ReadOnly Property Amortizacao_MvPar As String
            Get
                Return "Amortizacao_MvPar"
            End Get
        End Property
        Public ReadOnly Property PossuiCorrecao_MvPar As String
            Get
                Return "PossuiCorrecao_MvPar"
            End Get
        End Property
        Public ReadOnly Property Frequencia_MvPar As String
            Get
                Return "Frequencia_MvPar"
            End Get
        End Property
        Public ReadOnly Property PorcParc_MvPar As String
            Get
                Return "PorcParc_MvPar"
            End Get
        End Property
        Public ReadOnly Property DtJurosComJuros_MvPar As String
            Get
                Return "DtJurosComJuros_MvPar"
            End Get
        End Property
        Public ReadOnly Property DataIniParc_MvPar As String
            Get
                Return "DataIniParc_MvPar"
            End Get
        End Property
        Public ReadOnly Property BuscaDtContrParc_MvPar As String
            Get
                Return "BuscaDtContrParc_MvPar"
            End Get
        End Property
        Public ReadOnly Property DataIniReaj_MvPar As String
            Get
                Return "DataIniReaj_MvPar"
            End Get
        End Property
        Public ReadOnly Property BuscaDtContrReaj_MvPar As String
            Get
                Return "BuscaDtContrReaj_MvPar"
            End Get
        End Property
        Public ReadOnly Property TipoValor_MvPar As String
            Get
                Return "TipoValor_MvPar"
            End Get
        End Property
        Public ReadOnly Property QtdeParcelaCalculado_MvPar As String
            Get
                Return "QtdeParcelaCalculado_MvPar"
            End Get
        End Property
        Public ReadOnly Property DataIniJuros_MvPar As String
            Get
                Return "DataIniJuros_MvPar"
            End Get
        End Property
        Public ReadOnly Property BuscaDtContrJuros_MvPar As String
            Get
                Return "BuscaDtContrJuros_MvPar"
            End Get
        End Property
        Public ReadOnly Property PorcSegJuros_MvPar As String
            Get
                Return "PorcSegJuros_MvPar"
            End Get
        End Property
        Public ReadOnly Property DataSegJuros_MvPar As String
            Get
                Return "DataSegJuros_MvPar"
            End Get
        End Property
        ''' <summary>
        ''' This property and the next two keep the lowercase mvpar suffix. The returned strings
        ''' must keep that casing to stay equal to the constants and to the @ names in Parameters.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_mvpar As String
            Get
                Return "CarenciaAtraso_mvpar"
            End Get
        End Property
        Public ReadOnly Property CarenciaAtrasoCorrecao_mvpar As String
            Get
                Return "CarenciaAtrasoCorrecao_mvpar"
            End Get
        End Property
        Public ReadOnly Property CobrarJurosProRata_mvpar As String
            Get
                Return "CobrarJurosProRata_mvpar"
            End Get
        End Property
        ''' <summary>
        ''' These three names match the Int parameters of the same names in Parameters, so a COM
        ''' caller can pair a column name with its descriptor by name.
        ''' </summary>
        Public ReadOnly Property QtdDifMesesDtContrReaj_MvPar As String
            Get
                Return "QtdDifMesesDtContrReaj_MvPar"
            End Get
        End Property
        Public ReadOnly Property QtdDifMesesDtContrJuros_MvPar As String
            Get
                Return "QtdDifMesesDtContrJuros_MvPar"
            End Get
        End Property
        Public ReadOnly Property QtdDifMesesDtContrParc_MvPar As String
            Get
                Return "QtdDifMesesDtContrParc_MvPar"
            End Get
        End Property
        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_MvPar As String
            Get
                Return "CobrarJurosProRataPrimeiroMes_MvPar"
            End Get
        End Property
        Public ReadOnly Property Competencia_MvPar As String
            Get
                Return "Competencia_MvPar"
            End Get
        End Property
        Public ReadOnly Property TipoParcContrato_MvPar As String
            Get
                Return "TipoParcContrato_MvPar"
            End Get
        End Property
        Public ReadOnly Property NumCtp_MvPar As String
            Get
                Return "NumCtp_MvPar"
            End Get
        End Property
        Public ReadOnly Property OrigemCusta_MvPar As String
            Get
                Return "OrigemCusta_MvPar"
            End Get
        End Property
        Public ReadOnly Property CobrarMulta_MvPar As String
            Get
                Return "CobrarMulta_MvPar"
            End Get
        End Property
        Public ReadOnly Property CobrarJurosAtr_MvPar As String
            Get
                Return "CobrarJurosAtr_MvPar"
            End Get
        End Property
        Public ReadOnly Property CobrarTxAdm_MvPar As String
            Get
                Return "CobrarTxAdm_MvPar"
            End Get
        End Property
        Public ReadOnly Property CobrarImposto_MvPar As String
            Get
                Return "CobrarImposto_MvPar"
            End Get
        End Property
        Public ReadOnly Property CobrarCorrecao_MvPar As String
            Get
                Return "CobrarCorrecao_MvPar"
            End Get
        End Property
        Public ReadOnly Property CobrarCPMF_MvPar As String
            Get
                Return "CobrarCPMF_MvPar"
            End Get
        End Property
        Public ReadOnly Property RepassarLocador_MvPar As String
            Get
                Return "RepassarLocador_MvPar"
            End Get
        End Property
        ''' <summary>
        ''' This is the final entry. A column added to ColumnNames needs a property here too, or COM
        ''' callers have no way to read its name.
        ''' </summary>
        Public ReadOnly Property BegEndParc_MvPar As String
            Get
                Return "BegEndParc_MvPar"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ComVisible(False) hides this class from COM, so COM callers use ModVenParcelaColumnNames
    ''' instead. Const values are copied into .NET callers at compile time, so a changed value
    ''' reaches another assembly only after that assembly is rebuilt.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' There are 41 constants, each equal to its own identifier. They can be used where a
        ''' constant expression is required, such as Select Case labels or attribute arguments,
        ''' which the COM properties cannot be.
        ''' </summary>
        Public Const NumMven_MvPar As String = "NumMven_MvPar"
        Public Const Num_MvPar As String = "Num_MvPar"
        Public Const TipoPar_MvPar As String = "TipoPar_MvPar"
        Public Const Qtde_MvPar As String = "Qtde_MvPar"
        Public Const Reajuste_MvPar As String = "Reajuste_MvPar"
        Public Const PlanoIdx_MvPar As String = "PlanoIdx_MvPar"
        Public Const Juros_MvPar As String = "Juros_MvPar"
        Public Const Amortizacao_MvPar As String = "Amortizacao_MvPar"
        Public Const PossuiCorrecao_MvPar As String = "PossuiCorrecao_MvPar"
        Public Const Frequencia_MvPar As String = "Frequencia_MvPar"
        Public Const PorcParc_MvPar As String = "PorcParc_MvPar"
        Public Const DtJurosComJuros_MvPar As String = "DtJurosComJuros_MvPar"
        Public Const DataIniParc_MvPar As String = "DataIniParc_MvPar"
        Public Const BuscaDtContrParc_MvPar As String = "BuscaDtContrParc_MvPar"
        Public Const DataIniReaj_MvPar As String = "DataIniReaj_MvPar"
        Public Const BuscaDtContrReaj_MvPar As String = "BuscaDtContrReaj_MvPar"
        Public Const TipoValor_MvPar As String = "TipoValor_MvPar"
        Public Const QtdeParcelaCalculado_MvPar As String = "QtdeParcelaCalculado_MvPar"
        Public Const DataIniJuros_MvPar As String = "DataIniJuros_MvPar"
        Public Const BuscaDtContrJuros_MvPar As String = "BuscaDtContrJuros_MvPar"
        Public Const PorcSegJuros_MvPar As String = "PorcSegJuros_MvPar"
        Public Const DataSegJuros_MvPar As String = "DataSegJuros_MvPar"
        Public Const CarenciaAtraso_mvpar As String = "CarenciaAtraso_mvpar"
        ''' <summary>
        ''' From here to BegEndParc_MvPar, each constant has a matching @-prefixed parameter in
        ''' Parameters. The names above this line have none in that class.
        ''' </summary>
        Public Const CarenciaAtrasoCorrecao_mvpar As String = "CarenciaAtrasoCorrecao_mvpar"
        Public Const CobrarJurosProRata_mvpar As String = "CobrarJurosProRata_mvpar"
        Public Const QtdDifMesesDtContrReaj_MvPar As String = "QtdDifMesesDtContrReaj_MvPar"
        Public Const QtdDifMesesDtContrJuros_MvPar As String = "QtdDifMesesDtContrJuros_MvPar"
        Public Const QtdDifMesesDtContrParc_MvPar As String = "QtdDifMesesDtContrParc_MvPar"
        Public Const CobrarJurosProRataPrimeiroMes_MvPar As String = "CobrarJurosProRataPrimeiroMes_MvPar"
        Public Const Competencia_MvPar As String = "Competencia_MvPar"
        Public Const TipoParcContrato_MvPar As String = "TipoParcContrato_MvPar"
        Public Const NumCtp_MvPar As String = "NumCtp_MvPar"
        Public Const OrigemCusta_MvPar As String = "OrigemCusta_MvPar"
        Public Const CobrarMulta_MvPar As String = "CobrarMulta_MvPar"
        Public Const CobrarJurosAtr_MvPar As String = "CobrarJurosAtr_MvPar"
        Public Const CobrarTxAdm_MvPar As String = "CobrarTxAdm_MvPar"
        Public Const CobrarImposto_MvPar As String = "CobrarImposto_MvPar"
        Public Const CobrarCorrecao_MvPar As String = "CobrarCorrecao_MvPar"
        Public Const CobrarCPMF_MvPar As String = "CobrarCPMF_MvPar"
        Public Const RepassarLocador_MvPar As String = "RepassarLocador_MvPar"
        Public Const BegEndParc_MvPar As String = "BegEndParc_MvPar"
    End Class

    Partial Private Class MyFields
        ''' <summary>
        ''' The backing fields start as Nothing and stay so until a setter runs, so a read before
        ''' assignment returns Nothing. The eighteen slots cover the first eighteen names of
        ''' ColumnNames, NumMven_MvPar through QtdeParcelaCalculado_MvPar, which are the names that
        ''' have no entry in Parameters.
        ''' </summary>
        Private _NumMven_MvPar As UAUADODB.Field
        Private _Num_MvPar As UAUADODB.Field
        Private _TipoPar_MvPar As UAUADODB.Field
        Private _Qtde_MvPar As UAUADODB.Field
        Private _Reajuste_MvPar As UAUADODB.Field
        Private _PlanoIdx_MvPar As UAUADODB.Field
        Private _Juros_MvPar As UAUADODB.Field
        Private _Amortizacao_MvPar As UAUADODB.Field
        Private _PossuiCorrecao_MvPar As UAUADODB.Field
        Private _Frequencia_MvPar As UAUADODB.Field
        Private _PorcParc_MvPar As UAUADODB.Field
        Private _DtJurosComJuros_MvPar As UAUADODB.Field
        Private _DataIniParc_MvPar As UAUADODB.Field
        Private _BuscaDtContrParc_MvPar As UAUADODB.Field
        Private _DataIniReaj_MvPar As UAUADODB.Field
        Private _BuscaDtContrReaj_MvPar As UAUADODB.Field
        Private _TipoValor_MvPar As UAUADODB.Field
        Private _QtdeParcelaCalculado_MvPar As UAUADODB.Field

        ''' <summary>
        ''' These properties only pass the reference through, with no null check, copy or
        ''' conversion. The getter returns the same Field object that was last set, and assigning
        ''' Nothing empties the slot.
        ''' </summary>
        Public Property NumMven_MvPar As UAUADODB.Field
            Get
                Return Me._NumMven_MvPar
            End Get
            Set(value As UAUADODB.Field)
                ' The setter accepts any Field, including one bound to a different column. Nothing
                ' here checks that the Field matches the property's column, so the caller that
                ' fills the slots decides which Field goes where.
                Me._NumMven_MvPar = value
            End Set
        End Property

        Public Property Num_MvPar As UAUADODB.Field
            Get
                Return Me._Num_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._Num_MvPar = value
            End Set
        End Property

        Public Property TipoPar_MvPar As UAUADODB.Field
            Get
                Return Me._TipoPar_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._TipoPar_MvPar = value
            End Set
        End Property

        Public Property Qtde_MvPar As UAUADODB.Field
            Get
                Return Me._Qtde_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._Qtde_MvPar = value
            End Set
        End Property

        Public Property Reajuste_MvPar As UAUADODB.Field
            Get
                Return Me._Reajuste_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._Reajuste_MvPar = value
            End Set
        End Property

        Public Property PlanoIdx_MvPar As UAUADODB.Field
            Get
                Return Me._PlanoIdx_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._PlanoIdx_MvPar = value
            End Set
        End Property

        Public Property Juros_MvPar As UAUADODB.Field
            Get
                Return Me._Juros_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._Juros_MvPar = value
            End Set
        End Property

        Public Property Amortizacao_MvPar As UAUADODB.Field
            Get
                Return Me._Amortizacao_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._Amortizacao_MvPar = value
            End Set
        End Property

        Public Property PossuiCorrecao_MvPar As UAUADODB.Field
            Get
                Return Me._PossuiCorrecao_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._PossuiCorrecao_MvPar = value
            End Set
        End Property

        Public Property Frequencia_MvPar As UAUADODB.Field
            Get
                Return Me._Frequencia_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._Frequencia_MvPar = value
            End Set
        End Property

        Public Property PorcParc_MvPar As UAUADODB.Field
            Get
                Return Me._PorcParc_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._PorcParc_MvPar = value
            End Set
        End Property

        Public Property DtJurosComJuros_MvPar As UAUADODB.Field
            Get
                Return Me._DtJurosComJuros_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._DtJurosComJuros_MvPar = value
            End Set
        End Property

        Public Property DataIniParc_MvPar As UAUADODB.Field
            Get
                Return Me._DataIniParc_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._DataIniParc_MvPar = value
            End Set
        End Property

        Public Property BuscaDtContrParc_MvPar As UAUADODB.Field
            Get
                Return Me._BuscaDtContrParc_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._BuscaDtContrParc_MvPar = value
            End Set
        End Property

        Public Property DataIniReaj_MvPar As UAUADODB.Field
            Get
                Return Me._DataIniReaj_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._DataIniReaj_MvPar = value
            End Set
        End Property

        Public Property BuscaDtContrReaj_MvPar As UAUADODB.Field
            Get
                Return Me._BuscaDtContrReaj_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._BuscaDtContrReaj_MvPar = value
            End Set
        End Property

        Public Property TipoValor_MvPar As UAUADODB.Field
            Get
                Return Me._TipoValor_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._TipoValor_MvPar = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last slot. A column added to MyFields needs both a private backing field of
        ''' type UAUADODB.Field and a property that reads and writes it, in the same pattern as this
        ''' one.
        ''' </summary>
        Public Property QtdeParcelaCalculado_MvPar As UAUADODB.Field
            Get
                Return Me._QtdeParcelaCalculado_MvPar
            End Get
            Set(value As UAUADODB.Field)
                Me._QtdeParcelaCalculado_MvPar = value
            End Set
        End Property

    End Class

End Class
