' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' the read-only box of a KeySelect, which takes every key as input.
Namespace GALRARIX.Options

    Friend Class KeyBox
        Inherits TextBox

        ' Tab, Return and the arrows would otherwise move the focus or press a button; here they
        ' reach KeyDown and are offered like any other key. (Mono does not raise PreviewKeyDown,
        ' so IsInputKey is overridden instead.)
        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Return (True)
        End Function

    End Class

End Namespace
