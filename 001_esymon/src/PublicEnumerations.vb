''' <summary>
''' Two public enumerations: named user folders, and aggregate operations numbered one through
''' eight.
''' </summary>
Public Enum KnownFolder
    Contacts
    Desktop
    Documents
    Downloads
    Favorites
    Links
    Music
    Pictures
    SavedGames
    SavedSearches
    Videos
End Enum

Public Enum AggregateFunction
    Count = 1
    Sum = 2
    First = 3
    Last = 4
    Average = 5
    Max = 6
    Min = 7
    Exists = 8
End Enum
