' Describes one column of a sales-import spreadsheet: its name in the sheet, the matching database
' column name, data type, size limits, and the AceitaNulo, ChaveDeBusca, Obrigatorio and
' ExigeCamponaPlanilha flags. Three constructors fill different subsets, and any field a
' constructor skips keeps its type default (Nothing, 0 or False). The first two copy the sheet
' name into NomeColunaBD; only the third lets the two names differ.
Namespace DTOs
<ComClass()>
Public Class DTOColunaExcelImportacaoVenda
    Implements IDisposable

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Full form, where NomeColunaBD mirrors the sheet name. Optional size, precision and scale
    ''' default to 0, and ExigeCamponaPlanilha defaults to True. For example, New(nome, True, tipo,
    ''' False, True) yields TamanhoMax 0, PrecisaoNumerica 0, EscalaNumerica 0 and
    ''' ExigeCamponaPlanilha True.
    ''' </summary>
    Public Sub New(pNomeColunaExcel As String, pChaveDeBusca As Boolean, pTipoDados As String, pAceitaNulo As Boolean, _
                   pObrigatorio As Boolean, Optional pTamanhoMax As Short = 0, Optional pPrecisaoNumerica As Byte = 0, _
                   Optional pEscalaNumerica As Byte = 0, Optional pExigeCamponaPlanilha As Boolean = True)
        _NomeColunaExcel = pNomeColunaExcel
        _NomeColunaBD = pNomeColunaExcel
        _ChaveDeBusca = pChaveDeBusca
        _TipoDados = pTipoDados
        _AceitaNulo = pAceitaNulo
        _Obrigatorio = pObrigatorio
        _TamanhoMax = pTamanhoMax
        _PrecisaoNumerica = pPrecisaoNumerica
        _EscalaNumerica = pEscalaNumerica
        _ExigeCamponaPlanilha = pExigeCamponaPlanilha
    End Sub

    ''' <summary>
    ''' ExigeCamponaPlanilha is left False here, TipoDados stays Nothing and AceitaNulo stays False.
    ''' A column built this way therefore does not get the full form's default of True for
    ''' ExigeCamponaPlanilha.
    ''' </summary>
    Public Sub New(pNomeColunaExcel As String, pChaveDeBusca As Boolean, pObrigatorio As Boolean)
        _NomeColunaExcel = pNomeColunaExcel
        _NomeColunaBD = pNomeColunaExcel
        _ChaveDeBusca = pChaveDeBusca
        _Obrigatorio = pObrigatorio
    End Sub

    ''' <summary>
    ''' The only constructor where the database name can differ from the sheet name; ChaveDeBusca
    ''' and ExigeCamponaPlanilha stay False and TipoDados stays Nothing.
    ''' </summary>
    Public Sub New(pNomeColunaExcel As String, pNomeColunaBD As String, pAceitaNulo As Boolean, pObrigatorio As Boolean)
        _NomeColunaExcel = pNomeColunaExcel
        _NomeColunaBD = pNomeColunaBD
        _AceitaNulo = pAceitaNulo
        _Obrigatorio = pObrigatorio
    End Sub

    Private _NomeColunaExcel As String
    Public Property NomeColunaExcel() As String
        Get
            Return _NomeColunaExcel
        End Get
        Set(ByVal value As String)
            _NomeColunaExcel = value
        End Set
    End Property
    Private _NomeColunaBD As String
    Public Property NomeColunaBD() As String
        Get
            Return _NomeColunaBD
        End Get
        Set(ByVal value As String)
            _NomeColunaBD = value
        End Set
    End Property
    Private _TipoDados As String
    Public Property TipoDados() As String
        Get
            Return _TipoDados
        End Get
        Set(ByVal value As String)
            _TipoDados = value
        End Set
    End Property
    ''' <summary>
    ''' Short, so values above 32767 cannot be stored; 0 is what the full constructor stores when no
    ''' size is given.
    ''' </summary>
    Private _TamanhoMax As Short
    Public Property TamanhoMax() As Short
        Get
            Return _TamanhoMax
        End Get
        Set(ByVal value As Short)
            _TamanhoMax = value
        End Set
    End Property
    ''' <summary>
    ''' Byte keeps precision and scale within 0 to 255.
    ''' </summary>
    Private _PrecisaoNumerica As Byte
    Public Property PrecisaoNumerica() As Byte
        Get
            Return _PrecisaoNumerica
        End Get
        Set(ByVal value As Byte)
            _PrecisaoNumerica = value
        End Set
    End Property
    Private _EscalaNumerica As Byte
    Public Property EscalaNumerica() As Byte
        Get
            Return _EscalaNumerica
        End Get
        Set(ByVal value As Byte)
            _EscalaNumerica = value
        End Set
    End Property
    Private _AceitaNulo As Boolean
    Public Property AceitaNulo() As Boolean
        Get
            Return _AceitaNulo
        End Get
        Set(ByVal value As Boolean)
            _AceitaNulo = value
        End Set
    End Property
    Private _ChaveDeBusca As Boolean
    Public Property ChaveDeBusca() As Boolean
        Get
            Return _ChaveDeBusca
        End Get
        Set(ByVal value As Boolean)
            _ChaveDeBusca = value
        End Set
    End Property
    Private _Obrigatorio As Boolean
    Public Property Obrigatorio() As Boolean
        Get
            Return _Obrigatorio
        End Get
        Set(ByVal value As Boolean)
            _Obrigatorio = value
        End Set
    End Property
    Private _ExigeCamponaPlanilha As Boolean
    Public Property ExigeCamponaPlanilha() As Boolean
        Get
            Return _ExigeCamponaPlanilha
        End Get
        Set(ByVal value As Boolean)
            _ExigeCamponaPlanilha = value
        End Set
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
End Namespace
