''' <summary>
''' Hashtable narrowed to Integer user-ID keys and ClientMastersInfo values, giving callers typed
''' Add, Remove, lookup and indexer members.
''' </summary>
Public Class ClientMastersHash
    Inherits Hashtable

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Hashtable throws ArgumentException on a duplicate key, which is why the controller checks
    ''' ContainsKey before each Add.
    ''' </summary>
    Public Sub Add(ByVal pintUSIDKey As Integer, ByVal pobjClientMastersInfo As ClientMastersInfo)

        MyBase.Add(pintUSIDKey, pobjClientMastersInfo)

    End Sub

    Public Sub Remove(ByVal pintUSIDKey As Integer)

        MyBase.Remove(pintUSIDKey)

    End Sub

    Public Overloads Function Contains(ByVal pintUSIDKey As Integer) As Boolean

        Return MyBase.Contains(pintUSIDKey)
    End Function

    Public Overloads Function ContainsKey(ByVal pintUSIDKey As Integer) As Boolean

        Return MyBase.ContainsKey(pintUSIDKey)

    End Function


    Default Public Property Item(ByVal pintUSIDKey As Integer) As ClientMastersInfo
        Get

            ' A missing key gives Nothing rather than an exception.
            Return CType(MyBase.Item(pintUSIDKey), ClientMastersInfo)

        End Get
        Set(ByVal Value As ClientMastersInfo)
            MyBase.Item(pintUSIDKey) = Value
        End Set
    End Property


End Class
