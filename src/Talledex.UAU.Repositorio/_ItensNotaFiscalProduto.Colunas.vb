''' <summary>
''' The typed column properties of ItensNotaFiscalProduto that AddNew, GetInfoData and the s_ properties
''' read and write (IPI, ICMS and CBS/IBS columns), each on its column by name.
''' </summary>
Partial Public MustInherit Class _ItensNotaFiscalProduto

    ''' <summary>
    ''' AnoPlc_infp and NumMscPlc_infp are Short, so they hold only -32768 to 32767. A value such as
    ''' 40000 does not fit, and converting it to Short in Visual Basic raises an OverflowException
    ''' before SetShort is reached. Each accessor names its column once, through ColumnNames, rather
    ''' than through a field slot and a separate string, so the getter and setter cannot drift onto
    ''' two different columns.
    ''' </summary>
    Public Overridable Property AnoPlc_infp() As Short
        Get
            Return MyBase.GetShort(ColumnNames.AnoPlc_infp)
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(ColumnNames.AnoPlc_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' ClassTribCBSReg_infp and ClassTribCBS_infp are separate String columns. The same Reg and
    ''' non-Reg pairing repeats below for the CBS NumCT, NumST, ST, rate and value columns and for
    ''' the IBS rates and values. Nothing in these accessors copies, compares or derives one member
    ''' of a pair from the other, so callers must set each column themselves.
    ''' </summary>
    Public Overridable Property ClassTribCBSReg_infp() As String
        Get
            Return MyBase.GetString(ColumnNames.ClassTribCBSReg_infp)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.ClassTribCBSReg_infp, Value)
        End Set
    End Property

    Public Overridable Property ClassTribCBS_infp() As String
        Get
            Return MyBase.GetString(ColumnNames.ClassTribCBS_infp)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.ClassTribCBS_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' CodigoTbfi_infp and ContaPlc_infp are text, while AnoPlc_infp and NumMscPlc_infp, which
    ''' share the Plc suffix, are Short. Code that moves these values together must convert between
    ''' text and number explicitly.
    ''' </summary>
    Public Overridable Property CodigoTbfi_infp() As String
        Get
            Return MyBase.GetString(ColumnNames.CodigoTbfi_infp)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.CodigoTbfi_infp, Value)
        End Set
    End Property

    Public Overridable Property ContaPlc_infp() As String
        Get
            Return MyBase.GetString(ColumnNames.ContaPlc_infp)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.ContaPlc_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' NumCTCBSReg_infp, NumCTCBS_infp, NumSTCBSReg_infp and NumSTCBS_infp are Integer, so any
    ''' leading zeros are lost on storage. For example, 0101 is kept as 101, and text built from it
    ''' needs padding back. STCBS_infp and STCBSReg_infp further down stay String and keep such
    ''' zeros.
    ''' </summary>
    Public Overridable Property NumCTCBSReg_infp() As Integer
        Get
            Return MyBase.GetInteger(ColumnNames.NumCTCBSReg_infp)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(ColumnNames.NumCTCBSReg_infp, Value)
        End Set
    End Property

    Public Overridable Property NumCTCBS_infp() As Integer
        Get
            Return MyBase.GetInteger(ColumnNames.NumCTCBS_infp)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(ColumnNames.NumCTCBS_infp, Value)
        End Set
    End Property

    Public Overridable Property NumMscPlc_infp() As Short
        Get
            Return MyBase.GetShort(ColumnNames.NumMscPlc_infp)
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(ColumnNames.NumMscPlc_infp, Value)
        End Set
    End Property

    Public Overridable Property NumSTCBSReg_infp() As Integer
        Get
            Return MyBase.GetInteger(ColumnNames.NumSTCBSReg_infp)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(ColumnNames.NumSTCBSReg_infp, Value)
        End Set
    End Property

    Public Overridable Property NumSTCBS_infp() As Integer
        Get
            Return MyBase.GetInteger(ColumnNames.NumSTCBS_infp)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(ColumnNames.NumSTCBS_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' The CBS rate exists as three independent columns: PorcCBS_infp, PorcCBSReg_infp and
    ''' PorcCBSEfetiva_infp. These setters perform no arithmetic, so an effective rate is stored
    ''' exactly as given. It is not computed here from the base rate and PorcentReducaoCBS_infp.
    ''' </summary>
    Public Overridable Property PorcCBSEfetiva_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcCBSEfetiva_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcCBSEfetiva_infp, Value)
        End Set
    End Property

    Public Overridable Property PorcCBSReg_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcCBSReg_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcCBSReg_infp, Value)
        End Set
    End Property

    Public Overridable Property PorcCBS_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcCBS_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcCBS_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' Each IBS rate comes in plain, Reg and Efetiva columns, separately for the municipal level
    ''' (Municipio) and the state level (UF), giving six rate columns in all. None of the six is
    ''' derived from another by this class.
    ''' </summary>
    Public Overridable Property PorcIBSMunicipioEfetiva_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcIBSMunicipioEfetiva_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcIBSMunicipioEfetiva_infp, Value)
        End Set
    End Property

    Public Overridable Property PorcIBSMunicipioReg_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcIBSMunicipioReg_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcIBSMunicipioReg_infp, Value)
        End Set
    End Property

    Public Overridable Property PorcIBSMunicipio_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcIBSMunicipio_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcIBSMunicipio_infp, Value)
        End Set
    End Property

    Public Overridable Property PorcIBSUFEfetiva_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcIBSUFEfetiva_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcIBSUFEfetiva_infp, Value)
        End Set
    End Property

    Public Overridable Property PorcIBSUFReg_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcIBSUFReg_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcIBSUFReg_infp, Value)
        End Set
    End Property

    Public Overridable Property PorcIBSUF_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcIBSUF_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcIBSUF_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' The three ICMS rates here, Diferido, Inter and UFDest, are kept apart from PorcICMS_Infp.
    ''' Each pairs by name with a value column below, ValICMSDiferido_infp and ValICMSUFDest_infp,
    ''' and the UFDest rate also pairs with its own base, ValBaseICMSUFDest_infp.
    ''' </summary>
    Public Overridable Property PorcICMSDiferido_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcICMSDiferido_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcICMSDiferido_infp, Value)
        End Set
    End Property

    Public Overridable Property PorcICMSInter_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcICMSInter_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcICMSInter_infp, Value)
        End Set
    End Property

    Public Overridable Property PorcICMSUFDest_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcICMSUFDest_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcICMSUFDest_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' PorcentReducaoCBS_infp and PorcentReducaoIBS_infp use the spelled-out Porcent prefix, unlike
    ''' the Porc prefix of the rate columns. Copy the column name exactly when referring to them.
    ''' </summary>
    Public Overridable Property PorcentReducaoCBS_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcentReducaoCBS_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcentReducaoCBS_infp, Value)
        End Set
    End Property

    Public Overridable Property PorcentReducaoIBS_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.PorcentReducaoIBS_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.PorcentReducaoIBS_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' Both ST columns are String, so codes keep their exact text, including leading zeros. This
    ''' contrasts with the Integer NumST columns above.
    ''' </summary>
    Public Overridable Property STCBSReg_infp() As String
        Get
            Return MyBase.GetString(ColumnNames.STCBSReg_infp)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.STCBSReg_infp, Value)
        End Set
    End Property

    Public Overridable Property STCBS_infp() As String
        Get
            Return MyBase.GetString(ColumnNames.STCBS_infp)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.STCBS_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' A single base column serves both CBS and IBS, so there is no separate IBS base. A change to
    ''' it affects whatever callers compute for both taxes.
    ''' </summary>
    Public Overridable Property ValBaseCBSIBS_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValBaseCBSIBS_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValBaseCBSIBS_infp, Value)
        End Set
    End Property

    Public Overridable Property ValBaseICMSUFDest_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValBaseICMSUFDest_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValBaseICMSUFDest_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' ValCBSReg_infp and ValCBS_infp hold amounts beside the matching rate columns. Neither setter
    ''' checks them against ValBaseCBSIBS_infp multiplied by a rate, so inconsistent values are
    ''' stored as given.
    ''' </summary>
    Public Overridable Property ValCBSReg_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValCBSReg_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValCBSReg_infp, Value)
        End Set
    End Property

    Public Overridable Property ValCBS_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValCBS_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValCBS_infp, Value)
        End Set
    End Property

    Public Overridable Property ValCMSDesonerado_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValCMSDesonerado_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValCMSDesonerado_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' The IBS amounts follow the same Municipio and UF split as the rates, each with a Reg
    ''' variant, giving four value columns. No rate or base accessor fills them.
    ''' </summary>
    Public Overridable Property ValIBSMunicipioReg_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValIBSMunicipioReg_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValIBSMunicipioReg_infp, Value)
        End Set
    End Property

    Public Overridable Property ValIBSMunicipio_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValIBSMunicipio_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValIBSMunicipio_infp, Value)
        End Set
    End Property

    Public Overridable Property ValIBSUFReg_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValIBSUFReg_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValIBSUFReg_infp, Value)
        End Set
    End Property

    Public Overridable Property ValIBSUF_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValIBSUF_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValIBSUF_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' ValICMSDiferido_infp pairs with PorcICMSDiferido_infp by name only. The value is stored as
    ''' assigned and is never recalculated from that rate.
    ''' </summary>
    Public Overridable Property ValICMSDiferido_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValICMSDiferido_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValICMSDiferido_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' ValICMSUFDest_infp completes a base, rate and value trio with ValBaseICMSUFDest_infp and
    ''' PorcICMSUFDest_infp. All three columns are written independently.
    ''' </summary>
    Public Overridable Property ValICMSUFDest_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValICMSUFDest_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValICMSUFDest_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' The accessory-expense amounts gain an IPI Isenta and Outras pair here. They add to the ICMS
    ''' base and value pair that ValDespAcess_infp already has.
    ''' </summary>
    Public Overridable Property ValIsentaIPIDespAcess_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValIsentaIPIDespAcess_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValIsentaIPIDespAcess_infp, Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the last column in this group. It mirrors ValIsentaIPIDespAcess_infp and, like every
    ''' other accessor here, stores the Double exactly as given, without rounding.
    ''' </summary>
    Public Overridable Property ValOutrasIPIDespAcess_infp() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.ValOutrasIPIDespAcess_infp)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.ValOutrasIPIDespAcess_infp, Value)
        End Set
    End Property

End Class
