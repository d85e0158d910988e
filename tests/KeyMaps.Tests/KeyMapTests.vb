' Creates a KeyMapController for a random user id, which gives it a user folder beside the program
' built from the KeyMap2.db template. It reads the F1 mapping on frmMDI, saves it as Control+B,
' closes the databases, and checks through a fresh controller that the change was stored. Finally
' removes the user folder, and the template too if the test copied it.
Imports System.IO
Imports KeyMaps
Imports Xunit

Public Class KeyMapTests

    <Fact>
    Public Sub UserKeyMapIsCopiedFromTheTemplateAndAChangedKeyIsKept()
        ' Next(99999) returns 0 to 99998, giving ids from 900000 to 999998.
        Dim llngUserId As Long = 900000 + New Random().Next(99999)
        Dim lstrFolder As String = Path.Combine(Application.StartupPath, CStr(llngUserId))
        ' The template is looked for beside the running program, which here is the test runner.
        Dim lstrTemplate As String = Path.Combine(Application.StartupPath, "KeyMap2.db")
        ' True only when the test supplies the template itself, so Finally deletes only its own
        ' copy.
        Dim lblnCopied As Boolean = Not File.Exists(lstrTemplate)
        If lblnCopied Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KeyMap2.db"), lstrTemplate)
        Try
            Dim lobjController As New KeyMapController(llngUserId, "Trading")
            Dim lobjBuy As FormKeyMapping = lobjController.GetFormKeyCombination("frmMDI", Keys.F1)
            Assert.Equal("Buy", lobjBuy.ActionName)
            Assert.Equal("Buy_Clicked", CType(CType(lobjController.FormHash("frmMDI"), Hashtable)(CInt(Keys.F1)), ActionMaster).FunctionName)

            ' As the settings screen saves a new key for the selected action.
            lobjBuy.KeyCode = "Control ,B"
            lobjBuy.KeyData = Keys.Control Or Keys.B
            lobjController.SaveFormKeyMapping(lobjBuy)
            ' Closed before a second controller opens the same user's files.
            lobjController.CloseAllDatabases()

            Dim lobjReopened As New KeyMapController(llngUserId, "Trading")
            ' Once saved, F1 no longer maps to the action; only the new key finds it.
            Assert.Null(lobjReopened.GetFormKeyCombination("frmMDI", Keys.F1))
            Dim lobjChanged As FormKeyMapping = lobjReopened.GetFormKeyCombination("frmMDI", Keys.Control Or Keys.B)
            Assert.Equal("Control ,B", lobjChanged.KeyCode)
            Assert.Equal(lobjBuy.MenuID, lobjChanged.MenuID)
            lobjReopened.CloseAllDatabases()
        Finally
            If Directory.Exists(lstrFolder) Then Directory.Delete(lstrFolder, True)
            If lblnCopied Then File.Delete(lstrTemplate)
        End Try
    End Sub
End Class
