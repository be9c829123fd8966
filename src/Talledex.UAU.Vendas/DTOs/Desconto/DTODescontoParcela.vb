' Carries one sale instalment through discount processing. It adds the company, receipt date,
' discount groups, receipt type, origin state and discount-campaign codes to the inherited
' receipt-instalment data. Equality and hashing use only the company plus six instalment keys, so
' two instances describing the same instalment match in dictionaries and hash sets even when their
' discount data differs. The constructor creates an empty campaign code list so callers can add
' codes at once, and origin starts as EstaRecebendo with campaign processing off.
Namespace DTOs.Desconto
    Public Class DTODescontoParcela
        Inherits Recebimento.DTORecebimentoParcela

        Private _Num_rpd As Long

        Private _Empresa As Short
        Private _dataDeRecebimento As Date
        Private _ParcType As String

        ''' <summary>
        ''' The discount group and its temporary counterpart are separate fields; nothing here
        ''' copies one into the other.
        ''' </summary>
        Private _GrupoDesconto As Integer

        Private _GrupoDescontoTemp As Integer

        Private _TipoRecebimento As Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao


        ''' <summary>
        ''' A new instance counts as being received now until a caller assigns a different origin.
        ''' </summary>
        Private _TipoDeAlteracao As OrigemDaParcela = OrigemDaParcela.EstaRecebendo
        Private _ProcessarDesconto As Boolean = False

        ''' <summary>
        ''' The single campaign code and the campaign code list are independent; setting one does
        ''' not update the other.
        ''' </summary>
        Private _CodigoCampanhaDesconto As Integer
        Private _codigoCampanhaDescontoList As List(Of Integer)

        Public Sub New()
            ' Creates the list so Add works on a fresh instance; the property setter can still
            ' replace it with Nothing later.
            CodigoCampanhaDescontoList = New List(Of Integer)
        End Sub

        Property NumeroRecebimentoParcelaDesconto() As Long
            Get
                Return _Num_rpd
            End Get
            Set(value As Long)
                _Num_rpd = value
            End Set
        End Property

        Public Property Empresa() As Short
            Get
                Return _Empresa
            End Get
            Set(ByVal Empresa As Short)
                _Empresa = Empresa
            End Set
        End Property
        Property DataDeRecebimento() As Date
            Get
                Return _dataDeRecebimento
            End Get
            Set(value As Date)
                _dataDeRecebimento = value
            End Set
        End Property

        Property ParcType() As String
            Get
                Return _ParcType
            End Get
            Set(value As String)
                _ParcType = value
            End Set
        End Property

        Property GrupoDeDesconto() As Integer
            Get
                Return _GrupoDesconto
            End Get
            Set(value As Integer)
                _GrupoDesconto = value
            End Set
        End Property

        Property GrupoDeDescontoTemporario() As Integer
            Get
                Return _GrupoDescontoTemp
            End Get
            Set(value As Integer)
                _GrupoDescontoTemp = value
            End Set
        End Property

        Public Property TipoDeRecebimento() As Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao
            Get
                Return _TipoRecebimento
            End Get
            Set(value As Enumeradores.EnumeradoresVenda.TipoRecebimentoPontuacao)
                _TipoRecebimento = value
            End Set
        End Property


        Property OrigemDesconto As OrigemDaParcela
            Get
                Return _TipoDeAlteracao
            End Get
            Set(value As OrigemDaParcela)
                _TipoDeAlteracao = value
            End Set
        End Property

        Property ProcessarCampanhaDeDesconto() As Boolean
            Get
                Return _ProcessarDesconto
            End Get
            Set(value As Boolean)
                _ProcessarDesconto = value
            End Set
        End Property

        Public Property CodigoCampanhaDesconto() As Integer
            Get
                Return _CodigoCampanhaDesconto
            End Get
            Set(value As Integer)
                _CodigoCampanhaDesconto = value
            End Set
        End Property

        ''' <summary>
        ''' The period, renegotiation and version of the instalment: the last-instalment discount's
        ''' comment lists, under a discounted instalment, the later ones that share all three.
        ''' </summary>
        Public Property Periodo As Integer
        Public Property Repactuacao As Integer
        Public Property VersaoDaParcela As Integer

        Public Property CodigoCampanhaDescontoList() As List(Of Integer)
            Get
                Return _codigoCampanhaDescontoList
            End Get
            Set(value As List(Of Integer))
                _codigoCampanhaDescontoList = value
            End Set
        End Property

        ''' <summary>
        ''' Matches on Empresa, Obra, NumVenda, NumParc, NumParcGer, TipoParc and ParcType only. And
        ''' evaluates every comparison, and an object of any other type, including the base class,
        ''' gives False.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim parc As DTODescontoParcela = TryCast(obj, DTODescontoParcela)
            If parc Is Nothing Then Return False
            ' Visual Basic string equality treats Nothing and an empty string as equal in these
            ' comparisons.
            If (parc.Empresa = Empresa And parc.Obra = Obra And parc.NumVenda = NumVenda And parc.NumParc = NumParc And parc.NumParcGer = NumParcGer And parc.TipoParc = TipoParc And _
                parc.ParcType = ParcType) Then Return True
            Return False
        End Function
        ''' <summary>
        ''' Needs ParcType to be set, since calling GetHashCode on Nothing raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            ' Long arithmetic starts at 13 * 7 = 91 and leaves room to spare. Seven
            ' multiplications by 7 scale a hash by at most 823,543, so even full-size Int32 hashes
            ' stay well within Long and no step overflows.
            Dim hash As Long = (((((((13L * 7) + Empresa.GetHashCode()) * 7 + Obra.GetHashCode()) * 7 + NumVenda.GetHashCode()) * 7 + NumParc.GetHashCode()) * 7 + NumParcGer.GetHashCode()) * 7 + _
                   TipoParc.GetHashCode()) * 7 + ParcType.GetHashCode()
            ' Mod keeps the result within Integer range before CInt. For example, 2,147,483,648
            ' becomes 1, while a negative hash such as -5 stays -5.
            Return CInt(hash Mod Integer.MaxValue)
        End Function

        ''' <summary>
        ''' Explicit values fix the integer each origin converts to, so reordering the members does
        ''' not change them.
        ''' </summary>
        Enum OrigemDaParcela
            JaFoiRecebida = 0
            EstaRecebendo = 1
            VaiReceberComDesconto = 2
        End Enum
    End Class
End Namespace
