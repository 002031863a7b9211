Namespace UtilitiesHelper

    ''' <summary>
    ''' A market index: its id, name and label, the exchange (Source) and market (Segment) it
    ''' belongs to, and its last value and change as the feed gives them.
    ''' </summary>
    <Serializable()> _
    Public Class Indices
        Public mstrLabel As String = ""

        Public Property Id As String = ""
        Public Property Name As String = ""
        Public Property Key As String = ""
        Public Property Source As Integer
        Public Property Segment As Integer
        Public Property Value As String = ""
        Public Property ChangeValue As String = ""

        ''' <summary>The text shown for the index; the name when no label was given.</summary>
        Public Property Label As String
            Get
                If mstrLabel Is Nothing OrElse mstrLabel.Trim.Length = 0 Then Return Name
                Return mstrLabel
            End Get
            Set(ByVal value As String)
                mstrLabel = value
            End Set
        End Property
    End Class

End Namespace
