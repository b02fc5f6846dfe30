-- The project database that the host main program makes and the three programs and library 002 read
-- and write: playlists, songs, the items of each song's devices, the recorded device sequences and
-- the recorded MIDI codes. Columns are the ones the code names.
-- Flags are INTEGER 0/1: the code reads them both into Boolean and into Integer fields, and
-- System.Data.SQLite returns a column declared BOOLEAN as Boolean (True would become -1 in an
-- Integer). File name columns hold "--" for "no file". Times are whole seconds (NsecTime*,
-- NsecPause) or tenths of a second (TimeFromStart); X_marker is the marker's pixel position.

CREATE TABLE plist (
    idPLIST    INTEGER PRIMARY KEY,
    PListName  TEXT NOT NULL DEFAULT ''
);

CREATE TABLE songs (
    id                 INTEGER PRIMARY KEY,
    idPLIST            INTEGER NOT NULL DEFAULT 0,
    idSong             INTEGER NOT NULL DEFAULT 0,
    SongName           TEXT NOT NULL DEFAULT '',
    Audio1             INTEGER NOT NULL DEFAULT 0,
    Audio1FileName     TEXT NOT NULL DEFAULT '--',
    BitRateSong1       INTEGER NOT NULL DEFAULT 0,
    NbytesLengthSong1  INTEGER NOT NULL DEFAULT 0,
    NsecTimeSong1      INTEGER NOT NULL DEFAULT 0,
    Audio2             INTEGER NOT NULL DEFAULT 0,
    Audio2FileName     TEXT NOT NULL DEFAULT '--',
    BitRateSong2       INTEGER NOT NULL DEFAULT 0,
    NbytesLengthSong2  INTEGER NOT NULL DEFAULT 0,
    NsecTimeSong2      INTEGER NOT NULL DEFAULT 0,
    Midi               INTEGER NOT NULL DEFAULT 0,
    MidiFileName       TEXT NOT NULL DEFAULT '--',
    Loop               INTEGER NOT NULL DEFAULT 0,
    NLoop              INTEGER NOT NULL DEFAULT 0,
    ContinueNextSong   INTEGER NOT NULL DEFAULT 0,
    NsecPause          INTEGER NOT NULL DEFAULT 0,
    Author             TEXT NOT NULL DEFAULT '',
    Genre              TEXT NOT NULL DEFAULT '',
    Album              TEXT NOT NULL DEFAULT '',
    CoverPage          TEXT NOT NULL DEFAULT '--',
    CoverPage1Visible  INTEGER NOT NULL DEFAULT 0,
    CoverPage2Visible  INTEGER NOT NULL DEFAULT 0,
    CoverPage3Visible  INTEGER NOT NULL DEFAULT 0,
    SongSequence       INTEGER NOT NULL DEFAULT 0,
    AutomationManual1  INTEGER NOT NULL DEFAULT 0,
    AutomationManual2  INTEGER NOT NULL DEFAULT 0,
    AutomationManual3  INTEGER NOT NULL DEFAULT 0,
    TypeDevice1        TEXT NOT NULL DEFAULT '',
    TypeDevice2        TEXT NOT NULL DEFAULT '',
    TypeDevice3        TEXT NOT NULL DEFAULT '',
    PrimarySample      INTEGER NOT NULL DEFAULT 0,
    AccentSample       INTEGER NOT NULL DEFAULT 0,
    NumBeat            INTEGER NOT NULL DEFAULT 0,
    DenBeat            INTEGER NOT NULL DEFAULT 0,
    BPM                INTEGER NOT NULL DEFAULT 0,
    LooperA_pos        INTEGER NOT NULL DEFAULT 0,
    LooperA_min        INTEGER NOT NULL DEFAULT 0,
    LooperA_sec        INTEGER NOT NULL DEFAULT 0,
    LooperB_pos        INTEGER NOT NULL DEFAULT 0,
    LooperB_min        INTEGER NOT NULL DEFAULT 0,
    LooperB_sec        INTEGER NOT NULL DEFAULT 0
);

-- The items a song's device N can show. DeviceType is "T" (tablet page), "I" (image) or "V" (video).
-- A tablet item's FileName is relative to the project folder; image and video FileNames are full
-- paths. CodeFileName orders the items; its first 7 characters name the song's device.
CREATE TABLE devicedata (
    id            INTEGER PRIMARY KEY,
    IdSong        INTEGER NOT NULL DEFAULT 0,
    DeviceType    TEXT NOT NULL DEFAULT '',
    DeviceNum     INTEGER NOT NULL DEFAULT 0,
    CodeFileName  TEXT NOT NULL DEFAULT '',
    FileName      TEXT NOT NULL DEFAULT ''
);

-- The recorded order of a device's items: each row shows FileName from TimeFromStart on.
-- CodeFileName is the item's 7-character prefix plus a two-digit count, so it sorts in time order.
CREATE TABLE devicesequence (
    id             INTEGER PRIMARY KEY,
    IdSong         INTEGER NOT NULL DEFAULT 0,
    DeviceType     TEXT NOT NULL DEFAULT '',
    DeviceNum      INTEGER NOT NULL DEFAULT 0,
    CodeFileName   TEXT NOT NULL DEFAULT '',
    FileName       TEXT NOT NULL DEFAULT '',
    TimeFromStart  INTEGER NOT NULL DEFAULT 0,
    X_marker       INTEGER NOT NULL DEFAULT 0
);

-- The recorded MIDI codes of a song, per module (ChannelNumber and ModuleName as in the project's
-- Midi/ListModules.txt). MidiCode is "C", the channel minus one as a hex digit, and a data byte
-- 00-7F, e.g. "C27F" on channel 3.
CREATE TABLE multi_midi (
    id             INTEGER PRIMARY KEY,
    idSong         INTEGER NOT NULL DEFAULT 0,
    ChannelNumber  INTEGER NOT NULL DEFAULT 0,
    ModuleName     TEXT NOT NULL DEFAULT '',
    MidiCode       TEXT NOT NULL DEFAULT '',
    TimeFromStart  INTEGER NOT NULL DEFAULT 0,
    X_marker       INTEGER NOT NULL DEFAULT 0
);
