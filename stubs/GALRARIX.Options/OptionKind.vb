' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' the five kinds of option that an OptionStore holds.
Namespace GALRARIX.Options

    Friend Enum OptionKind
        Key
        Color
        Text
        Picture
        Sound
    End Enum

End Namespace
