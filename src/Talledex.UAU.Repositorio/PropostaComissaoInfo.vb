' Holds twenty values for one record behind overridable properties, with a column-names object
' created lazily. Its fields are Protected rather than Private, so subclasses may read or write
' them directly and skip the property setters. Two dates are stored as Nullable(Of DateTime) but
' exposed as plain DateTime. The full constructor always gives them a value, while the
' parameterless constructor leaves them empty, and reading them in that state throws.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PropostaComissaoInfo
    Inherits Info

    ''' <summary>
    ''' Protected, so a subclass writing this or any following field directly bypasses the matching
    ''' property and any override of its setter.
    ''' </summary>
    Protected _NumProp_pcs As Integer

    Protected _Num_pcs As Integer

    Protected _CodPes_pcs As Integer

    ''' <summary>
    ''' The percentage and the value of the commission are stored independently. Nothing here
    ''' derives one from the other or keeps them consistent, so a caller changing one must update
    ''' the other itself.
    ''' </summary>
    Protected _PorcComissao_pcs As Double

    Protected _ValComissao_pcs As Double

    ''' <summary>
    ''' The Byte fields accept 0 to 255. No code in this class limits them to a smaller set of codes
    ''' or flags.
    ''' </summary>
    Protected _TipoPgto_pcs As Byte

    Protected _TipoLanc_pcs As Byte

    Protected _GerarProcesso_pcs As Byte

    Protected _IndicaCaptador_pcs As Byte

    Protected _CodCad_pcs As String

    Protected _ParteHierarquia_pcs As Boolean

    Protected _GerarComissao_pcs As Boolean

    Protected _RegraLiberacao_pcs As Byte

    Protected _PodeAlterar_pcs As Byte

    Protected _UsrAcrescimo_pcs As String

    ''' <summary>
    ''' Nullable, so the field can be empty. It stays empty until DataAcrescimo_pcs is set, and only
    ''' a subclass writing the field directly can empty it again, because the property setter takes
    ''' a plain DateTime.
    ''' </summary>
    Protected _DataAcrescimo_pcs As Nullable(Of DateTime)

    ''' <summary>
    ''' The discount and addition amounts are kept apart from ValComissao_pcs. No member here
    ''' combines them into a net figure, so any such total has to be worked out by the caller.
    ''' </summary>
    Protected _ValDesconto_pcs As Double

    Protected _UsrDesconto_pcs As String

    Protected _DataDesconto_pcs As Nullable(Of DateTime)

    Protected _ValAcrescimo_pcs As Double

    ''' <summary>
    ''' Takes both dates as plain DateTime, so both Nullable fields always hold a value when this
    ''' constructor is used. Each value goes through its overridable setter, so subclass overrides
    ''' run here before the subclass constructor body.
    ''' </summary>
    Public Sub New(ByVal NumProp_pcs As Integer, ByVal Num_pcs As Integer, ByVal CodPes_pcs As Integer, ByVal PorcComissao_pcs As Double, ByVal ValComissao_pcs As Double, ByVal TipoPgto_pcs As Byte, ByVal TipoLanc_pcs As Byte, ByVal GerarProcesso_pcs As Byte, ByVal IndicaCaptador_pcs As Byte, ByVal CodCad_pcs As String, ByVal ParteHierarquia_pcs As Boolean, ByVal GerarComissao_pcs As Boolean, ByVal RegraLiberacao_pcs As Byte, ByVal PodeAlterar_pcs As Byte, ByVal UsrAcrescimo_pcs As String, ByVal DataAcrescimo_pcs As DateTime, ByVal ValDesconto_pcs As Double, ByVal UsrDesconto_pcs As String, ByVal DataDesconto_pcs As DateTime, ByVal ValAcrescimo_pcs As Double)
        Me.NumProp_pcs = NumProp_pcs

        Me.Num_pcs = Num_pcs

        Me.CodPes_pcs = CodPes_pcs

        Me.PorcComissao_pcs = PorcComissao_pcs

        Me.ValComissao_pcs = ValComissao_pcs

        Me.TipoPgto_pcs = TipoPgto_pcs

        Me.TipoLanc_pcs = TipoLanc_pcs

        Me.GerarProcesso_pcs = GerarProcesso_pcs

        Me.IndicaCaptador_pcs = IndicaCaptador_pcs

        Me.CodCad_pcs = CodCad_pcs

        Me.ParteHierarquia_pcs = ParteHierarquia_pcs

        Me.GerarComissao_pcs = GerarComissao_pcs

        Me.RegraLiberacao_pcs = RegraLiberacao_pcs

        Me.PodeAlterar_pcs = PodeAlterar_pcs

        Me.UsrAcrescimo_pcs = UsrAcrescimo_pcs

        Me.DataAcrescimo_pcs = DataAcrescimo_pcs

        Me.ValDesconto_pcs = ValDesconto_pcs

        Me.UsrDesconto_pcs = UsrDesconto_pcs

        Me.DataDesconto_pcs = DataDesconto_pcs

        Me.ValAcrescimo_pcs = ValAcrescimo_pcs
    End Sub

    ''' <summary>
    ''' Leaves both Nullable date fields empty, so reading DataAcrescimo_pcs or DataDesconto_pcs
    ''' before setting them throws InvalidOperationException. Numbers start at zero, Booleans at
    ''' False and strings at Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property NumProp_pcs() As Integer
        Get
            Return Me._NumProp_pcs
        End Get
        Set(ByVal value As Integer)
            Me._NumProp_pcs = value
        End Set
    End Property

    Public Overridable Property Num_pcs() As Integer
        Get
            Return Me._Num_pcs
        End Get
        Set(ByVal value As Integer)
            Me._Num_pcs = value
        End Set
    End Property

    Public Overridable Property CodPes_pcs() As Integer
        Get
            Return Me._CodPes_pcs
        End Get
        Set(ByVal value As Integer)
            Me._CodPes_pcs = value
        End Set
    End Property

    Public Overridable Property PorcComissao_pcs() As Double
        Get
            Return Me._PorcComissao_pcs
        End Get
        Set(ByVal value As Double)
            Me._PorcComissao_pcs = value
        End Set
    End Property

    Public Overridable Property ValComissao_pcs() As Double
        Get
            Return Me._ValComissao_pcs
        End Get
        Set(ByVal value As Double)
            Me._ValComissao_pcs = value
        End Set
    End Property

    Public Overridable Property TipoPgto_pcs() As Byte
        Get
            Return Me._TipoPgto_pcs
        End Get
        Set(ByVal value As Byte)
            Me._TipoPgto_pcs = value
        End Set
    End Property

    Public Overridable Property TipoLanc_pcs() As Byte
        Get
            Return Me._TipoLanc_pcs
        End Get
        Set(ByVal value As Byte)
            Me._TipoLanc_pcs = value
        End Set
    End Property

    Public Overridable Property GerarProcesso_pcs() As Byte
        Get
            Return Me._GerarProcesso_pcs
        End Get
        Set(ByVal value As Byte)
            Me._GerarProcesso_pcs = value
        End Set
    End Property

    Public Overridable Property IndicaCaptador_pcs() As Byte
        Get
            Return Me._IndicaCaptador_pcs
        End Get
        Set(ByVal value As Byte)
            Me._IndicaCaptador_pcs = value
        End Set
    End Property

    Public Overridable Property CodCad_pcs() As String
        Get
            Return Me._CodCad_pcs
        End Get
        Set(ByVal value As String)
            Me._CodCad_pcs = value
        End Set
    End Property

    Public Overridable Property ParteHierarquia_pcs() As Boolean
        Get
            Return Me._ParteHierarquia_pcs
        End Get
        Set(ByVal value As Boolean)
            Me._ParteHierarquia_pcs = value
        End Set
    End Property

    Public Overridable Property GerarComissao_pcs() As Boolean
        Get
            Return Me._GerarComissao_pcs
        End Get
        Set(ByVal value As Boolean)
            Me._GerarComissao_pcs = value
        End Set
    End Property

    Public Overridable Property RegraLiberacao_pcs() As Byte
        Get
            Return Me._RegraLiberacao_pcs
        End Get
        Set(ByVal value As Byte)
            Me._RegraLiberacao_pcs = value
        End Set
    End Property

    Public Overridable Property PodeAlterar_pcs() As Byte
        Get
            Return Me._PodeAlterar_pcs
        End Get
        Set(ByVal value As Byte)
            Me._PodeAlterar_pcs = value
        End Set
    End Property

    Public Overridable Property UsrAcrescimo_pcs() As String
        Get
            Return Me._UsrAcrescimo_pcs
        End Get
        Set(ByVal value As String)
            Me._UsrAcrescimo_pcs = value
        End Set
    End Property

    Public Overridable Property DataAcrescimo_pcs() As DateTime
        Get
            ' Reading Value on an empty Nullable throws InvalidOperationException instead of
            ' returning a default date. A caller must therefore set the date first, or a subclass
            ' must test HasValue on the field.
            Return Me._DataAcrescimo_pcs.Value
        End Get
        Set(ByVal value As DateTime)
            ' The DateTime widens implicitly to Nullable(Of DateTime), so after any assignment
            ' through this setter the field has a value.
            Me._DataAcrescimo_pcs = value
        End Set
    End Property

    Public Overridable Property ValDesconto_pcs() As Double
        Get
            Return Me._ValDesconto_pcs
        End Get
        Set(ByVal value As Double)
            Me._ValDesconto_pcs = value
        End Set
    End Property

    Public Overridable Property UsrDesconto_pcs() As String
        Get
            Return Me._UsrDesconto_pcs
        End Get
        Set(ByVal value As String)
            Me._UsrDesconto_pcs = value
        End Set
    End Property

    Public Overridable Property DataDesconto_pcs() As DateTime
        Get
            ' Behaves like DataAcrescimo_pcs: it throws InvalidOperationException while
            ' _DataDesconto_pcs is empty.
            Return Me._DataDesconto_pcs.Value
        End Get
        Set(ByVal value As DateTime)
            Me._DataDesconto_pcs = value
        End Set
    End Property

    Public Overridable Property ValAcrescimo_pcs() As Double
        Get
            Return Me._ValAcrescimo_pcs
        End Get
        Set(ByVal value As Double)
            Me._ValAcrescimo_pcs = value
        End Set
    End Property

    Private colunas As _PropostaComissao.PropostaComissaoColumnNames
    ''' <summary>
    ''' Creates the column-names object once per instance and returns the cached one on later calls.
    ''' </summary>
    Public Function ColumnNames() As _PropostaComissao.PropostaComissaoColumnNames
        If colunas Is Nothing Then
            colunas = New _PropostaComissao.PropostaComissaoColumnNames()
        End If
        Return colunas
    End Function
End Class
