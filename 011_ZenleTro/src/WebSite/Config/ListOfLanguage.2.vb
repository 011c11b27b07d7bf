' Holds a site's languages and keeps them in a fixed order: the default language first, then
' active languages, then inactive ones. ListOfLanguage owns a lazily built ArrayList of Language
' entries, seeded with six languages on first access. Its methods look entries up by Code,
' TrueCode or Name, and they reorder the list whenever the default or an active flag changes. Each
' Language has two codes: TrueCode is its real code, while Code reads "DEFAULT" for the default
' language and otherwise matches TrueCode. Lookups by Code must expect that substitution. Both
' classes are serializable and dispose the flag images they hold.
Namespace WebSite.Config


<Serializable()> Public Class ListOfLanguage
    Implements IDisposable

    ''' <summary>
    ''' Stays Nothing until the first read of ListLanguage fills it.
    ''' </summary>
    Private _ListLanguage As ArrayList
    Friend Property ListLanguage() As ArrayList
        Get
            ' The list must exist before CreateDefaultListLanguage runs, because that method adds
            ' through this property; with the field still Nothing, the getter would call itself
            ' again.
            If _ListLanguage Is Nothing Then
                _ListLanguage = New System.Collections.ArrayList()
                CreateDefaultListLanguage()
            End If
            Return _ListLanguage
        End Get
        Set(ByVal Value As ArrayList)
            _ListLanguage = Value
        End Set
    End Property

    Sub New()

    End Sub

    Sub Dispose() Implements IDisposable.Dispose

        ' Frees every entry's flag images before the list is dropped.
        For Each Travail As Language In ListLanguage
            Travail.Dispose()
        Next

        ListLanguage.Clear()
        ' Because the getter rebuilds on Nothing, reading ListLanguage after Dispose gives a fresh
        ' six-language default list, not an empty one.
        ListLanguage = Nothing

    End Sub

    Friend Sub AddLanguage(ByVal Name As String, ByVal Code As String, ByVal FlagImageSrc As System.Drawing.Image, ByVal FlagImageSrc32 As System.Drawing.Image)

        ' The one code becomes both Code and TrueCode, and the entry is active and not default.
        ' Unlike the other overload, this one does not check for duplicates.
        ListLanguage.Add(New Language(Name, Code, Code, FlagImageSrc, FlagImageSrc32, True, False))

    End Sub

    Friend Sub AddLanguage(ByVal Language As Language)

        ' The duplicate check compares TrueCode case-insensitively: adding "en" when "EN" exists
        ' is silently ignored, and the existing entry stays.
        For Each Travail As Language In ListLanguage
            If Travail.TrueCode.ToLower.Equals(Language.TrueCode.ToLower) Then
                Exit Sub
            End If
        Next

        ListLanguage.Add(Language)

    End Sub

    Friend Sub UpdateLanguage(ByVal TrueCodeLanguage As String, ByVal Name As String, ByVal Code As String, ByVal FlagImageSrc As System.Drawing.Image, ByVal FlagImageSrc32 As System.Drawing.Image)

        ' Only the first entry whose TrueCode matches is changed; if none matches, nothing
        ' happens.
        For Each Travail As Language In ListLanguage
            If Travail.TrueCode = TrueCodeLanguage Then
                Travail.Name = Name
                Travail.TrueCode = TrueCodeLanguage
                Travail.FlagImageSrc = FlagImageSrc
                Travail.FlagImageSrc32 = FlagImageSrc32
                Exit For
            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns the first flagged entry, or Nothing when no entry is default, as after
    ''' SetDefaultLanguage with an unknown code.
    ''' </summary>
    Friend Function GetDefaultLanguage() As Language

        For Each Travail As Language In ListLanguage
            If Travail.DefaultLanguage Then
                Return Travail
            End If
        Next
        Return Nothing

    End Function

    Friend Sub SetDefaultLanguage(ByVal TrueCodeLanguage As String)

        ' Rebuilds the list in three passes: new default, active non-defaults, inactive
        ' non-defaults. Take [FR default, EN active, DE inactive] and call
        ' SetDefaultLanguage("DE"). FR loses the flag and its Code returns to "FR". DE gets Code
        ' "DEFAULT" and becomes active. The result is [DE, FR, EN]. If no TrueCode matches, the
        ' old default is still demoted and the list has no default.
        Dim NewListLanguage As New ArrayList
        For Each Travail As Language In ListLanguage
            If Travail.DefaultLanguage Then
                Travail.DefaultLanguage = False
                Travail.Code = Travail.TrueCode
            End If

            If Travail.TrueCode = TrueCodeLanguage Then
                Travail.DefaultLanguage = True
                Travail.Code = "DEFAULT"
                Travail.Active = True
                NewListLanguage.Add(Travail)
            End If
        Next

        For Each Travail As Language In ListLanguage
            ' The second and third passes keep each group in its previous relative order.
            If Travail.Active And Not Travail.DefaultLanguage Then
                NewListLanguage.Add(Travail)
            End If
        Next
        For Each Travail As Language In ListLanguage
            If Not Travail.Active And Not Travail.DefaultLanguage Then
                NewListLanguage.Add(Travail)
            End If
        Next
        ListLanguage = NewListLanguage

    End Sub

    ''' <summary>
    ''' Leaves the new language, or an existing entry with the same TrueCode, as the only active
    ''' entry and the default, placed first.
    ''' </summary>
    Friend Sub SetDefaultlanguageNewProject(ByVal NewLanguage As Language)

        AddLanguage(NewLanguage)

        For Each Travail As Language In ListLanguage
            Travail.Active = False
        Next

        Me.SetDefaultLanguage(NewLanguage.TrueCode)

    End Sub

    Function ListOfActiveLanguage() As List(Of Language)

        ' A new list in the current order, so adding to or removing from it leaves the stored list
        ' unchanged.
        Dim TravailList As New List(Of Language)

        For Each Travail As Language In ListLanguage
            If Travail.Active Then
                TravailList.Add(Travail)
            End If
        Next

        Return TravailList

    End Function

    ''' <summary>
    ''' Matches on Code, so the default entry must be addressed as "DEFAULT", not by its TrueCode.
    ''' </summary>
    Friend Function SetActiveLanguage(ByVal CodeLanguage As String, ByVal Active As Boolean) As Boolean

        Dim NewListLanguage As New ArrayList
        For Each Travail As Language In ListLanguage
            If Travail.DefaultLanguage Then
                ' Any call with Active False returns False as soon as a default entry is met,
                ' whichever language CodeLanguage names.
                If Active = False Then
                    Return False
                Else
                    NewListLanguage.Add(Travail)
                End If
            End If

            If Travail.Code = CodeLanguage Then
                Travail.Active = Active
            End If
        Next

        ' Same regrouping as SetDefaultLanguage: default first, then active entries, then inactive
        ' ones.
        For Each Travail As Language In ListLanguage
            If Travail.Active And Not Travail.DefaultLanguage Then
                NewListLanguage.Add(Travail)
            End If
        Next
        For Each Travail As Language In ListLanguage
            If Not Travail.Active Then
                NewListLanguage.Add(Travail)
            End If
        Next

        ListLanguage = NewListLanguage

        Return True

    End Function

    Friend Function GetLanguage(ByVal CodeLanguage As String) As Language
        For Each Travail As Language In ListLanguage
            ' Checks both codes case-insensitively, so "DEFAULT", "default" or the default's
            ' TrueCode (such as "fr") all find the default entry. The first match wins.
            If Travail.TrueCode.ToLower.Equals(CodeLanguage.ToLower) OrElse _
               Travail.Code.ToLower.Equals(CodeLanguage.ToLower) Then
                Return Travail
            End If
        Next
        Return Nothing

    End Function

    Friend Function GetLanguageByName(ByVal Language As String) As Language
        For Each Travail As Language In ListLanguage
            If Travail.Name = Language Then
                Return Travail
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' French is created as the default and is the only active entry. Its Code would become
    ''' "DEFAULT" through the constructor anyway, because the default flag is True. Display names
    ''' come from resource strings and flags from the two image resource managers, looked up by key.
    ''' </summary>
    Private Sub CreateDefaultListLanguage()

        Dim Flag As System.Drawing.Image = My.Resources.Image.Flag.ResourceManager.GetObject("flag_france")
        Dim Flag32 As System.Drawing.Image = My.Resources.Image.Flag32.ResourceManager.GetObject("flag_france")
        ListLanguage.Add(New Language(My.Resources.Text.Other._0057, "DEFAULT", "FR", Flag, Flag32, True, True))

        Flag = My.Resources.Image.Flag.ResourceManager.GetObject("flag_great_britain")
        Flag32 = My.Resources.Image.Flag32.ResourceManager.GetObject("flag_great_britain")
        ListLanguage.Add(New Language(My.Resources.Text.Other._0058, "EN", "EN", Flag, Flag32, False, False))

        Flag = My.Resources.Image.Flag.ResourceManager.GetObject("flag_germany")
        Flag32 = My.Resources.Image.Flag32.ResourceManager.GetObject("flag_germany")
        ListLanguage.Add(New Language(My.Resources.Text.Other._0059, "DE", "DE", Flag, Flag32, False, False))

        Flag = My.Resources.Image.Flag.ResourceManager.GetObject("flag_spain")
        Flag32 = My.Resources.Image.Flag32.ResourceManager.GetObject("flag_spain")
        ListLanguage.Add(New Language(My.Resources.Text.Other._0060, "ES", "ES", Flag, Flag32, False, False))

        Flag = My.Resources.Image.Flag.ResourceManager.GetObject("flag_italy")
        Flag32 = My.Resources.Image.Flag32.ResourceManager.GetObject("flag_italy")
        ListLanguage.Add(New Language(My.Resources.Text.Other._0061, "IT", "IT", Flag, Flag32, False, False))

        Flag = My.Resources.Image.Flag.ResourceManager.GetObject("flag_portugal")
        Flag32 = My.Resources.Image.Flag32.ResourceManager.GetObject("flag_portugal")
        ListLanguage.Add(New Language(My.Resources.Text.Other._0062, "PT", "PT", Flag, Flag32, False, False))


    End Sub

End Class

<Serializable()> Public Class Language
    Implements IDisposable

    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Private _Code As String
    Public Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal value As String)
            _Code = value
        End Set
    End Property

    Private _TrueCode As String
    Public Property TrueCode() As String
        Get
            Return _TrueCode
        End Get
        Set(ByVal value As String)
            _TrueCode = value
        End Set
    End Property

    Private _FlagImageSrc As System.Drawing.Image
    Public Property FlagImageSrc() As System.Drawing.Image
        Get
            Return _FlagImageSrc
        End Get
        Set(ByVal Value As System.Drawing.Image)
            _FlagImageSrc = Value
        End Set
    End Property
    Private _FlagImageSrc32 As System.Drawing.Image
    Public Property FlagImageSrc32() As System.Drawing.Image
        Get
            Return _FlagImageSrc32
        End Get
        Set(ByVal Value As System.Drawing.Image)
            _FlagImageSrc32 = Value
        End Set
    End Property


    Private _Active As Boolean
    Friend Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property

    Private _Default As Boolean
    Friend Property DefaultLanguage() As Boolean
        Get
            Return _Default
        End Get
        Set(ByVal Value As Boolean)
            _Default = Value
        End Set
    End Property

    Private _Dir As String
    Friend Property Dir() As String
        Get
            ' Unset or empty reads as "ltr" and is stored. The seven-argument constructor never
            ' sets _Dir, so those entries report "ltr".
            If String.IsNullOrEmpty(_Dir) Then
                _Dir = "ltr"
            End If
            Return _Dir
        End Get
        Set(ByVal value As String)
            _Dir = value
        End Set
    End Property

    Sub New()

    End Sub

    Sub New(ByVal PName As String, ByVal PCode As String, ByVal PTrueCode As String, ByVal PFlagImageSrc As System.Drawing.Image, ByVal PFlagImageSrc32 As System.Drawing.Image, ByVal PActive As Boolean, ByVal PDefaultLanguage As Boolean)
        _Name = PName
        _Code = PCode
        _TrueCode = PTrueCode
        _FlagImageSrc = PFlagImageSrc
        _FlagImageSrc32 = PFlagImageSrc32
        _Active = PActive
        _Default = PDefaultLanguage
        ' A default entry ignores PCode and takes Code "DEFAULT", while TrueCode keeps the real
        ' code.
        If _Default Then
            _Code = "DEFAULT"
        End If

    End Sub
    Sub New(ByVal PName As String, ByVal PCode As String, ByVal PTrueCode As String, ByVal PFlagImageSrc As System.Drawing.Image, ByVal PFlagImageSrc32 As System.Drawing.Image, ByVal PActive As Boolean, ByVal PDefaultLanguage As Boolean, ByVal Dir As String)
        _Name = PName
        _Code = PCode
        _TrueCode = PTrueCode
        _FlagImageSrc = PFlagImageSrc
        _FlagImageSrc32 = PFlagImageSrc32
        _Active = PActive
        _Default = PDefaultLanguage
        If _Default Then
            _Code = "DEFAULT"
        End If
        _Dir = Dir
    End Sub

    Sub Dispose() Implements IDisposable.Dispose

        ' Both images are disposed first; then the fields are cleared, so names, codes and images
        ' become Nothing and both flags False.
        If _FlagImageSrc IsNot Nothing Then _FlagImageSrc.Dispose()
        If _FlagImageSrc32 IsNot Nothing Then _FlagImageSrc32.Dispose()
        _Name = Nothing
        _Code = Nothing
        _TrueCode = Nothing
        _FlagImageSrc = Nothing
        _FlagImageSrc32 = Nothing
        _Active = Nothing
        _Default = Nothing

    End Sub

End Class
End Namespace
