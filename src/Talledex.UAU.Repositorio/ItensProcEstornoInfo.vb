''' <summary>
''' Holds one ItensProcEstorno record as eleven properties over private fields, on the
''' Talledex.UAU.DAL.Info base. Values come from the setters or from the eleven-argument
''' constructor, which assigns through the Overridable properties. Four amount fields are nullable
''' behind plain Double properties, while ValDiferenca_Item is a plain Double. ColumnNames returns a
''' column-name object that is built on first use and kept per instance. AutoDual exposes the public
''' members to COM as a dual interface that follows their layout.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensProcEstornoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membro"

    Private _CodInsProc_Item As String
    Private _NumProc_Item As Integer
    ''' <summary>
    ''' Short holds -32768 through 32767.
    ''' </summary>
    Private _Empresa_item As Short
    Private _ObraProc_Item As String
    ''' <summary>
    ''' The field is nullable but the property over it is Double. It is therefore empty only until
    ''' the constructor or the setter first assigns it, and the setter cannot store Nothing.
    ''' </summary>
    Private _QtdeProc_Item As Double?
    Private _ValUnitProc_Item As Double?
    ''' <summary>
    ''' This is the only amount kept as a plain Double, so it starts at zero while the nullable
    ''' amounts start as Nothing.
    ''' </summary>
    Private _ValDiferenca_Item As Double
    ''' <summary>
    ''' SubTotal_Item and Total_Item are stored as given; nothing here derives them from quantity
    ''' and unit price.
    ''' </summary>
    Private _SubTotal_Item As Double?
    Private _UnidProc_Item As String
    Private _Total_Item As Double?
    Private _CategMovFin_Item As String

#End Region

    ''' <summary>
    ''' Leaves the nullable amounts and strings as Nothing and ValDiferenca_Item at zero.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Its Double parameters are non-nullable, so after this constructor every nullable field holds
    ''' a value, even when that value is 0.
    ''' </summary>
    Public Sub New(ByVal CodInsProc_Item As String, ByVal NumProc_Item As Integer, ByVal Empresa_item As Short, ByVal ObraProc_Item As String, ByVal QtdeProc_Item As Double, ByVal ValUnitProc_Item As Double, ByVal ValDiferenca_Item As Double, ByVal SubTotal_Item As Double, ByVal UnidProc_Item As String, ByVal Total_Item As Double, ByVal CategMovFin_Item As String)
        Me.CodInsProc_Item = CodInsProc_Item
        Me.NumProc_Item = NumProc_Item
        Me.Empresa_item = Empresa_item
        Me.ObraProc_Item = ObraProc_Item
        Me.QtdeProc_Item = QtdeProc_Item
        Me.ValUnitProc_Item = ValUnitProc_Item
        Me.ValDiferenca_Item = ValDiferenca_Item
        Me.SubTotal_Item = SubTotal_Item
        Me.UnidProc_Item = UnidProc_Item
        Me.Total_Item = Total_Item
        Me.CategMovFin_Item = CategMovFin_Item
    End Sub

#Region "Propriedades"

    Public Overridable Property CodInsProc_Item() As String
        Get
            Return _CodInsProc_Item
        End Get
        Set(ByVal value As String)
            _CodInsProc_Item = value
        End Set
    End Property


    Public Overridable Property NumProc_Item() As Integer
        Get
            Return _NumProc_Item
        End Get
        Set(ByVal value As Integer)
            _NumProc_Item = value
        End Set
    End Property


    Public Overridable Property Empresa_item() As Short
        Get
            Return _Empresa_item
        End Get
        Set(ByVal value As Short)
            _Empresa_item = value
        End Set
    End Property


    Public Overridable Property ObraProc_Item() As String
        Get
            Return _ObraProc_Item
        End Get
        Set(ByVal value As String)
            _ObraProc_Item = value
        End Set
    End Property


    ''' <summary>
    ''' The getter converts the nullable field to Double, and the setter wraps the value back into
    ''' it.
    ''' </summary>
    Public Overridable Property QtdeProc_Item() As Double
        Get
            Return _QtdeProc_Item
        End Get
        Set(ByVal value As Double)
            _QtdeProc_Item = value
        End Set
    End Property


    Public Overridable Property ValUnitProc_Item() As Double
        Get
            Return _ValUnitProc_Item
        End Get
        Set(ByVal value As Double)
            _ValUnitProc_Item = value
        End Set
    End Property


    Public Overridable Property ValDiferenca_Item() As Double
        Get
            Return _ValDiferenca_Item
        End Get
        Set(ByVal value As Double)
            _ValDiferenca_Item = value
        End Set
    End Property


    Public Overridable Property SubTotal_Item() As Double
        Get
            Return _SubTotal_Item
        End Get
        Set(ByVal value As Double)
            _SubTotal_Item = value
        End Set
    End Property


    Public Overridable Property UnidProc_Item() As String
        Get
            Return _UnidProc_Item
        End Get
        Set(ByVal value As String)
            _UnidProc_Item = value
        End Set
    End Property


    Public Overridable Property Total_Item() As Double
        Get
            Return _Total_Item
        End Get
        Set(ByVal value As Double)
            _Total_Item = value
        End Set
    End Property


    Public Overridable Property CategMovFin_Item() As String
        Get
            Return _CategMovFin_Item
        End Get
        Set(ByVal value As String)
            _CategMovFin_Item = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Cache for ColumnNames, Nothing until the first call.
    ''' </summary>
    Private _ColumnNames As _ItensProcEstorno.ItensProcEstornoColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns the same object afterwards.
    ''' Because this member Shadows the base one, a Talledex.UAU.DAL.Info reference does not reach
    ''' it.
    ''' </summary>
    Public Shadows Function ColumnNames() As _ItensProcEstorno.ItensProcEstornoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ItensProcEstorno.ItensProcEstornoColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class
