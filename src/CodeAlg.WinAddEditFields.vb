' Declares module-wide WithEvents references with the WinAddEdit0 prefix: twelve runT, three runLb
' and three runM, each Nothing until something assigns it.
Partial Module CodeAlg
    '' ФОРМА "ДОБАВЛЕНИЕ И ПРАВКА"
    Public WithEvents WinAddEdit0FormRunN50 As runT
    Public WithEvents WinAddEdit0Надпись10 As runLb

    ''' <summary>
    ''' The L and M groups are each five runT fields suffixed 10 through 50 in steps of ten; new
    ''' members should keep that parallel numbering.
    ''' </summary>
    Public WithEvents WinAddEdit0FormRunL10 As runT
    Public WithEvents WinAddEdit0FormRunL20 As runT
    Public WithEvents WinAddEdit0FormRunL30 As runT
    Public WithEvents WinAddEdit0FormRunL40 As runT
    Public WithEvents WinAddEdit0FormRunL50 As runT

    Public WithEvents WinAddEdit0FormRunM10 As runT
    Public WithEvents WinAddEdit0FormRunM20 As runT
    Public WithEvents WinAddEdit0FormRunM30 As runT
    Public WithEvents WinAddEdit0FormRunM40 As runT
    Public WithEvents WinAddEdit0FormRunM50 As runT

    Public WithEvents WinAddEdit0Надпись20 As runLb
    ''' <summary>
    ''' Being WithEvents, assigning another runM here detaches handlers from the previous object and
    ''' attaches them to the new one.
    ''' </summary>
    Public WithEvents WinAddEdit0Память10 As runM
    Public WithEvents WinAddEdit0Память20 As runM
    Public WithEvents WinAddEdit0Память30 As runM
    Public WithEvents WinAddEdit0Надпись30 As runLb

    Public WithEvents WinAddEdit0FormISO0 As runT
End Module
