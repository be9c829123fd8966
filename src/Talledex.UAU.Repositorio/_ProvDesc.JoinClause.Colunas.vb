''' <summary>
''' The column conditions of a ProvDesc join that the business components read from the join
''' itself (Joins("alias").Column), each made once through the tear-off and kept by the clause.
''' </summary>
Partial Public MustInherit Class _ProvDesc

    Partial Public Class JoinClause

        ''' <summary>
        ''' The first read stores what TearOff.Natureza_PD returns. Later reads on this JoinClause
        ''' return that stored object without going back to the tear-off, so changes made to it
        ''' through one read are seen by the next.
        ''' </summary>
        Public ReadOnly Property Natureza_PD() As JoinCondition
            Get
                ' If the tear-off returns Nothing, the field stays Nothing, so the next read asks
                ' the tear-off again.
                If Me._Natureza_PD_J Is Nothing Then
                    Me._Natureza_PD_J = TearOff.Natureza_PD
                End If
                Return Me._Natureza_PD_J
            End Get
        End Property
        Public ReadOnly Property NumProcINSS_PD() As JoinCondition
            Get
                If Me._NumProcINSS_PD_J Is Nothing Then
                    Me._NumProcINSS_PD_J = TearOff.NumProcINSS_PD
                End If
                Return Me._NumProcINSS_PD_J
            End Get
        End Property
        Public ReadOnly Property NumProcIRRF_PD() As JoinCondition
            Get
                If Me._NumProcIRRF_PD_J Is Nothing Then
                    Me._NumProcIRRF_PD_J = TearOff.NumProcIRRF_PD
                End If
                Return Me._NumProcIRRF_PD_J
            End Get
        End Property
        ''' <summary>
        ''' Each property touches only its own field, so the first read of NumProcFGTS_PD creates no
        ''' conditions for the other columns.
        ''' </summary>
        Public ReadOnly Property NumProcFGTS_PD() As JoinCondition
            Get
                If Me._NumProcFGTS_PD_J Is Nothing Then
                    Me._NumProcFGTS_PD_J = TearOff.NumProcFGTS_PD
                End If
                Return Me._NumProcFGTS_PD_J
            End Get
        End Property
        Public ReadOnly Property CodTv_PD() As JoinCondition
            Get
                If Me._CodTv_PD_J Is Nothing Then
                    Me._CodTv_PD_J = TearOff.CodTv_PD
                End If
                Return Me._CodTv_PD_J
            End Get
        End Property
        Public ReadOnly Property CodPesFav_PD() As JoinCondition
            Get
                If Me._CodPesFav_PD_J Is Nothing Then
                    Me._CodPesFav_PD_J = TearOff.CodPesFav_PD
                End If
                Return Me._CodPesFav_PD_J
            End Get
        End Property
        ''' <summary>
        ''' The INSS, IRRF and FGTS variants of a column are cached in separate fields, so reading
        ''' one never fills another.
        ''' </summary>
        Public ReadOnly Property CodIncINSS_PD() As JoinCondition
            Get
                If Me._CodIncINSS_PD_J Is Nothing Then
                    Me._CodIncINSS_PD_J = TearOff.CodIncINSS_PD
                End If
                Return Me._CodIncINSS_PD_J
            End Get
        End Property
        Public ReadOnly Property CodIncIRRF_PD() As JoinCondition
            Get
                If Me._CodIncIRRF_PD_J Is Nothing Then
                    Me._CodIncIRRF_PD_J = TearOff.CodIncIRRF_PD
                End If
                Return Me._CodIncIRRF_PD_J
            End Get
        End Property
        Public ReadOnly Property CodIncFGTS_PD() As JoinCondition
            Get
                If Me._CodIncFGTS_PD_J Is Nothing Then
                    Me._CodIncFGTS_PD_J = TearOff.CodIncFGTS_PD
                End If
                Return Me._CodIncFGTS_PD_J
            End Get
        End Property
        ''' <summary>
        ''' Cap_PD and CapEstorno_PD are independent of each other, and each has its own cache
        ''' field.
        ''' </summary>
        Public ReadOnly Property Cap_PD() As JoinCondition
            Get
                If Me._Cap_PD_J Is Nothing Then
                    Me._Cap_PD_J = TearOff.Cap_PD
                End If
                Return Me._Cap_PD_J
            End Get
        End Property
        Public ReadOnly Property CapEstorno_PD() As JoinCondition
            Get
                If Me._CapEstorno_PD_J Is Nothing Then
                    Me._CapEstorno_PD_J = TearOff.CapEstorno_PD
                End If
                Return Me._CapEstorno_PD_J
            End Get
        End Property
        ''' <summary>
        ''' There is one cache per property, and all start as Nothing. They last as long as this
        ''' JoinClause instance and hold references to the conditions the tear-off returned.
        ''' </summary>
        Private _Natureza_PD_J As JoinCondition = Nothing
        Private _NumProcINSS_PD_J As JoinCondition = Nothing
        Private _NumProcIRRF_PD_J As JoinCondition = Nothing
        Private _NumProcFGTS_PD_J As JoinCondition = Nothing
        Private _CodTv_PD_J As JoinCondition = Nothing
        Private _CodPesFav_PD_J As JoinCondition = Nothing
        Private _CodIncINSS_PD_J As JoinCondition = Nothing
        Private _CodIncIRRF_PD_J As JoinCondition = Nothing
        Private _CodIncFGTS_PD_J As JoinCondition = Nothing
        Private _Cap_PD_J As JoinCondition = Nothing
        Private _CapEstorno_PD_J As JoinCondition = Nothing

    End Class

End Class
