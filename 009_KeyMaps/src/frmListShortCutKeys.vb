' Lists shortcut key mappings from local SQLite KeyMap databases in a list control, one row per
' form and action, with a blank row between forms. On load, IsCompare chooses the path. The plain
' path lists the current user's database. The compare path builds rows from the first KeyMaaping
' value's database, appends a key column from each further value's database, and then appends one
' from the user's own database. A row whose appended key differs from the first database's key
' turns orange. All readers share the one connection field and close and clear it in Finally, so
' each database opens only after the previous one is released.
Imports GUI
Imports CommonDialog
Imports Constants
Imports Infrastructure
Public Class frmListShortCutKeys
    Inherits cmpForm
    ''' <summary>
    ''' Shared, so every instance shows the same text; the Load handler copies it into txtTip.
    ''' </summary>
    Public Shared Tip As String = "Tip :-" + _
                        "(1) Double press ""ALT + ALT"" key to see  menu shotcuts. " + _
                        " (2) Use ""Shift + Tab"" key while in a marketwatch to switch between multiple tabbed windows e.x between two market watches. " + _
                        " (3) Use ""Ctrl + Tab"" key to switch between popup windows."

    'To store the form nd its hash ID 
    Private mobjFormsHash As Hashtable
    
    ''' <summary>
    ''' for Login id
    ''' </summary>
    ''' <remarks></remarks>
    Private mlngUserID As Long

    ''' <summary>
    ''' To open the local database
    ''' </summary>
    ''' <remarks></remarks>
    Private mobjConnection As Finisar.SQLite.SQLiteConnection

    ''' <summary>
    ''' These five parts are joined in this order after "0||" to form the list header "0||1|3~Active
    ''' Form|Action|ShortCut Key~SLAO|SLAO|SLAO~200|300|100~1|2|3~", which gives three columns 200,
    ''' 300 and 100 wide. Each part ends with the separator the next part follows, and all of them
    ''' must keep the same number of | fields.
    ''' </summary>
    Const TOTAL_COLUMNS As String = "3~"
    Const NO_OF_ROWS As String = "1|"
    Const COLUMNS_NM As String = "Active Form|Action|ShortCut Key~"
    Const COLUMNS_TYPE As String = "SLAO|SLAO|SLAO~"
    Const COLUMNS_WIDTH As String = "200|300|100~"
    Const COLUMNS_POS As String = "1|2|3~"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' The Load handler reads this, so it must be set before the form is shown; False gives the
    ''' single-user listing.
    ''' </summary>
    Public Property IsCompare As Boolean = False
    ''' <summary>
    ''' Runs the designer setup first and then keeps the user ID that selects which user-specific
    ''' KeyMap database is opened; the parameterless constructor leaves the ID at 0.
    ''' </summary>
    Public Sub New(ByVal plngUserId As Long)
        MyClass.New()
        mlngUserID = plngUserId
    End Sub
    Private Sub frmListShortCutKeys_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.txtTip.Text = FrmListShortCutKeys.Tip
        ' Matching the form's back color makes the tip box blend into the form.
        txtTip.BackColor = Me.BackColor
        'To display Shortcut key when user compare between 2 users.
        If IsCompare Then
            ComparedisplayShortCutKeys()
        Else
            displayShortCutKeys()
        End If
    End Sub
    ''' <summary>
    ''' To display Shortcut keys 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub displayShortCutKeys()
        'to open the database connection
        LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserID, "KeyMap", False)
        'To check whether the connection is opened or not
        If Not mobjConnection Is Nothing Then
            Dim objCommand As Finisar.SQLite.SQLiteCommand

            Dim objDataReader As Finisar.SQLite.SQLiteDataReader = Nothing
            Dim vstrQuery As String
            Try
                Dim strFormDesc As String
                Dim strAction As String
                Dim strKeyComb As String
                Dim shtGroupStarted As Short
                Dim sPs As String

                'To Check whether data is exist in table or not
                ctlInheritedList.SetMessage("0||" & NO_OF_ROWS & TOTAL_COLUMNS & COLUMNS_NM & COLUMNS_TYPE & COLUMNS_WIDTH & COLUMNS_POS)
                ' The sentinel makes the first row's description differ from sPs and open a group.
                ' shtGroupStarted stays 0 until then, so no blank row comes before the first
                ' group.
                sPs = "$#%&^&%^$%^%"
                shtGroupStarted = 0

                ' If exactly one row is present after the header is set, it is removed before the
                ' data rows are added.
                If ctlInheritedList.Items.Count = 1 Then ctlInheritedList.Items(0).Remove()
                objCommand = mobjConnection.CreateCommand()
                ' The three tables are joined on action and form IDs and sorted by description, so
                ' each form's rows arrive together, which the grouping below relies on.
                vstrQuery = "SELECT FORMMASTER.DESCRIPTION,ACTIONMASTER.NAME,KEYCODE FROM " & _
                          " FORMKEYMAPPINGS,ACTIONMASTER,FORMMASTER"
                vstrQuery += " WHERE ACTIONCODE = ACTIONID AND FORMID=ID ORDER BY 1"
                objCommand.CommandText = vstrQuery

                objDataReader = objCommand.ExecuteReader
                If Not objDataReader Is Nothing Then
                    While objDataReader.Read
                        strFormDesc = CStr(objDataReader("Description"))

                        ' Each change of description adds a blank separator row, so the
                        ' descriptions A, A, B become A, A, blank, B.
                        If sPs <> strFormDesc Then
                            sPs = strFormDesc
                            If shtGroupStarted <> 0 Then
                                ctlInheritedList.Items.Add("")
                            End If
                            shtGroupStarted = 1
                        End If
                        strAction = CStr(objDataReader("name"))
                        strAction = strAction.Trim()
                        ' A key removed in Key Mapping is stored as NULL and shows blank.
                        strKeyComb = LocalDbUtility.GetStringValue(objDataReader("keycode"))
                        ' A stored comma-separated key such as "Ctrl,F1" is shown as "Ctrl+F1".
                        strKeyComb = strKeyComb.Replace(",", "+")

                        ' The item text is the form description and the sub-items are the action
                        ' and key, filling the three header columns in order.
                        ctlInheritedList.Items.Add(strFormDesc)
                        ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems.AddRange(New [String]() {strAction, strKeyComb})

                    End While
                End If

            Catch ex As Exception
                ' The error is shown, and Finally still closes the reader and the connection.
                MyMessage.Show(ex.Message.ToString, "", "Form Master", CustomDialogIcons.Error)
            Finally
                ' Any unread rows are read out before the reader is closed, which covers an
                ' exception in the middle of the loop.
                If objDataReader IsNot Nothing Then
                    While objDataReader.Read
                    End While
                End If
                objCommand = Nothing
                If objDataReader IsNot Nothing Then objDataReader.Close()
                objDataReader = Nothing
                mobjConnection.Close()
                ' Clearing the field leaves it Nothing for the next method that opens a database
                ' into it.
                mobjConnection = Nothing
            End Try


        End If

    End Sub
    ''' <summary>
    ''' To compare the different user shortcut keys
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ComparedisplayShortCutKeys()
        ' Each enum value picks one KeyMap database to compare; the array order sets the column
        ' order, and the first value is the baseline.
        Dim values As Constants.General.KeyMaaping() = (CType([Enum].GetValues(GetType(Constants.General.KeyMaaping)), Constants.General.KeyMaaping()))
        Dim strColumns As String = "SLAO|SLAO|"
        Dim strWidth As String = "200|300|"
        Dim strColumnPos As String = "1|2|"
        ' The loop is inclusive, so it adds values.Length + 1 columns, one per enum value plus the
        ' user column. With 2 values, the types become five SLAO entries, the widths
        ' "200|300|200|200|100|" and the positions "1|2|3|4|5|".
        For intCol As Integer = 0 To values.Length
            strColumns += "SLAO|"
            If intCol = values.Length Then
                strWidth += "100|"
            Else
                strWidth += "200|"
            End If
            strColumnPos += (intCol + 3).ToString() & "|"
        Next

        strColumns += "~"
        strWidth += "~"
        strColumnPos += "~"
        ' Index 0 creates every row; the later indexes only append key columns to those rows.
        For intIndex As Integer = 0 To values.Length - 1
            If (intIndex = 0) Then

                'to open the database connection based on the key map
                LocalDbUtility.OpenDatabase(mobjConnection, "KeyMap" & CType(values(intIndex), String), False)
                'To check whether the connection is opened or not
                If Not mobjConnection Is Nothing Then
                    Dim objCommand As Finisar.SQLite.SQLiteCommand

                    Dim objDataReader As Finisar.SQLite.SQLiteDataReader = Nothing
                    Dim strQuery As String
                    Try
                        Dim strFormDesc As String
                        Dim strAction As String
                        Dim strKeyComb As String
                        Dim shtGroupStarted As Short
                        Dim lPs As String
                        ' The header names are the two fixed columns, one per enum value, and a
                        ' last "User Selected" column labelled with the form caption.
                        Dim sMessage As String() = New String() {"Active Form|Action|", String.Join("|", values), "|User Selected (based on ", Me.Text, ")"}
                        Dim strMessage As String = String.Concat(sMessage)
                        ' count equals the columns built above: the 2 fixed columns,
                        ' values.Length, and 1 user column.
                        Dim count As Integer = 3 + values.Length

                        'To Check whether data is exist in table or not
                        ctlInheritedList.SetMessage("0||1|" & count & "~" & strMessage & "~" + strColumns & strWidth + strColumnPos)
                        lPs = "$#%&^&%^$%^%"
                        shtGroupStarted = 0
                        If ctlInheritedList.Items.Count = 1 Then ctlInheritedList.Items(0).Remove()
                        objCommand = mobjConnection.CreateCommand()
                        strQuery = "SELECT FORMMASTER.DESCRIPTION,ACTIONMASTER.NAME,KEYCODE,KeyData FROM " & _
                                  " FORMKEYMAPPINGS,ACTIONMASTER,FORMMASTER"
                        ' The sort is by description and then by KeyData, so each form's rows stay
                        ' together for the grouping.
                        strQuery += " WHERE ACTIONCODE = ACTIONID AND FORMID=ID  ORDER BY 1,4"
                        objCommand.CommandText = strQuery

                        objDataReader = objCommand.ExecuteReader
                        If Not objDataReader Is Nothing Then
                            While objDataReader.Read
                                strFormDesc = CStr(objDataReader("Description"))
                                If lPs <> strFormDesc Then
                                    lPs = strFormDesc
                                    If shtGroupStarted <> 0 Then
                                        ctlInheritedList.Items.Add("")
                                    End If
                                    shtGroupStarted = 1
                                End If
                                strAction = CStr(objDataReader("name"))
                                strAction = strAction.Trim()
                                strKeyComb = LocalDbUtility.GetStringValue(objDataReader("keycode"))
                                strKeyComb = strKeyComb.Replace(",", "+")

                                ctlInheritedList.Items.Add(strFormDesc)
                                ' Name lets Items.Find locate every row of a form by its
                                ' description, and Tag holds the trimmed action, which identifies
                                ' the row within that form.
                                ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).Name = strFormDesc
                                ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).Tag = strAction
                                ' SubItems(2) holds the baseline key, which later passes compare
                                ' against.
                                ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems.AddRange(New [String]() {strAction, strKeyComb})

                            End While
                        End If

                    Catch ex As Exception
                        MyMessage.Show(ex.Message.ToString, "", "Form Master", CustomDialogIcons.Error)
                    Finally
                        objCommand = Nothing

                        If objDataReader IsNot Nothing Then objDataReader.Close()
                        objDataReader = Nothing
                        mobjConnection.Close()
                        mobjConnection = Nothing
                    End Try


                End If

            Else

                'to open the database connection based on the key map
                LocalDbUtility.OpenDatabase(mobjConnection, "KeyMap" & CType(values(intIndex), String), False)
                'To check whether the connection is opened or not
                If Not mobjConnection Is Nothing Then
                    Dim objCommand As Finisar.SQLite.SQLiteCommand

                    Dim objDataReader As Finisar.SQLite.SQLiteDataReader = Nothing
                    Dim strQuery As String
                    Try
                        Dim strFormDesc As String
                        Dim strAction As String
                        Dim strKeyComb As String


                        objCommand = mobjConnection.CreateCommand()
                        strQuery = "SELECT FORMMASTER.DESCRIPTION,ACTIONMASTER.NAME,KEYCODE,KeyData FROM " & _
                                  " FORMKEYMAPPINGS,ACTIONMASTER,FORMMASTER"
                        strQuery += " WHERE ACTIONCODE = ACTIONID AND FORMID=ID  ORDER BY 1,4"
                        objCommand.CommandText = strQuery

                        objDataReader = objCommand.ExecuteReader
                        If Not objDataReader Is Nothing Then
                            While objDataReader.Read
                                strFormDesc = CStr(objDataReader("Description"))

                                strAction = CStr(objDataReader("name"))
                                strAction = strAction.Trim()
                                strKeyComb = LocalDbUtility.GetStringValue(objDataReader("keycode"))
                                strKeyComb = strKeyComb.Replace(",", "+")
                                ' With False, Find matches only the item Name, so it returns every
                                ' row of this form whatever its action.
                                Dim lstitems() As ListViewItem = ctlInheritedList.Items.Find(strFormDesc, False)

                                For intindex2 As Integer = 0 To lstitems.Length - 1
                                    ' Buy and Sell Selected Script rows receive a copy of the
                                    ' baseline key, so they never turn orange. Other rows take
                                    ' this database's key when the action matches and turn orange
                                    ' when it differs from SubItems(2).
                                    If (Not lstitems(intindex2).Tag = "Buy Selected Script" And Not lstitems(intindex2).Tag = "Sell Selected Script") Then

                                        If lstitems(intindex2).Tag = strAction Then
                                            ' A row gains one sub-item for each matching record,
                                            ' so the columns line up only when each database has
                                            ' exactly one record per form and action.
                                            lstitems(intindex2).SubItems.Add(strKeyComb)
                                            If lstitems(intindex2).SubItems(2).Text <> strKeyComb Then
                                                lstitems(intindex2).BackColor = Color.Orange
                                            End If
                                        End If
                                    ElseIf lstitems(intindex2).Tag = strAction Then
                                        lstitems(intindex2).SubItems.Add(lstitems(intindex2).SubItems(2).Text)
                                    End If
                                Next

                            End While
                        End If

                    Catch ex As Exception
                        MyMessage.Show(ex.Message.ToString, "", "Form Master", CustomDialogIcons.Error)
                    Finally
                        objCommand = Nothing

                        If objDataReader IsNot Nothing Then objDataReader.Close()
                        objDataReader = Nothing
                        mobjConnection.Close()
                        mobjConnection = Nothing
                    End Try


                End If

                ' The user's own column is appended after the last enum database; this happens in
                ' the non-first branch, so it needs at least two enum values.
                If intIndex = values.Length - 1 Then
                    OpenUserSpecificKeymapForCompare()

                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Appends the "User Selected" column from the current user's database. It matches rows the
    ''' same way as the other compare passes, so it depends on the rows built by the index 0 pass
    ''' and on the connection field having been cleared.
    ''' </summary>
    Private Sub OpenUserSpecificKeymapForCompare()

        'to open the database connection
        LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserID, "KeyMap", False)
        'To check whether the connection is opened or not
        If Not mobjConnection Is Nothing Then
            Dim objCommand As Finisar.SQLite.SQLiteCommand

            Dim objDataReader As Finisar.SQLite.SQLiteDataReader = Nothing
            Dim vstrQuery As String
            Try
                Dim strFormDesc As String
                Dim strAction As String
                Dim strKeyComb As String


                objCommand = mobjConnection.CreateCommand()
                vstrQuery = "SELECT FORMMASTER.DESCRIPTION,ACTIONMASTER.NAME,KEYCODE,KeyData FROM " & _
                          " FORMKEYMAPPINGS,ACTIONMASTER,FORMMASTER"
                vstrQuery += " WHERE ACTIONCODE = ACTIONID AND FORMID=ID ORDER BY 1,4"
                objCommand.CommandText = vstrQuery

                objDataReader = objCommand.ExecuteReader
                If Not objDataReader Is Nothing Then
                    While objDataReader.Read
                        strFormDesc = CStr(objDataReader("Description"))

                        strAction = CStr(objDataReader("name"))
                        strAction = strAction.Trim()
                        ' A NULL key code becomes an empty string, so the comparison with the
                        ' baseline treats a removed key as blank.
                        strKeyComb = CStr(IIf(objDataReader("keycode") Is DBNull.Value, "", objDataReader("keycode")))
                        strKeyComb = strKeyComb.Replace(",", "+")
                        Dim lstitems() As ListViewItem = ctlInheritedList.Items.Find(strFormDesc, False)

                        For intindex2 As Integer = 0 To lstitems.Length - 1
                            If (Not lstitems(intindex2).Tag = "Buy Selected Script" And Not lstitems(intindex2).Tag = "Sell Selected Script") Then

                                If lstitems(intindex2).Tag = strAction Then
                                    lstitems(intindex2).SubItems.Add(strKeyComb)
                                    If lstitems(intindex2).SubItems(2).Text <> strKeyComb Then
                                        lstitems(intindex2).BackColor = Color.Orange
                                    End If
                                End If
                            ElseIf lstitems(intindex2).Tag = strAction Then
                                lstitems(intindex2).SubItems.Add(lstitems(intindex2).SubItems(2).Text)
                            End If
                        Next

                    End While
                End If


            Catch ex As Exception

                ' The error is shown, and Finally still releases the reader and the connection.
                MyMessage.Show(ex.Message.ToString, "", "Form Master", CustomDialogIcons.Error)
            Finally
                objCommand = Nothing


                If objDataReader IsNot Nothing Then objDataReader.Close()
                objDataReader = Nothing
                mobjConnection.Close()
                mobjConnection = Nothing
            End Try


        End If
    End Sub

End Class
