''' <summary>
''' Holds one channel's gain, mute, phase and input-routing state and passes each change to
''' Communication.Sync, tagged with the channel number set by InitMe. A setter stores a value only
''' when it differs from the current one. It syncs only while SetPoperty_DoNotRaiseEvent and
''' Communication.DoNotExecuteControlsDuringLoad are both False, so values can be loaded without
''' being sent. Until InitMe runs, every sync carries channel 0.
''' </summary>
Public Class Class_Channel

    Dim Channel As Long
    ''' <summary>
    ''' These are the inclusive limits the GainValue setter checks, and they can be changed per
    ''' instance.
    ''' </summary>
    Public TrackBar_Gain_Maximum As Integer = 150
    Public TrackBar_Gain_Minimum As Integer = -150

    Dim Input_Routing_Value As FilterRoutines.eInput_Routing
    Dim TrackBar_Gain_Value As Integer
    Dim Mute_Checked As Boolean
    Dim Phase_Checked As Boolean


    Property GainValue As Single
        Get
            GainValue = Me.TrackBar_Gain_Value
        End Get
        Set(value As Single)
            If Not Me.TrackBar_Gain_Value = value Then
                ' Out-of-range values are dropped silently. CInt rounds accepted values half to
                ' even, so 149.6 becomes 150 and 2.5 becomes 2, while 150.4 is rejected.
                If value >= Me.TrackBar_Gain_Minimum And value <= Me.TrackBar_Gain_Maximum Then

                    Me.TrackBar_Gain_Value = CInt(value)

                    If SetPoperty_DoNotRaiseEvent = False And Communication.DoNotExecuteControlsDuringLoad = False Then
                        Communication.Sync(Communication.Element.ChannelGain, Me.Channel, GP.eParamChGaindB)
                    End If

                End If
            End If
        End Set
    End Property

    Property MuteValue As Boolean
        Get
            MuteValue = Me.Mute_Checked
        End Get
        Set(value As Boolean)
            If Not Me.Mute_Checked = value Then
                Me.Mute_Checked = value


                If SetPoperty_DoNotRaiseEvent = False And Communication.DoNotExecuteControlsDuringLoad = False Then
                    Communication.Sync(Communication.Element.ChannelMute, Me.Channel, GP.eParamChMuteOnOff)
                End If
            End If
        End Set
    End Property


    Property RoutingValue As FilterRoutines.eInput_Routing
        Get
            RoutingValue = Me.Input_Routing_Value
        End Get
        Set(value As FilterRoutines.eInput_Routing)
            If Not Me.Input_Routing_Value = value Then
                Me.Input_Routing_Value = value
                Execute_Input_Routing(value)
            End If
        End Set
    End Property

    Sub Execute_Input_Routing(Routing As FilterRoutines.eInput_Routing)
        If SetPoperty_DoNotRaiseEvent = False And Communication.DoNotExecuteControlsDuringLoad = False Then
            ' The target entry's RoutingValue setter calls back here at most once, because on that
            ' pass the value already matches and the setter stops.
            SeuerElemente.ArrayChannel(CInt(Communication.GlobalChNr)).RoutingValue = Routing
            Communication.Sync(Communication.Element.Input_Routing, Me.Channel, GP._eNothing)
        End If
    End Sub
    Property PhaseValue As Boolean
        Get
            PhaseValue = Me.Phase_Checked
        End Get
        Set(value As Boolean)
            If Not Me.Phase_Checked = value Then
                Me.Phase_Checked = value

                If SetPoperty_DoNotRaiseEvent = False And Communication.DoNotExecuteControlsDuringLoad = False Then
                    Communication.Sync(Communication.Element.ChannelPhase, Me.Channel, GP.eParamChPhase)
                End If
            End If
        End Set
    End Property

    'Init Me
    Sub InitMe(ChNr)

        ' ChNr is untyped, so it is converted to Long here.
        Me.Channel = ChNr


    End Sub


End Class
