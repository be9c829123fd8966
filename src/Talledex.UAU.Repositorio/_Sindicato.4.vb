' Supplies, for the _Sindicato entity, the factories for the command parameters from
' PorcReducaoValeTrans_Sind to RemuneracaoUmTercoFer_Sind, the column-name strings, a COM-visible
' wrapper around those strings, and a private holder with one ADODB field per column.
' CreateParameters appends the Parameters properties in a fixed order, and GetInsertCommand turns
' each parameter name into a column name by dropping the "@". Each factory's literal name must
' therefore equal the matching ColumnNames constant with "@" in front. GetInfoData passes the same
' column text as literals to IsColumnNull. SindicatoColumnNames holds no text of its own and
' forwards every read to ColumnNames.
Imports System.Data
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _Sindicato
    Inherits SqlClientEntity


#Region " Parameters "

#If False Then
    <ComVisible(False)>
#End If
    Partial Public Class Parameters
        ''' <summary>
        ''' Each property builds a named command parameter. The getter calls the factory on
        ''' every read, so take the returned Parameter once and set its value on that same
        ''' object before adding it to a command.
        ''' </summary>
        Public Shared ReadOnly Property PorcReducaoValeTrans_Sind() As Parameter
            Get
                ' The name is "@" plus the string in ColumnNames.PorcReducaoValeTrans_Sind,
                ' and renaming one without the other breaks the match between parameter and
                ' column. This overload takes an ADO DataTypeEnum rather than a SqlDbType,
                ' with the trailing pair 18 and 6 that QtdeMesesAvisoPrevio_Sind also uses.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcReducaoValeTrans_Sind", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' CreateParameters appends this parameter 22nd. AddNew copies the value across with no
        ''' SetColumnNull branch, so the row always receives whatever the info object holds for it.
        ''' </summary>
        Public Shared ReadOnly Property TempoCompletado_Sind() As Parameter
            Get
                ' Bit parameters pass 0 as the size because the type has a fixed width. Every
                ' Bit, TinyInt and DateTime parameter below does the same.
                Return UAUADODBUtil.CriaADODBAParameter("@TempoCompletado_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Appended 23rd, so in the insert text built from the parameter list this column and its
        ''' "?" placeholder are both the 23rd entry.
        ''' </summary>
        Public Shared ReadOnly Property QtdeAnoAvisoPrevio_Sind() As Parameter
            Get
                ' SQL Server tinyint holds only 0 through 255, so a negative count or one
                ' above 255 will not fit.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeAnoAvisoPrevio_Sind", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' CreateParameters appends the daily and monthly hour parameters one after the other, as
        ''' 24th and 25th, so they stay adjacent in the insert column list.
        ''' </summary>
        Public Shared ReadOnly Property QtdeHorasDia_Sind() As Parameter
            Get
                ' Daily and monthly hours use the same 5 and 2 pair. If the column definition
                ' changes, update both properties here.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeHorasDia_Sind", DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property

        ''' <summary>
        ''' GetInfoData copies both hour values with no IsColumnNull guard, and AddNew writes both
        ''' with no SetColumnNull branch.
        ''' </summary>
        Public Shared ReadOnly Property QtdeHorasMensal_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeHorasMensal_Sind", DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property

        ''' <summary>
        ''' ValidaDadosNotNull adds UsrAlt_Sind to its list when the info object's value is Nothing,
        ''' so Insert, Alter and AddNew throw ExceptionValoresInvalidos before any work when it is
        ''' missing.
        ''' </summary>
        Public Shared ReadOnly Property UsrAlt_Sind() As Parameter
            Get
                ' A size of 8 limits the value to eight characters, and it must agree with the
                ' width of the UsrAlt_Sind column.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Sind", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' Unlike DataCad_Sind, this date can be null on the entity. AddNew calls SetColumnNull
        ''' when the info object reports it null, and GetInfoData leaves the info field at its
        ''' default when the column is null.
        ''' </summary>
        Public Shared ReadOnly Property DataAlt_Sind() As Parameter
            Get
                ' Appended 27th, directly after UsrAlt_Sind at 26th, so the two columns sit side
                ' by side in the generated insert.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Sind", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' The six Bit parameters from here through FolhaLicenca_Sind are appended 28th to 33rd.
        ''' AddNew and GetInfoData copy each of them directly, with no null branch.
        ''' </summary>
        Public Shared ReadOnly Property AvisoPrevioNovo_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AvisoPrevioNovo_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Appended 29th. Its value reaches the row only through the direct assignment in AddNew.
        ''' </summary>
        Public Shared ReadOnly Property AvisoPrevioDia_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AvisoPrevioDia_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Appended 30th, between AvisoPrevioDia_Sind and AvisoPrevioCompoeInd_Sind.
        ''' </summary>
        Public Shared ReadOnly Property AvisoPrevioIndeniz_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AvisoPrevioIndeniz_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Appended 31st. The name string must keep the exact casing and spelling of its
        ''' ColumnNames constant.
        ''' </summary>
        Public Shared ReadOnly Property AvisoPrevioCompoeInd_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AvisoPrevioCompoeInd_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Appended 32nd. As a Bit it carries only 0 or 1 when it is not null.
        ''' </summary>
        Public Shared ReadOnly Property FeriasConvencao_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FeriasConvencao_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Appended 33rd, the last of the run of six Bit parameters that begins with
        ''' AvisoPrevioNovo_Sind.
        ''' </summary>
        Public Shared ReadOnly Property FolhaLicenca_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FolhaLicenca_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Among the parameters defined here it is one of four whose column AddNew nulls with
        ''' SetColumnNull and GetInfoData guards with IsColumnNull. The other three are
        ''' DataAlt_Sind, MediasAvisoPrevioSeparado_Sind and QtdeMesesAvisoPrevio_Sind.
        ''' </summary>
        Public Shared ReadOnly Property ParametroQtde_Sind() As Parameter
            Get
                ' Like QtdeAnoAvisoPrevio_Sind and TarefaBaseHoraExtra_Sind, this is a
                ' TinyInt, so only whole values from 0 to 255 can be passed.
                Return UAUADODBUtil.CriaADODBAParameter("@ParametroQtde_Sind", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Appended 35th and copied directly by AddNew and GetInfoData.
        ''' </summary>
        Public Shared ReadOnly Property TrctPortaria_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TrctPortaria_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Although its name shares Qtde with ParametroQtde_Sind, this is a Bit, so it carries only
        ''' 0 or 1 and not a count.
        ''' </summary>
        Public Shared ReadOnly Property MediaHoraExtraQtde_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MediaHoraExtraQtde_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' A Bit that can also be null. AddNew calls SetColumnNull for it when the info object
        ''' reports null, so the row gets a null and not 0.
        ''' </summary>
        Public Shared ReadOnly Property MediasAvisoPrevioSeparado_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MediasAvisoPrevioSeparado_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Appended 38th. AddNew and GetInfoData both handle a null in this column, so an unset
        ''' value round-trips as null.
        ''' </summary>
        Public Shared ReadOnly Property QtdeMesesAvisoPrevio_Sind() As Parameter
            Get
                ' adDouble is a floating-point type, so a fractional count such as 1.5 months
                ' can be passed, unlike the TinyInt year count above.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeMesesAvisoPrevio_Sind", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Appended 39th and copied directly. Being a TinyInt, it shares the 0 to 255 range noted
        ''' for ParametroQtde_Sind.
        ''' </summary>
        Public Shared ReadOnly Property TarefaBaseHoraExtra_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TarefaBaseHoraExtra_Sind", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Appended 40th, the second to last parameter in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property AvisoIndenizIntegralAcordo_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AvisoIndenizIntegralAcordo_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Appended 41st, the last one, so in GetInsertCommand its column closes the name list and
        ''' its "?" is the final placeholder before the trailing comma is cut. A new column needs a
        ''' factory here, an append after this one in CreateParameters, and a matching ColumnNames
        ''' constant.
        ''' </summary>
        Public Shared ReadOnly Property RemuneracaoUmTercoFer_Sind() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RemuneracaoUmTercoFer_Sind", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

#End Region

#Region " ColumnNames "

    ''' <summary>
    ''' Const members are shared, and COM clients cannot reach shared members, so this class is
    ''' hidden from COM. SindicatoColumnNames exposes the same strings to COM instead.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value equals its own name. Code that reads a recordset column by
        ''' this string depends on the text matching the table exactly.
        ''' </summary>
        Public Const CodPes_Sind As String = "CodPes_Sind"
        Public Const CodigoSind_Sind As String = "CodigoSind_Sind"
        ''' <summary>
        ''' Both the name and the value end in _Sin, not _Sind. Keep the spelling as it is,
        ''' because the string has to equal the column name.
        ''' </summary>
        Public Const NumMeses_Sin As String = "NumMeses_Sin"
        Public Const NumMesesMaior_Sind As String = "NumMesesMaior_Sind"
        Public Const PorcValeTrans_Sind As String = "PorcValeTrans_Sind"
        Public Const MaiorRemun_Sind As String = "MaiorRemun_Sind"
        ''' <summary>
        ''' ValidaDadosNotNull treats this column as required and adds it to the exception's list
        ''' when the info object's value is Nothing.
        ''' </summary>
        Public Const UsrCad_Sind As String = "UsrCad_Sind"
        ''' <summary>
        ''' Also required. ValidaDadosNotNull checks it together with UsrCad_Sind and UsrAlt_Sind
        ''' and names every missing one in a single exception.
        ''' </summary>
        Public Const DataCad_Sind As String = "DataCad_Sind"
        Public Const Anexos_Sind As String = "Anexos_Sind"
        Public Const PorcAssist_Sind As String = "PorcAssist_Sind"
        Public Const TodosMesesFer_Sind As String = "TodosMesesFer_Sind"
        Public Const CalcSobreAqFer_Sind As String = "CalcSobreAqFer_Sind"
        Public Const AbonoAssid_Sind As String = "AbonoAssid_Sind"
        Public Const MaiorRemHoraExt_Sind As String = "MaiorRemHoraExt_Sind"
        Public Const PorcFatorDSR_Sind As String = "PorcFatorDSR_Sind"
        ''' <summary>
        ''' GetInfoData passes this same text as a literal to IsColumnNull, so the literal and this
        ''' constant must stay identical.
        ''' </summary>
        Public Const DataDissidio_Sind As String = "DataDissidio_Sind"
        Public Const Tarefa_Sind As String = "Tarefa_Sind"
        Public Const AssidHoraExt_Sind As String = "AssidHoraExt_Sind"
        Public Const PericulHoraExt_Sind As String = "PericulHoraExt_Sind"
        Public Const InsalubHoraExt_Sind As String = "InsalubHoraExt_Sind"
        Public Const PorcReducaoValeTrans_Sind As String = "PorcReducaoValeTrans_Sind"
        Public Const TempoCompletado_Sind As String = "TempoCompletado_Sind"
        Public Const QtdeAnoAvisoPrevio_Sind As String = "QtdeAnoAvisoPrevio_Sind"
        Public Const QtdeHorasDia_Sind As String = "QtdeHorasDia_Sind"
        Public Const QtdeHorasMensal_Sind As String = "QtdeHorasMensal_Sind"
        ''' <summary>
        ''' The third required column. A missing value stops Insert, Alter and AddNew at validation.
        ''' </summary>
        Public Const UsrAlt_Sind As String = "UsrAlt_Sind"
        Public Const DataAlt_Sind As String = "DataAlt_Sind"
        Public Const AvisoPrevioNovo_Sind As String = "AvisoPrevioNovo_Sind"
        Public Const AvisoPrevioDia_Sind As String = "AvisoPrevioDia_Sind"
        Public Const AvisoPrevioIndeniz_Sind As String = "AvisoPrevioIndeniz_Sind"
        Public Const AvisoPrevioCompoeInd_Sind As String = "AvisoPrevioCompoeInd_Sind"
        Public Const FeriasConvencao_Sind As String = "FeriasConvencao_Sind"
        Public Const FolhaLicenca_Sind As String = "FolhaLicenca_Sind"
        Public Const ParametroQtde_Sind As String = "ParametroQtde_Sind"
        Public Const TrctPortaria_Sind As String = "TrctPortaria_Sind"
        Public Const MediaHoraExtraQtde_Sind As String = "MediaHoraExtraQtde_Sind"
        Public Const MediasAvisoPrevioSeparado_Sind As String = "MediasAvisoPrevioSeparado_Sind"
        Public Const QtdeMesesAvisoPrevio_Sind As String = "QtdeMesesAvisoPrevio_Sind"
        Public Const TarefaBaseHoraExtra_Sind As String = "TarefaBaseHoraExtra_Sind"
        Public Const AvisoIndenizIntegralAcordo_Sind As String = "AvisoIndenizIntegralAcordo_Sind"
        ''' <summary>
        ''' The 41st constant, matching the 41st parameter that CreateParameters appends. Keep the
        ''' constants and the parameter list in step when columns change.
        ''' </summary>
        Public Const RemuneracaoUmTercoFer_Sind As String = "RemuneracaoUmTercoFer_Sind"
    End Class

    ''' <summary>
    ''' ComClass exposes the public instance members below to COM, which is why each constant is
    ''' wrapped in a read-only property. Early-bound COM clients depend on member order, so add
    ''' new properties at the end rather than reordering or removing existing ones.
    ''' </summary>
    <ComClass()>
    Public Class SindicatoColumnNames
        ''' <summary>
        ''' Every property returns a ColumnNames constant, so an instance holds no state and any
        ''' number of instances can be created. Keep each property name identical to its
        ''' constant so that COM and .NET callers use the same text.
        ''' </summary>
        Public ReadOnly Property CodPes_Sind() As String
            Get
                ' GetPrimaryKeyFields returns this same text as its only key field, so COM clients
                ' read the key column name here.
                Return ColumnNames.CodPes_Sind
            End Get
        End Property

        Public ReadOnly Property CodigoSind_Sind() As String
            Get
                Return ColumnNames.CodigoSind_Sind
            End Get
        End Property

        ''' <summary>
        ''' Forwards the _Sin spelling unchanged, so COM callers see the same name as .NET callers.
        ''' </summary>
        Public ReadOnly Property NumMeses_Sin() As String
            Get
                Return ColumnNames.NumMeses_Sin
            End Get
        End Property

        Public ReadOnly Property NumMesesMaior_Sind() As String
            Get
                Return ColumnNames.NumMesesMaior_Sind
            End Get
        End Property

        Public ReadOnly Property PorcValeTrans_Sind() As String
            Get
                Return ColumnNames.PorcValeTrans_Sind
            End Get
        End Property

        Public ReadOnly Property MaiorRemun_Sind() As String
            Get
                Return ColumnNames.MaiorRemun_Sind
            End Get
        End Property

        ''' <summary>
        ''' Returns the name of one of the three columns that ValidaDadosNotNull requires.
        ''' </summary>
        Public ReadOnly Property UsrCad_Sind() As String
            Get
                Return ColumnNames.UsrCad_Sind
            End Get
        End Property

        Public ReadOnly Property DataCad_Sind() As String
            Get
                Return ColumnNames.DataCad_Sind
            End Get
        End Property

        Public ReadOnly Property Anexos_Sind() As String
            Get
                Return ColumnNames.Anexos_Sind
            End Get
        End Property

        Public ReadOnly Property PorcAssist_Sind() As String
            Get
                Return ColumnNames.PorcAssist_Sind
            End Get
        End Property

        Public ReadOnly Property TodosMesesFer_Sind() As String
            Get
                Return ColumnNames.TodosMesesFer_Sind
            End Get
        End Property

        Public ReadOnly Property CalcSobreAqFer_Sind() As String
            Get
                Return ColumnNames.CalcSobreAqFer_Sind
            End Get
        End Property

        Public ReadOnly Property AbonoAssid_Sind() As String
            Get
                Return ColumnNames.AbonoAssid_Sind
            End Get
        End Property

        Public ReadOnly Property MaiorRemHoraExt_Sind() As String
            Get
                Return ColumnNames.MaiorRemHoraExt_Sind
            End Get
        End Property

        Public ReadOnly Property PorcFatorDSR_Sind() As String
            Get
                Return ColumnNames.PorcFatorDSR_Sind
            End Get
        End Property

        Public ReadOnly Property DataDissidio_Sind() As String
            Get
                Return ColumnNames.DataDissidio_Sind
            End Get
        End Property

        Public ReadOnly Property Tarefa_Sind() As String
            Get
                Return ColumnNames.Tarefa_Sind
            End Get
        End Property

        Public ReadOnly Property AssidHoraExt_Sind() As String
            Get
                Return ColumnNames.AssidHoraExt_Sind
            End Get
        End Property

        Public ReadOnly Property PericulHoraExt_Sind() As String
            Get
                Return ColumnNames.PericulHoraExt_Sind
            End Get
        End Property

        Public ReadOnly Property InsalubHoraExt_Sind() As String
            Get
                Return ColumnNames.InsalubHoraExt_Sind
            End Get
        End Property

        ''' <summary>
        ''' The wrapper properties from here on correspond to the parameter factories at the top of
        ''' this file, in the same order.
        ''' </summary>
        Public ReadOnly Property PorcReducaoValeTrans_Sind() As String
            Get
                Return ColumnNames.PorcReducaoValeTrans_Sind
            End Get
        End Property

        Public ReadOnly Property TempoCompletado_Sind() As String
            Get
                Return ColumnNames.TempoCompletado_Sind
            End Get
        End Property

        Public ReadOnly Property QtdeAnoAvisoPrevio_Sind() As String
            Get
                Return ColumnNames.QtdeAnoAvisoPrevio_Sind
            End Get
        End Property

        Public ReadOnly Property QtdeHorasDia_Sind() As String
            Get
                Return ColumnNames.QtdeHorasDia_Sind
            End Get
        End Property

        Public ReadOnly Property QtdeHorasMensal_Sind() As String
            Get
                Return ColumnNames.QtdeHorasMensal_Sind
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Sind() As String
            Get
                Return ColumnNames.UsrAlt_Sind
            End Get
        End Property

        Public ReadOnly Property DataAlt_Sind() As String
            Get
                Return ColumnNames.DataAlt_Sind
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioNovo_Sind() As String
            Get
                Return ColumnNames.AvisoPrevioNovo_Sind
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioDia_Sind() As String
            Get
                Return ColumnNames.AvisoPrevioDia_Sind
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioIndeniz_Sind() As String
            Get
                Return ColumnNames.AvisoPrevioIndeniz_Sind
            End Get
        End Property

        Public ReadOnly Property AvisoPrevioCompoeInd_Sind() As String
            Get
                Return ColumnNames.AvisoPrevioCompoeInd_Sind
            End Get
        End Property

        Public ReadOnly Property FeriasConvencao_Sind() As String
            Get
                Return ColumnNames.FeriasConvencao_Sind
            End Get
        End Property

        Public ReadOnly Property FolhaLicenca_Sind() As String
            Get
                Return ColumnNames.FolhaLicenca_Sind
            End Get
        End Property

        Public ReadOnly Property ParametroQtde_Sind() As String
            Get
                Return ColumnNames.ParametroQtde_Sind
            End Get
        End Property

        Public ReadOnly Property TrctPortaria_Sind() As String
            Get
                Return ColumnNames.TrctPortaria_Sind
            End Get
        End Property

        Public ReadOnly Property MediaHoraExtraQtde_Sind() As String
            Get
                Return ColumnNames.MediaHoraExtraQtde_Sind
            End Get
        End Property

        Public ReadOnly Property MediasAvisoPrevioSeparado_Sind() As String
            Get
                Return ColumnNames.MediasAvisoPrevioSeparado_Sind
            End Get
        End Property

        Public ReadOnly Property QtdeMesesAvisoPrevio_Sind() As String
            Get
                Return ColumnNames.QtdeMesesAvisoPrevio_Sind
            End Get
        End Property

        Public ReadOnly Property TarefaBaseHoraExtra_Sind() As String
            Get
                Return ColumnNames.TarefaBaseHoraExtra_Sind
            End Get
        End Property

        Public ReadOnly Property AvisoIndenizIntegralAcordo_Sind() As String
            Get
                Return ColumnNames.AvisoIndenizIntegralAcordo_Sind
            End Get
        End Property

        Public ReadOnly Property RemuneracaoUmTercoFer_Sind() As String
            Get
                ' The last wrapper, after the other 40. A new column's property belongs after this
                ' one, which keeps the member order that early-bound COM clients rely on.
                Return ColumnNames.RemuneracaoUmTercoFer_Sind
            End Get
        End Property

    End Class

#End Region

#Region " My Fields "

    Partial Private Class MyFields
        ''' <summary>
        ''' Holds one ADODB Field per table column, in the same order as ColumnNames. The names
        ''' match the ColumnNames constants, including NumMeses_Sin.
        ''' </summary>
        Public Property CodPes_Sind() As UAUADODB.Field
        ''' <summary>
        ''' VB gives each auto-property a hidden backing field named with a leading underscore, for
        ''' example _CodigoSind_Sind for this one.
        ''' </summary>
        Public Property CodigoSind_Sind() As UAUADODB.Field
        Public Property NumMeses_Sin() As UAUADODB.Field
        Public Property NumMesesMaior_Sind() As UAUADODB.Field
        Public Property PorcValeTrans_Sind() As UAUADODB.Field
        Public Property MaiorRemun_Sind() As UAUADODB.Field
        Public Property UsrCad_Sind() As UAUADODB.Field
        Public Property DataCad_Sind() As UAUADODB.Field
        Public Property Anexos_Sind() As UAUADODB.Field
        Public Property PorcAssist_Sind() As UAUADODB.Field
        Public Property TodosMesesFer_Sind() As UAUADODB.Field
        Public Property CalcSobreAqFer_Sind() As UAUADODB.Field
        Public Property AbonoAssid_Sind() As UAUADODB.Field
        Public Property MaiorRemHoraExt_Sind() As UAUADODB.Field
        Public Property PorcFatorDSR_Sind() As UAUADODB.Field
        Public Property DataDissidio_Sind() As UAUADODB.Field
        ''' <summary>
        ''' From Tarefa_Sind on, each column is a private field rather than a property, so only code
        ''' inside MyFields can read or set it. An auto-property named Tarefa_Sind would clash with
        ''' this field, because VB would give that property a hidden backing field with the same
        ''' name.
        ''' </summary>
        Private _Tarefa_Sind As UAUADODB.Field
        Private _AssidHoraExt_Sind As UAUADODB.Field
        Private _PericulHoraExt_Sind As UAUADODB.Field
        Private _InsalubHoraExt_Sind As UAUADODB.Field
        Private _PorcReducaoValeTrans_Sind As UAUADODB.Field
        Private _TempoCompletado_Sind As UAUADODB.Field
        Private _QtdeAnoAvisoPrevio_Sind As UAUADODB.Field
        Private _QtdeHorasDia_Sind As UAUADODB.Field
        Private _QtdeHorasMensal_Sind As UAUADODB.Field
        Private _UsrAlt_Sind As UAUADODB.Field
        Private _DataAlt_Sind As UAUADODB.Field
        Private _AvisoPrevioNovo_Sind As UAUADODB.Field
        Private _AvisoPrevioDia_Sind As UAUADODB.Field
        Private _AvisoPrevioIndeniz_Sind As UAUADODB.Field
        Private _AvisoPrevioCompoeInd_Sind As UAUADODB.Field
        Private _FeriasConvencao_Sind As UAUADODB.Field
        Private _FolhaLicenca_Sind As UAUADODB.Field
        Private _ParametroQtde_Sind As UAUADODB.Field
        Private _TrctPortaria_Sind As UAUADODB.Field
        Private _MediaHoraExtraQtde_Sind As UAUADODB.Field
        Private _MediasAvisoPrevioSeparado_Sind As UAUADODB.Field
        Private _QtdeMesesAvisoPrevio_Sind As UAUADODB.Field
        Private _TarefaBaseHoraExtra_Sind As UAUADODB.Field
        Private _AvisoIndenizIntegralAcordo_Sind As UAUADODB.Field
        ''' <summary>
        ''' The last of the 41 column entries, matching RemuneracaoUmTercoFer_Sind in ColumnNames.
        ''' </summary>
        Private _RemuneracaoUmTercoFer_Sind As UAUADODB.Field
    End Class

#End Region

End Class
