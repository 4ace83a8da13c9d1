Imports System.IO, System.Text
Imports System.Windows.Forms, System.Drawing, System.ComponentModel 'для класса Application и Graphics и CancelEventHandler
Imports System.Security.Cryptography, System.Math
Imports System.Threading, System.Net, System.Net.Sockets 'для потоков
Imports System.Runtime.InteropServices, System.Runtime.Remoting.Messaging 'для подключения 
Imports Microsoft.VisualBasic 'для преборазований Asc()
Imports System.Runtime.CompilerServices

Partial Module CodeAlg

    ''' <summary>
    ''' Public WithEvents fields of the partial module CodeAlg: any part of the module can handle
    ''' their events with Handles clauses. Each field is Nothing until an object is assigned, so no
    ''' handler runs before that.
    ''' </summary>
    Public WithEvents WinMain0Table0 As runTl 'Таблица
    'Начало работы с окном
    Public WithEvents WinMain0MemoryBD0 As runM 'список относящихся к базе данных
    Public WithEvents WinMain0MemH0 As runM 'список относящихся к высоте
    Public WithEvents WinMain0MemW0 As runM 'список относящихся к ширине
    Public WithEvents WinMain0MemSec0 As runM 'список относящихся к секундам
    Public WithEvents WinMain0MemMin0 As runM 'список относящихся к минутам
    Public WithEvents WinMain0MemGrad0 As runM 'список относящихся к градусам
    'Меню
    Public WithEvents WinMain0MainMenu0 As runMM '(основное меню)
    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves its Handles handlers from the old object
    ''' to the new one, so replacing a menu item keeps its handlers.
    ''' </summary>
    Public WithEvents WinMain0MainMenuFile0 As runMMs '(основное меню)
    Public WithEvents WinMain0MainMenuFileTray0 As runMMs '(основное меню)
    Public WithEvents WinMain0MainMenuFileExit0 As runMMs '(основное меню)
    Public WithEvents WinMain0MainMenuEdit0 As runMMs '(основное меню)
    Public WithEvents WinMain0MainMenuEditAdd0 As runMMs '(основное меню)
    Public WithEvents WinMain0MainMenuEditEdit0 As runMMs '(основное меню)
    Public WithEvents WinMain0MainMenuEditDel0 As runMMs '(основное меню)
    Public WithEvents WinMain0MainMenuAbout0 As runMMs '(основное меню)
    Public WithEvents WinMain0MainMenuAboutHelp0 As runMMs '(основное меню)
    Public WithEvents WinMain0MainMenuAboutSetting0 As runMMs '(основное меню)
    Public WithEvents WinMain0MainMenuAboutAbout0 As runMMs '(основное меню)
    'Информация о непрогруженных значениях
    Public WithEvents WinMain0Текстовый_документ10 As runRT 'Текстовый объект на экране
    'Информация о таблице
    Public WithEvents WinMain0TextVla0 As runLb
    Public WithEvents WinMain0TextDavl0 As runLb
    Public WithEvents WinMain0FormDavl0 As runLb
    Public WithEvents WinMain0Надпись10 As runLb
    Public WithEvents WinMain0FormVla0 As runLb
    Public WithEvents WinMain0Надпись20 As runLb
    'Конец работы с окном

    Public WithEvents WinAddEdit0WinAddEdit0 As runF 'Объявляем 1 форму 
    ''' <summary>
    ''' As module fields, these entry window controls keep their references for the life of the
    ''' program, even after the window closes.
    ''' </summary>
    Public WithEvents WinAddEdit0TextAirPort0 As runLb
    Public WithEvents WinAddEdit0FormAirPort0 As runT
    Public WithEvents WinAddEdit0TextIATA0 As runLb
    Public WithEvents WinAddEdit0FormIATA0 As runT
    Public WithEvents WinAddEdit0TextICAO0 As runLb
    Public WithEvents WinAddEdit0FormICAO0 As runT
    Public WithEvents WinAddEdit0TextGMT0 As runLb
    Public WithEvents WinAddEdit0FormGMT0 As runT
    Public WithEvents WinAddEdit0TextSee0 As runLb
    Public WithEvents WinAddEdit0FormSee0 As runT
    Public WithEvents WinAddEdit0TextCountry0 As runLb
    Public WithEvents WinAddEdit0FormCountry0 As runT
    Public WithEvents WinAddEdit0TextCity0 As runLb
    Public WithEvents WinAddEdit0FormCity0 As runT
    Public WithEvents WinAddEdit0TextLatitude0 As runLb
    Public WithEvents WinAddEdit0FormLatitude0 As runT
    Public WithEvents WinAddEdit0TextLongitude0 As runLb
    Public WithEvents WinAddEdit0FormLongitude0 As runT
    Public WithEvents WinAddEdit0ButtonAddEdit0 As runB
    Public WithEvents WinAddEdit0ButtonClose0 As runB

    ''' <summary>
    ''' There are five TextRun labels but only four FormRunN boxes, so the numbers in the names do
    ''' not pair one to one.
    ''' </summary>
    Public WithEvents WinAddEdit0TextRun10 As runLb
    Public WithEvents WinAddEdit0TextRun20 As runLb
    Public WithEvents WinAddEdit0TextRun30 As runLb
    Public WithEvents WinAddEdit0TextRun40 As runLb
    Public WithEvents WinAddEdit0TextRun50 As runLb
    Public WithEvents WinAddEdit0FormRunN10 As runT
    Public WithEvents WinAddEdit0TextRun0 As runLb
    Public WithEvents WinAddEdit0TextRunN0 As runLb
    Public WithEvents WinAddEdit0FormRunN20 As runT
    Public WithEvents WinAddEdit0FormRunN30 As runT
    Public WithEvents WinAddEdit0FormRunN40 As runT

End Module
