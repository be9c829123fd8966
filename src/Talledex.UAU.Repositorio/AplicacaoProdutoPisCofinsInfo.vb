' A data object for a record with _appc fields. Plain auto-properties hold the number, the regime,
' the two percentages and IncidenciaTributaria_appc, and four Int32 properties sit over nullable
' fields. The parameterized constructor assigns all nine values through the properties, while the
' parameterless one leaves the nullable fields as Nothing. ColumnNames returns a column-names
' object from the DAL, created lazily and cached per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AplicacaoProdutoPisCofinsInfo
    Inherits Info
    Public Overridable Property Num_appc As Int16
    Public Overridable Property RegTributario_appc As Byte
    Public Overridable Property PorcPis_appc As Double
    Public Overridable Property PorcCofins_appc As Double
    ''' <summary>
    ''' Four Int32? backing fields, split into Oper and Fin pairs for Pis and Cofins; only the
    ''' setters below, which take plain Int32, assign them.
    ''' </summary>
    Private _NumSTPisOper_appc As Int32?
    Private _NumSTCofinsOper_appc As Int32?
    Private _NumSTPisFin_appc As Int32?
    Private _NumSTCofinsFin_appc As Int32?
    ''' <summary>
    ''' Declared after the nullable fields but, as an auto-property, never Nothing: it reads 0 until
    ''' set.
    ''' </summary>
    Public Overridable Property IncidenciaTributaria_appc As Int16
    Sub New()
    End Sub
    'Construtor para popular o objeto a partir do Banco de Dados
    Sub New(ByVal Num_appc As Int16, ByVal RegTributario_appc As Byte, ByVal PorcPis_appc As Double, ByVal PorcCofins_appc As Double, ByVal NumSTPisOper_appc As Int32, ByVal NumSTCofinsOper_appc As Int32, ByVal NumSTPisFin_appc As Int32, ByVal NumSTCofinsFin_appc As Int32, ByVal IncidenciaTributaria_appc As Int16)
        Me.Num_appc = Num_appc
        Me.RegTributario_appc = RegTributario_appc
        Me.PorcPis_appc = PorcPis_appc
        Me.PorcCofins_appc = PorcCofins_appc
        ' Going through the Int32 setters gives all four nullable fields a value, so an object
        ' built here can be read without failure.
        Me.NumSTPisOper_appc = NumSTPisOper_appc
        Me.NumSTCofinsOper_appc = NumSTCofinsOper_appc
        Me.NumSTPisFin_appc = NumSTPisFin_appc
        Me.NumSTCofinsFin_appc = NumSTCofinsFin_appc
        Me.IncidenciaTributaria_appc = IncidenciaTributaria_appc
    End Sub

    ''' <summary>
    ''' Narrowing Int32? to Int32 in the getter raises InvalidOperationException while the field is
    ''' Nothing, and this applies to all four Oper and Fin properties.
    ''' </summary>
    Public Overridable Property NumSTPisOper_appc() As Int32
        Get
            Return _NumSTPisOper_appc
        End Get
        Set(ByVal Value As Int32)
            _NumSTPisOper_appc = Value
        End Set
    End Property

    Public Overridable Property NumSTCofinsOper_appc() As Int32
        Get
            Return _NumSTCofinsOper_appc
        End Get
        Set(ByVal Value As Int32)
            _NumSTCofinsOper_appc = Value
        End Set
    End Property

    Public Overridable Property NumSTPisFin_appc() As Int32
        Get
            Return _NumSTPisFin_appc
        End Get
        Set(ByVal Value As Int32)
            _NumSTPisFin_appc = Value
        End Set
    End Property

    Public Overridable Property NumSTCofinsFin_appc() As Int32
        Get
            Return _NumSTCofinsFin_appc
        End Get
        Set(ByVal Value As Int32)
            _NumSTCofinsFin_appc = Value
        End Set
    End Property

    'columnNames
    Private columnNames_AplicacaoProdutoPisCofins As _AplicacaoProdutoPisCofins.AplicacaoProdutoPisCofinsColumnNames
    Public Function ColumnNames() As _AplicacaoProdutoPisCofins.AplicacaoProdutoPisCofinsColumnNames
        If columnNames_AplicacaoProdutoPisCofins Is Nothing Then
            columnNames_AplicacaoProdutoPisCofins = New _AplicacaoProdutoPisCofins.AplicacaoProdutoPisCofinsColumnNames
        End If
        Return columnNames_AplicacaoProdutoPisCofins
    End Function

End Class
