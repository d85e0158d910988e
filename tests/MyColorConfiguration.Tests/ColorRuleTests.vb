' Each test gets a new SQLite database file in the temp folder, built by running the
' UserScreenFields.sql script from the test output folder and deleted again in Dispose; xUnit
' makes a new instance of the class for each test and disposes it afterwards. Rules are stored
' through ColorInfo.AddInfo and always read back with ColorInfo.GetColorInfo, so each check is
' against the stored rows rather than the objects passed in. The later tests hand the loaded
' collections to ColorController, and the last one drives ColorSettingInfoTemp the way the
' settings screen does.
Imports System.IO
Imports Finisar.SQLite
Imports MyColorConfiguration
Imports Xunit

''' <summary>
''' The colour rules of the lists as ColorInfo keeps them in the user's database, made here from
''' the schema that ships beside the program, and as ColorController hands them to a screen.
''' </summary>
Public Class ColorRuleTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh GUID names the file whenever the class is constructed, so no rows carry over from
    ''' one test to the next.
    ''' </summary>
    Private ReadOnly mstrFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".db")
    Private ReadOnly mobjConnection As SQLiteConnection

    Public Sub New()
        ' The file does not exist yet, and the connection string asks the provider to create it.
        mobjConnection = New SQLiteConnection("Data Source=" & mstrFile & ";New=True")
        mobjConnection.Open()
        Dim objCommand As SQLiteCommand = mobjConnection.CreateCommand()
        ' The whole schema script is run as a single command text, so it must be copied next to
        ' the test binaries.
        objCommand.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UserScreenFields.sql"))
        objCommand.ExecuteNonQuery()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The connection is closed first so the file is no longer held open when it is deleted.
        mobjConnection.Close()
        File.Delete(mstrFile)
    End Sub

    ''' <summary>
    ''' Every rule is red on white in a bold 12-pixel sans-serif font, visible and for a list view;
    ''' only the form, column, condition, value and priority vary, and tests change other properties
    ''' afterwards.
    ''' </summary>
    Private Shared Function Rule(ByVal pintFormId As Integer, ByVal pstrColumn As String, ByVal pstrCondition As String, ByVal pstrValue As String, ByVal pintPriority As Integer) As ColorInfo
        Return New ColorInfo With {.FormId = pintFormId, .Description = "rule", .ColumnIdentifier = pstrColumn,
                                   .ComparisonCondition = pstrCondition, .CompareValue = pstrValue,
                                   .BackColor = Color.Red, .ForeColor = Color.White, .Font = New Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold, GraphicsUnit.Pixel),
                                   .Priority = pintPriority, .ShowInfo = True, .IsListView = True}
    End Function

    <Fact>
    Public Sub AddedRule_IsReadBackWithItsColoursFontAndCondition()
        Dim colAdded As New ColorInfoCollection
        ' The condition goes in as Constants.General.GreatorThen, and the read-back below expects
        ' ">".
        Assert.True(ColorInfo.AddInfo(mobjConnection, Rule(3, "Qty", Constants.General.GreatorThen, "100", 2), colAdded))

        Dim colRead As ColorInfoCollection = ColorInfo.GetColorInfo(mobjConnection)
        Assert.Equal(1, colRead.Count)
        Dim objRead As ColorInfo = DirectCast(colRead(0), ColorInfo)
        ' The first rule in an empty table gets ID 1.
        Assert.Equal(1, objRead.ID)
        Assert.Equal(3, objRead.FormId)
        Assert.Equal(">", objRead.ComparisonCondition)
        Assert.Equal("100", objRead.CompareValue)
        Assert.Equal(Color.Red.ToArgb(), objRead.BackColor.ToArgb())
        Assert.Equal(Color.White.ToArgb(), objRead.ForeColor.ToArgb())
        Assert.True(objRead.Font.Bold)
        ' A font made in pixels comes back with Size 12, so the pixel size is kept as given.
        Assert.Equal(12.0F, objRead.Font.Size)
        Assert.Equal(2, objRead.Priority)
        Assert.True(objRead.IsListView)
    End Sub

    <Fact>
    Public Sub RuleWithAQuoteInItsDescription_IsStored()
        Dim objRule As ColorInfo = Rule(3, "Side", "=", "BUY", 1)
        objRule.Description = "Buyer's orders"
        Assert.True(ColorInfo.AddInfo(mobjConnection, objRule, New ColorInfoCollection))
        ' The quote survives the insert, and the description comes back in upper case.
        Assert.Equal("BUYER'S ORDERS", DirectCast(ColorInfo.GetColorInfo(mobjConnection)(0), ColorInfo).Description)
    End Sub

    <Fact>
    Public Sub RuleFont_IsReadBackInThePointsTheFontDialogGives()
        Dim objRule As ColorInfo = Rule(3, "Qty", "=", "5", 1)
        ' This font constructor uses points, and the stored font must come back at 12 points in
        ' SizeInPoints.
        objRule.Font = New Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold)
        Assert.True(ColorInfo.AddInfo(mobjConnection, objRule, New ColorInfoCollection))
        Assert.Equal(12.0F, DirectCast(ColorInfo.GetColorInfo(mobjConnection)(0), ColorInfo).Font.SizeInPoints)
    End Sub

    <Fact>
    Public Sub NewRules_TakeTheNextId_AndHiddenRulesAreNotLoaded()
        Dim colAdded As New ColorInfoCollection
        ' On an empty table GetMaxID gives 1, the next free id, not the highest id in use.
        Assert.Equal(1, ColorInfo.GetMaxID(mobjConnection))
        ColorInfo.AddInfo(mobjConnection, Rule(3, "Qty", "=", "5", 1), colAdded)
        Dim objHidden As ColorInfo = Rule(3, "Qty", "<", "9", 2)
        objHidden.ShowInfo = False
        ColorInfo.AddInfo(mobjConnection, objHidden, colAdded)

        ' AddInfo writes the new id back onto the object: 1 for the first rule, 2 for the hidden
        ' one, so GetMaxID then gives 3.
        Assert.Equal(2, objHidden.ID)
        Assert.Equal(3, ColorInfo.GetMaxID(mobjConnection))
        Assert.Equal(2, colAdded.Count)
        ' Both rules are stored and in colAdded, but GetColorInfo loads only the one whose
        ' ShowInfo is True.
        Assert.Equal(1, ColorInfo.GetColorInfo(mobjConnection).Count)
    End Sub

    <Fact>
    Public Sub EditedRule_IsStored_AndDeletedRuleIsGone()
        Dim colAdded As New ColorInfoCollection
        Dim objRule As ColorInfo = Rule(3, "Qty", "=", "5", 1)
        ColorInfo.AddInfo(mobjConnection, objRule, colAdded)
        ColorInfo.AddInfo(mobjConnection, Rule(4, "Rate", "<=", "7", 1), colAdded)

        objRule.ComparisonCondition = ">="
        objRule.BackColor = Color.Blue
        Assert.True(ColorInfo.EditInfo(mobjConnection, objRule))
        ' GetInfo(3) picks the rules of form 3 out of the loaded collection, which leaves out the
        ' form-4 rule.
        Dim objRead As ColorInfo = DirectCast(ColorInfo.GetColorInfo(mobjConnection).GetInfo(3)(0), ColorInfo)
        Assert.Equal(">=", objRead.ComparisonCondition)
        Assert.Equal(Color.Blue.ToArgb(), objRead.BackColor.ToArgb())

        ' The rule is deleted through the id that AddInfo gave it, and the form-4 rule stays.
        Assert.True(ColorInfo.DeleteInfo(mobjConnection, objRule))
        Dim colLeft As ColorInfoCollection = ColorInfo.GetColorInfo(mobjConnection)
        Assert.Equal(1, colLeft.Count)
        Assert.Equal(4, DirectCast(colLeft(0), ColorInfo).FormId)
    End Sub

    <Fact>
    Public Sub Controller_GivesAScreenOnlyTheRulesOfItsForm()
        ' The shipped FormMaster lists the books: 1 frmListOrders, 2 frmListTrades.
        Dim colAdded As New ColorInfoCollection
        ColorInfo.AddInfo(mobjConnection, Rule(1, "Qty", "=", "5", 1), colAdded)
        ColorInfo.AddInfo(mobjConnection, Rule(2, "Rate", "=", "7", 1), colAdded)
        ColorInfo.AddInfo(mobjConnection, Rule(1, "Side", "=", "BUY", 2), colAdded)

        Dim objController As New ColorController(0)
        ' Both collections are loaded from this database, and as the checks show, a form name is
        ' matched to its FormMaster id and GetInfo returns the rules with that FormId.
        objController.ColorInfoCollection = ColorInfo.GetColorInfo(mobjConnection)
        objController.FormMasterCollection = FormMaster.GetFormMasters(mobjConnection)

        Dim colOrders As ColorInfoCollection = objController.GetInfo("frmListOrders")
        Assert.Equal(2, colOrders.Count)
        Assert.All(colOrders.Cast(Of ColorInfo), Sub(r) Assert.Equal(1, r.FormId))
        Assert.Equal(2, objController.GetFormID_FromFormName("frmListTrades"))
        Assert.Equal("Trade Book", objController.FormMasterCollection.Item("frmListTrades").ToString())
        ' For an unknown name GetInfo gives Nothing rather than an empty collection, and the id is
        ' 0.
        Assert.Null(objController.GetInfo("frmUnknown"))
        Assert.Equal(0, objController.GetFormID_FromFormName("frmUnknown"))
    End Sub

    <Fact>
    Public Sub SavingFromUserSettingsOnAColumnWithoutARule_MakesANewRule()
        Dim colRules As New ColorInfoCollection
        colRules.Add(Rule(3, "Qty", "=", "5", 1))
        Dim objControl As New ColorSettingInfoTemp With {.CalledFromUserSettings = True, .SetColorController = New ColorController(0), .ColorInfoCollection = colRules, .ColumnArray = {"Qty", "Rate"}}
        ' Index 1 is Rate, a column that has no rule yet, so saving makes a new rule instead of
        ' editing the Qty one.
        CType(objControl.Controls.Find("cboColumnIdentifier", True)(0), ComboBox).SelectedIndex = 1
        objControl.Controls.Find("txtDescription", True)(0).Text = "Rates"
        objControl.SaveSettings()
        Assert.Equal({"Rate", "Rates"}, {objControl.ColorInfo.ColumnIdentifier, objControl.ColorInfo.Description})
        ' The existing Qty rule moves from priority 1 to 2 when the new rule is saved.
        Assert.Equal(2, colRules(0).Priority)
    End Sub

End Class
