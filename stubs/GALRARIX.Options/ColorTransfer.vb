' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' joins ColorSelect controls to colour options of a store, in both directions.
Namespace GALRARIX.Options

    Public Class ColorTransfer

        ' Always read through the store: it may be refilled later by Copy.
        Private ReadOnly m_Store As OptionStore
        Private ReadOnly m_Selects As New Dictionary(Of ColorSelect, String)

        Public Sub New(ByVal Store As OptionStore)
            m_Store = Store
        End Sub

        Public Sub AddColorSelect(ByVal TheSelect As ColorSelect, ByVal Name As String)
            If (Not m_Selects.ContainsKey(TheSelect)) Then AddHandler TheSelect.ColorPicked, AddressOf Select_ColorPicked
            m_Selects(TheSelect) = Name
        End Sub

        Public Sub LoadFromStore()
            For Each Pair As KeyValuePair(Of ColorSelect, String) In m_Selects
                Pair.Key.SelectedColor = m_Store.Color(Pair.Value)
            Next
        End Sub

        ''' <summary>
        ''' Puts every joined option back to its default, in the store and in the controls.
        ''' </summary>
        Public Sub LoadFromDefaults()
            For Each Pair As KeyValuePair(Of ColorSelect, String) In m_Selects
                m_Store.ResetToDefault(OptionKind.Color, Pair.Value)
                Pair.Key.SelectedColor = m_Store.Color(Pair.Value)
            Next
        End Sub

        Private Sub Select_ColorPicked(ByVal sender As ColorSelect)
            m_Store.Color(m_Selects(sender)) = sender.SelectedColor
        End Sub

    End Class

End Namespace
