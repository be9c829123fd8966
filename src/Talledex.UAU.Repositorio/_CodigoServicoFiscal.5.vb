' Copies a single database row into a plain CodigoServicoFiscalInfo object and supplies the ADO
' parameters and column-name strings for the same table. GetInfoData reads the recordset behind
' DefaultView through the class's own typed properties and writes each value into the info object.
' Parameters is a nested class of Shared properties, one per column, each built by
' UAUADODBUtil.CriaADODBAParameter. CodigoServicoFiscalColumnNames returns each column's name as a
' string. All three parts key on the same column names: a column X is read as Me.X, tested with
' IsColumnNull("X"), named "X" in the column-name class and bound as "@X", so renaming a column
' touches every one of these spots.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CodigoServicoFiscal
    Inherits SqlClientEntity

#Region "IRepositoryInfo Members"

    ''' <summary>
    ''' GetInfoData reads whatever row DefaultView is currently on, and nothing in it moves the
    ''' cursor. The caller must position the recordset on the wanted row before calling, and a
    ''' second call after a move reads the new row. Each value comes from the typed property of the
    ''' same name on Me, so any conversion from the raw ADO field happens in those getters, not
    ''' here.
    ''' </summary>
    Public Function GetInfoData() As CodigoServicoFiscalInfo

        ' Created before the row test, so with no current row the object holds only its defaults.
        Dim data As New CodigoServicoFiscalInfo

        ' The block is skipped when EOF or BOF is true, which ADO reports when there is no
        ' current row. DefaultView is cast to UAUADODB.RecordsetClass for this test; CType
        ' throws InvalidCastException if it holds another type.
        If (Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) AndAlso (Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then

            ' This run of columns is copied with no null test, so the method relies on each of
            ' them holding a value on any row it reads. A column that can be null in the database
            ' belongs in the guarded If blocks below, using its exact column name string. Num_csf
            ' is copied like the rest; it gets no check here for zero or for duplicates.
            data.Num_csf = Me.Num_csf
            data.Descr_csf = Me.Descr_csf
            ' IRRF, INSS, PIS, COFINS and CSLL each follow the same three-field order: a
            ' base-calculation percentage, a rate, and a DeduzirNf flag. In Parameters these are
            ' bound as adDouble, adDouble and Bit, so the Info fields take the types the typed
            ' getters return.
            data.PorcBaseCalculoIRRF_csf = Me.PorcBaseCalculoIRRF_csf
            data.PorcIRRF_csf = Me.PorcIRRF_csf
            data.DeduzirNfIRRF_csf = Me.DeduzirNfIRRF_csf
            ' ReterINSSMenorQueMinimo_csf sits between the IRRF and INSS groups. Like the
            ' DeduzirNf flags it is bound as Bit, and it is copied without a guard.
            data.ReterINSSMenorQueMinimo_csf = Me.ReterINSSMenorQueMinimo_csf
            data.PorcBaseCalculoINSS_csf = Me.PorcBaseCalculoINSS_csf
            data.PorcINSS_csf = Me.PorcINSS_csf
            data.DeduzirNfINSS_csf = Me.DeduzirNfINSS_csf
            data.PorcBaseCalculoPIS_csf = Me.PorcBaseCalculoPIS_csf
            data.PorcPIS_csf = Me.PorcPIS_csf
            data.DeduzirNfPIS_csf = Me.DeduzirNfPIS_csf
            data.PorcBaseCalculoCOFINS_csf = Me.PorcBaseCalculoCOFINS_csf
            data.PorcCOFINS_csf = Me.PorcCOFINS_csf
            data.DeduzirNfCOFINS_csf = Me.DeduzirNfCOFINS_csf
            data.PorcBaseCalculoCSLL_csf = Me.PorcBaseCalculoCSLL_csf
            data.PorcCSLL_csf = Me.PorcCSLL_csf
            data.DeduzirNfCSLL_csf = Me.DeduzirNfCSLL_csf
            ' UsrCad_csf and DataCad_csf are bound as VarChar 8 and DateTime in Parameters. Here
            ' they are copied as they stand, with no length or range check.
            data.UsrCad_csf = Me.UsrCad_csf
            data.DataCad_csf = Me.DataCad_csf
            ' AtInat_csf is a TinyInt parameter copied without a null test. TipoINSSAdicional_csf
            ' and TipoOperacao_csf are also TinyInt but are guarded, so the guard depends on each
            ' column, not on its type.
            data.AtInat_csf = Me.AtInat_csf

            ' Nullable columns follow one pattern. The info field is assigned only when the
            ' column has a value; otherwise it keeps the default of CodigoServicoFiscalInfo,
            ' and the typed getter is not read. The column name is a plain string the compiler
            ' does not check, so it must match the name in CodigoServicoFiscalColumnNames.
            If Not MyBase.IsColumnNull("NumCimpIRRF_csf") Then
                ' NumCimpIRRF_csf is the first of the NumCimp columns. Every NumCimp column read
                ' in this method is guarded in this way and bound as Int in Parameters: IRRF, PIS,
                ' COFINS, CSLL, INSS and ISS here, then CBS, IBSUF and IBSMun later.
                data.NumCimpIRRF_csf = Me.NumCimpIRRF_csf
            End If

            If Not MyBase.IsColumnNull("NumCimpPIS_csf") Then
                data.NumCimpPIS_csf = Me.NumCimpPIS_csf
            End If

            If Not MyBase.IsColumnNull("NumCimpCOFINS_csf") Then
                data.NumCimpCOFINS_csf = Me.NumCimpCOFINS_csf
            End If

            If Not MyBase.IsColumnNull("NumCimpCSLL_csf") Then
                data.NumCimpCSLL_csf = Me.NumCimpCSLL_csf
            End If

            ' Each guarded block reads and writes only its own column and field, so the blocks do
            ' not depend on one another's order. That is why the INSS guard can sit apart from the
            ' INSS percentages copied above.
            If Not MyBase.IsColumnNull("NumCimpINSS_csf") Then
                data.NumCimpINSS_csf = Me.NumCimpINSS_csf
            End If

            ' ISS gets the same base, rate and flag fields as the other taxes, but they come after
            ' the first five NumCimp guards. So NumCimpISS_csf is tested just after them rather
            ' than with the rest of that group.
            data.PorcBaseCalculoISS_csf = Me.PorcBaseCalculoISS_csf
            data.PorcISS_csf = Me.PorcISS_csf
            data.DeduzirNfISS_csf = Me.DeduzirNfISS_csf

            If Not MyBase.IsColumnNull("NumCimpISS_csf") Then
                data.NumCimpISS_csf = Me.NumCimpISS_csf
            End If

            ' UsoPara_csf is another TinyInt column, copied without a guard.
            data.UsoPara_csf = Me.UsoPara_csf

            ' CodigoTtsr_csf is bound as VarChar 9. When the column is null, nothing is written
            ' here, so no empty string is placed in the info field.
            If Not MyBase.IsColumnNull("CodigoTtsr_csf") Then
                data.CodigoTtsr_csf = Me.CodigoTtsr_csf
            End If

            ' The INSSAdicional percentages and flag follow the same unguarded pattern as the
            ' other taxes. Its TipoINSSAdicional_csf, just below, is guarded.
            data.PorcBaseCalculoINSSAdicional_csf = Me.PorcBaseCalculoINSSAdicional_csf
            data.PorcINSSAdicional_csf = Me.PorcINSSAdicional_csf
            data.DeduzirNfINSSAdicional_csf = Me.DeduzirNfINSSAdicional_csf

            If Not MyBase.IsColumnNull("TipoINSSAdicional_csf") Then
                data.TipoINSSAdicional_csf = Me.TipoINSSAdicional_csf
            End If

            ' CodigoCsrf_csf and CodigoTnrr_csf are both bound as VarChar 5.
            If Not MyBase.IsColumnNull("CodigoCsrf_csf") Then
                data.CodigoCsrf_csf = Me.CodigoCsrf_csf
            End If

            ' Next come the guarded Cap columns for ISS, IRRF, PIS, COFINS, CSLL and INSS, each
            ' bound as VarChar 30. Here ISS comes first, unlike in the NumCimp sequence. This has
            ' no effect, because each block stands alone.
            If Not MyBase.IsColumnNull("CapISS_csf") Then
                data.CapISS_csf = Me.CapISS_csf
            End If

            If Not MyBase.IsColumnNull("CapIRRF_csf") Then
                data.CapIRRF_csf = Me.CapIRRF_csf
            End If

            If Not MyBase.IsColumnNull("CapPIS_csf") Then
                data.CapPIS_csf = Me.CapPIS_csf
            End If

            If Not MyBase.IsColumnNull("CapCOFINS_csf") Then
                data.CapCOFINS_csf = Me.CapCOFINS_csf
            End If

            If Not MyBase.IsColumnNull("CapCSLL_csf") Then
                data.CapCSLL_csf = Me.CapCSLL_csf
            End If

            If Not MyBase.IsColumnNull("CapINSS_csf") Then
                data.CapINSS_csf = Me.CapINSS_csf
            End If

            If Not MyBase.IsColumnNull("CodigoTnrr_csf") Then
                data.CodigoTnrr_csf = Me.CodigoTnrr_csf
            End If

            ' CodigoNbs_csf shares the VarChar 9 width of CodigoTtsr_csf.
            If Not MyBase.IsColumnNull("CodigoNbs_csf") Then
                data.CodigoNbs_csf = Me.CodigoNbs_csf
            End If

            ' NumSTCBSIBS_csf and NumClassTrib_csf open the CBS and IBS columns.
            ' NumSTCBSIBSReg_csf and NumClassTribReg_csf further down pair with them; they are
            ' guarded the same way and also bound as Int.
            If Not MyBase.IsColumnNull("NumSTCBSIBS_csf") Then
                data.NumSTCBSIBS_csf = Me.NumSTCBSIBS_csf
            End If

            If Not MyBase.IsColumnNull("NumClassTrib_csf") Then
                data.NumClassTrib_csf = Me.NumClassTrib_csf
            End If

            ' CBS, IBSUF and IBSMun each get a NumCimp column (Int) here and a Cap column (VarChar
            ' 30) just after. Both follow the same guarded pattern as the older taxes.
            If Not MyBase.IsColumnNull("NumCimpCBS_csf") Then
                data.NumCimpCBS_csf = Me.NumCimpCBS_csf
            End If

            If Not MyBase.IsColumnNull("NumCimpIBSUF_csf") Then
                data.NumCimpIBSUF_csf = Me.NumCimpIBSUF_csf
            End If

            If Not MyBase.IsColumnNull("NumCimpIBSMun_csf") Then
                data.NumCimpIBSMun_csf = Me.NumCimpIBSMun_csf
            End If

            If Not MyBase.IsColumnNull("CapCBS_csf") Then
                data.CapCBS_csf = Me.CapCBS_csf
            End If

            If Not MyBase.IsColumnNull("CapIBSUF_csf") Then
                data.CapIBSUF_csf = Me.CapIBSUF_csf
            End If

            If Not MyBase.IsColumnNull("CapIBSMun_csf") Then
                data.CapIBSMun_csf = Me.CapIBSMun_csf
            End If

            ' The two reduction percentages are the only CBS and IBS columns copied without a
            ' guard. Their parameters pass 15 as the fourth argument, where every other adDouble
            ' parameter passes 6.
            data.PorcentReducaoCBS_csf = Me.PorcentReducaoCBS_csf
            data.PorcentReducaoIBS_csf = Me.PorcentReducaoIBS_csf

            ' CodigoTctn_csf and CodigoTiop_csf are both bound as VarChar 6.
            If Not MyBase.IsColumnNull("CodigoTctn_csf") Then
                data.CodigoTctn_csf = Me.CodigoTctn_csf
            End If

            If Not MyBase.IsColumnNull("NumSTCBSIBSReg_csf") Then
                data.NumSTCBSIBSReg_csf = Me.NumSTCBSIBSReg_csf
            End If

            If Not MyBase.IsColumnNull("NumClassTribReg_csf") Then
                data.NumClassTribReg_csf = Me.NumClassTribReg_csf
            End If

            If Not MyBase.IsColumnNull("CodigoTiop_csf") Then
                data.CodigoTiop_csf = Me.CodigoTiop_csf
            End If

            ' TipoOperacao_csf is the last column copied. It is a guarded TinyInt, like
            ' TipoINSSAdicional_csf.
            If Not MyBase.IsColumnNull("TipoOperacao_csf") Then
                data.TipoOperacao_csf = Me.TipoOperacao_csf
            End If

        End If

        ' The method always returns the object created at the top, never Nothing. If the EOF/BOF
        ' test failed, every field keeps its CodigoServicoFiscalInfo default. Nothing in the
        ' result shows whether a row was read, so a caller that needs to know must check the
        ' recordset position itself.
        Return data

    End Function

#End Region

#Region "Parameters"

    ''' <summary>
    ''' ComVisible(False) keeps this nested class off the COM surface, while the column-name class
    ''' below carries ComClass. Every Shared property calls UAUADODBUtil.CriaADODBAParameter on each
    ''' read, so reading a property twice makes two calls. Each parameter name is "@" followed by
    ''' the column name. The second argument is a System.Data.SqlDbType for most columns and
    ''' UAUADODB.DataTypeEnum.adDouble for the percentages, which also pass a fourth argument.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Parameters declared with SqlDbType pass 0 as the third argument unless they are VarChar,
        ''' which pass their length. Int, Bit, TinyInt and DateTime all use 0.
        ''' </summary>
        Public Shared ReadOnly Property Num_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_csf() As UAUADODB.Parameter
            Get
                ' At 500, Descr_csf is the widest VarChar here; the others are 5, 6, 8, 9 or 30.
                ' If a column's width changes in the database, the matching number here must
                ' change with it.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_csf", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoIRRF_csf() As UAUADODB.Parameter
            Get
                ' CType(6, Short) passes the fourth argument as a Short instead of the Integer
                ' type an unadorned literal would have. Every percentage parameter passes 18 and 6
                ' except the two reduction percentages near the end, which pass 18 and 15.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoIRRF_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcIRRF_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIRRF_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfIRRF_csf() As UAUADODB.Parameter
            Get
                ' Bit is used for all the DeduzirNf flags and for ReterINSSMenorQueMinimo_csf,
                ' always with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfIRRF_csf", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ReterINSSMenorQueMinimo_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ReterINSSMenorQueMinimo_csf", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoINSS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoINSS_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcINSS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcINSS_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfINSS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfINSS_csf", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoPIS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoPIS_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcPIS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcPIS_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfPIS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfPIS_csf", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoCOFINS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoCOFINS_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcCOFINS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCOFINS_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfCOFINS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfCOFINS_csf", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoCSLL_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoCSLL_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcCSLL_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCSLL_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfCSLL_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfCSLL_csf", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_csf() As UAUADODB.Parameter
            Get
                ' UsrCad_csf is bound as VarChar 8, the only column of that width here.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_csf", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_csf() As UAUADODB.Parameter
            Get
                ' DataCad_csf is the only DateTime parameter here, passed with size 0 like the
                ' other fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_csf", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_csf() As UAUADODB.Parameter
            Get
                ' AtInat_csf is a TinyInt, which in SQL Server holds 0 to 255. For example, 255
                ' fits but 256 does not.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_csf", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpIRRF_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIRRF_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpPIS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpPIS_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpCOFINS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCOFINS_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpCSLL_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCSLL_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpINSS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpINSS_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoISS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoISS_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcISS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcISS_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfISS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfISS_csf", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpISS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpISS_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsoPara_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsoPara_csf", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoTtsr_csf() As UAUADODB.Parameter
            Get
                ' CodigoTtsr_csf is VarChar 9, the same width as CodigoNbs_csf further down.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoTtsr_csf", System.Data.SqlDbType.VarChar, 9)
            End Get
        End Property

        Public Shared ReadOnly Property PorcBaseCalculoINSSAdicional_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoINSSAdicional_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcINSSAdicional_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcINSSAdicional_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(6, Short))
            End Get
        End Property

        Public Shared ReadOnly Property DeduzirNfINSSAdicional_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfINSSAdicional_csf", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoINSSAdicional_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoINSSAdicional_csf", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoCsrf_csf() As UAUADODB.Parameter
            Get
                ' CodigoCsrf_csf is VarChar 5, the same width as CodigoTnrr_csf.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoCsrf_csf", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CapISS_csf() As UAUADODB.Parameter
            Get
                ' All nine Cap parameters use VarChar 30: ISS, IRRF, PIS, COFINS, CSLL, INSS, CBS,
                ' IBSUF and IBSMun. Changing one width usually means reviewing all of them.
                Return UAUADODBUtil.CriaADODBAParameter("@CapISS_csf", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapIRRF_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapIRRF_csf", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapPIS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapPIS_csf", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapCOFINS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCOFINS_csf", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapCSLL_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCSLL_csf", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapINSS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapINSS_csf", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoTnrr_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoTnrr_csf", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoNbs_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoNbs_csf", System.Data.SqlDbType.VarChar, 9)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTCBSIBS_csf() As UAUADODB.Parameter
            Get
                ' NumSTCBSIBS_csf and NumClassTrib_csf are Int, like their Reg counterparts
                ' further down.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTCBSIBS_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumClassTrib_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumClassTrib_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpCBS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCBS_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpIBSUF_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIBSUF_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCimpIBSMun_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIBSMun_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapCBS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCBS_csf", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapIBSUF_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapIBSUF_csf", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapIBSMun_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapIBSMun_csf", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property PorcentReducaoCBS_csf() As UAUADODB.Parameter
            Get
                ' Both reduction percentages pass CType(15, Short) where every other adDouble here
                ' passes 6. This is the one place the percentage parameters differ from one
                ' another.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoCBS_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(15, Short))
            End Get
        End Property

        Public Shared ReadOnly Property PorcentReducaoIBS_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoIBS_csf", UAUADODB.DataTypeEnum.adDouble, 18, CType(15, Short))
            End Get
        End Property

        Public Shared ReadOnly Property CodigoTctn_csf() As UAUADODB.Parameter
            Get
                ' CodigoTctn_csf and CodigoTiop_csf are both VarChar 6.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoTctn_csf", System.Data.SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTCBSIBSReg_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTCBSIBSReg_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumClassTribReg_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumClassTribReg_csf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoTiop_csf() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoTiop_csf", System.Data.SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property TipoOperacao_csf() As UAUADODB.Parameter
            Get
                ' TipoOperacao_csf is a TinyInt with size 0, like AtInat_csf, UsoPara_csf and
                ' TipoINSSAdicional_csf.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOperacao_csf", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"

    <Microsoft.VisualBasic.ComClass()> _
    Partial Public Class CodigoServicoFiscalColumnNames

        ''' <summary>
        ''' Each property returns its own name as a literal string. Unlike Parameters, these are
        ''' instance properties, so a caller must create a CodigoServicoFiscalColumnNames to read
        ''' them; the ComClass attribute exposes them to COM clients. Renaming a column means
        ''' changing, together, the property here, its literal, the "@" name in Parameters and any
        ''' IsColumnNull literal in GetInfoData.
        ''' </summary>
        Public ReadOnly Property Num_csf() As String
            Get
                Return "Num_csf"
            End Get
        End Property

        Public ReadOnly Property Descr_csf() As String
            Get
                Return "Descr_csf"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoIRRF_csf() As String
            Get
                Return "PorcBaseCalculoIRRF_csf"
            End Get
        End Property

        Public ReadOnly Property PorcIRRF_csf() As String
            Get
                Return "PorcIRRF_csf"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfIRRF_csf() As String
            Get
                Return "DeduzirNfIRRF_csf"
            End Get
        End Property

        Public ReadOnly Property ReterINSSMenorQueMinimo_csf() As String
            Get
                Return "ReterINSSMenorQueMinimo_csf"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSS_csf() As String
            Get
                Return "PorcBaseCalculoINSS_csf"
            End Get
        End Property

        Public ReadOnly Property PorcINSS_csf() As String
            Get
                Return "PorcINSS_csf"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSS_csf() As String
            Get
                Return "DeduzirNfINSS_csf"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoPIS_csf() As String
            Get
                Return "PorcBaseCalculoPIS_csf"
            End Get
        End Property

        Public ReadOnly Property PorcPIS_csf() As String
            Get
                Return "PorcPIS_csf"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfPIS_csf() As String
            Get
                Return "DeduzirNfPIS_csf"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCOFINS_csf() As String
            Get
                Return "PorcBaseCalculoCOFINS_csf"
            End Get
        End Property

        Public ReadOnly Property PorcCOFINS_csf() As String
            Get
                Return "PorcCOFINS_csf"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCOFINS_csf() As String
            Get
                Return "DeduzirNfCOFINS_csf"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCSLL_csf() As String
            Get
                Return "PorcBaseCalculoCSLL_csf"
            End Get
        End Property

        Public ReadOnly Property PorcCSLL_csf() As String
            Get
                Return "PorcCSLL_csf"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCSLL_csf() As String
            Get
                Return "DeduzirNfCSLL_csf"
            End Get
        End Property

        Public ReadOnly Property UsrCad_csf() As String
            Get
                Return "UsrCad_csf"
            End Get
        End Property

        Public ReadOnly Property DataCad_csf() As String
            Get
                Return "DataCad_csf"
            End Get
        End Property

        Public ReadOnly Property AtInat_csf() As String
            Get
                Return "AtInat_csf"
            End Get
        End Property

        ''' <summary>
        ''' The NumCimp names match the literals that GetInfoData passes to IsColumnNull for the
        ''' same columns.
        ''' </summary>
        Public ReadOnly Property NumCimpIRRF_csf() As String
            Get
                Return "NumCimpIRRF_csf"
            End Get
        End Property

        Public ReadOnly Property NumCimpPIS_csf() As String
            Get
                Return "NumCimpPIS_csf"
            End Get
        End Property

        Public ReadOnly Property NumCimpCOFINS_csf() As String
            Get
                Return "NumCimpCOFINS_csf"
            End Get
        End Property

        Public ReadOnly Property NumCimpCSLL_csf() As String
            Get
                Return "NumCimpCSLL_csf"
            End Get
        End Property

        Public ReadOnly Property NumCimpINSS_csf() As String
            Get
                Return "NumCimpINSS_csf"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoISS_csf() As String
            Get
                Return "PorcBaseCalculoISS_csf"
            End Get
        End Property

        Public ReadOnly Property PorcISS_csf() As String
            Get
                Return "PorcISS_csf"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfISS_csf() As String
            Get
                Return "DeduzirNfISS_csf"
            End Get
        End Property

        Public ReadOnly Property NumCimpISS_csf() As String
            Get
                Return "NumCimpISS_csf"
            End Get
        End Property

        Public ReadOnly Property UsoPara_csf() As String
            Get
                Return "UsoPara_csf"
            End Get
        End Property

        Public ReadOnly Property CodigoTtsr_csf() As String
            Get
                Return "CodigoTtsr_csf"
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSSAdicional_csf() As String
            Get
                Return "PorcBaseCalculoINSSAdicional_csf"
            End Get
        End Property

        Public ReadOnly Property PorcINSSAdicional_csf() As String
            Get
                Return "PorcINSSAdicional_csf"
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSSAdicional_csf() As String
            Get
                Return "DeduzirNfINSSAdicional_csf"
            End Get
        End Property

        Public ReadOnly Property TipoINSSAdicional_csf() As String
            Get
                Return "TipoINSSAdicional_csf"
            End Get
        End Property

        Public ReadOnly Property CodigoCsrf_csf() As String
            Get
                Return "CodigoCsrf_csf"
            End Get
        End Property

        Public ReadOnly Property CapISS_csf() As String
            Get
                Return "CapISS_csf"
            End Get
        End Property

        Public ReadOnly Property CapIRRF_csf() As String
            Get
                Return "CapIRRF_csf"
            End Get
        End Property

        Public ReadOnly Property CapPIS_csf() As String
            Get
                Return "CapPIS_csf"
            End Get
        End Property

        Public ReadOnly Property CapCOFINS_csf() As String
            Get
                Return "CapCOFINS_csf"
            End Get
        End Property

        Public ReadOnly Property CapCSLL_csf() As String
            Get
                Return "CapCSLL_csf"
            End Get
        End Property

        Public ReadOnly Property CapINSS_csf() As String
            Get
                Return "CapINSS_csf"
            End Get
        End Property

        Public ReadOnly Property CodigoTnrr_csf() As String
            Get
                Return "CodigoTnrr_csf"
            End Get
        End Property

        Public ReadOnly Property CodigoNbs_csf() As String
            Get
                Return "CodigoNbs_csf"
            End Get
        End Property

        Public ReadOnly Property NumSTCBSIBS_csf() As String
            Get
                Return "NumSTCBSIBS_csf"
            End Get
        End Property

        Public ReadOnly Property NumClassTrib_csf() As String
            Get
                Return "NumClassTrib_csf"
            End Get
        End Property

        Public ReadOnly Property NumCimpCBS_csf() As String
            Get
                Return "NumCimpCBS_csf"
            End Get
        End Property

        Public ReadOnly Property NumCimpIBSUF_csf() As String
            Get
                Return "NumCimpIBSUF_csf"
            End Get
        End Property

        Public ReadOnly Property NumCimpIBSMun_csf() As String
            Get
                Return "NumCimpIBSMun_csf"
            End Get
        End Property

        Public ReadOnly Property CapCBS_csf() As String
            Get
                Return "CapCBS_csf"
            End Get
        End Property

        Public ReadOnly Property CapIBSUF_csf() As String
            Get
                Return "CapIBSUF_csf"
            End Get
        End Property

        Public ReadOnly Property CapIBSMun_csf() As String
            Get
                Return "CapIBSMun_csf"
            End Get
        End Property

        ''' <summary>
        ''' The two reduction-percentage names are the columns GetInfoData copies without a null
        ''' test in the CBS and IBS group.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoCBS_csf() As String
            Get
                Return "PorcentReducaoCBS_csf"
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoIBS_csf() As String
            Get
                Return "PorcentReducaoIBS_csf"
            End Get
        End Property

        Public ReadOnly Property CodigoTctn_csf() As String
            Get
                Return "CodigoTctn_csf"
            End Get
        End Property

        Public ReadOnly Property NumSTCBSIBSReg_csf() As String
            Get
                Return "NumSTCBSIBSReg_csf"
            End Get
        End Property

        Public ReadOnly Property NumClassTribReg_csf() As String
            Get
                Return "NumClassTribReg_csf"
            End Get
        End Property

        ''' <summary>
        ''' CodigoTiop_csf returns the same string that GetInfoData passes to IsColumnNull before
        ''' copying that column.
        ''' </summary>
        Public ReadOnly Property CodigoTiop_csf() As String
            Get
                Return "CodigoTiop_csf"
            End Get
        End Property

    End Class

#End Region
End Class
