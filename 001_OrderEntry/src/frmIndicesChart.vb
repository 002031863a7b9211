Imports System.Globalization
Imports System.Windows.Forms.DataVisualization.Charting
Imports GUI
Imports Infrastructure

''' <summary>
''' Chart of one index: its value and change, and a line of the values the index takes while the
''' window is open (the index object is kept current by the index broadcasts).
''' </summary>
Public Class frmIndicesChart

    Private mobjIndice As Utilities.UtilitiesHelper.Indices

    Public Property Indice() As Utilities.UtilitiesHelper.Indices
        Get
            Return mobjIndice
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.Indices)
            mobjIndice = value
            crtIndex.Series(0).Points.Clear()
            If mobjIndice IsNot Nothing Then
                Me.MyText = mobjIndice.Name
                Me.Text = mobjIndice.Name
            End If
            AddPoint()
        End Set
    End Property

    Private Sub frmIndicesChart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmrRefresh.Start()
    End Sub

    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        AddPoint()
    End Sub

    ''' <summary>
    ''' Adds the index's current value at the current time and shows value and change.
    ''' </summary>
    Private Sub AddPoint()
        Dim ldblValue As Double
        If mobjIndice Is Nothing Then Exit Sub
        Try
            lblValue.Text = mobjIndice.Value
            lblChange.Text = mobjIndice.ChangeValue
            If mobjIndice.ChangeValue IsNot Nothing AndAlso mobjIndice.ChangeValue.Trim.StartsWith("-") Then
                lblChange.ForeColor = Color.Red
            Else
                lblChange.ForeColor = Color.Blue
            End If
            If Double.TryParse(mobjIndice.Value, NumberStyles.Any, CultureInfo.InvariantCulture, ldblValue) AndAlso ldblValue > 0 Then
                crtIndex.Series(0).Points.AddXY(DateTime.Now, ldblValue)
                crtIndex.ChartAreas(0).RecalculateAxesScale()
            End If
        Catch ex As Exception
            Logger.WriteLog("frmIndicesChart.AddPoint : " & ex.Message)
        End Try
    End Sub

    Private Sub frmIndicesChart_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        tmrRefresh.Stop()
    End Sub

    Private Sub frmIndicesChart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
