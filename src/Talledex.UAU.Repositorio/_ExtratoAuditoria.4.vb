' Describes one table's columns in four matching ways. Parameters builds a new typed ADODB
' parameter for a column on each read. ExtratoAuditoriaColumnNames returns each column name from a
' COM-visible instance property, and ColumnNames holds the same names as compile-time constants.
' MyFields keeps one ADODB Field reference per column. Only MyFields holds state; the other three
' keep none, so their members can be read in any order, and MyFields is private to the enclosing
' class, so only code inside it can fill or read those references.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports UAUADODB
Imports System.Runtime.InteropServices


Partial Public MustInherit Class _ExtratoAuditoria
    Inherits Talledex.UAU.DAL.SqlClientEntity
    
    
    Partial Public Class Parameters
    
        ''' <summary>
        ''' Every read of a property here calls CriaADODBAParameter again, and nothing is cached in
        ''' this class. The name, type, size and scale passed must agree with the table column of
        ''' the same name.
        ''' </summary>
        Public Shared ReadOnly Property CNPJCPFExtrato_exa() As UAUADODB.Parameter
            Get
                ' A size of 14 caps the text sent for this column. Any change in the column width
                ' must be repeated here.
                Return CriaADODBAParameter("@CNPJCPFExtrato_exa", SqlDbType.VarChar, 14)
            End Get
        End Property
        
        ''' <summary>
        ''' SqlDbType.Bit carries only 0 or 1, so this flag and PossuiRetroativo_exa further down
        ''' can hold no third value apart from a database NULL where the column allows one.
        ''' </summary>
        Public Shared ReadOnly Property StatusConciliacao_exa() As UAUADODB.Parameter
            Get
                ' Size is 0 because Bit has a fixed width. Only the variable-length types in this
                ' class pass a real size.
                Return CriaADODBAParameter("@StatusConciliacao_exa", SqlDbType.Bit, 0)
            End Get
        End Property
        
        ''' <summary>
        ''' First of the UAU-side balance parameters. The Extrato side repeats the same four from
        ''' ValSaldoIniExtrato_exa onward, so each UAU value has a counterpart with identical
        ''' precision and scale.
        ''' </summary>
        Public Shared ReadOnly Property ValSaldoIniUau_exa() As UAUADODB.Parameter
            Get
                ' Precision 18 with scale 6 leaves 12 digits before the decimal point, so the
                ' largest value is 999999999999.999999. The initial, credit, debit, final and
                ' difference parameters all share this shape, so a value can move between them
                ' without rounding or overflow. Changing one alone breaks that.
                Return CriaADODBAParameter("@ValSaldoIniUau_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValCredEletUAU_exa() As UAUADODB.Parameter
            Get
                ' With scale 6, a credit of 1234.5 goes out as 1234.500000. A seventh decimal such
                ' as 0.0000005 has no place at this scale.
                Return CriaADODBAParameter("@ValCredEletUAU_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValDebEletUAU_exa() As UAUADODB.Parameter
            Get
                ' Same decimal shape as the credit parameter above, so a debit and a credit can be
                ' compared digit for digit with no rescaling.
                Return CriaADODBAParameter("@ValDebEletUAU_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        ''' <summary>
        ''' The final balance shares the 18,6 shape with the initial balance, credit and debit. A
        ''' sum such as 100 plus 25.5 minus 10.25, giving 115.25, fits as long as the result keeps
        ''' 12 or fewer digits before the point.
        ''' </summary>
        Public Shared ReadOnly Property ValSaldoFimUau_exa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValSaldoFimUau_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        ''' <summary>
        ''' Opens the Extrato-side group, which follows the UAU-side group of four in the same order
        ''' and with the same shape.
        ''' </summary>
        Public Shared ReadOnly Property ValSaldoIniExtrato_exa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValSaldoIniExtrato_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValCredEletExtrato_exa() As UAUADODB.Parameter
            Get
                ' Paired with ValCredEletUAU_exa. Because both use precision 18 and scale 6, equal
                ' amounts reach the server as equal decimals.
                Return CriaADODBAParameter("@ValCredEletExtrato_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValDebEletExtrato_exa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValDebEletExtrato_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValSaldoFimExtrato_exa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValSaldoFimExtrato_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        ''' <summary>
        ''' A difference stored here must itself fit 12 digits before the point. For example,
        ''' 900000000000 minus -200000000000 gives 1100000000000, which has 13 digits and does not
        ''' fit, even though both inputs do.
        ''' </summary>
        Public Shared ReadOnly Property ValDifSaldoIni_exa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValDifSaldoIni_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        ''' <summary>
        ''' One difference parameter exists for each of the four balance stages: initial, credit,
        ''' debit and final.
        ''' </summary>
        Public Shared ReadOnly Property ValDifCredElet_exa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValDifCredElet_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValDifDebElet_exa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValDifDebElet_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        ''' <summary>
        ''' Last of the 18,6 group. Counting from ValSaldoIniUau_exa, twelve parameters in this
        ''' class share that shape: four UAU, four Extrato and four difference.
        ''' </summary>
        Public Shared ReadOnly Property ValDifSaldoFim_exa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@ValDifSaldoFim_exa", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        
        ''' <summary>
        ''' The only TinyInt parameter in this class, so this is the one value here limited to a
        ''' single byte.
        ''' </summary>
        Public Shared ReadOnly Property StatusControleFin_exa() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, so a status outside that range does not fit the column.
                ' Size is 0 for the same fixed-width reason as the Bit parameters.
                Return CriaADODBAParameter("@StatusControleFin_exa", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodigoCmf_exa() As UAUADODB.Parameter
            Get
                ' Five characters at most, so a code such as 123456 exceeds the declared size.
                Return CriaADODBAParameter("@CodigoCmf_exa", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property ObsValidacao_exa() As UAUADODB.Parameter
            Get
                ' The validation note is limited to 500 characters. Longer text needs both this
                ' size and the column widened together.
                Return CriaADODBAParameter("@ObsValidacao_exa", SqlDbType.VarChar, 500)
            End Get
        End Property
        
        ''' <summary>
        ''' DataValidacao_exa and DataExtrato_exa both use DateTime with size 0, so the rounding
        ''' noted below applies to both.
        ''' </summary>
        Public Shared ReadOnly Property DataValidacao_exa() As UAUADODB.Parameter
            Get
                ' SQL Server datetime stores time in steps of about 3.33 milliseconds, so a value
                ' read back may differ in its last milliseconds from the one sent.
                Return CriaADODBAParameter("@DataValidacao_exa", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrValidou_exa() As UAUADODB.Parameter
            Get
                ' Only 8 characters for the validating user. The value must fit that width.
                Return CriaADODBAParameter("@UsrValidou_exa", SqlDbType.VarChar, 8)
            End Get
        End Property
        
        ''' <summary>
        ''' Uses the same fixed-width Bit shape as StatusConciliacao_exa, with size 0.
        ''' </summary>
        Public Shared ReadOnly Property PossuiRetroativo_exa() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@PossuiRetroativo_exa", SqlDbType.Bit, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataExtrato_exa() As UAUADODB.Parameter
            Get
                ' Because of datetime rounding, a time ending in .001 seconds is stored ending in
                ' .000, and one ending in .005 is stored ending in .007.
                Return CriaADODBAParameter("@DataExtrato_exa", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        ''' <summary>
        ''' The only Text parameter in this class. Every other string parameter is a VarChar with a
        ''' bounded size.
        ''' </summary>
        Public Shared ReadOnly Property ArquivoExtrato_exa() As UAUADODB.Parameter
            Get
                ' 2147483647 is Int32.MaxValue, the largest length a SQL Server text value can
                ' hold, so the size sets no practical limit on the statement file contents.
                Return CriaADODBAParameter("@ArquivoExtrato_exa", SqlDbType.Text, 2147483647)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValSaldoBloqueado24h_exa() As UAUADODB.Parameter
            Get
                ' Scale 2 here, unlike the scale 6 on the other money parameters. A value such as
                ' 10.125 keeps only two decimal places in this column. With precision 18, up to 16
                ' digits sit before the point.
                Return CriaADODBAParameter("@ValSaldoBloqueado24h_exa", SqlDbType.Decimal, 18, 2)
            End Get
        End Property
        
        ''' <summary>
        ''' Shares scale 2 with ValSaldoBloqueado24h_exa, so the two values line up with each other
        ''' but not with the scale-6 money parameters.
        ''' </summary>
        Public Shared ReadOnly Property ValSaldoBloqueadoAcima24h_exa() As UAUADODB.Parameter
            Get
                ' Moving a value from here into a scale-6 parameter adds zeros, so 10.13 becomes
                ' 10.130000. Moving it the other way drops digits, so 10.123456 keeps only two
                ' decimal places.
                Return CriaADODBAParameter("@ValSaldoBloqueadoAcima24h_exa", SqlDbType.Decimal, 18, 2)
            End Get
        End Property
        
        Public Shared ReadOnly Property NomeArquivo_exa() As UAUADODB.Parameter
            Get
                ' File name and location are each limited to 300 characters, so a longer name or
                ' path does not fit the declared size.
                Return CriaADODBAParameter("@NomeArquivo_exa", SqlDbType.VarChar, 300)
            End Get
        End Property
        
        ''' <summary>
        ''' Sized like NomeArquivo_exa, with its own separate 300-character size.
        ''' </summary>
        Public Shared ReadOnly Property LocalArquivo_exa() As UAUADODB.Parameter
            Get
                ' Each of the two values has its own limit, so a 250-character name and a
                ' 250-character location both fit.
                Return CriaADODBAParameter("@LocalArquivo_exa", SqlDbType.VarChar, 300)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' COM clients cannot reach Shared members or constants, so this class repeats every column
    ''' name as an instance property, and a COM caller must create an instance to read them. Each
    ''' returned string must match the column name and the matching constant in ColumnNames.
    ''' </summary>
    <ComClass()>  _
    Public Class ExtratoAuditoriaColumnNames
        
        ''' <summary>
        ''' An instance property rather than a constant, so COM callers can read it. The value must
        ''' stay equal to ColumnNames.DataAud_exa.
        ''' </summary>
        Public ReadOnly Property DataAud_exa() As String
            Get
                ' The literal has no @ prefix, unlike the names built in Parameters, because it
                ' names the column and not a command parameter.
                Return "DataAud_exa"
            End Get
        End Property
        
        ''' <summary>
        ''' The class declares no constructor, so VB supplies the public parameterless one that COM
        ''' uses to create the instance.
        ''' </summary>
        Public ReadOnly Property Num_exa() As String
            Get
                Return "Num_exa"
            End Get
        End Property
        
        Public ReadOnly Property Empresa_exa() As String
            Get
                ' Each getter returns the same literal on every call and reads no instance state,
                ' so any instance gives the same answer.
                Return "Empresa_exa"
            End Get
        End Property
        
        ''' <summary>
        ''' NumeroBanco_exa and ContaBanco_exa have Extrato counterparts later, at
        ''' NumeroBancoExtrato_exa and ContaBancoExtrato_exa.
        ''' </summary>
        Public ReadOnly Property NumeroBanco_exa() As String
            Get
                Return "NumeroBanco_exa"
            End Get
        End Property
        
        Public ReadOnly Property ContaBanco_exa() As String
            Get
                Return "ContaBanco_exa"
            End Get
        End Property
        
        Public ReadOnly Property UsrCad_exa() As String
            Get
                Return "UsrCad_exa"
            End Get
        End Property
        
        Public ReadOnly Property DataCad_exa() As String
            Get
                Return "DataCad_exa"
            End Get
        End Property
        
        Public ReadOnly Property Status_exa() As String
            Get
                Return "Status_exa"
            End Get
        End Property
        
        ''' <summary>
        ''' ValCredUAU_exa, ValCredExtrato_exa and ValDifCred_exa form a UAU, Extrato and difference
        ''' trio. The debit names that follow repeat that pattern.
        ''' </summary>
        Public ReadOnly Property ValCredUAU_exa() As String
            Get
                Return "ValCredUAU_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValCredExtrato_exa() As String
            Get
                Return "ValCredExtrato_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValDifCred_exa() As String
            Get
                Return "ValDifCred_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValDebUAU_exa() As String
            Get
                Return "ValDebUAU_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValDebExtrato_exa() As String
            Get
                Return "ValDebExtrato_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValDifDeb_exa() As String
            Get
                Return "ValDifDeb_exa"
            End Get
        End Property
        
        ''' <summary>
        ''' Extrato counterpart of NumeroBanco_exa. The two names differ only in the Extrato part,
        ''' so picking the wrong one still compiles and runs.
        ''' </summary>
        Public ReadOnly Property NumeroBancoExtrato_exa() As String
            Get
                Return "NumeroBancoExtrato_exa"
            End Get
        End Property
        
        Public ReadOnly Property ContaBancoExtrato_exa() As String
            Get
                Return "ContaBancoExtrato_exa"
            End Get
        End Property
        
        ''' <summary>
        ''' From here to the end, these properties follow the order of Parameters one for one, so a
        ''' name and its parameter can be matched by position.
        ''' </summary>
        Public ReadOnly Property CNPJCPFExtrato_exa() As String
            Get
                Return "CNPJCPFExtrato_exa"
            End Get
        End Property
        
        Public ReadOnly Property StatusConciliacao_exa() As String
            Get
                Return "StatusConciliacao_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValSaldoIniUau_exa() As String
            Get
                Return "ValSaldoIniUau_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValCredEletUAU_exa() As String
            Get
                Return "ValCredEletUAU_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValDebEletUAU_exa() As String
            Get
                Return "ValDebEletUAU_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValSaldoFimUau_exa() As String
            Get
                Return "ValSaldoFimUau_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValSaldoIniExtrato_exa() As String
            Get
                Return "ValSaldoIniExtrato_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValCredEletExtrato_exa() As String
            Get
                Return "ValCredEletExtrato_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValDebEletExtrato_exa() As String
            Get
                Return "ValDebEletExtrato_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValSaldoFimExtrato_exa() As String
            Get
                Return "ValSaldoFimExtrato_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValDifSaldoIni_exa() As String
            Get
                Return "ValDifSaldoIni_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValDifCredElet_exa() As String
            Get
                Return "ValDifCredElet_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValDifDebElet_exa() As String
            Get
                Return "ValDifDebElet_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValDifSaldoFim_exa() As String
            Get
                Return "ValDifSaldoFim_exa"
            End Get
        End Property
        
        ''' <summary>
        ''' Returns a String like every property here, although this column's parameter is a
        ''' TinyInt. The name carries no type information.
        ''' </summary>
        Public ReadOnly Property StatusControleFin_exa() As String
            Get
                Return "StatusControleFin_exa"
            End Get
        End Property
        
        Public ReadOnly Property CodigoCmf_exa() As String
            Get
                Return "CodigoCmf_exa"
            End Get
        End Property
        
        Public ReadOnly Property ObsValidacao_exa() As String
            Get
                Return "ObsValidacao_exa"
            End Get
        End Property
        
        Public ReadOnly Property DataValidacao_exa() As String
            Get
                Return "DataValidacao_exa"
            End Get
        End Property
        
        Public ReadOnly Property UsrValidou_exa() As String
            Get
                Return "UsrValidou_exa"
            End Get
        End Property
        
        Public ReadOnly Property PossuiRetroativo_exa() As String
            Get
                Return "PossuiRetroativo_exa"
            End Get
        End Property
        
        Public ReadOnly Property DataExtrato_exa() As String
            Get
                Return "DataExtrato_exa"
            End Get
        End Property
        
        ''' <summary>
        ''' Names the column whose parameter is the Text type. The property returns only the name,
        ''' never the file contents.
        ''' </summary>
        Public ReadOnly Property ArquivoExtrato_exa() As String
            Get
                Return "ArquivoExtrato_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValSaldoBloqueado24h_exa() As String
            Get
                Return "ValSaldoBloqueado24h_exa"
            End Get
        End Property
        
        Public ReadOnly Property ValSaldoBloqueadoAcima24h_exa() As String
            Get
                Return "ValSaldoBloqueadoAcima24h_exa"
            End Get
        End Property
        
        Public ReadOnly Property NomeArquivo_exa() As String
            Get
                Return "NomeArquivo_exa"
            End Get
        End Property
        
        Public ReadOnly Property LocalArquivo_exa() As String
            Get
                ' Last name in the class. Its order up to this point matches ColumnNames, so the
                ' two classes can be compared line by line.
                Return "LocalArquivo_exa"
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Hidden from COM because its members are constants, which COM cannot expose. Constant values
    ''' are copied into calling assemblies at compile time, so changing one needs those assemblies
    ''' rebuilt before they see the new name.
    ''' </summary>
    <ComVisibleAttribute(false)>  _
    Public Class ColumnNames
        
        ''' <summary>
        ''' Each constant's value equals its own name and the column name. The same string appears
        ''' in Parameters with an @ prefix and in ExtratoAuditoriaColumnNames, so a rename has to
        ''' touch all three.
        ''' </summary>
        Public Const DataAud_exa As String = "DataAud_exa"
        
        ''' <summary>
        ''' Code that uses the constant instead of a literal gets a compile error for a misspelled
        ''' column name, where a wrong literal would only fail at run time.
        ''' </summary>
        Public Const Num_exa As String = "Num_exa"
        
        Public Const Empresa_exa As String = "Empresa_exa"
        
        Public Const NumeroBanco_exa As String = "NumeroBanco_exa"
        
        Public Const ContaBanco_exa As String = "ContaBanco_exa"
        
        Public Const UsrCad_exa As String = "UsrCad_exa"
        
        Public Const DataCad_exa As String = "DataCad_exa"
        
        Public Const Status_exa As String = "Status_exa"
        
        ''' <summary>
        ''' Start of the credit trio of constants, in the same UAU, Extrato and difference order
        ''' used by ExtratoAuditoriaColumnNames.
        ''' </summary>
        Public Const ValCredUAU_exa As String = "ValCredUAU_exa"
        
        Public Const ValCredExtrato_exa As String = "ValCredExtrato_exa"
        
        Public Const ValDifCred_exa As String = "ValDifCred_exa"
        
        Public Const ValDebUAU_exa As String = "ValDebUAU_exa"
        
        Public Const ValDebExtrato_exa As String = "ValDebExtrato_exa"
        
        Public Const ValDifDeb_exa As String = "ValDifDeb_exa"
        
        ''' <summary>
        ''' Extrato counterpart of NumeroBanco_exa. Confusing the two constants compiles without
        ''' error.
        ''' </summary>
        Public Const NumeroBancoExtrato_exa As String = "NumeroBancoExtrato_exa"
        
        Public Const ContaBancoExtrato_exa As String = "ContaBancoExtrato_exa"
        
        Public Const CNPJCPFExtrato_exa As String = "CNPJCPFExtrato_exa"
        
        Public Const StatusConciliacao_exa As String = "StatusConciliacao_exa"
        
        ''' <summary>
        ''' Start of the balance names that match the 18,6 decimal parameters. There are twelve of
        ''' them, ending at ValDifSaldoFim_exa.
        ''' </summary>
        Public Const ValSaldoIniUau_exa As String = "ValSaldoIniUau_exa"
        
        Public Const ValCredEletUAU_exa As String = "ValCredEletUAU_exa"
        
        Public Const ValDebEletUAU_exa As String = "ValDebEletUAU_exa"
        
        Public Const ValSaldoFimUau_exa As String = "ValSaldoFimUau_exa"
        
        Public Const ValSaldoIniExtrato_exa As String = "ValSaldoIniExtrato_exa"
        
        Public Const ValCredEletExtrato_exa As String = "ValCredEletExtrato_exa"
        
        Public Const ValDebEletExtrato_exa As String = "ValDebEletExtrato_exa"
        
        Public Const ValSaldoFimExtrato_exa As String = "ValSaldoFimExtrato_exa"
        
        Public Const ValDifSaldoIni_exa As String = "ValDifSaldoIni_exa"
        
        Public Const ValDifCredElet_exa As String = "ValDifCredElet_exa"
        
        Public Const ValDifDebElet_exa As String = "ValDifDebElet_exa"
        
        Public Const ValDifSaldoFim_exa As String = "ValDifSaldoFim_exa"
        
        ''' <summary>
        ''' A string like every constant here, although the column's parameter is a TinyInt. The
        ''' constant names the column, not its type.
        ''' </summary>
        Public Const StatusControleFin_exa As String = "StatusControleFin_exa"
        
        Public Const CodigoCmf_exa As String = "CodigoCmf_exa"
        
        Public Const ObsValidacao_exa As String = "ObsValidacao_exa"
        
        Public Const DataValidacao_exa As String = "DataValidacao_exa"
        
        Public Const UsrValidou_exa As String = "UsrValidou_exa"
        
        Public Const PossuiRetroativo_exa As String = "PossuiRetroativo_exa"
        
        Public Const DataExtrato_exa As String = "DataExtrato_exa"
        
        ''' <summary>
        ''' Names the one column whose parameter is Text. The constant itself is only the name.
        ''' </summary>
        Public Const ArquivoExtrato_exa As String = "ArquivoExtrato_exa"
        
        Public Const ValSaldoBloqueado24h_exa As String = "ValSaldoBloqueado24h_exa"
        
        Public Const ValSaldoBloqueadoAcima24h_exa As String = "ValSaldoBloqueadoAcima24h_exa"
        
        Public Const NomeArquivo_exa As String = "NomeArquivo_exa"
        
        ''' <summary>
        ''' Ends the constant list. With DataAud_exa, the class holds 42 constants, one for each
        ''' property of ExtratoAuditoriaColumnNames.
        ''' </summary>
        Public Const LocalArquivo_exa As String = "LocalArquivo_exa"
    End Class
    
    Partial Private Class MyFields
        
        ''' <summary>
        ''' Holds one ADODB Field reference per column of the current record. Each is Nothing until
        ''' something assigns it, so a getter can return Nothing before that happens.
        ''' </summary>
        Private _DataAud_exa As UAUADODB.Field
        
        ''' <summary>
        ''' Declared without New, so no Field object is created here. The slot stays empty until its
        ''' property is assigned.
        ''' </summary>
        Private _Num_exa As UAUADODB.Field
        
        Private _Empresa_exa As UAUADODB.Field
        
        Private _NumeroBanco_exa As UAUADODB.Field
        
        Private _ContaBanco_exa As UAUADODB.Field
        
        Private _UsrCad_exa As UAUADODB.Field
        
        Private _DataCad_exa As UAUADODB.Field
        
        Private _Status_exa As UAUADODB.Field
        
        ''' <summary>
        ''' The credit and debit fields follow the column order of ColumnNames, keeping one slot per
        ''' name.
        ''' </summary>
        Private _ValCredUAU_exa As UAUADODB.Field
        
        Private _ValCredExtrato_exa As UAUADODB.Field
        
        Private _ValDifCred_exa As UAUADODB.Field
        
        Private _ValDebUAU_exa As UAUADODB.Field
        
        Private _ValDebExtrato_exa As UAUADODB.Field
        
        Private _ValDifDeb_exa As UAUADODB.Field
        
        Private _NumeroBancoExtrato_exa As UAUADODB.Field
        
        Private _ContaBancoExtrato_exa As UAUADODB.Field
        
        Private _CNPJCPFExtrato_exa As UAUADODB.Field
        
        Private _StatusConciliacao_exa As UAUADODB.Field
        
        Private _ValSaldoIniUau_exa As UAUADODB.Field
        
        Private _ValCredEletUAU_exa As UAUADODB.Field
        
        Private _ValDebEletUAU_exa As UAUADODB.Field
        
        Private _ValSaldoFimUau_exa As UAUADODB.Field
        
        Private _ValSaldoIniExtrato_exa As UAUADODB.Field
        
        Private _ValCredEletExtrato_exa As UAUADODB.Field
        
        Private _ValDebEletExtrato_exa As UAUADODB.Field
        
        Private _ValSaldoFimExtrato_exa As UAUADODB.Field
        
        Private _ValDifSaldoIni_exa As UAUADODB.Field
        
        Private _ValDifCredElet_exa As UAUADODB.Field
        
        Private _ValDifDebElet_exa As UAUADODB.Field
        
        Private _ValDifSaldoFim_exa As UAUADODB.Field
        
        Private _StatusControleFin_exa As UAUADODB.Field
        
        Private _CodigoCmf_exa As UAUADODB.Field
        
        Private _ObsValidacao_exa As UAUADODB.Field
        
        Private _DataValidacao_exa As UAUADODB.Field
        
        Private _UsrValidou_exa As UAUADODB.Field
        
        Private _PossuiRetroativo_exa As UAUADODB.Field
        
        Private _DataExtrato_exa As UAUADODB.Field
        
        Private _ArquivoExtrato_exa As UAUADODB.Field
        
        Private _ValSaldoBloqueado24h_exa As UAUADODB.Field
        
        Private _ValSaldoBloqueadoAcima24h_exa As UAUADODB.Field
        
        Private _NomeArquivo_exa As UAUADODB.Field
        
        ''' <summary>
        ''' Last slot. The class holds 42 such fields, one for each constant in ColumnNames.
        ''' </summary>
        Private _LocalArquivo_exa As UAUADODB.Field
        
        ''' <summary>
        ''' Getter and setter only store and return the reference, with no check or conversion, so
        ''' assigning Nothing is accepted and later reads return Nothing.
        ''' </summary>
        Public Property DataAud_exa() As UAUADODB.Field
            Get
                ' Returns the stored reference as it is. A caller that reads a member such as
                ' Value while it is Nothing gets a NullReferenceException.
                Return Me._DataAud_exa
            End Get
            Set
                ' Replaces the previous reference without calling anything on the old one.
                Me._DataAud_exa = value
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same store-and-return pattern as DataAud_exa; only the backing field
        ''' differs.
        ''' </summary>
        Public Property Num_exa() As UAUADODB.Field
            Get
                Return Me._Num_exa
            End Get
            Set
                Me._Num_exa = value
            End Set
        End Property
        
        Public Property Empresa_exa() As UAUADODB.Field
            Get
                Return Me._Empresa_exa
            End Get
            Set
                Me._Empresa_exa = value
            End Set
        End Property
        
        ''' <summary>
        ''' The bank number and account properties each wrap their own slot, so setting one leaves
        ''' the other as it was.
        ''' </summary>
        Public Property NumeroBanco_exa() As UAUADODB.Field
            Get
                Return Me._NumeroBanco_exa
            End Get
            Set
                Me._NumeroBanco_exa = value
            End Set
        End Property
        
        Public Property ContaBanco_exa() As UAUADODB.Field
            Get
                Return Me._ContaBanco_exa
            End Get
            Set
                Me._ContaBanco_exa = value
            End Set
        End Property
        
        Public Property UsrCad_exa() As UAUADODB.Field
            Get
                Return Me._UsrCad_exa
            End Get
            Set
                Me._UsrCad_exa = value
            End Set
        End Property
        
        Public Property DataCad_exa() As UAUADODB.Field
            Get
                Return Me._DataCad_exa
            End Get
            Set
                Me._DataCad_exa = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stores whatever Field is assigned. Nothing here checks that the Field belongs to the
        ''' Status_exa column.
        ''' </summary>
        Public Property Status_exa() As UAUADODB.Field
            Get
                Return Me._Status_exa
            End Get
            Set
                Me._Status_exa = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each credit-trio property wraps its own slot, so setting ValCredUAU_exa leaves
        ''' ValCredExtrato_exa and ValDifCred_exa untouched.
        ''' </summary>
        Public Property ValCredUAU_exa() As UAUADODB.Field
            Get
                Return Me._ValCredUAU_exa
            End Get
            Set
                Me._ValCredUAU_exa = value
            End Set
        End Property
        
        Public Property ValCredExtrato_exa() As UAUADODB.Field
            Get
                Return Me._ValCredExtrato_exa
            End Get
            Set
                Me._ValCredExtrato_exa = value
            End Set
        End Property
        
        ''' <summary>
        ''' ValDifCred_exa is stored, not computed. Nothing here derives it from the UAU and Extrato
        ''' credit fields.
        ''' </summary>
        Public Property ValDifCred_exa() As UAUADODB.Field
            Get
                Return Me._ValDifCred_exa
            End Get
            Set
                Me._ValDifCred_exa = value
            End Set
        End Property
        
        Public Property ValDebUAU_exa() As UAUADODB.Field
            Get
                Return Me._ValDebUAU_exa
            End Get
            Set
                Me._ValDebUAU_exa = value
            End Set
        End Property
        
        Public Property ValDebExtrato_exa() As UAUADODB.Field
            Get
                Return Me._ValDebExtrato_exa
            End Get
            Set
                Me._ValDebExtrato_exa = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like ValDifCred_exa, this is only a stored reference, with no arithmetic against the
        ''' debit fields.
        ''' </summary>
        Public Property ValDifDeb_exa() As UAUADODB.Field
            Get
                Return Me._ValDifDeb_exa
            End Get
            Set
                ' The setter accepts any Field, so one bound to another column is stored without
                ' any error.
                Me._ValDifDeb_exa = value
            End Set
        End Property
        
    End Class
    
End Class
