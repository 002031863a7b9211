Imports Utilities.UtilitiesHelper

''' <summary>
''' One handle on the program's shared helpers: the exchange and market lists (EMS), the masters
''' lookups (ScriptDetails) and the signed-in user's session (LoginDetails). The program writes it to
''' BusinessLogic.data for the chart program it starts (modMDI.SerializeBO).
''' </summary>
<Serializable()>
Public Class BusinessLogic
    Private Shared mobjInstance As BusinessLogic

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property GetInstance() As BusinessLogic
        Get
            If mobjInstance Is Nothing Then
                mobjInstance = New BusinessLogic()
            End If
            Return mobjInstance
        End Get
    End Property

    Public ReadOnly Property EMS() As UtilityEMS
        Get
            Return UtilityEMS.GetInstance
        End Get
    End Property

    Public ReadOnly Property ScriptDetails() As UtilityScript
        Get
            Return UtilityScript.GetInstance
        End Get
    End Property

    Public ReadOnly Property LoginDetails() As UtilityLoginDetails
        Get
            Return UtilityLoginDetails.GETInstance
        End Get
    End Property
End Class
