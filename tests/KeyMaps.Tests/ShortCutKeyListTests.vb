Imports System.IO
Imports KeyMaps
Imports Xunit

Partial Public Class KeyMapTests

    ''' <summary>
    ''' A key removed in Key Mapping is stored as NULL: the key list still lists every action, the
    ''' removed one with no key and the ones after it with theirs.
    ''' </summary>
    <Fact>
    Public Sub TheKeyListListsEveryActionAfterAKeyWasRemoved()
        Dim llngUserId As Long = 900000 + New Random().Next(99999)
        Dim lstrFolder As String = Path.Combine(Application.StartupPath, CStr(llngUserId))
        Dim lstrTemplate As String = Path.Combine(Application.StartupPath, "KeyMap2.db")
        Dim lblnCopied As Boolean = Not File.Exists(lstrTemplate)
        If lblnCopied Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KeyMap2.db"), lstrTemplate)
        Try
            Dim lobjController As New KeyMapController(llngUserId, "Trading")
            ' As Remove in Key Mapping does it.
            Dim lobjBuy As FormKeyMapping = lobjController.GetFormKeyCombination("frmMDI", Keys.F1)
            lobjBuy.KeyCode = ""
            lobjBuy.KeyData = 0
            lobjController.SaveFormKeyMapping(lobjBuy)
            lobjController.CloseAllDatabases()

            Using lobjList As New frmListShortCutKeys(llngUserId)
                ' A failed read shows its message: it is closed as the user does.
                Dim lobjTimer As New Timer With {.Interval = 50}
                AddHandler lobjTimer.Tick, Sub()
                                               Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                               If lobjDialog IsNot Nothing Then lobjDialog.Close()
                                           End Sub
                lobjTimer.Start()
                lobjList.Show()
                lobjTimer.Stop()
                Dim lobjRows As List(Of ListViewItem) = CType(lobjList.Controls.Find("ctlInheritedList", True)(0), ListView).Items.Cast(Of ListViewItem).Where(Function(r) r.SubItems.Count = 3).ToList
                Assert.Equal("", lobjRows.Single(Function(r) r.Text = "Main Window" AndAlso r.SubItems(1).Text = lobjBuy.ActionName).SubItems(2).Text)
                Assert.Contains(lobjRows, Function(r) r.SubItems(2).Text = "F2")
            End Using
        Finally
            If Directory.Exists(lstrFolder) Then Directory.Delete(lstrFolder, True)
            If lblnCopied Then File.Delete(lstrTemplate)
        End Try
    End Sub
End Class
