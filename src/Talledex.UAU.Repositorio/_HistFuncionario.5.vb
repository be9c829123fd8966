' Describes a table of employee history records, with its column names and the query parameters
' that bind to them, all nested inside the _HistFuncionario entity. Parameters builds ADODB
' parameter objects on demand. Each one is named "@" plus a column name and carries that column's
' SQL type and size. HistFuncionarioColumnNames and ColumnNames hold the same 47 column names in
' the same order: the first as read-only properties on a COM-visible class, the second as
' constants hidden from COM. A column rename must be made in all three places at once, or a
' parameter name will stop matching the column it is meant to bind.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _HistFuncionario
  Inherits SqlClientEntity

  Partial Public Class Parameters

    ''' <summary>
    ''' Every property in Parameters is Shared and ReadOnly, and calls CriaADODBAParameter on each
    ''' read instead of returning a stored field. Nothing is cached here, so two reads of
    ''' CPF_HistFunc are two separate factory calls. The size of 11 fits a CPF written as bare
    ''' digits; a formatted value such as 000.000.000-00 is 14 characters and is longer than the
    ''' declared width.
    ''' </summary>
    Public Shared ReadOnly Property CPF_HistFunc() As UAUADODB.Parameter
      Get
        ' The parameter name is "@" followed by the matching ColumnNames constant. Keep the two
        ' spellings identical so the parameter and the column stay paired.
        Return UAUADODBUtil.CriaADODBAParameter("@CPF_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 11)
      End Get
    End Property
    ''' <summary>
    ''' Nome_HistFunc and NomeMae_HistFunc share the width of 70 characters, so a change to one name
    ''' field usually means checking the other.
    ''' </summary>
    Public Shared ReadOnly Property Nome_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Nome_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 70)
      End Get
    End Property
    ''' <summary>
    ''' The registration value is declared as VarChar 30 rather than a numeric type, so leading
    ''' zeros and letters pass through unchanged.
    ''' </summary>
    Public Shared ReadOnly Property Matricula_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Matricula_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 30)
      End Get
    End Property
    ''' <summary>
    ''' Cargo, Funcao, Situacao and UsrAlt are all VarChar with width 8.
    ''' </summary>
    Public Shared ReadOnly Property Cargo_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Cargo_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 8)
      End Get
    End Property
    ''' <summary>
    ''' Date parameters pass 0 as the size because SqlDbType.DateTime has a fixed width, and this
    ''' pattern repeats for every date column below. This date sits next to Cargo_HistFunc in the
    ''' same way that DataSituacao follows Situacao and DataSalario follows Salario.
    ''' </summary>
    Public Shared ReadOnly Property DataCargo_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataCargo_HistFunc", _
                                            SqlDbType.DateTime _
                                            , 0)
      End Get
    End Property
    ''' <summary>
    ''' Same type and width as Cargo_HistFunc.
    ''' </summary>
    Public Shared ReadOnly Property Funcao_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Funcao_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 8)
      End Get
    End Property
    Public Shared ReadOnly Property DataNascimento_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataNascimento_HistFunc", _
                                            SqlDbType.DateTime _
                                            , 0)
      End Get
    End Property
    ''' <summary>
    ''' The value is paired with DataSituacao_HistFunc, defined next, which holds a date for the
    ''' same record.
    ''' </summary>
    Public Shared ReadOnly Property Situacao_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Situacao_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 8)
      End Get
    End Property
    Public Shared ReadOnly Property DataSituacao_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataSituacao_HistFunc", _
                                            SqlDbType.DateTime _
                                            , 0)
      End Get
    End Property
    ''' <summary>
    ''' Departamento uses width 10, like OrgaoEmissorDoc, Agencia and NumEnd.
    ''' </summary>
    Public Shared ReadOnly Property Departamento_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Departamento_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 10)
      End Get
    End Property
    ''' <summary>
    ''' MotivoDemissao and TipoVinculo both take at most 3 characters.
    ''' </summary>
    Public Shared ReadOnly Property MotivoDemissao_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@MotivoDemissao_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 3)
      End Get
    End Property
    Public Shared ReadOnly Property TipoVinculo_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@TipoVinculo_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 3)
      End Get
    End Property
    ''' <summary>
    ''' This is the only parameter built from ADODB's DataTypeEnum (adDouble) rather than SqlDbType.
    ''' It is also the only call that passes four arguments, 18 and 6 after the type, so it reaches
    ''' a different overload of CriaADODBAParameter. If the type is switched to a SqlDbType value,
    ''' check that the argument list still matches an overload.
    ''' </summary>
    Public Shared ReadOnly Property Salario_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Salario_HistFunc", _
                                            DataTypeEnum.adDouble _
                                            , 18 _
                                            , 6)
      End Get
    End Property
    ''' <summary>
    ''' Fixed-width DateTime with size 0, like the other dates.
    ''' </summary>
    Public Shared ReadOnly Property DataSalario_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataSalario_HistFunc", _
                                            SqlDbType.DateTime _
                                            , 0)
      End Get
    End Property
    ''' <summary>
    ''' Sexo_HistFunc is the only TinyInt here, so values must fit the SQL Server tinyint range of 0
    ''' to 255. Like the DateTime parameters, it passes size 0 because the type has a fixed width.
    ''' </summary>
    Public Shared ReadOnly Property Sexo_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Sexo_HistFunc", _
                                            SqlDbType.TinyInt _
                                            , 0)
      End Get
    End Property
    Public Shared ReadOnly Property NomeMae_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NomeMae_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 70)
      End Get
    End Property
    ''' <summary>
    ''' RegistroDoc, OrgaoEmissorDoc, NacaoDoc, UFDoc and DataDoc describe one identity document and
    ''' share the Doc suffix. The registration number allows 16 characters.
    ''' </summary>
    Public Shared ReadOnly Property RegistroDoc_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@RegistroDoc_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 16)
      End Get
    End Property
    Public Shared ReadOnly Property OrgaoEmissorDoc_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@OrgaoEmissorDoc_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 10)
      End Get
    End Property
    Public Shared ReadOnly Property NacaoDoc_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NacaoDoc_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 20)
      End Get
    End Property
    ''' <summary>
    ''' UFDoc_HistFunc and UFEnd_HistFunc take exactly as much as a two-letter Brazilian state code
    ''' such as "SP"; a three-character value is longer than the declared size.
    ''' </summary>
    Public Shared ReadOnly Property UFDoc_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@UFDoc_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 2)
      End Get
    End Property
    Public Shared ReadOnly Property DataDoc_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataDoc_HistFunc", _
                                            SqlDbType.DateTime _
                                            , 0)
      End Get
    End Property
    ''' <summary>
    ''' Email allows only 40 characters, narrower than the 100 used for address text, so longer
    ''' addresses exceed the declared size.
    ''' </summary>
    Public Shared ReadOnly Property Email_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Email_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 40)
      End Get
    End Property
    ''' <summary>
    ''' The bank fields NumBanco, Agencia, Conta and DigitoConta are all VarChar with widths 4, 10,
    ''' 15 and 5. This keeps leading zeros that a numeric type would drop.
    ''' </summary>
    Public Shared ReadOnly Property NumBanco_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumBanco_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 4)
      End Get
    End Property
    Public Shared ReadOnly Property Agencia_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Agencia_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 10)
      End Get
    End Property
    Public Shared ReadOnly Property Conta_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Conta_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 15)
      End Get
    End Property
    Public Shared ReadOnly Property DigitoConta_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DigitoConta_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 5)
      End Get
    End Property
    ''' <summary>
    ''' Endereco, ComplementoEnd, SetorEnd and CidadeEnd each allow 100 characters, while NumEnd
    ''' allows only 10.
    ''' </summary>
    Public Shared ReadOnly Property Endereco_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Endereco_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 100)
      End Get
    End Property
    Public Shared ReadOnly Property NumEnd_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumEnd_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 10)
      End Get
    End Property
    Public Shared ReadOnly Property ComplementoEnd_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ComplementoEnd_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 100)
      End Get
    End Property
    Public Shared ReadOnly Property SetorEnd_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@SetorEnd_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 100)
      End Get
    End Property
    Public Shared ReadOnly Property CidadeEnd_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CidadeEnd_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 100)
      End Get
    End Property
    Public Shared ReadOnly Property NacaoEnd_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NacaoEnd_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 20)
      End Get
    End Property
    Public Shared ReadOnly Property UFEnd_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@UFEnd_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 2)
      End Get
    End Property
    ''' <summary>
    ''' A CEP stored as bare digits, for example 01310100, is 8 characters and fits. The hyphenated
    ''' form 01310-100 is 9 characters and is longer than the declared size.
    ''' </summary>
    Public Shared ReadOnly Property CepEnd_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CepEnd_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 8)
      End Get
    End Property
    ''' <summary>
    ''' Both phone fields allow 20 characters of text, so formatting characters such as parentheses
    ''' and hyphens count toward the limit.
    ''' </summary>
    Public Shared ReadOnly Property FoneResidencial_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@FoneResidencial_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 20)
      End Get
    End Property
    Public Shared ReadOnly Property FoneCelular_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@FoneCelular_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 20)
      End Get
    End Property
    ''' <summary>
    ''' The narrowest parameter here: marital status is a single character.
    ''' </summary>
    Public Shared ReadOnly Property EstadoCivil_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@EstadoCivil_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 1)
      End Get
    End Property
    ''' <summary>
    ''' DataAlt_HistFunc and UsrAlt_HistFunc, the last two parameters, pair a DateTime with an
    ''' 8-character user value.
    ''' </summary>
    Public Shared ReadOnly Property DataAlt_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_HistFunc", _
                                            SqlDbType.DateTime _
                                            , 0)
      End Get
    End Property
    Public Shared ReadOnly Property UsrAlt_HistFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_HistFunc", _
                                            SqlDbType.VarChar _
                                            , 8)
      End Get
    End Property

  End Class


  ''' <summary>
  ''' ComClass exposes this class's public members to COM clients. The names are read-only instance
  ''' properties rather than constants because COM interfaces expose members, not constants, so a
  ''' COM caller creates an instance and reads each name. Each getter returns a fixed literal, so
  ''' the instance holds no state.
  ''' </summary>
  <Microsoft.VisualBasic.ComClass()> _
  Public Class HistFuncionarioColumnNames
    ''' <summary>
    ''' The properties list the same 47 names in the same order as the ColumnNames constants. A name
    ''' added or renamed in one class has to be mirrored in the other.
    ''' </summary>
    Public ReadOnly Property NumCapRH_HistFunc() As String
      Get
        Return "NumCapRH_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Num_HistFunc() As String
      Get
        Return "Num_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Data_HistFunc() As String
      Get
        Return "Data_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Empresa_HistFunc() As String
      Get
        Return "Empresa_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Obra_HistFunc() As String
      Get
        Return "Obra_HistFunc"
      End Get
    End Property
    Public ReadOnly Property DataAdmissao_HistFunc() As String
      Get
        Return "DataAdmissao_HistFunc"
      End Get
    End Property
    Public ReadOnly Property DataDemissao_HistFunc() As String
      Get
        Return "DataDemissao_HistFunc"
      End Get
    End Property
    Public ReadOnly Property PisPasep_HistFunc() As String
      Get
        Return "PisPasep_HistFunc"
      End Get
    End Property
    ''' <summary>
    ''' Starting here, each property name also has a Parameters property of the same name whose
    ''' parameter is "@" plus this string.
    ''' </summary>
    Public ReadOnly Property CPF_HistFunc() As String
      Get
        Return "CPF_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Nome_HistFunc() As String
      Get
        Return "Nome_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Matricula_HistFunc() As String
      Get
        Return "Matricula_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Cargo_HistFunc() As String
      Get
        Return "Cargo_HistFunc"
      End Get
    End Property
    Public ReadOnly Property DataCargo_HistFunc() As String
      Get
        Return "DataCargo_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Funcao_HistFunc() As String
      Get
        Return "Funcao_HistFunc"
      End Get
    End Property
    Public ReadOnly Property DataNascimento_HistFunc() As String
      Get
        Return "DataNascimento_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Situacao_HistFunc() As String
      Get
        Return "Situacao_HistFunc"
      End Get
    End Property
    Public ReadOnly Property DataSituacao_HistFunc() As String
      Get
        Return "DataSituacao_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Departamento_HistFunc() As String
      Get
        Return "Departamento_HistFunc"
      End Get
    End Property
    Public ReadOnly Property MotivoDemissao_HistFunc() As String
      Get
        Return "MotivoDemissao_HistFunc"
      End Get
    End Property
    Public ReadOnly Property TipoVinculo_HistFunc() As String
      Get
        Return "TipoVinculo_HistFunc"
      End Get
    End Property
    ''' <summary>
    ''' The salary column name, whose parameter is the adDouble one with the extra 18 and 6
    ''' arguments.
    ''' </summary>
    Public ReadOnly Property Salario_HistFunc() As String
      Get
        Return "Salario_HistFunc"
      End Get
    End Property
    Public ReadOnly Property DataSalario_HistFunc() As String
      Get
        Return "DataSalario_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Sexo_HistFunc() As String
      Get
        Return "Sexo_HistFunc"
      End Get
    End Property
    Public ReadOnly Property NomeMae_HistFunc() As String
      Get
        Return "NomeMae_HistFunc"
      End Get
    End Property
    Public ReadOnly Property RegistroDoc_HistFunc() As String
      Get
        Return "RegistroDoc_HistFunc"
      End Get
    End Property
    Public ReadOnly Property OrgaoEmissorDoc_HistFunc() As String
      Get
        Return "OrgaoEmissorDoc_HistFunc"
      End Get
    End Property
    Public ReadOnly Property NacaoDoc_HistFunc() As String
      Get
        Return "NacaoDoc_HistFunc"
      End Get
    End Property
    Public ReadOnly Property UFDoc_HistFunc() As String
      Get
        Return "UFDoc_HistFunc"
      End Get
    End Property
    Public ReadOnly Property DataDoc_HistFunc() As String
      Get
        Return "DataDoc_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Email_HistFunc() As String
      Get
        Return "Email_HistFunc"
      End Get
    End Property
    Public ReadOnly Property NumBanco_HistFunc() As String
      Get
        Return "NumBanco_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Agencia_HistFunc() As String
      Get
        Return "Agencia_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Conta_HistFunc() As String
      Get
        Return "Conta_HistFunc"
      End Get
    End Property
    Public ReadOnly Property DigitoConta_HistFunc() As String
      Get
        Return "DigitoConta_HistFunc"
      End Get
    End Property
    Public ReadOnly Property Endereco_HistFunc() As String
      Get
        Return "Endereco_HistFunc"
      End Get
    End Property
    Public ReadOnly Property NumEnd_HistFunc() As String
      Get
        Return "NumEnd_HistFunc"
      End Get
    End Property
    Public ReadOnly Property ComplementoEnd_HistFunc() As String
      Get
        Return "ComplementoEnd_HistFunc"
      End Get
    End Property
    Public ReadOnly Property SetorEnd_HistFunc() As String
      Get
        Return "SetorEnd_HistFunc"
      End Get
    End Property
    Public ReadOnly Property CidadeEnd_HistFunc() As String
      Get
        Return "CidadeEnd_HistFunc"
      End Get
    End Property
    Public ReadOnly Property NacaoEnd_HistFunc() As String
      Get
        Return "NacaoEnd_HistFunc"
      End Get
    End Property
    Public ReadOnly Property UFEnd_HistFunc() As String
      Get
        Return "UFEnd_HistFunc"
      End Get
    End Property
    Public ReadOnly Property CepEnd_HistFunc() As String
      Get
        Return "CepEnd_HistFunc"
      End Get
    End Property
    Public ReadOnly Property FoneResidencial_HistFunc() As String
      Get
        Return "FoneResidencial_HistFunc"
      End Get
    End Property
    Public ReadOnly Property FoneCelular_HistFunc() As String
      Get
        Return "FoneCelular_HistFunc"
      End Get
    End Property
    Public ReadOnly Property EstadoCivil_HistFunc() As String
      Get
        Return "EstadoCivil_HistFunc"
      End Get
    End Property
    Public ReadOnly Property DataAlt_HistFunc() As String
      Get
        Return "DataAlt_HistFunc"
      End Get
    End Property
    ''' <summary>
    ''' Last entry, matching the last constant in ColumnNames and the last property in Parameters.
    ''' </summary>
    Public ReadOnly Property UsrAlt_HistFunc() As String
      Get
        Return "UsrAlt_HistFunc"
      End Get
    End Property
  End Class

  ''' <summary>
  ''' ComVisible(False) keeps this class out of COM, so COM callers see only
  ''' HistFuncionarioColumnNames. In .NET, Const values are copied into calling assemblies at
  ''' compile time. Changing one of these strings therefore does not reach an already-built caller
  ''' until that caller is recompiled. Unlike the properties above, constants can be used in Select
  ''' Case labels and attribute arguments.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class ColumnNames
    ''' <summary>
    ''' Every constant's value is spelled exactly like its own name, so code can refer to a column
    ''' by a compile-checked identifier instead of a loose string literal.
    ''' </summary>
    Public Const NumCapRH_HistFunc As String = "NumCapRH_HistFunc"
    Public Const Num_HistFunc As String = "Num_HistFunc"
    Public Const Data_HistFunc As String = "Data_HistFunc"
    Public Const Empresa_HistFunc As String = "Empresa_HistFunc"
    Public Const Obra_HistFunc As String = "Obra_HistFunc"
    Public Const DataAdmissao_HistFunc As String = "DataAdmissao_HistFunc"
    Public Const DataDemissao_HistFunc As String = "DataDemissao_HistFunc"
    Public Const PisPasep_HistFunc As String = "PisPasep_HistFunc"
    ''' <summary>
    ''' From CPF_HistFunc down to UsrAlt_HistFunc, each constant has a Parameters property of the
    ''' same name. That property's parameter name is "@" plus this value.
    ''' </summary>
    Public Const CPF_HistFunc As String = "CPF_HistFunc"
    Public Const Nome_HistFunc As String = "Nome_HistFunc"
    Public Const Matricula_HistFunc As String = "Matricula_HistFunc"
    Public Const Cargo_HistFunc As String = "Cargo_HistFunc"
    Public Const DataCargo_HistFunc As String = "DataCargo_HistFunc"
    Public Const Funcao_HistFunc As String = "Funcao_HistFunc"
    Public Const DataNascimento_HistFunc As String = "DataNascimento_HistFunc"
    Public Const Situacao_HistFunc As String = "Situacao_HistFunc"
    Public Const DataSituacao_HistFunc As String = "DataSituacao_HistFunc"
    Public Const Departamento_HistFunc As String = "Departamento_HistFunc"
    Public Const MotivoDemissao_HistFunc As String = "MotivoDemissao_HistFunc"
    Public Const TipoVinculo_HistFunc As String = "TipoVinculo_HistFunc"
    ''' <summary>
    ''' The salary column; its Parameters property is the one built with adDouble rather than
    ''' SqlDbType.
    ''' </summary>
    Public Const Salario_HistFunc As String = "Salario_HistFunc"
    Public Const DataSalario_HistFunc As String = "DataSalario_HistFunc"
    Public Const Sexo_HistFunc As String = "Sexo_HistFunc"
    Public Const NomeMae_HistFunc As String = "NomeMae_HistFunc"
    Public Const RegistroDoc_HistFunc As String = "RegistroDoc_HistFunc"
    Public Const OrgaoEmissorDoc_HistFunc As String = "OrgaoEmissorDoc_HistFunc"
    Public Const NacaoDoc_HistFunc As String = "NacaoDoc_HistFunc"
    Public Const UFDoc_HistFunc As String = "UFDoc_HistFunc"
    Public Const DataDoc_HistFunc As String = "DataDoc_HistFunc"
    Public Const Email_HistFunc As String = "Email_HistFunc"
    Public Const NumBanco_HistFunc As String = "NumBanco_HistFunc"
    Public Const Agencia_HistFunc As String = "Agencia_HistFunc"
    Public Const Conta_HistFunc As String = "Conta_HistFunc"
    Public Const DigitoConta_HistFunc As String = "DigitoConta_HistFunc"
    Public Const Endereco_HistFunc As String = "Endereco_HistFunc"
    Public Const NumEnd_HistFunc As String = "NumEnd_HistFunc"
    Public Const ComplementoEnd_HistFunc As String = "ComplementoEnd_HistFunc"
    Public Const SetorEnd_HistFunc As String = "SetorEnd_HistFunc"
    Public Const CidadeEnd_HistFunc As String = "CidadeEnd_HistFunc"
    Public Const NacaoEnd_HistFunc As String = "NacaoEnd_HistFunc"
    Public Const UFEnd_HistFunc As String = "UFEnd_HistFunc"
    Public Const CepEnd_HistFunc As String = "CepEnd_HistFunc"
    Public Const FoneResidencial_HistFunc As String = "FoneResidencial_HistFunc"
    Public Const FoneCelular_HistFunc As String = "FoneCelular_HistFunc"
    Public Const EstadoCivil_HistFunc As String = "EstadoCivil_HistFunc"
    Public Const DataAlt_HistFunc As String = "DataAlt_HistFunc"
    ''' <summary>
    ''' Last of the 47 constants, matching the last property in HistFuncionarioColumnNames.
    ''' </summary>
    Public Const UsrAlt_HistFunc As String = "UsrAlt_HistFunc"
  End Class

End Class
