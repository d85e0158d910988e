' Loads tooltip definitions from one SQLite table when constructed, then attaches balloon tooltips
' to the controls of each form passed to SetBalloonToolTip. Rows are grouped into nested keyed
' collections by project, then "Project|Form", then "Project|Form|Control", and the connection is
' closed once the rows are read. For a form, each stored control is found by field reflection or
' by a name search of the control tree, and user controls are searched again under their own
' assembly and type name. Controls marked for on-demand popups get key and leave handlers instead,
' and a shared timer and a single tooltip field keep at most one on-demand tip visible.
Imports Finisar.SQLite
Imports Infrastructure

Public Class MyToolTipController

#Region "Member Variables"

    ''' <summary>
    ''' Used only while the constructor runs: FillToolTipData closes it and GetClassTT clears the
    ''' field.
    ''' </summary>
    Dim mobjconnection As SQLiteConnection

    Dim mstrDatabaseName As String
    Dim mstrTableName As String

    ''' <summary>
    ''' Project name to MyForms keyed by "Project|Form", whose values are MyControls keyed by
    ''' "Project|Form|Control" holding ToolTipData; built once by GetClassTT.
    ''' </summary>
    Private mHashProjects As MyProjects
    ''' <summary>
    ''' The on-demand tip currently shown, or Nothing; it is replaced on each help key press and
    ''' destroyed by leave events or the timer.
    ''' </summary>
    Private mobjTooltipOnDemand As CBalloonToolTip
    ''' <summary>
    ''' Window handle (as Int32) of each on-demand control mapped to its ToolTipData, so
    ''' ToolTipOnDemand can find the data for the sender.
    ''' </summary>
    Private mHashControlHandles As MyControlHandles

    ''' <summary>
    ''' Bounds how long an on-demand tip stays up; its interval is set to the row's VisibleTime each
    ''' time a tip is shown.
    ''' </summary>
    Private WithEvents mobjPopupTimer As New Timer

    ''' <summary>
    ''' Positions of the three parts in a "Project|Form|Control" key after splitting on "|".
    ''' </summary>
    Private Enum ControlInfo
        AssemblyName = 0
        ContainerName = 1
        ControlName = 2
    End Enum
#End Region

    ''' <summary>
    ''' Any exception from opening or reading is only logged, so the instance may hold no rows or
    ''' only part of them; if no project map was created, later SetBalloonToolTip calls log a
    ''' failure too.
    ''' </summary>
    Public Sub New(ByVal pstrDatabaseName As String, ByVal pstrTableName As String)
        Try
            mstrDatabaseName = pstrDatabaseName
            mstrTableName = pstrTableName
            ConnectToDatabase()
            FillToolTipData()
        Catch ex As Exception
            Logger.WriteLog("Error in ToolTipController:" & ex.Message)
        End Try
    End Sub

    Private Function ConnectToDatabase() As Boolean
        Try
            mobjconnection = New SQLiteConnection()
            ' The database file is looked for beside the executable as <name>.db; New=False asks
            ' the provider not to create a new database. The constructor does not check the
            ' returned flag.
            Dim cs As String = "Data Source=" & Application.StartupPath & "\" & mstrDatabaseName & ".db;New=False;Compress=True;Synchronous=False"
            mobjconnection.ConnectionString = cs
            mobjconnection.Open()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error" & ex.Message)
            Return False
        End Try
    End Function

    Private Sub FillToolTipData()
        mHashControlHandles = New MyControlHandles
        Dim mobjCommand As New SQLiteCommand
        Dim mobjsqlReader As SQLiteDataReader = Nothing
        Dim objConnection As SQLiteConnection = mobjconnection
        ' Double quotes in the table name are doubled and the name is wrapped in quotes, so it is
        ' read as one SQL identifier; e.g. Tips"x becomes "Tips""x".
        Dim strSelect As String = "Select * from """ & mstrTableName.Replace("""", """""") & """;"
        Try
            mobjCommand.Connection = mobjconnection
            mobjCommand.CommandText = strSelect
            mobjsqlReader = mobjCommand.ExecuteReader
            Call GetClassTT(mobjsqlReader)
        Finally
            ' Reader, command and connection are released even if GetClassTT throws, so the table
            ' is read once per instance and no connection stays open afterwards.
            If mobjsqlReader IsNot Nothing Then mobjsqlReader.Close()
            mobjCommand.Dispose()
            If objConnection IsNot Nothing Then
                objConnection.Close()
                objConnection.Dispose()
            End If
        End Try
    End Sub

    Public Sub SetBalloonToolTip(ByVal pobjForm As Form)
        Try
            Dim strAssemblyName As String = pobjForm.GetType.Assembly.FullName
            Dim ProjName As String = strAssemblyName.Split(","c)(0)
            Dim ConteinerName As String = pobjForm.Name
            Call CreateBalloonFunc(ProjName, ConteinerName, pobjForm)

        Catch ex As Exception
            Logger.WriteLog("Error in SetBalloonToolTip Function of Class ToolTipController:" & ex.Message)
        End Try
    End Sub

    Private Sub GetClassTT(ByVal pobjSqlReader As SQLiteDataReader)
        mHashProjects = New MyProjects

        ' Each row must supply every column read below; a missing column or a DBNull value throws
        ' and stops loading, leaving rows already read in place.
        While pobjSqlReader.Read
            Dim ProjName As String
            Dim ConteinerName As String
            Dim ControlName As String

            Dim objTooltipData As New ToolTipData
            objTooltipData.ProjectName = pobjSqlReader("ProjectName")
            objTooltipData.FormName = pobjSqlReader("FormName")
            objTooltipData.ControlName = pobjSqlReader("ControlName")
            objTooltipData.Title = pobjSqlReader("Title")
            objTooltipData.TipText = pobjSqlReader("TipText")
            objTooltipData.IconType = pobjSqlReader("IconType")
            objTooltipData.Style = pobjSqlReader("Style")
            objTooltipData.Centered = pobjSqlReader("Centered")
            objTooltipData.TooltipWidth = pobjSqlReader("Width")
            objTooltipData.ForeColor = pobjSqlReader("ForeColor")
            objTooltipData.BackColor = pobjSqlReader("BackColor")
            ' Font is stored as "Name,Size", e.g. "Tahoma,9" gives a 9-point Tahoma; text after a
            ' second comma is ignored and a missing or non-numeric size throws.
            Dim strFont As String = pobjSqlReader("Font")
            Dim splitFont() As String = strFont.Split(","c)
            Dim Fontname As String = splitFont(0)
            Dim SIze As Integer = splitFont(1)
            objTooltipData.TipFont = New Font(Fontname, SIze)
            objTooltipData.VisibleTime = pobjSqlReader("VisibleTime")
            objTooltipData.DelayTime = pobjSqlReader("DelayTime")
            objTooltipData.PopupOnDemand = pobjSqlReader("PopupOnDemand")
            objTooltipData.HelpChar = pobjSqlReader("HelpChar")
            objTooltipData.Exclude = pobjSqlReader("Exclude")
            ' Example: ProjectName App, FormName Main and ControlName txtName give keys App,
            ' App|Main and App|Main|txtName, each level repeating the levels above it.
            ProjName = objTooltipData.ProjectName
            ConteinerName = objTooltipData.ProjectName & "|" & objTooltipData.FormName
            ControlName = objTooltipData.ProjectName & "|" & objTooltipData.FormName & "|" & objTooltipData.ControlName
            If mHashProjects.ContainsKey(ProjName) Then

                Dim mHashContainers As MyForms = mHashProjects.Item(objTooltipData.ProjectName)
                If mHashContainers.Contains(ConteinerName) Then
                    Dim mHashcontrols As MyControls = mHashContainers.Item(ConteinerName)
                    ' A later row for the same project, form and control is ignored, so the first
                    ' row read wins.
                    If Not mHashcontrols.ContainsKey(ControlName) Then
                        mHashcontrols.Add(ControlName, objTooltipData)
                        mHashContainers.Remove(ConteinerName)
                        mHashContainers.Add(ConteinerName, mHashcontrols)
                        mHashProjects.Remove(ProjName)
                        mHashProjects.Add(ProjName, mHashContainers)

                    End If

                Else
                    Dim mHashcontrols As New MyControls
                    mHashcontrols.Add(ControlName, objTooltipData)
                    mHashContainers.Add(ConteinerName, mHashcontrols)
                    mHashProjects.Remove(ProjName)
                    mHashProjects.Add(ProjName, mHashContainers)

                End If
            Else

                ' The first row of a new project creates both inner levels at once.
                Dim mHashcontrols As New MyControls
                mHashcontrols.Add(ControlName, objTooltipData)
                Dim mHashContainers As New MyForms
                mHashContainers.Add(ConteinerName, mHashcontrols)
                mHashProjects.Add(ProjName, mHashContainers)
            End If
        End While

        ' FillToolTipData still closes the connection through its own local copy after this field
        ' is cleared.
        pobjSqlReader = Nothing
        mobjconnection = Nothing

    End Sub


    ''' <summary>
    ''' Looks for an instance field named with a leading underscore, e.g. "_txtName" for txtName,
    ''' matched without regard to case on the container's runtime type; only when no such field
    ''' exists is the control tree searched by Name. A field holding Nothing yields Nothing, so that
    ''' control is skipped.
    ''' </summary>
    Private Function GetControlByNameReflection(Name As String, pobjContainer As Control) As Control


        Dim myfieldinfo = pobjContainer.GetType().GetField("_" & Name, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic _
                            Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
        Dim myfieldobject As Object

        If myfieldinfo Is Nothing Then Return GetControlByNameRecursive(Name, pobjContainer)
        myfieldobject = myfieldinfo.GetValue(pobjContainer)
        Return CType(myfieldobject, Control)


    End Function


    ''' <summary>
    ''' Depth-first search that returns the first control, the start control included, whose Name
    ''' equals the given name, or Nothing when none does.
    ''' </summary>
    Public Function GetControlByNameRecursive(ByVal pstrControlName As String, ByRef pobjparentControl As Control) As Control
        If pobjparentControl.Name = pstrControlName Then
            Return pobjparentControl
        End If
        Dim chCtl As Control
        For Each chCtl In pobjparentControl.Controls
            If chCtl.HasChildren Then
                ' The recursion returns a matching descendant or Nothing; Nothing lets the loop go
                ' on to the next sibling.
                chCtl = GetControlByNameRecursive(pstrControlName, chCtl)

                If Not chCtl Is Nothing Then
                    Dim bolNameMatch As Boolean = chCtl.Name = pstrControlName
                    If bolNameMatch = True Then
                        Return chCtl
                    End If
                End If
            Else

                Dim bolNameMatch As Boolean = chCtl.Name = pstrControlName
                If bolNameMatch = True Then
                    Return chCtl
                End If
            End If

        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Applies every stored row of one container to the live controls under it; a project missing
    ''' from the table, or a container with no rows, leaves everything untouched.
    ''' </summary>
    Private Sub CreateBalloonFunc(ByVal ContainerProjNameClient As String, ByVal ContainerNameClient As String, ByVal ContainerClient As Control)
        Dim KeyControlName As String

        Dim ContainerName As String = ""
        Dim mcontrols As MyControls = Nothing
        Dim mForms As MyForms
        If mHashProjects.ContainsKey(ContainerProjNameClient) Then
            ContainerName = ContainerProjNameClient & "|" & ContainerNameClient
            mForms = mHashProjects.Item(ContainerProjNameClient)
            If mForms.ContainsKey(ContainerName) Then
                mcontrols = mForms.Item(ContainerName)

            End If


        End If

        If mcontrols IsNot Nothing Then

            Dim mEnum As IDictionaryEnumerator = mcontrols.GetEnumerator
            While mEnum.MoveNext()

                Dim strControlName As String
                Dim strControlNames() As String
                Dim objControl As Control
                Dim mTooltipData As ToolTipData
                Dim clientcontrol As String
                Dim AssemblyName As String


                strControlName = mEnum.Key

                strControlNames = strControlName.Split("|"c)
                ' Rebuilds Project|Form from the entry key and compares it with the container key,
                ' ignoring case and surrounding spaces.
                KeyControlName = strControlNames(0) & "|" & strControlNames(1)

                If KeyControlName.Trim.ToUpper = ContainerName.Trim.ToUpper Then

                    Dim mTooltip As CBalloonToolTip
                    clientcontrol = strControlNames(2)


                    objControl = GetControlByNameReflection(clientcontrol, ContainerClient)


                    If Not objControl Is Nothing Then
                        ' A UserControl gets no tooltip itself; its inner controls are looked up
                        ' under its assembly simple name and its class name rather than its
                        ' instance Name, e.g. a row for MyLib|AddressBox|txtZip applies to txtZip
                        ' inside every AddressBox.
                        If TypeOf (objControl) Is UserControl Then
                            Dim AssemblynameClient As String = objControl.GetType.Assembly.FullName

                            strControlNames = AssemblynameClient.Split(","c)

                            AssemblyName = strControlNames(0)
                            CreateBalloonFunc(AssemblyName, objControl.GetType.Name, objControl)
                        Else




                            mTooltipData = mEnum.Value
                            If Not mTooltipData.Exclude Then

                                ' On-demand controls get handlers and a handle entry now and a tip
                                ' only when the help key is typed; other controls get a tip
                                ' created once and left attached to the control's handle.
                                If mTooltipData.PopupOnDemand Then

                                    AddHandler objControl.KeyPress, AddressOf ToolTipOnDemand
                                    AddHandler objControl.Leave, AddressOf DestroyPopupWindow
                                    AddHandler objControl.MouseLeave, AddressOf DestroyPopupWindow
                                    ' Reading Handle creates the window if it does not exist yet;
                                    ' when two rows reach the same handle, the data registered
                                    ' first is kept.
                                    If Not mHashControlHandles.ContainsKey(objControl.Handle.ToInt32) Then mHashControlHandles.Add(objControl.Handle.ToInt32, mTooltipData)

                                Else
                                    mTooltip = New CBalloonToolTip(mTooltipData)
                                    mTooltip.CreateToolTip(objControl.Handle.ToInt32)

                                End If



                            End If
                        End If

                    End If
                End If


            End While
        End If

    End Sub

    ''' <summary>
    ''' Every key press in a registered control closes any on-demand tip already shown; a new tip
    ''' opens only when the typed character equals the row's HelpChar, and that key is marked
    ''' handled so the control does not receive it. The timer restarts with VisibleTime as its
    ''' interval in milliseconds, e.g. 3000 keeps the tip up for about three seconds.
    ''' </summary>
    Public Sub ToolTipOnDemand(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim objControl As Control
        Dim mtooltipdata As ToolTipData
        Try
            objControl = CType(sender, Control)

            If Not mobjTooltipOnDemand Is Nothing Then
                mobjTooltipOnDemand.Destroy()
                mobjTooltipOnDemand = Nothing
                mobjPopupTimer.Enabled = False
            End If

            If mHashControlHandles.ContainsKey(objControl.Handle.ToInt32) Then
                mtooltipdata = CType(mHashControlHandles.Item(objControl.Handle.ToInt32), ToolTipData)
                If CType(mtooltipdata, ToolTipData).HelpChar = CType(e, System.Windows.Forms.KeyPressEventArgs).KeyChar Then
                    mobjTooltipOnDemand = New CBalloonToolTip(mtooltipdata)
                    mobjTooltipOnDemand.CreateToolTip(objControl.Handle.ToInt32)
                    mobjTooltipOnDemand.Show(0, 0, objControl.Handle.ToInt32)
                    mobjPopupTimer.Enabled = True
                    mobjPopupTimer.Interval = CType(mtooltipdata, ToolTipData).VisibleTime

                    e.Handled = True
                End If

            End If

        Catch ex As Exception
            Logger.WriteLog("Error in ToolTipController,ToolTipOnDemand Function" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Attached to both Leave and MouseLeave of on-demand controls, so tabbing away or moving the
    ''' mouse off closes the open tip and stops the timer; with no tip open it does nothing.
    ''' </summary>
    Public Sub DestroyPopupWindow(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            If mobjTooltipOnDemand Is Nothing Then

            Else
                mobjTooltipOnDemand.Destroy()
                mobjTooltipOnDemand = Nothing
                mobjPopupTimer.Enabled = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ToolTipController,Destroying Tooltip" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fires once per shown tip: it closes the tip if one is still open and always disables itself,
    ''' so the next help key press must enable it again.
    ''' </summary>
    Private Sub mobjPopupTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mobjPopupTimer.Tick

        Try

            If mobjTooltipOnDemand Is Nothing Then

            Else
                mobjTooltipOnDemand.Destroy()
                mobjTooltipOnDemand = Nothing
            End If
            mobjPopupTimer.Enabled = False
        Catch ex As Exception
            Logger.WriteLog("Error in ToolTipController,Destroying Tooltip" & ex.Message)
        End Try

    End Sub

End Class
