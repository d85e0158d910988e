' Holds one serializable display item with a source, segment, name, label, value and change value,
' plus its screen position. Most string setters turn a null or whitespace-only input into "0", and
' Key joins source, segment and name into a composite identifier. All fields are public, so code
' that assigns them directly skips the normalization done by the property setters.
Namespace UtilitiesHelper
<Serializable()>
Public Class Indices
    Public mstrId As String = ""
    Public mstrSource As String = "0"
    Public mstrSegment As String = "0"
    Public mstrLabel As String = ""
    Public mstrName As String = ""
    Public mintDisplayPosition As IndicePosition = IndicePosition.Hide
    Public mstrValue As String = "0"
    Public mstrChangeValue As String = "0"
    ''' <summary>
    ''' Stored as a Short with a default of 3; the isUpDownn setter applies no range check.
    ''' </summary>
    Public mblnIsUp As Short = 3

    Public Enum IndicePosition
        Left = 0
        Right = 1
        Hide = 2
    End Enum

    Public Property Id() As String
        Get
            Return mstrId
        End Get
        Set(ByVal value As String)
            mstrId = value
        End Set
    End Property

    Public ReadOnly Property Key() As String
        Get
            ' For example, Source "1", Segment "2" and Name "ABC" give the key "1^2^ABC". With the
            ' defaults and an empty name it is "0^0^".
            Return mstrSource & "^" & mstrSegment & "^" & mstrName
        End Get
    End Property


    Public Property Source() As String
        Get
            Return mstrSource
        End Get
        Set(ByVal value As String)
            ' Only null or all-whitespace input is replaced. Any other value is stored untrimmed.
            If value Is Nothing OrElse value.Trim.Length = 0 Then
                value = "0"
            End If
            mstrSource = value
        End Set
    End Property

    Public Property Segment() As String
        Get
            Return mstrSegment
        End Get
        Set(ByVal value As String)
            If value Is Nothing OrElse value.Trim.Length = 0 Then
                value = "0"
            End If
            mstrSegment = value
        End Set
    End Property

    Public Property Label() As String
        Get
            Return mstrLabel
        End Get
        Set(ByVal value As String)
            ' A blank label or "0" falls back to the current Name, so Name must be set before
            ' Label. Otherwise the label takes the old name, which is "" by default.
            If value Is Nothing OrElse value.Trim.Length = 0 OrElse value = "0" Then
                mstrLabel = mstrName
            Else
                mstrLabel = value
            End If
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal value As String)
            mstrName = value
        End Set
    End Property

    Public Property DisplayPosition() As Integer
        Get
            Return mintDisplayPosition
        End Get
        Set(ByVal value As Integer)
            ' Any number outside 0–2, such as 5, becomes 2 (Hide) before it is stored in the
            ' enum-typed field.
            If value <> 0 AndAlso value <> 1 AndAlso value <> 2 Then
                value = 2
            End If
            mintDisplayPosition = value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return mstrValue
        End Get
        Set(ByVal value As String)
            If value Is Nothing OrElse value.Trim.Length = 0 Then
                value = "0"
            End If
            mstrValue = value
        End Set
    End Property

    Public Property ChangeValue() As String
        Get
            Return mstrChangeValue
        End Get
        Set(ByVal value As String)
            If value Is Nothing OrElse value.Trim.Length = 0 Then
                value = "0"
            End If
            mstrChangeValue = value
        End Set
    End Property

    Public Property isUpDownn() As Short
        Get
            Return mblnIsUp
        End Get
        Set(ByVal value As Short)
            mblnIsUp = value
        End Set
    End Property

End Class
End Namespace
