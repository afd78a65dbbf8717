' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' joins TextSelect controls to text options of a store, in both directions.
Namespace GALRARIX.Options

    Public Class TextTransfer

        ' Always read through the store: it may be refilled later by Copy.
        Private ReadOnly m_Store As OptionStore
        Private ReadOnly m_Selects As New Dictionary(Of TextSelect, String)

        Public Sub New(ByVal Store As OptionStore)
            m_Store = Store
        End Sub

        Public Sub AddTextSelect(ByVal TheSelect As TextSelect, ByVal Name As String)
            If (Not m_Selects.ContainsKey(TheSelect)) Then AddHandler TheSelect.TextChanged, AddressOf Select_TextChanged
            m_Selects(TheSelect) = Name
        End Sub

        Public Sub LoadFromStore()
            For Each Pair As KeyValuePair(Of TextSelect, String) In m_Selects
                Pair.Key.Text = m_Store.Text(Pair.Value)
            Next
        End Sub

        Private Sub Select_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim TheSelect As TextSelect = CType(sender, TextSelect)

            m_Store.Text(m_Selects(TheSelect)) = TheSelect.Text
        End Sub

    End Class

End Namespace
