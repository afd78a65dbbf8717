' Working replacement for the maker's MD.Common library, which no registry serves, written for
' this program: RedrawCover holds back a form's layout during a batch of changes.

Namespace MD.Common

    ''' <summary>
    ''' Cover and Uncover nest. The first Cover suspends the form's layout, and the matching last
    ''' Uncover resumes it and redraws the form and its children once.
    ''' </summary>
    Public Class RedrawCover

        Private m_oForm As Form
        Private m_lDepth As Integer = 0

        ''' <summary>
        ''' Only stores the form, so it can run as a field initializer of that form.
        ''' </summary>
        Public Sub New(ByVal Form As Form)
            m_oForm = Form
        End Sub

        Public Sub Cover()
            If m_lDepth = 0 Then
                m_oForm.SuspendLayout()
            End If
            m_lDepth += 1
        End Sub

        Public Sub Uncover()
            ' An Uncover without a Cover is ignored, so the count never goes below zero.
            If m_lDepth = 0 Then Exit Sub
            m_lDepth -= 1
            If m_lDepth = 0 Then
                m_oForm.ResumeLayout(True)
                m_oForm.Invalidate(True)
                If m_oForm.IsHandleCreated Then m_oForm.Update()
            End If
        End Sub

    End Class

End Namespace
