' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' the time-of-day entry control; the program only tests controls against this type.
Namespace GALRARIX.Options

    Public Class TimeSelect
        Inherits UserControl
    End Class

End Namespace
