' Working replacement for the maker's MD.Common library, which no registry serves, written for
' this program: Stretch scales a form's controls and their fonts with the form's client size.

Namespace MD.Common

    ''' <summary>
    ''' Records the client size of a form and the bounds and font sizes of some of its controls,
    ''' then scales those controls in proportion when the client size changes. Scaling always
    ''' starts from the recorded values, so repeated resizes do not pile up rounding errors.
    ''' </summary>
    Public Class Stretch

        Private m_oForm As Form
        Private m_oControls As New List(Of Control)
        Private m_oRecordedClientSize As Size
        Private m_oRecordedBounds As New List(Of Rectangle)
        Private m_oRecordedFontSizes As New List(Of Single)

        ''' <summary>
        ''' Controls is a Microsoft.VisualBasic.Collection whose items are the controls to scale.
        ''' </summary>
        Public Sub New(ByVal Form As Form, ByVal Controls As Collection)
            m_oForm = Form
            For Each oItem As Object In Controls
                If TypeOf oItem Is Control Then
                    m_oControls.Add(DirectCast(oItem, Control))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Takes the current client size, bounds and font sizes as the 100% state.
        ''' </summary>
        Public Sub RecordProps()
            m_oRecordedClientSize = m_oForm.ClientSize
            m_oRecordedBounds.Clear()
            m_oRecordedFontSizes.Clear()
            For Each oControl As Control In m_oControls
                m_oRecordedBounds.Add(oControl.Bounds)
                m_oRecordedFontSizes.Add(oControl.Font.Size)
            Next
        End Sub

        ''' <summary>
        ''' Scales x and width by the change in client width, y and height by the change in client
        ''' height, and font sizes by the smaller of the two. Arg is accepted and not used.
        ''' </summary>
        Public Sub StretchProps(Optional ByVal Arg As Object = Nothing)
            Dim oClientSize As Size = m_oForm.ClientSize

            ' A minimised window has a zero client size, and so would a form recorded while
            ' minimised. Nothing is scaled then; the next real size scales from the record again.
            If m_oRecordedClientSize.Width <= 0 OrElse m_oRecordedClientSize.Height <= 0 Then Exit Sub
            If oClientSize.Width <= 0 OrElse oClientSize.Height <= 0 Then Exit Sub

            Dim dblRatioX As Double = oClientSize.Width / m_oRecordedClientSize.Width
            Dim dblRatioY As Double = oClientSize.Height / m_oRecordedClientSize.Height
            Dim dblRatioFont As Double = Math.Min(dblRatioX, dblRatioY)

            For lIndex As Integer = 0 To m_oControls.Count - 1
                Dim oControl As Control = m_oControls(lIndex)
                Dim oRecorded As Rectangle = m_oRecordedBounds(lIndex)

                oControl.Bounds = New Rectangle(CInt(oRecorded.X * dblRatioX), CInt(oRecorded.Y * dblRatioY), _
                                                CInt(oRecorded.Width * dblRatioX), CInt(oRecorded.Height * dblRatioY))

                ' A font size must stay above zero.
                Dim sngSize As Single = CSng(Math.Max(1.0, m_oRecordedFontSizes(lIndex) * dblRatioFont))
                With oControl.Font
                    If .Size <> sngSize Then
                        oControl.Font = New Font(.FontFamily, sngSize, .Style, .Unit)
                    End If
                End With
            Next
        End Sub

    End Class

End Namespace
