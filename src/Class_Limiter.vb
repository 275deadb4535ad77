''' <summary>
''' One channel's limiter. The sliders of PU_Limiter work on the _integer properties, which are
''' indices into the tables of PU_Limiter. The _dB, _ms and _Hz properties are the same settings as
''' table values, as stored in S_Limiter.
''' </summary>
Public Class Class_Limiter

    Private ChannelNr As Long
    Public Threshold_Minimum As Integer
    Public Threshold_Maximum As Integer
    ''' <summary>
    ''' Thresh15dB or Thresh21dB of PU_Limiter, chosen by SetMaxThreshold.
    ''' </summary>
    Private Threshold_Table As Single()

    Private LimiterOnOff_Checked As Boolean
    Private Threshold_Index As Integer
    Private Attack_Index As Integer
    Private Release_Index As Integer
    Private LimitFc_Index As Integer

    Public Sub New()
        ' The threshold slider uses the 15 dB table, so that is also the starting limit here.
        SetMaxThreshold(15)
    End Sub

    Public Property LimiterOnOffChecked As Boolean
        Get
            Return LimiterOnOff_Checked
        End Get
        Set(value As Boolean)
            If Not LimiterOnOff_Checked = value Then
                LimiterOnOff_Checked = value
                If Not FilterRoutines.SetPoperty_DoNotRaiseEvent And Not Communication.DoNotExecuteControlsDuringLoad Then
                    Communication.Sync(Communication.Element.Limiter, ChannelNr, Communication.GP.eParamLimiterOnOff)
                End If
            End If
        End Set
    End Property

#Region "Slider positions"

    Public Property Threshold_integer As Integer
        Get
            Return Threshold_Index
        End Get
        Set(value As Integer)
            If Not Threshold_Index = value Then
                Threshold_Index = value
                If Not FilterRoutines.SetPoperty_DoNotRaiseEvent And Not Communication.DoNotExecuteControlsDuringLoad Then
                    Communication.Sync(Communication.Element.Limiter, ChannelNr, Communication.GP.eParamLimiterThreshold)
                End If
            End If
        End Set
    End Property

    Public Property Attack_integer As Integer
        Get
            Return Attack_Index
        End Get
        Set(value As Integer)
            If Not Attack_Index = value Then
                Attack_Index = value
                If Not FilterRoutines.SetPoperty_DoNotRaiseEvent And Not Communication.DoNotExecuteControlsDuringLoad Then
                    Communication.Sync(Communication.Element.Limiter, ChannelNr, Communication.GP.eParamLimiterAttack)
                End If
            End If
        End Set
    End Property

    Public Property Release_integer As Integer
        Get
            Return Release_Index
        End Get
        Set(value As Integer)
            If Not Release_Index = value Then
                Release_Index = value
                If Not FilterRoutines.SetPoperty_DoNotRaiseEvent And Not Communication.DoNotExecuteControlsDuringLoad Then
                    Communication.Sync(Communication.Element.Limiter, ChannelNr, Communication.GP.eParamLimiterRelease)
                End If
            End If
        End Set
    End Property

    Public Property LimitFc_integer As Integer
        Get
            Return LimitFc_Index
        End Get
        Set(value As Integer)
            If Not LimitFc_Index = value Then
                LimitFc_Index = value
                If Not FilterRoutines.SetPoperty_DoNotRaiseEvent And Not Communication.DoNotExecuteControlsDuringLoad Then
                    Communication.Sync(Communication.Element.Limiter, ChannelNr, Communication.GP.eParamLimiterFc)
                End If
            End If
        End Set
    End Property

#End Region

#Region "Values"

    ' Each value is stored as the index of the first table entry that is at least the value, so
    ' a value between two entries is rounded up. A value above the table gives its last entry.

    Public Property Threshold_dB As Decimal
        Get
            Return CDec(Threshold_Table(Threshold_Index))
        End Get
        Set(value As Decimal)
            Threshold_integer = ValueToIndex(value, Threshold_Table, Threshold_Maximum)
        End Set
    End Property

    Public Property Attack_ms As Decimal
        Get
            Return CDec(PU_Limiter.Attack(Attack_Index))
        End Get
        Set(value As Decimal)
            Attack_integer = ValueToIndex(value, PU_Limiter.Attack, UBound(PU_Limiter.Attack))
        End Set
    End Property

    Public Property Release_ms As Decimal
        Get
            Return CDec(PU_Limiter.Release(Release_Index))
        End Get
        Set(value As Decimal)
            Release_integer = ValueToIndex(value, PU_Limiter.Release, UBound(PU_Limiter.Release))
        End Set
    End Property

    ''' <summary>
    ''' 0 means off (index 0).
    ''' </summary>
    Public Property LimitFc_Hz As Decimal
        Get
            Return CDec(PU_Limiter.LimitFc(LimitFc_Index))
        End Get
        Set(value As Decimal)
            LimitFc_integer = ValueToIndex(value, PU_Limiter.LimitFc, UBound(PU_Limiter.LimitFc))
        End Set
    End Property

    Private Function ValueToIndex(ByVal Value As Decimal, ByVal Table As Single(), ByVal MaxIndex As Integer) As Integer
        ' ConvertValueToIndex returns 0 for a value above every entry, which here must be the top.
        If Value > Table(MaxIndex) Then Return MaxIndex
        Return CInt(SeuerElemente.ConvertValueToIndex(Value, Table, MaxIndex))
    End Function

#End Region

    ''' <summary>
    ''' Chooses the 15 dB or the 21 dB threshold table (any value but 21 gives 15). A threshold
    ''' above the new maximum is lowered to it.
    ''' </summary>
    Public Sub SetMaxThreshold(ByVal dB As Byte)
        If dB = 21 Then
            Threshold_Table = PU_Limiter.Thresh21dB
        Else
            Threshold_Table = PU_Limiter.Thresh15dB
        End If
        Threshold_Minimum = 0
        Threshold_Maximum = UBound(Threshold_Table)
        If Threshold_Index > Threshold_Maximum Then Threshold_integer = Threshold_Maximum
    End Sub

    Public Sub InitMe(ByVal ChNr As Long)
        ' Must run before any setter sends, or syncs go out for channel 0.
        ChannelNr = ChNr
    End Sub

End Class
