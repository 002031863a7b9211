' Scrolls a horizontal strip of quotes across the control's surface from a background thread.
' Callers assign an array of clsTickerData through TickerData, set the colours and font, then call
' TickerStart once the control has loaded. MoveTicker copies the buffered array into mclsData,
' then redraws every item at a shrinking x offset, sleeping mlngDelay between frames. All drawing
' goes through one Graphics created from the control, which Ticker_Resize replaces; both hold
' mobjGraphicsLock while using it. Slower and Faster change the per-frame step, and TickerStop
' aborts the thread.
Imports System.Threading
Imports Constants.Ticker
Public Class Ticker

    ''' <summary>
    ''' Background brushes: bgColor fills the whole surface on resize, and the up, down and
    ''' no-change ones fill each item's cell by its PlusMinus sign via GetBGColor, while the fore
    ''' ones colour the arrow via GetFGColor.
    ''' </summary>
    Dim bgColor As SolidBrush
    Dim bgUpColor As SolidBrush
    Dim foreUpColor As SolidBrush
    Dim bgDownColor As SolidBrush
    Dim foreDownColor As SolidBrush
    Dim bgNoChangeColor As SolidBrush
    Dim foreNoChangeColor As SolidBrush

    ''' <summary>
    ''' Per-part text brushes, returned whatever the item index by GetScriptColor, GetLTPColor,
    ''' GetCPColor and GetLineColor; each stays Nothing until its colour property is set.
    ''' </summary>
    Dim foreScriptpColor As SolidBrush
    Dim foreLTPColor As SolidBrush
    Dim foreCPColor As SolidBrush
    Dim forelineColor As SolidBrush

    ''' <summary>
    ''' mclsData is what MoveTicker draws, and mclsDataBuffer is what callers last assigned through
    ''' TickerData. LoadNewData copies with Array.Clone, a shallow copy, so replacing array slots
    ''' later leaves the drawn array alone while the item objects stay shared.
    ''' </summary>
    Dim mclsData() As clsTickerData
    Dim mclsDataBuffer() As clsTickerData
    Dim mobjFont As Font
    ''' <summary>
    ''' Set by the TickerData setter; LoadNewData copies the buffer only while this is True.
    ''' </summary>
    Dim mblnDataArrived As Boolean = False

    Dim mintTextTop As Integer = 0
    ''' <summary>
    ''' Evaluated once when the instance is built, so it holds the height at that moment and
    ''' resizing does not change it; used as the height of each item's background rectangle.
    ''' </summary>
    Dim mintTextBottom As Integer = Me.Height
    Dim mobjGraphics As Graphics
    ''' <summary>
    ''' MoveTicker draws a whole frame under this lock and Ticker_Resize swaps the Graphics under
    ''' it, so a frame in progress is not drawing through a disposed Graphics.
    ''' </summary>
    Private ReadOnly mobjGraphicsLock As New Object

    ''' <summary>
    ''' mlngDelay is the sleep between frames in milliseconds, mlngXDelta the pixels the strip moves
    ''' left per frame (kept within -10..10), and mlngCurrentX the x of the first item, going
    ''' negative as it scrolls.
    ''' </summary>
    Dim mlngDelay As Long
    Dim mlngXDelta As Long
    Dim mlngCurrentX As Long
    Dim mblnMove As Boolean
    Dim mobjMoveThread As Thread

    ''' <summary>
    ''' Arrow glyphs use their own 8-pixel Arial font; mobjArrowSize, measured once in Ticker_Load
    ''' from the up character, is the width reserved for every arrow.
    ''' </summary>
    Dim mobjArrowFont As Font = New Font("arial", 8, FontStyle.Regular, GraphicsUnit.Pixel)
    Dim mobjArrowSize As SizeF
    Private mData As String
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Sets mblnMove before starting so MoveTicker's outer loop runs. Ticker_Load must have run
    ''' first, because the final fill draws through mobjGraphics.
    ''' </summary>
    Public Sub TickerStart()
        mblnMove = True
        If mobjMoveThread Is Nothing Then
            mobjMoveThread = New Thread(AddressOf MoveTicker)
            mobjMoveThread.IsBackground = True
            mobjMoveThread.Start()
        End If
        ' A Thread object cannot be started twice; Start on an aborted or finished thread throws,
        ' and the catch replaces it with a new background thread on MoveTicker.
        If mobjMoveThread.ThreadState = ThreadState.Aborted _
            Or mobjMoveThread.ThreadState = ThreadState.Stopped _
            Or mobjMoveThread.ThreadState = ThreadState.Suspended Then
            Try
                mobjMoveThread.Start()
            Catch ex As Exception
                mobjMoveThread = Nothing
                mobjMoveThread = New Thread(AddressOf MoveTicker)
                mobjMoveThread.IsBackground = True
                mobjMoveThread.Start()
            End Try
        End If
        ' Clears the whole surface to the up background brush, if one has been set.
        If Not bgUpColor Is Nothing Then
            mobjGraphics.FillRectangle(bgUpColor, 0, 0, Me.Width, Me.Height)
        End If

    End Sub
    ''' <summary>
    ''' Clears mblnMove so MoveTicker's outer loop will not repeat, then aborts the thread; that
    ''' aborted state is what TickerStart checks before building a new thread.
    ''' </summary>
    Public Sub TickerStop()
        mblnMove = False
        If Not mobjMoveThread Is Nothing Then
            mobjMoveThread.Abort()
        End If
    End Sub
    ''' <summary>
    ''' Lowers the step by one pixel, down to -10. Below zero, mlngCurrentX grows each frame, so the
    ''' strip moves right; for example, a step of 1 followed by two Slower calls gives -1.
    ''' </summary>
    Public Sub Slower()
        mlngXDelta -= 1
        If mlngXDelta < -10 Then mlngXDelta = -10
    End Sub
    Public Sub Faster()
        mlngXDelta += 1
        If mlngXDelta > 10 Then mlngXDelta = 10
    End Sub
    ''' <summary>
    ''' Thread body. Each outer pass takes the newest buffered data if there is any, scrolls the
    ''' whole strip once, and resets the start x to the right edge when the step is positive. It
    ''' then waits 3 seconds, and any exception in a pass is swallowed so the loop carries on.
    ''' </summary>
    Private Sub MoveTicker()
        Dim intNextX As Int32
        Dim lsngSymbolSize, lsngLTPSize, lsngCPSize As SizeF
        Dim lintLoop As Integer
        While mblnMove
            Try
                mData = LoadNewData()
                ' LoadNewData returns a Boolean converted to String, and this test converts it
                ' back, so scrolling runs only when data was copied.
                If mData Then
                    ' Exits only when mblnMove is True and -mlngCurrentX exceeds intNextX, the
                    ' strip width measured in the previous frame. intNextX starts at 0, so the
                    ' first test at x 0 fails and at least one frame is drawn. Example: a 600 px
                    ' strip with step 3 starting at x 0 exits after 201 frames, at x -603.
                    While Not (((-1 * mlngCurrentX) > intNextX) And mblnMove)
                        ' Recomputed from zero each frame as the running offset of the next piece,
                        ' relative to mlngCurrentX.
                        intNextX = 0
                        SyncLock mobjGraphicsLock
                        For lintLoop = 0 To mclsData.Length - 1
                            lsngSymbolSize = mobjGraphics.MeasureString(mclsData(lintLoop).DisplaySymbol, mobjFont)
                            lsngLTPSize = mobjGraphics.MeasureString(mclsData(lintLoop).DisplayLTP, mobjFont)
                            lsngCPSize = mobjGraphics.MeasureString(mclsData(lintLoop).DisplayLTQ, mobjFont)
                            ' The cell is the text widths plus the 17 px of gaps added below plus
                            ' one step wide. It therefore also covers the strip's right edge as
                            ' drawn one frame earlier, when it sat mlngXDelta further right,
                            ' painting over its trailing pixels.
                            mobjGraphics.FillRectangle(GetBGColor(lintLoop), mlngCurrentX + intNextX, mintTextTop, lsngSymbolSize.Width + lsngCPSize.Width + lsngLTPSize.Width + mobjArrowSize.Width + 17 + mlngXDelta, mintTextBottom)
                            ' Text is drawn at y 0 with TextFont, while widths were measured with
                            ' mobjFont, the field TextFont returns.
                            mobjGraphics.DrawString(mclsData(lintLoop).DisplaySymbol, TextFont, GetScriptColor(lintLoop), mlngCurrentX + intNextX, 0)
                            intNextX += lsngSymbolSize.Width
                            mobjGraphics.DrawString(mclsData(lintLoop).DisplayLTP, TextFont, GetLTPColor(lintLoop), mlngCurrentX + intNextX, 0)
                            intNextX += lsngLTPSize.Width
                            mobjGraphics.DrawString(mclsData(lintLoop).DisplayArrow, mobjArrowFont, GetFGColor(lintLoop), mlngCurrentX + intNextX, 0)
                            ' Every arrow advances by the same measured up-character width,
                            ' whatever glyph DisplayArrow returns.
                            intNextX += mobjArrowSize.Width
                            mobjGraphics.DrawString("(" & mclsData(lintLoop).DisplayLTQ & ") ", TextFont, GetCPColor(lintLoop), mlngCurrentX + intNextX, 0)
                            ' Adds 9 px on top of the measured DisplayLTQ width, leaving room for
                            ' the parentheses and trailing space drawn around it.
                            intNextX += lsngCPSize.Width + 9
                            mobjGraphics.DrawString("| ", TextFont, GetScriptColor(lintLoop), mlngCurrentX + intNextX, 0)
                            ' 8 px for the separator before the next item.
                            intNextX += 8
                        Next
                        End SyncLock
                        ' Moves the whole strip left by mlngXDelta pixels for the next frame.
                        mlngCurrentX -= mlngXDelta
                        Thread.Sleep(mlngDelay)
                    End While

                End If
                ' With a positive step the next pass enters from the right edge; otherwise the x
                ' reached at the end of the pass is kept.
                If mlngXDelta > 0 Then
                    mlngCurrentX = Me.Width
                End If
            Catch Ex As Exception
                'do nothing
            End Try

            Thread.Sleep(3000)
        End While

    End Sub
    ''' <summary>
    ''' Copies the buffer into mclsData and returns True when TickerData has been set to something
    ''' other than Nothing; otherwise returns False. The return type is String, so callers get the
    ''' Boolean's string form.
    ''' </summary>
    Public Function LoadNewData() As String
        If mblnDataArrived And Not mclsDataBuffer Is Nothing Then
            mclsData = mclsDataBuffer.Clone
            mblnDataArrived = True
            Return True
        End If
        Return False
    End Function
    Public Property TextFont() As Font
        Get
            Return mobjFont
        End Get
        Set(ByVal objNewFont As Font)
            mobjFont = objNewFont
        End Set
    End Property
    ''' <summary>
    ''' Each colour setter builds a new SolidBrush from the colour, and the colour cannot be read
    ''' back.
    ''' </summary>
    WriteOnly Property ScriptColor() As Color
        Set(ByVal colNew As Color)
            foreScriptpColor = New SolidBrush(colNew)
        End Set
    End Property
    WriteOnly Property LTPColor() As Color
        Set(ByVal colNew As Color)
            foreLTPColor = New SolidBrush(colNew)
        End Set
    End Property

    WriteOnly Property CPColor() As Color
        Set(ByVal colNew As Color)
            foreCPColor = New SolidBrush(colNew)
        End Set
    End Property
    WriteOnly Property LineColor() As Color
        Set(ByVal colNew As Color)
            forelineColor = New SolidBrush(colNew)
        End Set
    End Property
    WriteOnly Property TickerBGColor() As Color
        Set(ByVal colNew As Color)
            bgColor = New SolidBrush(colNew)
        End Set
    End Property
    WriteOnly Property UpFGColor() As Color
        Set(ByVal colNew As Color)
            foreUpColor = New SolidBrush(colNew)
        End Set
    End Property
    WriteOnly Property UpBGColor() As Color
        Set(ByVal colNew As Color)
            bgUpColor = New SolidBrush(colNew)
        End Set
    End Property
    WriteOnly Property DownBGColor() As Color
        Set(ByVal colNew As Color)
            bgDownColor = New SolidBrush(colNew)
        End Set
    End Property
    WriteOnly Property DownFGColor() As Color
        Set(ByVal colNew As Color)
            foreDownColor = New SolidBrush(colNew)
        End Set
    End Property
    WriteOnly Property NoChangeBGColor() As Color
        Set(ByVal colNew As Color)
            bgNoChangeColor = New SolidBrush(colNew)
        End Set
    End Property
    WriteOnly Property NoChangeFGColor() As Color
        Set(ByVal colNew As Color)
            foreNoChangeColor = New SolidBrush(colNew)
        End Set
    End Property
    ''' <summary>
    ''' Setting only stores the array reference and raises the flag; MoveTicker picks the data up at
    ''' its next outer pass, after the current scroll and 3-second wait. Getting returns the
    ''' buffered array, not the one being drawn.
    ''' </summary>
    Public Property TickerData() As clsTickerData()
        Get
            Return mclsDataBuffer
        End Get
        Set(ByVal arrNewData As clsTickerData())
            mclsDataBuffer = arrNewData
            mblnDataArrived = True

        End Set
    End Property
    ''' <summary>
    ''' The index is not used, so every item gets the same script brush; the LTP, CP and line
    ''' getters below work the same way.
    ''' </summary>
    Private Function GetScriptColor(ByVal index As Integer) As SolidBrush
        Return foreScriptpColor
    End Function
    Private Function GetLTPColor(ByVal index As Integer) As SolidBrush
        Return foreLTPColor
    End Function
    Private Function GetCPColor(ByVal index As Integer) As SolidBrush
        Return foreCPColor
    End Function
    Private Function GetLineColor(ByVal Index As Integer) As SolidBrush
        Return forelineColor
    End Function
    ''' <summary>
    ''' Chooses the cell background from the item's PlusMinus: "+" gives up, "-" gives down, and
    ''' anything else, including empty, gives no change. Reads mclsData, so the index must lie
    ''' within the array being drawn.
    ''' </summary>
    Private Function GetBGColor(ByVal Index As Integer) As SolidBrush
        Select Case mclsData(index).PlusMinus
            Case "+"
                Return bgUpColor
            Case "-"
                Return bgDownColor
            Case Else
                Return bgNoChangeColor
        End Select
    End Function
    Private Function GetFGColor(ByVal Index As Integer) As SolidBrush
        Select Case mclsData(index).PlusMinus
            Case "+"
                Return foreUpColor
            Case "-"
                Return foreDownColor
            Case Else
                Return foreNoChangeColor
        End Select
    End Function

    ''' <summary>
    ''' Sets up the drawing state once the control is loaded: the Graphics, start x 0, the step and
    ''' frame delay from the constants, and the arrow width.
    ''' </summary>
    Private Sub Ticker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGraphics = Me.CreateGraphics
        mblnMove = False
        mlngCurrentX = 0
        mlngXDelta = DELTA_X
        mlngDelay = TICKER_MOVE_DELAY
        mobjArrowSize = mobjGraphics.MeasureString(ChrW(Constants.Ticker.UP_CHAR_INTERGER), mobjArrowFont)
    End Sub

    ''' <summary>
    ''' The left button slows the strip, reversing it once the step drops below zero, and the right
    ''' button speeds it up.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        Slower()
    End Sub

    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        Faster()
    End Sub

    Private Sub Ticker_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' MoveTicker draws through whatever Graphics this field holds, so the new one takes effect
        ' on its next frame.
        SyncLock mobjGraphicsLock
        If Not mobjGraphics Is Nothing Then mobjGraphics.Dispose()
        mobjGraphics = Nothing
        mobjGraphics = Me.CreateGraphics
        ' Paints the whole surface, including stale text, with the plain ticker background;
        ' skipped until TickerBGColor has been set.
        If Not bgColor Is Nothing Then
            mobjGraphics.FillRectangle(bgColor, 0, 0, Me.Width, Me.Height)
        End If
        End SyncLock

    End Sub

End Class
