' ExpiryDateControl fills whatever ComboBox it contains, adds a blank entry when allowed, and
' reports every change of selection.
Imports Xunit

Public Class ExpiryDateControlTests

    <Fact>
    Public Sub ListsTheDatesOfAContractInTheComboTheFormHandsIn()
        Dim lobjControl As New ExpiryDateControl.ExpiryDateControl
        Dim lobjCombo As New ComboBox
        lobjControl.Controls.Add(lobjCombo)
        Dim lintChanges As Integer = 0
        AddHandler lobjControl.ExpiryDateValueChanged, Sub(sender, e) lintChanges += 1

        lobjControl.IsBlankExpiryAllow = True
        lobjControl.SelectFirstExpiryDate = True
        lobjControl.ExpiryDates = {"27 Dec 2012", "31 Jan 2013"}
        ' IsBlankExpiryAllow adds the blank first, and SelectFirstExpiryDate picks the first real
        ' date rather than the blank.
        Assert.Equal({"", "27 Dec 2012", "31 Jan 2013"}, lobjCombo.Items.Cast(Of String).ToArray())
        Assert.Equal("27 Dec 2012", lobjControl.ExpiryDate)

        lobjControl.ExpiryDate = "31 Jan 2013"
        Assert.Equal("31 Jan 2013", lobjCombo.Text)
        lobjControl.ExpiryDate = "30 Feb 2013"
        ' A date that is not in the list leaves the selection blank.
        Assert.Equal("", lobjControl.ExpiryDate)
        ' Three change events are counted over the list fill and the two assignments.
        Assert.Equal(3, lintChanges)

        lobjControl.ExpiryDates = Nothing
        ' With Nothing only the blank entry remains.
        Assert.Equal({""}, lobjCombo.Items.Cast(Of String).ToArray())
    End Sub
End Class
