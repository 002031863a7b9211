' Converts order types and margin types between the labels shown in WinForms list and combo boxes
' and the string codes stored for them, and sets date and checkbox controls from string data. The
' fill routines fix item positions that the setters depend on: SetOrderType selects by index 0 and
' 1 as FillOrderType lays them out. GetOrderTypes builds a comma-joined code string that
' SetOrderType can split back into selections.
Option Strict Off
Imports KeyMaps
Imports System.Web.HttpUtility

Friend Module modGeneralUtility

    ''' <summary>
    ''' The three market combo parameters are not read; the list is cleared and refilled so Intraday
    ''' sits at index 0 and Delivery at index 1.
    ''' </summary>
    Public Sub FillOrderType(ByRef pcboExchange As System.Windows.Forms.ComboBox, ByRef pcboMarket As System.Windows.Forms.ComboBox, ByRef pcboSegment As System.Windows.Forms.ComboBox, ByRef plbxOrderType As System.Windows.Forms.ListBox)
        'add ordertype in listbox in order intraday, Delivery
        plbxOrderType.Items.Clear()
        plbxOrderType.Items.Add(Constants.General.ORDER_TYPE_INTRADAY)
        plbxOrderType.Items.Add(Constants.General.ORDER_TYPE_DELIVERY)

    End Sub

    Public Function GetOrderTypes(ByRef plbxOrderType As System.Windows.Forms.ListBox) As String
        'ListBoxes have some inbuilt behaviour that makes select multiple items
        'when drag is based across the list item. For that inbuilty behaviour to  
        'work Listbox.Multiselect property is to be set to true
        Dim lstrOrderType As String = ""
        Dim lstrOrderTypeValue As String = ""
        Dim lintCounter As Integer
        'moving through the items in the listbox
        For lintCounter = 0 To plbxOrderType.Items.Count - 1
            If plbxOrderType.GetItemText(plbxOrderType.Items(lintCounter)).ToUpper = Constants.General.ORDER_TYPE_INTRADAY.ToUpper Then
                lstrOrderTypeValue = Constants.General.ORDER_TYPE_INTRADAY_VALUE
            End If
            If plbxOrderType.GetItemText(plbxOrderType.Items(lintCounter)).ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
                lstrOrderTypeValue = Constants.General.ORDER_TYPE_DELIVERY_VALUE
            End If
            ' Only the last item gets no trailing comma, so the filled list yields "<intraday
            ' code>,<delivery code>".
            If lintCounter = plbxOrderType.Items.Count - 1 Then
                lstrOrderType = lstrOrderType + lstrOrderTypeValue
            Else
                lstrOrderType = lstrOrderType + lstrOrderTypeValue + ","
            End If
        Next
        Return lstrOrderType
    End Function

    ''' <summary>
    ''' A Nothing input changes nothing; each trimmed comma-separated code selects index 0 or 1
    ''' without clearing earlier selections, and unknown codes are skipped.
    ''' </summary>
    Public Sub SetOrderType(ByVal pstrOrderTypeId As String, ByRef plbxOrderType As System.Windows.Forms.ListBox)

        If pstrOrderTypeId Is Nothing Then
            Exit Sub
        End If

        Dim larrOrderType() As String
        Dim lintCounter As Integer
        larrOrderType = pstrOrderTypeId.Split(","c)
        For lintCounter = 0 To larrOrderType.Length - 1
            If larrOrderType(lintCounter).Trim = Constants.General.ORDER_TYPE_INTRADAY_VALUE Then
                plbxOrderType.SetSelected(0, True)
            End If
            If larrOrderType(lintCounter).Trim = Constants.General.ORDER_TYPE_DELIVERY_VALUE Then
                plbxOrderType.SetSelected(1, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A Nothing, blank or unparseable string only unchecks the picker; a valid date sets Value and
    ''' leaves Checked as it was.
    ''' </summary>
    Public Sub SetDateControlValue(ByRef pdtpControl As System.Windows.Forms.DateTimePicker, ByVal pstrData As String)
        If pstrData Is Nothing Then
            pdtpControl.Checked = False
        ElseIf pstrData.Trim = "" Then
            pdtpControl.Checked = False
        ElseIf Not IsDate(pstrData.Trim) Then
            pdtpControl.Checked = False
        Else
            pdtpControl.Value = CDate(pstrData)
        End If
    End Sub

    ''' <summary>
    ''' Only "1", after trimming, checks the box; Nothing and every other value, such as "true",
    ''' uncheck it.
    ''' </summary>
    Public Sub SetCheckControlValue(ByRef pchkControl As System.Windows.Forms.CheckBox, ByVal pstrData As String)
        If pstrData IsNot Nothing Then

            If pstrData.Trim = "1" Then
                pchkControl.Checked = True
            Else
                pchkControl.Checked = False
            End If
        Else
            pchkControl.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Items are appended without clearing, with a blank entry first for choosing no margin type.
    ''' </summary>
    Public Sub FillMarginType(ByRef pcboMarginType As System.Windows.Forms.ComboBox)

        'the list is postioned in this order
        pcboMarginType.Items.Add("")
        pcboMarginType.Items.Add(Constants.General.MARGIN_TYPE_BOARDLOTAMT)
        pcboMarginType.Items.Add(Constants.General.MARGIN_TYPE_SINGLESECURITY)
        pcboMarginType.Items.Add(Constants.General.MARGIN_TYPE_PERCENTAGE)

    End Sub

    Public Function GetMarginTypeId(ByRef pcboMarginType As System.Windows.Forms.ComboBox) As String

        Dim lstrMarginType As String
        Dim lstrMarginTypeId As String

        ' Upper-cased combo text is matched against the label constants, and text matching none of
        ' them returns "-1".
        lstrMarginType = pcboMarginType.Text.ToUpper
        Select Case lstrMarginType
            Case Constants.General.MARGIN_TYPE_BOARDLOTAMT
                lstrMarginTypeId = Constants.General.MARGIN_TYPE_BOARDLOTAMT_VALUE
            Case Constants.General.MARGIN_TYPE_SINGLESECURITY
                lstrMarginTypeId = Constants.General.MARGIN_TYPE_SINGLESECURITY_VALUE
            Case Constants.General.MARGIN_TYPE_PERCENTAGE
                lstrMarginTypeId = Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE
            Case Else
                lstrMarginTypeId = "-1"
        End Select
        Return lstrMarginTypeId
    End Function

    ''' <summary>
    ''' An unknown code sets the combo text to empty; known codes show the upper-cased label.
    ''' </summary>
    Public Sub SetMarginTypeId(ByRef pcboMarginType As System.Windows.Forms.ComboBox, ByVal pstrValue As String)
        Dim lstrMarginType As String
        Select Case pstrValue
            Case Constants.General.MARGIN_TYPE_BOARDLOTAMT_VALUE
                lstrMarginType = Constants.General.MARGIN_TYPE_BOARDLOTAMT.ToUpper
            Case Constants.General.MARGIN_TYPE_SINGLESECURITY_VALUE
                lstrMarginType = Constants.General.MARGIN_TYPE_SINGLESECURITY.ToUpper
            Case Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE
                lstrMarginType = Constants.General.MARGIN_TYPE_PERCENTAGE.ToUpper
            Case Else
                lstrMarginType = ""
        End Select
        pcboMarginType.Text = lstrMarginType
    End Sub

End Module
