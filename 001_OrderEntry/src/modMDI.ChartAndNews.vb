' Sets up shared module state and manages the external chart and news programs this program
' starts. Before each chart launch, the business-logic object is written to a binary file in the
' startup folder, and any chart already running is ended, so only the latest started process id is
' kept. CloseChartExe ends that process and deletes the file. The module also formats unhandled
' domain and thread exceptions into a log entry, and routes a settings save to SQL or to
' SaveAllSettings.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Threading.Tasks
Imports Infrastructure

Partial Module modMDI


#Region " Orders Values Parameters"

    ''' <summary>
    ''' Fills fixed slots 0 to 19 of the order value array with blank or zero defaults and the
    ''' logged-in user id. Slots 18 and 19 get literal text rather than blanks, and the array must
    ''' already hold at least 20 entries or the assignments throw.
    ''' </summary>
    Private Sub SetOrdersValueParameters()
        mstrOrderValuesParameters(0) = 0 'OrderNumber
        mstrOrderValuesParameters(1) = 0 'TraderCommandNumber
        mstrOrderValuesParameters(2) = "" 'Initials
        mstrOrderValuesParameters(15) = "" 'Initials
        mstrOrderValuesParameters(3) = 0 'BoardLotQty
        mstrOrderValuesParameters(4) = "" 'Text
        mstrOrderValuesParameters(5) = "" 'ConnectionId
        mstrOrderValuesParameters(6) = "" 'CustomerID
        mstrOrderValuesParameters(7) = gobjUtilityLoginDetails.UserLoginId 'VendorLoginID
        mstrOrderValuesParameters(8) = gobjUtilityLoginDetails.UserLoginId 'AssigneeLoginID
        mstrOrderValuesParameters(9) = "" 'ExecutionTime
        mstrOrderValuesParameters(10) = "" 'ExecutingSystem
        mstrOrderValuesParameters(11) = "" 'TraderSide
        mstrOrderValuesParameters(12) = "" 'AccountSide
        mstrOrderValuesParameters(13) = "" 'OtherAccountSide
        mstrOrderValuesParameters(14) = "" 'ActiveErrorMessage/ErrorMessage
        mstrOrderValuesParameters(16) = "" 'TraderCommandText
        mstrOrderValuesParameters(17) = "" 'ClientTime
        mstrOrderValuesParameters(18) = "StartTime"
        mstrOrderValuesParameters(19) = "EndTime"

    End Sub

#End Region

    ''' <summary>
    ''' To serialize BusinessLogic to file, which will be used by Chart Exe
    ''' </summary>
    Public Sub SerializeBO()
        Try
            Dim objBFStream As Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' The path is StartupPath with CHART_EXE_BO_FILE_NAME appended directly, with no
            ' separator added. OpenChartWindow and CloseChartExe build the same path the same way
            ' to find this file. FileMode.Create overwrites any existing file.
            Using objChartBODataFile As New System.IO.FileStream(Application.StartupPath & CHART_EXE_BO_FILE_NAME, System.IO.FileMode.Create)
            objBFStream = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            objBFStream.Serialize(objChartBODataFile, gobjBusinessLogic)
            End Using
        Catch ex As Exception
            ' A failure is only logged, so OpenChartWindow goes on to start the chart even when no
            ' data file was written.
            Logger.WriteLog("Error in SerializeBO " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' To open Chart Window
    ''' </summary>
    Public Sub OpenChartWindow(Optional pstrkey As String = "")
        Dim objChartDetails As Process = Nothing

        Try

            ' The server socket is set up before the chart starts.
            InitializeServerSocket()

            ' Any old data file is removed first, so the chart never reads a file left over from
            ' an earlier launch if this serialization fails.
            If System.IO.File.Exists(Application.StartupPath & CHART_EXE_BO_FILE_NAME) Then
                System.IO.File.Delete(Application.StartupPath & CHART_EXE_BO_FILE_NAME)
            End If

            SerializeBO()

            ' A chart started earlier is ended before a new one starts. GetProcessById throws when
            ' no process has that id any more, and the catch then clears the stored id.
            If mintChartExeProcId > 0 Then
                Try
                    objChartDetails = Process.GetProcessById(mintChartExeProcId)
                    If Not objChartDetails Is Nothing Then
                        objChartDetails.Kill()
                    Else
                        mintChartExeProcId = 0
                    End If
                Catch ex As Exception
                    mintChartExeProcId = 0
                End Try
            End If
            If objChartDetails Is Nothing Then
                objChartDetails = New Process
            End If

            ' The chart runs from the startup folder, the same folder BusinessLogic.data is
            ' written to (named with its folder, as Mono finds a program in the current folder only).
            objChartDetails.StartInfo.FileName = IO.Path.Combine(Application.StartupPath, "Chart.exe")
            objChartDetails.StartInfo.WorkingDirectory = Application.StartupPath
            objChartDetails.StartInfo.Arguments = pstrkey
            objChartDetails.Start()

            ' The id of the chart just started is kept while it runs, for the next start and the log-out
            ' to end it (under Mono its process is named after the runtime, so no process is named "Chart").
            If Not objChartDetails.HasExited Then
                mintChartExeProcId = objChartDetails.Id
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in OpenChartWindow.   " & ex.Message)
            Logger.WriteLog("Error in OpenChartWindow.   " & ex.StackTrace)
            ' The null check covers a failure raised before any Process object existed.
            If Not objChartDetails Is Nothing AndAlso Not objChartDetails.StartInfo.WorkingDirectory Is Nothing Then
                Logger.WriteLog("Working Directory = " & objChartDetails.StartInfo.WorkingDirectory.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' To open News Plus Window
    ''' </summary>
    Public Sub OpenNewsWindow(Optional pstrkey As String = "")
        Dim objNewsDetails As Process = Nothing
        Try
            ' Follows the same end-then-restart sequence as the chart, tracked by its own process
            ' id.
            If mintNewsPlusExeProcId > 0 Then
                Try
                    objNewsDetails = Process.GetProcessById(mintNewsPlusExeProcId)
                    If Not objNewsDetails Is Nothing Then
                        objNewsDetails.Kill()
                    Else
                        mintNewsPlusExeProcId = 0
                    End If
                Catch ex As Exception
                    mintNewsPlusExeProcId = 0
                End Try
            End If

            If objNewsDetails Is Nothing Then
                objNewsDetails = New Process
            End If

            ' Unlike the chart, the program name is given without its folder.
            objNewsDetails.StartInfo.FileName = "NewsPlus.exe"
            objNewsDetails.StartInfo.WorkingDirectory = Application.StartupPath
            objNewsDetails.StartInfo.Arguments = pstrkey
            objNewsDetails.Start()
            ' The new id is stored only if some process named NewsPlus is running after the start.
            ' That process need not be the one just started.
            Dim processes As Process() = Process.GetProcessesByName("NewsPlus")
            If processes.Length > 0 Then
                mintNewsPlusExeProcId = objNewsDetails.Id
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in OpenNewsWindow.   " & ex.Message)
            Logger.WriteLog("Error in OpenNewsWindow.   " & ex.StackTrace)
            If Not objNewsDetails.StartInfo.WorkingDirectory Is Nothing Then
                Logger.WriteLog("Working Directory = " & objNewsDetails.StartInfo.WorkingDirectory.ToString)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Ends the tracked chart process, if any, and deletes its data file. A missing process only
    ''' clears the stored id, and any other error is logged, not thrown.
    ''' </summary>
    Public Sub CloseChartExe()
        Try
            If (mintChartExeProcId > 0) Then
                Try
                    Dim objChartDetails As Process = Process.GetProcessById(mintChartExeProcId)

                    If Not objChartDetails Is Nothing Then
                        objChartDetails.Kill()
                    Else
                        mintChartExeProcId = 0
                    End If
                Catch ex As Exception
                    mintChartExeProcId = 0
                End Try
            End If
            If System.IO.File.Exists(Application.StartupPath & CHART_EXE_BO_FILE_NAME) Then
                System.IO.File.Delete(Application.StartupPath & CHART_EXE_BO_FILE_NAME)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in  Close Chart Exe" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handler for exceptions no thread caught. ExceptionObject is cast to Exception for each
    ''' field, and TargetSite?.Name gives Nothing when the exception has no target method.
    ''' </summary>
    Private Sub UnHandledException_Domain(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs)
        Dim objStringbuilder As New StringBuilder

        objStringbuilder.AppendLine("************Domain Exception*****************")

        objStringbuilder.AppendLine("***********Exe Version****************")

        objStringbuilder.AppendLine(EXE_VERSION)

        objStringbuilder.AppendLine("**Time Of Exception**" & DateTime.Now.ToString & "**")

        objStringbuilder.AppendLine("*******Exception Details**************")

        objStringbuilder.AppendLine("DomainUnHandledException : ")

        objStringbuilder.AppendLine("IsTerminating : " & e.IsTerminating)

        objStringbuilder.AppendLine("Source : " & CType(e.ExceptionObject, Exception).Source)

        objStringbuilder.AppendLine("Message : " & CType(e.ExceptionObject, Exception).Message)

        objStringbuilder.AppendLine("TargetSite.Name : " & CType(e.ExceptionObject, Exception).TargetSite?.Name)

        objStringbuilder.AppendLine("StackTrace : " & CType(e.ExceptionObject, Exception).StackTrace)

        objStringbuilder.AppendLine("**************************************")
        objStringbuilder.AppendLine("")
        objStringbuilder.AppendLine("")
        Logger.WriteLog(objStringbuilder.ToString, True)
    End Sub

    ''' <summary>
    ''' Handler for thread exceptions. It builds the same log block as the domain handler, but
    ''' without the IsTerminating line, and writes it with the same second argument to
    ''' Logger.WriteLog.
    ''' </summary>
    Public Sub UnHandledException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        Dim objStringbuilder As New StringBuilder

        objStringbuilder.AppendLine("************Thread Exception*****************")

        objStringbuilder.AppendLine("***********Exe Version****************")

        objStringbuilder.AppendLine(EXE_VERSION)

        objStringbuilder.AppendLine("**Time Of Exception**" & DateTime.Now.ToString & "**")

        objStringbuilder.AppendLine("*******Exception Details**************")

        objStringbuilder.AppendLine("UnHandledException : ")

        objStringbuilder.AppendLine("Source : " & e.Exception.Source)

        objStringbuilder.AppendLine("Message : " & e.Exception.Message)

        objStringbuilder.AppendLine("TargetSite.Name : " & e.Exception.TargetSite?.Name)

        objStringbuilder.AppendLine("StackTrace : " & e.Exception.StackTrace)

        objStringbuilder.AppendLine("**************************************")
        objStringbuilder.AppendLine("")
        objStringbuilder.AppendLine("")

        Logger.WriteLog(objStringbuilder.ToString, True)
    End Sub

#Region "List and its user control handler"
    ''' <summary>
    ''' To save user setting file
    ''' </summary>
    Public Sub SaveSettings()
        ' If either flag is set, settings go to the SQL store. Otherwise they go through
        ' SaveUserSettings.
        If gblnLDBSelf OrElse gblnLDBAll Then
            SaveUserSettingsSQL()
        Else
            SaveUserSettings()
        End If
    End Sub


#End Region

#Region "User Configuration Save Settings"

    Public Function SaveUserSettings() As Boolean
        ' SaveAllSettings runs on a thread-pool task, but reading Result blocks the caller until
        ' it ends. An exception inside the task comes back wrapped in an AggregateException.
        Dim objSaveTask As Task(Of Boolean) = Task(Of Boolean).Factory.StartNew(AddressOf SaveAllSettings)
        Return objSaveTask.Result
    End Function

#End Region

End Module
