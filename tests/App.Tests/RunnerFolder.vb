Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' The terminal reads its databases beside the running program, here the test runner: the named
''' files of the build are put there for one test, and all that the test added there (those files,
''' a user's folder and its copies) is removed when it ends.
''' </summary>
Friend NotInheritable Class RunnerFolder
    Implements IDisposable

    Private ReadOnly mobjBefore As New HashSet(Of String)(Directory.GetFileSystemEntries(Application.StartupPath, "*", SearchOption.AllDirectories))

    Public Sub New(ByVal ParamArray parrFiles() As String)
        For Each lstrFile As String In parrFiles
            Dim lstrTarget As String = Path.Combine(Application.StartupPath, lstrFile)
            If Not File.Exists(lstrTarget) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, lstrFile), lstrTarget)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each lstrEntry As String In Directory.GetFileSystemEntries(Application.StartupPath, "*", SearchOption.AllDirectories).Where(Function(e) Not mobjBefore.Contains(e)).OrderByDescending(Function(e) e.Length)
            If Directory.Exists(lstrEntry) Then Directory.Delete(lstrEntry, True) Else If File.Exists(lstrEntry) Then File.Delete(lstrEntry)
        Next
    End Sub

End Class
