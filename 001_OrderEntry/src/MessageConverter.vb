' Builds a "~"-separated layout of the message positions that open market watch windows display,
' and uses it to expand compact "|"-separated broadcasts into full fixed-width records. An
' instance gathers the layout with GetNewMessageStructure and, once that layout has been sent,
' records it with NewMsgStructureSent, which queues it and seeds the shared current layout if none
' exists. SetNew61MsgStructureAsCurrent later picks the active layout from a reply, and the shared
' ConstructFull61Message spreads each compact message into slots by that layout. The current
' layout and the queue are shared across instances and guarded by separate locks.
Option Explicit On

#Region " Imports "

Imports System
Imports System.Text
Imports Constants.MarketwatchConstants
Imports Infrastructure

#End Region

Public Class MessageConverter

#Region "Declarations"

    ''' <summary>
    ''' Last non-empty layout built by this instance; an empty build leaves it unchanged, so a later
    ''' NewMsgStructureSent queues the earlier layout again.
    ''' </summary>
    Private mstrMessage As String = ""
    ''' <summary>
    ''' Active layout that ConstructFull61Message splits on "~"; it stays empty until a sent layout
    ''' or a reply sets it.
    ''' </summary>
    Public Shared mstrCurrentMsgStructure As String = ""
    ''' <summary>
    ''' Layouts sent and not yet matched by a reply, oldest first; the queue object itself serves as
    ''' its lock.
    ''' </summary>
    Private Shared mobjMessageStructureQueue As Queue = New Queue
    ''' <summary>
    ''' Guards every change to the current layout.
    ''' </summary>
    Private Shared ReadOnly mobjCurrentMsgStructureLock As Object = New Object

#End Region

#Region "Properties"

    Public Shared ReadOnly Property CURRENT_MSG_STRUCTURE() As String
        Get
            Return mstrCurrentMsgStructure
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Merges the distinct message positions below 37 from the columns of every live window, adds 0
    ''' to 4 when any were found, sorts them and joins them with "~", so columns at 7, 12, 7 and 40
    ''' give "0~1~2~3~4~7~12". With no such columns it returns an empty string, and any exception is
    ''' logged and also yields an empty string.
    ''' </summary>
    Public Function GetNewMessageStructure() As String

        Dim lhstExchanageFields As Hashtable = New Hashtable
        Dim larrMsgStrucArray As ArrayList = New ArrayList
        Dim lstrNewMsgStruct As String = ""
        Dim lstrbldr As StringBuilder = New StringBuilder
        Try

            For i As Integer = 0 To gfrmMarketWatch.Count - 1

                If Not gfrmMarketWatch(i) Is Nothing Then

                    If gfrmMarketWatch(i).IsDisposed = False Then

                        Dim larrCurrentMWColumns As MultiLegMW.MWColumn() = CType(gfrmMarketWatch(i), frmMultiLegMW).ctlMarketWatchControl.MW_Columns_Array

                        If Not larrCurrentMWColumns Is Nothing Then

                            For j As Integer = 0 To larrCurrentMWColumns.Length - 1

                                ' Positions of 37 and above are left out of the layout.
                                If Integer.Parse(CStr(larrCurrentMWColumns(j).PositionInMessage)) >= Integer.Parse(37) Then Continue For

                                If Not lhstExchanageFields.Contains(Integer.Parse(CStr(larrCurrentMWColumns(j).PositionInMessage))) Then

                                    lhstExchanageFields.Add(Integer.Parse(CStr(larrCurrentMWColumns(j).PositionInMessage)), Integer.Parse(CStr(larrCurrentMWColumns(j).PositionInMessage)))

                                End If

                            Next

                        End If

                    End If

                End If

            Next

            ' Positions 0 to 4 are forced in only when at least one display column was found, so
            ' an empty set stays empty.
            If lhstExchanageFields.Count > 0 Then

                If Not lhstExchanageFields.Contains(Integer.Parse(CStr(0))) Then
                    lhstExchanageFields.Add(Integer.Parse(CStr(0)), Integer.Parse(CStr(0)))
                End If
                If Not lhstExchanageFields.Contains(Integer.Parse(CStr(1))) Then
                    lhstExchanageFields.Add(Integer.Parse(CStr(1)), Integer.Parse(CStr(1)))
                End If
                If Not lhstExchanageFields.Contains(Integer.Parse(CStr(2))) Then
                    lhstExchanageFields.Add(Integer.Parse(CStr(2)), Integer.Parse(CStr(2)))
                End If
                If Not lhstExchanageFields.Contains(Integer.Parse(CStr(3))) Then
                    lhstExchanageFields.Add(Integer.Parse(CStr(3)), Integer.Parse(CStr(3)))
                End If
                If Not lhstExchanageFields.Contains(Integer.Parse(CStr(4))) Then
                    lhstExchanageFields.Add(Integer.Parse(CStr(4)), Integer.Parse(CStr(4)))
                End If

            End If

            For Each key As Integer In lhstExchanageFields.Keys
                larrMsgStrucArray.Add(key)
            Next

            ' Hashtable key order is unspecified, so sorting makes the layout ascending and
            ' repeatable.
            larrMsgStrucArray.Sort()

            For i As Integer = 0 To larrMsgStrucArray.Count - 1

                If i > 0 Then lstrbldr.Append("~")
                lstrbldr.Append(larrMsgStrucArray(i))

            Next

            lstrNewMsgStruct = lstrbldr.ToString

            If lstrNewMsgStruct.Trim.Length > 0 Then mstrMessage = lstrbldr.ToString

            Return lstrNewMsgStruct

        Catch ex As Exception
            Logger.WriteLog("Error while constucting  New Message ." & ex.Message)
            Return ""
        End Try

    End Function

    Public Sub NewMsgStructureSent()
        Logger.WriteLog("NewMsgStructureSent : " & mstrMessage)
        ' The emptiness test is repeated inside the lock so that a layout set concurrently by a
        ' reply is not overwritten.
        If mstrCurrentMsgStructure.Trim.Length = 0 AndAlso mstrMessage.Trim.Length > 0 Then
            SyncLock mobjCurrentMsgStructureLock
                If mstrCurrentMsgStructure.Trim.Length = 0 Then mstrCurrentMsgStructure = mstrMessage
            End SyncLock
        End If

        ' Every sent layout is queued, including the one just made current, so the reply that
        ' matches it can dequeue it.
        If mstrMessage.Trim.Length > 0 Then
            SyncLock mobjMessageStructureQueue
                mobjMessageStructureQueue.Enqueue(mstrMessage)
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' If the trimmed reply equals the oldest queued layout, that layout is dequeued and made
    ''' current; otherwise the reply becomes current and the queue is left as it is. Peek needs at
    ''' least one queued layout. The queue lock is taken before the layout lock, and code needing
    ''' both should keep that order.
    ''' </summary>
    Public Shared Sub SetNew61MsgStructureAsCurrent(ByVal pstrNew61MsgStruct As String)

        If mobjMessageStructureQueue IsNot Nothing Then

            SyncLock mobjMessageStructureQueue

                Dim lstrQueueTop As String = CStr(mobjMessageStructureQueue.Peek)

                SyncLock mobjCurrentMsgStructureLock
                    If Not (pstrNew61MsgStruct.Trim.Equals(lstrQueueTop)) Then
                        mstrCurrentMsgStructure = pstrNew61MsgStruct
                    Else
                        mstrCurrentMsgStructure = CStr(mobjMessageStructureQueue.Dequeue)
                    End If
                End SyncLock

            End SyncLock

        End If

    End Sub

    ''' <summary>
    ''' Field i of the message goes to the slot named by entry i of the current layout, and
    ''' String.Join writes unset slots as empty. With layout "0~1~2~3~4~7" and message
    ''' "a|b|c|d|e|f", slots 0 to 4 hold a to e, slot 7 holds f, and the result has 78 fields.
    ''' </summary>
    Public Shared Function ConstructFull61Message(ByVal pstrSmallMessage As String) As String

        Dim larrExchangeFields(77) As String


        Dim larrReceivedMsg As String() = pstrSmallMessage.Trim.Split("|"c)
        Dim larrMsgStruct As String() = mstrCurrentMsgStructure.Trim.Split("~"c)


        ' A field count that differs from the layout's entry count cannot be mapped, so the
        ' message is logged and returned unchanged.
        If larrMsgStruct.Length <> larrReceivedMsg.Length Then

            Logger.WriteLog("ConstructFull61Message() : Msg Length received as Broadcast does not match with Msg Struct length.")
            Logger.WriteLog("CurrentMsgStructure " & MessageConverter.mstrCurrentMsgStructure)
            Logger.WriteLog("SmallMessage" & pstrSmallMessage)
            Return pstrSmallMessage

        Else

            ' A message with 77 or more fields is returned unchanged as an already full record.
            If larrReceivedMsg.Length >= 77 Then

                Return pstrSmallMessage


            End If

            For i As Integer = 0 To larrMsgStruct.Length - 1

                If i <= larrMsgStruct.Length - 1 Then
                    ' Layout entries above 77 have no slot, and their fields are dropped.
                    If larrMsgStruct(i) <= larrExchangeFields.Length - 1 Then

                        If i <= larrReceivedMsg.Length - 1 Then
                            larrExchangeFields(CInt(larrMsgStruct(i))) = larrReceivedMsg(i)
                        End If

                    End If


                End If

            Next

            Dim lstr61Msg As String = String.Join("|", larrExchangeFields)

            Return lstr61Msg

        End If

    End Function
#End Region

End Class
