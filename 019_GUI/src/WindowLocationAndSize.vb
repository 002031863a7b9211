#Region "Class FormDetails"


''' <summary>
''' Class Contains the Locations and size of various forms
''' </summary>
''' <remarks></remarks>

Public Class FormDetails

    ''' <summary>
    ''' Shared by all FormDetails instances; the constructor sets nothing, so all state lives in
    ''' these two fields.
    ''' </summary>
    Private Shared mobjWindowsLocationAndSize As Hashtable
    Private Shared mblnSaveWindowsLocationAndSize As Boolean

    Public Shared Property WindowsLocationAndSize() As Hashtable
        Get
            Return mobjWindowsLocationAndSize
        End Get
        Set(ByVal value As Hashtable)
            mobjWindowsLocationAndSize = value
        End Set
    End Property

    Public Shared Property SaveWindowsLocationAndSize() As Boolean
        Get
            Return mblnSaveWindowsLocationAndSize
        End Get
        Set(ByVal value As Boolean)
            ' True creates an empty table only if none exists, so existing entries are kept. False
            ' discards the table, after which WindowsLocationAndSize reads Nothing. Assigning
            ' WindowsLocationAndSize directly bypasses this rule, so the flag and the table can
            ' disagree.
            mblnSaveWindowsLocationAndSize = value
            If mblnSaveWindowsLocationAndSize = True Then
                If mobjWindowsLocationAndSize Is Nothing Then
                    mobjWindowsLocationAndSize = New Hashtable()
                End If
            Else
                mobjWindowsLocationAndSize = Nothing
            End If
        End Set
    End Property

    ''' <summary>
    ''' Constructor for FormDetails
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

End Class

#End Region'*************************************Class closed

#Region "WindowLocationAndSize class"



''' <summary>
''' Class stores information related to window Location and size, is used in whole application for maintaining all infor of windows is a collection
''' </summary>
''' <remarks></remarks>

Public Class WindowLocationAndSize

    Private mobjLocation As Point
    Private mobjSize As Size
    Private mstrName As String

    ''' <summary>
    ''' Starts False and is changed only through the StateChanged property, never by this class's
    ''' own code.
    ''' </summary>
    Private mblnStateChanged As Boolean = False

    ''' <summary>
    ''' Packs separate integers into a Point and a Size. For example, ("Main", 10, 20, 800, 600)
    ''' gives Location (10, 20) and Size 800 by 600.
    ''' </summary>
    Public Sub New(ByVal pstrName As String, ByVal pintX As Integer, ByVal pintY As Integer, ByVal pintWidth As Integer, ByVal pintHeight As Integer)
        mstrName = pstrName
        mobjLocation = New Point(pintX, pintY)
        mobjSize = New Size(pintWidth, pintHeight)
    End Sub


    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal value As String)
            mstrName = value
        End Set
    End Property

    ''' <summary>
    ''' Point and Size are structures, so the getters return copies. To change a position or size,
    ''' assign a whole new value through the property rather than editing a member of the returned
    ''' copy.
    ''' </summary>
    Public Property Location() As Point
        Get
            Return mobjLocation
        End Get
        Set(ByVal value As Point)
            mobjLocation = value
        End Set
    End Property
    Public Property Size() As Size
        Get
            Return mobjSize
        End Get
        Set(ByVal value As Size)
            mobjSize = value
        End Set
    End Property

    Public Property StateChanged() As Boolean
        Get
            Return mblnStateChanged
        End Get
        Set(ByVal value As Boolean)
            mblnStateChanged = value
        End Set
    End Property
End Class

#End Region' ******************************************Class closed
