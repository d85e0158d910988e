' Stores FormMaster objects in a Hashtable keyed by form name, so a lookup by name is a hash
' lookup while a lookup by ID scans every entry. Add checks for the key first, so adding a name
' already present is ignored rather than throwing.
Option Strict Off
Option Explicit On
Public Class FormMasterCollection
    Inherits System.Collections.Hashtable

    Public Sub Add(ByVal pstrFormName As String, ByVal pobjFormMaster As FormMaster)

        If Not MyBase.Contains(pstrFormName) Then

            ' Presence is checked under pstrFormName but the entry is stored under
            ' pobjFormMaster.Name; GetForms passes the Name for both.
            MyBase.Add(pobjFormMaster.Name, pobjFormMaster)

        End If

    End Sub

    Public Sub Remove(ByVal pstrFormName As String)

        If MyBase.Contains(pstrFormName) Then

            MyBase.Remove(pstrFormName)

        End If

    End Sub

    Public Sub Remove(ByVal pstrFormName As Integer)

        If MyBase.Contains(pstrFormName) Then

            MyBase.Remove(pstrFormName)

        End If

    End Sub

    Public Function Contains(ByVal pstrFormName As String) As Boolean

        If MyBase.ContainsKey(pstrFormName) Then

            Return True

        Else

            Return False

        End If

    End Function

    Default Public ReadOnly Property FormMaster(ByVal pstrFormName As String) As FormMaster

        Get
            If MyBase.Contains(pstrFormName) Then
                Return CType(MyBase.Item(pstrFormName), FormMaster)
            Else
                Return Nothing
            End If
        End Get

    End Property

    Default Public ReadOnly Property FormMaster(ByVal pintFormID As Integer) As FormMaster

        Get

            ' With no index by ID, this walks the entries in Hashtable order and returns the first
            ' whose ID matches, or Nothing. If two entries share an ID, which one is returned is
            ' not defined.
            If MyBase.Count > 0 Then

                Dim objDictionaryEntry As DictionaryEntry
                Dim objFormType As FormMaster

                With Me

                    Dim objEnumerator As IEnumerator = .GetEnumerator

                    Do While objEnumerator.MoveNext

                        objDictionaryEntry = CType(objEnumerator.Current, DictionaryEntry)
                        objFormType = CType(objDictionaryEntry.Value, FormMaster)


                        If objFormType.ID = pintFormID Then

                            Return objFormType

                        End If

                    Loop

                End With

                Return Nothing
            Else
                Return Nothing
            End If

        End Get

    End Property

End Class
