' Describes one bank transfer by company, document number, date, debit bank and debit account. The
' only constructor takes all five, and each property reads or replaces one field without checks.
Namespace EFDREINF.Eventos.Base
    Public Class TransfBcoReinf


        Private _EmpresaTb As Short
        Private _NumDocTb As String
        Private _DataTb As Date
        Private _BcoDebTb As Integer
        Private _ContaDebTb As String
        ''' <summary>
        ''' Values are stored as given: Nothing for NumDoc or Conta is kept, and no range check is
        ''' made on empresa or Banco.
        ''' </summary>
        Public Sub New(ByVal empresa As Short, ByVal NumDoc As String, ByVal Data As Date, ByVal Banco As Integer, ByVal Conta As String)
            _EmpresaTb = empresa
            _NumDocTb = NumDoc
            _DataTb = Data
            _BcoDebTb = Banco
            _ContaDebTb = Conta
        End Sub

        Public Property EmpresaTransf As Short
            Get
                Return _EmpresaTb
            End Get
            Set(ByVal value As Short)
                _EmpresaTb = value
            End Set
        End Property
        Public Property NumDocTransf As String
            Get
                Return _NumDocTb
            End Get
            Set(ByVal value As String)
                _NumDocTb = value
            End Set
        End Property

        Public Property DataTransf As Date
            Get
                Return _DataTb
            End Get
            Set(ByVal value As Date)
                _DataTb = value
            End Set
        End Property

        ''' <summary>
        ''' The debit bank is an Integer code while the account is a String, so the account text
        ''' keeps whatever leading zeros or separators it was given.
        ''' </summary>
        Public Property BancoDebitoTransf As Integer
            Get
                Return _BcoDebTb
            End Get
            Set(ByVal value As Integer)
                _BcoDebTb = value
            End Set
        End Property
        Public Property ContaDebitoTransf As String
            Get
                Return _ContaDebTb
            End Get
            Set(ByVal value As String)
                _ContaDebTb = value
            End Set
        End Property
    End Class
End Namespace
