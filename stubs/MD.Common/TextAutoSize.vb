' Working replacement for the maker's MD.Common library, which no registry serves, written for
' this program: TextAutoSize gives a group of controls the largest shared font size at which
' each control's text fits inside it.

Namespace MD.Common

    ''' <summary>
    ''' The text is measured on one line, with TextRenderer, in a font of each control's own
    ''' family, style and unit. A binary search finds the largest size at which every text fits
    ''' in its control's client area less its padding, and every control then gets that size.
    ''' </summary>
    Public Class TextAutoSize

        ' Sizes are searched down to this step.
        Private Const cSizeStep As Single = 0.25!
        Private Const cMinSize As Single = 1.0!

        Private m_oControls As Control()

        ''' <summary>
        ''' Flag has no effect. Fits the fonts at once.
        ''' </summary>
        Public Sub New(ByVal Flag As Boolean, ByVal ParamArray Controls() As Control)
            m_oControls = Controls
            RefreshFont()
        End Sub

        ''' <summary>
        ''' Flag has no effect. Fits the fonts at once.
        ''' </summary>
        Public Sub New(ByVal Controls() As Control, ByVal Flag As Boolean)
            m_oControls = Controls
            RefreshFont()
        End Sub

        ''' <summary>
        ''' Fits the fonts again, for example after the controls were resized.
        ''' </summary>
        Public Sub RefreshFont()
            If m_oControls Is Nothing Then Exit Sub

            ' Controls with no room (for example in a minimised window) fit nothing, so they are
            ' left out of the measuring. With none left, the fonts stay as they are.
            Dim oControls As New List(Of Control)
            Dim lMaxHeight As Integer = 0
            For Each oControl As Control In m_oControls
                If oControl IsNot Nothing Then
                    Dim oRoom As Size = AvailableSize(oControl)
                    If oRoom.Width > 0 AndAlso oRoom.Height > 0 Then
                        lMaxHeight = Math.Max(lMaxHeight, oRoom.Height)
                        oControls.Add(oControl)
                    End If
                End If
            Next
            If oControls.Count = 0 Then Exit Sub

            ' A font's line is taller than its size in points or pixels, so the tallest control
            ' height is above any size that can fit.
            Dim sngLow As Single = cMinSize
            Dim sngHigh As Single = Math.Max(cMinSize, lMaxHeight)
            If AllFit(oControls, sngHigh) Then
                sngLow = sngHigh
            Else
                Do While sngHigh - sngLow > cSizeStep
                    Dim sngMid As Single = CSng(Math.Floor((sngLow + sngHigh) / 2 / cSizeStep) * cSizeStep)
                    If sngMid <= sngLow Then sngMid = sngLow + cSizeStep
                    If AllFit(oControls, sngMid) Then
                        sngLow = sngMid
                    Else
                        sngHigh = sngMid
                    End If
                Loop
            End If

            For Each oControl As Control In m_oControls
                If oControl Is Nothing Then Continue For
                With oControl.Font
                    If .Size <> sngLow Then
                        oControl.Font = New Font(.FontFamily, sngLow, .Style, .Unit)
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Lets go of the controls. RefreshFont does nothing afterwards.
        ''' </summary>
        Public Sub Destroy()
            m_oControls = Nothing
        End Sub

        Private Function AllFit(ByVal Controls As List(Of Control), ByVal Size As Single) As Boolean
            For Each oControl As Control In Controls
                If Not Fits(oControl, Size) Then Return False
            Next
            Return True
        End Function

        Private Function Fits(ByVal Control As Control, ByVal Size As Single) As Boolean
            Dim oRoom As Size = AvailableSize(Control)
            ' An empty text still needs one line of height.
            Dim sText As String = Control.Text
            If String.IsNullOrEmpty(sText) Then sText = " "

            Using oFont As New Font(Control.Font.FontFamily, Size, Control.Font.Style, Control.Font.Unit)
                Dim oNeeded As Size = TextRenderer.MeasureText(sText, oFont, New Size(Integer.MaxValue, Integer.MaxValue), _
                                                               TextFormatFlags.NoPrefix)
                Return oNeeded.Width <= oRoom.Width AndAlso oNeeded.Height <= oRoom.Height
            End Using
        End Function

        Private Function AvailableSize(ByVal Control As Control) As Size
            Dim oSize As Size = Control.ClientSize
            oSize.Width -= Control.Padding.Horizontal
            oSize.Height -= Control.Padding.Vertical
            ' A text box draws its text a little inside its client area.
            If TypeOf Control Is TextBoxBase Then
                oSize.Width -= 4
                oSize.Height -= 2
            End If
            Return oSize
        End Function

    End Class

End Namespace
