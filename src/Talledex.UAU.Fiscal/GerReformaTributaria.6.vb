' Seeds and maintains reference data for the tax reform tables and declares COM-visible data
' carriers used elsewhere in the class. InsereTabIndicadorOperacao builds one multi-row INSERT of
' fixed operation indicator codes stamped with the caller's login.
' AtualizarClassificacaoTributaria runs three UPDATE statements in a fixed order: it resets every
' classification row, overrides by three-character code prefix, then sets two specific codes. The
' remaining classes carry calculation inputs, results and popup settings, and the enum names the
' five rate kinds.
Imports System.Linq
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Fiscal.ContratoSocial

Partial Public Class GerReformaTributaria

    ''' <summary>
    ''' Inserts the fixed list of 26 indicator rows in one statement; nothing checks for existing
    ''' codes first, so a second call sends the same codes again and the outcome depends on the
    ''' table's constraints.
    ''' </summary>
    Public Sub InsereTabIndicadorOperacao(ByVal usrLogin As String)
        ' The repository object is used here only to execute the built SQL text.
        Dim NotasFiscais As New UAU.Repositorio.NotasFiscais
        ' Each single quote in the login is doubled so the value can sit inside the quoted SQL
        ' literal repeated in every row below.
        usrLogin = Replace(usrLogin, "'", "''")
        ' Every row gets AtInat_tiop 0, the database server's current date from GETDATE() and the
        ' same login, so all rows share one cadastre stamp.
        Dim strSQL As String = "INSERT INTO TabIndicadorOperacao" & vbCrLf
        strSQL &= "  (Codigo_tiop, Descr_tiop, AtInat_tiop, DataCad_tiop, UsrCad_tiop)" & vbCrLf
        strSQL &= " VALUES" & vbCrLf
        strSQL &= "('020101','Operação com bem imóvel, bem imaterial, inclusive direito,  relacionada a bem imóvel - Localidade do imóvel (1)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('020201','Serviço prestado fisicamente sobre bem imóvel - Localidade do imóvel (1)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('020301','Serviço de administração eintermediação de bem imóvel - Localidade do imóvel (1)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('030101','Serviço prestado fisicamente sobre a pessoa ou fruído presencialmente por pessoa física - Estabelecimento do fornecedor',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('030102','Serviço prestado fisicamente sobre a pessoa ou fruído presencialmente por pessoa física - Endereço do adquirente',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('030103','Serviço prestado fisicamente sobre a pessoa ou fruído presencialmente por pessoa física - Endereço do destinatário',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('030104','Serviço prestado fisicamente sobre a pessoa ou fruído presencialmente por pessoa física - Endereço diverso do fornecedor, adquirente ou destinatário',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('040101','Serviço de planejamento, organização e administração de feiras, exposições, congressos, espetáculos, exibições e congêneres - Local do Evento',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('050101','Serviço prestado fisicamente sobre bem móvel material - Estabelecimento do fornecedor',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('050102','Serviço prestado fisicamente sobre bem móvel material - Endereço do adquirente',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('050103','Serviço prestado fisicamente sobre bem móvel material - Endereço do destinatário',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('050104','Serviço prestado fisicamente sobre bem móvel material - Endereço diverso do fornecedor, adquirente ou destinatário',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('050201','Serviços portuários - Local da prestação',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('060101','Serviço de transporte de passageiros - Local de início do transporte',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('070101','Serviço de transporte de carga - Endereço fornecido para entrega',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('070102','Serviço de transporte de carga - Local da retirada',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('080101','Serviço de exploração de via - Local da prestação, correspondente à extensão da via explorada e proporcional ao território dos entes tributantes',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('100101','Cessão de espaço para prestação de serviços publicitários, em operações onerosas (4) - Local do domicílio principal do adquirente (3)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('100102','Cessão de espaço para prestação de serviços publicitários, em operações onerosas (4) - Local do domicílio do destinatário, nos casos de adquirente residente ou domiciliado no exterior (5)(6)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('100201','Cessão de espaço para prestação de serviços publicitários, em operações não onerosas (4) - Local do domicílio principal do destinatário (6)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('100301','Demais serviços, em operações onerosas - Local do domicílio principal do adquirente (3)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('100302','Demais serviços, em operações onerosas - Local do domicílio do destinatário, nos casos de adquirente residente ou domiciliado no exterior (5)(6)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('100401','Demais serviços, em operações não onerosas - Local do domicílio principal do destinatário (6)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('100501','Demais bens móveis imateriais, inclusive direitos, em operações onerosas - Local do domicílio principal do adquirente (3)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        strSQL &= "('100502','Demais bens móveis imateriais, inclusive direitos, em operações onerosas - Local do domicílio do destinatário, nos casos de adquirente residente ou domiciliado no exterior (5)(6)',0,GETDATE(),'" & usrLogin & "')," & vbCrLf
        ' This last row has no trailing comma because it closes the VALUES list; a new row added
        ' after it needs a comma on this line first.
        strSQL &= "('100601','Demais bens móveis imateriais, inclusive direitos, em operações não onerosas - Local do domicílio principal do destinatário (6)',0,GETDATE(),'" & usrLogin & "')"
        NotasFiscais.ExecuteSql(strSQL)


    End Sub

    ''' <summary>
    ''' Order of the three statements matters: the reset gives defaults, the join overrides them,
    ''' and the final update must run last or the join would set its two codes back to 0.
    ''' </summary>
    Public Sub AtualizarClassificacaoTributaria()
        Dim sq As New StringBuilder
        Dim cTribut As New ClassificacaoTributaria
        ' Resets every row to TributacaoRegular_ct 0 and TipoAliquota_ct 2, so a code whose first
        ' three characters match no prefix below keeps these values, e.g. '999001' ends as 0 and
        ' 2.
        sq.Append("UPDATE ClassificacaoTributaria SET TributacaoRegular_ct = 0, TipoAliquota_ct = 2")
        cTribut.ExecuteSql(sq.ToString)
        sq.Clear()

        ' Matches on the first three characters of Codigo_ct, so one prefix row updates every code
        ' that starts with it: '010123' takes TribRegular 0 and TipoAliquota 5 from the '010' row.
        sq.AppendLine("UPDATE cClassTrib")
        sq.AppendLine("    SET cClassTrib.TributacaoRegular_ct = Valores.TribRegular,")
        sq.AppendLine("        cClassTrib.TipoAliquota_ct      = Valores.TipoAliquota")
        sq.AppendLine("FROM dbo.ClassificacaoTributaria AS cClassTrib")
        sq.AppendLine("JOIN (")
        sq.AppendLine("    VALUES")
        ' The third column uses only values 1 to 5, the same range as the TipoAliquota enum
        ' members; '550' is the only prefix given TribRegular 1.
        sq.AppendLine("        ('000', 0, 2),")
        sq.AppendLine("        ('010', 0, 5),")
        sq.AppendLine("        ('011', 0, 4),")
        sq.AppendLine("        ('200', 0, 2),")
        sq.AppendLine("        ('220', 0, 1),")
        sq.AppendLine("        ('221', 0, 1),")
        sq.AppendLine("        ('222', 0, 2),")
        sq.AppendLine("        ('400', 0, 2),")
        sq.AppendLine("        ('410', 0, 3),")
        sq.AppendLine("        ('510', 0, 3),")
        sq.AppendLine("        ('515', 0, 2),")
        sq.AppendLine("        ('550', 1, 3),")
        sq.AppendLine("        ('620', 0, 2),")
        sq.AppendLine("        ('800', 0, 3),")
        sq.AppendLine("        ('810', 0, 3),")
        sq.AppendLine("        ('811', 0, 3),")
        sq.AppendLine("        ('820', 0, 3),")
        sq.AppendLine("        ('830', 0, 2) ")
        sq.AppendLine(") AS Valores(Codigo, TribRegular, TipoAliquota)")
        sq.AppendLine("    ON LEFT(cClassTrib.Codigo_ct, 3) = Valores.Codigo;")

        cTribut.ExecuteSql(sq.ToString)
        sq.Clear()

        ' Overrides only TributacaoRegular_ct for these two full codes; their TipoAliquota_ct
        ' stays as the '200' prefix row set it, so '200033' ends as 1 and 2.
        sq.AppendLine("UPDATE ClassificacaoTributaria")
        sq.AppendLine("    SET TributacaoRegular_ct = 1")
        sq.AppendLine("WHERE Codigo_ct IN ('200033','200035')")
        cTribut.ExecuteSql(sq.ToString)
    End Sub

    ''' <summary>
    ''' ComClass exposes the public properties to COM callers; this class only holds input figures
    ''' and carries no logic of its own.
    ''' </summary>
    <ComClass()>
    Public Class DadosCalculoReformaTributariaDTO
        Public Property TotalProdutos As Double
        Public Property TotalServicos As Double
        Public Property ValorFrete As Double
        Public Property ValorSeguro As Double
        Public Property DespesasAcessorias As Double
        Public Property ValorDesconto As Double
        Public Property ValorPIS As Double
        Public Property ValorCOFINS As Double
        Public Property ValorICMS As Double
        Public Property ValorICMSDifal As Double
        Public Property ValorISS As Double
        ''' <summary>
        ''' The rate fields are three separate parts, one for CBS and two for IBS split between the
        ''' state and the municipality, each with its own reduction percentage below, except that
        ''' both IBS parts share PercentualReducaoIBS.
        ''' </summary>
        Public Property AliquotaCBS As Double
        Public Property AliquotaIBSUF As Double
        Public Property AliquotaIBSMunicipio As Double
        Public Property PercentualReducaoCBS As Double
        Public Property PercentualReducaoIBS As Double

        ''' <summary>
        ''' These two are integers, unlike the Double amounts above, and are only stored here.
        ''' </summary>
        Public Property NumClassTrib As Integer
        Public Property NumClassTribRegular As Integer
    End Class

    ''' <summary>
    ''' Holds output figures, each tax part appearing as an effective rate and value and, in the
    ''' block further down, as a regular rate and value.
    ''' </summary>
    <ComClass()>
    Public Class ResultadoCalculoReformaTributariaDTO
        Public Property BaseCalculo As Double
        Public Property AliquotaCBSEfetiva As Double
        Public Property ValorCBS As Double
        Public Property AliquotaIBSUFEfetiva As Double
        Public Property ValorIBSUF As Double
        Public Property AliquotaIBSMunicipioEfetiva As Double
        Public Property ValorIBSMunicipio As Double
        ''' <summary>
        ''' ValorIBSTotal is stored as a separate property; nothing in this class ties it to the
        ''' state and municipal values.
        ''' </summary>
        Public Property ValorIBSTotal As Double

        Public Property AliquotaCBSRegular As Double
        Public Property ValorCBSRegular As Double
        Public Property AliquotaIBSUFRegular As Double
        Public Property ValorIBSUFRegular As Double
        Public Property AliquotaIBSMunicipioRegular As Double
        Public Property ValorIBSMunicipioRegular As Double

    End Class

    ''' <summary>
    ''' Each read-only property returns a fixed number from 0 to 9, no two alike, and none depends
    ''' on the three settable text properties.
    ''' </summary>
    <ComClass()>
    Public Class DadosPopUpClassificaoEhSituacaoTributaria
        Public Property ConsultaSQl As String
        Public Property LarguraColunas As String
        Public Property FieldsColunas As String

        Public ReadOnly Property ClassificacaoTributaria As Byte
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property DescClassTributaria As Byte
            Get
                Return 1
            End Get
        End Property

        Public ReadOnly Property STIBSCBS As Byte
            Get
                Return 2
            End Get
        End Property
        Public ReadOnly Property DescSTIBSCBS As Byte
            Get
                Return 3
            End Get
        End Property
        Public ReadOnly Property NumClassificacaoTributaria As Byte
            Get
                Return 4
            End Get
        End Property

        Public ReadOnly Property NumSTIBSCBS As Byte
            Get
                Return 5
            End Get
        End Property

        ''' <summary>
        ''' Typed Double rather than Byte like its neighbours, though the value returned is still
        ''' the whole number 6.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoCBS_ct As Double
            Get
                Return 6
            End Get
        End Property

        ''' <summary>
        ''' Also typed Double, returning the whole number 7.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoIBS_ct As Double
            Get
                Return 7
            End Get
        End Property
        Public ReadOnly Property TributacaoRegular As Byte
            Get
                Return 8
            End Get
        End Property
        Public ReadOnly Property ExigeTributacao As Byte
            Get
                Return 9
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries a classification and a situation as matching code, number and description strings;
    ''' all are plain settable properties.
    ''' </summary>
    <ComClass()>
    Public Class ClassificacaoTributariaDTO
        Public Property CodigoCT As String
        Public Property NumCT As String
        Public Property DescricaoCT As String
        Public Property CodigoST As String
        Public Property NumST As String
        Public Property DescricaoST As String

    End Class

    ''' <summary>
    ''' Numbering starts at 1, so 0 is not a named member; these values line up with the numbers
    ''' written to TipoAliquota_ct in AtualizarClassificacaoTributaria, where 2 is the reset
    ''' default.
    ''' </summary>
    Public Enum TipoAliquota As Integer
        Fixa = 1
        Padrao = 2
        SemAliquota = 3
        UniformeNacional = 4
        UniformeSetorial = 5
    End Enum

End Class
