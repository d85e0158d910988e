' A rich text box that appends log lines from any thread and caps its length by replacing its
' contents with the most recent lines. AddLineToRichTextBox counts calls in mintCurrentLineCount.
' Once the count passes MaxLineCount minus 20, each new line is also archived with the selection
' font and colour it was written in. When the count passes MaxLineCount, the box is cleared and
' AddArchiveMessages rewrites the archive. A MaxLineCount of 0 or less turns the cap off.
Option Explicit On
Imports System.Runtime.InteropServices
Public Class MyRichTextBox
    Inherits RichTextBox

    Private Const WM_VSCROLL As Integer = 277
    ' Windows scroll bar direction.
    Private Const SB_BOTTOM As Integer = 7
    Dim mintMaxLineCount As Integer
    Dim mintCurrentLineCount As Integer
    Dim mobjMessageFont As New ArrayList
    Dim mobjMessageColor As New ArrayList
    Dim mobjMessageArchieve As New ArrayList

    Public Delegate Sub del_AddLineToRichTextBox(ByVal pstrText As String)

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    Public Property MaxLineCount() As Integer
        Get
            MaxLineCount = mintMaxLineCount
        End Get
        Set(ByVal Value As Integer)
            mintMaxLineCount = Value
        End Set
    End Property
    ''' <summary>
    ''' Calls from another thread are queued with BeginInvoke and return at once, so lines keep
    ''' their order on the UI thread but the caller does not wait. The text is appended as given, so
    ''' the caller supplies any line break, and each call counts as one line.
    ''' </summary>
    Public Sub AddLineToRichTextBox(ByVal pstrText As String)
        Dim lColor As Color
        If Me.InvokeRequired Then
            Me.BeginInvoke(New del_AddLineToRichTextBox(AddressOf AddLineToRichTextBox), New Object() {pstrText})
        Else
            Try
                With Me
                    If mintMaxLineCount > 0 Then
                        ' With MaxLineCount 100, calls made while the count is 81 to 101 are
                        ' archived, which is 21 lines. The call seen at 101 triggers the rewrite
                        ' instead of a direct append, and the count ends at 21, so the next
                        ' rewrite again keeps 21 lines.
                        If mintCurrentLineCount > mintMaxLineCount - 20 Then
                            mobjMessageArchieve.Add(pstrText)
                            mobjMessageFont.Add(SelectionFont)
                            mobjMessageColor.Add(SelectionColor)
                        End If
                        If mintCurrentLineCount > mintMaxLineCount Then
                            AddArchiveMessages()
                            mobjMessageArchieve.Clear()
                            mobjMessageColor.Clear()
                            mobjMessageFont.Clear()
                            mintCurrentLineCount = 20
                        Else
                            lColor = SelectionColor
                            .AppendText(pstrText)
                            Me.SelectionColor = lColor
                            ' Compares the six characters starting at index 12 with SYSTEM; text
                            ' shorter than 18 characters raises an exception that the Catch logs.
                            If Not pstrText Is Nothing AndAlso pstrText.Substring(12, 6) = "SYSTEM" Then
                                SelectionColor = Color.RoyalBlue
                            End If
                        End If
                    Else
                        lColor = SelectionColor
                        .AppendText(pstrText)
                        Me.SelectionColor = lColor
                        If Not pstrText Is Nothing AndAlso pstrText.Substring(12, 6) = "SYSTEM" Then
                            SelectionColor = Color.RoyalBlue
                        End If
                    End If
                    ' Sets the colour for the next append: RoyalBlue after a SYSTEM line,
                    ' otherwise the colour saved before this append.
                    If Not pstrText Is Nothing AndAlso pstrText.Substring(12, 6) = "SYSTEM" Then
                        SelectionColor = Color.RoyalBlue
                    Else
                        SelectionColor = lColor
                    End If
                    mintCurrentLineCount += 1
                    .ScrollToCaret()
                End With
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in AddLineToRichTextBox ")
            End Try

        End If
    End Sub

    ''' <summary>
    ''' This needs at least one archived entry. The overflowing call always archives its own line
    ''' first, because a count above MaxLineCount is also above MaxLineCount minus 20.
    ''' </summary>
    Private Sub AddArchiveMessages()
        Dim lintCount As Integer
        With Me
            .Clear()
            .SelectionColor = Color.Green
            .SelectionFont = mobjMessageFont(0)
            .SelectionColor = Color.Green
            .SelectionFont = mobjMessageFont(0)
            For lintCount = 0 To mobjMessageArchieve.Count - 1
                .SelectionFont = mobjMessageFont(lintCount)
                .SelectionColor = mobjMessageColor(lintCount)
                .AppendText(mobjMessageArchieve(lintCount))
            Next
        End With
    End Sub
End Class
