' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' joins KeySelect controls to key options of a store, in both directions.
Namespace GALRARIX.Options

    Public Class KeyTransfer

        ' Always read through the store: it may be refilled later by Copy.
        Private ReadOnly m_Store As OptionStore
        Private ReadOnly m_Selects As New Dictionary(Of KeySelect, String)

        Public Sub New(ByVal Store As OptionStore)
            m_Store = Store
        End Sub

        Public Sub AddKeySelect(ByVal TheSelect As KeySelect, ByVal Name As String)
            If (Not m_Selects.ContainsKey(TheSelect)) Then AddHandler TheSelect.KeyProposed, AddressOf Select_KeyProposed
            m_Selects(TheSelect) = Name
        End Sub

        Public Sub LoadFromStore()
            For Each Pair As KeyValuePair(Of KeySelect, String) In m_Selects
                Pair.Key.KeyCode = m_Store(Pair.Value)
            Next
        End Sub

        ''' <summary>
        ''' Puts every joined option back to its default, in the store and in the controls.
        ''' </summary>
        Public Sub LoadFromDefaults()
            For Each Pair As KeyValuePair(Of KeySelect, String) In m_Selects
                m_Store.ResetToDefault(OptionKind.Key, Pair.Value)
                Pair.Key.KeyCode = m_Store(Pair.Value)
            Next
        End Sub

        ' A key the store disallows is refused, so the control keeps its key.
        Private Sub Select_KeyProposed(ByVal sender As KeySelect, ByVal NewKey As Keys, ByRef Refuse As Boolean)
            If (m_Store.KeyAllowed(NewKey)) Then
                m_Store(m_Selects(sender)) = NewKey
            Else
                Refuse = True
            End If
        End Sub

    End Class

End Namespace
