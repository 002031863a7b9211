''' <summary>
''' The font the controls take from their parent: the parent's font in regular style, or the
''' parent's font as it is when its family has no regular style (creating one would throw).
''' </summary>
Friend Module ParentFont

    Friend Function RegularFontOf(ByVal pobjParentFont As Font) As Font
        If pobjParentFont.FontFamily.IsStyleAvailable(FontStyle.Regular) Then
            Return New Font(pobjParentFont, FontStyle.Regular)
        End If
        Return pobjParentFont
    End Function

End Module
