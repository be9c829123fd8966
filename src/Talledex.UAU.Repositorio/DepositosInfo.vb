''' <summary>
''' Carries one record of thirteen values (Short, Integer, Byte, Date and Double fields plus five
''' strings) behind Overridable properties on the Info base class, marked for COM with an AutoDual
''' class interface. Data_Dep, Valor_Dep and Anexos_Dep sit in Nullable fields, while their
''' properties use plain types. Those three hold no value only between the parameterless constructor
''' and their first assignment. Every other field starts at its type default.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DepositosInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Short, so only -32768 to 32767 fit here and in Banco_Dep. A caller converting a larger
    ''' Integer, such as 40000, fails at that conversion.
    ''' </summary>
    Private _Empresa_dep As Short


    Private _Numero_Dep As Integer


    Private _Banco_Dep As Short


    Private _Conta_Dep As String


    Private _Agencia_Dep As String


    Private _Data_Dep As System.Nullable(Of Date)


    Private _Valor_Dep As System.Nullable(Of Double)


    ''' <summary>
    ''' Plain Byte, so it reads 0 on a fresh instance. No range beyond the type's 0 to 255 is
    ''' checked here.
    ''' </summary>
    Private _Conciliado_Dep As Byte


    Private _HistLanc_Dep As String


    Private _CategMovFin_Dep As String


    Private _Anexos_Dep As System.Nullable(Of Byte)


    Private _UsrCad_dep As String


    ''' <summary>
    ''' Plain Date, so a fresh instance reads #1/1/0001# here.
    ''' </summary>
    Private _DataCad_dep As Date


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns all thirteen arguments through the Overridable properties in declaration order.
    ''' Because the parameters are non-nullable, the three Nullable fields always end up holding
    ''' values.
    ''' </summary>
    Public Sub New(ByVal Empresa_dep As Short, ByVal Numero_Dep As Integer, ByVal Banco_Dep As Short, ByVal Conta_Dep As String, ByVal Agencia_Dep As String, ByVal Data_Dep As Date, ByVal Valor_Dep As Double, ByVal Conciliado_Dep As Byte, ByVal HistLanc_Dep As String, ByVal CategMovFin_Dep As String, ByVal Anexos_Dep As Byte, ByVal UsrCad_dep As String, ByVal DataCad_dep As Date)
        Me.Empresa_dep = Empresa_dep

        Me.Numero_Dep = Numero_Dep

        Me.Banco_Dep = Banco_Dep

        Me.Conta_Dep = Conta_Dep

        Me.Agencia_Dep = Agencia_Dep

        Me.Data_Dep = Data_Dep

        Me.Valor_Dep = Valor_Dep

        Me.Conciliado_Dep = Conciliado_Dep

        Me.HistLanc_Dep = HistLanc_Dep

        Me.CategMovFin_Dep = CategMovFin_Dep

        Me.Anexos_Dep = Anexos_Dep

        Me.UsrCad_dep = UsrCad_dep

        Me.DataCad_dep = DataCad_dep

    End Sub

    Public Overridable Property Empresa_dep() As Short
        Get
            Return Me._Empresa_dep
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_dep = Value
        End Set
    End Property

    Public Overridable Property Numero_Dep() As Integer
        Get
            Return Me._Numero_Dep
        End Get
        Set(ByVal Value As Integer)
            Me._Numero_Dep = Value
        End Set
    End Property

    Public Overridable Property Banco_Dep() As Short
        Get
            Return Me._Banco_Dep
        End Get
        Set(ByVal Value As Short)
            Me._Banco_Dep = Value
        End Set
    End Property

    Public Overridable Property Conta_Dep() As String
        Get
            Return Me._Conta_Dep
        End Get
        Set(ByVal Value As String)
            Me._Conta_Dep = Value
        End Set
    End Property

    Public Overridable Property Agencia_Dep() As String
        Get
            Return Me._Agencia_Dep
        End Get
        Set(ByVal Value As String)
            Me._Agencia_Dep = Value
        End Set
    End Property

    ''' <summary>
    ''' The narrowing from Nullable(Of Date) throws InvalidOperationException when read before any
    ''' assignment. Valor_Dep and Anexos_Dep behave the same way.
    ''' </summary>
    Public Overridable Property Data_Dep() As Date
        Get
            Return Me._Data_Dep
        End Get
        Set(ByVal Value As Date)
            Me._Data_Dep = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter wraps the Double into the Nullable field. For example, assigning 0 stores 0 with
    ''' HasValue True rather than clearing the field.
    ''' </summary>
    Public Overridable Property Valor_Dep() As Double
        Get
            Return Me._Valor_Dep
        End Get
        Set(ByVal Value As Double)
            Me._Valor_Dep = Value
        End Set
    End Property

    Public Overridable Property Conciliado_Dep() As Byte
        Get
            Return Me._Conciliado_Dep
        End Get
        Set(ByVal Value As Byte)
            Me._Conciliado_Dep = Value
        End Set
    End Property

    Public Overridable Property HistLanc_Dep() As String
        Get
            Return Me._HistLanc_Dep
        End Get
        Set(ByVal Value As String)
            Me._HistLanc_Dep = Value
        End Set
    End Property

    Public Overridable Property CategMovFin_Dep() As String
        Get
            Return Me._CategMovFin_Dep
        End Get
        Set(ByVal Value As String)
            Me._CategMovFin_Dep = Value
        End Set
    End Property

    Public Overridable Property Anexos_Dep() As Byte
        Get
            Return Me._Anexos_Dep
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_Dep = Value
        End Set
    End Property

    Public Overridable Property UsrCad_dep() As String
        Get
            Return Me._UsrCad_dep
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_dep = Value
        End Set
    End Property

    Public Overridable Property DataCad_dep() As Date
        Get
            Return Me._DataCad_dep
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_dep = Value
        End Set
    End Property

    Private _columnNames As _Depositos.DepositosColumnNames

    ''' <summary>
    ''' Creates the column-names object only while _columnNames is Nothing and returns the cached
    ''' instance thereafter.
    ''' </summary>
    Public Function ColumnNames() As _Depositos.DepositosColumnNames
        If _columnNames Is Nothing Then _columnNames = New _Depositos.DepositosColumnNames()
        Return _columnNames
    End Function

End Class
