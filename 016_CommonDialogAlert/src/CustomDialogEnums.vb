Namespace Global.CommonDialog

    ''' <summary>
    ''' The icon a <see cref="MyMessage"/> box shows. The callers name the same icon in many ways;
    ''' every name of one icon has that icon's value. The numbers 1 (a message) and 5 (an error)
    ''' are also passed as plain numbers.
    ''' </summary>
    Public Enum CustomDialogIcons
        ' Information icon
        Information = 1
        cdiInformation = Information
        cdi_Information = Information
        CDIcon_Information = Information
        CDIC_Information = Information
        icnInformation = Information
        INFORMATION_ICON = Information
        Information_Renamed = Information
        InformationIcon = Information
        Icon_Information = Information
        Info = Information
        INF = Information
        I = Information
        csdiInformation = Information
        sdiInfomation = Information
        User_Information = Information
        MSG_INFORMATION = Information
        MsgBoxInformation = Information
        vbInformation = Information
        MyCDIInformation = Information
        DialogInformation = Information
        DialogIcon_Information = Information
        ICON_NOTIFICATION = Information
        MSG = Information
        igMessage = Information
        OkOnly = Information
        SmallIcon = Information
        SUCCESS = Information
        ' Question mark
        Question = 2
        cdiQuestion = Question
        csdiQuestion = Question
        btiQuestion = Question
        QMK = Question
        ' Exclamation (warning) sign
        Exclamation = 3
        Warning = Exclamation
        btiExclamation = Exclamation
        Exclaimation = Exclamation
        cdiExclamation = Exclamation
        cdi_Exclamation = Exclamation
        CDIC_Exclamation = Exclamation
        CDIcxclamation = Exclamation
        cdiExclamationInfo = Exclamation
        cdiWarning = Exclamation
        cdi_Warning = Exclamation
        csdiWarning = Exclamation
        imgExclaimation = Exclamation
        Icon_Exclamation = Exclamation
        customdialicon_EXCLAM = Exclamation
        MyCDIExclamation = Exclamation
        vbExclamation = Exclamation
        siExclamation = Exclamation
        ExclamationIcon = Exclamation
        ExclamationM = Exclamation
        ExclamationError = Exclamation
        DialogExclamation = Exclamation
        WARNING_ICON = Exclamation
        WarningIcon = Exclamation
        MB_ICONWARNING = Exclamation
        Caution = Exclamation
        Alert = Exclamation
        IMPORTANT_ICON = Exclamation
        ' Error (stop) sign
        [Error] = 5
        Critical = [Error]
        cdiError = [Error]
        cdi_Error = [Error]
        CDIC_Error = [Error]
        Error_ = [Error]
        Error_Renamed = [Error]
        ErrorIcon = [Error]
        ERROR_ICON = [Error]
        ERR = [Error]
        sdiError = [Error]
        siError = [Error]
        iError = [Error]
        icnError = [Error]
        imgError = [Error]
        dcdError = [Error]
        MyError = [Error]
        MSG_ERROR = [Error]
        MsgErrorNew = [Error]
        DialogError = [Error]
        DialogIcon_Error = [Error]
        CustomDialogIcon_Error = [Error]
        dlgCustomError = [Error]
        InternalError = [Error]
        Failure = [Error]
        STANDARDICON_ERROR = [Error]
        MB_ICONERROR = [Error]
        CriticalError = [Error]
        CriticalErrorIcon = [Error]
        STANDARDICON_CRITICAL = [Error]
        customdialIcon_CRITICAL = [Error]
        MsgBoxCritical = [Error]
        MYCRITICAL = [Error]
        MsgStopSign = [Error]
        MB_ICONSTOP = [Error]
        [STOP] = [Error]
        X = [Error]
    End Enum

    ''' <summary>
    ''' The buttons a <see cref="MyMessage"/> box shows; the values are those of MessageBoxButtons
    ''' (a caller passes 4 for Yes/No).
    ''' </summary>
    Public Enum CustomDialogButtons
        OK = 0
        OKCancel = 1
        btbOk_Cancel = OKCancel
        YesNoCancel = 3
        YesNo = 4
        csdbYesNo = YesNo
        CDIB_YesNo = YesNo
        cdbYesNo = YesNo
        cdYesNo = YesNo
        btnYesNo = YesNo
        MB_YESNO = YesNo
    End Enum

    ''' <summary>
    ''' The button pressed in a <see cref="MyMessage"/> box; the values are those of DialogResult
    ''' (callers compare the result with DialogResult.Yes and with 6).
    ''' </summary>
    Public Enum CustomDialogResults
        OK = 1
        btrOk = OK
        Cancel = 2
        Yes = 6
        CDIR_Yes = Yes
        cdrYes = Yes
        csdrYes = Yes
        dlgYes = Yes
        MB_BUTTON1_YES = Yes
        No = 7
        csdrNo = No
    End Enum

End Namespace
