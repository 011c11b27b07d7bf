' Keeps a set of SectionsData keyed by string, and always provides a "DEFAULT" entry. The
' constructor creates that entry, and GetSectionsData recreates it if it is missing. Setting
' ParentSectionsMedia links each entry to the parent media's entry with the same key, which is how
' inherited values flow between media. Updated reports whether any contained SectionsData has
' changed.
Namespace WebElement.Common

    <Serializable()>
    Public Class SectionsMedia
        Private _SectionsData As Dictionary(Of String, SectionsData)

        Public ReadOnly Property Updated As Boolean
            Get
                ' True as soon as one contained SectionsData reports a change.
                For Each kv In _SectionsData
                    If kv.Value.Updated Then
                        Return True
                    End If
                Next

                Return False
            End Get
        End Property

        <NonSerialized()>
        Private _Updated As Boolean
        <NonSerialized()>
        Private _ParentSectionsMedia As SectionsMedia

        Public Property ParentSectionsMedia As SectionsMedia
            Get
                Return Me._ParentSectionsMedia
            End Get
            Set(value As SectionsMedia)
                Me._ParentSectionsMedia = value
                If value IsNot Nothing Then
                    For Each kv In Me._SectionsData
                        ' A key the parent lacks, other than DEFAULT, gives Nothing here, leaving
                        ' that entry without a parent.
                        kv.Value.ParentSectionsData = value.GetSectionsData(kv.Key)
                    Next
                Else
                    'Set all to nothing
                    For Each kv In Me._SectionsData
                        kv.Value.ParentSectionsData = Nothing
                    Next
                End If
            End Set
        End Property

        Public Sub New()
            MyBase.New()

            Me._SectionsData = New Dictionary(Of String, SectionsData)
            Me.AddSectionsData("DEFAULT")
        End Sub

        Public Sub RemoveDesactivatedSections()
            ' Keys are collected first because the dictionary cannot be changed while it is being
            ' enumerated.
            Dim toRemove As New List(Of String)
            For Each kv In Me._SectionsData
                If Not kv.Value.Activated Then
                    toRemove.Add(kv.Key)
                End If
            Next
            For Each key In toRemove
                Me._SectionsData.Remove(key)
            Next
        End Sub

        Public Function GetSectionsData(Optional key As String = "DEFAULT") As SectionsData
            ' Makes the dictionary finish rebuilding from its serialized form, so lookups see the
            ' restored entries even when they run before its own deserialization callback.
            Me._SectionsData.OnDeserialization(Nothing)
            If Me._SectionsData.ContainsKey(key) Then
                Return Me._SectionsData(key)
            ElseIf String.Equals(key, "DEFAULT") Then
                Me.AddSectionsData("DEFAULT")
                Return Me._SectionsData(key)
            Else
                Return Nothing
            End If
        End Function

        Public Sub AddSectionsData(ByVal key As String)
            ' Adding an existing key does nothing, so existing settings are never replaced.
            If Not Me._SectionsData.ContainsKey(key) Then
                Me._SectionsData.Add(key, New SectionsData(Me, key))
            End If
        End Sub

        ''' <summary>
        ''' DEFAULT can be removed too, but the next GetSectionsData call recreates it empty.
        ''' </summary>
        Public Sub RemoveSectionsData(ByVal key As String)
            If Me._SectionsData.ContainsKey(key) Then
                Me._SectionsData.Remove(key)
            End If
        End Sub

        Public Function GetAllKey() As List(Of String)
            ' Returns a copy, so callers can add or remove entries while looping over it.
            Dim lst As New List(Of String)
            For Each key In Me._SectionsData.Keys
                lst.Add(key)
            Next
            Return lst
        End Function
    End Class
End Namespace
