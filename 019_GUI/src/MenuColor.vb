Imports System.IO

Public Class MenuColor


    ' In your VB.NET Project , you Import 'System.IO' Namespace
    ' Import the following APIs calls.


#Region "Api Declarations used in MenuColour procedure"

    Private Declare Function DrawMenuBar Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function GetMenu Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function SetMenuInfo Lib "user32" (ByVal hmenu As Integer, ByRef mi As MENUINFO) As Integer
    Private Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Integer) As Integer

    ''' <summary>
    ''' SetMenuInfo reads this structure by position, so the field order must stay as it is, and
    ''' cbSize must be set from Len before the call.
    ''' </summary>
    Private Structure MENUINFO
        Dim cbSize As Integer
        Dim fMask As Integer
        Dim dwStyle As Integer
        Dim cyMax As Integer
        Dim hbrBack As Integer
        Dim dwContextHelpID As Integer
        Dim dwMenuData As Integer
    End Structure

#End Region

#Region "Constant members"

    Private Const MIM_BACKGROUND As Integer = &H2
    ''' <summary>
    ''' As an Integer this literal is negative (-2147483648). Or-ing it with MIM_BACKGROUND only
    ''' sets the top bit and keeps the background flag.
    ''' </summary>
    Private Const MIM_APPLYTOSUBMENUS As Integer = &H80000000

#End Region

    ' This is the SUB which you call from your code to
    ' impart colours to any given menu.
    ' The bIncludeSubmenus parameter allows you to include
    ' submenus in the procedure.


    Public Shared Sub SetMenuColour(ByVal hwndfrm As Integer, ByVal dwColour As Integer, ByVal bIncludeSubmenus As Boolean)

        Dim lngHwnd As Integer
        Dim newColour As Integer
        Dim mnuinf As MENUINFO
        Dim dwStyle As Integer

        'Set the  value for the Menu Background
        newColour = dwColour

        'Set the dwStyle value
        dwStyle = MIM_BACKGROUND

        'Modify the dwStyle value to include submenus
        If bIncludeSubmenus = True Then
            dwStyle = (dwStyle Or MIM_APPLYTOSUBMENUS)
        End If

        'Set the size of the API Structure
        mnuinf.cbSize = Len(mnuinf)

        'Set the value of the fMask Member
        'Of the MENUINFO API Structure
        mnuinf.fMask = dwStyle


        ' Each API step has its own Try, so a failure is only logged to ApiError.txt and the later
        ' steps still run. CreateSolidBrush takes a Win32 COLORREF with red in the low byte, so
        ' dwColour = &HFF gives red and &HFF0000 gives blue.
        Try

            'Set the Brush Color
            ' Note the use of the 'CreateSolidBrush' API
            ' in the example below
            ' The 'CreateSolidBrush' API Just
            ' Creates a new brush with the colour set
            ' within the brackets.
            ' The handle of that newly created brush is returned by the
            ' function (as an Integer)
            ' The return value from the function can be assigned to
            ' the member of the same name: 'hbrBack' of the API Structure
            mnuinf.hbrBack = CreateSolidBrush(newColour)

        Catch er As Exception
            LogErrorInApi(er.Message)
        End Try


        Try
            ' Returns value is ignored in this case.

            SetMenuInfo(GetMenu(hwndfrm), mnuinf)

        Catch er As Exception
            LogErrorInApi(er.Message)
        End Try


        ' Redraws the menu bar so the new background shows straight away.
        Try
            'I have also found it is often necessary to issue a DrawMenu command after making any changes
            'to an existing menu

            DrawMenuBar(hwndfrm)

        Catch er As Exception
            LogErrorInApi(er.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Appends a separator line and the message to ApiError.txt in the startup folder. If the file
    ''' cannot be written it returns False instead of throwing, and the Finally block still closes
    ''' any writer that was opened.
    ''' </summary>
    Private Shared Function LogErrorInApi(ByVal pstrError As String) As Boolean

        Dim oStreamWriter As StreamWriter = Nothing
        Dim blnReturnValue As Boolean

        Try

            oStreamWriter = New StreamWriter(Application.StartupPath() & "\ApiError.txt", True)
            oStreamWriter.WriteLine("**************************************************************************")
            oStreamWriter.WriteLine(pstrError)
            blnReturnValue = True

        Catch ex As Exception
            blnReturnValue = False
        Finally
            If oStreamWriter IsNot Nothing Then
                oStreamWriter.Flush()
                oStreamWriter.Close()
            End If
        End Try

        Return blnReturnValue

    End Function

End Class
