''' <summary>
''' Hold state (values) for a single AnuncioInfo within the UAU.
''' <para></para><para></para>
''' <b>Cadastro de Espacos para anuncios publicitarios, associa esses espacos com dividas.
''' Porem pode ser gerado sem divida, somente com finalidade de controle e gestao publicitaria, 
''' desprezando as cobrancas pelos espacos cedidos para anuncios.</b>
''' <para></para>
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AnuncioInfo
    Inherits Talledex.UAU.DAL.Info
#Region "  Constructors  "
    ''' <summary>
    ''' The parameterless constructor leaves numbers zero, UsrCad_anu Nothing, both dates at
    ''' DateTime.MinValue and ArqGerado_anu at 0.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The properties are Overridable, so a derived override runs during these assignments.
    ''' </summary>
    Public Sub New(ByVal Num_anu As Integer, ByVal CodDvg_anu As Short, ByVal UsrCad_anu As String, ByVal DataCad_anu As System.DateTime, ByVal DataAnuncio_anu As System.DateTime, ByVal Medida_anu As Double, ByVal ValTotal_anu As Double, ByVal ArqGerado_anu As Byte)
        'Use Class properties so any custom defaults are used if values are not passed.
        Me.Num_anu = Num_anu
        Me.CodDvg_anu = CodDvg_anu
        Me.UsrCad_anu = UsrCad_anu
        Me.DataCad_anu = DataCad_anu
        Me.DataAnuncio_anu = DataAnuncio_anu
        Me.Medida_anu = Medida_anu
        Me.ValTotal_anu = ValTotal_anu
        Me.ArqGerado_anu = ArqGerado_anu
    End Sub

#End Region

#Region "  Public Properties  "
    Public Overridable Property Num_anu As Integer
    ''' <summary>
    ''' CodDvg_anu is a Short and Num_anu is an Integer, so values above 32767 or 2147483647
    ''' overflow on conversion.
    ''' </summary>
    Public Overridable Property CodDvg_anu As Short
    Public Overridable Property UsrCad_anu As String
    Public Overridable Property DataCad_anu As System.DateTime
    Public Overridable Property DataAnuncio_anu As System.DateTime
    ''' <summary>
    ''' Medida_anu and ValTotal_anu are stored independently. Nothing here derives the total from
    ''' the measure, so callers must keep them consistent, and as Doubles they need rounding before
    ''' they are compared.
    ''' </summary>
    Public Overridable Property Medida_anu As Double
    Public Overridable Property ValTotal_anu As Double
    ''' <summary>
    ''' Por determinacao legal (cada unidade da federacao), os espacos publicitarios devem
    ''' ser passados mensalmente para determinados sites governamentais.
    ''' </summary>
    Public Overridable Property ArqGerado_anu As Byte
#End Region

    ''' <summary>
    ''' The column-name object is built on first call and reused afterwards.
    ''' </summary>
    Dim _ColumnNames As _Anuncio.AnuncioColumnNames
    Public Function ColumnNames() As _Anuncio.AnuncioColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _Anuncio.AnuncioColumnNames
        End If

        Return _ColumnNames
    End Function

End Class
