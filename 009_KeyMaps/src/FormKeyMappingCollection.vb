''' <summary>
''' Holds FormKeyMapping objects in the list kept by CollectionBase and finds them by FormID alone
''' or by the FormID and ActionCode pair, scanning the list once per call. The two Add overloads
''' refuse duplicates differently: one uses the object's own equality, the other a key pair passed
''' beside it. Remove and the default properties use the same scan and act only on the first match
''' in list order. A miss returns Nothing or False rather than throwing.
''' </summary>
Public Class FormKeyMappingCollection
    Inherits System.Collections.CollectionBase

    Public Function Add(ByVal pobjFormKeyMapping As FormKeyMapping) As Boolean

        ' Contains compares with the object's Equals, so whether two separate instances count as
        ' duplicates depends on FormKeyMapping.
        If Not List.Contains(pobjFormKeyMapping) Then

            Return List.Add(pobjFormKeyMapping) >= 0

        Else
            Return False

        End If

    End Function

    ''' <summary>
    ''' The duplicate test reads only pintFormID and pintActionCode, never the fields of
    ''' pobjFormKeyMapping, so the given pair decides acceptance whatever the object holds. Example:
    ''' with form 3, action 7 stored, Add(3, 7, x) returns False and x is not added.
    ''' </summary>
    Public Function Add(ByVal pintFormID As Integer, ByVal pintActionCode As Integer, _
    ByVal pobjFormKeyMapping As FormKeyMapping) As Boolean

        Dim intCount As Integer
        Dim objFormKeyMapping As FormKeyMapping
        Dim blnFind As Boolean

        If List.Count > 0 Then

            blnFind = False

            For intCount = 0 To List.Count - 1

                objFormKeyMapping = CType(List.Item(intCount), FormKeyMapping)

                If objFormKeyMapping.FormID = pintFormID And objFormKeyMapping.ActionCode = pintActionCode Then
                    blnFind = True
                    Exit For
                End If

            Next intCount

            If Not blnFind Then

                List.Add(pobjFormKeyMapping)
                Return True

            Else

                Return False

            End If
        Else

            List.Add(pobjFormKeyMapping)
            Return True

        End If

    End Function

    Public Function Remove(ByVal pintFormID As Integer) As Boolean

        Dim intCount As Integer
        Dim objFormKeyMapping As FormKeyMapping

        If List.Count > 0 Then

            For intCount = 0 To List.Count - 1
                objFormKeyMapping = CType(List.Item(intCount), FormKeyMapping)


                If objFormKeyMapping.FormID = pintFormID Then
                    ' Returning right after List.Remove matters because the For bound was fixed
                    ' from the old count, so going on would read past the shortened list. Only the
                    ' first mapping for the form is removed.
                    List.Remove(objFormKeyMapping)

                    Return True
                End If
            Next intCount

            Return False
        Else

            Return False
        End If
    End Function

    Public Function Remove(ByVal pintFormID As Integer, ByVal pintActionCode As Integer) As Boolean

        Dim intCount As Integer
        Dim objFormKeyMapping As FormKeyMapping
        If List.Count > 0 Then

            For intCount = 0 To List.Count - 1

                objFormKeyMapping = CType(List.Item(intCount), FormKeyMapping)

                If objFormKeyMapping.FormID = pintFormID And objFormKeyMapping.ActionCode = pintActionCode Then

                    List.Remove(objFormKeyMapping)
                    Return True

                End If
            Next intCount

        End If

        Return False

    End Function

    ''' <summary>
    ''' As the default property, coll(5) looks up FormID 5, not the item at position 5, and returns
    ''' the first mapping for that form or Nothing.
    ''' </summary>
    Default Public ReadOnly Property Formkeymapping(ByVal pintFormID As Integer) As FormKeyMapping
        Get
            Dim intCount As Integer
            Dim objFormKeyMapping As FormKeyMapping


            If List.Count > 0 Then


                For intCount = 0 To List.Count - 1
                    objFormKeyMapping = CType(List.Item(intCount), FormKeyMapping)

                    If objFormKeyMapping.FormID = pintFormID Then

                        Return objFormKeyMapping

                    End If

                Next intCount

                Return Nothing
            Else
                Return Nothing
            End If

        End Get

    End Property

    ''' <summary>
    ''' coll(5, 2) returns the mapping for form 5 and action 2, or Nothing when that pair is absent.
    ''' </summary>
    Default Public ReadOnly Property Formkeymapping(ByVal pintFormID As Integer, ByVal pintActionCode As Integer) As FormKeyMapping
        Get
            Dim intCount As Integer
            Dim objFormKeyMapping As FormKeyMapping


            If List.Count > 0 Then


                For intCount = 0 To List.Count - 1
                    objFormKeyMapping = CType(List.Item(intCount), FormKeyMapping)


                    If objFormKeyMapping.FormID = pintFormID And objFormKeyMapping.ActionCode = pintActionCode Then

                        Return objFormKeyMapping

                    End If

                Next intCount

                Return Nothing
            Else
                Return Nothing
            End If

        End Get

    End Property
End Class
