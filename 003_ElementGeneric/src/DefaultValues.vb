' Fills default values into objects by reflection: Build finds non-public instance fields marked
' MakeDefaultValue, sets those still Nothing to a value made by MakeDefaultValueObject from the
' attribute's parameters, and repeats this on each item of generic list fields. A single Res[key]
' parameter is looked up in the user resource texts of the element's GData.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Common.Attributes

Public Class DefaultValues

 ''' <summary>
 ''' Only fields that are still Nothing get a default; the field is read again afterwards so that a
 ''' newly created list is also walked.
 ''' </summary>
 Public Shared Sub Build(gElement As GElement, makeObj As Object)
  For Each info In makeObj.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
   Dim defAttributes As MakeDefaultValue() = info.GetCustomAttributes(GetType(MakeDefaultValue), True)
   If defAttributes.Length > 0 Then
    Dim value = info.GetValue(makeObj)
    If value Is Nothing Then
     info.SetValue(makeObj, DefaultValues.MakeDefaultValueObject(gElement, info.FieldType, defAttributes(0).Params))
     value = info.GetValue(makeObj)
    End If
    If value IsNot Nothing Then
     If info.FieldType.FullName.StartsWith("System.Collections.Generic.List") Then
      For Each item In value
       Build(gElement, item)
      Next
     End If
    End If
   End If
  Next
 End Sub

 Private Shared Function DefaultValueResourceGResXText(gData As GData, name As String) As GResXText
  Dim res As GResXText = Nothing

  name = name.Trim
  If name.StartsWith("Res[") And name.EndsWith("]") Then
   ' Example: " Res[Title] " trims to a length of 10, so Substring(4, 5) gives "Title"; any other
   ' form, or an unknown key, returns Nothing.
   name = name.Substring(4, name.Length - 5)
   gData.ResXListTextUser.TryGetValue(name, res)
  End If

  Return res
 End Function

 Private Shared Function MakeDefaultValueObject(gElement As GElement, type As Type, params As Object()) As Object
  Dim len = 0
  Dim res As GResXText = Nothing
  If params IsNot Nothing Then
   len = params.Length
   If len = 1 Then
    res = DefaultValueResourceGResXText(gElement.GData, params(0).ToString)
   End If
  End If

  If type Is GetType(LocalizableString) Or type Is GetType(LocalizableHtml) Then
   Dim isHtml = type Is GetType(LocalizableHtml)
   ' len is 0 when params is Nothing. One parameter gives the Res[key] text or the literal text,
   ' two parameters use the two-string constructor, and any other count gives an empty instance.
   Select Case len
    Case 1
     If res IsNot Nothing Then
      Return zenleTro.Serialization.Clone(Of LocalizableString)(res.Text)
     Else
      If isHtml Then
       Return New LocalizableHtml(CStr(params(0)))
      Else
       Return New LocalizableString(CStr(params(0)))
      End If
     End If
    Case 2
     If isHtml Then
      Return New LocalizableHtml(CStr(params(0)), CStr(params(1)))
     Else
      Return New LocalizableString(CStr(params(0)), CStr(params(1)))
     End If
    Case Else
     If isHtml Then
      Return New LocalizableHtml()
     Else
      Return New LocalizableString()
     End If
   End Select

  ElseIf type Is GetType(String) Then
   If len = 1 Then
    If res IsNot Nothing Then
     ' A resource text is resolved to a plain string in the culture of the element's page.
     Return res.Text.GetValue(gElement.Page.Culture)
    Else
     Return params(0)
    End If
   Else
    Return String.Empty
   End If

  ElseIf type Is GetType(Integer?) Then
   ' Without a parameter, nullable numbers and booleans default to 0 or False rather than Nothing.
   If len = 1 Then
    Return params(0)
   Else
    Return 0
   End If

  ElseIf type Is GetType(Double?) Then
   If len = 1 Then
    Return params(0)
   Else
    Return 0
   End If

  ElseIf type Is GetType(Boolean?) Then
   If len = 1 Then
    Return params(0)
   Else
    Return False
   End If

  ElseIf type Is GetType(Color?) Then
   If len = 1 Then
    Return System.Drawing.ColorTranslator.FromHtml(CStr(params(0)))
   Else
    Return Nothing
   End If

  Else
   Return Activator.CreateInstance(type)
  End If
 End Function

End Class
