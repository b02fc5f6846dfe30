' Declares two nested value types that the form uses as plain records. One describes a playlist
' song: its ids, up to two audio tracks with bit rate, byte length and seconds, a MIDI file, loop
' and pause settings, and descriptive tags. It also holds three numbered sets of cover, automation
' and device-type settings, and click values. The other describes a MIDI marker with its channel,
' module, code and three time or position values.
Imports System.Data.SQLite

Partial Class FormMainMidi
    Inherits Form

    ''' <summary>
    ''' As a Structure, a BlockSong is copied whole when it is assigned or passed by value, so
    ''' editing a copy leaves the original record unchanged.
    ''' </summary>
    Structure BlockSong
        '----------------------------------------------------------------------------------------- POSIZIONE ASSOLUTA IN TABELLA 
        Public idPLIST As String
        Public idSong As String
        Public SongName As String
        Public Audio1 As String
        Public Audio1FileName As String
        '---------------------------------------------------------------------------------------------Posizione Audio1 in DataGrid 
        Public BitRateSong1 As Integer
        Public NbytesLengthSong1 As Double
        Public NsecTimeSong1 As Integer
        '---------------------------------------------------------------------------------------------Posizione Audio2 in DataGrid
        Public Audio2 As Integer
        Public Audio2FileName As String
        Public BitRateSong2 As Integer
        Public NbytesLengthSong2 As Double
        Public NsecTimeSong2 As Integer
        Public Midi As Integer
        Public MidiFileName As String
        Public Loop_ As Integer
        Public NLoop As Integer
        Public ContinueNextSong As Integer
        Public NsecPause As Integer
        Public Author As String
        Public Genre As String
        Public Album As String
        Public CoverPage As String

        ''' <summary>
        ''' Each of these three groups is numbered 1 to 3, so code that handles one group has to
        ''' handle the same index in the other two.
        ''' </summary>
        Public CoverPage1Visible As Boolean
        Public CoverPage2Visible As Boolean
        Public CoverPage3Visible As Boolean

        Public SongSequence As Integer

        Public AutomationManual1 As Boolean
        Public AutomationManual2 As Boolean
        Public AutomationManual3 As Boolean

        Public TypeDevice1 As String
        Public TypeDevice2 As String
        Public TypeDevice3 As String

        'click informations
        Public PrimarySample As Integer
        Public AccentSample As Integer
        Public NumBeat As Integer
        Public DenBeat As Integer
        Public BPM As Integer

    End Structure

    ''' <summary>
    ''' blkMIDI is also a value type, and its three Double fields can hold fractional times and
    ''' positions.
    ''' </summary>
    Public Structure blkMIDI
        Public idMidi As Integer
        Public NameMark As String
        Public ChannelNumber As Short
        Public ModuleName As String
        Public ModuleSequence As Boolean
        Public MidiCode As String
        Public TimeFromStart As Double
        Public X_marker As Double
        Public posFloat As Double
    End Structure


End Class
