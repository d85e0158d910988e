Imports Finisar.SQLite
Imports MyToolTip
Imports Xunit

''' <summary>
''' The controller reads its tips from a SQLite table beside the program; the test database lives in
''' a temporary folder, reached from the program's folder by a relative name.
''' </summary>
Public Class ToolTipControllerTests

    Public Class frmTips
        Inherits Form
        Friend WithEvents txtSymbol As New KeyTextBox With {.Name = "txtSymbol"}
        Friend WithEvents txtQuantity As New KeyTextBox With {.Name = "txtQuantity"}
        Public Sub New()
            Name = "frmTips"
            Dim pnlOrder As New Panel
            pnlOrder.Controls.AddRange({txtSymbol, txtQuantity})
            Controls.Add(pnlOrder)
        End Sub
    End Class

    Public Class KeyTextBox
        Inherits TextBox
        ''' <summary>Types one character, as the keyboard would, and tells whether it was swallowed.</summary>
        Public Function Press(ByVal pchrKey As Char) As Boolean
            Dim e As New KeyPressEventArgs(pchrKey)
            OnKeyPress(e)
            Return e.Handled
        End Function
    End Class

    Private Shared Function NewController(ByVal ParamArray pastrRows() As String) As MyToolTipController
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "tips_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strFolder)
        Using objConnection As New SQLiteConnection("Data Source=" & IO.Path.Combine(strFolder, "Tips.db") & ";New=True")
            objConnection.Open()
            Dim objCommand As SQLiteCommand = objConnection.CreateCommand()
            objCommand.CommandText = "CREATE TABLE BalloonToolTip (ProjectName, FormName, ControlName, Title, TipText, IconType, Style, Centered, Width, ForeColor, BackColor, Font, VisibleTime, DelayTime, PopupOnDemand, HelpChar, Exclude)"
            objCommand.ExecuteNonQuery()
            For Each strRow As String In pastrRows
                objCommand.CommandText = "INSERT INTO BalloonToolTip VALUES (" & strRow & ")"
                objCommand.ExecuteNonQuery()
            Next
        End Using
        ' The controller opens <StartupPath>\<name>.db, so the name climbs from there to the root.
        Dim strUp As String = String.Concat(Enumerable.Repeat("..\", Application.StartupPath.Trim("/"c).Split("/"c).Length))
        Return New MyToolTipController(strUp & strFolder.TrimStart("/"c) & "\Tips", "BalloonToolTip")
    End Function

    <Fact>
    Public Sub HelpKey_OpensTheOnDemandTip_OfTheControlItsRowNames()
        Dim objController As MyToolTipController = NewController(
            "'GUI.Tests','frmTips','txtSymbol','Symbol','Type the symbol',1,1,0,200,0,16777215,'Arial,9',3000,0,1,'?',0",
            "'GUI.Tests','frmTips','txtQuantity','Quantity','Lots',1,1,0,200,0,16777215,'Arial,9',3000,0,1,'?',1")
        Using objForm As New frmTips
            objForm.Show()
            objController.SetBalloonToolTip(objForm)
            Assert.False(objForm.txtSymbol.Press("a"c))
            Assert.True(objForm.txtSymbol.Press("?"c))
            ' An excluded row attaches nothing.
            Assert.False(objForm.txtQuantity.Press("?"c))
        End Using
    End Sub
End Class
