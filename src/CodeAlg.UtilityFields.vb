' Declares module-wide WithEvents variables: one runF and ten PoleznieObj, all named with the
' _Полезные_объекты0_ prefix. Each holds Nothing until something assigns it. Because they are
' WithEvents, Handles clauses tied to one follow whatever object is stored there.
Partial Module CodeAlg
    ''' <summary>
    ''' The only field here typed runF rather than PoleznieObj; assigning a new object moves its
    ''' event subscriptions to that object.
    ''' </summary>
    Public WithEvents _Полезные_объекты0_Полезные_объекты0 As runF
    Public WithEvents _Полезные_объекты0_Экран0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Файлы_и_папки0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Прерывания0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Система0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Реестр0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Вызвать_событие0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Текст0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Показать_сообщение0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Дата0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Расширенные_возможности0 As PoleznieObj
End Module
