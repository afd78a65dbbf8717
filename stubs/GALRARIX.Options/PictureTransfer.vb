' Working replacement for the maker's GALRARIX.Options library, which no registry serves:
' joins PictureSelect controls to picture options of a store, in both directions.
Namespace GALRARIX.Options

    Public Class PictureTransfer

        ' Always read through the store: it may be refilled later by Copy.
        Private ReadOnly m_Store As OptionStore
        Private ReadOnly m_Selects As New Dictionary(Of PictureSelect, String)

        Public Sub New(ByVal Store As OptionStore)
            m_Store = Store
        End Sub

        Public Sub AddPictureSelect(ByVal TheSelect As PictureSelect, ByVal Name As String)
            If (Not m_Selects.ContainsKey(TheSelect)) Then AddHandler TheSelect.PictureChanged, AddressOf Select_PictureChanged
            m_Selects(TheSelect) = Name
        End Sub

        Public Sub LoadFromStore()
            For Each Pair As KeyValuePair(Of PictureSelect, String) In m_Selects
                Pair.Key.Picture = m_Store.Picture(Pair.Value)
            Next
        End Sub

        Private Sub Select_PictureChanged(ByRef sender As PictureSelect, ByVal NewPicture As String)
            m_Store.Picture(m_Selects(sender)) = NewPicture
        End Sub

    End Class

End Namespace
