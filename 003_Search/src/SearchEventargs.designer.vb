Option Explicit On

Imports Utilities

Public Class SearchEventArgs
    Inherits EventArgs
    Implements ISearchEventArgs

#Region "Member Variables"

    Private mobjScripts As ScriptCollection
    Private mobjCaller As Object
    Private mstrReceiveScripFuncName As String = ""

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    ''' <param name="pobjCaller"> Caller object.</param>
    ''' <param name="pobjScript">An collection of scripts.</param>
    Public Sub New(ByVal pobjScript As ScriptCollection, _
                    ByVal pobjCaller As Object, _
                    ByVal pstrReceiveScripFuncName As String)
        mobjScripts = pobjScript
        mobjCaller = pobjCaller
        mstrReceiveScripFuncName = pstrReceiveScripFuncName
    End Sub

#End Region


#Region "Properties"

    ''' <summary>
    ''' Returns and sets the value for script.
    ''' </summary>
    Public Property Script() As ScriptCollection Implements ISearchEventArgs.Script
        Get
            Return mobjScripts
        End Get
        Set(ByVal Value As ScriptCollection)
            mobjScripts = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns and sets the object of the caller.
    ''' </summary>
    Public Property Caller() As Object Implements ISearchEventArgs.Caller
        Get
            Return mobjCaller
        End Get
        Set(ByVal Value As Object)
            mobjCaller = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns and sets the value for function that is used to receive the script.
    ''' </summary>
    Public Property ReceiveScripFuncName() As String Implements ISearchEventArgs.ReceiveScripFuncName
        Get
            Return mstrReceiveScripFuncName
        End Get
        Set(ByVal Value As String)
            mstrReceiveScripFuncName = Value
        End Set
    End Property

#End Region

End Class
