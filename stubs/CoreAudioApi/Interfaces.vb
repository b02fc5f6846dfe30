' Stands in for CoreAudioApi.Interfaces, the endpoint interfaces that the CoreAudioApi classes wrap.
Namespace Interfaces
    Public Interface IAudioMeterInformation
        ReadOnly Property PeakValues(ByVal index As Integer) As Single
    End Interface
End Namespace
