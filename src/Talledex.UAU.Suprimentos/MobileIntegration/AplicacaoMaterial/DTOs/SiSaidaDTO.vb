' Carries one record's values as twelve get/set properties, each passing straight through to its
' own private field, with no validation or computed members. The type keeps no shared state and
' expects no order of calls. A caller fills the properties it needs, and any property left unset
' keeps its default: 0 for Integer and Decimal, Nothing for String, DateTime.MinValue for the
' date.
Imports System
Namespace MobileIntegration.AplicacaoMaterial.DTOs
    Public Class SiSaidaDTO

        Private _Empresa_sisai As Integer
        ''' <summary>
        ''' String fields are stored exactly as assigned, with no trimming, padding or length check,
        ''' and may hold Nothing.
        ''' </summary>
        Private _Obra_sisai As String
        Private _NumProc_sisai As Integer
        Private _InsumoProc_sisai As String
        Private _Item_sisai As String
        Private _Prod_sisai As String
        ''' <summary>
        ''' As an Integer, the contract field cannot hold Nothing, so a value of 0 looks the same as
        ''' one never set.
        ''' </summary>
        Private _Contrato_sisai As Integer
        Private _Comp_sisai As String
        Private _InsumoPL_sisai As String
        ''' <summary>
        ''' DateTime is a value type, so this field starts at DateTime.MinValue rather than Nothing.
        ''' The full date and time are kept as given, because nothing here truncates them to a month
        ''' or a day.
        ''' </summary>
        Private _PLMes_sisai As DateTime
        ''' <summary>
        ''' Decimal stores exact base-10 values, so a quantity avoids binary floating-point
        ''' rounding. No sign or scale check is made, so zero and negative values are accepted.
        ''' </summary>
        Private _Qtde_sisai As Decimal
        Private _Preco_sisai As Decimal

        Public Property Empresa_sisai() As Integer
            Get
                Return _Empresa_sisai
            End Get
            Set(value As Integer)
                _Empresa_sisai = value
            End Set
        End Property

        Public Property Obra_sisai() As String
            Get
                Return _Obra_sisai
            End Get
            Set(value As String)
                _Obra_sisai = value
            End Set
        End Property

        Public Property NumProc_sisai() As Integer
            Get
                Return _NumProc_sisai
            End Get
            Set(value As Integer)
                _NumProc_sisai = value
            End Set
        End Property

        Public Property InsumoProc_sisai() As String
            Get
                Return _InsumoProc_sisai
            End Get
            Set(value As String)
                _InsumoProc_sisai = value
            End Set
        End Property

        Public Property Item_sisai() As String
            Get
                Return _Item_sisai
            End Get
            Set(value As String)
                _Item_sisai = value
            End Set
        End Property

        Public Property Prod_sisai() As String
            Get
                Return _Prod_sisai
            End Get
            Set(value As String)
                _Prod_sisai = value
            End Set
        End Property

        Public Property Contrato_sisai() As Integer
            Get
                Return _Contrato_sisai
            End Get
            Set(value As Integer)
                _Contrato_sisai = value
            End Set
        End Property

        Public Property Comp_sisai() As String
            Get
                Return _Comp_sisai
            End Get
            Set(value As String)
                _Comp_sisai = value
            End Set
        End Property

        Public Property InsumoPL_sisai() As String
            Get
                Return _InsumoPL_sisai
            End Get
            Set(value As String)
                _InsumoPL_sisai = value
            End Set
        End Property

        Public Property PLMes_sisai() As DateTime
            Get
                Return _PLMes_sisai
            End Get
            Set(value As DateTime)
                _PLMes_sisai = value
            End Set
        End Property

        Public Property Qtde_sisai() As Decimal
            Get
                Return _Qtde_sisai
            End Get
            Set(value As Decimal)
                _Qtde_sisai = value
            End Set
        End Property

        ''' <summary>
        ''' Preco_sisai and Qtde_sisai are independent. Neither setter updates the other, and the
        ''' class holds no total derived from them.
        ''' </summary>
        Public Property Preco_sisai() As Decimal
            Get
                Return _Preco_sisai
            End Get
            Set(value As Decimal)
                _Preco_sisai = value
            End Set
        End Property

    End Class
End Namespace
