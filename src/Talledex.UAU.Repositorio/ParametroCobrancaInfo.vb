' Holds one billing-setting row in settable properties on top of the Talledex.UAU.DAL.Info base. A
' row is filled either by the 33-argument constructor, which sends every value through the
' Overridable property setters, or by the parameterless constructor followed by separate property
' sets. Each getter returns its backing field directly. For the eight nullable-backed properties
' the getter unwraps .Value, so those must be set before they are read. A column-names object is
' also built the first time it is asked for and cached on the instance.
Option Explicit On
Option Strict On

''' <summary>
''' Data holder for one billing-setting row. It mixes nullable-backed and plain fields, and the
''' AutoDual COM interface follows the public member order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParametroCobrancaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Int16 field, so it reads 0 until set and holds -32768 to 32767.
    ''' </summary>
    Protected _Empresa_pcb As Int16
    ''' <summary>
    ''' Int32 field that reads 0 until set, so an unset row number cannot be told apart from a real
    ''' 0.
    ''' </summary>
    Protected _Num_pcb As Int32
    ''' <summary>
    ''' The nullable fields are Anexos, NumeroBanco, BancoCbc, TipoCobrancaCbc, NumMensMbl,
    ''' NumMensImpMbl, EmpAlterRemessa and UsarIntermediarioDigital. Each stays empty until set,
    ''' and its getter reads .Value, so an unset one throws InvalidOperationException.
    ''' </summary>
    Protected _Anexos_pcb As Byte?
    ''' <summary>
    ''' String fields in this class start as Nothing and are stored exactly as given, with no
    ''' trimming or length check here.
    ''' </summary>
    Protected _Descr_pcb As String
    ''' <summary>
    ''' Filled only through its Int16 setter, so once set it cannot go back to empty through the
    ''' public property.
    ''' </summary>
    Protected _NumeroBanco_pcb As Int16?
    Protected _ContaBanco_pcb As String
    ''' <summary>
    ''' AtInat_pcb is a plain Byte and reads 0 until set, unlike the nullable Byte fields around
    ''' it.
    ''' </summary>
    Protected _AtInat_pcb As Byte
    Protected _BancoCbc_pcb As Int16?
    Protected _TipoCobrancaCbc_pcb As Byte?
    Protected _CarteiraCbc_pcb As String
    Protected _UsrCad_pcb As String
    ''' <summary>
    ''' Reads DateTime.MinValue until set, because DateTime is a value type and is not backed by a
    ''' nullable here.
    ''' </summary>
    Protected _DataCad_pcb As DateTime
    ''' <summary>
    ''' Plain Boolean fields read False until set.
    ''' </summary>
    Protected _CobCompartilhada_pcb As Boolean
    ''' <summary>
    ''' Config01 to Config12 are stored as raw strings, and no parsing or validation happens in this
    ''' class.
    ''' </summary>
    Protected _Config01_pcb As String
    Protected _Config02_pcb As String
    Protected _Config03_pcb As String
    Protected _Config04_pcb As String
    Protected _Config05_pcb As String
    Protected _Config06_pcb As String
    Protected _Config07_pcb As String
    Protected _Config08_pcb As String
    Protected _GeraArqAux_pcb As Boolean
    Protected _ImprimirBoleto_pcb As Boolean
    ''' <summary>
    ''' Byte?, so a set value is limited to 0 to 255.
    ''' </summary>
    Protected _NumMensMbl_pcb As Byte?
    Protected _NumMensImpMbl_pcb As Byte?
    ''' <summary>
    ''' Int16? holding -32768 to 32767 once set.
    ''' </summary>
    Protected _EmpAlterRemessa_pcb As Int16?
    Protected _CedenteRemessa_pcb As String
    Protected _Config09_pcb As String
    Protected _Config10_pcb As String
    Protected _Config11_pcb As String
    Protected _Config12_pcb As String
    ''' <summary>
    ''' Boolean? exposed as Boolean. An unset value throws on read instead of reading False, so
    ''' "never set" and False differ only in the field.
    ''' </summary>
    Protected _UsarIntermediarioDigital_pcb As Boolean?
    ''' <summary>
    ''' Plain Boolean, unlike the nullable UsarIntermediarioDigital field just above it, so an unset
    ''' BoletoHibrido reads False instead of throwing.
    ''' </summary>
    Protected _BoletoHibrido_pcb As Boolean


    ''' <summary>
    ''' Leaves the eight nullable-backed properties unreadable until they are set.
    ''' </summary>
    Public Sub New()
        ' Only the base Info constructor runs, so the value fields keep their type defaults and
        ' the nullable fields stay empty.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Config09_pcb to Config12_pcb come after CedenteRemessa_pcb, not after Config08_pcb.
    ''' Positional callers must follow this order, and a String placed in the wrong slot still
    ''' compiles.
    ''' </summary>
    Public Sub New(ByVal [Empresa_pcb] As Int16, ByVal [Num_pcb] As Int32, ByVal [Anexos_pcb] As Byte, ByVal [Descr_pcb] As String, ByVal [NumeroBanco_pcb] As Int16, ByVal [ContaBanco_pcb] As String, ByVal [AtInat_pcb] As Byte, ByVal [BancoCbc_pcb] As Int16, ByVal [TipoCobrancaCbc_pcb] As Byte, ByVal [CarteiraCbc_pcb] As String, ByVal [UsrCad_pcb] As String, ByVal [DataCad_pcb] As DateTime, ByVal [CobCompartilhada_pcb] As Boolean, ByVal [Config01_pcb] As String, ByVal [Config02_pcb] As String, ByVal [Config03_pcb] As String, ByVal [Config04_pcb] As String, ByVal [Config05_pcb] As String, ByVal [Config06_pcb] As String, ByVal [Config07_pcb] As String, ByVal [Config08_pcb] As String, ByVal [GeraArqAux_pcb] As Boolean, ByVal [ImprimirBoleto_pcb] As Boolean, ByVal [NumMensMbl_pcb] As Byte, ByVal [NumMensImpMbl_pcb] As Byte, ByVal [EmpAlterRemessa_pcb] As Int16, ByVal [CedenteRemessa_pcb] As String, ByVal [Config09_pcb] As String, ByVal [Config10_pcb] As String, ByVal [Config11_pcb] As String, ByVal [Config12_pcb] As String, ByVal [UsarIntermediarioDigital_pcb] As Boolean, ByVal [BoletoHibrido_pcb] As Boolean)
        ' The base Info constructor runs before any property below is assigned.
        MyBase.New()
        ' Each assignment runs through an Overridable property, so a derived override executes
        ' before the derived constructor body.
        Me.Empresa_pcb = [Empresa_pcb]
        Me.Num_pcb = [Num_pcb]
        ' The Byte argument is widened into the Byte? field, so after this line Anexos_pcb no
        ' longer throws on read.
        Me.Anexos_pcb = [Anexos_pcb]
        Me.Descr_pcb = [Descr_pcb]
        ' The argument types are non-nullable, so this constructor cannot leave a nullable field
        ' empty. A caller passing Nothing for an Int16 argument gets 0 stored, and a row that
        ' really lacks a bank number must use the parameterless constructor.
        Me.NumeroBanco_pcb = [NumeroBanco_pcb]
        Me.ContaBanco_pcb = [ContaBanco_pcb]
        Me.AtInat_pcb = [AtInat_pcb]
        Me.BancoCbc_pcb = [BancoCbc_pcb]
        Me.TipoCobrancaCbc_pcb = [TipoCobrancaCbc_pcb]
        Me.CarteiraCbc_pcb = [CarteiraCbc_pcb]
        Me.UsrCad_pcb = [UsrCad_pcb]
        ' Passing Nothing for this DateTime argument stores DateTime.MinValue.
        Me.DataCad_pcb = [DataCad_pcb]
        Me.CobCompartilhada_pcb = [CobCompartilhada_pcb]
        ' String arguments are stored as passed, so a Nothing argument leaves that property
        ' reading Nothing.
        Me.Config01_pcb = [Config01_pcb]
        Me.Config02_pcb = [Config02_pcb]
        Me.Config03_pcb = [Config03_pcb]
        Me.Config04_pcb = [Config04_pcb]
        Me.Config05_pcb = [Config05_pcb]
        Me.Config06_pcb = [Config06_pcb]
        Me.Config07_pcb = [Config07_pcb]
        Me.Config08_pcb = [Config08_pcb]
        Me.GeraArqAux_pcb = [GeraArqAux_pcb]
        Me.ImprimirBoleto_pcb = [ImprimirBoleto_pcb]
        Me.NumMensMbl_pcb = [NumMensMbl_pcb]
        Me.NumMensImpMbl_pcb = [NumMensImpMbl_pcb]
        Me.EmpAlterRemessa_pcb = [EmpAlterRemessa_pcb]
        Me.CedenteRemessa_pcb = [CedenteRemessa_pcb]
        ' These four assignments follow the constructor's parameter order, not the numbering of
        ' the Config properties.
        Me.Config09_pcb = [Config09_pcb]
        Me.Config10_pcb = [Config10_pcb]
        Me.Config11_pcb = [Config11_pcb]
        Me.Config12_pcb = [Config12_pcb]
        ' After this line all eight nullable fields hold values, so a fully constructed instance
        ' never throws from any getter.
        Me.UsarIntermediarioDigital_pcb = [UsarIntermediarioDigital_pcb]
        Me.BoletoHibrido_pcb = [BoletoHibrido_pcb]
    End Sub

    ''' <summary>
    ''' Under Option Strict, assigning an Int32 value here needs an explicit conversion, and CShort
    ''' on 40000 raises OverflowException before the setter runs.
    ''' </summary>
    Public Overridable Property Empresa_pcb() As Int16
        Get
            Return Me._Empresa_pcb
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain pass-through to the Int32 field, with no range check.
    ''' </summary>
    Public Overridable Property Num_pcb() As Int32
        Get
            Return Me._Num_pcb
        End Get
        Set(ByVal Value As Int32)
            Me._Num_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Once set, the backing Byte? cannot be reset to empty through this property, because the
    ''' setter only accepts a Byte.
    ''' </summary>
    Public Overridable Property Anexos_pcb() As Byte
        Get
            ' Throws InvalidOperationException when _Anexos_pcb is empty.
            Return Me._Anexos_pcb.Value
        End Get
        Set(ByVal Value As Byte)
            ' Wraps the Byte into the nullable field, so any later read succeeds.
            Me._Anexos_pcb = Value
        End Set
    End Property

    Public Overridable Property Descr_pcb() As String
        Get
            Return Me._Descr_pcb
        End Get
        Set(ByVal Value As String)
            Me._Descr_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' NumeroBanco_pcb and BancoCbc_pcb are both Int16 backed by Int16?, so both throw when
    ''' unset and can hold only -32768 to 32767.
    ''' </summary>
    Public Overridable Property NumeroBanco_pcb() As Int16
        Get
            Return Me._NumeroBanco_pcb.Value
        End Get
        Set(ByVal Value As Int16)
            ' Setting this makes later reads of NumeroBanco_pcb succeed.
            Me._NumeroBanco_pcb = Value
        End Set
    End Property

    Public Overridable Property ContaBanco_pcb() As String
        Get
            Return Me._ContaBanco_pcb
        End Get
        Set(ByVal Value As String)
            Me._ContaBanco_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads 0 both when never set and when set to 0, so callers cannot tell the two apart.
    ''' </summary>
    Public Overridable Property AtInat_pcb() As Byte
        Get
            Return Me._AtInat_pcb
        End Get
        Set(ByVal Value As Byte)
            Me._AtInat_pcb = Value
        End Set
    End Property

    Public Overridable Property BancoCbc_pcb() As Int16
        Get
            ' Throws InvalidOperationException if neither the full constructor nor this setter has
            ' run.
            Return Me._BancoCbc_pcb.Value
        End Get
        Set(ByVal Value As Int16)
            Me._BancoCbc_pcb = Value
        End Set
    End Property

    Public Overridable Property TipoCobrancaCbc_pcb() As Byte
        Get
            ' Throws InvalidOperationException while the field is empty. A Byte value only fits 0
            ' to 255.
            Return Me._TipoCobrancaCbc_pcb.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoCobrancaCbc_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing until assigned.
    ''' </summary>
    Public Overridable Property CarteiraCbc_pcb() As String
        Get
            Return Me._CarteiraCbc_pcb
        End Get
        Set(ByVal Value As String)
            Me._CarteiraCbc_pcb = Value
        End Set
    End Property

    Public Overridable Property UsrCad_pcb() As String
        Get
            Return Me._UsrCad_pcb
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored DateTime unchanged, with no time-zone or kind conversion here.
    ''' </summary>
    Public Overridable Property DataCad_pcb() As DateTime
        Get
            Return Me._DataCad_pcb
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads False until set, the same as the other plain Boolean properties.
    ''' </summary>
    Public Overridable Property CobCompartilhada_pcb() As Boolean
        Get
            Return Me._CobCompartilhada_pcb
        End Get
        Set(ByVal Value As Boolean)
            Me._CobCompartilhada_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Config01 to Config12 each return their field as stored, Nothing until assigned.
    ''' </summary>
    Public Overridable Property Config01_pcb() As String
        Get
            Return Me._Config01_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config01_pcb = Value
        End Set
    End Property

    Public Overridable Property Config02_pcb() As String
        Get
            Return Me._Config02_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config02_pcb = Value
        End Set
    End Property

    Public Overridable Property Config03_pcb() As String
        Get
            Return Me._Config03_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config03_pcb = Value
        End Set
    End Property

    Public Overridable Property Config04_pcb() As String
        Get
            Return Me._Config04_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config04_pcb = Value
        End Set
    End Property

    Public Overridable Property Config05_pcb() As String
        Get
            Return Me._Config05_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config05_pcb = Value
        End Set
    End Property

    Public Overridable Property Config06_pcb() As String
        Get
            Return Me._Config06_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config06_pcb = Value
        End Set
    End Property

    Public Overridable Property Config07_pcb() As String
        Get
            Return Me._Config07_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config07_pcb = Value
        End Set
    End Property

    Public Overridable Property Config08_pcb() As String
        Get
            Return Me._Config08_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config08_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Boolean with a False default.
    ''' </summary>
    Public Overridable Property GeraArqAux_pcb() As Boolean
        Get
            Return Me._GeraArqAux_pcb
        End Get
        Set(ByVal Value As Boolean)
            Me._GeraArqAux_pcb = Value
        End Set
    End Property

    Public Overridable Property ImprimirBoleto_pcb() As Boolean
        Get
            Return Me._ImprimirBoleto_pcb
        End Get
        Set(ByVal Value As Boolean)
            Me._ImprimirBoleto_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Throws InvalidOperationException when unset. After the parameterless constructor, set it
    ''' before reading, for example NumMensMbl_pcb = 3 and then a read returns 3.
    ''' </summary>
    Public Overridable Property NumMensMbl_pcb() As Byte
        Get
            Return Me._NumMensMbl_pcb.Value
        End Get
        Set(ByVal Value As Byte)
            Me._NumMensMbl_pcb = Value
        End Set
    End Property

    Public Overridable Property NumMensImpMbl_pcb() As Byte
        Get
            ' Same unset behaviour as NumMensMbl_pcb. The two fields are independent, so setting
            ' one leaves the other empty.
            Return Me._NumMensImpMbl_pcb.Value
        End Get
        Set(ByVal Value As Byte)
            Me._NumMensImpMbl_pcb = Value
        End Set
    End Property

    Public Overridable Property EmpAlterRemessa_pcb() As Int16
        Get
            ' Throws InvalidOperationException when unset, and holds -32768 to 32767 once set.
            Return Me._EmpAlterRemessa_pcb.Value
        End Get
        Set(ByVal Value As Int16)
            Me._EmpAlterRemessa_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing until assigned.
    ''' </summary>
    Public Overridable Property CedenteRemessa_pcb() As String
        Get
            Return Me._CedenteRemessa_pcb
        End Get
        Set(ByVal Value As String)
            Me._CedenteRemessa_pcb = Value
        End Set
    End Property

    Public Overridable Property Config09_pcb() As String
        Get
            Return Me._Config09_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config09_pcb = Value
        End Set
    End Property

    Public Overridable Property Config10_pcb() As String
        Get
            Return Me._Config10_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config10_pcb = Value
        End Set
    End Property

    Public Overridable Property Config11_pcb() As String
        Get
            Return Me._Config11_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config11_pcb = Value
        End Set
    End Property

    Public Overridable Property Config12_pcb() As String
        Get
            Return Me._Config12_pcb
        End Get
        Set(ByVal Value As String)
            Me._Config12_pcb = Value
        End Set
    End Property

    Public Overridable Property UsarIntermediarioDigital_pcb() As Boolean
        Get
            ' Throws InvalidOperationException when the field is empty, e.g. after the
            ' parameterless constructor with no later assignment.
            Return Me._UsarIntermediarioDigital_pcb.Value
        End Get
        Set(ByVal Value As Boolean)
            ' Assigning Nothing to this Boolean property in VB passes False, so this setter
            ' always leaves a value.
            Me._UsarIntermediarioDigital_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads False when never set, unlike UsarIntermediarioDigital_pcb.
    ''' </summary>
    Public Overridable Property BoletoHibrido_pcb() As Boolean
        Get
            Return Me._BoletoHibrido_pcb
        End Get
        Set(ByVal Value As Boolean)
            Me._BoletoHibrido_pcb = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called. It is private, so only that function
    ''' creates or replaces it.
    ''' </summary>
    Private _columnNames As _ParametroCobranca.ParametroCobrancaColumnNames

    ''' <summary>
    ''' Built on the first call and reused for later calls on this instance.
    ''' </summary>
    Public Function ColumnNames() As _ParametroCobranca.ParametroCobrancaColumnNames
        ' Only the first call on an instance takes this branch. Later calls return the cached
        ' object.
        If _columnNames Is Nothing Then
            ' Creates the object once per ParametroCobrancaInfo instance. Two instances get
            ' separate column-names objects.
            Me._columnNames = New _ParametroCobranca.ParametroCobrancaColumnNames
        End If
        ' Returns the same reference on every call on this instance, so any change a caller makes
        ' to it is seen by later callers.
        Return Me._columnNames
    End Function

End Class
