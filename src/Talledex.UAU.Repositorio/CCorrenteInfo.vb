' Carries the twenty column values of one CCorrente record behind overridable properties, for a
' data layer built on DALC.Info. Eight of the fields are Nullable, while their properties expose
' plain types. Each setter therefore stores a value that is present, and each getter converts
' back, which needs a value to be there. The empty constructor leaves those eight with no value;
' the twenty-argument constructor passes every value through its setter, so afterwards all twenty
' fields hold values. ColumnNames supplies a column-name object that is built lazily and kept by
' the instance.
Imports System
Imports DALC = Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Classe de informações da tabela/view CCorrente
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CCorrenteInfo
    Inherits DALC.Info


#Region " Atributos "

    ''' <summary>
    ''' These fields are Protected, so derived classes can change them without going through the
    ''' Overridable properties. A derived class can also leave a Nullable field empty in a way the
    ''' setters never do.
    ''' </summary>
    Protected _Numero_banco As Short
    Protected _Conta_banco As String
    Protected _Empresa_banco As Short
    Protected _Descri_banco As String
    Protected _Agencia_banco As String
    ''' <summary>
    ''' Byte fields accept only 0 to 255. With integer overflow checks on, which is the VB default,
    ''' assigning an Integer such as 256 raises OverflowException instead of wrapping.
    ''' </summary>
    Protected _Tipo_banco As Byte
    Protected _ConciliaAut_banco As Byte
    Protected _AtInat_banco As Byte
    ''' <summary>
    ''' Nullable fields start with no value. Only a setter or the full constructor gives them one,
    ''' and none of these setters can set them back to Nothing.
    ''' </summary>
    Protected _Anexos_banco As Nullable(Of Byte)
    Protected _Razaoccorrente_banco As String
    Protected _DiasExpiracaoBoleto_banco As Nullable(Of Short)
    ''' <summary>
    ''' UtilizaRiscoSacado_banco is a plain Boolean, so it reads False after New(). DDA_Banco below
    ''' is Nullable and has no value until it is set.
    ''' </summary>
    Protected _UtilizaRiscoSacado_banco As Boolean
    Protected _DiasAntecedenciaRiscoSacado_banco As Nullable(Of Byte)
    Protected _UsrCad_banco As String
    Protected _DataCad_banco As Nullable(Of Date)
    Protected _DataAbertura_banco As Nullable(Of Date)
    Protected _DataFechamento_banco As Nullable(Of Date)
    Protected _Obs_banco As String
    Protected _DDA_Banco As Nullable(Of Boolean)
    Protected _AplicacaoAutomatica_Banco As Nullable(Of Byte)

#End Region

#Region " Construtores "

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The eight Nullable columns arrive as plain types, so a caller cannot pass "no value". For
    ''' example, Anexos_banco:=0 stores 0 with HasValue True, not an empty column.
    ''' </summary>
    Public Sub New(ByVal Numero_banco As Short, _
                        ByVal Conta_banco As String, _
                        ByVal Empresa_banco As Short, _
                        ByVal Descri_banco As String, _
                        ByVal Agencia_banco As String, _
                        ByVal Tipo_banco As Byte, _
                        ByVal ConciliaAut_banco As Byte, _
                        ByVal AtInat_banco As Byte, _
                        ByVal Anexos_banco As Byte, _
                        ByVal Razaoccorrente_banco As String, _
                        ByVal DiasExpiracaoBoleto_banco As Short, _
                        ByVal UtilizaRiscoSacado_banco As Boolean, _
                        ByVal DiasAntecedenciaRiscoSacado_banco As Byte, _
                        ByVal UsrCad_banco As String, _
                        ByVal DataCad_banco As Date, _
                        ByVal DataAbertura_banco As Date, _
                        ByVal DataFechamento_banco As Date, _
                        ByVal Obs_banco As String, _
                        ByVal DDA_Banco As Boolean, _
                        ByVal AplicacaoAutomatica_Banco As Byte)

        ' Each parameter shadows its property, hence Me. The assignments run the Overridable
        ' setters, so an override in a derived class executes during this constructor.
        Me.Numero_banco = Numero_banco
        Me.Conta_banco = Conta_banco
        Me.Empresa_banco = Empresa_banco
        Me.Descri_banco = Descri_banco
        Me.Agencia_banco = Agencia_banco
        Me.Tipo_banco = Tipo_banco
        Me.ConciliaAut_banco = ConciliaAut_banco
        Me.AtInat_banco = AtInat_banco
        Me.Anexos_banco = Anexos_banco
        Me.Razaoccorrente_banco = Razaoccorrente_banco
        Me.DiasExpiracaoBoleto_banco = DiasExpiracaoBoleto_banco
        Me.UtilizaRiscoSacado_banco = UtilizaRiscoSacado_banco
        Me.DiasAntecedenciaRiscoSacado_banco = DiasAntecedenciaRiscoSacado_banco
        Me.UsrCad_banco = UsrCad_banco
        Me.DataCad_banco = DataCad_banco
        Me.DataAbertura_banco = DataAbertura_banco
        Me.DataFechamento_banco = DataFechamento_banco
        Me.Obs_banco = Obs_banco
        Me.DDA_Banco = DDA_Banco
        Me.AplicacaoAutomatica_Banco = AplicacaoAutomatica_Banco
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Numero_banco() As Short
        Get
            Return Me._Numero_banco
        End Get
        Set(ByVal Value As Short)
            Me._Numero_banco = Value
        End Set
    End Property

    Public Overridable Property Conta_banco() As String
        Get
            Return Me._Conta_banco
        End Get
        Set(ByVal Value As String)
            Me._Conta_banco = Value
        End Set
    End Property

    Public Overridable Property Empresa_banco() As Short
        Get
            Return Me._Empresa_banco
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_banco = Value
        End Set
    End Property

    Public Overridable Property Descri_banco() As String
        Get
            Return Me._Descri_banco
        End Get
        Set(ByVal Value As String)
            Me._Descri_banco = Value
        End Set
    End Property

    Public Overridable Property Agencia_banco() As String
        Get
            Return Me._Agencia_banco
        End Get
        Set(ByVal Value As String)
            Me._Agencia_banco = Value
        End Set
    End Property

    Public Overridable Property Tipo_banco() As Byte
        Get
            Return Me._Tipo_banco
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_banco = Value
        End Set
    End Property

    Public Overridable Property ConciliaAut_banco() As Byte
        Get
            Return Me._ConciliaAut_banco
        End Get
        Set(ByVal Value As Byte)
            Me._ConciliaAut_banco = Value
        End Set
    End Property

    Public Overridable Property AtInat_banco() As Byte
        Get
            Return Me._AtInat_banco
        End Get
        Set(ByVal Value As Byte)
            Me._AtInat_banco = Value
        End Set
    End Property

    ''' <summary>
    ''' Returning a Nullable(Of Byte) as Byte converts through its Value. After New() with no setter
    ''' call, reading this raises InvalidOperationException; after setting 3, it returns 3. Every
    ''' property here that is backed by a Nullable field behaves the same way.
    ''' </summary>
    Public Overridable Property Anexos_banco() As Byte
        Get
            Return Me._Anexos_banco
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_banco = Value
        End Set
    End Property

    Public Overridable Property Razaoccorrente_banco() As String
        Get
            Return Me._Razaoccorrente_banco
        End Get
        Set(ByVal Value As String)
            Me._Razaoccorrente_banco = Value
        End Set
    End Property

    Public Overridable Property DiasExpiracaoBoleto_banco() As Short
        Get
            Return Me._DiasExpiracaoBoleto_banco
        End Get
        Set(ByVal Value As Short)
            Me._DiasExpiracaoBoleto_banco = Value
        End Set
    End Property

    Public Overridable Property UtilizaRiscoSacado_banco() As Boolean
        Get
            Return Me._UtilizaRiscoSacado_banco
        End Get
        Set(ByVal Value As Boolean)
            Me._UtilizaRiscoSacado_banco = Value
        End Set
    End Property

    Public Overridable Property DiasAntecedenciaRiscoSacado_banco() As Byte
        Get
            Return Me._DiasAntecedenciaRiscoSacado_banco
        End Get
        Set(ByVal Value As Byte)
            Me._DiasAntecedenciaRiscoSacado_banco = Value
        End Set
    End Property

    Public Overridable Property UsrCad_banco() As String
        Get
            Return Me._UsrCad_banco
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_banco = Value
        End Set
    End Property

    ''' <summary>
    ''' For the three Nullable dates, a read before any set raises InvalidOperationException rather
    ''' than returning Date.MinValue as a plain Date field would.
    ''' </summary>
    Public Overridable Property DataCad_banco() As Date
        Get
            Return Me._DataCad_banco
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_banco = Value
        End Set
    End Property

    Public Overridable Property DataAbertura_banco() As Date
        Get
            Return Me._DataAbertura_banco
        End Get
        Set(ByVal Value As Date)
            Me._DataAbertura_banco = Value
        End Set
    End Property

    Public Overridable Property DataFechamento_banco() As Date
        Get
            Return Me._DataFechamento_banco
        End Get
        Set(ByVal Value As Date)
            Me._DataFechamento_banco = Value
        End Set
    End Property

    Public Overridable Property Obs_banco() As String
        Get
            Return Me._Obs_banco
        End Get
        Set(ByVal Value As String)
            Me._Obs_banco = Value
        End Set
    End Property

    Public Overridable Property DDA_Banco() As Boolean
        Get
            Return Me._DDA_Banco
        End Get
        Set(ByVal Value As Boolean)
            Me._DDA_Banco = Value
        End Set
    End Property

    Public Overridable Property AplicacaoAutomatica_Banco() As Byte
        Get
            Return Me._AplicacaoAutomatica_Banco
        End Get
        Set(ByVal Value As Byte)
            Me._AplicacaoAutomatica_Banco = Value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Each instance holds its own cached column-name object; instances do not share it.
    ''' </summary>
    Private _ccolumnnames As _CCorrente.CCorrenteColumnNames

    Public Function ColumnNames() As _CCorrente.CCorrenteColumnNames
        ' The object is created only when the field is still Nothing, so the first call builds it
        ' and later calls reuse it.
        If _ccolumnnames Is Nothing Then
            _ccolumnnames = New _CCorrente.CCorrenteColumnNames
        End If
        Return _ccolumnnames
    End Function

End Class
