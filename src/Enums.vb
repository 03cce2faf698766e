''' <summary>
''' Enumerations shared across the program: search categories, thread outcomes, search progress,
''' input choices, profile and node kinds, and item kinds.
''' </summary>
Public Enum SearchIndex 
    [Books] = 1
    [ForeignBooks] = 2
    [Video] = 3
    [DVD] = 4
    [VHS] = 5
End Enum

Public Enum ThreadResult
    trNormal = 1
    trError = 2
    trCancel = 3
    trPauseMode = 4
End Enum

''' <summary>
''' This is the only enum here that starts at 0, so an unset SearchStatus field defaults to
''' inSearch.
''' </summary>
Public Enum SearchStatus
    inSearch = 0
    atPause = 1
    Done = 2
End Enum

Public Enum InputComboBox
    Author = 1
    Publisher = 2
    Subject = 3
    BrowseNode = 4
    Power = 5
    None = 6
End Enum

Public Enum ProfileType
    ptBoolean = 1
End Enum

Public Enum NodeType
    ntString = 1
    ntUnitValue = 2
    ntStrings = 3
    ntPrice = 4
    ntListmania = 5
    ntSimilarProduct = 6
    ntCreator = 7
    ntReview = 8
    ntTrack = 9
    ntItemLink = 10
    ntImageInfo = 11
End Enum

Public Enum ItemType
    CD = 1
    MusicTracks = 2
    Book = 3
    Video = 4
    Software = 5
    Electronics = 6
    Any = 7
    Null = 8
End Enum

''' <summary>
''' Shared names carry different numbers than in ItemType, so an integer cast between them can
''' change the name.
''' </summary>
Public Enum ItemCode
    CD = 1
    MusicTracks = 2
    Book = 3
    ForeignBooks = 4
    Video = 5
    DVD = 6
    VHS = 7
    Software = 8
    Electronics = 9
    Any = 10
    Others = 11
End Enum
