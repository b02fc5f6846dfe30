' Stands in for CoreAudioApi, the wrapper of the Windows audio endpoint API: the default output device,
' its peak meter and its volume. This device plays nothing, so every peak it meters is silence (0).
Imports CoreAudioApi.Interfaces

Public Enum EDataFlow
    eRender
    eCapture
    eAll
End Enum

Public Enum ERole
    eConsole
    eMultimedia
    eCommunications
End Enum

Public Delegate Sub AudioEndpointVolumeNotificationDelegate(ByVal data As AudioVolumeNotificationData)

Public Class MMDeviceEnumerator
    ' There is one device: the silent one.
    Public Function GetDefaultAudioEndpoint(ByVal dataFlow As EDataFlow, ByVal role As ERole) As MMDevice
        Return New MMDevice
    End Function
End Class

Public Class MMDevice
    Public ReadOnly Property AudioMeterInformation As New AudioMeterInformation
    Public ReadOnly Property AudioEndpointVolume As New AudioEndpointVolume
End Class

Public Class AudioMeterInformation
    Implements IAudioMeterInformation

    ' Peak of channel index (0 left, 1 right), 0 to 1.
    Public ReadOnly Property PeakValues(ByVal index As Integer) As Single Implements IAudioMeterInformation.PeakValues
        Get
            Return 0
        End Get
    End Property
End Class

Public Class AudioEndpointVolume
    Private level As Single = 1

    Public Event OnVolumeNotification As AudioEndpointVolumeNotificationDelegate

    ' Master volume, 0 to 1; a change is told to OnVolumeNotification.
    Public Property MasterVolumeLevelScalar As Single
        Get
            Return level
        End Get
        Set(ByVal value As Single)
            level = value
            RaiseEvent OnVolumeNotification(New AudioVolumeNotificationData(value))
        End Set
    End Property
End Class

Public Class AudioVolumeNotificationData
    Public ReadOnly Property MasterVolume As Single

    Public Sub New(ByVal masterVolume As Single)
        Me.MasterVolume = masterVolume
    End Sub
End Class
