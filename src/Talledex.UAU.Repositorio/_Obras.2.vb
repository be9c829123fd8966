' Exposes the columns of one record as typed, overridable properties on an entity base that only
' subclasses can instantiate, because the class is MustInherit and derives from SqlClientEntity.
' Every property takes the same path: it passes a member of fields and that column's name as a
' string to MyBase.GetField, then hands the returned slot to a typed reader or writer of the base
' class, such as GetDouble, SetString or SetBoolean. The class keeps no state of its own. Reads
' and writes go straight through to the base entity, so a set followed by a get on the same
' property works on one shared slot. A subclass can override any property to change how its column
' is read or written.
Partial Public MustInherit Class _Obras
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Class Member Declarations "

    Public Overridable Property PorcTolEntrega_obr As Double
        Get
            ' The getter resolves the slot first and only then converts it, so GetDouble receives
            ' whatever GetField returns. The string literal repeats the property name. Keep it
            ' identical to the name when either one is renamed, because the literal and the fields
            ' member always travel together.
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcTolEntrega_obr, "PorcTolEntrega_obr"))
        End Get
        Set(ByVal Value As Double)
            ' The setter passes the same two arguments as the getter, so a value written here is
            ' what the getter reads back. Double is binary floating point, so a fraction such as
            ' 0.1 is stored approximately, and an exact equality test against it may fail.
            MyBase.SetDouble(MyBase.GetField(fields.PorcTolEntrega_obr, "PorcTolEntrega_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String properties, unlike the numeric ones, can hold Nothing as a .NET value. What GetString
    ''' returns for an absent column is decided by the base class, not here.
    ''' </summary>
    Public Overridable Property ContaBancoPg_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaBancoPg_obr, "ContaBancoPg_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaBancoPg_obr, "ContaBancoPg_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short is 16-bit signed, so only -32768 to 32767 fit. Passing an Integer such as 40000
    ''' through CShort raises an OverflowException before this setter is ever reached.
    ''' </summary>
    Public Overridable Property NumeroBancoPg_obr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumeroBancoPg_obr, "NumeroBancoPg_obr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumeroBancoPg_obr, "NumeroBancoPg_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same Short readers and writers as NumeroBancoPg_obr, so the same 16-bit range limit
    ''' applies to every value assigned.
    ''' </summary>
    Public Overridable Property Empresa_obr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_obr, "Empresa_obr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_obr, "Empresa_obr"), Value)
        End Set
    End Property

    Public Overridable Property NumeroBancoAdm_obr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumeroBancoAdm_obr, "NumeroBancoAdm_obr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumeroBancoAdm_obr, "NumeroBancoAdm_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A String slot kept apart from NumeroBancoAdm_obr. Setting one leaves the other unchanged,
    ''' and nothing here checks that the two agree.
    ''' </summary>
    Public Overridable Property ContaBancoAdm_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaBancoAdm_obr, "ContaBancoAdm_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaBancoAdm_obr, "ContaBancoAdm_obr"), Value)
        End Set
    End Property

    Public Overridable Property CarteiraAdm_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CarteiraAdm_obr, "CarteiraAdm_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CarteiraAdm_obr, "CarteiraAdm_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte is unsigned, so this property accepts any value from 0 to 255, not just two states as
    ''' the Boolean properties do. Converting 256 or -1 with CByte throws OverflowException.
    ''' </summary>
    Public Overridable Property ValidaFeriado_Obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ValidaFeriado_Obr, "ValidaFeriado_Obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ValidaFeriado_Obr, "ValidaFeriado_Obr"), Value)
        End Set
    End Property

    Public Overridable Property NumSet_obr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumSet_obr, "NumSet_obr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumSet_obr, "NumSet_obr"), Value)
        End Set
    End Property

    Public Overridable Property NumContEmpree_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumContEmpree_obr, "NumContEmpree_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NumContEmpree_obr, "NumContEmpree_obr"), Value)
        End Set
    End Property

    Public Overridable Property NumEmpree_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumEmpree_obr, "NumEmpree_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NumEmpree_obr, "NumEmpree_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Like ValidaFeriado_Obr, this column is read and written as Byte, so the same 0 to 255 range
    ''' holds. A value of 255 fits, but 256 cannot reach the setter.
    ''' </summary>
    Public Overridable Property ReajusteAnual_obr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ReajusteAnual_obr, "ReajusteAnual_obr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ReajusteAnual_obr, "ReajusteAnual_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type, so this property cannot hand Nothing to a caller. If the column allows
    ''' a database null, GetDateTime must map it to some Date value.
    ''' </summary>
    Public Overridable Property DataLancamento_obr As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataLancamento_obr, "DataLancamento_obr"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataLancamento_obr, "DataLancamento_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer covers -2147483648 to 2147483647. NumCreci_obr is numeric here while TipoCreci_obr
    ''' below is a String, so the two are read and written separately.
    ''' </summary>
    Public Overridable Property NumCreci_obr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCreci_obr, "NumCreci_obr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCreci_obr, "NumCreci_obr"), Value)
        End Set
    End Property

    Public Overridable Property TipoCreci_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoCreci_obr, "TipoCreci_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoCreci_obr, "TipoCreci_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A free String slot with no length or format check in either accessor. Whatever the caller
    ''' assigns is forwarded unchanged to SetString.
    ''' </summary>
    Public Overridable Property FimAnuncio_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.FimAnuncio_obr, "FimAnuncio_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.FimAnuncio_obr, "FimAnuncio_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Goes through GetBoolean and SetBoolean, so callers see only True or False, whatever
    ''' representation the base class uses underneath.
    ''' </summary>
    Public Overridable Property DiaUtil_Obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.DiaUtil_Obr, "DiaUtil_Obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.DiaUtil_Obr, "DiaUtil_Obr"), Value)
        End Set
    End Property

    Public Overridable Property EmpresaIntermediadora_Obr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaIntermediadora_Obr, "EmpresaIntermediadora_Obr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaIntermediadora_Obr, "EmpresaIntermediadora_Obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Short slot separate from NumSet_obr. No relationship between the two is enforced here.
    ''' </summary>
    Public Overridable Property EmpSet_obr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpSet_obr, "EmpSet_obr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpSet_obr, "EmpSet_obr"), Value)
        End Set
    End Property

    Public Overridable Property CustoDesembolso_Obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.CustoDesembolso_Obr, "CustoDesembolso_Obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.CustoDesembolso_Obr, "CustoDesembolso_Obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DDDFone_Obr and the three DDD properties after it each resolve their own fields member. No
    ''' value is derived from another, so updating one leaves the rest as they were.
    ''' </summary>
    Public Overridable Property DDDFone_Obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DDDFone_Obr, "DDDFone_Obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DDDFone_Obr, "DDDFone_Obr"), Value)
        End Set
    End Property

    Public Overridable Property DDDFoneEntr_Obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DDDFoneEntr_Obr, "DDDFoneEntr_Obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DDDFoneEntr_Obr, "DDDFoneEntr_Obr"), Value)
        End Set
    End Property

    Public Overridable Property DDDFax_Obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DDDFax_Obr, "DDDFax_Obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DDDFax_Obr, "DDDFax_Obr"), Value)
        End Set
    End Property

    Public Overridable Property DDDFaxEnt_Obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DDDFaxEnt_Obr, "DDDFaxEnt_Obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DDDFaxEnt_Obr, "DDDFaxEnt_Obr"), Value)
        End Set
    End Property

    Public Overridable Property BoletoDetalhado_obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.BoletoDetalhado_obr, "BoletoDetalhado_obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.BoletoDetalhado_obr, "BoletoDetalhado_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Double with no range check, so a caller passing 150 or -5 has it forwarded as
    ''' is. No arithmetic ties it to CaucaoTxAdm_Obr or ImpostosTxAdm_Obr inside these accessors.
    ''' </summary>
    Public Overridable Property PorcTxAdm_Obr As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcTxAdm_Obr, "PorcTxAdm_Obr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcTxAdm_Obr, "PorcTxAdm_Obr"), Value)
        End Set
    End Property

    Public Overridable Property FecharMesAutomatico_obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.FecharMesAutomatico_obr, "FecharMesAutomatico_obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.FecharMesAutomatico_obr, "FecharMesAutomatico_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This Boolean and the Double in CaucaoTxAdm_Obr sit in separate slots. Setting one neither
    ''' changes nor validates the other, so a caller must keep them consistent.
    ''' </summary>
    Public Overridable Property TipoCaucaoTxAdm_Obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoCaucaoTxAdm_Obr, "TipoCaucaoTxAdm_Obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.TipoCaucaoTxAdm_Obr, "TipoCaucaoTxAdm_Obr"), Value)
        End Set
    End Property

    Public Overridable Property CaucaoTxAdm_Obr As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CaucaoTxAdm_Obr, "CaucaoTxAdm_Obr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CaucaoTxAdm_Obr, "CaucaoTxAdm_Obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Another Double. Because it is a value type, the getter returns a number even when nothing
    ''' has been assigned yet, and which number depends on GetDouble.
    ''' </summary>
    Public Overridable Property ImpostosTxAdm_Obr As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ImpostosTxAdm_Obr, "ImpostosTxAdm_Obr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ImpostosTxAdm_Obr, "ImpostosTxAdm_Obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumPcbObra_obr, NumPcbAdm_obr and NumPcbAvulso_obr are three independent Integer slots. No
    ''' ordering or uniqueness between them is checked here.
    ''' </summary>
    Public Overridable Property NumPcbObra_obr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPcbObra_obr, "NumPcbObra_obr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPcbObra_obr, "NumPcbObra_obr"), Value)
        End Set
    End Property

    Public Overridable Property NumPcbAdm_obr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPcbAdm_obr, "NumPcbAdm_obr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPcbAdm_obr, "NumPcbAdm_obr"), Value)
        End Set
    End Property

    Public Overridable Property NumPcbAvulso_obr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPcbAvulso_obr, "NumPcbAvulso_obr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPcbAvulso_obr, "NumPcbAvulso_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Setting this Boolean changes only its own slot. Nothing in these accessors reacts to the new
    ''' value or touches other properties.
    ''' </summary>
    Public Overridable Property AtInat_obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_obr, "AtInat_obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AtInat_obr, "AtInat_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TipoTxAdm_Obr is Boolean while PorcTxAdm_Obr above is Double. They share no field, so
    ''' toggling this one does not reset or recompute that value.
    ''' </summary>
    Public Overridable Property TipoTxAdm_Obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoTxAdm_Obr, "TipoTxAdm_Obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.TipoTxAdm_Obr, "TipoTxAdm_Obr"), Value)
        End Set
    End Property

    Public Overridable Property ApropriarCustoDtPgto_Obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ApropriarCustoDtPgto_Obr, "ApropriarCustoDtPgto_Obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ApropriarCustoDtPgto_Obr, "ApropriarCustoDtPgto_Obr"), Value)
        End Set
    End Property

    Public Overridable Property ProcessoPago_Obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ProcessoPago_Obr, "ProcessoPago_Obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ProcessoPago_Obr, "ProcessoPago_Obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumeroBancoBI_obr and ContaBi_obr are written independently, so keeping the pair consistent
    ''' is left to whoever assigns them.
    ''' </summary>
    Public Overridable Property NumeroBancoBI_obr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumeroBancoBI_obr, "NumeroBancoBI_obr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumeroBancoBI_obr, "NumeroBancoBI_obr"), Value)
        End Set
    End Property

    Public Overridable Property ContaBi_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaBi_obr, "ContaBi_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaBi_obr, "ContaBi_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double again, so 33.333… is held only to about 15–17 significant digits. Round when
    ''' comparing or displaying it rather than testing for equality.
    ''' </summary>
    Public Overridable Property PorcTotPrecoUnit_Obr As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcTotPrecoUnit_Obr, "PorcTotPrecoUnit_Obr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcTotPrecoUnit_Obr, "PorcTotPrecoUnit_Obr"), Value)
        End Set
    End Property

    Public Overridable Property ApontSiAplic_obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ApontSiAplic_obr, "ApontSiAplic_obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ApontSiAplic_obr, "ApontSiAplic_obr"), Value)
        End Set
    End Property

    Public Overridable Property ControlaEstornoPL_obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ControlaEstornoPL_obr, "ControlaEstornoPL_obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ControlaEstornoPL_obr, "ControlaEstornoPL_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A String property. Assigning Nothing or an empty string is passed straight to SetString, so
    ''' how either is stored is decided by the base class.
    ''' </summary>
    Public Overridable Property FiscFolha_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.FiscFolha_obr, "FiscFolha_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.FiscFolha_obr, "FiscFolha_obr"), Value)
        End Set
    End Property

    Public Overridable Property ParcCustaAdm_obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ParcCustaAdm_obr, "ParcCustaAdm_obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ParcCustaAdm_obr, "ParcCustaAdm_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Independent of ContaBancoPg_obr and NumeroBancoPg_obr even though the three read together.
    ''' Each resolves its own fields member and slot.
    ''' </summary>
    Public Overridable Property ConvenioBancoPg_obr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ConvenioBancoPg_obr, "ConvenioBancoPg_obr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ConvenioBancoPg_obr, "ConvenioBancoPg_obr"), Value)
        End Set
    End Property

    Public Overridable Property ControlaValorLimite_obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ControlaValorLimite_obr, "ControlaValorLimite_obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ControlaValorLimite_obr, "ControlaValorLimite_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' No clamp is applied before SetDouble, so values outside any expected bounds, such as 250.0,
    ''' are stored as given.
    ''' </summary>
    Public Overridable Property PorcInadimp_obr As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcInadimp_obr, "PorcInadimp_obr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcInadimp_obr, "PorcInadimp_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Boolean routed through the same GetField call pattern as every property here. Renaming it
    ''' requires changing the fields member, the string literal and the property name together.
    ''' </summary>
    Public Overridable Property ControleSolicitacao_obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ControleSolicitacao_obr, "ControleSolicitacao_obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ControleSolicitacao_obr, "ControleSolicitacao_obr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' As with every property in this class, overriding it in a subclass replaces both the read and
    ''' the write path for its column, unless the override calls back into MyBase.
    ''' </summary>
    Public Overridable Property ObraTipoDepart_Obr As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ObraTipoDepart_Obr, "ObraTipoDepart_Obr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ObraTipoDepart_Obr, "ObraTipoDepart_Obr"), Value)
        End Set
    End Property

#End Region

End Class
