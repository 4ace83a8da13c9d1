' Declares, as program-wide module fields, the control objects of the WinMain0 group, each created
' with New when the module is first used. Because every field is WithEvents, a method in any part
' of this partial module can handle its events with a Handles clause. The same group goes on in
' CodeAlgInstances, which declares its remaining objects without WithEvents. Code anywhere in the
' program reads and changes these shared instances directly; there is no per-window copy.
Partial Module CodeAlg

    ''' <summary>
    ''' The group's runF instance comes first; every other WinMain0 field names the group prefix in
    ''' the same way. Module fields are initialized in declaration order, so this object exists
    ''' before the members below it.
    ''' </summary>
    Public WithEvents WinMain0WinMain0 As New runF
    Public WithEvents WinMain0PanelMain0 As New runP
    Public WithEvents WinMain0RadioFindIATA0 As New runRB
    Public WithEvents WinMain0RadioFindICAO0 As New runRB
    Public WithEvents WinMain0RadioFindAirport0 As New runRB
    Public WithEvents WinMain0RadioFindCountry0 As New runRB
    Public WithEvents WinMain0RadioFindCity0 As New runRB
    Public WithEvents WinMain0FormAirportFind0 As New runT
    Public WithEvents WinMain0ButtonAirportFind0 As New runB
    Public WithEvents WinMain0PanelLocation0 As New runP
    Public WithEvents WinMain0PanelWeather0 As New runP
    Public WithEvents WinMain0PanelRunwey0 As New runP
    Public WithEvents WinMain0PanelCards0 As New runP
    ''' <summary>
    ''' These two field names differ from their neighbours only in script. They must be written
    ''' exactly like this in any Handles clause or other reference.
    ''' </summary>
    Public WithEvents WinMain0Браузер10 As New runW
    Public WithEvents WinMain0Интернет10 As New runI
    Public WithEvents WinMain0TextCity0 As New runLb
    Public WithEvents WinMain0FormCity0 As New runLb
    Public WithEvents WinMain0TextCoord0 As New runLb
    Public WithEvents WinMain0FormCoord0 As New runLb
    Public WithEvents WinMain0TextCountry0 As New runLb
    Public WithEvents WinMain0FormCountry0 As New runLb
    Public WithEvents WinMain0FormDate0 As New runLb
    Public WithEvents WinMain0FormTime0 As New runLb
    Public WithEvents WinMain0TextWeather0 As New runLb
    Public WithEvents WinMain0TextTemp0 As New runLb
    Public WithEvents WinMain0TextTRosy0 As New runLb
    Public WithEvents WinMain0TextVeter0 As New runLb
    Public WithEvents WinMain0TextVid0 As New runLb
    Public WithEvents WinMain0FormTemp0 As New runLb
    Public WithEvents WinMain0FormTRosy0 As New runLb
    Public WithEvents WinMain0FormVeter0 As New runLb
    Public WithEvents WinMain0FormVid0 As New runLb
    ''' <summary>
    ''' From here on, labels come in sets of four (TextRun, TextRunN, TextRunL, TextRunM) for the
    ''' indexes 1 to 5. That makes five sets and twenty labels. Code that fills them has to keep the
    ''' index and the letter suffix matched.
    ''' </summary>
    Public WithEvents WinMain0TextRun10 As New runLb
    Public WithEvents WinMain0TextRunN10 As New runLb
    Public WithEvents WinMain0TextRunL10 As New runLb
    Public WithEvents WinMain0TextRunM10 As New runLb
    Public WithEvents WinMain0TextRun20 As New runLb
    Public WithEvents WinMain0TextRunN20 As New runLb
    Public WithEvents WinMain0TextRunL20 As New runLb
    Public WithEvents WinMain0TextRunM20 As New runLb
    Public WithEvents WinMain0TextRun30 As New runLb
    Public WithEvents WinMain0TextRunN30 As New runLb
    Public WithEvents WinMain0TextRunL30 As New runLb
    Public WithEvents WinMain0TextRunM30 As New runLb
    Public WithEvents WinMain0TextRun40 As New runLb
    Public WithEvents WinMain0TextRunN40 As New runLb
    Public WithEvents WinMain0TextRunL40 As New runLb
    Public WithEvents WinMain0TextRunM40 As New runLb
    Public WithEvents WinMain0TextRun50 As New runLb
    Public WithEvents WinMain0TextRunN50 As New runLb
    Public WithEvents WinMain0TextRunL50 As New runLb
    Public WithEvents WinMain0TextRunM50 As New runLb
    ''' <summary>
    ''' These Form* labels pair with Text* labels elsewhere in the group. Nothing here links them;
    ''' any pairing lives only in the code that sets their values.
    ''' </summary>
    Public WithEvents WinMain0FormAirportName0 As New runLb
    Public WithEvents WinMain0FormCodeIATA0 As New runLb
    Public WithEvents WinMain0FormCodeICAO0 As New runLb
    Public WithEvents WinMain0FormTimeGMT0 As New runLb
    Public WithEvents WinMain0FormHSee0 As New runLb
End Module

''' <summary>
''' Holds the remaining shared instances, none declared WithEvents. A Handles clause cannot bind to
''' these fields, so their events can be received only by attaching handlers explicitly, for example
''' with AddHandler.
''' </summary>
Module CodeAlgInstances

    ''' <summary>
    ''' These fields continue the WinMain0 prefix from CodeAlg, so one group is split across both
    ''' modules. Code must not assume all WinMain0 objects live in one module.
    ''' </summary>
    Public WinMain0Table0 As New runTl
    ''' <summary>
    ''' Six separate runM instances share one type. Each is a distinct object, so a value held in
    ''' one is not seen through another.
    ''' </summary>
    Public WinMain0MemoryBD0 As New runM
    Public WinMain0MemH0 As New runM
    Public WinMain0MemW0 As New runM
    Public WinMain0MemSec0 As New runM
    Public WinMain0MemMin0 As New runM
    Public WinMain0MemGrad0 As New runM
    ''' <summary>
    ''' One runMM instance is followed by runMMs instances whose names extend it (File, Edit, About,
    ''' then sub-names). Only the names express this nesting; the declarations do not link the
    ''' objects.
    ''' </summary>
    Public WinMain0MainMenu0 As New runMM
    Public WinMain0MainMenuFile0 As New runMMs
    Public WinMain0MainMenuFileTray0 As New runMMs
    Public WinMain0MainMenuFileExit0 As New runMMs
    Public WinMain0MainMenuEdit0 As New runMMs
    Public WinMain0MainMenuEditAdd0 As New runMMs
    Public WinMain0MainMenuEditEdit0 As New runMMs
    Public WinMain0MainMenuEditDel0 As New runMMs
    Public WinMain0MainMenuAbout0 As New runMMs
    Public WinMain0MainMenuAboutHelp0 As New runMMs
    Public WinMain0MainMenuAboutSetting0 As New runMMs
    Public WinMain0MainMenuAboutAbout0 As New runMMs
    Public WinMain0Текстовый_документ10 As New runRT
    Public WinMain0TextVla0 As New runLb
    Public WinMain0TextDavl0 As New runLb
    Public WinMain0FormDavl0 As New runLb
    Public WinMain0Надпись10 As New runLb
    Public WinMain0FormVla0 As New runLb
    Public WinMain0Надпись20 As New runLb
    ''' <summary>
    ''' Starts the WinAddEdit0 group. In it, runLb Text* labels sit beside runT Form* fields for the
    ''' same names, plus two runB instances at the end of the main block.
    ''' </summary>
    Public WinAddEdit0WinAddEdit0 As New runF
    Public WinAddEdit0TextAirPort0 As New runLb
    Public WinAddEdit0FormAirPort0 As New runT
    Public WinAddEdit0TextIATA0 As New runLb
    Public WinAddEdit0FormIATA0 As New runT
    Public WinAddEdit0TextICAO0 As New runLb
    Public WinAddEdit0FormICAO0 As New runT
    Public WinAddEdit0TextGMT0 As New runLb
    Public WinAddEdit0FormGMT0 As New runT
    Public WinAddEdit0TextSee0 As New runLb
    Public WinAddEdit0FormSee0 As New runT
    Public WinAddEdit0TextCountry0 As New runLb
    Public WinAddEdit0FormCountry0 As New runT
    Public WinAddEdit0TextCity0 As New runLb
    Public WinAddEdit0FormCity0 As New runT
    Public WinAddEdit0TextLatitude0 As New runLb
    Public WinAddEdit0FormLatitude0 As New runT
    Public WinAddEdit0TextLongitude0 As New runLb
    Public WinAddEdit0FormLongitude0 As New runT
    Public WinAddEdit0ButtonAddEdit0 As New runB
    Public WinAddEdit0ButtonClose0 As New runB
    Public WinAddEdit0TextRun10 As New runLb
    Public WinAddEdit0TextRun20 As New runLb
    Public WinAddEdit0TextRun30 As New runLb
    Public WinAddEdit0TextRun40 As New runLb
    Public WinAddEdit0TextRun50 As New runLb
    ''' <summary>
    ''' The runT fields for indexes 1 to 5 with suffixes N, L and M form a five-by-three block
    ''' matching the WinMain0 labels above. Code that moves data between the two groups relies on
    ''' those suffixes matching.
    ''' </summary>
    Public WinAddEdit0FormRunN10 As New runT
    Public WinAddEdit0TextRun0 As New runLb
    Public WinAddEdit0TextRunN0 As New runLb
    Public WinAddEdit0FormRunN20 As New runT
    Public WinAddEdit0FormRunN30 As New runT
    Public WinAddEdit0FormRunN40 As New runT
    Public WinAddEdit0FormRunN50 As New runT
    Public WinAddEdit0Надпись10 As New runLb
    Public WinAddEdit0FormRunL10 As New runT
    Public WinAddEdit0FormRunL20 As New runT
    Public WinAddEdit0FormRunL30 As New runT
    Public WinAddEdit0FormRunL40 As New runT
    Public WinAddEdit0FormRunL50 As New runT
    Public WinAddEdit0FormRunM10 As New runT
    Public WinAddEdit0FormRunM20 As New runT
    Public WinAddEdit0FormRunM30 As New runT
    Public WinAddEdit0FormRunM40 As New runT
    Public WinAddEdit0FormRunM50 As New runT
    Public WinAddEdit0Надпись20 As New runLb
    Public WinAddEdit0Память10 As New runM
    Public WinAddEdit0Память20 As New runM
    Public WinAddEdit0Память30 As New runM
    Public WinAddEdit0Надпись30 As New runLb
    Public WinAddEdit0FormISO0 As New runT
    ''' <summary>
    ''' Starts the WinAbout0 group, again led by its own runF instance.
    ''' </summary>
    Public WinAbout0WinAbout0 As New runF
    Public WinAbout0ImgLogo0 As New runPb
    Public WinAbout0TextLealCopy0 As New runLb
    Public WinAbout0FormLegalCopyName0 As New runLb
    Public WinAbout0TextBlockName0 As New runLb
    Public WinAbout0TextDate0 As New runLb
    Public WinAbout0LinkSite0 As New runLLb
    Public WinAbout0TextAbout0 As New runLb
    ''' <summary>
    ''' The _Полезные_объекты0_ group is led by a runF instance. It then builds ten PoleznieObj
    ''' objects, each constructed with a distinct string literal that begins with an underscore.
    ''' </summary>
    Public _Полезные_объекты0_Полезные_объекты0 As New runF
    Public _Полезные_объекты0_Экран0 As New PoleznieObj("_Экран")
    Public _Полезные_объекты0_Файлы_и_папки0 As New PoleznieObj("_Файлы и папки")
    Public _Полезные_объекты0_Прерывания0 As New PoleznieObj("_Прерывания")
    Public _Полезные_объекты0_Система0 As New PoleznieObj("_Система")
    Public _Полезные_объекты0_Реестр0 As New PoleznieObj("_Реестр")
    Public _Полезные_объекты0_Вызвать_событие0 As New PoleznieObj("_Вызвать событие")
    Public _Полезные_объекты0_Текст0 As New PoleznieObj("_Текст")
    Public _Полезные_объекты0_Показать_сообщение0 As New PoleznieObj("_Показать сообщение")
    Public _Полезные_объекты0_Дата0 As New PoleznieObj("_Дата")
    Public _Полезные_объекты0_Расширенные_возможности0 As New PoleznieObj("_Расширенные возможности")

End Module
