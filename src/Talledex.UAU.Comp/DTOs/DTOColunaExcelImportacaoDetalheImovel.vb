' Describes how one spreadsheet column maps into the import: its header in the sheet, the database
' column it feeds, a data type name, size, precision and scale limits, and flags for accepting
' null, being a lookup key, being required and having to appear in the sheet. Each constructor
' fills a different subset of fields and leaves the rest at their type defaults, so the overload
' chosen decides values such as ExigeCamponaPlanilha. Dispose keeps only a flag.
Namespace DTOs
<ComClass()>
Public Class DTOColunaExcelImportacaoDetalheImovel
    Implements IDisposable

    Private _NomeColunaExcel As String
    Private _NomeColunaBD As String
    Private _TipoDados As String
    ''' <summary>
    ''' Maximum length as a Short, so at most 32767; it is 0 whenever the caller does not supply it.
    ''' </summary>
    Private _TamanhoMax As Short
    ''' <summary>
    ''' Precision and scale are Bytes (0 to 255), 0 by default in the full constructor and in the
    ''' other two.
    ''' </summary>
    Private _PrecisaoNumerica As Byte
    Private _EscalaNumerica As Byte
    Private _AceitaNulo As Boolean
    Private _ChaveDeBusca As Boolean
    Private _Obrigatorio As Boolean
    Private _ExigeCamponaPlanilha As Boolean

    Property NomeColunaExcel() As String
        Get
            Return _NomeColunaExcel
        End Get
        Set(ByVal value As String)
            _NomeColunaExcel = value
        End Set
    End Property

    Property NomeColunaBD() As String
        Get
            Return _NomeColunaBD
        End Get
        Set(ByVal value As String)
            _NomeColunaBD = value
        End Set
    End Property

    Property TipoDados() As String
        Get
            Return _TipoDados
        End Get
        Set(ByVal value As String)
            _TipoDados = value
        End Set
    End Property

    Property TamanhoMax() As Short
        Get
            Return _TamanhoMax
        End Get
        Set(ByVal value As Short)
            _TamanhoMax = value
        End Set
    End Property

    Property PrecisaoNumerica() As Byte
        Get
            Return _PrecisaoNumerica
        End Get
        Set(ByVal value As Byte)
            _PrecisaoNumerica = value
        End Set
    End Property

    Property EscalaNumerica() As Byte
        Get
            Return _EscalaNumerica
        End Get
        Set(ByVal value As Byte)
            _EscalaNumerica = value
        End Set
    End Property

    Property AceitaNulo() As Boolean
        Get
            Return _AceitaNulo
        End Get
        Set(ByVal value As Boolean)
            _AceitaNulo = value
        End Set
    End Property

    Property ChaveDeBusca As Boolean
        Get
            Return _ChaveDeBusca
        End Get
        Set(value As Boolean)
            _ChaveDeBusca = value
        End Set
    End Property

    Property Obrigatorio() As Boolean
        Get
            Return _Obrigatorio
        End Get
        Set(ByVal value As Boolean)
            _Obrigatorio = value
        End Set
    End Property

    Property ExigeCamponaPlanilha As Boolean
        Get
            Return _ExigeCamponaPlanilha
        End Get
        Set(value As Boolean)
            _ExigeCamponaPlanilha = value
        End Set
    End Property

    ''' <summary>
    ''' COM clients of a ComClass create the object without arguments; every field starts as
    ''' Nothing, 0 or False and is set through the properties.
    ''' </summary>
    Public Sub New()
    End Sub

    ' Parametros completos
    ' Booleano para informar se a coluna na planilha eh obrigatoria
    Public Sub New(ByVal pNomeColunaExcel As String, ByVal pChaveDeBusca As Boolean,
                   ByVal pTipoDados As String, ByVal pAceitaNulo As Boolean, ByVal pObrigatorio As Boolean,
                   Optional ByVal pTamanhoMax As Short = 0,
                   Optional ByVal pPrecisaoNumerica As Byte = 0,
                   Optional ByVal pEscalaNumerica As Byte = 0, Optional ByVal pExigeCamponaPlanilha As Boolean = True)

        Me._NomeColunaExcel = pNomeColunaExcel
        ' The database name is copied from the sheet header, so this overload suits only columns
        ' whose names match in both places.
        Me._NomeColunaBD = pNomeColunaExcel
        Me._ChaveDeBusca = pChaveDeBusca
        Me._TipoDados = pTipoDados
        Me._AceitaNulo = pAceitaNulo
        Me._Obrigatorio = pObrigatorio
        Me._TamanhoMax = pTamanhoMax
        Me._PrecisaoNumerica = pPrecisaoNumerica
        Me._EscalaNumerica = pEscalaNumerica

        ' True by default here, while the other two overloads leave it False.
        Me._ExigeCamponaPlanilha = pExigeCamponaPlanilha

    End Sub

    ' Chaves que nao necessitam de outras propriedades
    Public Sub New(ByVal pNomeColunaExcel As String, ByVal pChaveDeBusca As Boolean,
                   ByVal pObrigatorio As Boolean)
        Me._NomeColunaExcel = pNomeColunaExcel
        Me._NomeColunaBD = pNomeColunaExcel
        Me._ChaveDeBusca = pChaveDeBusca
        ' TipoDados stays Nothing, and AceitaNulo, TamanhoMax and ExigeCamponaPlanilha stay False
        ' or 0 for columns built here.
        Me._Obrigatorio = pObrigatorio
    End Sub

    ' Parametros feitos para as colunas que nao sao traduzidos diretamente para o banco
    Public Sub New(ByVal pNomeColunaExcel As String,
                   ByVal pNomeColunaBD As String,
                   ByVal pAceitaNulo As Boolean,
                   ByVal pObrigatorio As Boolean)

        Me._NomeColunaExcel = pNomeColunaExcel
        Me._NomeColunaBD = pNomeColunaBD
        Me._AceitaNulo = pAceitaNulo
        ' Only this overload lets the database name differ from the sheet header; ChaveDeBusca
        ' stays False and TipoDados Nothing.
        Me._Obrigatorio = pObrigatorio
    End Sub

#Region "InterfaceDisposable"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
End Namespace
