Namespace Global.SettingsStore

    ''' <summary>
    ''' The add-in's state shared by the ribbon handlers: flags that make a step run once, the
    ''' host's version figures and the function catalogue read from the database. Every value
    ''' starts empty (or 0) and is set only by the handlers.
    ''' </summary>
    Public Module AppState
        Public AddInOpened, CSZS, CatalogState, CategoryFilter, CurrentCommand, Database, DialogFlag, DialogMode As String
        Public EndVarI, EndVarJ, ExcelVersion, F, FileType, FunctionType, GJC, HelpState, HostPlatform As String
        Public InstallState, LastNotice, LoadFlag, LoadState, Platform, QNL, QXGJC, SecondaryFormMode As String
        Public SecondaryFormState, SelectedFormula, SheetName, ShowSecondaryForm, StateCode, TabI, Version As String
        Public VersionCode, WendnagaiHaoma, WizardCategory, WizardPrimed, WizardPromptState, XM, Xiangmu As String
        Public ZT_CZAN, ZYHLR, anniuzl, btnNameznsxl, flag, flag_name, flag_result, ver As String
        Public Query粘贴板, Query编辑内容, Start反馈类型, Windows码, XLL安装, 函数加载窗体, 局数 As String
        Public SceneSetting1, SceneSetting2, SceneSetting3, SceneSetting4, SceneSetting5 As String
        ''' <summary>Compared with texts and with numbers by different handlers.</summary>
        Public time As Object
        Public Counter, CurrVer, ExcelVersionNumber, Guangxi, LaunchCount, OfficeVersion, SL As Integer
        Public UseCount, VersionNumber, daytime, flagging As Integer
        Public PendingWizard, PendingWorkbook As String
        ''' <summary>The function catalogue, one slot per database row (0 to 421).</summary>
        Public Functionname(421), Samefun(421), Kindss(421), Tianjia(421), Haixin(421) As String
        ''' <summary>Function name to "name(arguments);group;count".</summary>
        Public shuju As New Dictionary(Of String, String)
        ''' <summary>The shared fill window that the ribbon brings to the front.</summary>
        Public 内容填充窗体 As System.Windows.Forms.Form
    End Module

End Namespace
