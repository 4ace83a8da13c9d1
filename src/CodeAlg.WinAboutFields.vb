' Declares module-wide WithEvents references named with the WinAbout0 prefix: one runF, one runPb,
' one runLLb and five runLb, each Nothing until assigned.
Partial Module CodeAlg
    Public WithEvents WinAbout0WinAbout0 As runF
    Public WithEvents WinAbout0ImgLogo0 As runPb
    Public WithEvents WinAbout0TextLealCopy0 As runLb
    Public WithEvents WinAbout0FormLegalCopyName0 As runLb
    Public WithEvents WinAbout0TextBlockName0 As runLb
    Public WithEvents WinAbout0TextDate0 As runLb
    Public WithEvents WinAbout0LinkSite0 As runLLb
    Public WithEvents WinAbout0TextAbout0 As runLb
End Module
