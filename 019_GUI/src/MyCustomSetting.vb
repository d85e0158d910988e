' Hides menu items listed in a plain text file once the user has logged in. AfterLogin reloads
' MenuItems.txt from the startup folder into the shared MenuItemsHashTable. It then walks every
' top-level menu of the main form and recursively hides each item whose text appears in the table,
' ignoring case. OnLoading and BeforeLogin have empty bodies.
Imports System.Windows.Forms
Imports System.IO
Public Class MyCustomSetting

    Public Enum CLIENTS
        DRARINEX = 0
        ALNOVEX = 1
        LSE = 2
        RENMERIO = 3
        VELNEDEX = 4
        CALDEVO = 5
        PRISAVO = 6
        TORTALOR = 7
    End Enum

    Public Const FILENAME_MENUITEMS As String = "MenuItems.txt"
    Public Shared ReadOnly CURRENT_CLIENT As Integer = CLIENTS.RENMERIO
    ''' <summary>
    ''' Nothing when the file is absent. Otherwise it maps each trimmed, upper-cased line to its
    ''' trimmed text.
    ''' </summary>
    Public Shared MenuItemsHashTable As Hashtable

    Public Sub OnLoading(ByRef pobjMainForm As Form)
    End Sub
    ''' <summary>
    ''' Blank lines are skipped, and a repeat such as "Reports" after "REPORTS" keeps the first
    ''' entry. Read errors are swallowed, leaving whatever lines were already added.
    ''' </summary>
    Public Shared Sub ReadMenuItems()
        Dim lobjStreamReader As StreamReader = Nothing
        Dim lstrLine As String
        Try
            MenuItemsHashTable = Nothing
            If File.Exists(Application.StartupPath & "\" & FILENAME_MENUITEMS) Then
                MenuItemsHashTable = New Hashtable
                lobjStreamReader = New StreamReader(Application.StartupPath & "\" & FILENAME_MENUITEMS)
                lstrLine = lobjStreamReader.ReadLine
                While Not lstrLine Is Nothing
                    If lstrLine.Trim.Length > 0 AndAlso Not MenuItemsHashTable.Contains(lstrLine.Trim.ToUpper) Then
                        MenuItemsHashTable.Add(lstrLine.Trim.ToUpper, lstrLine.Trim)
                    End If
                    lstrLine = lobjStreamReader.ReadLine
                End While
            End If
        Catch ex As Exception

        Finally
            If Not lobjStreamReader Is Nothing Then lobjStreamReader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Matching uses the item's full Text, so a file entry must include any &amp; accelerator, as
    ''' in &amp;Help. Hiding a parent leaves its children's Visible values alone, and the recursion
    ''' still checks each child.
    ''' </summary>
    Private Sub CheckMenuItems(ByRef pobjMenuItem As MenuItem)
        Dim lobjMenuItem As MenuItem
        If Not pobjMenuItem Is Nothing Then
            If Not MenuItemsHashTable Is Nothing AndAlso MenuItemsHashTable.Contains(pobjMenuItem.Text.ToUpper) Then
                pobjMenuItem.Visible = False
            End If
            For Each lobjMenuItem In pobjMenuItem.MenuItems
                ' With CURRENT_CLIENT as set above, this branch is not taken. When it is taken,
                ' the listed-items check below runs afterwards and can hide Help again.
                If CURRENT_CLIENT = CLIENTS.DRARINEX Then
                    If lobjMenuItem.Text.ToUpper = "&Help".ToUpper Then
                        lobjMenuItem.Visible = True
                    End If
                End If
                If Not MenuItemsHashTable Is Nothing AndAlso MenuItemsHashTable.Count > 0 Then
                    If MenuItemsHashTable.Contains(lobjMenuItem.Text.ToUpper) Then
                        lobjMenuItem.Visible = False
                    End If
                End If
                If Not lobjMenuItem.MenuItems Is Nothing AndAlso lobjMenuItem.MenuItems.Count > 0 Then
                    CheckMenuItems(lobjMenuItem)
                End If
            Next
        End If
    End Sub


    Public Sub BeforeLogin(ByRef pobjMainForm As Form)
    End Sub

    Public Sub AfterLogin(ByRef pobjMainForm As Form)
        Try
            ReadMenuItems()
            Dim lobjMenuItem As MenuItem
            ' When the form has no main menu this throws, and the error is logged.
            For Each lobjMenuItem In pobjMainForm.Menu.MenuItems
                CheckMenuItems(lobjMenuItem)
            Next

        Catch ex As Exception
            Infrastructure.Logger.WriteLog(ex.Message)
        End Try
    End Sub
End Class
