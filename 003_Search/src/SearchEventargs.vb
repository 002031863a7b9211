Option Explicit On

Imports Utilities

''' <summary>
''' Interface for search event args.
''' </summary>
''' <remarks>Any class for search event args will be implementing this interface.</remarks>
Public Interface ISearchEventArgs

    ''' <summary>
    ''' Returns and sets the value for script.
    ''' </summary>
    Property Script() As ScriptCollection

    ''' <summary>
    ''' Returns and sets the caller.
    ''' </summary>
    Property Caller() As Object

    ''' <summary>
    ''' Returns and sets the value for function that is used to receive the script.
    ''' </summary>
    Property ReceiveScripFuncName() As String

End Interface
