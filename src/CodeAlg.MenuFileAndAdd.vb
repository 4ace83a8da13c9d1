' Handles three main-menu clicks: one calls Minimizetotray on the WinMain window, one calls Close
' on it, and one opens the WinAddEdit window in add mode. Each handler wraps its action between
' creating a PropertysSobyt for the clicked item and calling Zavershit. Each finds windows and
' controls by unique name through RunProj.GetObjFromUniqName.
Imports System.Data.OleDb
Imports System.Data.SqlClient


Partial Module CodeAlg


    Sub WinMain0MainMenuFileTray0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WinMain0MainMenuFileTray0.Click
     ' While RunProj.isINITIALIZATED is true the handler exits before any event object is created,
     ' so nothing runs and Zavershit is never reached.
     If RunProj.isINITIALIZATED Then Return


     ' The event object is created before the action and must be paired with the Zavershit call at
     ' the end of the handler.
     Dim Sobyt As New PropertysSobyt(WinMain0MainMenuFileTray0.MyObj, e, Nothing, "Клик")
     '----------------------------------------------------------------------------
     '-----------Redirector-----------------------------------------------
     '---------------------------------------------

     RunProj.GetObjFromUniqName("WinMain.WinMain").Props.Minimizetotray

     '----------------------------------------------------------------------------
     Sobyt.Zavershit()

    End Sub


    Sub WinMain0MainMenuFileExit0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WinMain0MainMenuFileExit0.Click
     If RunProj.isINITIALIZATED Then Return


     Dim Sobyt As New PropertysSobyt(WinMain0MainMenuFileExit0.MyObj, e, Nothing, "Клик")
     '----------------------------------------------------------------------------
     '-----------Redirector-----------------------------------------------
     '---------------------------------------------

     RunProj.GetObjFromUniqName("WinMain.WinMain").Props.Close

     '----------------------------------------------------------------------------
     Sobyt.Zavershit()

    End Sub


    Sub WinMain0MainMenuEditAdd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WinMain0MainMenuEditAdd0.Click
     If RunProj.isINITIALIZATED Then Return


     Dim Sobyt As New PropertysSobyt(WinMain0MainMenuEditAdd0.MyObj, e, Nothing, "Клик")
     '----------------------------------------------------------------------------
     '-----------Redirector-----------------------------------------------
     '---------------------------------------------

     RunProj.GetObjFromUniqName("WinAddEdit.WinAddEdit").Props.Show

     ' These run after Show, so the window is already displayed when its Tag, button caption and
     ' title are assigned.
     RunProj.GetObjFromUniqName("WinAddEdit.WinAddEdit").Props.Tag = "add"
     RunProj.GetObjFromUniqName("WinAddEdit.ButtonAddEdit").Props.Text = "Добавить"
     RunProj.GetObjFromUniqName("WinAddEdit.WinAddEdit").Props.Text = "Добавление  аэропорта"

     '----------------------------------------------------------------------------
     Sobyt.Zavershit()

    End Sub


End Module
