''' <summary>
''' Holds ten values of one record. Each value sits in a Protected field behind an Overridable
''' property that reads and writes the field with no checks. None of the fields is Nullable, so a
''' fresh instance reads zeros, False and a Nothing string instead of throwing. The full constructor
''' sets every value through the properties, and ColumnNames builds one cached column-name object
''' per instance on demand. AutoDual exposes the public members to COM through a generated dual
''' interface whose layout follows member order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComissaoDistribuicaoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Fields are Protected, so derived classes may assign them directly. Doing so bypasses any
    ''' override of the matching property.
    ''' </summary>
    Protected _CodHrq_cob As Integer

    ''' <summary>
    ''' The only reference-type field: it starts as Nothing, and the property returns whatever
    ''' reference was stored, Nothing included.
    ''' </summary>
    Protected _CodCargo_cob As String

    Protected _NumCom_cob As Integer

    Protected _CodPrimeiroIntegrante_cob As Integer

    Protected _Tipo_cob As Byte

    Protected _GerarProcesso_cob As Byte

    Protected _PgtoDireto_cob As Byte

    ''' <summary>
    ''' Boolean, while the neighbouring Byte fields keep any value from 0 to 255. This class does no
    ''' conversion between the two kinds.
    ''' </summary>
    Protected _GerarComissao_cob As Boolean

    Protected _RegraLiberacao_cob As Byte

    ''' <summary>
    ''' Double stores binary fractions, so decimal amounts are approximate. For example, 0.1 + 0.2
    ''' gives 0.30000000000000004.
    ''' </summary>
    Protected _Valor_cob As Double

    ''' <summary>
    ''' Written only by ColumnNames; Private, so derived classes reach the cached object only
    ''' through that function.
    ''' </summary>
    Private _ColumnNames As Talledex.UAU.Repositorio._ComissaoDistribuicao.ComissaoDistribuicaoColumnNames
    ''' <summary>
    ''' Leaves all ten fields at their type defaults, so unlike the nullable-backed records no
    ''' property here throws on an unset value.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' Assigns through the Overridable properties, so a derived override runs before the derived
    ''' constructor body. Values are stored exactly as passed, with no range check.
    ''' </summary>
    Sub New(ByVal CodHrq_cob As Integer, ByVal CodCargo_cob As String, ByVal NumCom_cob As Integer, ByVal CodPrimeiroIntegrante_cob As Integer, ByVal Tipo_cob As Byte, ByVal GerarProcesso_cob As Byte, ByVal PgtoDireto_cob As Byte, ByVal GerarComissao_cob As Boolean, ByVal RegraLiberacao_cob As Byte, ByVal Valor_cob As Double)
        Me.CodHrq_cob = CodHrq_cob
        Me.CodCargo_cob = CodCargo_cob
        Me.NumCom_cob = NumCom_cob
        Me.CodPrimeiroIntegrante_cob = CodPrimeiroIntegrante_cob
        Me.Tipo_cob = Tipo_cob
        Me.GerarProcesso_cob = GerarProcesso_cob
        Me.PgtoDireto_cob = PgtoDireto_cob
        Me.GerarComissao_cob = GerarComissao_cob
        Me.RegraLiberacao_cob = RegraLiberacao_cob
        Me.Valor_cob = Valor_cob
    End Sub

    Public Overridable Property CodHrq_cob As Integer
        Get
            Return Me._CodHrq_cob
        End Get
        Set(ByVal Value As Integer)
            Me._CodHrq_cob = Value
        End Set
    End Property

    Public Overridable Property CodCargo_cob As String
        Get
            Return Me._CodCargo_cob
        End Get
        Set(ByVal Value As String)
            Me._CodCargo_cob = Value
        End Set
    End Property

    Public Overridable Property NumCom_cob As Integer
        Get
            Return Me._NumCom_cob
        End Get
        Set(ByVal Value As Integer)
            Me._NumCom_cob = Value
        End Set
    End Property

    Public Overridable Property CodPrimeiroIntegrante_cob As Integer
        Get
            Return Me._CodPrimeiroIntegrante_cob
        End Get
        Set(ByVal Value As Integer)
            Me._CodPrimeiroIntegrante_cob = Value
        End Set
    End Property

    Public Overridable Property Tipo_cob As Byte
        Get
            Return Me._Tipo_cob
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_cob = Value
        End Set
    End Property

    Public Overridable Property GerarProcesso_cob As Byte
        Get
            Return Me._GerarProcesso_cob
        End Get
        Set(ByVal Value As Byte)
            Me._GerarProcesso_cob = Value
        End Set
    End Property

    Public Overridable Property PgtoDireto_cob As Byte
        Get
            Return Me._PgtoDireto_cob
        End Get
        Set(ByVal Value As Byte)
            Me._PgtoDireto_cob = Value
        End Set
    End Property

    Public Overridable Property GerarComissao_cob As Boolean
        Get
            Return Me._GerarComissao_cob
        End Get
        Set(ByVal Value As Boolean)
            Me._GerarComissao_cob = Value
        End Set
    End Property

    Public Overridable Property RegraLiberacao_cob As Byte
        Get
            Return Me._RegraLiberacao_cob
        End Get
        Set(ByVal Value As Byte)
            Me._RegraLiberacao_cob = Value
        End Set
    End Property

    Public Overridable Property Valor_cob As Double
        Get
            Return Me._Valor_cob
        End Get
        Set(ByVal Value As Double)
            ' The Double is kept untouched: NaN or infinity passed in comes back out, and nothing
            ' rounds the amount to a fixed number of places.
            Me._Valor_cob = Value
        End Set
    End Property

    ''' <summary>
    ''' Created on first call and reused for this instance.
    ''' </summary>
    Public Function ColumnNames() As Talledex.UAU.Repositorio._ComissaoDistribuicao.ComissaoDistribuicaoColumnNames
        If (Me._ColumnNames Is Nothing) Then
            Me._ColumnNames = New Talledex.UAU.Repositorio._ComissaoDistribuicao.ComissaoDistribuicaoColumnNames
        End If
        Return Me._ColumnNames
    End Function


End Class
